' Narrows component search results held in DataTables and looks up component, document and
' manufacturer data through SQL text run on the shared oConn connection. Search criteria arrive as
' flat triples of property name, first value and second value, with a matching condition array
' indexed by triple number. Each filter either removes rows in place or copies the matching rows
' into a fresh table and assigns it back through the ByRef parameter, so later criteria see only
' the rows earlier ones kept. Lookups get rows from GetDataReaderReader, which the callers close,
' or a single value from GetStringValueUsingCommandExecuteScalar. UseSQLLibrary decides whether
' string literals get an N prefix.
Imports HyDrawSystem.Utilities.EnumUnitType

Namespace FenroVel
Partial Public Class ComponentData
    Implements IDisposable


    ''' <summary>
    ''' Applies every criterion triple to tempTable as an AND. A triple with both values set is an
    ''' inclusive numeric range. A triple with only the first value set becomes a single condition
    ''' whose form depends on the property's data type. Because tempTable is ByRef, the caller's
    ''' variable may end up pointing to a new table rather than the one passed in.
    ''' </summary>
    Private Sub AddSearchProperties(ByRef tempTable As DataTable, ByVal SearchCriteria() As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType, ByVal PropCond() As String, Optional ByVal oSearchPartNumber As Boolean = False, Optional ByVal oPartNumber As String = "")
        Dim PrimaryKeys(1) As DataColumn
        ' tempTable must already hold a ModelCodeID column, or the next line throws on Nothing.
        ' The column is typed Int32 and made the key before the rows are scanned.
        Dim idCol As DataColumn = tempTable.Columns("ModelCodeID")
        idCol.ColumnName = "ModelCodeID"
        idCol.DataType = System.Type.GetType("System.Int32")
        PrimaryKeys(0) = idCol

        tempTable.PrimaryKey = PrimaryKeys

        Try


            Dim propertyName As String
            Dim param2 As String
            Dim param3 As String
            Dim ModelCodeIds As String = String.Empty
            Dim CompTypeArray(0) As Integer
            Dim distinctTypeIDs As New Collection
            Dim myException As Exception

            Try
                ' Builds a comma-joined list of first-column values and the distinct
                ' componenttypeid values in order of first appearance. For example, rows (101,
                ' type 5), (102, type 5) and (103, type 7) give "101,102,103" and CompTypeArray
                ' {5, 7}. The Collection is keyed by the type ID, so Contains detects repeats.
                For index As Integer = 0 To tempTable.Rows.Count - 1
                    If index = 0 Then
                        ModelCodeIds = tempTable.Rows(index).Item(0)
                    Else
                        ModelCodeIds = ModelCodeIds & "," & tempTable.Rows(index).Item(0)
                    End If

                    If distinctTypeIDs.Contains(tempTable.Rows(index).Item("componenttypeid")) = False Then
                        distinctTypeIDs.Add(tempTable.Rows(index).Item("componenttypeid"), tempTable.Rows(index).Item("componenttypeid"))
                        ReDim Preserve CompTypeArray(distinctTypeIDs.Count - 1)
                        CompTypeArray(distinctTypeIDs.Count - 1) = tempTable.Rows(index).Item("componenttypeid")
                    End If
                Next index
            Catch ex As Exception
                ' An error while scanning ends the scan, but what was gathered so far is kept and
                ' the method carries on.
                myException = ex
            End Try

            ' CompTypeArray starts with one slot holding 0. Length 1 therefore means either
            ' exactly one distinct type or no rows at all, and in the second case
            ' PopulateOptionalProperties receives 0.
            If CompTypeArray.Length = 1 Then
                PopulateOptionalProperties(tempTable, CompTypeArray(0), SearchCriteria)
            End If


            ' Rows are filtered only when the scan produced at least one ID. The key is removed
            ' and pending changes accepted before any row is removed or the table is cloned.
            If ModelCodeIds <> String.Empty Then
                tempTable.PrimaryKey = Nothing
                tempTable.AcceptChanges()
                ' SearchCriteria must have a length that is a multiple of 3, otherwise i + 1 or i
                ' + 2 runs past the end and the exception is rethrown below. For example,
                ' {"Pressure", "100", "250", "Color", "Red", ""} is a range of 100 to 250 followed
                ' by a single value "Red".
                For i As Integer = 0 To SearchCriteria.Length - 1 Step 3
                    propertyName = SearchCriteria(i)
                    param2 = SearchCriteria(i + 1)
                    param3 = SearchCriteria(i + 2)
                    Dim param2Buffer As Double = 0
                    ' Both bounds are compared as numbers. Under late binding each string bound is
                    ' converted to Double, so a non-numeric bound throws InvalidCastException.
                    If param2 <> String.Empty And param3 <> String.Empty Then
                        ' The loop walks backwards so that RemoveAt does not shift rows that have
                        ' not been checked yet. A null or unparsable cell counts as 0. With a
                        ' range of 100 to 250, a cell of 80 is removed, a null cell is removed and
                        ' a cell of 120 is kept.
                        For j As Integer = tempTable.Rows.Count - 1 To 0 Step -1
                            param2Buffer = 0
                            If IsDBNull(tempTable.Rows(j).Item(propertyName)) = False Then
                                Double.TryParse(tempTable.Rows(j).Item(propertyName).ToString, param2Buffer)
                            End If
                            If param2Buffer >= param2 And param2Buffer <= param3 Then
                                Continue For
                            Else
                                Try
                                    tempTable.Rows.RemoveAt(j)
                                Catch ex As Exception

                                End Try

                                tempTable.AcceptChanges()
                            End If
                        Next j
                    Else
                        Dim oValue As String
                        Dim DataTypeID As Integer
                        Dim PropCopy As String

                        ' If the first value is empty, the triple is skipped whatever the second
                        ' value holds.
                        If param2 <> String.Empty Then
                            DataTypeID = GetPropertyDataTypeID(propertyName)
                            ' For yes/no properties, YES or TRUE matches 'YES' and NO or FALSE
                            ' matches 'NO'. Any other text is treated as YES.
                            If MComponent.IsYesNoDataType(DataTypeID) Then
                                If param2.Trim.ToUpper = "YES" Or param2.Trim.ToUpper = "TRUE" Then
                                    PropCopy = propertyName + "='YES'"

                                ElseIf param2.Trim.ToUpper = "NO" Or param2.Trim.ToUpper = "FALSE" Then
                                    PropCopy = propertyName + "='NO'"

                                Else

                                    PropCopy = propertyName + "='YES'"

                                End If
                            ElseIf IsNumericPropertyByDataType(DataTypeID) = 1 Then
                                Dim op1value As Single
                                ' i is always a multiple of 3, so i / 3 is a whole number and
                                ' gives the condition index for this triple. For numeric type 1,
                                ' "=" becomes a prefix LIKE: "12" matches 12, 120 and 12.5. Any
                                ' other operator compares against a quoted literal.
                                If PropCond(i / 3) = "=" Then
                                    PropCopy = propertyName + " LIKE '" + param2.Trim + "%'"
                                Else
                                    PropCopy = propertyName + PropCond(i / 3) + "'" & param2.Trim & "'"

                                End If
                            ElseIf IsPropertyCurencyType(DataTypeID) Then
                                Dim oCurrencyBuff As Double
                                Double.TryParse(param2.Trim, oCurrencyBuff)
                                ' The column is converted to Double inside the filter expression
                                ' and compared with the parsed value. An unparsable value becomes
                                ' 0. For example, ">=" with "1500" gives
                                ' "Convert(Price,System.Double)>= 1500".
                                PropCopy = "Convert(" + propertyName + ",System.Double)" + PropCond(i / 3) + " " + oCurrencyBuff.ToString
                            Else

                                PropCopy = ExpressionBuild(PropCond(i / 3), param2, propertyName)
                            End If


                            ' A missing column is added before Select runs, because
                            ' DataTable.Select throws when the expression names a column the table
                            ' lacks.
                            If tempTable.Columns.Contains(propertyName) = False Then
                                tempTable.Columns.Add(propertyName)
                            End If
                            ' Rows that match are copied value by value into a clone that has the
                            ' same schema. That copy then replaces tempTable. If nothing matches,
                            ' the table is emptied but keeps its columns, so later triples still
                            ' find their columns.
                            Dim rows() As DataRow = tempTable.Select(PropCopy)
                            If rows.GetUpperBound(0) >= 0 Then
                                Dim rt As DataTable = tempTable.Clone()
                                Dim newrow As DataRow = Nothing
                                For j As Integer = 0 To rows.GetUpperBound(0)
                                    newrow = rt.NewRow
                                    For index As Integer = 0 To tempTable.Columns.Count - 1
                                        newrow.Item(index) = rows(j).Item(index)
                                    Next
                                    rt.Rows.Add(newrow)
                                Next
                                tempTable = rt.Copy()
                            Else
                                tempTable.Clear()
                            End If

                        End If
                    End If
                Next i
            End If

        Catch ex As Exception
            Dim myException As Exception
            myException = ex
            ' Throw without an argument rethrows the original exception with its stack trace
            ' intact.
            Throw

        End Try
    End Sub
    ''' <summary>
    ''' Narrows oDataTable first by part number prefix, then by each criterion triple. Range triples
    ''' behave as in AddSearchProperties. A single value supports "=" through Select, and "&gt;="
    ''' and "&lt;=" through row removal. Any other condition removes nothing.
    ''' </summary>
    Private Sub FilterSearchResults(ByRef oDataTable As DataTable, ByVal SearchCriteria() As String, ByVal PropCondtion() As String, Optional ByVal oPartNumber As String = "")
        oDataTable.PrimaryKey = Nothing
        Dim propertyName As String
        Dim param2 As String
        Dim param3 As String
        Dim Expression As String = String.Empty
        oDataTable.AcceptChanges()

        Dim Buffer As Double = 0

        If oPartNumber <> "" Then
            Try

                ' Single quotes in the part number are doubled so that they stay inside the
                ' literal. For example, AB'1 becomes PartNumber LIKE 'AB''1%'. If Select fails,
                ' the exception is swallowed and the table is left as it was.
                Expression = "PartNumber LIKE '" & Replace(oPartNumber.Trim, "'", "''") & "%'"
                Dim rows() As DataRow = oDataTable.Select(Expression)

                If rows.GetUpperBound(0) >= 0 Then
                    Dim rt As DataTable = oDataTable.Clone()
                    Dim newrow As DataRow = Nothing
                    For j As Integer = 0 To rows.GetUpperBound(0)
                        newrow = rt.NewRow
                        For index As Integer = 0 To oDataTable.Columns.Count - 1
                            newrow.Item(index) = rows(j).Item(index)
                        Next
                        rt.Rows.Add(newrow)
                    Next
                    oDataTable = rt.Copy()
                Else
                    oDataTable.Clear()
                End If

            Catch ex As Exception

            End Try
        End If

        For i As Integer = 0 To SearchCriteria.Length - 1 Step 3
            propertyName = SearchCriteria(i)
            param2 = SearchCriteria(i + 1)
            param3 = SearchCriteria(i + 2)
            ' The range path needs both values to be non-Nothing. The single-value path below runs
            ' only when the third element is Nothing. A triple whose third element is an empty
            ' string therefore filters nothing, even when the second element is filled.
            If param2 IsNot Nothing And param3 IsNot Nothing Then

                If param2.Trim <> String.Empty And param3.Trim <> String.Empty Then
                    For j As Integer = oDataTable.Rows.Count - 1 To 0 Step -1
                        Buffer = 0
                        If IsDBNull(oDataTable.Rows(j).Item(propertyName)) = False Then
                            Double.TryParse(oDataTable.Rows(j).Item(propertyName).ToString, Buffer)
                        End If
                        ' Both bounds are inclusive. A null or unparsable cell is treated as 0 and
                        ' removed unless 0 falls inside the range.
                        If Buffer >= param2 And Buffer <= param3 Then
                            Continue For
                        Else
                            Try
                                oDataTable.Rows.RemoveAt(j)
                            Catch ex As Exception

                            End Try

                            oDataTable.AcceptChanges()
                        End If
                    Next j
                End If

            ElseIf param2 IsNot Nothing Then
                If param2.Trim <> String.Empty Then
                    ' For "=", text properties get a quoted literal and numeric ones a bare
                    ' number. Examples are "Color = 'Red'" and "Voltage = 24". The filter is
                    ' skipped when the column is absent.
                    If PropCondtion(i / 3).Trim = "=" Then
                        'Property Value without number
                        If IsNumericProperty(propertyName.Trim) = False Then
                            Expression = propertyName & " " & PropCondtion(i / 3).Trim() & " '" & param2.Trim & "'"
                        Else
                            Expression = propertyName & " " & PropCondtion(i / 3).Trim() & " " & param2.Trim & ""
                        End If
                        If oDataTable.Columns.Contains(propertyName.Trim) Then
                            Dim rows() As DataRow = oDataTable.Select(Expression)
                            If rows.GetUpperBound(0) >= 0 Then
                                Dim rt As DataTable = oDataTable.Clone()
                                Dim newrow As DataRow = Nothing
                                For j As Integer = 0 To rows.GetUpperBound(0)
                                    newrow = rt.NewRow
                                    For index As Integer = 0 To oDataTable.Columns.Count - 1
                                        newrow.Item(index) = rows(j).Item(index)
                                    Next
                                    rt.Rows.Add(newrow)
                                Next
                                oDataTable = rt.Copy()
                            Else
                                oDataTable.Clear()
                            End If
                        End If
                    Else
                        ' Arrays are reference types, so trimming this element also changes the
                        ' caller's PropCondtion array.
                        PropCondtion(i / 3) = PropCondtion(i / 3).Trim

                        Dim parma2value As Double = 0
                        ' An unparsable value becomes 0. Null cells also count as 0. So with ">="
                        ' and "5", cells of 3 and null are removed and 7 is kept. With "<=" and
                        ' "5", a null cell is kept because 0 <= 5.
                        Double.TryParse(param2.Trim, parma2value)

                        For j As Integer = oDataTable.Rows.Count - 1 To 0 Step -1
                            If oDataTable.Columns.Contains(propertyName) Then

                                If IsDBNull(oDataTable.Rows(j).Item(propertyName)) = False Then
                                    Double.TryParse(oDataTable.Rows(j).Item(propertyName).ToString, Buffer)
                                Else
                                    Buffer = 0
                                End If

                                If PropCondtion(i / 3).Trim = ">=" Then
                                    If Buffer >= parma2value Then
                                        Continue For
                                    Else
                                        Try
                                            oDataTable.Rows.RemoveAt(j)
                                        Catch ex As Exception

                                        End Try

                                        oDataTable.AcceptChanges()
                                    End If
                                ElseIf PropCondtion(i / 3).Trim = "<=" Then
                                    If Buffer <= parma2value Then
                                        Continue For
                                    Else
                                        Try
                                            oDataTable.Rows.RemoveAt(j)
                                        Catch ex As Exception

                                        End Try

                                        oDataTable.AcceptChanges()
                                    End If
                                End If
                            End If
                        Next j
                    End If
                End If
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Filters pump motor adaptor results on three fixed columns. Length is a minimum, while
    ''' FrameSize and Pumpmount are substring matches, applied after an optional part number prefix.
    ''' All three value arguments must be non-Nothing for the Length step, because .Trim is called
    ''' on param1value1.
    ''' </summary>
    Private Sub FilterSearchResultsforPumpMotorAdaptor(ByRef oDataTable As DataTable, ByVal param1value1 As String, ByVal param2value1 As String, ByVal param3value1 As String, Optional ByVal oPartNumber As String = "")
        Dim param1 As String = "Length"
        Dim param2 As String = "FrameSize"
        Dim param3 As String = "Pumpmount"
        Dim op1 As String = ">="
        Dim op2 As String = "="
        Dim op3 As String = "="

        oDataTable.PrimaryKey = Nothing
        Dim Expression As String = String.Empty
        oDataTable.AcceptChanges()

        Dim Buffer As Double = 0

        If oPartNumber <> "" Then
            ' The part number becomes a prefix pattern, and rows are kept or cleared with the same
            ' copy-and-replace steps as FilterSearchResults.
            Expression = "PartNumber LIKE '" & oPartNumber.Trim & "%'"
            Dim rows() As DataRow = oDataTable.Select(Expression)

            If rows.GetUpperBound(0) >= 0 Then
                Dim rt As DataTable = oDataTable.Clone()
                Dim newrow As DataRow = Nothing
                For j As Integer = 0 To rows.GetUpperBound(0)
                    newrow = rt.NewRow
                    For index As Integer = 0 To oDataTable.Columns.Count - 1
                        newrow.Item(index) = rows(j).Item(index)
                    Next
                    rt.Rows.Add(newrow)
                Next
                oDataTable = rt.Copy()
            Else
                oDataTable.Clear()
            End If

        End If

        ' A blank minimum skips the Length filter. Otherwise the string is converted to Double for
        ' the comparison, so a non-numeric minimum throws InvalidCastException.
        If param1value1.Trim <> String.Empty Then

            ' The loop walks backwards so that removals do not skip rows. A null or unparsable
            ' Length counts as 0 and is removed unless the minimum is 0 or less.
            For j As Integer = oDataTable.Rows.Count - 1 To 0 Step -1
                Buffer = 0
                If IsDBNull(oDataTable.Rows(j).Item(param1)) = False Then
                    Double.TryParse(oDataTable.Rows(j).Item(param1).ToString, Buffer)
                End If

                If Buffer >= param1value1 Then
                    Continue For
                Else
                    Try
                        oDataTable.Rows.RemoveAt(j)
                    Catch ex As Exception

                    End Try

                    oDataTable.AcceptChanges()
                End If
            Next

        ElseIf param1value1.Trim <> String.Empty Then
            If op1.Trim = "=" Then
                If IsNumericProperty(param1.Trim) = False Then
                    Expression = param1 & " " & op1.Trim & " '" & param1value1.Trim & "'"
                Else
                    Expression = param1 & " " & op1.Trim & " " & param1value1.Trim & ""

                End If

                If oDataTable.Columns.Contains(param1.Trim) = False Then
                    Dim oPropDisplayname

                    oPropDisplayname = GetPropertyDisplayname(param1.Trim)
                    MsgBox(oResManager.GetString("Property") & " " & oPropDisplayname & " " & oResManager.GetString("DoesnotExistInModelProperty"), MsgBoxStyle.OkOnly, Caption)
                    Exit Sub
                End If
                Dim rows() As DataRow = oDataTable.Select(Expression)
                If rows.GetUpperBound(0) >= 0 Then
                    Dim rt As DataTable = oDataTable.Clone()
                    Dim newrow As DataRow = Nothing
                    For j As Integer = 0 To rows.GetUpperBound(0)
                        newrow = rt.NewRow
                        For index As Integer = 0 To oDataTable.Columns.Count - 1
                            newrow.Item(index) = rows(j).Item(index)
                        Next
                        rt.Rows.Add(newrow)
                    Next
                    oDataTable = rt.Copy()
                Else
                    oDataTable.Clear()
                End If
            Else
                op1 = op1.Trim

                Dim parma2value As Double = 0
                Double.TryParse(param1value1.Trim, parma2value)

                For j As Integer = oDataTable.Rows.Count - 1 To 0 Step -1
                    Buffer = 0
                    If IsDBNull(oDataTable.Rows(j).Item(param1)) = False Then
                        Double.TryParse(oDataTable.Rows(j).Item(param1).ToString, Buffer)
                    End If


                    If op1.Trim = ">=" Then
                        If Buffer >= parma2value Then
                            Continue For
                        Else
                            Try
                                oDataTable.Rows.RemoveAt(j)
                            Catch ex As Exception

                            End Try

                            oDataTable.AcceptChanges()
                        End If
                    ElseIf op1.Trim = "<=" Then
                        If Buffer <= parma2value Then
                            Continue For
                        Else
                            Try
                                oDataTable.Rows.RemoveAt(j)
                            Catch ex As Exception

                            End Try

                            oDataTable.AcceptChanges()
                        End If
                    End If
                Next
            End If
        End If
        ' In VB, Nothing compares equal to "", so a Nothing value skips this filter just as an
        ' empty one does.
        If param2value1 <> "" Then
            ' Wildcards on both sides make this a substring match. For example, "56" matches frame
            ' sizes 56C and 143/56.
            Expression = "FrameSize LIKE  " & "'" & "%" & param2value1.Trim & "%" & "'"

            Dim rows() As DataRow = oDataTable.Select(Expression)
            If rows.GetUpperBound(0) >= 0 Then
                Dim rt As DataTable = oDataTable.Clone()
                Dim newrow As DataRow = Nothing
                For j As Integer = 0 To rows.GetUpperBound(0)
                    newrow = rt.NewRow
                    For index As Integer = 0 To oDataTable.Columns.Count - 1
                        newrow.Item(index) = rows(j).Item(index)
                    Next
                    rt.Rows.Add(newrow)
                Next
                oDataTable = rt.Copy()
            Else
                oDataTable.Clear()
            End If

        End If
        If param3value1 <> "" Then
            ' The pump mount filter is a substring match like FrameSize and runs on whatever rows
            ' the earlier filters left.
            Expression = "Pumpmount LIKE " & "'" & "%" & param3value1.Trim & "%" & "'"

            Dim rows() As DataRow = oDataTable.Select(Expression)
            If rows.GetUpperBound(0) >= 0 Then
                Dim rt As DataTable = oDataTable.Clone()
                Dim newrow As DataRow = Nothing
                For j As Integer = 0 To rows.GetUpperBound(0)
                    newrow = rt.NewRow
                    For index As Integer = 0 To oDataTable.Columns.Count - 1
                        newrow.Item(index) = rows(j).Item(index)
                    Next
                    rt.Rows.Add(newrow)
                Next
                oDataTable = rt.Copy()
            Else
                oDataTable.Clear()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Collects the ModelCodeIDs linked to a symbol within one library. It returns Nothing when no
    ''' reader is available or a value fails to parse. It returns an empty Collection when there are
    ''' no links. The N prefix placed before AddQuotes' result marks a Unicode literal for the SQL
    ''' library.
    ''' </summary>
    Public Function GetLinkedModelCodeID(symbolName As String, libraryID As Integer) As Collection
        Dim sqlCmd As String
        Dim oReader As System.Data.OleDb.OleDbDataReader

        If UseSQLLibrary = True Then
            sqlCmd = "SELECT ModelCodeID From SymbolComponentLink Where SymbolName = N" & AddQuotes(symbolName) & " and LibraryID =" & libraryID
        Else
            sqlCmd = "SELECT ModelCodeID From SymbolComponentLink Where SymbolName = " & AddQuotes(symbolName) & " and LibraryID =" & libraryID

        End If

        oReader = GetDataReaderReader(sqlCmd)
        If oReader IsNot Nothing Then
            Dim comp As New Collection

            Try
                Do While oReader.Read
                    comp.Add(Int32.Parse(oReader.Item("ModelCodeID").ToString))
                Loop
                oReader.Close()
                Return comp
            Catch ex As Exception
                oReader.Close()
                Return Nothing

            End Try
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Like the library-scoped overload, but matches the symbol name in every library, so IDs from
    ''' several libraries can come back together.
    ''' </summary>
    Public Function GetLinkedModelCodeID(symbolName As String) As Collection
        Dim sqlCmd As String
        Dim oReader As System.Data.OleDb.OleDbDataReader

        If UseSQLLibrary = True Then
            sqlCmd = "SELECT ModelCodeID From SymbolComponentLink Where SymbolName = N" & AddQuotes(symbolName)
        Else
            sqlCmd = "SELECT ModelCodeID From SymbolComponentLink Where SymbolName = " & AddQuotes(symbolName)
        End If

        oReader = GetDataReaderReader(sqlCmd)
        If oReader IsNot Nothing Then
            Dim comp As New Collection

            Try
                Do While oReader.Read
                    comp.Add(Int32.Parse(oReader.Item("ModelCodeID").ToString))
                Loop
                oReader.Close()
                Return comp
            Catch ex As Exception
                oReader.Close()
                Return Nothing

            End Try
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Builds full paths as FolderPath\FolderName\FileName by joining a document to its subfolder
    ''' and main folder. The array is resized to count, one past the rows read so far, so it always
    ''' ends with one Nothing slot. Two rows give three elements, with indices 0 and 1 filled. With
    ''' no rows, Nothing is returned. If no reader is available, the Read call throws, the exception
    ''' is caught and Nothing is returned.
    ''' </summary>
    Public Function GetDocPath(ByVal documentID As Integer) As String()
        Dim sqlCmd As String
        sqlCmd = "Select FileName,DocumentSubFolders.FolderName,DocumentMainFolders.FolderPath  From Document,DocumentSubFolders,DocumentMainFolders"
        sqlCmd += " Where Document.SubFolderID = DocumentSubFolders.subFolderID And DocumentSubFolders.FolderID = DocumentMainFolders.FolderID " & _
        " and Document.DocumentID = " & documentID

        Dim oReader As System.Data.OleDb.OleDbDataReader
        oReader = GetDataReaderReader(sqlCmd)
        Dim FilePaths As String() = Nothing
        Dim FilePath As String = String.Empty
        Try
            Dim count As Integer = 1
            Do While oReader.Read
                ReDim Preserve FilePaths(count)
                FilePath = oReader.Item("FolderPath").ToString
                FilePath = FilePath & "\" & oReader.Item("FolderName").ToString
                FilePath = FilePath & "\" & oReader.Item("FileName").ToString
                FilePaths(count - 1) = FilePath

                FilePath = String.Empty
                count += 1
            Loop
            oReader.Close()
            Return FilePaths
        Catch ex As Exception
            If oReader IsNot Nothing Then oReader.Close()
            Return Nothing

        End Try

    End Function
    ''' <summary>
    ''' Looks up the main folder path of the document with this file name. Quotes in the name are
    ''' doubled before it is placed in the literal.
    ''' </summary>
    Public Function GetRootPath(ByVal FileName As String) As String
        Dim strSQL As String
        strSQL = "SELECT dm.FolderPath from Document d,DocumentMainFolders dm,DocumentSubFolders ds where d.SubFolderID=ds.SubFolderID and ds.FolderID=dm.FolderID"
        strSQL = strSQL + " and d.FileName='" & Replace(FileName, "'", "''") & "'"

        GetRootPath = GetStringValueUsingCommandExecuteScalar(strSQL)
    End Function
    ''' <summary>
    ''' Reads only the first matching Properties row and fills linkTable and FieldName through
    ''' ByRef. If there is no row, reading a column throws, the exception is caught, String.Empty is
    ''' returned and the ByRef outputs stay as they were.
    ''' </summary>
    Private Function GetTableName(ByVal internalName As String, ByRef linkTable As String, ByRef FieldName As String) As String
        Dim sqlCmd As String
        sqlCmd = "Select TableName,LinkedTableName,InternalFieldName From Properties Where InternalName ='" & Replace(internalName, "'", "''") & "'"

        Dim oReader As System.Data.OleDb.OleDbDataReader
        oReader = GetDataReaderReader(sqlCmd)
        Dim Table As String = String.Empty
        Try
            oReader.Read()
            linkTable = oReader.Item("LinkedTableName").ToString
            FieldName = oReader.Item("InternalFieldName").ToString
            Table = oReader.Item("TableName").ToString
            oReader.Close()
            Return Table
        Catch ex As Exception
            If oReader IsNot Nothing Then oReader.Close()
            Return String.Empty

        End Try
    End Function
    ''' <summary>
    ''' Returns just the owning table name for a property's internal name, through the scalar
    ''' helper.
    ''' </summary>
    Public Function GetTableName(ByVal internalName As String) As String
        Dim sqlCmd As String
        sqlCmd = "Select TableName From Properties Where InternalName ='" & Replace(internalName, "'", "''") & "'"

        GetTableName = GetStringValueUsingCommandExecuteScalar(sqlCmd)

    End Function
    ''' <summary>
    ''' Runs the command on the shared oConn and hands the open reader to the caller, who must close
    ''' it. Any failure, such as bad SQL or a closed connection, returns Nothing instead of
    ''' throwing.
    ''' </summary>
    Private Function GetDataReaderReader(ByVal sqlCommandText As String) As System.Data.OleDb.OleDbDataReader
        Dim oCmd As System.Data.OleDb.OleDbCommand
        Dim oDReader As System.Data.OleDb.OleDbDataReader
        Try
            oCmd = New OleDb.OleDbCommand(sqlCommandText, oConn)
            oDReader = oCmd.ExecuteReader()
            oCmd = Nothing
            Return oDReader
        Catch ex As Exception
            oCmd = Nothing

            Return Nothing
        End Try
    End Function
    Public Function GetManufacturerID(ByVal Manufacturer As String) As String
        Dim sqlCmd As String
        If UseSQLLibrary = True Then
            sqlCmd = "Select ManufacturerID FROM Manufacturer WHERE Manufacturer =N" & AddQuotes(Manufacturer)
        Else
            sqlCmd = "Select ManufacturerID FROM Manufacturer WHERE Manufacturer =" & AddQuotes(Manufacturer)
        End If
        GetManufacturerID = GetStringValueUsingCommandExecuteScalar(sqlCmd)
    End Function
    Public Function GetManufacturer(ByVal ManufacturerID As String) As String
        Dim sqlCmd As String
        ' Val turns the ID text into a number before it enters the SQL. "12abc" becomes 12 and an
        ' empty string becomes 0.
        sqlCmd = "Select Manufacturer FROM Manufacturer WHERE ManufacturerID =" & Val(ManufacturerID)
        GetManufacturer = GetStringValueUsingCommandExecuteScalar(sqlCmd)
    End Function
    ''' <summary>
    ''' Chains three lookups: model code to ModelCodeID, ModelCodeID to type ID, and type ID to type
    ''' name. A type ID of 0 yields "None".
    ''' </summary>
    Public Function GetModelCompType(ByVal ModelCode As String) As String
        Dim ModelCodeID As Integer
        Dim compID As Integer
        ModelCodeID = getModelCodeIDbyModelCode(ModelCode)

        compID = GetCompTypeIdByModelCodeID(ModelCodeID)

        GetModelCompType = GetCompTypeFromCompTypeID(compID)
    End Function
    ''' <summary>
    ''' An empty string from the scalar helper is returned as Nothing.
    ''' </summary>
    Public Function GetComponentCode(ByVal ComponentTypeID As Integer) As String
        GetComponentCode = Nothing
        Dim sqlCmd As String
        sqlCmd = "Select ComponentCode From ComponentTypes Where ComponentTypeID = " & ComponentTypeID
        Dim strComponentCode As String
        strComponentCode = GetStringValueUsingCommandExecuteScalar(sqlCmd)
        If strComponentCode <> String.Empty Then
            GetComponentCode = strComponentCode
        End If
    End Function
    ''' <summary>
    ''' Reads one custom property value for a model, using the property's attributes to pick the
    ''' tables. If the attribute table has no rows, the function exits and returns Nothing.
    ''' </summary>
    Public Function GetCustPropDataByModelCodeID(ByVal modelCodeID As String, ByVal PropName As String) As String
        Dim strSQL As String
        Dim tableName As String = String.Empty
        Dim fieldName As String = String.Empty
        Dim oPropDataTypeID As Integer
        Dim PropTableData As DataTable = GetPropertyAttributes(PropName)
        If PropTableData.Rows.Count = 0 Then
            Exit Function
        Else
            oPropDataTypeID = CType(PropTableData.Rows(0).Item("PropertyDataType"), Integer)
            tableName = PropTableData.Rows(0).Item("LinkedTableName").ToString
            fieldName = PropTableData.Rows(0).Item("InternalFieldName").ToString
            Dim TblName As String = PropTableData.Rows(0).Item("TableName").ToString
            Dim UseMasterList As Boolean = PropTableData.Rows(0).Item("UseMasterList")
            ' With a master list, the owning table is joined to the link table on <TblName>ID. For
            ' example, TblName Seal and tableName ModelSeal give "Select [SealType] From
            ' Seal,ModelSeal Where Seal.SealID = ModelSeal.SealID And ModelSeal.ModelCodeID = 42".
            ' Without a master list, the field is read straight from the link table.
            If UseMasterList = True Then
                strSQL = "Select [" & fieldName
                strSQL += "] From " & TblName & "," & tableName
                strSQL += " Where " & TblName & "." & TblName & "ID = " & tableName & "." & TblName & "ID And " & tableName & ".ModelCodeID = " & Val(modelCodeID)
            Else
                strSQL = "Select [" & fieldName
                strSQL += "] From " & tableName
                strSQL += " Where " & tableName & ".ModelCodeID = " & Val(modelCodeID)

            End If

            ' For yes/no properties, only the text "True" maps to the localized Yes. Anything
            ' else, including an empty result, maps to No.
            If IsYesNoProperty(oPropDataTypeID) = False Then
                Return GetStringValueUsingCommandExecuteScalar(strSQL)
            Else

                Dim oValueBoolean As String = GetStringValueUsingCommandExecuteScalar(strSQL)

                If oValueBoolean = "True" Then
                    Return oResManager.GetString("Yes")

                Else
                    Return oResManager.GetString("No")

                End If
            End If
        End If

    End Function
    Public Function GetCompTypeFromCompTypeID(ByVal compID As Integer) As String

        ' ID 0 returns "None" without querying.
        If compID = 0 Then
            Return "None"
        End If

        Dim strSQL As String

        strSQL = "Select componenttype"
        strSQL = strSQL & " from ComponentTypes"
        strSQL = strSQL & " where ComponentTypeId=" & compID

        Return GetStringValueUsingCommandExecuteScalar(strSQL)
    End Function
    ''' <summary>
    ''' Unlike GetCompTypeFromCompTypeID, this has no shortcut for type ID 0 and always runs the
    ''' query.
    ''' </summary>
    Public Function GetModelComponentType(ByVal ModelCodeID As Integer) As String
        Dim compID As Integer
        compID = GetCompTypeIdByModelCodeID(ModelCodeID)

        Dim strSQL As String

        strSQL = "Select componenttype"
        strSQL = strSQL & " from ComponentTypes"
        strSQL = strSQL & " where ComponentTypeId=" & compID

        GetModelComponentType = GetStringValueUsingCommandExecuteScalar(strSQL)
    End Function

    ''' <summary>
    ''' Resolves the model's application ID, then asks mvarHyDrawGenData for that application's
    ''' name.
    ''' </summary>
    Public Function GetModelApplicationName(ByVal ModelCodeID As Integer) As String
        Dim applicationID As Integer = GetApplicationID(ModelCodeID)
        Dim ApplicationNameString As String = mvarHyDrawGenData.GetApplicationName(applicationID)
        GetModelApplicationName = ApplicationNameString
    End Function

End Class
End Namespace

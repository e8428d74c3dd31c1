' Adds optional per-model property columns to a component list table. It reads the property
' definitions for a component type and builds SQL that joins each property's link table and, where
' needed, its master table. The two PopulateOptionalProperties overloads query fifteen definitions
' at a time and merge the batch results by ModelCodeID. They drop optional columns that are empty
' for every model, then copy the rest onto the caller's rows, turning Boolean values into
' localized Yes/No text. One overload takes every optional property; the other takes only those
' that ExistinSearchCriteria accepts. The two public functions load a model list, pass it through
' the Boolean overload, then through unit conversion.
Imports HyDrawSystem
Imports VestLocalization
Namespace FenroVel
Partial Public Class ComponentData
    Implements IDisposable

#Region "Private Functions"
    ''' <summary>
    ''' Fills compDataTable in place with one column per optional property of compTypeId.
    ''' ModelCodeID must be the first column of compDataTable, because both the ID list and the row
    ''' lookup read Item(0). Calling with a Boolean third argument, or with none, picks this
    ''' overload rather than the search-criteria one. Nothing is changed when compTypeId is zero,
    ''' the table is Nothing or the table has no rows.
    ''' </summary>
    Private Sub PopulateOptionalProperties(ByRef compDataTable As DataTable, ByVal compTypeId As Integer, Optional ByVal IsAccessory As Boolean = False)
        'IsAccessory:used to make sure that we dont remove the primary column or completely empty columns in case of group accessories when calling this function from GetAccessoriesData
        Dim strSQL As String
        ' A zero component type ends the call before the table is touched, so the key and the
        ' column type set below are left as they were.
        If compTypeId = 0 Then Exit Sub
        If Not compDataTable Is Nothing AndAlso compDataTable.Rows.Count > 0 Then
            'Added on 28-Aug-2023 For maintain unique table
            Dim tableNames As Dictionary(Of String, String) = New Dictionary(Of String, String)()
            ' pk(1) has two slots and only slot 0 is filled, so ModelCodeID is the key on its own.
            Dim pk(1) As DataColumn
            Dim compModelCodeColumn As DataColumn = compDataTable.Columns("ModelCodeID")
            compModelCodeColumn.ColumnName = "ModelCodeID"
            ' Retyping to Int32 and keying on this column makes ModelCodeID values compare as
            ' integers. The column must already exist under this name, or compModelCodeColumn is
            ' Nothing here.
            compModelCodeColumn.DataType = System.Type.GetType("System.Int32")
            pk(0) = compModelCodeColumn
            compDataTable.PrimaryKey = pk
            'get the file properties for group and component
            Dim dtPropDefs As New DataTable
            ' Each row of dtPropDefs describes one property: MandatoryItem, InternalName,
            ' LinkedTableName, InternalFieldName, TableName and UseMasterList. Its row order sets
            ' the batch order and the order of the selected columns.
            dtPropDefs = GetComponentModelProperties(compTypeId)
            ' Limits every batch query to the models already in the table. For example, rows whose
            ' first column holds 101, 102 and 105 give " and Components.ModelCodeID
            ' IN(101,102,105)". The fragment is appended after the WHERE condition, which is why
            ' it starts with " and ".
            Dim strComponentModelIDList As String = " and Components.ModelCodeID IN("
            Dim iCount As Integer
            If compDataTable.Rows.Count > 0 Then
                For iCount = 0 To compDataTable.Rows.Count - 1

                    ' Only the first value goes in without a leading comma, which keeps the IN
                    ' list well formed.
                    If iCount = 0 Then
                        strComponentModelIDList &= compDataTable.Rows(iCount).Item(0)
                    Else
                        strComponentModelIDList &= "," & compDataTable.Rows(iCount).Item(0)
                    End If

                Next
                strComponentModelIDList &= ")"
            End If
            '-----------------------------------------------------------------
            If compDataTable.Rows.Count > 0 Then
                Dim strSelectHeader As String = ""
                Dim strSelectColumn As String = "Select Components.ModelCodeID "
                Dim strFromTable As String = " FROM "
                Dim strWhereClause As String = "where  ComponentTypeID = " & compTypeId
                Dim strSelectTables As String = "Components "
                Dim bIsFirstTable As Boolean = True
                ' objDic is created once and handed to CheckInMasterTableName for every property
                ' in every batch, so whatever it records in one batch is still there in later
                ' ones.
                Dim objDic As New Dictionary(Of String, Integer)
                ' A single SELECT covers at most this many property definitions. Wider property
                ' sets are split across several queries whose results are merged by model.
                Dim batchSize As Integer = 15
                Dim totalItems As Integer = 0
                Dim remainingItems = dtPropDefs.Rows.Count
                Dim currentIndex = 0
                Dim dtOptionalData As DataTable = Nothing
                ' Ceiling gives the number of queries. With 37 definitions: 37/15 = 2.47, so 3
                ' passes of 15, 15 and 7 rows. currentIndex runs 0, 15, 30 and remainingItems runs
                ' 37, 22, 7. With no definitions there are no passes, dtOptionalData stays
                ' Nothing, and only the key change is made to compDataTable.
                totalItems = Math.Ceiling(dtPropDefs.Rows.Count / batchSize)
                For i As Integer = 0 To totalItems - 1
                    ' The column list, FROM keyword and WHERE condition are rebuilt at the top of
                    ' each pass because the end of every pass blanks them.
                    strSelectColumn = "Select Components.ModelCodeID "
                    strFromTable = " FROM "
                    strWhereClause = "where  ComponentTypeID = " & compTypeId
                    ' A full batch of fifteen definitions. The Else branch handles the final,
                    ' shorter batch with the same steps over remainingItems rows.
                    If remainingItems >= batchSize Then
                        Dim bnItmLst As DataTable
                        For x As Integer = currentIndex To currentIndex + batchSize - 1
                            ' Only non-mandatory definitions add a column and a join. A batch made
                            ' only of mandatory definitions still runs, and selects ModelCodeID
                            ' alone.
                            If dtPropDefs.Rows(x)("MandatoryItem") = False Then
                                Dim InternalName As String = dtPropDefs.Rows(x)("InternalName").ToString
                                Dim linkTableName As String = dtPropDefs.Rows(x)("LinkedTableName").ToString
                                Dim InternalFieldName As String = dtPropDefs.Rows(x)("InternalFieldName").ToString()
                                Dim InternalTableName As String = dtPropDefs.Rows(x)("TableName").ToString()
                                Dim masterTableName As String = ""
                                ' CheckInMasterTableName may set masterTableName. When the result
                                ' is non-blank, that name is used as the alias for
                                ' InternalTableName in both the selected column and the join.
                                ' Otherwise the table is referenced by its own name.
                                CheckInMasterTableName(InternalTableName, masterTableName, objDic)
                                ' tableNames keeps the first InternalName seen for each table or
                                ' alias. The ContainsKey test stops Add from throwing when a
                                ' second property uses the same table.
                                If masterTableName.Trim = "" Then
                                    'Added on 28-Aug-2023 For maintain unique table
                                    If Not tableNames.ContainsKey(InternalTableName) Then
                                        tableNames.Add(InternalTableName, InternalName)
                                    End If
                                Else
                                    If Not tableNames.ContainsKey(masterTableName) Then
                                        tableNames.Add(masterTableName, InternalName)
                                    End If
                                End If
                                ' With UseMasterList, the value is the master table's
                                ' InternalFieldName column renamed to InternalName. Without it,
                                ' the link table must itself hold a column named InternalName.
                                ' Square brackets let that name contain spaces or reserved words.
                                If dtPropDefs.Rows(x)("UseMasterList") = True Then
                                    If masterTableName.Trim <> "" Then
                                        strSelectColumn &= ", " & masterTableName & "." & InternalFieldName & " as " & InternalName

                                    Else
                                        strSelectColumn &= ", " & InternalTableName & "." & InternalFieldName & " as " & InternalName

                                    End If
                                Else
                                    strSelectColumn &= ", " & linkTableName & ".[" & InternalName & "]"
                                End If
                                ' The first included property replaces "Components " with a
                                ' parenthesised LEFT JOIN to its link table. Each later property
                                ' wraps the whole string built so far in another pair of
                                ' parentheses, so the joins nest as ((Components LEFT JOIN A ON
                                ' ...) LEFT JOIN B ON ...).
                                If bIsFirstTable Then
                                    strSelectTables = "(Components LEFT JOIN " & linkTableName & " ON Components.ModelCodeID =" & linkTableName & ".ModelCodeID)"
                                    bIsFirstTable = False
                                    ' A master-list property adds a second LEFT JOIN from its link
                                    ' table to the master table on the <InternalFieldName>ID
                                    ' column. For example, field Color joins ColorLink.ColorID to
                                    ' ColorList.ColorID.
                                    If dtPropDefs.Rows(x)("UseMasterList") = True Then
                                        If masterTableName.Trim <> "" Then
                                            strSelectTables = "(" & strSelectTables & " LEFT JOIN " & InternalTableName & " as " & masterTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & masterTableName & "." & InternalFieldName & "ID)"
                                        Else
                                            strSelectTables = "(" & strSelectTables & " LEFT JOIN " & InternalTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & InternalTableName & "." & InternalFieldName & "ID)"
                                        End If
                                    End If
                                Else
                                    If dtPropDefs.Rows(x)("UseMasterList") = True Then
                                        ' The link join is opened with two parentheses and left
                                        ' unclosed here. The next statement closes it and appends
                                        ' the master join, giving "((previous LEFT JOIN link ON
                                        ' ...) LEFT JOIN master ON ...)".
                                        strSelectTables = "((" & strSelectTables & " LEFT JOIN " & linkTableName & "  ON Components.ModelCodeID =  " & linkTableName & ".ModelCodeID"
                                        If masterTableName.Trim <> "" Then
                                            strSelectTables = strSelectTables & ") LEFT JOIN " & InternalTableName & " as " & masterTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & masterTableName & "." & InternalFieldName & "ID)"
                                        Else
                                            strSelectTables = strSelectTables & ") LEFT JOIN " & InternalTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & InternalTableName & "." & InternalFieldName & "ID)"
                                        End If
                                    Else
                                        ' LEFT JOIN keeps every Components row even when a model
                                        ' has no row in a link or master table. Those properties
                                        ' then come back as DBNull for that model.
                                        strSelectTables = "(" & strSelectTables & " LEFT JOIN " & linkTableName & " ON Components.ModelCodeID = " & linkTableName & ".ModelCodeID)"
                                    End If
                                End If
                            End If
                        Next
                        ' Example with type 4, models 101 and 102, and one master-list property
                        ' Color: "Select Components.ModelCodeID , ColorList.Color as Color FROM
                        ' ((Components LEFT JOIN ColorLink ON Components.ModelCodeID
                        ' =ColorLink.ModelCodeID) LEFT JOIN ColorList ON ColorLink.ColorID =
                        ' ColorList.ColorID) where  ComponentTypeID = 4 and Components.ModelCodeID
                        ' IN(101,102)".
                        strSQL = strSelectHeader & strSelectColumn & strFromTable & strSelectTables & " " & strWhereClause & strComponentModelIDList
                        bnItmLst = FillUsingAdapterAndReturnDataTable(strSQL, "ComponentData")
                        ' Each batch result is keyed on ModelCodeID so that Merge can match rows
                        ' by model. Later batches then add columns to the existing rows instead of
                        ' appending extra rows.
                        Dim pkGroup(1) As DataColumn
                        pkGroup(0) = bnItmLst.Columns("ModelCodeID")
                        bnItmLst.PrimaryKey = pkGroup


                        ' The first batch's table becomes the accumulator itself; every later
                        ' batch is merged into it.
                        If dtOptionalData Is Nothing Then
                            dtOptionalData = bnItmLst
                        Else
                            ' With preserveChanges False, Merge overwrites values on rows whose
                            ' keys match. Columns the batch brings that dtOptionalData lacks are
                            ' added, so the accumulator widens with every batch.
                            dtOptionalData.Merge(bnItmLst, False)
                        End If
                        ' The parts are cleared ready for the next pass. strSelectTables goes back
                        ' to "Components " while bIsFirstTable stays False. The next pass's first
                        ' join therefore wraps "Components " in parentheses instead of replacing
                        ' it, which gives the same join.
                        strSQL = String.Empty
                        strSelectColumn = String.Empty
                        strFromTable = String.Empty
                        strWhereClause = String.Empty
                        strSelectTables = "Components "
                    Else

                        ' The remainder batch. With 37 definitions it reads rows 30 to 36.
                        If remainingItems > 0 Then
                            Dim bnItmLst As DataTable
                            For x As Integer = currentIndex To currentIndex + remainingItems - 1
                                If dtPropDefs.Rows(x)("MandatoryItem") = False Then
                                    Dim InternalName As String = dtPropDefs.Rows(x)("InternalName").ToString
                                    Dim linkTableName As String = dtPropDefs.Rows(x)("LinkedTableName").ToString
                                    Dim InternalFieldName As String = dtPropDefs.Rows(x)("InternalFieldName").ToString()
                                    Dim InternalTableName As String = dtPropDefs.Rows(x)("TableName").ToString()
                                    Dim masterTableName As String = ""
                                    CheckInMasterTableName(InternalTableName, masterTableName, objDic)
                                    If masterTableName.Trim = "" Then
                                        'Added on 28-Aug-2023 For maintain unique table
                                        If Not tableNames.ContainsKey(InternalTableName) Then
                                            tableNames.Add(InternalTableName, InternalName)
                                        End If
                                    Else
                                        If Not tableNames.ContainsKey(masterTableName) Then
                                            tableNames.Add(masterTableName, InternalName)
                                        End If
                                    End If
                                    If dtPropDefs.Rows(x)("UseMasterList") = True Then
                                        If masterTableName.Trim <> "" Then
                                            strSelectColumn &= ", " & masterTableName & "." & InternalFieldName & " as " & InternalName
                                        Else
                                            strSelectColumn &= ", " & InternalTableName & "." & InternalFieldName & " as " & InternalName
                                        End If
                                    Else
                                        strSelectColumn &= ", " & linkTableName & ".[" & InternalName & "]"
                                    End If
                                    If bIsFirstTable Then
                                        strSelectTables = "(Components LEFT JOIN " & linkTableName & " ON Components.ModelCodeID =" & linkTableName & ".ModelCodeID)"
                                        bIsFirstTable = False
                                        If dtPropDefs.Rows(x)("UseMasterList") = True Then
                                            If masterTableName.Trim <> "" Then
                                                strSelectTables = "(" & strSelectTables & " LEFT JOIN " & InternalTableName & " as " & masterTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & masterTableName & "." & InternalFieldName & "ID)"
                                            Else
                                                strSelectTables = "(" & strSelectTables & " LEFT JOIN " & InternalTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & InternalTableName & "." & InternalFieldName & "ID)"
                                            End If
                                        End If
                                    Else
                                        If dtPropDefs.Rows(x)("UseMasterList") = True Then
                                            strSelectTables = "((" & strSelectTables & " LEFT JOIN " & linkTableName & "  ON Components.ModelCodeID =  " & linkTableName & ".ModelCodeID"
                                            If masterTableName.Trim <> "" Then
                                                strSelectTables = strSelectTables & ") LEFT JOIN " & InternalTableName & " as " & masterTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & masterTableName & "." & InternalFieldName & "ID)"
                                            Else
                                                strSelectTables = strSelectTables & ") LEFT JOIN " & InternalTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & InternalTableName & "." & InternalFieldName & "ID)"
                                            End If
                                        Else
                                            strSelectTables = "(" & strSelectTables & " LEFT JOIN " & linkTableName & " ON Components.ModelCodeID = " & linkTableName & ".ModelCodeID)"
                                        End If
                                    End If
                                End If


                            Next
                            strSQL = strSelectHeader & strSelectColumn & strFromTable & strSelectTables & " " & strWhereClause & strComponentModelIDList
                            bnItmLst = FillUsingAdapterAndReturnDataTable(strSQL, "ComponentData")
                            Dim pkGroup(1) As DataColumn
                            pkGroup(0) = bnItmLst.Columns("ModelCodeID")
                            bnItmLst.PrimaryKey = pkGroup


                            If dtOptionalData Is Nothing Then
                                dtOptionalData = bnItmLst
                            Else
                                dtOptionalData.Merge(bnItmLst, False)
                            End If
                            strSQL = String.Empty
                            strSelectColumn = String.Empty
                            strFromTable = String.Empty
                            strWhereClause = String.Empty
                            ' The table string is blanked here rather than reset. This branch only
                            ' runs on the last pass, so nothing reads it afterwards.
                            strSelectTables = String.Empty
                        End If
                    End If
                    ' Both counters step by fifteen after every pass. After the short batch
                    ' remainingItems becomes negative (7 − 15 = −8), but the loop has already made
                    ' its final pass.
                    currentIndex += batchSize
                    remainingItems -= batchSize

                Next
                '----------------------------------------------------------
                If dtOptionalData IsNot Nothing AndAlso dtOptionalData.Rows.Count > 0 Then
                    ' When IsAccessory is True, every returned column is kept, empty or not.
                    If IsAccessory = False Then
                        Dim i As Integer
                        ' The scan runs from the last column to the first, so RemoveAt does not
                        ' shift the indexes still to be visited.
                        For i = dtOptionalData.Columns.Count - 1 To 0 Step -1
                            Dim propName As String = dtOptionalData.Columns(i).ColumnName
                            ' A result column is matched to its definition by InternalName.
                            ' Columns with no matching definition, or whose definition is
                            ' mandatory, are kept.
                            Dim drMatch() As DataRow = dtPropDefs.Select("InternalName='" & propName & "'")
                            If drMatch.Length > 0 Then
                                If drMatch(0)("MandatoryItem") = False Then
                                    Dim bCanBeRemoved As Boolean = True
                                    Dim j As Integer
                                    For j = 0 To dtOptionalData.Rows.Count - 1
                                        ' DBNull.ToString gives "", so a column counts as empty
                                        ' only when every row holds DBNull or an empty string. One
                                        ' non-empty value keeps the column.
                                        If dtOptionalData.Rows(j).Item(i).ToString <> "" Then
                                            bCanBeRemoved = False
                                            Exit For
                                        End If
                                    Next
                                    If bCanBeRemoved Then dtOptionalData.Columns.RemoveAt(i)
                                End If
                            End If
                        Next
                    End If

                    Dim iRow As Integer
                    For iRow = 0 To compDataTable.Rows.Count - 1
                        ' Each caller row's model code is read from its first column and looked up
                        ' in the merged results. A model with no result row keeps its existing
                        ' values.
                        Dim dtRowCount As Integer = CInt(compDataTable.Rows(iRow).Item(0).ToString())
                        Dim arrDataRow() As DataRow = dtOptionalData.Select("ModelCodeID=" & dtRowCount)
                        If arrDataRow.Length > 0 Then
                            ' ModelCodeID is the key of dtOptionalData after the merge, so a
                            ' lookup yields at most one row.
                            Dim arrRow As DataRow = arrDataRow(0)
                            Dim iColCount As Integer
                            ' Index 0 is skipped because every batch selects ModelCodeID first,
                            ' and compDataTable already holds that value.
                            For iColCount = 1 To arrRow.ItemArray.Length - 1
                                Dim colName As String = dtOptionalData.Columns(iColCount).ColumnName
                                ' A missing column is created as Double when the query returned
                                ' Double, and as String otherwise. Integer, date and Boolean
                                ' results therefore land in text columns.
                                If Not compDataTable.Columns.Contains(colName) Then
                                    'I change this because I played a table without columns which caused an exception
                                    If dtOptionalData.Columns(iColCount).DataType Is System.Type.GetType("System.Double") Then
                                        compDataTable.Columns.Add(colName, System.Type.GetType("System.Double"))
                                    Else
                                        compDataTable.Columns.Add(colName, System.Type.GetType("System.String"))
                                    End If
                                End If

                                ' Boolean values become the localized "Yes" or "No" text from
                                ' oResManager. An empty or DBNull value leaves the cell unset, so
                                ' a missing flag does not show as "No".
                                If dtOptionalData.Columns(iColCount).DataType IsNot System.Type.GetType("System.Boolean") Then
                                    compDataTable.Rows(iRow).Item(colName) = arrRow.ItemArray(iColCount)
                                Else
                                    If Not arrRow.ItemArray(iColCount) Is Nothing Then
                                        If arrRow.ItemArray(iColCount).ToString <> "" Then
                                            If CBool(arrRow.ItemArray(iColCount).ToString) Then
                                                compDataTable.Rows(iRow).Item(colName) = oResManager.GetString("Yes")
                                            Else
                                                compDataTable.Rows(iRow).Item(colName) = oResManager.GetString("No")
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        End If

                    Next
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns True when InternalName equals an entry of SearchCriteria, comparing upper-cased
    ''' copies so case is ignored. A Nothing entry ends the scan with True. So {"Width", Nothing}
    ''' admits "Width" at once and every other name when the scan reaches the Nothing. An empty
    ''' array returns False for every name.
    ''' </summary>
    Private Function ExistinSearchCriteria(SearchCriteria() As String, InternalName As String) As Boolean
        For i As Integer = 0 To SearchCriteria.Length - 1
            If SearchCriteria(i) IsNot Nothing Then
                If SearchCriteria(i).ToString().ToUpper() = InternalName.ToString().ToUpper() Then
                    Return True
                End If
            Else
                Return True
            End If

        Next
        Return False
    End Function
    ''' <summary>
    ''' Fills compDataTable in the same way as the Boolean overload, with two differences. Only
    ''' optional properties accepted by ExistinSearchCriteria are queried. Columns that are empty
    ''' for every model are always dropped. Passing a String() third argument selects this overload.
    ''' </summary>
    Private Sub PopulateOptionalProperties(ByRef compDataTable As DataTable, ByVal compTypeId As Integer, ByVal SearchCriteria() As String)
        Dim strSQL As String
        If compTypeId = 0 Then Exit Sub
        If Not compDataTable Is Nothing AndAlso compDataTable.Rows.Count > 0 Then
            'Added on 28-Aug-2023 For maintain unique table
            Dim tableNames As Dictionary(Of String, String) = New Dictionary(Of String, String)()
            Dim pk(1) As DataColumn
            Dim compModelCodeColumn As DataColumn = compDataTable.Columns("ModelCodeID")
            compModelCodeColumn.ColumnName = "ModelCodeID"
            compModelCodeColumn.DataType = System.Type.GetType("System.Int32")
            pk(0) = compModelCodeColumn
            compDataTable.PrimaryKey = pk
            'get the file properties for group and component
            Dim dtPropDefs As New DataTable
            dtPropDefs = GetComponentModelProperties(compTypeId)
            ' The IN list is built from Item(0) of every row, so ModelCodeID must be the first
            ' column here too.
            Dim strComponentModelIDList As String = " and Components.ModelCodeID IN("
            Dim iCount As Integer
            If compDataTable.Rows.Count > 0 Then
                For iCount = 0 To compDataTable.Rows.Count - 1

                    If iCount = 0 Then
                        strComponentModelIDList &= compDataTable.Rows(iCount).Item(0)
                    Else
                        strComponentModelIDList &= "," & compDataTable.Rows(iCount).Item(0)
                    End If

                Next
                strComponentModelIDList &= ")"
            End If
            '-----------------------------------------------------------------
            If compDataTable.Rows.Count > 0 Then
                Dim strSelectHeader As String = ""
                Dim strSelectColumn As String = "Select Components.ModelCodeID "
                Dim strFromTable As String = " FROM "
                Dim strWhereClause As String = "where  ComponentTypeID = " & compTypeId
                Dim strSelectTables As String = "Components "
                Dim bIsFirstTable As Boolean = True
                Dim objDic As New Dictionary(Of String, Integer)
                Dim batchSize As Integer = 15
                Dim totalItems As Integer = 0
                ' Batches are counted over all definitions, including those the criteria reject. A
                ' batch in which every definition is filtered out still runs a query that returns
                ' only ModelCodeID.
                Dim remainingItems = dtPropDefs.Rows.Count
                Dim currentIndex = 0
                Dim dtOptionalData As DataTable = Nothing
                totalItems = Math.Ceiling(dtPropDefs.Rows.Count / batchSize)
                For i As Integer = 0 To totalItems - 1
                    strSelectColumn = "Select Components.ModelCodeID "
                    strFromTable = " FROM "
                    strWhereClause = "where  ComponentTypeID = " & compTypeId
                    If remainingItems >= batchSize Then
                        Dim bnItmLst As DataTable
                        For x As Integer = currentIndex To currentIndex + batchSize - 1
                            If dtPropDefs.Rows(x)("MandatoryItem") = False Then
                                Dim InternalName As String = dtPropDefs.Rows(x)("InternalName").ToString
                                ' The criteria filter comes after the mandatory check. A rejected
                                ' property adds neither a column nor a join, so its link and
                                ' master tables stay out of this batch's FROM clause.
                                If ExistinSearchCriteria(SearchCriteria, InternalName) = True Then
                                    Dim linkTableName As String = dtPropDefs.Rows(x)("LinkedTableName").ToString
                                    Dim InternalTableName As String = dtPropDefs.Rows(x)("TableName").ToString()
                                    Dim InternalFieldName As String = dtPropDefs.Rows(x)("InternalFieldName").ToString()
                                    Dim masterTableName As String = ""
                                    ' masterTableName comes back from CheckInMasterTableName and,
                                    ' when non-blank, is used as the alias for InternalTableName
                                    ' in the column and the join.
                                    CheckInMasterTableName(InternalTableName, masterTableName, objDic)
                                    If masterTableName.Trim = "" Then
                                        'Added on 28-Aug-2023 For maintain unique table
                                        If Not tableNames.ContainsKey(InternalTableName) Then
                                            tableNames.Add(InternalTableName, InternalName)
                                        End If
                                    Else
                                        If Not tableNames.ContainsKey(masterTableName) Then
                                            tableNames.Add(masterTableName, InternalName)
                                        End If
                                    End If
                                    If dtPropDefs.Rows(x)("UseMasterList") = True Then
                                        If masterTableName.Trim <> "" Then
                                            strSelectColumn &= ", " & masterTableName & "." & InternalFieldName & " as " & InternalName

                                        Else
                                            strSelectColumn &= ", " & InternalTableName & "." & InternalFieldName & " as " & InternalName

                                        End If
                                    Else
                                        strSelectColumn &= ", " & linkTableName & ".[" & InternalName & "]"
                                    End If
                                    ' The first accepted property starts the join chain. Rejected
                                    ' properties do not clear bIsFirstTable, so an accepted
                                    ' property later in the batch still replaces "Components "
                                    ' correctly.
                                    If bIsFirstTable Then
                                        strSelectTables = "(Components LEFT JOIN " & linkTableName & " ON Components.ModelCodeID =" & linkTableName & ".ModelCodeID)"
                                        bIsFirstTable = False
                                        If dtPropDefs.Rows(x)("UseMasterList") = True Then
                                            If masterTableName.Trim <> "" Then
                                                strSelectTables = "(" & strSelectTables & " LEFT JOIN " & InternalTableName & " as " & masterTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & masterTableName & "." & InternalFieldName & "ID)"
                                            Else
                                                strSelectTables = "(" & strSelectTables & " LEFT JOIN " & InternalTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & InternalTableName & "." & InternalFieldName & "ID)"
                                            End If
                                        End If
                                    Else
                                        If dtPropDefs.Rows(x)("UseMasterList") = True Then
                                            ' The link join opens with two parentheses and is
                                            ' closed by the master join appended next.
                                            strSelectTables = "((" & strSelectTables & " LEFT JOIN " & linkTableName & "  ON Components.ModelCodeID =  " & linkTableName & ".ModelCodeID"
                                            If masterTableName.Trim <> "" Then
                                                strSelectTables = strSelectTables & ") LEFT JOIN " & InternalTableName & " as " & masterTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & masterTableName & "." & InternalFieldName & "ID)"
                                            Else
                                                strSelectTables = strSelectTables & ") LEFT JOIN " & InternalTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & InternalTableName & "." & InternalFieldName & "ID)"
                                            End If
                                        Else
                                            strSelectTables = "(" & strSelectTables & " LEFT JOIN " & linkTableName & " ON Components.ModelCodeID = " & linkTableName & ".ModelCodeID)"
                                        End If
                                    End If
                                End If

                            End If
                        Next
                        ' The query has the same shape as in the Boolean overload; only the
                        ' accepted properties appear as columns.
                        strSQL = strSelectHeader & strSelectColumn & strFromTable & strSelectTables & " " & strWhereClause & strComponentModelIDList
                        bnItmLst = FillUsingAdapterAndReturnDataTable(strSQL, "ComponentData")
                        Dim pkGroup(1) As DataColumn
                        pkGroup(0) = bnItmLst.Columns("ModelCodeID")
                        ' Keying the batch on ModelCodeID lets the Merge below line rows up by
                        ' model.
                        bnItmLst.PrimaryKey = pkGroup


                        If dtOptionalData Is Nothing Then
                            dtOptionalData = bnItmLst
                        Else
                            ' Merge adds this batch's columns to the accumulated rows that share a
                            ' ModelCodeID.
                            dtOptionalData.Merge(bnItmLst, False)
                        End If
                        strSQL = String.Empty
                        strSelectColumn = String.Empty
                        strFromTable = String.Empty
                        strWhereClause = String.Empty
                        ' After a full batch, the join chain restarts from "Components " for the
                        ' next pass.
                        strSelectTables = "Components "
                    Else

                        If remainingItems > 0 Then
                            Dim bnItmLst As DataTable
                            For x As Integer = currentIndex To currentIndex + remainingItems - 1
                                If dtPropDefs.Rows(x)("MandatoryItem") = False Then
                                    Dim InternalName As String = dtPropDefs.Rows(x)("InternalName").ToString
                                    If ExistinSearchCriteria(SearchCriteria, InternalName) = True Then
                                        Dim linkTableName As String = dtPropDefs.Rows(x)("LinkedTableName").ToString
                                        Dim InternalTableName As String = dtPropDefs.Rows(x)("TableName").ToString()
                                        Dim InternalFieldName As String = dtPropDefs.Rows(x)("InternalFieldName").ToString()
                                        Dim masterTableName As String = ""
                                        CheckInMasterTableName(InternalTableName, masterTableName, objDic)
                                        If masterTableName.Trim = "" Then
                                            'Added on 28-Aug-2023 For maintain unique table
                                            If Not tableNames.ContainsKey(InternalTableName) Then
                                                tableNames.Add(InternalTableName, InternalName)
                                            End If
                                        Else
                                            If Not tableNames.ContainsKey(masterTableName) Then
                                                tableNames.Add(masterTableName, InternalName)
                                            End If
                                        End If
                                        If dtPropDefs.Rows(x)("UseMasterList") = True Then
                                            If masterTableName.Trim <> "" Then
                                                strSelectColumn &= ", " & masterTableName & "." & InternalFieldName & " as " & InternalName
                                            Else
                                                strSelectColumn &= ", " & InternalTableName & "." & InternalFieldName & " as " & InternalName
                                            End If
                                        Else
                                            strSelectColumn &= ", " & linkTableName & ".[" & InternalName & "]"
                                        End If
                                        If bIsFirstTable Then
                                            strSelectTables = "(Components LEFT JOIN " & linkTableName & " ON Components.ModelCodeID =" & linkTableName & ".ModelCodeID)"
                                            bIsFirstTable = False
                                            If dtPropDefs.Rows(x)("UseMasterList") = True Then
                                                If masterTableName.Trim <> "" Then
                                                    strSelectTables = "(" & strSelectTables & " LEFT JOIN " & InternalTableName & " as " & masterTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & masterTableName & "." & InternalFieldName & "ID)"
                                                Else
                                                    strSelectTables = "(" & strSelectTables & " LEFT JOIN " & InternalTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & InternalTableName & "." & InternalFieldName & "ID)"
                                                End If
                                            End If
                                        Else
                                            If dtPropDefs.Rows(x)("UseMasterList") = True Then
                                                strSelectTables = "((" & strSelectTables & " LEFT JOIN " & linkTableName & "  ON Components.ModelCodeID =  " & linkTableName & ".ModelCodeID"
                                                If masterTableName.Trim <> "" Then
                                                    strSelectTables = strSelectTables & ") LEFT JOIN " & InternalTableName & " as " & masterTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & masterTableName & "." & InternalFieldName & "ID)"
                                                Else
                                                    strSelectTables = strSelectTables & ") LEFT JOIN " & InternalTableName & " ON " & linkTableName & "." & InternalFieldName & "ID = " & InternalTableName & "." & InternalFieldName & "ID)"
                                                End If
                                            Else
                                                strSelectTables = "(" & strSelectTables & " LEFT JOIN " & linkTableName & " ON Components.ModelCodeID = " & linkTableName & ".ModelCodeID)"
                                            End If
                                        End If
                                    End If
                                End If


                            Next
                            strSQL = strSelectHeader & strSelectColumn & strFromTable & strSelectTables & " " & strWhereClause & strComponentModelIDList
                            bnItmLst = FillUsingAdapterAndReturnDataTable(strSQL, "ComponentData")
                            Dim pkGroup(1) As DataColumn
                            pkGroup(0) = bnItmLst.Columns("ModelCodeID")
                            bnItmLst.PrimaryKey = pkGroup


                            If dtOptionalData Is Nothing Then
                                dtOptionalData = bnItmLst
                            Else
                                dtOptionalData.Merge(bnItmLst, False)
                            End If
                            strSQL = String.Empty
                            strSelectColumn = String.Empty
                            strFromTable = String.Empty
                            strWhereClause = String.Empty
                            ' The final pass blanks the join string, and nothing reads it after
                            ' this.
                            strSelectTables = String.Empty
                        End If
                    End If
                    currentIndex += batchSize
                    ' The counters advance by fifteen whichever branch ran.
                    remainingItems -= batchSize

                Next
                '----------------------------------------------------------
                If dtOptionalData IsNot Nothing AndAlso dtOptionalData.Rows.Count > 0 Then

                    Dim i As Integer
                    ' Unlike the Boolean overload, pruning here does not depend on a flag. An
                    ' accepted column that is blank for every listed model never reaches
                    ' compDataTable.
                    For i = dtOptionalData.Columns.Count - 1 To 0 Step -1
                        Dim propName As String = dtOptionalData.Columns(i).ColumnName
                        ' A column is considered for removal only when its name matches a
                        ' definition that is not mandatory.
                        Dim drMatch() As DataRow = dtPropDefs.Select("InternalName='" & propName & "'")
                        If drMatch.Length > 0 Then
                            If drMatch(0)("MandatoryItem") = False Then
                                Dim bCanBeRemoved As Boolean = True
                                Dim j As Integer
                                For j = 0 To dtOptionalData.Rows.Count - 1
                                    ' DBNull and "" both count as empty; the first non-empty value
                                    ' stops the scan and keeps the column.
                                    If dtOptionalData.Rows(j).Item(i).ToString <> "" Then
                                        bCanBeRemoved = False
                                        Exit For
                                    End If
                                Next
                                If bCanBeRemoved Then dtOptionalData.Columns.RemoveAt(i)
                            End If
                        End If
                    Next

                    Dim iRow As Integer
                    For iRow = 0 To compDataTable.Rows.Count - 1
                        ' The model code comes from the first column of the caller's row and is
                        ' used to look up the merged results.
                        Dim dtRowCount As Integer = CInt(compDataTable.Rows(iRow).Item(0).ToString())
                        Dim arrDataRow() As DataRow = dtOptionalData.Select("ModelCodeID=" & dtRowCount)
                        If arrDataRow.Length > 0 Then
                            Dim arrRow As DataRow = arrDataRow(0)
                            Dim iColCount As Integer
                            ' Copying starts at index 1, past the ModelCodeID column.
                            For iColCount = 1 To arrRow.ItemArray.Length - 1
                                Dim colName As String = dtOptionalData.Columns(iColCount).ColumnName
                                If Not compDataTable.Columns.Contains(colName) Then
                                    'I change this because I played a table without columns which caused an exception
                                    If dtOptionalData.Columns(iColCount).DataType Is System.Type.GetType("System.Double") Then
                                        compDataTable.Columns.Add(colName, System.Type.GetType("System.Double"))
                                    Else
                                        compDataTable.Columns.Add(colName, System.Type.GetType("System.String"))
                                    End If
                                End If

                                ' Boolean results are shown as localized Yes/No; empty or DBNull
                                ' values leave the cell as it was.
                                If dtOptionalData.Columns(iColCount).DataType IsNot System.Type.GetType("System.Boolean") Then
                                    compDataTable.Rows(iRow).Item(colName) = arrRow.ItemArray(iColCount)

                                Else
                                    If Not arrRow.ItemArray(iColCount) Is Nothing Then
                                        If arrRow.ItemArray(iColCount).ToString <> "" Then
                                            If CBool(arrRow.ItemArray(iColCount).ToString) Then
                                                compDataTable.Rows(iRow).Item(colName) = oResManager.GetString("Yes")
                                            Else
                                                compDataTable.Rows(iRow).Item(colName) = oResManager.GetString("No")
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        End If

                    Next
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Adds the optional property columns with one query per property per model, so 10 optional
    ''' properties over 50 models issue 500 queries. Each model gets a value only when its query
    ''' returns a row, and only the first returned row is used. It has no batching and no step that
    ''' drops empty columns.
    ''' </summary>
    Private Sub PopulateOptionalProperties_Old(ByRef compDataTable As DataTable, ByVal compTypeId As Integer)
        If compTypeId = 0 Then Exit Sub
        If Not compDataTable Is Nothing AndAlso compDataTable.Rows.Count > 0 Then
            Dim pk(1) As DataColumn
            Dim compModelCodeColumn As DataColumn = compDataTable.Columns("ModelCodeID")
            compModelCodeColumn.ColumnName = "ModelCodeID"
            compModelCodeColumn.DataType = System.Type.GetType("System.Int32")
            pk(0) = compModelCodeColumn
            ' The same retyping and single-column key as in the batched overloads.
            compDataTable.PrimaryKey = pk

            Dim strSQL As String
            'get the file properties for group and component
            Dim dtPropDefs As New DataTable
            dtPropDefs = GetComponentModelProperties(compTypeId)
            If compDataTable.Rows.Count > 0 Then
                Dim iProp As Integer
                For iProp = 0 To dtPropDefs.Rows.Count - 1
                    ' If mandatory => is presented in the fixed columns don't need to load them again
                    If dtPropDefs.Rows(iProp)("MandatoryItem") = False Then
                        ' PropertyDataType sets the new column's type through
                        ' IsNumericPropertyByDataType, and whether the value is shown as Yes/No
                        ' through IsYesNoProperty.
                        Dim dataType As Integer = CInt(dtPropDefs.Rows(iProp)("PropertyDataType").ToString)
                        Dim isNumeric As Boolean = IsNumericPropertyByDataType(dataType)
                        Dim linkTableName As String = dtPropDefs.Rows(iProp)("LinkedTableName").ToString
                        Dim InternalTableName As String = dtPropDefs.Rows(iProp)("TableName").ToString()
                        Dim InternalName As String = dtPropDefs.Rows(iProp)("InternalName").ToString()
                        Dim InternalFieldName As String = dtPropDefs.Rows(iProp)("InternalFieldName").ToString()
                        Dim iModel As Integer
                        For iModel = 0 To compDataTable.Rows.Count - 1
                            ' The model code is taken from the first column of each caller row.
                            Dim modelCode As Integer = CInt(compDataTable.Rows(iModel).Item(0))
                            ' Without a master list, InternalName is selected straight from the
                            ' link table. With one, the link and master tables are listed together
                            ' and joined in the WHERE on <InternalFieldName>ID. That join returns
                            ' nothing for a model that lacks a link row or a matching master row.
                            If dtPropDefs.Rows(iProp)("UseMasterList") = False Then
                                strSQL = "Select ModelCodeID," & InternalName & " from " & linkTableName
                                strSQL = strSQL & " where " & linkTableName & ".ModelCodeid = " & modelCode
                            Else
                                strSQL = "Select ModelCodeID," & InternalFieldName & " as " & InternalName & " from " & linkTableName & "," & InternalTableName
                                strSQL = strSQL & " where " & linkTableName & ".ModelCodeid = " & modelCode & " And " & InternalTableName & "." & InternalFieldName & "ID = " & linkTableName & "." & InternalFieldName & "ID "
                            End If
                            ' A Nothing or empty result leaves the model's cell unset, and the
                            ' column is not created for that model.
                            Dim compPropTable As DataTable = FillUsingAdapterAndReturnDataTable(strSQL, "ComponentData")
                            If Not compPropTable Is Nothing Then
                                If compPropTable.Rows.Count > 0 Then
                                    ' The column is created under the name in the definition row's
                                    ' second field, while values are written under InternalName.
                                    ' The two must name the same column.
                                    If Not compDataTable.Columns.Contains(InternalName) Then
                                        'modified to change header name to internal names
                                        If isNumeric Then
                                            compDataTable.Columns.Add(dtPropDefs.Rows(iProp).Item(1).ToString, System.Type.GetType("System.Double"))
                                        Else
                                            'if adding these properties to list of the component the data type will be string for eg if property type are selecting from 2 values
                                            compDataTable.Columns.Add(dtPropDefs.Rows(iProp).Item(1).ToString, System.Type.GetType("System.String"))
                                        End If
                                    End If
                                    ' Values of non-Yes/No properties are written through
                                    ' ToString.
                                    If Not IsYesNoProperty(dataType) Then
                                        'modified to change header name to internal names
                                        compDataTable.Rows(iModel).Item(InternalName) = compPropTable.Rows(0).Item(InternalName).ToString
                                    Else
                                        ' For a Yes/No property, a value equal to True becomes the
                                        ' localized "Yes" text and any other value becomes "No".
                                        If compPropTable.Rows(0).Item(InternalName) = True Then
                                            compDataTable.Rows(iModel).Item(InternalName) = oResManager.GetString("Yes")
                                        Else
                                            compDataTable.Rows(iModel).Item(InternalName) = oResManager.GetString("No")
                                        End If
                                    End If
                                End If
                            End If
                            ' Releases the result before the next model's query.
                            compPropTable = Nothing
                        Next
                    End If
                Next
            End If
        End If

    End Sub
#End Region

#Region "PowerPanel"

    ''' <summary>
    ''' Gets the model list from GetModelList, adds the optional property columns, then passes the
    ''' table and UnitType to ChangeTableValuesToCurntUnit. The optional columns are added before
    ''' that call, so it receives them. A Nothing list is returned as Nothing, with neither step
    ''' run.
    ''' </summary>
    Public Function GetComponentData(ByVal ApplicationID As Integer, ByVal compTypeId As Integer, ByVal manufacturer As String, ByVal modelCode As String, ByVal ModelFamily As String, ByVal UnitType As Utilities.EnumUnitType, ByVal ModelsWithSymbols As Boolean, ByVal PartNumber As String) As DataTable
        Dim compDataTable As DataTable = GetModelList(ApplicationID, compTypeId, manufacturer, modelCode, ModelsWithSymbols, False, ModelFamily, PartNumber)
        If Not compDataTable Is Nothing Then
            ' The Boolean argument selects the overload with IsAccessory False, so optional
            ' columns that are empty for every model are removed before unit conversion.
            PopulateOptionalProperties(compDataTable, compTypeId, False)
            ChangeTableValuesToCurntUnit(compDataTable, UnitType)
            Return compDataTable
        Else
            Return compDataTable
        End If
    End Function

    ''' <summary>
    ''' Follows the same steps as GetComponentData, except that the model list comes from
    ''' GetModelListWithPartNumber.
    ''' </summary>
    Public Function GetComponentDataForHLM(ByVal ApplicationID As Integer, ByVal compTypeId As Integer, ByVal manufacturer As String, ByVal modelCode As String, ByVal ModelFamily As String, ByVal UnitType As Utilities.EnumUnitType, ByVal ModelsWithSymbols As Boolean, ByVal PartNumber As String) As DataTable
        Dim compDataTable As DataTable = GetModelListWithPartNumber(ApplicationID, compTypeId, manufacturer, modelCode, ModelsWithSymbols, False, ModelFamily, PartNumber)
        If Not compDataTable Is Nothing Then
            ' Again the Boolean overload with pruning on, ahead of unit conversion.
            PopulateOptionalProperties(compDataTable, compTypeId, False)
            ChangeTableValuesToCurntUnit(compDataTable, UnitType)
            Return compDataTable
        Else
            Return compDataTable
        End If
    End Function
#End Region


End Class
End Namespace

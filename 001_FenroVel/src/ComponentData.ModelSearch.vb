' Saves accessory model data to the component library and builds the SQL text for component
' searches over the Components and manufacturer tables. SaveAccessories passes each accessory to
' SaveAccessory, which checks the required model properties and looks up an existing model code.
' It then either asks before overwriting that model or inserts a new one. The search methods start
' as overloads that wrap a single manufacturer or component type into one-element arrays and
' forward to an array version. That version concatenates the filters, using N'' string literals
' when MComponent.UseSQLLibrary is true, and runs the query through
' FillUsingAdapterAndReturnDataTable. It then lets AddSearchProperties add property columns and
' drops columns by position before returning. The non-query helpers all run their commands on the
' shared oConn connection.
#Region "Imports"

Imports HyDrawSystem.Utilities
Imports System.Data.OleDb
Imports HyDrawSystem

#End Region


Namespace FenroVel
Partial Public Class ComponentData : Implements IDisposable

#Region "Variable Declaration"
#End Region

#Region "Insert Component Data"

    ''' <summary>
    ''' This function is used to insert a component data
    ''' </summary>
    Public Function SaveAccessories(ByVal oAccesris As Accessories, ByVal Application As String, ByVal UnitType As EnumUnitType) As Boolean
        ' A Nothing or empty collection skips the loop, and the result is True in every case,
        ' because SaveAccessory reports problems by message box rather than by a return value.
        If oAccesris IsNot Nothing Then
            If oAccesris.Count > 0 Then
                For Each oAccesry As Accessory In oAccesris
                    SaveAccessory(oAccesry, Application, UnitType)
                Next
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' ModelCodeID stays at its default 0 unless the model code lookup runs and finds a match. Zero
    ''' sends the data to InsertCompData, and a non-zero value leads to the overwrite prompt.
    ''' </summary>
    Public Sub SaveAccessory(ByVal Accesry As Accessory, ByVal Application As String, ByVal UnitType As EnumUnitType)
        Dim ApplicationID As Integer = mvarHyDrawGenData.GetApplicationID(Application)
        Dim oData As Object = Accesry.ModelData
        Dim ModelCodeID As Integer
        Dim ComponentTypeID As Integer
        Dim ExistingModel As String = String.Empty
        ' The required-field check and the model code lookup run only when the model data has more
        ' than one property. Otherwise the accessory goes straight to InsertCompData with
        ' ModelCodeID still 0.
        If oData.PropertyCount > 1 Then
            Try
                ' Or, not OrElse, is used, so all four items are read. If any item lookup throws,
                ' the Catch shows the same blank-field message and stops the save.
                If oData.Item("Manufacturer").Value = String.Empty _
                    Or oData.Item("Description").Value = String.Empty _
                    Or oData.Item("ModelCode").Value = String.Empty _
                    Or oData.Item("BaseModel").Value = String.Empty Then
                    MsgBox(oResManager.GetString("ModelCodeModelFamilyManufacturerAndDescriptionCanNotBeBlank"), MsgBoxStyle.OkOnly, oResManager.GetString("SaveToLibrary"))
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(oResManager.GetString("ModelCodeModelFamilyManufacturerAndDescriptionCanNotBeBlank"), MsgBoxStyle.OkOnly, oResManager.GetString("SaveToLibrary"))
                Exit Sub
            End Try
            ModelCodeID = getModelCodeIDbyModelCode(CStr(oData.Item("ModelCode").Value))
        End If

        ComponentTypeID = GetCompTypeIDFromCompType(Accesry.ComponentType, ApplicationID)
        If ModelCodeID <> 0 Then
            If MsgBox(oData.Item("ModelCode").Value & " " & oResManager.GetString("AlreadyExistsDoYouWantToOverwrite"), MsgBoxStyle.YesNo, oResManager.GetString("SaveToLibrary")) = MsgBoxResult.Yes Then
                ' ExistingModel is passed in empty and is shown to the user as the message text
                ' when UpdateComponentData returns False. If the user answers No, nothing is
                ' saved.
                If UpdateComponentData(oData, ModelCodeID, ExistingModel, UnitType) = False Then
                    MsgBox(ExistingModel, MsgBoxStyle.OkOnly, oResManager.GetString("SaveToLibrary"))
                End If

            End If
        Else
            InsertCompData(oData, ComponentTypeID, ApplicationID, UnitType)
        End If

    End Sub


    ''' <summary>
    ''' Runs inside a transaction the caller already owns. It does not open the connection, commit
    ''' or roll back. An OleDbException becomes False, while any other exception reaches the caller.
    ''' </summary>
    Private Function TransactedCommandExicuteNonQuery(ByVal sqlCommandText As String, ByVal oledbtrans As OleDbTransaction) As Boolean
        Try
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand(sqlCommandText, oConn)
            cmd.Transaction = oledbtrans
            cmd.ExecuteNonQuery()
            Return True
        Catch oleExcep As OleDbException
            Return False

        End Try
    End Function
    ''' <summary>
    ''' Self-contained variant: it opens oConn only when its state is Closed, leaves the connection
    ''' open afterwards, and wraps the single statement in its own transaction, which is committed
    ''' on success.
    ''' </summary>
    Private Function TransactedCommandExicuteNonQuery(ByVal sqlCommandText As String) As Boolean
        Dim cmd As OleDbCommand
        Dim oledbtrans As OleDbTransaction = Nothing
        Try
            If oConn.State = ConnectionState.Closed Then
                oConn.Open()
            End If
            oledbtrans = oConn.BeginTransaction

            cmd = New OleDbCommand(sqlCommandText, oConn)
            cmd.Transaction = oledbtrans
            cmd.ExecuteNonQuery()
            oledbtrans.Commit()
            oledbtrans.Dispose()
            Return True
        Catch oleExcep As OleDbException
            ' oledbtrans is still Nothing when Open or BeginTransaction failed, so there is
            ' nothing to roll back in that case.
            If oledbtrans IsNot Nothing Then
                oledbtrans.Rollback()
                oledbtrans.Dispose()
            End If
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same behavior as the first TransactedCommandExicuteNonQuery overload: it uses the caller's
    ''' transaction and reports only OleDbException as False.
    ''' </summary>
    Private Function CommandExicuteNonQuery(ByVal sqlCommandText As String, ByVal oledbtrans As OleDbTransaction) As Boolean
        Try
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand(sqlCommandText, oConn)
            cmd.Transaction = oledbtrans
            cmd.ExecuteNonQuery()
            Return True
        Catch oleExcep As OleDbException
            Return False
        End Try
    End Function

#End Region


#Region "Get Component Data"

    ''' <summary>
    ''' To get the components list based on Component and manufacturer
    ''' </summary>
    ''' <param name="ComponentTypeID">Component Type ID</param>
    ''' <param name="manufacturer">Manufacturers List</param>
    ''' <param name="BaseModel">Base moel/ Model Family</param>
    ''' <param name="SearchCriteria">Searchcriteria</param>
    ''' <param name="ApplicationID">ApplicationID</param>
    ''' <param name="UnitType">Application Unit Type</param>
    Public Function GetModelsLinkedByModelFamily(ByVal ComponentTypeId As Integer, ByVal manufacturer As String, ByVal BaseModel As String, ByVal SearchCriteria() As String, ByVal ApplicationID As Integer, ByVal UnitType As EnumUnitType, ByVal SearchCondition() As String) As DataTable
        ' A blank manufacturer string still becomes a one-element array, which the array version
        ' treats as no manufacturer filter.
        Dim oManu() As String = New String() {manufacturer}
        Dim oCompID() As Integer = New Integer() {ComponentTypeId}
        Return GetModelsLinkedByModelFamily(oCompID, oManu, BaseModel, SearchCriteria, ApplicationID, UnitType, SearchCondition)
    End Function

    Public Function GetModelsLinkedByModelFamily(ByVal ComponentTypeIds() As Integer, ByVal manufacturer As String, ByVal BaseModel As String, ByVal SearchCriteria() As String, ByVal ApplicationID As Integer, ByVal UnitType As EnumUnitType, ByVal SearchCondition() As String) As DataTable
        Dim oManu() As String = New String() {manufacturer}
        Return GetModelsLinkedByModelFamily(ComponentTypeIds, oManu, BaseModel, SearchCriteria, ApplicationID, UnitType, SearchCondition)
    End Function

    ''' <summary>
    ''' The SELECT puts ModelCodeID first, which is why that column is removed by index 0 before
    ''' returning. Every filter is appended as an " and ..." clause after the join condition.
    ''' </summary>
    Public Function GetModelsLinkedByModelFamily(ByVal ComponentTypeId() As Integer, ByVal manufacturers() As String, ByVal BaseModel As String, ByVal SearchCriteria() As String, ByVal ApplicationID As Integer, ByVal UnitType As EnumUnitType, ByVal SearchCondtition() As String) As DataTable
        Dim sCondition As String = String.Empty
        Dim sQuery As String
        Dim oTable As DataTable
        sQuery = "SELECT ModelCodeID, ModelCode, Manufacturer, Description,ComponentTypeId"
        sQuery += " FROM Components, manufacturer"
        sQuery += " WHERE Manufacturer.ManufacturerID = Components.ManufacturerID "
        ' The IDs linked to the model family become an IN list, so rows 5 and 9 give " and
        ' ModelCodeID IN (5,9)". No linked rows means no ID restriction at all.
        Dim ModelCode As DataTable = GetLinkedModelCodeIDByModelFamily(BaseModel)
        If ModelCode.Rows.Count <> 0 Then
            sCondition += " and ModelCodeID IN ("
            For i As Integer = 0 To ModelCode.Rows.Count - 1
                If i = 0 Then
                    sCondition &= ModelCode.Rows(i)(0)
                Else
                    sCondition &= "," & ModelCode.Rows(i)(0)
                End If
            Next
            sCondition += ")"
        End If

        ' One non-blank manufacturer gives an equality test, a single blank one adds no filter,
        ' and two or more give an IN list. An empty array also adds no filter. Single quotes are
        ' doubled inside each literal.
        If manufacturers.Length = 1 Then
            If manufacturers(0).Trim() <> String.Empty Then
                If MComponent.UseSQLLibrary = True Then
                    sQuery += " and manufacturer.Manufacturer=N'" & Replace(manufacturers(0), "'", "''") + "'"
                Else
                    sQuery += " and manufacturer.Manufacturer='" & Replace(manufacturers(0), "'", "''") + "'"

                End If
            End If

        ElseIf manufacturers.Length > 1 Then
            If MComponent.UseSQLLibrary = True Then
                sQuery += " and manufacturer.Manufacturer IN (N'" & Replace(manufacturers(0), "'", "''") & "'"
            Else
                sQuery += " and manufacturer.Manufacturer IN ('" & Replace(manufacturers(0), "'", "''") & "'"
            End If
            For i As Integer = 1 To manufacturers.Length - 1
                If MComponent.UseSQLLibrary = True Then
                    sQuery += ",N'" & Replace(manufacturers(i), "'", "''") & "'"
                Else
                    sQuery += ",'" & Replace(manufacturers(i), "'", "''") & "'"
                End If
            Next
            sQuery += ")"
        End If

        'Add Component condition
        If ComponentTypeId.Length = 1 Then
            ' An empty ComponentTypeId array adds no component filter. For the array {3,7}, the
            ' text becomes " and ComponentTypeId IN (3,7)".
            sCondition += " and ComponentTypeId" + " = " + CStr(ComponentTypeId(0))
        ElseIf ComponentTypeId.Length > 1 Then
            sCondition += " and ComponentTypeId IN (" + CStr(ComponentTypeId(0))
            For i As Integer = 1 To ComponentTypeId.Length - 1
                sCondition += "," + CStr(ComponentTypeId(i))
            Next
            sCondition += ")"
        End If


        ' The BaseModel equality applies on top of the linked-ID list, so rows must satisfy both.
        If BaseModel <> String.Empty Then
            If MComponent.UseSQLLibrary = True Then
                sCondition += " and BaseModel = N'" + BaseModel.Replace("'", "''") + "'"
            Else
                sCondition += " and BaseModel = '" + BaseModel.Replace("'", "''") + "'"
            End If
        End If
        If sCondition <> String.Empty Then
            sQuery = sQuery + sCondition
        End If

        oTable = FillUsingAdapterAndReturnDataTable(sQuery, "ComponentData")
        ' Both an empty result and a failed fill return Nothing rather than an empty table, so
        ' callers must test for Nothing.
        If oTable Is Nothing Then Return Nothing
        If oTable.Rows.Count = 0 Then Return Nothing
        If SearchCriteria IsNot Nothing Then
            AddSearchProperties(oTable, SearchCriteria, UnitType, SearchCondtition, False, "")
        End If
        ' AddSearchProperties still receives ModelCodeID in column 0. It is dropped only
        ' afterwards, so the caller never sees it.
        oTable.Columns.RemoveAt(0)
        Return oTable
    End Function


    ''' <summary>
    ''' Check the given BaseModel exists for Multiple ModelFamily or not
    ''' </summary>
    Private Function IsMultipleModelFamilyExists(ByVal tempTable As DataTable)
        ' The first BaseModel value becomes the reference, and the method returns True at the
        ' first row that differs. If that first value is an empty string, the next row becomes the
        ' reference instead.
        Dim prevBaseModel As String = ""
        For Each tRow As DataRow In tempTable.Rows
            If prevBaseModel = "" Then
                prevBaseModel = tRow("BaseModel")
            Else
                If tRow("BaseModel") <> prevBaseModel Then
                    'Multiple ModelFamily
                    Return True
                End If
            End If
        Next
        'Not exists
        Return False
    End Function


    Private Function NewIsMultipleModelFamilyExists(ByVal tempTable As DataTable)
        ' Despite its name, this method returns True as soon as any BaseModel value repeats and
        ' False when all are distinct. For example, A,B,A gives True at the third row, A,B gives
        ' False, and an empty table gives False. Collection keys compare without regard to case.
        Dim prevBaseModel As New Collection
        For Each tRow As DataRow In tempTable.Rows
            If Not prevBaseModel.Contains(CStr(tRow("BaseModel"))) Then
                prevBaseModel.Add(0, CStr(tRow("BaseModel")))

            Else
                'Multiple ModelFamily

                Return True
            End If
        Next
        'Not exists
        Return False
    End Function
    ''' <param name="ComponentTypeId">Component Type</param>
    ''' <param name="manufacturer">Manufacturers List</param>
    ''' <param name="IsMultipleModelFamily">returns is multiplechoice of model family</param>
    Public Function GetSearchDataBaseModel(ByVal ComponentTypeId As Integer, ByVal manufacturer As String, ByVal modelCode As String, _
                                           ByVal SearchCriteria() As String, ByVal SearchBy As String, ByVal ApplicationID As Integer, ByVal UnitType As EnumUnitType, ByVal SeachCondition() As String, ByRef IsMultipleModelFamily As Boolean) As DataTable
        ' Forwards with SearchBy moved ahead of SearchCriteria to match the array overload. The
        ' array overload may change SearchBy, but that change does not reach this caller, because
        ' the parameter here is ByVal.
        Dim oManu() As String = New String() {manufacturer}
        Dim oCompID() As Integer = New Integer() {ComponentTypeId}
        Return GetSearchDataBaseModel(oCompID, oManu, modelCode, SearchBy, ApplicationID, UnitType, SearchCriteria, SeachCondition, IsMultipleModelFamily)
    End Function

    Public Function GetSearchDataBaseModel(ByVal ComponentTypeIds() As Integer, ByVal manufacturer As String, ByVal modelCode As String, _
                                           ByVal SearchCriteria() As String, ByVal SearchBy As String, ByVal ApplicationID As Integer, ByVal UnitType As EnumUnitType, ByVal SeachCondition() As String, ByRef IsMultipleModelFamily As Boolean) As DataTable
        ' Same reordering as above: only the manufacturer is wrapped into an array, while the
        ' component type IDs pass through unchanged.
        Dim oManu() As String = New String() {manufacturer}
        Return GetSearchDataBaseModel(ComponentTypeIds, oManu, modelCode, SearchBy, ApplicationID, UnitType, SearchCriteria, SeachCondition, IsMultipleModelFamily)
    End Function

    ''' <summary>
    ''' SearchBy is ByRef and may come back as "Base" when the search falls back to the model family
    ''' or finds several families. MultipleModelFamily is always set before a table is returned.
    ''' </summary>
    Public Function GetSearchDataBaseModel(ByVal ComponentTypeId() As Integer, ByVal manufacturers() As String, ByVal modelCode As String, _
                                           ByRef SearchBy As String, ByVal ApplicationID As Integer, ByVal UnitType As EnumUnitType, ByVal SearchCriteria() As String, ByVal PropCondition() As String, ByRef MultipleModelFamily As Boolean) As DataTable
        Dim sCondition As String = String.Empty
        Dim sQuery As String
        Dim oTable As DataTable
        ' A part-number search adds the ComponentPartNumber join. PartNumber becomes the seventh
        ' column, and ModelCodeID must be qualified because two tables now have it.
        If SearchBy.Contains("Part") Then
            sQuery = "SELECT Components.ModelCodeID, ModelCode,BaseModel, Manufacturer, Description,ComponentTypeId,ComponentPartNumber.PartNumber FROM Components, manufacturer,ComponentPartNumber"
            sQuery += " WHERE Manufacturer.ManufacturerID = Components.ManufacturerID  and ComponentPartNumber.ModelCodeID=Components.ModelCodeID"
        Else
            sQuery = "SELECT ModelCodeID, ModelCode,BaseModel, Manufacturer, Description,ComponentTypeId FROM Components, manufacturer"
            sQuery += " WHERE Manufacturer.ManufacturerID = Components.ManufacturerID"
        End If

        'Add manufactuere condition 
        If manufacturers.Length = 1 Then
            If manufacturers(0).Trim() <> String.Empty Then
                If MComponent.UseSQLLibrary = True Then
                    sQuery += " and manufacturer.Manufacturer=N'" & Replace(manufacturers(0), "'", "''") + "'"
                Else
                    sQuery += " and manufacturer.Manufacturer='" & Replace(manufacturers(0), "'", "''") + "'"

                End If
            End If
        ElseIf manufacturers.Length > 1 Then
            If MComponent.UseSQLLibrary = True Then
                sQuery += " and manufacturer.Manufacturer IN (N'" & Replace(manufacturers(0), "'", "''") & "'"
            Else
                sQuery += " and manufacturer.Manufacturer IN ('" & Replace(manufacturers(0), "'", "''") & "'"
            End If
            For i As Integer = 1 To manufacturers.Length - 1
                If MComponent.UseSQLLibrary = True Then
                    sQuery += ",N'" & Replace(manufacturers(i), "'", "''") & "'"
                Else
                    sQuery += ",'" & Replace(manufacturers(i), "'", "''") & "'"
                End If
            Next
            sQuery += ")"
        End If

        'Add Component condition
        If ComponentTypeId.Length = 1 Then
            sCondition += " and ComponentTypeId" + " = " + CStr(ComponentTypeId(0))
        ElseIf ComponentTypeId.Length > 1 Then
            ' When there are several component types, sCondition is still empty here, so assigning
            ' it gives the same text as appending.
            sCondition = " and ComponentTypeId IN (" + CStr(ComponentTypeId(0))
            For i As Integer = 1 To ComponentTypeId.Length - 1
                sCondition += "," + CStr(ComponentTypeId(i))
            Next
            sCondition += ")"
        End If
        If sCondition <> String.Empty Then
            sQuery += sCondition
        End If

        ' Query keeps the unfiltered text so that each retry appends a fresh pattern instead of
        ' stacking LIKE clauses.
        Dim Query As String = sQuery
        ' Search ladder: first a starts-with pattern on the chosen column, then a contains
        ' pattern. If both come back empty, a non-part search switches to "Base" and tries the
        ' same two patterns on BaseModel before returning Nothing. For example, "AB-1" by model is
        ' tried as 'AB1%' and then as '%AB1%' on ModelCode.
        sQuery = AddSearchByInQuery(modelCode, SearchBy, Query, True)
        oTable = FillUsingAdapterAndReturnDataTable(sQuery, "ComponentData")

        If oTable Is Nothing OrElse oTable.Rows.Count = 0 Then
            sQuery = AddSearchByInQuery(modelCode, SearchBy, Query, False)
            oTable = FillUsingAdapterAndReturnDataTable(sQuery, "ComponentData")
            If oTable Is Nothing OrElse oTable.Rows.Count = 0 Then


                ' A part search never falls back to model family, and returns the empty or Nothing
                ' table from its second attempt as it is.
                If SearchBy.Contains("Part") Then
                    Return oTable
                End If

                SearchBy = "Base"

                sQuery = AddSearchByInQuery(modelCode, SearchBy, Query, True)
                oTable = FillUsingAdapterAndReturnDataTable(sQuery, "ComponentData")
                If oTable Is Nothing OrElse oTable.Rows.Count = 0 Then
                    sQuery = AddSearchByInQuery(modelCode, SearchBy, Query, False)
                    oTable = FillUsingAdapterAndReturnDataTable(sQuery, "ComponentData")

                    If oTable Is Nothing OrElse oTable.Rows.Count = 0 Then
                        Return Nothing
                    End If
                End If
            End If
        Else
            If SearchBy.Contains("Part") Then
            Else
                ' Only a first-pass hit with more than 20 rows is checked. IsMultipleModelFamily
                ' may replace oTable with a deduplicated version, and a True result switches the
                ' output to the family view.
                If oTable.Rows.Count > 20 Then
                    If IsMultipleModelFamily(oTable) Then
                        SearchBy = "Base"
                    End If
                End If
            End If
        End If
        'Add Properties Here
        If SearchCriteria IsNot Nothing Then
            If SearchBy.Contains("Part") Then
                AddSearchProperties(oTable, SearchCriteria, UnitType, PropCondition, True, modelCode)
            Else
                AddSearchProperties(oTable, SearchCriteria, UnitType, PropCondition, False, "")
            End If
        End If

        ' This is computed on the final table after properties have been added, so it reflects the
        ' rows the caller actually receives.
        MultipleModelFamily = NewIsMultipleModelFamilyExists(oTable)


        ' The removal indexes follow the SELECT order. The family view drops ModelCodeID and
        ' ModelCode, leaving BaseModel first, and ToTable(True) then merges identical rows. The
        ' part view drops BaseModel, then ModelCodeID, and moves PartNumber to the front.
        If SearchBy.Contains("Base") Then
            oTable.Columns.RemoveAt(1)
            oTable.Columns.RemoveAt(0)
            oTable = oTable.DefaultView.ToTable(True)
        ElseIf SearchBy.Contains("Part") Then
            oTable.Columns.RemoveAt(2)
            oTable.Columns.RemoveAt(0)
            oTable.Columns("PartNumber").SetOrdinal(0)
            oTable = oTable.DefaultView.ToTable(True)
        Else

            ' A SubSystem search keeps BaseModel and drops only ModelCodeID. Other model-code
            ' searches drop BaseModel and ModelCodeID, which are removed from the higher index
            ' down so the second index is still valid.
            If SearchBy.Contains("SubSystem") Then

                oTable.Columns.RemoveAt(0)
            Else
                oTable.Columns.RemoveAt(2)
                oTable.Columns.RemoveAt(0)
            End If

        End If

        Return oTable
    End Function

    ''' <summary>
    ''' The same six REPLACE calls strip -, /, *, space, | and \ from the stored column, so
    ''' punctuation in stored values is ignored. "Base" is checked first, so a SearchBy containing
    ''' it always searches BaseModel. Sorting is added only when OrderBy is True.
    ''' </summary>
    Private Function AddSearchByInQuery(ByVal modelCode As String, ByVal SearchBy As String, ByVal osql As String, ByVal isStartsWith As Boolean, Optional ByVal OrderBy As Boolean = True) As String
        Dim strModelCode As String = ""
        ' Quotes are doubled only after the pattern is built, so a quote typed by the user stays
        ' literal inside the LIKE string.
        strModelCode = ProcessModelCode(modelCode, isStartsWith).Replace("'", "''")
        If strModelCode <> String.Empty Then


            If SearchBy.Contains("Base") Then
                If MComponent.UseSQLLibrary = True Then
                    osql += " and REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(BaseModel, '-', ''), '/', ''),'*',''),' ',''),'|',''),'\','') LIKE N'" & strModelCode & "'"
                Else
                    osql += " and REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(BaseModel, '-', ''), '/', ''),'*',''),' ',''),'|',''),'\','') LIKE '" & strModelCode & "'"
                End If

                If OrderBy = True Then
                    osql += " order by BaseModel"
                End If
            ElseIf Not SearchBy.Contains("Part") Then
                If MComponent.UseSQLLibrary = True Then
                    osql += " and REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(ModelCode, '-', ''), '/', ''),'*',''),' ',''),'|',''),'\','') LIKE N'" & strModelCode & "'"
                Else
                    osql += " and REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(ModelCode, '-', ''), '/', ''),'*',''),' ',''),'|',''),'\','') LIKE '" & strModelCode & "'"
                End If

                If OrderBy = True Then
                    osql += " order by ModelCode"
                End If
            ElseIf SearchBy.Contains("Part") Then
                If MComponent.UseSQLLibrary = True Then
                    osql += " and REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(ComponentPartNumber.PartNumber, '-', ''), '/', ''),'*',''),' ',''),'|',''),'\','') LIKE N'" & strModelCode & "'"
                Else
                    osql += " and REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(ComponentPartNumber.PartNumber, '-', ''), '/', ''),'*',''),' ',''),'|',''),'\','') LIKE '" & strModelCode & "'"
                End If

                If OrderBy = True Then
                    osql += " order by ComponentPartNumber.PartNumber"
                End If
            End If
        End If
        Return osql
    End Function
    ''' <summary>
    ''' Worked example: "*AB-1?" with isStartsWith True loses its leading * and switches to contains
    ''' mode, giving "%AB-1?". Then ? becomes _, giving "%AB-1_". A trailing % is appended, giving
    ''' "%AB-1_%", and stripping the dash leaves "%AB1_%". "AB" in starts-with mode simply becomes
    ''' "AB%".
    ''' </summary>
    Private Function ProcessModelCode(ByVal ModelCode As String, ByVal isStartsWith As Boolean) As String
        Dim ModelCode1 As String = String.Empty
        ' A leading * forces a contains pattern even on the starts-with pass, so both passes of
        ' the search ladder then use the same pattern.
        If ModelCode.StartsWith("*") Then
            isStartsWith = False
            ModelCode = ModelCode.Remove(0, 1)
        End If
        If isStartsWith = False Then
            ModelCode = "%" & ModelCode
        End If
        ModelCode = ModelCode.Replace("*", "%")
        ModelCode = ModelCode.Replace("?", "_")
        ' Together, this check and the next one guarantee the pattern always ends in %, even after
        ' a trailing _.
        If Not ModelCode.EndsWith("_") Then
            ModelCode = ModelCode & "%"
        End If
        If Not ModelCode.EndsWith("%") Then
            ModelCode = ModelCode & "%"
        End If
        ' The separators are stripped after the wildcard conversion, so the % and _ characters
        ' survive, matching the REPLACE calls applied to the column.
        ModelCode = ModelCode.Replace("-", "").Replace("/", "").Replace(" ", "").Replace("\", "").Replace("|", "")
        Return ModelCode
    End Function
    ''' <summary>
    ''' The rows are walked from the end, so a removal never shifts an index still to be visited.
    ''' For each BaseModel|Manufacturer|ComponentTypeId key, the highest-index row is kept. A single
    ''' remaining group restores the saved copy and returns False. Otherwise the caller's table
    ''' stays deduplicated and the result is True.
    ''' </summary>
    Private Function IsMultipleModelFamily(ByRef otable As DataTable) As Boolean
        Dim originalTable As DataTable = otable.Copy
        Dim oList As New List(Of String)
        Dim ModelFamily As String = String.Empty
        Dim Manufacturer As String = String.Empty
        Dim Component As String = String.Empty
        For i As Integer = otable.Rows.Count - 1 To 0 Step -1
            ModelFamily = otable.Rows(i)("BaseModel")
            Manufacturer = otable.Rows(i)("Manufacturer")
            Component = otable.Rows(i)("ComponentTypeId")
            If oList.Contains(ModelFamily & "|" & Manufacturer & "|" & Component) Then
                otable.Rows.Remove(otable.Rows(i))
            Else
                oList.Add(ModelFamily & "|" & Manufacturer & "|" & Component)
            End If
        Next
        If otable.Rows.Count = 1 Then
            otable = originalTable
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' This function returns PropertyValues based on model codeID 
    ''' </summary>
    Private Function GetPropertyValuesWithModelCodeID(ByVal PropertyName As String, ByVal modelCodeIds As String) As DataTable
        Dim InternalName As String
        Dim InternalFieldName As String
        Dim TableName As String
        Dim LinkedTableName As String
        Dim sSqlQueryString As String
        Dim oPropertyAttributes As DataTable
        ' Only the first attribute row is read. modelCodeIds must already be a comma-separated
        ' list, because it is pasted straight into the IN clause.
        oPropertyAttributes = GetPropertyAttributes(PropertyName)

        LinkedTableName = oPropertyAttributes.Rows(0)("LinkedTableName").ToString
        TableName = oPropertyAttributes.Rows(0)("TableName").ToString
        InternalName = oPropertyAttributes.Rows(0)("InternalName").ToString
        InternalFieldName = oPropertyAttributes.Rows(0)("InternalFieldName").ToString

        Dim whereClause As String = " where ModelCodeID IN (" & modelCodeIds & ")"

        ' Without a master list, the value column InternalName is read straight from the linked
        ' table. With a master list, the linked and master tables are joined on the field name
        ' plus "ID", and the master field is aliased to InternalName. For a field F and tables L
        ' and T, the join condition is "T.FID = L.FID".
        If oPropertyAttributes.Rows(0)("UseMasterList") = False Then
            sSqlQueryString = "Select ModelCodeID," & _
            InternalName & _
            " from " & LinkedTableName & " where ModelCodeID IN (" & modelCodeIds & ")"
        Else
            sSqlQueryString = "Select ModelCodeID," & InternalFieldName & " as " & InternalName & _
                        " from " & LinkedTableName & "," & TableName

            sSqlQueryString = sSqlQueryString & " where " & TableName & "." & InternalFieldName & "ID = " & _
              LinkedTableName & "." & InternalFieldName & "ID "


            sSqlQueryString = sSqlQueryString & " and ModelCodeID IN (" & modelCodeIds & ")"

        End If

        ' The returned table is named after PropertyName, and it is Nothing or empty under the
        ' same conditions as the shared fill helper.
        Return FillUsingAdapterAndReturnDataTable(sSqlQueryString, PropertyName)
    End Function
#End Region

End Class
End Namespace

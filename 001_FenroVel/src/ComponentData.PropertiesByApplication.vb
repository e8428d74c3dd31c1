' Builds SQL text for the property, display-property, design-property and empty-cavity tables and
' runs it through the class's shared helpers on the oConn connection. The Get methods return
' DataTables or single values. The symbol-insertion methods turn each returned row into a
' HyDrawSystem.PropertySpec and collect them in a HyDrawSystem.Properties. The UseSQLLibrary flag
' is shared state: when set, several queries write text as N'...' Unicode literals instead of
' plain '...' ones. Empty-cavity categories depend on GetEmptyCavityTypeID, which inserts the
' EmptyCavity type row when it is missing. Option Strict Off allows the late binding and narrowing
' conversions used below.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.ComponentModel

Namespace FenroVel
    Partial Public Class ComponentData
        Implements System.IDisposable
        '---------------------------------------------------------------------------------------
        ' Procedure : DataFolderPath
        ' DateTime  : 2/27/2009 16:01
        ' Purpose   : to Store the Data Folder Path
        '---------------------------------------------------------------------------------------

        Public Function InsertModelProperty(ByVal internalName As String, ByVal Name As String, ByVal dataTypeID As Integer, ByVal unitID As Integer, ByVal tableName As String, ByVal linkTableName As String, ByVal CreateMasterValueTable As String) As DataTable

            Dim sqlCmd As String
            Dim transaction As OleDbTransaction = Nothing

            ' If the transaction cannot be started, the method returns at once and nothing is
            ' executed.
            Try
                transaction = oConn.BeginTransaction
            Catch ex As Exception
                Return New DataTable
            End Try

            Try
                ' AllowEdit is always written as true, and DisplayProperty and UserData as false.
                ' internalName goes into InternalName, InternalFieldName and ExternalFieldName
                ' alike.
                sqlCmd = "Insert Into Properties(InternalName,DisplayName,PropertyDataType,UnitCategory,AllowEdit,DisplayProperty,UserData,InternalFieldName,ExternalFieldName,TableName,LinkedTableName, UseMasterList)"
                ' The branches differ only in the display name. Under UseSQLLibrary it is written
                ' as N'...' so non-ASCII characters keep their Unicode form.
                ' CreateMasterValueTable is spliced in without quotes, so it must already be valid
                ' literal text for the UseMasterList column.
                If UseSQLLibrary Then
                    sqlCmd = sqlCmd & " Values(" & AddQuotes(internalName) & ",N" & AddQuotes(Name) & "," & dataTypeID & "," & unitID & ", " & GetBooleanValue(True) & " , " & GetBooleanValue(False) & " , " & GetBooleanValue(False) & " ," & AddQuotes(internalName) & "," & AddQuotes(internalName) & "," & AddQuotes(tableName) & "," & AddQuotes(linkTableName) & "," & CreateMasterValueTable & ")"
                Else
                    sqlCmd = sqlCmd & " Values(" & AddQuotes(internalName) & "," & AddQuotes(Name) & "," & dataTypeID & "," & unitID & ", " & GetBooleanValue(True) & " , " & GetBooleanValue(False) & " , " & GetBooleanValue(False) & " ," & AddQuotes(internalName) & "," & AddQuotes(internalName) & "," & AddQuotes(tableName) & "," & AddQuotes(linkTableName) & "," & CreateMasterValueTable & ")"
                End If

                ' The command runs on the same transaction, so Commit is reached only if it did
                ' not throw.
                CommandExicuteNonQuery(sqlCmd, transaction)
                transaction.Commit()
                Return Nothing
            Catch ex As Exception
                ' On any failure the work is rolled back, and an empty table, not Nothing, tells
                ' the caller the insert did not happen.
                Dim dt As DataTable
                dt = New DataTable
                transaction.Rollback()
                Return dt
            Finally
                ' Runs on both the success and the failure path. On the early return above it is
                ' not reached, because that Try block is separate.
                transaction.Dispose()
            End Try

        End Function

        ''' <summary>
        ''' Detects the newer schema by whether the ComponentTypes result has an IsSubsystems
        ''' column. Every row is read, but only the column set is inspected. The connection is
        ''' opened if it is closed and stays open afterwards. An OleDbException counts as not
        ''' migrated. Other exception types reach the caller.
        ''' </summary>
        Public Function IsDataAlreadyMigratedInCAD2018() As Boolean

            Dim sqlCmd As String = "select * From ComponentTypes"
            Dim dt As DataTable
            Try
                If oConn.State = ConnectionState.Closed Then
                    oConn.Open()
                End If
                dt = FillUsingAdapterAndReturnDataTable(sqlCmd, "tempTable")
                If dt.Columns.Contains("IsSubsystems") Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As OleDbException

                Return False
            End Try

        End Function

        ''' <summary>
        ''' Returns True straight away when the schema check already passes. Otherwise it shows
        ''' FUpdateData modally with oPath, and any dialog result other than Cancel is reported as
        ''' success.
        ''' </summary>
        Public Function UpdatetoCAD2018(ByVal Optional oPath As String = "") As Boolean
            If IsDataAlreadyMigratedInCAD2018() Then
                Return True
            Else
                Dim MyForm As FUpdateData
                Dim dlgResult As System.Windows.Forms.DialogResult
                MyForm = New FUpdateData(oPath)
                Try
                    ' The result is stored before the form is disposed in Finally, so the Cancel
                    ' test below still has a value to read.
                    dlgResult = MyForm.ShowDialog()
                Finally
                    MyForm.Dispose()
                End Try
                If dlgResult = System.Windows.Forms.DialogResult.Cancel Then
                    MyForm = Nothing
                    Return False
                End If
            End If

            Return True
        End Function

        Public Function InsertComponentGroup(ByVal Name As String, ByVal InternalName As String, ByVal IsHydraulics As Boolean, ByVal IsPhneumatic As Boolean, ByVal IsElectrical As Boolean, ByVal IsAccessory As Boolean, ByVal IsSubSystem As Boolean) As Boolean
            ' Every single quote in the two names is doubled, so a name such as O'Ring is sent as
            ' 'O''Ring'. The five flags are written through GetBooleanValue in the column order
            ' listed. The return value simply passes on the result of
            ' TransactedCommandExicuteNonQuery.
            Dim cmdText As String = "INSERT INTO ComponentTypeGroup (GroupInternalName,GroupDisplayName,IsHydraulic,IsPneumatic,IsElectrical,IsAccessory,IsSubSystems) Values('" & Replace(InternalName, "'", "''") & "','" & Replace(Name, "'", "''") & "'," & GetBooleanValue(IsHydraulics) & "," & GetBooleanValue(IsPhneumatic) & ", " & GetBooleanValue(IsElectrical) & ", " & GetBooleanValue(IsAccessory) & "," & GetBooleanValue(IsSubSystem) & ")"
            If TransactedCommandExicuteNonQuery(cmdText) Then
                Return True
            Else
                Return False
            End If
        End Function
#Region "unit Category table"

        ''' <summary>
        ''' Pass at least one non-blank name: one entry adds an = test, several an IN list, and an
        ''' empty array or a single blank name gives every row.
        ''' </summary>
        Public Function GetPropertyUnitCategoryIDFromInternalName(ByVal InternalName() As String) As DataTable
            Dim cmdTxt As String = "Select InternalName,UnitCategory,DisplayName From Properties"
            ' A single entry is matched with =, unless it is blank after trimming, in which case
            ' no WHERE is added.
            If InternalName.Length = 1 Then
                If Not InternalName(0).Trim = String.Empty Then
                    If UseSQLLibrary Then
                        cmdTxt = cmdTxt + " where InternalName = N'" + Replace(InternalName(0), "'", "''") + "'"
                    Else
                        cmdTxt = cmdTxt + " where InternalName='" + Replace(InternalName(0), "'", "''") + "'"
                    End If

                End If
            ElseIf InternalName.Length > 1 Then
                If UseSQLLibrary Then
                    cmdTxt = cmdTxt + " where InternalName IN (N'" + Replace(InternalName(0), "'", "''") + "'"
                Else
                    cmdTxt = cmdTxt + " where InternalName IN ('" + Replace(InternalName(0), "'", "''") + "'"
                End If
                For i As Integer = 1 To InternalName.Length - 1
                    If Not InternalName(i) Is Nothing Then
                        If Not InternalName(i).Trim = String.Empty Then
                            If UseSQLLibrary Then
                                cmdTxt = cmdTxt + ",N'" + Replace(InternalName(i), "'", "''") + "'"
                            Else
                                cmdTxt = cmdTxt + ",'" + Replace(InternalName(i), "'", "''") + "'"
                            End If
                        End If
                    End If
                Next
                cmdTxt = cmdTxt + ")"
            End If
            Return FillUsingAdapterAndReturnDataTable(cmdTxt, "Properties")
        End Function

        ''' <summary>
        ''' Builds the model properties for a component ID, ready for symbol insertion. ID 0 is
        ''' treated as a port, and its properties come from ExternalPortData. With a model code,
        ''' each property is filled from that model's custom data. Without one, every value is an
        ''' empty string.
        ''' </summary>
        Public Function GetPropertiesInsertSymbolByID(ByVal ComponentID As Integer, ByVal ApplicationID As Integer, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType, ByVal Optional modelcode As String = "") As HyDrawSystem.Properties

            GetPropertiesInsertSymbolByID = New HyDrawSystem.Properties

            Dim PropertyInternalName As String
            Dim CompTypeID As Integer
            Dim DataTable1 As DataTable
            Dim PropData As HyDrawSystem.PropertySpec

            If ComponentID = 0 Then
                Dim objExternalPortData As New ExternalPortData(DataFolderPath, Nothing)

                ' The port path returns the ExternalPortData result as it is, so model code and
                ' unit type have no effect apart from the unitType passed here.
                GetPropertiesInsertSymbolByID = objExternalPortData.GetPortPropertiesInsertSymbol(unitType)
                objExternalPortData.Dispose()
                objExternalPortData = Nothing
                Exit Function
            End If

            If Not modelcode = "" Then
                ' A result of 0 from this lookup is handled the same as having no model code:
                ' every property value stays empty.
                CompTypeID = getModelCodeIDbyModelCodeOrBase(modelcode)
            Else
                CompTypeID = 0
            End If

            PropData = New HyDrawSystem.PropertySpec
            DataTable1 = GetComponentModelProperties(ComponentID)

            For i As Integer = 0 To DataTable1.Rows.Count - 1
                PropData = New HyDrawSystem.PropertySpec
                ''Name
                PropData.InternalName = DataTable1.Rows(i).Item("InternalName")
                ''DisplayProperty
                PropData.Displayable = DataTable1.Rows(i).Item("DisplayProperty")

                ''Visible
                PropData.Visible = DataTable1.Rows(i).Item("IsVisible")

                ''SortKey
                PropData.SortKey = CType(DataTable1.Rows(i).Item("SortKey"), Integer)

                ''Data
                PropData.Datatype = CType(DataTable1.Rows(i).Item("PropertyDataType"), HyDrawSystem.PropertySpec.EnumDataType)
                ''UnitCategory
                PropData.UnitCategory = (CType(DataTable1.Rows(i).Item("UnitCategory"), Integer))

                ''DisplayName
                PropertyInternalName = DataTable1.Rows(i).Item("DisplayName")
                PropData.Name = PropertyInternalName

                If Not CompTypeID = 0 Then
                    ' This is a case-sensitive substring test, so any internal name containing
                    ' ModelCode, such as a ModelCodeBase, receives the model code string itself.
                    ' No custom-data lookup is made for it.
                    If PropData.InternalName.Contains("ModelCode") Then
                        PropData.Value = modelcode
                    Else
                        Dim custPropValue As String
                        ' Every other property takes the value stored for this model code ID under
                        ' the property's internal name.
                        custPropValue = GetCustPropDataByModelCodeID(CompTypeID, PropData.InternalName)
                        PropData.Value = custPropValue
                    End If
                Else
                    PropData.Value = String.Empty
                End If

                GetPropertiesInsertSymbolByID.AddProperty(PropData)
                PropData = Nothing
            Next i

        End Function

        ''' <summary>
        ''' Maps the rows GetComponentDesignProperties returns for a component type ID to specs, in
        ''' the row order of that table. No Value is set, and unitType does not change any field.
        ''' </summary>
        Public Function GetComponentDesignPropertiesInsertSymbolByID(ByVal compTypeID As Integer, ByVal ApplicationID As Integer, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties

            GetComponentDesignPropertiesInsertSymbolByID = New HyDrawSystem.Properties

            Dim PropData As HyDrawSystem.PropertySpec

            Dim DataTable1 As DataTable = GetComponentDesignProperties(compTypeID)
            PropData = New HyDrawSystem.PropertySpec
            For i As Integer = 0 To DataTable1.Rows.Count - 1
                PropData = New HyDrawSystem.PropertySpec
                ''Name
                PropData.InternalName = DataTable1.Rows(i).Item("InternalName")
                ''DisplayProperty
                PropData.Displayable = DataTable1.Rows(i).Item("DisplayProperty")
                ''Visible
                PropData.Visible = DataTable1.Rows(i).Item("IsVisible")
                ''SortKey
                PropData.SortKey = CType(DataTable1.Rows(i).Item("SortKey"), Integer)
                ''Data
                PropData.Datatype = CType(DataTable1.Rows(i).Item("PropertyDataType"), HyDrawSystem.PropertySpec.EnumDataType)
                ''UnitCategory
                PropData.UnitCategory = (CType(DataTable1.Rows(i).Item("UnitCategory"), Integer))

                ''DisplayName
                PropData.Name = DataTable1.Rows(i).Item("DisplayName")

                GetComponentDesignPropertiesInsertSymbolByID.AddProperty(PropData)
                PropData = Nothing
            Next i
        End Function
        ''' <summary>
        ''' Resolves the component type name to its ID within the application, then maps the
        ''' design-property rows. Numeric properties carry their default unit in the displayed name.
        ''' </summary>
        Public Function GetComponentDesignProperties(ByVal componentType As String, ByVal ApplicationID As Integer, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties

            GetComponentDesignProperties = New HyDrawSystem.Properties

            Dim CompTypeID As Object
            Dim DataTable1 As DataTable
            Dim PropData As HyDrawSystem.PropertySpec

            ' The ID is held as Object. Under Option Strict Off, the GetComponentDesignProperties
            ' call below is therefore bound at run time to whichever overload fits the value.
            CompTypeID = GetCompTypeIDFromCompType(componentType, ApplicationID)
            PropData = New HyDrawSystem.PropertySpec
            DataTable1 = GetComponentDesignProperties(CompTypeID)

            For i As Integer = 0 To DataTable1.Rows.Count - 1
                PropData = New HyDrawSystem.PropertySpec
                ''Name
                PropData.InternalName = DataTable1.Rows(i).Item("InternalName")
                ''DisplayProperty
                PropData.Displayable = DataTable1.Rows(i).Item("DisplayProperty")
                ''Visible
                PropData.Visible = DataTable1.Rows(i).Item("IsVisible")
                ''SortKey
                PropData.SortKey = CType(DataTable1.Rows(i).Item("SortKey"), Integer)
                ''Data
                PropData.Datatype = CType(DataTable1.Rows(i).Item("PropertyDataType"), HyDrawSystem.PropertySpec.EnumDataType)
                ''UnitCategory
                If PropData.Datatype = HyDrawSystem.PropertySpec.EnumDataType.kNumber Then
                    Dim intUnitCategory As Integer = CType(DataTable1.Rows(i).Item("UnitCategory"), Integer)
                    Dim strDefaultUnit As String
                    strDefaultUnit = mvarHyDrawGenData.GetDefaultUnit(intUnitCategory, unitType)
                    If strDefaultUnit.Trim = String.Empty Then
                        PropData.Name = DataTable1.Rows(i).Item("DisplayName")
                    Else
                        PropData.Name = DataTable1.Rows(i).Item("DisplayName") & " {" & strDefaultUnit & "}"
                    End If
                Else
                    ''DisplayName
                    PropData.Name = DataTable1.Rows(i).Item("DisplayName")
                End If
                GetComponentDesignProperties.AddProperty(PropData)
                PropData = Nothing
            Next i
        End Function
#End Region

#Region "Display Property"

        Public Function GetPropertyUnitCategoryID(ByVal PropertyID As Integer) As Integer
            ' Returns the UnitCategory of one property row as an integer, using the scalar helper.
            Dim sqlCmd As String = "Select UnitCategory From Properties where PropertyID =" & PropertyID
            GetPropertyUnitCategoryID = GetIntegerValueUsingCommandExecuteScalar(sqlCmd)
        End Function

        ''' <summary>
        ''' Looks up a ComponentTypeID for one or more type names within an application. Only one
        ''' integer comes back, even when an IN list matches several types.
        ''' </summary>
        Public Function GetCompTypeIDFromCompType(ByVal CompType() As String, ByVal ApplicationID As Integer) As Integer
            Dim sqlCmd As String

            sqlCmd = "Select ComponentTypeID"
            sqlCmd = sqlCmd & " from ComponentTypes"
            sqlCmd = sqlCmd & " where ApplicationID=" & ApplicationID
            ' The where clause ends in and, so the type-name condition that follows must always be
            ' appended.
            sqlCmd = sqlCmd & " and"

            If CompType.Length = 1 Then
                If Not CompType(0).Trim = String.Empty Then
                    If UseSQLLibrary Then
                        sqlCmd = sqlCmd + " componenttype = N'" + Replace(CompType(0), "'", "''") + "'"
                    Else
                        sqlCmd = sqlCmd + " componenttype='" + Replace(CompType(0), "'", "''") + "'"
                    End If
                End If
            ElseIf CompType.Length > 1 Then

                If UseSQLLibrary Then
                    sqlCmd = sqlCmd + " componenttype IN (N'" + Replace(CompType(0), "'", "''") + "'"
                Else
                    sqlCmd = sqlCmd + " componenttype IN ('" + Replace(CompType(0), "'", "''") + "'"
                End If
                For i As Integer = 1 To CompType.Length - 1
                    If UseSQLLibrary Then
                        sqlCmd = sqlCmd + ",N'" + Replace(CompType(i), "'", "''") + "'"
                    Else
                        sqlCmd = sqlCmd + ",'" + Replace(CompType(i), "'", "''") + "'"
                    End If
                Next
                sqlCmd = sqlCmd + ")"
            End If

            GetCompTypeIDFromCompType = GetIntegerValueUsingCommandExecuteScalar(sqlCmd)

        End Function

        ''' <summary>
        ''' Returns display-property rows joined to their model or design property details, ordered
        ''' by PropIndex.
        ''' </summary>
        Public Function GetDisplayPropertyInfoWithPropDetails(ByVal DisplayPropIDs As DataTable) As DataTable

            Dim sqlCmd As String
            Dim designdata As Boolean = False
            Dim idsStr As String = String.Empty
            Dim sqlstr1 As String
            Dim dtt As DataTable

            ' The ID list comes from column 0 of each row, joined with commas: rows holding 3, 7
            ' and 9 give "3,7,9". The same list feeds both queries; with no row it is NULL, which
            ' matches nothing.
            If DisplayPropIDs.Rows.Count = 1 Then
                idsStr = idsStr + DisplayPropIDs.Rows(0)(0).ToString
            ElseIf DisplayPropIDs.Rows.Count > 1 Then
                idsStr = idsStr + DisplayPropIDs.Rows(0)(0).ToString
                For i As Integer = 1 To DisplayPropIDs.Rows.Count - 1
                    idsStr = idsStr + "," + DisplayPropIDs.Rows(i)(0).ToString
                Next
            End If

            If idsStr = String.Empty Then idsStr = "NULL"
            ' A first query checks whether any of the listed display properties is marked as a
            ' design property (isDesignProperty not 0). That answer decides which join is used
            ' below.
            sqlstr1 = "Select * from DisplayPropertyInfo where DisplayPropID In (" + idsStr + ") and isDesignProperty <> 0"
            dtt = FillUsingAdapterAndReturnDataTable(sqlstr1, "isDesignProperty")
            If dtt.Rows.Count > 0 Then
                designdata = True
            End If

            sqlCmd = "SELECT DisplayPropertyInfo.DisplayPropID, DisplayProperties.InternalName as DisplayPropInternalName, DisplayPropertyInfo.isDesignProperty,"
            sqlCmd = sqlCmd & "DisplayPropertyInfo.Prefix, DisplayPropertyInfo.Suffix, DisplayPropertyInfo.ShowUnit, DisplayPropertyInfo.PropIndex, "
            sqlCmd = sqlCmd & "Properties.InternalName, Properties.DisplayName, Properties.PropertyDataType, Properties.UnitCategory, "
            sqlCmd = sqlCmd & "DesignProperties.InternalName AS DesignInternalName, DesignProperties.DisplayName AS DesignDispName, "
            sqlCmd = sqlCmd & "DesignProperties.UnitCategory AS DesignUnitCat FROM DisplayProperties INNER JOIN "

            ' When design properties are present, Properties is LEFT-joined, so rows that have a
            ' match only in DesignProperties survive with null Properties columns. Otherwise the
            ' INNER JOIN drops any row that has no Properties match.
            If designdata Then
                sqlCmd = sqlCmd & "((DisplayPropertyInfo LEFT JOIN Properties ON DisplayPropertyInfo.PropertyID = Properties.PropertyID) "
            Else
                sqlCmd = sqlCmd & "((DisplayPropertyInfo INNER JOIN Properties ON DisplayPropertyInfo.PropertyID = Properties.PropertyID) "
            End If

            ' The parentheses group the Properties and DesignProperties joins before the outer
            ' INNER JOIN to DisplayProperties. DesignProperties columns come back under the
            ' aliases Design*, so they do not clash with the Properties columns.
            sqlCmd = sqlCmd & "LEFT JOIN DesignProperties ON DisplayPropertyInfo.PropertyID = DesignProperties.PropertyID) "
            sqlCmd = sqlCmd & "ON DisplayProperties.PropertyID = DisplayPropertyInfo.DisplayPropID WHERE DisplayPropID In (" & idsStr & ")" & " order by PropIndex"

            GetDisplayPropertyInfoWithPropDetails = FillUsingAdapterAndReturnDataTable(sqlCmd, "DisplayPropertyInfo")

        End Function

        ''' <summary>
        ''' Returns the PropertyID of the display property with this internal name, using the scalar
        ''' helper.
        ''' </summary>
        Public Function GetDisplayPropertyIDByInternalName(ByVal InternalName As String) As Integer

            Dim sqlCmd As String

            If UseSQLLibrary Then
                sqlCmd = "Select PropertyID From DisplayProperties Where InternalName = N'" & Replace(InternalName, "'", "''") & "'"
            Else
                sqlCmd = "Select PropertyID From DisplayProperties Where InternalName = '" & Replace(InternalName, "'", "''") & "'"
            End If

            GetDisplayPropertyIDByInternalName = GetIntegerValueUsingCommandExecuteScalar(sqlCmd)
        End Function

        ''' <summary>
        ''' Selects the design properties attached to a component type, which the subquery finds by
        ''' name and application. The subquery sits behind =, so it has to yield a single ID. Rows
        ''' come back ordered by sortkey. The name is always written as a plain '...' literal,
        ''' whatever UseSQLLibrary says.
        ''' </summary>
        Public Function GetComponentDesignProperties(ByVal ComponentType As String, ByVal ApplicationID As Integer) As DataTable
            Dim sqlCmd As String
            sqlCmd = "Select ComponentDesignProperties.PropertyID, InternalName,DisplayName,DisplayProperty,PropertyDataType,"
            sqlCmd = sqlCmd & " UnitCategory,ComponentDesignProperties.SortKey,ComponentDesignProperties.IsVisible FROM DesignProperties,"
            sqlCmd = sqlCmd & " ComponentDesignProperties Where ComponentDesignProperties.ComponentTypeId="
            sqlCmd = sqlCmd & " (select ComponentTypeID from ComponentTypes where ComponentType ='" & Replace(ComponentType, "'", "''") & "' and ApplicationID =" & ApplicationID & ")"
            sqlCmd = sqlCmd & " And ComponentDesignProperties.PropertyId=DesignProperties.PropertyId order by sortkey"

            GetComponentDesignProperties = FillUsingAdapterAndReturnDataTable(sqlCmd, "DesignProperties")
        End Function

        ''' <summary>
        ''' The same kind of query as the design-property version, but over Properties and
        ''' ComponentProperties, with extra columns for master lists, mandatory items and linked
        ''' tables. Any exception makes it return Nothing instead of a table, which
        ''' GetPropertiesInsertSymbol checks for.
        ''' </summary>
        Public Function GetComponentModelProperties(ByVal ComponentType As String, ByVal ApplicationID As Integer) As DataTable

            Try
                Dim sqlCmd As String
                sqlCmd = "Select ComponentProperties.PropertyID, InternalName,DisplayName,DisplayProperty,UseMasterList, PropertyDataType, "
                sqlCmd = sqlCmd & "UnitCategory, ComponentProperties.SortKey,ComponentProperties.IsVisible,MandatoryItem,TableName,LinkedTableName,InternalFieldName FROM "
                sqlCmd = sqlCmd & "Properties, ComponentProperties Where ComponentProperties.ComponentTypeId="
                sqlCmd = sqlCmd & " (select ComponentTypeID from ComponentTypes where ComponentType ='" & Replace(ComponentType, "'", "''") & "' and ApplicationID =" & ApplicationID & ")"
                sqlCmd = sqlCmd & " And ComponentProperties.PropertyId=Properties.PropertyId order by sortkey"

                Return FillUsingAdapterAndReturnDataTable(sqlCmd, "ModelProperties")
            Catch ex As Exception

            End Try

            Return Nothing

        End Function

#End Region

#Region "Display Properties"

        ''' <summary>
        ''' Lists the display properties attached to a component type by name and application,
        ''' including each one's visibility flag. Rows are ordered by DisplayName, not by a sort
        ''' key.
        ''' </summary>
        Public Function GetComponentDisplayProperties(ByVal ComponentType As String, ByVal ApplicationId As Integer) As DataTable
            Dim sqlCmd As String
            sqlCmd = "Select ComponentDisplayProperties.PropertyID, InternalName,DisplayName,ComponentDisplayProperties.IsVisible FROM DisplayProperties, ComponentDisplayProperties "
            sqlCmd = sqlCmd & " Where ComponentDisplayProperties.PropertyId=DisplayProperties.PropertyId and " & " ComponentDisplayProperties.ComponentTypeId="
            sqlCmd = sqlCmd & " (select ComponentTypeID from ComponentTypes where ComponentType ='" & Replace(ComponentType, "'", "''") & "' and ApplicationID =" & ApplicationId & ")"
            sqlCmd = sqlCmd & " order by DisplayName"

            GetComponentDisplayProperties = FillUsingAdapterAndReturnDataTable(sqlCmd, "ComponetDisplayProperties")
        End Function
#End Region

#Region "Get Properties to Instert Symbol "

        ''' <summary>
        ''' Name-based counterpart of GetPropertiesInsertSymbolByID. The exact, case-sensitive type
        ''' name Port takes the ExternalPortData path. If the model-property query fails, an empty
        ''' Properties is returned.
        ''' </summary>
        Public Function GetPropertiesInsertSymbol(ByVal componentType As String, ByVal ApplicationId As Integer, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType, ByVal Optional modelcode As String = "") As HyDrawSystem.Properties
            GetPropertiesInsertSymbol = New HyDrawSystem.Properties

            Dim PropertyInternalName As String
            Dim CompTypeID As Integer
            Dim DataTable1 As DataTable
            Dim PropData As HyDrawSystem.PropertySpec

            If componentType = "Port" Then
                Dim objExternalPortData As New ExternalPortData(DataFolderPath, Nothing)
                GetPropertiesInsertSymbol = objExternalPortData.GetPortPropertiesInsertSymbol(unitType)
                objExternalPortData.Dispose()
                objExternalPortData = Nothing
                Exit Function
            End If

            If Not modelcode = "" Then
                CompTypeID = getModelCodeIDbyModelCodeOrBase(modelcode)
            Else
                CompTypeID = 0
            End If

            PropData = New HyDrawSystem.PropertySpec
            DataTable1 = GetComponentModelProperties(componentType, ApplicationId)
            ' GetComponentModelProperties returns Nothing when its query throws. Leaving here
            ' keeps the empty collection created above as the result.
            If DataTable1 Is Nothing Then
                Exit Function
            End If

            For i As Integer = 0 To DataTable1.Rows.Count - 1
                PropData = New HyDrawSystem.PropertySpec
                ''Name
                PropData.InternalName = DataTable1.Rows(i).Item("InternalName")
                ''DisplayProperty
                PropData.Displayable = DataTable1.Rows(i).Item("DisplayProperty")

                ''Visible
                PropData.Visible = DataTable1.Rows(i).Item("IsVisible")

                ''SortKey
                PropData.SortKey = CType(DataTable1.Rows(i).Item("SortKey"), Integer)

                ''Data
                PropData.Datatype = CType(DataTable1.Rows(i).Item("PropertyDataType"), HyDrawSystem.PropertySpec.EnumDataType)
                ''UnitCategory
                PropData.UnitCategory = (CType(DataTable1.Rows(i).Item("UnitCategory"), Integer))

                ''DisplayName
                PropertyInternalName = DataTable1.Rows(i).Item("DisplayName")
                PropData.Name = PropertyInternalName

                If Not CompTypeID = 0 Then
                    If PropData.InternalName.Contains("ModelCode") Then
                        PropData.Value = modelcode
                    Else
                        Dim custPropValue As String
                        custPropValue = GetCustPropDataByModelCodeID(CompTypeID, PropData.InternalName)
                        PropData.Value = custPropValue
                    End If
                Else
                    PropData.Value = String.Empty
                End If

                GetPropertiesInsertSymbol.AddProperty(PropData)
                PropData = Nothing
            Next i

        End Function

        ''' <summary>
        ''' Maps design-property rows for a component type name to specs, copying the unit category
        ''' but setting no value and no unit suffix. ApplicationID narrows the type lookup. unitType
        ''' does not affect the result.
        ''' </summary>
        Public Function GetComponentDesignPropertiesInsertSymbol(ByVal componentType As String, ByVal ApplicationID As Integer, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties
            GetComponentDesignPropertiesInsertSymbol = New HyDrawSystem.Properties
            Dim PropData As New HyDrawSystem.PropertySpec

            Dim DataTable1 As DataTable = GetComponentDesignProperties(componentType, ApplicationID)

            For i As Integer = 0 To DataTable1.Rows.Count - 1
                PropData = New HyDrawSystem.PropertySpec
                ''Name
                PropData.InternalName = DataTable1.Rows(i).Item("InternalName")
                ''DisplayProperty
                PropData.Displayable = DataTable1.Rows(i).Item("DisplayProperty")
                ''Visible
                PropData.Visible = DataTable1.Rows(i).Item("IsVisible")
                ''SortKey
                PropData.SortKey = CType(DataTable1.Rows(i).Item("SortKey"), Integer)
                ''Data
                PropData.Datatype = CType(DataTable1.Rows(i).Item("PropertyDataType"), HyDrawSystem.PropertySpec.EnumDataType)
                ''UnitCategory
                PropData.UnitCategory = (CType(DataTable1.Rows(i).Item("UnitCategory"), Integer))

                ''DisplayName
                PropData.Name = DataTable1.Rows(i).Item("DisplayName")

                GetComponentDesignPropertiesInsertSymbol.AddProperty(PropData)
                PropData = Nothing
            Next i
        End Function

#End Region

#Region "Empty Cavity"

        Public Function GetPropertyDetailsByID(ByVal PropertyID As Integer) As DataTable
            Dim sqlCmd As String
            ' Returns every column of the one Properties row with this ID, or no rows if there is
            ' none.
            sqlCmd = "Select * From Properties where PropertyID =" & PropertyID
            GetPropertyDetailsByID = FillUsingAdapterAndReturnDataTable(sqlCmd, "Properties")
        End Function

        Public Function GetDesignProperties(ByVal InternalName As String) As DataTable
            Dim sqlCmd As String
            ' Matches the design property by internal name, always as a plain '...' literal.
            sqlCmd = "Select * From DesignProperties Where InternalName = '" & Replace(InternalName, "'", "''") & "'"
            GetDesignProperties = FillUsingAdapterAndReturnDataTable(sqlCmd, "DesignProperties")
        End Function

        ''' <summary>
        ''' Reads the SymbolPath stored for the EmptyCavity type of this application. A query that
        ''' throws yields an empty string. ApplicationID is passed ByRef but only read.
        ''' </summary>
        Public Function GetEmptyCavityFolderName(ByRef ApplicationID As Short) As String
            Dim sqlCmd As String

            Try
                sqlCmd = "Select SymbolPath from InterfaceEmptyCavityType where InternalName = 'EmptyCavity' AND ApplicationID = " & ApplicationID.ToString

                GetEmptyCavityFolderName = GetStringValueUsingCommandExecuteScalar(sqlCmd)

            Catch ex As Exception
                GetEmptyCavityFolderName = String.Empty
            End Try
        End Function

        Public Function GetEmptyCavityProperties(ByRef ApplicationID As Short) As DataTable
            Dim sqlCmd As String
            Dim tempDt As DataTable

            Try
                ' T1 holds the property IDs and sort keys listed for the EmptyCavity type of this
                ' application. Joining T1 to Properties adds the descriptive columns. There is no
                ' ORDER BY, so the caller sorts by the returned SortKey column if order matters.
                ' Any exception yields an empty table.
                sqlCmd = "Select PropertyID, InternalName,DisplayName,DisplayProperty,UnitCategory,PropertyDataType, SortKey " & _
                         "from " & _
                         "(Select PropertyID," & _
                                 "InternalName,DisplayName,DisplayProperty,UnitCategory,PropertyDataType, SortKey " & _
                                 "from Properties, " & _
                                      "(Select PropID, SortKey from InterfaceEmptyCavityProperties where TypeID = " & _
                                      "(Select TypeID from InterfaceEmptyCavityType where InternalName = 'EmptyCavity' AND ApplicationID = " & ApplicationID.ToString & ")) as T1 " & _
                                      "where Properties.PropertyID = T1.PropID )"

                tempDt = Me.FillUsingAdapterAndReturnDataTable(sqlCmd, "tempTable")

                Return tempDt
            Catch ex As Exception
                Return New DataTable
            End Try

        End Function

        Public Function GetEmptyCavityCategoryID(ByVal Category As String, ByVal ApplicationID As Short) As Short
            Dim sqlCmd As String
            Dim RetVal As Integer

            Try
                ' Finds the category by name within the EmptyCavity type of this application.
                sqlCmd = "SELECT CategoryID FROM InterfaceEmptyCategory WHERE TypeID = (Select TypeID from InterfaceEmptyCavityType where InternalName = 'EmptyCavity' AND ApplicationID = " + ApplicationID.ToString + ") AND Category = '" + Replace(Category, "'", "''") + "'"
                RetVal = GetIntegerValueUsingCommandExecuteScalar(sqlCmd)

                ' Returning an Integer as a Short is a narrowing conversion under Option Strict
                ' Off. It happens inside the Try, so an ID above 32767 overflows and the method
                ' returns 0.
                Return RetVal
            Catch ex As Exception
                Return 0

            End Try

        End Function

        ''' <summary>
        ''' Returns the EmptyCavity type ID for the application. If no row exists yet, it creates
        ''' one first, so a caller always gets an existing type unless the insert or the second
        ''' lookup fails.
        ''' </summary>
        Private Function GetEmptyCavityTypeID(ByVal ApplicationID As Short) As Short
            Dim sqlCmd As String
            Dim RetVal As Integer

            Try
                sqlCmd = "Select TypeID from InterfaceEmptyCavityType where InternalName = 'EmptyCavity' AND ApplicationID = " + ApplicationID.ToString

                RetVal = GetIntegerValueUsingCommandExecuteScalar(sqlCmd)

                ' For an Integer, Nothing is 0, so this branch runs when the scalar lookup found
                ' no type (0). After a successful insert the same query is run again to read the
                ' new ID.
                If RetVal = Nothing Then
                    If AddEmptyCavityType(ApplicationID) Then
                        RetVal = GetIntegerValueUsingCommandExecuteScalar(sqlCmd)
                    End If
                End If

                Return RetVal
            Catch ex As Exception
                ' Nothing converts to 0 for the Short result, which is the same value as not
                ' found.
                Return Nothing

            End Try

        End Function

        ''' <summary>
        ''' Inserts the type row with a fixed description and the SymbolPath Miscellaneous Symbols,
        ''' which GetEmptyCavityFolderName later returns. The lookups search for the literal
        ''' EmptyCavity, so the row is found again only if EmptyCavityInternalName holds that same
        ''' text.
        ''' </summary>
        Private Function AddEmptyCavityType(ByVal ApplicationID As Short) As Boolean
            Dim Description As String
            Dim sqlCmd As String

            Try
                Description = "Empty Cavity"

                sqlCmd = "Insert Into InterfaceEmptyCavityType(TypeName, InternalName, ApplicationID, SymbolPath) Values('" & Description & "', '" & EmptyCavityInternalName & "', " & ApplicationID & ", '" & "Miscellaneous Symbols" & "')"
                Return (TransactedCommandExicuteNonQuery(sqlCmd))
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Adds a category under this application's EmptyCavity type, creating the type first when
        ''' it is missing. The category name is stored as both Category and Description, with quotes
        ''' doubled.
        ''' </summary>
        Public Function AddEmptyCavityCategory(ByVal Category As String, ByVal ApplicationID As Short) As Boolean
            Dim TypeID As Short
            Dim sqlCmd As String

            Try
                TypeID = GetEmptyCavityTypeID(ApplicationID)

                ' If the type lookup failed, TypeID is 0 here and the row is still inserted with
                ' that value.
                sqlCmd = "Insert Into InterfaceEmptyCategory(Category, TypeID, Description) Values('" + Replace(Category, "'", "''") & "'," & TypeID & ", '" & Replace(Category, "'", "''") & "')"

                Return TransactedCommandExicuteNonQuery(sqlCmd)
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

    End Class
End Namespace

' Brings an OLE DB component database up to newer layouts and answers lookups about component
' types and their groups. Each migration step first checks whether its table or column already
' exists, so repeated runs leave the schema unchanged. SQL runs through the shared connection
' oConn, while a DAO database opened on dataPath sets a DisplayControl property on newly added
' yes/no fields. The ComponentTypeGroup table must be created and seeded, and ComponentTypes must
' have its ComponentTypeGroupID column, before the methods that write group IDs into that column
' can succeed. The parameter helpers bind values by position, and IsDataAlreadyMigratedInCAD2019
' decides whether a migration is still due by checking which columns are present.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Namespace FenroVel

    Partial Public Class ComponentData : Implements IDisposable


        ''' <summary>
        ''' Creates ComponentTypeGroup when it is missing and then seeds it; ends with True unless
        ''' an exception propagates.
        ''' </summary>
        Public Function UpdateDatabaseForComponentTypeGroup() As Boolean
            Dim str_sql As String
            Dim dbeng As New Microsoft.Office.Interop.Access.Dao.DBEngine
            Dim db As Microsoft.Office.Interop.Access.Dao.Database
            Dim cmdquery As New OleDbCommand
            Dim IsHydraulic As Microsoft.Office.Interop.Access.Dao.Field
            Dim IsPneumatic As Microsoft.Office.Interop.Access.Dao.Field
            Dim IsElectrical As Microsoft.Office.Interop.Access.Dao.Field
            Dim IsAccessory As Microsoft.Office.Interop.Access.Dao.Field
            Dim property1 As Microsoft.Office.Interop.Access.Dao.Property
            ' The restriction array filters the Tables schema by its third element, the table
            ' name, so a zero row count means the table does not exist yet.
            Dim schemaTable As DataTable = oConn.GetSchema("Tables", New String(3) {Nothing, Nothing, "ComponentTypeGroup", Nothing})
            If schemaTable.Rows.Count = 0 Then
                str_sql = "CREATE TABLE ComponentTypeGroup (ID " & GetDataType("COUNTER") & " CONSTRAINT PrimaryKey PRIMARY KEY, GroupInternalName " & GetDataType("TEXT(100)") & " UNIQUE , GroupDisplayName " & GetDataType("TEXT(100)") & ",IsHydraulic " & GetDataType("YESNO") & ",IsPneumatic " & GetDataType("YESNO") & ", IsElectrical " & GetDataType("YESNO") & ", IsAccessory " & GetDataType("YESNO") & ")"

                cmdquery = New OleDbCommand(str_sql, oConn)
                cmdquery.ExecuteNonQuery()
                ' The DAO database is opened only after CREATE TABLE has run, because TableDefs
                ' must already contain ComponentTypeGroup for the field lookups below.
                db = dbeng.Workspaces(0).OpenDatabase(dataPath)
                IsHydraulic = db.TableDefs("ComponentTypeGroup").Fields("IsHydraulic")
                ' Each of the four flag fields gets a DisplayControl property of type dbInteger
                ' with value 106, and the property is appended to that field's Properties
                ' collection.
                property1 = IsHydraulic.CreateProperty("DisplayControl", Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbInteger, 106)
                IsHydraulic.Properties.Append(property1)
                IsPneumatic = db.TableDefs("ComponentTypeGroup").Fields("IsPneumatic")
                property1 = IsPneumatic.CreateProperty("DisplayControl", Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbInteger, 106)
                IsPneumatic.Properties.Append(property1)
                IsElectrical = db.TableDefs("ComponentTypeGroup").Fields("IsElectrical")
                property1 = IsElectrical.CreateProperty("DisplayControl", Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbInteger, 106)
                IsElectrical.Properties.Append(property1)
                IsAccessory = db.TableDefs("ComponentTypeGroup").Fields("IsAccessory")
                property1 = IsAccessory.CreateProperty("DisplayControl", Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbInteger, 106)
                IsAccessory.Properties.Append(property1)

            End If
            ' Seeding runs whether or not the table was just created;
            ' InsertValuesInComponentTypeGroupTable skips names already present, so existing rows
            ' are not duplicated.
            InsertValuesInComponentTypeGroupTable()
            cmdquery.Dispose()
            cmdquery = Nothing
            schemaTable.Dispose()
            schemaTable = Nothing
            db = Nothing
            IsAccessory = Nothing
            IsElectrical = Nothing
            IsHydraulic = Nothing
            IsPneumatic = Nothing
            dbeng = Nothing


            Return True

        End Function

        ''' <summary>
        ''' Reads the group definitions from an XML file under the global settings folder and
        ''' inserts each group whose internal name is not yet in ComponentTypeGroup.
        ''' </summary>
        Public Function InsertValuesInComponentTypeGroupTable() As Boolean
            Dim oDS As New DataSet
            Dim strQuery As String
            Dim isExist As Integer
            Dim cmdquery As New OleDbCommand
            Dim objUt As New HyDrawLibraryManager_Utility.CUtility
            oDS.ReadXml(objUt.GlobalSettingsPath & "\Migration\ComponentTypeGroup.xml")
            objUt = Nothing
            ' The rows come from the second table of the DataSet read from the XML, not the first.
            Dim oDv As DataView = New DataView(oDS.Tables(1))
            oDv.Sort = "GroupInternalName ASC"
            ' The projection fixes the column order, so in the loop index 0 is the internal name,
            ' 1 the display name, and 2 to 5 the hydraulic, pneumatic, electrical and accessory
            ' flags.
            Dim dtTemp As DataTable = oDv.ToTable(False, "GroupInternalName", "GroupDisplayName", "IsHydraulic", "IsPneumatic", "IsElectrical", "IsAccessory")
            For i As Integer = 0 To dtTemp.Rows.Count - 1 Step 1

                strQuery = "Select Count (*) From ComponentTypeGroup where GroupInternalName = ? "
                cmdquery = New OleDbCommand(strQuery, oConn)
                cmdquery.Parameters.AddWithValue("?", dtTemp.Rows(i)(0).ToString())
                ' The count is recomputed for every row, so an internal name that appears twice in
                ' the file is inserted only the first time.
                isExist = cmdquery.ExecuteScalar()
                If isExist = 0 Then
                    ' The two names are bound as parameters, while the four flag values are
                    ' written into the SQL text as they read from the XML.
                    strQuery = "Insert into ComponentTypeGroup(GroupInternalName,GroupDisplayName,IsHydraulic,IsPneumatic,IsElectrical,IsAccessory) Values(?, ?, " & dtTemp.Rows(i)(2) & ", " & dtTemp.Rows(i)(3) & ", " & dtTemp.Rows(i)(4) & ", " & dtTemp.Rows(i)(5) & ") "
                    cmdquery = New OleDbCommand(strQuery, oConn)
                    cmdquery.Parameters.AddWithValue("?", dtTemp.Rows(i)(0).ToString())
                    cmdquery.Parameters.AddWithValue("?", dtTemp.Rows(i)(1).ToString())
                    cmdquery.ExecuteNonQuery()
                End If
            Next
            oDS.Dispose()
            oDS = Nothing
            oDv.Dispose()
            oDv = Nothing
            strQuery = Nothing

            dtTemp.Dispose()
            dtTemp = Nothing
            cmdquery.Dispose()
            cmdquery = Nothing
            Return True
        End Function

        ''' <summary>
        ''' Assigns a group to each component type by name matching: a type gets a group's ID when
        ''' its name contains that group's display name, ignoring case.
        ''' </summary>
        Public Function InsertComponentGroupIDInComponentTable() As Boolean

            Try
                Dim StrSQL As String = "SELECT ComponentType from ComponentTypes"
                Dim dt As New DataTable
                Dim cmdquery As New OleDbCommand
                Dim adp As New OleDbDataAdapter(StrSQL, oConn)

                adp.Fill(dt)
                StrSQL = "SELECT ID , GroupDisplayName from ComponentTypeGroup"
                Dim dt1 As New DataTable
                adp = New OleDbDataAdapter(StrSQL, oConn)

                adp.Fill(dt1)
                For i As Integer = 0 To dt.Rows.Count - 1 Step 1
                    For j As Integer = 0 To dt1.Rows.Count - 1 Step 1
                        ' For example, the type "Hydraulic Pump" contains the display name "pump"
                        ' after both are upper-cased, so it matches. If several groups match, each
                        ' match issues its own UPDATE, and the last matching group in dt1's row
                        ' order is the one that stays.
                        If (dt.Rows(i)(0).ToString.ToUpper.Contains(dt1.Rows(j)(1).ToString.ToUpper)) Then
                            ' The group ID is written into the SQL text, while the component type
                            ' name is bound as a parameter; every row with that name is updated.
                            StrSQL = "Update ComponentTypes set ComponentTypeGroupID = " & dt1.Rows(j)(0) & " Where ComponentType = ?"
                            cmdquery = New OleDbCommand(StrSQL, oConn)
                            cmdquery.Parameters.AddWithValue("?", dt.Rows(i)(0).ToString())
                            cmdquery.ExecuteNonQuery()
                        End If
                    Next
                Next


            Catch ex As Exception

            End Try


        End Function

        ''' <summary>
        ''' Adds the numeric ComponentTypeGroupID column to ComponentTypes when it is absent. The
        ''' group-ID updates elsewhere in this class write to this column.
        ''' </summary>
        Public Function AddColumnToTableComponentTypes() As Boolean
            Dim StrSQL As String = "Select TOP 1 * from ComponentTypes"
            Dim dt As New DataTable
            Dim adp As New OleDbDataAdapter(StrSQL, oConn)
            ' Filling from a TOP 1 query still loads the column schema when the table has no rows,
            ' so the column check works on an empty table too.
            adp.Fill(dt)
            Dim idx As Integer = dt.Columns.IndexOf("ComponentTypeGroupID")
            Dim cmdquery As New OleDbCommand
            If idx = -1 Then
                StrSQL = "ALTER TABLE ComponentTypes ADD ComponentTypeGroupID " & GetDataType("NUMBER") & ""
                cmdquery = New OleDbCommand(StrSQL, oConn)

                cmdquery.ExecuteNonQuery()
                adp.Dispose()
                adp = Nothing
                dt.Dispose()
                dt = Nothing

            End If
            Return True

        End Function

        ''' <summary>
        ''' Looks up a group by its display name and stores its ID on every ComponentTypes row with
        ''' the given type name.
        ''' </summary>
        Public Function InsertValuesOfCompGroupId(ByVal ComponentType As String, ByVal ComponentGroup As String) As Boolean
            Dim strquery As String
            strquery = "Select ID from ComponentTypeGroup Where GroupDisplayName= ?"
            Dim cmdquery As New OleDbCommand(strquery, oConn)
            cmdquery.Parameters.AddWithValue("?", If(ComponentGroup, String.Empty))
            Dim compgroupID As Integer
            ' When no group has this display name, ExecuteScalar returns Nothing, which converts
            ' to 0, so 0 is written as the group ID.
            compgroupID = cmdquery.ExecuteScalar()
            strquery = "Update ComponentTypes set ComponentTypeGroupID = " & compgroupID & " Where ComponentType=  ?"

            cmdquery = New OleDbCommand(strquery, oConn)
            cmdquery.Parameters.AddWithValue("?", If(ComponentType, String.Empty))
            cmdquery.ExecuteNonQuery()
            cmdquery.Dispose()
            cmdquery = Nothing
            Return True
        End Function
        ''' <summary>
        ''' Resolves the type name to its ComponentTypeID for the given application and sets that
        ''' row's group through the transacted executor, returning that executor's result.
        ''' </summary>
        Public Function UpdateComponentTypesForMultiSelection(ByVal CompTypeName As String, ByVal CompGroup As Integer, ByVal ApplicationId As Integer) As Boolean

            Dim CompID As Integer = GetCompTypeIDFromCompType(CompTypeName, ApplicationId)
            Dim objTrans As OleDbTransaction = Nothing
            Dim strquery As String
            strquery = "Update ComponentTypes Set ComponentTypeGroupID=" & CompGroup & " Where ComponentTypeID = " & CompID

            Return TransactedCommandExicuteNonQuery(strquery)

        End Function

        ''' <summary>
        ''' The ID of the group of this display name that belongs to the application (1 hydraulic, 2 pneumatic, any
        ''' other electrical, as GetComponentTypeGroup reads it) and is or is not for accessories; 0 when there is none.
        ''' </summary>
        Public Function GetCompGroupId(ByVal GroupDisplayName As String, ByVal ApplicationId As Integer, ByVal IsAccessory As Boolean) As Integer
            ' The flag column is chosen from ApplicationId, and the three values are bound in
            ' order: the display name, True for that flag column, and the accessory flag.
            Dim strSql As String = "Select ID From ComponentTypeGroup Where GroupDisplayName = ? And " & If(ApplicationId = 1, "IsHydraulic", If(ApplicationId = 2, "IsPneumatic", "IsElectrical")) & " = ? And IsAccessory = ?"
            Dim dtGroups As DataTable = FillWithParameters(strSql, "ComponentTypeGroup", If(GroupDisplayName, String.Empty), True, IsAccessory)
            Return If(dtGroups.Rows.Count = 0, 0, CInt(dtGroups.Rows(0)("ID")))
        End Function

        ''' <summary>
        ''' Adds an ID COUNTER column to ComponentAccessories when that table has no column named
        ''' ID.
        ''' </summary>
        Public Function AddColumnInTableCompAccessories() As Boolean
            Dim StrSQL As String = "Select TOP 1 * from ComponentAccessories"
            Dim dt As New DataTable
            Dim adp As New OleDbDataAdapter(StrSQL, oConn)
            adp.Fill(dt)
            Dim idx As Integer = dt.Columns.IndexOf("ID")
            Dim cmdquery As New OleDbCommand
            If idx = -1 Then
                StrSQL = "ALTER TABLE ComponentAccessories ADD ID " & GetDataType("COUNTER")
                cmdquery = New OleDbCommand(StrSQL, oConn)

                cmdquery.ExecuteNonQuery()
                adp.Dispose()
                adp = Nothing
                dt.Dispose()
                dt = Nothing

            End If
            Return True

        End Function


        ''' <summary>
        ''' Reports whether ComponentTypes already has a ComponentTypeGroupID column. The query
        ''' throws OleDbException when the column is missing, which yields False. An empty table
        ''' still yields True, because only the column must exist.
        ''' </summary>
        Public Function isDataAlreadyMigratedIn700() As Boolean
            Dim strsql As String
            strsql = "select ComponentTypeGroupID From ComponentTypes"
            Try
                If oConn.State = ConnectionState.Closed Then oConn.Open()
                Dim cmd As New OleDbCommand(strsql, oConn)
                cmd.ExecuteScalar()
                cmd = Nothing
                Return True
            Catch ex As OleDbException
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Inserts a component type when no row matches its name, then links ten standard
        ''' properties to the new type.
        ''' </summary>
        Public Function InsertComponentTypeManifold(ByVal compType As String, ByVal compGroupID As Integer, ByVal compCode As String, ByVal hasSymbol As Boolean, ByVal ApplicationId As Integer) As Boolean
            Dim cmdquery As New OleDbCommand
            Dim isExist As Integer
            ' The name is compared three ways: as given, lower-cased and upper-cased. For
            ' "Manifold" that means "Manifold", "manifold" and "MANIFOLD".
            Dim strSQL As String = "SELECT  Count (*) from ComponentTypes Where ComponentType = ? OR ComponentType= ? OR ComponentType= ?"
            cmdquery = New OleDbCommand(strSQL, oConn)
            cmdquery.Parameters.AddWithValue("?", compType)
            cmdquery.Parameters.AddWithValue("?", compType.ToLower)
            cmdquery.Parameters.AddWithValue("?", compType.ToUpper)
            isExist = cmdquery.ExecuteScalar()
            ' When a match already exists, no statement runs and control reaches the end of the
            ' function, so the call yields False.
            If isExist = 0 Then
                strSQL = "INSERT INTO ComponentTypes (ComponentType,ComponentCode,HasSymbol,ApplicationID,ComponentTypeGroupID) Values(?, ?, " & GetBooleanValue(hasSymbol) & "," & ApplicationId & ", " & compGroupID & ")"
                If ExecuteNonQueryWithParameters(strSQL, compType, If(compCode, String.Empty)) Then
                    ' The new type's ID is read back by name and application, because the
                    ' parameterized insert does not return it.
                    Dim compTypeId As Integer = GetCompTypeIDFromCompType(compType, ApplicationId)
                    ' The properties are looked up by display name and linked with the values 0 to
                    ' 9 in the order listed here.
                    LinkPropertytoComponentType(compTypeId, GetPropertyID(GetPropertyDisplayname("ModelCode")), 0)
                    LinkPropertytoComponentType(compTypeId, GetPropertyID(GetPropertyDisplayname("BaseModel")), 1)
                    LinkPropertytoComponentType(compTypeId, GetPropertyID(GetPropertyDisplayname("PartNumber")), 2)
                    LinkPropertytoComponentType(compTypeId, GetPropertyID(GetPropertyDisplayname("Description")), 3)
                    LinkPropertytoComponentType(compTypeId, GetPropertyID(GetPropertyDisplayname("Manufacturer")), 4)
                    LinkPropertytoComponentType(compTypeId, GetPropertyID(GetPropertyDisplayname("Cost")), 5)
                    LinkPropertytoComponentType(compTypeId, GetPropertyID(GetPropertyDisplayname("AssemblyCost")), 6)
                    LinkPropertytoComponentType(compTypeId, GetPropertyID(GetPropertyDisplayname("ListPrice")), 7)
                    LinkPropertytoComponentType(compTypeId, GetPropertyID(GetPropertyDisplayname("ItemType")), 8)
                    LinkPropertytoComponentType(compTypeId, GetPropertyID(GetPropertyDisplayname("CatalogNumber")), 9)
                    Return True
                Else
                    Return False
                End If
            End If

        End Function

        ''' <summary>
        ''' Looks up a group ID by internal name; when no row matches, the Nothing result converts
        ''' to 0.
        ''' </summary>
        Public Function GetCompGroupId(ByVal CompGroupInternalName As String) As Integer
            Dim StrSql As String
            Dim cmd As OleDbCommand
            Dim Groupid As Integer
            StrSql = "Select ID from ComponentTypeGroup Where GroupInternalName= ?"
            cmd = New OleDbCommand(StrSql, oConn)
            cmd.Parameters.AddWithValue("?", If(CompGroupInternalName, String.Empty))
            Groupid = cmd.ExecuteScalar()
            Return Groupid
        End Function

        Public Function GetPumpMount() As DataTable
            Dim strSql As String = "Select * From Pumpmount order by pumpmountID"
            Return FillUsingAdapterAndReturnDataTable(strSql, "Pumpmount")
        End Function
        Public Function GetMotorFrameSize() As DataTable
            Dim strSql As String = "Select * From ComponentFrameSize order by ModelCodeID"
            Return FillUsingAdapterAndReturnDataTable(strSql, "ComponentFrameSize")
        End Function
        ''' <summary>
        ''' Finds the components in the MotorPumpAdapter group, adds their optional property values,
        ''' and filters them by face-to-face length, frame size and pump mount.
        ''' </summary>
        Public Function SelectPumpMotorAdaptor(ByVal FTFLength As Double, ByVal Framesize As String, ByVal pumpmount As String, ByVal appid As Integer) As DataTable
            ' The WHERE clause joins components to their type, the type to its group, and the
            ' component to its manufacturer, keeping only the MotorPumpAdapter group.
            Dim strsql As String = "select C.ModelCodeID,C.ModelCode,C.Description, C.BaseModel, M.Manufacturer from components C,ComponentTypes CT,ComponentTypeGroup CG,Manufacturer M where C.componentTypeID = CT.ComponentTypeID and CT.ComponentTypeGroupID=CG.ID and C.ManufacturerID=M.ManufacturerID and CG.GroupInternalName='MotorPumpAdapter'"
            Dim dtAdaptor As DataTable

            dtAdaptor = FillUsingAdapterAndReturnDataTable(strsql, "Adaptor")

            Dim dt As DataTable = GetComponentTypeFromComponentGroup("MotorPumpAdapter")
            ' This needs at least one component type in the MotorPumpAdapter group; the first one
            ' found supplies the type ID that is used for the optional properties.
            Dim comptype As String = dt.Rows(0).Item(0)
            Dim comptId As Integer = GetCompTypeIDFromCompType(comptype, appid)

            PopulateOptionalProperties(dtAdaptor, comptId, False)
            FilterSearchResultsforPumpMotorAdaptor(dtAdaptor, FTFLength, Framesize, pumpmount, "")

            Return dtAdaptor
        End Function


        ''Function to modify the table column in access
        Public Function UpdateTableSize(ByVal TableName As String, ByVal ColumnName As String, ByVal datatype As String, ByVal Size As Double) As Boolean
            ' The arguments are joined as they are into the SQL text. For example, ("Components",
            ' "Description", "TEXT", 255) gives "ALTER TABLE Components ALTER COLUMN Description
            ' TEXT(255)".
            Dim strSQL As String = "ALTER TABLE " & TableName & " ALTER COLUMN " & ColumnName & " " & datatype & "(" & Size & ")"
            Return TransactedCommandExicuteNonQuery(strSQL)
        End Function

        ''Selecting all Orifices with their sizes
        Public Function SelectOrificeData(ByVal AppID As Integer, ByVal comTypeId As Integer, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As DataTable
            ' Any exception in loading, copying or unit conversion makes the method return Nothing
            ' rather than a partial table.
            Try
                Dim dtnew As DataTable = GetModelList(AppID, comTypeId, "", "", False, False, "", "")
                PopulateOptionalProperties(dtnew, comTypeId, False)

                ' Clone copies only the structure, so dtnew1 receives the rows one by one below.
                Dim dtnew1 As DataTable = dtnew.Clone
                dtnew1.Rows.Clear()
                ' The loop walks backwards, so the copy holds the rows in reverse order: A, B, C
                ' from GetModelList become C, B, A.
                For i As Integer = dtnew.Rows.Count - 1 To 0 Step -1
                    Dim rowValues(dtnew1.Columns.Count - 1) As Object
                    For k As Integer = 0 To dtnew1.Columns.Count - 1 Step 1
                        rowValues(k) = dtnew.Rows(i)(k)
                    Next
                    dtnew1.Rows.Add(rowValues)
                Next

                ' The conversion is called with MetricSI and changes the values in the copied
                ' table.
                ChangeTableValuesToCurntUnit(dtnew1, HyDrawSystem.Utilities.EnumUnitType.MetricSI)

                Return dtnew1
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Adds the yes/no column IsSubSystems to ComponentTypes when it is missing, then sets its
        ''' DisplayControl property through DAO. Any exception is swallowed, so a failure after the
        ''' ALTER can leave the column without the property.
        ''' </summary>
        Public Sub UpdateTablesToComponentDataForHyDrawCAD2018()
            Try
                If Not CheckIfColumnExists("ComponentTypes", "IsSubSystems") Then
                    Dim strSQL As String
                    ''Needed this dao for adding some propeties
                    Dim dbeng As New Microsoft.Office.Interop.Access.Dao.DBEngine
                    Dim db As Microsoft.Office.Interop.Access.Dao.Database
                    db = dbeng.Workspaces(0).OpenDatabase(dataPath)
                    strSQL = "ALTER TABLE ComponentTypes ADD IsSubSystems " & GetDataType("YESNO")
                    TransactedCommandExicuteNonQuery(strSQL)

                    Dim SName As Microsoft.Office.Interop.Access.Dao.Field
                    Dim property1 As Microsoft.Office.Interop.Access.Dao.Property
                    SName = db.TableDefs("ComponentTypes").Fields("IsSubSystems")

                    property1 = SName.CreateProperty("DisplayControl", Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbInteger, 106)
                    SName.Properties.Append(property1)
                    db = Nothing
                    SName = Nothing
                    dbeng = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Does the same for ComponentTypeGroup: it adds IsSubSystems when missing, sets
        ''' DisplayControl through DAO, and swallows any exception.
        ''' </summary>
        Public Sub UpdateTablesToComponentDataForHyDrawCAD2018ComponentTypeGroup()
            Try
                If Not CheckIfColumnExists("ComponentTypeGroup", "IsSubSystems") Then
                    Dim strSQL As String
                    ''Needed this dao for adding some propeties
                    Dim dbeng As New Microsoft.Office.Interop.Access.Dao.DBEngine
                    Dim db As Microsoft.Office.Interop.Access.Dao.Database
                    db = dbeng.Workspaces(0).OpenDatabase(dataPath)
                    strSQL = "ALTER TABLE ComponentTypeGroup ADD IsSubSystems " & GetDataType("YESNO")
                    TransactedCommandExicuteNonQuery(strSQL)

                    Dim SName As Microsoft.Office.Interop.Access.Dao.Field
                    Dim property1 As Microsoft.Office.Interop.Access.Dao.Property
                    SName = db.TableDefs("ComponentTypeGroup").Fields("IsSubSystems")

                    property1 = SName.CreateProperty("DisplayControl", Microsoft.Office.Interop.Access.Dao.DataTypeEnum.dbInteger, 106)
                    SName.Properties.Append(property1)
                    db = Nothing
                    SName = Nothing
                    dbeng = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Checks the Tables schema through the connection of a new ConnectionLineData object
        ''' rather than through this instance's oConn.
        ''' </summary>
        Public Function CheckIfTableExists(ByVal TableName As String) As Boolean
            Dim objConLine As New ConnectionLineData("", Nothing)
            Dim schemaTable As DataTable = objConLine.oConn.GetSchema("Tables", New String(3) {Nothing, Nothing, TableName, Nothing})

            If schemaTable.Rows.Count = 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Works like the other TOP 1 checks: the fill loads the column names even from an empty
        ''' table, and IndexOf returns -1 for a missing column. TableName is joined into the SQL
        ''' text as it is.
        ''' </summary>
        Public Function CheckIfColumnExists(ByVal TableName As String, ByVal ColumnName As String) As Boolean
            Dim StrSQL As String = "Select TOP 1 * from " & TableName & ""
            Dim dt As New DataTable
            Dim adp As New OleDbDataAdapter(StrSQL, oConn)
            adp.Fill(dt)
            Dim idx As Integer = dt.Columns.IndexOf(ColumnName)
            If idx = -1 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Lists component types that have a symbol, for one application and sub-system flag. The
        ''' partial name is wrapped in % wildcards, so "valve" matches "Check Valve". A blank or
        ''' whitespace-only name drops the name filter. PartialCompType must not be Nothing, because
        ''' Trim is called on it.
        ''' </summary>
        Public Function GetComponentTypeWithPartialName(ByVal ApplicationId As Integer, ByVal IsSubSystem As Boolean, ByVal PartialCompType As String) As DataTable

            Dim strsql As String = "Select ComponentTypeID,ComponentType,HasSymbol From ComponentTypes Where HasSymbol <> 0 and IsSubsystems = " & GetBooleanValue(IsSubSystem) & " and ApplicationID = " & ApplicationId
            If Not (PartialCompType.Trim() = String.Empty) Then
                strsql = strsql & " and ComponentType Like ?"
                Return FillWithParameters(strsql, "ComponentType", "%" & PartialCompType & "%")
            End If
            Return FillUsingAdapterAndReturnDataTable(strsql, "ComponentType")

        End Function
        ''' <summary>
        ''' Unlike the overload above, this one binds the partial name without adding wildcards, so
        ''' callers must include any % they want in the LIKE pattern.
        ''' </summary>
        Public Function GetComponentTypeWithPartialName(ByVal IsSubSystem As Boolean, ByVal PartialCompType As String) As DataTable

            Dim strsql As String = "Select ComponentTypeID,ComponentType,HasSymbol From ComponentTypes Where HasSymbol <> 0 and IsSubsystems = " & GetBooleanValue(IsSubSystem)
            If Not (PartialCompType.Trim() = String.Empty) Then
                strsql = strsql & " and ComponentType Like ?"
                Return FillWithParameters(strsql, "ComponentType", PartialCompType)
            End If
            Return FillUsingAdapterAndReturnDataTable(strsql, "ComponentType")

        End Function


        ''' <summary>
        ''' Inserts the group through InsertComponentGroup only when its internal name is not yet
        ''' present, and passes through that call's result; an existing group gives True.
        ''' </summary>
        Public Function InsertValuesInComponentTypeGroupTableForOldSubSystem(ByVal GIntName As String, ByVal GDispName As String, ByVal IsSub As Boolean) As Boolean
            If Not IsComponentTypeGrpExist(GIntName) Then
                Return InsertComponentGroup(GDispName, GIntName, True, True, False, False, IsSub)

            End If

            Return True
        End Function

        ''' <summary>
        ''' Despite its name, this inserts a new Components row. The four text values are bound as
        ''' parameters, Nothing is replaced by an empty string, and the type and application IDs are
        ''' written into the SQL text.
        ''' </summary>
        Public Function UpdateComponentsForSubSystem(ByVal MID As String, ByVal MfgId As String, ByVal Desc As String, ByVal comtypId As Integer, ByVal BseMdl As String, ByVal appid As Integer) As Boolean
            Dim strSql As String
            strSql = "Insert into Components (ModelCode,ManufacturerID,Description,ComponentTypeID,BaseModel,ApplicationID) Values(?, ?, ?, " & comtypId & ", ?, " & appid & ")"

            Return ExecuteNonQueryWithParameters(strSql, If(MID, String.Empty), If(MfgId, String.Empty), If(Desc, String.Empty), If(BseMdl, String.Empty))
        End Function

        ''' <summary>
        ''' Removes spaces, hyphens and underscores, so "Pump-Motor_Adapter 2" becomes
        ''' "PumpMotorAdapter2". A Nothing argument throws on the first Replace.
        ''' </summary>
        Public Function RemoveSpacesCharString(ByVal myString As String)
            myString = myString.Replace(" ", "")
            myString = myString.Replace("-", "")
            myString = myString.Replace("_", "")
            Return myString
        End Function

        ''' <summary>
        ''' The argument is matched against GroupInternalName. A missing row or a DBNull ID gives 0,
        ''' and the connection is opened first if it is closed.
        ''' </summary>
        Public Function GetComponentTypeGroupID(ByVal ComponentType As String) As Integer
            Dim strsql As String = "SELECT ID from ComponentTypeGroup where GroupInternalName = ?"
            If oConn.State = ConnectionState.Closed Then oConn.Open()
            Using cmd As New OleDbCommand(strsql, oConn)
                cmd.Parameters.AddWithValue("?", If(ComponentType, String.Empty))
                Dim result As Object = cmd.ExecuteScalar()
                If result Is Nothing OrElse IsDBNull(result) Then Return 0
                Return Convert.ToInt32(result)
            End Using
        End Function

        ''' <summary>
        ''' OLE DB ignores parameter names, so the values bind to the ? markers strictly in the
        ''' order they are passed.
        ''' </summary>
        Private Function FillWithParameters(ByVal strSql As String, ByVal tableName As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable(tableName)
            Using cmd As New OleDbCommand(strSql, oConn)
                For Each value As Object In values
                    cmd.Parameters.AddWithValue("?", value)
                Next
                Using adp As New OleDbDataAdapter(cmd)
                    adp.Fill(dt)
                End Using
            End Using
            Return dt
        End Function

        ''' <summary>
        ''' Runs one statement inside its own transaction on oConn, opening the connection when it
        ''' is closed. It commits and returns True on success; on any exception it rolls back and
        ''' returns False instead of throwing.
        ''' </summary>
        Private Function ExecuteNonQueryWithParameters(ByVal strSql As String, ByVal ParamArray values() As Object) As Boolean
            If oConn.State = ConnectionState.Closed Then oConn.Open()
            Dim objTrans As OleDbTransaction = oConn.BeginTransaction()
            Try
                Using cmd As New OleDbCommand(strSql, oConn, objTrans)
                    For Each value As Object In values
                        cmd.Parameters.AddWithValue("?", value)
                    Next
                    cmd.ExecuteNonQuery()
                End Using
                objTrans.Commit()
                Return True
            Catch ex As Exception
                objTrans.Rollback()
                Return False
            End Try
        End Function

        ''CAD DATA MIGRATION
        Public Function UpdatetoCAD2019(Optional ByVal oPath As String = "") As Boolean
            If Not IsDataAlreadyMigratedInCAD2019() Then
                Dim frm As New FUpdateData(oPath)
                frm.UpdateforCAD2019()
                frm.Dispose()
            End If
            Return True
        End Function


        ''' <summary>
        ''' Migration is detected by the MediumCode column on ComponentTypeGroup; an OleDbException
        ''' while reading the table counts as not migrated.
        ''' </summary>
        Public Function IsDataAlreadyMigratedInCAD2019() As Boolean
            Dim strsql As String
            strsql = "SELECT * FROM ComponentTypeGroup"
            Try
                If oConn.State = ConnectionState.Closed Then oConn.Open()
                Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(strsql, "tempTable")
                If dt.Columns.Contains("MediumCode") Then
                    Return True
                Else
                    Return False
                End If

            Catch ex As OleDbException
                Return False
            End Try
        End Function

        ''' <summary>
        ''' AddMediumCodeColumn runs before UpdateMediumCode, so the column is present by the time
        ''' UpdateMediumCode is called.
        ''' </summary>
        Public Sub UpdateComponentTypeGroupTableForHyDrawCAD2019()
            'ADDING MEDIUM CODE COLUMN
            AddMediumCodeColumn()
            UpdateMediumCode()
        End Sub

#Region "Medium code column"

        ''' <summary>
        ''' Adds MediumCode as a VARCHAR column when it is missing and swallows any error. Once the
        ''' column exists, IsDataAlreadyMigratedInCAD2019 returns True.
        ''' </summary>
        Private Sub AddMediumCodeColumn()
            Try
                If Not CheckIfColumnExists("ComponentTypeGroup", "MediumCode") Then
                    Dim strSQL As String
                    Dim dbeng As New Microsoft.Office.Interop.Access.Dao.DBEngine
                    Dim db As Microsoft.Office.Interop.Access.Dao.Database
                    ' The DAO database is opened only when UseSQLLibrary is False.
                    If Not UseSQLLibrary Then db = dbeng.Workspaces(0).OpenDatabase(dataPath)
                    strSQL = "ALTER TABLE ComponentTypeGroup ADD MediumCode VARCHAR"
                    TransactedCommandExicuteNonQuery(strSQL)
                    db = Nothing
                    dbeng = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub


#End Region
    End Class
End Namespace

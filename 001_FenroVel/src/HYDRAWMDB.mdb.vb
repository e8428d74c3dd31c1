' These ComponentData members maintain and read the component database through the shared oConn
' connection, with every write going through TransactedCommandExicuteNonQuery. UpdateMediumCode
' scans ComponentTypeGroup and hands any group flagged for several media to
' AddNewRowsForMultipleComponentGroupType, which splits it into one group per medium and moves
' component types to the new groups. The import members build a property set for a model from a
' database file at a given path. FillUsingAdapterAndReturnDataTableImport may replace oConn with a
' connection to that file, so every later call on this instance runs against the file until oConn
' is replaced again. The remaining members look up codes and IDs, write single property values and
' insert document records.
Option Explicit On

Imports HyDrawSystem
Imports HyDrawSystem.ComponentsUtilities
Imports System.Data.SqlClient
Imports HydrawSystem.General
Imports System.IO
Imports VestLocalization
Imports HydrawSystem.Serialization.Configuration
Imports HyDrawConstants.LibraryConstants
Imports HyDrawConstants
Imports HydrawSystem.BaseModelObject
Imports HydrawSystem.Connectors
Imports HydrawSystem.DIMs
Imports HydrawSystem.ModelObject
Imports HydrawSystem.Serialization
Imports HydrawSystem.Component
Imports System.Data.OleDb
Imports HydrawSystem.ComponentsUtilities.Data.EquipmentGroupComponentType
Imports HydrawSystem.ComponentsUtilities.Data
Imports HydrawSystem.Utilities
Imports HydrawSystem.BaseModelObject.Metadata
Imports HydrawSystem.BaseModelObject.Symbol2D
Imports HydrawSystem.Structures
Imports HydrawSystem.BaseModelObject.Metadata.Relationships
Imports HydrawSystem.BaseModelObject.Title
Imports HydrawSystem.Properties.Utilities
Imports HyDrawSystem.Properties

Namespace FenroVel
Partial Public Class ComponentData
    Implements IDisposable
    ''' <summary>
    ''' Reads every ComponentTypeGroup row and collects its medium letters in the fixed order H, P,
    ''' E. A row with one letter gets that letter as its MediumCode. A row with several letters is
    ''' split. A row with no flags set is left unchanged. For example, a row with IsHydraulic and
    ''' IsElectrical true yields {"H","E"} and goes to AddNewRowsForMultipleComponentGroupType.
    ''' </summary>
    Private Sub UpdateMediumCode()

        Dim osql As String = "SELECT * FROM ComponentTypeGroup"
        Try

            ' The connection is opened here when closed and is left open afterwards, so the later
            ' scalar and non-query calls find it ready.
            If oConn.State = ConnectionState.Closed Then
                oConn.Open()
            End If
            Dim table As DataTable = FillUsingAdapterAndReturnDataTable(osql, "tempTable")

            Dim row As DataRow
            ' The table is fully loaded before the loop, so groups inserted while splitting are
            ' not in it and are never revisited in this pass.
            For Each row In table.Rows
                Dim componentGroups As New Collection
                If row("IsHydraulic") = True Then
                    componentGroups.Add("H")
                End If
                If row("IsPneumatic") = True Then
                    componentGroups.Add("P")
                End If
                If row("IsElectrical") = True Then
                    componentGroups.Add("E")
                End If
                If componentGroups.Count > 1 Then
                    AddNewRowsForMultipleComponentGroupType(componentGroups, row)
                ElseIf componentGroups.Count = 1 Then
                    ' VB Collection indexes start at 1, so item 1 is the only letter when Count is
                    ' 1.
                    osql = "UPDATE ComponentTypeGroup SET MediumCode='" & componentGroups(1) & "' WHERE ID=" & row("ID")
                    TransactedCommandExicuteNonQuery(osql)

                End If
                componentGroups = Nothing
            Next

        Catch Ex As Exception
            ' Rethrows with the original stack. Updates already made by earlier rows are not
            ' undone here.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Walks the letters in collection order. The first letter reuses the original row, found by
    ''' GroupInternalName: it sets that row's MediumCode and clears the other two medium flags. Each
    ''' later letter inserts a new group named with the letter appended, copying the display name,
    ''' IsAccessory and IsSubSystems and setting only its own medium flag. It then moves component
    ''' types to the new group. For example, group "Valve" with P and E becomes a P-only row, a new
    ''' "ValveE" row is added, and component types of the old group with ApplicationID 3 are
    ''' reassigned to it.
    ''' </summary>
    Private Sub AddNewRowsForMultipleComponentGroupType(ByVal componentGroups As Collection, ByVal row As DataRow)
        Dim osql As String
        ' Decides whether a letter reuses the original row or creates a new one. Only the first
        ' letter processed sees it False.
        Dim isFirstCodeUsed As Boolean = False
        Dim newGroupID As Integer
        For Each subItem As String In componentGroups
            Select Case subItem
                Case "H"
                    If isFirstCodeUsed = True Then
                        osql = "INSERT INTO ComponentTypeGroup (GroupInternalName,GroupDisplayName,IsHydraulic,IsPneumatic,IsElectrical,IsAccessory,IsSubSystems,MediumCode) VALUES(" & AddQuotes(row("GroupInternalName").ToString() & "H") & "," & AddQuotes(row("GroupDisplayName").ToString()) & "," & GetBooleanValue(True) & "," & GetBooleanValue(False) & "," & GetBooleanValue(False) & "," & GetBooleanValue(CBool(row("IsAccessory"))) & "," & GetBooleanValue(CBool(row("IsSubSystems"))) & ",'H')"
                        TransactedCommandExicuteNonQuery(osql)

                        ' The new row's ID is found by its suffixed internal name, which is the
                        ' only key linking the insert to this lookup.
                        osql = "SELECT ID FROM ComponentTypeGroup WHERE GroupInternalName =" & AddQuotes(row("GroupInternalName").ToString() & "H")
                        newGroupID = CType(GetValueUsingCommandExecuteScalar(osql), Integer)

                        ' Only component types of the original group whose ApplicationID is 1 move
                        ' to the new H group. All others stay on the original ID.
                        osql = "UPDATE ComponentTypes SET ComponentTypeGroupID=" & CStr(newGroupID) & " WHERE ComponentTypeGroupID=" & row("ID") & " AND ApplicationID= 1"
                        TransactedCommandExicuteNonQuery(osql)
                    Else
                        ' The match is on GroupInternalName rather than ID, so every row sharing
                        ' that name receives this update.
                        osql = "UPDATE ComponentTypeGroup Set MediumCode='H', " & "IsPneumatic=" & GetBooleanValue(False) & ", IsElectrical=" & GetBooleanValue(False) & " WHERE GroupInternalName=" & AddQuotes(row("GroupInternalName").ToString())
                        TransactedCommandExicuteNonQuery(osql)
                        isFirstCodeUsed = True

                    End If

                Case "P"


                    If isFirstCodeUsed = True Then
                        osql = "INSERT INTO ComponentTypeGroup (GroupInternalName,GroupDisplayName,IsHydraulic,IsPneumatic,IsElectrical,IsAccessory,IsSubSystems,MediumCode) VALUES(" & AddQuotes(row("GroupInternalName").ToString() & "P") & "," & AddQuotes(row("GroupDisplayName").ToString()) & "," & GetBooleanValue(False) & "," & GetBooleanValue(True) & "," & GetBooleanValue(False) & "," & GetBooleanValue(CBool(row("IsAccessory"))) & "," & GetBooleanValue(CBool(row("IsSubSystems"))) & ",'P')"
                        TransactedCommandExicuteNonQuery(osql)

                        osql = "SELECT ID FROM ComponentTypeGroup WHERE GroupInternalName =" & AddQuotes(row("GroupInternalName").ToString() & "P")
                        newGroupID = CType(GetValueUsingCommandExecuteScalar(osql), Integer)

                        ' Same reassignment as the H case, but it moves component types with
                        ' ApplicationID 2.
                        osql = "UPDATE ComponentTypes SET ComponentTypeGroupID=" & CStr(newGroupID) & " WHERE ComponentTypeGroupID=" & row("ID") & " AND ApplicationID= 2"
                        TransactedCommandExicuteNonQuery(osql)
                    Else
                        osql = "UPDATE ComponentTypeGroup Set MediumCode='P', " & "IsHydraulic=" & GetBooleanValue(False) & ", IsElectrical=" & GetBooleanValue(False) & " WHERE GroupInternalName=" & AddQuotes(row("GroupInternalName").ToString())
                        TransactedCommandExicuteNonQuery(osql)
                        isFirstCodeUsed = True

                    End If


                Case "E"


                    If isFirstCodeUsed = True Then
                        osql = "INSERT INTO ComponentTypeGroup (GroupInternalName,GroupDisplayName,IsHydraulic,IsPneumatic,IsElectrical,IsAccessory,IsSubSystems,MediumCode) VALUES(" & AddQuotes(row("GroupInternalName").ToString() & "E") & "," & AddQuotes(row("GroupDisplayName").ToString()) & "," & GetBooleanValue(False) & "," & GetBooleanValue(False) & "," & GetBooleanValue(True) & "," & GetBooleanValue(CBool(row("IsAccessory"))) & "," & GetBooleanValue(CBool(row("IsSubSystems"))) & ",'E')"
                        TransactedCommandExicuteNonQuery(osql)

                        osql = "SELECT ID FROM ComponentTypeGroup WHERE GroupInternalName =" & AddQuotes(row("GroupInternalName").ToString() & "E")
                        newGroupID = CType(GetValueUsingCommandExecuteScalar(osql), Integer)

                        ' Same reassignment again, here for component types with ApplicationID 3.
                        osql = "UPDATE ComponentTypes SET ComponentTypeGroupID=" & CStr(newGroupID) & " WHERE ComponentTypeGroupID=" & row("ID") & " AND ApplicationID= 3"
                        TransactedCommandExicuteNonQuery(osql)
                    Else
                        osql = "UPDATE ComponentTypeGroup Set MediumCode='e', " & "IsHydraulic=" & GetBooleanValue(False) & ", IsPneumatic=" & GetBooleanValue(False) & " WHERE GroupInternalName=" & AddQuotes(row("GroupInternalName").ToString())
                        TransactedCommandExicuteNonQuery(osql)
                        isFirstCodeUsed = True
                    End If


            End Select
        Next

    End Sub

    ''' <summary>
    ''' No return type is declared, so the String result comes back as Object. A missing row or any
    ''' exception, including a failed conversion, ends as an empty string.
    ''' </summary>
    Public Function GetMediumCode(ByVal componentGroup As String)
        Try
            Dim MediumCode As String = String.Empty
            ' Doubling single quotes keeps a name such as O'Ring inside the SQL literal.
            Dim sQl = "SELECT MediumCode FROM ComponentTypeGroup WHERE GroupInternalName ='" & componentGroup.Replace("'", "''") & "'"
            MediumCode = CStr(GetValueUsingCommandExecuteScalar(sQl))
            If MediumCode Is Nothing Then
                Return String.Empty
            End If
            Return MediumCode
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Drops the Prefix and Suffix check constraints on DisplayPropertyInfo. Each drop runs only if
    ''' a dbo object of type C with that exact name exists, so calling this again after the
    ''' constraints are gone changes nothing. The sys.objects and sys.schemas catalog views are SQL
    ''' Server T-SQL.
    ''' </summary>
    Public Sub RemoveZeroLengthConstraints()
        Dim osql As String
        osql = "If EXISTS(SELECT * FROM sys.objects so JOIN sys.schemas sc ON so.schema_id = sc.schema_id WHERE so.name = N'SSMA_CC$DisplayPropertyInfo$Prefix$disallow_zero_length' AND sc.name = N'dbo' AND type in (N'C'))"
        ' The IF condition ends with a closing parenthesis, so the ALTER can follow with no space
        ' and still parse as the statement the IF guards.
        osql &= "ALTER TABLE DisplayPropertyInfo DROP CONSTRAINT [SSMA_CC$DisplayPropertyInfo$Prefix$disallow_zero_length]"
        TransactedCommandExicuteNonQuery(osql)
        osql = "If EXISTS(SELECT * FROM sys.objects so JOIN sys.schemas sc ON so.schema_id = sc.schema_id WHERE so.name = N'SSMA_CC$DisplayPropertyInfo$Suffix$disallow_zero_length' AND sc.name = N'dbo' AND type in (N'C'))"
        osql &= "ALTER TABLE DisplayPropertyInfo DROP CONSTRAINT [SSMA_CC$DisplayPropertyInfo$Suffix$disallow_zero_length]"
        TransactedCommandExicuteNonQuery(osql)
    End Sub

    ''' <summary>
    ''' Looks up the code for a component type by exact name and falls back to "Z" whenever the
    ''' lookup gives an empty string.
    ''' </summary>
    Public Function GetComponentCodeFromComponentType(ByVal ComponentType As String) As String
        Dim osql As String = "Select ComponentCode From ComponentTypes Where ComponentType = '" & Replace(ComponentType, "'", "''") & "'"

        Dim ComponentCode As String = GetStringValueUsingCommandExecuteScalar(osql)
        If ComponentCode <> String.Empty Then
            Return ComponentCode
        Else
            ComponentCode = "Z"
            Return ComponentCode
        End If
    End Function

    ''' <summary>
    ''' Builds the Properties for one model from the property definitions of its component type in
    ''' the import file at path. A blank model code or a compTypeID of 0 returns an empty set
    ''' without touching the database. The MODELCODE property, matched in any case, takes the passed
    ''' code. Every other property takes its stored value for modelcodeID after unit conversion.
    ''' </summary>
    Public Function GetModelPropertiesImport(ByVal CompleteModelcode As String, ByVal unitType As EnumUnitType, ByVal modelcodeID As Integer, ByVal compTypeID As Integer, ByVal path As String) As HyDrawSystem.Properties
        Dim Properties As New HyDrawSystem.Properties
        If CompleteModelcode.Trim = String.Empty Then
            Return Properties
        End If
        If compTypeID = 0 Then
            Return Properties
        End If
        ' Rows arrive ordered by sortkey, so properties are added in that order. This call may
        ' also repoint oConn at the file, and the value lookups below run after that.
        Dim Table As DataTable = GetComponentModelPropertiesImport(compTypeID, path)

        For i As Integer = 0 To Table.Rows.Count - 1
            Dim property_ As New PropertySpec()
            property_.InternalName = CStr(Table.Rows(i).Item("InternalName"))
            property_.Displayable = CBool(Table.Rows(i)("DisplayProperty"))
            property_.Visible = CBool(Table.Rows(i)("IsVisible"))
            ' These columns must be non-null, because CBool and CInt throw on DBNull.
            property_.SortKey = CInt(Table.Rows(i)("SortKey"))
            property_.Datatype = CType(CInt(Table.Rows(i)("PropertyDataType")), PropertySpec.EnumDataType)
            property_.UnitCategory = CInt(Table.Rows(i)("UnitCategory"))
            If property_.Datatype = PropertySpec.EnumDataType.kNumber Then
                Dim UnitCategory As Integer = CInt(Table.Rows(i)("UnitCategory"))
                Dim DefaultUnit As String = mvarHyDrawGenData.GetDefaultUnit(UnitCategory, unitType)
                If DefaultUnit.Trim = String.Empty Then
                    property_.Name = CStr(Table.Rows(i)("DisplayName"))
                Else
                    ' Number properties show their default unit in braces. For example,
                    ' DisplayName "Pressure" with default unit "bar" becomes "Pressure {bar}". An
                    ' empty unit leaves the plain name.
                    property_.Name = CStr(Table.Rows(i)("DisplayName") & " {" & DefaultUnit & "}")
                End If
            Else
                property_.Name = CStr(Table.Rows(i)("DisplayName"))

            End If
            If (property_.InternalName.ToUpper = "MODELCODE") Then
                property_.Value = CompleteModelcode
            Else
                Dim CurentValue As String = GetCustPropDataByModelCodeID(CStr(modelcodeID), property_.InternalName)
                ' An empty stored value leaves Value unset rather than converting an empty string.
                If CurentValue <> "" Then
                    property_.Value = CStr(ConvertValueFromCurntUnitToDataBaseUnit(property_.InternalName, CurentValue, unitType))
                End If
            End If

            ' InitalValue records the loaded value so later edits can be told apart from what was
            ' read.
            property_.InitalValue = property_.Value
            Properties.AddProperty(property_)
            property_ = Nothing
        Next

        Return Properties
    End Function

    ''' <summary>
    ''' Joins Properties with ComponentProperties on PropertyId for one component type, ordered by
    ''' sortkey, and reads the result from the file at Path.
    ''' </summary>
    Public Function GetComponentModelPropertiesImport(ByVal comTypeId As Integer, ByVal Path As String) As DataTable
        Try
            Dim osql As String = "Select ComponentProperties.PropertyID, InternalName,DisplayName,DisplayProperty,UseMasterList, PropertyDataType, UnitCategory, ComponentProperties.SortKey,ComponentProperties.IsVisible,MandatoryItem,TableName,LinkedTableName,InternalFieldName" &
                " FROM Properties, ComponentProperties Where ComponentProperties.ComponentTypeId=" & CStr(comTypeId)
            osql = osql & " And ComponentProperties.PropertyId=Properties.PropertyId order by sortkey"
            Return FillUsingAdapterAndReturnDataTableImport(osql, "ModelProperties", Path)

        Catch ex As Exception
            Throw
        End Try
        Return Nothing
    End Function

    Private Function FillUsingAdapterAndReturnDataTableImport(ByVal sqlselectCommand As String, ByVal TableName As String, ByVal Path As String) As DataTable
        ' The connection string is built from Path. A different path produces a different string,
        ' which triggers replacement of oConn below.
        Dim connStr As String = "Provider=Microsoft.ACE.OLEDB.16.0;OLE DB Services = -4;Data Source=" & Path
        ' An existing connection to another source is disposed and replaced, so oConn keeps
        ' pointing at this file for every later member. Repeated calls with the same path reuse
        ' the open connection.
        If oConn Is Nothing OrElse oConn.ConnectionString <> connStr Then
            If oConn IsNot Nothing Then
                oConn.Dispose()
            End If
            oConn = New OleDbConnection(connStr)
        End If
        If oConn.State = ConnectionState.Closed Then
            oConn.Open()
        End If
        Dim tempTable As New DataTable(TableName)
        Try
            ' Using disposes only the adapter. oConn stays open for the caller and other members.
            Using odataAdapter = New OleDbDataAdapter(sqlselectCommand, oConn)
                odataAdapter.Fill(tempTable)
            End Using
            Return tempTable
        Catch OleEx As OleDbException
            Throw
        Finally
        End Try
        Return tempTable
    End Function

    ''' <summary>
    ''' Writes one property value of a model and returns whether the write succeeded. ILtableName
    ''' from GetTableName drives the master-list lookup, while tableName and fieldName as they stand
    ''' after that call name the value table and field. IsPropertyLinkedToModelCode decides between
    ''' an UPDATE of the existing model row and an INSERT of a new one.
    ''' </summary>
    Public Function UpdatePropertyValueImport(ByVal InternalName As String, ByVal modelCodeID As String, ByVal oValue As String) As Boolean
        ' Quotes are doubled once up front, which covers every branch below that wraps oValue in
        ' single quotes.
        oValue = oValue.Replace("'", "''")
        Dim tableName As String = String.Empty
        Dim fieldName As String = String.Empty
        Dim ILtableName As String = GetTableName(InternalName, tableName, fieldName)


        'Here,checking the selected property has masterlist.if the selected property has masterlist,then check the 
        'selected value is there in the DB or not
        'case 01-If the item(property value) is there in the DB,then update the property value of the model with the current ID(GetMasterPropertyID()).

        If IsPRopertyHasMasterList(InternalName) Then
            Dim PropertyID As Integer = 0
            ' For master-list properties the column written is InternalName plus "ID", and it
            ' receives the master entry's ID rather than the text.
            PropertyID = GetMasterPropertyID(ILtableName, fieldName, oValue)
            Dim valueID As Integer = 0
            Dim osql As String
            If IsPropertyLinkedToModelCode(tableName, CInt(modelCodeID)) = True Then
                osql = "Update " & tableName & " Set " & InternalName & "ID = " & PropertyID & " Where ModelCodeID = " & modelCodeID
                If TransactedCommandExicuteNonQuery(osql) Then
                    Return True
                Else
                    Return False
                End If
            Else
                osql = "Insert into " & tableName & "(ModelCodeID," & InternalName & "ID) Values(" & modelCodeID & "," & PropertyID & ")"
                If TransactedCommandExicuteNonQuery(osql) Then
                    Return True
                Else
                    Return False
                End If
            End If
        Else
            Dim osql As String

            If IsPropertyLinkedToModelCode(tableName, CInt(modelCodeID)) = True Then
                If IsYesNoProperty(InternalName) Then
                    ' The value is compared with the localized "Yes" text after trimming. A match
                    ' stores the literal Yes and anything else stores No, both written unquoted.
                    If oResManager.GetString("Yes") = oValue.Trim Then
                        oValue = "Yes"
                    Else
                        oValue = "No"
                    End If
                    osql = "Update " & tableName & " Set " & InternalName & " = " & oValue & " Where ModelCodeID = " & modelCodeID
                ElseIf IsNumericProperty(InternalName) Then
                    If oValue.Contains(",") Then
                        ' Commas become dots, so "12,5" is written as 12.5.
                        oValue = oValue.Replace(",", ".")
                    End If
                    If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And oValue.Contains(",") Then
                        osql = "Update " & tableName & " Set " & InternalName & " = '" & oValue & "' Where ModelCodeID = " & modelCodeID
                    Else
                        ' Unquoted numbers must pass IsNumericLiteral. Otherwise the method
                        ' returns False and nothing is written.
                        If Not IsNumericLiteral(oValue) Then
                            Return False
                        End If
                        osql = "Update " & tableName & " Set " & InternalName & " = " & oValue & " Where ModelCodeID = " & modelCodeID
                    End If
                ElseIf IsPropertyCurencyType(InternalName) Then
                    If oValue.Contains(",") Then
                        oValue = oValue.Replace(",", ".")
                    End If
                    ' Under a culture whose decimal separator is a comma, currency values are
                    ' written quoted with no numeric check. Under other cultures they are
                    ' validated and written unquoted.
                    If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                        osql = "Update " & tableName & " Set " & InternalName & " = '" & oValue & "' Where ModelCodeID = " & modelCodeID
                    Else
                        If Not IsNumericLiteral(oValue) Then
                            Return False
                        End If
                        osql = "Update " & tableName & " Set " & InternalName & " = " & oValue & " Where ModelCodeID = " & modelCodeID
                    End If
                Else
                    ' Properties that are not Yes/No, numeric or currency are stored as quoted
                    ' text.
                    osql = "Update " & tableName & " Set " & InternalName & " = '" & oValue & "' Where ModelCodeID = " & modelCodeID
                End If

                If TransactedCommandExicuteNonQuery(osql) Then
                    Return True
                Else
                    Return False
                End If
            Else
                ' This INSERT path repeats the UPDATE path's per-type formatting for a model that
                ' has no row in tableName yet.
                If IsYesNoProperty(InternalName) Then
                    If oResManager.GetString("Yes") = oValue.Trim Then
                        oValue = "Yes"
                    Else
                        oValue = "No"
                    End If
                    osql = "Insert into " & tableName & "(ModelCodeID," & InternalName & ") Values(" & modelCodeID & "," & oValue & ")"
                ElseIf IsNumericProperty(InternalName) Then
                    If oValue.Contains(",") Then
                        oValue = oValue.Replace(",", ".")
                    End If
                    If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And oValue.Contains(",") Then
                        osql = "Insert into " & tableName & "(ModelCodeID," & InternalName & ") Values(" & modelCodeID & ",'" & oValue & "')"
                    Else
                        If Not IsNumericLiteral(oValue) Then
                            Return False
                        End If
                        osql = "Insert into " & tableName & "(ModelCodeID," & InternalName & ") Values(" & modelCodeID & "," & oValue & ")"
                    End If
                ElseIf IsPropertyCurencyType(InternalName) Then
                    If oValue.Contains(",") Then
                        oValue = oValue.Replace(",", ".")
                    End If
                    If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                        osql = "Insert into " & tableName & "(ModelCodeID," & InternalName & ") Values(" & modelCodeID & ",'" & oValue & "')"
                    Else
                        If Not IsNumericLiteral(oValue) Then
                            Return False
                        End If
                        osql = "Insert into " & tableName & "(ModelCodeID," & InternalName & ") Values(" & modelCodeID & "," & oValue & ")"
                    End If
                Else
                    osql = "Insert into " & tableName & "(ModelCodeID," & InternalName & ") Values(" & modelCodeID & ",'" & oValue & "')"
                End If

                If TransactedCommandExicuteNonQuery(osql) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Parses with the invariant culture and the Float style, so "1.5e3" and " 2 " pass but "1,5"
    ''' fails. NaN and infinity parse successfully but are rejected, so only finite values reach the
    ''' unquoted SQL.
    ''' </summary>
    Private Function IsNumericLiteral(ByVal value As String) As Boolean
        Dim parsed As Double
        If Not Double.TryParse(value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, parsed) Then
            Return False
        End If
        Return Not Double.IsNaN(parsed) AndAlso Not Double.IsInfinity(parsed)
    End Function

    ''' <summary>
    ''' Order matters here: the subfolder insert needs the main folder's ID, and the Document row
    ''' needs both the description ID and the subfolder ID. Only the final insert's result is
    ''' returned.
    ''' </summary>
    Public Function InsertDocumentsCopy(ByVal FileName As String, ByVal description As String, ByVal subFolder As String, ByVal mainFolder As String, ByVal isWebFolder As Boolean) As Boolean
        Dim DocsDescriptionID As Integer
        Dim SubFolderID As Integer
        Dim DocsMainFolderID As Integer

        DocsDescriptionID = InsertDocsDescription(description)
        DocsMainFolderID = InsertDocsMainFolder(mainFolder, isWebFolder)
        SubFolderID = InsertDocsSubFolder(subFolder, DocsMainFolderID)

        Dim osql As String = "Insert Into Document(FileName,DescriptionID,SubFolderId) Values('" & Replace(FileName, "'", "''") & "'," & DocsDescriptionID & "," & SubFolderID & ")"
        Return TransactedCommandExicuteNonQuery(osql)

    End Function
    Public Function GetIdByComponentTypeGroupInternalName(ByVal GrpItnname As String) As Integer
        Dim CmpID As Integer
        Try

            ' OLE DB binds the ? placeholders by position, so the parameter name added below is
            ' ignored and only its order counts.
            Dim Sql As String = "Select ID FROM ComponentTypeGroup where GroupInternalName=?"
            Dim cmd As New OleDbCommand(Sql, oConn)
            cmd.Parameters.AddWithValue("@GroupInternalName", GrpItnname)
            ' No match yields Nothing, which CInt turns into 0. Any exception, including a closed
            ' oConn, also gives 0, so callers cannot tell a failure from a missing group.
            CmpID = CInt(cmd.ExecuteScalar)
        Catch ex As Exception
            CmpID = 0
        End Try

        Return CmpID
    End Function

    ''' <summary>
    ''' Returns a table of ComponentTypeID values for the group. Any failure returns a new DataTable
    ''' with no columns instead of throwing.
    ''' </summary>
    Public Function GetCompTypeIdByCompTypeGroupId(CmpGrpId As Integer) As DataTable
        Try
            Dim Sql As String = "Select ComponentTypeID FROM ComponentTypes where ComponentTypeGroupID=" & CmpGrpId & ""
            Dim cmd As New OleDbCommand(Sql, oConn)
            Dim Tbl As DataTable = FillUsingAdapterAndReturnDataTable(Sql, "tempTable")
            Return Tbl
        Catch ex As Exception
            Return New DataTable
        End Try
    End Function
End Class
End Namespace

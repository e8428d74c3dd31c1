' Builds SQL text for empty-cavity records, their property values, master-table lookups and symbol
' lookups, and hands it to the class's execute and fill helpers. Text values pass through SqlText
' before they go inside quoted literals, and table or column names pass through SqlName.
' UpdateEmptyCavitiesProperties depends on GetInterfaceCavityID, GetPropertyIDFromInternalName and
' IsPropertyLinkedWithEmptyCavity to choose between an UPDATE and an INSERT for each property.
' ExpressionBuild turns a user comparison into a WHERE fragment.
Imports HyDrawSystem
Imports HyDrawSystem.Utilities
Imports VestLocalization

Namespace FenroVel
Partial Public Class ComponentData

    Implements IDisposable


    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' literal, so "O'Ring" becomes
    ''' "O''Ring". A Nothing value becomes an empty literal.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return String.Empty
        End If
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Brackets an identifier and doubles any closing bracket, so "a]b" becomes "[a]]b]". Nothing
    ''' becomes "[]".
    ''' </summary>
    Private Shared Function SqlName(ByVal name As String) As String
        If name Is Nothing Then
            name = String.Empty
        End If
        Return "[" & name.Replace("]", "]]") & "]"
    End Function

    Public Function AddEmptyCavityName(ByVal CavityName As String, ByVal CategoryID As Int16, ByVal SymbolName As String, ByVal DefinedBy As String) As Boolean
        Try
            Dim cavityNameID As Integer = Me.GetCavityID(CavityName, DefinedBy)
            Dim strSQL As String
            ' The Integer is converted to Boolean here, so an ID of zero skips the insert and
            ' returns False, while any nonzero ID goes ahead.
            If cavityNameID Then
                ' The cavity name is written to both Name and Description.
                strSQL = "Insert Into InterfaceEmptyCavity" & "(Name, CategoryID, Description, CavityNameID, SymbolName)" & " Values('" & SqlText(CavityName) & "', " & CategoryID.ToString & ", '" & SqlText(CavityName) & "', " & cavityNameID.ToString & ", '" & SqlText(SymbolName) & "')"
                Return TransactedCommandExicuteNonQuery(strSQL)
            Else
                Return False
            End If

        Catch ex As System.Exception

            ' Every exception is swallowed, so callers see only False and no message.
            Return False

        End Try

    End Function

    Public Function GetPropertyIDFromInternalName(ByVal InternalName As String) As Integer
        Dim strSQL As String = "SELECT PropertyID FROM Properties WHERE InternalName = '" & SqlText(InternalName) & "'"
        Return Me.GetIntegerValueUsingCommandExecuteScalar(strSQL)
    End Function

    Public Function GetInterfaceCavityID(ByVal CavityName As String) As Integer
        Dim strSQL As String = "SELECT InterfaceCavityID FROM InterfaceEmptyCavity WHERE Name = '" & SqlText(CavityName) & "'"
        Return Me.GetIntegerValueUsingCommandExecuteScalar(strSQL)

    End Function

    Private Function IsPropertyLinkedWithEmptyCavity(ByVal CavityName As String, ByVal PropInternalName As String) As Boolean
        Try
            ' Both IDs are queried again on each call and joined into the SQL as bare numbers.
            Dim strSQL As String = "SELECT Count(*) FROM InterfaceCavityPropertyValue WHERE InterfaceCavityID = " & _
                                   Me.GetInterfaceCavityID(CavityName) & " AND PropertyID =" & Me.GetPropertyIDFromInternalName(PropInternalName)
            Dim cnt As Integer = Me.GetIntegerValueUsingCommandExecuteScalar(strSQL)
            If cnt = 0 Then
                'Add property to Empty cavity
                Return False
            Else
                'Update Property Of Empty cavity
                Return True
            End If

        Catch ex As System.Exception
            ' Rethrows so UpdateEmptyCavitiesProperties catches the error and reports it through
            ' strMsg.
            Throw
        End Try
    End Function

    Public Function UpdateEmptyCavitiesProperties(ByVal oProps As Properties, ByVal CavityName As String, ByRef strMsg As String, ByVal UnitType As Utilities.EnumUnitType) As Boolean
        Try
            ' The Integer ID is narrowed to Int16, so an ID above 32767 raises OverflowException,
            ' which the Catch below turns into a False result.
            Dim InterfaceCavityID As Int16 = Me.GetInterfaceCavityID(CavityName)
            Dim strSQL As String
            Dim PropSpec As PropertySpec
            For Each PropSpec In oProps
                Dim PropertyID As Int16 = Me.GetPropertyIDFromInternalName(PropSpec.InternalName)
                ' For each property, an existing link row is updated and a missing one is
                ' inserted. The loop stops at the first statement that fails, and statements run
                ' before it are not undone here.
                If Me.IsPropertyLinkedWithEmptyCavity(CavityName, PropSpec.InternalName) Then
                    strSQL = "UPDATE InterfaceCavityPropertyValue SET PropertyValue='" & SqlText(PropSpec.Value) & "' WHERE InterfaceCavityID = " & _
                             InterfaceCavityID & " AND PropertyID =" & PropertyID
                    If Not Me.TransactedCommandExicuteNonQuery(strSQL) Then Return False
                Else
                    strSQL = "INSERT INTO InterfaceCavityPropertyValue(InterfaceCavityID, PropertyID, PropertyValue) " & _
                             "VALUES(" & InterfaceCavityID.ToString & ", " & PropertyID.ToString & ", '" & SqlText(PropSpec.Value) & "')"
                    If Not Me.TransactedCommandExicuteNonQuery(strSQL) Then Return False
                End If
            Next
            Return True
        Catch ex As System.Exception
            ' The exception text comes first, followed by the localized resource message.
            strMsg = ex.Message & "  " & oResManager.GetString("ErrorOccurredWhileUpdatingEmptyCavitiesProperties")
            Return False
        End Try


    End Function

    ''' <summary>
    ''' An "=" comparison becomes a LIKE match, and any other comparison is joined in unchanged as
    ''' an operator. A Nothing value throws at Contains.
    ''' </summary>
    Private Function ExpressionBuild(ByVal comparison As String, ByVal value As String, ByVal columnName As String) As String

        If comparison = "=" Then
            If Not value.Contains("%") Then
                ' With no % in the value, it becomes a contains match: "abc" gives col LIKE
                ' '%abc%'.
                Return columnName & " LIKE '%" & SqlText(value.Trim) & "%'"
            Else
                ' This branch holds only when there is exactly one %, and it is neither first nor
                ' last.
                If value.IndexOf("%") <> 0 And Not value.LastIndexOf("%") = value.Length - 1 And value.IndexOf("%") = value.LastIndexOf("%") Then
                    Dim valueParts() As String = value.Split("%".ToCharArray)

                    ' For example, "ab%cd" gives col LIKE 'ab%' AND col LIKE '%cd'. The split
                    ' relies on the single % checked above.
                    Return columnName & " LIKE '" & SqlText(valueParts(0).Trim) & "%' AND " & columnName & " LIKE '%" & SqlText(valueParts(1).Trim) & "'"
                Else
                    ' A leading or trailing %, or more than one, is used as the pattern just as
                    ' typed.
                    Return columnName & " LIKE '" & SqlText(value.Trim) & "'"
                End If
            End If

        Else
            ' The value is trimmed, but the % tests above ran on the untrimmed value.
            Return columnName & comparison & "'" & SqlText(value.Trim) & "'"
        End If
    End Function

    ''' <summary>
    ''' For TableName "Color", this selects distinct [Color].[Color] from [ComponentColor] and
    ''' [Color], joined on [ColorID], for model codes whose BaseModel matches. The returned
    ''' DataTable takes the name TableName.
    ''' </summary>
    Overloads Function GetMasterTableByModelFamily(ByVal ModelFamily As String, ByVal TableName As String) As DataTable
        Dim tbl As String = SqlName(TableName)
        Dim linkTbl As String = SqlName("Component" & TableName)
        Dim idCol As String = SqlName(TableName & "ID")
        Dim sqlstr As String = "Select distinct " & tbl & "." & tbl

        sqlstr = sqlstr & " From " & linkTbl & " , " & tbl & " where "
        sqlstr = sqlstr & linkTbl & ".ModelCodeID In( Select modelcodeID from components where BaseModel='" & SqlText(ModelFamily) & "') and " & linkTbl & "." & idCol & "=" & tbl & "." & idCol
        Return FillUsingAdapterAndReturnDataTable(sqlstr, TableName)
    End Function

    ''' <summary>
    ''' Works like GetMasterTableByModelFamily, but the model codes are chosen by ComponentType
    ''' through a join with ComponentTypes.
    ''' </summary>
    Overloads Function GetMasterTableByComponentType(ByVal ComponentType As String, ByVal TableName As String) As DataTable
        Dim tbl As String = SqlName(TableName)
        Dim linkTbl As String = SqlName("Component" & TableName)
        Dim idCol As String = SqlName(TableName & "ID")
        Dim sqlstr As String = "Select distinct " & tbl & "." & tbl

        sqlstr = sqlstr & " From " & linkTbl & " , " & tbl & " where "
        sqlstr = sqlstr & linkTbl & ".ModelCodeID In( Select modelcodeID from components,ComponentTypes where ComponentTypes.ComponentType='" & SqlText(ComponentType) & "' and ComponentTypes.ComponentTypeID=Components.ComponentTypeID ) and " & linkTbl & "." & idCol & "=" & tbl & "." & idCol
        Return FillUsingAdapterAndReturnDataTable(sqlstr, TableName)
    End Function

    Public Function GetSymbolsLinkedToModelCodeAndCompType(ByVal PartOfModelCode As String, ByVal ComponentTypeID As Integer, ByVal LibraryID As Integer) As DataTable
        Dim strSQL As String = "Select Distinct SymbolName From symbolComponentLink "
        strSQL = strSQL & " Where  symbolComponentLink.LibraryID = " & LibraryID & " and ModelCodeId IN(Select ModelCodeID From Components "
        ' The type filter is added only when the prefix is not blank and ComponentTypeID is
        ' positive. A Nothing prefix throws at Trim.
        If Not PartOfModelCode.Trim = String.Empty And ComponentTypeID > 0 Then
            strSQL = strSQL & " Where Components.ModelCode Like '" & SqlText(PartOfModelCode) & "%' and Components.ComponentTypeID = " & ComponentTypeID & ")"
        Else
            ' An empty prefix yields LIKE '%', which matches every non-null model code.
            strSQL = strSQL & " Where Components.ModelCode Like '" & SqlText(PartOfModelCode) & "%')"
        End If
        Return FillUsingAdapterAndReturnDataTable(strSQL, "SymbolNames")
    End Function

    ''' <summary>
    ''' Same as the overload above, but without the LibraryID restriction.
    ''' </summary>
    Public Function GetSymbolsLinkedToModelCodeAndCompType(ByVal PartOfModelCode As String, ByVal ComponentTypeID As Integer) As DataTable
        Dim strSQL As String = "Select Distinct SymbolName From symbolComponentLink "
        strSQL = strSQL & " Where ModelCodeId IN(Select ModelCodeID From Components "
        If Not PartOfModelCode.Trim = String.Empty And ComponentTypeID > 0 Then
            strSQL = strSQL & " Where Components.ModelCode Like '" & SqlText(PartOfModelCode) & "%' and Components.ComponentTypeID = " & ComponentTypeID & ")"
        Else
            strSQL = strSQL & " Where Components.ModelCode Like '" & SqlText(PartOfModelCode) & "%')"
        End If
        Return FillUsingAdapterAndReturnDataTable(strSQL, "SymbolNames")
    End Function

End Class
End Namespace

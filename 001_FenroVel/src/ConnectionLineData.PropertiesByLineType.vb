' Reads and edits the database tables that tie connection properties (model, design and display)
' to line types, and line types to connection types. Each method builds one SQL string by
' concatenation and hands it to a shared helper: FillUsingAdapterAndReturnDataTable for reads,
' GetIntegerValueUsingCommandExecuteScalar or similar for counts, and
' TransactedCommandExicuteNonQuery for writes. The typed readers turn each result row into a
' HyDrawSystem.PropertySpec and collect them in a HyDrawSystem.Properties. The DrillHole, Pipe and
' Wire variants pick the line type through the text that oResManager returns for that key. The
' PhysicalConnectionChanged variants pick it by a line type name passed in. All methods share the
' partial class's connection state.
Imports System.Data.OleDb

Namespace FenroVel
Partial Public Class ConnectionLineData
    Implements IDisposable

#Region "Member Variables"


#End Region

#Region "Busines User Code"

    ''' <summary>
    ''' Returns the model properties linked to the line type whose name comes from the DrillHole
    ''' resource text. A three-way join keeps only properties linked to that line type, and only
    ''' when that line type is itself linked to the named connection type. If either link is
    ''' missing, no rows match and an empty Properties is returned. There is no ORDER BY, so
    ''' properties come back in whatever order the database yields.
    ''' </summary>
    Public Function GetConnectionModelPropertiesForAppsInternal(ByVal ConnectionTypeIntName As String, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties

        ' The line type is found by the text oResManager returns for the key. That text must equal
        ' a stored line type name, or GetLineTypeID has nothing to match.
        Dim lineTypeID As Integer = GetLineTypeID(oResManager.GetString("DrillHole"))
        Dim ConnectionTypeID As Integer = GetConnectionTypeID(ConnectionTypeIntName)
        ' Both IDs are Integers, so they are concatenated without quotes. DISTINCT collapses
        ' duplicate rows that the join can produce when the same link appears more than once.
        Dim sqlstring As String = "SELECT distinct InternalName,DisplayName,PropertyDataType,DisplayProperty,UnitCategory FROM ConnectionProperty,LinkedPhysicalConnectionModelProperties,LinkedConnectionLineWithLineType WHERE ConnectionProperty.PropertyId = LinkedPhysicalConnectionModelProperties.PropertyID and LinkedPhysicalConnectionModelProperties.LineTypeID=LinkedConnectionLineWithLineType.LineTypeID and LinkedConnectionLineWithLineType.ConnectionTypeID=" & ConnectionTypeID & " and LinkedConnectionLineWithLineType.LineTypeID=" & lineTypeID & ""
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlstring, "ConnectionModelPropertiesInternal")

        Dim props As New HyDrawSystem.Properties()
        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            Dim pd As New HyDrawSystem.PropertySpec()

            ' Columns come out as Object and are converted to the PropertySpec member types at run
            ' time. A value that cannot convert, such as a database null into a typed member,
            ' throws here and aborts the whole read.
            pd.InternalName = dt.Rows(i)("InternalName")
            pd.Name = dt.Rows(i)("DisplayName")
            pd.Displayable = dt.Rows(i)("DisplayProperty")
            pd.Datatype = dt.Rows(i)("PropertyDataType")
            pd.UnitCategory = dt.Rows(i)("UnitCategory")
            ' Every spec starts hidden with an empty value; what is read here is only the
            ' property's definition, not a stored value.
            pd.Visible = False
            pd.Value = String.Empty
            props.AddProperty(pd)
            ' Clearing the local only drops this variable's reference; the spec handed to
            ' AddProperty stays in props.
            pd = Nothing
        Next
        Return props

    End Function

    ''' <summary>
    ''' Same join and row mapping as the DrillHole model reader, but over the design property tables
    ''' and their link table. A connection type with no DrillHole link therefore gives an empty
    ''' result.
    ''' </summary>
    Public Function GetConnectionDesignPropertiesForAppsInternal(ByVal ConnectionTypeIntName As String, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties

        Dim lineTypeID As Integer = GetLineTypeID(oResManager.GetString("DrillHole"))
        Dim ConnectionTypeID As Integer = GetConnectionTypeID(ConnectionTypeIntName)

        Dim sqlstring As String = "SELECT distinct InternalName,DisplayName,PropertyDataType,DisplayProperty,UnitCategory FROM ConnectionDesignProperty,LinkedPhysicalConnectionDesignProperties,LinkedConnectionLineWithLineType WHERE ConnectionDesignProperty.PropertyId = LinkedPhysicalConnectionDesignProperties.PropertyID and LinkedPhysicalConnectionDesignProperties.LineTypeID=LinkedConnectionLineWithLineType.LineTypeID and LinkedConnectionLineWithLineType.ConnectionTypeID=" & ConnectionTypeID & " and LinkedConnectionLineWithLineType.LineTypeID=" & lineTypeID & ""
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlstring, "ConnectionDesignPropertiesInternal")

        Dim props As New HyDrawSystem.Properties()
        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            Dim pd As New HyDrawSystem.PropertySpec()

            pd.InternalName = dt.Rows(i)("InternalName")
            pd.Name = dt.Rows(i)("DisplayName")
            pd.Displayable = dt.Rows(i)("DisplayProperty")
            pd.Datatype = dt.Rows(i)("PropertyDataType")
            pd.UnitCategory = dt.Rows(i)("UnitCategory")
            pd.Visible = False
            pd.Value = String.Empty
            props.AddProperty(pd)
            pd = Nothing
        Next
        Return props

    End Function

    ''' <summary>
    ''' Design properties for the line type named by the Pipe resource text, filtered by the named
    ''' connection type exactly as the DrillHole design reader does. Only the line type and the
    ''' DataTable name differ.
    ''' </summary>
    Public Function GetConnectionDesignPropertiesForAppsExternal(ByVal ConnectionTypeIntName As String, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties

        Dim lineTypeID As Integer = GetLineTypeID(oResManager.GetString("Pipe"))
        Dim ConnectionTypeID As Integer = GetConnectionTypeID(ConnectionTypeIntName)

        Dim sqlstring As String = "SELECT distinct InternalName,DisplayName,PropertyDataType,DisplayProperty,UnitCategory FROM ConnectionDesignProperty,LinkedPhysicalConnectionDesignProperties,LinkedConnectionLineWithLineType WHERE ConnectionDesignProperty.PropertyId = LinkedPhysicalConnectionDesignProperties.PropertyID and LinkedPhysicalConnectionDesignProperties.LineTypeID=LinkedConnectionLineWithLineType.LineTypeID and LinkedConnectionLineWithLineType.ConnectionTypeID=" & ConnectionTypeID & " and LinkedConnectionLineWithLineType.LineTypeID=" & lineTypeID & ""
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlstring, "ConnectionDesignPropertiesExternal")

        Dim props As New HyDrawSystem.Properties()
        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            Dim pd As New HyDrawSystem.PropertySpec()

            pd.InternalName = dt.Rows(i)("InternalName")
            pd.Name = dt.Rows(i)("DisplayName")
            pd.Displayable = dt.Rows(i)("DisplayProperty")
            pd.Datatype = dt.Rows(i)("PropertyDataType")
            pd.UnitCategory = dt.Rows(i)("UnitCategory")
            pd.Visible = False
            pd.Value = String.Empty
            props.AddProperty(pd)
            pd = Nothing
        Next
        Return props

    End Function

    ''' <summary>
    ''' Display properties are returned as a raw DataTable with PropertyID, InternalName and
    ''' DisplayName rather than as PropertySpecs. ConnID is used directly as the ConnectionTypeID,
    ''' so no name lookup takes place here.
    ''' </summary>
    Public Function GetConnectionLinkedDisplayPropertiesInternal(ByVal ConnID As Integer) As DataTable

        Dim lineTypeID As Integer = GetLineTypeID(oResManager.GetString("DrillHole"))

        Dim sqlstring As String = "SELECT distinct ConnectionDisplayProperties.PropertyID,ConnectionDisplayProperties.InternalName,ConnectionDisplayProperties.DisplayName FROM ConnectionDisplayProperties,LinkedPhysicalConnectionDisplayProperties,LinkedConnectionLineWithLineType WHERE ConnectionDisplayProperties.PropertyId = LinkedPhysicalConnectionDisplayProperties.PropertyID and LinkedPhysicalConnectionDisplayProperties.LineTypeID=LinkedConnectionLineWithLineType.LineTypeID and LinkedConnectionLineWithLineType.ConnectionTypeID=" & ConnID & " and LinkedConnectionLineWithLineType.LineTypeID=" & lineTypeID & ""
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlstring, "ConnectionDisplayPropertiesInternal")

        Return dt

    End Function

    ''' <summary>
    ''' Pipe counterpart of the DrillHole display reader: same query, with the line type taken from
    ''' the Pipe resource text.
    ''' </summary>
    Public Function GetConnectionLinkedDisplayPropertiesExternal(ByVal ConnID As Integer) As DataTable

        Dim lineTypeID As Integer = GetLineTypeID(oResManager.GetString("Pipe"))

        Dim sqlstring As String = "SELECT distinct ConnectionDisplayProperties.PropertyID,ConnectionDisplayProperties.InternalName,ConnectionDisplayProperties.DisplayName FROM ConnectionDisplayProperties,LinkedPhysicalConnectionDisplayProperties,LinkedConnectionLineWithLineType WHERE ConnectionDisplayProperties.PropertyId = LinkedPhysicalConnectionDisplayProperties.PropertyID and LinkedPhysicalConnectionDisplayProperties.LineTypeID=LinkedConnectionLineWithLineType.LineTypeID and LinkedConnectionLineWithLineType.ConnectionTypeID=" & ConnID & " and LinkedConnectionLineWithLineType.LineTypeID=" & lineTypeID & ""
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlstring, "ConnectionDisplayPropertiesExternal")

        Return dt

    End Function

    ''' <summary>
    ''' Model properties for the line type named by the Wire resource text. The connection type link
    ''' is required, as in the DrillHole model reader.
    ''' </summary>
    Public Function GetConnectionModelPropertiesForAppsElectrical(ByVal ConnectionTypeIntName As String, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties
        Dim lineTypeID As Integer = GetLineTypeID(oResManager.GetString("Wire"))
        Dim ConnectionTypeID As Integer = GetConnectionTypeID(ConnectionTypeIntName)

        Dim sqlstring As String = "SELECT distinct InternalName,DisplayName,PropertyDataType,DisplayProperty,UnitCategory FROM ConnectionProperty,LinkedPhysicalConnectionModelProperties,LinkedConnectionLineWithLineType WHERE ConnectionProperty.PropertyId = LinkedPhysicalConnectionModelProperties.PropertyID and LinkedPhysicalConnectionModelProperties.LineTypeID=LinkedConnectionLineWithLineType.LineTypeID and LinkedConnectionLineWithLineType.ConnectionTypeID=" & ConnectionTypeID & " and LinkedConnectionLineWithLineType.LineTypeID=" & lineTypeID & ""
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlstring, "ConnectionModelPropertiesElectrical")

        Dim props As New HyDrawSystem.Properties()
        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            Dim pd As New HyDrawSystem.PropertySpec()

            pd.InternalName = dt.Rows(i)("InternalName")
            pd.Name = dt.Rows(i)("DisplayName")
            pd.Displayable = dt.Rows(i)("DisplayProperty")
            pd.Datatype = dt.Rows(i)("PropertyDataType")
            pd.UnitCategory = dt.Rows(i)("UnitCategory")
            pd.Visible = False
            pd.Value = String.Empty

            props.AddProperty(pd)
            pd = Nothing
        Next
        Return props
    End Function

    ''' <summary>
    ''' Design properties for the Wire line type, gated on the connection type being linked to that
    ''' line type.
    ''' </summary>
    Public Function GetConnectionDesignPropertiesForAppsNewElectrical(ByVal ConnectionTypeIntName As String, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties

        Dim lineTypeID As Integer = GetLineTypeID(oResManager.GetString("Wire"))
        Dim ConnectionTypeID As Integer = GetConnectionTypeID(ConnectionTypeIntName)
        Dim sqlstring As String = "SELECT distinct InternalName,DisplayName,PropertyDataType,DisplayProperty,UnitCategory FROM ConnectionDesignProperty,LinkedPhysicalConnectionDesignProperties,LinkedConnectionLineWithLineType WHERE ConnectionDesignProperty.PropertyId = LinkedPhysicalConnectionDesignProperties.PropertyID and LinkedPhysicalConnectionDesignProperties.LineTypeID=LinkedConnectionLineWithLineType.LineTypeID and LinkedConnectionLineWithLineType.ConnectionTypeID=" & ConnectionTypeID & " and LinkedConnectionLineWithLineType.LineTypeID=" & lineTypeID & ""
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlstring, "ConnectionDesignPropertiesElectrical")

        Dim props As New HyDrawSystem.Properties()
        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            Dim pd As New HyDrawSystem.PropertySpec()

            pd.InternalName = dt.Rows(i)("InternalName")
            pd.Name = dt.Rows(i)("DisplayName")
            pd.Displayable = dt.Rows(i)("DisplayProperty")
            pd.Datatype = dt.Rows(i)("PropertyDataType")
            pd.UnitCategory = dt.Rows(i)("UnitCategory")
            pd.Visible = False
            pd.Value = String.Empty
            props.AddProperty(pd)
            pd = Nothing
        Next
        Return props
    End Function

    ''' <summary>
    ''' Display properties for the Wire line type, keyed directly by connection type ID.
    ''' </summary>
    Public Function GetConnectionLinkedDisplayPropertiesNewElectrical(ByVal ConnID As Integer) As DataTable

        Dim lineTypeID As Integer = GetLineTypeID(oResManager.GetString("Wire"))

        Dim sqlstring As String = "SELECT distinct ConnectionDisplayProperties.PropertyID,ConnectionDisplayProperties.InternalName,ConnectionDisplayProperties.DisplayName FROM ConnectionDisplayProperties,LinkedPhysicalConnectionDisplayProperties,LinkedConnectionLineWithLineType WHERE ConnectionDisplayProperties.PropertyId = LinkedPhysicalConnectionDisplayProperties.PropertyID and LinkedPhysicalConnectionDisplayProperties.LineTypeID=LinkedConnectionLineWithLineType.LineTypeID and LinkedConnectionLineWithLineType.ConnectionTypeID=" & ConnID & " and LinkedConnectionLineWithLineType.LineTypeID=" & lineTypeID & ""
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlstring, "ConnectionDisplayPropertiesElectrical")

        Return dt

    End Function

    ''' <summary>
    ''' Unlike the resource-keyed readers, this does not join LinkedConnectionLineWithLineType. It
    ''' returns every model property linked to the named line type, whatever connection type is
    ''' involved, ordered by the link's SortKey.
    ''' </summary>
    Public Function GetConnectionModelPropertiesForPhysicalConnectionChanged(ByVal unitType As HyDrawSystem.Utilities.EnumUnitType, ByVal LineType As String) As HyDrawSystem.Properties
        ' SortKey is selected as well as ordered on, since a DISTINCT query generally may only
        ' order by selected columns. This also means two links that differ only in SortKey come
        ' back as separate rows.
        Dim sqlString As String = "SELECT distinct InternalName,DisplayName,PropertyDataType,DisplayProperty,UnitCategory,LinkedPhysicalConnectionModelProperties.SortKey FROM ConnectionProperty,LinkedPhysicalConnectionModelProperties"
        sqlString = sqlString & " WHERE ConnectionProperty.PropertyId = LinkedPhysicalConnectionModelProperties.PropertyID And LinkedPhysicalConnectionModelProperties.LineTypeID="
        ' The line type ID is resolved inside the SQL by a subquery on the name. Single quotes are
        ' doubled so a name with an apostrophe stays inside the literal, e.g. O'Ring becomes
        ' 'O''Ring'. If no line type has that name, the comparison matches nothing and the result
        ' is empty.
        Dim LineTypeID As String = "(Select LineTypeID From ConnectionLineType where LineType ='" & Replace(LineType, "'", "''") & "')"
        sqlString = sqlString & LineTypeID
        sqlString = sqlString & " order by LinkedPhysicalConnectionModelProperties.SortKey"
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlString, "ConnectionModelPropertiesPhysicalConnectionChanged")

        Dim props As New HyDrawSystem.Properties()
        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            Dim pd As New HyDrawSystem.PropertySpec()

            pd.InternalName = dt.Rows(i)("InternalName")
            pd.Name = dt.Rows(i)("DisplayName")
            pd.Displayable = dt.Rows(i)("DisplayProperty")
            pd.Datatype = dt.Rows(i)("PropertyDataType")
            pd.UnitCategory = dt.Rows(i)("UnitCategory")
            pd.Visible = False
            ' SortKey is read through its text form, e.g. a stored 3 becomes "3" and then 3. A
            ' value whose text is not an integer makes Integer.Parse throw.
            pd.SortKey = Integer.Parse(CStr(dt.Rows(i)("SortKey")))
            pd.Value = String.Empty
            props.AddProperty(pd)
            pd = Nothing
        Next
        Return props
    End Function

    ''' <summary>
    ''' Design property counterpart of the model reader above: linked to the named line type only,
    ''' ordered by SortKey, with the same quote doubling on the name.
    ''' </summary>
    Public Function GetConnectionDesignPropertiesForPhysicalConnectionChanged(ByVal unitType As HyDrawSystem.Utilities.EnumUnitType, ByVal LineType As String) As HyDrawSystem.Properties
        Dim SqlString As String = "Select distinct InternalName, DisplayName, PropertyDataType, DisplayProperty, UnitCategory, LinkedPhysicalConnectionDesignProperties.SortKey FROM ConnectionDesignProperty, LinkedPhysicalConnectionDesignProperties "
        SqlString = SqlString & " WHERE ConnectionDesignProperty.PropertyId = LinkedPhysicalConnectionDesignProperties.PropertyID And LinkedPhysicalConnectionDesignProperties.LineTypeID="
        Dim LineTypeID As String = "(Select LineTypeID From ConnectionLineType where LineType ='" & Replace(LineType, "'", "''") & "')"
        SqlString = SqlString & LineTypeID
        SqlString = SqlString & " order by LinkedPhysicalConnectionDesignProperties.SortKey"
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(SqlString, "ConnectionDesignPropertiesPhysicalConnectionChanged")

        Dim props As New HyDrawSystem.Properties()
        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            Dim pd As New HyDrawSystem.PropertySpec()

            pd.InternalName = dt.Rows(i)("InternalName")
            pd.Name = dt.Rows(i)("DisplayName")
            pd.Displayable = dt.Rows(i)("DisplayProperty")
            pd.Datatype = dt.Rows(i)("PropertyDataType")
            pd.UnitCategory = dt.Rows(i)("UnitCategory")
            pd.Visible = False
            pd.SortKey = Integer.Parse(CStr(dt.Rows(i)("SortKey")))
            pd.Value = String.Empty
            props.AddProperty(pd)
            pd = Nothing
        Next
        Return props
    End Function

    ''' <summary>
    ''' Display properties linked to the named line type, with no connection type filter and no
    ''' ordering. The name is resolved by the same quote-escaped subquery.
    ''' </summary>
    Public Function GetConnectionDisplayPropertiesPhysicalConnectionChanged(ByVal LineType As String) As DataTable
        Dim SqlString As String = "Select distinct ConnectionDisplayProperties.PropertyID, ConnectionDisplayProperties.InternalName, ConnectionDisplayProperties.DisplayName FROM ConnectionDisplayProperties, LinkedPhysicalConnectionDisplayProperties WHERE ConnectionDisplayProperties.PropertyId = LinkedPhysicalConnectionDisplayProperties.PropertyID And LinkedPhysicalConnectionDisplayProperties.LineTypeID="
        Dim LineTypeID As String = "(Select LineTypeID From ConnectionLineType where LineType ='" & Replace(LineType, "'", "''") & "')"
        SqlString = SqlString & LineTypeID
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(SqlString, "ConnectionDisplayPropertiesPhysicalConnectionChanged")

        Return dt
    End Function

    ''' <summary>
    ''' Both IDs are supplied by the caller, so neither a resource text nor a name lookup is
    ''' involved. Rows appear only when ConnID is linked to LineTypeID and that line type has
    ''' display property links.
    ''' </summary>
    Public Function GetConnectionLinkedDisplayPropertiesPhysicalConnectionChanged(ByVal ConnID As Integer, ByVal LineTypeID As Integer) As DataTable
        Dim SqlString As String = "Select distinct ConnectionDisplayProperties.PropertyID, ConnectionDisplayProperties.InternalName, ConnectionDisplayProperties.DisplayName FROM ConnectionDisplayProperties, LinkedPhysicalConnectionDisplayProperties, LinkedConnectionLineWithLineType WHERE ConnectionDisplayProperties.PropertyId = LinkedPhysicalConnectionDisplayProperties.PropertyID And LinkedPhysicalConnectionDisplayProperties.LineTypeID=LinkedConnectionLineWithLineType.LineTypeID And LinkedConnectionLineWithLineType.ConnectionTypeID=" & ConnID & " And LinkedConnectionLineWithLineType.LineTypeID=" & LineTypeID & ""
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(SqlString, "ComponetDisplayProperties")

        Return dt
    End Function

    ''' <summary>
    ''' Every column and row of ConnectionLineType, unfiltered.
    ''' </summary>
    Public Function GetLineTypes() As DataTable
        Dim sqlString As String = "Select * From ConnectionLineType"
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlString, "ConnectionLineTypes")
        Return dt
    End Function


    ''' <summary>
    ''' Removes one model property link, except that the NOT IN clause protects the properties whose
    ''' internal names are Material, NominalSize and RatedPressure. Asking to unlink one of those
    ''' deletes zero rows instead of failing. The helper's result is returned as is.
    ''' </summary>
    Public Function DeleteConnectionModelPropertylink(ByVal LineTypeID As Integer, ByVal propertyID As Integer) As Boolean
        Dim sqlString As String = "DELETE FROM LinkedPhysicalConnectionModelProperties WHERE LineTypeID =" & LineTypeID & " And PropertyID =" & propertyID & " And PropertyID Not In (Select ConnectionProperty.PropertyID from ConnectionProperty where ConnectionProperty.InternalName In ('Material','NominalSize','RatedPressure'))"
        Return TransactedCommandExicuteNonQuery(sqlString)
    End Function

    ''' <summary>
    ''' Same as DeleteConnectionModelPropertylink, but only NominalSize and RatedPressure are
    ''' protected, so a Material link can be removed through this method.
    ''' </summary>
    Public Function DeleteConnectionModelPropertylinkHose(ByVal LineTypeID As Integer, ByVal propertyID As Integer) As Boolean
        Dim sqlString As String = "DELETE FROM LinkedPhysicalConnectionModelProperties WHERE LineTypeID =" & LineTypeID & " And PropertyID =" & propertyID & " And PropertyID Not In (Select ConnectionProperty.PropertyID from ConnectionProperty where ConnectionProperty.InternalName In ('NominalSize','RatedPressure'))"
        Return TransactedCommandExicuteNonQuery(sqlString)
    End Function

    ''' <summary>
    ''' True when at least one link row exists for the pair. LinkModelPropertyToLineType inserts
    ''' without checking, so this is the way to avoid adding the same pair twice.
    ''' </summary>
    Public Function IsModelPropertyLinkedToLineType(ByVal LineTypeID As Integer, ByVal propertyID As Integer) As Boolean
        Dim sqlString = "Select Count(*) From LinkedPhysicalConnectionModelProperties Where LineTypeID = " & LineTypeID & " and propertyID = " & propertyID
        Dim i As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlString)
        If i = 0 Then
            Return False
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Adds one link row, storing the given SortKey. The SortKey readers later order by it, so it
    ''' decides where the property appears among that line type's properties.
    ''' </summary>
    Public Function LinkModelPropertyToLineType(ByVal LineTypeID As Integer, ByVal propertyID As Integer, ByVal oSortKey As Integer) As Boolean
        Dim sqlString = "Insert Into LinkedPhysicalConnectionModelProperties(LineTypeID,PropertyID,SortKey) Values(" & LineTypeID & "," & propertyID & "," & oSortKey & ")"
        Return TransactedCommandExicuteNonQuery(sqlString)
    End Function

    ''' <summary>
    ''' Design links have no protected property names, so any pair can be removed.
    ''' </summary>
    Public Function DeleteConnectionTypeDesignPropertylink(ByVal LineTypeID As Integer, ByVal propertyID As Integer) As Boolean
        Dim sqlString As String = "Delete From LinkedPhysicalConnectionDesignProperties Where LineTypeID = " & LineTypeID & " and PropertyID = " & propertyID
        Return TransactedCommandExicuteNonQuery(sqlString)
    End Function

    ''' <summary>
    ''' Count of design link rows for the pair; any nonzero count returns True.
    ''' </summary>
    Public Function IsDesignPropertyLinkedToLineType(ByVal LineTypeID As Integer, ByVal propertyID As Integer) As Boolean
        Dim sqlString = "Select Count(*) From LinkedPhysicalConnectionDesignProperties Where LineTypeID = " & LineTypeID & " and propertyID = " & propertyID
        Dim i As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlString)
        If i = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Inserts a design link with its SortKey and no duplicate check; test with
    ''' IsDesignPropertyLinkedToLineType first when a pair must stay unique.
    ''' </summary>
    Public Function LinkDesignPropertyToLineType(ByVal LineTypeID As Integer, ByVal propertyID As Integer, ByVal oSortKey As Integer) As Boolean
        Dim sqlString = "Insert Into LinkedPhysicalConnectionDesignProperties(LineTypeID,PropertyID,SortKey) Values(" & LineTypeID & "," & propertyID & "," & oSortKey & ")"
        Return TransactedCommandExicuteNonQuery(sqlString)
    End Function

    ''' <summary>
    ''' Removes the display link for the pair; no property is protected from removal.
    ''' </summary>
    Public Function DeleteConnectionDisplayPropertylink(ByVal LineTypeID As Integer, ByVal propertyID As Integer) As Boolean
        Dim sqlString As String = "Delete From LinkedPhysicalConnectionDisplayProperties Where LineTypeID = " & LineTypeID & " and PropertyID = " & propertyID
        Return TransactedCommandExicuteNonQuery(sqlString)
    End Function

    ''' <summary>
    ''' Count of display link rows for the pair; any nonzero count returns True.
    ''' </summary>
    Public Function IsDisplayPropertyLinkedToLineType(ByVal LineTypeID As Integer, ByVal propertyID As Integer) As Boolean
        Dim sqlString = "Select Count(*) From LinkedPhysicalConnectionDisplayProperties Where LineTypeID = " & LineTypeID & " and propertyID = " & propertyID
        Dim i As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlString)
        If i = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Display links store an isVisible flag instead of a SortKey. The Boolean is turned into SQL
    ''' text by GetBooleanValue before concatenation.
    ''' </summary>
    Public Function LinkDisplayPropertyToLineType(ByVal LineTypeID As Integer, ByVal propertyID As Integer, ByVal isVisible As Boolean) As Boolean
        Dim sqlString = "Insert Into LinkedPhysicalConnectionDisplayProperties(LineTypeID,PropertyID,isVisible) Values(" & LineTypeID & "," & propertyID & "," & GetBooleanValue(isVisible) & ")"
        Return TransactedCommandExicuteNonQuery(sqlString)
    End Function

    ''' <summary>
    ''' Removes every line type link of the connection type in one statement. No return type is
    ''' declared, so the helper's result comes back as Object.
    ''' </summary>
    Public Function DeleteFromLinkedConnectionLineWithLineType(ByVal ConnectionTypeID As Integer)
        Dim sqlString As String = "Delete from LinkedConnectionLineWithLineType where ConnectionTypeID=" & ConnectionTypeID & ""
        Return TransactedCommandExicuteNonQuery(sqlString)
    End Function

    ''' <summary>
    ''' Adds one connection type to line type link. Inserting alone adds to existing links, so
    ''' replacing a connection type's set means calling DeleteFromLinkedConnectionLineWithLineType
    ''' first.
    ''' </summary>
    Public Function InsertIntoLinkedConnectionLineWithLineType(ByVal ConnectionTypeID As Integer, LineTypeID As Integer)
        Dim sqlString As String = "Insert into LinkedConnectionLineWithLineType(ConnectionTypeID,LineTypeID) Values(" & ConnectionTypeID & "," & LineTypeID & ")"
        Return TransactedCommandExicuteNonQuery(sqlString)
    End Function

    ''' <summary>
    ''' One row per linked line type, in a single LineTypeId column; it is empty when the connection
    ''' type has no links.
    ''' </summary>
    Public Function GetLineTypesIDFromLinkedConnectionLineWithLineType(ByVal ConnectionTypeID As Integer) As DataTable
        Dim SqlString As String = "Select LineTypeId from LinkedConnectionLineWithLineType where ConnectionTypeID=" & ConnectionTypeID & ""
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(SqlString, "LineTypesID")
        Return dt
    End Function

    ''' <summary>
    ''' Looks up the ConnectionType column for the row with this internal name. The name is quoted
    ''' by AddQuotes before it goes into the WHERE clause.
    ''' </summary>
    Public Function GetConnectionDisplayName(ByVal InternalName As String) As String
        Dim SqlString = "Select ConnectionType From ConnectionType Where InternalName = " & AddQuotes(InternalName)
        Return GetStringValueUsingCommandExecuteScalar(SqlString)
    End Function

    ''' <summary>
    ''' ConnTypeID is a String but is concatenated unquoted, so it must hold numeric text for the
    ''' comparison to parse. The row count is converted to a Boolean by
    ''' GetBooleanValueUsingCommandExecuteScalar.
    ''' </summary>
    Public Function IsConnTypeLinkedToPhysicalConnectionType(ByVal ConnTypeID As String, ByVal LineTypeID As Integer)
        Dim sqlString As String = "Select Count(*) from LinkedConnectionLineWithLineType where ConnectionTypeID=" & ConnTypeID & " and LineTypeID=" & LineTypeID & ""
        Return GetBooleanValueUsingCommandExecuteScalar(sqlString)
    End Function

    ''' <summary>
    ''' Lists pipe or tube rows for the named line type, ordered by RatedPressure. Material is
    ''' optional: blank or whitespace-only text skips the material filter, but Material must not be
    ''' Nothing because Trim is called on it.
    ''' </summary>
    Public Function GetPipesOrTubes(ByVal LineType As String, ByVal Material As String) As DataTable
        Dim sqlString As String = "Select LineID,Material,RatedPressure,NominalSize From PipesNTubes,PipeNTubeMaterial"
        sqlString = sqlString & " where  PipesNTubes.MaterialID = PipeNTubeMaterial.MaterialID"
        ' The line type is resolved by a subquery on its name. If no line type has that name,
        ' nothing matches and an empty table is returned.
        sqlString = sqlString & " And  PipesNTubes.LineTypeID =(Select LineTypeID From ConnectionLineType where LineType =" & AddQuotes(LineType) & ")"
        If Material.Trim <> "" Then
            sqlString = sqlString & " And  PipesNTubes.MaterialID = (Select MaterialID From PipeNTubeMaterial where Material =" & AddQuotes(Material) & ")"
        End If
        sqlString = sqlString & " order by RatedPressure"
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlString, "PipesNTubes")
        Return dt
    End Function


    ''' <summary>
    ''' Checks whether the connection's schema lists a table with the given name. GetSchema needs
    ''' oConn to be open.
    ''' </summary>
    Public Function CheckIfTableExists(ByVal TableName As String) As Boolean
        ' OleDb's Tables collection takes four restrictions: catalog, schema, table name and table
        ' type. Slots left as Nothing do not restrict, so any catalog, schema and table type
        ' match.
        Dim restrictions(3) As String
        restrictions(2) = TableName
        Dim dt = oConn.GetSchema("Tables", restrictions)

        If dt.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Updates the ConnectionType row with this internal name, setting its display name, color,
    ''' pattern, weight, layer and application ID. No row is deleted, and an unknown internal name
    ''' updates zero rows.
    ''' </summary>
    Public Function DeleteConnectionLine(ByVal internalName As String, ByVal ConnectionName As String, ByVal colorStr As String, ByVal lineType As String, ByVal LineWeight As Double, ByVal LineLayer As String, Optional ByVal ApplicationID As Integer = 1)
        ' LineWeight is turned into text with the current culture's number format and written as a
        ' quoted literal, e.g. 0.25 becomes '0.25' where the decimal separator is a period.
        ' ApplicationID is 1 unless given.
        Dim sqlString As String = "Update ConnectionType Set ConnectionType = " & AddQuotes(ConnectionName) & ", Color = " & AddQuotes(colorStr) & " , LinePattern = " & AddQuotes(lineType) & " , LineWeight = '" & LineWeight & "' , Layer = " & AddQuotes(LineLayer) & " , ApplicationID = " & ApplicationID & " Where InternalName = " & AddQuotes(internalName)
        Return TransactedCommandExicuteNonQuery(sqlString)
    End Function

    ''' <summary>
    ''' Changes the SortKey of an existing model property link, which moves it within the
    ''' SortKey-ordered readers. If the pair is not linked, zero rows are updated.
    ''' </summary>
    Public Function UpdateModelPropertySortKey(ByVal LineTypeID As Integer, ByVal PropertyID As Integer, ByVal sortKey As Integer) As Boolean

        Dim sqlString As String
        Dim objTrans As OleDbTransaction = Nothing

        sqlString = "Update LinkedPhysicalConnectionModelProperties Set SortKey=" & sortKey & " Where LineTypeID =" & LineTypeID & " and PropertyID = " & PropertyID
        Return TransactedCommandExicuteNonQuery(sqlString)
    End Function

#End Region

End Class

End Namespace

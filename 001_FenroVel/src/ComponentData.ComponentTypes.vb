' Builds and runs SQL against a component library database: lists of component types linked or not
' linked to model properties (ComponentProperties) and design properties
' (ComponentDesignProperties), upkeep of the design-property sort order, model searches by part
' number, manufacturer and symbol, accessory queries, and lookups of component type groups. Most
' methods join values into SQL text and pass it to helpers shared across the partial class, such
' as FillUsingAdapterAndReturnDataTable, the ExecuteScalar helpers and
' TransactedCommandExicuteNonQuery. Only the two Import-from-Excel lookups use OleDb parameters on
' the shared oConn connection. Text values pass through EscapeSqlText, and when UseSQLLibrary is
' set several searches prefix literals with N for SQL Server Unicode text. The search methods work
' in layers: the SQL narrows the rows, then AddSearchProperties, FilterSearchResults,
' PopulateOptionalProperties and PopulateDataSheet work on the filled DataTable.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports HyDrawSystem.ComponentData
Imports HyDrawSystem.Utilities
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Drawing
Namespace FenroVel
Partial Public Class ComponentData
    Implements IDisposable

#Region "Methods"
    ''' <summary>
    ''' Links a design property to a component type at a chosen place in that type's SortKey order.
    ''' When BelowPropertyID is 0 the new link goes after the current maximum key. Otherwise every
    ''' link with a key above the anchor property's key is moved up by one, and the new link takes
    ''' the freed key. Example: keys 1, 2 and 3 with the anchor at 2 means the link at 3 moves to 4
    ''' and the new link is inserted with 3. The Boolean result comes only from the insert, not from
    ''' the shifts before it.
    ''' </summary>
    Public Function InsertDesignPropertyLinktoComponentType(ByVal compTypeID As Integer, ByVal propertyID As Integer, ByVal BelowPropertyID As Integer) As Boolean

        Dim strCommand As String
        ' Holds the SortKey that the new link goes directly after. The insert always uses this
        ' value plus one.
        Dim PropertyBelowNewDesignProp As Integer
        If BelowPropertyID = 0 Then
            'Get Maximum sort key for comp type id
            PropertyBelowNewDesignProp = GetMaxDesignPropertySortKey(compTypeID)
        Else
            'Get sortkey order for properties below the linked Below Model Property
            PropertyBelowNewDesignProp = GetDesignPropertySortKey(compTypeID, BelowPropertyID)
            Dim dtModelPropertiesBelowBelowModelProperty As DataTable
            ' The rows must be fetched before any key is changed, because the set is chosen by the
            ' anchor's key as it stands now.
            dtModelPropertiesBelowBelowModelProperty = GetDesignPropertiesBelowSortKey(compTypeID, PropertyBelowNewDesignProp)
            'Update properties below the linked below model property by 1 to make
            'room for property to be linked
            For Each dr As DataRow In dtModelPropertiesBelowBelowModelProperty.Rows
                Dim propID As Integer = dr("PropertyID")
                Dim sortKey As Integer = dr("SortKey")
                'Update current Model Properties sortkey
                Me.UpdateDesignPropertySortKey(compTypeID, propID, sortKey + 1)
            Next
        End If

        ' The three values are Integers, so they are joined into the statement directly with no
        ' quoting.
        strCommand = "Insert Into ComponentDesignProperties(ComponentTypeId,PropertyID,SortKey) Values(" & compTypeID & "," & propertyID & "," & PropertyBelowNewDesignProp + 1 & ")"

        Return Me.TransactedCommandExicuteNonQuery(strCommand)

    End Function

    ''' <summary>
    ''' Returns PropertyID and SortKey for every design-property link of the component type whose
    ''' key is strictly greater than sortKey, so the row that holds sortKey itself is left out.
    ''' InsertDesignPropertyLinktoComponentType uses this to find the rows it must shift. The rows
    ''' come back in no set order, which is fine there because each row only gets its own key plus
    ''' one.
    ''' </summary>
    Public Function GetDesignPropertiesBelowSortKey(ByVal compTypeID As Integer, ByVal sortKey As Integer) As DataTable

        ' This function Returns a DataTable object which has all the proeprties orders below the model 
        ' property 
        Dim strCommand As String

        strCommand = "Select PropertyID, SortKey from ComponentDesignProperties Where ComponentTypeID = " & compTypeID & " and SortKey >" & sortKey

        Return Me.FillUsingAdapterAndReturnDataTable(strCommand, "ModelProperties")

    End Function

    ''' <summary>
    ''' Lists the component types of an application, with the given IsSubsystems flag, that have no
    ''' ComponentProperties row for the property. This is the unlinked side of a link or unlink
    ''' pair, sorted by type name.
    ''' </summary>
    Public Function GetComponentTypesNotLinkedToModelPropertyWithSubSystem(ByVal applicationID As Integer, ByVal PropertyID As Integer, ByVal IsSubsystems As Boolean) As DataTable
        Dim sqlStr As String
        sqlStr = "Select ComponentTypes.ComponentTypeID, ComponentTypes.ComponentType from ComponentTypes where ApplicationID = " & applicationID & " and IsSubsystems =" & GetBooleanValue(IsSubsystems)
        sqlStr = sqlStr & " and ComponentTypeID NOT IN (Select ComponentTypeID from ComponentProperties where PropertyID = " & PropertyID
        sqlStr = sqlStr & " ) order by ComponentType"
        Return Me.FillUsingAdapterAndReturnDataTable(sqlStr, "ComponentTypes")

    End Function
    ''' <summary>
    ''' Does the same as the subsystem variant without the IsSubsystems filter, so it covers every
    ''' component type of the application.
    ''' </summary>
    Public Function GetComponentTypesNotLinkedToModelProperty(ByVal applicationID As Integer, ByVal PropertyID As Integer) As DataTable
        Dim sqlStr As String
        sqlStr = "Select ComponentTypes.ComponentTypeID, ComponentTypes.ComponentType from ComponentTypes where ApplicationID = " & applicationID
        sqlStr = sqlStr & " and ComponentTypeID NOT IN (Select ComponentTypeID from ComponentProperties where PropertyID = " & PropertyID
        sqlStr = sqlStr & " ) order by ComponentType"
        Return Me.FillUsingAdapterAndReturnDataTable(sqlStr, "ComponentTypes")

    End Function
    Public Function GetComponentTypesLinkedToModelPropertyWithSubsystem(ByVal applicationID As Integer, ByVal PropertyID As Integer, ByVal IsSubSystem As Boolean) As DataTable
        Dim sqlStr As String
        ' sqlStr starts as Nothing, and joining Nothing with & gives the empty string, so the
        ' statement begins with the SELECT text.
        sqlStr = sqlStr & "Select ComponentTypes.ComponentTypeID, ComponentTypes.ComponentType from ComponentTypes where ApplicationID = " & applicationID & " and IsSubsystems =" & GetBooleanValue(IsSubSystem)
        sqlStr = sqlStr & " and ComponentTypeID  IN (Select ComponentTypeID from ComponentProperties where PropertyID = " & PropertyID
        sqlStr = sqlStr & " ) order by ComponentType"
        Return Me.FillUsingAdapterAndReturnDataTable(sqlStr, "ComponentTypes")

    End Function

    ''' <summary>
    ''' Gives the application's component types that already have a ComponentProperties row for the
    ''' property. It is the complement of GetComponentTypesNotLinkedToModelProperty within the same
    ''' application.
    ''' </summary>
    Public Function GetComponentTypesLinkedToModelProperty(ByVal applicationID As Integer, ByVal PropertyID As Integer) As DataTable

        Dim sqlStr As String
        sqlStr = sqlStr & "Select ComponentTypes.ComponentTypeID, ComponentTypes.ComponentType from ComponentTypes where ApplicationID = " & applicationID
        sqlStr = sqlStr & " and ComponentTypeID  IN (Select ComponentTypeID from ComponentProperties where PropertyID = " & PropertyID
        sqlStr = sqlStr & " ) order by ComponentType"
        Return Me.FillUsingAdapterAndReturnDataTable(sqlStr, "ComponentTypes")

    End Function
    ''' <summary>
    ''' Adds a HasSymbol filter to the unlinked model-property list, so only types whose HasSymbol
    ''' and IsSubsystems both match the given flags are considered.
    ''' </summary>
    Public Function GetComponentTypesNotLinkedToModelPropertyWithSubsystemHasSymbol(ByVal applicationID As Integer, ByVal PropertyID As Integer, ByVal IsSubSystem As Boolean, ByVal HasSymbol As Boolean) As DataTable

        Dim sqlStr As String
        sqlStr = sqlStr & "Select ComponentTypes.ComponentTypeID, ComponentTypes.ComponentType from ComponentTypes where ApplicationID = " & applicationID & " and IsSubsystems =" & GetBooleanValue(IsSubSystem) & " and HasSymbol =" & GetBooleanValue(HasSymbol)
        sqlStr = sqlStr & " and ComponentTypeID NOT IN (Select ComponentTypeID from ComponentProperties where PropertyID = " & PropertyID
        sqlStr = sqlStr & " ) order by ComponentType"
        Return Me.FillUsingAdapterAndReturnDataTable(sqlStr, "ComponentTypes")

    End Function
    ''' <summary>
    ''' Gives the linked counterpart of the method above, with the same IsSubsystems and HasSymbol
    ''' filters.
    ''' </summary>
    Public Function GetComponentTypesLinkedToModelPropertyWithSubsystemHasSymbol(ByVal applicationID As Integer, ByVal PropertyID As Integer, ByVal IsSubSystem As Boolean, ByVal HasSymbol As Boolean) As DataTable
        Dim sqlStr As String
        sqlStr = sqlStr & "Select ComponentTypes.ComponentTypeID, ComponentTypes.ComponentType from ComponentTypes where ApplicationID = " & applicationID & " and IsSubsystems =" & GetBooleanValue(IsSubSystem) & " and HasSymbol =" & GetBooleanValue(HasSymbol)
        sqlStr = sqlStr & " and ComponentTypeID  IN (Select ComponentTypeID from ComponentProperties where PropertyID = " & PropertyID
        sqlStr = sqlStr & " ) order by ComponentType"
        Return Me.FillUsingAdapterAndReturnDataTable(sqlStr, "ComponentTypes")

    End Function

    ''' <summary>
    ''' The design-property lists differ from the model-property ones in two ways: they test
    ''' ComponentDesignProperties, and they always require HasSymbol to be true, whatever the caller
    ''' passes. Types with HasSymbol false never appear, linked or not.
    ''' </summary>
    Public Function GetComponentTypesLinkedToDesignPropertyWithSubSystem(ByVal applicationID As Integer, ByVal PropertyID As Integer, ByVal IsSubSystem As Boolean) As DataTable
        Dim sqlStr As String
        sqlStr = "Select ComponentTypes.ComponentTypeID, ComponentTypes.ComponentType from ComponentTypes  Where HasSymbol = " & MComponent.GetBooleanValue(True) & " and ApplicationID = " & applicationID & " and IsSubsystems =" & GetBooleanValue(IsSubSystem)
        sqlStr = sqlStr & " and ComponentTypeID IN (Select ComponentTypeID from ComponentDesignProperties where PropertyID = " & PropertyID
        sqlStr = sqlStr & " ) order by ComponentType"
        Return Me.FillUsingAdapterAndReturnDataTable(sqlStr, "ComponentTypes")
    End Function

    Public Function GetComponentTypesLinkedToDesignProperty(ByVal applicationID As Integer, ByVal PropertyID As Integer) As DataTable

        Dim sqlStr As String

        sqlStr = "Select ComponentTypes.ComponentTypeID, ComponentTypes.ComponentType from ComponentTypes  Where HasSymbol = " & MComponent.GetBooleanValue(True) & " and ApplicationID = " & applicationID
        sqlStr = sqlStr & " and ComponentTypeID IN (Select ComponentTypeID from ComponentDesignProperties where PropertyID = " & PropertyID
        sqlStr = sqlStr & " ) order by ComponentType"
        Return Me.FillUsingAdapterAndReturnDataTable(sqlStr, "ComponentTypes")

    End Function
    ''' <summary>
    ''' Gives the unlinked design-property list for one IsSubsystems value. It is limited to
    ''' HasSymbol types, like its linked counterpart.
    ''' </summary>
    Public Function GetComponentTypesNotLinkedToDesignPropertyWithSubSystem(ByVal applicationID As Integer, ByVal PropertyID As Integer, ByVal IsSubsystems As Boolean) As DataTable
        Dim sqlStr As String
        sqlStr = "Select ComponentTypes.ComponentTypeID, ComponentTypes.ComponentType from ComponentTypes  Where HasSymbol = " & MComponent.GetBooleanValue(True) & " and ApplicationID = " & applicationID & " and IsSubsystems =" & GetBooleanValue(IsSubsystems)
        sqlStr = sqlStr & " and ComponentTypeID NOT IN (Select ComponentTypeID from ComponentDesignProperties where PropertyID = " & PropertyID
        sqlStr = sqlStr & " ) order by ComponentType"
        Return Me.FillUsingAdapterAndReturnDataTable(sqlStr, "ComponentTypes")

    End Function

    Public Function GetComponentTypesNotLinkedToDesignProperty(ByVal applicationID As Integer, ByVal PropertyID As Integer) As DataTable

        Dim sqlStr As String
        sqlStr = "Select ComponentTypes.ComponentTypeID, ComponentTypes.ComponentType from ComponentTypes  Where HasSymbol = " & MComponent.GetBooleanValue(True) & " and ApplicationID = " & applicationID
        sqlStr = sqlStr & " and ComponentTypeID NOT IN (Select ComponentTypeID from ComponentDesignProperties where PropertyID = " & PropertyID
        sqlStr = sqlStr & " ) order by ComponentType"
        Return Me.FillUsingAdapterAndReturnDataTable(sqlStr, "ComponentTypes")

    End Function

    ''' <summary>
    ''' Counts component types that have no ComponentProperties row for the property. There is no
    ''' ApplicationID filter, so the count spans every application's types. Unlike the unlinked list
    ''' methods, this count does not look at IsSubsystems or HasSymbol.
    ''' </summary>
    Public Function ComponentTypesNotLinkedToModelPropertyCount(ByVal PropertyID As Integer) As Integer
        'Purpose: Get the number of Properties, not the Model Properties, 
        'linked to selected Compone Type ID 
        Dim strCommand As String

        strCommand = "Select Count(*) from ComponentTypes where ComponentTypeID NOT IN"
        strCommand = strCommand & " (Select ComponentTypeID from ComponentProperties where PropertyID = " & PropertyID
        strCommand = strCommand & " ) "

        ' The count comes back as a single scalar, turned into an Integer by the shared helper.
        Return Me.GetIntegerValueUsingCommandExecuteScalar(strCommand)

    End Function

    ''' <summary>
    ''' Gives the design-property version of the count. It is limited to HasSymbol types, like the
    ''' design lists, but it also has no application filter.
    ''' </summary>
    Public Function ComponentTypesNotLinkedToDesignPropertyCount(ByVal PropertyID As Integer) As Integer
        'Purpose: Get the number of Properties, not the Model Properties, 
        'linked to selected Compone Type ID 
        Dim strCommand As String

        strCommand = "Select Count(*) from ComponentTypes where  HasSymbol = " & MComponent.GetBooleanValue(True) & " and ComponentTypeID NOT IN"
        strCommand = strCommand & " (Select ComponentTypeID from ComponentDesignProperties where PropertyID = " & PropertyID
        strCommand = strCommand & " ) "

        Return Me.GetIntegerValueUsingCommandExecuteScalar(strCommand)

    End Function

    ''' <summary>
    ''' Returns every component type across all applications with its HasSymbol flag, sorted by
    ''' name. The overload below takes an application and a HasSymbol value and filters on both.
    ''' </summary>
    Public Function GetAllComponentType() As DataTable
        Dim strSQL As String
        strSQL = "Select ComponentTypeID,ComponentType,HasSymbol From ComponentTypes"
        strSQL = strSQL & " order by ComponentType"
        Return Me.FillUsingAdapterAndReturnDataTable(strSQL, "ComponentType")
    End Function

    ''' <summary>
    ''' Finds the distinct SymbolName and LibraryID pairs linked to any model that has exactly this
    ''' part number. The match is an exact equality, unlike the prefix LIKE used in
    ''' GetLinkedCompDataByPartNumber.
    ''' </summary>
    Public Function GetSymbolNamesFromPartNumber(ByVal PartNumber As String) As DataTable

        Dim strSQL As String

        strSQL = "Select Distinct SymbolName, LibraryID From symbolComponentLink "
        strSQL = strSQL & " Where ModelCodeId IN(Select ModelCodeID From ComponentPartNumber "
        strSQL = strSQL & " Where ComponentPartNumber.PartNumber = '" & EscapeSqlText(PartNumber) & "')"
        Return Me.FillUsingAdapterAndReturnDataTable(strSQL, "SymbolName")

    End Function

    ''' <summary>
    ''' Wraps the single manufacturer in a one-element array so that both overloads share the array
    ''' version. A blank manufacturer then adds no manufacturer filter.
    ''' </summary>
    Public Function GetModelsLinkedByPartNumber(ByVal ComponentTypeId As Integer, ByVal manufacturer As String, ByVal PartNumber As String, ByVal SearchCriteria As String(), ByVal ApplicationID As Integer, ByVal UnitType As EnumUnitType, ByVal SearchCondition As String()) As DataTable
        Dim strmanfactures() As String = {manufacturer}
        Return GetModelsLinkedByPartNumber(ComponentTypeId, strmanfactures, PartNumber, SearchCriteria, ApplicationID, UnitType, SearchCondition)
    End Function

    ''' <summary>
    ''' Finds models linked to a part number. It joins Components to manufacturer, then narrows by
    ''' the model codes linked to the part number, by manufacturer and by component type. Search
    ''' properties are added to the result when criteria are given. The manufacturer filter goes
    ''' straight into strSQL, while the part-number and type filters build up in sqlCondtion, which
    ''' is appended after them. Both are ANDed to the same WHERE clause.
    ''' </summary>
    Public Function GetModelsLinkedByPartNumber(ByVal ComponentTypeId As Integer, ByVal manufacturers As String(), ByVal PartNumber As String, ByVal SearchCriteria As String(), ByVal ApplicationID As Integer, ByVal UnitType As EnumUnitType, ByVal SearchCondition As String()) As DataTable
        Dim sqlCondtion As String = String.Empty
        Dim strSQL As String

        strSQL = "SELECT ModelCodeID, ModelCode, Manufacturer, Description,ComponentTypeId"
        strSQL = strSQL & " FROM Components, manufacturer"
        strSQL = strSQL & " WHERE Manufacturer.ManufacturerID = Components.ManufacturerID "


        'Start Part number link condition
        sqlCondtion = sqlCondtion & " and ModelCodeID IN ("
        Dim dtModelcodeID As DataTable
        ' Only column 0 of the returned table is read, and each value is used as a model code ID
        ' in the IN list. Example: rows 4 and 9 give " and ModelCodeID IN (4,9)".
        dtModelcodeID = GetLinkedModelCodeIDByPartNumber(PartNumber)
        For i As Integer = 0 To dtModelcodeID.Rows.Count - 1
            If i = 0 Then
                sqlCondtion = sqlCondtion & dtModelcodeID.Rows(i).Item(0)
            Else
                sqlCondtion = sqlCondtion & "," & dtModelcodeID.Rows(i).Item(0)
            End If
        Next
        ' With no linked model codes the list becomes IN (NULL). No value compares equal to NULL,
        ' so the query then returns no rows instead of failing on an empty IN ().
        If dtModelcodeID.Rows.Count = 0 Then sqlCondtion = sqlCondtion & "NULL"
        sqlCondtion = sqlCondtion & ")"
        'End Part number link condition

        'Start Manufacturer identity 
        If manufacturers.Length = 1 Then
            If manufacturers(0).Trim() <> String.Empty Then
                strSQL = strSQL & " and manufacturer.Manufacturer='" & EscapeSqlText(manufacturers(0)) & "'"
            End If
        ElseIf manufacturers.Length > 1 Then
            strSQL = strSQL & " and manufacturer.Manufacturer IN ('" & EscapeSqlText(manufacturers(0)) & "'"
            For i As Integer = 1 To manufacturers.Length - 1
                strSQL = strSQL & ",'" & EscapeSqlText(manufacturers(i)) & "'"
            Next
            strSQL = strSQL & ")"
        End If
        'End Manufacturer identity 

        'Start Component Type  Identity
        If ComponentTypeId <> 0 Then
            sqlCondtion = sqlCondtion & " and ComponentTypeId = " & ComponentTypeId
        Else
            sqlCondtion = sqlCondtion & " and ComponentTypeId IN (" & ComponentTypeId
            Dim dtCompType As DataTable = GetComponentType(ApplicationID, "")
            For i As Integer = 0 To dtCompType.Rows.Count - 1
                If i = 0 Then
                    sqlCondtion = sqlCondtion & dtCompType.Rows(i).Item(0)
                Else
                    sqlCondtion = sqlCondtion & "," & dtCompType.Rows(i).Item(0)
                End If
            Next
            sqlCondtion = sqlCondtion & ")"
        End If
        'End Component TypeIdentity

        If sqlCondtion <> String.Empty Then
            strSQL = strSQL & sqlCondtion
        End If
        Dim dtResults As DataTable

        dtResults = Me.FillUsingAdapterAndReturnDataTable(strSQL, "ComponentData")
        ' If the fill helper returns Nothing, the method returns Nothing before any later step
        ' runs.
        If dtResults Is Nothing Then Return Nothing
        If Not SearchCriteria Is Nothing Then
            'Add Search Properties
            AddSearchProperties(dtResults, SearchCriteria, UnitType, SearchCondition, True, PartNumber)
        End If
        ' ModelCodeID is removed only after AddSearchProperties has had the table with that column
        ' still in place. The caller receives ModelCode, Manufacturer, Description,
        ' ComponentTypeId and any added search columns.
        dtResults.Columns.RemoveAt(0) 'Remove modelcodeid from the column
        Return dtResults

    End Function

    ''' <summary>
    ''' Runs the part-number link search for one manufacturer, then narrows the rows with
    ''' FilterSearchResults. compTypeId comes in as a String and is converted implicitly to the
    ''' Integer parameter of GetLinkedCompDataByPartNumber, so non-numeric text fails at that call.
    ''' </summary>
    Public Function GetLinkedCompDataForApplicatoionByPartNumber(ByVal compTypeId As String, ByVal manufacturer As String, ByVal PartNumber As String, ByVal symbolName As String, ByVal libraryID As Integer, ByVal SearchCriteria As String(), ByVal SearchCondtion As String(), ByVal UnitType As EnumUnitType) As DataTable
        Dim dt As DataTable

        dt = GetLinkedCompDataByPartNumber(compTypeId, manufacturer, PartNumber, symbolName, libraryID, UnitType)

        'Filtering the search result
        If dt.Rows.Count > 0 Then
            FilterSearchResults(dt, SearchCriteria, SearchCondtion, PartNumber)
        End If

        Return dt
    End Function
    ''' <summary>
    ''' Does the same as the overload above, but passes several manufacturers on to the array
    ''' overload.
    ''' </summary>
    Public Function GetLinkedCompDataForApplicatoionByPartNumber(ByVal compTypeId As String, ByVal manufacturers As String(), ByVal PartNumber As String, ByVal symbolName As String, ByVal libraryID As Integer, ByVal SearchCriteria As String(), ByVal SearchCondtion As String(), ByVal UnitType As EnumUnitType) As DataTable
        Dim dt As DataTable

        dt = GetLinkedCompDataByPartNumber(compTypeId, manufacturers, PartNumber, symbolName, libraryID, UnitType)

        'Filtering the search result
        If dt.Rows.Count > 0 Then
            FilterSearchResults(dt, SearchCriteria, SearchCondtion, PartNumber)
        End If

        Return dt
    End Function
    ''' <summary>
    ''' Puts the single manufacturer into a one-element array for the array overload.
    ''' </summary>
    Public Function GetLinkedCompDataByPartNumber(ByVal compTypeId As Integer, ByVal manufacturer As String, ByVal PartNumber As String, ByVal symbolName As String, ByVal libraryID As Integer, ByVal UnitType As EnumUnitType) As DataTable
        Dim strmanfacture() As String = {manufacturer}
        Return Me.GetLinkedCompDataByPartNumber(compTypeId, strmanfacture, PartNumber, symbolName, libraryID, UnitType)
    End Function

    ''' <summary>
    ''' Finds models of one component type through ComponentPartNumber, optionally filtered by
    ''' part-number prefix, manufacturer and linked symbol, then fills in optional properties and
    ''' data sheet details. The three-table join has no DISTINCT, so a model with several matching
    ''' part numbers can appear once for each matching part-number row.
    ''' </summary>
    Public Function GetLinkedCompDataByPartNumber(ByVal compTypeId As Integer, ByVal manufacturers As String(), ByVal PartNumber As String, ByVal symbolName As String, ByVal libraryID As Integer, ByVal UnitType As EnumUnitType) As DataTable
        Dim strCommand As String
        'Start:Check for Component Type with Manufacturer and Part Number
        'Change Compared selected part number with existing part number.
        'If selected part number is contained in existing part numbers,
        'then link is valid. For example, c9 and c94 where c9 is 
        'selected part number and c94 is in the part number list, then the 
        'link is valid.

        strCommand = "Select Components.ModelCodeID, ModelCode , Description, Manufacturer, BaseModel " _
                      & "FROM Components,Manufacturer,ComponentPartNumber " _
                      & "WHERE ComponentTypeID= " & compTypeId

        strCommand = strCommand & " and Components.ManufacturerID=Manufacturer.ManufacturerID and Components.ModelCodeID=ComponentPartNumber.ModelCodeID"
        ' A blank part number adds no filter, so every part-number row of the type is joined in. A
        ' non-blank one is trimmed, escaped and used as a prefix before the % wildcard.
        If PartNumber.Trim() <> String.Empty Then
            ' When UseSQLLibrary is set, the N prefix marks the literal as Unicode text for SQL
            ' Server. Otherwise a plain literal is used.
            If UseSQLLibrary Then
                strCommand = strCommand & " and ComponentPartNumber.PartNumber LIKE N'" & EscapeSqlText(PartNumber.Trim()) & "%'"
            Else
                strCommand = strCommand & " and ComponentPartNumber.PartNumber LIKE'" & EscapeSqlText(PartNumber.Trim()) & "%'"
            End If

        End If
        ' Uses the same manufacturer rules as GetModelsLinkedByPartNumber: one non-blank name
        ' gives an equality test, several give an IN list, and one blank name or none adds no
        ' filter. Each literal gets the N prefix under UseSQLLibrary.
        If manufacturers.Length = 1 Then
            If manufacturers(0).Trim() <> String.Empty Then
                If UseSQLLibrary Then
                    strCommand = strCommand & " and manufacturer.Manufacturer=N'" & EscapeSqlText(manufacturers(0)) & "'"
                Else
                    strCommand = strCommand & " and manufacturer.Manufacturer='" & EscapeSqlText(manufacturers(0)) & "'"
                End If

            End If
        ElseIf manufacturers.Length > 1 Then
            If UseSQLLibrary Then
                strCommand = strCommand & " and manufacturer.Manufacturer IN (N'" & EscapeSqlText(manufacturers(0)) & "'"
            Else
                strCommand = strCommand & " and manufacturer.Manufacturer IN ('" & EscapeSqlText(manufacturers(0)) & "'"
            End If

            For i As Integer = 1 To manufacturers.Length - 1
                If UseSQLLibrary Then
                    strCommand = strCommand & ",N'" & EscapeSqlText(manufacturers(i)) & "'"
                Else
                    strCommand = strCommand & ",'" & EscapeSqlText(manufacturers(i)) & "'"
                End If
            Next
            strCommand = strCommand & ")"
        End If

        'Start :2,3,4 Search for models with a symbol filter link
        If symbolName.Trim() <> String.Empty Then
            Dim colModelCodes As Collection
            ' The Collection is 1-based, so the loop runs from 1 to Count and writes a comma
            ' before every item after the first. Example: items 7 and 12 give "IN (7,12)".
            colModelCodes = GetLinkedModelCodeID(symbolName)
            strCommand = strCommand & " and Components.ModelCodeID IN ("
            If Not colModelCodes Is Nothing Then
                If colModelCodes.Count <> 0 Then
                    For i As Integer = 1 To colModelCodes.Count
                        If i <> 1 Then
                            strCommand = strCommand & ","
                        End If
                        strCommand = strCommand & colModelCodes.Item(i)
                    Next
                End If
            End If

            ' If there are no linked model codes, or the collection is Nothing, the list becomes
            ' IN (NULL), which matches nothing. A symbol that links to nothing therefore gives an
            ' empty result instead of ignoring the symbol.
            If colModelCodes Is Nothing OrElse colModelCodes.Count = 0 Then strCommand = strCommand & "NULL"
            strCommand = strCommand & ")"
        End If

        Dim dtLinks As DataTable
        dtLinks = Me.FillUsingAdapterAndReturnDataTable(strCommand, "ComponentData")
        ' Both population steps run only when there are rows, and they change dtLinks in place
        ' before it is returned. False is passed to PopulateOptionalProperties here.
        If dtLinks.Rows.Count > 0 Then
            Me.PopulateOptionalProperties(dtLinks, compTypeId, False)
            Me.PopulateDataSheet(dtLinks)
        End If

        Return dtLinks
    End Function
    ''' <summary>
    ''' Lists candidate models for use as accessories, filtered by one manufacturer, component type
    ''' and ModelCode prefix, and sorted by Manufacturer. Unlike GetModelsLinkedByPartNumber it
    ''' keeps the ModelCodeID column and has no part-number condition.
    ''' </summary>
    Public Function GetComponentListAsAccessory(ByVal ComponentTypeId As Integer, ByVal manufacturers As String, ByVal modelCode As String, ByVal SearchCriteria As String(), ByVal ApplicationID As Integer, ByVal UnitType As EnumUnitType, ByVal SearchCondition As String()) As DataTable
        Dim sqlCondtion As String = String.Empty
        Dim strSQL As String
        strSQL = "SELECT ModelCodeID, ModelCode,BaseModel, Manufacturer, Description,ComponentTypeId"
        strSQL = strSQL & " FROM Components, manufacturer"
        strSQL = strSQL & " WHERE Manufacturer.ManufacturerID = Components.ManufacturerID "

        'Start Manufacturer identity 
        If manufacturers.Trim() <> String.Empty Then
            If UseSQLLibrary Then
                strSQL = strSQL & " and manufacturer.Manufacturer=N'" & EscapeSqlText(manufacturers) & "'"
            Else
                strSQL = strSQL & " and manufacturer.Manufacturer='" & EscapeSqlText(manufacturers) & "'"
            End If

        End If
        'End Manufacturer identity 

        'Start Component Type  Identity
        If ComponentTypeId <> 0 Then
            sqlCondtion = sqlCondtion & " and ComponentTypeId = " & ComponentTypeId
        Else
            ' When the type is 0, the IN list is built from the first column of
            ' GetComponentTypesWithSymbol(ApplicationID, False).
            sqlCondtion = sqlCondtion & " and ComponentTypeId IN (" & ComponentTypeId
            Dim dtCompType As DataTable = GetComponentTypesWithSymbol(ApplicationID, False)
            For i As Integer = 0 To dtCompType.Rows.Count - 1
                If i = 0 Then
                    sqlCondtion = sqlCondtion & dtCompType.Rows(i).Item(0)
                Else
                    sqlCondtion = sqlCondtion & "," & dtCompType.Rows(i).Item(0)
                End If
            Next
            sqlCondtion = sqlCondtion & ")"
        End If
        'End Component TypeIdentity

        'Start: 5 Search for model code
        If modelCode <> String.Empty Then
            If UseSQLLibrary Then
                sqlCondtion = sqlCondtion & " and ModelCode Like N'" & EscapeSqlText(modelCode) & "%'"
            Else
                sqlCondtion = sqlCondtion & " and ModelCode Like '" & EscapeSqlText(modelCode) & "%'"
            End If

        End If
        ' sqlCondtion always holds the component-type clause by this point, so this test always
        ' passes.
        If sqlCondtion <> String.Empty Then
            strSQL = strSQL & sqlCondtion
        End If

        strSQL = strSQL & " order by Manufacturer"
        Dim dtResults As DataTable

        dtResults = Me.FillUsingAdapterAndReturnDataTable(strSQL, "ComponentData")

        If dtResults Is Nothing Then Return Nothing

        ' Search properties are added only for a specific component type. With ComponentTypeId 0
        ' the results mix types, and SearchCriteria is ignored.
        If ComponentTypeId <> 0 Then
            If Not SearchCriteria Is Nothing Then
                AddSearchProperties(dtResults, SearchCriteria, UnitType, SearchCondition, False, "")
            End If
        End If

        Return dtResults
    End Function

#End Region

#Region "Links as Accessory Methods"
    ''' <summary>
    ''' Returns the accessories linked to a model whose component type occurs more than once among
    ''' that model's accessories, with their ModelCode, type and Qty. Example: model 10 has
    ''' accessories A and B of type 3 and C of type 5. The subquery keeps only type 3, so A and B
    ''' are returned and C is not.
    ''' </summary>
    Public Function GetLinkedAccessoryofSameComponentType(ByVal ModelCodeID As Integer) As DataTable
        'Purpose: Retrieve linked accessories of same component type

        Dim strCommand As String

        strCommand = "Select ModelCode, ComponentTypeID , ComponentAccessories.Qty " _
                     & "From Components, ComponentAccessories " _
                     & "Where Components.ModelCodeID = ComponentAccessories.AccessoryModelCodeID " _
                     & "And  ComponentAccessories.ModelCodeID =" & ModelCodeID & " "

        ' The subquery groups the model's accessories by component type and keeps the types with a
        ' count above one. The outer query then keeps only accessory rows of those types.
        strCommand = strCommand & "And ComponentTypeID In (Select  Components.ComponentTypeID " _
                     & "from Components, ComponentAccessories " _
                     & "Where   Components.ModelCodeID = ComponentAccessories.AccessoryModelCodeID " _
                     & "And  ComponentAccessories.ModelCodeID = " & ModelCodeID & " "

        strCommand = strCommand & "GROUP BY Components.ComponentTypeID Having Count(Components.ComponentTypeID) >1)"

        Return Me.FillUsingAdapterAndReturnDataTable(strCommand, "LinkedAccessory")


    End Function
    ''' <summary>
    ''' Works out the properties (PropertyID, DisplayName, InternalName) that every component type
    ''' in CompIDTable has in ComponentProperties, by intersecting their property lists one type at
    ''' a time. Example: types with properties {1,2,3} and {2,3,4} give {2,3}. An empty CompIDTable
    ''' returns the new, column-less table, and with a single row that type's full list is returned.
    ''' </summary>
    Public Function GetAccesCommonProperties(ByVal CompIDTable As DataTable) As DataTable
        Dim SqlCommand As String
        Dim dt As DataTable
        Dim dtTemp As DataTable = New DataTable
        Dim i As Integer
        For i = 0 To CompIDTable.Rows.Count - 1
            ' Each row's ComponentTypeID runs a separate query, so the number of queries grows
            ' with the number of rows in CompIDTable.
            SqlCommand = "Select Properties.PropertyID , Properties.DisplayName ,Properties.InternalName From Properties INNER JOIN ComponentProperties ON Properties.PropertyID=ComponentProperties.PropertyID where ComponentProperties.ComponentTypeID = " & CompIDTable.Rows(i).Item("ComponentTypeID") & ""
            dt = Me.FillUsingAdapterAndReturnDataTable(SqlCommand, "ModelProperties")

            ' The first table seeds the result. Each later type's properties are intersected with
            ' the running result.
            If i = 0 Then
                dtTemp = dt
            Else
                'delete the row which is not common
                Try
                    Dim j As Integer
                    ' The loop runs backwards, so removing row j does not shift the rows not yet
                    ' checked, which all have lower indexes.
                    For j = dtTemp.Rows.Count - 1 To 0 Step -1
                        Dim selectRow As String = "PropertyID =" & dtTemp.Rows(j).Item(0)
                        ' The match uses DataTable.Select on PropertyID against the current type's
                        ' rows. A row with no match is missing for this type and leaves the
                        ' running result.
                        Dim drow() As DataRow = dt.Select(selectRow)
                        If drow.Length = 0 Then
                            dtTemp.Rows.RemoveAt(j)
                        End If
                    Next

                Catch ex As Exception
                End Try
            End If
        Next

        Return dtTemp
    End Function


#End Region

#Region "Access Hydraulic"
    ''' <summary>
    ''' Lists the component types of one application whose HasSymbol matches the argument, sorted by
    ''' name. This overload leaves out the HasSymbol column that the parameterless overload returns.
    ''' </summary>
    Public Function GetAllComponentType(ByVal ApplicationId As Integer, ByVal HasSymbol As Boolean) As DataTable
        Dim strSQL As String
        strSQL = "Select ComponentTypeID,ComponentType From ComponentTypes Where ApplicationID = " & ApplicationId & " And HasSymbol = " & MComponent.GetBooleanValue(HasSymbol) & ""
        strSQL = strSQL & " order by ComponentType"
        Return Me.FillUsingAdapterAndReturnDataTable(strSQL, "ComponentType")
    End Function

    ''' <summary>
    ''' The model codes of an application's models (column ModelCode): Import from Excel tells new
    ''' models from existing ones by them.
    ''' </summary>
    Public Function GetAllModelCodes(ByVal ApplicationId As Integer) As DataTable
        ' OleDb binds parameters by position to each ?, so the parameter name does not matter. Any
        ' other placeholders added later must be added in the same order.
        Dim oCommand As New OleDbCommand("Select ModelCode From Components Where ApplicationID = ?", oConn)
        oCommand.Parameters.AddWithValue("ApplicationID", ApplicationId)
        Dim oTable As New DataTable("ModelCode")
        ' The adapter opens oConn for the fill if it is closed and closes it afterwards. A
        ' connection that is already open is left open.
        Using oAdapter As New OleDbDataAdapter(oCommand)
            oAdapter.Fill(oTable)
        End Using
        Return oTable
    End Function

    ''' <summary>
    ''' The names of an application's component types (column ComponentType): Import from Excel
    ''' checks each row's type against them.
    ''' </summary>
    Public Function GetAllComponentTypes(ByVal ApplicationId As String) As DataTable
        Dim oCommand As New OleDbCommand("Select ComponentType From ComponentTypes Where ApplicationID = ?", oConn)
        ' CInt turns the string ID into an Integer before binding. Text that is not a number
        ' raises an exception here, before the query runs.
        oCommand.Parameters.AddWithValue("ApplicationID", CInt(ApplicationId))
        Dim oTable As New DataTable("ComponentType")
        Using oAdapter As New OleDbDataAdapter(oCommand)
            oAdapter.Fill(oTable)
        End Using
        Return oTable
    End Function

    ''' <summary>
    ''' Lists type groups for the given accessory and subsystem flags, sorted by display name.
    ''' ApplicationId 1 filters on IsHydraulic, 2 on IsPneumatic, and any other value, including 0,
    ''' on IsElectrical.
    ''' </summary>
    Public Function GetComponentTypeGroup(ByVal ApplicationId As Integer, ByVal IsAccessory As Boolean, ByVal IsSubSystem As Boolean) As DataTable
        Dim strSQL As String
        If ApplicationId = 1 Then
            strSQL = "Select ID,GroupDisplayName From ComponentTypeGroup Where IsHydraulic =" & MComponent.GetBooleanValue(True) & " AND IsAccessory = " & MComponent.GetBooleanValue(IsAccessory) & " AND IsSubSystems=" & MComponent.GetBooleanValue(IsSubSystem)
            strSQL = strSQL & " order by GroupDisplayName"
        ElseIf ApplicationId = 2 Then
            strSQL = "Select ID,GroupDisplayName From ComponentTypeGroup Where IsPneumatic =" & MComponent.GetBooleanValue(True) & " AND IsAccessory = " & MComponent.GetBooleanValue(IsAccessory) & " AND IsSubSystems=" & MComponent.GetBooleanValue(IsSubSystem)
            strSQL = strSQL & " order by GroupDisplayName"
        Else
            strSQL = "Select ID,GroupDisplayName From ComponentTypeGroup Where IsElectrical =" & MComponent.GetBooleanValue(True) & " AND IsAccessory = " & MComponent.GetBooleanValue(IsAccessory) & " AND IsSubSystems=" & MComponent.GetBooleanValue(IsSubSystem)
            strSQL = strSQL & " order by GroupDisplayName"
        End If
        Return Me.FillUsingAdapterAndReturnDataTable(strSQL, "GroupDisplayName")
    End Function

    ''' <summary>
    ''' Reads the group list from Migration\ComponentTypeGroup.xml under the global settings path
    ''' rather than from the database. It takes the second table of the loaded DataSet, so the file
    ''' must produce at least two tables. The rows are sorted by GroupDisplayName and only five
    ''' columns are kept. With ToTable(False, ...), duplicate rows are kept.
    ''' </summary>
    Public Function GetComponentTypeGroup() As DataTable
        Dim dsTypeGroup As New DataSet
        Dim utility As New HyDrawLibraryManager_Utility.CUtility
        dsTypeGroup.ReadXml(utility.GlobalSettingsPath & "\Migration\ComponentTypeGroup.xml")
        utility = Nothing
        Dim dv As New DataView(dsTypeGroup.Tables(1))
        dv.Sort = "GroupDisplayName ASC"
        Dim dt As DataTable = dv.ToTable(False, "GroupDisplayName", "IsAccessory", "IsHydraulic", "IsPneumatic", "IsElectrical")
        Return dt
    End Function

    ''' <summary>
    ''' Returns the GroupDisplayName of the group joined to the named component type. If several
    ''' types share that name across applications, the scalar helper gets more than one row. The
    ''' overload below narrows this by application and HasSymbol.
    ''' </summary>
    Public Function GetComponentTypeGroupName(ByVal ComponentType As String) As String
        Dim strCommand As String
        strCommand = "SELECT GroupDisplayName from " _
                  & "ComponentTypeGroup  INNER JOIN ComponentTypes ON " _
                  & "ComponentTypeGroup.ID=ComponentTypes.ComponentTypeGroupID where " _
                  & "ComponentTypes.ComponentType ='" & EscapeSqlText(ComponentType) & "'"
        Return Me.GetStringValueUsingCommandExecuteScalar(strCommand)
    End Function

    ''' <summary>
    ''' Requires ComponentTypes.HasSymbol to equal the IsAccessory argument, along with the type
    ''' name and application.
    ''' </summary>
    Public Function GetComponentTypeGroupName(ByVal ComponentType As String, ByVal ApplicationID As Integer, ByVal IsAccessory As Boolean) As String
        Dim strCommand As String
        strCommand = "SELECT GroupDisplayName from " _
                  & "ComponentTypeGroup  INNER JOIN ComponentTypes ON " _
                  & "ComponentTypeGroup.ID=ComponentTypes.ComponentTypeGroupID where " _
                  & "ComponentTypes.ComponentType ='" & EscapeSqlText(ComponentType) & "' And ComponentTypes.HasSymbol = " & MComponent.GetBooleanValue(IsAccessory) & " And ComponentTypes.ApplicationID = " & ApplicationID & ""
        Return Me.GetStringValueUsingCommandExecuteScalar(strCommand)
    End Function

    ''' <summary>
    ''' Gives the same join as GetComponentTypeGroupName, but returns the group's GroupInternalName.
    ''' </summary>
    Public Function GetComponentTypeGroupInternalName(ByVal ComponentType As String) As String
        Dim strCommand As String
        strCommand = "SELECT GroupInternalName from " _
                   & "ComponentTypeGroup  INNER JOIN ComponentTypes ON " _
                   & "ComponentTypeGroup.ID=ComponentTypes.ComponentTypeGroupID where " _
                   & "ComponentTypes.ComponentType ='" & EscapeSqlText(ComponentType) & "'"
        Return Me.GetStringValueUsingCommandExecuteScalar(strCommand)
    End Function

    ''' <summary>
    ''' Looks up a group by its GroupDisplayName and returns that group's GroupInternalName.
    ''' </summary>
    Public Function GetComponentTypeGroupFromCompGroupInternalName(ByVal ComponentGroup As String) As String
        Dim strCommand As String
        strCommand = "SELECT GroupInternalName from " _
                  & "ComponentTypeGroup  " _
                  & "Where GroupDisplayName ='" & EscapeSqlText(ComponentGroup) & "'"

        Return Me.GetStringValueUsingCommandExecuteScalar(strCommand)
    End Function

    ''' <summary>
    ''' Returns the GroupInternalName of the group with this ID.
    ''' </summary>
    Public Function GetCompTypeGroupNameByID(ByVal ID As Integer) As String
        Dim strCommand As String
        strCommand = "SELECT GroupInternalName from " _
                   & "ComponentTypeGroup  " _
                   & "Where ID =" & ID & ""
        Return Me.GetStringValueUsingCommandExecuteScalar(strCommand)
    End Function

#End Region

    'Doubles single quotes so that a text value stays inside its SQL string literal
    Private Shared Function EscapeSqlText(ByVal value As String) As String
        ' Nothing is returned unchanged. When it is joined with &, it adds empty text, so the
        ' literal becomes ''.
        If value Is Nothing Then Return Nothing
        ' Doubling each quote keeps the value inside its literal. For example, O'Ring becomes
        ' O''Ring.
        Return value.Replace("'", "''")
    End Function

End Class
End Namespace

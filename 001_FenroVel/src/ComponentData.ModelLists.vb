' Builds SQL text over the component catalogue tables (Components, Manufacturer, ComponentTypes,
' the property and design-property tables and ComponentPartNumber) and passes each statement to
' FillUsingAdapterAndReturnDataTable, whose DataTable is what callers get back. The Get...Data
' wrappers call GetModelList or GetModelListWithPartNumber first; when a table comes back, they
' run PopulateOptionalProperties and then ChangeTableValuesToCurntUnit on it, in that order. A
' filter is added only for a non-empty argument, and text values are quoted after each ' is
' doubled. A component type ID of 0 widens a search to every type that matches the symbol and
' subsystem flags. In some queries UseSQLLibrary chooses between N'...' literals and plain
' literals, and GetBooleanValue supplies the form of true or false written into the SQL.
Imports System.Data.SqlClient
Imports System.Data.OleDb


Namespace FenroVel
    Partial Class ComponentData
        Implements IDisposable

#Region "Methods"


        ''' <summary>
        ''' Retruns all the informaion related to a model
        ''' </summary>
        Public Function GetComponentData(ByVal ApplicationID As Integer, ByVal compTypeId As Integer, _
        ByVal manufacturer As String, ByVal modelCode As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType, _
         ByVal ModelsWithSymbols As Boolean) As DataTable
            ' Passes IsSubSystem False with an empty family and part number. With compTypeId 0 the
            ' search covers only non-subsystem types whose HasSymbol equals ModelsWithSymbols;
            ' with a nonzero compTypeId the two flags play no part.
            Dim data As DataTable = GetModelList(ApplicationID, compTypeId, manufacturer, modelCode, ModelsWithSymbols, False, "", "")
            ' Both later steps work on the returned table, so they run only when a table came
            ' back; a Nothing result goes straight to the caller.
            If data IsNot Nothing Then
                PopulateOptionalProperties(data, compTypeId, False)
                ChangeTableValuesToCurntUnit(data, UnitType)
            End If
            Return data
        End Function

        Public Function GetSubSystemData(ByVal ApplicationID As Integer, ByVal compTypeId As Integer, _
       ByVal manufacturer As String, ByVal modelCode As String, ByVal ModelFamily As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType, _
        ByVal IsSubSystem As Boolean, ByVal PartNumber As String) As DataTable
            ' Always asks for types with symbols. ModelFamily and PartNumber become prefix
            ' filters, and a non-empty PartNumber also brings in ComponentPartNumber, so each
            ' matching part number gives its own row.
            Dim data As DataTable = GetModelList(ApplicationID, compTypeId, manufacturer, modelCode, True, IsSubSystem, ModelFamily, PartNumber)
            If data IsNot Nothing Then
                PopulateOptionalProperties(data, compTypeId, False)
                ChangeTableValuesToCurntUnit(data, UnitType)
            End If
            Return data
        End Function

        Public Function GetSubSystemDataForHLM(ByVal ApplicationID As Integer, ByVal compTypeId As Integer, _
       ByVal manufacturer As String, ByVal modelCode As String, ByVal ModelFamily As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType, _
        ByVal IsSubSystem As Boolean, ByVal PartNumber As String) As DataTable
            ' Follows the same steps as GetSubSystemData but through the LEFT JOIN query, so the
            ' result always has a PartNumber column, which is DBNull for models that have no part
            ' number when no PartNumber filter is given.
            Dim data As DataTable = GetModelListWithPartNumber(ApplicationID, compTypeId, manufacturer, modelCode, True, IsSubSystem, ModelFamily, PartNumber)
            If data IsNot Nothing Then
                PopulateOptionalProperties(data, compTypeId, False)
                ChangeTableValuesToCurntUnit(data, UnitType)
            End If
            Return data
        End Function


        ''' <summary>
        ''' Retruns infomarion related to a sub system
        ''' </summary>
        Public Function GetSubSystemData(ByVal ApplicationID As Integer, ByVal compTypeId As Integer, _
         ByVal manufacturer As String, ByVal modelCode As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType, _
         ByVal IsSubSystem As Boolean) As DataTable
            ' Family and part number stay empty, so neither the ComponentPartNumber table nor its
            ' column enters the query.
            Dim data As DataTable = GetModelList(ApplicationID, compTypeId, manufacturer, modelCode, True, IsSubSystem, "", "")
            If data IsNot Nothing Then
                PopulateOptionalProperties(data, compTypeId, False)
                ChangeTableValuesToCurntUnit(data, UnitType)
            End If
            Return data
        End Function

        Public Function GetModelList(ByVal ApplicationID As Integer, ByVal compTypeId As Integer, _
        ByVal manufacturer As String, ByVal modelCode As String, ByVal ModelsWithSymbols As Boolean, _
         ByVal IsSubSystem As Boolean, Optional ByVal ModelFamily As String = "", Optional ByVal PartNumber As String = "") As DataTable
            ' The statement is built by concatenation: select list, FROM list, WHERE clause, then
            ' the optional filters, each appended only when its argument is non-empty.
            Dim sSQL As String
            sSQL = "Select Components.ModelCodeID,ModelCode,BaseModel, Description, Manufacturer"

            ' The PartNumber column, the ComponentPartNumber table, its join condition and the
            ' PartNumber filter are each added under the same PartNumber test. They must change
            ' together, or the statement names a column from a table it never lists, or joins a
            ' table it never links.
            If PartNumber <> String.Empty Then
                sSQL = sSQL & " ,ComponentPartNumber.PartNumber"
            End If
            sSQL = sSQL & " FROM Components,Manufacturer "

            If PartNumber <> String.Empty Then
                sSQL = sSQL & " ,ComponentPartNumber "
            End If

            sSQL = sSQL & "   WHERE  Components.ApplicationID= " & ApplicationID
            ' A nonzero compTypeId selects one type and ignores ModelsWithSymbols and IsSubSystem.
            ' A value of 0 means any type, and a subquery keeps the types whose HasSymbol and
            ' IsSubSystems flags match the two Booleans.
            If compTypeId <> 0 Then
                sSQL = sSQL & " And ComponentTypeID = " & compTypeId
            Else
                sSQL = sSQL & " And ComponentTypeID In" & _
                "(Select ComponentTypeID From ComponentTypes where HasSymbol =" & GetBooleanValue(ModelsWithSymbols) & " And IsSubSystems =" & GetBooleanValue(IsSubSystem) & ")"
            End If
            ' This is the join condition between the comma-listed Components and Manufacturer
            ' tables; without it every component would pair with every manufacturer.
            sSQL = sSQL & " And Components.ManufacturerID=Manufacturer.ManufacturerID"

            If PartNumber <> String.Empty Then
                sSQL = sSQL & " And Components.ModelCodeID=ComponentPartNumber.ModelCodeID"
            End If

            If manufacturer <> String.Empty Then
                'Doubles each ' so the manufacturer stays inside the SQL quotes
                manufacturer = manufacturer.Replace("'", "''")
                ' The manufacturer must match exactly, unlike the Like filters below.
                sSQL = sSQL & " And manufacturer.Manufacturer='" & manufacturer & "'"

            End If
            If modelCode <> String.Empty Then
                ' This is a prefix search: the value is escaped and followed by %, so modelCode
                ' "AB'1" becomes ModelCode Like 'AB''1%' and matches AB'1, AB'10, AB'1X and so on.
                sSQL = sSQL & " and ModelCode Like '" & Replace(modelCode, "'", "''") & "%'"

            End If


            ' BaseModel is narrowed by prefix in the same way. ModelFamily and PartNumber default
            ' to empty, which leaves their filters out.
            If ModelFamily <> String.Empty Then
                sSQL = sSQL & " and BaseModel Like '" & Replace(ModelFamily, "'", "''") & "%'"

            End If

            If PartNumber <> String.Empty Then
                sSQL = sSQL & " and PartNumber Like '" & Replace(PartNumber, "'", "''") & "%'"

            End If


            ' The result table is named ComponentData, as in GetModelListWithPartNumber,
            ' GetAcessoryList and the GetModelData methods.
            Return FillUsingAdapterAndReturnDataTable(sSQL, "ComponentData")
        End Function

        Public Function GetModelListWithPartNumber(ByVal ApplicationID As Integer, ByVal compTypeId As Integer, _
      ByVal manufacturer As String, ByVal modelCode As String, ByVal ModelsWithSymbols As Boolean, _
       ByVal IsSubSystem As Boolean, Optional ByVal ModelFamily As String = "", Optional ByVal PartNumber As String = "") As DataTable
            ' sSQL is declared Object but holds a string throughout; & produces strings, and CStr
            ' turns the value back into String wherever a String parameter is needed.
            Dim sSQL As Object
            ' PartNumber is always selected here, whereas GetModelList selects it only when a part
            ' number is given.
            sSQL = "Select Components.ModelCodeID,ModelCode,BaseModel, Description, Manufacturer,ComponentPartNumber.PartNumber"
            'From Components Left Join ComponentPartNumber
            sSQL = sSQL & " from ((Components INNER JOIN Manufacturer ON Components.ManufacturerID=Manufacturer.ManufacturerID )"
            ' The LEFT JOIN keeps models that have no ComponentPartNumber row, with PartNumber
            ' DBNull, and a model with several part numbers gives one row per part number. The
            ' joins are nested in parentheses, the form Access (Jet) SQL needs for more than one
            ' join.
            sSQL = sSQL & " LEFT JOIN ComponentPartNumber ON Components.ModelCodeID= ComponentPartNumber.ModelCodeID )"


            sSQL = sSQL & "   WHERE  Components.ApplicationID= " & ApplicationID
            ' The type is chosen the same way as in GetModelList: one type when the ID is nonzero,
            ' otherwise every type that matches the HasSymbol and IsSubSystems flags.
            If compTypeId <> 0 Then
                sSQL = sSQL & " And ComponentTypeID = " & compTypeId
            Else
                sSQL = sSQL & " And ComponentTypeID In" & _
                "(Select ComponentTypeID From ComponentTypes where HasSymbol =" & GetBooleanValue(ModelsWithSymbols) & " And IsSubSystems =" & GetBooleanValue(IsSubSystem) & ")"
            End If
            If manufacturer <> String.Empty Then
                'Doubles each ' so the manufacturer stays inside the SQL quotes
                manufacturer = manufacturer.Replace("'", "''")
                sSQL = sSQL + " And manufacturer.Manufacturer='" & manufacturer & "'"

            End If
            If modelCode <> String.Empty Then
                ' The model code and family filters are built by AddSearchByInQuery, which
                ' receives the value, the column name and the current SQL and returns the new SQL
                ' text. GetModelList uses a fixed Like 'x%' form instead.
                sSQL = AddSearchByInQuery(modelCode, "ModelCode", CStr(sSQL), True, False)
            End If


            If ModelFamily <> String.Empty Then
                sSQL = AddSearchByInQuery(ModelFamily, "BaseModel", CStr(sSQL), True, False)
            End If

            ' When a part number is given, this WHERE filter drops rows whose joined PartNumber is
            ' DBNull, since Like on a null is not true. Only models with a matching part number
            ' then remain despite the left join.
            If PartNumber <> String.Empty Then
                sSQL = sSQL + " and PartNumber Like '" & Replace(PartNumber, "'", "''") & "%'"

            End If


            Return FillUsingAdapterAndReturnDataTable(CStr(sSQL), "ComponentData")
        End Function

        ''' <summary>
        ''' Retruns List of all Accessory model Codes
        ''' </summary>
        Public Function GetAcessoryList(ByVal ApplicationID As Integer, ByVal compTypeId As Integer, _
        ByVal modelCode As String, ByVal manufacturer As String, ByVal SearchCriteria() As String, _
         ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType, ByVal SearchCondition As String()) As DataTable
            ' sCondition collects the type and model-code filters and is appended after the
            ' manufacturer filter. Each piece starts with " and" because the WHERE clause already
            ' holds the join condition.
            Dim sCondition As String = String.Empty
            Dim sSQL As String = "SELECT ModelCodeID, ModelCode,BaseModel, Manufacturer, Description,ComponentTypeId"
            sSQL = sSQL & " FROM Components, manufacturer"
            ' The WHERE clause has no ApplicationID test; ApplicationID enters only through
            ' GetComponentTypeAcce when compTypeId is 0.
            sSQL = sSQL & " WHERE Manufacturer.ManufacturerID = Components.ManufacturerID "
            If manufacturer <> String.Empty Then
                ' When UseSQLLibrary is set, the literal gets the N prefix, which SQL Server reads
                ' as a Unicode (nvarchar) string; otherwise a plain quoted literal is written.
                If UseSQLLibrary = True Then
                    sSQL = sSQL & " and manufacturer.Manufacturer=N'" & Replace(manufacturer, "'", "''") & "'"
                Else
                    sSQL = sSQL & " and manufacturer.Manufacturer='" & Replace(manufacturer, "'", "''") & "'"
                End If

            End If

            Dim data As DataTable
            ' A nonzero compTypeId limits the list to that single type.
            If compTypeId <> 0 Then
                sCondition = sCondition & " and ComponentTypeId = " & compTypeId
            Else
                ' With 0, an IN list is built that starts from compTypeId and then appends the
                ' first column of each row from GetComponentTypeAcce, which returns the
                ' application's types whose HasSymbol is false.
                sCondition = sCondition & " and ComponentTypeId IN (" & compTypeId
                data = GetComponentTypeAcce(ApplicationID)
                For index As Integer = 0 To data.Rows.Count - 1
                    If index = 0 Then
                        sCondition = sCondition & data.Rows(index).Item(0)
                    Else
                        sCondition = sCondition & "," & data.Rows(index).Item(0)
                    End If

                Next
                sCondition = sCondition & ")"
            End If

            ' The model code is a prefix search, quoted in the same two ways as the manufacturer.
            If modelCode <> String.Empty Then
                If UseSQLLibrary = True Then
                    sCondition = sCondition & " and ModelCode Like N'" & Replace(modelCode, "'", "''") & "%'"
                Else
                    sCondition = sCondition & " and ModelCode Like '" & Replace(modelCode, "'", "''") & "%'"
                End If

            End If
            If sCondition <> String.Empty Then
                sSQL = sSQL & sCondition
            End If
            ' Rows come back sorted by manufacturer name.
            sSQL = sSQL & " order by Manufacturer"
            data = FillUsingAdapterAndReturnDataTable(sSQL, "ComponentData")
            ' A Nothing table stops here, so AddSearchProperties never receives it.
            If data Is Nothing Then
                Return Nothing
            End If
            ' Search properties are added only when criteria were passed and at least one row came
            ' back; UnitType and SearchCondition are used only there. With no criteria, the plain
            ' model rows are returned.
            If Not SearchCriteria Is Nothing Then
                If (data.Rows.Count > 0) Then

                    AddSearchProperties(data, SearchCriteria, UnitType, SearchCondition, False, "")
                End If
            End If

            Return data
        End Function



        ''' <summary>
        ''' Returns a list of all the model codes.
        ''' </summary>
        ''' <param name="ModelsWithSymbols">Determines whether to include only Model Codes with
        ''' ComponentTypes with Symbols or ComponentTypes without Symbols</param>
        Public Function GetModelCodes(ByVal ModelsWithSymbols As Boolean) As DataTable
            ' Filters only by the HasSymbol flag of the component type, across every application
            ' and manufacturer, and returns the single ModelCode column in a table named
            ' ModelCodes.
            Dim sSQL As String
            sSQL = "Select  ModelCode  FROM Components "
            sSQL = sSQL & " WHERE ComponentTypeID IN" & _
            "(Select ComponentTypeID From ComponentTypes where HasSymbol =" & GetBooleanValue(ModelsWithSymbols) & ")"
            Return FillUsingAdapterAndReturnDataTable(sSQL, "ModelCodes")
        End Function

        ''' <summary>
        ''' Retruns all the informaion related to a model code
        ''' </summary>
        Public Function GetModelData(ByVal compTypeId As Integer, ByVal modelCode As String _
                , ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As DataTable
            ' A blank or whitespace-only code returns Nothing without running a query. modelCode
            ' itself must not be Nothing, since Trim is called on it.
            If modelCode.Trim = String.Empty Then
                Return Nothing
            End If
            Dim sSQL As String
            ' The lookup is by exact ModelCode alone, with no application or type filter;
            ' compTypeId is used only afterwards, to choose the optional properties.
            sSQL = "Select ModelCodeID, ModelCode ,BaseModel, Description, Manufacturer FROM Components,Manufacturer WHERE "
            sSQL = sSQL & " Components.ManufacturerID=Manufacturer.ManufacturerID"
            If UseSQLLibrary = True Then
                sSQL = sSQL & " and ModelCode = N'" & Replace(modelCode, "'", "''") & "'"
            Else
                sSQL = sSQL & " and ModelCode = '" & Replace(modelCode, "'", "''") & "'"
            End If

            Dim data As DataTable = FillUsingAdapterAndReturnDataTable(sSQL, "ComponentData")
            PopulateOptionalProperties(data, compTypeId, False)
            ' The post-processing order matches GetComponentData: optional properties first, then
            ' conversion of the table to UnitType.
            ChangeTableValuesToCurntUnit(data, UnitType)

            Return data
        End Function

        Public Function GetModelDataForApp(ByVal compTypeId As Integer, ByVal modelCode As String _
         , ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType, Optional ByVal IsAccessory As Boolean = False) As DataTable
            'Doubles each ' in modelcode so it can sit inside the SQL quotes
            modelCode = modelCode.Replace("'", "''")
            ' Quotes are doubled before the blank check, so the value below is already escaped and
            ' is written into the literal as it stands. For example, "A'B" becomes ModelCode =
            ' 'A''B'; calling Replace again would turn each ' into four.
            If modelCode.Trim = String.Empty Then
                Return Nothing
            End If
            Dim sSQL As String
            sSQL = "Select ModelCodeID, ModelCode ,BaseModel, Description, Manufacturer FROM Components,Manufacturer WHERE "
            sSQL = sSQL & " Components.ManufacturerID=Manufacturer.ManufacturerID"
            If UseSQLLibrary = True Then
                sSQL = sSQL & " and ModelCode = N'" & modelCode & "'"
            Else
                sSQL = sSQL & " and ModelCode = '" & modelCode & "'"
            End If

            ' UnitType is accepted but no unit conversion runs here, unlike GetModelData.
            ' IsAccessory is passed on to PopulateOptionalProperties.
            Dim data As DataTable = FillUsingAdapterAndReturnDataTable(sSQL, "ComponentData")
            PopulateOptionalProperties(data, compTypeId, IsAccessory)

            Return data
        End Function

        ''' <summary>
        ''' Returns all the Component Types for a passed in ApplicationID, IsSubSystem, and Name
        ''' </summary>
        Public Overridable Function GetComponentType(ByVal applicationID As Integer, ByVal _
            IsSubsytem As Boolean, Optional ByVal Name As String = "") As DataTable
            Dim sSQL As String
            ' Lists the application's component types with the given subsystem flag, ordered by
            ' name. A non-empty Name narrows the list to an exact, not prefix, name match. Name
            ' must not be Nothing, because Trim is called on it.
            sSQL = "Select ComponentTypeID,ComponentType,HasSymbol From ComponentTypes Where ApplicationID = " & applicationID & " and IsSubSystems=" & GetBooleanValue(IsSubsytem)
            If Name.Trim <> String.Empty Then
                sSQL = sSQL & " and ComponentType = '" & Replace(Name, "'", "''") & "'"
            End If
            sSQL = sSQL & " order by ComponentType"
            Return FillUsingAdapterAndReturnDataTable(sSQL, "ComponentType")
        End Function

        ''' <summary>
        ''' Retruns All the componet types for a passed in ApplicationID and name
        ''' </summary>
        Public Overridable Function GetComponentType(ByVal applicationID As Integer, Optional ByVal Name As String = "") As DataTable
            Dim sSQL As String
            ' Works like the overload above but without the IsSubSystems filter, so subsystem and
            ' non-subsystem types both come back.
            sSQL = "Select ComponentTypeID,ComponentType,HasSymbol From ComponentTypes Where ApplicationID = " & applicationID
            If Name.Trim <> String.Empty Then
                sSQL = sSQL & " and ComponentType = '" & Replace(Name, "'", "''") & "'"
            End If
            sSQL = sSQL & " order by ComponentType"
            Return FillUsingAdapterAndReturnDataTable(sSQL, "ComponentType")
        End Function

        ''' <summary>
        ''' Gets all the component types from a passed in Component group
        ''' </summary>
        ''' <param name="ComponentGroupInternalName">The name of the group to get the Component Types from</param>
        ''' <returns>A Datatable containing the Component Types</returns>
        Public Function GetComponentTypeFromComponentGroup(ByVal ComponentGroupInternalName As String) As DataTable
            Dim sSQL As String
            ' Links each type to its group through ComponentTypeGroupID and selects by the group's
            ' internal name, across all applications.
            sSQL = "Select CT.ComponentType,CT.ComponentTypeID From ComponentTypes CT,ComponentTypeGroup CTG Where CT.ComponentTypeGroupID = CTG.ID "
            sSQL = sSQL & " and CTG.GroupInternalName = '" & Replace(ComponentGroupInternalName, "'", "''") & "'"
            Return FillUsingAdapterAndReturnDataTable(sSQL, "ComponentType")
        End Function

        Public Function GetCompTypeFromCompGroupAndAppID(ByVal ComponentGroupInternalName As String, ByVal ApplicationID As Integer) As DataTable
            Dim sSQL As String
            sSQL = "Select CT.ComponentType,CT.ComponentTypeID From ComponentTypes CT,ComponentTypeGroup CTG Where CT.ComponentTypeGroupID = CTG.ID "
            ' Runs the same group lookup, narrowed to one application.
            sSQL = sSQL & " and CTG.GroupInternalName = '" & Replace(ComponentGroupInternalName, "'", "''") & "'" & " and CT.ApplicationID =  " & ApplicationID & ""
            Return FillUsingAdapterAndReturnDataTable(sSQL, "ComponentType")
        End Function

        Public Function GetComponentTypeNames(ByVal ComponentTypeID As DataTable, ByVal ApplicationID As Integer) As DataTable
            Dim sSql As String
            ' Builds an IN list from the ComponentTypeID column of the passed table: row 0 starts
            ' the list and the loop adds the other rows after commas, so IDs 3, 7 and 9 give IN
            ' (3,7,9). The table needs at least one row, since Rows(0) is always read, and only
            ' names are returned.
            sSql = "Select ComponentType From ComponentTypes Where ApplicationID = " & ApplicationID & " and ComponentTypeID IN " & " (" & ComponentTypeID.Rows(0)("ComponentTypeID")
            If ComponentTypeID.Rows.Count > 1 Then
                For index As Integer = 1 To ComponentTypeID.Rows.Count - 1
                    sSql = sSql & "," & ComponentTypeID.Rows(index)("ComponentTypeID")
                Next
            End If
            sSql = sSql & ")"
            sSql = sSql & " order by ComponentType"
            Return FillUsingAdapterAndReturnDataTable(sSql, "ComponentTypes")
        End Function

        Public Function GetComponentTypeNames(ByVal ComponentTypeID As DataTable) As DataTable
            Dim sSql As String
            ' Builds the list the same way, without the application filter, and returns each ID
            ' beside its name.
            sSql = "Select  ComponentType,ComponentTypeID From ComponentTypes Where  ComponentTypeID IN " & " (" & ComponentTypeID.Rows(0)("ComponentTypeID")
            If ComponentTypeID.Rows.Count > 1 Then
                For index As Integer = 1 To ComponentTypeID.Rows.Count - 1
                    sSql = sSql & "," & ComponentTypeID.Rows(index)("ComponentTypeID")
                Next
            End If
            sSql = sSql & ")"
            sSql = sSql & " order by ComponentType"
            Return FillUsingAdapterAndReturnDataTable(sSql, "ComponentTypes")
        End Function

        Friend Function SearchComponentTypes(ByVal applicationID As Integer, ByVal Name As String, ByVal IsSubSystem As Boolean) As DataTable
            Dim sSQL As String
            ' Works like GetComponentType with the subsystem flag, except that Name is a prefix:
            ' "Val" becomes ComponentType Like 'Val%'.
            sSQL = "Select ComponentTypeID,ComponentType,HasSymbol From ComponentTypes Where ApplicationID = " & applicationID & " and IsSubSystems=" & GetBooleanValue(IsSubSystem)
            If Name.Trim <> String.Empty Then
                sSQL = sSQL & " and ComponentType Like '" & Replace(Name, "'", "''") & "%'"
            End If
            sSQL = sSQL & " order by ComponentType"
            Return FillUsingAdapterAndReturnDataTable(sSQL, "ComponentType")
        End Function


        ''' <summary>
        ''' Get the design properties assigned to a component type.
        ''' </summary>
        Public Function GetDesignProperty(ByVal componentType As String) As DataTable
            ' Joins Properties to component types through ComponentProperties, keeps the rows
            ' flagged DesignProperty and matches the type by name. The name is quoted by AddQuotes
            ' rather than by the Replace pattern used elsewhere.
            Dim sSQL As String = "Select InternalName, Displayname, Sortkey"
            sSQL = sSQL & " From Properties, ComponentProperties, ComponentTypes"
            sSQL = sSQL & " Where Properties.PropertyID =  ComponentProperties.PropertyID and ComponentProperties.ComponentTypeID =ComponentTypes.ComponentTypeID and " & _
                " DesignProperty = " & GetBooleanValue(True) & " and ComponentTypes.ComponentType = " & AddQuotes(componentType)
            Return FillUsingAdapterAndReturnDataTable(sSQL, "DesignProperty")
        End Function

        ''' <summary>
        ''' Retruns the IDs of all the Component Types with given ModelProperty linked to it
        ''' </summary>
        Public Function GetLinkedComponentTypeIDsForModelProperty(ByVal PropertyID As Integer) As DataTable
            Dim sSQL As String
            ' Reads the model-property links in ComponentProperties; the design-property
            ' counterpart below reads ComponentDesignProperties.
            sSQL = "Select ComponentTypeID From ComponentProperties Where PropertyID = " & PropertyID
            Return FillUsingAdapterAndReturnDataTable(sSQL, "ComponentTypeID")
        End Function

        ''' <summary>
        ''' Retruns the IDs of all the Component Types with given DesignProperty linked to it
        ''' </summary>
        Public Function GetLinkedComponentTypeIDsForDesignProperty(ByVal PropertyID As Integer) As DataTable
            Dim sSQL As String
            sSQL = "Select ComponentTypeID From ComponentDesignProperties Where PropertyID = " & PropertyID
            Return FillUsingAdapterAndReturnDataTable(sSQL, "ComponentTypeID")
        End Function

        ''' <summary>
        ''' Returns all ComponentTypes that have symbols
        ''' </summary>
        Public Function GetComponentTypesWithSymbol(ByVal applicationID As Integer, ByVal IsSubSystem As Boolean) As DataTable
            Dim sSQL As String
            ' HasSymbol <> 0 counts any non-zero stored value as true, so it matches whether true
            ' is stored as -1 or 1, unlike the = GetBooleanValue(...) tests elsewhere.
            sSQL = "Select ComponentTypeID,ComponentType,HasSymbol From ComponentTypes Where HasSymbol <> 0 " & _
                " and IsSubsystems = " & GetBooleanValue(IsSubSystem) & " and ApplicationID = " & applicationID & " order by ComponentType"
            Return FillUsingAdapterAndReturnDataTable(sSQL, "ComponentType")
        End Function

        ''' <summary>
        ''' Returns the component types that has the data in component table
        ''' </summary>
        Public Function GetComponentTypesWithComponentData() As DataTable
            Dim sSQL As String
            ' The join to Components together with distinct keeps each symbol type that has at
            ' least one component, listed once, across all applications. The result table is named
            ' Manufacturer.
            sSQL = "Select distinct Components.ComponentTypeID, ComponentTypes.ComponentType from ComponentTypes,Components"
            sSQL = sSQL & " Where ComponentTypes.ComponentTypeID = Components.ComponentTypeID and ComponentTypes.HasSymbol <> 0 order by ComponentType"
            Return FillUsingAdapterAndReturnDataTable(sSQL, "Manufacturer")
        End Function

        Public Function GetComponentTypeAcce(ByVal appID As Integer) As DataTable
            Dim sSQL As String
            ' Returns one application's types without symbols; GetAcessoryList reads only the
            ' first column, ComponentTypeID.
            sSQL = "Select ComponentTypeID,ComponentType,HasSymbol From ComponentTypes Where ApplicationId = " & appID & " and HasSymbol = " & GetBooleanValue(False) & " order by ComponentType"
            Return FillUsingAdapterAndReturnDataTable(sSQL, "ComponentType")

        End Function

        ''' <summary>
        ''' Returns all manufactures
        ''' </summary>
        Public Function GetManufacturers() As DataTable
            Dim sSQL As String
            ' Lists every manufacturer, whether or not it has components.
            sSQL = "Select ManufacturerID,Manufacturer From Manufacturer order by Manufacturer"
            Return FillUsingAdapterAndReturnDataTable(sSQL, "Manufacturer")
        End Function

        Public Function GetManufacturersbyCompType(ByVal componentType As String) As DataTable
            Dim sSQL As String
            ' There is no distinct, so a manufacturer repeats once for each component of the named
            ' type; GetManufacturersWithComponentData below uses distinct to return one row each.
            sSQL = "Select Manufacturer from Manufacturer,ComponentTypes,Components"
            sSQL = sSQL & " Where ComponentTypes.ComponentTypeId = Components.ComponentTypeId and Manufacturer.ManufacturerId = Components.ManufacturerId and ComponentTypes.ComponentType = " &
            AddQuotes(componentType) & "order by Manufacturer"
            Return FillUsingAdapterAndReturnDataTable(sSQL, "Manufacturer")

        End Function

        Public Function GetManufacturersWithComponentData() As DataTable
            Dim sSQL As String
            sSQL = "Select distinct Components.ManufacturerID, Manufacturer.Manufacturer from Manufacturer,Components"
            sSQL = sSQL & " Where Manufacturer.ManufacturerId = Components.ManufacturerId order by Manufacturer"
            Return FillUsingAdapterAndReturnDataTable(sSQL, "Manufacturer")
        End Function

        ''' <summary>
        ''' Retruns the values(from master list or non master list) for models
        ''' </summary>
        Public Function GetModelPropertyValues(ByVal PropInternalName As String, Optional ByVal oProperties As DataTable = Nothing) As DataTable
            Dim sSQL As String
            ' The en-US culture fixes the upper-casing below, so the comparison with
            ' "MANUFACTURER" does not depend on the thread's current culture.
            Dim Culture As New System.Globalization.CultureInfo("en-US")
            Dim TableName As String
            Dim LinkedTableName As String = String.Empty
            Dim FieldName As String = String.Empty

            ' When no attribute table is passed, it is loaded with GetPropertyAttributes. Either
            ' way only row 0 is read, so the table needs at least one row with these columns.
            If oProperties Is Nothing Then
                oProperties = GetPropertyAttributes(PropInternalName)
            End If
            Dim UseMasterList As Boolean = CBool(oProperties.Rows(0)("UseMasterList"))
            Dim DataType As Integer = CInt(oProperties.Rows(0)("PropertyDataType"))
            LinkedTableName = oProperties.Rows(0)("LinkedTableName").ToString
            FieldName = oProperties.Rows(0)("InternalFieldName").ToString
            TableName = oProperties.Rows(0)("TableName").ToString

            Dim AllowUserInput As Boolean = CBool(oProperties.Rows(0)("MandatoryItem"))
            ' Chooses the source table. If MandatoryItem is true, distinct values come straight
            ' from Components, except for the manufacturer property, which lists the whole
            ' TableName column. Otherwise, UseMasterList true reads TableName and false reads
            ' distinct values from LinkedTableName. For example, MandatoryItem false and
            ' UseMasterList true give Select [Field] From TableName order by [Field].
            If AllowUserInput = True Then
                If PropInternalName.ToUpper(Culture) <> "MANUFACTURER" Then
                    ' Field names go in square brackets, so names with spaces or reserved words
                    ' still parse; table names are written unbracketed.
                    sSQL = "Select Distinct [" & FieldName & "] From Components"
                    sSQL = sSQL & " order by [" & FieldName & "]"

                Else

                    ' There is no Distinct here, so every row of the listed table is returned.
                    sSQL = "Select [" & FieldName & "] From " & TableName
                    sSQL = sSQL & " order by [" & FieldName & "]"
                End If
            Else
                If UseMasterList = True Then

                    sSQL = "Select [" & FieldName & "] From " & TableName
                    sSQL = sSQL & " order by [" & FieldName & "]"
                Else
                    sSQL = "Select Distinct [" & FieldName & "] From " & LinkedTableName
                    sSQL = sSQL & " order by [" & FieldName & "]"
                End If
            End If


            ' The result table is named after the field.
            Return FillUsingAdapterAndReturnDataTable(sSQL, FieldName)
        End Function

        ''' <summary>
        ''' Sets the InternalFieldName of the PortSizeLoadSense property to PortSize through
        ''' TransactedCommandExicuteNonQuery. Any exception is caught and ignored, so the caller
        ''' gets no sign of a failure.
        ''' </summary>
        Private Sub changePortSizeLoadSenseInternalFieldName()
            Try
                Dim sSQL As String = "Update Properties Set InternalFieldName = 'PortSize' Where InternalName = 'PortSizeLoadSense'"
                TransactedCommandExicuteNonQuery(sSQL)
            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' Gets property information (name, displayname, property terminals) related to given component type
        ''' </summary>
        ''' <returns>datatable or nothing</returns>
        Public Function GetComponentModelProperties(ByVal comTypeId As Integer) As DataTable
            Try
                ' Returns each property linked to one component type, with its attributes and the
                ' per-type SortKey and IsVisible, ordered by sort key.
                Dim sSQL As String = "Select ComponentProperties.PropertyID, InternalName,DisplayName,DisplayProperty,UseMasterList, PropertyDataType, UnitCategory, ComponentProperties.SortKey,ComponentProperties.IsVisible,MandatoryItem,TableName,LinkedTableName,InternalFieldName FROM Properties, ComponentProperties Where ComponentProperties.ComponentTypeId=" & comTypeId
                sSQL = sSQL & " And ComponentProperties.PropertyId=Properties.PropertyId order by sortkey"
                Dim data As DataTable = FillUsingAdapterAndReturnDataTable(sSQL, "ModelProperties")
                Return data
            Catch ex As Exception

            End Try
            ' This line is reached only when an exception was caught, so callers see Nothing
            ' rather than the error.
            Return Nothing
        End Function

        Public Function GetComponentModelProperties(ByVal comTypeId() As Integer) As DataTable
            Dim data As DataTable
            Try
                'Added distinct in the query to fix the issue of improper combining of condition in 'and' condition 
                Dim sSQL As String = "Select distinct ComponentProperties.PropertyID, InternalName,DisplayName,DisplayProperty,UseMasterList, PropertyDataType, UnitCategory, MandatoryItem,TableName,LinkedTableName,InternalFieldName FROM Properties, ComponentProperties "
                ' The IN list holds every passed type, so a property linked to any one of them is
                ' returned. Distinct lists a shared property once, and the per-type SortKey and
                ' IsVisible columns are left out of the select.
                sSQL = sSQL & " where ComponentProperties.PropertyId=Properties.PropertyId And  ComponentProperties.ComponentTypeId IN("
                If comTypeId.Length = 1 Then
                    If Not DBNull.Value.Equals(comTypeId(0)) Then
                        sSQL = sSQL & comTypeId(0).ToString()
                    End If
                    sSQL = sSQL & ")"

                ElseIf comTypeId.Length > 1 Then
                    ' For two or more IDs, the first starts the list and the loop adds the rest
                    ' after commas, so {2, 5, 9} gives IN(2,5,9).
                    sSQL = sSQL & comTypeId(0)

                    For index As Integer = 1 To comTypeId.Length - 1

                        sSQL = sSQL & "," & comTypeId(index)
                    Next
                    sSQL = sSQL & ")"
                End If

                data = FillUsingAdapterAndReturnDataTable(sSQL, "ModelProperties")
                Return data
            Catch ex As Exception

            End Try
            ' As in the single-ID overload, any exception ends in Nothing.
            Return Nothing
        End Function

        Public Function GetComponentDesignProperties(ByVal compTypeIds() As Integer) As DataTable
            ' Returns the design properties that every passed type shares, ordered by the first
            ' type's sort key. Up to ten types use one nested query; more types use a count check
            ' per property. compTypeIds needs at least one element, since compTypeIds(0) is always
            ' read.
            If compTypeIds.Length <= 10 Then
                ' The outer query takes the first type's design properties, joined to
                ' DesignProperties for the display name.
                Dim sSQL As String = "Select  ComponentDesignProperties.PropertyId,ComponentDesignProperties.sortkey, DesignProperties.DisplayName from DesignProperties, ComponentDesignProperties Where ComponentDesignProperties.ComponentTypeId  = " & compTypeIds(0)
                sSQL = sSQL & " And ComponentDesignProperties.PropertyId=DesignProperties.PropertyId "
                If compTypeIds.Length > 1 Then
                    Dim matchCompTypeId As String = CStr(compTypeIds(0))
                    ' Each further type adds an "And PropertyId In (Select ... Where
                    ' ComponentTypeId = x" clause without closing it, so each clause lands inside
                    ' the previous subquery. For {4, 6, 8} the result is the properties of 4 that
                    ' are among those of 6 that are among those of 8.
                    For Cnt As Integer = 1 To compTypeIds.Length - 1
                        sSQL = sSQL & " And ComponentDesignProperties.PropertyId In (Select  ComponentDesignProperties.PropertyId from ComponentDesignProperties Where ComponentTypeId  = " & compTypeIds(Cnt)
                    Next
                    ' Adds one ")" per opened subquery, Length - 1 in all.
                    For Cnt As Integer = 1 To compTypeIds.Length - 1
                        sSQL = sSQL & ")"
                    Next
                End If
                sSQL = sSQL & " order by ComponentDesignProperties.sortkey"
                Dim data As DataTable = FillUsingAdapterAndReturnDataTable(sSQL, "DesignProperties")

                Return data
            Else
                'This is by pass the condition that we have to wait too much so using this
                Dim sSQL As String = "Select  ComponentDesignProperties.PropertyId,ComponentDesignProperties.sortkey, DesignProperties.DisplayName from DesignProperties, ComponentDesignProperties Where ComponentDesignProperties.ComponentTypeId  = " & compTypeIds(0)
                sSQL = sSQL & " And ComponentDesignProperties.PropertyId=DesignProperties.PropertyId "

                sSQL = sSQL & " order by ComponentDesignProperties.sortkey"
                ' In this branch the first type's design properties are loaded in one query, and
                ' the loop below keeps only those also linked to the other types.
                Dim data As DataTable = FillUsingAdapterAndReturnDataTable(sSQL, "DesignProperties")
                'This loop is added to intersect the all the components
                Dim matchCompTypeId As String = CStr(compTypeIds(1))
                For Cnt As Integer = 1 To compTypeIds.Length - 1
                    matchCompTypeId = matchCompTypeId & "," & compTypeIds(Cnt)
                Next
                Dim totalItemsCount As Integer = data.Rows.Count
                Dim iCount As Integer = 0
                ' A While loop is used because rows are removed in place: after RemoveAt the next
                ' row moves into index iCount. So iCount advances only when a row is kept, and
                ' totalItemsCount is read again after each removal.
                While (iCount < totalItemsCount)

                    Dim PropertyId As Integer = CInt(data.Rows(iCount)("PropertyId"))
                    ' Counts the ComponentDesignProperties rows that link this property to any of
                    ' the other types.
                    sSQL = "Select   Count(*) from ComponentDesignProperties Where PropertyId = " & PropertyId & " And ComponentTypeId In ( " & matchCompTypeId & ")"
                    Dim matchResult As Integer = GetIntegerValueUsingCommandExecuteScalar(sSQL)
                    ' Keeps the row only when the count equals the number of other types, Length -
                    ' 1. With 12 IDs, a property must be found 11 times, which relies on one link
                    ' row per type and property.
                    If (compTypeIds.Length - 1) <> matchResult Then
                        data.Rows.RemoveAt(iCount)
                        totalItemsCount = data.Rows.Count
                    Else
                        iCount = iCount + 1
                    End If

                End While

                Return data
            End If

        End Function

        Public Function GetCompCustProperty(ByVal comTypeId As String) As DataTable
            ' Parsing with NumberStyles.Integer and the invariant culture accepts surrounding
            ' white space and a leading sign; anything else throws FormatException before any
            ' query runs. The ID is written back with the invariant culture, so the SQL holds
            ' plain digits.
            Dim typeId As Integer = Integer.Parse(comTypeId, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture)
            ' Returns the same columns in the same order as GetComponentModelProperties(Integer),
            ' but has no Try, so errors reach the caller.
            Dim sSQL As String = "Select ComponentProperties.PropertyID, InternalName,DisplayName,DisplayProperty,UseMasterList, PropertyDataType, UnitCategory, ComponentProperties.SortKey,ComponentProperties.IsVisible,MandatoryItem,TableName,LinkedTableName,InternalFieldName FROM Properties, ComponentProperties Where ComponentProperties.ComponentTypeId=" & typeId.ToString(System.Globalization.CultureInfo.InvariantCulture)
            sSQL = sSQL & " And ComponentProperties.PropertyId=Properties.PropertyId order by sortkey"
            Dim data As DataTable = FillUsingAdapterAndReturnDataTable(sSQL, "ModelProperties")

            Return data
        End Function
        Public Function GetComponentDesignProperties(ByVal comTypeId As String) As DataTable
            ' Parses the ID the same way as GetCompCustProperty.
            Dim typeId As Integer = Integer.Parse(comTypeId, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture)
            ' Reads the type's design properties from DesignProperties through
            ' ComponentDesignProperties, with the per-type SortKey and IsVisible, ordered by sort
            ' key.
            Dim sSQL As String = "Select ComponentDesignProperties.PropertyID, InternalName,DisplayName,DisplayProperty,PropertyDataType,UnitCategory,ComponentDesignProperties.SortKey,ComponentDesignProperties.IsVisible FROM DesignProperties, ComponentDesignProperties Where ComponentDesignProperties.ComponentTypeId=" & typeId.ToString(System.Globalization.CultureInfo.InvariantCulture)
            sSQL = sSQL & " And ComponentDesignProperties.PropertyId=DesignProperties.PropertyId order by sortkey"
            Dim data As DataTable = FillUsingAdapterAndReturnDataTable(sSQL, "DesignProperties")

            Return data
        End Function


#End Region

    End Class
End Namespace

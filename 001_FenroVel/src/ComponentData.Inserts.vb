' Writes the component catalogue's relational data: property definitions, component types,
' components and their property values, cavity names, accessory and document links, and the lookup
' rows for document folders and descriptions. Most methods build one SQL statement by
' concatenation and pass it to TransactedCommandExicuteNonQuery, whose Boolean result they return
' or treat as success. The lookup-or-insert helpers (InsertDocsDescription, InsertDocsMainFolder,
' InsertDocsSubFolder) query for an ID, insert when it is 0 and query again, so the document
' methods call them in order: description, main folder, then sub folder, because a sub folder
' needs its main folder's ID. The property-creation methods instead open their own OleDb
' transaction on oConn, run the Properties write and the CREATE TABLE statements inside it, and
' commit or roll back as a unit. When UseSQLLibrary is True, text literals get an N prefix to mark
' them as Unicode.
Imports System.Data.OleDb
Imports VestLocalization
Imports HyDrawSystem
Imports HyDrawSystem.Utilities
Imports System.Resources

Namespace FenroVel
Partial Public Class ComponentData
    Implements IDisposable

    ''' <summary>
    ''' Rewrites one Properties row found by InternalName. The data type and unit category names are
    ''' first turned into IDs through mvarHyDrawGenData. Every column except DisplayName is always
    ''' overwritten.
    ''' </summary>
    Public Function UpdateModelPropertyAttribute(ByVal internalName As String, ByVal displayName As String, ByVal isVisible As Boolean, ByVal fieldName As String, ByVal isUserData As Boolean, ByVal dataType As String, ByVal unitCategory As String, ByVal UseMasterList As Boolean) As Boolean
        Dim DataTypeID As Integer
        Dim UnitsCategoryID As Integer
        DataTypeID = mvarHyDrawGenData.GetPropDataTypeID(dataType)
        UnitsCategoryID = mvarHyDrawGenData.GetUnitCategoryID(unitCategory)
        Dim sqlStr As String
        sqlStr = "Update Properties Set "
        ' An empty display name is skipped, so the stored DisplayName stays. Each clause ends with
        ' a comma because PropertyDataType is always appended last, without one.
        If displayName <> String.Empty Then
            sqlStr = sqlStr & "DisplayName = '" & QuoteLiteralText(displayName) & "' ,"
        End If
        sqlStr = sqlStr & " DisplayProperty = " & GetBooleanValue(isVisible) & " ,"
        sqlStr = sqlStr & " userData = " & GetBooleanValue(isUserData) & " ,"
        sqlStr = sqlStr & " UseMasterList = " & GetBooleanValue(UseMasterList) & " ,"
        sqlStr = sqlStr & " ExternalFieldName = '" & QuoteLiteralText(fieldName) & "',"
        sqlStr = sqlStr & " UnitCategory = " & UnitsCategoryID & " ,"
        sqlStr = sqlStr & " PropertyDataType = " & DataTypeID
        ' The row is matched by internal name, so an unknown name changes no row.
        sqlStr = sqlStr & " Where InternalName = '" & QuoteLiteralText(internalName) & "'"
        Return TransactedCommandExicuteNonQuery(sqlStr)

    End Function
    ''' <summary>
    ''' Doubles each single quote so the text can sit between quotes in a literal, e.g. 2'' pipe
    ''' becomes 2'''' pipe. Nothing yields an empty literal instead of a NullReferenceException.
    ''' </summary>
    Private Shared Function QuoteLiteralText(ByVal value As String) As String
        If value Is Nothing Then
            Return String.Empty
        End If
        Return value.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Reassigns the application of one component. The outcome of the statement is not passed back
    ''' to the caller.
    ''' </summary>
    Public Sub UpdateComponentApplicationID(ByVal modelCodeID As Integer, ByVal AppID As Integer)
        Dim sqlStr As String
        sqlStr = "Update Components Set ApplicationID=" & AppID & " Where ModelCodeID = " & modelCodeID
        TransactedCommandExicuteNonQuery(sqlStr)
    End Sub
    ''' <summary>
    ''' Changes the component type of one component. As in UpdateComponentApplicationID, the outcome
    ''' of the statement is not returned.
    ''' </summary>
    Public Sub UpdateComponentCompType(ByVal modelCodeID As Integer, ByVal compTypeID As Integer)
        Dim sqlStr As String
        sqlStr = "Update Components Set ComponentTypeID=" & compTypeID & " Where ModelCodeID = " & modelCodeID
        TransactedCommandExicuteNonQuery(sqlStr)
    End Sub
    ''' <summary>
    ''' Sets the display order of one model property within a component type. ComponentProperties
    ''' rows are matched on the (ComponentTypeID, PropertyID) pair, the same pair
    ''' LinkPropertytoComponentType inserts.
    ''' </summary>
    Public Sub UpdateModelPropertySortKey(ByVal compTypeID As Integer, ByVal PropertyID As Integer, ByVal sortKey As Integer)
        Dim sqlStr As String
        sqlStr = "Update ComponentProperties Set SortKey=" & sortKey & " Where ComponentTypeID =" & compTypeID & " and PropertyID = " & PropertyID
        TransactedCommandExicuteNonQuery(sqlStr)
    End Sub
    ''' <summary>
    ''' Same as UpdateModelPropertySortKey, but it works on ComponentDesignProperties, the table
    ''' that LinkDesignPropertytoComponentType fills.
    ''' </summary>
    Public Sub UpdateDesignPropertySortKey(ByVal compTypeID As Integer, ByVal PropertyID As Integer, ByVal sortKey As Integer)
        Dim sqlStr As String
        sqlStr = "Update ComponentDesignProperties Set SortKey=" & sortKey & " Where ComponentTypeID =" & compTypeID & " and PropertyID = " & PropertyID
        TransactedCommandExicuteNonQuery(sqlStr)
    End Sub
    ''' <summary>
    ''' Repoints the Document row found by oldFileName to a new file name, description and sub
    ''' folder. The description and both folders are looked up or created first, so their IDs exist
    ''' before the update. The main folder must be resolved before the sub folder, because the sub
    ''' folder is looked up under the main folder's ID.
    ''' </summary>
    Public Function UpdateDocument(ByVal oldFileName As String, ByVal FileName As String, ByVal description As String, ByVal subFolder As String, ByVal mainFolder As String, ByVal isWebFolder As Boolean) As Boolean
        Dim descID As Integer
        Dim subFolderID As Integer
        Dim mainFolderID As Integer
        ' Quotes are doubled here because InsertDocsMainFolder and InsertDocsSubFolder put their
        ' text into the literal as received. The description is passed unchanged because
        ' InsertDocsDescription quotes it itself.
        subFolder = subFolder.Replace("'", "''")
        FileName = FileName.Replace("'", "''")
        mainFolder = mainFolder.Replace("'", "''")
        descID = InsertDocsDescription(description)
        mainFolderID = InsertDocsMainFolder(mainFolder, isWebFolder)
        subFolderID = InsertDocsSubFolder(subFolder, mainFolderID)

        Dim sqlstr As String
        ' Only FileName, DescriptionID and SubFolderId change. Every Document row whose FileName
        ' equals oldFileName is updated.
        sqlstr = "Update Document Set FileName ='" & FileName & "',DescriptionID =" & descID & ",SubFolderId =" & subFolderID & " where FileName ='" & QuoteLiteralText(oldFileName) & "'"
        Return TransactedCommandExicuteNonQuery(sqlstr)
    End Function
    ''' <summary>
    ''' Inserts a description only when IsDocDescriptionExists reports none. For existing text it
    ''' returns True without writing, so a repeated call still counts as success.
    ''' </summary>
    Public Function AddDocsDescription(ByVal CategoryName As String) As Boolean
        If IsDocDescriptionExists(CategoryName) = False Then
            Dim sqlstr As String
            sqlstr = "Insert Into DocumentDescription(Description) Values('" & QuoteLiteralText(CategoryName) & "')"
            Return TransactedCommandExicuteNonQuery(sqlstr)
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Adds a row linking a symbol to a component within one library; these are the rows
    ''' GetSymbolsLinkedToModelCodeAndCompType filters by LibraryID. The method does not look for an
    ''' existing link first, and it does not return the insert's outcome.
    ''' </summary>
    Public Sub LinkComponentToSymbol(ByVal symbolname As String, ByVal modelCodeID As Integer, ByVal LibraryID As Integer)
        Dim sqlstr As String
        sqlstr = "Insert Into SymbolComponentLink(SymbolName,ModelCodeID,LibraryId) Values(" & AddQuotes(symbolname) & "," & modelCodeID & "," & LibraryID & ")"
        TransactedCommandExicuteNonQuery(sqlstr)
    End Sub
    ''' <summary>
    ''' Adds one property to a component type at the given SortKey. InsertComponentType calls it for
    ''' each mandatory property.
    ''' </summary>
    Public Function LinkPropertytoComponentType(ByVal compTypeID As Integer, ByVal propertyID As Integer, ByVal SortKey As Integer) As Boolean
        Dim sqlstr As String
        sqlstr = "Insert Into ComponentProperties(ComponentTypeId,PropertyID,SortKey) Values(" & compTypeID & "," & propertyID & "," & SortKey & ")"
        Return TransactedCommandExicuteNonQuery(sqlstr)
    End Function
    ''' <summary>
    ''' Design-property counterpart of LinkPropertytoComponentType. It writes to
    ''' ComponentDesignProperties.
    ''' </summary>
    Public Function LinkDesignPropertytoComponentType(ByVal compTypeID As Integer, ByVal propertyID As Integer, ByVal SortKey As Integer) As Boolean
        Dim sqlstr As String
        sqlstr = "Insert Into ComponentDesignProperties(ComponentTypeId,PropertyID,SortKey) Values(" & compTypeID & "," & propertyID & "," & SortKey & ")"
        Return TransactedCommandExicuteNonQuery(sqlstr)
    End Function
    ''' <summary>
    ''' Inserts the type row, reads back its ID, then attaches every mandatory property. ModelCode,
    ''' BaseModel, Manufacturer and Description get the fixed sort keys 0 to 3. All other mandatory
    ''' properties are numbered from 4 in the order GetMandatoryProperties returns them. It returns
    ''' False only when the type insert fails; the results of the link inserts are ignored.
    ''' </summary>
    Public Function InsertComponentType(ByVal compType As String, ByVal compGroupID As Integer, ByVal compCode As String, ByVal hasSymbol As Boolean, ByVal ApplicationId As Integer, ByVal IsSubSystem As Boolean) As Boolean
        Dim sqlStr As String
        sqlStr = "INSERT INTO ComponentTypes (ComponentType,ComponentCode,HasSymbol,ApplicationID,ComponentTypeGroupID,IsSubSystems) Values('" & QuoteLiteralText(compType) & "','" & QuoteLiteralText(compCode) & "'," & GetBooleanValue(hasSymbol) & "," & ApplicationId & ", " & compGroupID & ", " & GetBooleanValue(IsSubSystem) & ")"

        If TransactedCommandExicuteNonQuery(sqlStr) = True Then

            Dim compTypeID As Integer
            ' After the insert, the ID is fetched by type name and application, so that pair must
            ' identify the new type.
            compTypeID = GetCompTypeIDFromCompType(compType, ApplicationId)
            Dim oTable As DataTable
            ' Column 0 of each row is read as the PropertyID and column 1 as the internal name.
            oTable = GetMandatoryProperties()
            ' Example: for mandatory rows ModelCode, Weight, Description and Colour, the sort keys
            ' become 0, 4, 3 and 5.
            Dim SortKey As Integer = 4
            For i As Integer = 0 To oTable.Rows.Count - 1
                If oTable.Rows(i).Item(1).ToString = "ModelCode" Then
                    'ModelCode Prop
                    LinkPropertytoComponentType(compTypeID, CInt(oTable.Rows(i).Item(0)), 0)

                ElseIf oTable.Rows(i).Item(1).ToString = "BaseModel" Then
                    'BaseModel Prop
                    LinkPropertytoComponentType(compTypeID, CInt(oTable.Rows(i).Item(0)), 1)
                ElseIf oTable.Rows(i).Item(1).ToString = "Manufacturer" Then
                    'Manufacturer Prop
                    LinkPropertytoComponentType(compTypeID, CInt(oTable.Rows(i).Item(0)), 2)
                ElseIf oTable.Rows(i).Item(1).ToString = "Description" Then
                    'Description Prop
                    LinkPropertytoComponentType(compTypeID, CInt(oTable.Rows(i).Item(0)), 3)
                Else
                    'other mandatory props
                    LinkPropertytoComponentType(compTypeID, CInt(oTable.Rows(i).Item(0)), SortKey)
                    ' Only the properties without a fixed key advance the counter, so their keys
                    ' run 4, 5, 6 with no gaps.
                    SortKey = SortKey + 1
                End If

            Next
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Creates a component from a property bag. ModelCode, Manufacturer, Description and the
    ''' optional BaseModel go into the Components row. Every other property is then stored through
    ''' UpdatePropertyValue against the new ModelCodeID. It returns False only if the Components
    ''' insert fails; the results for individual properties are ignored.
    ''' </summary>
    Public Function InsertCompData(ByVal oCompData As Properties, ByVal compTypeID As Integer, ByVal ApplicationID As Integer, ByVal UnitType As EnumUnitType) As Boolean
        Dim sqlstr As String
        Dim modelCode As String
        Dim manufacturer As String
        Dim Description As String
        Dim BaseModel As String = String.Empty

        ' These three reads are outside any Try, unlike BaseModel below, so any exception from a
        ' missing entry reaches the caller.
        modelCode = oCompData("ModelCode").Value

        manufacturer = oCompData("Manufacturer").Value

        Description = oCompData("Description").Value
        Dim modelCodeForDB As String
        ' The escaped copy is used only in the SQL. The raw modelCode is kept for the ID lookup
        ' after the insert.
        modelCodeForDB = modelCode.Replace("'", "''")
        Description = Description.Replace("'", "''")

        ' BaseModel is optional. If reading it throws, the empty default stays and the row gets an
        ' empty BaseModel.
        Try
            BaseModel = oCompData("BaseModel").Value
            BaseModel = BaseModel.Replace("'", "''")
        Catch ex As Exception
            'do nothing
        End Try



        Dim manufacturerID As Integer
        ' The manufacturer name is resolved to its master-list ID before the insert, so the
        ' Components row stores the ID, not the name.
        manufacturerID = GetMasterPropertyID("Manufacturer", "Manufacturer", manufacturer)


        ' The two statements differ only in the N prefix on the three text literals.
        If UseSQLLibrary = True Then
            sqlstr = "Insert into Components (ModelCode,ManufacturerID,Description,ComponentTypeID,BaseModel,ApplicationID) Values(N'" & modelCodeForDB & "' ," & manufacturerID & ",N'" & Description & "'," & compTypeID & ",N'" & BaseModel & "'," & ApplicationID & ")"
        Else
            sqlstr = "Insert into Components (ModelCode,ManufacturerID,Description,ComponentTypeID,BaseModel,ApplicationID) Values('" & modelCodeForDB & "' ," & manufacturerID & ",'" & Description & "'," & compTypeID & ",'" & BaseModel & "'," & ApplicationID & ")"
        End If

        If TransactedCommandExicuteNonQuery(sqlstr) = True Then
            Dim modelCodeID As Integer
            ' The new ID is looked up by the unescaped model code.
            modelCodeID = getModelCodeIDbyModelCode(modelCode)
            Dim propName As String = String.Empty
            For i = 0 To oCompData.PropertyCount - 1
                propName = oCompData.Item(i).InternalName.ToUpper
                propName = propName.ToString
                ' The four values already written to Components are skipped. The comparison
                ' ignores case because the internal name is upper-cased first, e.g. modelCode is
                ' skipped too.
                If propName <> "MODELCODE" And propName <> "MANUFACTURER" And propName <> "DESCRIPTION" And propName <> "BASEMODEL" Then
                    UpdatePropertyValue(oCompData.Item(i).InternalName, CStr(modelCodeID), oCompData.Item(i).Value)
                End If

            Next

            Return True
        Else
            Return False
        End If


    End Function
    ''' <summary>
    ''' Adds a value to a property's master-list table unless IsMasterPropertyValueExists already
    ''' finds it. In that case it returns True without writing. The table and column come from
    ''' GetTableName.
    ''' </summary>
    Public Function InsertMasterPropertyValue(ByVal internalName As String, ByVal PropertyValue As String) As Boolean
        Dim tableName As String = String.Empty
        Dim columnName As String = String.Empty
        Dim sqlstr As String
        tableName = GetTableName(internalName, tableName, columnName)
        If IsMasterPropertyValueExists(tableName, columnName, PropertyValue) = False Then
            If UseSQLLibrary = True Then
                sqlstr = "Insert Into " & tableName & "(" & columnName & ") Values(N'" & QuoteLiteralText(PropertyValue) & "')"
            Else
                sqlstr = "Insert Into " & tableName & "(" & columnName & ") Values('" & QuoteLiteralText(PropertyValue) & "')"
            End If
            Return TransactedCommandExicuteNonQuery(sqlstr)

        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Adds a manufacturer unless IsManufacturerExists finds it. An existing name counts as success
    ''' and nothing is written.
    ''' </summary>
    Public Function InsertManufacturer(ByVal manufacturer As String) As Boolean
        If IsManufacturerExists(manufacturer) = False Then
            Dim sqlstr As String

            If UseSQLLibrary = True Then
                sqlstr = "Insert Into Manufacturer(Manufacturer) Values(N'" & QuoteLiteralText(manufacturer) & "')"
            Else
                sqlstr = "Insert Into Manufacturer(Manufacturer) Values('" & QuoteLiteralText(manufacturer) & "')"
            End If

            Return TransactedCommandExicuteNonQuery(sqlstr)
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Changes the SQL column type behind a property. The names Text and Yes/No are mapped through
    ''' GetDataType from TEXT(50) and LOGICAL; any other value is used as typed.
    ''' </summary>
    Public Function ModifyDataType(ByVal InternalName As String, ByVal DataType As String) As Boolean
        If DataType = "Text" Then
            DataType = GetDataType("TEXT(50)")
        ElseIf DataType = "Yes/No" Then
            DataType = GetDataType("LOGICAL")
        End If

        Dim TableName As String
        Dim columnName As String
        TableName = String.Empty
        columnName = String.Empty
        Dim masterTableName As String
        masterTableName = GetTableName(InternalName, TableName, columnName)
        Dim sqlstr As String = String.Empty
        ' With a master list, the table altered is the one GetTableName returns; otherwise it is
        ' the TableName variable handed to GetTableName.
        If IsPRopertyHasMasterList(InternalName) = True Then

            sqlstr = "ALTER TABLE " & masterTableName & "  ALTER COLUMN " & columnName & " " & DataType

        Else
            sqlstr = "ALTER TABLE " & TableName & "  ALTER COLUMN " & columnName & " " & DataType
        End If

        Return TransactedCommandExicuteNonQuery(sqlstr)

    End Function
    ''' <summary>
    ''' Adds a cavity name unless IsCavityExists finds it. A blank category is stored as Undefined,
    ''' e.g. a category of two spaces becomes Undefined. An existing name returns True and keeps its
    ''' category. The category goes into DefinedBy, the value AddEmptyCavityName passes to
    ''' GetCavityID.
    ''' </summary>
    Public Function InsertCavity(ByVal Name As String, ByVal Category As String) As Boolean
        If Category.Trim = String.Empty Then
            Category = "Undefined"
        End If
        If IsCavityExists(Name) = False Then
            Dim sqlstr As String
            sqlstr = "Insert Into CavityName(CavityName,DefinedBy) Values(" & AddQuotes(Name) & "," & AddQuotes(Category) & ")"
            Return TransactedCommandExicuteNonQuery(sqlstr)
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Creates a model property in one transaction. The steps are: a Properties row, a link table
    ''' named Component plus the internal name and keyed by ModelCodeID, and, when
    ''' CreateMasterValueTable is True, a master table with a counter ID. The counter in
    ''' LastUsedPropertyID is then advanced. On commit the display name is returned; any failure or
    ''' rollback returns an empty string.
    ''' </summary>
    Public Function InsertModelProperty(ByVal DataType As String, ByVal UnitCategoryID As Integer, ByVal CreateMasterValueTable As Boolean, Optional ByVal Name As String = "") As String
        Dim sqlstr As String

        ' The next number is the last one used plus one, e.g. 41 gives 42, so the default internal
        ' name is Property42.
        Dim lastModelPropID As Integer = GetLastModelPropertyIDUsed() + 1

        Dim internalName As String
        internalName = "Property" & lastModelPropID
        ' A given name, with its spaces removed, becomes the internal name (e.g. Max Pressure
        ' gives MaxPressure), and the name as given stays the display name. Without a name, the
        ' display name is the localized Property text followed by the number.
        If Name.Trim <> String.Empty Then
            internalName = Name.Replace(" ", String.Empty)
        Else
            Name = oResManager.GetString("Property") & " " & lastModelPropID
        End If

        Dim tableName As String
        ' The master table takes the internal name, and the link table adds the Component prefix.
        ' The internal name therefore also serves as a table and column name.
        tableName = internalName

        Dim LinkedTableName As String
        LinkedTableName = "Component" & tableName


        Dim DataTypeID As Integer
        DataTypeID = mvarHyDrawGenData.GetPropDataTypeID(DataType)

        Dim UnitID As Integer
        UnitID = UnitCategoryID

        ' The type is mapped after GetPropDataTypeID, so the ID lookup still sees the name passed
        ' in while the CREATE TABLE statements get the SQL type.
        If DataType = "Text" Then
            DataType = GetDataType("TEXT(50)")
        ElseIf DataType = "Yes/No" Then
            DataType = GetDataType("LOGICAL")
        End If


        'Begin Transcation
        Dim oTransaction As OleDbTransaction = Nothing
        ' If no transaction can be started, nothing has been written yet and the method returns an
        ' empty string.
        Try
            oTransaction = oConn.BeginTransaction
        Catch ex As Exception
            Return String.Empty
        End Try


        ' InternalFieldName, ExternalFieldName and TableName all start as the internal name. A new
        ' property has AllowEdit True, and DisplayProperty and UserData False.
        sqlstr = "Insert Into Properties(InternalName,DisplayName,PropertyDataType,UnitCategory,AllowEdit,DisplayProperty,UserData,InternalFieldName,ExternalFieldName,TableName,LinkedTableName, UseMasterList)"
        If UseSQLLibrary = True Then
            sqlstr = sqlstr & " Values(" & AddQuotes(internalName) & ",N" & AddQuotes(Name) & "," & DataTypeID & "," & UnitID & ", " & GetBooleanValue(True) & " , " & GetBooleanValue(False) & " , " & GetBooleanValue(False) & " ," & AddQuotes(internalName) & "," & AddQuotes(internalName) & "," & AddQuotes(tableName) & "," & AddQuotes(LinkedTableName) & "," & GetBooleanValue(CreateMasterValueTable) & ")"
        Else
            sqlstr = sqlstr & " Values(" & AddQuotes(internalName) & "," & AddQuotes(Name) & "," & DataTypeID & "," & UnitID & ", " & GetBooleanValue(True) & " , " & GetBooleanValue(False) & " , " & GetBooleanValue(False) & " ," & AddQuotes(internalName) & "," & AddQuotes(internalName) & "," & AddQuotes(tableName) & "," & AddQuotes(LinkedTableName) & "," & GetBooleanValue(CreateMasterValueTable) & ")"
        End If
        ' All statements share oTransaction, so a failure at any step leads to Rollback of the
        ' whole unit.
        If CommandExicuteNonQuery(sqlstr, oTransaction) = True Then
            If CreateMasterValueTable = True Then
                ' With a master list, the link table stores an ID column (the internal name plus
                ' ID) that points into the master table. Without one, it stores the value itself
                ' in a column of the chosen type.
                sqlstr = "CREATE TABLE " & LinkedTableName & " (ModelCodeID " & GetDataType("long") & " PRIMARY KEY," & internalName & "ID " & GetDataType("long") & ")"
            Else
                sqlstr = "CREATE TABLE " & LinkedTableName & " (ModelCodeID " & GetDataType("long") & "  PRIMARY KEY," & internalName & " " & DataType & " )"
            End If
            If CommandExicuteNonQuery(sqlstr, oTransaction) = True Then
                If CreateMasterValueTable = True Then
                    sqlstr = "CREATE TABLE " & tableName & "(ID " & GetDataType("COUNTER") & " CONSTRAINT PrimaryKey PRIMARY KEY,   " & internalName & " " & DataType & " )"
                    If CommandExicuteNonQuery(sqlstr, oTransaction) = True Then
                        ' The update applies only while the stored value is still the previous
                        ' number, e.g. WHERE LastModelPropId = 41. Its result is not checked
                        ' before Commit.
                        sqlstr = "Update LastUsedPropertyID Set LastModelPropId = " & lastModelPropID & " Where LastModelPropId = " & lastModelPropID - 1
                        CommandExicuteNonQuery(sqlstr, oTransaction)
                        oTransaction.Commit()
                        oTransaction.Dispose()
                        Return Name
                    Else
                        oTransaction.Rollback()
                        oTransaction.Dispose()
                        Return String.Empty
                    End If
                Else
                    sqlstr = "Update LastUsedPropertyID Set LastModelPropId = " & lastModelPropID & " Where LastModelPropId = " & lastModelPropID - 1
                    CommandExicuteNonQuery(sqlstr, oTransaction)
                    oTransaction.Commit()
                    oTransaction.Dispose()
                    Return Name
                End If


            Else
                oTransaction.Rollback()
                oTransaction.Dispose()
                Return String.Empty
            End If

        Else
            ' When the Properties insert fails, control falls through to the final empty return.
            oTransaction.Rollback()
            oTransaction.Dispose()
        End If

        Return String.Empty
    End Function
    ''' <summary>
    ''' Builds the tables for a property whose Properties row already exists, first setting that
    ''' row's TableName and LinkedTableName. Unlike InsertModelProperty, it inserts no Properties
    ''' row and does not advance LastUsedPropertyID. It returns the internal name, not the display
    ''' name.
    ''' </summary>
    Public Function CreateModelPropTables(ByVal DataType As String, ByVal CreateMasterList As Boolean, ByVal Name As String) As String
        Dim sqlstr As String

        ' The counter is only read to form the default name Property<n> when Name is blank.
        Dim lastModelPropID As Integer = GetLastModelPropertyIDUsed() + 1

        Dim internalName As String
        internalName = "Property" & lastModelPropID
        If Name.Trim <> String.Empty Then
            internalName = Name.Replace(" ", String.Empty)
        End If

        Dim tableName As String
        tableName = internalName

        Dim LinkedTableName As String
        LinkedTableName = "Component" & tableName

        Dim oTransaction As OleDbTransaction = Nothing
        Try
            oTransaction = oConn.BeginTransaction
        Catch ex As Exception
            Return String.Empty
        End Try

        If DataType = "Text" Then
            DataType = GetDataType("TEXT(50)")
        ElseIf DataType = "Yes/No" Then
            DataType = GetDataType("LOGICAL")
        End If
        ' Both table-name columns are derived from the internal name, so they match the names the
        ' following CREATE TABLE statements use.
        sqlstr = "Update  Properties set TableName = '" & internalName & "' , LinkedTableName = 'Component" & internalName & "' Where InternalName = '" & internalName & "'"
        If CommandExicuteNonQuery(sqlstr, oTransaction) = True Then
            If CreateMasterList = True Then
                sqlstr = "CREATE TABLE " & LinkedTableName & " (ModelCodeID " & GetDataType("long") & "  PRIMARY KEY," & internalName & "ID " & GetDataType("long") & " )"
            Else
                sqlstr = "CREATE TABLE " & LinkedTableName & " (ModelCodeID " & GetDataType("long") & "  PRIMARY KEY," & internalName & " " & DataType & " )"
            End If
            If CommandExicuteNonQuery(sqlstr, oTransaction) = True Then
                If CreateMasterList = True Then
                    sqlstr = "CREATE TABLE " & tableName & " (ID   " & GetDataType("COUNTER") & " CONSTRAINT PrimaryKey PRIMARY KEY,   " & internalName & " " & DataType & " )"
                    If CommandExicuteNonQuery(sqlstr, oTransaction) = True Then
                        oTransaction.Commit()
                        oTransaction.Dispose()
                        Return internalName
                    Else
                        oTransaction.Rollback()
                        oTransaction.Dispose()
                        Return String.Empty
                    End If
                Else
                    oTransaction.Commit()
                    oTransaction.Dispose()
                    Return internalName
                End If


            Else
                oTransaction.Rollback()
                oTransaction.Dispose()
                Return String.Empty
            End If
        Else
            oTransaction.Rollback()
            oTransaction.Dispose()
            Return String.Empty
        End If

    End Function
    ''' <summary>
    ''' Adds a DesignProperties row named DesignProperty&lt;n&gt; with a localized display name,
    ''' e.g. n = 7 gives DesignProperty7. It then advances LastDesignPropID in the same transaction.
    ''' No tables are created for design properties. The display name is returned, or an empty
    ''' string if the transaction cannot start or the insert fails.
    ''' </summary>
    Public Function InsertDesignProperty(ByVal DataType As String, ByVal UnitCategoryID As Integer) As String
        Dim sqlstr As String

        Dim lastDesignPropID As Integer = GetLastDesignPropertyIDUsed() + 1

        Dim internalName As String
        internalName = "DesignProperty" & lastDesignPropID
        Dim DisplayName As String
        DisplayName = oResManager.GetString("DesignProperty") & " " & lastDesignPropID


        Dim DataTypeID As Integer
        DataTypeID = mvarHyDrawGenData.GetPropDataTypeID(DataType)


        sqlstr = "Insert Into DesignProperties(InternalName,DisplayName,PropertyDataType,UnitCategory,AllowEdit,DisplayProperty)"
        If UseSQLLibrary = True Then
            sqlstr = sqlstr & " Values(" & AddQuotes(internalName) & ",N" & AddQuotes(DisplayName) & "," & DataTypeID & "," & UnitCategoryID & ", " & GetBooleanValue(True) & ", " & GetBooleanValue(False) & ")"
        Else
            sqlstr = sqlstr & " Values(" & AddQuotes(internalName) & "," & AddQuotes(DisplayName) & "," & DataTypeID & "," & UnitCategoryID & ", " & GetBooleanValue(True) & ", " & GetBooleanValue(False) & ")"
        End If
        ' The statement is built before the transaction starts, but nothing is run until the
        ' transaction exists.
        Dim oTransaction As OleDbTransaction = Nothing

        Try
            oTransaction = oConn.BeginTransaction
        Catch ex As Exception
            Return String.Empty
        End Try

        If CommandExicuteNonQuery(sqlstr, oTransaction) = True Then
            sqlstr = "Update LastUsedPropertyID Set LastDesignPropID = " & lastDesignPropID & " Where LastDesignPropID = " & lastDesignPropID - 1
            CommandExicuteNonQuery(sqlstr, oTransaction)
            oTransaction.Commit()
            oTransaction.Dispose()
            Return DisplayName
        Else
            oTransaction.Rollback()
            oTransaction.Dispose()
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' An existing accessory link only has its Qty replaced; otherwise a new row is inserted. Qty
    ''' defaults to 1.
    ''' </summary>
    Public Function InsertAccessoryLink(ByVal modelCodeID As Integer, ByVal AccessoryID As Integer, Optional ByVal Qty As Integer = 1) As Boolean
        If IsAcceessoryLinkedToModel(AccessoryID, modelCodeID) = True Then 'Then update the qty of it
            UpdateAccessoryQty(modelCodeID, AccessoryID, Qty)
        Else
            Dim sqlstr As String
            sqlstr = "Insert Into ComponentAccessories(ModelCodeID,AccessoryModelCodeID, Qty) Values(" & modelCodeID & "," & AccessoryID & "," & Qty & ")"

            Return TransactedCommandExicuteNonQuery(sqlstr)
        End If
        Return False

    End Function
    ''' <summary>
    ''' Links a document to a component only once. An existing link returns False, unlike the
    ''' insert-if-absent helpers, which report True.
    ''' </summary>
    Public Function InsertDocsLink(ByVal modelCodeID, ByVal DocsID) As Boolean
        If IsDocumentLinkedToModel(DocsID, modelCodeID) = False Then
            Dim sqlstr As String
            sqlstr = "Insert Into ComponentDocuments(ModelCodeID,DocumentID) Values(" & modelCodeID & "," & DocsID & ")"

            Return TransactedCommandExicuteNonQuery(sqlstr)
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Uses the same lookup order as UpdateDocument (description, main folder, then sub folder
    ''' under that folder's ID), followed by a single Document insert.
    ''' </summary>
    Public Function InsertDocuments(ByVal FileName As String, ByVal description As String, ByVal subFolder As String, ByVal mainFolder As String, ByVal isWebFolder As Boolean) As Boolean
        Dim descID As Integer
        Dim subFolderID As Integer
        Dim mainFolderID As Integer
        subFolder = subFolder.Replace("'", "''")
        FileName = FileName.Replace("'", "''")
        mainFolder = mainFolder.Replace("'", "''")
        descID = InsertDocsDescription(description)
        mainFolderID = InsertDocsMainFolder(mainFolder, isWebFolder)
        subFolderID = InsertDocsSubFolder(subFolder, mainFolderID)

        Dim sqlstr As String

        If UseSQLLibrary = True Then
            sqlstr = "Insert Into Document(FileName,DescriptionID,SubFolderId) Values(N'" & FileName & "'," & descID & "," & subFolderID & ")"
        Else
            sqlstr = "Insert Into Document(FileName,DescriptionID,SubFolderId) Values('" & FileName & "'," & descID & "," & subFolderID & ")"
        End If
        Return TransactedCommandExicuteNonQuery(sqlstr)
    End Function
    ''' <summary>
    ''' Returns the description's ID and inserts the row first when GetDocsDescriptionId gives 0.
    ''' The ID is always read again after the insert, so the result is whatever the second lookup
    ''' finds.
    ''' </summary>
    Public Function InsertDocsDescription(ByVal description As String) As Integer
        Dim descID As Integer
        descID = GetDocsDescriptionId(description)

        If descID = 0 Then
            Dim sqlstr As String

            If UseSQLLibrary = True Then
                sqlstr = "Insert Into DocumentDescription(Description) Values(N'" & QuoteLiteralText(description) & "')"
            Else
                sqlstr = "Insert Into DocumentDescription(Description) Values('" & QuoteLiteralText(description) & "')"
            End If
            TransactedCommandExicuteNonQuery(sqlstr)

        End If
        descID = GetDocsDescriptionId(description)
        Return descID

    End Function
    ''' <summary>
    ''' InsertAccessoryLink calls this for a pair that is already linked. The argument order here is
    ''' modelCodeID, AccessoryID, the reverse of IsAcceessoryLinkedToModel.
    ''' </summary>
    Public Function UpdateAccessoryQty(ByVal modelCodeID As Integer, ByVal AccessoryID As Integer, Optional ByVal Qty As Integer = 1) As Boolean
        Dim sqlstr As String
        sqlstr = "Update ComponentAccessories set Qty = " & Qty & " where AccessoryModelCodeID = " & AccessoryID & " and ModelCodeID = " & modelCodeID
        Return TransactedCommandExicuteNonQuery(sqlstr)
    End Function
    ''' <summary>
    ''' Renames every DocumentDescription row whose text equals oldDescription. The description IDs
    ''' stay the same, so linked documents show the new text.
    ''' </summary>
    Public Function UpdateDocsDescription(ByVal oldDescription As String, ByVal description As String) As Boolean
        Dim sqlstr As String
        sqlstr = "Update DocumentDescription Set Description ='" & QuoteLiteralText(description) & "' where Description ='" & QuoteLiteralText(oldDescription) & "'"
        Return TransactedCommandExicuteNonQuery(sqlstr)

    End Function
    ''' <summary>
    ''' Deletes by text, so every row with exactly that description is removed.
    ''' </summary>
    Public Function DeleteDocsDescription(ByVal description As String) As Boolean
        Dim sqlstr As String
        sqlstr = "Delete from DocumentDescription where Description ='" & QuoteLiteralText(description) & "'"
        Return TransactedCommandExicuteNonQuery(sqlstr)
    End Function
    ''' <summary>
    ''' Overload that takes a folder ID. Its Boolean comes from
    ''' GetBooleanValueUsingCommandExecuteScalar.
    ''' </summary>
    Public Function DeleteDocsRootFolder(ByVal FolderID As Integer) As Boolean
        Dim sqlstr As String
        sqlstr = "Delete from DocumentMainFolders Where FolderID=" & FolderID
        Return GetBooleanValueUsingCommandExecuteScalar(sqlstr)

    End Function
    Public Function DeleteDocsSubFolder(ByVal ID As Integer) As Boolean
        Dim sqlstr As String
        sqlstr = "Delete from DocumentSubFolders Where SubFolderID=" & ID
        Return GetBooleanValueUsingCommandExecuteScalar(sqlstr)

    End Function
    ''' <summary>
    ''' Resolves the path to its ID first. A path that is not found gives the delete ID 0.
    ''' </summary>
    Public Function DeleteDocsRootFolder(ByVal mainFolderPath As String) As Boolean
        Dim folderID As Integer
        folderID = GetDocsMainFolderID(mainFolderPath)
        Dim sqlstr As String
        sqlstr = "Delete from DocumentMainFolders Where FolderID=" & folderID
        Return GetBooleanValueUsingCommandExecuteScalar(sqlstr)

    End Function

    ''' <summary>
    ''' Returns the main folder's ID and inserts the path and web flag when the lookup gives 0. The
    ''' path goes into the literal as received, and InsertDocuments and UpdateDocument double its
    ''' quotes before calling. An existing folder keeps its stored isWebFolder.
    ''' </summary>
    Public Function InsertDocsMainFolder(ByVal mainFolderPath As String, ByVal isWebFolder As Boolean) As Integer

        Dim mainFolderID As Integer
        mainFolderID = GetDocsMainFolderID(mainFolderPath)

        If mainFolderID = 0 Then
            Dim sqlstr As String
            sqlstr = "Insert into DocumentMainFolders(FolderPath,isWebFolder) Values('" & mainFolderPath & "'," & GetBooleanValue(isWebFolder) & ")"
            TransactedCommandExicuteNonQuery(sqlstr)

        End If
        mainFolderID = GetDocsMainFolderID(mainFolderPath)
        Return mainFolderID
    End Function
    ''' <summary>
    ''' Renames only when the old path resolves to a non-zero ID. The folder ID is unchanged, so its
    ''' sub folders stay attached.
    ''' </summary>
    Public Function UpdateDocsMainFolder(ByVal OldFolderPath As String, ByVal NewFolderPath As String) As Boolean
        Dim mainFolderID As Integer
        mainFolderID = GetDocsMainFolderID(OldFolderPath)
        If mainFolderID <> 0 Then
            Dim sqlstr As String
            sqlstr = "Update DocumentMainFolders Set FolderPath ='" & QuoteLiteralText(NewFolderPath) & "' where FolderPath ='" & QuoteLiteralText(OldFolderPath) & "'"
            Return TransactedCommandExicuteNonQuery(sqlstr)
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Sub folders are keyed by name within a main folder, so the same name under two main folders
    ''' gives two rows. As with main folders, callers double the quotes in the name before it
    ''' reaches the literal.
    ''' </summary>
    Public Function InsertDocsSubFolder(ByVal SubFolder As String, ByVal mainFolderID As Integer) As Integer
        Dim subFolderID As Integer
        subFolderID = GetDocSubFolderID(SubFolder, mainFolderID)

        If subFolderID = 0 Then
            Dim sqlstr As String
            sqlstr = "Insert into DocumentSubFolders(FolderName,FolderID) Values('" & SubFolder & "'," & mainFolderID & ")"
            TransactedCommandExicuteNonQuery(sqlstr)
        End If
        subFolderID = GetDocSubFolderID(SubFolder, mainFolderID)
        Return subFolderID
    End Function
End Class
End Namespace

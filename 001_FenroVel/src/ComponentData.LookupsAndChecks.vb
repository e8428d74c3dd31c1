' Answers single-value questions about the component library database for the rest of
' ComponentData: ID and name lookups, sort keys, flags, and existence or in-use checks. Most
' public methods build a SELECT text and pass it to one of the private ExecuteScalar helpers near
' the end of the file. The SELECT either splices values into the string or uses positional ?
' placeholders. The helpers run it on the shared oConn connection and turn a missing row, a NULL
' or a failed query into 0, an empty string or False, so callers cannot tell "not found" from
' "query failed". When UseSQLLibrary is set, spliced string values get the N prefix that SQL
' Server reads as a Unicode literal. GetCavityID calls InsertCavity before its lookup, and
' GetMasterPropertyID inserts a missing value before reading its ID back.
Imports System.Text
Imports System.Data.OleDb
Imports HyDrawSystem
Imports System.Data.SqlClient
Namespace FenroVel
Partial Public Class ComponentData
    Implements IDisposable

#Region ""
    ''' <summary>
    ''' Calls InsertCavity with the name and category first, then reads CavityNameID for that name,
    ''' so the lookup only runs after that call. Returns 0 when no row matches or the query fails.
    ''' </summary>
    Public Function GetCavityID(ByVal cavity As String, ByVal Category As String) As Integer
        '20130123 id 598 cavity name should be the insert into master list it should be editable in master list  
        InsertCavity(cavity, Category)

        Dim sqlCommnd As String
        ' With UseSQLLibrary set, an N goes directly before the AddQuotes result, which SQL Server
        ' reads as a Unicode string literal; otherwise the literal is left plain.
        If UseSQLLibrary = True Then
            sqlCommnd = "Select CavityNameID From CavityName " _
                     + "Where CavityName = N" + AddQuotes(cavity)

        Else
            sqlCommnd = "Select CavityNameID From CavityName " _
                   + "Where CavityName = " + AddQuotes(cavity)

        End If


        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommnd)
    End Function
    ''' <summary>
    ''' The cavity name is bound to the ? placeholder rather than spliced in, so the same text
    ''' serves either UseSQLLibrary setting. An unknown name, a NULL DefinedBy or a failed query all
    ''' come back as an empty string.
    ''' </summary>
    Public Function GetCavityCategory(ByVal CavityName As String) As String
        Dim sqlCommnd As String
        If UseSQLLibrary = True Then
            sqlCommnd = "Select DefinedBy From CavityName  " _
                     + "Where CavityName = ?"
        Else
            sqlCommnd = "Select DefinedBy From CavityName  " _
                   + "Where CavityName = ?"
        End If


        Return GetStringValueUsingCommandExecuteScalar(sqlCommnd, CavityName)
    End Function

    ''' <summary>
    ''' The integer is spliced straight into the text, e.g. 42 gives "Where ModelCodeID =42".
    ''' Returns an empty string when no component has that ID.
    ''' </summary>
    Public Function GetModelCodebyModelCodeID(ByVal modelCodeID As Integer) As String
        Dim sqlCommnd As String = "Select ModelCode from Components " _
                 + "Where ModelCodeID =" & modelCodeID

        Return GetStringValueUsingCommandExecuteScalar(sqlCommnd)
    End Function
    ''' <summary>
    ''' Reads the BaseModel column for an exact model code; an empty string means no match, a NULL
    ''' BaseModel or a failed query.
    ''' </summary>
    Public Function GetModelFamilybyModelCode(ByVal modelCode As String) As String
        Dim sqlCommnd As String
        If UseSQLLibrary = True Then
            sqlCommnd = "Select BaseModel from Components " _
                   + "Where ModelCode =N" + AddQuotes(modelCode)

        Else
            sqlCommnd = "Select BaseModel from Components " _
                    + "Where ModelCode =" + AddQuotes(modelCode)
        End If


        Return GetStringValueUsingCommandExecuteScalar(sqlCommnd)
    End Function
#End Region

#Region "Property"
    ''' <summary>
    ''' Looks up DisplayName by InternalName through a bound parameter; empty string when the name
    ''' is unknown or the column is NULL.
    ''' </summary>
    Public Function GetPropertyDisplayname(ByVal internalName As String, ByVal unitType As Utilities.EnumUnitType) As String
        Dim sqlCommnd As String = "Select DisplayName From Properties " _
               + "where InternalName = ?"
        Dim dispName As String
        dispName = GetStringValueUsingCommandExecuteScalar(sqlCommnd, internalName)


        Return dispName
    End Function
    ''' <summary>
    ''' Same bound-parameter lookup as above; if several rows shared an InternalName, ExecuteScalar
    ''' would give the first row's value.
    ''' </summary>
    Public Function GetPropertyDisplayname(ByVal internalName As String) As String
        Dim sqlCommnd As String = "Select DisplayName From Properties " _
               + "where InternalName = ?"
        Return GetStringValueUsingCommandExecuteScalar(sqlCommnd, internalName)
    End Function
    ''' <summary>
    ''' Looks up by numeric PropertyID spliced into the text; empty string when the ID does not
    ''' exist.
    ''' </summary>
    Public Function GetPropertyDisplayname(ByVal propertyID As Integer) As String
        Dim sqlCommnd As String = "Select DisplayName From Properties " _
              + "where propertyID =" & propertyID
        Return GetStringValueUsingCommandExecuteScalar(sqlCommnd)
    End Function
    ''' <summary>
    ''' Delegates to the PropertyID overload and returns exactly what that lookup returns.
    ''' </summary>
    Public Function GetPropertyDisplayname(ByVal propertyID As Integer, ByVal unitType As Utilities.EnumUnitType) As String
        Dim displayName As String = GetPropertyDisplayname(propertyID)

        Return displayName
    End Function


    ''' <summary>
    ''' Reverse of GetPropertyDisplayname by ID; empty string for an unknown ID.
    ''' </summary>
    Public Function GetPropertyInternalName(ByVal PropertyID As Integer) As String
        Dim sqlCommand As String = "Select InternalName From Properties " &
                               "where PropertyID =" & PropertyID

        Return GetStringValueUsingCommandExecuteScalar(sqlCommand)
    End Function
    ''' <summary>
    ''' If several properties share a DisplayName, ExecuteScalar returns the InternalName from the
    ''' first row the database yields.
    ''' </summary>
    Public Function GetPropertyInternalName(ByVal DisplayName As String) As String
        Dim sqlCommand As String
        If UseSQLLibrary Then
            sqlCommand = "Select InternalName From Properties " &
                                   "where DisplayName = ?"
        Else
            sqlCommand = "Select InternalName From Properties " &
                                   "where DisplayName = ?"
        End If


        Return GetStringValueUsingCommandExecuteScalar(sqlCommand, DisplayName)
    End Function

    ''' <summary>
    ''' Same lookup as the Properties version but against DesignProperties, keyed by the spliced
    ''' PropertyID.
    ''' </summary>
    Public Function GetDesignPropertyDisplayName(ByVal PropID As Integer) As String
        Dim sqlCommand As String = "Select DisplayName From DesignProperties " &
                                "where PropertyID =" & PropID & ""

        Return GetStringValueUsingCommandExecuteScalar(sqlCommand)
    End Function

    ''' <summary>
    ''' Display name of a design property by its InternalName; empty string when unknown.
    ''' </summary>
    Public Function GetDesignPropertyDisplayName(ByVal oInternalName As String) As String
        Dim sqlCommand As String = "Select DisplayName From DesignProperties " &
                                "where InternalName = ?"

        Return GetStringValueUsingCommandExecuteScalar(sqlCommand, oInternalName)
    End Function

    ''' <summary>
    ''' Reverse lookup from display name to InternalName in DesignProperties, bound as a parameter.
    ''' </summary>
    Public Function GetDesignPropertyInternalName(ByVal displayName As String) As String
        Dim sqlCommand As String
        If UseSQLLibrary Then
            sqlCommand = "Select InternalName From DesignProperties " _
                    + "where DisplayName = ?"
        Else
            sqlCommand = "Select InternalName From DesignProperties " _
                    + "where DisplayName = ?"
        End If


        Return GetStringValueUsingCommandExecuteScalar(sqlCommand, displayName)
    End Function
    ''' <summary>
    ''' InternalName of a design property by numeric ID; empty string when the ID is unknown.
    ''' </summary>
    Public Function GetDesignPropertyInternalName(ByVal PropID As Integer) As String
        Dim sqlCommand As String = "Select InternalName From DesignProperties " &
                        "where PropertyID =" & PropID & ""

        Return GetStringValueUsingCommandExecuteScalar(sqlCommand)
    End Function
    ''' <summary>
    ''' The HasSymbol column value goes through Convert.ToBoolean; an unknown type ID or a NULL
    ''' column gives False.
    ''' </summary>
    Public Function HasSymbol(ByVal CompTypeID As Integer) As Boolean
        Dim sqlcommand As String

        sqlcommand = "Select HasSymbol From ComponentTypes Where ComponentTypeId = " & CompTypeID
        Return GetBooleanValueUsingCommandExecuteScalar(sqlcommand)
    End Function
    ''' <summary>
    ''' Returns the stored SearchOperator text; empty string when unset or unknown.
    ''' </summary>
    Public Function GetDesignPropSearchOperator(ByVal DesignPropInternalName As String) As String

        Dim sqlCommand As String = "Select SearchOperator From DesignProperties Where InternalName = ?"
        Return GetStringValueUsingCommandExecuteScalar(sqlCommand, DesignPropInternalName)
    End Function

    Public Function GetDesignPropSearchDeviation(ByVal DesignPropInternalName As String) As Double
        Dim sqlCommand As String = "Select SearchLimit From DesignProperties Where InternalName = ?"
        Return Convert.ToDouble(GetValueUsingCommandExecuteScalar(sqlCommand, DesignPropInternalName))
    End Function
    ''' <summary>
    ''' Find-or-create: returns the ID of a value in a master list table, inserting the value first
    ''' if absent. The ID column is the table name plus "ID", e.g. table Manufacturer, column
    ''' Manufacturer gives "Select ManufacturerID From Manufacturer Where Manufacturer='...'". Table
    ''' and column names are spliced in as given.
    ''' </summary>
    Friend Function GetMasterPropertyID(ByVal PropertyTableName As String, ByVal columnName As String, ByVal propertyData As String) As Integer
        ' Doubling each apostrophe keeps the value inside its single-quoted literal, e.g. O'Ring
        ' becomes 'O''Ring'. A Nothing value skips this and concatenates as an empty string,
        ' giving ''.
        If propertyData IsNot Nothing Then
            propertyData = propertyData.Replace("'", "''")
        End If

        Dim sqlCommand As String = "Select " & PropertyTableName & "ID From " & PropertyTableName &
                        " Where " & columnName & "="
        If UseSQLLibrary Then
            sqlCommand = sqlCommand + "N'" + propertyData + "'"
        Else
            sqlCommand = sqlCommand + "'" + propertyData + "'"
        End If

        ' Zero here means no matching row or a failed query, and either case leads to the insert
        ' below.
        Dim ID As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
        If ID = 0 Then
            Dim insertSQL As String
            ' CavityName rows also carry DefinedBy, so a cavity added this way is filed under
            ' NoCategory; other tables get only the one named column.
            If PropertyTableName = "CavityName" Then
                insertSQL = "Insert Into " & PropertyTableName & "(" & columnName & _
                                    ",DefinedBy) Values("
                If UseSQLLibrary Then
                    insertSQL = insertSQL + "N'" + propertyData + "','NoCategory')"
                Else
                    insertSQL = insertSQL + "'" + propertyData + "','NoCategory')"
                End If

            Else
                insertSQL = "Insert Into " & PropertyTableName & "(" & columnName & _
                                    ") Values("
                If UseSQLLibrary Then
                    insertSQL = insertSQL + "N'" + propertyData + "')"
                Else
                    insertSQL = insertSQL + "'" + propertyData + "')"
                End If
            End If

            ' After the insert, the same SELECT runs again to read the ID the new row received; if
            ' it still cannot be read, 0 is returned.
            TransactedCommandExicuteNonQuery(insertSQL)
            ID = GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
        End If

        Return ID
    End Function

#End Region

#Region "getID"
    ''' <summary>
    ''' ModelPropertyID linked to a design property; 0 when there is no link, the column is NULL or
    ''' the name is unknown.
    ''' </summary>
    Public Function GetDesignPropLinkedModelPropertyID(ByVal DesignPropInternalName As String) As Integer
        Dim sqlCommand As String = "Select ModelPropertyID From DesignProperties Where InternalName = ?"
        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand, DesignPropInternalName)
    End Function
    ''' <summary>
    ''' Property ID by display name, bound as a parameter; 0 when not found.
    ''' </summary>
    Public Function GetPropertyID(ByVal displayName As String) As Integer
        Dim sqlCommand As String

        If UseSQLLibrary Then
            sqlCommand = "Select PropertyID From Properties " _
                    + "Where DisplayName = ?"
        Else
            sqlCommand = "Select PropertyID From Properties " _
                    + "Where DisplayName = ?"
        End If


        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand, displayName)
    End Function
    ''' <summary>
    ''' Property ID by InternalName; 0 when not found, which callers can use as a "does not exist"
    ''' signal.
    ''' </summary>
    Public Function GetPropertyIDByInternalName(ByVal InternalName As String) As Integer

        Dim sqlCommand As String = "Select PropertyID From Properties Where InternalName = ?"

        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand, InternalName)
    End Function

    ''' <summary>
    ''' Design property ID by display name; 0 when not found.
    ''' </summary>
    Public Function GetDesignPropertyID(ByVal displayName As String) As Integer
        Dim sqlCommand As String

        If UseSQLLibrary Then
            sqlCommand = "Select PropertyID From DesignProperties " _
                    + "Where DisplayName = ?"
        Else
            sqlCommand = "Select PropertyID From DesignProperties " _
                    + "Where DisplayName = ?"
        End If


        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand, displayName)
    End Function

    ''' <summary>
    ''' UnitCategory of a design property as an integer; NULL or unknown gives 0.
    ''' </summary>
    Public Function GetDesignPropertyUnitCategoryID(ByVal InternalName As String) As Integer
        Dim sqlcommand As String = "Select UnitCategory From DesignProperties" &
                        " where InternalName = ?"
        Return GetIntegerValueUsingCommandExecuteScalar(sqlcommand, InternalName)
    End Function


    ''' <summary>
    ''' PropertyDataType code for a property ID; 0 when the ID is unknown.
    ''' </summary>
    Public Function GetPropertyDataTypeID(ByVal PropID As Integer) As Integer
        Dim SqlCommand As String = "Select PropertyDataType From Properties" &
                        " where PropertyID = " & PropID

        Return GetIntegerValueUsingCommandExecuteScalar(SqlCommand)
    End Function
    ''' <summary>
    ''' SortKey for one type/property pair; 0 when the property is not linked to that component
    ''' type.
    ''' </summary>
    Public Function GetModelPropertySortKey(ByVal compTypeID As Integer, ByVal PropertyID As Integer) As Integer
        Dim sqlCommand As String = "Select SortKey From ComponentProperties " &
                       "Where ComponentTypeID =" & compTypeID & " and PropertyID = " & PropertyID
        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
    End Function
    ''' <summary>
    ''' Same as above against ComponentDesignProperties.
    ''' </summary>
    Public Function GetDesignPropertySortKey(ByVal compTypeID As Integer, ByVal PropertyID As Integer) As Integer
        Dim sqlCommand As String = "Select SortKey From ComponentDesignProperties " &
                       "Where ComponentTypeID =" & compTypeID & " and PropertyID = " & PropertyID
        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
    End Function
    ''' <summary>
    ''' The ID arrives as text and is bound as a string parameter, leaving the provider to compare
    ''' it with the ModelCodeID column.
    ''' </summary>
    Public Function GetCompTypeIdByModelCodeID(ByVal modelCodeID As String) As Integer
        Dim sqlCommand As String = "Select ComponentTypeID From Components " _
                                   & "Where ModelCodeID = ?"

        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand, modelCodeID)
    End Function
    ''' <summary>
    ''' ApplicationID of a component, looked up by its ModelCodeID; 0 when unknown.
    ''' </summary>
    Public Function GetApplicationID(ByVal modelCodeID As String) As Integer
        Dim sqlCommand As String = "Select ApplicationID From Components " _
                                   & "Where ModelCodeID = ?"

        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand, modelCodeID)
    End Function
    ''' <summary>
    ''' A type name is only unique within an application, so both are matched, e.g. ApplicationID 3
    ''' gives "... and ApplicationID=3". Returns 0 when that application has no type of that name;
    ''' the name-based link checks below rely on this.
    ''' </summary>
    Public Function GetCompTypeIDFromCompType(ByVal compType As String, ApplicationID As Integer) As Integer
        Dim sqlCommand As String = "Select ComponentTypeID"
        sqlCommand = sqlCommand +
            " from ComponentTypes"
        sqlCommand = sqlCommand + " where componenttype=" +
            AddQuotes(compType)
        sqlCommand = sqlCommand +
            " and ApplicationID=" +
            CStr(ApplicationID)
        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
    End Function
    ''' <summary>
    ''' ModelCodeID owning a part number; 0 means the part number is not registered, which
    ''' IsPartNumberExists tests.
    ''' </summary>
    Public Function getModelCodeIDbyPartNumber(ByVal PartNumber As String) As Integer
        Dim sqlCommand As String
        If UseSQLLibrary Then
            sqlCommand = "Select ModelCodeID from ComponentPartNumber " _
                    + "Where PartNumber = ?"
        Else
            sqlCommand = "Select ModelCodeID from ComponentPartNumber " _
                    + "Where PartNumber = ?"
        End If


        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand, PartNumber)
    End Function
    ''' <summary>
    ''' modelCode must not be Nothing, since Replace is called on it directly. Apostrophes are
    ''' doubled before the value is put inside quotes; the match is exact, and 0 means no such model
    ''' code.
    ''' </summary>
    Public Function getModelCodeIDbyModelCode(ByVal modelCode As String) As Integer
        modelCode = modelCode.Replace("'", "''")
        Dim sqlCommand As String
        If UseSQLLibrary Then
            sqlCommand = "Select ModelCodeID from Components " _
                    + "Where ModelCode =N'" + modelCode + "'"
        Else
            sqlCommand = "Select ModelCodeID from Components " _
                    + "Where ModelCode ='" + modelCode + "'"
        End If
        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
    End Function
    ''' <summary>
    ''' Uses LIKE, so any wildcard characters the caller puts in modelCode take effect; when several
    ''' models match, ExecuteScalar gives the first row's ID.
    ''' </summary>
    Public Function getModelCodeIDbyModelCodeOrBase(ByVal modelCode As String) As Integer
        Dim sqlCommand As String
        If UseSQLLibrary Then
            sqlCommand = "Select ModelCodeID from Components " _
                    + "Where ModelCode Like ?"
        Else
            sqlCommand = "Select ModelCodeID from Components " _
                    + "Where ModelCode Like ?"
        End If
        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand, modelCode)
    End Function

    ''' <summary>
    ''' Unlike the scalar lookups, returns every ModelCodeID in the base model as a DataTable. The
    ''' Nothing check guards Replace, and a Nothing value then concatenates as ''.
    ''' </summary>
    Public Function getModelCodeIDbyBaseModel(ByVal BaseModel As String) As DataTable
        If BaseModel IsNot Nothing Then
            BaseModel = BaseModel.Replace("'", "''")
        End If
        Dim sqlCommand As String
        If UseSQLLibrary Then
            sqlCommand = "Select ModelCodeID from Components " _
                    + "Where BaseModel =N'" + BaseModel + "'"
        Else
            sqlCommand = "Select ModelCodeID from Components " _
                    + "Where BaseModel ='" + BaseModel + "'"
        End If


        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "ModelCodeID")
    End Function
    ''' <summary>
    ''' MAX over no rows returns NULL, which the integer helper turns into 0, so a component type
    ''' with no properties yields 0.
    ''' </summary>
    Public Function GetMaxSortKey(ByVal compTypeId As Integer) As Integer
        Dim sqlcommand As String = "Select MAX(SortKey) from componentProperties " _
                           & " where ComponentTypeID=" & compTypeId

        Return GetIntegerValueUsingCommandExecuteScalar(sqlcommand)
    End Function
    ''' <summary>
    ''' Same MAX logic for design property links; 0 when the type has none.
    ''' </summary>
    Public Function GetMaxDesignPropertySortKey(ByVal compTypeId As Integer) As Integer
        Dim sqlcommand As String = "Select MAX(SortKey) from componentDesignProperties " _
                           & " where ComponentTypeID=" & compTypeId

        Return GetIntegerValueUsingCommandExecuteScalar(sqlcommand)
    End Function
    ''' <summary>
    ''' Overload keyed by InternalName instead of PropertyID; 0 when unknown.
    ''' </summary>
    Public Function GetPropertyDataTypeID(ByVal InternalName As String) As Integer
        Dim SqlCommand As String = "Select PropertyDataType From Properties" &
                        " where InternalName = ?"

        Return GetIntegerValueUsingCommandExecuteScalar(SqlCommand, InternalName)
    End Function
    ''' <summary>
    ''' Design-property version of the data type lookup; 0 when unknown.
    ''' </summary>
    Public Function GetDesignPropertyDataTypeID(ByVal InternalName As String) As Integer
        Dim SqlCommand As String = "Select PropertyDataType From DesignProperties" &
                        " where InternalName = ?"

        Return GetIntegerValueUsingCommandExecuteScalar(SqlCommand, InternalName)
    End Function
    ''' <summary>
    ''' Count(*) passes through Convert.ToBoolean, so any nonzero count is True, e.g. 2 rows with
    ''' that file name give True.
    ''' </summary>
    Public Function isDocumentExists(ByVal fileName As String) As Boolean
        Dim sqlCommand As String = "Select Count(*) From Document Where FileName = ?"

        Return GetBooleanValueUsingCommandExecuteScalar(sqlCommand, fileName)
    End Function
    ''' <summary>
    ''' Counts root folder rows with this exact path; any nonzero count means it exists.
    ''' </summary>
    Friend Function isDocumentRootFolderExists(ByVal folderPath As String) As Boolean
        Dim sqlCommand As String

        sqlCommand = "Select Count(*) From DocumentMainFolders Where FolderPath = " + AddQuotes(folderPath)

        Dim result As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
        If result = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Reads the isWebFolder flag for a root folder; an unknown path or NULL flag reads as False.
    ''' </summary>
    Friend Function isWebFolder(ByVal folderPath As String) As Boolean
        Dim sqlCommand As String

        sqlCommand = "Select isWebFolder From DocumentMainFolders Where FolderPath = " + AddQuotes(folderPath)

        Dim webFolder As Boolean = GetBooleanValueUsingCommandExecuteScalar(sqlCommand)

        Return webFolder
    End Function
    ''' <summary>
    ''' A root folder counts as used when any subfolder row points at its FolderID.
    ''' </summary>
    Public Function isDocumentRootFolderUsed(ByVal FolderID As Integer) As Boolean
        Dim sqlCommand As String = "Select Count(*) From DocumentSubFolders Where FolderID = " & FolderID
        Dim result As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
        If result = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' A subfolder counts as used when any document row references it.
    ''' </summary>
    Public Function isDocumentSubFolderUsed(ByVal SubFolderID As Integer) As Boolean
        Dim sqlCommand As String = "Select Count(*) From Document Where SubFolderID = " & SubFolderID
        Dim result As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
        If result = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' DescriptionID for a document category name; 0 when the category is unknown.
    ''' </summary>
    Public Function GetDocsDescriptionId(ByVal category As String) As Integer
        Dim sqlCommand As String = "Select DescriptionID From DocumentDescription " _
                               & "Where Description = " & AddQuotes(category)
        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
    End Function
    ''' <summary>
    ''' DocumentID for a file name; 0 when no document has that name.
    ''' </summary>
    Public Function GetDocumentID(ByVal FileName As String) As Integer
        Dim sqlCommand As String = "Select DocumentID From Document " _
                               & "Where FileName = ?"
        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand, FileName)
    End Function
    ''' <summary>
    ''' Removes every ComponentDocuments row for the model through the transacted non-query helper.
    ''' CInt converts the text ID before splicing, so non-numeric text raises an exception here
    ''' instead of reaching the database.
    ''' </summary>
    Public Function DeleteDocumentIDFromModelCodeID(ByVal ModeCodeID As String) As Integer
        Dim currentCount As Integer
        Dim sqlCommand As String = "Delete From ComponentDocuments" _
                               & " Where ModelCodeID=" & CInt(ModeCodeID)
        TransactedCommandExicuteNonQuery(sqlCommand)

        Return currentCount
    End Function
    ''' <summary>
    ''' Returns all document link rows for a model as a DataTable named ComponentDocument; CInt has
    ''' the same numeric-text precondition as the delete above.
    ''' </summary>
    Public Function GetDocumentIDFromModelCodeID(ByVal ModeCodeID As String) As DataTable
        Dim sqlCommand As String = "Select * From ComponentDocuments" _
                               & " Where ModelCodeID=" & CInt(ModeCodeID)
        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "ComponentDocument")
    End Function
    ''' <summary>
    ''' Mixes both styles: the folder name is bound to the single ? and the root folder ID is
    ''' spliced in.
    ''' </summary>
    Public Function GetDocSubFolderID(ByVal SubFolder As String, ByVal RootFolderID As Integer) As Integer
        Dim sqlCommand As String = "Select SubFolderID From DocumentSubFolders" _
                               & " Where FolderName = ? and FolderID=" & RootFolderID

        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand, SubFolder)
    End Function
    ''' <summary>
    ''' FolderID for an exact root folder path; 0 when not registered.
    ''' </summary>
    Public Function GetDocsMainFolderID(ByVal mainFolderPath As String) As Integer
        Dim sqlCommand As String = "Select FolderID From DocumentMainFolders" _
                               & " Where FolderPath = ?"

        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand, mainFolderPath)
    End Function
    ''' <summary>
    ''' UnitCategory for a model property by InternalName; 0 when unknown or NULL.
    ''' </summary>
    Public Function GetPropertyUnitCategoryID(ByVal InternalName As String) As Integer
        Dim sqlcommand As String = "Select UnitCategory From Properties" &
                        " where InternalName = ?"

        Return GetIntegerValueUsingCommandExecuteScalar(sqlcommand, InternalName)
    End Function
    ''' <summary>
    ''' An unknown property or NULL MandatoryItem reads as False.
    ''' </summary>
    Public Function IsPropertyMandatory(ByVal InternalName As String) As Boolean
        Dim sqlCommand As String = "Select MandatoryItem from Properties" _
                                 & " where InternalName= ?"
        Return GetBooleanValueUsingCommandExecuteScalar(sqlCommand, InternalName)
    End Function
    ''' <summary>
    ''' allowedit flag through the Boolean helper; unknown names read as not editable.
    ''' </summary>
    Public Function IsPropertyEditable(ByVal InternalName As String) As Boolean
        Dim sqlCommand As String = "Select allowedit from Properties" _
                                 & " where InternalName= ?"
        Return GetBooleanValueUsingCommandExecuteScalar(sqlCommand, InternalName)
    End Function
    ''' <summary>
    ''' UseMasterList flag; GetPropertyHistoryList uses it to decide whether to trim its list.
    ''' </summary>
    Public Function IsPRopertyHasMasterList(ByVal InternalName As String) As Boolean
        Dim sqlCommand As String = "Select UseMasterList from Properties" _
                                & " where InternalName= ?"
        Return GetBooleanValueUsingCommandExecuteScalar(sqlCommand, InternalName)
    End Function

#End Region

#Region "isExists"

    ''' <summary>
    ''' Reads the stored name back and compares it case-insensitively, so "valve" matches a row
    ''' returned as "VALVE". A missing row gives an empty string, so the result is False unless
    ''' ComponentType itself is empty; ComponentType must not be Nothing, since ToUpper is called on
    ''' it.
    ''' </summary>
    Public Function CompTypeExists(ByVal ComponentType As String, ByVal ApplicationID As Integer) As Boolean
        Dim sqlcommand As String = "Select ComponentType"

        sqlcommand = sqlcommand +
            " from ComponentTypes"
        sqlcommand = sqlcommand +
            " where ApplicationID=" +
            CStr(ApplicationID)
        sqlcommand = sqlcommand + " and componenttype=" + AddQuotes(ComponentType)
        Dim oString As String = GetStringValueUsingCommandExecuteScalar(sqlcommand)
        If ComponentType.ToUpper = oString.ToUpper Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Nonzero count of design properties with that InternalName is True.
    ''' </summary>
    Public Function isDesignProperty(ByVal internalName As String) As Boolean
        Dim sqlcommand As String = "Select Count (*) From DesignProperties Where InternalName = " & AddQuotes(internalName)
        Return GetBooleanValueUsingCommandExecuteScalar(sqlcommand)
    End Function

    ''' <summary>
    ''' Reads LastModelPropId from LastUsedPropertyID; if that table held several rows,
    ''' ExecuteScalar would take the first.
    ''' </summary>
    Private Function GetLastModelPropertyIDUsed() As Integer
        Dim sqlcommand As String = "Select LastModelPropId From LastUsedPropertyID"
        Return GetIntegerValueUsingCommandExecuteScalar(sqlcommand)
    End Function
    ''' <summary>
    ''' Design-property counterpart of the counter read above.
    ''' </summary>
    Private Function GetLastDesignPropertyIDUsed() As Integer
        Dim sqlcommand As String = "Select LastDesignPropId From LastUsedPropertyID"
        Return GetIntegerValueUsingCommandExecuteScalar(sqlcommand)
    End Function

    ''' <summary>
    ''' Resolves the type name to an ID first; an unknown name resolves to 0, and the count then
    ''' runs against ComponentTypeID 0.
    ''' </summary>
    Public Function IsPropertyLinkedToComponentType(ByVal ComponentType As String, ByVal PropertyID As Integer, ByVal ApplicationID As Integer) As Boolean
        Dim compID As Integer = GetCompTypeIDFromCompType(ComponentType, ApplicationID)
        Dim sqlCmd As String = "Select Count(*) From ComponentProperties" _
            & " where  ComponentTypeID =" & compID & "and PropertyID =" & PropertyID
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCmd)
        If Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' A component type counts as used when any component row references it.
    ''' </summary>
    Public Function IsComponentTypeUsed(ByVal compID As Integer) As Boolean
        Dim sqlCmd As String = "Select Count(*) From Components" _
           & " where  ComponentTypeID =" & compID
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCmd)
        If Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Matches the argument against GroupInternalName in ComponentTypeGroup.
    ''' </summary>
    Public Function IsComponentTypeGrpExist(ByVal ComponentType As String) As Boolean
        Dim sqlCmd As String = "Select Count(*) From ComponentTypeGroup" _
          & " where  GroupInternalName = ? "
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCmd, ComponentType)
        If Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Two positional parameters: OleDb binds by order, so ComponentType fills the first ? and
    ''' ApplicationID the second, both sent as text.
    ''' </summary>
    Public Function IsComponentTypeExist(ByVal ComponentType As String, ByVal ApplicationID As String) As Boolean
        Dim sqlCmd As String = "Select Count(*) From ComponentTypes" _
    & " where  ComponentType = ? and ApplicationID = ?"
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCmd, ComponentType, ApplicationID)
        If Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' A property counts as used when it is linked to any component type.
    ''' </summary>
    Public Function IsPropertyUsed(ByVal PropertyID As Integer) As Boolean
        Dim sqlCmd As String = "Select Count(*) From ComponentProperties" _
            & " where  PropertyID = " & PropertyID
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCmd)
        If Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' ID-based check of one specific type/property link.
    ''' </summary>
    Public Function IsPropertyLinkedToComponentType(ByVal comptypeID As Integer, ByVal PropertyID As Integer) As Boolean
        Dim sqlCmd As String = "Select Count(*) From ComponentProperties" _
            & " where  ComponentTypeID =" & comptypeID & " and PropertyID = " & PropertyID
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCmd)
        If Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Counts uses of the property in ComponentDisplayProperties.
    ''' </summary>
    Public Function IsDisplayPropertyUsed(ByVal PropertyID As Integer) As Boolean
        Dim sqlCmd As String = "Select Count(*) From ComponentDisplayProperties" _
            & " where  PropertyID = " & PropertyID
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCmd)
        If Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' A design property counts as used when any component type links it.
    ''' </summary>
    Public Function IsDesignPropertyUsed(ByVal PropertyID As Integer) As Boolean
        Dim sqlCmd As String = "Select Count(*) From ComponentDesignProperties" _
            & " where PropertyID = " & PropertyID
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCmd)
        If Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Resolves the type name within the application, then delegates to the ID overload below.
    ''' </summary>
    Public Function IsDesignPropertyLinkedToComponentType(ByVal ComponentType As String, ByVal PropertyID As Integer, ByVal ApplicationID As Integer) As Boolean
        Dim compID As Integer = GetCompTypeIDFromCompType(ComponentType, ApplicationID)
        Dim ret As Boolean = IsDesignPropertyLinkedToComponentType(compID, PropertyID)
        Return ret
    End Function
    ''' <summary>
    ''' Nonzero count of the type/design-property pair means they are linked.
    ''' </summary>
    Public Function IsDesignPropertyLinkedToComponentType(ByVal comptypeID As Integer, ByVal PropertyID As Integer) As Boolean
        Dim sqlCmd As String = "Select Count(*) From ComponentDesignProperties" _
            & " where  ComponentTypeID =" & comptypeID & " and PropertyID = " & PropertyID
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCmd)
        If Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Table and column names are spliced in and only the value is bound, e.g.
    ''' ("Manufacturer","Manufacturer","X") gives "Select Count( *) from Manufacturer Where
    ''' Manufacturer = ?".
    ''' </summary>
    Friend Function IsMasterPropertyValueExists(ByVal TableName As String, ByVal FiledName As String, ByVal Value As String) As Boolean

        Dim sqlCommand As String = "Select Count( *) from " & TableName & " Where " & FiledName & " = ?"
        Dim currentCount As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCommand, Value)
        If currentCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' The string GetTableName returns is used as the table name, and FieldName, as it stands after
    ''' that call, as the column.
    ''' </summary>
    Friend Function IsMasterPropertyValueExists(ByVal internalName As String, ByVal PropertyValue As String) As Boolean
        Dim TableName As String = String.Empty
        Dim FieldName As String = String.Empty
        Dim valueUsed As String = GetTableName(internalName, TableName, FieldName)
        Return IsMasterPropertyValueExists(valueUsed, FieldName, PropertyValue)
    End Function
    ''' <summary>
    ''' Exact-match existence check against the Manufacturer master list.
    ''' </summary>
    Public Function IsManufacturerExists(ByVal manufacturer As String) As Boolean
        Dim sqlCommand As String = "Select Count( *) from Manufacturer Where Manufacturer = ?"
        Dim currentCount As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCommand, manufacturer)
        If currentCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Exact-match existence check against CavityName; unlike GetCavityID, it never inserts.
    ''' </summary>
    Public Function IsCavityExists(ByVal Name As String) As Boolean
        Dim sqlCommand As String = "Select Count( *) from CavityName Where CavityName = ?"
        Dim currentCount As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCommand, Name)
        If currentCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Resolves the category to its ID first; an unknown category gives 0, so the count runs
    ''' against DescriptionId 0.
    ''' </summary>
    Public Function IsDocsDescriptionUsed(ByVal CategoryName As String) As Boolean
        Dim DescriptionID As Integer = GetDocsDescriptionId(CategoryName)
        Dim sqlCommand As String = "Select Count( *) from Document Where DescriptionId = " & DescriptionID
        Dim currentCount As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
        If currentCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' A model family exists when any component carries it as BaseModel.
    ''' </summary>
    Private Function IsModelFamilyExists(ByVal ModelFamily As String) As Boolean
        Dim sqlCommand As String = "Select Count( *) from Components Where BaseModel = ?"
        Dim currentCount As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCommand, ModelFamily)
        If currentCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Relies on getModelCodeIDbyModelCode, where any ID above 0 means found; a Nothing argument
    ''' throws there.
    ''' </summary>
    Public Function IsModelCodeExists(ByVal ModelCode As String) As Boolean
        Dim modelCodeID As Integer = getModelCodeIDbyModelCode(ModelCode)
        If modelCodeID > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' True when any component already has this exact description.
    ''' </summary>
    Private Function IsDescriptionExists(ByVal description As String) As Boolean
        Dim sqlCommand As String = "Select Count( *) from Components Where Description = ?"
        Dim currentCount As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCommand, description)
        If currentCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Counts symbol links to the model; any link makes it True.
    ''' </summary>
    Private Function isCompDataLinkedToSymbol(ByVal ModelCodeID As Integer) As Boolean
        Dim sqlCommand As String = "Select Count(*) From SymbolComponentLink" _
            & " where ModelCodeID = " & ModelCodeID
        Dim CompLinkCount As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
        If CompLinkCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Checks whether the model appears as an accessory of any model, not of one particular model.
    ''' </summary>
    Private Function IsAcceessoryLinkedToAnyModel(ByVal ModelCodeID As Integer) As Boolean
        Dim sqlCommand As String = "Select Count(*) From ComponentAccessories" _
            & " where AccessoryModelCodeID = " & ModelCodeID
        Dim currentCount As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
        If currentCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' True when this exact document/model pair is already linked.
    ''' </summary>
    Public Function IsDocumentLinkedToModel(ByVal DocumentID As Integer, ByVal ModelCodeID As Integer) As Boolean
        Dim sqlCommand As String = "Select Count(*) From ComponentDocuments" _
            & " where DocumentID = " & DocumentID & " and ModelCodeID = " & ModelCodeID
        Dim currentCount As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
        If currentCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' True when this accessory is already linked to this model.
    ''' </summary>
    Public Function IsAcceessoryLinkedToModel(ByVal AccessoryID As Integer, ByVal ModelCodeID As Integer) As Boolean
        Dim sqlCommand As String = "Select Count(*) From ComponentAccessories" _
            & " where AccessoryModelCodeID = " & AccessoryID & " and ModelCodeID = " & ModelCodeID
        Dim currentCount As Integer = GetIntegerValueUsingCommandExecuteScalar(sqlCommand)
        If currentCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' The table name comes from the caller and is spliced in; the count is read as a Boolean, so
    ''' nonzero means linked.
    ''' </summary>
    Private Function IsPropertyLinkedToModelCode(ByVal TableName As String, ByVal ModelCodeID As Integer) As Boolean
        Dim sqlCommand As String = "Select Count( *) From " & TableName & " Where ModelCodeID =" & ModelCodeID
        Return GetBooleanValueUsingCommandExecuteScalar(sqlCommand)
    End Function
    ''' <summary>
    ''' A part number exists when it maps to a ModelCodeID above 0.
    ''' </summary>
    Public Function IsPartNumberExists(ByVal PartNumber As String) As Boolean
        Dim modelCodeID As Integer = getModelCodeIDbyPartNumber(PartNumber)

        If modelCodeID > 0 Then
            Return True
        Else
            Return False
        End If


    End Function
    ''' <summary>
    ''' Nonzero count of the exact description text means it exists.
    ''' </summary>
    Public Function IsDocDescriptionExists(ByVal Description As String) As Boolean
        Dim sqlCommand As String = "Select Count( *) from DocumentDescription Where Description = ?"
        Return GetBooleanValueUsingCommandExecuteScalar(sqlCommand, Description)
    End Function
    ''' <summary>
    ''' Display name uniqueness check in Properties; the name is bound as a parameter in either
    ''' mode.
    ''' </summary>
    Public Function IsModelPropertyDisplayNameExists(ByVal displayName As String) As Boolean
        Dim sqlcommand As String
        If UseSQLLibrary = True Then
            sqlcommand = "Select Count(*) From Properties Where DisplayName = ?"
        Else
            sqlcommand = "Select Count(*) From Properties Where DisplayName = ?"
        End If

        Return GetBooleanValueUsingCommandExecuteScalar(sqlcommand, displayName)
    End Function
    ''' <summary>
    ''' Existence check of a model property by InternalName.
    ''' </summary>
    Public Function IsModelPropertyExists(ByVal InternalName As String) As Boolean

        Dim sqlcommand As String = "Select Count(*) From Properties Where InternalName = ?"

        Return GetBooleanValueUsingCommandExecuteScalar(sqlcommand, InternalName)
    End Function
    ''' <summary>
    ''' Display name uniqueness check in DesignProperties.
    ''' </summary>
    Friend Function isDesignPropertyDisplayNameExists(ByVal displayName As String) As Boolean
        Dim sqlcommand As String
        If UseSQLLibrary = True Then
            sqlcommand = "Select Count(*) From DesignProperties Where DisplayName = ?"
        Else
            sqlcommand = "Select Count(*) From DesignProperties Where DisplayName = ?"
        End If

        Return GetBooleanValueUsingCommandExecuteScalar(sqlcommand, displayName)
    End Function
#End Region

    ''' <summary>
    ''' Convert.ToInt32 maps Nothing (no row or failed query) to 0, and DBNull or non-numeric text
    ''' throws and is caught as 0. Count(*)=3 gives 3, MAX over no rows gives 0, and a double rounds
    ''' to the nearest even, so 2.5 gives 2.
    ''' </summary>
    Private Function GetIntegerValueUsingCommandExecuteScalar(ByVal sqlCommandText As String) As Integer
        Dim result As Integer
        Dim value As Object = GetValueUsingCommandExecuteScalar(sqlCommandText)
        Try
            result = Convert.ToInt32(value)
        Catch ex As Exception
            result = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Nothing becomes an empty string, and DBNull.ToString also yields an empty string, so a NULL
    ''' column and a missing row look the same.
    ''' </summary>
    Private Function GetStringValueUsingCommandExecuteScalar(ByVal sqlCommandText As String) As String
        Dim value As Object = GetValueUsingCommandExecuteScalar(sqlCommandText)
        If value Is Nothing Then
            Return String.Empty
        Else
            Return value.ToString()
        End If
    End Function

    ''' <summary>
    ''' Nonzero numbers give True and "True"/"False" text parses; DBNull or other text throws and is
    ''' caught as False, as does Nothing.
    ''' </summary>
    Private Function GetBooleanValueUsingCommandExecuteScalar(ByVal sqlCommandText As String) As Boolean
        Dim result As Boolean
        Dim value As Object = GetValueUsingCommandExecuteScalar(sqlCommandText)
        Try
            result = Convert.ToBoolean(value)
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Runs the text on oConn, which must be open; ExecuteScalar returns the first column of the
    ''' first row, or Nothing when no rows come back. Any exception, such as a syntax error or a
    ''' closed connection, is swallowed and becomes Nothing.
    ''' </summary>
    Private Function GetValueUsingCommandExecuteScalar(ByVal sqlCommandText As String) As Object
        Dim result As Object
        Dim oCommand As OleDbCommand
        Try
            oCommand = New OleDbCommand(sqlCommandText, oConn)
            result = oCommand.ExecuteScalar()
        Catch ex As Exception
            result = Nothing
        Finally
            oCommand = Nothing
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Parameterised twin of the integer helper with the same conversion rules.
    ''' </summary>
    Private Function GetIntegerValueUsingCommandExecuteScalar(ByVal sqlCommandText As String, ByVal ParamArray parameterValues() As String) As Integer
        Dim result As Integer
        Dim value As Object = GetValueUsingCommandExecuteScalar(sqlCommandText, parameterValues)
        Try
            result = Convert.ToInt32(value)
        Catch ex As Exception
            result = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Parameterised twin of the string helper; Nothing and NULL both give an empty string.
    ''' </summary>
    Private Function GetStringValueUsingCommandExecuteScalar(ByVal sqlCommandText As String, ByVal ParamArray parameterValues() As String) As String
        Dim value As Object = GetValueUsingCommandExecuteScalar(sqlCommandText, parameterValues)
        If value Is Nothing Then
            Return String.Empty
        Else
            Return value.ToString()
        End If
    End Function

    ''' <summary>
    ''' Parameterised twin of the Boolean helper; any failure reads as False.
    ''' </summary>
    Private Function GetBooleanValueUsingCommandExecuteScalar(ByVal sqlCommandText As String, ByVal ParamArray parameterValues() As String) As Boolean
        Dim result As Boolean
        Dim value As Object = GetValueUsingCommandExecuteScalar(sqlCommandText, parameterValues)
        Try
            result = Convert.ToBoolean(value)
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Each value is added under the name "?" in array order; OleDb binds positionally, so the
    ''' array must follow the order of the placeholders in the text. Exceptions become Nothing, as
    ''' in the unparameterised version.
    ''' </summary>
    Private Function GetValueUsingCommandExecuteScalar(ByVal sqlCommandText As String, ByVal ParamArray parameterValues() As String) As Object
        Dim result As Object
        Dim oCommand As OleDbCommand
        Try
            oCommand = New OleDbCommand(sqlCommandText, oConn)
            For Each parameterValue As String In parameterValues
                ' A Nothing value is bound as an empty string, so it matches rows whose column is
                ' '' rather than rows where it is NULL.
                oCommand.Parameters.AddWithValue("?", If(parameterValue, String.Empty))
            Next
            result = oCommand.ExecuteScalar()
        Catch ex As Exception
            result = Nothing
        Finally
            oCommand = Nothing
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Delegates to mvarHyDrawGenData and returns its unit type unchanged.
    ''' </summary>
    Public Function GetCurrentDataUnitType() As Utilities.EnumUnitType
        Dim unitType As Utilities.EnumUnitType = mvarHyDrawGenData.GetCurrentDataUnitType()
        Return unitType
    End Function

    ''' <summary>
    ''' Builds the value list for a property's history dropdown. A Yes/No property gets the two
    ''' localized words; otherwise the values come from GetModelPropertyValues. The result is
    ''' Nothing when that call fails or yields no rows.
    ''' </summary>
    Public Function GetPropertyHistoryList(ByVal PropInternalName As String, oProperties As Data.DataTable) As String()
        ' Yes/No properties skip the database entirely and return the resource strings for "Yes"
        ' and "No" in that order.
        If Me.IsYesNoProperty(PropInternalName) = True Then
            Dim oYesNo(1) As String
            oYesNo(0) = oResManager.GetString("Yes")
            oYesNo(1) = oResManager.GetString("No")
            Return oYesNo
        End If

        Dim dt As DataTable = Nothing
        ' Any exception from the value query is swallowed, leaving dt as Nothing, which leads to
        ' the Nothing return at the end.
        Try
            dt = GetModelPropertyValues(PropInternalName, oProperties)
        Catch ex As Exception

        End Try

        If dt Is Nothing = False Then
            Dim firstIndex As Integer = 0
            Dim totalCount As Integer = dt.Rows.Count
            'To make dropdown list for property history not to exist 5 items
            'if the list has more than five items because dropdown list for property history not useful
            If totalCount > 5 Then

                ' Master-list properties keep every row; the others keep only the last five, e.g.
                ' 8 rows give firstIndex 3.
                If Me.IsPRopertyHasMasterList(PropInternalName) = False Then
                    firstIndex = totalCount - 5
                End If

            End If
            If dt.Rows.Count > 0 Then
                ' The upper bound is totalCount - firstIndex - 1, e.g. 8 rows with firstIndex 3
                ' give bound 4, so five slots hold rows 3 to 7.
                Dim oString(totalCount - (firstIndex + 1)) As String
                Dim itemIndex As Integer
                itemIndex = 0
                For i As Integer = firstIndex To totalCount - 1
                    oString(itemIndex) = CStr(dt.Rows(i).Item(0))
                    itemIndex = itemIndex + 1
                Next
                Return (oString)
            Else
                ' An empty result gives Nothing rather than an empty array, so callers must check
                ' for Nothing.
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function


End Class
End Namespace

' Reads and writes the property, display-property and document-folder tables by building SQL text
' and running it through the class's helpers for adapters, scalars and transacted commands. The
' pick-list methods turn query results into string arrays and return Nothing when there is nothing
' to list. UpdateDatabaseForDisplayProperties creates three display-property tables in one
' transaction and then fills them from the existing model and design properties. DisplayProperties
' rows join DisplayPropertyInfo rows by DisplayPropID, and they join component types through
' ComponentDisplayProperties. The sort-key methods keep each component type's model properties in
' order, and ChangeRootFolder moves document subfolders from one root to another.
Imports System.Data.OleDb
Imports System.IO
Imports VestLocalization
Imports System.ComponentModel
Imports System.Globalization

Namespace FenroVel
Partial Public Class ComponentData : Implements IDisposable


#Region "Member Variables"
#End Region

#Region "Property Selection List"
    ''' <summary>
    ''' Builds the choices offered for one property. The data type is read from the first row of
    ''' oProperties, so that table must hold at least one row or Rows(0) throws. Yes/No properties
    ''' get a fixed pair of localized strings. Every other property gets its stored values.
    ''' </summary>
    Public Function GetPropertySelectionList(ByVal PropInternalName As String, ByVal oProperties As DataTable) As String()

        Dim Properties() As String
        ' The data type decides which branch runs; Yes/No never reaches the database query below.
        Dim PropDataType As Integer = oProperties.Rows(0).Item("PropertyDataType")
        If IsYesNoProperty(PropDataType) Then
            ReDim Properties(1)
            Properties(0) = oResManager.GetString("Yes")
            Properties(1) = oResManager.GetString("No")
            Return Properties
        End If

        Dim oDt As DataTable = Nothing
        ' Any failure in the query is swallowed and leaves oDt as Nothing, so the caller receives
        ' Nothing rather than an exception.
        Try
            oDt = GetModelPropertyValues(PropInternalName, oProperties)
        Catch ex As Exception

        End Try

        If Not oDt Is Nothing Then
            Dim StartIndex As Integer = 0
            Dim TotalRowCount As Integer = oDt.Rows.Count
            Dim RowsCount As Integer = 0
            If (oDt.Rows.Count > 0) Then
                ' StartIndex is 0, so the upper bound is TotalRowCount - 1. With 3 rows the array
                ' is Properties(0 To 2), one slot per row.
                ReDim Properties(TotalRowCount - (StartIndex + 1))
                Dim PropIndex As Integer = 0
                For PropertyRowIndex As Integer = StartIndex To TotalRowCount - 1
                    ' Only the first column of each row is taken as the display text.
                    Properties(PropIndex) = oDt.Rows(PropertyRowIndex).Item(0)
                    PropIndex = PropIndex + 1

                Next
                Return Properties
            Else
                ' An empty result gives Nothing, not a zero-length array, so callers must test for
                ' Nothing in both the empty and the failed cases.
                Return Nothing
            End If
        Else
            Return Nothing
        End If

    End Function
#End Region

#Region "Component Type List"
    ''' <summary>
    ''' Returns the names of the component types for an application. IsSubSystem is tested first, so
    ''' when both flags are True the accessory query is skipped and the symbol query with
    ''' IsSubSystem = True runs instead.
    ''' </summary>
    Public Function GetComponentTypeList(ByVal applicationID As Integer, ByVal Accessories As Boolean, ByVal IsSubSystem As Boolean) As String()
        Dim CompTypeList() As String
        Dim oDt As DataTable = Nothing
        Try
            If IsSubSystem Then
                oDt = GetComponentTypesWithSymbol(applicationID, IsSubSystem)
            Else
                If Accessories Then
                    ' Accessories come from their own query, whatever their visibility.
                    oDt = GetComponentTypeAcce(applicationID) '20090730-29359 - Need to get accessories consider visible or not
                Else
                    oDt = GetComponentTypesWithSymbol(applicationID, IsSubSystem)
                End If
            End If
        Catch ex As Exception

        End Try

        If Not oDt Is Nothing Then
            If (oDt.Rows.Count > 0) Then
                ReDim CompTypeList(oDt.Rows.Count - 1)
                For CompIndex As Integer = 0 To oDt.Rows.Count - 1
                    ' Column 1 of each row holds the type name that is listed. Column 0 is not
                    ' used here.
                    CompTypeList(CompIndex) = oDt.Rows(CompIndex).Item(1)
                Next
                Return CompTypeList
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If

    End Function
#End Region

#Region "Change Root Folder"

    ''' <summary>
    ''' Counts the DocumentSubFolders rows whose name and parent root match. Any nonzero count means
    ''' the subfolder already exists under that root.
    ''' </summary>
    Private Function isDocumentSubFolderExists(ByVal SubfolderPath As String, ByVal RootFolderID As Integer) As Boolean
        Dim SearchCriteria As String = "Select Count(*) From DocumentSubFolders Where FolderName = " + AddQuotes(SubfolderPath) + " And FolderID =" & RootFolderID
        Dim RetVal As Integer = Me.GetIntegerValueUsingCommandExecuteScalar(SearchCriteria)
        If RetVal = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Lists the names of the subfolders directly under one root folder ID. ChangeRootFolder walks
    ''' this list.
    ''' </summary>
    Private Function GetSubFolders(ByVal RootFolderID As Integer) As DataTable
        Dim tSQL As String
        tSQL = "Select FolderName " & " FROM DocumentSubFolders Where FolderID =" & RootFolderID
        Return FillUsingAdapterAndReturnDataTable(tSQL, "SubFolders")
    End Function

    ''' <summary>
    ''' Repoints every document from one subfolder ID to another. This runs before the old subfolder
    ''' is deleted, so documents are never left pointing at a removed ID.
    ''' </summary>
    Private Function UpdateDocumentSubFolderID(ByVal oldFSubolderID As Integer, ByVal newSubFolderID As Integer) As Boolean
        Dim tSQL As String = "Update Document set SubFolderID=" & newSubFolderID & " Where SubFolderID=" & oldFSubolderID
        Return Me.TransactedCommandExicuteNonQuery(tSQL)
    End Function

    ''' <summary>
    ''' Moves every subfolder of the old root under the new root. Both roots are looked up by path
    ''' first. The method ends with True whatever the individual updates and deletes return.
    ''' </summary>
    Public Function ChangeRootFolder(ByVal oldFolderPath As String, ByVal newFolderPath As String) As Boolean
        Dim oldRootID As Integer = GetDocsMainFolderID(oldFolderPath)
        Dim newRootID As Integer = GetDocsMainFolderID(newFolderPath)
        Dim oDt As DataTable = GetSubFolders(oldRootID)
        For Row As Integer = 0 To oDt.Rows.Count - 1
            Dim SubFolderPath As String = oDt.Rows(Row).Item(0).ToString()
            ' When the new root already has a subfolder of the same name, the two are merged:
            ' documents move to the existing subfolder and the old subfolder row is deleted. For
            ' example, "Specs" under both roots ends with one "Specs" under the new root that
            ' holds all the documents.
            If isDocumentSubFolderExists(SubFolderPath, newRootID) Then
                Dim newSubFolderID As Integer = GetDocSubFolderID(SubFolderPath, newRootID)
                Dim oldSubFolderID As Integer = GetDocSubFolderID(SubFolderPath, oldRootID)
                ' The update must run before DeleteDocsSubFolder, because the old ID is what
                ' selects the documents to move.
                UpdateDocumentSubFolderID(oldSubFolderID, newSubFolderID)
                DeleteDocsSubFolder(oldSubFolderID)
            Else
                ' With no clash, the subfolder row itself is re-parented by changing its FolderID,
                ' so its ID and its documents stay as they are.
                Dim tSQL As String
                tSQL = "Update DocumentSubFolders set FolderID=" & newRootID & " Where FolderID=" & oldRootID & " And FolderName = " + AddQuotes(SubFolderPath)
                TransactedCommandExicuteNonQuery(tSQL)
            End If

        Next
        Return True
    End Function

#End Region


#Region "Properties Selection List"

    ''' <summary>
    ''' Links a property to every non-subsystem component type of the application. A WithpropertyID
    ''' of 0 appends the property after each type's current last sort key. Otherwise only the types
    ''' already linked to WithpropertyID get it, placed one sort key after that property.
    ''' </summary>
    Public Sub AddPropertyToAllComponentTypes(ByVal ApplicationID As Integer, ByVal PropertyID As Integer, Optional ByVal WithpropertyID As Integer = 0)

        Dim oDt As DataTable = GetComponentTypesWithSymbol(ApplicationID, False)
        If oDt Is Nothing Then Return
        If oDt.Rows.Count > 0 Then
            For CT As Integer = 0 To oDt.Rows.Count - 1
                If WithpropertyID = 0 Then
                    ' GetMaxSortKey gives the type's highest key, so with keys 1..5 the new link
                    ' gets 6.
                    Dim MaxSortKey As Integer = GetMaxSortKey(oDt.Rows(CT).Item("ComponentTypeID"))
                    LinkPropertytoComponentType(oDt.Rows(CT).Item("ComponentTypeID"), PropertyID, MaxSortKey + 1)
                Else
                    ' Types that lack the anchor property are skipped entirely in this mode, so
                    ' they receive no link at all.
                    If IsPropertyLinkedToComponentType(oDt.Rows(CT).Item("ComponentTypeID"), WithpropertyID) Then
                        Dim PropertySortKey As Integer = GetModelPropertySortKey(oDt.Rows(CT).Item("ComponentTypeID"), WithpropertyID)
                        ' Unlike InsertModelPropertyLinktoComponentType, this path shifts no later
                        ' sort keys before using anchor key + 1.
                        LinkPropertytoComponentType(oDt.Rows(CT).Item("ComponentTypeID"), PropertyID, PropertySortKey + 1)
                    End If
                End If

            Next
        End If

    End Sub


    ''' <summary>
    ''' Name-based entry point. It resolves both names to IDs and delegates to the ID overload. An
    ''' empty WithProperty leaves WithpropertyID at 0, which selects append-at-end placement.
    ''' </summary>
    Public Sub AddPropertyToAllComponentTypes(ByVal ApplicationID As Integer, ByVal PropertyName As String, Optional ByVal WithProperty As String = "")

        Dim PropertyID As Integer
        Dim WithpropertyID As Integer = 0

        PropertyID = GetPropertyID(PropertyName)

        If WithProperty <> String.Empty Then
            WithpropertyID = GetPropertyID(WithProperty)
        End If
        AddPropertyToAllComponentTypes(ApplicationID, PropertyID, WithpropertyID)

    End Sub

#End Region

#Region "Logging"
    Public Shared Sub Log(ByVal str As String)
    End Sub
#End Region

#Region "File Path"
    ''' <summary>
    ''' Builds a data sheet's full location from one row. Column 1 is the file ID, 2 the caption, 3
    ''' the folder, 4 the root folder and 5 the URL flag. The flag picks "/" or "\" as the
    ''' separator.
    ''' </summary>
    Friend Shared Function GetDataSheetFilePath(ByVal oRowArr As DataRow) As String
        Dim DataSheetPath As String = String.Empty
        Dim fName As String = String.Empty
        Dim ID As String = oRowArr.Item(1)
        Dim Caption As String = oRowArr.Item(2)
        Dim Folder As String = oRowArr.Item(3)
        Dim RootFolder As String = oRowArr.Item(4)
        Dim IsURLformat As Boolean = oRowArr.Item(5)

        If Not IsURLformat Then
            ' A separator is inserted only when Folder lacks a leading one. Root "C:\Docs" with
            ' Folder "Sheets" gives "C:\Docs\Sheets", while Folder "\Sheets" gives the same result
            ' without a doubled separator. A root that already ends in a separator is not checked.
            If Not Folder.StartsWith("\") Then
                DataSheetPath = RootFolder & "\" & Folder
            Else
                DataSheetPath = RootFolder & Folder
            End If
            ' A trailing separator is guaranteed so the ID can be appended directly.
            ' "C:\Docs\Sheets" with ID "42" ends as "C:\Docs\Sheets\42".
            If Not DataSheetPath.EndsWith("\") Then DataSheetPath = DataSheetPath & "\"
        Else
            If Not Folder.StartsWith("/") Then
                DataSheetPath = RootFolder & "/" & Folder
            Else
                DataSheetPath = RootFolder & Folder
            End If
            If Not DataSheetPath.EndsWith("/") Then DataSheetPath = DataSheetPath & "/"

        End If
        DataSheetPath = DataSheetPath & ID
        'File Name Is Defined By the File ID Only
        'File Name will be same as it is stored in Database

        Return DataSheetPath
    End Function
#End Region

#Region "Display Property"
    ''' <summary>
    ''' Creates the display-property schema and seeds it. The three CREATE TABLE statements share
    ''' one transaction, so a failure in any of them rolls back the tables already created in it.
    ''' GetDataType turns the generic type names into the current backend's column types.
    ''' </summary>
    Public Function UpdateDatabaseForDisplayProperties() As Boolean
        Dim tSQL As String

        tSQL = "CREATE TABLE DisplayProperties (" &
        "PropertyID " & GetDataType("COUNTER") & " CONSTRAINT PrimaryKey PRIMARY KEY, " &
        "InternalName " & GetDataType("TEXT(50)") & " UNIQUE, " &
        "DisplayName " & GetDataType("TEXT(50)") & ")"

        Dim oTrans As OleDbTransaction = Nothing
        Try
            ' If no transaction can be started, the method returns False before any table is
            ' created.
            oTrans = oConn.BeginTransaction
        Catch ex As Exception
            Return False
        End Try

        If CommandExicuteNonQuery(tSQL, oTrans) Then
            tSQL = "CREATE TABLE DisplayPropertyInfo (" &
            "DisplayPropID " & GetDataType("long") & ", " &
            "PropertyID " & GetDataType("long") & ", " &
            "isDesignProperty " & GetDataType("LOGICAL") & ", " &
            "Prefix " & GetDataType("TEXT(20)") & ", " &
            "Suffix " & GetDataType("TEXT(20)") & ", " &
            "ShowUnit " & GetDataType("LOGICAL") & ", " &
            "PropIndex " & GetDataType("Integer") & " )"
            If CommandExicuteNonQuery(tSQL, oTrans) Then
                tSQL = "CREATE TABLE ComponentDisplayProperties (" &
                "ComponentTypeID " & GetDataType("long") & ", " &
                "PropertyID  " & GetDataType("long") & ", " &
                "isVisible " & GetDataType("LOGICAL") & ")"
                If CommandExicuteNonQuery(tSQL, oTrans) Then

                    ' The seeding inserts below use their own transacted calls, so the tables must
                    ' be committed before they run.
                    oTrans.Commit()
                    oTrans.Dispose()
                    ' Model properties are seeded before design properties. The True result
                    ' reflects only the table creation; the two seeding results are not inspected.
                    AddDisplayPropertiesForModelProperty()
                    AddDisplayPropertiesForDesignProperty()
                    Return True
                Else
                    oTrans.Rollback()
                    oTrans.Dispose()
                    Return False
                End If
            Else
                oTrans.Rollback()
                oTrans.Dispose()
                Return False
            End If
        Else
            oTrans.Rollback()
            oTrans.Dispose()
            Return False
        End If

    End Function

    ''' <summary>
    ''' Creates one display property for each displayable design property. Each gets an info row
    ''' marked as a design property at PropIndex 1, and each is linked, visible, to every component
    ''' type that carries the design property. The method returns False at the first failed insert,
    ''' and rows written before that stay in place.
    ''' </summary>
    Private Function AddDisplayPropertiesForDesignProperty() As Boolean

        Dim oDt As DataTable = GetDisplayableDesignProperties()
        For Each oRow As DataRow In oDt.Rows
            Dim PropID As Integer = oRow.Item("PropertyID")
            Dim PropInt As String = oRow.Item("InternalName")
            Dim PropName As String = oRow.Item("DisplayName")
            Dim PropDataType As Integer = oRow.Item("PropertyDataType")
            Dim ShowUnitDefault As Boolean = False
            ' Only Number-typed properties show their unit by default. All others start with
            ' ShowUnit off.
            If PropDataType = genPropertydataType.Number Then ShowUnitDefault = True
            If AddDisplayProperty(PropName, PropInt) = True Then
                ' The new autonumber ID is read back by display name here, while the
                ' model-property path reads it by its UNIQUE InternalName.
                Dim DisplayPropID As Integer = GetDisplayPropertyID(PropName)
                If (AddDisplayPropertyInfo(DisplayPropID, PropID, True, String.Empty, String.Empty, ShowUnitDefault, 1) = True) Then
                    ' Links come from ComponentDesignProperties, so only component types that use
                    ' this design property get it.
                    Dim oDtComput As DataTable = GetComponentsWithDesignProperty(PropID)
                    For Each ComponentRow As DataRow In oDtComput.Rows
                        Dim ComponentTypeId As Integer = ComponentRow.Item("ComponentTypeId")
                        If (AddComponentDisplayProperty(DisplayPropID, ComponentTypeId, True) = False) Then
                            Return False
                        End If
                    Next
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Next
        Return True
    End Function

    ''' <summary>
    ''' The model-property counterpart of the design-property seeding. Info rows are marked
    ''' isDesignProperty = False, and component types come from ComponentProperties instead of
    ''' ComponentDesignProperties.
    ''' </summary>
    Private Function AddDisplayPropertiesForModelProperty() As Boolean

        Dim oDt As DataTable = GetDisplayableModelProperties()
        For Each oRow As DataRow In oDt.Rows
            Dim PropID As Integer = oRow.Item("PropertyID")
            Dim PropInt As String = oRow.Item("InternalName")
            Dim PropName As String = oRow.Item("DisplayName")
            Dim PropDataType As Integer = oRow.Item("PropertyDataType")
            Dim ShowUnitDefault As Boolean = False
            ' Number-typed properties default to showing their unit, the same rule the design path
            ' uses.
            If PropDataType = genPropertydataType.Number Then ShowUnitDefault = True
            If AddDisplayProperty(PropName, PropInt) = True Then
                ' The new row's PropertyID is an autonumber, so it is read back by InternalName,
                ' which is UNIQUE.
                Dim DisplayPropID As Integer = GetIntegerValueUsingCommandExecuteScalar("Select PropertyID From DisplayProperties Where InternalName = " + AddQuotes(PropInt))
                If (AddDisplayPropertyInfo(DisplayPropID, PropID, False, String.Empty, String.Empty, ShowUnitDefault, 1) = True) Then
                    Dim oDtComput As DataTable = GetComponentsWithProperty(PropID)
                    For Each ComponentRow As DataRow In oDtComput.Rows
                        Dim ComponentTypeId As Integer = ComponentRow.Item("ComponentTypeId")
                        If (AddComponentDisplayProperty(DisplayPropID, ComponentTypeId, True) = False) Then
                            Return False
                        End If
                    Next
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Next
        Return True
    End Function


    ''' <summary>
    ''' Returns every display property, all columns, sorted by display name for listing.
    ''' </summary>
    Public Function GetDisplayProperties() As DataTable
        Dim tSQL As String = "Select * FROM DisplayProperties order by DisplayName"
        Return FillUsingAdapterAndReturnDataTable(tSQL, "DisplayProperties")
    End Function


    ''' <summary>
    ''' Removes the link between one display property and one component type only.
    ''' </summary>
    Public Function DeleteDisplayPropertyCompTypelink(ByVal compTypeID As Integer, ByVal propertyID As Integer) As Boolean
        Dim tSQL As String = "Delete From ComponentDisplayProperties Where ComponentTypeID = " & compTypeID & " and PropertyID = " & propertyID
        Return TransactedCommandExicuteNonQuery(tSQL)
    End Function

    ''' <summary>
    ''' Removes a display property's links to all component types. DeleteDisplayProperty calls this
    ''' before it removes the property row.
    ''' </summary>
    Public Function DeleteDisplayPropertyCompTypelink(ByVal propertyID As Integer) As Boolean
        Dim tSQL As String = "Delete From ComponentDisplayProperties Where PropertyID = " & propertyID
        Return TransactedCommandExicuteNonQuery(tSQL)
    End Function


    ''' <summary>
    ''' Joins the link table to DisplayProperties in the WHERE clause. It returns, for one component
    ''' type, each linked display property's ID, both names and its visibility flag, sorted by
    ''' display name.
    ''' </summary>
    Public Function GetComponentDisplayProperties(ByVal comTypeId As Integer) As DataTable
        Dim tSQL As String = "Select ComponentDisplayProperties.PropertyID, InternalName,DisplayName,ComponentDisplayProperties.IsVisible FROM DisplayProperties, ComponentDisplayProperties Where ComponentDisplayProperties.ComponentTypeId=" & comTypeId
        tSQL = tSQL & " and ComponentDisplayProperties.PropertyId=DisplayProperties.PropertyId order by DisplayName"
        Return FillUsingAdapterAndReturnDataTable(tSQL, "ComponetDisplayProperties")

    End Function

#End Region

    ''' <summary>
    ''' Looks up a display property's autonumber ID by its display name. Single quotes are doubled
    ''' so the name stays a valid literal.
    ''' </summary>
    Public Function GetDisplayPropertyID(ByVal displayName As String) As Integer
        Dim tSQL As String
        If UseSQLLibrary Then
            ' With the SQL library the literal gets the N prefix, so SQL Server treats it as
            ' Unicode. The other backend takes the plain literal.
            tSQL = "Select PropertyID From DisplayProperties Where DisplayName = N'" + Replace(displayName, "'", "''") + "'"
        Else
            tSQL = "Select PropertyID From DisplayProperties Where DisplayName = '" + Replace(displayName, "'", "''") + "'"
        End If
        Return GetIntegerValueUsingCommandExecuteScalar(tSQL)
    End Function

    ''' <summary>
    ''' The reverse of GetDisplayPropertyDisplayName: it maps a display name to the internal name,
    ''' with the same quoting rules as GetDisplayPropertyID.
    ''' </summary>
    Public Function GetDisplayPropertyInternalName(ByVal displayName As String) As String
        Dim tSQL As String
        If UseSQLLibrary Then
            tSQL = "Select InternalName From DisplayProperties where DisplayName =N'" + Replace(displayName, "'", "''") + "'"
        Else
            tSQL = "Select InternalName From DisplayProperties where DisplayName ='" + Replace(displayName, "'", "''") + "'"
        End If
        Return Me.GetStringValueUsingCommandExecuteScalar(tSQL)
    End Function

    ''' <summary>
    ''' Maps an internal name to its display name. Quotes are doubled, and the N prefix is never
    ''' added.
    ''' </summary>
    Public Function GetDisplayPropertyDisplayName(ByVal InternalName As String) As String
        Dim tSQL As String
        tSQL = "Select DisplayName From DisplayProperties where  InternalName='" & Replace(InternalName, "'", "''") & "'"
        Return Me.GetStringValueUsingCommandExecuteScalar(tSQL)
    End Function

    ''' <summary>
    ''' Inserts a link inside the caller's transaction, so it commits or rolls back with the
    ''' caller's other work. The parameters list the display ID first, but the column order puts
    ''' ComponentTypeID first.
    ''' </summary>
    Public Function LinkDisplayPropertyToComponent(ByVal displayPropID As Integer, ByVal ComponentTypeID As Integer, ByVal isVisible As Boolean, ByVal oTrans As OleDbTransaction) As Object
        Dim tSQL As String = "Insert Into ComponentDisplayProperties(ComponentTypeID,PropertyID,isVisible) Values(" & ComponentTypeID & "," & displayPropID & "," & GetBooleanValue(isVisible) & ")"
        Return TransactedCommandExicuteNonQuery(tSQL, oTrans)
    End Function

    ''' <summary>
    ''' The same insert as the overload above, run through the helper's own transaction handling
    ''' instead of a caller's transaction.
    ''' </summary>
    Public Function LinkDisplayPropertyToComponent(ByVal displayPropID As Integer, ByVal ComponentTypeID As Integer, ByVal isVisible As Boolean) As Object

        Dim tSQL As String = "Insert Into ComponentDisplayProperties(ComponentTypeID,PropertyID,isVisible) Values(" & ComponentTypeID & "," & displayPropID & "," & GetBooleanValue(isVisible) & ")"
        Return TransactedCommandExicuteNonQuery(tSQL)
    End Function

    ''' <summary>
    ''' Builds the same link insert as LinkDisplayPropertyToComponent without a transaction
    ''' argument. The seeding methods call this one.
    ''' </summary>
    Public Function AddComponentDisplayProperty(ByVal displayPropID As Integer, ByVal ComponentTypeID As Integer, ByVal isVisible As Boolean) As Object

        Dim tSQL As String = "Insert Into ComponentDisplayProperties(ComponentTypeID,PropertyID,isVisible) Values(" & ComponentTypeID & "," & displayPropID & "," & GetBooleanValue(isVisible) & ")"
        Return TransactedCommandExicuteNonQuery(tSQL)
    End Function

    ''' <summary>
    ''' Adds one info row for a display property inside the caller's transaction. PropIndex numbers
    ''' the info rows of a single display property, and GetDisplayPropertyInfo returns them in that
    ''' order.
    ''' </summary>
    Public Function AddDisplayPropertyInfo(ByVal displayPropID As Integer, ByVal PropertyID As Integer, ByVal isDesignProp As Boolean, ByVal Prefix As String, ByVal Suffix As String, ByVal ShowUnit As Boolean, ByVal PropIndex As Integer, ByVal oTrans As OleDbTransaction) As Object
        Dim tSQL As String

        If UseSQLLibrary Then
            ' Only Prefix and Suffix receive the N prefix, because they are the only text values.
            ' The IDs, flags and index are written as bare values.
            tSQL = "Insert Into DisplayPropertyInfo(DisplayPropID,PropertyID,isDesignProperty,Prefix,Suffix,ShowUnit,PropIndex) Values(" & displayPropID & "," & PropertyID & "," & GetBooleanValue(isDesignProp) & ",N" + AddQuotes(Prefix) + ",N" + AddQuotes(Suffix) + "," & GetBooleanValue(ShowUnit) & "," & PropIndex & ")"
        Else
            tSQL = "Insert Into DisplayPropertyInfo(DisplayPropID,PropertyID,isDesignProperty,Prefix,Suffix,ShowUnit,PropIndex) Values(" & displayPropID & "," & PropertyID & "," & GetBooleanValue(isDesignProp) & "," + AddQuotes(Prefix) + "," + AddQuotes(Suffix) + "," & GetBooleanValue(ShowUnit) & "," & PropIndex & ")"
        End If
        Return TransactedCommandExicuteNonQuery(tSQL, oTrans)
    End Function


    ''' <summary>
    ''' The same insert without a caller transaction. The seeding methods use this overload with
    ''' empty Prefix and Suffix and PropIndex 1.
    ''' </summary>
    Public Function AddDisplayPropertyInfo(ByVal displayPropID As Integer, ByVal PropertyID As Integer, ByVal isDesignProp As Boolean, ByVal Prefix As String, ByVal Suffix As String, ByVal ShowUnit As Boolean, ByVal PropIndex As Integer) As Object
        Dim tSQL As String

        If UseSQLLibrary Then
            tSQL = "Insert Into DisplayPropertyInfo(DisplayPropID,PropertyID,isDesignProperty,Prefix,Suffix,ShowUnit,PropIndex) Values(" & displayPropID & "," & PropertyID & "," & GetBooleanValue(isDesignProp) & ",N" + AddQuotes(Prefix) + ",N" + AddQuotes(Suffix) + "," & GetBooleanValue(ShowUnit) & "," & PropIndex & ")"
        Else
            tSQL = "Insert Into DisplayPropertyInfo(DisplayPropID,PropertyID,isDesignProperty,Prefix,Suffix,ShowUnit,PropIndex) Values(" & displayPropID & "," & PropertyID & "," & GetBooleanValue(isDesignProp) & "," + AddQuotes(Prefix) + "," + AddQuotes(Suffix) + "," & GetBooleanValue(ShowUnit) & "," & PropIndex & ")"
        End If
        Return TransactedCommandExicuteNonQuery(tSQL)
    End Function

    ''' <summary>
    ''' Inserts a display property inside the caller's transaction. PropertyID is a COUNTER column,
    ''' so it is left out and the database assigns it.
    ''' </summary>
    Public Function AddDisplayProperty(ByVal Name As String, ByVal IntName As String, ByVal oTrans As OleDbTransaction) As Object
        Dim tSQL As String

        If UseSQLLibrary Then
            ' Only DisplayName gets the N prefix. InternalName is passed through AddQuotes alone
            ' in both branches.
            tSQL = "Insert Into DisplayProperties(InternalName,DisplayName) Values(" + AddQuotes(IntName) + ",N" + AddQuotes(Name) + ")"
        Else
            tSQL = "Insert Into DisplayProperties(InternalName,DisplayName) Values(" + AddQuotes(IntName) + "," + AddQuotes(Name) + ")"
        End If
        Return TransactedCommandExicuteNonQuery(tSQL, oTrans)
    End Function

    ''' <summary>
    ''' Runs the same insert outside any caller transaction. On a duplicate InternalName the UNIQUE
    ''' constraint makes the insert fail, and the seeding loops then stop with False.
    ''' </summary>
    Public Function AddDisplayProperty(ByVal Name As String, ByVal IntName As String) As Object
        Dim tSQL As String

        If UseSQLLibrary Then
            tSQL = "Insert Into DisplayProperties(InternalName,DisplayName) Values(" + AddQuotes(IntName) + ",N" + AddQuotes(Name) + ")"
        Else
            tSQL = "Insert Into DisplayProperties(InternalName,DisplayName) Values(" + AddQuotes(IntName) + "," + AddQuotes(Name) + ")"
        End If
        Return TransactedCommandExicuteNonQuery(tSQL)
    End Function

    ''' <summary>
    ''' Renames a display property by its ID. The internal name is left unchanged, so lookups by
    ''' internal name keep working after a rename.
    ''' </summary>
    Public Function UpdateDisplayProperty(ByVal Name As String, ByVal PropertyID As Integer) As Object

        Dim tSQL As String

        If UseSQLLibrary Then
            tSQL = "Update DisplayProperties Set DisplayName =N" + AddQuotes(Name) + " where PropertyID =" & PropertyID & ""
        Else
            tSQL = "Update DisplayProperties Set DisplayName =" + AddQuotes(Name) + " where PropertyID =" & PropertyID & ""
        End If
        Return TransactedCommandExicuteNonQuery(tSQL)
    End Function

    ''' <summary>
    ''' Lists the component types that have a given model property, using ComponentProperties.
    ''' </summary>
    Public Function GetComponentsWithProperty(ByVal PropertyID As Integer) As DataTable

        Dim tSQL As String = "Select ComponentTypeId FROM  ComponentProperties Where PropertyId= " & PropertyID
        Return FillUsingAdapterAndReturnDataTable(tSQL, "ComponentsWithDesignProperty")
    End Function

    ''' <summary>
    ''' Lists the component types that have a given design property, using
    ''' ComponentDesignProperties.
    ''' </summary>
    Public Function GetComponentsWithDesignProperty(ByVal DesignPropertyID As Integer) As DataTable

        Dim tSQL As String = "Select ComponentTypeId FROM  ComponentDesignProperties Where PropertyId= " & DesignPropertyID
        Return FillUsingAdapterAndReturnDataTable(tSQL, "ComponentsWithDesignProperty")
    End Function

    ''' <summary>
    ''' Counts the matching link rows. Any nonzero count means the display property is already
    ''' linked to the component type, which lets a caller avoid inserting the same link twice.
    ''' </summary>
    Public Function IsDisplayPropertyLinkedToComponentType(ByVal comptypeID As Integer, ByVal PropertyID As Integer) As Boolean

        Dim tSQL As String = "Select Count(*) From ComponentDisplayProperties where  ComponentTypeID =" & comptypeID & " and PropertyID = " & PropertyID
        Dim RetVal As Integer = Me.GetIntegerValueUsingCommandExecuteScalar(tSQL)
        If RetVal = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' The row to change is picked by DisplayPropID together with PropIndex, and neither of those
    ''' two can be changed here. To move a row to another index, delete it and insert it again.
    ''' </summary>
    Public Function UpdateDisplayPropertyInfo(ByVal displayPropID As Integer, ByVal PropertyID As Integer, ByVal isDesignProp As Boolean, ByVal Prefix As String, ByVal Suffix As String, ByVal ShowUnit As Boolean, ByVal PropIndex As Integer) As Object
        Dim tSQL As String
        If UseSQLLibrary Then
            ' The prefix and suffix are quoted inline here with doubled single quotes. The other
            ' inserts in this file use AddQuotes instead.
            tSQL = "Update DisplayPropertyInfo Set PropertyID = " & PropertyID & ",isDesignProperty =" & GetBooleanValue(isDesignProp) & ",Prefix =N'" & Replace(Prefix, "'", "''") & "',Suffix =N'" & Replace(Suffix, "'", "''") & "',ShowUnit =" & GetBooleanValue(ShowUnit) & " where DisplayPropID = " & displayPropID & " and PropIndex =" & PropIndex
        Else
            tSQL = "Update DisplayPropertyInfo Set PropertyID = " & PropertyID & ",isDesignProperty =" & GetBooleanValue(isDesignProp) & ",Prefix ='" & Replace(Prefix, "'", "''") & "',Suffix ='" & Replace(Suffix, "'", "''") & "',ShowUnit =" & GetBooleanValue(ShowUnit) & " where DisplayPropID = " & displayPropID & " and PropIndex =" & PropIndex
        End If
        Return TransactedCommandExicuteNonQuery(tSQL)
    End Function


    ''' <summary>
    ''' Deletes a display property by display name in dependent-first order: component links, then
    ''' info rows, then the DisplayProperties row. The result is that of the final delete. When no
    ''' ID is found, the If is skipped and the Boolean function returns its default, False.
    ''' </summary>
    Public Function DeleteDisplayProperty(ByVal PropName As String) As Boolean
        Dim PropID As Integer = GetDisplayPropertyID(PropName)
        If (PropID > 0) Then
            ' The results of these two dependent deletes are not inspected. Only the last delete
            ' decides what is returned.
            DeleteDisplayPropertyCompTypelink(PropID)
            DeleteDisplayPropertyInfo(PropID)
            Dim tSQL As String = "Delete From DisplayProperties where PropertyID = " & PropID
            Return TransactedCommandExicuteNonQuery(tSQL)
        End If

    End Function

    ''' <summary>
    ''' Removes a single info row, picked by display property ID and index. Other indexes of the
    ''' same display property stay.
    ''' </summary>
    Public Function DeleteDisplayPropertyInfo(ByVal DisplayPropID As Integer, ByVal PropertyIndex As Integer) As Boolean
        Dim tSQL As String = "Delete From DisplayPropertyInfo where DisplayPropID = " & DisplayPropID & " and PropIndex =" & PropertyIndex
        Return TransactedCommandExicuteNonQuery(tSQL)
    End Function


    ''' <summary>
    ''' Removes every info row of a display property, whatever its index.
    ''' </summary>
    Public Function DeleteDisplayPropertyInfo(ByVal DisplayPropID As Integer) As Boolean
        Dim tSQL As String = "Delete From DisplayPropertyInfo where DisplayPropID = " & DisplayPropID
        Return TransactedCommandExicuteNonQuery(tSQL)
    End Function

    ''' <summary>
    ''' The scalar is the first column of the first matching row, which is DisplayPropID. The
    ''' existence test therefore depends on that value coming back nonzero.
    ''' </summary>
    Public Function DisplayPropertyInfoExist(ByVal DisplayPropID As Integer, ByVal PropertyIndex As Integer) As Boolean
        Dim tSQL As String = "Select * From DisplayPropertyInfo where DisplayPropID = " & DisplayPropID & " and PropIndex =" & PropertyIndex
        Dim RetVal As Integer = Me.GetIntegerValueUsingCommandExecuteScalar(tSQL)
        If RetVal = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns all info rows of a display property in PropIndex order.
    ''' </summary>
    Public Function GetDisplayPropertyInfo(ByVal displayPropID As Integer) As DataTable
        Dim tSQL As String = "Select * From DisplayPropertyInfo where DisplayPropID = " & displayPropID & " order by PropIndex"
        Return FillUsingAdapterAndReturnDataTable(tSQL, "DisplayPropertyInfo")
    End Function

#Region "ModelProperty"
    ''' <summary>
    ''' Links a model property to a component type at a chosen position. BelowPropertyID = 0 appends
    ''' it after the current maximum key. Otherwise it is placed directly after BelowPropertyID, and
    ''' every later property moves down one key.
    ''' </summary>
    Public Function InsertModelPropertyLinktoComponentType(ByVal compTypeID As Integer, ByVal propertyID As Integer, ByVal BelowPropertyID As Integer) As Boolean

        Dim maxSortKey As Integer

        If BelowPropertyID = 0 Then
            Dim SortKey As Integer = GetMaxSortKey(compTypeID)
            maxSortKey = SortKey
        Else
            Dim SortKey As Integer = GetModelPropertySortKey(compTypeID, BelowPropertyID)
            Dim oDt As DataTable = GetModelPropertiesBelowSortKey(compTypeID, SortKey)
            ' Makes room for the new link. With keys A=1, B=2, C=3 and A as the anchor, B becomes
            ' 3 and C becomes 4, and the new property takes key 2.
            For Each oRow As DataRow In oDt.Rows
                Dim PropID As Integer = oRow.Item("PropertyID")
                Dim PropSortKey As Integer = oRow.Item("SortKey")
                UpdateModelPropertySortKey(compTypeID, PropID, PropSortKey + 1)
            Next
            ' Both branches store the key that the new link follows. The insert adds 1, so
            ' appending to keys 1..5 gives 6.
            maxSortKey = SortKey
        End If
        Dim tSQL As String = "Insert Into ComponentProperties(ComponentTypeId,PropertyID,SortKey) Values(" & compTypeID & "," & propertyID & "," & maxSortKey + 1 & ")"
        Return TransactedCommandExicuteNonQuery(tSQL)

    End Function


    ''' <summary>
    ''' "Below" means later in display order, so this returns the rows whose SortKey is strictly
    ''' greater than the given key. The anchor row itself is not included.
    ''' </summary>
    Public Function GetModelPropertiesBelowSortKey(ByVal compTypeID As Integer, ByVal sortKey As Integer) As DataTable
        Dim tSQL As String = "Select PropertyID, SortKey  from ComponentProperties Where SortKey >" & sortKey & " and ComponentTypeID =" & compTypeID
        Return FillUsingAdapterAndReturnDataTable(tSQL, "ModelProperties")
    End Function
#End Region


End Class
End Namespace

' Builds SQL text from its arguments for ComponentData's read-only lookups and returns each result
' as a DataTable. The lookups cover property and design-property definitions, document categories
' and folders, links between symbols and components, and component listings. Nearly every method
' passes its query and a result-table name to FillUsingAdapterAndReturnDataTable.
' GetCommonProperties is the exception: it also reads directly from the shared connection oConn,
' so that connection must already be open. Text arguments have single quotes doubled before they
' go into literals, and with UseSQLLibrary set several queries write N'...' Unicode literals. The
' linked-component lookups layer thin overloads over one query builder, then run post-processing
' on any rows found.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports HyDrawSystem


Namespace FenroVel
Partial Public Class ComponentData
    Implements IDisposable

    ''' <summary>
    ''' this function returns Datatable for Displayable model properties required for Model Properties Dialog
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetDisplayableModelProperties(ByVal ComponentTypeID As Integer) As DataTable


        Dim oDataTable As DataTable
        Dim isDisplayable As Boolean = True
        Dim sqlStr As String
        ' The comma join with the PropertyID match in the WHERE clause acts as an inner join.
        ' Select * returns the columns of both Properties and ComponentProperties, limited to
        ' displayable properties attached to the given component type and sorted for the dialog by
        ' DisplayName.
        sqlStr = "Select * From Properties,ComponentProperties where Properties.PropertyID = ComponentProperties.PropertyID And Properties.DisplayProperty = " & GetBooleanValue(isDisplayable) & " And ComponentProperties.ComponentTypeId  =" & ComponentTypeID & " order by DisplayName"
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "DisplayableProperties")
        Return oDataTable

    End Function
    ''' <summary>
    ''' this function returns Datatable for Displayable model properties required for Model Properties Dialog
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetDisplayableModelProperties() As DataTable


        Dim oDataTable As DataTable
        Dim isDisplayable As Boolean = True
        Dim sqlStr As String
        ' This overload has no component-type filter, so each displayable property appears once
        ' whatever types use it.
        sqlStr = "Select * From Properties where DisplayProperty = " & GetBooleanValue(isDisplayable) & " order by DisplayName"
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "DisplayableProperties")
        Return oDataTable

    End Function
    ''' <summary>
    ''' this function returns Datatable for Common properties for each ModelCode
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetCommonProperties(ByVal AppID As Integer) As DataTable
        ' The result is the intersection of the property lists of the application's symbol-bearing
        ' component types: a property survives only if every such type lists it.
        Dim oDataTable, ReturnTable As DataTable
        ReturnTable = New DataTable
        Dim isFirst As Boolean = True
        Dim sqlStr As String
        ' Only types of this application with HasSymbol true are read, in ComponentTypeID order.
        ' The first type read therefore seeds the result, and each later type can only shrink it.
        sqlStr = "Select ComponentTypeID From ComponentTypes where ApplicationID = " & AppID & " And HasSymbol = " & GetBooleanValue(True) & " order by ComponentTypeID "
        ' The reader runs directly on the shared oConn and stays open while each per-type property
        ' query runs inside the loop.
        Dim dbCmd As New OleDbCommand(sqlStr, oConn)
        Dim dbReader As OleDbDataReader
        dbReader = dbCmd.ExecuteReader()
        While dbReader.Read()
            sqlStr = "Select Properties.PropertyID ," & _
                           " Properties.DisplayName ," & _
                           "Properties.InternalName" & _
                           " From Properties INNER JOIN ComponentProperties On Properties.PropertyID=ComponentProperties.PropertyID" & _
                           " where ComponentProperties.ComponentTypeID = " & dbReader("ComponentTypeID") & ""
            ' Each type's properties come back with PropertyID first, then DisplayName and
            ' InternalName. The same column layout lets the first table serve as the result.
            oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "ModelProperties")

            ' The first type's table is taken whole as the starting set. Later types are compared
            ' against it row by row.
            If isFirst Then
                ReturnTable = oDataTable
                isFirst = False
            Else
                ' An exception while pruning leaves this type's pruning partly done, and the loop
                ' moves on to the next type.
                Try
                    ' The loop counts down so that RemoveAt(i) shifts only rows already checked.
                    ' Counting up would skip the row after each removal.
                    For i As Integer = ReturnTable.Rows.Count - 1 To 0 Step -1
                        Dim expr As String
                        Dim Row As DataRow()
                        ' Item(0) is PropertyID, the first selected column. Worked example: type 1
                        ' has {1,2,3}, type 2 has {2,3,4} and type 3 has {3}. The result goes
                        ' {1,2,3} -> {2,3} -> {3}.
                        expr = "PropertyID =" & ReturnTable.Rows(i).Item(0)
                        Row = oDataTable.Select(expr)
                        If Row.Length = 0 Then
                            ReturnTable.Rows.RemoveAt(i)
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If

        End While
        dbReader.Close()
        ' With no matching component types this is the new DataTable with no columns and no rows.
        ' With one type it is that type's full property list.
        Return ReturnTable

    End Function

    ''' <summary>
    ''' Computes the same intersection as GetCommonProperties, but in one grouped query and over the
    ''' types whose HasSymbol is false. It also adds PropertyDataType to the result.
    ''' </summary>
    Public Function GetAccesCommonProperties(ByVal AppID As Integer) As DataTable
        Dim ReturnTable As New DataTable
        Dim sqlStr As String
        sqlStr = "Select Properties.PropertyID," & _
                 "  Properties.DisplayName ," & _
                 "Properties.InternalName,Properties.PropertyDataType"
        sqlStr = sqlStr & " From Properties INNER Join ComponentProperties On Properties.PropertyID = ComponentProperties.PropertyID "
        ' The subquery picks the application's component types without a symbol. The join yields
        ' one row per property per linked type.
        sqlStr = sqlStr & " Where ComponentProperties.ComponentTypeID In( Select ComponentTypeID From ComponentTypes where ApplicationID =  " & AppID & " And HasSymbol = " & GetBooleanValue(False) & " )"
        sqlStr = sqlStr & " group by Properties.PropertyID , Properties.DisplayName, Properties.InternalName, Properties.PropertyDataType"
        ' HAVING keeps a property only when its row count equals the number of such types.
        ' Example: with 3 types, a property linked to all 3 counts 3 and is kept, while one linked
        ' to 2 counts 2 and is dropped. The match holds only while each property is linked at most
        ' once per type.
        sqlStr = sqlStr & " having count(Properties.PropertyID) = (Select COUNT(ComponentTypeID) From ComponentTypes where ApplicationID =  " & AppID & " And HasSymbol = " & GetBooleanValue(False) & " )"
        ReturnTable = FillUsingAdapterAndReturnDataTable(sqlStr, "ModelProperties")


        Return ReturnTable

    End Function
    ''' <summary>
    ''' this function returns Datatable for all the Properties present in Properties Table Ordered by DisplayName
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetProperties() As DataTable


        Dim oDataTable As DataTable
        Dim sqlStr As String
        sqlStr = "Select * From Properties order by DisplayName"
        ' Every property row comes back, sorted by DisplayName, with no display or type filter.
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "Property")
        Return oDataTable

    End Function
    ''' <summary>
    ''' Returns Datatable with all the Properties present in Properties Table for each different TableName
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetPropertiesWithMasterList() As DataTable


        Dim oDataTable As DataTable
        Dim sqlStr As String
        ' The subquery collects each TableName used by at least one property with UseMasterList
        ' true. The outer query then returns every property sharing such a TableName, flagged or
        ' not. Example: A(T, true) and B(T, false) are both returned.
        sqlStr = "Select * From Properties Where TableName In(Select distinct TableName From Properties where UseMasterList = " & GetBooleanValue(True) & ") order by DisplayName"
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "Properties")
        Return oDataTable
    End Function
    ''' <summary>
    ''' Returns Datatable with all the Property DisplayNames
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetPropertyDisplayNames() As DataTable


        Dim oDataTable As DataTable
        Dim sqlStr As String
        ' Only the DisplayName column is returned, unsorted, with one row per property, so names
        ' that repeat are not merged.
        sqlStr = "Select DisplayName From Properties"
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "PropertyDisplayNames")
        Return oDataTable
    End Function

    ''' <summary>
    ''' Returns a Datatable with ManufacturerID,ComponentTypeID for each Component in the components table
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetManufacturerAndComponentTypeID() As DataTable


        Dim oDataTable As DataTable
        Dim sqlStr As String
        ' Distinct reduces the rows to one per manufacturer/component-type pair present in
        ' Components.
        sqlStr = "Select Distinct ManufacturerID,ComponentTypeID From Components"
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "ManufacturerAndComponentTypes")
        Return oDataTable
    End Function

    ''' <summary>
    ''' Returns the Datatable with all the Model Properties those are set to ManadotoryItem
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetMandatoryProperties() As DataTable

        Dim sqlStr As String
        Dim oDataTable As DataTable
        ' Only rows with MandatoryItem true are returned, with all Properties columns.
        sqlStr = "Select * From Properties Where MandatoryItem = " & GetBooleanValue(True) & "" & String.Empty
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "MandatoryProperties")
        Return oDataTable
    End Function

    ''' <summary>
    ''' Returns the DataTable with all the DesignProperties that are set as DisplayProperty
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetDisplayableDesignProperties(ByVal ComponentTypeID As Integer) As DataTable
        Dim sqlStr As String
        Dim oDataTable As DataTable
        Dim isDisplayable As Boolean = True
        ' This mirrors the displayable model-properties query, but uses DesignProperties joined to
        ' ComponentDesignProperties for the given component type.
        sqlStr = "Select * From DesignProperties,ComponentDesignProperties where DesignProperties.PropertyID = ComponentDesignProperties.PropertyID And DesignProperties.DisplayProperty = " & GetBooleanValue(isDisplayable) & " And ComponentDesignProperties.ComponentTypeId  =" & ComponentTypeID & " order by DisplayName"
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "DisplayableDesignProperties")
        Return oDataTable
    End Function

    ''' <summary>
    ''' Returns the DataTable with all the DesignProperties that are set as DisplayProperty
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetDisplayableDesignProperties() As DataTable
        Dim sqlStr As String
        Dim oDataTable As DataTable
        Dim isDisplayable As Boolean = True
        ' Every displayable design property is returned once, with no component-type filter.
        sqlStr = "Select * From DesignProperties where DisplayProperty = " & GetBooleanValue(isDisplayable) & " order by DisplayName"
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "DisplayableDesignProperties")
        Return oDataTable
    End Function

    ''' <summary>
    ''' Returns the DataTable with all the DesignProperties
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetDesignProperties() As DataTable
        Dim sqlStr As String
        Dim oDataTable As DataTable
        ' All design properties are returned, unfiltered and unsorted.
        sqlStr = "Select * From DesignProperties "
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "DesignProperties")
        Return oDataTable
    End Function

    ''' <summary>
    ''' Returns DataTable with all the Attributes of a property
    ''' </summary>
    ''' <param name="InternalName">InternalName of Property</param>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetPropertyAttributes(ByVal InternalName As String) As DataTable


        Dim oDataTable As DataTable
        Dim sqlStr As String
        ' Single quotes are doubled so the name stays one literal: O'Ring is written as 'O''Ring'.
        ' The match is on InternalName, so normally one row comes back.
        sqlStr = "Select * From Properties Where InternalName ='" & Replace(InternalName, "'", "''") & "'"
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "PropertyAttributes")
        Return oDataTable

    End Function

    ''' <summary>
    ''' Returns data table to populate the lists in the Properties dialog
    ''' </summary>
    ''' <param name="TableName">Table Name</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTableData(ByVal TableName As String) As DataTable

        ' The name is wrapped in brackets, and any closing bracket inside it is doubled, so the
        ' whole argument is read as one identifier. Example: a]b becomes [a]]b].
        Dim sqlStr As String = "Select * From [" & Replace(TableName, "]", "]]") & "]"


        ' The returned table is named after the source table that was read.
        Return FillUsingAdapterAndReturnDataTable(sqlStr, TableName)


    End Function
    ''' <summary>
    ''' Lists the accessories of a component. Components is joined on AccessoryModelCodeID, so
    ''' ModelCode, Description, Manufacturer and ModelCodeID describe each accessory, while Qty is
    ''' read from the ComponentAccessories link row for the given parent modelCodeID.
    ''' </summary>
    Public Function GetLinkAccessoryData(ByVal modelCodeID As Integer) As DataTable


        Dim sqlStr As String
        sqlStr = "Select  ModelCode,Description,Manufacturer,Components.ModelCodeID,ComponentTypeID,ComponentAccessories.Qty from Components,Manufacturer,ComponentAccessories "
        sqlStr = sqlStr & " Where  Manufacturer.ManufacturerID = Components.ManufacturerID and Components.ModelCodeID = ComponentAccessories.AccessoryModelCodeID And  ComponentAccessories.ModelCodeID = " & modelCodeID
        Dim accessData As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "AccessoryData")

        Return accessData

    End Function
    ''' <summary>
    ''' function returns all the documents from all the categories
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetDocuments() As DataTable


        Dim oDataTable As DataTable
        Dim sqlStr As String
        ' The four-table join ties each document to its category description and to its subfolder
        ' and main folder, so each row carries FileName, Description, FolderName and FolderPath.
        sqlStr = "SELECT DocumentID,FileName,Description,FolderName,FolderPath From Document,DocumentDescription,DocumentMainFolders,DocumentSubFolders Where Document.DescriptionID=DocumentDescription.DescriptionID " _
                 & " and Document.SubFolderID=DocumentSubFolders.SubFolderID and  DocumentSubFolders.FolderID =DocumentMainFolders.FolderID"
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "Documents")
        Return oDataTable

    End Function

    ''' <summary>
    ''' Function returns Datatable for all the documents 
    ''' </summary>
    ''' <param name="DocCategory">Document Category Name</param>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetDocuments(ByVal DocCategory As String) As DataTable


        Dim oDataTable As DataTable
        Dim sqlStr As String
        ' This repeats the join above, limited to one category whose Description equals the quoted
        ' DocCategory.
        sqlStr = "SELECT DocumentID,FileName,Description,FolderName,FolderPath From Document,DocumentDescription,DocumentMainFolders,DocumentSubFolders Where Document.DescriptionID=DocumentDescription.DescriptionID " _
                & " and Document.SubFolderID=DocumentSubFolders.SubFolderID and  DocumentSubFolders.FolderID =DocumentMainFolders.FolderID and DocumentDescription.Description = " & AddQuotes(DocCategory)
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "Documents")

        Return oDataTable

    End Function

    ''' <summary>
    ''' Function returns Datatable for all the documents 
    ''' </summary>
    ''' <param name="DocCategory">Document Category Name</param>
    ''' <param name="FileName">FileName</param>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>

    Public Function GetDocuments(ByVal DocCategory As String, ByVal FileName As String) As DataTable


        Dim oDataTable As DataTable
        Dim sqlStr As String
        ' This version also returns isWebFolder, which the other two GetDocuments overloads do
        ' not.
        sqlStr = "SELECT DocumentID,FileName,Description,FolderName,FolderPath,isWebFolder From Document,DocumentDescription,DocumentMainFolders,DocumentSubFolders Where Document.DescriptionID=DocumentDescription.DescriptionID " _
               & " and Document.SubFolderID=DocumentSubFolders.SubFolderID and  DocumentSubFolders.FolderID =DocumentMainFolders.FolderID"
        ' The emptiness checks trim their values, but the untrimmed values go into the SQL. Both
        ' blank adds no filter and returns every document.
        If DocCategory.Trim = String.Empty And FileName.Trim = String.Empty Then
            'do nothing
        ElseIf FileName.Trim = String.Empty Then

            ' With only a category given, the filter is an exact Description match.
            sqlStr = sqlStr & " and DocumentDescription.Description = " & AddQuotes(DocCategory)
        ElseIf DocCategory.Trim = String.Empty Then
            ' With only a file name given, it is used as a prefix. Example: Pump matches
            ' Pump01.pdf through Like 'Pump%'.
            sqlStr = sqlStr & " and Document.FileName Like '" & Replace(FileName, "'", "''") & "%'"
        Else
            ' With both given, the category match and the file-name prefix must both hold.
            sqlStr = sqlStr & " and DocumentDescription.Description = " & AddQuotes(DocCategory)
            sqlStr = sqlStr & " and Document.FileName Like '" & Replace(FileName, "'", "''") & "%'"
        End If

        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "Documents")

        Return oDataTable

    End Function
    ''' <summary>
    ''' Function returns Datatable of all document descriptions (Document Categories) present in the Library
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetDocumentDescriptions() As DataTable


        Dim oDataTable As DataTable
        Dim sqlStr As String
        ' Categories come back sorted so lists show them alphabetically.
        sqlStr = "SELECT Description from DocumentDescription order by Description"
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "DocumentDescriptions")

        Return oDataTable

    End Function
    ''' <summary>
    ''' Returns the DataTable with all the Rootfolders from DocumentMainFolder Table
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetDocumentRootFolders() As DataTable


        Dim oDataTable As DataTable
        Dim sqlStr As String
        ' All main-folder rows are returned with every column.
        sqlStr = "SELECT * from DocumentMainFolders"
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "DocumentMainFolders")

        Return oDataTable

    End Function

    ''' <summary>
    ''' Returns the DataTable with all the Sub Folders from  DocumentSubFolders table
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetDocumentSubFolders() As DataTable


        Dim oDataTable As DataTable
        Dim sqlStr As String
        ' All subfolder rows are returned unfiltered. The callers relate them to main folders
        ' through FolderID.
        sqlStr = "SELECT * from DocumentSubFolders"
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "DocumentSubFolders")

        Return oDataTable

    End Function

    ''' <summary>
    ''' Returns data table with all the document links associated with the component
    ''' </summary>
    ''' <param name="modelCodeID">Model Code ID of Component</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetLinkDocs(ByVal modelCodeID As Integer()) As DataTable


        Dim sqlStr As String
        Dim oDataTable As DataTable

        ' This overload adds ComponentDocuments.ModelCodeId to the columns, so the caller can tell
        ' which component each link row belongs to when several IDs are asked for.
        sqlStr = "Select Document.DocumentID,FileName,Description,FolderName, FolderPath, isWebFolder,ComponentDocuments.ModelCodeId"
        sqlStr = sqlStr & " From Document, DocumentDescription, ComponentDocuments, DocumentSubFolders, DocumentMainFolders "
        sqlStr = sqlStr & " Where DocumentDescription.DescriptionID = Document.DescriptionID And Document.DocumentID = ComponentDocuments.DocumentID "
        sqlStr = sqlStr & " and Document.SubFolderID = DocumentSubFolders.SubFolderID and DocumentSubFolders.FolderId = DocumentMainFolders.FolderID"
        ' A single ID of 0, or an empty array, adds no model filter and returns document links for
        ' all components.
        If modelCodeID.Length = 1 Then
            If modelCodeID(0) <> 0 Then
                sqlStr = sqlStr & " and ComponentDocuments.ModelCodeId=" & modelCodeID(0)
            End If
        ElseIf modelCodeID.Length > 1 Then
            ' Two or more IDs become an IN list. Example: {5,7,9} gives IN (5,7,9). A 0 in a
            ' longer array is kept as a literal value.
            sqlStr = sqlStr & " and ComponentDocuments.ModelCodeId IN (" & modelCodeID(0)
            For i As Integer = 1 To modelCodeID.Length - 1
                sqlStr = sqlStr & "," & modelCodeID(i)
            Next
            sqlStr = sqlStr & ")"
        End If


        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "LinkedDocuments")

        Return oDataTable

    End Function

    ''' <summary>
    ''' Returns data table with all the document links associated with the component
    ''' </summary>
    ''' <param name="modelCodeID">Model Code ID of Component</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetLinkDocs(ByVal modelCodeID As Integer) As DataTable


        Dim sqlStr As String
        Dim oDataTable As DataTable

        sqlStr = "Select Document.DocumentID,FileName,Description,FolderName, FolderPath, isWebFolder"
        sqlStr = sqlStr & " From Document, DocumentDescription, ComponentDocuments, DocumentSubFolders, DocumentMainFolders "
        sqlStr = sqlStr & " Where DocumentDescription.DescriptionID = Document.DescriptionID And Document.DocumentID = ComponentDocuments.DocumentID "
        sqlStr = sqlStr & " and Document.SubFolderID = DocumentSubFolders.SubFolderID and DocumentSubFolders.FolderId = DocumentMainFolders.FolderID"
        ' This overload always filters on the one modelCodeID and leaves out the ModelCodeId
        ' column.
        sqlStr = sqlStr & " and ComponentDocuments.ModelCodeId = " & modelCodeID

        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "LinkedDocuments")

        Return oDataTable

    End Function
    ''' <summary>
    ''' Returns Datatable with the Links for a particular ModelCode
    ''' </summary>
    ''' <param name="modelCodeID">Model Code ID of Component</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSymbolName(ByVal modelCodeID As Integer) As DataTable


        Dim sqlStr As String
        Dim oDataTable As DataTable = Nothing
        ' All symbol names linked to the model code are returned, across every LibraryID.
        sqlStr = "Select SymbolName From SymbolComponentLink Where ModelCodeID = " & modelCodeID
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "SymbolName")
        Return oDataTable

    End Function

#Region "Populating lists with linking information starts here"
    ''' <summary>
    ''' Returns the DataTable with all the Components Linked with given SymbolName and LibraryID
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetModelCodeLinkwithSymbolName(ByVal symbolName As String, ByVal LibraryID As Integer) As DataTable

        ' The symbol name and library ID must both match, so a symbol name reused in another
        ' library is not returned.
        Dim sqlStr As String = "select SymbolName,ModelCodeID from SymbolComponentLink where SymbolName = " & AddQuotes(symbolName)
        sqlStr = sqlStr & "And LibraryID = " & LibraryID
        Dim oDatatable As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "SymbolComponentTable")
        Return oDatatable

    End Function

    ''' <summary>
    ''' Returns every CategoryName row from ComponentCategories, unsorted.
    ''' </summary>
    Public Function GetComponentCategories() As DataTable


        Dim oDataTable As DataTable
        Dim sqlStr As String
        sqlStr = "Select CategoryName From ComponentCategories"
        oDataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "CategoryName")
        Return oDataTable

    End Function

    ''' <summary>
    ''' Returns the DataTable with all the ModelCode Linked for a symbol
    ''' </summary>
    ''' <param name="symbolName">Name of the Symbol</param>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetLinkedModelCode(ByVal symbolName As String) As DataTable

        Dim sqlStr As String
        ' This matches the symbol name in any library, unlike the lookups that also take a
        ' LibraryID.
        sqlStr = "SELECT ModelCode From Components,SymbolComponentLink Where Components.ModelCodeId = SymbolComponentLink.ModelCodeID and  SymbolComponentLink.SymbolName = " & AddQuotes(symbolName)
        Dim oDatatable As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "LinkedModelCodes")
        Return oDatatable

    End Function
    ''' <summary>
    ''' Returns  DataTable with ModelCodeID, ModelCode, Description and Manufacturer for a given Symbol
    ''' </summary>
    ''' <param name="symbolName">Name of the Symbol</param>
    ''' <param name="LibraryID">LibraryID</param>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>

    Public Function GetModelDataLinkedToSymbol(ByVal symbolName As String, ByVal LibraryID As Integer) As DataTable

        Dim sqlStr As String
        ' One row comes back per component linked to the symbol in the given library, with the
        ' manufacturer's name joined in through ManufacturerID.
        sqlStr = " SELECT SymbolComponentLink.ModelCodeID,Components.ModelCode,Components.Description, Manufacturer.Manufacturer "
        sqlStr = sqlStr & " FROM SymbolComponentLink, Components, Manufacturer"
        sqlStr = sqlStr & " WHERE Components.ModelCodeID = SymbolComponentLink.ModelCodeID  and SymbolComponentLink.SymbolName = " & AddQuotes(symbolName)
        sqlStr = sqlStr & "and SymbolComponentLink.LibraryID = " & LibraryID
        sqlStr = sqlStr & " and Manufacturer.ManufacturerID=Components.ManufacturerID"
        Dim oDatatable As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "LinkedModelData")

        Return oDatatable

    End Function

    ''' <summary>
    ''' This runs the same lookup as GetModelDataLinkedToSymbol and adds Components.BaseModel.
    ''' Through the ByRef MultipleModelFamily argument it also reports what
    ''' NewIsMultipleModelFamilyExists finds in the returned rows.
    ''' </summary>
    Public Function GetModelDataLinkedToSymbolMultModelFamily(ByVal symbolName As String, ByVal LibraryID As Integer, ByRef MultipleModelFamily As Boolean) As DataTable

        Dim sqlStr As String
        sqlStr = " SELECT SymbolComponentLink.ModelCodeID,Components.ModelCode,Components.BaseModel,Components.Description, Manufacturer.Manufacturer "
        sqlStr = sqlStr & " FROM SymbolComponentLink, Components, Manufacturer"
        sqlStr = sqlStr & " WHERE Components.ModelCodeID = SymbolComponentLink.ModelCodeID  and SymbolComponentLink.SymbolName = " & AddQuotes(symbolName)
        sqlStr = sqlStr & "and SymbolComponentLink.LibraryID = " & LibraryID
        sqlStr = sqlStr & " and Manufacturer.ManufacturerID=Components.ManufacturerID"
        Dim oDatatable As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "LinkedModelData")
        ' The flag is set from the loaded table, so it is set even when the table is empty.
        MultipleModelFamily = CBool(NewIsMultipleModelFamilyExists(oDatatable))
        Return oDatatable

    End Function

    ''' <summary>
    ''' Returns data table with all the Symbol names linked with the manufacturer
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetSymbolsLinkedToManufacturer(ByVal Manfacturer As String, ByVal LibraryID As Integer) As DataTable

        Dim sqlStr As String

        sqlStr = "Select Distinct SymbolName From symbolComponentLink "
        ' Symbols are taken from the given library. Their components are found through a nested IN
        ' over Components and then Manufacturer, by manufacturer name.
        sqlStr = sqlStr & " Where  symbolComponentLink.LibraryID = " & LibraryID & " and ModelCodeId IN(Select ModelCodeID From Components "
        If UseSQLLibrary Then
            ' N'...' marks a Unicode literal for SQL Server when UseSQLLibrary is set. Otherwise a
            ' plain quoted literal is written.
            sqlStr = sqlStr & " Where Components.ManufacturerID  IN (Select ManufacturerID from Manufacturer Where Manufacturer = N'" & Replace(Manfacturer, "'", "''") & "'))"
        Else
            sqlStr = sqlStr & " Where Components.ManufacturerID  IN (Select ManufacturerID from Manufacturer Where Manufacturer = '" & Replace(Manfacturer, "'", "''") & "'))"
        End If

        Dim oDatatable As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "SymbolNames")
        Return oDatatable

    End Function

    ''' <summary>
    ''' This function returns the Datatable with all the Symbol names linked to given Partial Modelcode,PartialDescription and Component Type ID
    ''' </summary>
    ''' <param name="PartOfModelCode">Partial Modelcode</param>
    ''' <param name="PartOfDescription">Partial Description of the component</param>
    ''' <param name="ComponentTypeID">ComponentTypeID</param>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetSymbolsLinkedToModelCode(ByVal PartOfModelCode As String, ByVal PartOfDescription As String, ByVal ComponentTypeID As Integer, ByVal LibraryID As Integer) As DataTable

        Dim sqlStr As String


        ' Distinct keeps a symbol once even when several matching components link to it in the
        ' library.
        sqlStr = "Select Distinct SymbolName From symbolComponentLink "
        sqlStr = sqlStr & " Where  symbolComponentLink.LibraryID = " & LibraryID & " and ModelCodeId IN(Select ModelCodeID From Components "
        ' The branches are tried in order, and ComponentTypeID counts only when both text parts
        ' are non-blank. Example: a blank model code with description Valve and type 3 takes the
        ' description-only branch, so the type is ignored.
        If PartOfModelCode.Trim <> String.Empty And PartOfDescription.Trim <> String.Empty And ComponentTypeID > 0 Then
            sqlStr = sqlStr & " Where Components.ModelCode Like '" & Replace(PartOfModelCode, "'", "''") & "%' and Components.Description Like '" & Replace(PartOfDescription, "'", "''") & "%' and Components.ComponentTypeID = " & ComponentTypeID & ")"
        ElseIf PartOfModelCode.Trim <> String.Empty And PartOfDescription.Trim <> String.Empty Then
            sqlStr = sqlStr & " Where Components.ModelCode Like '" & Replace(PartOfModelCode, "'", "''") & "%' and Components.Description Like '" & Replace(PartOfDescription, "'", "''") & "%')"
        ElseIf PartOfDescription.Trim <> String.Empty Then
            sqlStr = sqlStr & " Where Components.Description Like '" & Replace(PartOfDescription, "'", "''") & "%')"
        Else
            ' This branch catches a model code given alone and also both parts blank. With both
            ' blank the pattern is Like '%', which matches every non-null ModelCode.
            sqlStr = sqlStr & " Where Components.ModelCode Like '" & Replace(PartOfModelCode, "'", "''") & "%')"
        End If

        Dim oDatatable As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "SymbolNames")
        Return oDatatable

    End Function


    ''' <summary>
    ''' This overload has the same branches as the four-argument version but no LibraryID filter, so
    ''' symbols from every library are returned.
    ''' </summary>
    Public Function GetSymbolsLinkedToModelCode(ByVal PartOfModelCode As String, ByVal PartOfDescription As String, ByVal ComponentTypeID As Integer) As DataTable

        Dim sqlStr As String


        sqlStr = "Select Distinct SymbolName From symbolComponentLink "
        sqlStr = sqlStr & " Where ModelCodeId IN(Select ModelCodeID From Components "
        If PartOfModelCode.Trim <> String.Empty And PartOfDescription.Trim <> String.Empty And ComponentTypeID > 0 Then
            sqlStr = sqlStr & " Where Components.ModelCode Like '" & Replace(PartOfModelCode, "'", "''") & "%' and Components.Description Like '" & Replace(PartOfDescription, "'", "''") & "%' and Components.ComponentTypeID = " & ComponentTypeID & ")"
        ElseIf PartOfModelCode.Trim <> String.Empty And PartOfDescription.Trim <> String.Empty Then
            sqlStr = sqlStr & " Where Components.ModelCode Like '" & Replace(PartOfModelCode, "'", "''") & "%' and Components.Description Like '" & Replace(PartOfDescription, "'", "''") & "%')"
        ElseIf PartOfDescription.Trim <> String.Empty Then
            sqlStr = sqlStr & " Where Components.Description Like '" & Replace(PartOfDescription, "'", "''") & "%')"
        Else
            sqlStr = sqlStr & " Where Components.ModelCode Like '" & Replace(PartOfModelCode, "'", "''") & "%')"
        End If

        Dim oDatatable As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "SymbolNames")
        Return oDatatable

    End Function
    ''' <summary>
    ''' Returns the DataTable with the symbol names from the given basemodel
    ''' </summary>
    ''' <param name="baseModel">BaseModel</param>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function GetSymbolNamesFromBaseModel(ByVal baseModel As String) As DataTable

        Dim sqlStr As String


        ' LibraryID is returned with each symbol because the lookup spans all libraries. The same
        ' symbol name in two libraries gives two rows.
        sqlStr = "Select Distinct SymbolName, LibraryID From symbolComponentLink "
        sqlStr = sqlStr & " Where ModelCodeId IN(Select ModelCodeID From Components "
        If UseSQLLibrary Then
            sqlStr = sqlStr & " Where Components.BaseModel = N'" & Replace(baseModel, "'", "''") & "')"
        Else
            sqlStr = sqlStr & " Where Components.BaseModel = '" & Replace(baseModel, "'", "''") & "')"
        End If
        Dim oDatatable As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "SymbolName")
        Return oDatatable

    End Function

    ''' <summary>
    ''' Returns the DataTable with the symbol names from the given modelCode
    ''' </summary>
    ''' <param name="ModelCode">ModelCode</param>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function GetSymbolNamesFromModelCode(ByVal ModelCode As String) As DataTable

        Dim sqlStr As String
        ' Quotes are doubled once here, on the parameter itself, before either literal form below
        ' uses it.
        ModelCode = ModelCode.Replace("'", "''")

        sqlStr = "Select Distinct SymbolName, LibraryID From symbolComponentLink "
        sqlStr = sqlStr & " Where ModelCodeId IN(Select ModelCodeID From Components "
        If UseSQLLibrary Then
            sqlStr = sqlStr & " Where Components.ModelCode = N'" & ModelCode & "')"
        Else
            sqlStr = sqlStr & " Where Components.ModelCode = '" & ModelCode & "')"
        End If
        Dim oDatatable As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "SymbolName")
        Return oDatatable

    End Function
    ''' <summary>
    ''' Returns the DataTable with the symbol names from the given basemodel,manufacturer, comptypeID
    ''' </summary>
    ''' <param name="baseModel">BaseModel</param>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function GetSymbolsLinkedToBaseModelManufacturerNCompTypeID(ByVal Manfacturer As String, ByVal CompTypeID As Integer(), ByVal baseModel As String) As DataTable
        ' The component-type IDs are joined into a comma list for the IN clause. Example: {2,5}
        ' gives 2,5.
        Dim sqlStr, Comptype As String
        Comptype = String.Empty
        For i As Integer = 0 To CompTypeID.Length - 1
            If Comptype = "" Then
                Comptype = CompTypeID(i)
            Else
                Comptype = Comptype & "," & CompTypeID(i)
            End If
        Next

        ''with alias name for tables
        sqlStr = "Select Distinct SC.SymbolName, SC.LibraryID From symbolComponentLink SC,Components C,Manufacturer M,ComponentTypes CT"
        ' The aliased four-table join links each symbol to its component, that component's
        ' manufacturer and its component type.
        sqlStr = sqlStr & " Where SC.ModelCodeId=C.ModelCodeID and C.ManufacturerID=M.ManufacturerID and C.ComponentTypeID=CT.ComponentTypeID"
        ' The BaseModel test inside the subquery refers to the outer alias C, so it filters on the
        ' joined component's own BaseModel.
        sqlStr = sqlStr & " and M.Manufacturer ='" & Replace(Manfacturer, "'", "''") & "' and CT.ComponentTypeID IN(" & Comptype & ") and SC.ModelCodeId IN(Select ModelCodeID From Components Where C.BaseModel = '" & Replace(baseModel, "'", "''") & "')"

        Dim oDatatable As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "SymbolNames")
        Return oDatatable

    End Function

    ''' <summary>
    ''' Returns the DataTable with the symbol names from the given partial modelCode
    ''' </summary>
    ''' <param name="ModelCode">ModelCode</param>
    ''' <returns>DataTable</returns>
    ''' <remarks></remarks>
    Public Function GetSymbolNamesFromPartialModelCode(ByVal ModelCode As String) As DataTable

        Dim sqlStr As String


        ' Unlike the prefix searches elsewhere, %...% matches the fragment anywhere in ModelCode.
        ' Example: 20 matches A200 and X20B.
        sqlStr = "Select Distinct SymbolName, LibraryID From symbolComponentLink "
        sqlStr = sqlStr & " Where ModelCodeId IN(Select ModelCodeID From Components "
        If UseSQLLibrary Then
            sqlStr = sqlStr & " Where Components.ModelCode like N'%" & Replace(ModelCode, "'", "''") & "%')"
        Else
            sqlStr = sqlStr & " Where Components.ModelCode like '%" & Replace(ModelCode, "'", "''") & "%')"
        End If
        Dim oDatatable As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "SymbolName")
        Return oDatatable

    End Function
#End Region

    ''' <summary>
    ''' Retruns the datatable with the permanent properties to be displayed in permanent property menu
    ''' </summary>
    ''' <param name="modelCodeID">Model Code ID of Component</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPermanentProperty(ByVal modelCodeID As Integer) As DataTable


        Dim sqlStr As String

        sqlStr = "Select ModelCode,BaseModel,Description,Manufacturer from Components,Manufacturer"
        ' One component is returned by its ID, with its manufacturer name joined in.
        sqlStr = sqlStr & " Where (Manufacturer.ManufacturerID = Components.ManufacturerID And Components.ModelCodeID =" & modelCodeID & ")"
        Dim oDataTable As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "Properties")

        Return oDataTable

    End Function

    ''' <summary>
    ''' Resolves the type name to an ID through GetCompTypeIDFromCompType for the application, then
    ''' lists every component of that type. The result adds ModelCodeID, which the other overload
    ''' leaves out.
    ''' </summary>
    Public Function GetPermanentProperty(ByVal CompType As String, ByVal ApplicationID As Integer) As DataTable


        Dim sqlStr As String
        Dim CompTypeID As Integer = GetCompTypeIDFromCompType(CompType, ApplicationID)

        sqlStr = "Select ModelCode,BaseModel,Description,Manufacturer,ModelCodeID from Components,Manufacturer"
        sqlStr = sqlStr & " Where ( Manufacturer.ManufacturerID = Components.ManufacturerID And Components.ComponentTypeID =" & CompTypeID & ")"
        Dim oDataTable As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "Properties")

        Return oDataTable

    End Function
    ''' <summary>
    ''' Returns the DataTable with all the properties present in Properties Table
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Public Function GetAllPropInternalName() As DataTable
        Dim sqlStr As String
        ' Only the InternalName column is returned, one row per property.
        sqlStr = "Select InternalName from Properties"
        Dim oDataTable As DataTable = FillUsingAdapterAndReturnDataTable(sqlStr, "Properties")
        Return oDataTable
    End Function


    ''' <summary>
    ''' CInt converts the string type ID, and a non-numeric string raises InvalidCastException. The
    ''' search criteria are applied only when rows exist, and the table passed to
    ''' FilterSearchResults is the one returned.
    ''' </summary>
    Public Function GetLinkedCompDataForApplicatoion(ByVal compTypeId As String, ByVal manufacturer As String, ByVal modelCode As String, ByVal symbolName As String, ByVal libraryID As Integer, ByVal SearchCriteria As String(), ByVal SearchCondition As String(), ByVal UnitType As Utilities.EnumUnitType) As DataTable
        Dim oDataTable As DataTable = GetLinkedCompDataForApplicatoion(CInt(compTypeId), manufacturer, modelCode, symbolName, libraryID, UnitType)
        If oDataTable.Rows.Count > 0 Then
            FilterSearchResults(oDataTable, SearchCriteria, SearchCondition, "")
        End If
        Return oDataTable
    End Function

    ''' <summary>
    ''' Returns the DataTable for Components with Manfacturer, CompTypeID, ModelCode
    ''' </summary>
    ''' <param name="compTypeId"></param>
    ''' <param name="manufacturer"></param>
    ''' <param name="modelCode"></param>
    ''' <param name="symbolName"></param>
    ''' <remarks></remarks>
    Public Function GetLinkedCompDataForApplicatoion(ByVal compTypeId As Integer, ByVal manufacturer As String, ByVal modelCode As String, ByVal symbolName As String, ByVal libraryID As Integer, ByVal UnitType As Utilities.EnumUnitType) As DataTable
        ' The single manufacturer is wrapped in a one-element array. A blank name therefore adds
        ' no manufacturer filter in the array overload.
        Dim oManu As String() = New String() {manufacturer}
        Return GetLinkedCompDataForApplication(compTypeId, oManu, modelCode, symbolName, libraryID, UnitType)
    End Function

    ''' <summary>
    ''' Builds the component query in stages: component type, then an optional manufacturer list,
    ''' then an optional model-code prefix, then an optional restriction to components linked to a
    ''' symbol. Any rows found are then enriched by PopulateOptionalProperties and
    ''' PopulateDataSheet.
    ''' </summary>
    Public Function GetLinkedCompDataForApplication(ByVal compTypeId As Integer, ByVal manufacturers As String(), ByVal modelCode As String, ByVal symbolName As String, ByVal libraryID As Integer, ByVal UnitType As Utilities.EnumUnitType) As DataTable
        Dim oDattable As DataTable = Nothing
        Dim strSql As String = "Select ModelCodeID, ModelCode , Description, Manufacturer, BaseModel FROM Components,Manufacturer WHERE ComponentTypeID= " & compTypeId
        strSql = strSql & " and Components.ManufacturerID=Manufacturer.ManufacturerID"
        ' A single non-blank name gives an equality test, and a blank name adds no filter. An
        ' empty array skips both branches, so no manufacturer filter is added.
        If manufacturers.Length = 1 Then
            If manufacturers(0).Trim <> String.Empty Then
                If UseSQLLibrary Then
                    strSql = strSql & " and manufacturer.Manufacturer=N'" & Replace(manufacturers(0), "'", "''") & "'"
                Else
                    strSql = strSql & " and manufacturer.Manufacturer='" & Replace(manufacturers(0), "'", "''") & "'"
                End If
            End If
        ElseIf manufacturers.Length > 1 Then
            If UseSQLLibrary Then
                ' Two or more names become a quoted IN list. Example: {A, B} gives IN ('A','B'),
                ' or IN (N'A',N'B') with UseSQLLibrary.
                strSql = strSql & " and manufacturer.Manufacturer IN (N'" & Replace(manufacturers(0), "'", "''") & "'"
            Else
                strSql = strSql & " and manufacturer.Manufacturer IN ('" & Replace(manufacturers(0), "'", "''") & "'"
            End If
            For i As Integer = 1 To manufacturers.Length - 1
                If UseSQLLibrary Then
                    strSql = strSql & ",N'" & Replace(manufacturers(i), "'", "''") & "'"
                Else
                    strSql = strSql & ",'" & Replace(manufacturers(i), "'", "''") & "'"
                End If
            Next
            strSql = strSql & ")"
        End If
        ' The model code is a prefix match, and this test does not trim, so a model code of spaces
        ' still adds a filter.
        If modelCode <> "" Then
            If UseSQLLibrary Then
                strSql = strSql & " and ModelCode Like N'" & Replace(modelCode, "'", "''") & "%'"
            Else
                strSql = strSql & " and ModelCode Like '" & Replace(modelCode, "'", "''") & "%'"
            End If
        End If

        If symbolName.Trim <> String.Empty Then
            ' GetLinkedModelCodeID returns a VB Collection, which is 1-based, so the loop runs
            ' from 1 to Count.
            Dim colModelCodeID As Collection = GetLinkedModelCodeID(symbolName)
            strSql = strSql & " and ModelCodeID IN ("
            If colModelCodeID IsNot Nothing Then
                If colModelCodeID.Count <> 0 Then
                    For iCount As Integer = 1 To colModelCodeID.Count
                        If iCount = 1 Then
                        Else
                            strSql = strSql & ","
                        End If
                        ' The IDs are written comma-separated. Example: linked IDs 4 and 9 give
                        ' ModelCodeID IN (4,9).
                        strSql = strSql & colModelCodeID(iCount)
                    Next
                End If
            End If
            ' With no linked IDs the list becomes IN (NULL). No row compares equal to NULL, so a
            ' symbol with no links returns no components instead of dropping the filter.
            If colModelCodeID Is Nothing OrElse colModelCodeID.Count = 0 Then strSql = strSql & "NULL"
            strSql = strSql & ")"
        End If


        oDattable = FillUsingAdapterAndReturnDataTable(strSql, "ComponentData")
        ' Post-processing runs only on a non-empty table. PopulateOptionalProperties gets the same
        ' compTypeId that filtered the rows.
        If oDattable.Rows.Count > 0 Then
            PopulateOptionalProperties(oDattable, compTypeId, False)
            PopulateDataSheet(oDattable)
        End If
        Return oDattable
    End Function


    ''' <summary>
    ''' Builds the same query and post-processing as GetLinkedCompDataForApplication, line for line.
    ''' A change to either must be repeated in the other to keep their results the same.
    ''' </summary>
    Public Function GetLinkedCompData(ByVal compTypeId As Integer, ByVal manufacturers As String(), ByVal modelCode As String, ByVal symbolName As String, ByVal libraryID As Integer, ByVal UnitType As Utilities.EnumUnitType) As DataTable
        Dim oDattable As DataTable = Nothing
        Dim strSql As String = "Select ModelCodeID, ModelCode , Description, Manufacturer, BaseModel FROM Components,Manufacturer WHERE ComponentTypeID= " & compTypeId
        strSql = strSql & " and Components.ManufacturerID=Manufacturer.ManufacturerID"
        If manufacturers.Length = 1 Then
            If manufacturers(0).Trim <> String.Empty Then
                If UseSQLLibrary Then
                    strSql = strSql & " and manufacturer.Manufacturer=N'" & Replace(manufacturers(0), "'", "''") & "'"
                Else
                    strSql = strSql & " and manufacturer.Manufacturer='" & Replace(manufacturers(0), "'", "''") & "'"
                End If
            End If
        ElseIf manufacturers.Length > 1 Then
            If UseSQLLibrary Then
                strSql = strSql & " and manufacturer.Manufacturer IN (N'" & Replace(manufacturers(0), "'", "''") & "'"
            Else
                strSql = strSql & " and manufacturer.Manufacturer IN ('" & Replace(manufacturers(0), "'", "''") & "'"
            End If
            For i As Integer = 1 To manufacturers.Length - 1
                If UseSQLLibrary Then
                    strSql = strSql & ",N'" & Replace(manufacturers(i), "'", "''") & "'"
                Else
                    strSql = strSql & ",'" & Replace(manufacturers(i), "'", "''") & "'"
                End If
            Next
            strSql = strSql & ")"
        End If
        If modelCode <> "" Then
            If UseSQLLibrary Then
                strSql = strSql & " and ModelCode Like N'" & Replace(modelCode, "'", "''") & "%'"
            Else
                strSql = strSql & " and ModelCode Like '" & Replace(modelCode, "'", "''") & "%'"
            End If
        End If

        If symbolName.Trim <> String.Empty Then
            Dim colModelCodeID As Collection = GetLinkedModelCodeID(symbolName)
            strSql = strSql & " and ModelCodeID IN ("
            If colModelCodeID IsNot Nothing Then
                If colModelCodeID.Count <> 0 Then
                    For iCount As Integer = 1 To colModelCodeID.Count
                        If iCount = 1 Then
                        Else
                            strSql = strSql & ","
                        End If
                        strSql = strSql & colModelCodeID(iCount)
                    Next
                End If
            End If
            ' As in the other builder, a symbol with no linked components turns the filter into IN
            ' (NULL), which gives an empty result.
            If colModelCodeID Is Nothing OrElse colModelCodeID.Count = 0 Then strSql = strSql & "NULL"
            strSql = strSql & ")"
        End If


        oDattable = FillUsingAdapterAndReturnDataTable(strSql, "ComponentData")
        If oDattable.Rows.Count > 0 Then
            PopulateOptionalProperties(oDattable, compTypeId, False)
            PopulateDataSheet(oDattable)
        End If
        Return oDattable
    End Function

    ''' <summary>
    ''' This wraps the single manufacturer in a one-element array for the array overload, where a
    ''' blank name means no manufacturer filter.
    ''' </summary>
    Public Function GetLinkedCompData(ByVal compTypeId As Integer, ByVal manufacturer As String, ByVal modelCode As String, ByVal symbolName As String, ByVal libraryID As Integer, ByVal UnitType As Utilities.EnumUnitType) As DataTable
        Dim oManu As String() = New String() {manufacturer}
        Return GetLinkedCompData(compTypeId, oManu, modelCode, symbolName, libraryID, UnitType)
    End Function

End Class
End Namespace

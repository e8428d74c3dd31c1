' Edits the document list through the list-editor hooks of ItemListEditor, backed by a
' ComponentData that is opened when the form loads and disposed when it closes. Selecting an item
' runs ShowDetails, which refills the category list and caches that document's row. Saving reads
' the cached row, so a rename or category change keeps the document's folder name, path and web
' flag. Adding documents and editing folders are handed to modal dialogs, after which the item
' list is reloaded. The category combo keeps its loaded text in Tag, so an edited category counts
' as a pending change.
Namespace FenroVel
''' <summary>
''' The documents of the library (Document, with its category and folder): New adds files or web
''' pages through fAddDocuments, Save renames a document or changes its category, Delete removes
''' it, and Folders edits the document root folders (fEditFolder). The main window opens it from
''' Documents.
''' </summary>
Public Class FManageDocuments
    Inherits ItemListEditor

    Private mvarDataComponent As ComponentData
    Private mvarDocument As DataRow
    Friend WithEvents tbsFolders As ToolStripButton

    ''' <summary>
    ''' Must be called before New, because the constructor uses the shared resManager to translate
    ''' the form's controls.
    ''' </summary>
    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New()
        tbsFolders = New ToolStripButton With {.Name = "tbsFolders", .Text = "Folders"}
        ToolStrip1.Items.Add(tbsFolders)
        Me.Name = "FManageDocuments"
        Me.Text = "Documents"
        lblItems.Text = "Documents"
        lblCategory.Visible = True
        cmbCategory.Visible = True
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Private Sub FManageDocuments_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarDataComponent = New ComponentData("", Nothing)
    End Sub

    Private Sub FManageDocuments_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If mvarDataComponent IsNot Nothing Then mvarDataComponent.Dispose()
        mvarDataComponent = Nothing
    End Sub

    Protected Overrides Function GetItems() As List(Of String)
        ' Lists the FileName column of the documents returned with both filter arguments empty.
        Return ColumnValues(mvarDataComponent.GetDocuments(String.Empty, String.Empty), "FileName")
    End Function
    Protected Overrides Function ItemExists(ByVal Name As String) As Boolean
        Return mvarDataComponent.isDocumentExists(Name)
    End Function
    ''' <summary>The document keeps its folder; the category is made if it is new.</summary>
    Protected Overrides Function UpdateItem(ByVal OldName As String, ByVal Name As String) As Boolean
        ' mvarDocument comes from the last ShowDetails call, so that call must have been made for
        ' OldName. The category is taken from the combo, trimmed.
        Return mvarDataComponent.UpdateDocument(OldName, Name, cmbCategory.Text.Trim, CStr(mvarDocument("FolderName")), CStr(mvarDocument("FolderPath")), CBool(mvarDocument("isWebFolder")))
    End Function
    Protected Overrides Function DeleteItem(ByVal Name As String) As Boolean
        ' ComponentData deletes by ID, so the name is first turned into its document ID.
        Return mvarDataComponent.DeleteDocument(mvarDataComponent.GetDocumentID(Name))
    End Function
    ''' <summary>New documents come from folders or the web, through fAddDocuments.</summary>
    Protected Overrides Sub AddNew()
        fAddDocuments.SetResourceManager(resManager)
        Dim oAddDocuments As New fAddDocuments()
        oAddDocuments.ShowDialog(Me)
        oAddDocuments.Dispose()
        PopulateItems()
    End Sub

    Protected Overrides Sub ShowDetails(ByVal Name As String)
        cmbCategory.Items.Clear()
        For Each oCategory As String In ColumnValues(mvarDataComponent.GetDocumentDescriptions(), "Description")
            cmbCategory.Items.Add(oCategory)
        Next
        mvarDocument = Nothing
        ' Quotes in the name are doubled for the DataTable filter, so Pump's.pdf is matched by
        ' FileName = 'Pump''s.pdf'. An empty name leaves the row as Nothing and the category
        ' blank.
        If Name <> String.Empty Then mvarDocument = mvarDataComponent.GetDocuments(String.Empty, Name).Select("FileName = '" & Name.Replace("'", "''") & "'")(0)
        cmbCategory.Text = If(mvarDocument Is Nothing, String.Empty, CStr(mvarDocument("Description")))
        cmbCategory.Tag = cmbCategory.Text
    End Sub
    Protected Overrides Function IsAnyChange() As Boolean
        Return MyBase.IsAnyChange() OrElse CStr(cmbCategory.Tag) <> cmbCategory.Text
    End Function

    Private Sub tbsFolders_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbsFolders.Click
        ' Pending edits are saved or dropped first; if IsSaveChanges returns False, the folder
        ' dialog is not shown.
        If Not IsSaveChanges() Then Exit Sub
        fEditFolder.SetResourceManager(resManager)
        Dim oEditFolder As New fEditFolder()
        oEditFolder.ShowDialog(Me)
        oEditFolder.Dispose()
        PopulateItems()
    End Sub
End Class
End Namespace

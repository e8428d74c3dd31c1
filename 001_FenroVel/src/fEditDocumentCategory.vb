' A document category editor built on NameListDialog. Each list step maps to one ComponentData
' document-description call. The base constructor gets the form and list names, the "Description"
' column and a Close button. ComponentData is opened in Load, which then fills the list, and is
' disposed in FormClosed. The base decides when each override runs.
Namespace FenroVel
''' <summary>
''' The document categories (DocumentDescription): add, rename and delete. A category that
''' documents use is not deleted. fAddDocuments reloads its category list after it closes.
''' </summary>
Public Class fEditDocumentCategory
    Inherits NameListDialog

    ''' <summary>
    ''' Lives from Load to FormClosed; Nothing outside that span.
    ''' </summary>
    Private mvarComponentData As ComponentData

    Public Sub New()
        ' The Close button carries DialogResult.OK, so clicking it closes the dialog with OK and
        ' needs no handler.
        MyBase.New("fEditDocumentCategory", "Document Category", "lbCategories", "Description",
            New Button With {.Name = "butClose", .Text = "Close", .Location = New Point(220, 275), .Size = New Size(75, 23), .DialogResult = DialogResult.OK})
    End Sub

    Private Sub fEditDocumentCategory_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarComponentData = New ComponentData("", Nothing)
        ' The list is filled only after the data object exists, because the name overrides read
        ' from it.
        PopulateNames()
    End Sub

    Protected Overrides Function GetNames() As DataTable
        Return mvarComponentData.GetDocumentDescriptions
    End Function
    Protected Overrides Function NameExists(ByVal Name As String) As Boolean
        Return mvarComponentData.IsDocDescriptionExists(Name)
    End Function
    Protected Overrides Sub AddName(ByVal Name As String)
        mvarComponentData.AddDocsDescription(Name)
    End Sub
    Protected Overrides Sub RenameName(ByVal OldName As String, ByVal Name As String)
        mvarComponentData.UpdateDocsDescription(OldName, Name)
    End Sub
    ''' <summary>
    ''' True blocks the delete of a category that documents still use.
    ''' </summary>
    Protected Overrides Function IsNameInUse(ByVal Name As String) As Boolean
        Return mvarComponentData.IsDocsDescriptionUsed(Name)
    End Function
    Protected Overrides Sub DeleteName(ByVal Name As String)
        mvarComponentData.DeleteDocsDescription(Name)
    End Sub

    ''' <summary>
    ''' Nulled after Dispose, so the guard holds if the handler runs again.
    ''' </summary>
    Private Sub fEditDocumentCategory_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If mvarComponentData IsNot Nothing Then mvarComponentData.Dispose()
        mvarComponentData = Nothing
    End Sub
End Class
End Namespace

Namespace FenroVel
''' <summary>
''' The document categories (DocumentDescription): add, rename and delete. A category that
''' documents use is not deleted. fAddDocuments reloads its category list after it closes.
''' </summary>
Public Class fEditDocumentCategory
    Inherits System.Windows.Forms.Form

    Private Shared resManager As VestLocalization.ResManager
    Private mvarComponentData As ComponentData

    Friend WithEvents lbCategories As ListBox
    Friend WithEvents TxtName As TextBox
    Friend WithEvents butAdd As Button
    Friend WithEvents butRename As Button
    Friend WithEvents butDelete As Button
    Friend WithEvents butClose As Button

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New()
        lbCategories = New ListBox With {.Name = "lbCategories", .Location = New Point(12, 12), .Size = New Size(200, 225)}
        TxtName = New TextBox With {.Name = "TxtName", .Location = New Point(12, 245), .Size = New Size(200, 20)}
        butAdd = New Button With {.Name = "butAdd", .Text = "Add", .Location = New Point(220, 12), .Size = New Size(75, 23)}
        butRename = New Button With {.Name = "butRename", .Text = "Rename", .Location = New Point(220, 41), .Size = New Size(75, 23)}
        butDelete = New Button With {.Name = "butDelete", .Text = "Delete", .Location = New Point(220, 70), .Size = New Size(75, 23)}
        butClose = New Button With {.Name = "butClose", .Text = "Close", .Location = New Point(220, 275), .Size = New Size(75, 23), .DialogResult = DialogResult.OK}
        Me.Controls.AddRange(New Control() {lbCategories, TxtName, butAdd, butRename, butDelete, butClose})
        Me.CancelButton = butClose
        Me.ClientSize = New Size(307, 310)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "fEditDocumentCategory"
        Me.Text = "Document Category"
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Private Sub PopulateCategories()
        lbCategories.Items.Clear()
        Dim oTable As DataTable = mvarComponentData.GetDocumentDescriptions
        For i As Integer = 0 To oTable.Rows.Count - 1
            lbCategories.Items.Add(oTable.Rows(i)(0).ToString)
        Next
    End Sub

    Private Sub fEditDocumentCategory_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarComponentData = New ComponentData("", Nothing)
        PopulateCategories()
    End Sub

    Private Sub lbCategories_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lbCategories.SelectedIndexChanged
        If lbCategories.SelectedItem IsNot Nothing Then TxtName.Text = lbCategories.SelectedItem.ToString
    End Sub

    Private Function GetNewName() As String
        Dim oName As String = TxtName.Text.Trim
        If oName = String.Empty Then
            MsgBox(resManager.GetString("NameCanNotBeEmpty"), MsgBoxStyle.OkOnly, Me.Text)
            Return Nothing
        End If
        If mvarComponentData.IsDocDescriptionExists(oName) Then
            MsgBox(oName & " " & resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.OkOnly, Me.Text)
            Return Nothing
        End If
        Return oName
    End Function

    Private Sub butAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAdd.Click
        Dim oName As String = GetNewName()
        If oName Is Nothing Then Exit Sub
        mvarComponentData.AddDocsDescription(oName)
        PopulateCategories()
        lbCategories.SelectedItem = oName
    End Sub

    Private Sub butRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butRename.Click
        If lbCategories.SelectedItem Is Nothing Then Exit Sub
        Dim oName As String = GetNewName()
        If oName Is Nothing Then Exit Sub
        mvarComponentData.UpdateDocsDescription(lbCategories.SelectedItem.ToString, oName)
        PopulateCategories()
        lbCategories.SelectedItem = oName
    End Sub

    Private Sub butDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butDelete.Click
        If lbCategories.SelectedItem Is Nothing Then Exit Sub
        Dim oName As String = lbCategories.SelectedItem.ToString
        If mvarComponentData.IsDocsDescriptionUsed(oName) Then
            MsgBox(resManager.GetString("ItemLinkedToAModelCannotBeDeleted"), MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        mvarComponentData.DeleteDocsDescription(oName)
        TxtName.Text = String.Empty
        PopulateCategories()
    End Sub

    Private Sub fEditDocumentCategory_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If mvarComponentData IsNot Nothing Then mvarComponentData.Dispose()
        mvarComponentData = Nothing
    End Sub
End Class
End Namespace

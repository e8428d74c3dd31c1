Namespace FenroVel
''' <summary>
''' The material list of pipes and tubes: picks a material for the Material property of
''' fManageConnectionLines, and adds, renames or deletes materials (a material in use is not
''' deleted). The caller reloads its material filter afterwards.
''' </summary>
Public Class SelectLineCategory
    Inherits System.Windows.Forms.Form

    Private Shared resManager As VestLocalization.ResManager
    Private mvarConnectionData As ConnectionLineData
    Private mvarSelectedItem As String = String.Empty

    Friend WithEvents lbMaterials As ListBox
    Friend WithEvents TxtName As TextBox
    Friend WithEvents butAdd As Button
    Friend WithEvents butRename As Button
    Friend WithEvents butDelete As Button
    Friend WithEvents butOK As Button
    Friend WithEvents butCancel As Button

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public ReadOnly Property SelectedItem() As String
        Get
            Return mvarSelectedItem
        End Get
    End Property

    Public Sub New(ByVal ConnectionData As ConnectionLineData)
        mvarConnectionData = ConnectionData
        lbMaterials = New ListBox With {.Name = "lbMaterials", .Location = New Point(12, 12), .Size = New Size(200, 225)}
        TxtName = New TextBox With {.Name = "TxtName", .Location = New Point(12, 245), .Size = New Size(200, 20)}
        butAdd = New Button With {.Name = "butAdd", .Text = "Add", .Location = New Point(220, 12), .Size = New Size(75, 23)}
        butRename = New Button With {.Name = "butRename", .Text = "Rename", .Location = New Point(220, 41), .Size = New Size(75, 23)}
        butDelete = New Button With {.Name = "butDelete", .Text = "Delete", .Location = New Point(220, 70), .Size = New Size(75, 23)}
        butOK = New Button With {.Name = "butOK", .Text = "OK", .Location = New Point(139, 275), .Size = New Size(75, 23)}
        butCancel = New Button With {.Name = "butCancel", .Text = "Cancel", .Location = New Point(220, 275), .Size = New Size(75, 23), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {lbMaterials, TxtName, butAdd, butRename, butDelete, butOK, butCancel})
        Me.CancelButton = butCancel
        Me.ClientSize = New Size(307, 310)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "SelectLineCategory"
        Me.Text = "Material"
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Private Sub PopulateMaterials()
        lbMaterials.Items.Clear()
        Dim oTable As DataTable = mvarConnectionData.GetPTMaterials
        For i As Integer = 0 To oTable.Rows.Count - 1
            lbMaterials.Items.Add(oTable.Rows(i)("Material").ToString)
        Next
    End Sub

    Private Sub SelectLineCategory_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        PopulateMaterials()
    End Sub

    Private Sub lbMaterials_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lbMaterials.SelectedIndexChanged
        If lbMaterials.SelectedItem IsNot Nothing Then TxtName.Text = lbMaterials.SelectedItem.ToString
    End Sub

    ''' <summary>
    ''' The typed name, or Nothing after telling the user it is empty or already listed.
    ''' </summary>
    Private Function GetNewName() As String
        Dim oName As String = TxtName.Text.Trim
        If oName = String.Empty Then
            MsgBox(resManager.GetString("NameCanNotBeEmpty"), MsgBoxStyle.OkOnly, Me.Text)
            Return Nothing
        End If
        If mvarConnectionData.PTMaterialExists(oName) Then
            MsgBox(oName & " " & resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.OkOnly, Me.Text)
            Return Nothing
        End If
        Return oName
    End Function

    Private Sub butAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAdd.Click
        Dim oName As String = GetNewName()
        If oName Is Nothing Then Exit Sub
        mvarConnectionData.AddPTMaterial(oName)
        PopulateMaterials()
        lbMaterials.SelectedItem = oName
    End Sub

    Private Sub butRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butRename.Click
        If lbMaterials.SelectedItem Is Nothing Then Exit Sub
        Dim oName As String = GetNewName()
        If oName Is Nothing Then Exit Sub
        mvarConnectionData.UpdateMaterial(lbMaterials.SelectedItem.ToString, oName)
        PopulateMaterials()
        lbMaterials.SelectedItem = oName
    End Sub

    Private Sub butDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butDelete.Click
        If lbMaterials.SelectedItem Is Nothing Then Exit Sub
        Dim oName As String = lbMaterials.SelectedItem.ToString
        If mvarConnectionData.IsMaterialInuse(oName) Then
            MsgBox(resManager.GetString("ItemLinkedToAModelCannotBeDeleted"), MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        mvarConnectionData.DeletePTMAterial(oName)
        TxtName.Text = String.Empty
        PopulateMaterials()
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click, lbMaterials.DoubleClick
        If lbMaterials.SelectedItem Is Nothing Then Exit Sub
        mvarSelectedItem = lbMaterials.SelectedItem.ToString
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace

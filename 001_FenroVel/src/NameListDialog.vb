' Keeps a list box of names in step with a store that subclasses reach through six overrides, and
' lets the user add, rename or delete entries. Add and Rename pass the trimmed text box value
' through GetNewName, call the override, then reload the whole list with PopulateNames and
' reselect the new name. Delete first asks IsNameInUse. SetResourceManager must run before any
' instance is built, because the constructor localizes the controls through the shared resManager.
' The constructor does not fill the list, so subclasses call PopulateNames themselves.
Namespace FenroVel
''' <summary>
''' A list of names with Add, Rename and Delete, which SelectLineCategory (pipe and tube materials)
''' and fEditDocumentCategory (document categories) share: a name that is empty or already listed is
''' refused, and one in use is not deleted. Each reads and writes its names through its own data class.
''' </summary>
Public MustInherit Class NameListDialog
    Inherits System.Windows.Forms.Form

    Protected Shared resManager As VestLocalization.ResManager
    ''' <summary>
    ''' Column name that PopulateNames reads from each row of GetNames; set once in the constructor.
    ''' </summary>
    Private ReadOnly mvarColumn As String

    Friend WithEvents lbNames As ListBox
    Friend WithEvents TxtName As TextBox
    Friend WithEvents butAdd As Button
    Friend WithEvents butRename As Button
    Friend WithEvents butDelete As Button

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    ''' <param name="Column">The column of GetNames that holds the names.</param>
    ''' <param name="Buttons">The buttons at the foot; the last one closes the window.</param>
    Protected Sub New(ByVal FormName As String, ByVal Caption As String, ByVal ListName As String, ByVal Column As String, ByVal ParamArray Buttons() As Button)
        mvarColumn = Column
        lbNames = New ListBox With {.Name = ListName, .Location = New Point(12, 12), .Size = New Size(200, 225)}
        TxtName = New TextBox With {.Name = "TxtName", .Location = New Point(12, 245), .Size = New Size(200, 20)}
        butAdd = New Button With {.Name = "butAdd", .Text = "Add", .Location = New Point(220, 12), .Size = New Size(75, 23)}
        butRename = New Button With {.Name = "butRename", .Text = "Rename", .Location = New Point(220, 41), .Size = New Size(75, 23)}
        butDelete = New Button With {.Name = "butDelete", .Text = "Delete", .Location = New Point(220, 70), .Size = New Size(75, 23)}
        Me.Controls.AddRange(New Control() {lbNames, TxtName, butAdd, butRename, butDelete})
        Me.Controls.AddRange(Buttons)
        ' Buttons needs at least one entry, since its last entry becomes the Escape button;
        ' callers put their closing button last.
        Me.CancelButton = Buttons(Buttons.Length - 1)
        Me.ClientSize = New Size(307, 310)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = FormName
        Me.Text = Caption
        ' Runs after Name and Text are set and every control is added, so the resource lookup sees
        ' the final caption and all controls; resManager being Nothing here throws.
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Protected MustOverride Function GetNames() As DataTable
    Protected MustOverride Function NameExists(ByVal Name As String) As Boolean
    Protected MustOverride Sub AddName(ByVal Name As String)
    Protected MustOverride Sub RenameName(ByVal OldName As String, ByVal Name As String)
    Protected MustOverride Function IsNameInUse(ByVal Name As String) As Boolean
    Protected MustOverride Sub DeleteName(ByVal Name As String)

    Protected Sub PopulateNames()
        ' The list is cleared and rebuilt from GetNames on every call, so any earlier selection is
        ' lost and callers reselect afterwards.
        lbNames.Items.Clear()
        Dim oTable As DataTable = GetNames()
        For i As Integer = 0 To oTable.Rows.Count - 1
            ' Each cell is shown through ToString, so a DBNull value appears as an empty entry.
            lbNames.Items.Add(oTable.Rows(i)(mvarColumn).ToString)
        Next
    End Sub

    Private Sub lbNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lbNames.SelectedIndexChanged
        ' Copying the selection into the text box gives Rename the old name as a starting point;
        ' when the selection is cleared the text is left as it was.
        If lbNames.SelectedItem IsNot Nothing Then TxtName.Text = lbNames.SelectedItem.ToString
    End Sub

    ''' <summary>
    ''' The typed name, or Nothing after telling the user it is empty or already listed.
    ''' </summary>
    Private Function GetNewName() As String
        ' Trim means a value such as "  Steel " is checked and stored as "Steel", and spaces alone
        ' count as empty.
        Dim oName As String = TxtName.Text.Trim
        If oName = String.Empty Then
            MsgBox(resManager.GetString("NameCanNotBeEmpty"), MsgBoxStyle.OkOnly, Me.Text)
            Return Nothing
        End If
        ' Rename goes through this check too, so keeping the selected name unchanged is refused
        ' whenever NameExists reports it as present.
        If NameExists(oName) Then
            MsgBox(oName & " " & resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.OkOnly, Me.Text)
            Return Nothing
        End If
        Return oName
    End Function

    Private Sub butAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAdd.Click
        Dim oName As String = GetNewName()
        If oName Is Nothing Then Exit Sub
        AddName(oName)
        PopulateNames()
        ' Selecting the new name also fires SelectedIndexChanged, which puts it back into TxtName.
        lbNames.SelectedItem = oName
    End Sub

    Private Sub butRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butRename.Click
        If lbNames.SelectedItem Is Nothing Then Exit Sub
        Dim oName As String = GetNewName()
        If oName Is Nothing Then Exit Sub
        ' The old name is read from the selection before PopulateNames clears the list.
        RenameName(lbNames.SelectedItem.ToString, oName)
        PopulateNames()
        lbNames.SelectedItem = oName
    End Sub

    Private Sub butDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butDelete.Click
        If lbNames.SelectedItem Is Nothing Then Exit Sub
        Dim oName As String = lbNames.SelectedItem.ToString
        If IsNameInUse(oName) Then
            MsgBox(resManager.GetString("ItemLinkedToAModelCannotBeDeleted"), MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        DeleteName(oName)
        ' PopulateNames leaves nothing selected, and the selection handler ignores that case, so
        ' the deleted name is cleared from the text box here.
        TxtName.Text = String.Empty
        PopulateNames()
    End Sub
End Class
End Namespace

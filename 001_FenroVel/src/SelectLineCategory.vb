' Supplies the NameListDialog overrides by forwarding each one to the ConnectionLineData object
' the caller passes in, and adds the OK and Cancel buttons. The list is filled on Load, and OK or
' a double-click on a name stores it in SelectedItem and closes with DialogResult.OK.
Namespace FenroVel
''' <summary>
''' The material list of pipes and tubes: picks a material for the Material property of
''' fManageConnectionLines, and adds, renames or deletes materials (a material in use is not
''' deleted). The caller reloads its material filter afterwards.
''' </summary>
Public Class SelectLineCategory
    Inherits NameListDialog

    Private mvarConnectionData As ConnectionLineData
    Private mvarSelectedItem As String = String.Empty

    Friend WithEvents butOK As Button

    Public ReadOnly Property SelectedItem() As String
        Get
            Return mvarSelectedItem
        End Get
    End Property

    Public Sub New(ByVal ConnectionData As ConnectionLineData)
        ' Cancel is passed last so the base makes it the Escape button, and "Material" is the
        ' column read from the GetPTMaterials table.
        MyBase.New("SelectLineCategory", "Material", "lbMaterials", "Material",
            New Button With {.Name = "butOK", .Text = "OK", .Location = New Point(139, 275), .Size = New Size(75, 23)},
            New Button With {.Name = "butCancel", .Text = "Cancel", .Location = New Point(220, 275), .Size = New Size(75, 23), .DialogResult = DialogResult.Cancel})
        mvarConnectionData = ConnectionData
        ' The base constructor already added this button; assigning it to the WithEvents field is
        ' what attaches butOK_Click to it.
        butOK = CType(Me.Controls("butOK"), Button)
    End Sub

    Private Sub SelectLineCategory_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The base constructor does not fill the list, so it is loaded here when the form loads.
        PopulateNames()
    End Sub

    Protected Overrides Function GetNames() As DataTable
        Return mvarConnectionData.GetPTMaterials
    End Function
    Protected Overrides Function NameExists(ByVal Name As String) As Boolean
        Return mvarConnectionData.PTMaterialExists(Name)
    End Function
    Protected Overrides Sub AddName(ByVal Name As String)
        mvarConnectionData.AddPTMaterial(Name)
    End Sub
    Protected Overrides Sub RenameName(ByVal OldName As String, ByVal Name As String)
        mvarConnectionData.UpdateMaterial(OldName, Name)
    End Sub
    Protected Overrides Function IsNameInUse(ByVal Name As String) As Boolean
        Return mvarConnectionData.IsMaterialInuse(Name)
    End Function
    Protected Overrides Sub DeleteName(ByVal Name As String)
        mvarConnectionData.DeletePTMAterial(Name)
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click, lbNames.DoubleClick
        If lbNames.SelectedItem Is Nothing Then Exit Sub
        ' SelectedItem stays empty if the dialog is closed any other way.
        mvarSelectedItem = lbNames.SelectedItem.ToString
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace

' Lets the user tick model codes and hands them back through SelectedModelCode. Load fills the
' type combo from ComponentData. Each change of type refills the checklist from
' GetComponentMindata for that type and the constructor's model code. OK copies the ticked codes
' into the array before closing. ComponentData lives from Load until FormClosed, and
' SetResourceManager must run before the constructor, which calls resManager.
Namespace FenroVel
''' <summary>
''' Picks accessory models (models of the application's types without symbols) to link to the
''' selected models of ManageModelData. SelectedModelCode holds the ticked model codes after OK.
''' </summary>
Public Class AddModelAccessoryLink
    Inherits System.Windows.Forms.Form

    Private Shared resManager As VestLocalization.ResManager
    Private mvarApplicationID As Integer
    Private mvarModelCode As String
    Private mvarComponentData As ComponentData
    ''' <summary>
    ''' Starts as an empty array, so a caller that reads SelectedModelCode after Cancel gets zero
    ''' codes rather than Nothing.
    ''' </summary>
    Private mvarSelectedModelCode As String() = New String() {}

    Friend WithEvents cmbComponentType As ComboBox
    Friend WithEvents clbModels As CheckedListBox
    Friend WithEvents butOK As Button
    Friend WithEvents butCancel As Button

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public ReadOnly Property SelectedModelCode() As String()
        Get
            Return mvarSelectedModelCode
        End Get
    End Property

    ''' <param name="ModelCode">A model code to list alone; empty lists all models of the type.</param>
    Public Sub New(ByVal ApplicationID As Integer, ByVal ModelCode As String)
        mvarApplicationID = ApplicationID
        mvarModelCode = ModelCode
        cmbComponentType = New ComboBox With {.Name = "cmbComponentType", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(12, 12), .Size = New Size(300, 21)}
        ' Sorted makes the list alphabetical whatever row order the query returns, and
        ' CheckedItems later follows that order.
        clbModels = New CheckedListBox With {.Name = "clbModels", .Location = New Point(12, 40), .Size = New Size(300, 244), .CheckOnClick = True, .Sorted = True}
        butOK = New Button With {.Name = "butOK", .Text = "OK", .Location = New Point(156, 292), .Size = New Size(75, 23)}
        butCancel = New Button With {.Name = "butCancel", .Text = "Cancel", .Location = New Point(237, 292), .Size = New Size(75, 23), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {cmbComponentType, clbModels, butOK, butCancel})
        Me.AcceptButton = butOK
        Me.CancelButton = butCancel
        Me.ClientSize = New Size(324, 327)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "AddModelAccessoryLink"
        Me.Text = "Link Accessories"
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Private Sub AddModelAccessoryLink_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarComponentData = New ComponentData("", Nothing)
        ' Assigning DataSource selects the first row and raises SelectedIndexChanged, so
        ' mvarComponentData must already be set on the line above for the first type's models to
        ' be listed.
        cmbComponentType.DataSource = mvarComponentData.GetComponentTypeAcce(mvarApplicationID)
        cmbComponentType.DisplayMember = "ComponentType"
        cmbComponentType.ValueMember = "ComponentTypeID"
    End Sub

    Private Sub cmbComponentType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbComponentType.SelectedIndexChanged
        ' Returns early when the dialog is not loaded yet or is already closed, and when the type
        ' list is empty and nothing is selected.
        If mvarComponentData Is Nothing OrElse cmbComponentType.SelectedItem Is Nothing Then Exit Sub
        clbModels.Items.Clear()
        ' The ID is read by column name from the bound DataRowView, so it does not depend on
        ' ValueMember being set yet.
        Dim oTypeID As String = CType(cmbComponentType.SelectedItem, DataRowView)("ComponentTypeID").ToString
        Dim oModels As DataTable = mvarComponentData.GetComponentMindata(mvarApplicationID, oTypeID, String.Empty, mvarModelCode)
        For i As Integer = 0 To oModels.Rows.Count - 1
            clbModels.Items.Add(oModels.Rows(i)("ModelCode").ToString)
        Next
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        Dim oCodes As New List(Of String)
        ' For example, ticking B and then A in a list showing A, B, C gives A then B, because
        ' CheckedItems follows list order, not click order.
        For Each oItem As Object In clbModels.CheckedItems
            oCodes.Add(oItem.ToString)
        Next
        mvarSelectedModelCode = oCodes.ToArray
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub AddModelAccessoryLink_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' FormClosed runs for both OK and Cancel, so the data object is released on every exit.
        If mvarComponentData IsNot Nothing Then mvarComponentData.Dispose()
        mvarComponentData = Nothing
    End Sub
End Class
End Namespace

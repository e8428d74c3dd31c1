' Builds a sorted list with OK and Cancel in the constructor, keeping only the property's internal
' name. On Load it opens a short-lived ComponentData to replace the caption with the property's
' display name and to fill the list from the first column of GetModelPropertyValues. OK is enabled
' only while a value is selected, and SelectedItem is set only when OK or a double-click closes
' the dialog. SetResourceManager must run before the constructor, which localizes the controls.
Namespace FenroVel
''' <summary>
''' Picks a value of a sub-system property from its master list (the stored values of that
''' property). AddNewSubSystem opens it from the property grids and reads SelectedItem after OK.
''' </summary>
Public Class SelectSubSystemPropFromMaster
    Inherits System.Windows.Forms.Form

    Private Shared resManager As VestLocalization.ResManager
    ''' <summary>
    ''' Internal property name, used in Load both for the caption and for the value query.
    ''' </summary>
    Private mvarInternalName As String
    Private mvarSelectedItem As String = String.Empty

    Friend WithEvents lbValues As ListBox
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

    Public Sub New(ByVal PropertyInternalName As String)
        mvarInternalName = PropertyInternalName
        ' Sorted shows the values alphabetically, not in the order the query returns them.
        lbValues = New ListBox With {.Name = "lbValues", .Location = New Point(12, 12), .Size = New Size(260, 225), .Sorted = True}
        butOK = New Button With {.Name = "butOK", .Text = "OK", .Location = New Point(116, 245), .Size = New Size(75, 23), .Enabled = False}
        butCancel = New Button With {.Name = "butCancel", .Text = "Cancel", .Location = New Point(197, 245), .Size = New Size(75, 23), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {lbValues, butOK, butCancel})
        Me.AcceptButton = butOK
        Me.CancelButton = butCancel
        Me.ClientSize = New Size(284, 280)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "SelectSubSystemPropFromMaster"
        Me.Text = "Select"
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Private Sub SelectSubSystemPropFromMaster_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Opened only for the two queries below and disposed in Finally, even if either one
        ' throws.
        Dim oData As New ComponentData("", Nothing)
        Try
            Me.Text = oData.GetPropertyDisplayname(mvarInternalName)
            ' A Nothing result leaves the list empty, so OK can never be enabled.
            Dim oValues As DataTable = oData.GetModelPropertyValues(mvarInternalName, Nothing)
            If oValues IsNot Nothing Then
                For i As Integer = 0 To oValues.Rows.Count - 1
                    lbValues.Items.Add(oValues.Rows(i)(0).ToString)
                Next
            End If
        Finally
            oData.Dispose()
        End Try
    End Sub

    Private Sub lbValues_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lbValues.SelectedIndexChanged
        butOK.Enabled = lbValues.SelectedItem IsNot Nothing
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click, lbValues.DoubleClick
        If lbValues.SelectedItem Is Nothing Then Exit Sub
        ' Cancel leaves SelectedItem empty.
        mvarSelectedItem = lbValues.SelectedItem.ToString
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace

Namespace FenroVel
''' <summary>
''' Shown at start and by the Options dialog when the component data file still has the layout
''' of an older release (ComponentData.IsDataAlreadyMigratedInCAD2018 is False). Update adds the
''' sub-system columns through ComponentData and closes with OK; Cancel leaves the file as it is.
''' ComponentData.UpdatetoCAD2019 runs the later step, UpdateforCAD2019, without showing it.
''' </summary>
Public Class FUpdateData
    Inherits System.Windows.Forms.Form

    Private mvarDataPath As String

    Friend WithEvents lblMessage As Label
    Friend WithEvents butUpdate As Button
    Friend WithEvents butCancel As Button

    ''' <param name="DataPath">The component data file to update; empty for the one in the settings.</param>
    Public Sub New(ByVal DataPath As String)
        InitializeComponent()
        mvarDataPath = DataPath
    End Sub

    Private Sub InitializeComponent()
        lblMessage = New Label With {.Name = "lblMessage", .Location = New Point(12, 12), .Size = New Size(360, 60),
            .Text = "The component data of the library was made by an older release and must be updated before it can be used." & Environment.NewLine & "Click Update to update it now."}
        butUpdate = New Button With {.Name = "butUpdate", .Text = "Update", .Location = New Point(216, 82), .Size = New Size(75, 23)}
        butCancel = New Button With {.Name = "butCancel", .Text = "Cancel", .Location = New Point(297, 82), .Size = New Size(75, 23), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {lblMessage, butUpdate, butCancel})
        Me.AcceptButton = butUpdate
        Me.CancelButton = butCancel
        Me.ClientSize = New Size(384, 117)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "FUpdateData"
        Me.Text = "Update Data"
    End Sub

    ''' <summary>
    ''' Adds the medium code of the component type groups (the 2019 layout).
    ''' </summary>
    Public Sub UpdateforCAD2019()
        Dim oComponentData As New ComponentData(mvarDataPath, Nothing)
        Try
            oComponentData.UpdateComponentTypeGroupTableForHyDrawCAD2019()
        Finally
            oComponentData.Dispose()
        End Try
    End Sub

    Private Sub butUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butUpdate.Click
        Me.Cursor = Cursors.WaitCursor
        Dim oComponentData As New ComponentData(mvarDataPath, Nothing)
        Try
            oComponentData.UpdateTablesToComponentDataForHyDrawCAD2018()
            oComponentData.UpdateTablesToComponentDataForHyDrawCAD2018ComponentTypeGroup()
            If oComponentData.IsDataAlreadyMigratedInCAD2018() Then
                Me.DialogResult = DialogResult.OK
            Else
                MsgBox(Me.Text & ": " & mvarDataPath, MsgBoxStyle.Exclamation, Me.Text)
                Me.DialogResult = DialogResult.Cancel
            End If
        Finally
            oComponentData.Dispose()
            Me.Cursor = Cursors.Default
        End Try
        Me.Close()
    End Sub
End Class
End Namespace

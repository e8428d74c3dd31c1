' A small modal dialog built in code. The user types a path or picks one with the browse button.
' OK splits the trimmed path into a file name and a folder, stores them as a LinkedDocument in
' SelectedCADFile, and closes with DialogResult.OK. Cancel closes without setting anything, so
' SelectedCADFile stays Nothing. The shared resManager must be set before New, because both the
' constructor and OK use it.
Namespace FenroVel
''' <summary>
''' Picks the CAD file that ManageModelData links to the selected models (GeometryData stores the
''' link by file name). SelectedCADFile holds the chosen file after OK.
''' </summary>
Public Class fLinkCADFile
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by all instances; set through SetResourceManager before the first instance is built.
    ''' </summary>
    Private Shared resManager As VestLocalization.ResManager
    ''' <summary>
    ''' Nothing until OK accepts a non-blank path.
    ''' </summary>
    Private mvarSelectedCADFile As HyDrawSystem.LinkedDocument

    Friend WithEvents lblFile As Label
    Friend WithEvents TxtFile As TextBox
    Friend WithEvents butBrowse As Button
    Friend WithEvents butOK As Button
    Friend WithEvents butCancel As Button

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public ReadOnly Property SelectedCADFile() As HyDrawSystem.LinkedDocument
        Get
            Return mvarSelectedCADFile
        End Get
    End Property

    Public Sub New()
        lblFile = New Label With {.Name = "lblFile", .Text = "CAD File", .Location = New Point(12, 15), .AutoSize = True}
        TxtFile = New TextBox With {.Name = "TxtFile", .Location = New Point(80, 12), .Size = New Size(260, 20)}
        butBrowse = New Button With {.Name = "butBrowse", .Text = "...", .Location = New Point(346, 11), .Size = New Size(30, 22)}
        butOK = New Button With {.Name = "butOK", .Text = "OK", .Location = New Point(220, 45), .Size = New Size(75, 23)}
        ' Only Cancel has a DialogResult; OK has none, so butOK_Click decides whether the dialog
        ' closes.
        butCancel = New Button With {.Name = "butCancel", .Text = "Cancel", .Location = New Point(301, 45), .Size = New Size(75, 23), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {lblFile, TxtFile, butBrowse, butOK, butCancel})
        ' Enter runs butOK_Click and Esc acts as Cancel.
        Me.AcceptButton = butOK
        Me.CancelButton = butCancel
        Me.ClientSize = New Size(388, 80)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "fLinkCADFile"
        Me.Text = "Link CAD File"
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Private Sub butBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butBrowse.Click
        Using oDialog As New OpenFileDialog
            ' Only OK in the file dialog replaces the text; cancelling leaves the typed path.
            If oDialog.ShowDialog(Me) = DialogResult.OK Then TxtFile.Text = oDialog.FileName
        End Using
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        Dim oPath As String = TxtFile.Text.Trim
        ' A blank path shows a message and keeps the dialog open, with SelectedCADFile unchanged.
        If oPath = String.Empty Then
            MsgBox(resManager.GetString("Enter") & " " & lblFile.Text & ".", MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        ' For "cad\pump.dwg", the file name is "pump.dwg" and the folder is "cad"; the description
        ' is empty and the last argument is 0.
        mvarSelectedCADFile = New HyDrawSystem.LinkedDocument(System.IO.Path.GetFileName(oPath), String.Empty, System.IO.Path.GetDirectoryName(oPath), 0)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace

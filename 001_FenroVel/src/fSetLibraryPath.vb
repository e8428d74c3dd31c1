Namespace FenroVel
''' <summary>
''' Shown at start when the library paths in the settings are not valid or the SQL Server library
''' cannot be reached: the user chooses the library folder (the folder holding Data, Symbol Library
''' and SubSystems), which is then used as an Access library. OK only once the folder holds a valid
''' library; Cancel leaves the settings as they were (the main window then closes).
''' </summary>
Public Class fSetLibraryPath
    Inherits System.Windows.Forms.Form

    Private Shared resManager As VestLocalization.ResManager

    Friend WithEvents lblMessage As Label
    Friend WithEvents TxtLibraryPath As TextBox
    Friend WithEvents butBrowse As Button
    Friend WithEvents butOK As Button
    Friend WithEvents butCancel As Button

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New()
        lblMessage = New Label With {.Name = "lblMessage", .Location = New Point(12, 12), .Size = New Size(400, 30),
            .Text = "The library could not be opened. Choose the library folder (it holds Data, Symbol Library and SubSystems)."}
        TxtLibraryPath = New TextBox With {.Name = "TxtLibraryPath", .Location = New Point(12, 48), .Size = New Size(364, 20)}
        butBrowse = New Button With {.Name = "butBrowse", .Text = "...", .Location = New Point(382, 47), .Size = New Size(30, 22)}
        butOK = New Button With {.Name = "butOK", .Text = "OK", .Location = New Point(256, 82), .Size = New Size(75, 23)}
        butCancel = New Button With {.Name = "butCancel", .Text = "Cancel", .Location = New Point(337, 82), .Size = New Size(75, 23), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {lblMessage, TxtLibraryPath, butBrowse, butOK, butCancel})
        Me.AcceptButton = butOK
        Me.CancelButton = butCancel
        Me.ClientSize = New Size(424, 117)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "fSetLibraryPath"
        Me.Text = "Library Path"
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
        TxtLibraryPath.Text = System.IO.Path.GetDirectoryName(New HyDrawLibraryManager_Utility.CUtility().DataPath)
    End Sub

    Private Sub butBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butBrowse.Click
        Using oDialog As New FolderBrowserDialog
            oDialog.SelectedPath = TxtLibraryPath.Text
            If oDialog.ShowDialog(Me) = DialogResult.OK Then TxtLibraryPath.Text = oDialog.SelectedPath
        End Using
    End Sub

    ''' <summary>
    ''' Writes the three library paths under the chosen folder as the Access library; a folder
    ''' without a library leaves the former settings and keeps the dialog open.
    ''' </summary>
    Public Function SetLibraryPath(ByVal LibraryPath As String) As Boolean
        Dim oUtility As New HyDrawLibraryManager_Utility.CUtility
        Dim oOldPaths() As String = {oUtility.DataPath, oUtility.SymbolLibraryPath, oUtility.SubSystemDataPath}
        Dim oUseSQLLibrary As Boolean = oUtility.UseSQLLibrary
        oUtility.DataPath = System.IO.Path.Combine(LibraryPath, "Data")
        oUtility.SymbolLibraryPath = System.IO.Path.Combine(LibraryPath, "Symbol Library")
        oUtility.SubSystemDataPath = System.IO.Path.Combine(LibraryPath, "SubSystems")
        If LibraryPath.Trim <> String.Empty AndAlso oUtility.IsValidLibraryPaths() Then
            oUtility.UseSQLLibrary = False
            Return True
        End If
        oUtility.DataPath = oOldPaths(0)
        oUtility.SymbolLibraryPath = oOldPaths(1)
        oUtility.SubSystemDataPath = oOldPaths(2)
        oUtility.UseSQLLibrary = oUseSQLLibrary
        Return False
    End Function

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        If Not SetLibraryPath(TxtLibraryPath.Text.Trim) Then
            MsgBox(resManager.GetString("InvalidDataLibraryFolderDataFileDoesNotExist"), MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace

' A dialog for editing the stored document root folders: on load it cleans the stored root folders
' and lists their FolderPath values. Picking an entry copies its path into the text box, where the
' user can edit it or browse for a local folder. Update validates the new path and either moves
' the old root into an existing one or renames it in place. The shared resManager must be set
' through SetResourceManager before any instance is built. The datacomponent lives from Load to
' FormClosed.
#Region "Imports statements"

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.IO
Imports System.Globalization
#End Region

Namespace FenroVel
Friend Class fEditFolder

#Region "Class variables declaration"
    Private datacomponent As ComponentData
    ''' <summary>
    ''' Shared by every instance; the constructor dereferences it, so it throws
    ''' NullReferenceException if SetResourceManager has not run first.
    ''' </summary>
    Private Shared resManager As VestLocalization.ResManager
#End Region

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        resManager.UpdateFromResourceFile(Me.Controls, Text)
        resManager.UpdateToolTipFromResourseFile(Me.Controls, ToolTip1)
    End Sub

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub


#Region "Form events declaration"

    Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdCancel.Click
        Me.Close()
    End Sub

    Private Sub CmdChangeFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butBrowse.Click
        ' Any error in the steps below is ignored, and execution continues with the next line.
        On Error Resume Next

        ' Browsing works only after a list selection has filled the text box.
        If txtFolderName.Text = String.Empty Then Exit Sub
        FolderBrowserDialog1.Description = resManager.GetString("SelectRootFolder")
        FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.Desktop
        FolderBrowserDialog1.SelectedPath = txtFolderName.Text
        Dim dresult As DialogResult = FolderBrowserDialog1.ShowDialog
        If dresult = DialogResult.Cancel Then Exit Sub
        txtFolderName.Text = FolderBrowserDialog1.SelectedPath
        butUpdate.Enabled = True
    End Sub

    Private Sub CmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdOK.Click
        Me.Close()
    End Sub

    Private Sub fEditFolder_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not datacomponent Is Nothing Then
            datacomponent.Dispose()
            datacomponent = Nothing
        End If
    End Sub

    Private Sub FFolderMgmt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        ' Created here because the selection and update handlers rely on it; CleanRootFolders runs
        ' before the list is read.
        datacomponent = New ComponentData("", Nothing)
        datacomponent.CleanRootFolders()
        Dim dt As DataTable
        dt = datacomponent.GetDocumentRootFolders()

        For i = 0 To dt.Rows.Count - 1
            ' List order follows the table rows, and later edits remove entries by SelectedIndex.
            lsFolders.Items.Add(dt.Rows(i)("FolderPath"))
        Next
    End Sub


    Private Sub lsFolders_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lsFolders.SelectedIndexChanged
        If lsFolders.SelectedItem Is Nothing Then Exit Sub
        txtFolderName.Text = lsFolders.SelectedItem.ToString
        txtFolderName.Enabled = True
        ' Browse is turned off for web folders, since the folder dialog can only pick local paths.
        If datacomponent.isWebFolder(txtFolderName.Text) Then
            butBrowse.Enabled = False
        Else : butBrowse.Enabled = True
        End If
    End Sub

    Private Sub butUpdate_Click(sender As Object, e As EventArgs) Handles butUpdate.Click
        Dim ci As New CultureInfo("en-US")
        If lsFolders.SelectedItem Is Nothing Then Exit Sub
        ' Case-insensitive compare under a fixed culture, trimming only the edited text; e.g.
        ' "C:\Docs" and " c:\docs " match, so nothing changes and the editor resets.
        If lsFolders.SelectedItem.ToString.ToUpper(ci) = txtFolderName.Text.Trim.ToUpper(ci) Then
            txtFolderName.Text = String.Empty
            txtFolderName.Enabled = False
            butUpdate.Enabled = False
            Exit Sub
        End If


        ' Validation is chosen by the type of the old selected path, not the new text.
        If datacomponent.isWebFolder(lsFolders.SelectedItem.ToString) Then
            Dim sDocumentRoot As String = txtFolderName.Text
            Dim webUri As Uri = Nothing
            If Not MComponent.isValidWebpath(sDocumentRoot, webUri) Then
                MsgBox(resManager.GetString("InvalidRootPathPleaseSelectAValidPath"), MsgBoxStyle.OkOnly, Text)
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If

        Else
            ' A local target must exist and have at least one subdirectory; an empty folder is
            ' rejected.
            If Directory.Exists(txtFolderName.Text) Then
                Dim subDirectories() As String = Directory.GetDirectories(txtFolderName.Text)
                If subDirectories.Length = 0 Then
                    MsgBox(resManager.GetString("TheSelectedPathHasNoSubdirectoriesPleaseSelectAValidDirectory"), MsgBoxStyle.OkOnly, Me.Text)
                    Exit Sub
                End If
            Else
                MsgBox(resManager.GetString("TheSelectedPathDoesnotExistPleaseSelectAValidDirectory"), MsgBoxStyle.OkOnly, Me.Text)
                Exit Sub
            End If

        End If
        ' If the target is already a root, the old root is moved into it and its record deleted,
        ' so only the old list entry goes. Otherwise it is renamed, and the list changes only when
        ' UpdateDocsMainFolder returns True. Either way, Cancel is then disabled and OK becomes
        ' Close.
        If datacomponent.isDocumentRootFolderExists(txtFolderName.Text) Then
            datacomponent.ChangeRootFolder(lsFolders.SelectedItem.ToString, txtFolderName.Text)
            datacomponent.DeleteDocsRootFolder(lsFolders.SelectedItem.ToString)
            lsFolders.Items.RemoveAt(lsFolders.SelectedIndex)
            CmdCancel.Enabled = False
            CmdOK.Text = resManager.GetString("Close")
        Else
            If datacomponent.UpdateDocsMainFolder(lsFolders.SelectedItem.ToString, txtFolderName.Text) Then
                lsFolders.Items.RemoveAt(lsFolders.SelectedIndex)
                lsFolders.Items.Add(txtFolderName.Text)
                CmdCancel.Enabled = False
                CmdOK.Text = resManager.GetString("Close")
            End If
        End If
        txtFolderName.Enabled = False
        butUpdate.Enabled = False


    End Sub

    Private Sub txtFolderName_TextChanged(sender As Object, e As EventArgs) Handles txtFolderName.TextChanged
        ' Also fires when a list selection sets the text, so Update becomes enabled then too.
        butUpdate.Enabled = True
    End Sub
#End Region

End Class
End Namespace

' What the test classes share: a library laid out by library/make-library.sh, and the controls of a screen.
Module TestLibrary
    ''' <summary>Lays out a library in the folder with library/make-library.sh (found above the test folder).</summary>
    Public Sub MakeLibrary(ByVal LibraryFolder As String)
        Dim folder As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until File.Exists(Path.Combine(folder.FullName, "library", "make-library.sh"))
            folder = folder.Parent
        Loop
        Dim make As Process = Process.Start(New ProcessStartInfo("bash", """" & Path.Combine(folder.FullName, "library", "make-library.sh") & """ """ & LibraryFolder & """") With {.UseShellExecute = False})
        make.WaitForExit()
        Assert.Equal(0, make.ExitCode)
    End Sub

    Public Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(child) {child}.Concat(AllControls(child)))
    End Function

    Public Function ToolItem(ByVal parent As Control, ByVal name As String) As ToolStripItem
        Return AllControls(parent).OfType(Of ToolStrip).SelectMany(Function(strip) strip.Items.Find(name, True)).First()
    End Function
End Module

''' <summary>
''' The screens' tests, each on a library of its own that the data classes open (DataFodlerPath): each message box
''' is answered with Answer and counted, and a dialog of DialogJobs gets its job once it shows, enabled.
''' </summary>
Public MustInherit Class ScreenTests
    Implements IDisposable

    Protected ReadOnly LibraryFolder As String = Path.Combine(Path.GetTempPath(), Me.GetType().Name & Guid.NewGuid().ToString("N"))
    Protected ReadOnly DataFolder As String = Path.Combine(LibraryFolder, "Data")
    Private WithEvents Answerer As New Timer With {.Interval = 100, .Enabled = True}
    Protected Answer As DialogResult = DialogResult.OK
    Protected Messages As Integer
    Protected ReadOnly DialogJobs As New Dictionary(Of Type, Action(Of Form))

    Protected Sub New()
        MakeLibrary(LibraryFolder)
        MComponent.DataFodlerPath = DataFolder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Dispose()
        System.Data.OleDb.OleDbConnection.ReleaseObjectPool()
        Directory.Delete(LibraryFolder, True)
    End Sub

    Private Sub Answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answerer.Tick
        For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToList()
            If dialog.GetType().Name = "MessageBoxForm" Then
                Messages += 1
                dialog.DialogResult = Answer
            ElseIf DialogJobs.ContainsKey(dialog.GetType()) AndAlso dialog.Enabled Then
                Dim job As Action(Of Form) = DialogJobs(dialog.GetType())
                DialogJobs.Remove(dialog.GetType())
                job(dialog)
            End If
        Next
    End Sub
End Class

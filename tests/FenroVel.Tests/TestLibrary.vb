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

' The screens that the main window opens for the library's definitions (model and design properties, connection
' types and lines, cavities, documents, CAD files, the library path), driven as a user drives them on a library laid
' out by library/make-library.sh: what a screen writes is listed again when it is opened anew.
Imports System.Data.OleDb
Imports HyDrawLibraryManager_AddGeometry

''' <summary>
''' PropertyAttributesTests adds to this partial class and reuses its Run, Find, Click and Edit
''' helpers.
''' </summary>
Public Class ScreenJobsTests
    Inherits ScreenTests

    ''' <summary>
    ''' Set in the constructor, so the resource manager is in place before any screen of a test is
    ''' built.
    ''' </summary>
    Public Sub New()
        ' The definition screens share one resource manager (ItemListEditor's).
        ComponentModelProperties.SetResourceManager(New VestLocalization.ResManager)
    End Sub

    ''' <summary>Shows the screen as the main window does, runs the job on it and closes it.</summary>
    Private Shared Sub Run(Of T As Form)(ByVal screen As T, ByVal job As Action(Of T))
        ' Showing the form runs its load as the main window would. Finally closes and disposes it
        ' even when an assertion in the job fails, so no screen outlives its test.
        screen.Show()
        Try
            job(screen)
        Finally
            screen.Close()
            screen.Dispose()
        End Try
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal screen As Form, ByVal name As String) As T
        ' The search is recursive through nested containers. Single throws when the name is
        ' missing or found twice, and Cast throws when the control has another type, so a changed
        ' layout fails the test rather than driving the wrong control.
        Return screen.Controls.Find(name, True).Cast(Of T).Single()
    End Function

    Private Shared Function Listed(ByVal screen As Form) As String()
        ' The text of each list entry, in the list's own order, so tests also check the order,
        ' such as seal.pdf before valve.pdf.
        Return Find(Of ListBox)(screen, "lbItems").Items.Cast(Of Object).Select(Function(item) item.ToString).ToArray
    End Function

    Private Shared Sub Click(ByVal screen As Form, ByVal button As String)
        ' Toolbar buttons are looked up by name among the items of ToolStrip1.
        Find(Of ToolStrip)(screen, "ToolStrip1").Items(button).PerformClick()
    End Sub

    ''' <summary>New, the name and the category typed, Save.</summary>
    Private Shared Function Add(ByVal screen As ItemListEditor, ByVal name As String, Optional ByVal category As String = Nothing) As Boolean
        Click(screen, "tbsAddNew")
        Find(Of TextBox)(screen, "txtName").Text = name
        ' The category is typed only when one is given, so an Add without it leaves the screen's
        ' default.
        If category IsNot Nothing Then Find(Of ComboBox)(screen, "cmbCategory").Text = category
        Return screen.SaveItem()
    End Function

    ''' <summary>Selects the item, then types the new name (and category) and saves, or ticks the link list as given.</summary>
    Private Shared Function Edit(ByVal screen As ItemListEditor, ByVal item As String, Optional ByVal name As String = Nothing, Optional ByVal category As String = Nothing, Optional ByVal link As String = Nothing) As Boolean
        ' Selecting the item loads its data into the editing fields. The link is found by its
        ' text, and a missing text gives index -1, which SetItemChecked rejects with an exception.
        Find(Of ListBox)(screen, "lbItems").SelectedItem = item
        If link IsNot Nothing Then
            Dim links As CheckedListBox = Find(Of CheckedListBox)(screen, "clbLinks")
            links.SetItemChecked(links.Items.IndexOf(link), True)
        End If
        If category IsNot Nothing Then Find(Of ComboBox)(screen, "cmbCategory").Text = category
        ' With no new name, nothing is saved here. The later runs expect a ticked link and a
        ' selection to need no save.
        If name Is Nothing Then Return True
        Find(Of TextBox)(screen, "txtName").Text = name
        Return screen.SaveItem()
    End Function

    Private Shared Function Linked(ByVal screen As Form) As String()
        Return Find(Of CheckedListBox)(screen, "clbLinks").CheckedItems.Cast(Of Object).Select(Function(item) item.ToString).ToArray
    End Function

    <Fact>
    Public Sub ModelPropertyAddedAndLinkedToAComponentTypeIsListedOnReopening()
        ' Captured inside the job so the second run can compare; it is whichever component type
        ' the list offers first.
        Dim componentType As String = Nothing
        Run(New ComponentModelProperties(False, False, True), Sub(screen)
                                                                  Assert.True(Add(screen, "Seal Material"))
                                                                  componentType = Find(Of CheckedListBox)(screen, "clbLinks").Items(0).ToString
                                                                  Edit(screen, "Seal Material", link:=componentType)
                                                              End Sub)
        ' The reopened screen reads the library again, so this shows the property and its link
        ' were stored.
        Run(New ComponentModelProperties(False, False, True), Sub(screen)
                                                                  Assert.Contains("Seal Material", Listed(screen))
                                                                  Edit(screen, "Seal Material")
                                                                  Assert.Equal({componentType}, Linked(screen))
                                                              End Sub)
    End Sub

    <Fact>
    Public Sub DesignPropertyAddedAndRenamed()
        Run(New ComponentDesignProperties(False, False), Sub(screen)
                                                             Assert.True(Add(screen, "Stroke"))
                                                             Assert.True(Edit(screen, "Stroke", "Max Stroke"))
                                                         End Sub)
        ' The one-element list shows that the library has no other component design property, and
        ' that the rename replaced the old name instead of adding one.
        Run(New ComponentDesignProperties(False, False), Sub(screen) Assert.Equal({"Max Stroke"}, Listed(screen)))
    End Sub

    ''' <summary>A connection property is added, linked to a connection line and deleted with its link after a Yes.</summary>
    <Theory, InlineData(False), InlineData(True)>
    Public Sub ConnectionPropertyAddedLinkedAndDeleted(ByVal design As Boolean)
        Dim Open = Function() If(design, New fConnectionDesignProperties(False), New fConnectionModelProperties(False))
        ' AndAlso tries the link only when the property was saved.
        Run(Open(), Sub(screen) Assert.True(Add(screen, "Flow Rate") AndAlso Edit(screen, "Flow Rate", link:="Pressure")))
        Run(Open(), Sub(screen)
                          Assert.Contains("Flow Rate", Listed(screen))
                          Edit(screen, "Flow Rate")
                          Assert.Equal({"Pressure"}, Linked(screen))
                          ' Yes is set before Delete, so the confirmation is answered and the
                          ' property and its link are removed.
                          Answer = DialogResult.Yes
                          Click(screen, "tbsDelete")
                      End Sub)
        Run(Open(), Sub(screen) Assert.DoesNotContain("Flow Rate", Listed(screen)))
    End Sub

    <Fact>
    Public Sub PortPropertyRenamedButNotToTheNameOfAnother()
        Run(New fPortModelProperties(), Sub(screen)
                                            ' Renaming to an unused name succeeds. Renaming Rated
                                            ' Pressure to Description, a name already taken, is
                                            ' refused with one message.
                                            Assert.True(Edit(screen, "Port Size", "Port Thread"))
                                            Assert.False(Edit(screen, "Rated Pressure", "Description"))
                                            Assert.Equal(1, Messages)
                                        End Sub)
        ' The renamed property takes the first place in the list.
        Run(New fPortModelProperties(), Sub(screen) Assert.Equal("Port Thread", Listed(screen)(0)))
    End Sub

    <Fact>
    Public Sub ConnectionTypeLinkedToAConnectionProperty()
        Run(New fConnectionModelProperties(False), Sub(screen) Assert.True(Add(screen, "Bend Radius")))
        ' Bend Radius was made on the connection model properties screen, so the connection types
        ' screen offers it as a link for Pipe.
        Run(New DefineConnectionTypes(), Sub(screen) Edit(screen, "Pipe", link:="Bend Radius"))
        Run(New DefineConnectionTypes(), Sub(screen)
                                             Edit(screen, "Pipe")
                                             Assert.Contains("Bend Radius", Linked(screen))
                                         End Sub)
    End Sub

    ''' <summary>A connection line is added with the line types it is drawn as; the library's own lines stay.</summary>
    <Fact>
    Public Sub ConnectionLineAddedWithItsLineTypesAndTheLibrarysLinesKept()
        Run(New DefineConnectionLines(), Sub(screen)
                                             Assert.True(Add(screen, "Pilot"))
                                             Edit(screen, "Pilot", link:="Hose")
                                             ' Pressure is one of the library's own lines, so the
                                             ' Yes to deleting it still leaves it listed below.
                                             Answer = DialogResult.Yes
                                             Edit(screen, "Pressure")
                                             Click(screen, "tbsDelete")
                                         End Sub)
        Run(New DefineConnectionLines(), Sub(screen)
                                             ' Pilot is now listed in order among the library's
                                             ' lines, with Pressure still present.
                                             Assert.Equal({"Pilot", "Pneumatic", "Pressure", "Wire"}, Listed(screen))
                                             Edit(screen, "Pilot")
                                             Assert.Equal({"Hose"}, Linked(screen))
                                         End Sub)
        ' Messages counts over the whole test, across both runs.
        Assert.Equal(2, Messages)
    End Sub

    ''' <summary>Types the pipe's values (Material, NominalSize, RatedPressure, ID, OD, WallThickness) into the panel and saves.</summary>
    Private Shared Sub SavePipe(ByVal screen As Form, ByVal ParamArray values() As String)
        ' The values are matched by position to the fixed list of names, so a shorter call changes
        ' only the first ones. For example, ("Steel", "1/2", "250") sets Material, NominalSize and
        ' RatedPressure and keeps ID, OD and WallThickness.
        Dim pipe As HyDrawSystem.Properties = Find(Of ucPropertyGrid)(screen, "UcPropertyGrid1").propgrid.SelectedObject
        For i As Integer = 0 To values.Length - 1
            pipe.Item({"Material", "NominalSize", "RatedPressure", "ID", "OD", "WallThickness"}(i)).Value = values(i)
        Next
        ' Save is a split button on the second toolbar; PerformButtonClick presses its button
        ' part, not its drop-down.
        CType(Find(Of ToolStrip)(screen, "ToolStrip2").Items("tbsSave"), ToolStripSplitButton).PerformButtonClick()
    End Sub

    ''' <summary>Two pipes added, one edited and the other deleted; a pipe that exists and an empty nominal size are refused.</summary>
    <Fact>
    Public Sub PipesAddedEditedAndDeletedAndMistakesRefused()
        Dim Pipes = Function(screen As Form) As DataGridView
                        ' Choosing Pipe in the type box makes the grid list pipes; the same grid
                        ' is returned each time.
                        Find(Of ComboBox)(screen, "cmbType").SelectedItem = "Pipe"
                        Return Find(Of DataGridView)(screen, "DGVSearchResults")
                    End Function
        Run(New fManageConnectionLines(), Sub(screen)
                                              Dim grid As DataGridView = Pipes(screen)
                                              Click(screen, "tbsAddNew")
                                              SavePipe(screen, "Steel", "1/2", "200", "12", "16", "2")
                                              Click(screen, "tbsAddNew")
                                              SavePipe(screen, "Steel", "3/4", "150", "18", "22", "2")
                                              ' Row 0 is the 1/2 pipe. Only its rated pressure
                                              ' changes, from 200 to 250.
                                              grid.CurrentCell = grid.Rows(0).Cells(1)
                                              SavePipe(screen, "Steel", "1/2", "250")
                                              grid.CurrentCell = grid.Rows(1).Cells(1)
                                              ' Row 1, the 3/4 pipe, is deleted after a Yes. OK
                                              ' then answers the refusals that follow.
                                              Answer = DialogResult.Yes
                                              Click(screen, "tbsDelete")
                                              Answer = DialogResult.OK
                                              Click(screen, "tbsAddNew")
                                              SavePipe(screen, "Steel", "1/2", "250", "10", "14", "2")
                                              SavePipe(screen, "Steel", "")
                                              ' Three messages: the delete question, the refusal
                                              ' of a 1/2 pipe that already exists, and the refusal
                                              ' of an empty nominal size.
                                              Assert.Equal(3, Messages)
                                          End Sub)
        Run(New fManageConnectionLines(), Sub(screen)
                                              Dim grid As DataGridView = Pipes(screen)
                                              ' The cells after the first are joined by spaces:
                                              ' the edited pipe, Steel 1/2 250 12 16 2, is the
                                              ' only one left.
                                              Assert.Equal({"Steel 1/2 250 12 16 2"}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(row) String.Join(" ", row.Cells.Cast(Of DataGridViewCell).Skip(1).Select(Function(cell) cell.Value))).ToArray)
                                          End Sub)
    End Sub

    ''' <summary>The cavity keeps its category; a name that exists (in any case) and an empty name are refused.</summary>
    <Fact>
    Public Sub CavityAddedWithItsCategoryAndNamesThatExistOrAreEmptyRefused()
        Run(New ManageCavities(), Sub(screen)
                                      Assert.True(Add(screen, "SAE-8", "SAE"))
                                      ' The name differs only in case, so it is refused, and so is
                                      ' the blank name below: two messages.
                                      Assert.False(Add(screen, "sae-8"))
                                      Find(Of TextBox)(screen, "txtName").Text = " "
                                      Assert.False(screen.SaveItem())
                                      Assert.Equal(2, Messages)
                                      ' Set last, so it only answers prompts raised after the
                                      ' checks, as the screen closes.
                                      Answer = DialogResult.No
                                  End Sub)
        Run(New ManageCavities(), Sub(screen)
                                      Assert.Equal({"SAE-8"}, Listed(screen))
                                      Edit(screen, "SAE-8")
                                      Assert.Equal("SAE", Find(Of ComboBox)(screen, "cmbCategory").Text)
                                  End Sub)
    End Sub

    ''' <summary>New on the External Ports window: AddNewPort gets the port's size, description, type and cavity, then OK.</summary>
    Private Sub AddPortOnNew(ByVal screen As Form, ByVal size As String)
        ' The job is keyed by the dialog type, so it runs on the AddNewPort dialog that New opens.
        DialogJobs(GetType(AddNewPort)) = Sub(dialog)
                                              Dim port As HyDrawSystem.Properties = Find(Of PropertyGrid)(dialog, "PortPropGrid").SelectedObject
                                              port.Item("PortSize").Value = size
                                              port.Item("Description").Value = "Pressure port"
                                              port.Item("PortType").Value = "Pressure"
                                              port.Item("CavityName").Value = "SAE-6"
                                              ' OK runs after this tick, so that the timer answers AddNewPort's message; a refused
                                              ' port leaves the dialog open.
                                              dialog.BeginInvoke(Sub()
                                                                     Find(Of Button)(dialog, "butOK").PerformClick()
                                                                     ' A refused port leaves the dialog shown, so it is
                                                                     ' closed here to let New finish.
                                                                     If dialog.Visible Then dialog.Close()
                                                                 End Sub)
                                          End Sub
        Click(screen, "tbsAddNew")
    End Sub

    ''' <summary>The new port is listed and stored; a port size that exists (in any case) is refused.</summary>
    <Fact>
    Public Sub PortAddedThroughNewIsListedAndAPortSizeThatExistsRefused()
        Run(New fManageExternalPorts(), Sub(screen)
                                            AddPortOnNew(screen, "3/4 SAE")
                                            Assert.Equal({"3/4 SAE"}, Listed(screen))
                                            ' Only the case differs from the stored size, so the
                                            ' port is refused with one message, and the reopened
                                            ' screen lists one port.
                                            AddPortOnNew(screen, "3/4 sae")
                                            Assert.Equal(1, Messages)
                                        End Sub)
        Run(New fManageExternalPorts(), Sub(screen) Assert.Equal({"3/4 SAE"}, Listed(screen)))
    End Sub

    <Fact>
    Public Sub WebDocumentAddedThroughNewAndItsCategoryChanged()
        ' Both categories exist before the screens open, so the dialog and the later edit can
        ' choose them.
        Using data As New ComponentData(DataFolder)
            data.InsertDocsDescription("Manuals")
            data.InsertDocsDescription("Data Sheets")
        End Using
        DialogJobs(GetType(fAddDocuments)) = Sub(dialog)
                                                 Find(Of RadioButton)(dialog, "WebDocument").Checked = True
                                                 Find(Of TextBox)(dialog, "url").Text = "http://docs.example.org/manuals/valve.pdf"
                                                 Find(Of ComboBox)(dialog, "cmbWebCategory").Text = "Manuals"
                                                 Find(Of Button)(dialog, "AddWebDoc").PerformClick()
                                                 dialog.Close()
                                             End Sub
        Run(New FManageDocuments(), Sub(screen)
                                        Click(screen, "tbsAddNew")
                                        ' The document is listed under the file name taken from
                                        ' the end of its address.
                                        Assert.Equal({"valve.pdf"}, Listed(screen))
                                        ' Renamed and moved to Data Sheets in one save; the
                                        ' reopened screen shows the new category.
                                        Edit(screen, "valve.pdf", "valve-10.pdf", "Data Sheets")
                                    End Sub)
        Run(New FManageDocuments(), Sub(screen)
                                        Edit(screen, "valve-10.pdf")
                                        Assert.Equal("Data Sheets", Find(Of ComboBox)(screen, "cmbCategory").Text)
                                    End Sub)
    End Sub

    ''' <summary>Clicks Valves in Select folder as the tree raises the click.</summary>
    Private Shared Sub ClickValves(ByVal dialog As Form)
        Dim tree As TreeView = Find(Of TreeView)(dialog, "trvSubFolder")
        Dim valves As TreeNode = tree.Nodes.Cast(Of TreeNode).Single(Function(node) node.Text = "Valves")
        ' TreeView has no public way to raise a node click, so its protected OnNodeMouseClick is
        ' invoked to run the NodeMouseClick handlers as a left click would. Single requires
        ' exactly one top-level node named Valves.
        GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {New TreeNodeMouseClickEventArgs(valves, MouseButtons.Left, 1, 0, 0)})
    End Sub

    ''' <summary>Clicks Valves, ticks the file, picks the category, OK.</summary>
    Private Shared Sub AddFromValves(ByVal dialog As Form, ByVal file As String, ByVal includeSubFolders As Boolean, ByVal category As String)
        ' The folder is clicked first so the file list is filled. With includeSubFolders set, the
        ' list also holds the subfolder's files, which is how seal.pdf can be ticked.
        ClickValves(dialog)
        Find(Of CheckBox)(dialog, "cbIncludeSubFolders").Checked = includeSubFolders
        Find(Of ListView)(dialog, "ListView1").Items.Cast(Of ListViewItem).Single(Function(item) item.Text = file).Checked = True
        Find(Of ComboBox)(dialog, "cmbCategory").Text = category
        Find(Of Button)(dialog, "ButOK").PerformClick()
    End Sub

    ''' <summary>Files ticked in a folder that has a subfolder are added from the clicked folder, its own and, with
    ''' "List files in subfolders", the subfolder's; OK without a category adds none.</summary>
    <Fact>
    Public Sub LanDocumentsAddedFromAFolderThatHasSubfolders()
        ' Valves holds valve.pdf, and its subfolder Sub holds seal.pdf.
        Dim root As String = Path.Combine(LibraryFolder, "Docs")
        Directory.CreateDirectory(Path.Combine(root, "Valves", "Sub"))
        File.WriteAllText(Path.Combine(root, "Valves", "valve.pdf"), String.Empty)
        File.WriteAllText(Path.Combine(root, "Valves", "Sub", "seal.pdf"), String.Empty)
        Using data As New ComponentData(DataFolder)
            data.InsertDocsDescription("Manuals")
        End Using
        ' The dialog opens on the folder browsed last, in the layout chosen last (the settings).
        Dim settings As Object = GetType(fAddDocuments).Assembly.GetType("My.MySettings").GetProperty("Default").GetValue(Nothing)
        ' Setting LastPath and IsWebDocSelected before the dialog opens makes it open on root in
        ' the LAN layout.
        settings.GetType().GetProperty("LastPath").SetValue(settings, root)
        settings.GetType().GetProperty("IsWebDocSelected").SetValue(settings, False)
        Run(New FManageDocuments(), Sub(screen)
                                        ' Begun outside the timer's tick, which answers no message box while it runs.
                                        DialogJobs(GetType(fAddDocuments)) = Sub(dialog) dialog.BeginInvoke(New Action(Sub()
                                                                                                                           ' OK with an empty category adds nothing and gives
                                                                                                                           ' the test's one message. The category is then typed
                                                                                                                           ' and OK pressed again, which adds valve.pdf.
                                                                                                                           AddFromValves(dialog, "valve.pdf", False, String.Empty)
                                                                                                                           Find(Of ComboBox)(dialog, "cmbCategory").Text = "Manuals"
                                                                                                                           Find(Of Button)(dialog, "ButOK").PerformClick()
                                                                                                                       End Sub))
                                        Click(screen, "tbsAddNew")
                                        DialogJobs(GetType(fAddDocuments)) = Sub(dialog) AddFromValves(dialog, "seal.pdf", True, "Manuals")
                                        Click(screen, "tbsAddNew")
                                        Assert.Equal({"seal.pdf", "valve.pdf"}, Listed(screen))
                                        ' A folder removed since the dialog read the tree lists no files.
                                        Dim files As Integer = -1
                                        DialogJobs(GetType(fAddDocuments)) = Sub(dialog)
                                                                                 ' The folder is deleted after the dialog has read
                                                                                 ' the tree, so clicking Valves must cope with a
                                                                                 ' folder that is gone.
                                                                                 Directory.Delete(Path.Combine(root, "Valves"), True)
                                                                                 Try
                                                                                     ClickValves(dialog)
                                                                                     files = Find(Of ListView)(dialog, "ListView1").Items.Count
                                                                                 Finally
                                                                                     dialog.Close()
                                                                                 End Try
                                                                             End Sub
                                        Click(screen, "tbsAddNew")
                                        Assert.Equal(0, files)
                                    End Sub)
        Assert.Equal(1, Messages)
        Using data As New ComponentData(DataFolder)
            ' Rows are sorted by FileName, and each is shown with its folder relative to root, for
            ' example seal.pdf with Valves and Sub.
            Assert.Equal({"seal.pdf " & Path.Combine("Valves", "Sub"), "valve.pdf Valves"}, data.GetDocuments(String.Empty, String.Empty).Select("", "FileName").Select(Function(row) row("FileName") & " " & row("FolderName")).ToArray)
            ' The full path is root, the relative folder and the file, joined with backslashes.
            Assert.Equal(root & "\" & Path.Combine("Valves", "Sub") & "\seal.pdf", data.GetDocPath(data.GetDocuments(String.Empty, "seal.pdf").Rows(0)("DocumentID"))(0))
        End Using
    End Sub

    <Fact>
    Public Sub CadFilesAddedOnceAndDescribed()
        Dim cadFile As String = Path.Combine(LibraryFolder, "valve.dwg")
        File.WriteAllText(cadFile, String.Empty)
        Run(New fManageCADFiles(), Sub(screen)
                                       ' The same file is passed twice in one call, so it is added
                                       ' once and the second copy is refused with one message.
                                       screen.AddFiles({cadFile, cadFile})
                                       Assert.Equal(1, Messages)
                                   End Sub)
        ' The name is kept as it is, so this save changes only the category, to Body.
        Run(New fManageCADFiles(), Sub(screen) Assert.True(Edit(screen, "valve.dwg", "valve.dwg", "Body")))
        Run(New fManageCADFiles(), Sub(screen)
                                       Assert.Equal({"valve.dwg"}, Listed(screen))
                                       Edit(screen, "valve.dwg")
                                       Assert.Equal("Body", Find(Of ComboBox)(screen, "cmbCategory").Text)
                                   End Sub)
    End Sub

    ''' <summary>The settings live under the user's data folder, here one of the test's own.</summary>
    <Fact>
    Public Sub LibraryPathTakesOnlyAFolderThatHoldsALibrary()
        ' The settings folder is pointed into the test's own folder, and Finally clears the
        ' variable again.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(LibraryFolder, "Settings"))
        Try
            fSetLibraryPath.SetResourceManager(New VestLocalization.ResManager)
            Using screen As New fSetLibraryPath()
                Dim formerPath As String = New HyDrawLibraryManager_Utility.CUtility().DataPath
                ' The Symbol Library folder is not a library's root, so it is refused and DataPath
                ' keeps its former value.
                Assert.False(screen.SetLibraryPath(Path.Combine(LibraryFolder, "Symbol Library")))
                Assert.Equal(formerPath, New HyDrawLibraryManager_Utility.CUtility().DataPath)
                Assert.True(screen.SetLibraryPath(LibraryFolder))
                ' Accepting the library folder makes DataPath its Data subfolder.
                Assert.Equal(DataFolder, New HyDrawLibraryManager_Utility.CUtility().DataPath)
            End Using
        Finally
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub DataOfAnOlderReleaseUpdated()
        Using data As New ComponentData(DataFolder)
            ' Dropping IsSubSystems makes the data look like an older release's. The Using block
            ' ends before the update screen opens, so the test's connection is closed first.
            Call New OleDbCommand("ALTER TABLE ComponentTypes DROP COLUMN IsSubSystems", data.oConn).ExecuteNonQuery()
            Assert.False(data.IsDataAlreadyMigratedInCAD2018())
        End Using
        Using screen As New FUpdateData(DataFolder)
            screen.Show()
            ' The update ends with the dialog result OK, and the migration check passes
            ' afterwards.
            Find(Of Button)(screen, "butUpdate").PerformClick()
            Assert.Equal(DialogResult.OK, screen.DialogResult)
        End Using
        Using data As New ComponentData(DataFolder)
            Assert.True(data.IsDataAlreadyMigratedInCAD2018())
        End Using
    End Sub
End Class

/*
 * The symbol library window (002: ComponentLibraryManager hosting SymbolLibraryUI) on a library laid
 * out by library/make-library.sh: the folder tree and symbol list it shows, a folder made with
 * New Folder, a folder dropped on another, a symbol copied and pasted, a model linked to a symbol and unlinked, clicks on symbols after a reorder, a search by model
 * code and day, and a library added and renamed in Manage Libraries (the
 * new library's template is made beside the program, the test folder). HYDRAW_LIBRARY points the program at the library; the settings file is kept in a
 * folder of the tests' own (XDG_DATA_HOME).
 */
using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using BellaVia;
using VestLocalization;
using Xunit;

namespace HyDraw.Tests
{
    /// <summary>
    /// One library for the class: the data classes keep the data folder they were last given
    /// (FenroVel's DataFodlerPath), so each test first opens the library with its data folder.
    /// </summary>
    public class SymbolLibraryFolder : IDisposable
    {
        /// <summary>
        /// A new folder per test class, made with a fresh Guid, and deleted whole in Dispose.
        /// </summary>
        public readonly string Folder = Path.Combine(Path.GetTempPath(), "SymbolLibrary" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// Holds the earlier HYDRAW_LIBRARY and XDG_DATA_HOME, so Dispose can put both back; either
        /// may be null.
        /// </summary>
        private readonly string mvarLibrary = Environment.GetEnvironmentVariable("HYDRAW_LIBRARY");
        private readonly string mvarDataHome = Environment.GetEnvironmentVariable("XDG_DATA_HOME");

        public SymbolLibraryFolder()
        {
            // Climbs from the test binaries' folder until one holds library/make-library.sh. With
            // no such ancestor, folder turns null and the loop throws.
            var folder = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory);
            while (!File.Exists(Path.Combine(folder.FullName, "library", "make-library.sh")))
                folder = folder.Parent;
            // The script gets the library folder and, as a third argument, the test binaries'
            // folder. That is where the new library's template is made, beside the program.
            var make = Process.Start(new ProcessStartInfo("bash", "\"" + Path.Combine(folder.FullName, "library", "make-library.sh") + "\" \"" + Folder + "\" \"" + AppDomain.CurrentDomain.BaseDirectory + "\"") { UseShellExecute = false });
            make.WaitForExit();
            // A failing script fails the fixture, and with it every test of the class.
            Assert.Equal(0, make.ExitCode);
            // The settings folder lives inside the library folder, so the recursive delete in
            // Dispose removes it too.
            Directory.CreateDirectory(Path.Combine(Folder, "Home"));
            Environment.SetEnvironmentVariable("HYDRAW_LIBRARY", Folder);
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Folder, "Home"));
        }

        public void Dispose()
        {
            Environment.SetEnvironmentVariable("HYDRAW_LIBRARY", mvarLibrary);
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", mvarDataHome);
            Directory.Delete(Folder, true);
        }
    }

    /// <summary>
    /// No Dispose of its own: each window is disposed by its using block, and the fixture removes
    /// the files. All tests share one library, so folder names differ between tests, and lookups
    /// pick by name rather than assume an empty tree.
    /// </summary>
    public class SymbolLibraryTests : IClassFixture<SymbolLibraryFolder>
    {
        private readonly string SymbolLibrary;
        private readonly string DataFolder;
        /// <summary>
        /// The Miscellaneous Symbols library's database, under its MenuData folder.
        /// </summary>
        private string SymbolDatabase => Path.Combine(SymbolLibrary, "MenuData", "Miscellaneous Symbols.mdb");

        public SymbolLibraryTests(SymbolLibraryFolder library)
        {
            SymbolLibrary = Path.Combine(library.Folder, "Symbol Library", "Miscellaneous Symbols");
            DataFolder = Path.Combine(library.Folder, "Data");
        }

        /// <summary>
        /// The resource manager is set before the window is built. DoEvents then runs the messages
        /// that Show queued before controls are searched.
        /// </summary>
        private static ComponentLibraryManager OpenWindow()
        {
            ComponentLibraryManager.SetResourceManager(new ResManager());
            var form = new ComponentLibraryManager(false, "Miscellaneous Symbols", false);
            form.Show();
            Application.DoEvents();
            return form;
        }

        private static T Find<T>(Control parent, string name) where T : Control
        {
            // Throws IndexOutOfRangeException when no control has that name anywhere in the tree.
            return (T)parent.Controls.Find(name, true)[0];
        }

        [Fact]
        public void TheWindowShowsTheLibraryFoldersAndAFolderListsItsSymbols()
        {
            // Given the data folder as well as the database, as the class summary says each test
            // must, so the data classes use this library's Data.
            using (var data = new FenroVel.LibrariesData(SymbolDatabase, DataFolder))
            {
                // Parent 0 makes a top-level folder. GetMenuItemID then looks a folder up by
                // parent id and name, so "Check Valves" goes under "Valves".
                Assert.True(data.AddMenuItem(0, "Valves"));
                int valves = data.GetMenuItemID(0, "Valves");
                Assert.True(data.AddMenuItem(valves, "Check Valves"));
                // V1 sits in the Valves folder with path "Valves", which decides where the window
                // looks for its image.
                Assert.True(data.AddNewSymbolData("V1", valves, "Valves", 1, 0, false, DateTime.Now, DateTime.Now, 0));
            }
            // A symbol's image: <library>\Symbols\<Path>\<Path>gif\<DrawingName>.gif.
            Directory.CreateDirectory(Path.Combine(SymbolLibrary, "Symbols", "Valves", "Valvesgif"));
            // Any small GIF serves; the list needs only the file to exist at that path.
            using (var image = new Bitmap(20, 20))
                image.Save(Path.Combine(SymbolLibrary, "Symbols", "Valves", "Valvesgif", "V1.gif"), ImageFormat.Gif);

            using (var form = OpenWindow())
            {
                var tree = Find<TreeView>(form, "TreeViewHyDwExplorer");
                // Other tests add their own top-level folders to the same database, so this picks
                // Valves by name, and Single also proves the name appears once.
                TreeNode valves = tree.Nodes.Cast<TreeNode>().Single(node => node.Text == "Valves");
                Assert.Equal("Check Valves", valves.Nodes.Cast<TreeNode>().Single().Text);

                // Selecting the node in code fires the tree's selection events, which fill the
                // symbol list.
                tree.SelectedNode = valves;
                // Each list item's Tag holds the full path of the symbol's image.
                Assert.EndsWith(@"\Valvesgif\V1.gif", Find<ListView>(form, "ListViewHyDwExplorer").Items.Cast<ListViewItem>().Single().Tag.ToString());
            }
        }

        [Fact]
        public void SearchByADayFindsTheSymbolsModifiedThatDay()
        {
            // The time is not midnight, so a match must come from comparing the day alone, not the
            // exact moment.
            var modified = new DateTime(2025, 3, 10, 14, 0, 0);
            using (var data = new FenroVel.LibrariesData(SymbolDatabase, DataFolder))
            {
                Assert.True(data.AddMenuItem(0, "Filters"));
                // Created and modified times are both set to that day, unlike the DateTime.Now
                // used by other tests.
                Assert.True(data.AddNewSymbolData("F1", data.GetMenuItemID(0, "Filters"), "Filters", 1, 0, false, modified, modified, 0));
            }
            Directory.CreateDirectory(Path.Combine(SymbolLibrary, "Symbols", "Filters", "Filtersgif"));
            using (var image = new Bitmap(20, 20))
                image.Save(Path.Combine(SymbolLibrary, "Symbols", "Filters", "Filtersgif", "F1.gif"), ImageFormat.Gif);

            using (var form = OpenWindow())
            {
                // Clicked first; the calendar and date box are set only after it.
                Find<Button>(form, "ExColButtonDisplayProp").PerformClick();
                // The day chosen in the calendar, as its DateSelected handler shows it.
                Find<MonthCalendar>(form, "MonthCalendar1").SetDate(modified.Date);
                Find<TextBox>(form, "txtDate").Text = modified.ToShortDateString();
                // Answers the "no result" message, should it come.
                var timer = new Timer { Interval = 200 };
                // Closes any visible form other than the window on every tick. The timer is never
                // stopped, so it keeps answering until disposed.
                timer.Tick += (sender, e) => Application.OpenForms.Cast<Form>().FirstOrDefault(f => f != form && f.Visible)?.Close();
                timer.Start();
                Find<Button>(form, "btnSearch").PerformClick();
                // Stops the ticks by disposing the timer once the search has returned.
                timer.Dispose();

                // Other tests store symbols with other days, so a single result ending in F1.gif
                // shows the day filter held.
                Assert.EndsWith(@"\F1.gif", Find<ListView>(form, "ListViewHyDwExplorer").Items.Cast<ListViewItem>().Single().Tag.ToString());
            }
        }

        [Fact]
        public void NewFolderAddsAFolderUnderTheSelectedOneToTheLibrary()
        {
            int pumps;
            using (var data = new FenroVel.LibrariesData(SymbolDatabase, DataFolder))
            {
                Assert.True(data.AddMenuItem(0, "Pumps"));
                // Keeps the new folder's id to check the parent of the folder the dialog creates.
                pumps = data.GetMenuItemID(0, "Pumps");
            }

            using (var form = OpenWindow())
            {
                var tree = Find<TreeView>(form, "TreeViewHyDwExplorer");
                TreeNode pumpsNode = tree.Nodes.Cast<TreeNode>().Single(node => node.Text == "Pumps");
                // New Folder adds under the selected node, so Pumps is selected first.
                tree.SelectedNode = pumpsNode;
                // Fills in the dialog once it is open, as the user would.
                var timer = new Timer { Interval = 200 };
                timer.Tick += (sender, e) =>
                {
                    // Waits for the New Folder dialog; ticks before it opens do nothing.
                    var dialog = Application.OpenForms.OfType<FNewUserMenuItem>().FirstOrDefault();
                    if (dialog == null)
                        return;
                    // Stopped before filling in, so the dialog is answered only once.
                    timer.Stop();
                    Find<TextBox>(dialog, "_TextBoxNodeName").Text = "Gear Pumps";
                    Find<Button>(dialog, "_ButtonOK").PerformClick();
                };
                timer.Start();
                // If the dialog is modal, this returns only after OK closes it.
                Find<ToolStrip>(form, "tbFolders").Items["tsbCreateNewFolder"].PerformClick();
                timer.Dispose();

                // Pumps had no children before, so Single means exactly one folder was added,
                // under Pumps.
                TreeNode folder = pumpsNode.Nodes.Cast<TreeNode>().Single();
                Assert.Equal("Gear Pumps", folder.Text);
                // Opened with the database only, since the data folder was set earlier.
                using (var data = new FenroVel.LibrariesData(SymbolDatabase))
                    Assert.Equal(Convert.ToInt32(folder.Tag), data.GetMenuItemID(pumps, "Gear Pumps"));
            }
        }

        [Fact]
        public void CopyAndPasteIntoAnotherFolderAddsTheSymbolThere()
        {
            int hoses;
            using (var data = new FenroVel.LibrariesData(SymbolDatabase, DataFolder))
            {
                Assert.True(data.AddMenuItem(0, "Fittings"));
                Assert.True(data.AddMenuItem(0, "Hoses"));
                // Hoses' id is kept to list the symbols in it once the paste is done.
                hoses = data.GetMenuItemID(0, "Hoses");
                Assert.True(data.AddNewSymbolData("T1", data.GetMenuItemID(0, "Fittings"), "Fittings", 1, 0, false, DateTime.Now, DateTime.Now, 0));
            }
            // Paste copies the symbol's image and its drawing (<Path>dwg\<DrawingName>.dwg).
            Directory.CreateDirectory(Path.Combine(SymbolLibrary, "Symbols", "Fittings", "Fittingsgif"));
            // Paste copies both the image and the drawing, so both source folders and files must
            // exist.
            Directory.CreateDirectory(Path.Combine(SymbolLibrary, "Symbols", "Fittings", "Fittingsdwg"));
            using (var image = new Bitmap(20, 20))
                image.Save(Path.Combine(SymbolLibrary, "Symbols", "Fittings", "Fittingsgif", "T1.gif"), ImageFormat.Gif);
            // An empty drawing file is enough; only its presence counts.
            File.WriteAllText(Path.Combine(SymbolLibrary, "Symbols", "Fittings", "Fittingsdwg", "T1.dwg"), "");

            using (var form = OpenWindow())
            {
                var tree = Find<TreeView>(form, "TreeViewHyDwExplorer");
                var list = Find<ListView>(form, "ListViewHyDwExplorer");
                // The symbol list's context menu, which the list shows on a right click.
                var menu = (ContextMenuStrip)typeof(SymbolLibraryUI).GetField("ContextMenuSymbols", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                    .GetValue(Find<SymbolLibraryUI>(form, "SymbolLibraryUI1"));
                // Selects Fittings so the list shows T1, then selects T1 and copies it.
                tree.SelectedNode = tree.Nodes.Cast<TreeNode>().Single(node => node.Text == "Fittings");
                list.Items[0].Selected = true;
                menu.Items["TsmCopySymbl"].PerformClick();
                // Selecting Hoses makes it the folder the paste goes into.
                tree.SelectedNode = tree.Nodes.Cast<TreeNode>().Single(node => node.Text == "Hoses");
                // Answers an error message, should one come.
                var timer = new Timer { Interval = 200 };
                // Closes any other visible form on every tick, so an error box cannot block the
                // paste.
                timer.Tick += (sender, e) => Application.OpenForms.Cast<Form>().FirstOrDefault(f => f != form && f.Visible)?.Close();
                timer.Start();
                menu.Items["TsmPasteSymbl"].PerformClick();
                timer.Dispose();
            }
            using (var data = new FenroVel.LibrariesData(SymbolDatabase))
            {
                // Hoses starts empty, so Single means the paste added exactly one symbol.
                DataRow pasted = data.GetSymbolListForNodeID(hoses).Rows.Cast<DataRow>().Single();
                // The pasted symbol gets its own drawing name rather than T1, but its Path still
                // names Fittings.
                Assert.NotEqual("T1", pasted["DrawingName"]);
                Assert.Equal("Fittings", pasted["Path"]);
            }
        }

        [Fact]
        public void ManageLibrariesAddsALibraryAndRenamesIt()
        {
            using (var form = OpenWindow())
            {
                // Answers the dialog step by step as the user would: add Valve Blocks, select it,
                // rename it to Manifolds, close; every question is answered Yes.
                int step = 0;
                var timer = new Timer { Interval = 200 };
                timer.Tick += (sender, e) =>
                {
                    // Any visible form that is neither the window nor the manage dialog counts as
                    // a question box.
                    Form message = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f != form && !(f is fManageSymbolLibrary) && f.Visible);
                    if (message != null)
                    {
                        // Strips "&" so a button shown as "&Yes" still matches.
                        Button yes = message.Controls.OfType<Button>().FirstOrDefault(b => b.Text.Replace("&", "") == "Yes");
                        // BeginInvoke queues the click to run after this tick returns, not nested
                        // inside it. With no Yes button, the box is closed instead.
                        message.BeginInvoke(yes != null ? (Action)yes.PerformClick : message.Close);
                        // Returns without a step, so the dialog is not touched while a question is
                        // open.
                        return;
                    }
                    var dialog = Application.OpenForms.OfType<fManageSymbolLibrary>().FirstOrDefault(f => f.Visible);
                    if (dialog == null)
                        return;
                    step++;
                    if (step == 1)
                    {
                        Find<TextBox>(dialog, "TextBoxLibraryName").Text = "Valve Blocks";
                        // The click is queued, not run inside the tick. The next step waits at
                        // least one interval, and any questions, before it runs.
                        dialog.BeginInvoke((Action)Find<Button>(dialog, "ButtonAddNew").PerformClick);
                    }
                    else if (step == 2)
                    {
                        // Selecting the entry chooses which library Rename applies to; the text
                        // box holds the new name.
                        Find<ListBox>(dialog, "ListLibraries").SelectedItem = "Valve Blocks";
                        Find<TextBox>(dialog, "TextBoxLibraryName").Text = "Manifolds";
                        dialog.BeginInvoke((Action)Find<Button>(dialog, "ButtonRename").PerformClick);
                    }
                    else
                    {
                        // The third visit ends the sequence. The timer is stopped first, so the
                        // close is not followed by more steps.
                        timer.Stop();
                        dialog.Close();
                    }
                };
                timer.Start();
                // Returns once the dialog has closed.
                Find<Button>(form, "butManageLibrary").PerformClick();
                timer.Dispose();
            }
            // The empty first argument and null match this test's only call; the library checks
            // are then made on the data it opens.
            using (var data = new FenroVel.HyDrawGenData("", null, 0))
            {
                Assert.True(data.isLibraryExist("Manifolds"));
                // The old name must be gone, so Rename replaced the entry rather than adding a
                // second one.
                Assert.False(data.isLibraryExist("Valve Blocks"));
            }
        }

        [Fact]
        public void LinkModelsLinksATickedModelAndDeleteLinkRemovesIt()
        {
            using (var data = new FenroVel.LibrariesData(SymbolDatabase, DataFolder))
            {
                Assert.True(data.AddMenuItem(0, "Motors"));
                Assert.True(data.AddNewSymbolData("M1", data.GetMenuItemID(0, "Motors"), "Motors", 1, 0, false, DateTime.Now, DateTime.Now, 0));
            }
            Directory.CreateDirectory(Path.Combine(SymbolLibrary, "Symbols", "Motors", "Motorsgif"));
            using (var image = new Bitmap(20, 20))
                image.Save(Path.Combine(SymbolLibrary, "Symbols", "Motors", "Motorsgif", "M1.gif"), ImageFormat.Gif);
            // A hydraulic model the dialog lists for the symbol (application 1, any type).
            string links = "SELECT count(*) FROM SymbolComponentLink WHERE ModelCodeID=901 AND SymbolName='M1';";
            // Writes the rows straight into ComponentData through sqlite3. The ids differ from
            // those in the other tests that use the same file.
            Sqlite("INSERT INTO Manufacturer (ManufacturerID, Manufacturer) VALUES (901, 'Acme'); " +
                "INSERT INTO Components (ModelCodeID, ModelCode, ManufacturerID, Description, ComponentTypeID, BaseModel, ApplicationID) VALUES (901, 'MO-1', 901, 'Motor', 0, 'MO', 1);");

            using (var form = OpenWindow())
            using (var timer = new Timer { Interval = 200 })
            {
                var tree = Find<TreeView>(form, "TreeViewHyDwExplorer");
                var grid = Find<DataGridView>(form, "dgvLinkedModels");
                // Selects Motors, then M1, the only symbol in it, so Link Models works on M1.
                tree.SelectedNode = tree.Nodes.Cast<TreeNode>().Single(node => node.Text == "Motors");
                Find<ListView>(form, "ListViewHyDwExplorer").Items[0].Selected = true;
                // Ticks the model in Link Models and clicks OK; answers OK to the delete question.
                timer.Tick += (sender, e) =>
                {
                    // When the Link Models dialog is up, ticks MO-1 and queues a click on OK, then
                    // returns.
                    var dialog = Application.OpenForms.OfType<FenroVel.AddSymbolDataLink>().FirstOrDefault(f => f.Visible);
                    if (dialog != null)
                    {
                        var models = Find<CheckedListBox>(dialog, "clbModels");
                        // IndexOf finds the list entry whose item equals "MO-1".
                        models.SetItemChecked(models.Items.IndexOf("MO-1"), true);
                        dialog.BeginInvoke((Action)Find<Button>(dialog, "butOK").PerformClick);
                        return;
                    }
                    // Otherwise, any other visible form is a message box: its OK is clicked, or
                    // the box is closed.
                    Form message = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f != form && f.Visible);
                    if (message == null)
                        return;
                    Button ok = message.Controls.OfType<Button>().FirstOrDefault(b => b.Text.Replace("&", "") == "OK");
                    message.BeginInvoke(ok != null ? (Action)ok.PerformClick : message.Close);
                };
                timer.Start();
                // tbLinkedModels holds exactly one split button. PerformButtonClick clicks its
                // main part, not its drop-down.
                Find<ToolStrip>(form, "tbLinkedModels").Items.OfType<ToolStripSplitButton>().Single().PerformButtonClick();
                // Exactly one row links the model to M1, and the grid shows it in the first cell.
                Assert.Equal("1", Sqlite(links));
                Assert.Equal("MO-1", grid.Rows[0].Cells[0].Value);

                // Delete Link works on the current row, so the current cell is set on the only
                // row.
                grid.CurrentCell = grid.Rows[0].Cells[0];
                Find<ToolStrip>(form, "tbLinkedModels").Items["tsbDeleteLink"].PerformClick();
            }
            // Checked after the window is disposed: the delete question was answered OK and the
            // link row is gone.
            Assert.Equal("0", Sqlite(links));
        }

        /// <summary>A folder dropped on another goes under it; one dropped on a folder deeper in its own subtree stays.</summary>
        [Fact]
        public void FolderDroppedOnAnotherGoesUnderItButNotIntoItsOwnSubtree()
        {
            int pipes, elbows;
            using (var data = new FenroVel.LibrariesData(SymbolDatabase, DataFolder))
            {
                Assert.True(data.AddMenuItem(0, "Pipes"));
                pipes = data.GetMenuItemID(0, "Pipes");
                Assert.True(data.AddMenuItem(pipes, "Bends"));
                Assert.True(data.AddMenuItem(data.GetMenuItemID(pipes, "Bends"), "Elbows"));
                // Elbows is two levels under Pipes. Its id is kept to check where Tubes ends up.
                elbows = data.GetMenuItemID(data.GetMenuItemID(pipes, "Bends"), "Elbows");
                Assert.True(data.AddMenuItem(0, "Tubes"));
            }

            using (var form = OpenWindow())
            using (var timer = new Timer { Interval = 100 })
            {
                var tree = Find<TreeView>(form, "TreeViewHyDwExplorer");
                var ui = Find<SymbolLibraryUI>(form, "SymbolLibraryUI1");
                // Counts the question boxes answered, so the test can tell the move was asked
                // about.
                int messages = 0;
                // Each question is answered Yes.
                timer.Tick += (sender, e) =>
                {
                    Form message = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f != form && f.Visible);
                    if (message == null)
                        return;
                    messages++;
                    // Setting DialogResult on a modal form closes it with that result, here Yes.
                    message.DialogResult = DialogResult.Yes;
                };
                timer.Start();
                // Finds a top-level folder by name and computes a screen point inside the target's
                // row, 2 pixels in and halfway down. It then calls the tree's private DragDrop
                // handler with the folder node as the dragged data.
                Action<string, TreeNode> drop = (name, target) =>
                {
                    TreeNode folder = tree.Nodes.Cast<TreeNode>().Single(node => node.Text == name);
                    Point at = tree.PointToScreen(new Point(target.Bounds.X + 2, target.Bounds.Y + target.Bounds.Height / 2));
                    typeof(SymbolLibraryUI).GetMethod("TreeViewHyDwExplorer_DragDrop", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                        .Invoke(ui, new object[] { tree, new DragEventArgs(new DataObject(folder), 0, at.X, at.Y, DragDropEffects.Move, DragDropEffects.Move) });
                };
                // Expanded, so the nested Elbows node has real bounds to aim at.
                tree.ExpandAll();
                // Elbows is the first child of Pipes' first child.
                TreeNode elbowsNode = tree.Nodes.Cast<TreeNode>().Single(node => node.Text == "Pipes").Nodes[0].Nodes[0];

                // Pipes is dropped on its own descendant Elbows.
                drop("Pipes", elbowsNode);
                // Two questions are answered Yes, yet Pipes stays at the top level.
                Assert.Equal(2, messages);
                Assert.Contains(tree.Nodes.Cast<TreeNode>(), node => node.Text == "Pipes");
                // Tubes is dropped on the same Elbows node.
                drop("Tubes", elbowsNode);
                // Tubes is now the only child of Elbows.
                Assert.Equal("Tubes", elbowsNode.Nodes.Cast<TreeNode>().Single().Text);
            }
            using (var data = new FenroVel.LibrariesData(SymbolDatabase, DataFolder))
            {
                // Reads the stored tree back, so the test checks the database and not just the
                // visible nodes.
                DataRow[] rows = data.FetchMenuData().Select();
                // A ParentID of 0 means top level, so Pipes did not move.
                Assert.Equal(0, Convert.ToInt32(rows.Single(row => row["NodeName"].ToString() == "Pipes")["ParentID"]));
                Assert.Equal(elbows, Convert.ToInt32(rows.Single(row => row["NodeName"].ToString() == "Tubes")["ParentID"]));
            }
        }

        [Fact]
        public void AfterAReorderClickingSymbolsShowsTheirLinkedModels()
        {
            using (var data = new FenroVel.LibrariesData(SymbolDatabase, DataFolder))
            {
                Assert.True(data.AddMenuItem(0, "Cylinders"));
                foreach (string name in new[] { "R1", "R2", "R3" })
                    Assert.True(data.AddNewSymbolData(name, data.GetMenuItemID(0, "Cylinders"), "Cylinders", 1, 0, false, DateTime.Now, DateTime.Now, 0));
            }
            SaveImages("Cylinders", "R1", "R2", "R3");
            // Links R1 to CY-1 and R3 to CY-3, and leaves R2 with no model, so one click must show
            // an empty grid.
            Sqlite("INSERT INTO Manufacturer (ManufacturerID, Manufacturer) VALUES (921, 'Acme'); " +
                "INSERT INTO Components (ModelCodeID, ModelCode, ManufacturerID, Description, ComponentTypeID, BaseModel, ApplicationID) VALUES (921, 'CY-1', 921, 'Cylinder', 0, 'CY', 1), (923, 'CY-3', 921, 'Cylinder', 0, 'CY', 1); " +
                "INSERT INTO SymbolComponentLink (ModelCodeID, SymbolName, LibraryID) VALUES (921, 'R1', 1), (923, 'R3', 1);");

            using (var form = OpenWindow())
            {
                var tree = Find<TreeView>(form, "TreeViewHyDwExplorer");
                var list = Find<ListView>(form, "ListViewHyDwExplorer");
                var grid = Find<DataGridView>(form, "dgvLinkedModels");
                var ui = Find<SymbolLibraryUI>(form, "SymbolLibraryUI1");
                // Selects Cylinders, so the list holds R1, R2 and R3 in that order.
                tree.SelectedNode = tree.Nodes.Cast<TreeNode>().Single(node => node.Text == "Cylinders");
                // R1 is dropped after R2, as the list's DragOver marks it.
                list.Items[0].Selected = true;
                // Sets the insertion mark by hand, as DragOver would: after item 1.
                list.InsertionMark.Index = 1;
                list.InsertionMark.AppearsAfterItem = true;
                // Calls the list's private DragDrop handler with R1 as the dragged item.
                typeof(SymbolLibraryUI).GetMethod("ListViewHyDwExplorer_DragDrop", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                    .Invoke(ui, new object[] { list, new DragEventArgs(new DataObject(list.Items[0]), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move) });
                // R1 moved from the front to after R2, reading each item's name from its image
                // path.
                Assert.Equal(new[] { "R2", "R1", "R3" }, list.Items.Cast<ListViewItem>().Select(item => Path.GetFileNameWithoutExtension(item.Tag.ToString())));

                // A click selects the symbol on the press; its release, a Click of the list, comes
                // while the grid is being bound (the model panel lets events through).
                var click = typeof(Control).GetMethod("OnClick", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic);
                // After the reorder, index 0 is R2 with no link, 1 is R1 with CY-1 and 2 is R3
                // with CY-3. The order returns to R3 last, so a symbol clicked again after others
                // must show its own model.
                foreach (var (index, model) in new[] { (2, "CY-3"), (0, (string)null), (1, "CY-1"), (2, "CY-3") })
                {
                    // Queued, so the Click runs during DoEvents, after the selection below has
                    // been set.
                    list.BeginInvoke((Action)(() => click.Invoke(list, new object[] { EventArgs.Empty })));
                    list.Items[index].Selected = true;
                    // Runs the queued Click together with the selection's handlers before the grid
                    // is checked.
                    Application.DoEvents();
                    // For R2 the grid must be empty, not still showing the last symbol's model.
                    if (model == null)
                        Assert.Equal(0, grid.RowCount);
                    else
                        Assert.Equal(model, grid.Rows.Cast<DataGridViewRow>().Single().Cells["Model Code"].Value);
                }
            }
        }

        [Fact]
        public void SearchByAModelCodeAndADayFindsTheSymbolsThatMeetBoth()
        {
            // The time is not midnight, so the search must compare by day.
            var modified = new DateTime(2024, 6, 5, 9, 0, 0);
            using (var data = new FenroVel.LibrariesData(SymbolDatabase, DataFolder))
            {
                Assert.True(data.AddMenuItem(0, "Gauges"));
                int gauges = data.GetMenuItemID(0, "Gauges");
                Assert.True(data.AddNewSymbolData("G1", gauges, "Gauges", 1, 0, false, modified, modified, 0));
                Assert.True(data.AddNewSymbolData("G2", gauges, "Gauges", 1, 0, false, modified, modified, 0));
                // G3 differs from G1 and G2 only in its second date, three days later.
                Assert.True(data.AddNewSymbolData("G3", gauges, "Gauges", 1, 0, false, modified, modified.AddDays(3), 0));
            }
            SaveImages("Gauges", "G1", "G2", "G3");
            // GA-1 is linked to G1 and G3, not to G2.
            Sqlite("INSERT INTO Manufacturer (ManufacturerID, Manufacturer) VALUES (931, 'Acme'); " +
                "INSERT INTO Components (ModelCodeID, ModelCode, ManufacturerID, Description, ComponentTypeID, BaseModel, ApplicationID) VALUES (931, 'GA-1', 931, 'Gauge', 0, 'GA', 1); " +
                "INSERT INTO SymbolComponentLink (ModelCodeID, SymbolName, LibraryID) VALUES (931, 'G1', 1), (931, 'G3', 1);");

            using (var form = OpenWindow())
            using (var timer = new Timer { Interval = 200 })
            {
                var list = Find<ListView>(form, "ListViewHyDwExplorer");
                // Clicked first, then the day is set in both the calendar and the date box.
                Find<Button>(form, "ExColButtonDisplayProp").PerformClick();
                Find<MonthCalendar>(form, "MonthCalendar1").SetDate(modified.Date);
                Find<TextBox>(form, "txtDate").Text = modified.ToShortDateString();
                // Answers the "no result" message.
                timer.Tick += (sender, e) => Application.OpenForms.Cast<Form>().FirstOrDefault(f => f != form && f.Visible)?.Close();
                timer.Start();

                // A model code that matches no model finds no symbol, whatever the day.
                Find<TextBox>(form, "TxtModelCode").Text = "ZZ";
                Find<Button>(form, "btnSearch").PerformClick();
                // Empty even though G1 and G2 match the day, so the model code filter must hold
                // too.
                Assert.Empty(list.Items);

                Find<TextBox>(form, "TxtModelCode").Text = "GA";
                Find<Button>(form, "btnSearch").PerformClick();
                // Of the three, only G1 both matches the day and is linked to GA-1, so it must be
                // the only result.
                Assert.EndsWith(@"\G1.gif", list.Items.Cast<ListViewItem>().Single().Tag.ToString());
            }
        }

        /// <summary>
        /// Saves an empty 20×20 GIF for each name under &lt;folder&gt;\&lt;folder&gt;gif, the path
        /// the list reads images from.
        /// </summary>
        private void SaveImages(string folder, params string[] names)
        {
            Directory.CreateDirectory(Path.Combine(SymbolLibrary, "Symbols", folder, folder + "gif"));
            foreach (string name in names)
                using (var image = new Bitmap(20, 20))
                    image.Save(Path.Combine(SymbolLibrary, "Symbols", folder, folder + "gif", name + ".gif"), ImageFormat.Gif);
        }

        /// <summary>
        /// Runs sqlite3 on ComponentData.mdb in the Data folder, passing the whole SQL as one
        /// double-quoted argument. Output is read to the end before waiting for exit, so a full
        /// output pipe cannot block sqlite3, and it is trimmed so a count compares as "0" or "1".
        /// </summary>
        private string Sqlite(string sql)
        {
            var run = Process.Start(new ProcessStartInfo("sqlite3", "\"" + Path.Combine(DataFolder, "ComponentData.mdb") + "\" \"" + sql + "\"") { UseShellExecute = false, RedirectStandardOutput = true });
            string output = run.StandardOutput.ReadToEnd().Trim();
            run.WaitForExit();
            return output;
        }
    }
}

/*
 * The main window of 002_BellaVia on a library laid out by library/make-library.sh, clicked as the
 * user does. The settings file is kept in a folder of the test's own (XDG_DATA_HOME).
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using BellaVia;
using HyDrawLibraryManager_Utility;
using Xunit;

// The settings and the library are process-wide (environment, the data classes' module state).
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace HyDraw.Tests
{
    /// <summary>Two libraries, made once: the data classes keep the last one opened.</summary>
    public class MainWindowLibraries : IDisposable
    {
        public readonly string Home = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        /// <summary>
        /// Holds XDG_DATA_HOME as it was before the fixture, so Dispose can put it back. It may be
        /// null, and setting the variable to null removes it.
        /// </summary>
        private readonly string mvarDataHome = Environment.GetEnvironmentVariable("XDG_DATA_HOME");

        /// <summary>
        /// Builds the two libraries "Library" and "Other" under Home. It then points the settings
        /// folder and the SQL Server folder variables at them. xUnit makes this fixture once for
        /// all tests of MainWindowTests, so the script runs twice per class, not per test.
        /// </summary>
        public MainWindowLibraries()
        {
            // Climbs from the test binaries' folder until a folder holds library/make-library.sh.
            // If no ancestor has it, root becomes null and the loop throws NullReferenceException.
            var root = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory);
            while (!File.Exists(Path.Combine(root.FullName, "library", "make-library.sh")))
                root = root.Parent;
            foreach (string library in new[] { "Library", "Other" })
            {
                // The script path and the target folder are each wrapped in double quotes, so
                // paths with spaces reach bash as single arguments. UseShellExecute false starts
                // bash itself, without the shell.
                Process make = Process.Start(new ProcessStartInfo("bash", "\"" + Path.Combine(root.FullName, "library", "make-library.sh") + "\" \"" + Path.Combine(Home, library) + "\"") { UseShellExecute = false });
                make.WaitForExit();
                // A nonzero exit fails the fixture, and with it every test in the class.
                Assert.Equal(0, make.ExitCode);
            }
            // Set only once both libraries exist, so the settings file the program writes lands
            // under Home rather than in the user's data folder.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Home);
            Environment.SetEnvironmentVariable("HYDRAW_SQLSERVER_FOLDER", Path.Combine(Home, "Library", "SQL Server"));
        }

        public void Dispose()
        {
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", mvarDataHome);
            Environment.SetEnvironmentVariable("HYDRAW_SQLSERVER_FOLDER", null);
            // Deletes recursively, taking both libraries and the settings file written under Home.
            Directory.Delete(Home, true);
        }
    }

    public class MainWindowTests : IClassFixture<MainWindowLibraries>, IDisposable
    {
        private readonly string mvarHome;
        private readonly HyDrawLibraryManager mvarMain;

        /// <summary>
        /// xUnit makes a new instance per test, so each test starts with a fresh main window
        /// pointed at Library's three folders. The CUtility is discarded at once, so this relies on
        /// its setters storing the paths; a later test reads DataPath back from a fresh CUtility
        /// the same way.
        /// </summary>
        public MainWindowTests(MainWindowLibraries libraries)
        {
            mvarHome = libraries.Home;
            new CUtility { DataPath = Path.Combine(mvarHome, "Library", "Data"), SymbolLibraryPath = Path.Combine(mvarHome, "Library", "Symbol Library"), SubSystemDataPath = Path.Combine(mvarHome, "Library", "SubSystems") };
            // Opens and at once disposes a ComponentData on Library's Data folder. Because the
            // data classes keep the last library opened, this puts Library back as current after a
            // test that switched to Other.
            new FenroVel.ComponentData(Path.Combine(mvarHome, "Library", "Data")).Dispose();
            mvarMain = new HyDrawLibraryManager();
            // Shown for real, so handles exist and Find and PerformClick act on live controls.
            mvarMain.Show();
        }

        public void Dispose()
        {
            // Disposes the window made in the constructor, so the next test's window is the only
            // one open.
            mvarMain.Dispose();
        }

        /// <summary>
        /// Find searches the whole control tree by name. An unknown tool strip throws
        /// IndexOutOfRangeException, and an unknown item gives null and then
        /// NullReferenceException.
        /// </summary>
        private void Click(string toolStrip, string item)
        {
            ((ToolStrip)mvarMain.Controls.Find(toolStrip, true)[0]).Items[item].PerformClick();
        }

        /// <summary>Clicks the main window's item while the dialog it opens is answered by answer.</summary>
        private void ClickDialog<TDialog>(string item, Action<TDialog> answer) where TDialog : Form
        {
            // This is a Windows Forms timer, so its ticks run on the UI thread. When the item
            // opens a modal dialog, Click does not return until the dialog closes, and the
            // dialog's own message loop keeps delivering the ticks meanwhile.
            var timer = new Timer { Interval = 300 };
            timer.Tick += (s, e) =>
            {
                // Only a visible form of TDialog counts, so a hidden instance still listed in
                // OpenForms is passed over.
                TDialog dialog = Application.OpenForms.OfType<TDialog>().FirstOrDefault(f => f.Visible);
                if (dialog == null)
                    return;
                // Stopped before answer runs, so the dialog is answered once even if answer takes
                // longer than one interval.
                timer.Stop();
                answer(dialog);
            };
            timer.Start();
            Click("MiniToolBarMenuStrip", item);
            // If the item never opens the dialog, Click returns and the timer is disposed without
            // answer having run. Tests that must know it ran set a flag inside answer.
            timer.Dispose();
        }

        private static void Press(Form dialog, string button)
        {
            ((Button)dialog.Controls.Find(button, true)[0]).PerformClick();
        }

        /// <summary>Options' Library Path tab: the three folders of an Access library laid out by make-library.sh.</summary>
        private static void ChooseAccessLibrary(Form options, string library)
        {
            // Uses the same Data, Symbol Library and SubSystems layout that the fixture's
            // constructor gives Library.
            options.Controls.Find("TextCompDataPath", true)[0].Text = Path.Combine(library, "Data");
            options.Controls.Find("TextLibraryDataPath", true)[0].Text = Path.Combine(library, "Symbol Library");
            options.Controls.Find("TextStackDataPath", true)[0].Text = Path.Combine(library, "SubSystems");
        }

        [Fact]
        public void ACategoryButtonShowsItsWindowAndHomeHidesIt()
        {
            // The category buttons are in ToolStrip1, while Home is on MiniToolBarMenuStrip.
            Click("ToolStrip1", "tsbAccessories");
            // Single throws unless exactly one MDI child is visible, so this also checks that no
            // other category window is showing.
            Form accessories = mvarMain.MdiChildren.Single(f => f.Visible);
            Assert.IsType<FenroVel.ManageModelData>(accessories);
            Assert.Equal("Accessories", accessories.Text);

            Click("MiniToolBarMenuStrip", "tsbHome");
            Assert.False(accessories.Visible);
        }

        [Fact]
        public void SymbolViewShownAgainAfterModelDataViewKeepsItsSize()
        {
            // Opens Components, switches to the model data view, then back to the symbol view;
            // only the return to the symbol view is measured.
            Click("ToolStrip1", "tsbComponents");
            Click("ToolStrip2", "tsbutModelDataView");
            Click("ToolStrip2", "tsbutSymbolView");
            Form symbols = mvarMain.MdiChildren.Single(f => f.Visible);
            // Counts only resizes after the view is shown again; earlier SizeChanged events are
            // not seen.
            int resized = 0;
            symbols.SizeChanged += (s, e) => resized++;
            // Pumps messages for about half a second (50 × 10 ms), so queued layout and resize
            // messages run and get counted.
            for (int i = 0; i < 50; i++)
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(10);
            }

            Assert.IsType<ComponentLibraryManager>(symbols);
            // Up to four resizes pass. The failure message shows the count.
            Assert.True(resized < 5, resized + " resizes");
        }

        [Fact]
        public void OptionsSavesTheLibraryPathsAndOpensAgain()
        {
            string other = Path.Combine(mvarHome, "Other");
            ClickDialog<BellaVia.Settings>("tsbsettings", options =>
            {
                ChooseAccessLibrary(options, other);
                Press(options, "butOK");
            });
            // A fresh CUtility reads the saved settings, so Other's Data here means OK wrote the
            // Options paths out.
            Assert.Equal(Path.Combine(other, "Data"), new CUtility().DataPath);

            // opened guards against the dialog never showing: italianKept would then stay false
            // for a reason unrelated to the tab click.
            bool opened = false, italianKept = false;
            ClickDialog<BellaVia.Settings>("tsbsettings", options =>
            {
                opened = true;
                // Italian chosen, then a tab's header clicked: Italian stays chosen.
                var italian = (RadioButton)options.Controls.Find("RadIT", true)[0];
                italian.Checked = true;
                // Control.OnClick is protected, so reflection calls it on the tab control to stand
                // for a click on a tab's header without a mouse.
                typeof(Control).GetMethod("OnClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(options.Controls.Find("tabSettings", true)[0], new object[] { EventArgs.Empty });
                // Read before Cancel, so it shows the radio button's state right after the tab
                // click.
                italianKept = italian.Checked;
                Press(options, "butCancel");
            });
            Assert.True(opened);
            Assert.True(italianKept);
        }

        /// <summary>Back from SQL Server to an Access library: a data class made without a folder opens the library that Options names.</summary>
        [Fact]
        public void OptionsBackFromSqlServerToAccessOpensTheAccessLibraryNamed()
        {
            string library = Path.Combine(mvarHome, "Library"), other = Path.Combine(mvarHome, "Other");
            ClickDialog<BellaVia.Settings>("tsbsettings", options =>
            {
                ((RadioButton)options.Controls.Find("rdbbtnMSSQL", true)[0]).Checked = true;
                foreach (string box in new[] { "TextServerName", "TextUserName", "TextPassword" })
                    options.Controls.Find(box, true)[0].Text = "localhost";
                options.Controls.Find("TextDataBaseName", true)[0].Text = "HyDrawLibrary";
                // SQL Server mode still takes its own symbol and subsystem folders, here
                // Library's.
                options.Controls.Find("TextLibraryDataPathSQL", true)[0].Text = Path.Combine(library, "Symbol Library");
                options.Controls.Find("TextStackDataPathSQL", true)[0].Text = Path.Combine(library, "SubSystems");
                Press(options, "butOK");
            });
            // Confirms the first dialog saved SQL Server as the library kind before switching
            // back.
            Assert.True(new CUtility().UseSQLLibrary);
            // Switches back to Access with Other's folders, so Options now names Other, not the
            // Library the fixture set at first.
            ClickDialog<BellaVia.Settings>("tsbsettings", options =>
            {
                ((RadioButton)options.Controls.Find("rdbbtnMSAcess", true)[0]).Checked = true;
                ChooseAccessLibrary(options, other);
                Press(options, "butOK");
            });

            // Given an empty folder, ComponentData is expected to open the library Options names,
            // so the new type should land in Other.
            using (var data = new FenroVel.ComponentData(string.Empty))
                Assert.True(data.InsertComponentType("Operator's Valve", 0, "OV", true, 1, false));
            // Opening Other's Data by path and finding the type with an id above zero shows the
            // insert went to Other, not to Library or SQL Server.
            using (var data = new FenroVel.ComponentData(Path.Combine(other, "Data")))
                Assert.True(data.GetCompTypeIDFromCompType("Operator's Valve", 1) > 0);
        }
    }
}

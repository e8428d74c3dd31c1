/*
 * Import from Excel (003_VelraLor), driven through the wizard's own buttons and methods on a library
 * laid out by library/make-library.sh that holds the four mandatory model properties and one property
 * of the user's own, all linked to the Pump type. The sheet has four models, one without a model code.
 */
using System;
using System.Data;
using System.Data.OleDb;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using ClosedXML.Excel;
using FenroVel;
using VelraLor;
using VestLocalization;
using Xunit;

namespace HyDraw.Tests
{
    /// <summary>
    /// One library for the class: the data classes keep the library folder they first opened.
    /// </summary>
    public class ImportLibrary : IDisposable
    {
        /// <summary>
        /// A random folder under the temp path. It holds the library, the sheet and the user data
        /// folder, and Dispose deletes all of it.
        /// </summary>
        public readonly string Folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        public readonly string Sheet;
        /// <summary>
        /// The previous values of both variables are kept, so Dispose can restore them after the
        /// class's tests.
        /// </summary>
        private readonly string mvarDataHome = Environment.GetEnvironmentVariable("XDG_DATA_HOME");
        private readonly string mvarLibrary = Environment.GetEnvironmentVariable("HYDRAW_LIBRARY");

        public ImportLibrary()
        {
            string library = Path.Combine(Folder, "Library");
            Directory.CreateDirectory(Folder);
            var folder = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory);
            while (!File.Exists(Path.Combine(folder.FullName, "library", "make-library.sh"))) folder = folder.Parent;
            Run("bash", "\"" + Path.Combine(folder.FullName, "library", "make-library.sh") + "\" \"" + library + "\"");
            Environment.SetEnvironmentVariable("HYDRAW_LIBRARY", library);
            // Anything the program saves under the user's data folder stays inside Folder.
            // Mappings remembered between wizard instances therefore start empty in each run.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Folder);
            // The new property is added and linked through ComponentData before any wizard opens,
            // so the mapping step already lists Rated Pressure.
            using (var data = new ComponentData(Path.Combine(library, "Data")))
            {
                data.InsertModelProperty("Text", 0, false, "Rated Pressure");
                data.LinkPropertytoComponentType(2, data.GetPropertyID("Rated Pressure"), 5);
            }

            Sheet = Path.Combine(Folder, "models.xlsx");
            using (var workbook = new XLWorkbook())
            {
                var cells = workbook.Worksheets.Add("Models");
                // The first row holds the headers. The third has no model code and is expected to
                // be left out and logged.
                string[][] rows = {
                    new[] { "Model Code", "Manufacturer", "Description", "Family", "Rated Pressure" },
                    new[] { "PU-100", "Acme", "Gear pump 10 cc", "PU", "210" },
                    new[] { "", "Acme", "Pump without a code", "PU", "180" },
                    new[] { "PU-300", "Bolt", "Piston pump 30 cc", "PP", "350" },
                };
                for (int r = 0; r < rows.Length; r++)
                    for (int c = 0; c < rows[r].Length; c++)
                        if (rows[r][c] != "") cells.Cell(r + 1, c + 1).Value = rows[r][c];
                workbook.SaveAs(Sheet);
            }
        }

        public void Dispose()
        {
            OleDbConnection.ReleaseObjectPool();
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", mvarDataHome);
            Environment.SetEnvironmentVariable("HYDRAW_LIBRARY", mvarLibrary);
            Directory.Delete(Folder, true);
        }

        private static void Run(string program, string arguments)
        {
            var process = Process.Start(new ProcessStartInfo(program, arguments) { UseShellExecute = false });
            process.WaitForExit();
            // A failed make-library.sh fails the fixture, and with it every test of the class.
            Assert.Equal(0, process.ExitCode);
        }
    }

    /// <summary>
    /// Tests in the same named collection run one after another, since they change process-wide
    /// environment variables and share saved settings.
    /// </summary>
    [Collection("Settings folder")]
    public class ImportfromExcelTests : IClassFixture<ImportLibrary>, IDisposable
    {
        private readonly ImportLibrary mvarLibrary;
        /// <summary>
        /// xUnit constructs the class for each test, so each test opens its own wizard and Dispose
        /// closes it.
        /// </summary>
        private ImportfromExcel mvarWizard;

        public ImportfromExcelTests(ImportLibrary library)
        {
            mvarLibrary = library;
            OpenWizard();
        }

        private void OpenWizard()
        {
            // As ManageModelData's Import button opens it, then the file step: the sheet picked, Next.
            ImportfromExcel.SetResourceManager(new ResManager());
            mvarWizard = new ImportfromExcel(1, string.Empty, false, true);
            mvarWizard.Show();
            Get<TextBox>("TxtFilePath").Text = mvarLibrary.Sheet;
            // The path is set in the text box directly, not through a file dialog, so the sheet
            // list is filled by calling the method.
            Invoke("PopulateSheetsList");
            Get<Button>("BtnPanelFileNext").PerformClick();
            // The column step: the first row holds the headers, every column is imported.
            Get<CheckBox>("ChkMyDataHasHeader").Checked = true;
            // With the header box ticked, BtnSelection ticks every column before Next.
            Get<Button>("BtnSelection").PerformClick();
            Get<Button>("BtnPanelSelectColumnNext").PerformClick();
        }

        public void Dispose()
        {
            mvarWizard.Dispose();
        }

        private T Get<T>(string name)
        {
            // Reads both public and private fields. A wrong name makes GetField return null and
            // throw.
            return (T)typeof(ImportfromExcel).GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).GetValue(mvarWizard);
        }

        private object Invoke(string method, params object[] arguments)
        {
            return typeof(ImportfromExcel).GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(mvarWizard, arguments);
        }

        private DataGridView MapFamilyAndShowModels()
        {
            // The user maps Family through the property picker; Next fills the review grid.
            var mapping = Get<DataGridView>("DataGridViewMapProp");
            // Cell 0 holds the sheet's header, cell 1 the property's shown name, and its Tag the
            // property key. For example, Model Code maps to Model Code/ModelCode.
            var family = mapping.Rows.Cast<DataGridViewRow>().Single(row => (string)row.Cells[0].Value == "Family");
            family.Cells[1].Value = "Model Family";
            family.Cells[1].Tag = "BaseModel";
            // New and existing models both, whichever test wrote first.
            Get<CheckBox>("chkUpdateExistingModels").Checked = true;
            Get<Button>("BtnAssignPropNext").PerformClick();
            return Get<DataGridView>("dgvModelList");
        }

        [Fact]
        public void ColumnsAreMappedToThePropertyOfTheirNameOrTheOneLastPicked()
        {
            MapFamilyAndShowModels();
            mvarWizard.Dispose();
            // The reopened wizard is expected to recall Family mapped to Model Family/BaseModel.
            // The other columns are matched to the property of their own name. The class's Dispose
            // closes this second wizard.
            OpenWizard();
            var mapping = Get<DataGridView>("DataGridViewMapProp").Rows.Cast<DataGridViewRow>()
                .Select(row => row.Cells[0].Value + "=" + row.Cells[1].Value + "/" + row.Cells[1].Tag).ToArray();
            Assert.Equal(new[] { "Model Code=Model Code/ModelCode", "Manufacturer=Manufacturer/Manufacturer", "Description=Description/Description",
                "Family=Model Family/BaseModel", "Rated Pressure=Rated Pressure/RatedPressure" }, mapping);
        }

        /// <summary>The column step's Next is enabled only while a column is ticked.</summary>
        [Fact]
        public void ColumnStepGoesOnOnlyWithAColumnTicked()
        {
            var columns = Get<CheckedListBox>("ChkListBoxSelectColumn");
            var next = Get<Button>("BtnPanelSelectColumnNext");
            // With every column unticked, Next must turn disabled.
            for (int i = 0; i < columns.Items.Count; i++)
                columns.SetItemChecked(i, false);
            Assert.False(next.Enabled);
            columns.SetItemChecked(0, true);
            Assert.True(next.Enabled);
        }

        [Fact]
        public void RowWithoutModelCodeIsLeftOutAndLogged()
        {
            var models = MapFamilyAndShowModels();
            // Only the rows with a model code reach the review grid, in sheet order.
            Assert.Equal(new[] { "PU-100", "PU-300" }, models.Rows.Cast<DataGridViewRow>().Select(row => row.Cells["ModelCode"].Value).ToArray());
            Invoke("PopulateLog");
            // The log text is read from the TxtLog box of the wizard's FErrorLog after
            // PopulateLog.
            string log = ((TextBox)typeof(FErrorLog).GetField("TxtLog", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(Get<FErrorLog>("ErrorLog"))).Text;
            Assert.Contains(new ResManager().GetString("OneOrMoreRowsWithoutModelCodeExistInTheSelectedExcelSheetItemsWithoutModelCodeCannotBeImported"), log);
        }

        [Fact]
        public void ModelIsWrittenWithItsMappedProperties()
        {
            var models = MapFamilyAndShowModels();
            var cancelled = new object[] { 0, "Pump", false };
            // The array is passed as the method's arguments.
            Assert.True((bool)Invoke("SaveNewModelData", cancelled));
            using (var data = new ComponentData())
            {
                // Only PU-100 is expected in the library afterwards, not PU-300 from the grid.
                Assert.Equal(new[] { "PU-100" }, data.GetAllModelCodes(1).Rows.Cast<DataRow>().Select(row => row["ModelCode"]).ToArray());
                // The values come from the PU-100 row of the sheet, through the mapped Family and
                // Rated Pressure columns.
                Assert.Equal("PU", data.GetModelPropertyValues("BaseModel").Rows[0][0]);
                Assert.Equal("210", data.GetModelPropertyValues("RatedPressure").Rows[0][0]);
            }
        }
    }
}

using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Xml;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using VestLocalization;

namespace BellaVia
{
    public partial class FAbout
    {
        public FAbout()
        {
            // Controls must exist before the event wiring and font change below, because both
            // touch designer-created members.
            InitializeComponent();
            // Above 96 DPI (for example 120 DPI gives a factor of 1.25), the 24-point heading is
            // rebuilt at 19 points with the same family and style.
            if (GetScalingFactor() > 1)
                LblHding.Font = new Font(LblHding.Font.FontFamily, 19, LblHding.Font.Style);
            // flippedArrows is a clone of the shared RightArrow resource, so mirroring it here
            // leaves the original image untouched for restoring the button when the history is
            // collapsed.
            flippedArrows.RotateFlip(RotateFlipType.RotateNoneFlipX);
            this.Load += FAbout_Load;
            this.KeyDown += FAbout_KeyDown;
            this.FormClosed += FAbout_FormClosed;
            this.Shown += FAbout_Shown;
            this.FormClosing += FAbout_FormClosing;
        }

        /// <summary>
        /// Divides the form's horizontal DPI by 96, so 144 DPI returns 1.5. The using block
        /// disposes the Graphics.
        /// </summary>
        private float GetScalingFactor()
        {
            using (Graphics g = this.CreateGraphics())
            {
                float dpiX = g.DpiX;
                float scalingFactor = dpiX / 96f; // 96 DPI is the standard DPI

                return scalingFactor;
            }
        }

        private ResManager resManager = new ResManager();
        /// <summary>
        /// Under HKLM, each subkey here is a product GUID holding an InstallProperties key with
        /// DisplayName and InstallLocation values, and optionally a Patches key.
        /// </summary>
        private const string ProdInfoKey = @"Software\Microsoft\Windows\CurrentVersion\Installer\UserData\S-1-5-18\Products";
        private Bitmap flippedArrows = (Bitmap)My.Resources.Resources.RightArrow.Clone();
        /// <summary>
        /// Set by CheckInstldUpdates during load and read by the history button. It stays null when
        /// no matching product is found.
        /// </summary>
        private RegistryKey patchs;
        private HyDrawLibraryManager_Utility.CUtility oUtility = new HyDrawLibraryManager_Utility.CUtility();
        /// <summary>
        /// Holds trailing path segments that OpenRegKey stripped while searching for an openable
        /// ancestor. Callers reset it after each lookup so that leftovers don't affect the next
        /// search.
        /// </summary>
        private string rmvdPart = string.Empty;

        private void FAbout_Load(object sender, EventArgs e)
        {
            string path = System.Reflection.Assembly.GetExecutingAssembly().Location;
            XmlDocument doc = new XmlDocument();
            path = Path.GetDirectoryName(path);
            path = path + @"\HLM Config.xml";
            doc.Load(path);
            var copyRightInfo = doc.SelectSingleNode("/PathConfig/CopyRightInfo").InnerText;
            string lblCopyRt = copyRightInfo + " " + "All rights reserved.";
            LblCpyRight.Text = lblCopyRt;
            var blbVrsnStr = oUtility.ProductBuildVersion.Trim();
            var strVrsnStr = oUtility.ProductVersion.Trim();
            LblBuild.Text = resManager.GetString("Build").Trim() + " " + blbVrsnStr;
            LblVersion.Text = resManager.GetString("Version").Trim() + " " + strVrsnStr;
            // Pointer size in bits gives the process bitness: 8 bytes times 8 is 64, so " (64
            // Bit)" is appended; any other size appends " (32 Bit)".
            if (Marshal.SizeOf(typeof(IntPtr)) * 8 == 64)
            {
                {
                    var withBlock = LblVersion;
                    withBlock.Text = withBlock.Text + " (64 Bit)";
                }
            }
            else
            {
                {
                    var withBlock1 = LblVersion;
                    withBlock1.Text = withBlock1.Text + " (32 Bit)";
                }
            }

            // Localization
            string stringToBeLocalize = this.Text;
            // The title is passed by ref and written back, and the tooltip is handled the same way
            // through a local.
            resManager.UpdateFromResourceFile(this.Controls, ref stringToBeLocalize);
            this.Text = stringToBeLocalize;
            var ToolTipArrBtnNewValue = ToolTipArrBtn;
            resManager.UpdateToolTipFromResourseFile(this.Controls, ref ToolTipArrBtnNewValue);
            ToolTipArrBtn = ToolTipArrBtnNewValue;

            // Checking for already installed updates
            CheckInstldUpdates();

            // Calculate Initial Size of Form
            PanelBtm.Visible = false;
            // Collapsed size is the top panel plus allowances of 16 by 45 at 96 DPI, for example
            // 20 by 56 at 120 DPI. The history button's collapse branch uses the same formula.
            this.Size = new Size((int)(PanelTop.Width + ChangeDimValueAccordingToDPI(16, this)),
                (int)(PanelTop.Height + ChangeDimValueAccordingToDPI(45, this)));
            // A saved location of (0,0) is treated as never saved, so the designer's CenterParent
            // placement applies.
            if (My_Project.Settings.Default.FAboutFormLocn != new Point(0, 0))
                Location = My_Project.Settings.Default.FAboutFormLocn;
        }

        // ReSharper disable once InconsistentNaming
        private RegistryKey OpenRegKey(string keyAdrs, RegistryKey parentKey = null)
        {
            try
            {
                // With no parent, the lookup starts at HKLM in the view matching the OS bitness,
                // so a 32-bit process still reads the 64-bit registry on a 64-bit OS.
                if (parentKey is null)
                {
                    var view = Environment.Is64BitOperatingSystem ? RegistryView.Registry64 : RegistryView.Registry32;
                    parentKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, view);
                }
                var newKey = parentKey.OpenSubKey(keyAdrs);
                if (newKey is null)
                {
                    // Only a multi-segment path, or a name listed among the parent's subkeys, is
                    // shortened and retried. A single unknown name returns null. For example,
                    // "A\B\C" failing becomes a retry of "A\B" with rmvdPart "\C".
                    if (keyAdrs.Contains("\\") || parentKey.GetSubKeyNames().Contains(keyAdrs))
                    {
                        var rmvdString = keyAdrs.Split('\\').Last();
                        keyAdrs = keyAdrs.Replace("\\" + rmvdString, string.Empty);
                        if (!rmvdPart.Contains(rmvdString))
                            rmvdPart = "\\" + rmvdString + rmvdPart;
                        return OpenRegKey(keyAdrs, parentKey);
                    }
                    else
                        return null;
                }
                else if (!string.IsNullOrWhiteSpace(rmvdPart))
                {
                    rmvdPart = rmvdPart.Replace("\\" + keyAdrs, string.Empty);
                    rmvdPart = rmvdPart.StartsWith("\\") ? rmvdPart.Remove(0, 1) : rmvdPart;
                    if (!rmvdPart.Equals(string.Empty))
                        return OpenRegKey(rmvdPart, newKey);
                }
                else
                {
                    // Reached when the key opened and nothing was stripped, which is the usual
                    // case for ProdInfoKey. Any exception in the method returns null.
                    return newKey;
                }
            }
            catch
            {
                return null;
            }

            return null;
        }

        private void CheckInstldUpdates()
        {
            // Scans every product GUID and stops at the first whose lowercased DisplayName
            // contains the product name followed by the release year from oUtility. Subkeys
            // without InstallProperties or DisplayName throw and are skipped by the catch.
            var rtKey = OpenRegKey(ProdInfoKey);
            rmvdPart = string.Empty;
            string stringPart_m_y = oUtility.ReleaseYear;
            // Load has already read the version strings from oUtility before this call, and
            // nothing later on the form uses it.
            oUtility = null;
            if (rtKey is null)
                return;
            foreach (string oGUID in rtKey.GetSubKeyNames())
            {
                try
                {
                    var guidKey = rtKey.OpenSubKey(oGUID);
                    var instlPropsKey = guidKey.OpenSubKey("InstallProperties");
                    // ReSharper disable once PossibleNullReferenceException
                    string dspName = instlPropsKey.GetValue("DisplayName").ToString()
                        .Trim(); // Get Value of "DisplayName" subkey under InstallProperties Key
                    if (!dspName.ToLower().Contains("hydraw library manager " + stringPart_m_y))
                        continue;

                    patchs = guidKey.OpenSubKey("Patches");
                    break;
                }
                catch
                {
                    continue;
                }
            }
        }

        // ReSharper disable once InconsistentNaming
        private void ButtonHistory_Click(object sender, EventArgs e)
        {
            try
            {
                // "Right" means collapsed, so this branch expands and fills the grid. "Left" means
                // expanded; that branch clears the rows so the next expand refills them without
                // duplicates.
                if (BtnHistry.Tag.ToString().Equals("Right"))
                {
                    // With no patches, the empty grid stays behind the "No updates available"
                    // label, and the bottom panel height is derived from the top panel's height.
                    if (patchs is null || patchs.SubKeyCount < 1)
                    {
                        Lblmsg.Visible = true;
                        PanelBtm.Size = new Size(PanelTop.Width,
                            (int)(PanelTop.Height + ChangeDimValueAccordingToDPI(20, this)));
                    }
                    else
                    {
                        Lblmsg.Visible = false;
                        string[] sbkNames = patchs.GetSubKeyNames();

                        foreach (string sbkNm in sbkNames)
                        {
                            try
                            {
                                var ptckey = patchs.OpenSubKey(sbkNm);
                                string name = ptckey.GetValue("DisplayName").ToString().Trim();
                                string buildvrsn = ptckey.GetValue("BuildVersion")?.ToString() ?? string.Empty;
                                // Takes the "Installed" value first and falls back to
                                // "InstallDate". Exceptions for each patch are swallowed so that
                                // one bad entry doesn't stop the rest.
                                string instalnDateStr =
                                    ptckey.GetValue("Installed")?.ToString() ?? ptckey.GetValue("InstallDate")?.ToString() ?? string.Empty;

                                AddDataInDGV(name, buildvrsn, instalnDateStr);
                            }
                            catch
                            {
                            }
                        }
 
                        {
                            // The panel shows at most 7 rows plus the header: 10 rows of 22 px
                            // with a 29 px header give 7*22+29 = 183, plus 20 DPI-scaled pixels.
                            int rowCnt = DGVHistory.Rows.Count > 7 ? 7 : DGVHistory.Rows.Count;
                            int height = DGVHistory.Rows[0].Height * rowCnt + DGVHistory.ColumnHeadersHeight;
                            PanelBtm.Size = new Size(499,
                                (int)(height + ChangeDimValueAccordingToDPI(20, PanelBtm)));
                        }
                    }

                    GrpLine.Visible = true;
                    PanelBtm.Visible = true;
                    // Expanded height is both panels plus 39 DPI-scaled pixels, and width follows
                    // the bottom panel.
                    this.Size = new Size((int)(PanelBtm.Width + ChangeDimValueAccordingToDPI(16, this)),
                        (int)(PanelTop.Height + PanelBtm.Height + ChangeDimValueAccordingToDPI(39, this)));
                    // Swapping the mirrored arrow and the Tag together keeps the next click on the
                    // collapse branch.
                    BtnHistry.BackgroundImage = flippedArrows;
                    BtnHistry.Tag = "Left";
                    DGVHistory.ClearSelection();
                    ToolTipArrBtn.SetToolTip(BtnHistry, resManager.GetString("HideInstalledUpdates"));
                }
                else if (BtnHistry.Tag.ToString().Equals("Left"))
                {
                    if (DGVHistory.Rows.Count > 0)
                        DGVHistory.Rows.Clear();
                    PanelBtm.Visible = false;
                    GrpLine.Visible = false;
                    this.Size = new Size((int)(PanelTop.Width + ChangeDimValueAccordingToDPI(16, this)),
                        (int)(PanelTop.Height + ChangeDimValueAccordingToDPI(45, this)));
                    BtnHistry.BackgroundImage = My.Resources.Resources.RightArrow;
                    BtnHistry.Tag = "Right";
                    ToolTipArrBtn.SetToolTip(BtnHistry, resManager.GetString("ShowInstalledUpdates"));
                }
            }
            catch
            {
            }
        }
        private void AddDataInDGV(string name, string buildvrsn, string instalnDateStr)
        {
            // Cells 0, 1 and 2 line up with ColName, the hidden ColVersion and ColDate from the
            // designer.
            int rowIndex = DGVHistory.Rows.Add();
            DGVHistory.Rows[rowIndex].Cells[0].Value = name;
            DGVHistory.Rows[rowIndex].Cells[1].Value = buildvrsn;
            // Value is expected as YYYYMMDD
            var instalnDate = new DateTime(Conversions.ToInteger(instalnDateStr.Substring(0, 4)),
                Conversions.ToInteger(instalnDateStr.Substring(4, 2)),
                Conversions.ToInteger(instalnDateStr.Substring(6, 2)));
            // "20240315" is split into 2024, 03 and 15 and shown in the current culture's short
            // date format. A string shorter than 8 characters throws from Substring, and the
            // caller's catch handles it.
            DGVHistory.Rows[rowIndex].Cells[2].Value = instalnDate.ToShortDateString();
        }

        /// <summary>
        /// Scales a 96-DPI pixel value by the control's DPI, so 20 at 144 DPI gives 30. A null
        /// control returns the value unchanged, and if creating the Graphics throws, the result
        /// stays 0.
        /// </summary>
        public static double ChangeDimValueAccordingToDPI(double Value, Control oControl)
        {
            double ChangeDimValueAccordingToDPIRet = default;
            try
            {
                if (oControl is not null)
                {
                    var g = oControl.CreateGraphics();
                    double dpiX = g.DpiX / 96f;
                    ChangeDimValueAccordingToDPIRet = Value * dpiX;
                    g.Dispose();
                }
                else
                    ChangeDimValueAccordingToDPIRet = Value;
            }
            catch (Exception ex)
            {
            }

            return ChangeDimValueAccordingToDPIRet;
        }

        private void FAbout_KeyDown(object sender, KeyEventArgs e)
        {
            // The designer sets KeyPreview, so Escape reaches the form even when a child control
            // has focus.
            if (e.KeyCode.Equals(Keys.Escape))
                Close();
        }

        private void BtnChkUpdts_Click(object sender, EventArgs e)
        {
            bool openDone = false;
            var vestDsKeyPath = string.Empty;
            
            try
            {
                // Repeats the registry scan used by CheckInstldUpdates, but matches a different
                // app's display name and takes its InstallLocation.
                var rtKey = OpenRegKey(ProdInfoKey);
                rmvdPart = string.Empty;

                foreach (string oGUID in rtKey.GetSubKeyNames())
                {
                    try
                    {
                        var guidKey = rtKey.OpenSubKey(oGUID);
                        var instlPropsKey = guidKey.OpenSubKey("InstallProperties");
                        // ReSharper disable once PossibleNullReferenceException
                        string dspName = instlPropsKey.GetValue("DisplayName").ToString()
                            .Trim(); // Get Value of "DisplayName" subkey under InstallProperties Key
                        if (!dspName.ToLower().Contains("vest desktop app"))
                            continue;

                        vestDsKeyPath = Conversions.ToString(instlPropsKey.GetValue("InstallLocation"));
                        break;

                    }
                    catch (Exception ex)
                    {
                        // Continue
                    }
                }

                if (!string.IsNullOrWhiteSpace(vestDsKeyPath) & Directory.Exists(vestDsKeyPath))
                {
                    // Keeps executables whose name has no second extension: "App.exe" passes, but
                    // "App.vshost.exe" leaves ".vshost" and is skipped. The first match is used.
                    var foundFile = Directory.GetFiles(vestDsKeyPath, "*.exe")
                        .Where(x => string.Equals(Path.GetExtension(Path.GetFileNameWithoutExtension(x)), string.Empty))
                        .ElementAtOrDefault(0);
                    if (!string.IsNullOrWhiteSpace(foundFile) && File.Exists(foundFile))
                    {
                        Process.Start(foundFile);
                        openDone = true;
                    }
                }

                // Shown when no install folder or executable was found. Any exception shows the
                // error message instead.
                if (!openDone)
                    MessageBox.Show(resManager.GetString("CouldNotFindVESTDesktopAppPleaseInstallTheApplication"),
                        resManager.GetString("HydrawLibraryManager") + " 2026");
            }
            catch
            {
                MessageBox.Show(resManager.GetString("ErrorOccurredWhileTryingToOpenVESTDesktopApp"),
                    resManager.GetString("HydrawLibraryManager") + " 2026");
            }
        }

        private void FAbout_FormClosed(object sender, FormClosedEventArgs e)
        {
            resManager = null;
        }

        private void FAbout_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Saved on every close and read back by Load on the next opening.
            My_Project.Settings.Default.FAboutFormLocn = this.Location;
            My_Project.Settings.Default.Save();
        }

        private void FAbout_Shown(object sender, EventArgs e)
        {
            // Shown fires after Load has applied any saved location, so this call sees the final
            // position.
            HyDrawLibraryManager_Utility.CUtility.GetFormLocationAsPerScreen(this);
        }
        private void BtnOk_Click(object sender, EventArgs e)
        {
            this.Close();
        }
        private void LblCpyRight_Click(object sender, EventArgs e)
        {
        }
    }
}

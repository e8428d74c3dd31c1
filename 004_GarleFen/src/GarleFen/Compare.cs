/*
 * Runs a modal dialog that steps through a list of changed symbols. Each symbol's updated image,
 * held as bytes, is shown on the right, and the matching local GIF, read from the symbol library
 * folder, is shown on the left. SelCount is the shared cursor that Next, Previous and Remove move;
 * each of them redraws both pictures through PopulateImageInCompareUI. Replace finds the symbol by
 * DrawingName in the full library list, asks for confirmation if the user had modified it, and
 * fetches and saves the update through PublicModule. It then draws a tick onto the right-hand
 * image and sets IsUpdated, so Replace stays disabled when the user returns to that symbol. The
 * two Details links open a LinkLabelDetails dialog: the left link builds it from local library
 * data and the right link from PublicModule.ServerDataTable.
 */
namespace GarleFen
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Data;
    using System.Drawing;
    using System.Windows.Forms;
    using System.Drawing.Drawing2D;
    using FenroVel;
    using System.IO;
    using GarleFen.My.Resources;
    using HyDrawOnlineService;
    using Microsoft.CSharp;
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using VestLocalization;

    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class Compare : Form
    {
        /// <summary>
        /// LibPath is the symbol library root used to find the local GIFs. cCollection is the list
        /// of symbols to step through. oImageDataCollection is the full library list that Replace
        /// and the Details links search by DrawingName. LibraryName is used only to build the
        /// displayed file location. The list references are kept as given, not copied, so later
        /// removals and image changes are seen by the caller.
        /// </summary>
        public Compare(string LibPath, List<ImageData> cCollection, BindingList<ImageData> oImageDataCollection,
            string LibraryName)
        {
            oCollection = new List<ImageData>();
            SelCount = 0;
            Bval = false;
            CollForRemoveFromListViewImages = new List<string>();
            count = 0;
            NewColl = new List<string>();
            SelectedItemsCount = 0;
            EnableRep = 0;
            ImageDataCollection = new BindingList<ImageData>();
            // The controls must exist before localization, because UpdateFromResourceFile walks
            // this.Controls. The static resManager must already hold a ResManager set through
            // SetResourceManager, or this call fails on a null reference.
            InitializeComponent();
            strSymbolLibraryPath = LibPath;
            oCollection = cCollection;
            ImageDataCollection = oImageDataCollection;
            cLibraryName = LibraryName;
            // A property can't be passed by ref, so the title goes through a local and is written
            // back after localization.
            string caption = this.Text;
            ((ResManager)resManager).UpdateFromResourceFile(this.Controls, ref caption);
            this.Text = caption;
        }

        /// <summary>
        /// Symbols being stepped through. Replace rewrites an entry's Image bytes and IsUpdated
        /// flag, and Remove deletes entries from this same list.
        /// </summary>
        private List<ImageData> oCollection;
        /// <summary>
        /// Index into oCollection of the symbol on screen. It is kept within 0 to Count - 1 by the
        /// navigation handlers.
        /// </summary>
        private int SelCount;
        private bool Bval;
        /// <summary>
        /// Names of every symbol replaced during this dialog, in order. The whole list is handed to
        /// PublicModule.GetReplaceDrName after each replacement.
        /// </summary>
        private List<string> CollForRemoveFromListViewImages;
        private int count;
        private List<string> NewColl;
        private int SelectedItemsCount;
        /// <summary>
        /// Counts the replacements carried out in this dialog, one per completed Replace.
        /// </summary>
        private int EnableRep;
        /// <summary>
        /// Full library list searched by DrawingName. It is passed by ref to
        /// PublicModule.SaveFilesAndUpdateDatabaseModuleForSelected, so that call can replace the
        /// list this field refers to.
        /// </summary>
        private BindingList<ImageData> ImageDataCollection;

        /// <summary>
        /// Moves one symbol forward. Example with Count 3: SelCount 1 becomes 2, which equals Count
        /// - 1, so Next is disabled at the last symbol.
        /// </summary>
        private void ButtonNext_Click(object sender, EventArgs e)
        {
            // Moving forward always leaves a symbol behind, so Previous can be enabled
            // unconditionally.
            ButtonPrevious.Enabled = true;
            if (SelCount < oCollection.Count - 1)
            {
                ButtonNext.Enabled = true;
                SelCount += 1;
            }
            else
            {
                ButtonNext.Enabled = false;
            }

            if (SelCount == oCollection.Count - 1)
            {
                ButtonNext.Enabled = false;
            }

            PopulateImageInCompareUI(SelCount);
            // Replace is offered only for symbols not yet replaced, so a replaced symbol can't be
            // saved and marked a second time.
            if (oCollection[SelCount].IsUpdated)
            {
                ButtonReplace.Enabled = false;
            }
            else
            {
                ButtonReplace.Enabled = true;
            }
        }

        /// <summary>
        /// Mirror of ButtonNext_Click. It steps back one symbol, disables Previous on reaching
        /// index 0, and always re-enables Next.
        /// </summary>
        private void ButtonPrevious_Click(object sender, EventArgs e)
        {
            ButtonNext.Enabled = true;
            if (SelCount > 0)
            {
                ButtonPrevious.Enabled = true;
                SelCount -= 1;
            }
            else
            {
                ButtonPrevious.Enabled = false;
            }

            if (SelCount == 0)
            {
                ButtonPrevious.Enabled = false;
            }

            PopulateImageInCompareUI(SelCount);
            if (oCollection[SelCount].IsUpdated)
            {
                ButtonReplace.Enabled = false;
            }
            else
            {
                ButtonReplace.Enabled = true;
            }
        }

        /// <summary>
        /// Remove is hidden on load. With a single symbol there is nowhere to move, so Next is
        /// disabled as well. Previous starts disabled because display begins at index 0, which
        /// matches the SelCount set in the constructor.
        /// </summary>
        private void Compare_Load(object sender, EventArgs e)
        {
            ButtonRemove.Visible = false;
            SelectedItemsCount = oCollection.Count;
            if (oCollection.Count == 1)
            {
                ButtonRemove.Enabled = false;
                ButtonNext.Enabled = false;
            }

            ButtonPrevious.Enabled = false;
            PopulateImageInCompareUI(0);
        }

        /// <summary>
        /// Indx must be a valid index into oCollection, and its Image bytes must decode as an
        /// image, or Image.FromStream throws.
        /// </summary>
        private void PopulateImageInCompareUI(int Indx)
        {
            string imagepath;
            byte[] bytes = oCollection[Indx].Image;
            MemoryStream ms = new MemoryStream(bytes);
            Image oimage = Image.FromStream(ms);
            Image oldImage = PictureBox1.Image;
            PictureBox1.Image = oimage;
            if (oldImage != null)
            {
                oldImage.Dispose();
            }
            ImageData symbol = oCollection[Indx];
            // Example: library root L, Path P and DrawingName D give L\P\Pgif\D.gif, so the Path
            // value names both the folder and its gif subfolder.
            imagepath = strSymbolLibraryPath + "\\" + symbol.Path + "\\" + symbol.Path + "gif\\" + symbol.DrawingName +
                        ".gif";
            // When no GIF exists, PictureBox2 is left empty.
            Image oldLocalImage = PictureBox2.Image;
            PictureBox2.Image = null;
            if (oldLocalImage != null)
            {
                oldLocalImage.Dispose();
            }

            if (System.IO.File.Exists(imagepath))
            {
                byte[] bImageBytes;
                using (FileStream objFileStream = new FileStream(imagepath, FileMode.Open, FileAccess.Read))
                {
                    // The whole file is read into the buffer in one Read call.
                    bImageBytes = new byte[(int)objFileStream.Length];
                    objFileStream.Read(bImageBytes, 0, (int)objFileStream.Length);
                }
                MemoryStream ms1 = new MemoryStream(bImageBytes);
                Image simage = Image.FromStream(ms1);
                PictureBox2.Image = simage;
                ms1.Close();
            }
        }

        private void ButtonReplace_Click(object sender, EventArgs e)
        {
            ReplaceItemsAndUpdate();
        }

        /// <summary>
        /// Only the first library entry whose DrawingName matches the current symbol is handled,
        /// because the loop breaks after it. With no match nothing happens. The service fetch and
        /// save run before the tick is drawn, so the image is marked only after
        /// GetDrawingNameForPictureboxSymbol returns.
        /// </summary>
        public void ReplaceItemsAndUpdate()
        {
            List<string> drnames = new List<string>();
            int libraryIndex;
            for (libraryIndex = 0; libraryIndex <= ImageDataCollection.Count - 1; libraryIndex++)
            {
                if (ImageDataCollection[libraryIndex].DrawingName == oCollection[SelCount].DrawingName)
                {
                    // Symbols the user edited need a Yes/No confirmation first. Any answer other
                    // than Yes leaves the symbol, its image and the Replace button untouched.
                    if (ImageDataCollection[libraryIndex].IsUserModify)
                    {
                        object prompt;
                        Object buttons;
                        prompt = ((dynamic)resManager).GetString("IfYouReplaceSymbolsThatYouModifiedThenYouWillPermanentlyLoseYourModificationsAreYouSureYouWantToReplaceTheSymbols");
                        prompt = Conversions.ToString(prompt);
                        buttons = MsgBoxStyle.YesNo | MsgBoxStyle.DefaultButton2;
                        Object answer = Interaction.MsgBox(prompt, (MsgBoxStyle)Conversions.ToInteger(buttons), PublicModule.DialogCaption);
                        if (Operators.ConditionalCompareObjectEqual(answer, MsgBoxResult.Yes, false))
                        {
                            drnames.Add(oCollection[SelCount].DrawingName);
                            GetDrawingNameForPictureboxSymbol(drnames);
                            if (PublicModule.ExceptionOccurred)
                            {
                                return;
                            }

                            EnableRep++;
                            // RepCount is set to 1 after any replacement, not incremented.
                            PublicModule.RepCount = 1;
                            CollForRemoveFromListViewImages.Add(oCollection[SelCount].DrawingName);
                            Image ObjectStatusImage = Resources.tick;
                            Image ObjectStatusMediumImage = Resources.tick_medium;
                            Image ObjectStatusSmallImage = Resources.tick_small;
                            // The marked image is drawn on a copy of the shown bitmap. Pixels
                            // matching the form's BackColor become transparent before the original
                            // is redrawn over them.
                            Bitmap oBitmap = new Bitmap(PictureBox1.Image);
                            oBitmap.MakeTransparent(BackColor);
                            Graphics oGraphics = Graphics.FromImage(oBitmap);
                            oGraphics.DrawImage(PictureBox1.Image, 0, 0);
                            // The tick size follows the image height. Up to 20 uses the small tick
                            // at (0, -3). From 21 to 44 uses the medium tick at y = height - 30,
                            // for example height 40 gives y 10. Height 45 and over uses the full
                            // tick, for example height 100 gives y 70.
                            if (PictureBox1.Image.Height <= 20)
                            {
                                oGraphics.DrawImage(ObjectStatusSmallImage, 0, -3);
                            }
                            else if (PictureBox1.Image.Height > 20 & PictureBox1.Image.Height < 45)
                            {
                                oGraphics.DrawImage(ObjectStatusMediumImage, -1, PictureBox1.Image.Height - 30);
                            }
                            else
                            {
                                oGraphics.DrawImage(ObjectStatusImage, -1, PictureBox1.Image.Height - 30);
                            }

                            oGraphics.Dispose();
                            Image oldImage = PictureBox1.Image;
                            PictureBox1.Image = oBitmap;
                            oldImage.Dispose();
                            // The marked bitmap is converted back to bytes and stored in the
                            // entry, so returning to this symbol redraws it with the tick.
                            ImageConverter converter = new ImageConverter();
                            byte[] bytes1 = (byte[])converter.ConvertTo(PictureBox1.Image, typeof(byte[]));
                            oCollection[SelCount].Image = bytes1;
                            // IsUpdated is what the Next and Previous handlers read to keep
                            // Replace disabled for this symbol.
                            oCollection[SelCount].IsUpdated = true;
                            PublicModule.GetReplaceDrName(CollForRemoveFromListViewImages);
                            drnames = null;
                            ButtonReplace.Enabled = false;
                        }
                    }
                    else
                    {
                        // Unmodified symbols go through the same replacement steps as the
                        // confirmed branch, without a prompt.
                        drnames.Add(oCollection[SelCount].DrawingName);
                        GetDrawingNameForPictureboxSymbol(drnames);
                        if (PublicModule.ExceptionOccurred)
                        {
                            return;
                        }

                        EnableRep++;
                        PublicModule.RepCount = 1;
                        CollForRemoveFromListViewImages.Add(oCollection[SelCount].DrawingName);

                        Image ObjectStatusImage = Resources.tick;
                        Image ObjectStatusMediumImage = Resources.tick_medium;
                        Image ObjectStatusSmallImage = Resources.tick_small;
                        Bitmap oBitmap = new Bitmap(PictureBox1.Image);
                        oBitmap.MakeTransparent(BackColor);
                        Graphics oGraphics = Graphics.FromImage(oBitmap);
                        oGraphics.DrawImage(PictureBox1.Image, 0, 0);
                        if (PictureBox1.Image.Height <= 20)
                        {
                            oGraphics.DrawImage(ObjectStatusSmallImage, 0, -3);
                        }
                        else if (PictureBox1.Image.Height > 20 & PictureBox1.Image.Height < 45)
                        {
                            oGraphics.DrawImage(ObjectStatusMediumImage, -1, PictureBox1.Image.Height - 30);
                        }
                        else
                        {
                            oGraphics.DrawImage(ObjectStatusImage, -1, PictureBox1.Image.Height - 30);
                        }

                        oGraphics.Dispose();
                        Image oldImage = PictureBox1.Image;
                        PictureBox1.Image = oBitmap;
                        oldImage.Dispose();
                        ImageConverter converter = new ImageConverter();
                        byte[] bytes1 = (byte[])converter.ConvertTo(PictureBox1.Image, typeof(byte[]));
                        oCollection[SelCount].Image = bytes1;
                        oCollection[SelCount].IsUpdated = true;
                        PublicModule.GetReplaceDrName(CollForRemoveFromListViewImages);
                        drnames = null;
                        ButtonReplace.Enabled = false;
                    }

                    // Ends the search after the first matching DrawingName.
                    break;
                }
            }
        }

        /// <summary>
        /// Only DrgNamesColl[0] is used, for both the service fetch and the row lookup. The client
        /// is closed on every path once OpenClient has been called.
        /// </summary>
        private void GetDrawingNameForPictureboxSymbol(List<string> DrgNamesColl)
        {
            ResManager resManager = new ResManager();
            // Lets pending UI messages run before the service call.
            System.Windows.Forms.Application.DoEvents();
            object[] args = new object[] { DrgNamesColl[0] };
            int sindxcode = 1;
            BindingList<VisioFilesData> oDAcollection = new BindingList<VisioFilesData>();
            PublicFunctions oPublicFunction = new PublicFunctions();
            // The shared PublicModule collection is reset so it holds only this symbol's fetched
            // data.
            PublicModule.VisioDataCollection = new BindingList<VisioFilesData>();
            // When the client fails to open, nothing is fetched or saved, ExceptionOccurred is set
            // and only CloseClient runs below.
            PublicModule.ExceptionOccurred = false;
            if (oPublicFunction.OpenClient(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx))
            {
                try
                {
                    // Exceptions thrown by the fetch are caught here and not rethrown.
                    oDAcollection = new BindingList<VisioFilesData>(oPublicFunction
                        .FetchUpdatedVisioFilesServices_new(ref PublicModule.ExceptionOccurred,
                            ref PublicModule.ServiceEx, PublicModule.LibraryName, args, false,
                            PublicModule.ModifiedSymbolDT, false));
                }
                catch (Exception ex)
                {
                    PublicModule.ExceptionOccurred = true;
                    oPublicFunction.CloseClient();
                    oPublicFunction = null;
                    return;
                }

                PublicModule.VisioDataCollection.Add(oDAcollection[0]);
                // Clone copies the table's columns but none of its rows, so the update table ends
                // up holding only the selected symbol's row.
                PublicModule.PageDataTableWithUpdates = PublicModule.ModifiedSymbolDT.Clone();
                DataRow[] symbolRows = PublicModule.ModifiedSymbolDT.Select("DrawingName='" + DrgNamesColl[0].Replace("'", "''") + "'");
                // Takes the first row matched by the filter. An empty result throws here.
                DataRow symbolRow = (DataRow)symbolRows.GetValue(0);
                PublicModule.PageDataTableWithUpdates.Rows.Add(symbolRow.ItemArray);
                PublicModule.SaveFilesAndUpdateDatabaseModuleForSelected(DrgNamesColl, ref ImageDataCollection);
                // Both this early exit and the code that follows close the client. The early
                // return only skips the second check.
                if (PublicModule.ExceptionOccurred)
                {
                    oPublicFunction.CloseClient();
                    oPublicFunction = null;
                    return;
                }
            }
            else
            {
                PublicModule.ExceptionOccurred = true;
            }

            if (PublicModule.ExceptionOccurred)
            {
                oPublicFunction.CloseClient();
                oPublicFunction = null;
            }
            else
            {
                oPublicFunction.CloseClient();
                oPublicFunction = null;
            }
        }

        /// <summary>
        /// Shows details of the local copy of the symbol on screen, using LibrariesData lookups by
        /// DrawingName. The outer loop finds the first entry with the selected name. The inner loop
        /// finds its library entry, and both branches then show the same fields, centred on the
        /// mouse position as a modal dialog.
        /// </summary>
        public void CmpLnkLabelDetails_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            string status;

            ComponentData oComponentData = new ComponentData(string.Empty, null);
            string ModifiedBy;
            LibrariesData oLibraryData =
                new LibrariesData(PublicModule.oLibraryPath, string.Empty, null);

            int i;
            for (i = 0; i <= oCollection.Count - 1; i++)
            {
                if (oCollection[i].DrawingName == oCollection[SelCount].DrawingName)
                {
                    for (int j = 0, loopTo1 = ImageDataCollection.Count - 1; j <= loopTo1; j++)
                    {
                        if (ImageDataCollection[j].IsUserModify)
                        {
                            if (ImageDataCollection[j].DrawingName == oCollection[i].DrawingName)
                            {
                                System.DateTime dateModified = oLibraryData.GetDateModifiedOfSelectedItem(oCollection[i].DrawingName);
                                System.DateTime vestModified = oLibraryData.GetVESTModifiedOfSelectedItem(oCollection[i].DrawingName);
                                string fileName = oCollection[i].DrawingName + ".dwg";
                                // int.Parse throws if the stored component type ID is not an
                                // integer.
                                int componenttypeid = int.Parse(oLibraryData.GetComponentTypeID(oCollection[i].DrawingName));
                                string Component = oComponentData.GetCompTypeFromCompTypeID(componenttypeid);
                                string Path = oLibraryData.GetPath(oCollection[i].DrawingName);
                                System.DateTime DateCreated = oLibraryData.GetDateCreatedOfSelectedItem(oCollection[i]
                                        .DrawingName);
                                // The embedded line breaks split the location into three lines:
                                // library root, the library's Symbols\Path\Pathdwg folder, then
                                // the file name.
                                string Location = PublicModule.oUtility.SymbolLibraryPath + "\\\r\n" + cLibraryName +
                                                  "\\Symbols\\" + Path + "\\" + Path + "dwg\\\r\n" +
                                                  oCollection[i].DrawingName + ".dwg";
                                ModifiedBy = oLibraryData.GetModifiedByOfSelectedItem(oCollection[i].DrawingName);
                                // A ModifiedBy of "NONE" gives status "NONE". Any other value
                                // gives the fixed alternative status.
                                if (ModifiedBy == "NONE")
                                {
                                    status = "NONE";
                                }
                                else
                                {
                                    status = "VEST";
                                }

                                // Either outcome of this comparison builds and shows the same
                                // dialog with the same values.
                                if (DateTime.Compare(vestModified, dateModified) == 0)
                                {
                                    LinkLabelDetails oLinklabelDetails = new LinkLabelDetails(status,
                                        dateModified, ModifiedBy, fileName, Component, Location, vestModified, DateCreated);
                                    oLinklabelDetails.EnterValues();
                                    oLinklabelDetails.Location = MousePosition;
                                    oLinklabelDetails.ShowDialog();
                                    oLinklabelDetails.Dispose();
                                    oLinklabelDetails = null;
                                }
                                else
                                {
                                    LinkLabelDetails oLinklabelDetails = new LinkLabelDetails(status,
                                        dateModified, ModifiedBy, fileName, Component, Location, vestModified, DateCreated);
                                    oLinklabelDetails.EnterValues();
                                    oLinklabelDetails.Location = MousePosition;
                                    oLinklabelDetails.ShowDialog();
                                    oLinklabelDetails.Dispose();
                                    oLinklabelDetails = null;
                                }

                                // Returning after the dialog means the Dispose calls at the end
                                // run only when no matching entry is found.
                                oComponentData.Dispose();
                                oLibraryData.Dispose();
                                return;
                            }
                        }
                        else if (ImageDataCollection[j].DrawingName == oCollection[i].DrawingName)
                        {
                            ModifiedBy = oLibraryData.GetModifiedByOfSelectedItem(oCollection[i].DrawingName);
                            if (ModifiedBy == "NONE")
                            {
                                status = "NONE";
                            }
                            else
                            {
                                status = "VEST";
                            }

                            System.DateTime vestModified = oLibraryData.GetVESTModifiedOfSelectedItem(oCollection[i].DrawingName);
                            System.DateTime dateModified = oLibraryData.GetDateModifiedOfSelectedItem(oCollection[i].DrawingName);
                            string fileName = oCollection[i].DrawingName + ".dwg";
                            int componenttypeid = int.Parse(oLibraryData.GetComponentTypeID(oCollection[i].DrawingName));
                            string Component = oComponentData.GetCompTypeFromCompTypeID(componenttypeid);
                            System.DateTime DateCreated = oLibraryData.GetDateCreatedOfSelectedItem(oCollection[i].DrawingName);
                            string Path = oLibraryData.GetPath(oCollection[i].DrawingName);
                            string Location = PublicModule.oUtility.SymbolLibraryPath + "\\\r\n" + cLibraryName +
                                              "\\Symbols\\" + Path + "\\" + Path + "dwg\\\r\n" +
                                              oCollection[i].DrawingName + ".dwg";
                            LinkLabelDetails oLinklabelDetails = new LinkLabelDetails(status, dateModified,
                                ModifiedBy, fileName, Component, Location, vestModified, DateCreated);
                            oLinklabelDetails.EnterValues();
                            oLinklabelDetails.Location = MousePosition;
                            oLinklabelDetails.ShowDialog();
                            oLinklabelDetails.Dispose();
                            oLinklabelDetails = null;
                            oComponentData.Dispose();
                            oLibraryData.Dispose();
                            return;
                        }
                    }
                }
            }

            oComponentData.Dispose();
            oLibraryData.Dispose();
        }

        /// <summary>
        /// Shows details of the updated symbol, read from the first PublicModule.ServerDataTable
        /// row with the selected DrawingName. The user-modified and unmodified branches show the
        /// same values, with ModifiedBy, status and location fixed.
        /// </summary>
        private void CmpLnkLblDetailsMod_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            string status;
            PublicFunctions oPublicFunction = new PublicFunctions();
            string ModifiedBy;
            DataRow[] serverRows;
            DataRow serverRow;

            int i;
            for (i = 0; i <= ImageDataCollection.Count - 1; i++)
            {
                if (ImageDataCollection[i].DrawingName == oCollection[SelCount].DrawingName)
                {
                    if (ImageDataCollection[i].IsUserModify)
                    {
                        serverRows = PublicModule.ServerDataTable.Select("DrawingName='" +
                                                                 ImageDataCollection[i].DrawingName.Replace("'", "''") + "'");
                        // An empty Select result throws here, because GetValue(0) needs at least
                        // one row.
                        serverRow = (DataRow)serverRows.GetValue(0);
                        System.DateTime dateModified = Conversions.ToDate(serverRow["DateModified"]);
                        System.DateTime vestModified = Conversions.ToDate(serverRow["VESTModified"]);
                        string fileName = ImageDataCollection[i].DrawingName + ".dwg";

                        int componenttypeid = Conversions.ToInteger(serverRow["ComponentTypeID"]);

                        int appid = Conversions.ToInteger(serverRow["ApplicationID"]);
                        string Component = string.Empty;
                        // Component is filled through the ref argument from the type ID and
                        // application ID taken from the row.
                        PublicModule.ComponentTypesFromComponentIDAndAppID(componenttypeid, appid.ToString(), ref Component);

                        System.DateTime DateCreated = Conversions.ToDate(serverRow["DateCreated"]);
                        string Path = Conversions.ToString(serverRow["Path"]);
                        string Location = "symbollibrary.example";

                        ModifiedBy = "VEST";
                        status = "VEST";

                        LinkLabelDetails oLinklabelDetails = new LinkLabelDetails(status, dateModified,
                            ModifiedBy, fileName, Component, Location, vestModified, DateCreated);
                        oLinklabelDetails.EnterValues();
                        oLinklabelDetails.Location = MousePosition;
                        oLinklabelDetails.ShowDialog();
                        oLinklabelDetails.Dispose();
                        oLinklabelDetails = null;
                    }
                    else
                    {
                        serverRows = PublicModule.ServerDataTable.Select("DrawingName='" +
                                                                 ImageDataCollection[i].DrawingName.Replace("'", "''") + "'");
                        serverRow = (DataRow)serverRows.GetValue(0);
                        System.DateTime dateModified = Conversions.ToDate(serverRow["DateModified"]);
                        System.DateTime vestModified = Conversions.ToDate(serverRow["VESTModified"]);
                        string fileName = ImageDataCollection[i].DrawingName + ".dwg";

                        int componenttypeid = Conversions.ToInteger(serverRow["ComponentTypeID"]);

                        int appid = Conversions.ToInteger(serverRow["ApplicationID"]);
                        string Component = string.Empty;
                        PublicModule.ComponentTypesFromComponentIDAndAppID(componenttypeid, appid.ToString(), ref Component);

                        System.DateTime DateCreated = Conversions.ToDate(serverRow["DateCreated"]);
                        string Path = Conversions.ToString(serverRow["Path"]);
                        string Location = "symbollibrary.example";

                        ModifiedBy = "VEST";
                        status = "VEST";

                        LinkLabelDetails oLinklabelDetails = new LinkLabelDetails(status, dateModified,
                            ModifiedBy, fileName, Component, Location, vestModified, DateCreated);
                        oLinklabelDetails.EnterValues();
                        oLinklabelDetails.Location = MousePosition;
                        oLinklabelDetails.ShowDialog();
                        oLinklabelDetails.Dispose();
                        oLinklabelDetails = null;
                    }

                    return;
                }
            }

            // Reached only when no library entry matches the selected name. The client is closed
            // here only if PublicModule.ExceptionOccurred is set.
            if (PublicModule.ExceptionOccurred)
            {
                oPublicFunction.CloseClient();
                oPublicFunction = null;
            }
        }

        /// <summary>
        /// Removing is allowed only while more than one symbol remains. Example: Count 3 and
        /// SelCount 2 leave Count 2, show index 1 and set SelCount to 1. Removing at index 0 shows
        /// the symbol that moved into index 0.
        /// </summary>
        private void ButtonRemove_Click(object sender, EventArgs e)
        {
            if (oCollection.Count - 1 != 0)
            {
                ButtonRemove.Enabled = true;
                oCollection.RemoveAt(SelCount);
                if (SelCount != 0)
                {
                    // The previous symbol is drawn before SelCount is decremented, so the index is
                    // passed as SelCount - 1.
                    PopulateImageInCompareUI(SelCount - 1);
                    SelCount = SelCount - 1;
                }
                else
                {
                    PopulateImageInCompareUI(SelCount);
                }

                // With one symbol left there is nothing to step to or remove, so all three buttons
                // are disabled.
                if (oCollection.Count == 1)
                {
                    ButtonRemove.Enabled = false;
                    ButtonNext.Enabled = false;
                    ButtonPrevious.Enabled = false;
                }
            }
        }

        /// <summary>
        /// base.Dispose sits in finally, so it still runs if disposing the components container
        /// throws.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        /// <summary>
        /// The left split panel holds PictureBox2, the local symbol, with CmpLnkLabelDetails. The
        /// right panel holds PictureBox1, the updated symbol, with CmpLnkLblDetailsMod. Click
        /// handlers are attached as each control is created, and Load is attached last.
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Compare));
            PanelBottom = new System.Windows.Forms.Panel();
            ButtonReplace = new System.Windows.Forms.Button();
            ButtonReplace.Click += ButtonReplace_Click;
            ButtonPrevious = new System.Windows.Forms.Button();
            ButtonPrevious.Click += ButtonPrevious_Click;
            ButtonNext = new System.Windows.Forms.Button();
            ButtonNext.Click += ButtonNext_Click;
            ButtonClose = new System.Windows.Forms.Button();
            ButtonClose.Click += ButtonClose_Click;
            PanelTop = new System.Windows.Forms.Panel();
            ButtonRemove = new System.Windows.Forms.Button();
            ButtonRemove.Click += ButtonRemove_Click;
            LabelModified = new System.Windows.Forms.Label();
            LabelMyLibrary = new System.Windows.Forms.Label();
            SplitContainer1 = new System.Windows.Forms.SplitContainer();
            CmpLnkLabelDetails = new System.Windows.Forms.LinkLabel();
            CmpLnkLabelDetails.LinkClicked += CmpLnkLabelDetails_LinkClicked;
            PictureBox2 = new System.Windows.Forms.PictureBox();
            CmpLnkLblDetailsMod = new System.Windows.Forms.LinkLabel();
            CmpLnkLblDetailsMod.LinkClicked += CmpLnkLblDetailsMod_LinkClicked;
            PictureBox1 = new System.Windows.Forms.PictureBox();
            PanelBottom.SuspendLayout();
            PanelTop.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(SplitContainer1)).BeginInit();
            SplitContainer1.Panel1.SuspendLayout();
            SplitContainer1.Panel2.SuspendLayout();
            SplitContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(PictureBox2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(PictureBox1)).BeginInit();
            SuspendLayout();
            // 
            // PanelBottom
            // 
            PanelBottom.Controls.Add(ButtonReplace);
            PanelBottom.Controls.Add(ButtonPrevious);
            PanelBottom.Controls.Add(ButtonNext);
            PanelBottom.Controls.Add(ButtonClose);
            PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            PanelBottom.Location = new System.Drawing.Point(0, 288);
            PanelBottom.Name = "PanelBottom";
            PanelBottom.AccessibleName = "PanelBottom";
            PanelBottom.Size = new System.Drawing.Size(569, 74);
            PanelBottom.TabIndex = 2;
            // 
            // ButtonReplace
            // 
            ButtonReplace.Location = new System.Drawing.Point(406, 40);
            ButtonReplace.Name = "ButtonReplace";
            ButtonReplace.AccessibleName = "ButtonReplace";
            ButtonReplace.Size = new System.Drawing.Size(75, 25);
            ButtonReplace.TabIndex = 3;
            ButtonReplace.Text = "Replace";
            ButtonReplace.UseVisualStyleBackColor = true;
            // 
            // ButtonPrevious
            // 
            ButtonPrevious.Image = ((System.Drawing.Image)(resources.GetObject("ButtonPrevious.Image")));
            ButtonPrevious.Location = new System.Drawing.Point(257, 3);
            ButtonPrevious.Name = "ButtonPrevious";
            ButtonPrevious.AccessibleName = "ButtonPrevious";
            ButtonPrevious.Size = new System.Drawing.Size(25, 25);
            ButtonPrevious.TabIndex = 3;
            ButtonPrevious.Text = " ";
            ButtonPrevious.UseVisualStyleBackColor = true;
            // 
            // ButtonNext
            // 
            ButtonNext.Image = ((System.Drawing.Image)(resources.GetObject("ButtonNext.Image")));
            ButtonNext.Location = new System.Drawing.Point(290, 3);
            ButtonNext.Name = "ButtonNext";
            ButtonNext.AccessibleName = "ButtonNext";
            ButtonNext.Size = new System.Drawing.Size(25, 25);
            ButtonNext.TabIndex = 2;
            ButtonNext.Text = " ";
            ButtonNext.UseVisualStyleBackColor = true;
            // 
            // ButtonClose
            // 
            ButtonClose.Anchor = System.Windows.Forms.AnchorStyles.Top;
            ButtonClose.Location = new System.Drawing.Point(486, 40);
            ButtonClose.Name = "ButtonClose";
            ButtonClose.AccessibleName = "ButtonClose";
            ButtonClose.Size = new System.Drawing.Size(75, 25);
            ButtonClose.TabIndex = 1;
            ButtonClose.Text = "Close";
            ButtonClose.UseVisualStyleBackColor = true;
            // 
            // PanelTop
            // 
            PanelTop.Controls.Add(ButtonRemove);
            PanelTop.Controls.Add(LabelModified);
            PanelTop.Controls.Add(LabelMyLibrary);
            PanelTop.Dock = System.Windows.Forms.DockStyle.Top;
            PanelTop.Location = new System.Drawing.Point(0, 0);
            PanelTop.Name = "PanelTop";
            PanelTop.AccessibleName = "PanelTop";
            PanelTop.Size = new System.Drawing.Size(569, 24);
            PanelTop.TabIndex = 3;
            // 
            // ButtonRemove
            // 
            ButtonRemove.Location = new System.Drawing.Point(487, 2);
            ButtonRemove.Name = "ButtonRemove";
            ButtonRemove.AccessibleName = "ButtonRemove";
            ButtonRemove.Size = new System.Drawing.Size(75, 25);
            ButtonRemove.TabIndex = 4;
            ButtonRemove.Text = " Remove";
            ButtonRemove.UseVisualStyleBackColor = true;
            // 
            // LabelModified
            // 
            LabelModified.AutoSize = true;
            LabelModified.Location = new System.Drawing.Point(288, 8);
            LabelModified.Name = "LabelModified";
            LabelModified.AccessibleName = "LabelModified";
            LabelModified.Size = new System.Drawing.Size(82, 13);
            LabelModified.TabIndex = 1;
            LabelModified.Text = "Modified symbol";
            LabelModified.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LabelMyLibrary
            // 
            LabelMyLibrary.AutoSize = true;
            LabelMyLibrary.Location = new System.Drawing.Point(7, 8);
            LabelMyLibrary.Name = "LabelMyLibrary";
            LabelMyLibrary.AccessibleName = "LabelMyLibrary";
            LabelMyLibrary.Size = new System.Drawing.Size(98, 13);
            LabelMyLibrary.TabIndex = 0;
            LabelMyLibrary.Text = "Symbol in my library";
            LabelMyLibrary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // SplitContainer1
            // 
            SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            SplitContainer1.Location = new System.Drawing.Point(0, 24);
            SplitContainer1.Name = "SplitContainer1";
            SplitContainer1.AccessibleName = "SplitContainer1";
            // 
            // SplitContainer1.Panel1
            // 
            SplitContainer1.Panel1.Controls.Add(CmpLnkLabelDetails);
            SplitContainer1.Panel1.Controls.Add(PictureBox2);
            // 
            // SplitContainer1.Panel2
            // 
            SplitContainer1.Panel2.Controls.Add(CmpLnkLblDetailsMod);
            SplitContainer1.Panel2.Controls.Add(PictureBox1);
            SplitContainer1.Size = new System.Drawing.Size(569, 264);
            SplitContainer1.SplitterDistance = 281;
            SplitContainer1.SplitterWidth = 7;
            SplitContainer1.TabIndex = 4;
            SplitContainer1.TabStop = false;
            // 
            // CmpLnkLabelDetails
            // 
            CmpLnkLabelDetails.AutoSize = true;
            CmpLnkLabelDetails.BackColor = System.Drawing.SystemColors.Window;
            CmpLnkLabelDetails.Location = new System.Drawing.Point(233, 234);
            CmpLnkLabelDetails.Name = "CmpLnkLabelDetails";
            CmpLnkLabelDetails.AccessibleName = "CmpLnkLabelDetails";
            CmpLnkLabelDetails.Size = new System.Drawing.Size(39, 13);
            CmpLnkLabelDetails.TabIndex = 3;
            CmpLnkLabelDetails.TabStop = true;
            CmpLnkLabelDetails.Text = "Details";
            // 
            // PictureBox2
            // 
            PictureBox2.BackColor = System.Drawing.Color.White;
            PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            PictureBox2.Location = new System.Drawing.Point(10, 2);
            PictureBox2.Name = "PictureBox2";
            PictureBox2.AccessibleName = "PictureBox2";
            PictureBox2.Size = new System.Drawing.Size(271, 256);
            PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            PictureBox2.TabIndex = 2;
            PictureBox2.TabStop = false;
            // 
            // CmpLnkLblDetailsMod
            // 
            CmpLnkLblDetailsMod.AutoSize = true;
            CmpLnkLblDetailsMod.BackColor = System.Drawing.SystemColors.Window;
            CmpLnkLblDetailsMod.Location = new System.Drawing.Point(223, 234);
            CmpLnkLblDetailsMod.Name = "CmpLnkLblDetailsMod";
            CmpLnkLblDetailsMod.AccessibleName = "CmpLnkLblDetailsMod";
            CmpLnkLblDetailsMod.Size = new System.Drawing.Size(39, 13);
            CmpLnkLblDetailsMod.TabIndex = 2;
            CmpLnkLblDetailsMod.TabStop = true;
            CmpLnkLblDetailsMod.Text = "Details";
            // 
            // PictureBox1
            // 
            PictureBox1.BackColor = System.Drawing.Color.White;
            PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            PictureBox1.Cursor = System.Windows.Forms.Cursors.Default;
            PictureBox1.ErrorImage = null;
            PictureBox1.Location = new System.Drawing.Point(3, 2);
            PictureBox1.Name = "PictureBox1";
            PictureBox1.AccessibleName = "PictureBox1";
            PictureBox1.Size = new System.Drawing.Size(268, 256);
            PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            PictureBox1.TabIndex = 1;
            PictureBox1.TabStop = false;
            // 
            // Compare
            // 
            System.Drawing.SizeF autoScaleDimensions;
            autoScaleDimensions = new System.Drawing.SizeF(96f, 96f);
            AutoScaleDimensions = autoScaleDimensions;
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            AutoSize = true;
            ClientSize = new System.Drawing.Size(569, 362);
            Controls.Add(SplitContainer1);
            Controls.Add(PanelTop);
            Controls.Add(PanelBottom);
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            MaximizeBox = false;
            MinimizeBox = false;
            MinimumSize = new System.Drawing.Size(446, 311);
            Name = "Compare";
            AccessibleName = "Compare";
            ShowIcon = false;
            SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show;
            StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            Text = "Compare Symbols";
            TransparencyKey = System.Drawing.Color.Gray;
            PanelBottom.ResumeLayout(false);
            PanelTop.ResumeLayout(false);
            PanelTop.PerformLayout();
            SplitContainer1.Panel1.ResumeLayout(false);
            SplitContainer1.Panel1.PerformLayout();
            SplitContainer1.Panel2.ResumeLayout(false);
            SplitContainer1.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(SplitContainer1)).EndInit();
            SplitContainer1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(PictureBox2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(PictureBox1)).EndInit();
            Load += Compare_Load;
            ResumeLayout(false);
        }
    }
}

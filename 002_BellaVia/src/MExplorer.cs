/*
 * Looks up library details by name in a shared library list, builds a category tree from a
 * library's menu table, checks library and folder names, and fills a ListView with trimmed symbol
 * thumbnails. Every name lookup scans myLibrary and compares names case-insensitively.
 * PopulateDefaultTreeView resolves the database path through that list and then reads node rows
 * from LibrariesData. PopulateLVWithModelCode resolves the symbol folder the same way, loads each
 * GIF, and trims its white border with RemoveWhiteSpaceFromImage. That trimming uses
 * GetNonWhitePixel to find the edges of the non-white content.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.OleDb;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using BellaVia.My;
using FenroVel;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace BellaVia
{
    internal static class MExplorer
    {
        /// <summary>
        /// Every lookup below scans this list by index and takes the first name that matches. Only
        /// GetDatabaseNamebyLibraryName checks it for null. The other lookups use it directly, so
        /// it must be assigned before they are called.
        /// </summary>
        public static CLibraryList myLibrary;

        /// <summary>
        /// PopulateDefaultTreeView creates this on first use and it is then shared. Its
        /// UseSQLLibrary flag decides whether the database path must name an existing file.
        /// </summary>
        public static HyDrawLibraryManager_Utility.CUtility oUtility;

        public static short showmsg = 0;

        /// <summary>
        /// Builds the tree in one pass over root rows (ParentID 0) and one pass over child rows
        /// (ParentID above 0). All nodes are linked through a dictionary keyed by NodeID text. Only
        /// the roots are added to the TreeView, at the end. The optional ctrls are enabled or
        /// disabled to match the library connection state.
        /// </summary>
        public static void PopulateDefaultTreeView(TreeView oTreeView, string SelectedLibraryName, [System.Runtime.InteropServices.Optional] ref object[] ctrls)
        {
            // Clearing happens first, so every exit below leaves the tree empty. That includes a
            // missing database file and an exception before the final loop.
            oTreeView.Nodes.Clear();
            string strConn;
            string strDataLibrary = string.Empty;
            string strDatabasePath = string.Empty;
            // Only the path output is used here. An unknown library name yields an empty path.
            string strDatabaseName = GetDatabaseNamebyLibraryName(SelectedLibraryName, ref strDataLibrary, ref strDatabasePath);
            strConn = strDatabasePath;
            if (oUtility == null)
                oUtility = new HyDrawLibraryManager_Utility.CUtility();
            // For an Access library the path must name an existing file. With UseSQLLibrary set,
            // the check is skipped and the path goes to LibrariesData unchanged.
            if (!oUtility.UseSQLLibrary)
            {
                // Open Access Database
                if (!File.Exists(strConn))
                {
                    string Msg = SelectedLibraryName;
                    return;
                }
            }

            // Assign TreeView node   
            TreeNode NewNode = null;
            TreeNode ParentNode = null;
            var dicNodeInfo = new Dictionary<string, TreeNode>();
            // This is a 1-based Microsoft.VisualBasic Collection. It keeps the root IDs in the
            // order the rows came back, so the roots are shown in that order.
            var treeOrder = new Collection();
            // Get tree nodesource from DATABASE
            LibrariesData oLibGrpData = new LibrariesData(strConn);
            DataTable dtbConStrg;

            // Enable the given controls only when the library database is open
            if (ctrls != null && ctrls.Length > 0)
            {
                foreach (var ctrl in ctrls)
                {
                    if (ctrl != null)
                    {
                        ((dynamic)ctrl).Enabled = oLibGrpData.oConn.State == System.Data.ConnectionState.Open;
                    }
                }
            }

            try
            {
                dtbConStrg = oLibGrpData.GetMenuData();
            }
            finally
            {
                oLibGrpData.Dispose();
            }
            oLibGrpData = null;

            // These are DataTable.Select filter expressions over the menu table's ParentID column.
            string strSQL = "ParentID=0";
            try
            {
                using (Graphics g = oTreeView.CreateGraphics())
                {
                    // The item height scales with the screen DPI. For example, at 144 DPI the
                    // factor is 1.5 and 19 * 1.5 = 28.5 truncates to 28 pixels.
                    float dpi = g.DpiX / 96; // 96 is standard DPI
                    oTreeView.ItemHeight = (int)(19 * dpi);
                }

                if (dtbConStrg != null)
                {
                    // get root nodes
                    DataRow[] drRoot = dtbConStrg.Select(strSQL);
                    // GetUpperBound(0) is -1 for an empty result, so the block is skipped when
                    // there are no root rows.
                    if (drRoot.GetUpperBound(0) >= 0)
                    {
                        int rootIndex = 0;
                        int lastRootIndex = drRoot.GetUpperBound(0);
                        while (rootIndex <= lastRootIndex)
                        {
                            string nodeId = Conversions.ToString(drRoot[rootIndex]["NodeID"]);

                            NewNode = new TreeNode(Conversions.ToString(drRoot[rootIndex]["NodeName"]));
                            NewNode.Tag = nodeId;
                            NewNode.NodeFont = oTreeView.Font;
                            // A repeated root NodeID makes Add throw. The outer catch then ends
                            // the method before any root reaches the tree.
                            dicNodeInfo.Add(nodeId, NewNode);
                            treeOrder.Add(nodeId);
                            rootIndex++;
                        }
                    }
                    strSQL = "ParentID > 0";
                    drRoot = dtbConStrg.Select(strSQL);
                    // get child nodes
                    if (drRoot.GetUpperBound(0) >= 0)
                    {
                        // A row that throws is skipped and the loop goes on. Nodes linked so far
                        // are kept, and the roots are still added below.
                        {
                            int childIndex = 0;
                            int lastChildIndex = drRoot.GetUpperBound(0);
                            while (childIndex <= lastChildIndex)
                            {
                                try
                                {
                                string key = Conversions.ToString(drRoot[childIndex]["NodeID"]);
                                // The node may already exist as a placeholder, created when an
                                // earlier row named it as a parent. In that case only its text is
                                // replaced, so the children already attached stay with it.
                                if (dicNodeInfo.ContainsKey(key))
                                {
                                    NewNode = dicNodeInfo[key];
                                }
                                else
                                {
                                    NewNode = null;
                                }
                                if (NewNode == null)
                                {
                                    NewNode = new TreeNode(Conversions.ToString(drRoot[childIndex]["NodeName"]));
                                    NewNode.Tag = key;
                                    NewNode.NodeFont = oTreeView.Font;
                                    dicNodeInfo.Add(key, NewNode);
                                }
                                else
                                {
                                    NewNode.Text = Conversions.ToString(drRoot[childIndex]["NodeName"]);
                                }
                                // add PARENT node
                                key = Conversions.ToString(drRoot[childIndex]["ParentID"]);
                                if (dicNodeInfo.ContainsKey(key))
                                {
                                    ParentNode = dicNodeInfo[key];
                                }
                                else
                                {
                                    ParentNode = null;
                                }
                                // If the parent is not known yet, a placeholder titled Temp is
                                // keyed by the parent ID, and the parent's own row renames it
                                // later. Example: rows (5, parent 3) then (3, parent 1) first
                                // build Temp(3) with 5 under it, then rename it and hang it under
                                // root 1. A parent ID that never has a row of its own stays
                                // detached and is never shown.
                                if (ParentNode == null)
                                {
                                    ParentNode = new TreeNode("Temp");
                                    ParentNode.Tag = key;
                                    ParentNode.NodeFont = oTreeView.Font;
                                    dicNodeInfo.Add(key, ParentNode);
                                }
                                ParentNode.Nodes.Add(NewNode);
                                }
                                catch (Exception)
                                {
                                }
                                childIndex++;
                            }
                        }
                    }

                    // treeOrder is 1-based, hence the loop runs from 1 to Count. Children appear
                    // through their root's Nodes collection.
                    int orderIndex = 1;
                    int orderCount = treeOrder.Count;
                    while (orderIndex <= orderCount)
                    {
                        NewNode = dicNodeInfo[Conversions.ToString(treeOrder[orderIndex])];
                        oTreeView.Nodes.Add(NewNode);
                        orderIndex++;
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// A name is valid only if it is non-empty after trimming. After upper-casing, every
        /// character must be an ASCII letter, a digit or a space. Inner spaces pass. For example,
        /// "Pipe 2" is true, while "Pipe_2" and "é" are false. A null name throws on Trim.
        /// </summary>
        public static bool IsLibraryNameValid(string LibraryName)
        {
            string strName;
            int i;
            string strValidChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZ 0123456789";

            strName = LibraryName.Trim();
            // A fixed culture makes the upper-casing the same on every machine, so the check does
            // not depend on the user's locale.
            strName = strName.ToUpper(new System.Globalization.CultureInfo("en-US"));
            if (string.IsNullOrEmpty(strName))
            {
                return false;
            }

            for (i = 0; i <= strName.Length - 1; i++)
            {
                if (strValidChars.IndexOf(strName[i]) < 0)
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Returns the database name of the first library whose name matches case-insensitively. It
        /// also returns the data library and database path through the ref parameters.
        /// </summary>
        public static string GetDatabaseNamebyLibraryName(string LibraryName, ref string DataLibrary, ref string DatabasePath)
        {
            int i;

            string DatabaseName = "";
            string Library = "";
            string oDatabasePath = "";

            // With no list loaded, the loop is skipped and all three results stay empty strings.
            if (myLibrary != null)
            {
                for (i = 0; i <= myLibrary.GetCount - 1; i++)
                {
                    if (Strings.UCase(LibraryName) == Strings.UCase(myLibrary.get_GetLibraryName(i)))
                    {
                        DatabaseName = myLibrary.get_GetDatabaseName(i);
                        Library = myLibrary.get_GetLibrary(i);
                        oDatabasePath = myLibrary.get_GetDatabasePath(i);
                        break;
                    }
                }

            }

            // Both outputs are always assigned; they are empty strings when no library matched.
            DataLibrary = Library;

            DatabasePath = oDatabasePath;

            return DatabaseName;
        }


        /// <summary>
        /// Returns the database path of the first case-insensitive name match, or an empty string
        /// if none matches.
        /// </summary>
        public static string GetDataBasePathByLibraryName(string strLibraryName)
        {
            {
                int icounter;
                int loopTo = myLibrary.GetCount - 1;
                for (icounter = 0; icounter <= loopTo; icounter++)
                {
                    if (Strings.UCase(strLibraryName) == Strings.UCase(myLibrary.get_GetLibraryName(icounter)))
                    {
                        return myLibrary.get_GetDatabasePath(icounter);
                    }
                }
            }

            return string.Empty;
        }


        /// <summary>
        /// Returns the symbol folder of the first matching library, or an empty string.
        /// PopulateLVWithModelCode builds every image path on this value.
        /// </summary>
        public static string GetSymbolLibraryPathByLibraryName(string strLibraryName)
        {
            {
                int icounter;
                int loopTo = myLibrary.GetCount - 1;
                for (icounter = 0; icounter <= loopTo; icounter++)
                {
                    if (Strings.UCase(strLibraryName) == Strings.UCase(myLibrary.get_GetLibraryName(icounter)))
                    {
                        return myLibrary.get_GetSymbolLibraryPath(icounter);
                    }
                }
            }

            return string.Empty;
        }

        /// <summary>
        /// Returns the data library of the first matching library, or an empty string.
        /// </summary>
        public static string GetDataLibraryByLibraryName(string strLibraryName)
        {
            {
                int icounter;
                int loopTo = myLibrary.GetCount - 1;
                for (icounter = 0; icounter <= loopTo; icounter++)
                {
                    if (Strings.UCase(strLibraryName) == Strings.UCase(myLibrary.get_GetLibraryName(icounter)))
                    {
                        return myLibrary.get_GetLibrary(icounter);
                    }
                }
            }

            return string.Empty;
        }

        /// <summary>
        /// Unlike the lookups above, this returns null rather than an empty string when no library
        /// matches.
        /// </summary>
        public static string GetLibraryIDByLibraryName(string strLibraryName)
        {
            {
                int icounter;
                int loopTo = myLibrary.GetCount - 1;
                for (icounter = 0; icounter <= loopTo; icounter++)
                {
                    if (Strings.UCase(strLibraryName) == Strings.UCase(myLibrary.get_GetLibraryName(icounter)))
                    {
                        return myLibrary.get_GetLibraryID(icounter);
                    }
                }
            }

            return null;
        }

        /// <summary>
        /// Builds a Jet 4.0 OLE DB connection string with the path inserted unquoted. For example,
        /// lib.mdb gives "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=lib.mdb;".
        /// </summary>
        public static string GetAccessConnectionStringOleDb(string LibraryPath)
        {
            string strConn = null;
            // Default use : .Mdb v.1997-2007
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + LibraryPath + ";";
            return strConn;
        }

        /// <summary>
        /// Finds one edge of the non-white content; 1 scans rows from the top, 2 columns from the
        /// left, 3 rows from the bottom and 4 columns from the right. Modes 1 and 2 return the
        /// index one before the first non-white line, or 0 if that line is the first. Modes 3 and 4
        /// return the last non-white index plus one. Example: in a 10x10 image with content in rows
        /// 3..6 and columns 2..7, the results are 2, 1, 7 and 8.
        /// </summary>
        public static int GetNonWhitePixel(System.Drawing.Bitmap objBmp, int iPixelType)
        {
            System.Drawing.Color pixel;
            int icolumn, irow;

            switch (iPixelType)
            {
                case 1:
                    // TOP
                    for (irow = 0; irow <= objBmp.Height - 1; irow++)
                    {
                        for (icolumn = 0; icolumn <= objBmp.Width - 1; icolumn++)
                        {
                            pixel = objBmp.GetPixel(icolumn, irow);

                            // Conversion.Hex does not zero-pad, so the joined text reaches six
                            // characters only when all three channels are FF. Only pure white
                            // counts as white, and alpha is ignored.
                            if (Conversion.Hex(pixel.R) + Conversion.Hex(pixel.G) + Conversion.Hex(pixel.B) != "FFFFFF")
                            {
                                if (irow == 0)
                                {
                                    return irow;
                                }
                                else
                                {
                                    return irow - 1;
                                }
                            }

                        }
                    }
                    break;
                case 2:
                    // LEFT
                    for (icolumn = 0; icolumn <= objBmp.Width - 1; icolumn++)
                    {
                        for (irow = 0; irow <= objBmp.Height - 1; irow++)
                        {
                            pixel = objBmp.GetPixel(icolumn, irow);

                            if (Conversion.Hex(pixel.R) + Conversion.Hex(pixel.G) + Conversion.Hex(pixel.B) != "FFFFFF")
                            {
                                if (icolumn == 0)
                                {
                                    return icolumn;
                                }
                                else
                                {
                                    return icolumn - 1;
                                }
                            }

                        }
                    }
                    break;
                case 3:
                    // BOTTOM
                    for (irow = objBmp.Height - 1; irow >= 0; irow--)
                    {
                        for (icolumn = 0; icolumn <= objBmp.Width - 1; icolumn++)
                        {
                            pixel = objBmp.GetPixel(icolumn, irow);

                            if (Conversion.Hex(pixel.R) + Conversion.Hex(pixel.G) + Conversion.Hex(pixel.B) != "FFFFFF")
                            {
                                // Both branches give irow + 1, which is an exclusive bottom bound.
                                if (irow == objBmp.Height - 1)
                                {
                                    return objBmp.Height;
                                }
                                else
                                {
                                    return irow + 1;
                                }
                            }

                        }
                    }
                    break;
                case 4:
                    // Right
                    for (icolumn = objBmp.Width - 1; icolumn >= 0; icolumn--)
                    {
                        for (irow = 0; irow <= objBmp.Height - 1; irow++)
                        {
                            pixel = objBmp.GetPixel(icolumn, irow);

                            if (Conversion.Hex(pixel.R) + Conversion.Hex(pixel.G) + Conversion.Hex(pixel.B) != "FFFFFF")
                            {
                                if (icolumn == objBmp.Width - 1)
                                {
                                    return objBmp.Width;
                                }
                                else
                                {
                                    return icolumn + 1;
                                }
                            }

                        }
                    }
                    break;
            }

            // This is reached for an all-white image or any other iPixelType.
            return 0;
        }

        /// <summary>
        /// Same scan as GetNonWhitePixel, but every mode returns the exact index of the first
        /// non-white row or column, with no margin or exclusive bound.
        /// </summary>
        public static int GetNonWhitePixelold(System.Drawing.Bitmap objBmp, int iPixelType)
        {
            System.Drawing.Color pixel;
            int icolumn, irow;

            switch (iPixelType)
            {
                case 1:
                    // TOP
                    for (irow = 0; irow <= objBmp.Height - 1; irow++)
                    {
                        for (icolumn = 0; icolumn <= objBmp.Width - 1; icolumn++)
                        {
                            pixel = objBmp.GetPixel(icolumn, irow);

                            if (Conversion.Hex(pixel.R) + Conversion.Hex(pixel.G) + Conversion.Hex(pixel.B) != "FFFFFF")
                            {
                                return irow;
                            }

                        }
                    }
                    break;
                case 2:
                    // LEFT
                    for (icolumn = 0; icolumn <= objBmp.Width - 1; icolumn++)
                    {
                        for (irow = 0; irow <= objBmp.Height - 1; irow++)
                        {
                            pixel = objBmp.GetPixel(icolumn, irow);

                            if (Conversion.Hex(pixel.R) + Conversion.Hex(pixel.G) + Conversion.Hex(pixel.B) != "FFFFFF")
                            {
                                return icolumn;
                            }

                        }
                    }
                    break;
                case 3:
                    // BOTTOM
                    for (irow = objBmp.Height - 1; irow >= 0; irow--)
                    {
                        for (icolumn = 0; icolumn <= objBmp.Width - 1; icolumn++)
                        {
                            pixel = objBmp.GetPixel(icolumn, irow);

                            if (Conversion.Hex(pixel.R) + Conversion.Hex(pixel.G) + Conversion.Hex(pixel.B) != "FFFFFF")
                            {
                                return irow;
                            }

                        }
                    }
                    break;
                case 4:
                    // Right
                    for (icolumn = objBmp.Width - 1; icolumn >= 0; icolumn--)
                    {
                        for (irow = 0; irow <= objBmp.Height - 1; irow++)
                        {
                            pixel = objBmp.GetPixel(icolumn, irow);

                            if (Conversion.Hex(pixel.R) + Conversion.Hex(pixel.G) + Conversion.Hex(pixel.B) != "FFFFFF")
                            {
                                return icolumn;
                            }

                        }
                    }
                    break;
            }

            return 0;
        }


        /// <summary>
        /// Accepts any Unicode letter, digit or whitespace, the listed punctuation,
        /// and character code 8. Anything else, such as '\\', ':' or '?', is rejected.
        /// </summary>
        public static bool IsValidCharaterForFolderName(char kChar)
        {

            if (!(Char.IsLetterOrDigit(kChar) || Char.IsWhiteSpace(kChar) || kChar == '-' || kChar == '.' || kChar == '_' || kChar == (char)8 || kChar == '&' || kChar == '(' || kChar == ')' || kChar == '[' || kChar == ']' || kChar == '{' || kChar == '}'))
            {
                return false;
            }
            else
            {
                return true;
            }
            
        }

        /// <summary>
        /// Works in two passes over the symbol list. The first loads and trims each GIF to size the
        /// tiles and to record the trimmed sizes in the list. The second loads and trims each GIF
        /// again, draws it into a tile-sized bitmap, and adds one ListView item per symbol. The
        /// item tag is the image path, or the drawing name when StorDrawingNameInTag is set.
        /// </summary>
        public static void PopulateLVWithModelCode(CSymbolList oCSymbolList, ListView ListViewExplorer, string LibraryName, bool StorDrawingNameInTag = false)
        {
            ListViewExplorer.BeginUpdate();
            ImageList imgTmp = new ImageList();
            System.Drawing.Image myImage;
            // The new empty ImageList is attached before the empty-list check. An empty list
            // therefore clears the old items before returning.
            ListViewExplorer.LargeImageList = imgTmp;

            try
            {
                if (oCSymbolList.Count == 0)
                {
                    ListViewExplorer.Items.Clear();
                    return;
                }

                int iCounter;
                // Tiles start at 32x32 and only grow.
                int iWidth = 32;
                int iHeight = 32;
                int iImageWidth = 0;
                int iImageHeight = 0;


                string strDrawingName;
                string strDrawingPath;
                string strImagePath;
                string strSymbolLibraryPath = GetSymbolLibraryPathByLibraryName(LibraryName);
                string strDataLibrary = GetDataLibraryByLibraryName(LibraryName);

                imgTmp.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit;
                ListViewExplorer.Items.Clear();
                for (iCounter = 0; iCounter <= oCSymbolList.Count - 1; iCounter++)
                {

                    strDrawingName = oCSymbolList.get_DrawingName(iCounter);
                    strDrawingPath = oCSymbolList.get_DrawingPath(iCounter);


                    // The path is symbol folder, then DrawingPath, then DrawingPath plus "gif",
                    // then DrawingName.gif. For example, path Valves and name V1 give
                    // <folder>\Valves\Valvesgif\V1.gif.
                    strImagePath = strSymbolLibraryPath + "\\" + strDrawingPath + "\\" + strDrawingPath + "gif\\" + strDrawingName + ".gif";

                    if (File.Exists(strImagePath))
                    {

                        System.Drawing.Image noWhiteSpaceImage;
                        using (var fsImage = new FileStream(strImagePath, FileMode.Open, FileAccess.Read))
                        using (System.Drawing.Image mainImage = System.Drawing.Image.FromStream(fsImage))
                        {
                            // RemoveWhiteSpaceFromImage copies the image into a new Bitmap, so the
                            // stream can be closed after this call.
                            noWhiteSpaceImage = RemoveWhiteSpaceFromImage(mainImage);
                        }

                        iImageWidth = noWhiteSpaceImage.Width;
                        iImageHeight = noWhiteSpaceImage.Height;

                        // The recorded sizes are the trimmed, uncapped sizes; missing files record
                        // 0.
                        oCSymbolList.set_ImageWidth(iCounter, noWhiteSpaceImage.Width);
                        oCSymbolList.set_ImageHeight(iCounter, noWhiteSpaceImage.Height);
                        noWhiteSpaceImage.Dispose();

                        // Each tile side is the largest trimmed side seen, capped at 256. For
                        // example, images of 40x300 and 120x90 give a 120x256 tile.
                        if (iImageWidth > 256)
                        {
                            iImageWidth = 256;
                        }

                        if (iImageHeight > 256)
                        {
                            iImageHeight = 256;
                        }

                        if (iImageWidth > iWidth)
                        {
                            iWidth = iImageWidth;
                        }

                        if (iImageHeight > iHeight)
                        {
                            iHeight = iImageHeight;
                        }

                    }
                    else
                    {
                        oCSymbolList.set_ImageWidth(iCounter, 0d);
                        oCSymbolList.set_ImageHeight(iCounter, 0d);
                    }
                }

                // add Imagelist
                imgTmp.ImageSize = new System.Drawing.Size(iWidth, iHeight);
                ListViewExplorer.View = System.Windows.Forms.View.Tile;

                // Tiles are 10 pixels larger than the image size each way, leaving room around the
                // thumbnail.
                ListViewExplorer.TileSize = new System.Drawing.Size(iWidth + 10, iHeight + 10);

                for (iCounter = 0; iCounter <= oCSymbolList.Count - 1; iCounter++)
                {

                    strDrawingName = oCSymbolList.get_DrawingName(iCounter);
                    strDrawingPath = oCSymbolList.get_DrawingPath(iCounter);

                    strImagePath = strSymbolLibraryPath + "\\" + strDrawingPath + "\\" + strDrawingPath + "gif\\" + strDrawingName + ".gif";
                    if (File.Exists(strImagePath))
                    {

                        System.Drawing.Image noWhiteSpaceImage;
                        using (var fsImage = new FileStream(strImagePath, FileMode.Open, FileAccess.Read))
                        using (System.Drawing.Image mainImage = System.Drawing.Image.FromStream(fsImage))
                        {
                            noWhiteSpaceImage = RemoveWhiteSpaceFromImage(mainImage);
                        }

                        // An image that fits is drawn at its own size at the top-left. A larger
                        // one is scaled to fit the tile while keeping its aspect.
                        var thumbnailBitmap = new System.Drawing.Bitmap(iWidth, iHeight);
                        var thumbnailGraph = System.Drawing.Graphics.FromImage(thumbnailBitmap);
                        if (noWhiteSpaceImage.Width <= iWidth & noWhiteSpaceImage.Height <= iHeight)
                        {
                            thumbnailGraph.DrawImage(noWhiteSpaceImage, 0, 0);
                        }
                        else
                        {
                            // The smaller of the width and height ratios wins. For example, a
                            // 256x256 tile and a 512x300 image give rates 0.5 and 0.853. 0.5 is
                            // kept and the image is drawn at 255x149.
                            double rate = iWidth / Convert.ToDouble(noWhiteSpaceImage.Width);
                            if (rate > iHeight / Convert.ToDouble(noWhiteSpaceImage.Height))
                            {
                                rate = iHeight / Convert.ToDouble(noWhiteSpaceImage.Height);
                            }

                            thumbnailGraph.DrawImage(noWhiteSpaceImage, 0, 0, (int)Math.Round(noWhiteSpaceImage.Width * rate) - 1, (int)Math.Round(noWhiteSpaceImage.Height * rate) - 1);
                        }

                        // Every iteration adds exactly one image, a thumbnail or a placeholder.
                        // That keeps the image index equal to iCounter, which each item uses as
                        // its ImageIndex.
                        imgTmp.Images.Add(thumbnailBitmap);
                        noWhiteSpaceImage.Dispose();
                        thumbnailGraph.Dispose();

                        var _lvItem = new ListViewItem("", iCounter);
                        // Items with a missing file get their tag by the same
                        // StorDrawingNameInTag rule.
                        if (!StorDrawingNameInTag)
                            _lvItem.Tag = strImagePath;
                        else
                            _lvItem.Tag = strDrawingName;
                        ListViewExplorer.Items.Add(_lvItem);
                        _lvItem = null;
                    }
                    else
                    {
                        // if missing a gif file
                        myImage = My.Resources.Resources.MissingSymbol;

                        // The placeholder is drawn unscaled at the top-left and is clipped if it
                        // is larger than the tile.
                        var myImageBitmap = new System.Drawing.Bitmap(iWidth, iHeight);
                        var myImageGraph = System.Drawing.Graphics.FromImage(myImageBitmap);

                        myImageGraph.DrawImage(myImage, new System.Drawing.Point(0, 0));
                        myImageGraph.Dispose();
                        imgTmp.Images.Add(myImageBitmap);

                        var _lvItem = new ListViewItem("", iCounter);
                        if (!StorDrawingNameInTag)
                            _lvItem.Tag = strImagePath;
                        else
                            _lvItem.Tag = strDrawingName;
                        ListViewExplorer.Items.Add(_lvItem);
                    }

                    // Lets the form process pending messages between images while a long list
                    // loads.
                    Application.DoEvents();
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                // Runs on the early return and after a swallowed exception too, so BeginUpdate is
                // always matched. An exception ends the loop and leaves the items added so far.
                ListViewExplorer.EndUpdate();
            }

        }
        /// <summary>
        /// Crops a copy of the image to the box that GetNonWhitePixel reports. The box keeps one
        /// white line at the top and left when present and ends just past the last non-white row
        /// and column.
        /// </summary>
        private static System.Drawing.Bitmap RemoveWhiteSpaceFromImage(System.Drawing.Image myImage)
        {
            var orgBitmap = new System.Drawing.Bitmap(myImage);

            // Get top crop of the image white
            int iTopCrop = GetNonWhitePixel(orgBitmap, 3);

            // get left crop of the image white
            int iLeftCrop = GetNonWhitePixel(orgBitmap, 2);

            // get bottom crop of the image white
            int iBottomCrop = GetNonWhitePixel(orgBitmap, 1);

            // get right crop of the image white
            int iRightCrop = GetNonWhitePixel(orgBitmap, 4);

            try
            {
                // Mode 2 gives x and mode 1 gives y; width and height come from modes 4 and 3
                // minus those. For the 10x10 example this is (1, 2, 7, 5), covering columns 1..7
                // and rows 2..6. An all-white image gives a zero-size rectangle.
                var cropRect = new System.Drawing.Rectangle(iLeftCrop, iBottomCrop, iRightCrop - iLeftCrop, iTopCrop - iBottomCrop);
                System.Drawing.Bitmap croppedBitmap = orgBitmap.Clone(cropRect, orgBitmap.PixelFormat);
                orgBitmap.Dispose();
                return croppedBitmap;
            }
            catch (Exception)
            {
                // Any failure in Clone hands back the full, uncropped copy.
                return orgBitmap;
            }

        }
    }

}

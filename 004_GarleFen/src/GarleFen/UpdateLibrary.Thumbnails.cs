/*
 * Fills a thumbnail list view with the symbol records under a clicked tree folder and lets the
 * user select and replace them. A folder click collects that node's Tag and every descendant's
 * Tag, maps them through the new-symbol or modified-symbol data table and the matching lookup
 * dictionary in PublicModule, and stores the matches in PublicModule.SelectedFolderImageDataCol.
 * PopulateImages then filters those records into per-folder dictionaries, sizes one shared
 * thumbnail cell from the largest padded image (capped at 200 by 200), and draws each symbol into
 * a bitmap of that size, with an edit icon on user-modified ones. Check events keep CollDrgNames
 * and the toolbar buttons in step with the selection, and a right-click replace looks up the
 * focused item in SelectedFolderImageDataCol and asks before overwriting a user-modified symbol.
 * Every populate replaces the shared PublicModule collections, so later steps always see the most
 * recently clicked folder.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.ServiceModel;
using System.Windows.Forms;
using FenroVel;
using HyDrawOnlineService;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using VestLocalization;

namespace GarleFen
{
    public partial class UpdateLibrary : Form
    {


        /// <summary>
        /// Clears the thumbnails when the sending tree is about to select a node whose Tag differs
        /// from the current one. The sender is reached through dynamic, and the Tags are compared
        /// with Visual Basic late-bound rules using binary, case-sensitive text comparison.
        /// </summary>
        private void TVModify_BeforeSelect(object sender, TreeViewCancelEventArgs e)
        {
            if ((object)((dynamic)sender).SelectedNode != null && Conversions.ToBoolean(Operators.ConditionalCompareObjectNotEqual(e.Node.Tag, ((dynamic)sender).SelectedNode.Tag, false)))
                LstViewImages.Items.Clear();
        }

        /// <summary>
        /// Handles a click on a TVAdd folder: selects the node first so a right-click also moves
        /// the selection, clears the thumbnails, then loads the folder's new symbols.
        /// </summary>
        private void TVAdd_NodeMouseClick(object sender, TreeNodeMouseClickEventArgs e)
        {
            e.Node.TreeView.SelectedNode = e.Node;
            LstViewImages.Items.Clear();
            if (TVAdd.SelectedNode is not null && Conversions.ToBoolean(Operators.ConditionalCompareObjectNotEqual(e.Node.Tag, TVAdd.SelectedNode.Tag, false)))
                LstViewImages.Items.Clear();
            // Bounds is the node label's rectangle, so only clicks from 3 pixels left of the label
            // onward load images; with a label starting at X = 40, a click at X = 38 loads, while
            // a click on the expand glyph further left does not.
            var labelBounds = e.Node.Bounds;
            if (e.Location.X > labelBounds.Location.X - 3)
            {
                // Selection-dependent state is reset before loading because the rebuilt list
                // starts with nothing selected.
                IsNewSymbol = true;
                cnt = 0;
                BtnUpSelectedSymbols.Enabled = false;
                try
                {
                    // A node without a Tag has nothing to look up; returning here also skips the
                    // caption reset and Compare disabling below, although the list is already
                    // cleared.
                    if (e.Node.Tag is null)
                        return;
                    // Clicks on this tree always load from the new-symbol table.
                    PopulateImages(e.Node, true);
                }
                catch (Exception ex)
                {
                }

                // The caption goes back to Select All because the rebuilt list has no selection
                // yet.
                SelectAllToolStripMenuItem.Text = resManager.GetString("SelectAll");
                CompareButton.Enabled = false;
            }
        }

        /// <summary>
        /// Appends this node's Tag and then, depth-first in pre-order, the Tags of all its
        /// descendants to nodeTags. Items are added without keys, so repeated Tags are kept as
        /// separate entries.
        /// </summary>
        private void GetNodeTages(TreeNode node, ref Collection nodeTags)
        {
            nodeTags.Add(RuntimeHelpers.GetObjectValue(RuntimeHelpers.GetObjectValue( node.Tag)), null, null, null);
            if (node.Nodes.Count > 0)
            {
                foreach (TreeNode treeNode in node.Nodes)
                    GetNodeTages(treeNode, ref nodeTags);
            }
        }

        /// <summary>
        /// Rebuilds PublicModule.SelectedFolderImageDataCol from the node IDs in nodeTags. For each
        /// ID it finds the rows of NewsymbolDT (IsNewFlag true) or ModifiedSymbolDT (false), then
        /// uses each row's column 0 as a key into NewTempdic or ModifiedTempdic; rows whose key is
        /// absent are skipped. Results come out in nodeTags order, so a folder's own symbols
        /// precede its subfolders'.
        /// </summary>
        public void getImageDataByNodeID(Collection nodeTags, bool IsNewFlag)
        {
            checked
            {
                try
                {
                    DataRow symbolRow;
                    DataRow[]? symbolRows = null;
                    // A fresh list is assigned before any lookup, so records from an earlier
                    // folder never carry over, even when every lookup below fails.
                    PublicModule.SelectedFolderImageDataCol = new BindingList<ImageData>();
                    string drawingName;
                    int tagIndex = 1;
                    int count = nodeTags.Count;
                    // Visual Basic Collection indexes start at 1, so tagIndex runs from 1 to Count
                    // inclusive.
                    for (; tagIndex <= count; tagIndex++)
                    {
                        if (IsNewFlag)
                        {
                            try
                            {
                                // The ID is written as a quoted string literal in the DataTable
                                // filter, with single quotes doubled so it still parses; an ID of
                                // O'Ring becomes 'O''Ring'.
                                symbolRows = PublicModule.NewsymbolDT.Select($"NodeID = '{Convert.ToString(RuntimeHelpers.GetObjectValue(nodeTags[tagIndex])).Replace("'", "''")}'");
                            }
                            catch (Exception ex)
                            {
                            }

                            if (symbolRows.Length != 0)
                            {
                                int index = 0;
                                int length = symbolRows.Length - 1;
                                for (; index <= length; ++index)
                                {
                                    symbolRow = (DataRow)symbolRows.GetValue(index);
                                    // Column 0 of the matched row is the key into the lookup
                                    // dictionary.
                                    drawingName = symbolRow[0].ToString();
                                    if (PublicModule.NewTempdic.ContainsKey(drawingName))
                                    {
                                        var imageData = PublicModule.NewTempdic[drawingName];
                                        PublicModule.SelectedFolderImageDataCol.Add(imageData);
                                    }
                                }
                            }
                        }
                        else
                        {
                            try
                            {
                                try
                                {
                                    symbolRows = PublicModule.ModifiedSymbolDT.Select($"NodeId = {RuntimeHelpers.GetObjectValue(nodeTags[tagIndex])}");
                                }
                                catch (InvalidExpressionException)
                                {
                                }
                                // Rows are matched by comparing NodeId and the tag as strings, so
                                // a numeric NodeId of 12 matches a tag of "12" whatever the column
                                // type; a DBNull NodeId becomes an empty string and matches only
                                // an empty tag.
                                var filteredRows = new List<DataRow>();
                                foreach (DataRow row in PublicModule.ModifiedSymbolDT.Rows)
                                {
                                    if (row["NodeId"] != null && row["NodeId"].ToString() == nodeTags[tagIndex].ToString())
                                    {
                                        filteredRows.Add(row);
                                    }
                                }
                                symbolRows = filteredRows.ToArray();
                            }
                            catch (Exception ex)
                            {
                            }

                            if (symbolRows.Length != 0)
                            {
                                int index = 0;
                                int length = symbolRows.Length - 1;
                                for (; index <= length; ++index)
                                {
                                    symbolRow = (DataRow)symbolRows.GetValue(index);
                                    drawingName = symbolRow[0].ToString();
                                    if (PublicModule.ModifiedTempdic.ContainsKey(drawingName))
                                    {
                                        var imageData = PublicModule.ModifiedTempdic[drawingName];
                                        PublicModule.SelectedFolderImageDataCol.Add(imageData);
                                    }
                                }
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    // The error is recorded in the Visual Basic Err object and cleared at once, so
                    // the caller gets no error and keeps whatever records were added before the
                    // failure.
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }
            }
        }

        /// <summary>
        /// Loads the records for node and all its descendants, then rebuilds the thumbnail list in
        /// two passes. The first pass keeps records that are not IsUpdated and whose IsNewSymbols
        /// equals IsNewFlag, stores them by drawing name in NewImageList or ModifiedImageList, and
        /// grows the shared cell size; the second draws each kept image into a cell-sized bitmap
        /// and adds a matching list item. IsNewFlag picks both the source table and the filter.
        /// </summary>
        public void PopulateImages(TreeNode node, bool IsNewFlag)
        {
            checked
            {
                try
                {
                    Collection nodeTags = new Collection();
                    // The node's own Tag goes first, followed by its descendants in pre-order
                    // through GetNodeTages.
                    nodeTags.Add(RuntimeHelpers.GetObjectValue(node.Tag), null, null, null);
                    if(node.Nodes.Count > 0)
                    {
                        foreach (TreeNode item in node.Nodes)
                            GetNodeTages(item, ref nodeTags);
                    }
                    // Fills SelectedFolderImageDataCol, which both passes below read, so it has to
                    // run before them.
                    getImageDataByNodeID(nodeTags, IsNewFlag);
                    statuslbl.Text = resManager.GetString("PopulatingImages");
                    // DoEvents lets the status text paint before the image work blocks the UI
                    // thread.
                    Application.DoEvents();
                    Cursor = Cursors.WaitCursor;
                    // Clearing the list also drops its selection, so CollDrgNames is emptied
                    // alongside to stay in step.
                    LstViewImages.Clear();
                    CollDrgNames.Clear();
                    // Running image index; each list item points at the bitmap added just before
                    // it, so items and images stay aligned because both are added together inside
                    // one try block.
                    int imageIndex = 0;
                    LstViewImages.OwnerDraw = false;
                    int paddedWidth = 0;
                    int paddedHeight = 0;
                    // cellWidth and cellHeight hold the shared cell width and height, starting at 16 by 16
                    // and only growing; paddedWidth and paddedHeight hold each image's padded size.
                    int cellWidth = 16;
                    int cellHeight = 16;
                    ImageList imageList = new ImageList();
                    // These shared collections are replaced with new instances rather than
                    // cleared, so anything still holding the old instances keeps the previous
                    // folder's data.
                    PublicModule.userModifiedImgColl = new List<string>();
                    PublicModule.NewImageList = new Dictionary<string, ImageData>();
                    PublicModule.ModifiedImageList = new Dictionary<string, ImageData>();
                    PublicModule.UserModifiedImageList = new BindingList<ImageData>();
                    try
                    {
                        if(IsNewFlag)
                        {
                            int recordIndex = 0;
                            int count = PublicModule.SelectedFolderImageDataCol.Count - 1;
                            for (; recordIndex <= count; ++recordIndex)
                            {
                                var imageData = PublicModule.SelectedFolderImageDataCol[recordIndex];
                                var drawingName = PublicModule.SelectedFolderImageDataCol[recordIndex].DrawingName;
                                bool isUpdated = true;
                                // Records already marked IsUpdated are left out of the list.
                                if (!imageData.IsUpdated)
                                {
                                    if (imageData.IsNewSymbols == IsNewFlag)
                                    {
                                        // A repeated drawing name keeps the first record and the
                                        // later one is skipped.
                                        if (PublicModule.NewImageList.ContainsKey(drawingName))
                                            continue;
                                        PublicModule.NewImageList.Add(drawingName, imageData);
                                        try
                                        {
                                            byte[] image = imageData.Image;
                                            using var memoryStream = new MemoryStream(image);
                                            using var symbolImage = Image.FromStream(memoryStream);
                                            // A cell is the image plus 10 pixels of width and 50
                                            // of height, each capped at 200; a 120 by 170 image
                                            // gives 130 by 220, then 130 by 200 after the cap.
                                            paddedWidth = symbolImage.Width + 10;
                                            paddedHeight = symbolImage.Height + 50;
                                            using var bitmap = RemoveWhiteSpaceFromImage(symbolImage);
                                            if (paddedWidth > 200)
                                                paddedWidth = 200;
                                            if (paddedHeight > 200)
                                                paddedHeight = 200;
                                            // The cell only grows, so it ends as the per-axis
                                            // maximum, and its width and height may come from
                                            // different images.
                                            if (paddedWidth > cellWidth)
                                                cellWidth = paddedWidth;
                                            if (paddedHeight > cellHeight)
                                                cellHeight = paddedHeight;
                                        }
                                        catch (Exception ex)
                                        {
                                            ProjectData.SetProjectError(ex);
                                            ProjectData.ClearProjectError();
                                        }
                                    }
                                }
                            }
                        }
                        else 
                        {
                            int recordIndex = 0;
                            int count = PublicModule.SelectedFolderImageDataCol.Count - 1;
                            for (; recordIndex <= count; ++recordIndex)
                            {
                                var imageData = PublicModule.SelectedFolderImageDataCol[recordIndex];
                                var drawingName = PublicModule.SelectedFolderImageDataCol[recordIndex].DrawingName;

                                // Populate TagIsUserModify before filtering
                                AddTagToUserModifiedSymbols(ref imageData);

                                bool isUpdated = true;
                                if (!imageData.IsUpdated)
                                {
                                    // Filter symbols based on the IsNewFlag
                                    if (imageData.IsNewSymbols == IsNewFlag)
                                    {
                                        if (PublicModule.ModifiedImageList.ContainsKey(drawingName))
                                            continue;
                                        PublicModule.ModifiedImageList.Add(drawingName, imageData);
                                        // User-modified records are also collected in
                                        // UserModifiedImageList and userModifiedImgColl; their
                                        // sizing is the same as for other records.
                                        if (imageData.IsUserModify)
                                        {
                                            PublicModule.UserModifiedImageList.Add(imageData);
                                            PublicModule.userModifiedImgColl.Add(drawingName);
                                            try
                                            {
                                                byte[] image = imageData.Image;
                                                using var memoryStream = new MemoryStream(image);
                                                using var symbolImage = Image.FromStream(memoryStream);
                                                paddedWidth = symbolImage.Width + 10;
                                                paddedHeight = symbolImage.Height + 50;
                                                using var bitmap = RemoveWhiteSpaceFromImage(symbolImage);
                                                if (paddedWidth > 200)
                                                    paddedWidth = 200;
                                                if (paddedHeight > 200)
                                                    paddedHeight = 200;
                                                if (paddedWidth > cellWidth)
                                                    cellWidth = paddedWidth;
                                                if (paddedHeight > cellHeight)
                                                    cellHeight = paddedHeight;
                                            }
                                            catch (Exception ex)
                                            {
                                                ProjectData.SetProjectError(ex);
                                                ProjectData.ClearProjectError();
                                            }
                                        }
                                        else
                                        {
                                            try
                                            {
                                                byte[] image = imageData.Image;
                                                using var memoryStream = new MemoryStream(image);
                                                using var symbolImage = Image.FromStream(memoryStream);
                                                paddedWidth = symbolImage.Width + 10;
                                                paddedHeight = symbolImage.Height + 50;
                                                using var bitmap = RemoveWhiteSpaceFromImage(symbolImage);
                                                if (paddedWidth > 200)
                                                    paddedWidth = 200;
                                                if (paddedHeight > 200)
                                                    paddedHeight = 200;
                                                if (paddedWidth > cellWidth)
                                                    cellWidth = paddedWidth;
                                                if (paddedHeight > cellHeight)
                                                    cellHeight = paddedHeight;
                                            }
                                            catch (Exception ex)
                                            {
                                                ProjectData.SetProjectError(ex);
                                                ProjectData.ClearProjectError();
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        // One size for every thumbnail, because an ImageList holds images of a
                        // single size.
                        imageList.ImageSize = new Size(cellWidth, cellHeight);


                        if (IsNewFlag)
                        {
                            foreach (var kvp in PublicModule.NewImageList)
                            {
                                var imageData = kvp.Value;
                                var drawingName = kvp.Key;
                                try
                                {
                                    byte[] image = imageData.Image;
                                    var memoryStream = new MemoryStream(image);
                                    var symbolImage = Image.FromStream(memoryStream);
                                    var editIcon = My.Resources.Resources.edit;
                                    // Each thumbnail goes into a fresh cell-sized bitmap, anchored
                                    // at the top-left, so a smaller image leaves the rest of the
                                    // cell transparent.
                                    var editbitmap = new Bitmap(cellWidth, cellHeight);
                                    using var graphics = Graphics.FromImage(editbitmap);
                                    // An image that fits the cell is drawn at its own size; & is a
                                    // non-short-circuit AND here, which gives the same result as
                                    // && for these two comparisons.
                                    if (symbolImage.Width <= cellWidth & symbolImage.Height <= cellHeight)
                                    {
                                        graphics.DrawImage(symbolImage, 0, 0);
                                    }
                                    else
                                    {
                                        // The scale factor is the smaller of the width and height
                                        // ratios so the image fits both ways; a 400 by 100 image
                                        // in a 200 by 200 cell gives min(0.5, 2.0) = 0.5 and is
                                        // drawn at 199 by 49.
                                        double scaleFactor = (double)cellWidth / symbolImage.Width;
                                        if (scaleFactor > (double)cellHeight / symbolImage.Height)
                                        {
                                            scaleFactor = (double)cellHeight / symbolImage.Height;
                                        }
                                        graphics.DrawImage(symbolImage, 0, 0, (int)Math.Round(symbolImage.Width * scaleFactor) - 1, (int)Math.Round(symbolImage.Height * scaleFactor) - 1);
                                    }
                                    imageList.Images.Add(editbitmap);
                                    // The item shows no text, only the image at imageIndex, the bitmap
                                    // added just before it.
                                    var item = new ListViewItem("", imageIndex);
                                    // Tag and Name both carry the drawing name, which the check
                                    // handler and the right-click replace read back.
                                    item.Tag = imageData.DrawingName;
                                    LstViewImages.Items.Add(item);
                                    ++imageIndex;
                                    item.Name = Conversions.ToString(item.Tag);
                                }
                                catch (Exception ex)
                                {
                                    ProjectData.SetProjectError(ex);
                                    ProjectData.ClearProjectError();
                                }
                            }
                        }
                        else
                        {
                            foreach (var kvp in PublicModule.ModifiedImageList)
                            {
                                var imageData = kvp.Value;
                                var drawingName= kvp.Key;
                                // User-modified symbols get the edit icon drawn at the top edge,
                                // starting 20 pixels in from the right edge of the cell.
                                if (imageData.IsUserModify)
                                {
                                    try
                                    {
                                        byte [] image = imageData.Image;
                                        var memoryStream = new MemoryStream(image);
                                        var symbolImage = Image.FromStream(memoryStream);
                                        var editIcon = My.Resources.Resources.edit;
                                        var editbitmap = new Bitmap(cellWidth, cellHeight);
                                        using var graphics = Graphics.FromImage(editbitmap);
                                        if (symbolImage.Width <= cellWidth & symbolImage.Height <= cellHeight)
                                        {
                                            graphics.DrawImage(symbolImage, 0, 0);
                                            graphics.DrawImage(editIcon, editbitmap.Width - 20, 0);
                                        }
                                        else
                                        {
                                            double scaleFactor = (double)cellWidth / symbolImage.Width;
                                            if (scaleFactor > (double)cellHeight / symbolImage.Height)
                                            {
                                                scaleFactor = (double)cellHeight / symbolImage.Height;
                                            }
                                            graphics.DrawImage(symbolImage, 0, 0, (int)Math.Round(symbolImage.Width * scaleFactor) - 1, (int)Math.Round(symbolImage.Height * scaleFactor) - 1);
                                            graphics.DrawImage(editIcon, editbitmap.Width - 20, 0);
                                        }
                                        imageList.Images.Add(editbitmap);
                                        var item = new ListViewItem("", imageIndex);
                                        item.Tag = imageData.DrawingName;
                                        LstViewImages.Items.Add(item);
                                        ++imageIndex;
                                        item.Name = Conversions.ToString(item.Tag);
                                    }
                                    catch (Exception ex)
                                    {
                                        ProjectData.SetProjectError(ex);
                                        ProjectData.ClearProjectError();
                                    }
                                }
                                else
                                {
                                    try
                                    {
                                        byte[] image = imageData.Image;
                                        var memoryStream = new MemoryStream(image);
                                        var symbolImage = Image.FromStream(memoryStream);
                                        var editbitmap = new Bitmap(cellWidth, cellHeight);
                                        using var graphics = Graphics.FromImage(editbitmap);
                                        if (symbolImage.Width <= cellWidth & symbolImage.Height <= cellHeight)
                                        {
                                            graphics.DrawImage(symbolImage, 0, 0);
                                        }
                                        else
                                        {
                                            double scaleFactor = (double)cellWidth / symbolImage.Width;
                                            if (scaleFactor > (double)cellHeight / symbolImage.Height)
                                            {
                                                scaleFactor = (double)cellHeight / symbolImage.Height;
                                            }
                                            graphics.DrawImage(symbolImage, 0, 0, (int)Math.Round(symbolImage.Width * scaleFactor) - 1, (int)Math.Round(symbolImage.Height * scaleFactor) - 1);
                                        }
                                        imageList.Images.Add(editbitmap);
                                        var item = new ListViewItem("", imageIndex);
                                        item.Tag = imageData.DrawingName;
                                        LstViewImages.Items.Add(item);
                                        ++imageIndex;
                                        item.Name = Conversions.ToString(item.Tag);
                                    }
                                    catch (Exception ex)
                                    {
                                        ProjectData.SetProjectError(ex);
                                        ProjectData.ClearProjectError();
                                    }
                                }
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                        // On failure the cursor is restored here and the steps below still run, so
                        // the list shows whatever items were added before the error.
                        Cursor = Cursors.Default;
                    }
                    
                    // Select All is offered only when at least one thumbnail was added.
                    if (LstViewImages.Items.Count > 0)
                    {
                        butSelectAll.Enabled = true;
                    }
                    else
                    {
                        butSelectAll.Enabled = false;
                    }
                    // The image list is attached after all items exist, so every item's image
                    // index resolves against the complete set.
                    LstViewImages.LargeImageList = imageList;
                    Cursor = Cursors.Default;
                    statuslbl.Text = string.Empty;
                    Application.DoEvents();
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }
            }
        }


        /// <summary>
        /// Crops a copy of the image to the box around its non-white pixels, found by scanning in
        /// from the top, left, bottom and right. The rectangle is left, top, right minus left,
        /// bottom minus top; content in columns 5 to 20 and rows 3 to 10 gives a 15 by 7 crop at
        /// (5, 3). An all-white image yields 0 from every scan and so a zero-size rectangle.
        /// </summary>
        private Bitmap RemoveWhiteSpaceFromImage(Image myImage)
        {
            using var bmpImage = new Bitmap(myImage);
            var top = GetNonWhitePixel(bmpImage, 1);
            var left = GetNonWhitePixel(bmpImage, 2);
            var bottom = GetNonWhitePixel(bmpImage, 3);
            var right = GetNonWhitePixel(bmpImage, 4);
            var rectangle = new Rectangle(left, top, right - left, bottom - top);
            return bmpImage.Clone(rectangle, bmpImage.PixelFormat);
        }

        /// <summary>
        /// Returns the first row or column holding a non-white pixel, scanning by iPixelType: 1
        /// rows from the top down, 2 columns from the left, 3 rows from the bottom up, 4 columns
        /// from the right. Returns 0 when every pixel is white or iPixelType is not 1 to 4. Alpha
        /// is ignored, so a fully transparent pixel with white colour counts as white.
        /// </summary>
        public int GetNonWhitePixel(Bitmap objBmp, int iPixelType)
        {
            Color pixel;
            int width;
            int height;
            checked
            {
                switch (iPixelType)
                {
                    case 1:
                        int bottomRow = objBmp.Height - 1;
                        height = 0;
                        while (height <= bottomRow)
                        {
                            int lastColumn = objBmp.Width - 1;
                            width = 0;
                            while (width <= lastColumn)
                            {
                                pixel = objBmp.GetPixel(width, height);
                                // Conversion.Hex adds no leading zero, so the six-character
                                // "FFFFFF" appears only when R, G and B are all 255; 15, 255, 255
                                // gives "FFFFF" and counts as non-white.
                                if (Conversion.Hex(pixel.R) + Conversion.Hex(pixel.G) + Conversion.Hex(pixel.B) != "FFFFFF")
                                    return height;
                                width = unchecked(width + 1);
                            }
                            height = unchecked(height + 1);
                        }
                        break;
                    case 2:
                        int rightColumn = objBmp.Width - 1;
                        width = 0;
                        while (width <= rightColumn)
                        {
                            int lastRow = objBmp.Height - 1;
                            height = 0;
                            while (height <= lastRow)
                            {
                                pixel = objBmp.GetPixel(width, height);
                                if (Conversion.Hex(pixel.R) + Conversion.Hex(pixel.G) + Conversion.Hex(pixel.B) != "FFFFFF")
                                    return width;
                                height = unchecked(height + 1);
                            }
                            width = unchecked(width + 1);
                        }
                        break;
                    case 3:
                        height = objBmp.Height - 1;
                        for (; height >= 0; height = unchecked(height - 1))
                        {
                            int lastColumn = objBmp.Width - 1;
                            width = 0;
                            while (width <= lastColumn)
                            {
                                pixel = objBmp.GetPixel(width, height);
                                if (Conversion.Hex(pixel.R) + Conversion.Hex(pixel.G) + Conversion.Hex(pixel.B) != "FFFFFF")
                                    return height;
                                width = unchecked(width + 1);
                            }
                        }
                        break;
                    case 4:
                        width = objBmp.Width - 1;
                        while (width >= 0)
                        {
                            int lastRow = objBmp.Height - 1;
                            height = 0;
                            while (height <= lastRow)
                            {
                                pixel = objBmp.GetPixel(width, height);
                                if (Conversion.Hex(pixel.R) + Conversion.Hex(pixel.G) + Conversion.Hex(pixel.B) != "FFFFFF")
                                    return width;
                                height = unchecked(height + 1);
                            }
                            width = unchecked(width - 1);
                        }
                        break;
                }
                return 0;
            }
        }

        /// <summary>
        /// Runs when a thumbnail's check state changes but works from the item's Selected state,
        /// keeping CollDrgNames, the Select All captions and the replace and compare buttons in
        /// step with the selection.
        /// </summary>
        private void LstViewImages_ItemChecked(object sender, ItemCheckedEventArgs e)
        {
            // While the background worker runs, the item is deselected and nothing else is
            // updated.
            if (backgrndWorker.IsBusy)
            {
                e.Item.Selected = false;
            }
            else
            {
                // The list view's own items (a new wrapper over it holds none under Mono), so indexing
                // it by e.Item.Index returns the changed item itself.
                ListView.ListViewItemCollection listViewItemCollection = LstViewImages.Items;
                string drawingName = Conversions.ToString(listViewItemCollection[e.Item.Index].Tag);
                // Items without a Name get no bookkeeping but still count toward the button state
                // below.
                if (!string.IsNullOrEmpty(e.Item.Name))
                {
                    if (e.Item.Selected)
                    {
                        checked
                        {
                            int lastSelectedIndex = LstViewImages.SelectedItems.Count - 1;
                            for (int i = 0; i <= lastSelectedIndex; i++)
                            {
                                // The name is its own key, so checking Contains first avoids the
                                // duplicate-key error Add would raise.
                                if (!CollDrgNames.Contains(drawingName))
                                {
                                    CollDrgNames.Add(drawingName, drawingName, null, null);
                                }
                            }
                        }
                    }
                    else
                    {
                        e.Item.Selected = false;
                        // Removal goes by key only when present, because removing a missing key
                        // throws.
                        if (CollDrgNames.Contains(drawingName))
                        {
                            CollDrgNames.Remove(drawingName);
                        }
                    }
                }
                if (LstViewImages.SelectedItems.Count > 0)
                {
                    BtnUpSelectedSymbols.Enabled = true;
                    // Compare is enabled only when cnt is 1; every folder click resets cnt to 0.
                    if (cnt == 1)
                    {
                        CompareButton.Enabled = true;
                    }
                    // When every item is selected, the Select All captions and tooltip switch to
                    // Deselect All.
                    if (LstViewImages.Items.Count == LstViewImages.SelectedItems.Count)
                    {
                        butSelectAll.Text = resManager.GetString("DeselectAll");
                        butSelectAll.ToolTipText = resManager.GetString("DeselectAllSymbols");
                        SelectAllToolStripMenuItem.Text = resManager.GetString("DeselectAll");
                    }
                }
                else
                {
                    // With nothing selected, the captions revert and the replace and compare
                    // buttons are disabled.
                    butSelectAll.Text = resManager.GetString("SelectAll");
                    butSelectAll.ToolTipText = resManager.GetString("SelectAllSymbols");
                    SelectAllToolStripMenuItem.Text = resManager.GetString("SelectAll");
                    BtnUpSelectedSymbols.Enabled = false;
                    CompareButton.Enabled = false;
                }
            }
        }


        /// <summary>
        /// Replaces the symbol of the single focused thumbnail, so FocusedItem must be set when
        /// this is called. It finds the first record in SelectedFolderImageDataCol with the same
        /// drawing name; a user-modified record gets a Yes/No warning first, and answering No skips
        /// the replacement but still re-enables the controls.
        /// </summary>
        public void ReplaceItemsAndUpdateThroughRightClick()
        {
            // Name holds the drawing name, set when PopulateImages added the item.
            string name = LstViewImages.Items[LstViewImages.FocusedItem.Index].Name;
            checked
            {
                int lastIndex = PublicModule.SelectedFolderImageDataCol.Count - 1;
                for (int i = 0; i <= lastIndex; i++)
                {
                    if (name == PublicModule.SelectedFolderImageDataCol[i].DrawingName)
                    {
                        if (PublicModule.SelectedFolderImageDataCol[i].IsUserModify)
                        {
                            string prompt = resManager.GetString("IfYouReplaceSymbolsThatYouModifiedThenYouWillPermanentlyLoseYourModificationsAreYouSureYouWantToReplaceTheSymbols");
                            object buttons = MsgBoxStyle.YesNo | MsgBoxStyle.DefaultButton2;
                            object answer = Interaction.MsgBox(prompt, (MsgBoxStyle)Conversions.ToInteger(buttons), PublicModule.DialogCaption);
                            List<string> drawingNames = new List<string>();
                            // The MsgBox result comes back as an object, so it is compared with
                            // Yes through Visual Basic late-bound comparison.
                            if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(RuntimeHelpers.GetObjectValue(answer), MsgBoxResult.Yes, false)))
                            {
                                // The user-modified tag is removed before ReplaceDoWork runs, and
                                // GetReplaceDrName receives the accumulated name list only after
                                // the replacement.
                                StartProgressBar();
                                EnableRep++;
                                // RepCount is 1 because exactly one drawing is replaced here.
                                PublicModule.RepCount = 1;
                                RemoveTagIsUserModifyFoc();
                                CollForRemoveFromListViewImages.Add(name);
                                drawingNames.Add(name);
                                ReplaceDoWork(drawingNames);
                                PublicModule.GetReplaceDrName(CollForRemoveFromListViewImages);
                            }
                            drawingNames = null;
                            // The controls are re-enabled and the progress bar stopped whichever
                            // answer was given.
                            ComLibrary.Enabled = true;
                            butCheckUpdates.Enabled = true;
                            StopProgressBar();
                            // Runs only for user-modified records, after either answer.
                            CheckForUserModifiedSymbol();
                            if (LstViewImages.Items.Count > 0)
                            {
                                butSelectAll.Enabled = true;
                            }
                        }
                        else
                        {
                            StartProgressBar();
                            List<string> drawingNames = new List<string>();
                            EnableRep++;
                            PublicModule.RepCount = 1;
                            CollForRemoveFromListViewImages.Add(name);
                            drawingNames.Add(name);
                            ReplaceDoWork(drawingNames);
                            PublicModule.GetReplaceDrName(CollForRemoveFromListViewImages);
                            drawingNames = null;
                            ComLibrary.Enabled = true;
                            butCheckUpdates.Enabled = true;
                            StopProgressBar();
                            if (LstViewImages.Items.Count > 0)
                            {
                                butSelectAll.Enabled = true;
                            }
                        }
                        // Stops at the first matching record, so only one replacement happens even
                        // if the drawing name appears more than once.
                        break;
                    }
                }
            }
        }
    }
}

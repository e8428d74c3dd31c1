/*
 * Works out where pasted symbols land in a folder's list and keeps the stored DisplayOrder values
 * in step. UpdateListViewItemsOrder reads the pointer position and the item under it, if any, and
 * returns the DisplayOrder for the first pasted symbol. It then writes shifted DisplayOrder
 * values, through oDataLayer, for every listed item from the insert point on, leaving room for the
 * pasted count. getItemBounds supplies the image width and height used for its left/right and
 * below tests. SelectPastedItems selects the run of pasted items by the first one's Tag and the
 * size of copiedSymbolsGif. The file also trims white margins from images and starts folder drags
 * in the tree.
 */
using System.ComponentModel;
using System.Drawing;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;
using System.Diagnostics;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using HyDrawControls;
using ListViewItem = System.Windows.Forms.ListViewItem;

namespace BellaVia
{
    public partial class SymbolLibraryUI : UserControl
    {
        /// <summary>
        /// Needs a selected tree node; without one, or with a drawing name missing from the table,
        /// the exception is shown and the displayOrder reached so far, often -1, is returned.
        /// </summary>
        private int UpdateListViewItemsOrder(int totalItemPasted, ListViewItem selectedItem)
        {
            int displayOrder = -1;
            RectangleF tagBounds;
            DataRow[] foundRows;
            // The local shadows the field, so a single pointer position serves every test below.
            Point MousePointrLocn = this.MousePointrLocn;
            int newIndexValue = -1;
            int listViewItemsMaxIndex;

            listViewItemsMaxIndex = ListViewHyDwExplorer.Items.Count - 1;

            try
            {
                DataTable dtSymbolsList;

                dtSymbolsList = oDataLayer.GetSymbolListForNodeID(Conversions.ToInteger(TreeViewHyDwExplorer.SelectedNode.Tag));

                if (listViewItemsMaxIndex > -1)
                {
                    if (selectedItem is not null)
                    {
                        tagBounds = getItemBounds(selectedItem);
                        // Quotes are doubled to escape them in the DataTable filter expression;
                        // the Tag is a path, and its file name without extension is matched
                        // against DrawingName.
                        foundRows = dtSymbolsList.Select("DrawingName = '" + Path.GetFileNameWithoutExtension(selectedItem.Tag.ToString()).Replace("'", "''") + "'");

                        if (!string.IsNullOrWhiteSpace(foundRows[0]["DisplayOrder"].ToString()) == true)
                        {
                            // A stored order is used less one, and an empty one falls back to the
                            // item's index. Example: DisplayOrder 5 at index 3 gives 4 and index 3
                            // in the item's left half, or 6 and index 4 in its right half.
                            displayOrder = Conversions.ToInteger(foundRows[0]["DisplayOrder"].ToString()) - 1;
                        }
                        else
                        {
                            displayOrder = selectedItem.Index;
                        }

                        newIndexValue = selectedItem.Index;

                        // The right half starts at the item's X plus half its image width.
                        if (MousePointrLocn.X >= selectedItem.Position.X + tagBounds.Width / 2)
                        {
                            displayOrder += 2;
                            newIndexValue += 1;
                        }
                    }
                    else
                    {
                        // With no item under the pointer, the nearest index and the last item's
                        // image size decide between appending and inserting.
                        var listViewItem = ListViewHyDwExplorer.Items[listViewItemsMaxIndex];
                        newIndexValue = ListViewHyDwExplorer.InsertionMark.NearestIndex(MousePointrLocn);
                        tagBounds = getItemBounds(listViewItem);
                        int maxDisplayOrder;
                        // The highest order is taken from the table's last row, or from the last
                        // list index when that row has none.
                        if (!string.IsNullOrWhiteSpace(dtSymbolsList.Rows[dtSymbolsList.Rows.Count - 1]["DisplayOrder"].ToString()) == true)
                        {
                            maxDisplayOrder = Conversions.ToInteger(dtSymbolsList.Rows[dtSymbolsList.Rows.Count - 1]["DisplayOrder"].ToString());
                        }
                        else
                        {
                            maxDisplayOrder = listViewItemsMaxIndex;
                        }

                        if (newIndexValue == listViewItemsMaxIndex)
                        {
                            // Below the last item's image or right of its width means append.
                            // Example: 10 items with a last DisplayOrder of 12 give order 13 and
                            // index 10.
                            if (MousePointrLocn.Y >= listViewItem.Bounds.Y + tagBounds.Height || (MousePointrLocn.X >= listViewItem.Position.X + tagBounds.Width))
                            {
                                displayOrder = maxDisplayOrder + 1;
                                newIndexValue = listViewItemsMaxIndex + 1;
                            }
                            else
                            {
                                displayOrder = maxDisplayOrder - 1;
                                newIndexValue = listViewItemsMaxIndex;
                            }
                        }
                        else if (MousePointrLocn.Y >= listViewItem.Bounds.Y + tagBounds.Height || (MousePointrLocn.X >= listViewItem.Position.X + tagBounds.Width))
                        {
                            displayOrder = maxDisplayOrder + 1;
                            newIndexValue = listViewItemsMaxIndex + 1;
                        }
                        else if (newIndexValue != -1)
                        {
                            // Between items, the nearest item's order plus one is used (its index
                            // if the order is empty), and the index moves past that item when the
                            // pointer is right of its left edge.
                            foundRows = dtSymbolsList.Select("DrawingName = '" + Path.GetFileNameWithoutExtension(ListViewHyDwExplorer.Items[newIndexValue].Tag.ToString()).Replace("'", "''") + "'");

                            if (string.IsNullOrWhiteSpace(foundRows[0]["DisplayOrder"].ToString()) == true)
                            {
                                displayOrder = newIndexValue;
                            }
                            else
                            {
                                displayOrder = Conversions.ToInteger(foundRows[0]["DisplayOrder"].ToString()) + 1;
                            }
                            if (MousePointrLocn.X > ListViewHyDwExplorer.Items[newIndexValue].Bounds.X)
                            {
                                newIndexValue += 1;
                            }
                        }
                    }

                    // No insert point: nothing is written to the database.
                    if (newIndexValue == -1)
                    {
                        return -1;
                    }
                }
                else
                {
                    displayOrder = 0;
                    newIndexValue = 0;
                }

                // Each item from the insert index to the end is moved up by the pasted count.
                // Example: 3 pasted and an item with DisplayOrder 7 gives 10. An empty order gives
                // index plus count, and an index equal to the item count runs no passes.
                for (int i = newIndexValue, loopTo = ListViewHyDwExplorer.Items.Count - 1; i <= loopTo; i++)
                {
                    string drawingName;
                    drawingName = ListViewHyDwExplorer.Items[i].Tag.ToString();
                    drawingName = Path.GetFileNameWithoutExtension(drawingName);
                    foundRows = dtSymbolsList.Select("DrawingName = '" + drawingName.Replace("'", "''") + "'");
                    int displayOrderValue;
                    if (string.IsNullOrWhiteSpace(foundRows[0]["DisplayOrder"].ToString()) == false)
                    {
                        displayOrderValue = Conversions.ToInteger(foundRows[0]["DisplayOrder"].ToString()) + totalItemPasted;
                    }
                    else
                    {
                        displayOrderValue = i + totalItemPasted;
                    }
                    // Written at once, row by row, so rows updated before an exception stay
                    // updated.
                    oDataLayer.UpdateDisplayOrder(displayOrderValue, drawingName);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }

            return displayOrder;
        }

        private RectangleF getItemBounds(ListViewItem item)
        {
            // Only Width and Height are read by the callers; the item's own bounds serve when
            // GetItemImage returns no image.
            var img = GetItemImage(item.Tag.ToString());
            if (img is object)
            {
                GraphicsUnit units = GraphicsUnit.Display;
                return img.GetBounds(ref units);
            }
            else
            {
                return item.Bounds;
            }
        }

        private void SelectPastedItems(string firstPastedGif)
        {
            int firstPastedItemIndex = 0;
            try
            {
                if (!string.IsNullOrWhiteSpace(firstPastedGif))
                {
                    foreach (ListViewItem item in ListViewHyDwExplorer.Items)
                    {
                        // The Tag must equal firstPastedGif exactly; with no match the run is
                        // selected from index 0.
                        if (item.Tag.ToString().Equals(firstPastedGif))
                        {
                            firstPastedItemIndex = item.Index;
                            break;
                        }
                    }

                    // Example: first pasted at index 5 with 3 copied symbols selects 5 to 7, then
                    // scrolls to and focuses 7.
                    int lastPastedItemIndex = firstPastedItemIndex - 1 + copiedSymbolsGif.Count;
                    ListViewHyDwExplorer.MultiSelect = true;
                    ListViewHyDwExplorer.BeginUpdate();
                    try
                    {
                        for (int i = firstPastedItemIndex, loopTo = lastPastedItemIndex; i <= loopTo; i++)
                        {
                            ListViewHyDwExplorer.Items[i].Selected = true;
                        }
                        ListViewHyDwExplorer.Items[lastPastedItemIndex].EnsureVisible();
                        ListViewHyDwExplorer.Items[lastPastedItemIndex].Focused = true;
                    }
                    finally
                    {
                        // EndUpdate is in the finally so drawing resumes even when an index is out
                        // of range; that exception, like any other here, is then swallowed.
                        ListViewHyDwExplorer.EndUpdate();
                    }
                }
            }
            catch (Exception ex)
            {
            }
        }

        private void DeletePastedSymbolsAfterCut()
        {
        }

        private Bitmap RemoveWhiteSpaceFromImage(Image myImage)
        {
            Bitmap bitmap = new Bitmap(myImage);
            // The four GetNonWhitePixel results give the crop rectangle. Example: left 10, right
            // 90, top 5, bottom 45 gives an 80 by 40 part at (10, 5).
            int bottom = MExplorer.GetNonWhitePixel(bitmap, 3);
            int left = MExplorer.GetNonWhitePixel(bitmap, 2);
            int top = MExplorer.GetNonWhitePixel(bitmap, 1);
            int right = MExplorer.GetNonWhitePixel(bitmap, 4);
            try
            {
                var rect = new Rectangle(left, top, right - left, bottom - top);
                // When Clone throws, the uncropped copy is returned instead; myImage itself is
                // never disposed here.
                var actualPart = bitmap.Clone(rect, bitmap.PixelFormat);
                bitmap.Dispose();
                return actualPart;
            }
            catch (Exception ex)
            {
                return bitmap;
            }
        }

        #region "Component Designer generated code"
        // Component overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #endregion

        private void TreeViewHyDwExplorer_MouseMove(object sender, MouseEventArgs e)
        {
            // _dragStartPoint and _dragNode are set elsewhere; a drag starts only once the pointer
            // leaves a DragSize box centred on the start point. Example: a 4 by 4 size around
            // (100, 50) spans X 98 to 101, so a move to (103, 50) starts it.
            if (e.Button == System.Windows.Forms.MouseButtons.Left && _dragNode != null)
            {
                System.Drawing.Size dragSize = System.Windows.Forms.SystemInformation.DragSize;
                var dragRect = new Rectangle(_dragStartPoint.X - (dragSize.Width / 2), _dragStartPoint.Y - (dragSize.Height / 2), dragSize.Width, dragSize.Height);
                if (!dragRect.Contains(e.Location))
                {
                    TreeViewHyDwExplorer.DoDragDrop(_dragNode, System.Windows.Forms.DragDropEffects.Move);
                    // DoDragDrop returns when the drop ends, and clearing the node afterwards
                    // keeps one press to one drag.
                    _dragNode = null;
                }
            }
        }
    }
}

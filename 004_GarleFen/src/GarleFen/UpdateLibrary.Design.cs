/*
 * Custom-draws the nodes of two folder trees and handles clicks on the TVModify tree by loading
 * the clicked folder's symbols into the list view and resetting the replace, select and compare
 * controls. Both draw handlers use the same layout: a light blue band behind the selected node, a
 * plus/minus glyph for nodes with children, a folder icon that shows open while selected, then the
 * label. The click handler clears the list and its counters, fills it through PopulateImages, and
 * then reads the shared counters CntForExclude, CountForCheck and ExcludeForAnotherNode to decide
 * whether to fill it again and whether to filter out modified symbols. Dispose releases the
 * designer's components container before the base form is disposed.
 */
using System;
using System.Data;
using System.Diagnostics;
using Microsoft.VisualBasic.CompilerServices;
using static Microsoft.VisualBasic.CompilerServices.Utils;
using System.Drawing;
using System.Windows.Forms;
using Vb = Microsoft.VisualBasic;

namespace GarleFen
{
    public partial class UpdateLibrary : global::System.Windows.Forms.Form
    {
        /// <summary>
        /// Paints one TVAdd node entirely by hand, placing everything at fixed offsets from the
        /// node's bounds: the glyph 38 px left of the label, the folder icon 23 px left, and the
        /// text over a widened rectangle.
        /// </summary>
        private void TVAdd_DrawNode(object sender, System.Windows.Forms.DrawTreeNodeEventArgs e)
        {
            // Rectangle is a struct, so rect is a copy and changing it leaves the node's own
            // bounds untouched.
            var rect = e.Node.Bounds;
            if (e.Node.IsSelected)
            {
                // The highlight grows 5 px and shifts 4 px left, for example bounds X=40, W=60
                // fill 36 to 101; X is then moved back to 40, but the width stays 65 for the text
                // below.
                rect.Width += 5;
                rect.X -= 4;
                var back = new System.Drawing.SolidBrush(Color.LightSkyBlue);
                e.Graphics.FillRectangle(back, rect);
                back.Dispose();
                rect.X += 4;
            }

            if (e.Node.Nodes.Count > 0)
            {
                var point = new System.Drawing.Point(rect.Location.X - 38, (rect.Location.Y + 2));
                System.Drawing.Image plusMinusImg = null;
                // A node whose bounds start at X=0 gets only the highlight, with no glyph, icon or
                // text.
                if (!(e.Node.Bounds.X == Conversions.ToDouble("0")))
                {
                    // Nodes.Count is above zero in this branch, so only IsExpanded decides the
                    // image: an expanded node shows the collapse glyph, a collapsed one shows the
                    // expand glyph.
                    if (e.Node.IsExpanded | e.Node.Nodes.Count < 1)
                    {
                        plusMinusImg = My.Resources.Resources.collapse_16;
                    }
                    else
                    {
                        plusMinusImg = My.Resources.Resources.Expand;
                    }

                    var gp = System.Drawing.Graphics.FromImage(plusMinusImg);
                    var hdc = gp.GetHdc();
                    gp.ReleaseHdc();
                    gp.Dispose();
                    e.Graphics.DrawImage(plusMinusImg, point);

                    var folderIconPoint = new System.Drawing.Point(rect.Location.X - 23, (rect.Location.Y + 2));
                    System.Drawing.Image imgfolder;
                    if (e.Node.IsSelected)
                    {
                        imgfolder = My.Resources.Resources.Open_standing_folder;
                    }
                    else
                    {
                        imgfolder = My.Resources.Resources.Closed_standing_folder_64_32_24_16;
                    }

                    gp = System.Drawing.Graphics.FromImage(imgfolder);
                    hdc = gp.GetHdc();
                    gp.ReleaseHdc();
                    gp.Dispose();
                    e.Graphics.DrawImage(imgfolder, folderIconPoint);
                    // Nodes without their own font fall back to the tree's font.
                    var fnt = e.Node.NodeFont;
                    if (fnt is null)
                        fnt = TVAdd.Font;
                    System.Drawing.Brush brsh = SystemBrushes.WindowText;
                    var cr1 = Color.Red;
                    var textBounds = rect;
                    // The text area is widened by 95 and then inflated 6 px on each side, for
                    // example X=40, W=65 becomes W=160, then X=34, W=172, so long labels are not
                    // clipped at the node's measured width.
                    textBounds.Width += 95;
                    e.Graphics.DrawString(e.Node.Text, fnt, brsh, Rectangle.Inflate(textBounds, 6, 0));
                }
            }
            else
            {
                // Leaf nodes follow the same rule for X=0 and draw only the folder icon and text,
                // with no glyph.
                if (!(e.Node.Bounds.X == Conversions.ToDouble("0")))
                {
                    var folderIconPoint = new System.Drawing.Point(rect.Location.X - 23, (rect.Location.Y + 2));
                    System.Drawing.Image imgfolder;
                    if (e.Node.IsSelected)
                    {
                        imgfolder = My.Resources.Resources.Open_standing_folder;
                    }
                    else
                    {
                        imgfolder = My.Resources.Resources.Closed_standing_folder_64_32_24_16;
                    }

                    e.Graphics.DrawImage(imgfolder, folderIconPoint);
                    var fnt = e.Node.NodeFont;
                    if (fnt is null)
                        fnt = TVAdd.Font;
                    System.Drawing.Brush brsh = SystemBrushes.WindowText;
                    var textBounds = rect;
                    textBounds.Width += 95;
                    e.Graphics.DrawString(e.Node.Text, fnt, brsh, Rectangle.Inflate(textBounds, 6, 0));
                }
            }
        }
        /// <summary>
        /// Same drawing as TVAdd_DrawNode, applied to the TVModify tree; a node without a font
        /// falls back to TVAdd's font, not TVModify's.
        /// </summary>
        private void TVModify_DrawNode(object sender, System.Windows.Forms.DrawTreeNodeEventArgs e)
        {
            var rect = e.Node.Bounds;
            if (e.Node.IsSelected)
            {
                rect.Width += 5;
                rect.X -= 4;
                var back = new System.Drawing.SolidBrush(Color.LightSkyBlue);
                e.Graphics.FillRectangle(back, rect);
                back.Dispose();
                rect.X += 4;
            }

            if (e.Node.Nodes.Count > 0)
            {
                var point = new System.Drawing.Point(rect.Location.X - 38, (rect.Location.Y + 2));
                System.Drawing.Image plusMinusImg = null;
                if (!(e.Node.Bounds.X == Conversions.ToDouble("0")))
                {
                    if (e.Node.IsExpanded | e.Node.Nodes.Count < 1)
                    {
                        plusMinusImg = My.Resources.Resources.collapse_16;
                    }
                    else
                    {
                        plusMinusImg = My.Resources.Resources.Expand;
                    }

                    var gp = System.Drawing.Graphics.FromImage(plusMinusImg);
                    var hdc = gp.GetHdc();
                    gp.ReleaseHdc();
                    gp.Dispose();
                    e.Graphics.DrawImage(plusMinusImg, point);

                    var folderIconPoint = new System.Drawing.Point(rect.Location.X - 23, (rect.Location.Y + 2));
                    System.Drawing.Image imgfolder;
                    if (e.Node.IsSelected)
                    {
                        imgfolder = My.Resources.Resources.Open_standing_folder;
                    }
                    else
                    {
                        imgfolder = My.Resources.Resources.Closed_standing_folder_64_32_24_16;
                    }

                    gp = System.Drawing.Graphics.FromImage(imgfolder);
                    hdc = gp.GetHdc();
                    gp.ReleaseHdc();
                    gp.Dispose();
                    e.Graphics.DrawImage(imgfolder, folderIconPoint);
                    var fnt = e.Node.NodeFont;
                    if (fnt is null)
                        fnt = TVAdd.Font;
                    System.Drawing.Brush brsh = SystemBrushes.WindowText;
                    var cr1 = Color.Red;
                    var textBounds = rect;
                    textBounds.Width += 95;
                    e.Graphics.DrawString(e.Node.Text, fnt, brsh, Rectangle.Inflate(textBounds, 6, 0));
                }
            }
            else
            {
                if (!(e.Node.Bounds.X == Conversions.ToDouble("0")))
                {
                    var folderIconPoint = new System.Drawing.Point(rect.Location.X - 23, (rect.Location.Y + 2));
                    System.Drawing.Image imgfolder;
                    if (e.Node.IsSelected)
                    {
                        imgfolder = My.Resources.Resources.Open_standing_folder;
                    }
                    else
                    {
                        imgfolder = My.Resources.Resources.Closed_standing_folder_64_32_24_16;
                    }

                    e.Graphics.DrawImage(imgfolder, folderIconPoint);
                    var fnt = e.Node.NodeFont;
                    if (fnt is null)
                        fnt = TVAdd.Font;
                    System.Drawing.Brush brsh = SystemBrushes.WindowText;
                    var textBounds = rect;
                    textBounds.Width += 95;
                    e.Graphics.DrawString(e.Node.Text, fnt, brsh, Rectangle.Inflate(textBounds, 6, 0));
                }
            }
        }

        private void TVModify_NodeMouseClick(object sender, System.Windows.Forms.TreeNodeMouseClickEventArgs e)
        {
            // A single click selects the node first, so the drawing and the methods called below
            // see it as selected.
            if (e.Clicks == 1)
            {
                e.Node.TreeView.SelectedNode = e.Node;
            }

            // Stays true unless this click turns on the exclude box by itself, in which case
            // CheckUserModifiedForSelectedFolder is skipped further down.
            bool showMessageAboutModifiedSymbolsAndShowingNotModifiedSymbols = true;
            var labelBounds = e.Node.Bounds;
            // Clicks at or left of three pixels before the label, where the glyph and folder icon
            // are drawn, only select or expand the node. For example, with bounds X=60, only
            // clicks at X 58 and beyond load symbols.
            if (e.Location.X > labelBounds.Location.X - 3)
            {
                // Every qualifying click puts the form back into replace mode with an empty list
                // and reset counters before any symbols load; the selected-symbols button stays
                // off until something is selected.
                IsNewSymbol = false;
                LstViewImages.Clear();
                cnt = 1;
                CntSel = 0;
                UpdateSymbolsToolStripMenuItem.Text = UpdateLibrary.resManager.GetString("ReplaceSymbol");
                BtnUpSelectedSymbols.Text = UpdateLibrary.resManager.GetString("ReplaceSelectedSymbols");
                BtnWholeLib.Text = UpdateLibrary.resManager.GetString("ReplaceAllSymbols");
                BtnUpSelectedSymbols.Enabled = false;
                try
                {
                    // A node without a Tag leaves the method right away, with the list empty and
                    // the label and select-all states left as they were.
                    if (e.Node.Tag is null)
                        return;
                    // With CntForExclude at 0, the folder is filled and then always filtered, and
                    // the exclude box is checked first if it was clear.
                    if (CntForExclude == 0)
                    {
                        PopulateImages(e.Node, false);
                        if (!ChkExclude.Checked)
                        {
                            showMessageAboutModifiedSymbolsAndShowingNotModifiedSymbols = false;
                            ChkExclude.Checked = true;
                            // The label text is set here but only made visible further down, when
                            // the filtered list turns out empty.
                            LblListViewExcludeSymbol.Text = UpdateLibrary.resManager.GetString("AllSymbolsAreModifiedByUser") + "\r\n" + UpdateLibrary.resManager.GetString("UncheckTheExcludeSymbolIModifiedOptionToViewAllTheSymbols");
                        }

                        ExcludeModifiedSymbols();
                    }

                    // The compare button is enabled whether or not any symbols were listed.
                    CompareButton.Enabled = true;
                    if (LstViewImages.Items.Count != 0)
                    {
                        CompareButton.Enabled = true;
                    }
                }
                catch (Exception)
                {
                }

                // If a folder doesn't have modified symbols , its counter is zero so it has to pass 
                // otherwise UM would show all symbols while exlude symbols being checked  
                if (CountForCheck == 0 & CntForExclude == 1)  // If node.clicked case happens
                {
                    PopulateImages(e.Node, false);
                }

                if (showMessageAboutModifiedSymbolsAndShowingNotModifiedSymbols)
                {
                    CheckUserModifiedForSelectedFolder();
                }

                // A second filtering pass runs when ExcludeForAnotherNode is 1 and the exclude box
                // is checked, which can repeat the filtering already done above.
                if (ExcludeForAnotherNode == 1 & ChkExclude.Checked)
                {
                    ExcludeModifiedSymbols();
                }

                SelectAllToolStripMenuItem.Text = UpdateLibrary.resManager.GetString("SelectAll");
                // Because the list was cleared above, a selection exists here only if filling or
                // filtering selected items.
                if (LstViewImages.SelectedItems.Count != 0)
                {
                    BtnUpSelectedSymbols.Enabled = true;
                }

                // An empty list while the exclude option is available shows the explanatory label
                // and disables select all; any other case hides the label and enables it.
                if (LstViewImages.Items.Count == 0 & ChkExclude.Enabled)
                {
                    LblListViewExcludeSymbol.Visible = true;
                    butSelectAll.Enabled = false;
                }
                else
                {
                    LblListViewExcludeSymbol.Visible = false;
                    butSelectAll.Enabled = true;
                }
            }
        }
    }
}

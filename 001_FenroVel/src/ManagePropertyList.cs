/*
 * Builds the dialog's two-pane layout and wires its events to handlers in the other part of the
 * class. The left pane has a sorted list of values under a New/Delete toolbar. The right pane has
 * the name box under a Save toolbar. List selection, text edits, button clicks and the form's
 * Load, FormClosing and FormClosed events drive all the behaviour.
 */
namespace FenroVel;

using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Drawing;
using System.Windows.Forms;

[DesignerGenerated()]
public partial class ManagePropertyList
{

    //Form overrides dispose to clean up the component list.
    [System.Diagnostics.DebuggerNonUserCode()]
    protected override void Dispose(bool disposing)
    {
        // The component container is released only on an explicit Dispose, not during
        // finalization.
        if (disposing)
        {
            // The shown InitializeComponent never assigns components, so this check skips disposal
            // when it is still null.
            if (components is object)
            {
                components.Dispose();
            }
        }

        base.Dispose(disposing);
    }

    // Required by the Windows Form Designer
    private System.ComponentModel.IContainer components;

    // NOTE: The following procedure is required by the Windows Form Designer
    // It can be modified using the Windows Form Designer.  
    // Do not modify it using the code editor.
    [System.Diagnostics.DebuggerStepThrough()]
    private void InitializeComponent()
    {
            this.SplitContainer2 = new System.Windows.Forms.SplitContainer();
            this.lblResultStatus = new System.Windows.Forms.Label();
            this.lsbProperties = new System.Windows.Forms.ListBox();
            this.lsbProperties.SelectedIndexChanged += new System.EventHandler(this.lsbProperties_SelectedIndexChanged);
            this.Panel2 = new System.Windows.Forms.Panel();
            this.lblavilable = new System.Windows.Forms.Label();
            this.ToolStrip1 = new System.Windows.Forms.ToolStrip();
            this.tbsAddNew = new System.Windows.Forms.ToolStripButton();
            this.tbsAddNew.Click += new System.EventHandler(this.tbsAddNew_Click);
            this.tbsDelete = new System.Windows.Forms.ToolStripButton();
            this.tbsDelete.Click += new System.EventHandler(this.tbsDelete_Click);
            this.Panel3 = new System.Windows.Forms.Panel();
            this.txtSelctdPropertyName = new System.Windows.Forms.TextBox();
            this.txtSelctdPropertyName.TextChanged += new System.EventHandler(this.txtSelctdPropertyName_TextChanged);
            this.Panel6 = new System.Windows.Forms.Panel();
            this.lblselected = new System.Windows.Forms.Label();
            this.ToolStrip2 = new System.Windows.Forms.ToolStrip();
            this.tbsSave = new System.Windows.Forms.ToolStripButton();
            this.tbsSave.Click += new System.EventHandler(this.tbsSave_Click);
            this.Panel7 = new System.Windows.Forms.Panel();
            this.Label3 = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)this.SplitContainer2).BeginInit();
            this.SplitContainer2.Panel1.SuspendLayout();
            this.SplitContainer2.Panel2.SuspendLayout();
            this.SplitContainer2.SuspendLayout();
            this.Panel2.SuspendLayout();
            this.ToolStrip1.SuspendLayout();
            this.Panel6.SuspendLayout();
            this.ToolStrip2.SuspendLayout();
            this.SuspendLayout();
            // 
            // SplitContainer2
            // 
            this.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Left;
            this.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2;
            this.SplitContainer2.Location = new System.Drawing.Point( 0, 0 );
            this.SplitContainer2.Name = "SplitContainer2";
            // 
            // SplitContainer2.Panel1
            // 
            this.SplitContainer2.Panel1.Controls.Add( this.lblResultStatus );
            this.SplitContainer2.Panel1.Controls.Add( this.lsbProperties );
            this.SplitContainer2.Panel1.Controls.Add( this.Panel2 );
            // 
            // SplitContainer2.Panel2
            // 
            this.SplitContainer2.Panel2.Controls.Add( this.txtSelctdPropertyName );
            this.SplitContainer2.Panel2.Controls.Add( this.Panel6 );
            this.SplitContainer2.Panel2.Controls.Add( this.Label3 );
            this.SplitContainer2.Size = new System.Drawing.Size( 617, 457 );
            this.SplitContainer2.SplitterDistance = 298;
            this.SplitContainer2.SplitterWidth = 7;
            this.SplitContainer2.TabIndex = 1;
            // 
            // lblResultStatus
            // 
            this.lblResultStatus.Anchor = AnchorStyles.None;
            this.lblResultStatus.BackColor = System.Drawing.SystemColors.Window;
            this.lblResultStatus.Font = new System.Drawing.Font("Segoe UI", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblResultStatus.ForeColor = System.Drawing.SystemColors.Highlight;
            this.lblResultStatus.Location = new System.Drawing.Point(-2, 172);
            this.lblResultStatus.Name = "lblResultStatus";
            this.lblResultStatus.Size = new System.Drawing.Size(263, 110);
            this.lblResultStatus.TabIndex = 130;
            this.lblResultStatus.Text = "There is no cavity to display.";
            this.lblResultStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lblResultStatus.Visible = false;
            this.lsbProperties.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lsbProperties.FormattingEnabled = true;
            this.lsbProperties.Location = new System.Drawing.Point(0, 30);
            this.lsbProperties.Name = "lsbProperties";
            this.lsbProperties.Size = new System.Drawing.Size(296, 425);
            this.lsbProperties.Sorted = true;
            this.lsbProperties.TabIndex = 0;
            // 
            // Panel2
            // 
            this.Panel2.BackColor = System.Drawing.SystemColors.Control;
            this.Panel2.Controls.Add( this.lblavilable );
            this.Panel2.Controls.Add( this.ToolStrip1 );
            this.Panel2.Controls.Add( this.Panel3 );
            this.Panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.Panel2.Location = new System.Drawing.Point(0, 0);
            this.Panel2.Name = "Panel2";
            this.Panel2.Size = new System.Drawing.Size(296, 30);
            this.Panel2.TabIndex = 7;
            // 
            // lblavilable
            // 
            this.lblavilable.AutoSize = true;
            this.lblavilable.Font = new System.Drawing.Font("Segoe UI", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblavilable.ForeColor = System.Drawing.Color.Blue;
            this.lblavilable.Location = new System.Drawing.Point(7, 8);
            this.lblavilable.Name = "lblavilable";
            this.lblavilable.Size = new System.Drawing.Size(61, 13);
            this.lblavilable.TabIndex = 0;
            this.lblavilable.Text = "Available **";
            this.lblavilable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // ToolStrip1
            // 
            this.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Right;
            this.ToolStrip1.Items.AddRange( new ToolStripItem[] {
            this.tbsAddNew,
            this.tbsDelete} );
            this.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow;
            this.ToolStrip1.Location = new System.Drawing.Point(210, 0);
            this.ToolStrip1.Name = "ToolStrip1";
            this.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.ToolStrip1.Size = new System.Drawing.Size(86, 29);
            this.ToolStrip1.TabIndex = 3;
            this.ToolStrip1.Text = "ToolStrip1";
            // 
            // tbsAddNew
            // 
            this.tbsAddNew.Image = global::FenroVel.My.Resources.Resources.AddNew_New;
            this.tbsAddNew.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tbsAddNew.Name = "tbsAddNew";
            this.tbsAddNew.AccessibleName = "tbsAddNew";
            this.tbsAddNew.Size = new System.Drawing.Size(51, 26);
            this.tbsAddNew.Text = "New";
            this.tbsAddNew.ToolTipText = "Add new";
            // 
            // tbsDelete
            // 
            this.tbsDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tbsDelete.Enabled = false;
            this.tbsDelete.Image = global::FenroVel.My.Resources.Resources.Delete_32;
            this.tbsDelete.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tbsDelete.Name = "tbsDelete";
            this.tbsDelete.AccessibleName = "tbsDelete";
            this.tbsDelete.Size = new System.Drawing.Size(23, 26);
            this.tbsDelete.Text = "Delete";
            this.tbsDelete.ToolTipText = "Delete selected item";
            // 
            // Panel3
            // 
            this.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.Panel3.Location = new System.Drawing.Point(0, 29);
            this.Panel3.Name = "Panel3";
            this.Panel3.Size = new System.Drawing.Size(296, 1);
            this.Panel3.TabIndex = 2;
            // 
            // txtSelctdPropertyName
            // 
            this.txtSelctdPropertyName.Anchor = ((AnchorStyles)((AnchorStyles.Top | AnchorStyles.Left) 
                        | AnchorStyles.Right));
            this.txtSelctdPropertyName.Location = new System.Drawing.Point(10, 52);
            this.txtSelctdPropertyName.MaxLength = 100;
            this.txtSelctdPropertyName.Name = "txtSelctdPropertyName";
            this.txtSelctdPropertyName.Size = new System.Drawing.Size(284, 20);
            this.txtSelctdPropertyName.TabIndex = 0;
            // 
            // Panel6
            // 
            this.Panel6.BackColor = System.Drawing.SystemColors.Control;
            this.Panel6.Controls.Add( this.lblselected );
            this.Panel6.Controls.Add( this.ToolStrip2 );
            this.Panel6.Controls.Add( this.Panel7 );
            this.Panel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.Panel6.Location = new System.Drawing.Point(0, 0);
            this.Panel6.Name = "Panel6";
            this.Panel6.Size = new System.Drawing.Size(310, 30);
            this.Panel6.TabIndex = 131;
            // 
            // lblselected
            // 
            this.lblselected.AutoSize = true;
            this.lblselected.Font = new System.Drawing.Font("Segoe UI", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.lblselected.ForeColor = System.Drawing.Color.Blue;
            this.lblselected.Location = new System.Drawing.Point(7, 8);
            this.lblselected.Name = "lblselected";
            this.lblselected.Size = new System.Drawing.Size(101, 13);
            this.lblselected.TabIndex = 0;
            this.lblselected.Text = "Selected ** property";
            this.lblselected.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // ToolStrip2
            // 
            this.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Right;
            this.ToolStrip2.Items.AddRange( new ToolStripItem[] {
            this.tbsSave} );
            this.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow;
            this.ToolStrip2.Location = new System.Drawing.Point(247, 0);
            this.ToolStrip2.Name = "ToolStrip2";
            this.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.ToolStrip2.Size = new System.Drawing.Size(63, 29);
            this.ToolStrip2.TabIndex = 0;
            this.ToolStrip2.Text = "ToolStrip1";
            // 
            // tbsSave
            // 
            this.tbsSave.Image = global::FenroVel.My.Resources.Resources.SaveAs_New;
            this.tbsSave.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tbsSave.Name = "tbsSave";
            this.tbsSave.AccessibleName = "tbsSave";
            this.tbsSave.Size = new System.Drawing.Size(51, 26);
            this.tbsSave.Text = "Save";
            this.tbsSave.ToolTipText = "Save property";
            // 
            // Panel7
            // 
            this.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.Panel7.Location = new System.Drawing.Point(0, 29);
            this.Panel7.Name = "Panel7";
            this.Panel7.Size = new System.Drawing.Size(310, 1);
            this.Panel7.TabIndex = 2;
            // 
            // Label3
            // 
            this.Label3.AutoSize = true;
            this.Label3.Location = new System.Drawing.Point(7, 36);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(35, 13);
            this.Label3.TabIndex = 122;
            this.Label3.Text = "Name";
            // 
            // ManagePropertyList
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96f, 96f);
            this.AutoScaleMode = AutoScaleMode.Dpi;
            this.ClientSize = new System.Drawing.Size( 796, 457 );
            this.Controls.Add( this.SplitContainer2 );
            this.Name = "ManagePropertyList";
            this.ShowInTaskbar = false;
            this.Text = "Manage Property List";
            this.SplitContainer2.Panel1.ResumeLayout(false);
            this.SplitContainer2.Panel2.ResumeLayout(false);
            this.SplitContainer2.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)this.SplitContainer2).EndInit();
            this.SplitContainer2.ResumeLayout(false);
            this.Panel2.ResumeLayout(false);
            this.Panel2.PerformLayout();
            this.ToolStrip1.ResumeLayout(false);
            this.ToolStrip1.PerformLayout();
            this.Panel6.ResumeLayout(false);
            this.Panel6.PerformLayout();
            this.ToolStrip2.ResumeLayout(false);
            this.ToolStrip2.PerformLayout();
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.ManagePropertyList_FormClosed);
            this.Load += new System.EventHandler(this.ManageCavities_Load);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.ManagePropertyList_FormClosing);
            this.ResumeLayout(false);
    }

    internal SplitContainer SplitContainer2;
    internal Panel Panel2;
    internal Label lblavilable;
    internal ToolStrip ToolStrip1;
    internal ToolStripButton tbsAddNew;
    /// <summary>
    /// Starts disabled and is enabled only while a list item is selected.
    /// </summary>
    internal ToolStripButton tbsDelete;
    internal Panel Panel3;
    /// <summary>
    /// Tag holds the name as it was loaded, so comparing Tag with Text detects edits; MaxLength
    /// limits names to 100 characters.
    /// </summary>
    internal TextBox txtSelctdPropertyName;
    internal Panel Panel6;
    internal Label lblselected;
    internal ToolStrip ToolStrip2;
    internal Panel Panel7;
    internal Label Label3;
    /// <summary>
    /// Sorted is true, so Items.Add returns the item's sorted position and indices shift after
    /// every insert or removal.
    /// </summary>
    internal ListBox lsbProperties;
    internal ToolStripButton tbsSave;
    internal Label lblResultStatus;
}

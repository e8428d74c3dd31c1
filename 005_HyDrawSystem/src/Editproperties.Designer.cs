using System;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic.CompilerServices;
namespace HyDrawSystem
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class Editproperties : System.Windows.Forms.UserControl
    {
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            if (disposing && components is object)
            {
                components.Dispose();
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
            components = new System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(Editproperties));
            PropSplContainer = new System.Windows.Forms.SplitContainer();
            Panel2 = new System.Windows.Forms.Panel();
            Panel2.DoubleClick += new System.EventHandler(ExpandORCollapse);
            ChkPlugPort = new System.Windows.Forms.CheckBox();
            ChkPlugPort.CheckStateChanged += new System.EventHandler(ChkPluggedPort_CheckedChanged);
            BtnEditData = new System.Windows.Forms.Button();
            BtnEditData.Click += new System.EventHandler(BtnEditData_Click);
            ChkIncludePartList = new System.Windows.Forms.CheckBox();
            ChkIncludePartList.CheckedChanged += new System.EventHandler(ChkIncludePartList_CheckedChanged);
            BtnSortDown = new System.Windows.Forms.Button();
            BtnSortDown.Click += new System.EventHandler(BtnSortDown_Click);
            BtnSortUp = new System.Windows.Forms.Button();
            BtnSortUp.Click += new System.EventHandler(BtnSortUp_Click);
            lblCatagory = new System.Windows.Forms.Label();
            DeleteButton = new System.Windows.Forms.Button();
            DeleteButton.Click += new System.EventHandler(DeleteButton_Click);
            NewButton = new System.Windows.Forms.Button();
            NewButton.Click += new System.EventHandler(NewButton_Click);
            NoteButton = new System.Windows.Forms.Button();
            NoteButton.Click += new System.EventHandler(NoteButton_Click);
            SaveButton = new System.Windows.Forms.Button();
            SaveButton.Click += new System.EventHandler(SaveButton_Click);
            FetchButton = new System.Windows.Forms.Button();
            FetchButton.Click += new System.EventHandler(FetchButton_Click);
            Panel1 = new System.Windows.Forms.Panel();
            Panel1.DoubleClick += new System.EventHandler(ExpandORCollapse);
            ExColButton = new System.Windows.Forms.Button();
            ExColButton.Click += new System.EventHandler(ExpandORCollapse);
            ImageList1 = new System.Windows.Forms.ImageList(components);
            Load += new System.EventHandler(Editproperties_Load);
            ToolTip1 = new System.Windows.Forms.ToolTip(components);
            ((System.ComponentModel.ISupportInitialize)PropSplContainer).BeginInit();
            PropSplContainer.Panel1.SuspendLayout();
            PropSplContainer.SuspendLayout();
            Panel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // PropSplContainer
            // 
            PropSplContainer.AccessibleName = "PropSplContainer";
            PropSplContainer.BackColor = System.Drawing.SystemColors.InactiveBorder;
            PropSplContainer.Dock = System.Windows.Forms.DockStyle.Fill;
            PropSplContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            PropSplContainer.IsSplitterFixed = true;
            PropSplContainer.Location = new System.Drawing.Point(0, 0);
            PropSplContainer.Margin = new System.Windows.Forms.Padding(0);
            PropSplContainer.Name = "PropSplContainer";
            PropSplContainer.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // PropSplContainer.Panel1
            // 
            PropSplContainer.Panel1.BackColor = System.Drawing.SystemColors.InactiveBorder;
            PropSplContainer.Panel1.Controls.Add(Panel2);
            PropSplContainer.Panel1.Controls.Add(Panel1);
            PropSplContainer.Panel1.Controls.Add(ExColButton);
            PropSplContainer.Panel1MinSize = 20;
            // 
            // PropSplContainer.Panel2
            // 
            PropSplContainer.Panel2.BackColor = System.Drawing.SystemColors.ButtonFace;
            PropSplContainer.Panel2.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            PropSplContainer.Panel2MinSize = 0;
            PropSplContainer.Size = new System.Drawing.Size(512, 75);
            PropSplContainer.SplitterDistance = 25;
            PropSplContainer.SplitterWidth = 1;
            PropSplContainer.TabIndex = 9;
            // 
            // Panel2
            // 
            Panel2.AccessibleName = "Panel2";
            Panel2.BackColor = System.Drawing.SystemColors.InactiveBorder;
            Panel2.Controls.Add(ChkPlugPort);
            Panel2.Controls.Add(BtnEditData);
            Panel2.Controls.Add(ChkIncludePartList);
            Panel2.Controls.Add(BtnSortDown);
            Panel2.Controls.Add(BtnSortUp);
            Panel2.Controls.Add(lblCatagory);
            Panel2.Controls.Add(DeleteButton);
            Panel2.Controls.Add(NewButton);
            Panel2.Controls.Add(NoteButton);
            Panel2.Controls.Add(SaveButton);
            Panel2.Controls.Add(FetchButton);
            Panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            Panel2.Location = new System.Drawing.Point(0, 0);
            Panel2.Name = "Panel2";
            Panel2.Size = new System.Drawing.Size(485, 25);
            Panel2.TabIndex = 17;
            // 
            // ChkPlugPort
            // 
            ChkPlugPort.AccessibleName = "ChkPlugPort";
            ChkPlugPort.AutoSize = true;
            ChkPlugPort.Dock = System.Windows.Forms.DockStyle.Right;
            ChkPlugPort.Location = new System.Drawing.Point(68, 0);
            ChkPlugPort.Name = "ChkPlugPort";
            ChkPlugPort.Size = new System.Drawing.Size(75, 25);
            ChkPlugPort.TabIndex = 28;
            ChkPlugPort.Text = "Plug Port";
            ChkPlugPort.UseVisualStyleBackColor = true;
            ChkPlugPort.Visible = false;
            // 
            // BtnEditData
            // 
            BtnEditData.AccessibleName = "BtnEditData";
            BtnEditData.AutoSize = true;
            BtnEditData.Dock = System.Windows.Forms.DockStyle.Right;
            BtnEditData.FlatAppearance.BorderSize = 0;
            BtnEditData.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.GradientInactiveCaption;
            BtnEditData.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            BtnEditData.Image = (System.Drawing.Image)resources.GetObject("BtnEditData.Image");
            BtnEditData.Location = new System.Drawing.Point(143, 0);
            BtnEditData.Name = "BtnEditData";
            BtnEditData.Size = new System.Drawing.Size(22, 25);
            BtnEditData.TabIndex = 27;
            ToolTip1.SetToolTip(BtnEditData, "Edit port operating parameters");
            BtnEditData.UseVisualStyleBackColor = true;
            BtnEditData.Visible = false;
            // 
            // ChkIncludePartList
            // 
            ChkIncludePartList.AccessibleName = "ChkIncludePartList";
            ChkIncludePartList.AutoSize = true;
            ChkIncludePartList.Dock = System.Windows.Forms.DockStyle.Right;
            ChkIncludePartList.Location = new System.Drawing.Point(165, 0);
            ChkIncludePartList.Name = "ChkIncludePartList";
            ChkIncludePartList.Size = new System.Drawing.Size(145, 25);
            ChkIncludePartList.TabIndex = 23;
            ChkIncludePartList.Text = "Exclude from Parts List";
            ChkIncludePartList.UseVisualStyleBackColor = true;
            ChkIncludePartList.Visible = false;
            // 
            // BtnSortDown
            // 
            BtnSortDown.AccessibleName = "BtnSortDown";
            BtnSortDown.Dock = System.Windows.Forms.DockStyle.Right;
            BtnSortDown.Enabled = false;
            BtnSortDown.FlatAppearance.BorderColor = System.Drawing.SystemColors.InactiveBorder;
            BtnSortDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            BtnSortDown.Image = (System.Drawing.Image)resources.GetObject("BtnSortDown.Image");
            BtnSortDown.Location = new System.Drawing.Point(310, 0);
            BtnSortDown.Name = "BtnSortDown";
            BtnSortDown.Size = new System.Drawing.Size(25, 25);
            BtnSortDown.TabIndex = 23;
            ToolTip1.SetToolTip(BtnSortDown, "Move Down");
            BtnSortDown.UseVisualStyleBackColor = true;
            BtnSortDown.Visible = false;
            // 
            // BtnSortUp
            // 
            BtnSortUp.AccessibleName = "BtnSortUp";
            BtnSortUp.Dock = System.Windows.Forms.DockStyle.Right;
            BtnSortUp.Enabled = false;
            BtnSortUp.FlatAppearance.BorderColor = System.Drawing.SystemColors.InactiveBorder;
            BtnSortUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            BtnSortUp.Image = (System.Drawing.Image)resources.GetObject("BtnSortUp.Image");
            BtnSortUp.Location = new System.Drawing.Point(335, 0);
            BtnSortUp.Name = "BtnSortUp";
            BtnSortUp.Size = new System.Drawing.Size(25, 25);
            BtnSortUp.TabIndex = 28;
            ToolTip1.SetToolTip(BtnSortUp, "Move Up");
            BtnSortUp.UseVisualStyleBackColor = true;
            BtnSortUp.Visible = false;
            // 
            // lblCatagory
            // 
            lblCatagory.AccessibleName = "lblCatagory";
            lblCatagory.Dock = System.Windows.Forms.DockStyle.Fill;
            lblCatagory.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
            lblCatagory.Location = new System.Drawing.Point(0, 0);
            lblCatagory.Name = "lblCatagory";
            lblCatagory.Padding = new System.Windows.Forms.Padding(8, 0, 0, 0);
            lblCatagory.Size = new System.Drawing.Size(360, 25);
            lblCatagory.TabIndex = 22;
            lblCatagory.Text = "Caption";
            lblCatagory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // DeleteButton
            // 
            DeleteButton.AccessibleName = "DeleteButton";
            DeleteButton.Dock = System.Windows.Forms.DockStyle.Right;
            DeleteButton.FlatAppearance.BorderColor = System.Drawing.SystemColors.InactiveBorder;
            DeleteButton.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.GradientInactiveCaption;
            DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            DeleteButton.Image = (System.Drawing.Image)resources.GetObject("DeleteButton.Image");
            DeleteButton.Location = new System.Drawing.Point(360, 0);
            DeleteButton.Name = "DeleteButton";
            DeleteButton.Size = new System.Drawing.Size(25, 25);
            DeleteButton.TabIndex = 21;
            ToolTip1.SetToolTip(DeleteButton, "Delete selected item");
            DeleteButton.UseVisualStyleBackColor = true;
            DeleteButton.Visible = false;
            // 
            // NewButton
            // 
            NewButton.AccessibleName = "NewButton";
            NewButton.AutoSize = true;
            NewButton.Dock = System.Windows.Forms.DockStyle.Right;
            NewButton.FlatAppearance.BorderColor = System.Drawing.SystemColors.InactiveBorder;
            NewButton.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.GradientInactiveCaption;
            NewButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            NewButton.Image = (System.Drawing.Image)resources.GetObject("NewButton.Image");
            NewButton.Location = new System.Drawing.Point(385, 0);
            NewButton.Name = "NewButton";
            NewButton.Size = new System.Drawing.Size(25, 25);
            NewButton.TabIndex = 21;
            ToolTip1.SetToolTip(NewButton, "Add new");
            NewButton.UseVisualStyleBackColor = true;
            NewButton.Visible = false;
            // 
            // NoteButton
            // 
            NoteButton.AccessibleName = "NoteButton";
            NoteButton.AutoSize = true;
            NoteButton.Dock = System.Windows.Forms.DockStyle.Right;
            NoteButton.FlatAppearance.BorderColor = System.Drawing.SystemColors.InactiveBorder;
            NoteButton.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.GradientInactiveCaption;
            NoteButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            NoteButton.Image = (System.Drawing.Image)resources.GetObject("NoteButton.Image");
            NoteButton.Location = new System.Drawing.Point(410, 0);
            NoteButton.Name = "NoteButton";
            NoteButton.Size = new System.Drawing.Size(25, 25);
            NoteButton.TabIndex = 21;
            ToolTip1.SetToolTip(NoteButton, "Edit design note");
            NoteButton.UseVisualStyleBackColor = true;
            NoteButton.Visible = false;
            // 
            // SaveButton
            // 
            SaveButton.AccessibleName = "SaveButton";
            SaveButton.AutoSize = true;
            SaveButton.Dock = System.Windows.Forms.DockStyle.Right;
            SaveButton.FlatAppearance.BorderColor = System.Drawing.SystemColors.InactiveBorder;
            SaveButton.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.GradientInactiveCaption;
            SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            SaveButton.Image = (System.Drawing.Image)resources.GetObject("SaveButton.Image");
            SaveButton.Location = new System.Drawing.Point(435, 0);
            SaveButton.Name = "SaveButton";
            SaveButton.Size = new System.Drawing.Size(25, 25);
            SaveButton.TabIndex = 21;
            ToolTip1.SetToolTip(SaveButton, "Save to library");
            SaveButton.UseVisualStyleBackColor = true;
            // 
            // FetchButton
            // 
            FetchButton.AccessibleName = "FetchButton";
            FetchButton.AutoSize = true;
            FetchButton.Dock = System.Windows.Forms.DockStyle.Right;
            FetchButton.FlatAppearance.BorderColor = System.Drawing.SystemColors.InactiveBorder;
            FetchButton.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.GradientInactiveCaption;
            FetchButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            FetchButton.Image = (System.Drawing.Image)resources.GetObject("FetchButton.Image");
            FetchButton.Location = new System.Drawing.Point(460, 0);
            FetchButton.Name = "FetchButton";
            FetchButton.Size = new System.Drawing.Size(25, 25);
            FetchButton.TabIndex = 20;
            ToolTip1.SetToolTip(FetchButton, "Select from library");
            FetchButton.UseVisualStyleBackColor = true;
            // 
            // Panel1
            // 
            Panel1.AccessibleName = "Panel1";
            Panel1.Dock = System.Windows.Forms.DockStyle.Right;
            Panel1.Location = new System.Drawing.Point(485, 0);
            Panel1.Name = "Panel1";
            Panel1.Size = new System.Drawing.Size(10, 25);
            Panel1.TabIndex = 16;
            // 
            // ExColButton
            // 
            ExColButton.AccessibleName = "ExColButton";
            ExColButton.Dock = System.Windows.Forms.DockStyle.Right;
            ExColButton.FlatAppearance.BorderSize = 0;
            ExColButton.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.InactiveBorder;
            ExColButton.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.InactiveBorder;
            ExColButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            ExColButton.ImageIndex = 1;
            ExColButton.ImageList = ImageList1;
            ExColButton.Location = new System.Drawing.Point(495, 0);
            ExColButton.Name = "ExColButton";
            ExColButton.Size = new System.Drawing.Size(17, 25);
            ExColButton.TabIndex = 14;
            ExColButton.UseVisualStyleBackColor = true;
            // 
            // ImageList1
            // 
            ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit;
            ImageList1.ImageStream = (System.Windows.Forms.ImageListStreamer)resources.GetObject("ImageList1.ImageStream");
            ImageList1.TransparentColor = System.Drawing.Color.Transparent;
            ImageList1.Images.SetKeyName(0, "ExpandN.ico");
            ImageList1.Images.SetKeyName(1, "ColapseN.ico");
            // 
            // Editproperties
            // 
            AccessibleName = "Editproperties";
            this.AutoScaleDimensions = new System.Drawing.SizeF(96f, 96f);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            BackColor = System.Drawing.SystemColors.Control;
            Controls.Add(PropSplContainer);
            Name = "Editproperties";
            Size = new System.Drawing.Size(512, 75);
            PropSplContainer.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)PropSplContainer).EndInit();
            PropSplContainer.ResumeLayout(false);
            Panel2.ResumeLayout(false);
            Panel2.PerformLayout();
            this.ResumeLayout(false);
        }

        internal delegate void GridEnterEventHandler(object sender, System.Windows.Forms.GridItem e);

        internal event GridEnterEventHandler GridEnter;
        internal delegate void GridMouseClickEventHandler(object sender, System.Windows.Forms.GridItem e);

        internal event GridMouseClickEventHandler GridMouseClick;
        internal delegate void GridKeyDownEventHandler(object sender, System.Windows.Forms.GridItem e);

        internal event GridKeyDownEventHandler GridKeyDown;
        public delegate void DeleteButtonClickEventHandler(object sender, System.EventArgs e, object SelectedItem);

        public event DeleteButtonClickEventHandler DeleteButtonClick;
        internal delegate void IncludeInPartListClickEventHandler(bool checkedstatus);

        internal event IncludeInPartListClickEventHandler IncludeInPartListClick;
        internal delegate void ConfigureCartridgeEventHandler(object sender, System.EventArgs e, object SelectedItem);

        internal event ConfigureCartridgeEventHandler ConfigureCartridge;
        internal delegate void CompleteCartridgeInfoEventHandler(object sender, System.EventArgs e, object SelectedItem);

        internal event CompleteCartridgeInfoEventHandler CompleteCartridgeInfo;
        internal delegate void ConnectionLineSizeEventHandler(object sender, System.EventArgs e, object SelectedItem);

        internal event ConnectionLineSizeEventHandler ConnectionLineSize;
        internal delegate void EditPortConnectionDataEventHandler(object sender, System.EventArgs e, object SelectedItem);

        internal event EditPortConnectionDataEventHandler EditPortConnectionData;
        internal delegate void FetchDocumentEventHandler(object sender, System.EventArgs e);

        internal event FetchDocumentEventHandler FetchDocument;
        internal delegate void FetchCADFilesEventHandler(object sender, System.EventArgs e);

        internal event FetchCADFilesEventHandler FetchCADFiles;

        /// <summary>
        /// This event wiil call while clicking the Down buttons.
        /// </summary>
        public delegate void BtnSortDownClickEventHandler(object sender, System.EventArgs e, object SelectedItem);

        public event BtnSortDownClickEventHandler BtnSortDownClick;
        /// <summary>
        /// This event wiil call while clicking the Up buttons.
        /// </summary>
        public delegate void BtnSortUpClickEventHandler(object sender, System.EventArgs e, object SelectedItem);

        public event BtnSortUpClickEventHandler BtnSortUpClick;
        internal delegate void NewButtonClickEventHandler(object sender, System.EventArgs e);

        internal event NewButtonClickEventHandler NewButtonClick;
        public delegate void FetchButtonClickEventHandler(object sender, System.EventArgs e);

        public event FetchButtonClickEventHandler FetchButtonClick;
        internal delegate void SaveButtonClickEventHandler(object sender, System.EventArgs e, object SelectedItem);

        internal event SaveButtonClickEventHandler SaveButtonClick;
        internal delegate void NoteButtonClickEventHandler(object sender, System.EventArgs e);

        internal event NoteButtonClickEventHandler NoteButtonClick;
        internal delegate void PortPluggedClickEventHandler(bool checkedstatus);

        internal event PortPluggedClickEventHandler PortPluggedClick;
        public delegate void SelectedGridItemChangedEventHandler(object sender, System.Windows.Forms.SelectedGridItemChangedEventArgs e);

        public event SelectedGridItemChangedEventHandler SelectedGridItemChanged;

        internal void PasteText(string hwnd)
        {
            if ((m_PropertyGridViewEdit.Handle.ToString() ?? "") == (hwnd ?? "") && !m_PropertyGridViewEdit.Text.StartsWith("{"))
            {
                m_PropertyGridViewEdit.Paste();
            }
        }

        internal void CutText(string hwnd)
        {
            if ((m_PropertyGridViewEdit.Handle.ToString() ?? "") == (hwnd ?? "") && !m_PropertyGridViewEdit.Text.StartsWith("{"))
            {
                if (m_PropertyGridViewEdit.SelectionLength > 0)
                {
                    m_PropertyGridViewEdit.Cut();
                }
            }
        }

        internal void CopyText(string hwnd)
        {
            if ((m_PropertyGridViewEdit.Handle.ToString() ?? "") == (hwnd ?? "") && !m_PropertyGridViewEdit.Text.StartsWith("{"))
            {
                if (m_PropertyGridViewEdit.SelectionLength > 0)
                {
                    m_PropertyGridViewEdit.Copy();
                }
            }
        }

        internal void DeleteText(string hwnd)
        {
            if ((m_PropertyGridViewEdit.Handle.ToString() ?? "") == (hwnd ?? "") && !m_PropertyGridViewEdit.Text.StartsWith("{"))
            {
                int selectionStart = m_PropertyGridViewEdit.SelectionStart;
                int selectionLength = m_PropertyGridViewEdit.SelectionLength;
                if (m_PropertyGridViewEdit.SelectionLength > 0)
                {
                    m_PropertyGridViewEdit.Text = m_PropertyGridViewEdit.Text.Remove(selectionStart, selectionLength);
                    if (selectionStart > 0)
                        m_PropertyGridViewEdit.SelectionStart = selectionStart;
                }
                else if (selectionStart < m_PropertyGridViewEdit.Text.Length)
                {
                    m_PropertyGridViewEdit.Text = m_PropertyGridViewEdit.Text.Remove(selectionStart, 1);
                    if (selectionStart > 0)
                        m_PropertyGridViewEdit.SelectionStart = selectionStart;
                }
            }
        }

        internal void HighligtItem(string ItemLabel)
        {
            System.Windows.Forms.GridItem gridroot;
            gridroot = getGridRoot(propgrid.SelectedGridItem);
            if ((gridroot is object) & !PropSplContainer.Panel2Collapsed)
            {
                foreach (System.Windows.Forms.GridItem gritem in gridroot.GridItems)
                {
                    if ((gritem.Label ?? "") == (ItemLabel ?? ""))
                    {
                        propgrid.SelectedGridItem = gritem;
                        return;
                    }
                }
            }
        }

        private int m_InitialColumnWidth;

        public int InitialColumnWidth
        {
            get
            {
                return m_InitialColumnWidth;
            }

            set
            {
                m_InitialColumnWidth = value;
                SetPropertyGridColumnWidth(m_InitialColumnWidth);
            }
        }

        public bool PropertyVisible
        {
            get
            {
                return PropSplContainer.Panel2Collapsed;
            }

            set
            {
                PropSplContainer.Panel2Collapsed = value;
            }
        }

        public object[] SelectedObjects
        {
            get
            {
                return propgrid.SelectedObjects;
            }

            set
            {
                try
                {
                    System.Windows.Forms.Application.DoEvents();
                    System.Windows.Forms.Application.DoEvents();
                    System.Windows.Forms.Application.DoEvents();
                    propgrid.SelectedObjects = null;
                    propgrid.SelectedObjects = value;

                    if (value is null)
                    {
                        SaveButton.Enabled = false;
                        NewButton.Enabled = false;
                        FetchButton.Enabled = false;
                        DeleteButton.Enabled = false;
                        NoteButton.Enabled = false;
                    }
                    else
                    {
                        NoteButton.Enabled = true;
                        SaveButton.Enabled = true;
                        NewButton.Enabled = true;
                        FetchButton.Enabled = true;
                        DeleteButton.Enabled = true;
                    }

                    System.Windows.Forms.Application.DoEvents();
                    System.Windows.Forms.Application.DoEvents();
                    System.Windows.Forms.Application.DoEvents();
                    propgrid.Refresh();
                    System.Windows.Forms.Application.DoEvents();
                    System.Windows.Forms.Application.DoEvents();
                    System.Windows.Forms.Application.DoEvents();
                    System.Windows.Forms.Application.DoEvents();
                    System.Windows.Forms.Application.DoEvents();
                    System.Windows.Forms.Application.DoEvents();
                }
                catch
                {
                }
            }
        }

        public object SelectedObject
        {
            get
            {
                return propgrid.SelectedObject;
            }

            set
            {
                try
                {
                    System.Windows.Forms.Application.DoEvents();
                    System.Windows.Forms.Application.DoEvents();
                    System.Windows.Forms.Application.DoEvents();
                    propgrid.SelectedObject = null;
                    if (value is object)
                    {
                        propgrid.SelectedObject = value;

                        System.Windows.Forms.Application.DoEvents();
                        System.Windows.Forms.Application.DoEvents();
                        System.Windows.Forms.Application.DoEvents();
                        propgrid.Refresh();
                        System.Windows.Forms.Application.DoEvents();
                        System.Windows.Forms.Application.DoEvents();
                        System.Windows.Forms.Application.DoEvents();
                    }

                    SetGridMinHeight();
                }
                catch
                {
                }
                finally
                {
                    if (propgrid.SelectedObject is null)
                    {
                        SaveButton.Enabled = false;
                        NewButton.Enabled = false;
                        FetchButton.Enabled = false;
                        DeleteButton.Enabled = false;
                        NoteButton.Enabled = false;
                        ChkIncludePartList.Enabled = false;
                    }
                    else
                    {
                        NoteButton.Enabled = true;
                        SaveButton.Enabled = true;
                        NewButton.Enabled = true;
                        FetchButton.Enabled = true;
                        DeleteButton.Enabled = true;
                        ChkIncludePartList.Enabled = true;
                    }
                }
            }
        }

        public class MyPropertygrid : System.Windows.Forms.PropertyGrid
        {
            private const int WM_KEYDOWN = 0x100;
            private const int VK_TAB = 0x9;
            protected override bool ProcessKeyPreview(ref System.Windows.Forms.Message m)
            {
                if (m.Msg == WM_KEYDOWN && m.WParam == new System.IntPtr(VK_TAB))
                {
                    System.Windows.Forms.GridItem theItem = SelectedGridItem;
                    if (theItem is null)
                        return false;
                    System.Windows.Forms.GridItem root = theItem;
                    while (root.GridItemType != System.Windows.Forms.GridItemType.Root)
                        root = root.Parent;
                    // To get the list of current displaying property 
                    // in the pagegrid to monitor the tabing when property changed
                    var items = new System.Collections.Generic.List<System.Windows.Forms.GridItem>();
                    FindItems(root, items);
                    int theIndex = items.IndexOf(theItem);
                    if (theIndex + 1 < items.Count)
                    {
                        SelectedGridItem = items[System.Threading.Interlocked.Increment(ref theIndex)];
                        SelectedGridItem.Select();
                        // this will make the value cell in property grid to be editable
                        System.Windows.Forms.SendKeys.SendWait("{F4}");
                    }

                    return true;
                }

                return base.ProcessKeyPreview(ref m);
            }

            private void Form_KeyDown(object sender, System.Windows.Forms.GridItem e)
            {
                this.RectangleToScreen(this.ClientRectangle).Contains(System.Windows.Forms.Cursor.Position);
            }

            private void FindItems(System.Windows.Forms.GridItem item, System.Collections.Generic.List<System.Windows.Forms.GridItem> gridItems)
            {
                switch (item.GridItemType)
                {
                    // Ignore categories

                    case System.Windows.Forms.GridItemType.Category:
                    case System.Windows.Forms.GridItemType.Root:
                        {
                            // Iterate
                            foreach (System.Windows.Forms.GridItem child in item.GridItems)
                                FindItems(child, gridItems);
                            break;
                        }

                    case System.Windows.Forms.GridItemType.Property:
                        {
                            gridItems.Add(item);
                            if (!item.Expanded)
                                break;
                            foreach (System.Windows.Forms.GridItem child in item.GridItems)
                                FindItems(child, gridItems);
                            break;
                        }
                }
            }
        }

        public string Caption
        {
            get
            {
                return lblCatagory.Text;
            }

            set
            {
                lblCatagory.Text = value;
            }
        }

        public bool CaptionFontBold
        {
            get
            {
                return lblCatagory.Font.Bold;
            }

            set
            {
                if (value)
                {
                    lblCatagory.Font = new System.Drawing.Font(lblCatagory.Font, System.Drawing.FontStyle.Bold);
                }
                else
                {
                    lblCatagory.Font = new System.Drawing.Font(lblCatagory.Font, System.Drawing.FontStyle.Regular);
                }
            }
        }

        public bool FetchButtonVisible
        {
            get
            {
                return FetchButton.Visible;
            }

            set
            {
                FetchButton.Visible = value;
            }
        }

        public bool FetchButtonEnabled
        {
            get
            {
                return FetchButton.Enabled;
            }

            set
            {
                FetchButton.Enabled = value;
            }
        }

        public bool ExpandCollapseButtonVisible
        {
            get
            {
                return ExColButton.Visible;
            }

            set
            {
                ExColButton.Visible = value;
            }
        }

        public bool NewButtonVisible
        {
            get
            {
                return NewButton.Visible;
            }

            set
            {
                NewButton.Visible = value;
            }
        }

        public bool IncludeinPartListVisible
        {
            get
            {
                return ChkIncludePartList.Visible;
            }

            set
            {
                ChkIncludePartList.Visible = value;
            }
        }

        public bool SaveButtonVisible
        {
            get
            {
                return SaveButton.Visible;
            }

            set
            {
                SaveButton.Visible = value;
            }
        }

        public bool NoteButtonVisible
        {
            get
            {
                return NoteButton.Visible;
            }

            set
            {
                NoteButton.Visible = value;
            }
        }

        public bool DeleteButtonVisible
        {
            get
            {
                return DeleteButton.Visible;
            }

            set
            {
                DeleteButton.Visible = value;
            }
        }

        public bool DeleteButtonEnabled
        {
            get
            {
                return DeleteButton.Enabled;
            }

            set
            {
                DeleteButton.Enabled = value;
            }
        }

        public bool BtnSortUpEnabled
        {
            get
            {
                return BtnSortUp.Enabled;
            }

            set
            {
                BtnSortUp.Enabled = value;
            }
        }

        public bool BtnSortUpVisible
        {
            get
            {
                return BtnSortUp.Visible;
            }

            set
            {
                BtnSortUp.Visible = value;
            }
        }

        public bool BtnSortDownEnabled
        {
            get
            {
                return BtnSortDown.Enabled;
            }

            set
            {
                BtnSortDown.Enabled = value;
            }
        }

        public bool BtnSortDownVisible
        {
            get
            {
                return BtnSortDown.Visible;
            }

            set
            {
                BtnSortDown.Visible = value;
            }
        }

        // This function adds event handlers to all property grid's child controls.
        private void AddChildControlHandlers()
        {
            // Iterate through each child control
            foreach (System.Windows.Forms.Control ctrl in propgrid.Controls)
                ctrl.MouseClick += new System.Windows.Forms.MouseEventHandler(OnChildControlMouseDown);
            // The grid's edit box, found in InitializeComponent by its type name (absent on Mono).
            if (m_PropertyGridViewEdit != null)
                m_PropertyGridViewEdit.KeyDown += new System.Windows.Forms.KeyEventHandler(OnChildControlKeyDown);
        }

        // Called when a mouse is clicked on any property grid child control.
        // It recalculates the control height and raises the GridMouseClick event.
        private void OnChildControlMouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            propgrid.SuspendLayout();
            if (SelectedObject is object)
            {
                SetGridMinHeight();
            }

            propgrid.ResumeLayout();
            GridMouseClick?.Invoke(this, propgrid.SelectedGridItem);
        }

        private void OnChildControlKeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            GridKeyDown?.Invoke(sender, propgrid.SelectedGridItem);
        }

        private void ExpandORCollapse(object sender, System.EventArgs e)
        {
            if (!PropSplContainer.Panel2Collapsed)
            {
                PropSplContainer.Panel2Collapsed = true;
                ExColButton.Image = ImageList1.Images[0];
                Height = (int)System.Math.Round(ChangeDimValueAccordingToDPI(24, this));
            }
            else
            {
                PropSplContainer.Panel2Collapsed = false;
                ExColButton.Image = ImageList1.Images[1];
                SetGridMinHeight();
            }
        }

        public int SetGridMinHeight()
        {
            try
            {
                if (ographics is null)
                {
                    ographics = CreateGraphics();
                }

                int dpiY = (int)System.Math.Round(Conversions.ToDouble(ographics.DpiY));
                double dpiScale = System.Math.Round(dpiY / 96d, 2);

                System.Windows.Forms.GridItem gridroot;
                gridroot = getGridRoot(propgrid.SelectedGridItem);
                if ((gridroot is object) & !PropSplContainer.Panel2Collapsed)
                {
                    int rowCount = gridroot.GridItems.Count;
                    foreach (System.Windows.Forms.GridItem gritem in gridroot.GridItems)
                        rowCount += getGridCount(gritem);
                    Height = (int)System.Math.Round(dpiScale * 16 * (rowCount + 1) + dpiScale * 20 - dpiScale * 6);
                }
                else
                {
                    Height = (int)System.Math.Round(dpiScale * 16 * 1 + dpiScale * 20 - dpiScale * 12);
                }
            }
            catch (Exception ex)
            {
            }

            return 0;
        }

        private void Editproperties_Load(object sender, System.EventArgs e)
        {
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = false;
            propgrid.BackColor = System.Drawing.SystemColors.ButtonFace;
            propgrid.Dock = System.Windows.Forms.DockStyle.Fill;
            propgrid.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
            propgrid.HelpVisible = false;
            propgrid.LineColor = System.Drawing.SystemColors.Control;
            propgrid.Location = new System.Drawing.Point(0, 0);
            propgrid.Name = "PropGrid";
            propgrid.PropertySort = System.Windows.Forms.PropertySort.NoSort;
            propgrid.SelectedObject = null;
            propgrid.Size = new System.Drawing.Size(Conversions.ToInteger(ChangeDimValueAccordingToDPI(463, this)), Conversions.ToInteger(ChangeDimValueAccordingToDPI(54, this)));
            propgrid.TabIndex = 0;
            propgrid.TabStop = false;
            propgrid.ToolbarVisible = false;
            PropSplContainer.Panel2.Controls.Add(propgrid);
            foreach (System.Windows.Forms.Control ct in propgrid.Controls)
            {
                if ((ct.GetType().Name.ToUpper(resManager.GetEnCurrentCulture()) ?? "") == ("PROPERTYGRIDVIEW" ?? ""))
                {
                    m_PropertyGridView = ct;
                    foreach (System.Windows.Forms.Control otxtctrl in ct.Controls)
                    {
                        if ((otxtctrl.GetType().Name.ToUpper(resManager.GetEnCurrentCulture()) ?? "") == ("GRIDVIEWEDIT" ?? ""))
                        {
                            m_PropertyGridViewEdit = (System.Windows.Forms.TextBox)otxtctrl;
                            break;
                        }
                    }

                    break;
                }
            }
            AddChildControlHandlers();
            SetPropertyGridColumnWidth(m_InitialColumnWidth);
        }

        private void PropGrid_Enter(object sender, System.EventArgs e)
        {
            GridEnter?.Invoke(this, propgrid.SelectedGridItem);
        }

        private void PropGrid_GotFocus(object sender, System.EventArgs e)
        {
            GridEnter?.Invoke(this, propgrid.SelectedGridItem);
        }

        private void PropGrid_SelectedGridItemChanged(object sender, System.Windows.Forms.SelectedGridItemChangedEventArgs e)
        {
            SelectedGridItemChanged?.Invoke(this, e);
        }

        private void PropGrid_PropertyValueChanged(object s, System.Windows.Forms.PropertyValueChangedEventArgs e)
        {
            propgrid.Refresh();
        }

        private System.Windows.Forms.GridItem getGridRoot(System.Windows.Forms.GridItem Item)
        {
            if (Item is object)
            {
                if (Item.GridItemType == System.Windows.Forms.GridItemType.Root)
                {
                    return Item;
                }
                else if (Item.Parent.GridItemType == System.Windows.Forms.GridItemType.Root)
                {
                    return Item.Parent;
                }
                else
                {
                    return getGridRoot(Item.Parent);
                }
            }
            else
                return null;
        }

        private int getGridCount(System.Windows.Forms.GridItem Item)
        {
            int rowCount = 0;
            if (Item is object)
            {
                if (Item.Expanded)
                {
                    rowCount += Item.GridItems.Count;
                    foreach (System.Windows.Forms.GridItem gritem in Item.GridItems)
                        rowCount += getGridCount(gritem);
                }
                else
                {
                    rowCount = 0;
                }
            }
            else
            {
                rowCount = 0;
            }

            return rowCount;
        }

        private void NoteButton_Click(object sender, System.EventArgs e)
        {
            NoteButtonClick?.Invoke(this, e);
        }

        private void FetchButton_Click(object sender, System.EventArgs e)
        {
            FetchButtonClick?.Invoke(this, e);
        }

        private void SaveButton_Click(object sender, System.EventArgs e)
        {
            SaveButtonClick?.Invoke(this, e, propgrid.SelectedGridItem?.Value);
        }

        public void SetPropertyGridColumnWidth(int width)
        {
            System.Windows.Forms.Control propertyGridPage = propgrid.Controls[2];
            System.Type t = propertyGridPage.GetType();
            // Mono's grid has no MoveSplitterTo; there the label column keeps its own width.
            if (t.GetMethod("MoveSplitterTo", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic) != null)
                RunInstanceMethod(t, "MoveSplitterTo", propertyGridPage, new object[] { width });
        }

        private static object RunInstanceMethod(System.Type t, string strMethod, object objInstance, object[] aobjParams)
        {
            var eFlags = System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic;
            return RunMethod(t, strMethod, objInstance, aobjParams, eFlags);
        }

        private static object RunMethod(System.Type t, string strMethod, object objInstance, object[] aobjParams, System.Reflection.BindingFlags eFlags)
        {
            try
            {
                System.Reflection.MethodInfo method;
                method = t.GetMethod(strMethod, eFlags);
                return method.Invoke(objInstance, aobjParams);
            }
            catch
            {
                throw;
            }
        }

        private void NewButton_Click(object sender, System.EventArgs e)
        {
            NewButtonClick?.Invoke(this, e);
        }

        private void DeleteButton_Click(object sender, System.EventArgs e)
        {
            DeleteButtonClick?.Invoke(this, e, propgrid.SelectedGridItem?.Value);
        }

        private void ChkIncludePartList_CheckedChanged(object sender, System.EventArgs e)
        {
            bool isIncluded;
            if (ChkIncludePartList.CheckState == System.Windows.Forms.CheckState.Checked)
            {
                isIncluded = true;
                IncludeInPartListClick?.Invoke(isIncluded);
            }
            else if (ChkIncludePartList.CheckState == System.Windows.Forms.CheckState.Unchecked)
            {
                isIncluded = false;
                IncludeInPartListClick?.Invoke(isIncluded);
            }
        }

        public void ChkPluggedPort_CheckedChanged(object sender, System.EventArgs e)
        {
            bool isPlugged;
            if (ChkPlugPort.CheckState == System.Windows.Forms.CheckState.Checked)
            {
                isPlugged = true;
                PortPluggedClick?.Invoke(isPlugged);
            }
            else if (ChkPlugPort.CheckState == System.Windows.Forms.CheckState.Unchecked)
            {
                isPlugged = false;
                PortPluggedClick?.Invoke(isPlugged);
            }
        }

        private void BtnConfCartridge_Click(object sender, System.EventArgs e)
        {
            ConfigureCartridge?.Invoke(this, e, propgrid.SelectedGridItem?.Value);
        }

        private void BtncmpCardInfo_Click(object sender, System.EventArgs e)
        {
            CompleteCartridgeInfo?.Invoke(this, e, propgrid.SelectedGridItem?.Value);
        }

        private void BtnLineSize_Click(object sender, System.EventArgs e)
        {
            ConnectionLineSize?.Invoke(this, e, propgrid.SelectedGridItem?.Value);
        }

        private void BtnEditData_Click(object sender, System.EventArgs e)
        {
            EditPortConnectionData?.Invoke(this, e, propgrid.SelectedGridItem?.Value);
        }

        private void BtnDocument_Click(object sender, System.EventArgs e)
        {
            FetchDocument?.Invoke(this, e);
        }

        private void BtnCADFiles_Click(object sender, System.EventArgs e)
        {
            FetchCADFiles?.Invoke(this, e);
        }

        public double ChangeDimValueAccordingToDPI(double Value, System.Windows.Forms.Control oControl)
        {
            double dReturnValue = 0d;
            try
            {
                if (oControl is object)
                {
                    if (ographics is null)
                    {
                        ographics = oControl.CreateGraphics();
                    }

                    double dpiRatio = ographics.DpiX / 96f;
                    dReturnValue = Value * dpiRatio;
                }
                else
                {
                    dReturnValue = Value;
                }
            }
            catch (Exception ex)
            {
            }

            return dReturnValue;
        }

        private VestLocalization.ResManager resManager;

        public Editproperties()
        {
            m_InitialColumnWidth = 100;
            resManager = new VestLocalization.ResManager();
            propgrid = new MyPropertygrid();
            // This call is required by the Windows Form Designer.
            InitializeComponent();
            string strformTitle = Text;
            resManager.UpdateFromResourceFile(this.Controls, ref strformTitle);
            Text = strformTitle;
            System.Windows.Forms.ToolTip toolTip = ToolTip1;
            resManager.UpdateToolTipFromResourseFile(this.Controls, ref toolTip);
            ToolTip1 = toolTip;
            m_InitialColumnWidth = (int)System.Math.Round(ChangeDimValueAccordingToDPI(m_InitialColumnWidth, this));
            HighDpiHelper.AdjustControlImagesDpiScale(this);
            PropSplContainer.SplitterDistance = (int)System.Math.Round(ChangeDimValueAccordingToDPI(25, this));
        }

        private void BtnSortDown_Click(object sender, System.EventArgs e)
        {
            BtnSortDownClick?.Invoke(this, e, propgrid.SelectedGridItem?.Value);
        }

        private void BtnSortUp_Click(object sender, System.EventArgs e)
        {
            BtnSortUpClick?.Invoke(this, e, propgrid.SelectedGridItem?.Value);
        }
        internal System.Windows.Forms.SplitContainer PropSplContainer;
        internal System.Windows.Forms.Button ExColButton;
        internal System.Windows.Forms.Panel Panel1;
        internal System.Windows.Forms.ToolTip ToolTip1;
        internal System.Windows.Forms.Panel Panel2;
        internal System.Windows.Forms.Button SaveButton;
        internal System.Windows.Forms.Button FetchButton;
        private System.Windows.Forms.Control m_PropertyGridView;
        private System.Windows.Forms.TextBox m_PropertyGridViewEdit;

        private static System.Drawing.Graphics ographics;
        internal System.Windows.Forms.ImageList ImageList1;
        internal System.Windows.Forms.Button NewButton;
        internal System.Windows.Forms.Button DeleteButton;
        internal System.Windows.Forms.Button NoteButton;
        internal System.Windows.Forms.Label lblCatagory;
        internal System.Windows.Forms.CheckBox ChkIncludePartList;
        internal System.Windows.Forms.Button BtnEditData;
        internal System.Windows.Forms.CheckBox ChkPlugPort;
        internal System.Windows.Forms.Button BtnSortDown;
        internal System.Windows.Forms.Button BtnSortUp;

        private MyPropertygrid _propgrid;

        public virtual MyPropertygrid propgrid
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _propgrid;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_propgrid is object)
                {
                    (_propgrid as System.Windows.Forms.Control).Enter -= this.PropGrid_Enter;
                    (_propgrid as System.Windows.Forms.Control).GotFocus -= this.PropGrid_GotFocus;
                    _propgrid.SelectedGridItemChanged -= this.PropGrid_SelectedGridItemChanged;
                    _propgrid.PropertyValueChanged -= this.PropGrid_PropertyValueChanged;
                }

                _propgrid = value;
                if (_propgrid is object)
                {
                    (_propgrid as System.Windows.Forms.Control).Enter += this.PropGrid_Enter;
                    (_propgrid as System.Windows.Forms.Control).GotFocus += this.PropGrid_GotFocus;
                    _propgrid.SelectedGridItemChanged += this.PropGrid_SelectedGridItemChanged;
                    _propgrid.PropertyValueChanged += this.PropGrid_PropertyValueChanged;
                }
            }
        }
    }
}

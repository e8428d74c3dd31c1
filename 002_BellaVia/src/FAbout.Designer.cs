using System.Runtime.CompilerServices;
using System.Windows.Forms;
using HyDrawControls;
using Microsoft.VisualBasic.CompilerServices;

namespace BellaVia
{
    public partial class FAbout : System.Windows.Forms.Form
    {

        // Form overrides dispose to clean up the component list.
        protected override void Dispose(bool disposing)
        {
            if (disposing && components is object)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        // 'Me.components' is required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(FAbout));
            var _DataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            var _DataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            var _DataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            var _DataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            _BtnHistry = new System.Windows.Forms.Button();
            _BtnHistry.Click += new System.EventHandler(ButtonHistory_Click);
            _LblHding = new System.Windows.Forms.Label();
            _LblVersion = new System.Windows.Forms.Label();
            _LblCpyRight = new System.Windows.Forms.Label();
            _LblCpyRight.Click += new System.EventHandler(LblCpyRight_Click);
            _LblBuild = new System.Windows.Forms.Label();
            _PicBoxHyDraw = new System.Windows.Forms.PictureBox();
            _BtnChkUpdts = new System.Windows.Forms.Button();
            _BtnChkUpdts.Click += new System.EventHandler(BtnChkUpdts_Click);
            _DGVHistory = new System.Windows.Forms.DataGridView();
            _ColName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            _ColVersion = new System.Windows.Forms.DataGridViewTextBoxColumn();
            _ColDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            _GrpLine = new GroupLine();
            _BtnOk = new System.Windows.Forms.Button();
            _BtnOk.Click += new System.EventHandler(BtnOk_Click);
            _ToolTipArrBtn = new System.Windows.Forms.ToolTip(components);
            _PanelTop = new System.Windows.Forms.Panel();
            _PanelBtm = new System.Windows.Forms.Panel();
            _Lblmsg = new System.Windows.Forms.Label();
            _DataGridViewTextBoxColumn1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            _DataGridViewTextBoxColumn2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            _DataGridViewTextBoxColumn3 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)_PicBoxHyDraw).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_DGVHistory).BeginInit();
            _PanelTop.SuspendLayout();
            _PanelBtm.SuspendLayout();
            SuspendLayout();
            // 
            // BtnHistry
            // 
            _BtnHistry.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right);
            _BtnHistry.BackgroundImage = (System.Drawing.Image)resources.GetObject("_BtnHistry.BackgroundImage");
            _BtnHistry.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            _BtnHistry.Location = new System.Drawing.Point(455, 131);
            _BtnHistry.Name = "_BtnHistry";
            _BtnHistry.Size = new System.Drawing.Size(25, 27);
            _BtnHistry.TabIndex = 0;
            _BtnHistry.Tag = "Right";
            _ToolTipArrBtn.SetToolTip(_BtnHistry, "Show installed updates");
            // 
            // LblHding
            // 
            _LblHding.Font = new System.Drawing.Font("Arial", 24f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
            _LblHding.Location = new System.Drawing.Point(11, 0);
            _LblHding.MaximumSize = new System.Drawing.Size(477, 36);
            _LblHding.Name = "_LblHding";
            _LblHding.Size = new System.Drawing.Size(477, 36);
            _LblHding.TabIndex = 2;
            _LblHding.Text = "HyDraw Library Manager 2026";
            // 
            // LblVersion
            // 
            _LblVersion.AutoSize = true;
            _LblVersion.Font = new System.Drawing.Font("Arial", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
            _LblVersion.Location = new System.Drawing.Point(100, 46);
            _LblVersion.Name = "_LblVersion";
            _LblVersion.Size = new System.Drawing.Size(57, 15);
            _LblVersion.TabIndex = 3;
            _LblVersion.Text = "Version:  ";
            // 
            // LblCpyRight
            // 
            _LblCpyRight.AutoSize = true;
            _LblCpyRight.Font = new System.Drawing.Font("Arial", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
            _LblCpyRight.Location = new System.Drawing.Point(100, 84);
            _LblCpyRight.Name = "_LblCpyRight";
            _LblCpyRight.Size = new System.Drawing.Size(207, 15);
            _LblCpyRight.TabIndex = 3;
            _LblCpyRight.Text = "© 2023 Example Corp. All rights reserved.";
            // 
            // LblBuild
            // 
            _LblBuild.AutoSize = true;
            _LblBuild.Font = new System.Drawing.Font("Arial", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
            _LblBuild.Location = new System.Drawing.Point(100, 65);
            _LblBuild.Name = "_LblBuild";
            _LblBuild.Size = new System.Drawing.Size(38, 15);
            _LblBuild.TabIndex = 5;
            _LblBuild.Text = "Build:";
            // 
            // PicBoxHyDraw
            // 
            _PicBoxHyDraw.BackgroundImage = (System.Drawing.Image)resources.GetObject("_PicBoxHyDraw.BackgroundImage");
            _PicBoxHyDraw.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            _PicBoxHyDraw.Location = new System.Drawing.Point(21, 49);
            _PicBoxHyDraw.Name = "_PicBoxHyDraw";
            _PicBoxHyDraw.Size = new System.Drawing.Size(72, 74);
            _PicBoxHyDraw.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            _PicBoxHyDraw.TabIndex = 1;
            _PicBoxHyDraw.TabStop = false;
            // 
            // BtnChkUpdts
            // 
            _BtnChkUpdts.AutoSize = true;
            _BtnChkUpdts.Location = new System.Drawing.Point(20, 128);
            _BtnChkUpdts.Name = "_BtnChkUpdts";
            _BtnChkUpdts.Size = new System.Drawing.Size(138, 30);
            _BtnChkUpdts.TabIndex = 8;
            _BtnChkUpdts.Text = "Check for updates";
            // 
            // DGVHistory
            // 
            _DGVHistory.AccessibleDescription = "Shows installed  versions of HLM, SPs and Hotfixes";
            _DGVHistory.AccessibleName = "DGVHistory";
            _DGVHistory.AllowUserToAddRows = false;
            _DGVHistory.AllowUserToDeleteRows = false;
            _DGVHistory.AllowUserToResizeColumns = false;
            _DGVHistory.AllowUserToResizeRows = false;
            _DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke;
            _DGVHistory.AlternatingRowsDefaultCellStyle = _DataGridViewCellStyle1;
            _DGVHistory.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            _DGVHistory.BackgroundColor = System.Drawing.SystemColors.Window;
            _DGVHistory.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            _DGVHistory.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single;
            _DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            _DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
            _DataGridViewCellStyle2.Font = new System.Drawing.Font("Segoe UI", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
            _DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            _DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            _DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            _DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            _DGVHistory.ColumnHeadersDefaultCellStyle = _DataGridViewCellStyle2;
            _DGVHistory.ColumnHeadersHeight = 29;
            _DGVHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            _DGVHistory.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] { _ColName, _ColVersion, _ColDate });
            _DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            _DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window;
            _DataGridViewCellStyle3.Font = new System.Drawing.Font("Segoe UI", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
            _DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText;
            _DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            _DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            _DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            _DGVHistory.DefaultCellStyle = _DataGridViewCellStyle3;
            _DGVHistory.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
            _DGVHistory.Location = new System.Drawing.Point(21, 4);
            _DGVHistory.Name = "_DGVHistory";
            _DGVHistory.ReadOnly = true;
            _DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            _DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control;
            _DataGridViewCellStyle4.Font = new System.Drawing.Font("Segoe UI", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
            _DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText;
            _DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            _DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            _DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            _DGVHistory.RowHeadersDefaultCellStyle = _DataGridViewCellStyle4;
            _DGVHistory.RowHeadersVisible = false;
            _DGVHistory.RowHeadersWidth = 51;
            _DGVHistory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            _DGVHistory.Size = new System.Drawing.Size(458, 171);
            _DGVHistory.TabIndex = 9;
            // 
            // Name
            // 
            _ColName.HeaderText = "Name";
            _ColName.MinimumWidth = 41;
            _ColName.Name = "_ColName";
            _ColName.ReadOnly = true;
            // 
            // Version
            // 
            _ColVersion.HeaderText = "Build Version";
            _ColVersion.MinimumWidth = 75;
            _ColVersion.Name = "_ColVersion";
            _ColVersion.ReadOnly = true;
            _ColVersion.Visible = false;
            // 
            // Date
            // 
            _ColDate.HeaderText = "Installation Date";
            _ColDate.MinimumWidth = 90;
            _ColDate.Name = "_ColDate";
            _ColDate.ReadOnly = true;
            // 
            // GrpLine
            // 
            _GrpLine.AccessibleName = "GroupLine";
            _GrpLine.Caption = "";
            _GrpLine.LineColor = System.Drawing.Color.DarkGray;
            _GrpLine.Location = new System.Drawing.Point(10, 156);
            _GrpLine.Margin = new System.Windows.Forms.Padding(0);
            _GrpLine.Name = "_GrpLine";
            _GrpLine.Size = new System.Drawing.Size(476, 11);
            _GrpLine.TabIndex = 10;
            _GrpLine.TextColor = System.Drawing.Color.Black;
            _GrpLine.Visible = false;
            // 
            // BtnOk
            // 
            _BtnOk.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right);
            _BtnOk.Location = new System.Drawing.Point(375, 131);
            _BtnOk.Name = "_BtnOk";
            _BtnOk.Size = new System.Drawing.Size(75, 27);
            _BtnOk.TabIndex = 11;
            _BtnOk.Text = "OK";
            // 
            // PanelTop
            // 
            _PanelTop.Controls.Add(_BtnOk);
            _PanelTop.Controls.Add(_BtnChkUpdts);
            _PanelTop.Controls.Add(_BtnHistry);
            _PanelTop.Controls.Add(_GrpLine);
            _PanelTop.Controls.Add(_LblBuild);
            _PanelTop.Controls.Add(_LblCpyRight);
            _PanelTop.Controls.Add(_LblVersion);
            _PanelTop.Controls.Add(_LblHding);
            _PanelTop.Controls.Add(_PicBoxHyDraw);
            _PanelTop.Dock = System.Windows.Forms.DockStyle.Top;
            _PanelTop.Location = new System.Drawing.Point(0, 0);
            _PanelTop.Margin = new System.Windows.Forms.Padding(10);
            _PanelTop.Name = "_PanelTop";
            _PanelTop.Size = new System.Drawing.Size(499, 167);
            _PanelTop.TabIndex = 13;
            // 
            // PanelBtm
            // 
            _PanelBtm.Controls.Add(_Lblmsg);
            _PanelBtm.Controls.Add(_DGVHistory);
            _PanelBtm.Location = new System.Drawing.Point(-1, 159);
            _PanelBtm.Name = "_PanelBtm";
            _PanelBtm.Padding = new System.Windows.Forms.Padding(10);
            _PanelBtm.Size = new System.Drawing.Size(485, 187);
            _PanelBtm.TabIndex = 14;
            // 
            // Lblmsg
            // 
            _Lblmsg.AutoSize = true;
            _Lblmsg.BackColor = System.Drawing.Color.White;
            _Lblmsg.Font = new System.Drawing.Font("Segoe UI", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
            _Lblmsg.ForeColor = System.Drawing.Color.Blue;
            _Lblmsg.Location = new System.Drawing.Point(155, 83);
            _Lblmsg.Name = "_Lblmsg";
            _Lblmsg.Size = new System.Drawing.Size(132, 17);
            _Lblmsg.TabIndex = 10;
            _Lblmsg.Text = "No updates available";
            // 
            // DataGridViewTextBoxColumn1
            // 
            _DataGridViewTextBoxColumn1.HeaderText = "Name";
            _DataGridViewTextBoxColumn1.MinimumWidth = 41;
            _DataGridViewTextBoxColumn1.Name = "_DataGridViewTextBoxColumn1";
            _DataGridViewTextBoxColumn1.Width = 227;
            // 
            // DataGridViewTextBoxColumn2
            // 
            _DataGridViewTextBoxColumn2.HeaderText = "Build Version";
            _DataGridViewTextBoxColumn2.MinimumWidth = 75;
            _DataGridViewTextBoxColumn2.Name = "_DataGridViewTextBoxColumn2";
            _DataGridViewTextBoxColumn2.Visible = false;
            _DataGridViewTextBoxColumn2.Width = 125;
            // 
            // DataGridViewTextBoxColumn3
            // 
            _DataGridViewTextBoxColumn3.HeaderText = "Installation Date";
            _DataGridViewTextBoxColumn3.MinimumWidth = 90;
            _DataGridViewTextBoxColumn3.Name = "_DataGridViewTextBoxColumn3";
            _DataGridViewTextBoxColumn3.Width = 226;
            // 
            // FAbout
            // 
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            ClientSize = new System.Drawing.Size(499, 346);
            Controls.Add(_PanelBtm);
            Controls.Add(_PanelTop);
            Font = new System.Drawing.Font("Segoe UI", 9f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            KeyPreview = true;
            MaximizeBox = false;
            MaximumSize = new System.Drawing.Size(515, 485);
            MinimizeBox = false;
            Name = "FAbout";
            ShowIcon = false;
            ShowInTaskbar = false;
            StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            Text = "About HyDraw Library Manager";
            ((System.ComponentModel.ISupportInitialize)_PicBoxHyDraw).EndInit();
            ((System.ComponentModel.ISupportInitialize)_DGVHistory).EndInit();
            _PanelTop.ResumeLayout(false);
            _PanelTop.PerformLayout();
            _PanelBtm.ResumeLayout(false);
            _PanelBtm.PerformLayout();
            ResumeLayout(false);
        }

        internal virtual System.Windows.Forms.DataGridView DGVHistory
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _DGVHistory;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _DGVHistory = value;
            }
        }

        private System.Windows.Forms.DataGridView _DGVHistory;

        internal virtual System.Windows.Forms.Panel PanelBtm
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _PanelBtm;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _PanelBtm = value;
            }
        }

        private System.Windows.Forms.Panel _PanelBtm;

        internal virtual System.Windows.Forms.DataGridViewTextBoxColumn ColName
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ColName;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ColName = value;
            }
        }

        private System.Windows.Forms.DataGridViewTextBoxColumn _ColName;

        internal virtual System.Windows.Forms.DataGridViewTextBoxColumn ColVersion
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ColVersion;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ColVersion = value;
            }
        }

        private System.Windows.Forms.DataGridViewTextBoxColumn _ColVersion;

        internal virtual System.Windows.Forms.DataGridViewTextBoxColumn ColDate
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _ColDate;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ColDate = value;
            }
        }

        private System.Windows.Forms.DataGridViewTextBoxColumn _ColDate;

        internal virtual System.Windows.Forms.Label Lblmsg
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _Lblmsg;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _Lblmsg = value;
            }
        }

        private System.Windows.Forms.Label _Lblmsg;

        internal virtual System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn1
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _DataGridViewTextBoxColumn1;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _DataGridViewTextBoxColumn1 = value;
            }
        }

        private System.Windows.Forms.DataGridViewTextBoxColumn _DataGridViewTextBoxColumn1;

        internal virtual System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn2
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _DataGridViewTextBoxColumn2;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _DataGridViewTextBoxColumn2 = value;
            }
        }

        private System.Windows.Forms.DataGridViewTextBoxColumn _DataGridViewTextBoxColumn2;

        internal virtual System.Windows.Forms.DataGridViewTextBoxColumn DataGridViewTextBoxColumn3
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            get
            {
                return _DataGridViewTextBoxColumn3;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _DataGridViewTextBoxColumn3 = value;
            }
        }

        private System.Windows.Forms.DataGridViewTextBoxColumn _DataGridViewTextBoxColumn3;

        internal virtual System.Windows.Forms.Button BtnHistry
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _BtnHistry;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_BtnHistry != null)
                {
                    _BtnHistry.Click -= ButtonHistory_Click;
                }

                _BtnHistry = value;
                if (_BtnHistry != null)
                {
                    _BtnHistry.Click += ButtonHistory_Click;
                }
            }
        }

        internal virtual PictureBox PicBoxHyDraw
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _PicBoxHyDraw;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PicBoxHyDraw = value;
            }
        }

        internal virtual Label LblHding
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _LblHding;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LblHding = value;
            }
        }

        internal virtual Label LblVersion
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _LblVersion;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LblVersion = value;
            }
        }

        internal virtual Label LblCpyRight
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _LblCpyRight;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_LblCpyRight != null)
                {
                    _LblCpyRight.Click -= LblCpyRight_Click;
                }

                _LblCpyRight = value;
                if (_LblCpyRight != null)
                {
                    _LblCpyRight.Click += LblCpyRight_Click;
                }
            }
        }

        internal virtual Label LblBuild
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _LblBuild;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _LblBuild = value;
            }
        }

        internal virtual Button BtnChkUpdts
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _BtnChkUpdts;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_BtnChkUpdts != null)
                {
                    _BtnChkUpdts.Click -= BtnChkUpdts_Click;
                }

                _BtnChkUpdts = value;
                if (_BtnChkUpdts != null)
                {
                    _BtnChkUpdts.Click += BtnChkUpdts_Click;
                }
            }
        }

        internal virtual GroupLine GrpLine
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _GrpLine;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GrpLine = value;
            }
        }

        internal virtual ToolTip ToolTipArrBtn
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _ToolTipArrBtn;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ToolTipArrBtn = value;
            }
        }

        internal virtual Panel PanelTop
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _PanelTop;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PanelTop = value;
            }
        }

        internal virtual Button BtnOk
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _BtnOk;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_BtnOk != null)
                {
                    _BtnOk.Click -= BtnOk_Click;
                }

                _BtnOk = value;
                if (_BtnOk != null)
                {
                    _BtnOk.Click += BtnOk_Click;
                }
            }
        }
        private Button _BtnHistry;
        private PictureBox _PicBoxHyDraw;
        private Label _LblHding;
        private Label _LblVersion;
        private Label _LblCpyRight;
        private Label _LblBuild;
        private Button _BtnChkUpdts;
        private GroupLine _GrpLine;
        private ToolTip _ToolTipArrBtn;
        private Panel _PanelTop;
        private Button _BtnOk;
    }
}

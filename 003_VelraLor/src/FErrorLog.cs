/*
 * The import log of the Import from Excel wizard: a read-only list of lines that the wizard clears
 * and writes before it shows the dialog.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace VelraLor
{
    public class FErrorLog : Form
    {
        internal TextBox TxtLog;
        internal Button BtnClose;

        public FErrorLog() : this(false)
        {
        }

        /// <summary>The connection log differs from the model log only in its caption.</summary>
        public FErrorLog(bool isConnection)
        {
            InitializeComponent();
            Text = isConnection ? "Import Connection Data Log" : "Import Model Data Log";
        }

        public void ClearLog()
        {
            TxtLog.Clear();
        }

        /// <summary>
        /// Each call adds one line plus a line break, so lines stack in call order until ClearLog
        /// empties the box.
        /// </summary>
        public void WriteErrorLog(string line)
        {
            TxtLog.AppendText(line + Environment.NewLine);
        }

        /// <summary>
        /// BtnClose is both AcceptButton and CancelButton and returns OK, so Enter, Escape and the
        /// button all close the dialog alike; word wrap off with both scroll bars keeps each long
        /// line on one row.
        /// </summary>
        private void InitializeComponent()
        {
            TxtLog = new TextBox();
            BtnClose = new Button();
            SuspendLayout();
            TxtLog.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            TxtLog.Location = new Point(8, 8);
            TxtLog.Multiline = true;
            TxtLog.Name = "TxtLog";
            TxtLog.ReadOnly = true;
            TxtLog.ScrollBars = ScrollBars.Both;
            TxtLog.Size = new Size(468, 300);
            TxtLog.WordWrap = false;
            BtnClose.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            BtnClose.DialogResult = DialogResult.OK;
            BtnClose.Location = new Point(401, 316);
            BtnClose.Name = "BtnClose";
            BtnClose.Size = new Size(75, 23);
            BtnClose.Text = "Close";
            AcceptButton = BtnClose;
            CancelButton = BtnClose;
            ClientSize = new Size(484, 347);
            Controls.Add(TxtLog);
            Controls.Add(BtnClose);
            MinimizeBox = false;
            MaximizeBox = false;
            Name = "FErrorLog";
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            ResumeLayout(false);
            PerformLayout();
        }
    }
}

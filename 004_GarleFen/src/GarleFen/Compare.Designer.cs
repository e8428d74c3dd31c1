namespace GarleFen
{
    using System.Resources;
    using System.Windows.Forms;
    using VestLocalization;
    public partial class Compare : System.Windows.Forms.Form
    {
        private System.String strSymbolLibraryPath;
        private System.String cLibraryName;
        private System.String Dname;
        private static System.Object resManager;
        System.ComponentModel.IContainer components;
        internal System.Windows.Forms.Panel PanelBottom;
        internal System.Windows.Forms.Panel PanelTop;
        internal System.Windows.Forms.SplitContainer SplitContainer1;
        internal System.Windows.Forms.Label LabelMyLibrary;
        internal System.Windows.Forms.PictureBox PictureBox1;
        internal System.Windows.Forms.Label LabelModified;
        internal System.Windows.Forms.Button ButtonReplace;
        internal System.Windows.Forms.PictureBox PictureBox2;
        internal System.Windows.Forms.Button ButtonPrevious;
        internal System.Windows.Forms.Button ButtonNext;
        internal System.Windows.Forms.Button ButtonClose;
        internal System.Windows.Forms.LinkLabel CmpLnkLabelDetails;
        internal System.Windows.Forms.LinkLabel CmpLnkLblDetailsMod;
        internal System.Windows.Forms.Button ButtonRemove;

        public static void SetResourceManager(ResManager oResourceManager)
        {
            resManager = oResourceManager;
        }

        private byte[] ImageToByte(System.String FilePath)
        {
            try
            {
                byte[] bImageBytes;
                using (System.IO.FileStream objFileStream = new System.IO.FileStream(FilePath, System.IO.FileMode.Open, System.IO.FileAccess.Read))
                {
                    bImageBytes = new byte[(int)objFileStream.Length];
                    objFileStream.Read(bImageBytes, 0, (int)objFileStream.Length);
                    objFileStream.Close();
                }
                System.Windows.Forms.Application.DoEvents();
                System.Windows.Forms.Application.DoEvents();
                System.Windows.Forms.Application.DoEvents();
                return bImageBytes;
            }
            catch (System.Exception ex)
            {
                return null;
            }
        }

        private void ButtonClose_Click(System.Object sender, System.EventArgs e)
        {
            oCollection = null;
            this.Close();
        }
    }
}

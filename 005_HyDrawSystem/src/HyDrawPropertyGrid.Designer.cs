namespace HyDrawSystem
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class HyDrawPropertyGrid : System.Windows.Forms.UserControl
    {
        private object varSelectedObject;
        private object[] varSelectedObjects;
        private bool VarCompleteCardgInfoVisible;
        private bool VarConfCardgVisible;
        public static System.Drawing.Graphics gph;

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;


        internal System.Windows.Forms.Panel Panel1;
        internal System.Windows.Forms.Panel Panel2;
        internal System.Windows.Forms.Panel PanelSymbol;
        internal Editproperties PropSymbolGrid;
        internal System.Windows.Forms.Panel PanelDesignData;
        internal Editproperties PropDesignReqrmentGrid;
        internal System.Windows.Forms.Panel PanelModelData;
        internal Editproperties PropModelDataGrid;
        internal System.Windows.Forms.Panel PanelAccessories;
        internal Editproperties PropAccessoriesGrid;
        internal System.Windows.Forms.Panel PanelLinkedDocument;
        internal Editproperties PropLinkedDocument;
        internal Editproperties PropSysAccessoriesGrid;
        internal Editproperties PropLinkedCADFiles;
        internal System.Windows.Forms.Panel PanelLinkedCADFiles;
        internal System.Windows.Forms.Panel PanelSystemAccessories;
        internal System.Windows.Forms.Panel PanelNetList;
        internal Editproperties PropNetListGrid;
        internal Editproperties PropSysSubSystemGrid;
        internal System.Windows.Forms.Panel PanelSubSytem;
    }
}

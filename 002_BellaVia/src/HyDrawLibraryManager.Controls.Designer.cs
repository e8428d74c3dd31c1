using System.Windows.Forms;

namespace BellaVia
{
    public partial class HyDrawLibraryManager : Form
    {
        // The controls InitializeComponent (HyDrawLibraryManager.Layout.Designer.cs) creates.
        private System.ComponentModel.IContainer components;
        internal StatusStrip StatusStrip;
        internal ToolStripStatusLabel ToolStripStatusLabel;
        internal ToolTip ToolTip;
        internal ToolStripMenuItem FileToolStripMenuItem;
        internal MenuStrip MenuStrip;
        internal ToolStrip ToolStrip1;
        internal ToolStripButton tsbComponents;
        internal ToolStripButton tsbAccessories;
        internal ToolStripSeparator ToolStripSeparator7;
        internal ToolStripButton tsbExternalPorts;
        internal ToolStripButton tsbConnections;
        internal ToolStripSeparator ToolStripSeparator8;
        internal ToolStripButton tsbSubSystems;
        internal ToolStripLabel ToolStripLabel1;
        internal Panel ChildWindowToolBarPanel;
        internal ToolStrip ToolStrip2;
        internal ToolStripButton tsbutCloseChildWindow;
        internal ToolStripDropDownButton tsbManageList;
        internal ToolStripMenuItem tsbManufacturer;
        internal ToolStripMenuItem tsbCavityFootprintInterface;
        internal ToolStripSeparator tsbManageListSeparator;
        internal ToolStripButton tsbComponentTypes;
        internal ToolStripButton tsbConnectionLine;
        internal ToolStripSeparator tsbcompTypeSeparator;
        internal ToolStripButton tsbcompDisplayFormats;
        internal ToolStripButton tsbCompDesignProps;
        internal ToolStripButton tsbComModelProps;
        internal ToolStripButton tsbChildWindowName;
        internal ToolStripSeparator tsbLinkDocsSeparator;
        internal ToolStripButton tsbutSymbolView;
        internal ToolStripButton tsbCADFiles;
        internal ToolStripButton tsbDocuments;
        internal ToolStripButton tsbutModelDataView;
        internal MenuStrip MiniToolBarMenuStrip;
        internal ToolStripMenuItem tsbAbout;
        internal ToolStripMenuItem tsbHelp;
        internal ToolStripMenuItem tsbsettings;
        internal ToolStripMenuItem tsbupdatesymbol;
        internal ToolStripMenuItem tsbHome;
        internal ContextMenuStrip ContextMenuStrip1;
        internal ToolStripMenuItem DocumentsToolStripMenuItem;
        internal ToolStripMenuItem CADFilesToolStripMenuItem;
        internal ToolStripSeparator ToolStripSeparator1;
        internal ToolStripMenuItem ComponentTypesToolStripMenuItem;
        internal PictureBox PictureBoxHome;
        internal LinkLabel LnkLblWhatsNew;
        internal LinkLabel LnkLblContactUs;
        internal Label LblCopyRightYear;
        internal Label Label1;
    }
}

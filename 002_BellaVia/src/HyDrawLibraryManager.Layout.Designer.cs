using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

namespace BellaVia
{
    public partial class HyDrawLibraryManager : Form
    {
        [DebuggerStepThrough]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(HyDrawLibraryManager));
            StatusStrip = new StatusStrip();
            ToolStripStatusLabel = new ToolStripStatusLabel();
            ToolTip = new ToolTip(components);
            FileToolStripMenuItem = new ToolStripMenuItem();
            MenuStrip = new MenuStrip();
            ToolStrip1 = new ToolStrip();
            tsbComponents = new ToolStripButton();
            tsbAccessories = new ToolStripButton();
            ToolStripSeparator7 = new ToolStripSeparator();
            tsbExternalPorts = new ToolStripButton();
            tsbConnections = new ToolStripButton();
            ToolStripSeparator8 = new ToolStripSeparator();
            tsbSubSystems = new ToolStripButton();
            ToolStripLabel1 = new ToolStripLabel();
            ChildWindowToolBarPanel = new Panel();
            ToolStrip2 = new ToolStrip();
            tsbutCloseChildWindow = new ToolStripButton();
            tsbManageList = new ToolStripDropDownButton();
            tsbManufacturer = new ToolStripMenuItem();
            tsbCavityFootprintInterface = new ToolStripMenuItem();
            tsbManageListSeparator = new ToolStripSeparator();
            tsbComponentTypes = new ToolStripButton();
            tsbConnectionLine = new ToolStripButton();
            tsbcompTypeSeparator = new ToolStripSeparator();
            tsbcompDisplayFormats = new ToolStripButton();
            tsbCompDesignProps = new ToolStripButton();
            tsbComModelProps = new ToolStripButton();
            tsbChildWindowName = new ToolStripButton();
            tsbLinkDocsSeparator = new ToolStripSeparator();
            tsbutSymbolView = new ToolStripButton();
            tsbCADFiles = new ToolStripButton();
            tsbDocuments = new ToolStripButton();
            tsbutModelDataView = new ToolStripButton();
            MiniToolBarMenuStrip = new MenuStrip();
            tsbAbout = new ToolStripMenuItem();
            tsbHelp = new ToolStripMenuItem();
            tsbsettings = new ToolStripMenuItem();
            tsbupdatesymbol = new ToolStripMenuItem();
            tsbHome = new ToolStripMenuItem();
            ContextMenuStrip1 = new ContextMenuStrip(components);
            DocumentsToolStripMenuItem = new ToolStripMenuItem();
            CADFilesToolStripMenuItem = new ToolStripMenuItem();
            ToolStripSeparator1 = new ToolStripSeparator();
            ComponentTypesToolStripMenuItem = new ToolStripMenuItem();
            PictureBoxHome = new PictureBox();
            LnkLblWhatsNew = new LinkLabel();
            LnkLblContactUs = new LinkLabel();
            LblCopyRightYear = new Label();
            Label1 = new Label();
            StatusStrip.SuspendLayout();
            MenuStrip.SuspendLayout();
            ToolStrip1.SuspendLayout();
            ChildWindowToolBarPanel.SuspendLayout();
            ToolStrip2.SuspendLayout();
            MiniToolBarMenuStrip.SuspendLayout();
            ContextMenuStrip1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)PictureBoxHome).BeginInit();
            SuspendLayout();

            // StatusStrip
            StatusStrip.AccessibleName = "StatusStrip";
            // Mono sizes the strip to its empty label (5 px) and the What's New / Contact Us links cover the child window.
            StatusStrip.AutoSize = false;
            StatusStrip.BackColor = SystemColors.GradientInactiveCaption;
            StatusStrip.ImageScalingSize = new Size(28, 28);
            StatusStrip.Items.AddRange(new ToolStripItem[] { ToolStripStatusLabel });
            StatusStrip.Location = new Point(0, 649);
            StatusStrip.Name = "StatusStrip";
            StatusStrip.Size = new Size(994, 22);
            StatusStrip.TabIndex = 7;
            StatusStrip.Text = "StatusStrip";

            // ToolStripStatusLabel
            ToolStripStatusLabel.AccessibleName = "ToolStripStatusLabel";
            ToolStripStatusLabel.Name = "ToolStripStatusLabel";
            ToolStripStatusLabel.Size = new Size(0, 17);

            // FileToolStripMenuItem
            FileToolStripMenuItem.AccessibleName = "FileToolStripMenuItem";
            FileToolStripMenuItem.Name = "FileToolStripMenuItem";
            FileToolStripMenuItem.Size = new Size(137, 20);
            FileToolStripMenuItem.Text = "Don't delete the menu";

            // MenuStrip
            MenuStrip.AccessibleName = "MenuStrip";
            MenuStrip.ImageScalingSize = new Size(28, 28);
            MenuStrip.Items.AddRange(new ToolStripItem[] { FileToolStripMenuItem });
            MenuStrip.Location = new Point(0, 0);
            MenuStrip.Name = "MenuStrip";
            MenuStrip.Size = new Size(994, 24);
            MenuStrip.TabIndex = 5;
            MenuStrip.Text = "MenuStrip";
            MenuStrip.Visible = false;

            // ToolStrip1
            ToolStrip1.AccessibleName = "ToolStrip1";
            ToolStrip1.BackColor = SystemColors.GradientInactiveCaption;
            ToolStrip1.GripStyle = ToolStripGripStyle.Hidden;
            ToolStrip1.ImageScalingSize = new Size(28, 28);
            ToolStrip1.Items.AddRange(new ToolStripItem[] { tsbComponents, tsbAccessories, ToolStripSeparator7, tsbExternalPorts, tsbConnections, ToolStripSeparator8, tsbSubSystems, ToolStripLabel1 });
            ToolStrip1.Location = new Point(0, 0);
            ToolStrip1.Name = "ToolStrip1";
            ToolStrip1.Padding = new Padding(2, 0, 3, 4);
            ToolStrip1.Size = new Size(994, 58);
            ToolStrip1.TabIndex = 32;
            ToolStrip1.Text = "ToolStrip1";

            // tsbComponents
            tsbComponents.AccessibleName = "tsbComponents";
            tsbComponents.Image = (System.Drawing.Image)resources.GetObject("tsbComponents.Image");
            tsbComponents.ImageAlign = ContentAlignment.TopCenter;
            tsbComponents.ImageScaling = ToolStripItemImageScaling.None;
            tsbComponents.ImageTransparentColor = Color.Magenta;
            tsbComponents.Margin = new Padding(3, 1, 4, 2);
            tsbComponents.Name = "tsbComponents";
            tsbComponents.Size = new Size(80, 51);
            tsbComponents.Text = "Components";
            tsbComponents.TextImageRelation = TextImageRelation.ImageAboveText;
            tsbComponents.ToolTipText = "Manage Components";
            tsbComponents.Click += butMangeCompLibrary_Click;

            // tsbAccessories
            tsbAccessories.AccessibleName = "tsbAccessories";
            tsbAccessories.Image = (System.Drawing.Image)resources.GetObject("tsbAccessories.Image");
            tsbAccessories.ImageAlign = ContentAlignment.TopCenter;
            tsbAccessories.ImageScaling = ToolStripItemImageScaling.None;
            tsbAccessories.ImageTransparentColor = Color.Magenta;
            tsbAccessories.Margin = new Padding(1, 1, 0, 0);
            tsbAccessories.Name = "tsbAccessories";
            tsbAccessories.Size = new Size(72, 53);
            tsbAccessories.Text = "Accessories";
            tsbAccessories.TextImageRelation = TextImageRelation.ImageAboveText;
            tsbAccessories.ToolTipText = "Manage Accessories";
            tsbAccessories.Click += butManageAccryLibrary_Click;

            // ToolStripSeparator7
            ToolStripSeparator7.AccessibleName = "ToolStripSeparator7";
            ToolStripSeparator7.Margin = new Padding(2, 0, 11, 0);
            ToolStripSeparator7.MergeIndex = 0;
            ToolStripSeparator7.Name = "ToolStripSeparator7";
            ToolStripSeparator7.Size = new Size(6, 54);

            // tsbExternalPorts
            tsbExternalPorts.AccessibleName = "tsbExternalPorts";
            tsbExternalPorts.Image = (System.Drawing.Image)resources.GetObject("tsbExternalPorts.Image");
            tsbExternalPorts.ImageAlign = ContentAlignment.TopCenter;
            tsbExternalPorts.ImageScaling = ToolStripItemImageScaling.None;
            tsbExternalPorts.ImageTransparentColor = Color.Magenta;
            tsbExternalPorts.Margin = new Padding(0, 1, 4, 2);
            tsbExternalPorts.Name = "tsbExternalPorts";
            tsbExternalPorts.Size = new Size(82, 51);
            tsbExternalPorts.Text = "External Ports";
            tsbExternalPorts.TextAlign = ContentAlignment.BottomCenter;
            tsbExternalPorts.TextImageRelation = TextImageRelation.ImageAboveText;
            tsbExternalPorts.ToolTipText = "Manage External Ports";
            tsbExternalPorts.Click += butManageExternalPorts_Click;

            // tsbConnections
            tsbConnections.AccessibleName = "tsbConnections";
            tsbConnections.Image = (System.Drawing.Image)resources.GetObject("tsbConnections.Image");
            tsbConnections.ImageAlign = ContentAlignment.TopCenter;
            tsbConnections.ImageScaling = ToolStripItemImageScaling.None;
            tsbConnections.ImageTransparentColor = Color.Magenta;
            tsbConnections.Margin = new Padding(5, 1, 0, 2);
            tsbConnections.Name = "tsbConnections";
            tsbConnections.Size = new Size(78, 51);
            tsbConnections.Text = "Connections";
            tsbConnections.TextImageRelation = TextImageRelation.ImageAboveText;
            tsbConnections.ToolTipText = "Manage Connections";
            tsbConnections.Click += butManagerConnectionLines_Click;

            // ToolStripSeparator8
            ToolStripSeparator8.AccessibleName = "ToolStripSeparator8";
            ToolStripSeparator8.Margin = new Padding(5, 0, 0, 0);
            ToolStripSeparator8.Name = "ToolStripSeparator8";
            ToolStripSeparator8.Size = new Size(6, 54);

            // tsbSubSystems
            tsbSubSystems.AccessibleName = "tsbSubSystems";
            tsbSubSystems.Image = (System.Drawing.Image)resources.GetObject("tsbSubSystems.Image");
            tsbSubSystems.ImageAlign = ContentAlignment.TopCenter;
            tsbSubSystems.ImageScaling = ToolStripItemImageScaling.None;
            tsbSubSystems.ImageTransparentColor = Color.Magenta;
            tsbSubSystems.Margin = new Padding(9, 1, 0, 2);
            tsbSubSystems.Name = "tsbSubSystems";
            tsbSubSystems.Size = new Size(78, 51);
            tsbSubSystems.Text = "Sub-systems";
            tsbSubSystems.TextImageRelation = TextImageRelation.ImageAboveText;
            tsbSubSystems.ToolTipText = "Manage Sub-systems";
            tsbSubSystems.Click += butManageSubsystem_Click;

            // ToolStripLabel1
            ToolStripLabel1.AccessibleName = "ToolStripLabel1";
            ToolStripLabel1.Name = "ToolStripLabel1";
            ToolStripLabel1.Size = new Size(22, 51);
            ToolStripLabel1.Text = "     ";

            // ChildWindowToolBarPanel
            ChildWindowToolBarPanel.AccessibleName = "ChildWindowToolBarPanel";
            ChildWindowToolBarPanel.BackColor = Color.Lavender;
            ChildWindowToolBarPanel.Controls.Add(ToolStrip2);
            ChildWindowToolBarPanel.Dock = DockStyle.Top;
            ChildWindowToolBarPanel.Location = new Point(0, 58);
            ChildWindowToolBarPanel.Name = "ChildWindowToolBarPanel";
            ChildWindowToolBarPanel.Size = new Size(994, 35);
            ChildWindowToolBarPanel.TabIndex = 40;
            ChildWindowToolBarPanel.Visible = false;

            // ToolStrip2
            ToolStrip2.AccessibleName = "ToolStrip2";
            ToolStrip2.AutoSize = false;
            ToolStrip2.GripStyle = ToolStripGripStyle.Hidden;
            ToolStrip2.ImageScalingSize = new Size(20, 20);
            ToolStrip2.Items.AddRange(new ToolStripItem[] { tsbutCloseChildWindow, tsbManageList, tsbManageListSeparator, tsbComponentTypes, tsbConnectionLine, tsbcompTypeSeparator, tsbcompDisplayFormats, tsbCompDesignProps, tsbComModelProps, tsbChildWindowName, tsbLinkDocsSeparator, tsbutSymbolView, tsbCADFiles, tsbDocuments, tsbutModelDataView });
            ToolStrip2.Location = new Point(0, 0);
            ToolStrip2.Name = "ToolStrip2";
            ToolStrip2.Padding = new Padding(2, 1, 3, 5);
            ToolStrip2.Size = new Size(994, 35);
            ToolStrip2.TabIndex = 35;
            ToolStrip2.Text = "ToolStrip2";

            // tsbutCloseChildWindow
            tsbutCloseChildWindow.AccessibleName = "tsbutCloseChildWindow";
            tsbutCloseChildWindow.Alignment = ToolStripItemAlignment.Right;
            tsbutCloseChildWindow.DisplayStyle = ToolStripItemDisplayStyle.Image;
            tsbutCloseChildWindow.Image = (System.Drawing.Image)resources.GetObject("tsbutCloseChildWindow.Image");
            tsbutCloseChildWindow.ImageScaling = ToolStripItemImageScaling.None;
            tsbutCloseChildWindow.ImageTransparentColor = Color.Magenta;
            tsbutCloseChildWindow.Margin = new Padding(0, 0, 0, -3);
            tsbutCloseChildWindow.Name = "tsbutCloseChildWindow";
            tsbutCloseChildWindow.Size = new Size(28, 32);
            tsbutCloseChildWindow.ToolTipText = "Close";
            tsbutCloseChildWindow.Click += ButDocClose_Click;

            // tsbManageList
            tsbManageList.AccessibleName = "tsbManageList";
            tsbManageList.Alignment = ToolStripItemAlignment.Right;
            tsbManageList.DisplayStyle = ToolStripItemDisplayStyle.Text;
            tsbManageList.DropDownItems.AddRange(new ToolStripItem[] { tsbManufacturer, tsbCavityFootprintInterface });
            tsbManageList.Image = (System.Drawing.Image)resources.GetObject("tsbManageList.Image");
            tsbManageList.ImageTransparentColor = Color.Magenta;
            tsbManageList.Margin = new Padding(0, 0, 4, -3);
            tsbManageList.Name = "tsbManageList";
            tsbManageList.Size = new Size(84, 32);
            tsbManageList.Text = "Manage List";

            // tsbManufacturer
            tsbManufacturer.AccessibleName = "tsbManufacturer";
            tsbManufacturer.Name = "tsbManufacturer";
            tsbManufacturer.Size = new Size(212, 22);
            tsbManufacturer.Text = "Manufacturer";
            tsbManufacturer.Click += ManufacturerToolStripMenuItem_Click;

            // tsbCavityFootprintInterface
            tsbCavityFootprintInterface.AccessibleName = "tsbCavityFootprintInterface";
            tsbCavityFootprintInterface.Name = "tsbCavityFootprintInterface";
            tsbCavityFootprintInterface.Size = new Size(212, 22);
            tsbCavityFootprintInterface.Text = "Cavity/Footprint/Interface";
            tsbCavityFootprintInterface.Click += CavityFootprintToolStripMenuItem_Click;

            // tsbManageListSeparator
            tsbManageListSeparator.AccessibleName = "tsbManageListSeparator";
            tsbManageListSeparator.Alignment = ToolStripItemAlignment.Right;
            tsbManageListSeparator.AutoSize = false;
            tsbManageListSeparator.Margin = new Padding(0, 0, 4, 0);
            tsbManageListSeparator.Name = "tsbManageListSeparator";
            tsbManageListSeparator.Size = new Size(6, 30);

            // tsbComponentTypes
            tsbComponentTypes.AccessibleName = "tsbComponentTypes";
            tsbComponentTypes.Alignment = ToolStripItemAlignment.Right;
            tsbComponentTypes.ImageScaling = ToolStripItemImageScaling.None;
            tsbComponentTypes.ImageTransparentColor = Color.Magenta;
            tsbComponentTypes.Margin = new Padding(0, 0, 1, -3);
            tsbComponentTypes.Name = "tsbComponentTypes";
            tsbComponentTypes.RightToLeft = RightToLeft.Yes;
            tsbComponentTypes.Size = new Size(108, 32);
            tsbComponentTypes.Text = "Component Types";
            tsbComponentTypes.Click += mnuComponentTypes_Click;

            // tsbConnectionLine
            tsbConnectionLine.AccessibleName = "tsbConnectionLine";
            tsbConnectionLine.Alignment = ToolStripItemAlignment.Right;
            tsbConnectionLine.ImageTransparentColor = Color.Magenta;
            tsbConnectionLine.Margin = new Padding(0, 0, -1, -3);
            tsbConnectionLine.Name = "tsbConnectionLine";
            tsbConnectionLine.Size = new Size(103, 32);
            tsbConnectionLine.Text = "Connection Lines";
            tsbConnectionLine.Click += tsbConnectionLine_Click;

            // tsbcompTypeSeparator
            tsbcompTypeSeparator.AccessibleName = "tsbcompTypeSeparator";
            tsbcompTypeSeparator.Alignment = ToolStripItemAlignment.Right;
            tsbcompTypeSeparator.AutoSize = false;
            tsbcompTypeSeparator.BackColor = Color.DodgerBlue;
            tsbcompTypeSeparator.ForeColor = SystemColors.ActiveCaption;
            tsbcompTypeSeparator.Margin = new Padding(0, 0, 4, 0);
            tsbcompTypeSeparator.Name = "tsbcompTypeSeparator";
            tsbcompTypeSeparator.Size = new Size(6, 30);

            // tsbcompDisplayFormats
            tsbcompDisplayFormats.AccessibleName = "tsbcompDisplayFormats";
            tsbcompDisplayFormats.Alignment = ToolStripItemAlignment.Right;
            tsbcompDisplayFormats.DisplayStyle = ToolStripItemDisplayStyle.Text;
            tsbcompDisplayFormats.Image = (System.Drawing.Image)resources.GetObject("tsbcompDisplayFormats.Image");
            tsbcompDisplayFormats.ImageTransparentColor = Color.Magenta;
            tsbcompDisplayFormats.Margin = new Padding(0, 0, 1, -3);
            tsbcompDisplayFormats.Name = "tsbcompDisplayFormats";
            tsbcompDisplayFormats.Size = new Size(95, 32);
            tsbcompDisplayFormats.Text = "Display Formats";
            tsbcompDisplayFormats.Click += mnucomDisplayFormats_Click;

            // tsbCompDesignProps
            tsbCompDesignProps.AccessibleName = "tsbCompDesignProps";
            tsbCompDesignProps.Alignment = ToolStripItemAlignment.Right;
            tsbCompDesignProps.DisplayStyle = ToolStripItemDisplayStyle.Text;
            tsbCompDesignProps.Image = (System.Drawing.Image)resources.GetObject("tsbCompDesignProps.Image");
            tsbCompDesignProps.ImageTransparentColor = Color.Magenta;
            tsbCompDesignProps.Margin = new Padding(0, 0, -1, -3);
            tsbCompDesignProps.Name = "tsbCompDesignProps";
            tsbCompDesignProps.Size = new Size(103, 32);
            tsbCompDesignProps.Text = "Design Properties";
            tsbCompDesignProps.Click += mnucompDesignProperties_Click;

            // tsbComModelProps
            tsbComModelProps.AccessibleName = "tsbComModelProps";
            tsbComModelProps.Alignment = ToolStripItemAlignment.Right;
            tsbComModelProps.DisplayStyle = ToolStripItemDisplayStyle.Text;
            tsbComModelProps.Image = (System.Drawing.Image)resources.GetObject("tsbComModelProps.Image");
            tsbComModelProps.ImageTransparentColor = Color.Magenta;
            tsbComModelProps.Margin = new Padding(0, 0, -1, -3);
            tsbComModelProps.Name = "tsbComModelProps";
            tsbComModelProps.Size = new Size(101, 32);
            tsbComModelProps.Text = "Model Properties";
            tsbComModelProps.Click += mnuCompModelProperties_Click;

            // tsbChildWindowName
            tsbChildWindowName.AccessibleName = "tsbChildWindowName";
            tsbChildWindowName.Checked = true;
            tsbChildWindowName.CheckState = CheckState.Checked;
            tsbChildWindowName.DisplayStyle = ToolStripItemDisplayStyle.Text;
            tsbChildWindowName.Image = (System.Drawing.Image)resources.GetObject("tsbChildWindowName.Image");
            tsbChildWindowName.ImageTransparentColor = Color.Magenta;
            tsbChildWindowName.Margin = new Padding(0, 0, 0, -3);
            tsbChildWindowName.Name = "tsbChildWindowName";
            tsbChildWindowName.Padding = new Padding(6, 0, 0, 0);
            tsbChildWindowName.Size = new Size(137, 32);
            tsbChildWindowName.Text = "Child Window Caption";

            // tsbLinkDocsSeparator
            tsbLinkDocsSeparator.AccessibleName = "tsbLinkDocsSeparator";
            tsbLinkDocsSeparator.Alignment = ToolStripItemAlignment.Right;
            tsbLinkDocsSeparator.AutoSize = false;
            tsbLinkDocsSeparator.BackColor = Color.DodgerBlue;
            tsbLinkDocsSeparator.ForeColor = SystemColors.ActiveCaption;
            tsbLinkDocsSeparator.Margin = new Padding(0, 0, 4, 0);
            tsbLinkDocsSeparator.Name = "tsbLinkDocsSeparator";
            tsbLinkDocsSeparator.Size = new Size(6, 30);

            // tsbutSymbolView
            tsbutSymbolView.AccessibleName = "tsbutSymbolView";
            tsbutSymbolView.Checked = true;
            tsbutSymbolView.CheckState = CheckState.Checked;
            tsbutSymbolView.Image = (System.Drawing.Image)resources.GetObject("tsbutSymbolView.Image");
            tsbutSymbolView.ImageScaling = ToolStripItemImageScaling.None;
            tsbutSymbolView.ImageTransparentColor = Color.Magenta;
            tsbutSymbolView.Margin = new Padding(5, 0, -1, -3);
            tsbutSymbolView.Name = "tsbutSymbolView";
            tsbutSymbolView.Size = new Size(95, 32);
            tsbutSymbolView.Text = "Symbol View";
            tsbutSymbolView.Click += tsbutSymbolView_Click;

            // tsbCADFiles
            tsbCADFiles.AccessibleName = "tsbCADFiles";
            tsbCADFiles.Alignment = ToolStripItemAlignment.Right;
            tsbCADFiles.DisplayStyle = ToolStripItemDisplayStyle.Text;
            tsbCADFiles.Image = (System.Drawing.Image)resources.GetObject("tsbCADFiles.Image");
            tsbCADFiles.ImageTransparentColor = Color.Magenta;
            tsbCADFiles.Margin = new Padding(-1, 0, 1, -3);
            tsbCADFiles.Name = "tsbCADFiles";
            tsbCADFiles.Size = new Size(61, 32);
            tsbCADFiles.Text = "CAD Files";
            tsbCADFiles.Click += CADFilesToolStripMenuItem_Click;

            // tsbDocuments
            tsbDocuments.AccessibleName = "tsbDocuments";
            tsbDocuments.Alignment = ToolStripItemAlignment.Right;
            tsbDocuments.DisplayStyle = ToolStripItemDisplayStyle.Text;
            tsbDocuments.Image = (System.Drawing.Image)resources.GetObject("tsbDocuments.Image");
            tsbDocuments.ImageTransparentColor = Color.Magenta;
            tsbDocuments.Margin = new Padding(0, 0, 0, -3);
            tsbDocuments.Name = "tsbDocuments";
            tsbDocuments.Size = new Size(72, 19);
            tsbDocuments.Text = "Documents";
            tsbDocuments.Click += mnuDocs_Click;

            // tsbutModelDataView
            tsbutModelDataView.AccessibleName = "tsbutModelDataView";
            tsbutModelDataView.Image = (System.Drawing.Image)resources.GetObject("tsbutModelDataView.Image");
            tsbutModelDataView.ImageTransparentColor = Color.Magenta;
            tsbutModelDataView.Margin = new Padding(1, 1, 0, -3);
            tsbutModelDataView.Name = "tsbutModelDataView";
            tsbutModelDataView.Padding = new Padding(8, 0, 0, 0);
            tsbutModelDataView.Size = new Size(128, 24);
            tsbutModelDataView.Text = "Model Data View";
            tsbutModelDataView.Click += tsbutModelDataView_Click;

            // MiniToolBarMenuStrip
            MiniToolBarMenuStrip.AccessibleName = "MiniToolBarMenuStrip";
            MiniToolBarMenuStrip.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            MiniToolBarMenuStrip.BackColor = SystemColors.GradientInactiveCaption;
            MiniToolBarMenuStrip.Dock = DockStyle.None;
            MiniToolBarMenuStrip.ImageScalingSize = new Size(20, 20);
            MiniToolBarMenuStrip.Items.AddRange(new ToolStripItem[] { tsbAbout, tsbHelp, tsbsettings, tsbupdatesymbol, tsbHome });
            MiniToolBarMenuStrip.Location = new Point(696, 1);
            MiniToolBarMenuStrip.Name = "MiniToolBarMenuStrip";
            MiniToolBarMenuStrip.ShowItemToolTips = true;
            MiniToolBarMenuStrip.Size = new Size(296, 33);
            MiniToolBarMenuStrip.TabIndex = 48;
            MiniToolBarMenuStrip.Text = "MenuStrip2";

            // tsbAbout
            tsbAbout.AccessibleName = "tsbAbout";
            tsbAbout.Alignment = ToolStripItemAlignment.Right;
            tsbAbout.DisplayStyle = ToolStripItemDisplayStyle.Image;
            tsbAbout.Image = (System.Drawing.Image)resources.GetObject("tsbAbout.Image");
            tsbAbout.Margin = new Padding(0, 5, 3, 0);
            tsbAbout.Name = "tsbAbout";
            tsbAbout.Size = new Size(32, 24);
            tsbAbout.Text = " About HyDraw Library Manager";
            tsbAbout.ToolTipText = " About HyDraw Library Manager";
            tsbAbout.Click += tsbAbout_Click;

            // tsbHelp
            tsbHelp.AccessibleName = "tsbHelp";
            tsbHelp.Alignment = ToolStripItemAlignment.Right;
            tsbHelp.DisplayStyle = ToolStripItemDisplayStyle.Image;
            tsbHelp.Image = (System.Drawing.Image)resources.GetObject("tsbHelp.Image");
            tsbHelp.Margin = new Padding(0, 3, 0, 0);
            tsbHelp.Name = "tsbHelp";
            tsbHelp.Size = new Size(32, 26);
            tsbHelp.Text = "Help";
            tsbHelp.ToolTipText = "User Manual";
            tsbHelp.Click += tsbHelp_Click;

            // tsbsettings
            tsbsettings.AccessibleName = "tsbsettings";
            tsbsettings.Alignment = ToolStripItemAlignment.Right;
            tsbsettings.DisplayStyle = ToolStripItemDisplayStyle.Image;
            tsbsettings.Image = (System.Drawing.Image)resources.GetObject("tsbsettings.Image");
            tsbsettings.Margin = new Padding(0, 5, 1, 0);
            tsbsettings.Name = "tsbsettings";
            tsbsettings.Size = new Size(32, 24);
            tsbsettings.Text = "Setings";
            tsbsettings.ToolTipText = "Options";
            tsbsettings.Click += SetLibraryPathMenuItem_Click;

            // tsbupdatesymbol
            tsbupdatesymbol.AccessibleName = "tsbupdatesymbol";
            tsbupdatesymbol.Alignment = ToolStripItemAlignment.Right;
            tsbupdatesymbol.DisplayStyle = ToolStripItemDisplayStyle.Image;
            tsbupdatesymbol.Image = (System.Drawing.Image)resources.GetObject("tsbupdatesymbol.Image");
            tsbupdatesymbol.Margin = new Padding(0, 5, 2, 0);
            tsbupdatesymbol.Name = "tsbupdatesymbol";
            tsbupdatesymbol.Size = new Size(32, 24);
            tsbupdatesymbol.Text = "Web Update";
            tsbupdatesymbol.ToolTipText = "Update Symbol Library";
            tsbupdatesymbol.Click += tsmUpdateSymbolLibrary_Click;

            // tsbHome
            tsbHome.AccessibleName = "tsbHome";
            tsbHome.Alignment = ToolStripItemAlignment.Right;
            tsbHome.DisplayStyle = ToolStripItemDisplayStyle.Image;
            tsbHome.Enabled = false;
            tsbHome.Image = (System.Drawing.Image)resources.GetObject("tsbHome.Image");
            tsbHome.Margin = new Padding(0, 3, 2, 0);
            tsbHome.Name = "tsbHome";
            tsbHome.Size = new Size(32, 26);
            tsbHome.Text = "Home";
            tsbHome.ToolTipText = "Home";
            tsbHome.Click += tsbHome_Click;

            // ContextMenuStrip1
            ContextMenuStrip1.AccessibleName = "ContextMenuStrip1";
            ContextMenuStrip1.ImageScalingSize = new Size(28, 28);
            ContextMenuStrip1.Items.AddRange(new ToolStripItem[] { DocumentsToolStripMenuItem, CADFilesToolStripMenuItem, ToolStripSeparator1, ComponentTypesToolStripMenuItem });
            ContextMenuStrip1.Name = "ContextMenuStrip1";
            ContextMenuStrip1.Size = new Size(172, 76);

            // DocumentsToolStripMenuItem
            DocumentsToolStripMenuItem.AccessibleName = "DocumentsToolStripMenuItem";
            DocumentsToolStripMenuItem.Name = "DocumentsToolStripMenuItem";
            DocumentsToolStripMenuItem.Size = new Size(171, 22);
            DocumentsToolStripMenuItem.Text = "Documents";

            // CADFilesToolStripMenuItem
            CADFilesToolStripMenuItem.AccessibleName = "CADFilesToolStripMenuItem";
            CADFilesToolStripMenuItem.Name = "CADFilesToolStripMenuItem";
            CADFilesToolStripMenuItem.Size = new Size(171, 22);
            CADFilesToolStripMenuItem.Text = "CAD Files";

            // ToolStripSeparator1
            ToolStripSeparator1.AccessibleName = "ToolStripSeparator1";
            ToolStripSeparator1.Name = "ToolStripSeparator1";
            ToolStripSeparator1.Size = new Size(168, 6);

            // ComponentTypesToolStripMenuItem
            ComponentTypesToolStripMenuItem.AccessibleName = "ComponentTypesToolStripMenuItem";
            ComponentTypesToolStripMenuItem.Name = "ComponentTypesToolStripMenuItem";
            ComponentTypesToolStripMenuItem.Size = new Size(171, 22);
            ComponentTypesToolStripMenuItem.Text = "Component Types";
            ComponentTypesToolStripMenuItem.Click += mnuComponentTypes_Click;

            // PictureBoxHome
            PictureBoxHome.AccessibleName = "PictureBoxHome";
            PictureBoxHome.BackgroundImageLayout = ImageLayout.Stretch;
            PictureBoxHome.Dock = DockStyle.Fill;
            PictureBoxHome.Image = (System.Drawing.Image)resources.GetObject("PictureBoxHome.Image");
            PictureBoxHome.Location = new Point(0, 93);
            PictureBoxHome.Name = "PictureBoxHome";
            PictureBoxHome.Size = new Size(994, 556);
            PictureBoxHome.SizeMode = PictureBoxSizeMode.Zoom;
            PictureBoxHome.TabIndex = 50;
            PictureBoxHome.TabStop = false;

            // LnkLblWhatsNew
            LnkLblWhatsNew.AccessibleName = "LnkLblWhatsNew";
            LnkLblWhatsNew.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
            LnkLblWhatsNew.AutoSize = true;
            LnkLblWhatsNew.BackColor = SystemColors.GradientInactiveCaption;
            LnkLblWhatsNew.Font = new Font("Segoe UI", 9.0f, FontStyle.Regular, GraphicsUnit.Point, 0);
            LnkLblWhatsNew.Location = new Point(7, 653);
            LnkLblWhatsNew.Name = "LnkLblWhatsNew";
            LnkLblWhatsNew.Size = new Size(70, 15);
            LnkLblWhatsNew.TabIndex = 52;
            LnkLblWhatsNew.TabStop = true;
            LnkLblWhatsNew.Text = "What's New";
            LnkLblWhatsNew.LinkClicked += LnkLblWhatsNew_LinkClicked;

            // LnkLblContactUs
            LnkLblContactUs.AccessibleName = "LnkLblContactUs";
            LnkLblContactUs.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
            LnkLblContactUs.AutoSize = true;
            LnkLblContactUs.BackColor = SystemColors.GradientInactiveCaption;
            LnkLblContactUs.Font = new Font("Segoe UI", 9.0f, FontStyle.Regular, GraphicsUnit.Point, 0);
            LnkLblContactUs.Location = new Point(76, 653);
            LnkLblContactUs.Name = "LnkLblContactUs";
            LnkLblContactUs.Size = new Size(65, 15);
            LnkLblContactUs.TabIndex = 53;
            LnkLblContactUs.TabStop = true;
            LnkLblContactUs.Text = "Contact Us";
            LnkLblContactUs.LinkClicked += LnkLblContactUs_LinkClicked;

            // LblCopyRightYear
            LblCopyRightYear.AccessibleName = "LblCopyRightYear";
            LblCopyRightYear.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            LblCopyRightYear.AutoSize = true;
            LblCopyRightYear.BackColor = SystemColors.GradientInactiveCaption;
            LblCopyRightYear.Font = new Font("Segoe UI", 9.0f, FontStyle.Regular, GraphicsUnit.Point, 0);
            LblCopyRightYear.Location = new Point(889, 654);
            LblCopyRightYear.Name = "LblCopyRightYear";
            LblCopyRightYear.Size = new Size(85, 15);
            LblCopyRightYear.TabIndex = 55;
            LblCopyRightYear.Text = "2025 Fabrikam Ltd.";

            // Label1
            Label1.AccessibleName = "Label1";
            Label1.AutoSize = true;
            Label1.Location = new Point(826, 656);
            Label1.Name = "Label1";
            Label1.Size = new Size(0, 15);
            Label1.TabIndex = 56;

            AccessibleName = "HyDrawLibraryManager";
            AutoScaleDimensions = new SizeF(96.0f, 96.0f);
            AutoScaleMode = AutoScaleMode.Dpi;
            ClientSize = new Size(994, 671);
            Controls.Add(Label1);
            Controls.Add(LblCopyRightYear);
            Controls.Add(LnkLblContactUs);
            Controls.Add(LnkLblWhatsNew);
            Controls.Add(PictureBoxHome);
            Controls.Add(MiniToolBarMenuStrip);
            Controls.Add(ChildWindowToolBarPanel);
            Controls.Add(ToolStrip1);
            Controls.Add(MenuStrip);
            Controls.Add(StatusStrip);
            Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            IsMdiContainer = true;
            MainMenuStrip = MenuStrip;
            MinimumSize = new Size(1010, 710);
            Name = "HyDrawLibraryManager";
            StartPosition = FormStartPosition.CenterScreen;
            Text = "HyDraw Library Manager 2026";
            Load += HyDrawLibraryManager_Load;

            StatusStrip.ResumeLayout(false);
            StatusStrip.PerformLayout();
            MenuStrip.ResumeLayout(false);
            MenuStrip.PerformLayout();
            ToolStrip1.ResumeLayout(false);
            ToolStrip1.PerformLayout();
            ChildWindowToolBarPanel.ResumeLayout(false);
            ToolStrip2.ResumeLayout(false);
            ToolStrip2.PerformLayout();
            MiniToolBarMenuStrip.ResumeLayout(false);
            MiniToolBarMenuStrip.PerformLayout();
            ContextMenuStrip1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)PictureBoxHome).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}

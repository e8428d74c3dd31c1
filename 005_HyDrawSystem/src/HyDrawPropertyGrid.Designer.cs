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

        // UserControl overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            varSelectedObject = null;
            varSelectedObjects = null;
            VarCompleteCardgInfoVisible = false;
            VarConfCardgVisible = false;
            if (disposing && components is not null)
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(HyDrawPropertyGrid));
            this.Panel1 = new System.Windows.Forms.Panel();
            this.Panel2 = new System.Windows.Forms.Panel();
            this.PanelSymbol = new System.Windows.Forms.Panel();
            this.PropSymbolGrid = new Editproperties();
            this.PanelDesignData = new System.Windows.Forms.Panel();
            this.PropDesignReqrmentGrid = new Editproperties();
            this.PanelModelData = new System.Windows.Forms.Panel();
            this.PropModelDataGrid = new Editproperties();
            this.PanelAccessories = new System.Windows.Forms.Panel();
            this.PropAccessoriesGrid = new Editproperties();
            this.PanelLinkedDocument = new System.Windows.Forms.Panel();
            this.PropLinkedDocument = new Editproperties();
            this.PropSysAccessoriesGrid = new Editproperties();
            this.PropLinkedCADFiles = new Editproperties();
            this.PanelLinkedCADFiles = new System.Windows.Forms.Panel();
            this.PanelSystemAccessories = new System.Windows.Forms.Panel();
            this.PanelNetList = new System.Windows.Forms.Panel();
            this.PropNetListGrid = new Editproperties();
            this.PropSysSubSystemGrid = new Editproperties();
            this.PanelSubSytem = new System.Windows.Forms.Panel();
            this.Panel1.SuspendLayout();
            this.Panel2.SuspendLayout();
            this.PanelSymbol.SuspendLayout();
            this.PanelDesignData.SuspendLayout();
            this.PanelModelData.SuspendLayout();
            this.PanelAccessories.SuspendLayout();
            this.PanelLinkedDocument.SuspendLayout();
            this.PanelLinkedCADFiles.SuspendLayout();
            this.PanelSystemAccessories.SuspendLayout();
            this.PanelNetList.SuspendLayout();
            this.PanelSubSytem.SuspendLayout();
            this.SuspendLayout();
            // 
            // Panel1
            // 
            this.Panel1.Controls.Add(this.Panel2);
            this.Panel1.Controls.Add(this.PanelAccessories);
            this.Panel1.Controls.Add(this.PanelSubSytem);
            this.Panel1.Controls.Add(this.PanelLinkedDocument);
            this.Panel1.Controls.Add(this.PanelNetList);
            this.Panel1.Controls.Add(this.PanelSystemAccessories);
            this.Panel1.Controls.Add(this.PanelLinkedCADFiles);
            this.Panel1.Padding = new System.Windows.Forms.Padding(5, 3, 5, 7);
            this.Panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Panel1.Location = new System.Drawing.Point(0, 0);
            this.Panel1.Name = "Panel1";
            this.Panel1.Size = new System.Drawing.Size(143, 201);
            this.Panel1.TabIndex = 8;
            // 
            // Panel2
            // 
            this.Panel2.Controls.Add(this.PanelSymbol);
            resources.ApplyResources(this.Panel2, "Panel2");
            this.Panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.Panel2.Name = "Panel2";
            // 
            // PanelSymbol
            // 
            this.PanelSymbol.Controls.Add(this.PropSymbolGrid);
            resources.ApplyResources(this.PanelSymbol, "PanelSymbol");
            this.PanelSymbol.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PanelSymbol.Name = "PanelSymbol";
            // 
            // PropSymbolGrid
            // 
            resources.ApplyResources(this.PropSymbolGrid, "PropSymbolGrid");
            this.PropSymbolGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PropSymbolGrid.Name = "PropSymbolGrid";
            // 
            // PanelDesignData
            // 
            this.PanelDesignData.Controls.Add(this.PropDesignReqrmentGrid);
            resources.ApplyResources(this.PanelDesignData, "PanelDesignData");
            this.PanelDesignData.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PanelDesignData.Name = "PanelDesignData";
            // 
            // PropDesignReqrmentGrid
            // 
            resources.ApplyResources(this.PropDesignReqrmentGrid, "PropDesignReqrmentGrid");
            this.PropDesignReqrmentGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PropDesignReqrmentGrid.Name = "PropDesignReqrmentGrid";
            // 
            // PanelModelData
            // 
            this.PanelModelData.Controls.Add(this.PropModelDataGrid);
            resources.ApplyResources(this.PanelModelData, "PanelModelData");
            this.PanelModelData.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PanelModelData.Name = "PanelModelData";
            // 
            // PropModelDataGrid
            // 
            resources.ApplyResources(this.PropModelDataGrid, "PropModelDataGrid");
            this.PropModelDataGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PropModelDataGrid.Name = "PropModelDataGrid";
            // 
            // PanelAccessories
            // 
            this.PanelAccessories.Controls.Add(this.PropAccessoriesGrid);
            resources.ApplyResources(this.PanelAccessories, "PanelAccessories");
            this.PanelAccessories.Dock = System.Windows.Forms.DockStyle.Top;
            this.PanelAccessories.Name = "PanelAccessories";
            // 
            // PropAccessoriesGrid
            // 
            resources.ApplyResources(this.PropAccessoriesGrid, "PropAccessoriesGrid");
            this.PropAccessoriesGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PropAccessoriesGrid.Name = "PropAccessoriesGrid";
            // 
            // PanelLinkedDocument
            // 
            this.PanelLinkedDocument.Controls.Add(this.PropLinkedDocument);
            resources.ApplyResources(this.PanelLinkedDocument, "PanelLinkedDocument");
            this.PanelLinkedDocument.Dock = System.Windows.Forms.DockStyle.Top;
            this.PanelLinkedDocument.Name = "PanelLinkedDocument";
            // 
            // PropLinkedDocument
            // 
            resources.ApplyResources(this.PropLinkedDocument, "PropLinkedDocument");
            this.PropLinkedDocument.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PropLinkedDocument.Name = "PropLinkedDocument";
            // 
            // PropSysAccessoriesGrid
            // 
            resources.ApplyResources(this.PropSysAccessoriesGrid, "PropSysAccessoriesGrid");
            this.PropSysAccessoriesGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PropSysAccessoriesGrid.Name = "PropSysAccessoriesGrid";
            // 
            // PropLinkedCADFiles
            // 
            resources.ApplyResources(this.PropLinkedCADFiles, "PropLinkedCADFiles");
            this.PropLinkedCADFiles.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PropLinkedCADFiles.Name = "PropLinkedCADFiles";
            // 
            // PanelLinkedCADFiles
            // 
            this.PanelLinkedCADFiles.Controls.Add(this.PropLinkedCADFiles);
            resources.ApplyResources(this.PanelLinkedCADFiles, "PanelLinkedCADFiles");
            this.PanelLinkedCADFiles.Dock = System.Windows.Forms.DockStyle.Top;
            this.PanelLinkedCADFiles.Name = "PanelLinkedCADFiles";
            // 
            // PanelSystemAccessories
            // 
            this.PanelSystemAccessories.Controls.Add(this.PropSysAccessoriesGrid);
            resources.ApplyResources(this.PanelSystemAccessories, "PanelSystemAccessories");
            this.PanelSystemAccessories.Dock = System.Windows.Forms.DockStyle.Top;
            this.PanelSystemAccessories.Name = "PanelSystemAccessories";
            // 
            // PanelNetList
            // 
            this.PanelNetList.Controls.Add(this.PropNetListGrid);
            resources.ApplyResources(this.PanelNetList, "PanelNetList");
            this.PanelNetList.Dock = System.Windows.Forms.DockStyle.Top;
            this.PanelNetList.Name = "PanelNetList";
            // 
            // PropNetListGrid
            // 
            resources.ApplyResources(this.PropNetListGrid, "PropNetListGrid");
            this.PropNetListGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PropNetListGrid.Name = "PropNetListGrid";
            // 
            // PropSysSubSystemGrid
            // 
            resources.ApplyResources(this.PropSysSubSystemGrid, "PropSysSubSystemGrid");
            this.PropSysSubSystemGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PropSysSubSystemGrid.Name = "PropSysSubSystemGrid";
            // 
            // PanelSubSytem
            // 
            this.PanelSubSytem.Controls.Add(this.PropSysSubSystemGrid);
            resources.ApplyResources(this.PanelSubSytem, "PanelSubSytem");
            this.PanelSubSytem.Dock = System.Windows.Forms.DockStyle.Top;
            this.PanelSubSytem.Name = "PanelSubSytem";
            // 
            // HyDrawPropertyGrid
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.Panel1);
            this.Name = "HyDrawPropertyGrid";
            this.Panel1.ResumeLayout(false);
            this.Panel2.ResumeLayout(false);
            this.PanelSymbol.ResumeLayout(false);
            this.PanelDesignData.ResumeLayout(false);
            this.PanelModelData.ResumeLayout(false);
            this.PanelAccessories.ResumeLayout(false);
            this.PanelLinkedDocument.ResumeLayout(false);
            this.PanelLinkedCADFiles.ResumeLayout(false);
            this.PanelSystemAccessories.ResumeLayout(false);
            this.PanelNetList.ResumeLayout(false);
            this.PanelSubSytem.ResumeLayout(false);
            this.ResumeLayout(false);
        }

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

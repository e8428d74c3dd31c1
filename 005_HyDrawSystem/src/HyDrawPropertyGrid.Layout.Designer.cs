namespace HyDrawSystem;

public partial class HyDrawPropertyGrid : System.Windows.Forms.UserControl
{
    //NOTE: The following procedure is required by the Windows Form Designer
    //It can be modified using the Windows Form Designer.  
    //Do not modify it using the code editor.
    [System.Diagnostics.DebuggerStepThrough()]
    private void InitializeComponent()
    {
        Panel1 = new System.Windows.Forms.Panel();
        Panel2 = new System.Windows.Forms.Panel();
        PanelSymbol = new System.Windows.Forms.Panel();
        PanelDesignData = new System.Windows.Forms.Panel();
        PanelModelData = new System.Windows.Forms.Panel();
        PanelAccessories = new System.Windows.Forms.Panel();
        PanelLinkedDocument = new System.Windows.Forms.Panel();
        PanelLinkedCADFiles = new System.Windows.Forms.Panel();
        PanelSystemAccessories = new System.Windows.Forms.Panel();
        PanelNetList = new System.Windows.Forms.Panel();
        PropSysAccessoriesGrid = new Editproperties();
        PropSysAccessoriesGrid.DeleteButtonClick += new Editproperties.DeleteButtonClickEventHandler(PropSysAccessoriesGrid_DeleteButtonClick);
        PropSysAccessoriesGrid.FetchButtonClick += new Editproperties.FetchButtonClickEventHandler(PropSysAccessoriesGrid_FetchButtonClick);
        PropSysAccessoriesGrid.GridEnter += new Editproperties.GridEnterEventHandler(PropGrid1_GridGotFocus);
        PropSysAccessoriesGrid.GridMouseClick += new Editproperties.GridMouseClickEventHandler(PropGrid1_GridMouseClick);
        PropSysAccessoriesGrid.NewButtonClick += new Editproperties.NewButtonClickEventHandler(PropSysAccessoriesGrid_NewButtonClick);
        PropSysAccessoriesGrid.SaveButtonClick += new Editproperties.SaveButtonClickEventHandler(PropSysAccessoriesGrid_SaveButtonClick);
        PropSysAccessoriesGrid.SelectedGridItemChanged += new Editproperties.SelectedGridItemChangedEventHandler(PropSysAccessoriesGrid_SelectedGridItemChanged);
        PropLinkedCADFiles = new Editproperties();
        PropLinkedCADFiles.GridEnter += new Editproperties.GridEnterEventHandler(PropGrid1_GridGotFocus);
        PropLinkedCADFiles.GridMouseClick += new Editproperties.GridMouseClickEventHandler(PropGrid1_GridMouseClick);
        PropLinkedCADFiles.DeleteButtonClick += new Editproperties.DeleteButtonClickEventHandler(PropLinkedCADFiles_DeleteButtonClick);
        PropLinkedCADFiles.FetchButtonClick += new Editproperties.FetchButtonClickEventHandler(PropLinkedCADFiles_FetchButtonClick);
        PropLinkedCADFiles.SelectedGridItemChanged += new Editproperties.SelectedGridItemChangedEventHandler(PropLinkedCADFiles_SelectedGridItemChanged);
        PropLinkedDocument = new Editproperties();
        PropLinkedDocument.GridEnter += new Editproperties.GridEnterEventHandler(PropGrid1_GridGotFocus);
        PropLinkedDocument.GridMouseClick += new Editproperties.GridMouseClickEventHandler(PropGrid1_GridMouseClick);
        PropLinkedDocument.SelectedGridItemChanged += new Editproperties.SelectedGridItemChangedEventHandler(PropLinkedDataGrid_SelectedGridItemChanged);
        PropLinkedDocument.FetchButtonClick += new Editproperties.FetchButtonClickEventHandler(PropLinkedDocument_FetchButtonClick);
        PropLinkedDocument.DeleteButtonClick += new Editproperties.DeleteButtonClickEventHandler(PropLinkedDataGrid_DeleteButtonClick);
        PropAccessoriesGrid = new Editproperties();
        PropAccessoriesGrid.DeleteButtonClick += new Editproperties.DeleteButtonClickEventHandler(PropGrid4_DeleteButtonClick);
        PropAccessoriesGrid.FetchButtonClick += new Editproperties.FetchButtonClickEventHandler(PropGrid4_FetchButtonClick);
        PropAccessoriesGrid.GridEnter += new Editproperties.GridEnterEventHandler(PropGrid1_GridGotFocus);
        PropAccessoriesGrid.SaveButtonClick += new Editproperties.SaveButtonClickEventHandler(PropAccessoriesGrid_SaveButtonClick);
        PropAccessoriesGrid.GridMouseClick += new Editproperties.GridMouseClickEventHandler(PropGrid1_GridMouseClick);
        PropAccessoriesGrid.SelectedGridItemChanged += new Editproperties.SelectedGridItemChangedEventHandler(PropAccessoriesGrid_SelectedGridItemChanged);
        PropAccessoriesGrid.NewButtonClick += new Editproperties.NewButtonClickEventHandler(PropGrid4_NewButtonClick);
        PropModelDataGrid = new Editproperties();
        PropModelDataGrid.CompleteCartridgeInfo += new Editproperties.CompleteCartridgeInfoEventHandler(PropGrid3_CompleteCartridgeInfo);
        PropModelDataGrid.ConfigureCartridge += new Editproperties.ConfigureCartridgeEventHandler(PropGrid3_ConfigureCartridge);
        PropModelDataGrid.FetchButtonClick += new Editproperties.FetchButtonClickEventHandler(PropGrid3_FetchButtonClick);
        PropModelDataGrid.GridEnter += new Editproperties.GridEnterEventHandler(PropGrid1_GridGotFocus);
        PropModelDataGrid.SaveButtonClick += new Editproperties.SaveButtonClickEventHandler(PropModelDataGrid_SaveButtonClick);
        PropModelDataGrid.GridMouseClick += new Editproperties.GridMouseClickEventHandler(PropGrid1_GridMouseClick);
        PropModelDataGrid.SelectedGridItemChanged += new Editproperties.SelectedGridItemChangedEventHandler(PropSymbolGrid_SelectedGridItemChanged);
        PropModelDataGrid.ConnectionLineSize += new Editproperties.ConnectionLineSizeEventHandler(PropGrid3_ConnectionLineSize);
        PropDesignReqrmentGrid = new Editproperties();
        PropDesignReqrmentGrid.EditPortConnectionData += new Editproperties.EditPortConnectionDataEventHandler(PropGrid2_EditPortConnectionData);
        PropDesignReqrmentGrid.GridEnter += new Editproperties.GridEnterEventHandler(PropGrid1_GridGotFocus);
        PropDesignReqrmentGrid.GridMouseClick += new Editproperties.GridMouseClickEventHandler(PropGrid1_GridMouseClick);
        PropDesignReqrmentGrid.NoteButtonClick += new Editproperties.NoteButtonClickEventHandler(PropDesignReqrmentGrid_NoteButtonClick);
        PropDesignReqrmentGrid.SelectedGridItemChanged += new Editproperties.SelectedGridItemChangedEventHandler(PropSymbolGrid_SelectedGridItemChanged);
        PropSymbolGrid = new Editproperties();
        PropSymbolGrid.GridEnter += new Editproperties.GridEnterEventHandler(PropGrid1_GridGotFocus);
        PropSymbolGrid.GridMouseClick += new Editproperties.GridMouseClickEventHandler(PropGrid1_GridMouseClick);
        PropSymbolGrid.IncludeInPartListClick += new Editproperties.IncludeInPartListClickEventHandler(PropSymbolGrid_IncludeInPartListClick);
        PropSymbolGrid.PortPluggedClick += new Editproperties.PortPluggedClickEventHandler(PropSymbolGrid_PluggedPortClick);
        PropSymbolGrid.SelectedGridItemChanged += new Editproperties.SelectedGridItemChangedEventHandler(PropSymbolGrid_SelectedGridItemChanged);
        PropNetListGrid = new Editproperties();
        PropSysSubSystemGrid = new Editproperties();
        PropSysSubSystemGrid.GridEnter += new Editproperties.GridEnterEventHandler(PropGrid1_GridGotFocus);
        PropSysSubSystemGrid.GridMouseClick += new Editproperties.GridMouseClickEventHandler(PropGrid1_GridMouseClick);
        PropSysSubSystemGrid.SelectedGridItemChanged += new Editproperties.SelectedGridItemChangedEventHandler(PropSymbolGrid_SelectedGridItemChanged);
        PanelSubSytem = new System.Windows.Forms.Panel();
        SuspendLayout();
        // 
        // Panel1
        // 
        Panel1.Dock = System.Windows.Forms.DockStyle.Right;
        Panel1.Location = new System.Drawing.Point(324, 0);
        Panel1.Name = "Panel1";
        Panel1.Size = new System.Drawing.Size(4, 573);
        Panel1.TabIndex = 0;
        // 
        // Panel2
        // 
        Panel2.Dock = System.Windows.Forms.DockStyle.Left;
        Panel2.Location = new System.Drawing.Point(0, 0);
        Panel2.Name = "Panel2";
        Panel2.Size = new System.Drawing.Size(3, 573);
        Panel2.TabIndex = 23;
        // 
        // PanelSymbol
        // 
        PanelSymbol.Dock = System.Windows.Forms.DockStyle.Top;
        PanelSymbol.Location = new System.Drawing.Point(3, 0);
        PanelSymbol.Name = "PanelSymbol";
        PanelSymbol.Size = new System.Drawing.Size(321, 4);
        PanelSymbol.TabIndex = 24;
        // 
        // PanelDesignData
        // 
        PanelDesignData.BackColor = System.Drawing.SystemColors.Control;
        PanelDesignData.Dock = System.Windows.Forms.DockStyle.Top;
        PanelDesignData.Location = new System.Drawing.Point(3, 54);
        PanelDesignData.Name = "PanelDesignData";
        PanelDesignData.Size = new System.Drawing.Size(321, 10);
        PanelDesignData.TabIndex = 27;
        // 
        // PanelModelData
        // 
        PanelModelData.Dock = System.Windows.Forms.DockStyle.Top;
        PanelModelData.Location = new System.Drawing.Point(3, 107);
        PanelModelData.Name = "PanelModelData";
        PanelModelData.Size = new System.Drawing.Size(321, 10);
        PanelModelData.TabIndex = 29;
        // 
        // PanelAccessories
        // 
        PanelAccessories.BackColor = System.Drawing.SystemColors.Control;
        PanelAccessories.Dock = System.Windows.Forms.DockStyle.Top;
        PanelAccessories.Location = new System.Drawing.Point(3, 169);
        PanelAccessories.Name = "PanelAccessories";
        PanelAccessories.Size = new System.Drawing.Size(321, 10);
        PanelAccessories.TabIndex = 31;
        // 
        // PanelLinkedDocument
        // 
        PanelLinkedDocument.BackColor = System.Drawing.SystemColors.Control;
        PanelLinkedDocument.Dock = System.Windows.Forms.DockStyle.Top;
        PanelLinkedDocument.Location = new System.Drawing.Point(3, 230);
        PanelLinkedDocument.Name = "PanelLinkedDocument";
        PanelLinkedDocument.Size = new System.Drawing.Size(321, 10);
        PanelLinkedDocument.TabIndex = 33;
        // 
        // PanelLinkedCADFiles
        // 
        PanelLinkedCADFiles.BackColor = System.Drawing.SystemColors.Control;
        PanelLinkedCADFiles.Dock = System.Windows.Forms.DockStyle.Top;
        PanelLinkedCADFiles.Location = new System.Drawing.Point(3, 292);
        PanelLinkedCADFiles.Name = "PanelLinkedCADFiles";
        PanelLinkedCADFiles.Size = new System.Drawing.Size(321, 10);
        PanelLinkedCADFiles.TabIndex = 38;
        // 
        // PanelSystemAccessories
        // 
        PanelSystemAccessories.BackColor = System.Drawing.SystemColors.Control;
        PanelSystemAccessories.Dock = System.Windows.Forms.DockStyle.Top;
        PanelSystemAccessories.Location = new System.Drawing.Point(3, 354);
        PanelSystemAccessories.Name = "PanelSystemAccessories";
        PanelSystemAccessories.Size = new System.Drawing.Size(321, 10);
        PanelSystemAccessories.TabIndex = 40;
        // 
        // PanelNetList
        // 
        PanelNetList.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly;
        PanelNetList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
        PanelNetList.Dock = System.Windows.Forms.DockStyle.Top;
        PanelNetList.Location = new System.Drawing.Point(3, 429);
        PanelNetList.Name = "PanelNetList";
        PanelNetList.Size = new System.Drawing.Size(321, 10);
        PanelNetList.TabIndex = 41;
        // 
        // PropSysAccessoriesGrid
        // 
        PropSysAccessoriesGrid.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly;
        PropSysAccessoriesGrid.BackColor = System.Drawing.SystemColors.Control;
        PropSysAccessoriesGrid.Caption = "System Accessories";
        PropSysAccessoriesGrid.CaptionFontBold = true;
        PropSysAccessoriesGrid.DeleteButtonEnabled = true;
        PropSysAccessoriesGrid.DeleteButtonVisible = true;
        PropSysAccessoriesGrid.Dock = System.Windows.Forms.DockStyle.Top;
        PropSysAccessoriesGrid.ExpandCollapseButtonVisible = true;
        PropSysAccessoriesGrid.FetchButtonVisible = true;
        PropSysAccessoriesGrid.IncludeinPartListVisible = false;
        PropSysAccessoriesGrid.InitialColumnWidth = 150;
        PropSysAccessoriesGrid.Location = new System.Drawing.Point(3, 364);
        PropSysAccessoriesGrid.Margin = new System.Windows.Forms.Padding(4);
        PropSysAccessoriesGrid.Name = "PropSysAccessoriesGrid";
        PropSysAccessoriesGrid.NewButtonVisible = true;
        PropSysAccessoriesGrid.NoteButtonVisible = false;
        PropSysAccessoriesGrid.PropertyVisible = false;
        PropSysAccessoriesGrid.SaveButtonVisible = true;
        PropSysAccessoriesGrid.SelectedObject = null;
        PropSysAccessoriesGrid.SelectedObjects = new object[] {  };
        PropSysAccessoriesGrid.Size = new System.Drawing.Size(321, 65);
        PropSysAccessoriesGrid.TabIndex = 37;
        PropSysAccessoriesGrid.Visible = false;
        // 
        // PropLinkedCADFiles
        // 
        PropLinkedCADFiles.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly;
        PropLinkedCADFiles.BackColor = System.Drawing.SystemColors.Control;
        PropLinkedCADFiles.Caption = "CAD Files";
        PropLinkedCADFiles.CaptionFontBold = true;
        PropLinkedCADFiles.DeleteButtonEnabled = true;
        PropLinkedCADFiles.DeleteButtonVisible = true;
        PropLinkedCADFiles.Dock = System.Windows.Forms.DockStyle.Top;
        PropLinkedCADFiles.ExpandCollapseButtonVisible = true;
        PropLinkedCADFiles.FetchButtonVisible = true;
        PropLinkedCADFiles.IncludeinPartListVisible = false;
        PropLinkedCADFiles.InitialColumnWidth = 150;
        PropLinkedCADFiles.Location = new System.Drawing.Point(3, 302);
        PropLinkedCADFiles.Margin = new System.Windows.Forms.Padding(4);
        PropLinkedCADFiles.Name = "PropLinkedCADFiles";
        PropLinkedCADFiles.NewButtonVisible = false;
        PropLinkedCADFiles.NoteButtonVisible = false;
        PropLinkedCADFiles.PropertyVisible = false;
        PropLinkedCADFiles.SaveButtonVisible = false;
        PropLinkedCADFiles.SelectedObject = null;
        PropLinkedCADFiles.SelectedObjects = new object[] {  };
        PropLinkedCADFiles.Size = new System.Drawing.Size(321, 52);
        PropLinkedCADFiles.TabIndex = 39;
        // 
        // PropLinkedDocument
        // 
        PropLinkedDocument.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly;
        PropLinkedDocument.BackColor = System.Drawing.SystemColors.Control;
        PropLinkedDocument.Caption = "Documents";
        PropLinkedDocument.CaptionFontBold = true;
        PropLinkedDocument.DeleteButtonEnabled = true;
        PropLinkedDocument.DeleteButtonVisible = true;
        PropLinkedDocument.Dock = System.Windows.Forms.DockStyle.Top;
        PropLinkedDocument.ExpandCollapseButtonVisible = true;
        PropLinkedDocument.FetchButtonVisible = true;
        PropLinkedDocument.IncludeinPartListVisible = false;
        PropLinkedDocument.InitialColumnWidth = 150;
        PropLinkedDocument.Location = new System.Drawing.Point(3, 240);
        PropLinkedDocument.Margin = new System.Windows.Forms.Padding(4);
        PropLinkedDocument.Name = "PropLinkedDocument";
        PropLinkedDocument.NewButtonVisible = false;
        PropLinkedDocument.NoteButtonVisible = false;
        PropLinkedDocument.PropertyVisible = false;
        PropLinkedDocument.SaveButtonVisible = false;
        PropLinkedDocument.SelectedObject = null;
        PropLinkedDocument.SelectedObjects = new object[] {  };
        PropLinkedDocument.Size = new System.Drawing.Size(321, 52);
        PropLinkedDocument.TabIndex = 34;
        // 
        // PropAccessoriesGrid
        // 
        PropAccessoriesGrid.AutoScroll = true;
        PropAccessoriesGrid.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly;
        PropAccessoriesGrid.BackColor = System.Drawing.SystemColors.Control;
        PropAccessoriesGrid.Caption = "Accessories";
        PropAccessoriesGrid.CaptionFontBold = true;
        PropAccessoriesGrid.DeleteButtonEnabled = true;
        PropAccessoriesGrid.DeleteButtonVisible = true;
        PropAccessoriesGrid.Dock = System.Windows.Forms.DockStyle.Top;
        PropAccessoriesGrid.ExpandCollapseButtonVisible = true;
        PropAccessoriesGrid.FetchButtonVisible = true;
        PropAccessoriesGrid.IncludeinPartListVisible = false;
        PropAccessoriesGrid.InitialColumnWidth = 150;
        PropAccessoriesGrid.Location = new System.Drawing.Point(3, 179);
        PropAccessoriesGrid.Margin = new System.Windows.Forms.Padding(4);
        PropAccessoriesGrid.Name = "PropAccessoriesGrid";
        PropAccessoriesGrid.NewButtonVisible = true;
        PropAccessoriesGrid.NoteButtonVisible = false;
        PropAccessoriesGrid.PropertyVisible = false;
        PropAccessoriesGrid.SaveButtonVisible = true;
        PropAccessoriesGrid.SelectedObject = null;
        PropAccessoriesGrid.SelectedObjects = new object[] {  };
        PropAccessoriesGrid.Size = new System.Drawing.Size(321, 51);
        PropAccessoriesGrid.TabIndex = 32;
        // 
        // PropModelDataGrid
        // 
        PropModelDataGrid.AutoScroll = true;
        PropModelDataGrid.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly;
        PropModelDataGrid.BackColor = System.Drawing.SystemColors.Control;
        PropModelDataGrid.Caption = "Model Data";
        PropModelDataGrid.CaptionFontBold = true;
        PropModelDataGrid.DeleteButtonEnabled = true;
        PropModelDataGrid.DeleteButtonVisible = false;
        PropModelDataGrid.Dock = System.Windows.Forms.DockStyle.Top;
        PropModelDataGrid.ExpandCollapseButtonVisible = true;
        PropModelDataGrid.FetchButtonVisible = true;
        PropModelDataGrid.IncludeinPartListVisible = false;
        PropModelDataGrid.InitialColumnWidth = 150;
        PropModelDataGrid.Location = new System.Drawing.Point(3, 117);
        PropModelDataGrid.Margin = new System.Windows.Forms.Padding(4);
        PropModelDataGrid.Name = "PropModelDataGrid";
        PropModelDataGrid.NewButtonVisible = false;
        PropModelDataGrid.NoteButtonVisible = false;
        PropModelDataGrid.PropertyVisible = false;
        PropModelDataGrid.SaveButtonVisible = true;
        PropModelDataGrid.SelectedObject = null;
        PropModelDataGrid.SelectedObjects = new object[] {  };
        PropModelDataGrid.Size = new System.Drawing.Size(321, 52);
        PropModelDataGrid.TabIndex = 30;
        // 
        // PropDesignReqrmentGrid
        // 
        PropDesignReqrmentGrid.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly;
        PropDesignReqrmentGrid.BackColor = System.Drawing.SystemColors.Control;
        PropDesignReqrmentGrid.Caption = "Design Requirements";
        PropDesignReqrmentGrid.CaptionFontBold = true;
        PropDesignReqrmentGrid.DeleteButtonEnabled = true;
        PropDesignReqrmentGrid.DeleteButtonVisible = false;
        PropDesignReqrmentGrid.Dock = System.Windows.Forms.DockStyle.Top;
        PropDesignReqrmentGrid.ExpandCollapseButtonVisible = true;
        PropDesignReqrmentGrid.FetchButtonVisible = false;
        PropDesignReqrmentGrid.IncludeinPartListVisible = false;
        PropDesignReqrmentGrid.InitialColumnWidth = 150;
        PropDesignReqrmentGrid.Location = new System.Drawing.Point(3, 64);
        PropDesignReqrmentGrid.Margin = new System.Windows.Forms.Padding(4);
        PropDesignReqrmentGrid.Name = "PropDesignReqrmentGrid";
        PropDesignReqrmentGrid.NewButtonVisible = false;
        PropDesignReqrmentGrid.NoteButtonVisible = true;
        PropDesignReqrmentGrid.PropertyVisible = false;
        PropDesignReqrmentGrid.SaveButtonVisible = false;
        PropDesignReqrmentGrid.SelectedObject = null;
        PropDesignReqrmentGrid.SelectedObjects = new object[] {  };
        PropDesignReqrmentGrid.Size = new System.Drawing.Size(321, 43);
        PropDesignReqrmentGrid.TabIndex = 28;
        // 
        // PropSymbolGrid
        // 
        PropSymbolGrid.AutoScroll = true;
        PropSymbolGrid.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly;
        PropSymbolGrid.BackColor = System.Drawing.SystemColors.Control;
        PropSymbolGrid.Caption = "Symbol ";
        PropSymbolGrid.CaptionFontBold = true;
        PropSymbolGrid.DeleteButtonEnabled = true;
        PropSymbolGrid.DeleteButtonVisible = false;
        PropSymbolGrid.Dock = System.Windows.Forms.DockStyle.Top;
        PropSymbolGrid.ExpandCollapseButtonVisible = true;
        PropSymbolGrid.FetchButtonVisible = false;
        PropSymbolGrid.IncludeinPartListVisible = true;
        PropSymbolGrid.InitialColumnWidth = 150;
        PropSymbolGrid.Location = new System.Drawing.Point(3, 4);
        PropSymbolGrid.Margin = new System.Windows.Forms.Padding(4);
        PropSymbolGrid.Name = "PropSymbolGrid";
        PropSymbolGrid.NewButtonVisible = false;
        PropSymbolGrid.NoteButtonVisible = false;
        PropSymbolGrid.PropertyVisible = false;
        PropSymbolGrid.SaveButtonVisible = false;
        PropSymbolGrid.SelectedObject = null;
        PropSymbolGrid.SelectedObjects = new object[] {  };
        PropSymbolGrid.Size = new System.Drawing.Size(321, 50);
        PropSymbolGrid.TabIndex = 26;
        // 
        // PropNetListGrid
        // 
        PropNetListGrid.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly;
        PropNetListGrid.BackColor = System.Drawing.SystemColors.Control;
        PropNetListGrid.Caption = "Net Information";
        PropNetListGrid.CaptionFontBold = true;
        PropNetListGrid.DeleteButtonEnabled = true;
        PropNetListGrid.DeleteButtonVisible = false;
        PropNetListGrid.Dock = System.Windows.Forms.DockStyle.Top;
        PropNetListGrid.ExpandCollapseButtonVisible = true;
        PropNetListGrid.FetchButtonVisible = false;
        PropNetListGrid.IncludeinPartListVisible = false;
        PropNetListGrid.InitialColumnWidth = 150;
        PropNetListGrid.Location = new System.Drawing.Point(3, 439);
        PropNetListGrid.Margin = new System.Windows.Forms.Padding(4);
        PropNetListGrid.Name = "PropNetListGrid";
        PropNetListGrid.NewButtonVisible = false;
        PropNetListGrid.NoteButtonVisible = false;
        PropNetListGrid.PropertyVisible = false;
        PropNetListGrid.SaveButtonVisible = false;
        PropNetListGrid.SelectedObject = null;
        PropNetListGrid.SelectedObjects = new object[] {  };
        PropNetListGrid.Size = new System.Drawing.Size(321, 58);
        PropNetListGrid.TabIndex = 42;
        PropNetListGrid.Visible = false;
        // 
        // PropSysSubSystemGrid
        // 
        PropSysSubSystemGrid.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly;
        PropSysSubSystemGrid.BackColor = System.Drawing.SystemColors.Control;
        PropSysSubSystemGrid.Caption = "Sub System";
        PropSysSubSystemGrid.CaptionFontBold = true;
        PropSysSubSystemGrid.DeleteButtonEnabled = true;
        PropSysSubSystemGrid.DeleteButtonVisible = false;
        PropSysSubSystemGrid.Dock = System.Windows.Forms.DockStyle.Top;
        PropSysSubSystemGrid.ExpandCollapseButtonVisible = true;
        PropSysSubSystemGrid.FetchButtonVisible = false;
        PropSysSubSystemGrid.IncludeinPartListVisible = false;
        PropSysSubSystemGrid.InitialColumnWidth = 150;
        PropSysSubSystemGrid.Location = new System.Drawing.Point(3, 507);
        PropSysSubSystemGrid.Margin = new System.Windows.Forms.Padding(4);
        PropSysSubSystemGrid.Name = "PropSysSubSystemGrid";
        PropSysSubSystemGrid.NewButtonVisible = false;
        PropSysSubSystemGrid.NoteButtonVisible = false;
        PropSysSubSystemGrid.PropertyVisible = false;
        PropSysSubSystemGrid.SaveButtonVisible = false;
        PropSysSubSystemGrid.SelectedObject = null;
        PropSysSubSystemGrid.SelectedObjects = new object[] {  };
        PropSysSubSystemGrid.Size = new System.Drawing.Size(321, 58);
        PropSysSubSystemGrid.TabIndex = 44;
        PropSysSubSystemGrid.Visible = false;
        // 
        // PanelSubSytem
        // 
        PanelSubSytem.BackColor = System.Drawing.SystemColors.Control;
        PanelSubSytem.Dock = System.Windows.Forms.DockStyle.Top;
        PanelSubSytem.Location = new System.Drawing.Point(3, 497);
        PanelSubSytem.Name = "PanelSubSytem";
        PanelSubSytem.Size = new System.Drawing.Size(321, 10);
        PanelSubSytem.TabIndex = 45;
        // 
        // HyDrawPropertyGrid
        // 
        Panel1.AccessibleName = "Panel1";
        Panel2.AccessibleName = "Panel2";
        PanelSymbol.AccessibleName = "PanelSymbol";
        PanelDesignData.AccessibleName = "PanelDesignData";
        PanelModelData.AccessibleName = "PanelModelData";
        PanelAccessories.AccessibleName = "PanelAccessories";
        PanelLinkedDocument.AccessibleName = "PanelLinkedDocument";
        PanelLinkedCADFiles.AccessibleName = "PanelLinkedCADFiles";
        PanelSystemAccessories.AccessibleName = "PanelSystemAccessories";
        PanelNetList.AccessibleName = "PanelNetList";
        PropSysAccessoriesGrid.AccessibleName = "PropSysAccessoriesGrid";
        PropLinkedCADFiles.AccessibleName = "PropLinkedCADFiles";
        PropLinkedDocument.AccessibleName = "PropLinkedDocument";
        PropAccessoriesGrid.AccessibleName = "PropAccessoriesGrid";
        PropModelDataGrid.AccessibleName = "PropModelDataGrid";
        PropDesignReqrmentGrid.AccessibleName = "PropDesignReqrmentGrid";
        PropSymbolGrid.AccessibleName = "PropSymbolGrid";
        PropNetListGrid.AccessibleName = "PropNetListGrid";
        PropSysSubSystemGrid.AccessibleName = "PropSysSubSystemGrid";
        PanelSubSytem.AccessibleName = "PanelSubSytem";
        AutoScaleDimensions = new System.Drawing.SizeF(96.0F, 96.0F);
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
        AutoScroll = true;
        BackColor = System.Drawing.SystemColors.Control;
        Controls.Add(PropSysSubSystemGrid);
        Controls.Add(PanelSubSytem);
        Controls.Add(PropNetListGrid);
        Controls.Add(PanelNetList);
        Controls.Add(PropSysAccessoriesGrid);
        Controls.Add(PanelSystemAccessories);
        Controls.Add(PropLinkedCADFiles);
        Controls.Add(PanelLinkedCADFiles);
        Controls.Add(PropLinkedDocument);
        Controls.Add(PanelLinkedDocument);
        Controls.Add(PropAccessoriesGrid);
        Controls.Add(PanelAccessories);
        Controls.Add(PropModelDataGrid);
        Controls.Add(PanelModelData);
        Controls.Add(PropDesignReqrmentGrid);
        Controls.Add(PanelDesignData);
        Controls.Add(PropSymbolGrid);
        Controls.Add(PanelSymbol);
        Controls.Add(Panel2);
        Controls.Add(Panel1);
        Name = "HyDrawPropertyGrid";
        AccessibleName = "HyDrawPropertyGrid";
        RightToLeft = System.Windows.Forms.RightToLeft.No;
        Size = new System.Drawing.Size(328, 573);
        Load += new System.EventHandler(HyDrawPropertyGrid_Load);
        ResumeLayout(false);
    }
}

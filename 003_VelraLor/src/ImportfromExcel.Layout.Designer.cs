using Microsoft.VisualBasic.CompilerServices;
using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

namespace VelraLor
{
	public partial class ImportfromExcel : System.Windows.Forms.Form
	{
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			DataGridViewCellStyle DataGridViewCellStyle1 = new DataGridViewCellStyle();
			DataGridViewCellStyle DataGridViewCellStyle2 = new DataGridViewCellStyle();
			DataGridViewCellStyle DataGridViewCellStyle3 = new DataGridViewCellStyle();
			DataGridViewCellStyle DataGridViewCellStyle4 = new DataGridViewCellStyle();
			DataGridViewCellStyle DataGridViewCellStyle5 = new DataGridViewCellStyle();
			DataGridViewCellStyle DataGridViewCellStyle6 = new DataGridViewCellStyle();
			DataGridViewCellStyle DataGridViewCellStyle7 = new DataGridViewCellStyle();
			DataGridViewCellStyle DataGridViewCellStyle8 = new DataGridViewCellStyle();
			Panel2Bottom = new Panel();
			BtnPanelSelectColumnNext = new Button();
			BtnPanelSelectColumnNext.Click += new EventHandler(BtnPanelSelectColumnNext_Click);
			BtnPanelSelectColumnCancel = new Button();
			BtnPanelSelectColumnCancel.Click += new EventHandler(BtnPanelSelectColumnCancel_Click);
			BtnPanelSelectColumnBack = new Button();
			BtnPanelSelectColumnBack.Click += new EventHandler(BtnPanelSelectColumnBack_Click);
			BtnSelection = new Button();
			BtnSelection.Click += new EventHandler(BtnSelection_Click);
			ChkMyDataHasHeader = new CheckBox();
			ChkMyDataHasHeader.CheckedChanged += new EventHandler(ChkMyDataHasHeader_CheckedChanged);
			ChkListBoxSelectColumn = new CheckedListBox();
			ChkListBoxSelectColumn.ItemCheck += new ItemCheckEventHandler(ChkListBoxSelectColumn_ItemCheck);
			FileDialog = new OpenFileDialog();
			Splitter1 = new Splitter();
			SplitContainerUp = new SplitContainer();
			splitContainerImportExcel = new SplitContainer();
			GroupLine3 = new HyDrawControls.GroupLine();
			rbtnPartNumber = new RadioButton();
			chkAddNewModels = new CheckBox();
			chkAddNewModels.CheckedChanged += new EventHandler(chkAddNewModels_CheckedChanged);
			rbtnModelCode = new RadioButton();
			rbtnModelCode.CheckedChanged += new EventHandler(rbtnModelCode_CheckedChanged);
			chkUpdateExistingModels = new CheckBox();
			chkUpdateExistingModels.CheckedChanged += new EventHandler(chkAddNewModels_CheckedChanged);
			GroupLine5 = new HyDrawControls.GroupLine();
			RichTextBoxNote = new RichTextBox();
			SelectConLabel = new Label();
			comboBoxConnectors = new ComboBox();
			comboBoxConnectors.SelectedIndexChanged += new EventHandler(comboBoxConnectors_SelectedIndexChanged);
			groupLine6 = new HyDrawControls.GroupLine();
			chkUpdateExistingCon = new CheckBox();
			cbAddNewCon = new CheckBox();
			Panel3 = new Panel();
			BtnPanelFileCancel = new Button();
			BtnPanelFileCancel.Click += new EventHandler(BtnPanelFileCancel_Click);
			ProgressBar2 = new ProgressBar();
			BtnPanelFileNext = new Button();
			BtnPanelFileNext.Click += new EventHandler(BtnPanelFileNext_Click);
			LblFile = new Label();
			BtnBrowse = new Button();
			BtnBrowse.Click += new EventHandler(BtnBrowse_Click);
			TxtFilePath = new TextBox();
			Label1 = new Label();
			CmbSheets = new ComboBox();
			LabelApp = new Label();
			cmbApplication = new ComboBox();
			cmbApplication.SelectedIndexChanged += new EventHandler(ComboBox1_SelectedIndexChanged);
			PanelSelectColumnTop = new Panel();
			GroupLine4 = new HyDrawControls.GroupLine();
			SplitContainerParent = new SplitContainer();
			SplitContainerDown = new SplitContainer();
			PanelMapPropertiesTop = new Panel();
			splitContainerMapProperties = new SplitContainer();
			RichTextBoxCompMsgBox = new RichTextBox();
			ChkDataContainsCompType = new CheckBox();
			ChkDataContainsCompType.CheckedChanged += new EventHandler(ChkCompType_CheckedChanged);
			BtnComp = new Button();
			BtnComp.Click += new EventHandler(BtnComp_Click);
			TxtCompType = new TextBox();
			TxtCompType.TextChanged += new EventHandler(TxtCompType_TextChanged);
			LblCompColumn = new Label();
			DataGridViewMapProp = new DataGridView();
			DataGridViewMapProp.CellClick += new DataGridViewCellEventHandler(DataGridViewAssignProp_CellClick);
			ExcelColumn = new DataGridViewTextBoxColumn();
			HyDrawColumn = new DataGridViewTextBoxColumn();
			panel8 = new Panel();
			BtnAssignPropr = new Button();
			BtnAssignPropr.Click += new EventHandler(BtnAssignPropr_Click);
			GroupLine1 = new HyDrawControls.GroupLine();
			Panel1 = new Panel();
			Panel4 = new Panel();
			ProgressBar1 = new ProgressBar();
			BtnAssignPropNext = new Button();
			BtnAssignPropNext.Click += new EventHandler(BtnAssignPropNext1_Click);
			BtnAssignPropCancel = new Button();
			BtnAssignPropCancel.Click += new EventHandler(BtnAssignPropCancel1_Click);
			BtnAssignPropBack1 = new Button();
			BtnAssignPropBack1.Click += new EventHandler(BtnAssignPropBack1_Click);
			BtnAssignPropBack = new Button();
			Button3 = new Button();
			PanelAvailableModelDataTop = new Panel();
			Panel5 = new Panel();
			Panel6 = new Panel();
			dgvModelList = new DataGridView();
			dgvModelList.CellClick += new DataGridViewCellEventHandler(DataGridViewDisplay_CellClick);
			dgvModelList.ColumnHeaderMouseClick += new DataGridViewCellMouseEventHandler(dgvModelList_ColumnHeaderMouseClick);
			dgvModelList.SelectionChanged += new EventHandler(dgvModelList_SelectionChanged);
			GroupLine2 = new HyDrawControls.GroupLine();
			PanelAssCompType = new Panel();
			BtnAssignCompType = new Button();
			BtnAssignCompType.Click += new EventHandler(BtnAssignCompType_Click);
			ChkRemoveImportedItems = new CheckBox();
			ChkRemoveImportedItems.CheckedChanged += new EventHandler(ChkRemove_CheckedChanged);
			Panel2 = new Panel();
			ProgressBarImport = new ProgressBar();
			_BtnErrorLog = new Button();
			_BtnErrorLog.Click += new EventHandler(BtnErrorLog_Click);
			BtnImport = new Button();
			BtnImport.Click += new EventHandler(BtnImport_Click);
			BtnImportCancel = new Button();
			BtnImportCancel.Click += new EventHandler(BtnImportCancel_Click);
			BtnImportBack = new Button();
			BtnImportBack.Click += new EventHandler(BtnImportBack_Click);
			BackgroundWorker1 = new System.ComponentModel.BackgroundWorker();
			BackgroundWorker1.DoWork += new System.ComponentModel.DoWorkEventHandler(BackgroundWorker1_DoWork);
			Panel2Bottom.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)SplitContainerUp).BeginInit();
			SplitContainerUp.Panel1.SuspendLayout();
			SplitContainerUp.Panel2.SuspendLayout();
			SplitContainerUp.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)splitContainerImportExcel).BeginInit();
			splitContainerImportExcel.Panel1.SuspendLayout();
			splitContainerImportExcel.Panel2.SuspendLayout();
			splitContainerImportExcel.SuspendLayout();
			Panel3.SuspendLayout();
			PanelSelectColumnTop.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)SplitContainerParent).BeginInit();
			SplitContainerParent.Panel1.SuspendLayout();
			SplitContainerParent.Panel2.SuspendLayout();
			SplitContainerParent.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)SplitContainerDown).BeginInit();
			SplitContainerDown.Panel1.SuspendLayout();
			SplitContainerDown.Panel2.SuspendLayout();
			SplitContainerDown.SuspendLayout();
			PanelMapPropertiesTop.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)splitContainerMapProperties).BeginInit();
			splitContainerMapProperties.Panel1.SuspendLayout();
			splitContainerMapProperties.Panel2.SuspendLayout();
			splitContainerMapProperties.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)DataGridViewMapProp).BeginInit();
			panel8.SuspendLayout();
			Panel1.SuspendLayout();
			Panel4.SuspendLayout();
			PanelAvailableModelDataTop.SuspendLayout();
			Panel5.SuspendLayout();
			Panel6.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)dgvModelList).BeginInit();
			PanelAssCompType.SuspendLayout();
			Panel2.SuspendLayout();
			SuspendLayout();
			// 
			// Panel2Bottom
			// 
			Panel2Bottom.AccessibleName = "Panel2Bottom";
			Panel2Bottom.Controls.Add(BtnPanelSelectColumnNext);
			Panel2Bottom.Controls.Add(BtnPanelSelectColumnCancel);
			Panel2Bottom.Controls.Add(BtnPanelSelectColumnBack);
			Panel2Bottom.Controls.Add(BtnSelection);
			Panel2Bottom.Dock = DockStyle.Bottom;
			Panel2Bottom.Location = new Point(0, 288);
			Panel2Bottom.Name = "Panel2Bottom";
			Panel2Bottom.Size = new Size(560, 34);
			Panel2Bottom.TabIndex = 7;
			// 
			// BtnPanelSelectColumnNext
			// 
			BtnPanelSelectColumnNext.AccessibleName = "BtnPanelSelectColumnNext";
			BtnPanelSelectColumnNext.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			BtnPanelSelectColumnNext.Location = new Point(400, 0);
			BtnPanelSelectColumnNext.Name = "BtnPanelSelectColumnNext";
			BtnPanelSelectColumnNext.Size = new Size(75, 25);
			BtnPanelSelectColumnNext.TabIndex = 1;
			BtnPanelSelectColumnNext.Text = "Next";
			BtnPanelSelectColumnNext.UseVisualStyleBackColor = true;
			// 
			// BtnPanelSelectColumnCancel
			// 
			BtnPanelSelectColumnCancel.AccessibleName = "BtnPanelSelectColumnCancel";
			BtnPanelSelectColumnCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			BtnPanelSelectColumnCancel.Location = new Point(480, 0);
			BtnPanelSelectColumnCancel.Name = "BtnPanelSelectColumnCancel";
			BtnPanelSelectColumnCancel.Size = new Size(75, 25);
			BtnPanelSelectColumnCancel.TabIndex = 2;
			BtnPanelSelectColumnCancel.Text = "Cancel";
			BtnPanelSelectColumnCancel.UseVisualStyleBackColor = true;
			// 
			// BtnPanelSelectColumnBack
			// 
			BtnPanelSelectColumnBack.AccessibleName = "BtnPanelSelectColumnBack";
			BtnPanelSelectColumnBack.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			BtnPanelSelectColumnBack.Location = new Point(320, 0);
			BtnPanelSelectColumnBack.Name = "BtnPanelSelectColumnBack";
			BtnPanelSelectColumnBack.Size = new Size(75, 25);
			BtnPanelSelectColumnBack.TabIndex = 5;
			BtnPanelSelectColumnBack.Text = "Back";
			BtnPanelSelectColumnBack.UseVisualStyleBackColor = true;
			// 
			// BtnSelection
			// 
			BtnSelection.AccessibleName = "BtnSelection";
			BtnSelection.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
			BtnSelection.Location = new Point(6, 0);
			BtnSelection.Name = "BtnSelection";
			BtnSelection.Size = new Size(75, 25);
			BtnSelection.TabIndex = 4;
			BtnSelection.Text = "Select All";
			BtnSelection.UseVisualStyleBackColor = true;
			// 
			// ChkMyDataHasHeader
			// 
			ChkMyDataHasHeader.AccessibleName = "ChkMyDataHasHeader";
			ChkMyDataHasHeader.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
			ChkMyDataHasHeader.AutoSize = true;
			ChkMyDataHasHeader.Location = new Point(7, 26);
			ChkMyDataHasHeader.Name = "ChkMyDataHasHeader";
			ChkMyDataHasHeader.Size = new Size(134, 19);
			ChkMyDataHasHeader.TabIndex = 5;
			ChkMyDataHasHeader.Text = "My data has headers";
			ChkMyDataHasHeader.UseVisualStyleBackColor = true;
			// 
			// ChkListBoxSelectColumn
			// 
			ChkListBoxSelectColumn.AccessibleName = "ChkListBoxSelectColumn";
			ChkListBoxSelectColumn.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
			ChkListBoxSelectColumn.CheckOnClick = true;
			ChkListBoxSelectColumn.ColumnWidth = 150;
			ChkListBoxSelectColumn.FormattingEnabled = true;
			ChkListBoxSelectColumn.IntegralHeight = false;
			ChkListBoxSelectColumn.Items.AddRange(new object[] { "Column A", "Column B" });
			ChkListBoxSelectColumn.Location = new Point(7, 47);
			ChkListBoxSelectColumn.MultiColumn = true;
			ChkListBoxSelectColumn.Name = "ChkListBoxSelectColumn";
			ChkListBoxSelectColumn.Size = new Size(547, 228);
			ChkListBoxSelectColumn.TabIndex = 0;
			// 
			// FileDialog
			// 
			FileDialog.FileName = "OpenFileDialog1";
			// 
			// Splitter1
			// 
			Splitter1.AccessibleName = "Splitter1";
			Splitter1.Location = new Point(0, 0);
			Splitter1.Name = "Splitter1";
			Splitter1.Size = new Size(3, 597);
			Splitter1.TabIndex = 4;
			Splitter1.TabStop = false;
			// 
			// SplitContainerUp
			// 
			SplitContainerUp.AccessibleName = "SplitContainerUp";
			SplitContainerUp.Dock = DockStyle.Fill;
			SplitContainerUp.Location = new Point(0, 0);
			SplitContainerUp.Name = "SplitContainerUp";
			// 
			// SplitContainerUp.Panel1
			// 
			SplitContainerUp.Panel1.Controls.Add(splitContainerImportExcel);
			SplitContainerUp.Panel1.Controls.Add(Panel3);
			SplitContainerUp.Panel1.Controls.Add(LblFile);
			SplitContainerUp.Panel1.Controls.Add(BtnBrowse);
			SplitContainerUp.Panel1.Controls.Add(TxtFilePath);
			SplitContainerUp.Panel1.Controls.Add(Label1);
			SplitContainerUp.Panel1.Controls.Add(CmbSheets);
			SplitContainerUp.Panel1.Controls.Add(LabelApp);
			SplitContainerUp.Panel1.Controls.Add(cmbApplication);
			SplitContainerUp.Panel1.Padding = new Padding(10, 10, 0, 10);
			// 
			// SplitContainerUp.Panel2
			// 
			SplitContainerUp.Panel2.Controls.Add(PanelSelectColumnTop);
			SplitContainerUp.Panel2.Controls.Add(Panel2Bottom);
			SplitContainerUp.Size = new Size(1158, 322);
			SplitContainerUp.SplitterDistance = 594;
			SplitContainerUp.TabIndex = 5;
			// 
			// splitContainerImportExcel
			// 
			splitContainerImportExcel.Location = new Point(4, 94);
			splitContainerImportExcel.Name = "splitContainerImportExcel";
			// 
			// splitContainerImportExcel.Panel1
			// 
			splitContainerImportExcel.Panel1.Controls.Add(GroupLine3);
			splitContainerImportExcel.Panel1.Controls.Add(rbtnPartNumber);
			splitContainerImportExcel.Panel1.Controls.Add(chkAddNewModels);
			splitContainerImportExcel.Panel1.Controls.Add(rbtnModelCode);
			splitContainerImportExcel.Panel1.Controls.Add(chkUpdateExistingModels);
			splitContainerImportExcel.Panel1.Controls.Add(GroupLine5);
			splitContainerImportExcel.Panel1.Controls.Add(RichTextBoxNote);
			splitContainerImportExcel.Panel1Collapsed = true;
			// 
			// splitContainerImportExcel.Panel2
			// 
			splitContainerImportExcel.Panel2.Controls.Add(SelectConLabel);
			splitContainerImportExcel.Panel2.Controls.Add(comboBoxConnectors);
			splitContainerImportExcel.Panel2.Controls.Add(groupLine6);
			splitContainerImportExcel.Panel2.Controls.Add(chkUpdateExistingCon);
			splitContainerImportExcel.Panel2.Controls.Add(cbAddNewCon);
			splitContainerImportExcel.Size = new Size(590, 172);
			splitContainerImportExcel.SplitterDistance = 561;
			splitContainerImportExcel.TabIndex = 16;
			// 
			// GroupLine3
			// 
			GroupLine3.AccessibleName = "GroupLine3";
			GroupLine3.Caption = "Import options";
			GroupLine3.LineColor = Color.DarkGray;
			GroupLine3.Location = new Point(2, 3);
			GroupLine3.Margin = new Padding(0);
			GroupLine3.Name = "GroupLine3";
			GroupLine3.Size = new Size(233, 19);
			GroupLine3.TabIndex = 14;
			GroupLine3.TextColor = SystemColors.ActiveCaptionText;
			// 
			// rbtnPartNumber
			// 
			rbtnPartNumber.AccessibleName = "rbtnPartNumber";
			rbtnPartNumber.AutoSize = true;
			rbtnPartNumber.Location = new Point(7, 114);
			rbtnPartNumber.Name = "rbtnPartNumber";
			rbtnPartNumber.Size = new Size(93, 19);
			rbtnPartNumber.TabIndex = 15;
			rbtnPartNumber.Text = "Part Number";
			rbtnPartNumber.UseVisualStyleBackColor = true;
			// 
			// chkAddNewModels
			// 
			chkAddNewModels.AccessibleName = "chkAddNewModels";
			chkAddNewModels.AutoSize = true;
			chkAddNewModels.Checked = true;
			chkAddNewModels.CheckState = CheckState.Checked;
			chkAddNewModels.Location = new Point(5, 27);
			chkAddNewModels.Name = "chkAddNewModels";
			chkAddNewModels.Size = new Size(115, 19);
			chkAddNewModels.TabIndex = 3;
			chkAddNewModels.Text = "Add new models";
			chkAddNewModels.UseVisualStyleBackColor = true;
			// 
			// rbtnModelCode
			// 
			rbtnModelCode.AccessibleName = "rbtnModelCode";
			rbtnModelCode.AutoSize = true;
			rbtnModelCode.Checked = true;
			rbtnModelCode.Location = new Point(7, 93);
			rbtnModelCode.Name = "rbtnModelCode";
			rbtnModelCode.Size = new Size(90, 19);
			rbtnModelCode.TabIndex = 15;
			rbtnModelCode.TabStop = true;
			rbtnModelCode.Text = "Model Code";
			rbtnModelCode.UseVisualStyleBackColor = true;
			// 
			// chkUpdateExistingModels
			// 
			chkUpdateExistingModels.AccessibleName = "chkUpdateExistingModels";
			chkUpdateExistingModels.AutoSize = true;
			chkUpdateExistingModels.Location = new Point(5, 48);
			chkUpdateExistingModels.Name = "chkUpdateExistingModels";
			chkUpdateExistingModels.Size = new Size(149, 19);
			chkUpdateExistingModels.TabIndex = 3;
			chkUpdateExistingModels.Text = "Update existing models";
			chkUpdateExistingModels.UseVisualStyleBackColor = true;
			// 
			// GroupLine5
			// 
			GroupLine5.AccessibleName = "GroupLine5";
			GroupLine5.Caption = "Find existing models using";
			GroupLine5.LineColor = Color.DarkGray;
			GroupLine5.Location = new Point(4, 72);
			GroupLine5.Margin = new Padding(0);
			GroupLine5.Name = "GroupLine5";
			GroupLine5.Size = new Size(233, 19);
			GroupLine5.TabIndex = 14;
			GroupLine5.TextColor = SystemColors.ActiveCaptionText;
			// 
			// RichTextBoxNote
			// 
			RichTextBoxNote.AccessibleName = "RichTextBoxNote";
			RichTextBoxNote.BackColor = SystemColors.Control;
			RichTextBoxNote.BorderStyle = BorderStyle.None;
			RichTextBoxNote.Font = new Font("Microsoft Sans Serif", 9f, FontStyle.Regular, GraphicsUnit.Point, Conversions.ToByte(0));
			RichTextBoxNote.ForeColor = SystemColors.WindowText;
			RichTextBoxNote.Location = new Point(284, 20);
			RichTextBoxNote.Name = "RichTextBoxNote";
			RichTextBoxNote.ReadOnly = true;
			RichTextBoxNote.Size = new Size(292, 55);
			RichTextBoxNote.TabIndex = 1;
			RichTextBoxNote.Text = "Import new model data only.";
			// 
			// SelectConLabel
			// 
			SelectConLabel.AutoSize = true;
			SelectConLabel.Location = new Point(2, 8);
			SelectConLabel.Name = "SelectConLabel";
			SelectConLabel.Size = new Size(105, 15);
			SelectConLabel.TabIndex = 20;
			SelectConLabel.Text = "Select Connectors ";
			// 
			// comboBoxConnectors
			// 
			comboBoxConnectors.DropDownStyle = ComboBoxStyle.DropDownList;
			comboBoxConnectors.Location = new Point(5, 28);
			comboBoxConnectors.Name = "comboBoxConnectors";
			comboBoxConnectors.Size = new Size(121, 23);
			comboBoxConnectors.TabIndex = 19;
			// 
			// groupLine6
			// 
			groupLine6.AccessibleName = "GroupLine3";
			groupLine6.Caption = "Import options";
			groupLine6.LineColor = Color.DarkGray;
			groupLine6.Location = new Point(4, 53);
			groupLine6.Margin = new Padding(0);
			groupLine6.Name = "groupLine6";
			groupLine6.Size = new Size(233, 19);
			groupLine6.TabIndex = 15;
			groupLine6.TextColor = SystemColors.ActiveCaptionText;
			// 
			// chkUpdateExistingCon
			// 
			chkUpdateExistingCon.AccessibleName = "chkUpdateExistingCons";
			chkUpdateExistingCon.AutoSize = true;
			chkUpdateExistingCon.Location = new Point(5, 102);
			chkUpdateExistingCon.Name = "chkUpdateExistingCon";
			chkUpdateExistingCon.Size = new Size(133, 19);
			chkUpdateExistingCon.TabIndex = 17;
			chkUpdateExistingCon.Text = "Update existing Pipe";
			chkUpdateExistingCon.UseVisualStyleBackColor = true;
			// 
			// cbAddNewCon
			// 
			cbAddNewCon.AccessibleName = "chkAddNewCon";
			cbAddNewCon.AutoSize = true;
			cbAddNewCon.Checked = true;
			cbAddNewCon.CheckState = CheckState.Checked;
			cbAddNewCon.Location = new Point(5, 79);
			cbAddNewCon.Name = "cbAddNewCon";
			cbAddNewCon.Size = new Size(99, 19);
			cbAddNewCon.TabIndex = 16;
			cbAddNewCon.Text = "Add new Pipe";
			cbAddNewCon.UseVisualStyleBackColor = true;
			// 
			// Panel3
			// 
			Panel3.AccessibleName = "Panel3";
			Panel3.Controls.Add(BtnPanelFileCancel);
			Panel3.Controls.Add(ProgressBar2);
			Panel3.Controls.Add(BtnPanelFileNext);
			Panel3.Dock = DockStyle.Bottom;
			Panel3.Location = new Point(10, 272);
			Panel3.Name = "Panel3";
			Panel3.Size = new Size(584, 40);
			Panel3.TabIndex = 10;
			// 
			// BtnPanelFileCancel
			// 
			BtnPanelFileCancel.AccessibleName = "BtnPanelFileCancel";
			BtnPanelFileCancel.Anchor = AnchorStyles.None;
			BtnPanelFileCancel.Location = new Point(505, 16);
			BtnPanelFileCancel.Name = "BtnPanelFileCancel";
			BtnPanelFileCancel.Size = new Size(75, 25);
			BtnPanelFileCancel.TabIndex = 2;
			BtnPanelFileCancel.Text = "Cancel";
			BtnPanelFileCancel.UseVisualStyleBackColor = true;
			// 
			// ProgressBar2
			// 
			ProgressBar2.AccessibleName = "ProgressBar2";
			ProgressBar2.Location = new Point(0, 17);
			ProgressBar2.Margin = new Padding(0, 3, 3, 3);
			ProgressBar2.Name = "ProgressBar2";
			ProgressBar2.Size = new Size(412, 23);
			ProgressBar2.TabIndex = 3;
			ProgressBar2.Visible = false;
			// 
			// BtnPanelFileNext
			// 
			BtnPanelFileNext.AccessibleName = "BtnPanelFileNext";
			BtnPanelFileNext.Anchor = AnchorStyles.None;
			BtnPanelFileNext.Location = new Point(425, 16);
			BtnPanelFileNext.Name = "BtnPanelFileNext";
			BtnPanelFileNext.Size = new Size(75, 25);
			BtnPanelFileNext.TabIndex = 1;
			BtnPanelFileNext.Text = "Next";
			BtnPanelFileNext.UseVisualStyleBackColor = true;
			// 
			// LblFile
			// 
			LblFile.AccessibleName = "LblFile";
			LblFile.AutoSize = true;
			LblFile.Location = new Point(4, 8);
			LblFile.Name = "LblFile";
			LblFile.Size = new Size(110, 15);
			LblFile.TabIndex = 0;
			LblFile.Text = "Select file to import";
			// 
			// BtnBrowse
			// 
			BtnBrowse.AccessibleName = "BtnBrowse";
			BtnBrowse.Location = new Point(515, 23);
			BtnBrowse.Name = "BtnBrowse";
			BtnBrowse.Size = new Size(75, 25);
			BtnBrowse.TabIndex = 2;
			BtnBrowse.Text = "Browse ...";
			BtnBrowse.UseVisualStyleBackColor = true;
			// 
			// TxtFilePath
			// 
			TxtFilePath.AccessibleName = "TxtFilePath";
			TxtFilePath.Location = new Point(7, 24);
			TxtFilePath.Name = "TxtFilePath";
			TxtFilePath.ReadOnly = true;
			TxtFilePath.Size = new Size(502, 23);
			TxtFilePath.TabIndex = 1;
			// 
			// Label1
			// 
			Label1.AccessibleName = "Label1";
			Label1.AutoSize = true;
			Label1.Location = new Point(4, 49);
			Label1.Name = "Label1";
			Label1.Size = new Size(122, 15);
			Label1.TabIndex = 4;
			Label1.Text = "Select sheet to import";
			// 
			// CmbSheets
			// 
			CmbSheets.AccessibleName = "CmbSheets";
			CmbSheets.DropDownStyle = ComboBoxStyle.DropDownList;
			CmbSheets.FormattingEnabled = true;
			CmbSheets.Location = new Point(7, 65);
			CmbSheets.Name = "CmbSheets";
			CmbSheets.Size = new Size(230, 23);
			CmbSheets.TabIndex = 5;
			// 
			// LabelApp
			// 
			LabelApp.AccessibleName = "LabelApp";
			LabelApp.AutoSize = true;
			LabelApp.Location = new Point(241, 49);
			LabelApp.Name = "LabelApp";
			LabelApp.Size = new Size(68, 15);
			LabelApp.TabIndex = 9;
			LabelApp.Text = "Application";
			LabelApp.Visible = false;
			// 
			// cmbApplication
			// 
			cmbApplication.AccessibleName = "cmbApplication";
			cmbApplication.DropDownStyle = ComboBoxStyle.DropDownList;
			cmbApplication.FormattingEnabled = true;
			cmbApplication.Items.AddRange(new object[] { "Hydraulic", "Pneumatic", "Electrical" });
			cmbApplication.Location = new Point(244, 65);
			cmbApplication.Name = "cmbApplication";
			cmbApplication.Size = new Size(167, 23);
			cmbApplication.TabIndex = 8;
			cmbApplication.Visible = false;
			// 
			// PanelSelectColumnTop
			// 
			PanelSelectColumnTop.AccessibleName = "PanelSelectColumnTop";
			PanelSelectColumnTop.Controls.Add(GroupLine4);
			PanelSelectColumnTop.Controls.Add(ChkMyDataHasHeader);
			PanelSelectColumnTop.Controls.Add(ChkListBoxSelectColumn);
			PanelSelectColumnTop.Dock = DockStyle.Fill;
			PanelSelectColumnTop.Location = new Point(0, 0);
			PanelSelectColumnTop.Name = "PanelSelectColumnTop";
			PanelSelectColumnTop.Size = new Size(560, 288);
			PanelSelectColumnTop.TabIndex = 8;
			// 
			// GroupLine4
			// 
			GroupLine4.AccessibleName = "GroupLine4";
			GroupLine4.Caption = "Select columns to import";
			GroupLine4.LineColor = Color.DarkGray;
			GroupLine4.Location = new Point(4, 5);
			GroupLine4.Margin = new Padding(0);
			GroupLine4.Name = "GroupLine4";
			GroupLine4.Size = new Size(571, 19);
			GroupLine4.TabIndex = 14;
			GroupLine4.TextColor = SystemColors.ActiveCaptionText;
			// 
			// SplitContainerParent
			// 
			SplitContainerParent.AccessibleName = "SplitContainerParent";
			SplitContainerParent.Dock = DockStyle.Fill;
			SplitContainerParent.Location = new Point(3, 0);
			SplitContainerParent.Name = "SplitContainerParent";
			SplitContainerParent.Orientation = Orientation.Horizontal;
			// 
			// SplitContainerParent.Panel1
			// 
			SplitContainerParent.Panel1.Controls.Add(SplitContainerUp);
			// 
			// SplitContainerParent.Panel2
			// 
			SplitContainerParent.Panel2.AutoScroll = true;
			SplitContainerParent.Panel2.Controls.Add(SplitContainerDown);
			SplitContainerParent.Size = new Size(1158, 597);
			SplitContainerParent.SplitterDistance = 322;
			SplitContainerParent.TabIndex = 6;
			// 
			// SplitContainerDown
			// 
			SplitContainerDown.AccessibleName = "SplitContainerDown";
			SplitContainerDown.Dock = DockStyle.Fill;
			SplitContainerDown.Location = new Point(0, 0);
			SplitContainerDown.Name = "SplitContainerDown";
			// 
			// SplitContainerDown.Panel1
			// 
			SplitContainerDown.Panel1.AutoScroll = true;
			SplitContainerDown.Panel1.Controls.Add(PanelMapPropertiesTop);
			SplitContainerDown.Panel1.Controls.Add(Panel1);
			SplitContainerDown.Panel1.Padding = new Padding(6);
			// 
			// SplitContainerDown.Panel2
			// 
			SplitContainerDown.Panel2.Controls.Add(PanelAvailableModelDataTop);
			SplitContainerDown.Panel2.Controls.Add(Panel2);
			SplitContainerDown.Panel2.Padding = new Padding(4, 5, 6, 5);
			SplitContainerDown.Size = new Size(1158, 271);
			SplitContainerDown.SplitterDistance = 593;
			SplitContainerDown.TabIndex = 6;
			// 
			// PanelMapPropertiesTop
			// 
			PanelMapPropertiesTop.AccessibleName = "PanelMapPropertiesTop";
			PanelMapPropertiesTop.Controls.Add(splitContainerMapProperties);
			PanelMapPropertiesTop.Controls.Add(panel8);
			PanelMapPropertiesTop.Controls.Add(GroupLine1);
			PanelMapPropertiesTop.Dock = DockStyle.Fill;
			PanelMapPropertiesTop.Location = new Point(6, 6);
			PanelMapPropertiesTop.Name = "PanelMapPropertiesTop";
			PanelMapPropertiesTop.Size = new Size(581, 224);
			PanelMapPropertiesTop.TabIndex = 12;
			// 
			// splitContainerMapProperties
			// 
			splitContainerMapProperties.Dock = DockStyle.Fill;
			splitContainerMapProperties.Location = new Point(0, 19);
			splitContainerMapProperties.Name = "splitContainerMapProperties";
			splitContainerMapProperties.Orientation = Orientation.Horizontal;
			// 
			// splitContainerMapProperties.Panel1
			// 
			splitContainerMapProperties.Panel1.Controls.Add(RichTextBoxCompMsgBox);
			splitContainerMapProperties.Panel1.Controls.Add(ChkDataContainsCompType);
			splitContainerMapProperties.Panel1.Controls.Add(BtnComp);
			splitContainerMapProperties.Panel1.Controls.Add(TxtCompType);
			splitContainerMapProperties.Panel1.Controls.Add(LblCompColumn);
			// 
			// splitContainerMapProperties.Panel2
			// 
			splitContainerMapProperties.Panel2.Controls.Add(DataGridViewMapProp);
			splitContainerMapProperties.Size = new Size(581, 177);
			splitContainerMapProperties.SplitterDistance = 53;
			splitContainerMapProperties.TabIndex = 15;
			// 
			// RichTextBoxCompMsgBox
			// 
			RichTextBoxCompMsgBox.AccessibleName = "RichTextBoxCompMsgBox";
			RichTextBoxCompMsgBox.BackColor = SystemColors.Control;
			RichTextBoxCompMsgBox.BorderStyle = BorderStyle.None;
			RichTextBoxCompMsgBox.Location = new Point(272, 5);
			RichTextBoxCompMsgBox.Name = "RichTextBoxCompMsgBox";
			RichTextBoxCompMsgBox.ReadOnly = true;
			RichTextBoxCompMsgBox.ScrollBars = RichTextBoxScrollBars.None;
			RichTextBoxCompMsgBox.Size = new Size(286, 45);
			RichTextBoxCompMsgBox.TabIndex = 8;
			RichTextBoxCompMsgBox.Text = "If you don't have component type data in the selected Excel file then go to the next page to specify the component type for the models.                                                      ";
			// 
			// ChkDataContainsCompType
			// 
			ChkDataContainsCompType.AccessibleName = "ChkDataContainsCompType";
			ChkDataContainsCompType.AutoSize = true;
			ChkDataContainsCompType.Location = new Point(3, 3);
			ChkDataContainsCompType.Name = "ChkDataContainsCompType";
			ChkDataContainsCompType.Size = new Size(213, 19);
			ChkDataContainsCompType.TabIndex = 0;
			ChkDataContainsCompType.Text = "My data contains component types";
			ChkDataContainsCompType.UseVisualStyleBackColor = true;
			// 
			// BtnComp
			// 
			BtnComp.AccessibleName = "BtnComp";
			BtnComp.Enabled = false;
			BtnComp.Location = new Point(239, 23);
			BtnComp.Name = "BtnComp";
			BtnComp.Size = new Size(25, 25);
			BtnComp.TabIndex = 5;
			BtnComp.Text = "...";
			BtnComp.UseVisualStyleBackColor = true;
			// 
			// TxtCompType
			// 
			TxtCompType.AccessibleName = "TxtCompType";
			TxtCompType.Location = new Point(90, 24);
			TxtCompType.Name = "TxtCompType";
			TxtCompType.ReadOnly = true;
			TxtCompType.Size = new Size(143, 23);
			TxtCompType.TabIndex = 3;
			// 
			// LblCompColumn
			// 
			LblCompColumn.AccessibleName = "LblCompColumn";
			LblCompColumn.AutoSize = true;
			LblCompColumn.Location = new Point(0, 27);
			LblCompColumn.Name = "LblCompColumn";
			LblCompColumn.Size = new Size(83, 15);
			LblCompColumn.TabIndex = 1;
			LblCompColumn.Text = "Column name";
			LblCompColumn.TextAlign = ContentAlignment.MiddleRight;
			// 
			// DataGridViewMapProp
			// 
			DataGridViewMapProp.AccessibleName = "DataGridViewMapProp";
			DataGridViewMapProp.AllowUserToAddRows = false;
			DataGridViewMapProp.AllowUserToDeleteRows = false;
			DataGridViewMapProp.AllowUserToResizeRows = false;
			DataGridViewCellStyle1.BackColor = Color.WhiteSmoke;
			DataGridViewMapProp.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1;
			DataGridViewMapProp.BackgroundColor = SystemColors.Window;
			DataGridViewMapProp.BorderStyle = BorderStyle.Fixed3D;
			DataGridViewMapProp.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single;
			DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleLeft;
			DataGridViewCellStyle2.BackColor = SystemColors.Control;
			DataGridViewCellStyle2.Font = new Font("Microsoft Sans Serif", 8.25f, FontStyle.Regular, GraphicsUnit.Point, Conversions.ToByte(0));
			DataGridViewCellStyle2.ForeColor = SystemColors.WindowText;
			DataGridViewCellStyle2.SelectionBackColor = SystemColors.Highlight;
			DataGridViewCellStyle2.SelectionForeColor = SystemColors.HighlightText;
			DataGridViewCellStyle2.WrapMode = DataGridViewTriState.True;
			DataGridViewMapProp.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2;
			DataGridViewMapProp.ColumnHeadersHeight = 25;
			DataGridViewMapProp.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
			DataGridViewMapProp.Columns.AddRange(new DataGridViewColumn[] { ExcelColumn, HyDrawColumn });
			DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleLeft;
			DataGridViewCellStyle3.BackColor = SystemColors.Window;
			DataGridViewCellStyle3.Font = new Font("Microsoft Sans Serif", 8.25f, FontStyle.Regular, GraphicsUnit.Point, Conversions.ToByte(0));
			DataGridViewCellStyle3.ForeColor = SystemColors.ControlText;
			DataGridViewCellStyle3.SelectionBackColor = SystemColors.Highlight;
			DataGridViewCellStyle3.SelectionForeColor = SystemColors.HighlightText;
			DataGridViewCellStyle3.WrapMode = DataGridViewTriState.False;
			DataGridViewMapProp.DefaultCellStyle = DataGridViewCellStyle3;
			DataGridViewMapProp.Dock = DockStyle.Fill;
			DataGridViewMapProp.EditMode = DataGridViewEditMode.EditProgrammatically;
			DataGridViewMapProp.Location = new Point(0, 0);
			DataGridViewMapProp.Name = "DataGridViewMapProp";
			DataGridViewMapProp.ReadOnly = true;
			DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleLeft;
			DataGridViewCellStyle4.BackColor = SystemColors.Control;
			DataGridViewCellStyle4.Font = new Font("Microsoft Sans Serif", 8.25f, FontStyle.Regular, GraphicsUnit.Point, Conversions.ToByte(0));
			DataGridViewCellStyle4.ForeColor = SystemColors.WindowText;
			DataGridViewCellStyle4.SelectionBackColor = SystemColors.Highlight;
			DataGridViewCellStyle4.SelectionForeColor = SystemColors.HighlightText;
			DataGridViewCellStyle4.WrapMode = DataGridViewTriState.True;
			DataGridViewMapProp.RowHeadersDefaultCellStyle = DataGridViewCellStyle4;
			DataGridViewMapProp.RowHeadersVisible = false;
			DataGridViewMapProp.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing;
			DataGridViewMapProp.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
			DataGridViewMapProp.ShowCellErrors = false;
			DataGridViewMapProp.ShowEditingIcon = false;
			DataGridViewMapProp.ShowRowErrors = false;
			DataGridViewMapProp.Size = new Size(581, 120);
			DataGridViewMapProp.TabIndex = 6;
			// 
			// ExcelColumn
			// 
			ExcelColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells;
			ExcelColumn.HeaderText = "Column Name";
			ExcelColumn.Name = "ExcelColumn";
			ExcelColumn.ReadOnly = true;
			ExcelColumn.Width = 98;
			// 
			// HyDrawColumn
			// 
			HyDrawColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
			HyDrawColumn.HeaderText = "Equivalent HyDraw Property";
			HyDrawColumn.Name = "HyDrawColumn";
			HyDrawColumn.ReadOnly = true;
			// 
			// panel8
			// 
			panel8.Controls.Add(BtnAssignPropr);
			panel8.Dock = DockStyle.Bottom;
			panel8.Location = new Point(0, 196);
			panel8.Name = "panel8";
			panel8.Size = new Size(581, 28);
			panel8.TabIndex = 7;
			// 
			// BtnAssignPropr
			// 
			BtnAssignPropr.AccessibleName = "BtnAssignPropr";
			BtnAssignPropr.Anchor = AnchorStyles.Top | AnchorStyles.Right;
			BtnAssignPropr.Location = new Point(480, 2);
			BtnAssignPropr.Name = "BtnAssignPropr";
			BtnAssignPropr.Size = new Size(100, 25);
			BtnAssignPropr.TabIndex = 7;
			BtnAssignPropr.Text = "Map Property";
			BtnAssignPropr.UseVisualStyleBackColor = true;
			// 
			// GroupLine1
			// 
			GroupLine1.AccessibleName = "GroupLine1";
			GroupLine1.Caption = "Map properties";
			GroupLine1.Dock = DockStyle.Top;
			GroupLine1.LineColor = Color.DarkGray;
			GroupLine1.Location = new Point(0, 0);
			GroupLine1.Margin = new Padding(0);
			GroupLine1.Name = "GroupLine1";
			GroupLine1.Size = new Size(581, 19);
			GroupLine1.TabIndex = 14;
			GroupLine1.TextColor = SystemColors.ActiveCaptionText;
			// 
			// Panel1
			// 
			Panel1.AccessibleName = "Panel1";
			Panel1.Controls.Add(Panel4);
			Panel1.Controls.Add(BtnAssignPropBack);
			Panel1.Controls.Add(Button3);
			Panel1.Dock = DockStyle.Bottom;
			Panel1.Location = new Point(6, 230);
			Panel1.Name = "Panel1";
			Panel1.Size = new Size(581, 35);
			Panel1.TabIndex = 10;
			// 
			// Panel4
			// 
			Panel4.AccessibleName = "Panel4";
			Panel4.Controls.Add(ProgressBar1);
			Panel4.Controls.Add(BtnAssignPropNext);
			Panel4.Controls.Add(BtnAssignPropCancel);
			Panel4.Controls.Add(BtnAssignPropBack1);
			Panel4.Dock = DockStyle.Bottom;
			Panel4.Location = new Point(0, -3);
			Panel4.Name = "Panel4";
			Panel4.Size = new Size(581, 38);
			Panel4.TabIndex = 8;
			// 
			// ProgressBar1
			// 
			ProgressBar1.AccessibleName = "ProgressBar1";
			ProgressBar1.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
			ProgressBar1.Location = new Point(1, 11);
			ProgressBar1.Name = "ProgressBar1";
			ProgressBar1.Size = new Size(333, 23);
			ProgressBar1.TabIndex = 6;
			// 
			// BtnAssignPropNext
			// 
			BtnAssignPropNext.AccessibleName = "BtnAssignPropNext";
			BtnAssignPropNext.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			BtnAssignPropNext.Location = new Point(425, 10);
			BtnAssignPropNext.Name = "BtnAssignPropNext";
			BtnAssignPropNext.Size = new Size(75, 25);
			BtnAssignPropNext.TabIndex = 1;
			BtnAssignPropNext.Text = "Next";
			BtnAssignPropNext.UseVisualStyleBackColor = true;
			// 
			// BtnAssignPropCancel
			// 
			BtnAssignPropCancel.AccessibleName = "BtnAssignPropCancel";
			BtnAssignPropCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			BtnAssignPropCancel.Location = new Point(505, 10);
			BtnAssignPropCancel.Name = "BtnAssignPropCancel";
			BtnAssignPropCancel.Size = new Size(75, 25);
			BtnAssignPropCancel.TabIndex = 2;
			BtnAssignPropCancel.Text = "Cancel";
			BtnAssignPropCancel.UseVisualStyleBackColor = true;
			// 
			// BtnAssignPropBack1
			// 
			BtnAssignPropBack1.AccessibleName = "BtnAssignPropBack1";
			BtnAssignPropBack1.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			BtnAssignPropBack1.Location = new Point(345, 10);
			BtnAssignPropBack1.Name = "BtnAssignPropBack1";
			BtnAssignPropBack1.Size = new Size(75, 25);
			BtnAssignPropBack1.TabIndex = 5;
			BtnAssignPropBack1.Text = "Back";
			BtnAssignPropBack1.UseVisualStyleBackColor = true;
			// 
			// BtnAssignPropBack
			// 
			BtnAssignPropBack.AccessibleName = "BtnAssignPropBack";
			BtnAssignPropBack.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			BtnAssignPropBack.Location = new Point(315, 5);
			BtnAssignPropBack.Name = "BtnAssignPropBack";
			BtnAssignPropBack.Size = new Size(42, 25);
			BtnAssignPropBack.TabIndex = 3;
			BtnAssignPropBack.Text = "Back";
			BtnAssignPropBack.UseVisualStyleBackColor = true;
			// 
			// Button3
			// 
			Button3.AccessibleName = "Button3";
			Button3.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			Button3.Location = new Point(508, 5);
			Button3.Name = "Button3";
			Button3.Size = new Size(67, 25);
			Button3.TabIndex = 2;
			Button3.Text = "Cancel";
			Button3.UseVisualStyleBackColor = true;
			// 
			// PanelAvailableModelDataTop
			// 
			PanelAvailableModelDataTop.AccessibleName = "PanelAvailableModelDataTop";
			PanelAvailableModelDataTop.Controls.Add(Panel5);
			PanelAvailableModelDataTop.Dock = DockStyle.Fill;
			PanelAvailableModelDataTop.Location = new Point(4, 5);
			PanelAvailableModelDataTop.Name = "PanelAvailableModelDataTop";
			PanelAvailableModelDataTop.Size = new Size(551, 224);
			PanelAvailableModelDataTop.TabIndex = 11;
			// 
			// Panel5
			// 
			Panel5.AccessibleName = "Panel5";
			Panel5.Controls.Add(Panel6);
			Panel5.Controls.Add(GroupLine2);
			Panel5.Controls.Add(PanelAssCompType);
			Panel5.Dock = DockStyle.Fill;
			Panel5.Location = new Point(0, 0);
			Panel5.Margin = new Padding(0);
			Panel5.Name = "Panel5";
			Panel5.Size = new Size(551, 224);
			Panel5.TabIndex = 15;
			// 
			// Panel6
			// 
			Panel6.AccessibleName = "Panel6";
			Panel6.Controls.Add(dgvModelList);
			Panel6.Dock = DockStyle.Fill;
			Panel6.Location = new Point(0, 22);
			Panel6.Name = "Panel6";
			Panel6.Padding = new Padding(3, 0, 0, 0);
			Panel6.Size = new Size(551, 164);
			Panel6.TabIndex = 15;
			// 
			// dgvModelList
			// 
			dgvModelList.AccessibleName = "dgvModelList";
			dgvModelList.AllowUserToAddRows = false;
			dgvModelList.AllowUserToDeleteRows = false;
			dgvModelList.AllowUserToOrderColumns = true;
			dgvModelList.AllowUserToResizeRows = false;
			DataGridViewCellStyle5.BackColor = Color.WhiteSmoke;
			dgvModelList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5;
			dgvModelList.BackgroundColor = SystemColors.Window;
			dgvModelList.BorderStyle = BorderStyle.Fixed3D;
			DataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.MiddleLeft;
			DataGridViewCellStyle6.BackColor = SystemColors.Control;
			DataGridViewCellStyle6.Font = new Font("Microsoft Sans Serif", 8.25f, FontStyle.Regular, GraphicsUnit.Point, Conversions.ToByte(0));
			DataGridViewCellStyle6.ForeColor = SystemColors.WindowText;
			DataGridViewCellStyle6.SelectionBackColor = SystemColors.Highlight;
			DataGridViewCellStyle6.SelectionForeColor = SystemColors.HighlightText;
			DataGridViewCellStyle6.WrapMode = DataGridViewTriState.True;
			dgvModelList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6;
			dgvModelList.ColumnHeadersHeight = 25;
			dgvModelList.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
			DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleLeft;
			DataGridViewCellStyle7.BackColor = SystemColors.Window;
			DataGridViewCellStyle7.Font = new Font("Microsoft Sans Serif", 8.25f, FontStyle.Regular, GraphicsUnit.Point, Conversions.ToByte(0));
			DataGridViewCellStyle7.ForeColor = SystemColors.ControlText;
			DataGridViewCellStyle7.SelectionBackColor = SystemColors.Highlight;
			DataGridViewCellStyle7.SelectionForeColor = SystemColors.HighlightText;
			DataGridViewCellStyle7.WrapMode = DataGridViewTriState.False;
			dgvModelList.DefaultCellStyle = DataGridViewCellStyle7;
			dgvModelList.Dock = DockStyle.Fill;
			dgvModelList.EditMode = DataGridViewEditMode.EditProgrammatically;
			dgvModelList.Location = new Point(3, 0);
			dgvModelList.Name = "dgvModelList";
			dgvModelList.ReadOnly = true;
			DataGridViewCellStyle8.Alignment = DataGridViewContentAlignment.MiddleLeft;
			DataGridViewCellStyle8.BackColor = SystemColors.Control;
			DataGridViewCellStyle8.Font = new Font("Microsoft Sans Serif", 8.25f, FontStyle.Regular, GraphicsUnit.Point, Conversions.ToByte(0));
			DataGridViewCellStyle8.ForeColor = SystemColors.WindowText;
			DataGridViewCellStyle8.SelectionBackColor = SystemColors.Highlight;
			DataGridViewCellStyle8.SelectionForeColor = SystemColors.HighlightText;
			DataGridViewCellStyle8.WrapMode = DataGridViewTriState.True;
			dgvModelList.RowHeadersDefaultCellStyle = DataGridViewCellStyle8;
			dgvModelList.RowHeadersVisible = false;
			dgvModelList.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing;
			dgvModelList.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
			dgvModelList.ShowCellErrors = false;
			dgvModelList.ShowCellToolTips = false;
			dgvModelList.ShowEditingIcon = false;
			dgvModelList.Size = new Size(548, 164);
			dgvModelList.TabIndex = 11;
			// 
			// GroupLine2
			// 
			GroupLine2.AccessibleName = "GroupLine2";
			GroupLine2.Caption = "Available model data";
			GroupLine2.Dock = DockStyle.Top;
			GroupLine2.LineColor = Color.DarkGray;
			GroupLine2.Location = new Point(0, 0);
			GroupLine2.Margin = new Padding(0);
			GroupLine2.Name = "GroupLine2";
			GroupLine2.Size = new Size(551, 22);
			GroupLine2.TabIndex = 14;
			GroupLine2.TextColor = SystemColors.ActiveCaptionText;
			// 
			// PanelAssCompType
			// 
			PanelAssCompType.AccessibleName = "PanelAssCompType";
			PanelAssCompType.Controls.Add(BtnAssignCompType);
			PanelAssCompType.Controls.Add(ChkRemoveImportedItems);
			PanelAssCompType.Dock = DockStyle.Bottom;
			PanelAssCompType.Location = new Point(0, 186);
			PanelAssCompType.Name = "PanelAssCompType";
			PanelAssCompType.Size = new Size(551, 38);
			PanelAssCompType.TabIndex = 10;
			// 
			// BtnAssignCompType
			// 
			BtnAssignCompType.AccessibleName = "BtnAssignCompType";
			BtnAssignCompType.Anchor = AnchorStyles.Top | AnchorStyles.Right;
			BtnAssignCompType.Location = new Point(410, 9);
			BtnAssignCompType.Name = "BtnAssignCompType";
			BtnAssignCompType.Size = new Size(140, 25);
			BtnAssignCompType.TabIndex = 6;
			BtnAssignCompType.Text = "Assign Component Type";
			BtnAssignCompType.UseVisualStyleBackColor = true;
			// 
			// ChkRemoveImportedItems
			// 
			ChkRemoveImportedItems.AccessibleName = "ChkRemoveImportedItems";
			ChkRemoveImportedItems.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
			ChkRemoveImportedItems.AutoSize = true;
			ChkRemoveImportedItems.Location = new Point(3, 7);
			ChkRemoveImportedItems.Name = "ChkRemoveImportedItems";
			ChkRemoveImportedItems.Size = new Size(135, 19);
			ChkRemoveImportedItems.TabIndex = 7;
			ChkRemoveImportedItems.Text = "Hide imported items";
			ChkRemoveImportedItems.UseVisualStyleBackColor = true;
			// 
			// Panel2
			// 
			Panel2.AccessibleName = "Panel2";
			Panel2.Controls.Add(ProgressBarImport);
			Panel2.Controls.Add(_BtnErrorLog);
			Panel2.Controls.Add(BtnImport);
			Panel2.Controls.Add(BtnImportCancel);
			Panel2.Controls.Add(BtnImportBack);
			Panel2.Dock = DockStyle.Bottom;
			Panel2.Location = new Point(4, 229);
			Panel2.Name = "Panel2";
			Panel2.Size = new Size(551, 37);
			Panel2.TabIndex = 9;
			// 
			// ProgressBarImport
			// 
			ProgressBarImport.AccessibleName = "ProgressBarImport";
			ProgressBarImport.Anchor = AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
			ProgressBarImport.Location = new Point(3, 9);
			ProgressBarImport.Name = "ProgressBarImport";
			ProgressBarImport.Size = new Size(221, 23);
			ProgressBarImport.TabIndex = 8;
			ProgressBarImport.Visible = false;
			// 
			// _BtnErrorLog
			// 
			_BtnErrorLog.AccessibleName = "BtnErrorLog";
			_BtnErrorLog.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			_BtnErrorLog.BackColor = SystemColors.Control;
			_BtnErrorLog.Location = new Point(235, 8);
			_BtnErrorLog.Name = "_BtnErrorLog";
			_BtnErrorLog.Size = new Size(75, 25);
			_BtnErrorLog.TabIndex = 6;
			_BtnErrorLog.Text = "View Log";
			_BtnErrorLog.UseVisualStyleBackColor = true;
			// 
			// BtnImport
			// 
			BtnImport.AccessibleName = "BtnImport";
			BtnImport.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			BtnImport.Location = new Point(395, 8);
			BtnImport.Name = "BtnImport";
			BtnImport.Size = new Size(75, 25);
			BtnImport.TabIndex = 1;
			BtnImport.Text = "Import";
			BtnImport.UseVisualStyleBackColor = true;
			// 
			// BtnImportCancel
			// 
			BtnImportCancel.AccessibleName = "BtnImportCancel";
			BtnImportCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			BtnImportCancel.Location = new Point(475, 8);
			BtnImportCancel.Name = "BtnImportCancel";
			BtnImportCancel.Size = new Size(75, 25);
			BtnImportCancel.TabIndex = 2;
			BtnImportCancel.Text = "Cancel";
			BtnImportCancel.UseVisualStyleBackColor = true;
			// 
			// BtnImportBack
			// 
			BtnImportBack.AccessibleName = "BtnImportBack";
			BtnImportBack.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			BtnImportBack.Location = new Point(315, 8);
			BtnImportBack.Name = "BtnImportBack";
			BtnImportBack.Size = new Size(75, 25);
			BtnImportBack.TabIndex = 5;
			BtnImportBack.Text = "Back";
			BtnImportBack.UseVisualStyleBackColor = true;
			// 
			// BackgroundWorker1
			// 
			BackgroundWorker1.WorkerSupportsCancellation = true;
			// 
			// ImportfromExcel
			// 
			AccessibleName = "ImportfromExcel";
			AutoScaleDimensions = new SizeF(96f, 96f);
			AutoScaleMode = AutoScaleMode.Dpi;
			ClientSize = new Size(1165, 597);
			Controls.Add(SplitContainerParent);
			Controls.Add(Splitter1);
			MaximizeBox = false;
			MinimizeBox = false;
			MinimumSize = new Size(604, 427);
			Name = "ImportfromExcel";
			Padding = new Padding(0, 0, 4, 0);
			ShowIcon = false;
			ShowInTaskbar = false;
			SizeGripStyle = SizeGripStyle.Show;
			StartPosition = FormStartPosition.CenterParent;
			Text = "Import Model Data from Excel";
			FormClosed += new FormClosedEventHandler(ImportfromExcel_FormClosed);
			Load += new EventHandler(ImportfromExcel_Load);
			Panel2Bottom.ResumeLayout(false);
			SplitContainerUp.Panel1.ResumeLayout(false);
			SplitContainerUp.Panel1.PerformLayout();
			SplitContainerUp.Panel2.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)SplitContainerUp).EndInit();
			SplitContainerUp.ResumeLayout(false);
			splitContainerImportExcel.Panel1.ResumeLayout(false);
			splitContainerImportExcel.Panel1.PerformLayout();
			splitContainerImportExcel.Panel2.ResumeLayout(false);
			splitContainerImportExcel.Panel2.PerformLayout();
			((System.ComponentModel.ISupportInitialize)splitContainerImportExcel).EndInit();
			splitContainerImportExcel.ResumeLayout(false);
			Panel3.ResumeLayout(false);
			PanelSelectColumnTop.ResumeLayout(false);
			PanelSelectColumnTop.PerformLayout();
			SplitContainerParent.Panel1.ResumeLayout(false);
			SplitContainerParent.Panel2.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)SplitContainerParent).EndInit();
			SplitContainerParent.ResumeLayout(false);
			SplitContainerDown.Panel1.ResumeLayout(false);
			SplitContainerDown.Panel2.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)SplitContainerDown).EndInit();
			SplitContainerDown.ResumeLayout(false);
			PanelMapPropertiesTop.ResumeLayout(false);
			splitContainerMapProperties.Panel1.ResumeLayout(false);
			splitContainerMapProperties.Panel1.PerformLayout();
			splitContainerMapProperties.Panel2.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)splitContainerMapProperties).EndInit();
			splitContainerMapProperties.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)DataGridViewMapProp).EndInit();
			panel8.ResumeLayout(false);
			Panel1.ResumeLayout(false);
			Panel4.ResumeLayout(false);
			PanelAvailableModelDataTop.ResumeLayout(false);
			Panel5.ResumeLayout(false);
			Panel6.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)dgvModelList).EndInit();
			PanelAssCompType.ResumeLayout(false);
			PanelAssCompType.PerformLayout();
			Panel2.ResumeLayout(false);
			ResumeLayout(false);
		}
	}
}

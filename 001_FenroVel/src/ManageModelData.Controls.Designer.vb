Namespace FenroVel
Partial Class ManageModelData
  Inherits System.Windows.Forms.Form

  Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
  Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
  Friend WithEvents PanelLibrary As System.Windows.Forms.Panel
  Friend WithEvents LabelLibraryName As System.Windows.Forms.Label
  Friend WithEvents Panel5 As System.Windows.Forms.Panel
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
  Friend WithEvents tbsAddNewModel As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbDeleteModel As System.Windows.Forms.ToolStripButton
  Friend WithEvents Panel2 As System.Windows.Forms.Panel
  Friend WithEvents Panel3 As System.Windows.Forms.Panel
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
  Friend WithEvents tbsSaveData As System.Windows.Forms.ToolStripSplitButton
  Friend WithEvents tbsSaveDataDropDown As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tbsSaveAsNewModel As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents Panel4 As System.Windows.Forms.Panel
  Friend WithEvents Panel6 As System.Windows.Forms.Panel
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents cmbApplication As System.Windows.Forms.ComboBox
  Friend WithEvents LblComponentType As System.Windows.Forms.Label
  Friend WithEvents cmbCompTypeSearch As System.Windows.Forms.ComboBox
  Friend WithEvents LblManufacturer As System.Windows.Forms.Label
  Friend WithEvents CmbManufacturer As System.Windows.Forms.ComboBox
  Friend WithEvents TxtModelCode As System.Windows.Forms.TextBox
  Friend WithEvents LblModelCode As System.Windows.Forms.Label
  Friend WithEvents lblResultStatus As System.Windows.Forms.Label
  Friend WithEvents DGVModelProperties As System.Windows.Forms.DataGridView
  Friend WithEvents ContextMenuList As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents tsmNewModel As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmDeleteModel As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tsbExport As System.Windows.Forms.ToolStripButton
  Friend WithEvents ImportModelData As System.Windows.Forms.ToolStripButton
  Friend WithEvents PanelLinkedSymbols As System.Windows.Forms.Panel
  Friend WithEvents Panel8 As System.Windows.Forms.Panel
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Panel9 As System.Windows.Forms.Panel
  Friend WithEvents PictureSymbol As System.Windows.Forms.PictureBox
  Friend WithEvents ToolStripLinkedSymbol As System.Windows.Forms.ToolStrip
  Friend WithEvents ToolStripButtonPrvSymbol As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripButtonNextSymbol As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripButtonDeleteLinkedSymbol As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents lblNoLinkedSymbols As System.Windows.Forms.Label
  Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
  Friend WithEvents oLinkData As System.Windows.Forms.ToolStripButton
  Friend WithEvents EditModelPropertiesctl As EditModelProperties
  Friend WithEvents ModelPageView As System.Windows.Forms.Panel
  Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
  Friend WithEvents Panel11 As System.Windows.Forms.Panel
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents CBRecords As System.Windows.Forms.ComboBox
  Friend WithEvents Panel10 As System.Windows.Forms.Panel
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents LblTotal As System.Windows.Forms.Label
  Friend WithEvents LblCurrentNum As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents LinkPrev As System.Windows.Forms.LinkLabel
End Class

End Namespace

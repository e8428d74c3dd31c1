Namespace FenroVel
Partial Class MigrateDatabase
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents cmbCompGroup As ComboBox
    Friend WithEvents DGVCompType As DataGridView
    Friend WithEvents BtnAssign As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents chkBackupFiles As CheckBox
    Public WithEvents cmdBrowse As Button
    Public WithEvents txtbackupPath As TextBox
    Public WithEvents Label3 As Label
    Public WithEvents LblSentinfo As Label
    Public WithEvents Label1 As Label
    Friend WithEvents FolderBrowserDialog As FolderBrowserDialog
    Friend WithEvents BtnPanelBrowseNext As Button
    Friend WithEvents BtnPanelBrowseCancel As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents BtnPanalCompTypeNext As Button
    Friend WithEvents BtnPanelCompTypeCancel As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents BtnPanelUCategoryNext As Button
    Friend WithEvents BtnPanelUCategoryCancel As Button
    Friend WithEvents DGVUnitCategory As DataGridView
    Friend WithEvents Panel4 As Panel
    Friend WithEvents cmdExit As Button
    Friend WithEvents cmdUpgrade As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents DGVUnit As DataGridView
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents BtnHyAccessoryNext As Button
    Friend WithEvents BtnHyAccessoryCancel As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents DGVHyAccessory As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents cmbHyAccessory As ComboBox
    Friend WithEvents BtnAssignHA As Button
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Label10 As Label
    Friend WithEvents BtnPneuCompNext As Button
    Friend WithEvents BtnPneuCompCancel As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents DGVPneuComponent As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents cmbPneuComp As ComboBox
    Friend WithEvents BtnAssignPComp As Button
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents BtnPneuAccessoryNext As Button
    Friend WithEvents BtnPneuAccessoryCancel As Button
    Friend WithEvents Label13 As Label
    Friend WithEvents DGVPneuAccessory As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents cmbPneuAccessory As ComboBox
    Friend WithEvents BtnAssignPA As Button
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Label14 As Label
End Class
End Namespace

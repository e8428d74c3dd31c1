' Loads the category choices once on Load, with the localized "All" entry first, then re-queries
' the cavity list from ComponentData whenever the category or the name text changes. The
' ComponentData object lives from Load until FormClosed, which disposes it, and PopulateCavities
' does nothing outside that span. OK stays disabled until a cavity is selected, and SelectedItem
' is set only when OK or a double-click closes the dialog. SetResourceManager must be called
' before the constructor runs.
Namespace FenroVel
''' <summary>
''' Picks a cavity from the CavityName list of the library, filtered by its category (Definedby)
''' and the start of its name. AddNewPort opens it for the CavityName property and reads
''' SelectedItem after OK.
''' </summary>
Public Class SelectCavity
    Inherits System.Windows.Forms.Form

    Private Shared resManager As VestLocalization.ResManager
    Private mvarComponentData As ComponentData
    ''' <summary>
    ''' Stays empty when the dialog is cancelled.
    ''' </summary>
    Private mvarSelectedItem As String = String.Empty

    Friend WithEvents cmbCategory As ComboBox
    Friend WithEvents TxtName As TextBox
    Friend WithEvents lbCavities As ListBox
    Friend WithEvents butOK As Button
    Friend WithEvents butCancel As Button
    Friend WithEvents lblCategory As Label
    Friend WithEvents lblName As Label

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public ReadOnly Property SelectedItem() As String
        Get
            Return mvarSelectedItem
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Private Sub InitializeComponent()
        lblCategory = New Label With {.Name = "lblCategory", .Text = "Category", .Location = New Point(12, 15), .AutoSize = True}
        cmbCategory = New ComboBox With {.Name = "cmbCategory", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(90, 12), .Size = New Size(200, 21)}
        lblName = New Label With {.Name = "lblName", .Text = "Name", .Location = New Point(12, 42), .AutoSize = True}
        TxtName = New TextBox With {.Name = "TxtName", .Location = New Point(90, 39), .Size = New Size(200, 20)}
        lbCavities = New ListBox With {.Name = "lbCavities", .Location = New Point(12, 68), .Size = New Size(278, 212), .Sorted = True}
        butOK = New Button With {.Name = "butOK", .Text = "OK", .Location = New Point(134, 290), .Size = New Size(75, 23), .Enabled = False}
        butCancel = New Button With {.Name = "butCancel", .Text = "Cancel", .Location = New Point(215, 290), .Size = New Size(75, 23), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {lblCategory, cmbCategory, lblName, TxtName, lbCavities, butOK, butCancel})
        Me.AcceptButton = butOK
        Me.CancelButton = butCancel
        Me.ClientSize = New Size(302, 325)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "SelectCavity"
        Me.Text = "Select Cavity"
    End Sub

    Private Sub SelectCavity_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarComponentData = New ComponentData("", Nothing)
        cmbCategory.Items.Add(resManager.GetString("All"))
        Dim oCategories As DataTable = mvarComponentData.GetCavitiesDefinedBy()
        For i As Integer = 0 To oCategories.Rows.Count - 1
            ' Only the first column is read, and blank or whitespace-only categories are skipped.
            If oCategories.Rows(i)(0).ToString.Trim <> String.Empty Then cmbCategory.Items.Add(oCategories.Rows(i)(0).ToString)
        Next
        ' Selecting the first entry fills the list through SelectedIndexChanged.
        cmbCategory.SelectedIndex = 0
    End Sub

    Private Sub PopulateCavities()
        If mvarComponentData Is Nothing Then Exit Sub
        Dim oCategory As String = String.Empty
        ' Index 0 is the "All" entry, which sends an empty category to GetCavities; any other
        ' index sends the shown category text.
        If cmbCategory.SelectedIndex > 0 Then oCategory = cmbCategory.Text
        lbCavities.Items.Clear()
        Dim oCavities As DataTable = mvarComponentData.GetCavities(oCategory, TxtName.Text)
        For i As Integer = 0 To oCavities.Rows.Count - 1
            lbCavities.Items.Add(oCavities.Rows(i)("CavityName").ToString)
        Next
        ' Clearing the list drops the selection, so OK is disabled until the user picks again.
        butOK.Enabled = False
    End Sub

    ''' <summary>
    ''' Bound to both filter events, so every keystroke in TxtName runs a new query.
    ''' </summary>
    Private Sub cmbCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbCategory.SelectedIndexChanged, TxtName.TextChanged
        PopulateCavities()
    End Sub

    Private Sub lbCavities_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lbCavities.SelectedIndexChanged
        butOK.Enabled = lbCavities.SelectedItem IsNot Nothing
    End Sub

    ''' <summary>
    ''' A double-click on an empty part of the list has no selection and is ignored.
    ''' </summary>
    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click, lbCavities.DoubleClick
        If lbCavities.SelectedItem Is Nothing Then Exit Sub
        mvarSelectedItem = lbCavities.SelectedItem.ToString
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub SelectCavity_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If mvarComponentData IsNot Nothing Then
            mvarComponentData.Dispose()
            mvarComponentData = Nothing
        End If
    End Sub
End Class
End Namespace

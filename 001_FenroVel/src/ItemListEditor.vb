Namespace FenroVel
''' <summary>
''' The list-and-name editor that the definition screens of the main window share (model, design
''' properties, connection types, cavities, documents, CAD files): the items on the left, the name
''' of the selected one (and, where a screen shows them, its category, a property's attributes and
''' the types it is linked to) on the right, and New, Save and Delete on the tool bar. Each screen reads and writes its
''' items through its own data class in the Overridable members. Leaving an edited item (selecting
''' another, New, closing, or the main window's IsSaveChanges) asks to save it first.
''' </summary>
Public Class ItemListEditor
    Inherits System.Windows.Forms.Form

    Protected Shared resManager As VestLocalization.ResManager
    ''' <summary>True while the code fills the controls, so no prompt or link change is raised.</summary>
    Protected mvarUpdating As Boolean
    ''' <summary>The name a new item starts with.</summary>
    Protected mvarNewItemName As String = "New"
    Private mvarLinkIDs As New List(Of Integer)
    Private mvarApplications As DataTable

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tbsAddNew As ToolStripButton
    Friend WithEvents tbsSave As ToolStripButton
    Friend WithEvents tbsDelete As ToolStripButton
    Friend WithEvents lblItems As Label
    Friend WithEvents lbItems As ListBox
    Friend WithEvents PanelItem As Panel
    Friend WithEvents lblName As Label
    Friend WithEvents txtName As TextBox
    Friend WithEvents lblCategory As Label
    Friend WithEvents cmbCategory As ComboBox
    Friend WithEvents lblApplication As Label
    Friend WithEvents cmbApplication As ComboBox
    Friend WithEvents lblLinks As Label
    Friend WithEvents clbLinks As CheckedListBox
    Friend WithEvents butClose As Button
    Friend WithEvents lblDataType As Label
    Friend WithEvents cmbDataType As ComboBox
    Friend WithEvents lblUnitCategory As Label
    Friend WithEvents cmbUnitCategory As ComboBox
    Friend WithEvents lblFieldName As Label
    Friend WithEvents txtFieldName As TextBox
    Friend WithEvents chkDisplay As CheckBox
    Friend WithEvents chkUserData As CheckBox
    Friend WithEvents chkMasterList As CheckBox
    ''' <summary>The attribute fields a property screen shows (ShowAttributes) and their values as shown.</summary>
    Private mvarAttributes As New List(Of Control)
    Private mvarShownAttributes As String = String.Empty
    ''' <summary>The library's data types and unit categories (name, ID).</summary>
    Private mvarDataTypes As DataTable
    Private mvarUnitCategories As DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        tbsAddNew = New ToolStripButton With {.Name = "tbsAddNew", .Text = "New"}
        tbsSave = New ToolStripButton With {.Name = "tbsSave", .Text = "Save"}
        tbsDelete = New ToolStripButton With {.Name = "tbsDelete", .Text = "Delete", .Enabled = False}
        ToolStrip1 = New ToolStrip With {.Name = "ToolStrip1", .GripStyle = ToolStripGripStyle.Hidden}
        ToolStrip1.Items.AddRange(New ToolStripItem() {tbsAddNew, tbsSave, tbsDelete})
        lblItems = New Label With {.Name = "lblItems", .Location = New Point(12, 32), .AutoSize = True}
        lbItems = New ListBox With {.Name = "lbItems", .Location = New Point(12, 50), .Size = New Size(250, 380), .Sorted = True, .IntegralHeight = False,
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left}
        lblName = New Label With {.Name = "lblName", .Text = "Name", .Location = New Point(0, 3), .AutoSize = True}
        txtName = New TextBox With {.Name = "txtName", .Location = New Point(90, 0), .Size = New Size(260, 20)}
        lblCategory = New Label With {.Name = "lblCategory", .Text = "Category", .Location = New Point(0, 30), .AutoSize = True, .Visible = False}
        cmbCategory = New ComboBox With {.Name = "cmbCategory", .Location = New Point(90, 27), .Size = New Size(260, 21), .Visible = False}
        lblApplication = New Label With {.Name = "lblApplication", .Text = "Application", .Location = New Point(0, 57), .AutoSize = True, .Visible = False}
        cmbApplication = New ComboBox With {.Name = "cmbApplication", .Location = New Point(90, 54), .Size = New Size(260, 21), .DropDownStyle = ComboBoxStyle.DropDownList, .Visible = False}
        lblLinks = New Label With {.Name = "lblLinks", .Location = New Point(0, 84), .AutoSize = True, .Visible = False}
        clbLinks = New CheckedListBox With {.Name = "clbLinks", .Location = New Point(0, 102), .Size = New Size(350, 260), .CheckOnClick = True, .IntegralHeight = False, .Visible = False}
        PanelItem = New Panel With {.Name = "PanelItem", .Location = New Point(280, 50), .Size = New Size(360, 370), .Enabled = False}
        lblDataType = New Label With {.Name = "lblDataType", .Text = "Data type", .AutoSize = True, .Visible = False}
        cmbDataType = New ComboBox With {.Name = "cmbDataType", .Size = New Size(260, 21), .DropDownStyle = ComboBoxStyle.DropDownList, .Visible = False}
        lblUnitCategory = New Label With {.Name = "lblUnitCategory", .Text = "Unit category", .AutoSize = True, .Visible = False}
        cmbUnitCategory = New ComboBox With {.Name = "cmbUnitCategory", .Size = New Size(260, 21), .DropDownStyle = ComboBoxStyle.DropDownList, .Visible = False}
        lblFieldName = New Label With {.Name = "lblFieldName", .Text = "Field name", .AutoSize = True, .Visible = False}
        txtFieldName = New TextBox With {.Name = "txtFieldName", .Size = New Size(260, 20), .Visible = False}
        chkDisplay = New CheckBox With {.Name = "chkDisplay", .Text = "Display", .Size = New Size(110, 20), .Visible = False}
        chkUserData = New CheckBox With {.Name = "chkUserData", .Text = "User data", .Size = New Size(110, 20), .Visible = False}
        chkMasterList = New CheckBox With {.Name = "chkMasterList", .Text = "Master list", .Size = New Size(110, 20), .Visible = False}
        PanelItem.Controls.AddRange(New Control() {lblName, txtName, lblCategory, cmbCategory, lblApplication, cmbApplication, lblLinks, clbLinks,
            lblDataType, cmbDataType, lblUnitCategory, cmbUnitCategory, lblFieldName, txtFieldName, chkDisplay, chkUserData, chkMasterList})
        butClose = New Button With {.Name = "butClose", .Text = "Close", .Location = New Point(565, 430), .Size = New Size(75, 23), .Visible = False,
            .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Me.Controls.AddRange(New Control() {ToolStrip1, lblItems, lbItems, PanelItem, butClose})
        Me.CancelButton = butClose
        Me.ClientSize = New Size(652, 465)
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

#Region "What each screen fills in"
    ''' <summary>The names listed on the left.</summary>
    Protected Overridable Function GetItems() As List(Of String)
        Return New List(Of String)
    End Function
    Protected Overridable Function ItemExists(ByVal Name As String) As Boolean
        Return False
    End Function
    Protected Overridable Function AddItem(ByVal Name As String) As Boolean
        Return False
    End Function
    Protected Overridable Function UpdateItem(ByVal OldName As String, ByVal Name As String) As Boolean
        Return False
    End Function
    Protected Overridable Function DeleteItem(ByVal Name As String) As Boolean
        Return False
    End Function
    ''' <summary>Fills the fields beside the name (the category) for a stored item, or clears them for a new one.</summary>
    Protected Overridable Sub ShowDetails(ByVal Name As String)
    End Sub
    ''' <summary>Adds the link list of an item through AddLink.</summary>
    Protected Overridable Sub FillLinks(ByVal Name As String)
    End Sub
    Protected Overridable Function SetLink(ByVal Name As String, ByVal LinkID As Integer, ByVal Linked As Boolean) As Boolean
        Return False
    End Function
    Protected Overridable Function IsAnyChange() As Boolean
        Return CStr(txtName.Tag) <> txtName.Text OrElse AttributeValues() <> mvarShownAttributes
    End Function
#End Region

#Region "Helpers for the screens"
    Protected Shared Function ColumnValues(ByVal oTable As DataTable, ByVal Column As String) As List(Of String)
        Dim oValues As New List(Of String)
        If oTable IsNot Nothing Then
            For Each oRow As DataRow In oTable.Rows
                If Not IsDBNull(oRow(Column)) AndAlso Not oValues.Contains(CStr(oRow(Column))) Then oValues.Add(CStr(oRow(Column)))
            Next
        End If
        Return oValues
    End Function
    Protected Sub AddLink(ByVal LinkID As Integer, ByVal Text As String, ByVal Linked As Boolean)
        mvarLinkIDs.Add(LinkID)
        clbLinks.Items.Add(Text, Linked)
    End Sub
    ''' <summary>Shows the link list under the given caption.</summary>
    Protected Sub ShowLinks(ByVal Caption As String)
        lblLinks.Text = Caption
        lblLinks.Visible = True
        clbLinks.Visible = True
    End Sub
    ''' <summary>Shows the application list (HyDrawGenData.GetApplications); the links follow it.</summary>
    Protected Sub ShowApplications()
        Dim oHyDrawData As New HyDrawGenData("", Nothing)
        mvarApplications = oHyDrawData.GetApplications()
        oHyDrawData.Dispose()
        mvarUpdating = True
        For Each oName As String In ColumnValues(mvarApplications, mvarApplications.Columns(0).ColumnName)
            cmbApplication.Items.Add(oName)
        Next
        If cmbApplication.Items.Count > 0 Then cmbApplication.SelectedIndex = 0
        mvarUpdating = False
        lblApplication.Visible = True
        cmbApplication.Visible = True
    End Sub
    Protected Function ApplicationID() As Integer
        Dim oHyDrawData As New HyDrawGenData("", Nothing)
        ApplicationID = oHyDrawData.GetApplicationID(cmbApplication.Text)
        oHyDrawData.Dispose()
    End Function
    ''' <summary>Selects the application of that ID without refilling the links.</summary>
    Protected Sub SelectApplication(ByVal ID As Integer)
        Dim oUpdating As Boolean = mvarUpdating
        mvarUpdating = True
        For Each oRow As DataRow In mvarApplications.Rows
            If CInt(oRow(1)) = ID Then cmbApplication.Text = CStr(oRow(0))
        Next
        mvarUpdating = oUpdating
    End Sub
    ''' <summary>
    ''' Shows the given attribute fields (the boxes first, then the check boxes) in rows under the
    ''' application, the link list below them; the lists hold the library's data types and unit categories.
    ''' </summary>
    Protected Sub ShowAttributes(ByVal ParamArray Fields() As Control)
        Dim oHyDrawData As New HyDrawGenData("", Nothing)
        mvarDataTypes = oHyDrawData.GetPropDataTypes()
        mvarUnitCategories = oHyDrawData.GetUnitCategoryIDs()
        oHyDrawData.Dispose()
        cmbDataType.Items.AddRange(ColumnValues(mvarDataTypes, "PropDataType").ToArray)
        cmbUnitCategory.Items.Add(String.Empty)
        cmbUnitCategory.Items.AddRange(ColumnValues(mvarUnitCategories, "UnitCategory").ToArray)
        Dim oTop As Integer = 84, oLeft As Integer = 0
        For Each oField As Control In Fields
            mvarAttributes.Add(oField)
            oField.Visible = True
            If TypeOf oField Is CheckBox Then
                oField.Location = New Point(oLeft, oTop)
                oLeft += oField.Width
            Else
                PanelItem.Controls("lbl" & oField.Name.Substring(3)).Location = New Point(0, oTop + 3)
                PanelItem.Controls("lbl" & oField.Name.Substring(3)).Visible = True
                oField.Location = New Point(90, oTop)
                oTop += 27
            End If
        Next
        If oLeft > 0 Then oTop += 27
        lblLinks.Top = oTop
        clbLinks.Top = oTop + 18
        clbLinks.Height = 362 - clbLinks.Top
    End Sub
    ''' <summary>Shows a stored data type and unit category by their IDs; a new property (Nothing) is of the first data type, without a unit.</summary>
    Protected Sub ShowDataType(ByVal DataTypeID As Object, ByVal UnitCategoryID As Object)
        cmbDataType.SelectedIndex = Math.Max(0, cmbDataType.Items.IndexOf(If(ColumnValue(mvarDataTypes, 1, DataTypeID, 0), String.Empty)))
        cmbUnitCategory.SelectedIndex = Math.Max(0, cmbUnitCategory.Items.IndexOf(If(ColumnValue(mvarUnitCategories, 1, UnitCategoryID, 0), String.Empty)))
    End Sub
    ''' <summary>The IDs of the chosen data type and unit category (0: none).</summary>
    Protected Function DataTypeID() As Integer
        Return CInt(If(ColumnValue(mvarDataTypes, 0, cmbDataType.Text, 1), 0))
    End Function
    Protected Function UnitCategoryID() As Integer
        Return CInt(If(ColumnValue(mvarUnitCategories, 0, cmbUnitCategory.Text, 1), 0))
    End Function
    ''' <summary>The value in column Result of the row whose column Key holds Value.</summary>
    Private Shared Function ColumnValue(ByVal oTable As DataTable, ByVal Key As Integer, ByVal Value As Object, ByVal Result As Integer) As Object
        For Each oRow As DataRow In oTable.Rows
            If Value IsNot Nothing AndAlso Not IsDBNull(Value) AndAlso oRow(Key).ToString = Value.ToString Then Return oRow(Result)
        Next
        Return Nothing
    End Function
    Private Function AttributeValues() As String
        Return String.Join("|", mvarAttributes.Select(Function(oField) If(TypeOf oField Is CheckBox, CStr(CType(oField, CheckBox).Checked), oField.Text)))
    End Function
    ''' <summary>The stored name of the item in the fields; empty for a new one.</summary>
    Protected Function SelectedName() As String
        Return CStr(txtName.Tag)
    End Function
#End Region

    Protected Sub PopulateItems()
        mvarUpdating = True
        lbItems.Items.Clear()
        For Each oName As String In GetItems()
            lbItems.Items.Add(oName)
        Next
        mvarUpdating = False
        ShowItem(Nothing)
    End Sub

    ''' <summary>Fills the fields with a stored item, with a new one (String.Empty) or clears them (Nothing).</summary>
    Private Sub ShowItem(ByVal Name As String)
        mvarUpdating = True
        If Name Is Nothing Then
            lbItems.SelectedItem = Nothing
            txtName.Text = String.Empty
        ElseIf Name = String.Empty Then
            lbItems.SelectedItem = Nothing
            txtName.Text = mvarNewItemName
        Else
            lbItems.SelectedItem = Name
            txtName.Text = Name
        End If
        txtName.Tag = If(Name, String.Empty)
        ShowDetails(If(Name, String.Empty))
        mvarShownAttributes = AttributeValues()
        clbLinks.Items.Clear()
        mvarLinkIDs.Clear()
        If Not String.IsNullOrEmpty(Name) Then FillLinks(Name)
        clbLinks.Enabled = Not String.IsNullOrEmpty(Name)
        PanelItem.Enabled = Name IsNot Nothing
        tbsDelete.Enabled = Not String.IsNullOrEmpty(Name)
        mvarUpdating = False
    End Sub

    ''' <summary>The screens open their data class in their Load handler; the list is filled after it.</summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        PopulateItems()
    End Sub

    Private Sub lbItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lbItems.SelectedIndexChanged
        If mvarUpdating Then Exit Sub
        Dim oName As String = CStr(lbItems.SelectedItem)
        If Not IsSaveChanges() Then
            ' The edit stays: the item being edited is selected again.
            mvarUpdating = True
            lbItems.SelectedItem = If(SelectedName() = String.Empty, Nothing, SelectedName())
            mvarUpdating = False
            Exit Sub
        End If
        ShowItem(oName)
    End Sub

    Private Sub tbsAddNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbsAddNew.Click
        If Not IsSaveChanges() Then Exit Sub
        AddNew()
    End Sub
    ''' <summary>New: a new item in the fields, stored by Save.</summary>
    Protected Overridable Sub AddNew()
        ShowItem(String.Empty)
        txtName.Focus()
        txtName.SelectAll()
    End Sub

    Private Sub tbsSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbsSave.Click
        If PanelItem.Enabled Then SaveItem()
    End Sub

    ''' <summary>
    ''' Adds the new item or renames the stored one, after the checks of the neighbouring screens:
    ''' the name must not be empty nor belong to another item. True when it was written.
    ''' </summary>
    Public Function SaveItem() As Boolean
        Dim oName As String = txtName.Text.Trim
        Dim oOldName As String = SelectedName()
        If oName = String.Empty Then
            MsgBox(resManager.GetString("NameCanNotBeEmpty"), MsgBoxStyle.OkOnly, Me.Text)
            Return False
        End If
        ' A change of case only is no other item.
        If oOldName = String.Empty OrElse oOldName.ToLower <> oName.ToLower Then
            If ItemExists(oName) Then
                MsgBox(oName & " " & resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.OkOnly, Me.Text)
                Return False
            End If
        End If
        If oOldName = String.Empty Then
            If Not AddItem(oName) Then Return False
        ElseIf Not UpdateItem(oOldName, oName) Then
            Return False
        End If
        PopulateItems()
        ShowItem(oName)
        Return True
    End Function

    Private Sub tbsDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbsDelete.Click
        Dim oName As String = SelectedName()
        If oName = String.Empty Then Exit Sub
        If MsgBox(resManager.GetString("AreYouSureYouWantToDelete") & " " & oName & "?", MsgBoxStyle.YesNo, Me.Text) <> MsgBoxResult.Yes Then Exit Sub
        If DeleteItem(oName) Then PopulateItems()
    End Sub

    Private Sub clbLinks_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles clbLinks.ItemCheck
        If mvarUpdating OrElse SelectedName() = String.Empty Then Exit Sub
        If Not SetLink(SelectedName(), mvarLinkIDs(e.Index), e.NewValue = CheckState.Checked) Then e.NewValue = e.CurrentValue
    End Sub

    Private Sub cmbApplication_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbApplication.SelectedIndexChanged
        If mvarUpdating Then Exit Sub
        Dim oName As String = SelectedName()
        mvarUpdating = True
        clbLinks.Items.Clear()
        mvarLinkIDs.Clear()
        If oName <> String.Empty Then FillLinks(oName)
        mvarUpdating = False
    End Sub

    ''' <summary>
    ''' The save prompt: with unsaved edits, Yes saves (False when the save is refused), No drops
    ''' them and Cancel keeps them (False). The main window and the screen's own moves call it.
    ''' </summary>
    Public Function IsSaveChanges() As Boolean
        If Not PanelItem.Enabled OrElse Not IsAnyChange() Then Return True
        Select Case MsgBox(resManager.GetString("DoYouWantToSaveTheChanges"), MsgBoxStyle.YesNoCancel, Me.Text)
            Case MsgBoxResult.Yes
                Return SaveItem()
            Case MsgBoxResult.No
                ShowItem(Nothing)
                Return True
            Case Else
                Return False
        End Select
    End Function

    Private Sub ItemListEditor_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Not IsSaveChanges() Then e.Cancel = True
    End Sub

    Private Sub butClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butClose.Click
        Me.Close()
    End Sub
End Class
End Namespace

' Dialog that sets the application, the component or sub-system type and the stackable flag of one
' symbol, found by its drawing name. Load opens the data objects, fills the application list and
' selects the stored values. Choosing an application refills the type list through its change
' handler. OK writes through LibrariesData and closes only if that write succeeds. FormClosed
' disposes the three data objects.
Namespace FenroVel
''' <summary>
''' Edits one symbol of a symbol library's menu data file: its application, its component type
''' (sub-system type) and whether it is stackable. OK writes them with
''' LibrariesData.UpdateSymbolPropery and closes with DialogResult OK.
''' </summary>
Public Class EditSymbolProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has no initializer, so SetResourceManager must be called before the first New, which reads
    ''' it for the title.
    ''' </summary>
    Private Shared resManager As VestLocalization.ResManager
    Private mvarDrawingName As String
    Private mvarLibDatabasePath As String
    Private mvarIsSubSystem As Boolean
    ''' <summary>
    ''' These three data objects are created in Load and disposed in FormClosed, so they are only
    ''' usable while the form is open.
    ''' </summary>
    Private mvarHydGenData As HyDrawGenData
    Private mvarCompData As ComponentData
    Private mvarLibData As LibrariesData

    Friend WithEvents lblSymbol As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cmbApplication As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbComponentType As ComboBox
    Friend WithEvents chkIsStackable As CheckBox
    Friend WithEvents butOK As Button
    Friend WithEvents butCancel As Button

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    ''' <param name="LibraryID">The library the symbol belongs to; its links are keyed by it and stay as they are.</param>
    Public Sub New(ByVal DrawingName As String, ByVal LibraryDatabasePath As String, ByVal LibraryID As Integer, ByVal IsSubSystem As Boolean)
        mvarDrawingName = DrawingName
        mvarLibDatabasePath = LibraryDatabasePath
        mvarIsSubSystem = IsSubSystem
        lblSymbol = New Label With {.Name = "lblSymbol", .Text = DrawingName, .AutoSize = True, .Location = New Point(7, 9)}
        Label2 = New Label With {.Name = "Label2", .Text = "Application", .AutoSize = True, .Location = New Point(7, 32)}
        cmbApplication = New ComboBox With {.Name = "cmbApplication", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(10, 48), .Size = New Size(370, 21)}
        Label1 = New Label With {.Name = "Label1", .Text = "Component type", .AutoSize = True, .Location = New Point(7, 78)}
        cmbComponentType = New ComboBox With {.Name = "cmbComponentType", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(10, 94), .Size = New Size(370, 21)}
        chkIsStackable = New CheckBox With {.Name = "chkIsStackable", .Text = "Stackable", .AutoSize = True, .Location = New Point(10, 124)}
        butOK = New Button With {.Name = "butOK", .Text = "OK", .Location = New Point(224, 152), .Size = New Size(75, 25)}
        ' Cancel closes by its DialogResult. OK has none, so it closes only through its click
        ' handler.
        butCancel = New Button With {.Name = "butCancel", .Text = "Cancel", .Location = New Point(305, 152), .Size = New Size(75, 25), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {lblSymbol, Label2, cmbApplication, Label1, cmbComponentType, chkIsStackable, butOK, butCancel})
        Me.AcceptButton = butOK
        Me.CancelButton = butCancel
        Me.ClientSize = New Size(392, 189)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "EditSymbolProperties"
        Me.Text = resManager.GetString("EditSymbolProperties")
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    ''' <summary>
    ''' Shows the symbol's stored application, type and stackable flag. A type the lists do not hold
    ''' leaves "None" selected.
    ''' </summary>
    Private Sub EditSymbolProperties_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarHydGenData = New HyDrawGenData("", Nothing)
        mvarCompData = New ComponentData("", Nothing)
        mvarLibData = New LibrariesData(mvarLibDatabasePath, String.Empty, Nothing)
        ' Sub-system symbols show the sub-system caption in place of the component type label.
        If mvarIsSubSystem Then Label1.Text = resManager.GetString("SubSystemType")

        Dim oApplications As DataTable = mvarHydGenData.GetApplications
        For i As Integer = 0 To oApplications.Rows.Count - 1
            cmbApplication.Items.Add(oApplications.Rows(i).Item(0).ToString)
        Next

        Dim oDetails As DataTable = mvarLibData.GetSymbolDetailsByDrawingName(mvarDrawingName)
        If oDetails.Rows.Count > 0 Then
            Dim oRow As DataRow = oDetails.Rows(0)
            ' Selecting the application fires its change handler, which fills the type list; the
            ' type therefore has to be selected after this line. A null ApplicationID is looked up
            ' as 0.
            cmbApplication.SelectedItem = mvarHydGenData.GetApplicationName(If(IsDBNull(oRow("ApplicationID")), 0, oRow("ApplicationID")))
            ' If no application was matched, the type list is still empty here, so the stored type
            ' cannot be selected and "None" results.
            If Not IsDBNull(oRow("ComponentTypeID")) Then cmbComponentType.SelectedItem = mvarCompData.GetCompTypeFromCompTypeID(oRow("ComponentTypeID"))
            ' A null flag shows as not stackable.
            chkIsStackable.Checked = Not IsDBNull(oRow("IsStackable")) AndAlso CBool(oRow("IsStackable"))
        End If
        ' Selecting the first application also fires the change handler, so the type list is
        ' filled even for a symbol with no stored details.
        If cmbApplication.SelectedIndex < 0 AndAlso cmbApplication.Items.Count > 0 Then cmbApplication.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Lists the application's types with symbols of the symbol's kind, after a "None" entry, and
    ''' keeps the selected type where the new list holds it.
    ''' </summary>
    Private Sub cmbApplication_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbApplication.SelectedIndexChanged
        ' Saved before the list is cleared. When the list is filled for the first time, nothing is
        ' selected yet, so this text is empty.
        Dim oSelected As String = cmbComponentType.Text
        cmbComponentType.Items.Clear()
        cmbComponentType.Items.Add(resManager.GetString("None"))
        Dim oTypes As DataTable = mvarCompData.GetComponentTypesWithSymbol(mvarHydGenData.GetApplicationID(cmbApplication.Text), mvarIsSubSystem)
        For i As Integer = 0 To oTypes.Rows.Count - 1
            cmbComponentType.Items.Add(oTypes.Rows(i).Item(1).ToString)
        Next
        ' Setting an item the new list lacks leaves no selection, so the next line falls back to
        ' "None". A type named in both applications stays selected when switching between them.
        cmbComponentType.SelectedItem = oSelected
        If cmbComponentType.SelectedIndex < 0 Then cmbComponentType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' "None" stores no type (ID 0): UpdateSymbolPropery finds no type of that name.
    ''' </summary>
    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        ' Index 0 is always the "None" entry added first by the application handler.
        Dim oComponentType As String = If(cmbComponentType.SelectedIndex = 0, String.Empty, cmbComponentType.Text)
        ' On a failed write the dialog stays open and DialogResult stays unset.
        If mvarLibData.UpdateSymbolPropery(mvarDrawingName, oComponentType, cmbApplication.Text, chkIsStackable.Checked) Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub EditSymbolProperties_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The Nothing checks cover a form closed before Load created the objects; clearing the
        ' fields afterwards stops any disposed object from being used again.
        If mvarCompData IsNot Nothing Then mvarCompData.Dispose()
        mvarCompData = Nothing
        If mvarHydGenData IsNot Nothing Then mvarHydGenData.Dispose()
        mvarHydGenData = Nothing
        If mvarLibData IsNot Nothing Then mvarLibData.Dispose()
        mvarLibData = Nothing
    End Sub
End Class
End Namespace

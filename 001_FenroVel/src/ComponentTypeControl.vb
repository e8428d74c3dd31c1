' Edits one component type in a UserControl. ShowProperties fills the group list from
' ComponentData and records the loaded name, code and group as a baseline, and IsAnyChange
' compares the current fields against it. SaveComponentType updates the stored row in place and,
' on success, moves the baseline to the saved values. SaveAsNewComponentType inserts a row under a
' different name and leaves the baseline alone. Each method opens its own ComponentData and
' disposes it in Finally. While mvarComponentType is empty (before ShowProperties or after
' ClearSelection), the change check and both saves return at once.
Namespace FenroVel
''' <summary>
''' Edits one component type (or sub-system type) of DefineComponentTypes: its name, its group and
''' its component code. ShowProperties loads a type, SaveComponentType and SaveAsNewComponentType
''' write it through ComponentData and return the saved name, or an empty string when nothing was
''' saved.
''' </summary>
Public Class ComponentTypeControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Shared by every instance, so SetResourceManager changes the messages of all open controls at
    ''' once.
    ''' </summary>
    Private Shared resManager As VestLocalization.ResManager = New VestLocalization.ResManager
    ''' <summary>
    ''' Name as loaded or last saved. UpdateComponentType receives it to find the row, and empty
    ''' means nothing is loaded.
    ''' </summary>
    Private mvarComponentType As String = String.Empty
    Private mvarApplicationID As Integer
    Private mvarIsAccessory As Boolean
    Private mvarIsSubSystem As Boolean
    Private mvarInitialCode As String = String.Empty
    ''' <summary>
    ''' Group baseline for IsAnyChange, read back from the combo after the selection is made.
    ''' </summary>
    Private mvarInitialGroupID As Integer

    Friend WithEvents LblName As Label
    Friend WithEvents TxtName As TextBox
    Friend WithEvents LblComponentGroup As Label
    Friend WithEvents CmbComponentGroup As ComboBox
    Friend WithEvents LblComponentCode As Label
    Friend WithEvents TxtComponentCode As TextBox

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New()
        LblName = New Label With {.Name = "LblName", .Text = "Name", .Location = New Point(8, 12), .AutoSize = True}
        TxtName = New TextBox With {.Name = "TxtName", .Location = New Point(8, 30), .Width = 280, .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
        LblComponentGroup = New Label With {.Name = "LblComponentGroup", .Text = "Component Group", .Location = New Point(8, 62), .AutoSize = True}
        CmbComponentGroup = New ComboBox With {.Name = "CmbComponentGroup", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(8, 80), .Width = 280, .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
        LblComponentCode = New Label With {.Name = "LblComponentCode", .Text = "Component Code", .Location = New Point(8, 112), .AutoSize = True}
        TxtComponentCode = New TextBox With {.Name = "TxtComponentCode", .Location = New Point(8, 130), .Width = 280, .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
        Me.Controls.AddRange(New Control() {LblName, TxtName, LblComponentGroup, CmbComponentGroup, LblComponentCode, TxtComponentCode})
        Me.Name = "ComponentTypeControl"
        Me.Size = New Size(300, 170)
    End Sub

    Private ReadOnly Property SelectedGroupID() As Integer
        Get
            ' With no selection, for example when the stored group name was not found, group ID 0
            ' is reported and saved.
            If CmbComponentGroup.SelectedItem Is Nothing Then Return 0
            ' The cast requires the items bound by ShowProperties to be DataRowView rows that
            ' carry an ID column.
            Return CType(CmbComponentGroup.SelectedItem, DataRowView)("ID")
        End Get
    End Property

    ''' <summary>
    ''' IsAccessory picks the accessory groups; a type with symbols is one that is no accessory.
    ''' </summary>
    Public Sub ShowProperties(ByVal ComponentType As String, ByVal ApplicationID As Integer, ByVal IsAccessory As Boolean, ByVal IsSubSystem As Boolean)
        mvarComponentType = ComponentType
        mvarApplicationID = ApplicationID
        mvarIsAccessory = IsAccessory
        mvarIsSubSystem = IsSubSystem
        Dim oData As New ComponentData("", Nothing)
        Try
            CmbComponentGroup.DataSource = oData.GetComponentTypeGroup(ApplicationID, IsAccessory, IsSubSystem)
            CmbComponentGroup.DisplayMember = "GroupDisplayName"
            CmbComponentGroup.ValueMember = "ID"
            ' Not IsAccessory is passed because this lookup takes the with-symbols flag rather
            ' than the accessory flag.
            Dim oGroup As String = oData.GetComponentTypeGroupName(ComponentType, ApplicationID, Not IsAccessory)
            ' FindStringExact matches the GroupDisplayName text. A name that is not in the list
            ' gives -1, which leaves nothing selected.
            CmbComponentGroup.SelectedIndex = CmbComponentGroup.FindStringExact(oGroup)
            mvarInitialCode = oData.GetComponentCode(oData.GetCompTypeIDFromCompType(ComponentType, ApplicationID))
            ' A type without a code gets an empty baseline, so the empty text box does not count
            ' as a change.
            If mvarInitialCode Is Nothing Then mvarInitialCode = String.Empty
        Finally
            oData.Dispose()
        End Try
        TxtName.Text = ComponentType
        TxtComponentCode.Text = mvarInitialCode
        mvarInitialGroupID = SelectedGroupID
    End Sub

    Public Function IsAnyChange() As Boolean
        If mvarComponentType = String.Empty Then Return False
        ' The name is compared untrimmed, so "Valve " against a loaded "Valve" counts as a change
        ' even though saving trims it.
        Return TxtName.Text <> mvarComponentType OrElse TxtComponentCode.Text <> mvarInitialCode OrElse SelectedGroupID <> mvarInitialGroupID
    End Function

    Public Sub ClearSelection()
        mvarComponentType = String.Empty
        TxtName.Text = String.Empty
        TxtComponentCode.Text = String.Empty
        ' DataSource must be cleared first, because a bound ComboBox throws when its Items are
        ' modified.
        CmbComponentGroup.DataSource = Nothing
        CmbComponentGroup.Items.Clear()
    End Sub

    ''' <summary>
    ''' Checks the name: not empty and, when it is new, not used by another type of the application.
    ''' </summary>
    Private Function IsValidName(ByVal oData As ComponentData, ByVal NewName As String) As Boolean
        If NewName = String.Empty Then
            ' Uses ParentForm.Text as the caption, so the control must be hosted on a form when a
            ' save runs.
            MsgBox(resManager.GetString("NameCanNotBeEmpty"), MsgBoxStyle.OkOnly, Me.ParentForm.Text)
            TxtName.Focus()
            Return False
        End If
        ' An unchanged name skips the lookup, so saving a type under its own name passes. The
        ' comparison is case-sensitive, so "valve" for "Valve" is looked up.
        If NewName <> mvarComponentType AndAlso oData.IsComponentTypeExist(NewName, mvarApplicationID) Then
            MsgBox(NewName & " " & resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.OkOnly, Me.ParentForm.Text)
            TxtName.Focus()
            Return False
        End If
        Return True
    End Function

    Public Function SaveComponentType() As String
        If mvarComponentType = String.Empty Then Return String.Empty
        Dim oNewName As String = TxtName.Text.Trim
        Dim oData As New ComponentData("", Nothing)
        Try
            ' Returning inside Try still runs Finally, so oData is disposed on every exit path.
            If Not IsValidName(oData, oNewName) Then Return String.Empty
            If Not oData.UpdateComponentType(oNewName, SelectedGroupID, mvarComponentType, TxtComponentCode.Text.Trim, Not mvarIsAccessory, mvarApplicationID, mvarIsSubSystem) Then Return String.Empty
        Finally
            oData.Dispose()
        End Try
        ' The baseline moves only after a successful update, so the next save finds the row under
        ' its new name.
        mvarComponentType = oNewName
        mvarInitialCode = TxtComponentCode.Text
        mvarInitialGroupID = SelectedGroupID
        Return oNewName
    End Function

    Public Function SaveAsNewComponentType() As String
        If mvarComponentType = String.Empty Then Return String.Empty
        Dim oNewName As String = TxtName.Text.Trim
        Dim oData As New ComponentData("", Nothing)
        Try
            ' This check is needed because IsValidName accepts an unchanged name, and the copy
            ' would then reuse the original's name.
            If oNewName = mvarComponentType Then
                MsgBox(oNewName & " " & resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.OkOnly, Me.ParentForm.Text)
                TxtName.Focus()
                Return String.Empty
            End If
            If Not IsValidName(oData, oNewName) Then Return String.Empty
            If Not oData.InsertComponentType(oNewName, SelectedGroupID, TxtComponentCode.Text.Trim, Not mvarIsAccessory, mvarApplicationID, mvarIsSubSystem) Then Return String.Empty
        Finally
            oData.Dispose()
        End Try
        ' The baseline still describes the original type. The caller receives the new name and
        ' must load it to edit it.
        Return oNewName
    End Function
End Class
End Namespace

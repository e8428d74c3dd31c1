' Builds three property slots in code, fills them from a stored format's info rows, lets each slot
' take a property from SelectPropertyToDisplay, and writes the name and the slots back through the
' late-bound data object. DataIntObject and ItemType must be set before ShowDisplayProperty is
' called. ShowDisplayProperty is what arms SaveProperty and IsSaveChanges: until it runs, both
' return False. The fields shared across these calls are the format ID, the design flags per slot,
' and a text snapshot of the values. Comparing that snapshot with the current values is how
' unsaved edits are detected.
Imports HyDrawSystem.Utilities

Namespace FenroVel
''' <summary>
''' Edits one display format of DisplayProperties: its name and up to three linked properties,
''' each with a prefix, a suffix and whether its unit is shown. The data object (ComponentData,
''' ExternalPortData or ConnectionLineData) is late bound, as in DisplayProperties. A format with
''' id 0 is new and is added on save.
''' </summary>
Public Class DisplayPropertyCtl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Shared by every instance, so SetResourceManager replaces it for all of them; ButSelect_Click
    ''' also hands it on to SelectPropertyToDisplay.
    ''' </summary>
    Private Shared resManager As VestLocalization.ResManager = New VestLocalization.ResManager
    Private mvarItemType As EnumItemType
    Private mvarUnitType As EnumUnitType
    Private mvarDataObject As Object
    ''' <summary>
    ''' Zero means the shown format is not yet stored; SaveProperty replaces it with the ID the data
    ''' object gives the name after adding it.
    ''' </summary>
    Private mvarDispFormatId As Integer
    Private mvarDispFormatName As String = String.Empty
    ''' <summary>
    ''' False after ClearSelection and True only once ShowDisplayProperty has finished, which gates
    ''' SaveProperty and IsSaveChanges.
    ''' </summary>
    Private mvarLoaded As Boolean = False
    ''' <summary>
    ''' Taken from CurrentState after a load and after each successful save; IsSaveChanges compares
    ''' the live state against it.
    ''' </summary>
    Private mvarInitialState As String = String.Empty

    Friend WithEvents LblName As Label
    Friend WithEvents TxtName As TextBox
    ''' <summary>
    ''' Each array declared with upper bound 2 holds three elements; slot i is stored as PropIndex i
    ''' + 1.
    ''' </summary>
    Private TxtPrefix(2) As TextBox
    Private TxtProperty(2) As TextBox
    Private ButSelect(2) As Button
    Private ChkShowUnit(2) As CheckBox
    Private TxtSuffix(2) As TextBox
    ' True for a linked design property, False for a model property.
    Private mvarIsDesign(2) As Boolean

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New()
        LblName = New Label With {.Name = "LblName", .Text = "Display Format Name", .Location = New Point(8, 10), .AutoSize = True}
        TxtName = New TextBox With {.Name = "TxtName", .Location = New Point(8, 28), .Width = 290}
        Me.Controls.Add(LblName)
        Me.Controls.Add(TxtName)
        For i As Integer = 0 To 2
            ' Groups are 86 pixels tall and start 92 pixels apart; the third slot (i = 2) starts
            ' at y = 62 + 184 = 246.
            Dim y As Integer = 62 + i * 92
            Dim oGroup As New GroupBox With {.Name = "GroupProperty" & (i + 1), .Text = "Property " & (i + 1), .Location = New Point(8, y), .Size = New Size(290, 86)}
            oGroup.Controls.Add(New Label With {.Text = "Prefix", .Location = New Point(6, 18), .AutoSize = True})
            TxtPrefix(i) = New TextBox With {.Name = "TxtPrefix" & (i + 1), .Location = New Point(6, 34), .Width = 50}
            TxtProperty(i) = New TextBox With {.Name = "TxtProperty" & (i + 1), .Location = New Point(62, 34), .Width = 130, .ReadOnly = True}
            ' The slot index in Tag lets the single shared click handler know which slot's
            ' controls to change.
            ButSelect(i) = New Button With {.Name = "ButSelect" & (i + 1), .Text = "...", .Location = New Point(194, 33), .Size = New Size(26, 22), .Tag = i}
            TxtSuffix(i) = New TextBox With {.Name = "TxtSuffix" & (i + 1), .Location = New Point(226, 34), .Width = 56}
            oGroup.Controls.Add(New Label With {.Text = "Suffix", .Location = New Point(226, 18), .AutoSize = True})
            ChkShowUnit(i) = New CheckBox With {.Name = "ChkShowUnit" & (i + 1), .Text = "Display Unit", .Location = New Point(62, 60), .AutoSize = True}
            oGroup.Controls.AddRange(New Control() {TxtPrefix(i), TxtProperty(i), ButSelect(i), TxtSuffix(i), ChkShowUnit(i)})
            AddHandler ButSelect(i).Click, AddressOf ButSelect_Click
            Me.Controls.Add(oGroup)
        Next
        Me.Name = "DisplayPropertyCtl"
        Me.Size = New Size(310, 340)
    End Sub

#Region "Properties"
    Public Property ItemType() As EnumItemType
        Get
            Return mvarItemType
        End Get
        Set(ByVal value As EnumItemType)
            mvarItemType = value
        End Set
    End Property

    Public Property unitType() As EnumUnitType
        Get
            Return mvarUnitType
        End Get
        Set(ByVal value As EnumUnitType)
            mvarUnitType = value
        End Set
    End Property

    ''' <summary>
    ''' All data reads and writes of this control are late-bound calls on this object, so it must be
    ''' set before a format is shown or saved.
    ''' </summary>
    Public Property DataIntObject() As Object
        Get
            Return mvarDataObject
        End Get
        Set(ByVal value As Object)
            mvarDataObject = value
        End Set
    End Property

    Public ReadOnly Property DispFormatId() As Integer
        Get
            Return mvarDispFormatId
        End Get
    End Property

    Public ReadOnly Property DispFormatName() As String
        Get
            Return mvarDispFormatName
        End Get
    End Property

    ''' <summary>
    ''' The DispProp getters return the display names shown in the slots, not property IDs, and read
    ''' the controls directly, so they reflect unsaved edits.
    ''' </summary>
    Public ReadOnly Property DispProp1() As String
        Get
            Return TxtProperty(0).Text
        End Get
    End Property
    Public ReadOnly Property DispProp1Prefix() As String
        Get
            Return TxtPrefix(0).Text
        End Get
    End Property
    Public ReadOnly Property DispProp1Suffix() As String
        Get
            Return TxtSuffix(0).Text
        End Get
    End Property
    Public ReadOnly Property DispProp1ShowUnit() As Boolean
        Get
            Return ChkShowUnit(0).Checked
        End Get
    End Property
    Public ReadOnly Property DispProp2() As String
        Get
            Return TxtProperty(1).Text
        End Get
    End Property
    Public ReadOnly Property DispProp2Prefix() As String
        Get
            Return TxtPrefix(1).Text
        End Get
    End Property
    Public ReadOnly Property DispProp2Suffix() As String
        Get
            Return TxtSuffix(1).Text
        End Get
    End Property
    Public ReadOnly Property DispProp2ShowUnit() As Boolean
        Get
            Return ChkShowUnit(1).Checked
        End Get
    End Property
    Public ReadOnly Property DispProp3() As String
        Get
            Return TxtProperty(2).Text
        End Get
    End Property
    Public ReadOnly Property DispProp3Prefix() As String
        Get
            Return TxtPrefix(2).Text
        End Get
    End Property
    Public ReadOnly Property DispProp3Suffix() As String
        Get
            Return TxtSuffix(2).Text
        End Get
    End Property
    Public ReadOnly Property DispProp3ShowUnit() As Boolean
        Get
            Return ChkShowUnit(2).Checked
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The values as one text, to tell whether the user changed anything since the load or save.
    ''' </summary>
    Private Function CurrentState() As String
        Dim oState As String = TxtName.Text
        For i As Integer = 0 To 2
            ' The design flag is part of the state because the same display name can be chosen as
            ' a model or a design property, and switching kind must count as a change.
            oState = oState & "|" & TxtPrefix(i).Text & "|" & TxtProperty(i).Text & "|" & mvarIsDesign(i) & "|" & ChkShowUnit(i).Checked & "|" & TxtSuffix(i).Text
        Next
        Return oState
    End Function

    ''' <summary>
    ''' After this, SaveProperty and IsSaveChanges return False until ShowDisplayProperty loads a
    ''' format again.
    ''' </summary>
    Public Sub ClearSelection()
        mvarLoaded = False
        mvarDispFormatId = 0
        mvarDispFormatName = String.Empty
        TxtName.Text = String.Empty
        For i As Integer = 0 To 2
            TxtPrefix(i).Text = String.Empty
            TxtProperty(i).Text = String.Empty
            TxtSuffix(i).Text = String.Empty
            ChkShowUnit(i).Checked = False
            mvarIsDesign(i) = False
        Next
    End Sub

    ''' <summary>
    ''' Clearing first means a slot with no stored row stays empty; with ID 0 only the name is
    ''' shown, ready for a new format.
    ''' </summary>
    Public Sub ShowDisplayProperty(ByVal DisplayFormatName As String, ByVal DisplayFormatID As Integer)
        ClearSelection()
        mvarDispFormatId = DisplayFormatID
        mvarDispFormatName = DisplayFormatName
        TxtName.Text = DisplayFormatName
        If DisplayFormatID <> 0 Then
            Dim oInfo As DataTable = CType(mvarDataObject.GetDisplayPropertyInfo(DisplayFormatID), DataTable)
            For Each oRow As DataRow In oInfo.Rows
                ' PropIndex is 1-based, so PropIndex 3 fills slot 2; rows with any index outside 1
                ' to 3 are ignored.
                Dim i As Integer = CInt(oRow("PropIndex")) - 1
                If i < 0 OrElse i > 2 Then Continue For
                ' The flag decides which lookup turns the stored PropertyID into a display name,
                ' model or design.
                mvarIsDesign(i) = CBool(oRow("isDesignProperty"))
                If mvarIsDesign(i) Then
                    TxtProperty(i).Text = CStr(mvarDataObject.GetDesignPropertyDisplayName(CInt(oRow("PropertyID"))))
                Else
                    TxtProperty(i).Text = CStr(mvarDataObject.GetPropertyDisplayName(CInt(oRow("PropertyID"))))
                End If
                TxtPrefix(i).Text = oRow("Prefix").ToString
                TxtSuffix(i).Text = oRow("Suffix").ToString
                ChkShowUnit(i).Checked = CBool(oRow("ShowUnit"))
            Next
        End If
        ' The snapshot is taken after filling, so loading itself does not count as a user change.
        mvarInitialState = CurrentState()
        mvarLoaded = True
    End Sub

    Private Sub ButSelect_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer = CInt(CType(sender, Button).Tag)
        SelectPropertyToDisplay.SetResourceManager(resManager)
        Dim oForm As New SelectPropertyToDisplay(True, mvarItemType, mvarIsDesign(i))
        ' Cancel or an empty selection leaves the slot as it was; the choice "None" empties the
        ' slot and resets it to a model property.
        If oForm.ShowDialog() = DialogResult.OK AndAlso oForm.SelcectedProperty <> String.Empty Then
            If oForm.SelcectedProperty = "None" Then
                TxtProperty(i).Text = String.Empty
                mvarIsDesign(i) = False
            Else
                TxtProperty(i).Text = oForm.SelcectedProperty
                mvarIsDesign(i) = oForm.isDesignProperty
            End If
        End If
        oForm.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the format: its name (a new one gets added) and, per slot, the linked property with
    ''' its prefix, suffix and unit flag; an emptied slot is removed. Returns False when the name
    ''' is empty or used by another format.
    ''' </summary>
    Public Function SaveProperty() As Boolean
        ' Nothing is written unless a format was shown, since the ID and snapshot would be
        ' meaningless.
        If Not mvarLoaded Then Return False
        Dim oName As String = TxtName.Text.Trim
        If oName = String.Empty Then
            MsgBox(resManager.GetString("NameCanNotBeEmpty"), MsgBoxStyle.OkOnly, Me.ParentForm.Text)
            TxtName.Focus()
            Return False
        End If
        ' Another format's ID blocks the name, but the format's own ID passes, e.g. saving format
        ' 5 still named "Flow" finds 5 and continues.
        Dim oExistingID As Integer = CInt(mvarDataObject.GetDisplayPropertyID(oName))
        If oExistingID > 0 AndAlso oExistingID <> mvarDispFormatId Then
            MsgBox(oName & " " & resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.OkOnly, Me.ParentForm.Text)
            TxtName.Focus()
            Return False
        End If

        If mvarDispFormatId = 0 Then
            ' The second value is the name without spaces, e.g. "Pipe Size" gives "PipeSize". The
            ' new ID is then read back by name; zero means the add failed and no slot is written.
            mvarDataObject.AddDisplayProperty(oName, oName.Replace(" ", ""))
            mvarDispFormatId = CInt(mvarDataObject.GetDisplayPropertyID(oName))
            If mvarDispFormatId = 0 Then Return False
        ElseIf oName <> mvarDispFormatName Then
            ' Only a changed name is written; the comparison is with the name as last loaded or
            ' saved.
            mvarDataObject.UpdateDisplayProperty(oName, mvarDispFormatId)
        End If

        For i As Integer = 0 To 2
            ' Each slot is looked up by format ID and position so an existing row is updated in
            ' place and a missing one is added.
            Dim oExists As Boolean = CBool(mvarDataObject.DisplayPropertyInfoExist(mvarDispFormatId, i + 1))
            If TxtProperty(i).Text = String.Empty Then
                If oExists Then mvarDataObject.DeleteDisplayPropertyInfo(mvarDispFormatId, i + 1)
                Continue For
            End If
            Dim oPropertyID As Integer
            If mvarIsDesign(i) Then
                ' The slot keeps only the display name, so its property ID is found again here by
                ' name, with the design flag choosing the design or the model lookup.
                oPropertyID = CInt(mvarDataObject.GetDesignPropertyID(TxtProperty(i).Text))
            Else
                oPropertyID = CInt(mvarDataObject.GetPropertyID(TxtProperty(i).Text))
            End If
            If oExists Then
                mvarDataObject.UpdateDisplayPropertyInfo(mvarDispFormatId, oPropertyID, mvarIsDesign(i), TxtPrefix(i).Text, TxtSuffix(i).Text, ChkShowUnit(i).Checked, i + 1)
            Else
                mvarDataObject.AddDisplayPropertyInfo(mvarDispFormatId, oPropertyID, mvarIsDesign(i), TxtPrefix(i).Text, TxtSuffix(i).Text, ChkShowUnit(i).Checked, i + 1)
            End If
        Next
        ' Keeping the saved name and a fresh snapshot makes the next IsSaveChanges see no change
        ' and the next save compare renames against this name.
        mvarDispFormatName = oName
        mvarInitialState = CurrentState()
        Return True
    End Function

    ''' <summary>
    ''' Asks to save unsaved edits. Returns True when they were saved. Returns False with
    ''' IsCancel True when there is nothing to keep (no change, or the user chose No), and False
    ''' with IsCancel False when the user stays on the edit (Cancel, or the save failed).
    ''' </summary>
    Public Function IsSaveChanges(ByRef IsCancel As Boolean) As Boolean
        IsCancel = False
        ' No loaded format or no difference from the snapshot means there is nothing to ask about.
        If Not mvarLoaded OrElse CurrentState() = mvarInitialState Then
            IsCancel = True
            Return False
        End If
        ' The message box title comes from the parent form, so the control is expected to sit on a
        ' form when this runs.
        Dim oResult As MsgBoxResult = MsgBox(resManager.GetString("DoYouWantToSaveTheChanges"), MsgBoxStyle.YesNoCancel, Me.ParentForm.Text)
        If oResult = MsgBoxResult.Yes Then
            Return SaveProperty()
        ElseIf oResult = MsgBoxResult.No Then
            IsCancel = True
        End If
        ' Cancel leaves IsCancel False so the caller keeps the user on the current format.
        Return False
    End Function
End Class
End Namespace

' Lets the user browse, add, edit, copy and delete component types for one application chosen in a
' combo box, or subsystem types when the subsystem flag is set. The list box is filled from
' ComponentData by application ID, search text and type kind, and the selected name is handed to
' ComponentTypeControl1 for editing. Before the selection, the application or the search box
' changes, or the form closes, IsSaveChanges prompts when the control reports edits. A save that
' yields no name sets oLeaveSelected, and each caller then puts the selection back at oSelIndex.
' SetResourceManager must run before any constructor, since each constructor uses the shared
' resource manager.
Namespace FenroVel
Public Class DefineComponentTypes
    Private mvarDataComponent As ComponentData
    Private mvarDataHyDraw As HyDrawGenData
    Private mvarSelectedComponentTypeID As Integer
    ''' <summary>
    ''' When True, SaveComponentTypes records the selected name before saving and reselects it
    ''' afterwards; the closing path clears it so nothing is reselected.
    ''' </summary>
    Private oSave As Boolean = False
    ''' <summary>
    ''' Set by SaveComponentTypes when the control's save returned an empty name; each caller of
    ''' IsSaveChanges checks it, restores oSelIndex and resets it.
    ''' </summary>
    Private oLeaveSelected As Boolean = False
    ''' <summary>
    ''' Index of the item whose properties the panel shows; saving replaces the item at this index.
    ''' </summary>
    Private oSelIndex As Integer
    Private mvarApplicationID As Integer
    Private mvarApplication As String
    Private mvarIsAccessory As Boolean
    Private mvarIsSubSystem As Boolean = False
    ''' <summary>
    ''' Shared by every instance and used in every constructor, so it has to be set before the first
    ''' form is created.
    ''' </summary>
    Private Shared resManager As VestLocalization.ResManager

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Private Sub DefineComponentTypes_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the two data objects created in Load.
        If Not mvarDataComponent Is Nothing Then
            mvarDataComponent.Dispose()
            mvarDataComponent = Nothing
        End If
        If Not mvarDataHyDraw Is Nothing Then
            mvarDataHyDraw.Dispose()
            mvarDataHyDraw = Nothing
        End If

    End Sub

    Private Sub lbComponentTypes_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbComponentTypes.MouseClick
        tbsDelete.Enabled = True
    End Sub

    Private Sub LSCompType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbComponentTypes.SelectedIndexChanged
        ComponentTypeControl1.Enabled = True
        oSave = True
        ' At this point SelectedItem already holds the newly clicked entry, which is the name
        ' SaveComponentTypes reselects after a successful save.
        IsSaveChanges()

        If oLeaveSelected Then
            oLeaveSelected = False
            ' After a failed save the previously edited item is selected again, which raises this
            ' event once more.
            lbComponentTypes.SetSelected(oSelIndex, True)
        Else
            If SplitContainer2.Panel2.Enabled = True Then
                ' Skips reloading when the panel is active and the event reports the item already
                ' shown, for example after the revert above.
                If oSelIndex = lbComponentTypes.SelectedIndex Then
                    Return
                End If
            End If

            If lbComponentTypes.SelectedItem Is Nothing Then
                tbsDelete.Enabled = False
                SplitContainer2.Panel2.Enabled = False
            Else
                ' Subsystem types pass the accessory flag as it is; component types pass it
                ' negated.
                If mvarIsSubSystem Then
                    ComponentTypeControl1.ShowProperties(CStr(Me.lbComponentTypes.SelectedItem), mvarApplicationID, mvarIsAccessory, mvarIsSubSystem)
                Else
                    ComponentTypeControl1.ShowProperties(CStr(Me.lbComponentTypes.SelectedItem), mvarApplicationID, Not mvarIsAccessory, mvarIsSubSystem)
                End If

                tbsDelete.Enabled = True
                SplitContainer2.Panel2.Enabled = True
                ' Remembers which row is being edited so save and revert can find it.
                oSelIndex = lbComponentTypes.SelectedIndex
            End If
        End If
    End Sub

    Private Sub PopulateCompTypes()
        Me.ComponentTypeControl1.ClearSelection()
        tbsDelete.Enabled = False
        lbComponentTypes.Items.Clear()

        ' Rows are read by position: column 1 holds the type name, and column 2 is compared with
        ' the accessory flag for component types.
        Dim oTable As DataTable = mvarDataComponent.SearchComponentTypes(mvarApplicationID, txtSearchCompType.Text, mvarIsSubSystem)

        Try

            If oTable.Rows.Count > 0 Then
                For i As Integer = 0 To oTable.Rows.Count - 1
                    If mvarIsSubSystem Then
                        lbComponentTypes.Items.Add(oTable.Rows(i)(1).ToString())
                    Else
                        ' For example, with mvarIsAccessory True only rows whose column 2 is True
                        ' are listed; subsystem rows are all listed.
                        If oTable.Rows(i)(2) = mvarIsAccessory Then
                            lbComponentTypes.Items.Add(oTable.Rows(i)(1).ToString())
                        End If
                    End If
                Next
            End If

            ' The property panel stays disabled until a row is picked again.
            SplitContainer2.Panel2.Enabled = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DefineComponentTypes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        mvarDataComponent = New ComponentData("", Nothing)
        mvarDataHyDraw = New HyDrawGenData("", Nothing)

        ' Column 0 of each application row becomes a combo item and the first is preselected; if
        ' the table is Nothing the combo stays empty and the ID is looked up for an empty name.
        Dim oTable As DataTable = mvarDataHyDraw.GetApplications()
        If Not oTable Is Nothing Then
            For i As Integer = 0 To oTable.Rows.Count - 1
                Me.cmbApplication.Items.Add(oTable.Rows(i)(0))
            Next
            Me.cmbApplication.SelectedIndex = 0
        End If

        mvarApplicationID = mvarDataHyDraw.GetApplicationID(Me.cmbApplication.Text)

        PopulateCompTypes()

        ' A name given to the Application constructor is applied after the list is filled; if it
        ' selects a different item, cmbApplication_SelectedIndexChanged looks up the ID and
        ' refills the list.
        If Not (mvarApplication = String.Empty) Then
            Me.cmbApplication.Text = mvarApplication
        End If

        SplitContainer2.Panel2.Enabled = False

        ' Labels and the group caption switch between subsystem and component wording.
        If mvarIsSubSystem = True Then
            Me.Label6.Text = resManager.GetString("AvailableSubsystemTypes")
            Me.Label7.Text = resManager.GetString("SelectedSubSystemTypeProperties")
            Me.ComponentTypeControl1.LblComponentGroup.Text = resManager.GetString("SubSystemGroup")
        Else
            Me.Label6.Text = resManager.GetString("AvailableComponentTypes")
            Me.Label7.Text = resManager.GetString("SelectedComponentTypeProperties")
            Me.ComponentTypeControl1.LblComponentGroup.Text = resManager.GetString("ComponentGroup")
        End If
    End Sub

    Private Sub cmbApplication_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbApplication.SelectedIndexChanged
        mvarApplicationID = mvarDataHyDraw.GetApplicationID(Me.cmbApplication.Text)
        PopulateCompTypes()
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Public Sub New(ByVal Application As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        mvarApplication = Application
        ' Loads localized texts into the controls, so resManager must already be set.
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ByVal IsAccessory As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        mvarIsAccessory = IsAccessory
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ByVal IsAccessory As Boolean, ByVal IsSubSystem As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        mvarIsAccessory = IsAccessory
        mvarIsSubSystem = IsSubSystem
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
        ' Add any initialization after the InitializeComponent() call.


    End Sub

    Private Sub ClearSelection()
        Me.lbComponentTypes.SelectedItem = Nothing
        SplitContainer2.Panel2.Enabled = False
    End Sub

    Private Sub tbsAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbsAddNew.Click
        oSave = True
        ' Same prompt-and-revert sequence as the list's selection handler, so a failed save keeps
        ' the current item selected instead of adding a new one.
        IsSaveChanges()

        If oLeaveSelected Then
            oLeaveSelected = False
            lbComponentTypes.SetSelected(oSelIndex, True)
        Else
            Dim oIndex As Integer
            If mvarIsSubSystem Then
                ' The name is the localized prefix plus the current item count, e.g. with 3 items
                ' listed it ends in " 3"; the count is read before Add, so the stored row and the
                ' list entry get the same name. The 0 and "Z" are passed as given.
                mvarDataComponent.InsertComponentType(resManager.GetString("NewSubSystemsType") & " " & CStr(lbComponentTypes.Items.Count), 0, "Z", Not mvarIsAccessory, mvarApplicationID, mvarIsSubSystem)
                oIndex = lbComponentTypes.Items.Add(resManager.GetString("NewSubSystemsType") & " " & CStr(lbComponentTypes.Items.Count))
            Else
                mvarDataComponent.InsertComponentType(resManager.GetString("NewComponentType") & " " & CStr(lbComponentTypes.Items.Count), 0, "Z", mvarIsAccessory, mvarApplicationID, mvarIsSubSystem)
                oIndex = lbComponentTypes.Items.Add(resManager.GetString("NewComponentType") & " " & CStr(lbComponentTypes.Items.Count))
            End If
            ' Selecting the new entry fires SelectedIndexChanged, which loads its properties into
            ' the panel.
            lbComponentTypes.SelectedIndex = oIndex
        End If
    End Sub

    Private Sub tbsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbsDelete.Click
        Dim oMsg As String
        If mvarIsSubSystem Then
            oMsg = resManager.GetString("AreYouSureYouWantToDeleteSubSystemType")
        Else
            oMsg = resManager.GetString("AreYouSureYouWantToDeleteComponentType")
        End If

        If MsgBox(oMsg & " " & Me.lbComponentTypes.Text & "?", vbYesNo, Me.Text) = vbYes Then
            ' The ID is resolved from the displayed name and the current application;
            ' DeleteCompType returns False and fills oMsgSingle with the message to show when it
            ' does not delete.
            Dim mvarComponentTypeID As Integer = mvarDataComponent.GetCompTypeIDFromCompType(Me.lbComponentTypes.Text, mvarApplicationID)

            Dim oMsgSingle As String = String.Empty
            If Not mvarDataComponent.DeleteCompType(mvarComponentTypeID, oMsgSingle) Then
                MsgBox(oMsgSingle, vbOKOnly, Me.Text)
            Else
                ' The list entry is removed only after the database delete succeeded.
                Me.lbComponentTypes.Items.RemoveAt(Me.lbComponentTypes.SelectedIndex)

                Me.ComponentTypeControl1.ClearSelection()
                ClearSelection()
            End If

        End If

    End Sub

    Private Sub tbsSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbsSave.ButtonClick, tsmSaveComponentType.Click
        Dim oCompType As String = CStr(Me.lbComponentTypes.SelectedItem)

        ' An empty return means the control did not save; otherwise the entry at oSelIndex is
        ' removed and the returned name is appended at the end of the list.
        Dim oNewCompType As String = ComponentTypeControl1.SaveComponentType()
        If Not oNewCompType = String.Empty Then
            Me.lbComponentTypes.Items.RemoveAt(oSelIndex)
            Me.lbComponentTypes.Items.Add(oNewCompType)
            Me.ComponentTypeControl1.ClearSelection()
            ClearSelection()
            oLeaveSelected = False
        End If

    End Sub

    Private Sub SaveComponentTypes()
        Dim oCompType As String = String.Empty

        If oSave Then
            ' Captured before saving because the removal and ClearSelection below reset
            ' SelectedItem.
            oCompType = CStr(Me.lbComponentTypes.SelectedItem)
        End If

        Dim oNewCompType As String = ComponentTypeControl1.SaveComponentType()
        If Not oNewCompType = String.Empty Then
            Me.lbComponentTypes.Items.RemoveAt(oSelIndex)
            Me.lbComponentTypes.Items.Add(oNewCompType)
            Me.ComponentTypeControl1.ClearSelection()
            ClearSelection()

            If oSave And oCompType <> String.Empty Then
                Try
                    ' If the captured name is no longer listed, IndexOf gives -1, SetSelected
                    ' throws, and the first row is selected instead.
                    Me.lbComponentTypes.SetSelected(Me.lbComponentTypes.Items.IndexOf(oCompType), True)
                Catch ex As Exception
                    Me.lbComponentTypes.SetSelected(0, True)
                End Try
            End If
            oSave = False
            oLeaveSelected = False
        Else
            ' Tells the caller to put the selection back on the unsaved item.
            oLeaveSelected = True
        End If
    End Sub

    Private Sub txtSearchCompType_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchCompType.TextChanged
        ' Each change of the search text refills the list from the database.
        PopulateCompTypes()
    End Sub

    Private Sub tsmSaveAsNewComponentType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveAsNewComponentType.Click
        ' Adds the copy as a new entry and leaves the original entry in place.
        Dim oNewCompType As String = ComponentTypeControl1.SaveAsNewComponentType
        If Not oNewCompType = String.Empty Then
            Me.lbComponentTypes.Items.Add(oNewCompType)
            Me.ComponentTypeControl1.ClearSelection()
            ClearSelection()
        End If
    End Sub

    Private Sub IsSaveChanges()
        Dim oChange As Boolean = ComponentTypeControl1.IsAnyChange()

        ' Returns without prompting when the control reports no edits; answering No leaves
        ' oLeaveSelected False, so the caller carries on with its change.
        If Not oChange Then Exit Sub

        Dim oResult As MsgBoxResult = MsgBox(resManager.GetString("DoYouWantToSaveTheChanges"), vbYesNo, Me.Text)
        If oResult = vbYes Then
            SaveComponentTypes()
        End If

    End Sub

    Private Sub cmbApplication_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbApplication.Enter
        oSave = True
        IsSaveChanges()

        If oLeaveSelected Then
            oLeaveSelected = False
            lbComponentTypes.SetSelected(oSelIndex, True)
            ' After a failed save, focus goes back to the name field so the user finishes the edit
            ' before switching application.
            ComponentTypeControl1.TxtName.Focus()
        Else
        End If
    End Sub

    Private Sub txtSearchCompType_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchCompType.Enter
        oSave = True
        IsSaveChanges()

        If oLeaveSelected Then
            oLeaveSelected = False
            lbComponentTypes.SetSelected(oSelIndex, True)
            ' Same handling as the application combo: a failed save returns focus to the name
            ' field before any search happens.
            ComponentTypeControl1.TxtName.Focus()
        Else

        End If
    End Sub

    Private Sub DefineComponentTypes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cleared so a successful save on close does not reselect anything; if the save fails, the
        ' previous item is restored and closing is cancelled.
        oSave = False
        IsSaveChanges()
        If oLeaveSelected Then
            oLeaveSelected = False
            lbComponentTypes.SetSelected(oSelIndex, True)
            e.Cancel = True
        End If

    End Sub

    Private Sub ComponentTypeControl1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComponentTypeControl1.Load

    End Sub
End Class
End Namespace

' A Windows Forms window lists the display formats of components, external ports or connection
' lines in a grid and lets the user add, edit, delete and assign them. On load it creates the data
' object that matches the item type, passes it and the current unit type to the embedded
' DisplayPropertyControl editor, and fills the grid from that object's display-property tables.
' Selecting a row loads that format into the editor, and a successful save rebuilds the grid. The
' add-new, row-leave, row-validating and closing handlers ask the editor about pending edits, and
' the flags oNewDispFormat and oIsLeave decide when a row change is blocked.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports VestLocalization
Imports HyDrawSystem.Utilities
Imports HyDrawSource.ConnectionLine


Namespace FenroVel
Public Class DisplayProperties

    ''' <summary>
    ''' Set by the constructor; it chooses which data object Load creates and whether the assign
    ''' button is shown.
    ''' </summary>
    Dim ItemType As HyDrawSystem.Utilities.EnumItemType

    ''' <summary>
    ''' Late-bound object, so every member call on it is resolved at run time. It is created in Load
    ''' and disposed and cleared in FormClosed.
    ''' </summary>
    Dim mvarDataObject As Object

    Private CurntUnitType As HyDrawSystem.Utilities.EnumUnitType
    Private mvarShowAsDialog As Boolean
    ''' <summary>
    ''' True while the grid is being rebuilt, so that SelectionChanged ignores the selection events
    ''' raised by Rows.Clear and Rows.Add.
    ''' </summary>
    Private mvarPopulating As Boolean = False
    ''' <summary>
    ''' Set when a new row is added, or after a blocked row change, so that the next RowLeave skips
    ''' its save prompt once; RowLeave and UpdateDGVRows clear it.
    ''' </summary>
    Private oNewDispFormat As Boolean = False
    ''' <summary>
    ''' Set by RowLeave when the editor neither saved nor cancelled; RowValidating uses it once to
    ''' stop the row change.
    ''' </summary>
    Private oIsLeave As Boolean = False
    Private mvarIsSubSystem As Boolean = False

    ''' <summary>
    ''' Shared by all instances, so SetResourceManager changes the localized strings for every form
    ''' created afterwards.
    ''' </summary>
    Private Shared resManager As ResManager = New ResManager

    Public Shared Sub SetResourceManager(oResourceManager As ResManager)
        resManager = oResourceManager
    End Sub

    Private Sub FCompData_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If mvarDataObject Is Nothing Then Exit Sub
        mvarDataObject.Dispose()
        mvarDataObject = Nothing
    End Sub
    Private Sub FCompData_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any item type other than component or external port gets connection-line data, and for
        ' it the assign button is hidden.
        If ItemType = EnumItemType.IT_COMPONENT Then
            mvarDataObject = New ComponentData("")
        ElseIf ItemType = EnumItemType.IT_EXTERNAL_PORT Then
            mvarDataObject = New ExternalPortData("")
        Else
            mvarDataObject = New ConnectionLineData("")
            ButAssignToCompType.Visible = False
        End If

        
        If mvarIsSubSystem = True Then
            ButAssignToCompType.Text = resManager.GetString("AssignToSubSystemType")
        End If
        DisplayPropertyControl.ItemType = ItemType

        ' A temporary general-data object is created only to read the current unit type, then
        ' disposed straight away.
        Dim oGenData As New HyDrawGenData("")
        CurntUnitType = oGenData.GetCurrentDataUnitType
        oGenData.Dispose()
        oGenData = Nothing

        If mvarShowAsDialog Then
            PanelClose.Visible = True
        Else
            PanelClose.Visible = False
        End If

        ' The editor needs the unit type and data object before any selection calls
        ' ShowDisplayProperty on it.
        DisplayPropertyControl.unitType = CurntUnitType
        DisplayPropertyControl.DataIntObject = mvarDataObject


        ' Disables the editor pane before the grid is filled, so nothing is editable until a row
        ' is picked.
        ClearSelection()
        PopulateDisplayProperties()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid with one row per display format, storing its PropertyID as a string in the
    ''' row Tag. Each linked-property row then fills column group 1, 2 or 3 according to PropIndex;
    ''' other PropIndex values are ignored.
    ''' </summary>
    Private Sub PopulateDisplayProperties()
        Dim iPropID As Integer
        Dim iPropIndex As Integer
        Dim oLinktoPropDataTable As DataTable
        Dim sDisplayFormatname As String
        Dim rowIndex As Integer
        Dim sNewName As String
        mvarPopulating = True
        DGVProperties.Rows.Clear()

        ' GetDisplayProperties is called again on each access, three times per format row.
        For idx = 0 To CType(mvarDataObject.GetDisplayProperties, DataTable).Rows.Count - 1

            sDisplayFormatname = CType(mvarDataObject.GetDisplayProperties, DataTable).Rows(idx)("DisplayName").ToString
            rowIndex = DGVProperties.Rows.Add(sDisplayFormatname)
            DGVProperties.Rows(rowIndex).Tag = CType(mvarDataObject.GetDisplayProperties, DataTable).Rows(idx)("PropertyID").ToString

            oLinktoPropDataTable = CType(mvarDataObject.GetDisplayPropertyInfo(DGVProperties.Rows(rowIndex).Tag), DataTable)
            For Each oRow As DataRow In oLinktoPropDataTable.Rows
                Dim isDesignProperty As Boolean = CType(oRow("isDesignProperty"), Boolean)
                iPropID = CType(oRow("PropertyID"), Integer)
                iPropIndex = CType(oRow("PropIndex"), Integer)

                Dim sLinkedPropName As String = String.Empty
                ' Design properties and ordinary properties are looked up through separate name
                ' and unit methods, both using the current unit type.
                If Not isDesignProperty Then
                    sLinkedPropName = CType(mvarDataObject.GetPropertyDisplayName(iPropID), String)
                    'change to consider units
                    sNewName = CType(mvarDataObject.GetPropertyUnits(mvarDataObject.GetPropertyInternalName(iPropID), CurntUnitType), String)

                Else
                    sLinkedPropName = CType(mvarDataObject.GetDesignPropertyDisplayName(iPropID), String)
                    'change to consider units
                    sNewName = CType(mvarDataObject.GetDesignPropertyUnits(mvarDataObject.GetDesignPropertyInternalName(iPropID), CurntUnitType), String)
                End If

                Dim bShowUnit = CType(oRow("ShowUnit"), Boolean)
                Dim sPrefix As String = oRow("Prefix").ToString
                Dim sSuffix As String = oRow("Suffix").ToString

                If iPropIndex = 1 Then
                    DGVProperties.Rows(rowIndex).Cells("LinkedProperty1").Value = sLinkedPropName
                    DGVProperties.Rows(rowIndex).Cells("LinkedProperty1Prefix").Value = sPrefix
                    DGVProperties.Rows(rowIndex).Cells("LinkedProperty1Suffix").Value = sSuffix
                    ' sNewName holds the unit text for the current unit type. The show-unit
                    ' checkbox is filled only when that text is non-empty, so properties without
                    ' units leave the cell blank.
                    If sNewName <> String.Empty Then
                        DGVProperties.Rows(rowIndex).Cells("LinkedProperty1DisplayUnit").Value = bShowUnit
                    End If

                ElseIf iPropIndex = 2 Then
                    DGVProperties.Rows(rowIndex).Cells("LinkedProperty2").Value = sLinkedPropName
                    DGVProperties.Rows(rowIndex).Cells("LinkedProperty2Prefix").Value = sPrefix
                    DGVProperties.Rows(rowIndex).Cells("LinkedProperty2Suffix").Value = sSuffix
                    If sNewName <> String.Empty Then
                        DGVProperties.Rows(rowIndex).Cells("LinkedProperty2DisplayUnit").Value = bShowUnit
                    End If

                ElseIf iPropIndex = 3 Then
                    DGVProperties.Rows(rowIndex).Cells("LinkedProperty3").Value = sLinkedPropName
                    DGVProperties.Rows(rowIndex).Cells("LinkedProperty3Prefix").Value = sPrefix
                    DGVProperties.Rows(rowIndex).Cells("LinkedProperty3Suffix").Value = sSuffix
                    If sNewName <> String.Empty Then
                        DGVProperties.Rows(rowIndex).Cells("LinkedProperty3DisplayUnit").Value = bShowUnit
                    End If

                End If

            Next

        Next
        ' Rows.Clear dropped any unsaved new row, so adding a format is allowed again.
        tbsAddNew.Enabled = True
        ' Adding rows makes the grid select one. Deselecting it while mvarPopulating is still set
        ' keeps SelectionChanged from loading it into the editor.
        If DGVProperties.Rows.Count > 0 Then
            DGVProperties.Rows(DGVProperties.SelectedRows(0).Index).Selected = False

        End If

        mvarPopulating = False

    End Sub

    ''' <summary>
    ''' OK and Close both only close the window; pending edits are handled by FormClosing.
    ''' </summary>
    Private Sub butClose_Click(sender As Object, e As EventArgs) Handles butClose.Click, butOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The assign button is shown only for components. UpdateFromResourceFile localizes the
    ''' controls and caption after InitializeComponent has created them.
    ''' </summary>
    Public Sub New(ForItem As EnumItemType, Optional ShowAsDialog As Boolean = False, Optional IsSubSystem As Boolean = False)
        InitializeComponent()
        mvarShowAsDialog = ShowAsDialog
        ItemType = ForItem
        ButAssignToCompType.Visible = False
        If ItemType = EnumItemType.IT_COMPONENT Then
            ButAssignToCompType.Visible = True
        End If

        mvarIsSubSystem = IsSubSystem
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)

    End Sub

    ''' <summary>
    ''' A Tag of 0 marks the unsaved row added by tbsAddNew, so assigning is disabled for it until
    ''' it is saved.
    ''' </summary>
    Private Sub DGVProperties_SelectionChanged(sender As Object, e As EventArgs) Handles DGVProperties.SelectionChanged
        If mvarPopulating Then Exit Sub
        If DGVProperties.SelectedRows.Count = 0 Then
            SplitContainer2.Panel2.Enabled = False
            ClearSelection()

        Else
            SplitContainer2.Panel2.Enabled = True
            Dim sDisplayFormatName As String = CType(DGVProperties.SelectedRows(0).Cells(0).Value, String)
            Dim DispFormatId As Integer = DGVProperties.SelectedRows(0).Tag
            DisplayPropertyControl.ShowDisplayProperty(sDisplayFormatName, DispFormatId)
            ButAssignToCompType.Tag = DispFormatId
            If ButAssignToCompType.Tag = 0 Then
                ButAssignToCompType.Enabled = False
            Else
                ButAssignToCompType.Enabled = True
            End If
            If DGVProperties.SelectedRows.Count = 0 Then
                tbsDelete.Enabled = False
                SplitContainer2.Panel2.Enabled = False
            Else
                tbsDelete.Enabled = True
                SplitContainer2.Panel2.Enabled = True
            End If
        End If

    End Sub

    Private Sub ClearSelection()
        DisplayPropertyControl.ClearSelection()
        tbsDelete.Enabled = False
        SplitContainer2.Panel2.Enabled = False
    End Sub

    ''' <summary>
    ''' The grid is rebuilt only when SaveProperty reports success, which also drops the current
    ''' selection.
    ''' </summary>
    Private Sub tbsSave_Click(sender As Object, e As EventArgs) Handles tbsSave.Click

        If DisplayPropertyControl.SaveProperty Then
            DisplayPropertyControl.ClearSelection()
            ClearSelection()
            PopulateDisplayProperties()

        End If
    End Sub

    ''' <summary>
    ''' When the editor is active it is asked about pending edits first. If they are saved, the grid
    ''' row is updated; if they are neither saved nor cancelled, no row is added.
    ''' </summary>
    Private Sub tbsAddNew_Click(sender As Object, e As EventArgs) Handles tbsAddNew.Click
        If SplitContainer2.Panel2.Enabled Then
            Dim bIsCancel As Boolean = False
            If DisplayPropertyControl.IsSaveChanges(bIsCancel) Then
                UpdateDGVRows()
            ElseIf Not bIsCancel Then
                Exit Sub
            End If

        End If

        ' Set before CurrentCell moves, so the RowLeave raised for the old row skips its prompt;
        ' the user has just been asked.
        oNewDispFormat = True
        Dim sNewName As String = resManager.GetString("NewDisplayFormat")

        Dim rowIndex As Integer = DGVProperties.Rows.Add(sNewName)
        ' Tag 0 identifies the new, unsaved format in SelectionChanged and UpdateDGVRows.
        DGVProperties.Rows(rowIndex).Tag = 0
        DGVProperties.CurrentCell = DGVProperties.Rows(rowIndex).Cells(0)
        tbsAddNew.Enabled = False

    End Sub


    ''' <summary>
    ''' For components, the question changes to a warning when the format is linked to component
    ''' types. The link check uses the Tag id, while the deletion uses the display name.
    ''' </summary>
    Private Sub tbsDelete_Click(sender As Object, e As EventArgs) Handles tbsDelete.Click
        If Not DGVProperties.SelectedRows.Count > 0 Then
            Exit Sub
        End If
        Dim sDisplayName As String = CType(DGVProperties.SelectedRows(0).Cells(0).Value, String)
        Dim sDisplayProperty As String = CType(DGVProperties.SelectedRows(0).Tag, String)
        Dim sQuestion As String = resManager.GetString("AreYouSureYouWantToDeleteDisplayFormat") + " " + sDisplayName + "?"
        If ItemType = EnumItemType.IT_COMPONENT Then
            Dim bIsLinked = mvarDataObject.IsDisplayPropertyUsed(sDisplayProperty)
            If bIsLinked = True Then
                sQuestion = sDisplayName + " " + resManager.GetString("DisplayFormatIsLinkedToOneOrMoreComponentTypes") + System.Environment.NewLine + resManager.GetString("AreYouSureYouWantToDeleteTheDisplayFormat")
            End If


        End If
        If MsgBox(sQuestion, MsgBoxStyle.YesNo, Text) = MsgBoxResult.Yes Then

            mvarDataObject.DeleteDisplayProperty(sDisplayName)
            ClearSelection()
            PopulateDisplayProperties()

        End If
    End Sub

    ''' <summary>
    ''' Passes the shared resource manager and the format id that SelectionChanged stored in the
    ''' button Tag.
    ''' </summary>
    Private Sub ButAssignToCompType_Click(sender As Object, e As EventArgs) Handles ButAssignToCompType.Click
        AssignDisplayPropertyToComponentType.SetResourceManager(resManager)
        Dim oForm = New AssignDisplayPropertyToComponentType(CInt(ButAssignToCompType.Tag), mvarIsSubSystem)
        oForm.ShowDialog()
        oForm = Nothing
    End Sub

    ''' <summary>
    ''' Copies the editor's values into the row whose Tag matches the editor's format id, by column
    ''' position: the name, then prefix, property, show-unit and suffix for each of the three linked
    ''' properties. Comparing the string Tag with the Integer id relies on late-bound conversion. If
    ''' no row matches, the grid is left unchanged.
    ''' </summary>
    Private Sub UpdateDGVRows()
        Dim iDispFormatId As Integer = DisplayPropertyControl.DispFormatId
        For i = 0 To DGVProperties.Rows.Count - 1
            If iDispFormatId = DGVProperties.Rows(i).Tag Then

                DGVProperties.Rows(i).Cells(0).Value = DisplayPropertyControl.DispFormatName
                DGVProperties.Rows(i).Cells(1).Value = DisplayPropertyControl.DispProp1Prefix
                DGVProperties.Rows(i).Cells(2).Value = DisplayPropertyControl.DispProp1
                DGVProperties.Rows(i).Cells(3).Value = DisplayPropertyControl.DispProp1ShowUnit
                DGVProperties.Rows(i).Cells(4).Value = DisplayPropertyControl.DispProp1Suffix

                DGVProperties.Rows(i).Cells(5).Value = DisplayPropertyControl.DispProp2Prefix
                DGVProperties.Rows(i).Cells(6).Value = DisplayPropertyControl.DispProp2
                DGVProperties.Rows(i).Cells(7).Value = DisplayPropertyControl.DispProp2ShowUnit
                DGVProperties.Rows(i).Cells(8).Value = DisplayPropertyControl.DispProp2Suffix

                DGVProperties.Rows(i).Cells(9).Value = DisplayPropertyControl.DispProp3Prefix
                DGVProperties.Rows(i).Cells(10).Value = DisplayPropertyControl.DispProp3
                DGVProperties.Rows(i).Cells(11).Value = DisplayPropertyControl.DispProp3ShowUnit
                DGVProperties.Rows(i).Cells(12).Value = DisplayPropertyControl.DispProp3Suffix

                Exit For
            End If
        Next
        oNewDispFormat = False

    End Sub


    ''' <summary>
    ''' When the editor neither saved nor cancelled, oIsLeave is set so that RowValidating stops the
    ''' move. A row change that follows tbsAddNew or a blocked move consumes oNewDispFormat instead
    ''' of prompting.
    ''' </summary>
    Private Sub DGVProperties_RowLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVProperties.RowLeave
        If Not oNewDispFormat Then
            Dim bIsCancel As Boolean = False
            If DisplayPropertyControl.IsSaveChanges(bIsCancel) Then
                UpdateDGVRows()
                oIsLeave = False
            Else
                If bIsCancel Then
                    oIsLeave = False
                Else
                    oIsLeave = True
                End If
            End If
        Else
            oNewDispFormat = False
        End If


    End Sub

    ''' <summary>
    ''' Cancelling keeps the current row. oNewDispFormat is set so that the next RowLeave skips its
    ''' prompt once, and focus moves to the assign button.
    ''' </summary>
    Private Sub DGVProperties_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DGVProperties.RowValidating
        If oIsLeave Then
            e.Cancel = True
            oIsLeave = False
            oNewDispFormat = True
            ButAssignToCompType.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Closing is stopped only when the editor is active and its pending edits were neither saved
    ''' nor cancelled.
    ''' </summary>
    Private Sub DisplayProperties_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If SplitContainer2.Panel2.Enabled Then
            Dim bIsCancel As Boolean = False
            If DisplayPropertyControl.IsSaveChanges(bIsCancel) Then
                UpdateDGVRows()
            ElseIf bIsCancel Then
                e.Cancel = False
            Else
                e.Cancel = True
            End If
        End If


    End Sub
End Class
End Namespace

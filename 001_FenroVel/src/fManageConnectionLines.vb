' A Windows Forms editor for a library of connection lines, where the type combo and the material
' filter drive populateList. populateList builds grid columns from the selected type's
' mandatory-property table and fills the rows from ConnectionLineData. Selecting a row builds a
' Properties object for the property grid. Each save button ends in SavePipeTubeNHoseData, which
' picks the hose or pipe/tube path; that path validates, checks for duplicates, writes through the
' data layer and copies the values back into the grid row. Three flags coordinate the handlers:
' mvarUpdatingList mutes handlers during refills by code, oIsPopulating tells IsSaveChanges
' whether to look for edits, and oLeaveRow records a failed validation so row-leave, combo-enter
' and closing handlers can cancel or refocus. mvarConnectionData is created in Load and disposed
' in FormClosed.
Imports HyDrawSystem

Namespace FenroVel
Public Class fManageConnectionLines

    ''' <summary>
    ''' Shared by every instance of the form. The constructor uses it to localize controls, so a
    ''' replacement through SetResourceManager only affects forms constructed after that call.
    ''' </summary>
    Private Shared resManager As VestLocalization.ResManager = New VestLocalization.ResManager
    ''' <summary>
    ''' Data access object created in Load and disposed in FormClosed. Every query, insert, update
    ''' and delete in the form goes through it, so no handler that touches data may run before Load
    ''' or after FormClosed.
    ''' </summary>
    Private mvarConnectionData As ConnectionLineData
    ''' <summary>
    ''' True while the grid or the material combo is being refilled by code. SelectionChanged and
    ''' cmbMaterial_SelectedIndexChanged return early while it is set, so programmatic changes
    ''' neither rebuild the property grid nor re-query the list.
    ''' </summary>
    Private mvarUpdatingList As Boolean = False
    ''' <summary>
    ''' LineID of the row in the property grid, read from hidden column 0. A value of 0 means the
    ''' row is not stored yet: Save then inserts instead of updating, and Save As fills the current
    ''' blank row instead of appending a new one.
    ''' </summary>
    Private mvarSelectedLineId As Integer
    Private curntUnitType As HyDrawSystem.Utilities.EnumUnitType
    ''' <summary>
    ''' WithEvents so that PropertyEditValueFromMasterListInvoked receives this object's events; it
    ''' is replaced by a fresh Properties on every row selection.
    ''' </summary>
    Private WithEvents mvarConLineProperties As HyDrawSystem.Properties
    ''' <summary>
    ''' Default text only; the constructor overwrites it with the localized caption used by the
    ''' delete, duplicate and save message boxes.
    ''' </summary>
    Private DialougeCaption As String = "HyDraw Library Manager"
    Const mvarLineType = "LineType"
    ''' <summary>
    ''' These must equal the InternalName values in the mandatory-properties table, because grid
    ''' column names and property lookups are matched against them exactly.
    ''' </summary>
    Const mvarNominalSize = "NominalSize", mvarID = "ID", mvarOD = "OD", mvarWallthickness = "Wallthickness", _
    mvarPressure = "RatedPressure", mvarMaterial = "Material"
    ''' <summary>
    ''' Text of the selected type. "Hose" selects the hose save path and hides the material filter;
    ''' any other value goes through the pipe/tube path.
    ''' </summary>
    Private mvarSelLineType As String = "Pipe"
    Private isFormLoaded As Boolean = False
    ''' <summary>
    ''' IsSaveChanges only prompts while this is False. Refills, row selection and save clicks set
    ''' it True; RowLeave sets it False after its own check; failed-validation handling also sets it
    ''' False so the next check prompts again.
    ''' </summary>
    Private oIsPopulating As Boolean = True
    ''' <summary>
    ''' Set True only when a save stops on an empty required value. Callers of IsSaveChanges read it
    ''' to cancel leaving the row, refocus the property grid or block closing, and then reset it.
    ''' </summary>
    Private oLeaveRow As Boolean = False

    ' This subroutine allows calling modules to pass-in an external ResourceManager 
    '   (must be called before InitilizeComponent)
    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub
#Region "Form Specific Events"


#Region "Form data population and control functions"
    Private Sub populateList()
        ' Marks the refill as programmatic so a later IsSaveChanges does not treat the emptied
        ' property grid as user edits.
        oIsPopulating = True
        'Clear selection
        clearSelection()
        ' clearSelection has already detached the property grid, so no editor is left bound to a
        ' row that is being removed.
        DGVSearchResults.Rows.Clear()
        Dim strMaterial As String = String.Empty
        ' Index 0 is the localized all-materials entry added by populateMaterials, so that choice
        ' leaves strMaterial empty.
        If cmbMaterial.SelectedIndex > 0 Then
            strMaterial = cmbMaterial.Text
        End If
        'Get the column information filtered by line type
        Dim oMandatoryPropsDt As DataTable = mvarConnectionData.CheckMandatoryItems(mvarSelLineType)

        Dim datColumnNames() As String
        Dim SearchResults As DataTable
        Dim Index As Integer
        If Not oMandatoryPropsDt Is Nothing Then
            If oMandatoryPropsDt.Rows.Count > 0 Then
                ' For example, three mandatory rows size the array as indices 0 to 2, holding
                ' their InternalName values in table order.
                ReDim datColumnNames(oMandatoryPropsDt.Rows.Count - 1)
                For Index = 0 To oMandatoryPropsDt.Rows.Count - 1
                    datColumnNames(Index) = oMandatoryPropsDt.Rows(Index)("InternalName")
                Next
                SearchResults = mvarConnectionData.GetPipesOrTubes(mvarSelLineType, strMaterial, datColumnNames)
                ' Column and row rebuilding raises SelectionChanged; the flag makes that handler
                ' return without building a property grid for half-filled rows.
                mvarUpdatingList = True
                DGVSearchResults.Columns.Clear()

                'Add LineID
                Dim DGVOkColumn As New DataGridViewTextBoxColumn
                DGVOkColumn.Name = "LineID"
                DGVOkColumn.HeaderText = "LineID"
                DGVOkColumn.Tag = "LineID"
                DGVOkColumn.Visible = False
                DGVSearchResults.Columns.Add(DGVOkColumn)

                Dim row As DataRow
                For Each row In oMandatoryPropsDt.Rows
                    'Modify for Grid Columns
                    DGVOkColumn = New DataGridViewTextBoxColumn
                    DGVOkColumn.Name = row(0)
                    DGVOkColumn.HeaderText = row(1)
                    DGVOkColumn.Tag = row(0)
                    If DGVOkColumn.Name.Trim = mvarMaterial Then
                        DGVOkColumn.MinimumWidth = 150
                        DGVOkColumn.Width = 190
                    End If
                    DGVSearchResults.Columns.Add(DGVOkColumn)
                Next
                If Not SearchResults Is Nothing Then
                    If SearchResults.Rows.Count > 0 Then
                        For Each rDataRow As DataRow In SearchResults.Rows
                            'Populate grid
                            Dim nRowIndex As Integer = DGVSearchResults.Rows.Add
                            'Add all other columns
                            Dim columnIndex As Integer
                            For columnIndex = 0 To DGVSearchResults.Columns.Count - 1
                                If DGVSearchResults.Columns(columnIndex).Name = "LineID" Then
                                    ' Stores the database id; rows added later by tbsAddNew leave
                                    ' this cell unset until a save writes the new id.
                                    DGVSearchResults.Rows(nRowIndex).Cells(0).Value = rDataRow("LineID")
                                Else
                                    ' Grid column columnIndex maps to mandatory row columnIndex - 1 because
                                    ' the hidden LineID column sits at index 0. This holds only
                                    ' while the columns are added in the same order as the rows of
                                    ' oMandatoryPropsDt.
                                    If oMandatoryPropsDt.Rows(columnIndex - 1)(0).ToString.ToUpper = DGVSearchResults.Columns(columnIndex).Name.ToUpper Then
                                        Dim ColumnName As String
                                        ColumnName = DGVSearchResults.Columns(columnIndex).Name
                                        If SearchResults.Columns.Contains(ColumnName) Then
                                            ' Data type "4" is shown as localized Yes/No text.
                                            ' SelectionChanged compares cells against the same
                                            ' localized "No" string to rebuild the value.
                                            If mvarConnectionData.GetPropertyDataTypeID(ColumnName) = "4" Then
                                                If rDataRow(ColumnName) = False Then
                                                    DGVSearchResults.Rows(nRowIndex).Cells(ColumnName).Value = resManager.GetString("No")
                                                Else
                                                    DGVSearchResults.Rows(nRowIndex).Cells(ColumnName).Value = resManager.GetString("Yes")
                                                End If
                                            Else
                                                DGVSearchResults.Rows(nRowIndex).Cells(ColumnName).Value = rDataRow(ColumnName)
                                            End If
                                        Else
                                            ' A mandatory column missing from the query result
                                            ' shows an empty cell instead of raising on the
                                            ' missing field.
                                            DGVSearchResults.Rows(nRowIndex).Cells(ColumnName).Value = String.Empty
                                        End If
                                    End If
                                End If
                            Next
                        Next
                    Else
                        lblResultStatus.Visible = True
                    End If
                Else
                    lblResultStatus.Visible = True
                End If
                If Not SearchResults Is Nothing Then
                    If SearchResults.Rows.Count > 0 Then
                        ' Keeps the column the user last sorted by, but always in ascending order.
                        ' When nothing was sorted, it falls back to Material if that column
                        ' exists.
                        Dim oSortedColumn As DataGridViewColumn = DGVSearchResults.SortedColumn
                        If oSortedColumn Is Nothing Then
                            If DGVSearchResults.Columns.Contains(mvarMaterial) Then
                                DGVSearchResults.Sort(DGVSearchResults.Columns(mvarMaterial), System.ComponentModel.ListSortDirection.Ascending)
                            End If
                        Else
                            DGVSearchResults.Sort(oSortedColumn, System.ComponentModel.ListSortDirection.Ascending)
                        End If

                        ' Grid column 2 is the second mandatory-property column, counting past the
                        ' hidden LineID at index 0.
                        DGVSearchResults.AutoResizeColumn(2)
                        ' Adding rows or sorting can leave the first row selected. Clearing it
                        ' here, while mvarUpdatingList is still True, means the property grid
                        ' stays empty until the user picks a row.
                        DGVSearchResults.Rows(0).Selected = False

                        lblResultStatus.Visible = False
                        oSortedColumn = Nothing
                    Else
                        lblResultStatus.Visible = True
                    End If
                End If
                SearchResults = Nothing
                ' From here on, selection changes rebuild the property grid again.
                mvarUpdatingList = False
            Else
                lblResultStatus.Visible = True
            End If
            'Update the column header with units
            Dim oHyDataGen As New HyDrawGenData("", Nothing)
            Dim oCurUnitType As HyDrawSystem.Utilities.EnumUnitType = oHyDataGen.GetCurrentDataUnitType
            Dim oUnitDetailsDt As DataTable = oHyDataGen.GetUnitDetails
            AddUnitStringToColumnHeaderText(oCurUnitType, oMandatoryPropsDt, oUnitDetailsDt)
            oHyDataGen.Dispose()

            oMandatoryPropsDt = Nothing
        Else
            lblResultStatus.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Reads the ADO.NET "Tables" schema collection with a four-slot restriction array whose third
    ''' slot is the table name; unset slots do not restrict. Zero rows means no such table.
    ''' </summary>
    Function CheckIfTableExists(ByVal TableName As String) As Boolean
        Dim qrestriction(3) As String
        qrestriction(2) = TableName 'Name  of the Table
        Dim tbl As DataTable = mvarConnectionData.oConn.GetSchema("Tables", qrestriction)
        If tbl.Rows.Count = 0 Then 'Table does not exist in database. Either deleted or not migrated.
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the material filter: the localized all-materials entry first, then each distinct
    ''' material, with repeats skipped by the Contains check. mvarUpdatingList stops
    ''' cmbMaterial_SelectedIndexChanged from re-querying the grid during the rebuild.
    ''' </summary>
    Private Sub populateMaterials(ByVal RetainSeleted As Boolean)
        mvarUpdatingList = True
        Dim strCmbMaterial As String = cmbMaterial.Text
        Dim SearchResults As DataTable = mvarConnectionData.GetPTMaterials
        cmbMaterial.Items.Clear()
        cmbMaterial.Items.Add(resManager.GetString("AllMaterials"))
        If Not SearchResults Is Nothing Then
            For Index As Integer = 0 To SearchResults.Rows.Count - 1
                If cmbMaterial.Items.Contains(SearchResults.Rows(Index)(mvarMaterial).ToString) = False Then
                    cmbMaterial.Items.Add(SearchResults.Rows(Index)(mvarMaterial).ToString)
                End If
            Next
        End If
        If RetainSeleted = True Then
            ' Restores the previous text while mvarUpdatingList is still True, so restoring the
            ' filter does not refill the grid.
            cmbMaterial.Text = strCmbMaterial
        End If
        mvarUpdatingList = False
    End Sub

#End Region

    Private Sub fManageConnectionLines_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not mvarConnectionData Is Nothing Then
            ' Releases the data object; anything still calling into mvarConnectionData after this
            ' point would find it Nothing.
            mvarConnectionData.Dispose()
            mvarConnectionData = Nothing
        End If
    End Sub

    Private Sub fEditExternalPorts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Must run before populateMaterials, which queries through this object.
        mvarConnectionData = New ConnectionLineData("", Nothing)

        FillcmbTypeCombo()
        populateMaterials(False)

        isFormLoaded = True
        ' Raises cmbType_SelectedIndexChanged, which sets mvarSelLineType and fills the grid. This
        ' needs FillcmbTypeCombo to have added at least one item.
        cmbType.SelectedIndex = 0
        ' After the rebuild the combo's index is -1, so setting 0 raises
        ' cmbMaterial_SelectedIndexChanged and refills the grid with no material filter.
        cmbMaterial.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Adds one combo item per row of the line-type table, taken from its LineType column in table
    ''' order; index 0 becomes the type shown on load.
    ''' </summary>
    Private Sub FillcmbTypeCombo()
        Dim oDataGenerator As New HyDrawGenData("", Nothing)
        Dim oDatatable As New DataTable
        oDatatable = oDataGenerator.GetConnectionLineType
        For Each row As DataRow In oDatatable.Rows
            cmbType.Items.Add(row(mvarLineType.Trim))
        Next
        oDataGenerator.Dispose()
    End Sub

    ''' <summary>
    ''' For each grid column, finds its mandatory row by InternalName and sets the header to
    ''' DisplayName. It then finds the row's unit category in oUnitDetails and appends the imperial
    ''' or metric unit in braces, so DisplayName D with metric unit U becomes "D {U}".
    ''' </summary>
    Private Sub AddUnitStringToColumnHeaderText(ByVal CurUnit As HyDrawSystem.Utilities.EnumUnitType, _
                                                ByVal tempTable As DataTable, ByVal oUnitDetails As DataTable)
        Dim i As Integer
        For i = 0 To DGVSearchResults.ColumnCount - 1
            Try
                Dim displayName As String = ""
                Dim datRows() As DataRow
                Dim UnitCategory As Integer
                ' Columns without a mandatory row, such as LineID, keep their header, and
                ' UnitCategory stays 0, so only a category-0 unit row could be appended to them.
                datRows = tempTable.Select("InternalName='" & DGVSearchResults.Columns(i).Name & "'")
                If datRows.Length > 0 Then
                    displayName = datRows(0)("DisplayName")
                    UnitCategory = datRows(0)("UnitCategory")
                End If
                If displayName <> String.Empty Then
                    DGVSearchResults.Columns(i).HeaderText = displayName
                End If
                Dim UnitString As String = ""

                Dim datRowsUnit() As DataRow
                datRowsUnit = oUnitDetails.Select("UnitcategoryID=" & UnitCategory)
                If datRowsUnit.Length > 0 Then
                    If CurUnit = Utilities.EnumUnitType.Imperial Then
                        UnitString = datRowsUnit(0)("ImperialUnit")
                    Else
                        UnitString = datRowsUnit(0)("MetricUnit")
                    End If
                End If
                If UnitString <> String.Empty Then
                    DGVSearchResults.Columns(i).HeaderText = DGVSearchResults.Columns(i).HeaderText & " {" & UnitString & "}"
                End If
            Catch ex As Exception

            End Try

        Next
    End Sub

    ''' <summary>
    ''' Builds one PropertySpec per visible grid column, in grid order. The column name becomes the
    ''' InternalName and the header text, including any unit suffix, becomes the display Name.
    ''' Material is marked ValueFromMasterList so that editing it raises
    ''' PropertyEditValueFromMasterListInvoked; every other property gets its data type from the
    ''' data layer.
    ''' </summary>
    Private Function GetNewConnectionLine() As Properties
        Dim ConLineProperties As New Properties
        For i As Integer = 1 To DGVSearchResults.Columns.Count - 1
            Dim properyInCenterline As New PropertySpec
            properyInCenterline.InternalName = DGVSearchResults.Columns(i).Name
            properyInCenterline.Name = DGVSearchResults.Columns(i).HeaderText
            If DGVSearchResults.Columns(i).Name = mvarMaterial Then
                properyInCenterline.ValueFromMasterList = True
            Else
                properyInCenterline.Datatype = mvarConnectionData.GetPropertyDataTypeID(properyInCenterline.InternalName)
            End If
            ConLineProperties.AddProperty(properyInCenterline)
        Next
        Return ConLineProperties
    End Function

    Private Sub DGVSearchResults_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGVSearchResults.SelectionChanged
        ' Set before the early exit, so every selection change, including a deselection by
        ' clearSelection, turns the unsaved-change prompt off until RowLeave clears the flag.
        oIsPopulating = True
        If mvarUpdatingList = True Then Exit Sub
        If DGVSearchResults.SelectedRows.Count > 0 Then
            Dim CurSelRowIndex As Integer = DGVSearchResults.SelectedRows(0).Index
            If CurSelRowIndex >= 0 Then
                Try
                    ' Copies the selected row into a new Properties object, with boolean columns
                    ' shown as a Yes/No list and other cells converted with CStr. Any exception is
                    ' swallowed, leaving the property grid as it was.
                    mvarConLineProperties = GetNewConnectionLine()
                    ' A row added by tbsAddNew has Nothing in this cell, which converts to 0, the
                    ' value the save paths treat as not yet stored.
                    mvarSelectedLineId = DGVSearchResults.Rows(CurSelRowIndex).Cells(0).Value
                    For Index As Integer = 1 To DGVSearchResults.Columns.Count - 1
                        If mvarConLineProperties.PropertyExists(DGVSearchResults.Columns(Index).Name) = True Then
                            If mvarConLineProperties.Item(DGVSearchResults.Columns(Index).Name).Datatype = PropertySpec.EnumDataType.kBoolean Then
                                mvarConLineProperties.Item(DGVSearchResults.Columns(Index).Name).ShowList = True
                                ' An empty or unset cell leaves the boolean property's value as
                                ' GetNewConnectionLine created it.
                                If DGVSearchResults.Rows(CurSelRowIndex).Cells(Index).Value = "" Then
                                Else
                                    If DGVSearchResults.Rows(CurSelRowIndex).Cells(Index).Value = resManager.GetString("No") Then
                                        mvarConLineProperties.Item(DGVSearchResults.Columns(Index).Name).Value = resManager.GetString("No")
                                    Else
                                        mvarConLineProperties.Item(DGVSearchResults.Columns(Index).Name).Value = resManager.GetString("Yes")
                                    End If
                                End If
                            Else
                                If Not DBNull.Value.Equals(DGVSearchResults.Rows(CurSelRowIndex).Cells(Index).Value) Then
                                    mvarConLineProperties.Item(DGVSearchResults.Columns(Index).Name).Value = CStr(DGVSearchResults.Rows(CurSelRowIndex).Cells(Index).Value)
                                Else
                                    mvarConLineProperties.Item(DGVSearchResults.Columns(Index).Name).Value = String.Empty
                                End If
                            End If
                            ' Recording the loaded value as the initial one gives the property
                            ' grid a baseline for UcPropertyGrid1.IsAnyChange in IsSaveChanges.
                            mvarConLineProperties.Item(DGVSearchResults.Columns(Index).Name).InitalValue = mvarConLineProperties.Item(DGVSearchResults.Columns(Index).Name).Value
                        End If
                    Next
                    UcPropertyGrid1.propgrid.SelectedObject = mvarConLineProperties
                    ' Editing and delete are enabled only while a row is bound to the property
                    ' grid.
                    ShowSelection()
                Catch ex As Exception

                End Try
            Else
                clearSelection()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A row with a positive id is deleted from the database after confirmation, and removed from
    ''' the grid only if DeletePipeOrTube returns True. A row without a positive id, such as an
    ''' unsaved blank row, is removed from the grid without prompting.
    ''' </summary>
    Private Sub tbsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbsDelete.Click
        If DGVSearchResults.SelectedRows.Count > 0 Then
            Dim strpipeortube As String
            Dim CurSelRowIndex As Integer = DGVSearchResults.SelectedRows(0).Index
            If CurSelRowIndex >= 0 Then
                ' An unset id cell compares as 0 here, so new rows take the removal-only branch.
                If DGVSearchResults.Rows(CurSelRowIndex).Cells(0).Value > 0 Then
                    If MsgBox(resManager.GetString("AreYouSureYouWantToDeleteTheSelectedItem"), MsgBoxStyle.YesNo, DialougeCaption) = MsgBoxResult.Yes Then
                        Dim intLineID As Integer = DGVSearchResults.Rows(CurSelRowIndex).Cells(0).Value
                        strpipeortube = DGVSearchResults.Rows(CurSelRowIndex).Cells(1).Value
                        If mvarConnectionData.DeletePipeOrTube(intLineID) Then
                            DGVSearchResults.Rows.RemoveAt(CurSelRowIndex)
                        End If
                    End If
                Else
                    DGVSearchResults.Rows.RemoveAt(CurSelRowIndex)
                End If
                clearSelection()
                ' Shows the empty-list label once the last row is gone.
                lblResultStatus.Visible = (DGVSearchResults.RowCount <= 0)
            End If
        End If

    End Sub

    Private Sub tbsAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbsAddNew.Click
        ' Gives the user a chance to save pending edits first. If that save stops on an empty
        ' required value, no row is added and the editor keeps focus.
        IsSaveChanges()
        If oLeaveRow = True Then
            oLeaveRow = False
            oIsPopulating = False
            Exit Sub
        End If
        If Not DGVSearchResults.CurrentRow Is Nothing Then
            ' A current row whose first visible cell is still empty is treated as an unfinished
            ' new row, so repeated clicks do not stack blank rows.
            If DGVSearchResults.CurrentRow.Cells(1).Value Is Nothing Then
                Exit Sub
            End If
        End If
        Dim nRowIndex As Integer = DGVSearchResults.Rows.Add
        ' Selecting the new row raises SelectionChanged, which binds empty properties with LineID
        ' 0 to the property grid.
        DGVSearchResults.Rows(nRowIndex).Selected = True
        DGVSearchResults.CurrentCell = DGVSearchResults.Rows(nRowIndex).Cells(1)
        lblResultStatus.Visible = (DGVSearchResults.RowCount <= 0)
    End Sub
    ''' <summary>
    ''' Dispatches on the selected type: "Hose" records are identified without material, so they use
    ''' their own duplicate checks and required fields.
    ''' </summary>
    Private Sub SavePipeTubeNHoseData(ByVal ConLineProperties As HyDrawSystem.Properties, ByVal sender As Object)

        If mvarSelLineType = "Hose" Then
            SaveHoseData(ConLineProperties, sender)
        Else
            SavePipeNTubeData(ConLineProperties, sender)
        End If

    End Sub

    ''' <summary>
    ''' A pipe or tube record is identified by line type, material, rated pressure and nominal size;
    ''' its remaining properties are stored separately under its LineID. Every property must be
    ''' non-empty before anything is written. Save As inserts only a new identity, while Save
    ''' inserts or updates the selected line.
    ''' </summary>
    Private Sub SavePipeNTubeData(ByVal ConLineProperties As HyDrawSystem.Properties, ByVal sender As Object)

        For Each oPropertyspec As HyDrawSystem.PropertySpec In ConLineProperties
            If oPropertyspec.Value = String.Empty Then
                MsgBox(resManager.GetString("Enter") & " " & oPropertyspec.Name & ".", , resManager.GetString("HydrawDataManager"))
                ' Nothing has been written at this point; the flag lets the caller keep the row
                ' and the editor in place.
                oLeaveRow = True
                Exit Sub
            End If
        Next

        ' Save As path. The identity must not exist yet, even when it is unchanged from the
        ' selected line.
        If sender Is tsbSaveAsNew Then
            If mvarConnectionData.isPipeOrTubeExistMandatory(mvarSelLineType, ConLineProperties.Item(mvarMaterial).Value, _
                                            ConLineProperties.Item(mvarPressure).Value, ConLineProperties.Item(mvarNominalSize).Value) = False Then
                mvarConnectionData.AddPipeOrTubeMandatory(mvarSelLineType, ConLineProperties.Item(mvarMaterial).Value, ConLineProperties.Item(mvarPressure).Value, ConLineProperties.Item(mvarNominalSize).Value)
                Dim CurSelRowIndex As Integer
                ' If the selected row is already stored, its copy goes into a new grid row; an
                ' unsaved blank row is filled in place.
                CurSelRowIndex = DGVSearchResults.SelectedRows(0).Index
                If mvarSelectedLineId > 0 Then
                    CurSelRowIndex = DGVSearchResults.Rows.Add
                End If
                ' Reads back the new id by identity. This lookup takes nominal size before
                ' pressure, the reverse of the exists and add calls, so argument order matters
                ' when changing either.
                mvarSelectedLineId = mvarConnectionData.GetPipeOrTubeLineIDMandatory(mvarSelLineType, ConLineProperties.Item(mvarMaterial).Value, _
                                            ConLineProperties.Item(mvarNominalSize).Value, ConLineProperties.Item(mvarPressure).Value)

                DGVSearchResults.Rows(CurSelRowIndex).Cells(0).Value = mvarSelectedLineId
                For Each oPropertyspec As PropertySpec In ConLineProperties
                    If oPropertyspec.InternalName <> mvarMaterial And oPropertyspec.InternalName <> mvarPressure _
                                                            And oPropertyspec.InternalName <> mvarNominalSize Then
                        ' Everything except the three identity fields is written as a separate
                        ' property row under the new LineID.
                        mvarConnectionData.AddPipeOrTubeOtherProperties(mvarSelectedLineId, oPropertyspec.Value, _
                        oPropertyspec.InternalName)
                    End If
                Next
                Dim CurColIndex As Integer
                For CurColIndex = 1 To DGVSearchResults.Columns.Count - 1
                    Dim strPropInternalName As String = DGVSearchResults.Columns(CurColIndex).Name
                    ' Every visible column has a property of the same name because
                    ' GetNewConnectionLine built the properties from these columns.
                    DGVSearchResults.Rows(CurSelRowIndex).Cells(CurColIndex).Value = ConLineProperties.Item(strPropInternalName).Value
                Next
                clearSelection()
            Else
                MsgBox(mvarSelLineType & " " & resManager.GetString("AlreadyExistsInTheLibrary"), MsgBoxStyle.OkOnly, DialougeCaption)
            End If
        Else
            'Save Mode
            Dim intPTid As Integer = mvarConnectionData.GetPipeOrTubeLineIDMandatory(mvarSelLineType, ConLineProperties.Item(mvarMaterial).Value, _
                                            ConLineProperties.Item(mvarNominalSize).Value, ConLineProperties.Item(mvarPressure).Value)

            If mvarConnectionData.isPipeOrTubeExistMandatory(mvarSelLineType, ConLineProperties.Item(mvarMaterial).Value, _
                                         ConLineProperties.Item(mvarPressure).Value, ConLineProperties.Item(mvarNominalSize).Value) = False _
                                         Or intPTid = mvarSelectedLineId Then
                ' Id 0 means the row was never stored, so Save inserts and reads back the new id,
                ' just as Save As does.
                If mvarSelectedLineId = 0 Then
                    mvarConnectionData.AddPipeOrTubeMandatory(mvarSelLineType, ConLineProperties.Item(mvarMaterial).Value, _
                                                ConLineProperties.Item(mvarPressure).Value, ConLineProperties.Item(mvarNominalSize).Value)
                    mvarSelectedLineId = mvarConnectionData.GetPipeOrTubeLineIDMandatory(mvarSelLineType, ConLineProperties.Item(mvarMaterial).Value, _
                                                    ConLineProperties.Item(mvarNominalSize).Value, ConLineProperties.Item(mvarPressure).Value)

                    For Each oproperty As PropertySpec In ConLineProperties
                        If oproperty.InternalName <> mvarMaterial And oproperty.InternalName <> mvarPressure _
                        And oproperty.InternalName <> mvarNominalSize Then
                            mvarConnectionData.AddPipeOrTubeOtherProperties(mvarSelectedLineId, oproperty.Value, _
                                                                    oproperty.InternalName)
                        End If
                    Next
                Else
                    mvarConnectionData.UpdatePipeOrTubeMandatory(mvarSelectedLineId, mvarSelLineType, ConLineProperties.Item(mvarMaterial).Value, _
                                               ConLineProperties.Item(mvarPressure).Value, ConLineProperties.Item(mvarNominalSize).Value)
                    For Each oproperty As PropertySpec In ConLineProperties
                        If oproperty.InternalName <> mvarMaterial And oproperty.InternalName <> mvarPressure _
                        And oproperty.InternalName <> mvarNominalSize Then
                            mvarConnectionData.UpdatePipeOrTubeOtherProperties(mvarSelectedLineId, oproperty.Value, _
                                                               oproperty.InternalName)
                        End If
                    Next
                End If
                UpdateRowDGVSearchResults(ConLineProperties)
                clearSelection()
            Else
                MsgBox(mvarSelLineType & " " & resManager.GetString("AlreadyExistsInTheLibrary"), MsgBoxStyle.OkOnly, DialougeCaption)
            End If
        End If
        ' Reached after a write or a duplicate message, so only the empty-field case keeps
        ' oLeaveRow set for callers.
        oLeaveRow = False
        lblResultStatus.Visible = (DGVSearchResults.RowCount <= 0)
    End Sub

    ''' <summary>
    ''' A hose is identified by line type, rated pressure and nominal size, without material. Only
    ''' pressure, nominal size, OD and ID must be non-empty, so other hose properties may be saved
    ''' empty. Every non-identity property is written through the same other-properties calls the
    ''' pipe/tube path uses.
    ''' </summary>
    Private Sub SaveHoseData(ByVal ConLineProperties As HyDrawSystem.Properties, ByVal sender As Object)

        For Each oPropertyspec As HyDrawSystem.PropertySpec In ConLineProperties
            If oPropertyspec.Value = String.Empty Then
                If oPropertyspec.InternalName = mvarPressure Or oPropertyspec.InternalName = mvarNominalSize Or oPropertyspec.InternalName = mvarOD Or oPropertyspec.InternalName = mvarID Then
                    MsgBox(resManager.GetString("Enter") & " " & oPropertyspec.Name & ".", , resManager.GetString("HydrawDataManager"))
                    oLeaveRow = True
                    Exit Sub
                End If
            End If
        Next

        If sender Is tsbSaveAsNew Then
            If mvarConnectionData.isHoseExistMandatory(mvarSelLineType, ConLineProperties.Item(mvarPressure).Value, _
                                           ConLineProperties.Item(mvarNominalSize).Value) = False Then
                mvarConnectionData.AddHoseMandatory(mvarSelLineType, ConLineProperties.Item(mvarPressure).Value, _
                                                         ConLineProperties.Item(mvarNominalSize).Value)

                Dim CurSelRowIndex As Integer
                CurSelRowIndex = DGVSearchResults.SelectedRows(0).Index
                If mvarSelectedLineId > 0 Then
                    CurSelRowIndex = DGVSearchResults.Rows.Add
                End If
                ' Argument order here is nominal size then pressure, unlike the exists and add
                ' calls above.
                mvarSelectedLineId = mvarConnectionData.GetHoseLineIDMandatory(mvarSelLineType, ConLineProperties.Item(mvarNominalSize).Value, _
                    ConLineProperties.Item(mvarPressure).Value)
                DGVSearchResults.Rows(CurSelRowIndex).Cells(0).Value = mvarSelectedLineId

                For Each oPropertyspec As PropertySpec In ConLineProperties
                    If oPropertyspec.InternalName <> mvarPressure And oPropertyspec.InternalName <> mvarNominalSize Then
                        mvarConnectionData.AddPipeOrTubeOtherProperties(mvarSelectedLineId, oPropertyspec.Value, oPropertyspec.InternalName)
                    End If
                Next
                Dim CurColIndex As Integer
                For CurColIndex = 1 To DGVSearchResults.Columns.Count - 1
                    Dim strPropInternalName As String = DGVSearchResults.Columns(CurColIndex).Name
                    DGVSearchResults.Rows(CurSelRowIndex).Cells(CurColIndex).Value = ConLineProperties.Item(strPropInternalName).Value
                Next

                clearSelection()
            Else
                MsgBox(mvarSelLineType & " " & resManager.GetString("AlreadyExistsInTheLibrary"), MsgBoxStyle.OkOnly, DialougeCaption)
            End If
        Else
            'Save Mode
            Dim intPTid As Integer = mvarConnectionData.GetHoseLineIDMandatory(mvarSelLineType, ConLineProperties.Item(mvarNominalSize).Value, ConLineProperties.Item(mvarPressure).Value)
            ' Same acceptance rule as the pipe/tube Save path: the identity is free, or its id
            ' equals the selected LineID.
            If mvarConnectionData.isHoseExistMandatory(mvarSelLineType, ConLineProperties.Item(mvarPressure).Value, _
                                         ConLineProperties.Item(mvarNominalSize).Value) = False _
                                         Or intPTid = mvarSelectedLineId Then

                If mvarSelectedLineId = 0 Then
                    mvarConnectionData.AddHoseMandatory(mvarSelLineType, ConLineProperties.Item(mvarPressure).Value, _
                                                ConLineProperties.Item(mvarNominalSize).Value)
                    mvarSelectedLineId = mvarConnectionData.GetHoseLineIDMandatory(mvarSelLineType, ConLineProperties.Item(mvarNominalSize).Value, _
                        ConLineProperties.Item(mvarPressure).Value)

                    For Each oproperty As PropertySpec In ConLineProperties
                        If oproperty.InternalName <> mvarPressure And oproperty.InternalName <> mvarNominalSize Then
                            mvarConnectionData.AddPipeOrTubeOtherProperties(mvarSelectedLineId, oproperty.Value, _
                                                                              oproperty.InternalName)
                        End If
                    Next
                Else
                    mvarConnectionData.UpdateHoseMandatory(mvarSelectedLineId, mvarSelLineType, ConLineProperties.Item(mvarPressure).Value, _
                                               ConLineProperties.Item(mvarNominalSize).Value)
                    For Each oproperty As PropertySpec In ConLineProperties
                        If oproperty.InternalName <> mvarPressure And oproperty.InternalName <> mvarNominalSize Then
                            mvarConnectionData.UpdatePipeOrTubeOtherProperties(mvarSelectedLineId, oproperty.Value, _
                                                               oproperty.InternalName)
                        End If
                    Next
                End If
                UpdateRowDGVSearchResults(ConLineProperties)
                clearSelection()
            Else
                MsgBox(mvarSelLineType & " " & resManager.GetString("AlreadyExistsInTheLibrary"), MsgBoxStyle.OkOnly, DialougeCaption)
            End If
        End If
        oLeaveRow = False
        lblResultStatus.Visible = (DGVSearchResults.RowCount <= 0)
    End Sub
    ''' <summary>
    ''' Writes the id and the property values back into the selected row by column name, then clears
    ''' the selection so the editor empties after each save.
    ''' </summary>
    Private Sub UpdateRowDGVSearchResults(ByVal ConLineProperties As HyDrawSystem.Properties)
        If DGVSearchResults.SelectedRows.Count > 0 Then
            Dim CurSelRowIndex As Integer = DGVSearchResults.SelectedRows(0).Index
            If CurSelRowIndex >= 0 Then
                DGVSearchResults.Rows(CurSelRowIndex).Cells(0).Value = mvarSelectedLineId
                Dim CurColIndex As Integer
                For CurColIndex = 1 To DGVSearchResults.Columns.Count - 1
                    Dim strPropInternalName As String = DGVSearchResults.Columns(CurColIndex).Name
                    DGVSearchResults.Rows(CurSelRowIndex).Cells(CurColIndex).Value = ConLineProperties.Item(strPropInternalName).Value
                Next
            End If
        End If
        clearSelection()
    End Sub

    ''' <summary>
    ''' One handler serves all three save buttons; only tsbSaveAsNew takes the Save As branch.
    ''' IsSaveChanges calls this with Nothing, which takes the plain Save branch. Nothing happens
    ''' when no row is bound to the property grid.
    ''' </summary>
    Private Sub tbsSave_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbsSave.ButtonClick, tsbSavePortDropdown.Click, tsbSaveAsNew.Click
        oIsPopulating = True
        Dim PipeOrTubeProperties As HyDrawSystem.Properties = UcPropertyGrid1.propgrid.SelectedObject
        If PipeOrTubeProperties Is Nothing Then
            Exit Sub
        Else
            SavePipeTubeNHoseData(PipeOrTubeProperties, sender)
        End If
    End Sub
    ''' <summary>
    ''' Like UpdateRowDGVSearchResults, but the ID and OD columns take the passed strings instead of
    ''' the property values.
    ''' </summary>
    Private Sub UpdateRow(ByVal PipeOrTubeProperties As Properties, _
                          ByVal OD As String, ByVal ID As String)
        If DGVSearchResults.SelectedRows.Count > 0 Then
            Dim CurSelRowIndex As Integer = DGVSearchResults.SelectedRows(0).Index
            If CurSelRowIndex >= 0 Then
                DGVSearchResults.Rows(CurSelRowIndex).Cells(0).Value = mvarSelectedLineId
                Dim CurColIndex As Integer
                For CurColIndex = 1 To DGVSearchResults.Columns.Count - 1
                    If DGVSearchResults.Columns(CurColIndex).Name = mvarID Then
                        DGVSearchResults.Rows(CurSelRowIndex).Cells(CurColIndex).Value = ID

                    ElseIf DGVSearchResults.Columns(CurColIndex).Name = mvarOD Then
                        DGVSearchResults.Rows(CurSelRowIndex).Cells(CurColIndex).Value = OD

                    Else
                        DGVSearchResults.Rows(CurSelRowIndex).Cells(CurColIndex).Value = PipeOrTubeProperties.Item(DGVSearchResults.Columns(CurColIndex).Name).Value
                    End If
                Next
            End If
        End If
        clearSelection()
    End Sub

    ''' <summary>
    ''' Detaches the property grid and disables editing and delete. Deselecting a row raises
    ''' SelectionChanged, which then finds no selected rows and only sets oIsPopulating.
    ''' </summary>
    Private Sub clearSelection()
        UcPropertyGrid1.propgrid.SelectedObject = Nothing
        SplitContainer2.Panel2.Enabled = False
        tbsDelete.Enabled = False
        If DGVSearchResults.SelectedRows.Count > 0 Then
            ' Only the first selected row is deselected.
            DGVSearchResults.SelectedRows(0).Selected = False
        End If
        lblResultStatus.Visible = (DGVSearchResults.RowCount <= 0)
    End Sub

    Private Sub ShowSelection()
        SplitContainer2.Panel2.Enabled = True
        tbsDelete.Enabled = True
    End Sub

    ''' <summary>
    ''' Only the Material property uses the master-list dialog. The dialog receives the form's
    ''' resource manager before it is constructed, and its choice is written to the property value
    ''' only on OK.
    ''' </summary>
    Private Sub PropertyEditValueFromMasterListInvoked(ByVal sender As Object, ByVal e As HyDrawSystem.PropertyValueChangedEventArgs) Handles mvarConLineProperties.PropertyEditValueFromMasterListInvoked
        If e.PropertyChanged.InternalName = mvarMaterial Then
            SelectLineCategory.SetResourceManager(resManager)
            'Show Material List.
            Dim oSelectFromMultipleList As New SelectLineCategory(mvarConnectionData)
            If oSelectFromMultipleList.ShowDialog = DialogResult.OK Then
                e.PropertyChanged.Value = oSelectFromMultipleList.SelectedItem
            End If
            oSelectFromMultipleList.Dispose()
            ' Rebuilds the filter list with RetainSeleted True, so the filter text survives while
            ' the list is re-read from the data layer.
            populateMaterials(True)
        End If
    End Sub

    ''' <summary>
    ''' OD = ID + 2 × wall thickness, rounded to 4 decimals. For example, ID "1.25" and wall "0.125"
    ''' give 1.5. If either value is empty the result is 0, and any value CDbl cannot parse raises
    ''' an exception.
    ''' </summary>
    Private Function GetPipeOD() As String
        Dim strID As String = mvarConLineProperties.Item(mvarID).Value
        Dim strWallthickness As String = mvarConLineProperties.Item(mvarWallthickness).Value
        If strWallthickness <> String.Empty And strID <> String.Empty Then
            Return Math.Round(CDbl(strID) + (2 * CDbl(strWallthickness)), 4)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' ID = OD − 2 × wall thickness, rounded to 4 decimals. For example, OD "2" and wall "0.25"
    ''' give 1.5. An empty input gives 0.
    ''' </summary>
    Private Function GetTubeID() As String
        Dim strOD As String = mvarConLineProperties.Item(mvarOD).Value
        Dim strWallthickness As String = mvarConLineProperties.Item(mvarWallthickness).Value
        If strWallthickness <> String.Empty And strOD <> String.Empty Then
            Return Math.Round(CDbl(strOD) - (2 * CDbl(strWallthickness)), 4)
        Else
            Return 0
        End If
    End Function
#Region "Type combobox event function"
    Private Sub cmbType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        ' The type must be stored first, because both the label text and populateList read
        ' mvarSelLineType.
        mvarSelLineType = cmbType.Text
        UpdateGUIForPipeNTube()
        populateList()
    End Sub

    Private Sub UpdateGUIForPipeNTube()
        ' Plural labels are made by appending "s" to the type text from the combo.
        lblAvailableItems.Text = resManager.GetString("AvailableLbl") & " " & mvarSelLineType & "s"
        lblSelectedItems.Text = resManager.GetString("Selected") & " " & mvarSelLineType & " " & resManager.GetString("Properties")
        lblResultStatus.Text = resManager.GetString("ThereIsNo") & " " & mvarSelLineType & " " & resManager.GetString("ToDisplay")
        tbsAddNew.Text = resManager.GetString("New")
        tbsAddNew.ToolTipText = resManager.GetString("AddNew") & " " & mvarSelLineType
        tbsDelete.ToolTipText = resManager.GetString("DeleteSelected") & " " & mvarSelLineType
        tbsSave.Text = resManager.GetString("Save")
        tsbSaveAsNew.Text = resManager.GetString("SaveAs")
        tsbSavePortDropdown.Text = resManager.GetString("Save")

        ' Hose records carry no material in their identity, so the material filter and its label
        ' are hidden for hoses.
        If mvarSelLineType = "Hose" Then
            cmbMaterial.Visible = False
            Label1.Visible = False
        Else
            cmbMaterial.Visible = True
            Label1.Visible = True
        End If
    End Sub
#End Region
    Private Sub cmbMaterial_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMaterial.SelectedIndexChanged
        ' Ignores the index changes made while populateMaterials rebuilds the list.
        If mvarUpdatingList = True Then Exit Sub
        populateList()
    End Sub
#End Region
#Region "Added for multiple selected items"

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This line is required to lert the controls on the form for current culture
        resManager.UpdateFromResourceFile(Controls, Me.Text)
        ' Localization needs the controls InitializeComponent created, so it must follow that
        ' call.
        resManager.UpdateToolTipFromResourseFile(Controls, Me.ToolTip1)
        DialougeCaption = resManager.GetString("HydrawLibraryManager")
    End Sub

    ''' <summary>
    ''' Returns False only when the user chose to save and validation stopped on an empty field;
    ''' every other path returns True. The callers shown ignore the return value and read oLeaveRow
    ''' instead.
    ''' </summary>
    Public Function IsSaveChanges() As Boolean

        'data is getting refreshed in combobox and list. so flag is used, it tells us populated by the program or the user made change
        If oIsPopulating = True Then Return True
        ' Compares the property grid's values with the InitalValue baseline set when the row was
        ' selected.
        Dim IsAnyChanges As Boolean = UcPropertyGrid1.IsAnyChange 'use this method to check changes in propeties
        If IsAnyChanges = True Then
            Dim selDialouge As MsgBoxResult = MsgBox(resManager.GetString("DoYouWantToSaveChangesof") & " " & Me.Text & "?", MsgBoxStyle.YesNo, Me.Text)
            If selDialouge = MsgBoxResult.Yes Then
                ' A Nothing sender is not tsbSaveAsNew, so this always runs the plain Save path.
                tbsSave_ButtonClick(Nothing, Nothing)
                'data validation check
                If oLeaveRow = True Then
                    ' Re-arms the prompt so the still-unsaved edits are offered again on the next
                    ' check.
                    oIsPopulating = False
                    Return False
                End If
                Return True
            Else
                ' Declining discards the edits from view by detaching the property grid; nothing
                ' is written.
                oIsPopulating = True
                clearSelection()
                Return True
            End If
        End If
        Return True
    End Function

#End Region

#Region "Row Validation events"
    Private Sub DGVSearchResults_RowLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVSearchResults.RowLeave

        ' Offers to save the row's edits when the grid leaves it.
        IsSaveChanges()

        ' After this check, the next leave or enter check compares the property grid against its
        ' baseline.
        oIsPopulating = False
    End Sub

    ''' <summary>
    ''' RowValidating follows RowLeave. If the save just stopped on a missing value, cancelling
    ''' keeps the current row, and focus moves to the property grid so the user can fill in the
    ''' value.
    ''' </summary>
    Private Sub DGVSearchResults_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DGVSearchResults.RowValidating
        If oLeaveRow = True Then

            e.Cancel = True
            oLeaveRow = False
            oIsPopulating = True
            UcPropertyGrid1.Focus()

        End If

    End Sub
    ''' <summary>
    ''' Moving focus to the type filter, whose change refills the grid, first offers to save. If the
    ''' save fails validation, focus goes back to the editor.
    ''' </summary>
    Private Sub cmbType_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbType.Enter
        IsSaveChanges()
        If oLeaveRow = True Then
            oLeaveRow = False
            oIsPopulating = False
            UcPropertyGrid1.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same save-or-return check as cmbType_Enter, run before a material change refills the grid.
    ''' </summary>
    Private Sub cmbMaterial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMaterial.Enter
        IsSaveChanges()
        If oLeaveRow = True Then
            oLeaveRow = False
            oIsPopulating = False
            UcPropertyGrid1.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' A save that fails validation on close cancels the close and keeps the form visible.
    ''' </summary>
    Private Sub fManageConnectionLines_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        IsSaveChanges()
        If oLeaveRow = True Then
            oLeaveRow = False
            oIsPopulating = False
            e.Cancel = True
            Me.BringToFront()
            Me.Visible = True
        End If
    End Sub
#End Region

    Private Sub fManageConnectionLines_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        ' Drops every grid selection, then detaches and disables the editor.
        DGVSearchResults.ClearSelection()
        clearSelection()
    End Sub

    ''' <summary>
    ''' Re-reads the material list and resets the filter to all materials. Because the rebuild
    ''' leaves the index at -1, setting 0 raises cmbMaterial_SelectedIndexChanged, which refills the
    ''' grid.
    ''' </summary>
    Public Sub RefreshConnection()
        populateMaterials(False)
        cmbMaterial.SelectedIndex = 0
    End Sub
End Class
End Namespace

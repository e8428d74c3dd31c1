' Lists component or subsystem models for the chosen application in a paged grid, and saves edits
' made in the embedded property editor. Load fills the application, manufacturer and
' component-type filters. Changing the type runs ListModels, which fetches all matching rows into
' tempTable and loads the first page into the grid. Saving runs from tbsSaveData_click to
' SaveModelData, which may first rewrite the component type of linked symbols in their library
' files and then copies the saved values back into the current grid row. The flags oSave,
' oLeaveRow and oIsPopulating carry the outcome of a save between these methods, and
' ClearSelection resets the editor after a list or a save.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Security.Principal

Namespace FenroVel
Partial Public Class ManageModelData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because this is Shared, one resource manager serves every instance. The constructor and Load
    ''' both read resManager, so this must run before the first form is created.
    ''' </summary>
    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    ''' <summary>
    ''' Set once by the constructor. It decides whether models with or without symbols are shown,
    ''' and so filters the component types and picks the flag passed to the data query.
    ''' </summary>
    Private mvarModelWithSymbol As Boolean = False
    ''' <summary>
    ''' When True, the form works on subsystems: the queries, the type list, the labels and the
    ''' library path used for symbol updates all switch.
    ''' </summary>
    Private mvarIsSubSystem As Boolean = False
    ''' <summary>
    ''' Both data objects are created here and replaced in Load. FormClosed disposes them and sets
    ''' them to Nothing.
    ''' </summary>
    Private mvarComponentData As ComponentData = New ComponentData("", Nothing)
    Private mvarHyDrawGenData As HyDrawGenData = New HyDrawGenData("", Nothing)
    ''' <summary>
    ''' True only while ListModels is rebuilding the grid.
    ''' </summary>
    Private mvarUpdatingModelList As Boolean = False

    ''' <summary>
    ''' ListModels returns at once while this is False.
    ''' </summary>
    Dim DialogLoaded As Boolean = False
    ''' <summary>
    ''' Set True when a save is cancelled or fails, so the edited row stays in the editor instead of
    ''' being cleared.
    ''' </summary>
    Dim oLeaveRow As Boolean = False
    Dim NewRowIndex As Integer = -1
    Dim oIsPopulating As Boolean = True
    ''' <summary>
    ''' The number of rows on the current page. This is the page size, or the total row count when
    ''' "All" is chosen or the results are fewer than a page.
    ''' </summary>
    Dim recordLen As Integer = 0
    ''' <summary>
    ''' startIndex and endIndex bound the source rows of the current page. ListModels resets them to
    ''' 0 and to the page size minus one, and resets pageCounter to 1.
    ''' </summary>
    Dim startIndex As Integer = 0
    Dim endIndex As Integer = 0
    Dim pageCounter As Integer = 1
    Dim oGeometry As HyDrawLibraryManager_AddGeometry.GeometryData = New HyDrawLibraryManager_AddGeometry.GeometryData("", Nothing)

    ''' <summary>
    ''' Releases the two data objects when the form closes. Each is checked for Nothing first and
    ''' cleared after Dispose.
    ''' </summary>
    Private Sub FCompData_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not mvarComponentData Is Nothing Then
            mvarComponentData.Dispose()
            mvarComponentData = Nothing
        End If
        If Not mvarHyDrawGenData Is Nothing Then
            mvarHyDrawGenData.Dispose()
            mvarHyDrawGenData = Nothing
        End If
    End Sub

    Public Sub New(ByVal ModelWithSymbols As Boolean, ByVal IsSubSystem As Boolean)

        ' The flags are stored first because the rest of the constructor reads them.
        mvarIsSubSystem = IsSubSystem
        mvarModelWithSymbol = ModelWithSymbols
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        EditModelPropertiesctl.IsSubSystem = IsSubSystem
        ' For subsystems the editor's accessory controls keep their designer settings. Only
        ' component forms toggle them by mvarModelWithSymbol.
        If (IsSubSystem = False) Then
            EditModelPropertiesctl.PropGridAccessories.Visible = mvarModelWithSymbol
            EditModelPropertiesctl.PanelAccessoriesSapce.Visible = mvarModelWithSymbol
            EditModelPropertiesctl.ModelWithSymbol = mvarModelWithSymbol
        End If
        ' The accessories pane and the Link Accessories menu item are shown only for models with
        ' symbols.
        If mvarModelWithSymbol = True Then
            SplitContainer3.Panel2Collapsed = False
            LinkAccessoriesToolStripMenuItem.Enabled = True
        Else
            LinkAccessoriesToolStripMenuItem.Enabled = False
            SplitContainer3.Panel2Collapsed = True
        End If

        ' Add any initialization after the InitializeComponent() call.
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
        ' Tool strip items are not part of Me.Controls, so their captions are set here from
        ' resource keys.
        tsmNewModel.Text = resManager.GetString("NewModel")
        tsmDeleteModel.Text = resManager.GetString("DeleteModel")
        LinkDocsToolStripMenuItem.Text = resManager.GetString("LinkDocuments")
        LinkCADFilesToolStripMenuItem.Text = resManager.GetString("LinkCADFiles")
        LinkAccessoriesToolStripMenuItem.Text = resManager.GetString("LinkAccessorieses")
        RemoveCADFilesStripMenuItem.Text = resManager.GetString("RemoveCADFiles")
        RemoveDocsToolStripMenuItem.Text = resManager.GetString("RemoveDocuments")
    End Sub

    Private Sub FCompData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ProgressBar1.Visible = False
            mvarComponentData = New ComponentData("", Nothing)
            mvarHyDrawGenData = New HyDrawGenData("", Nothing)
            mvarUnitType = mvarHyDrawGenData.GetCurrentDataUnitType
            If mvarIsSubSystem = True Then
                LblComponentType.Text = resManager.GetString("SubSystemTypes")
            End If
            Dim applications As DataTable = mvarHyDrawGenData.GetApplications
            ' Only the first column of each application row is added, as the item text.
            For i As Integer = 0 To applications.Rows.Count - 1
                cmbApplication.Items.Add(applications.Rows(i).Item(0))
            Next

            ' Selecting index 0 throws when no application exists. The Catch below then shows the
            ' error text, and the rest of Load is skipped.
            cmbApplication.SelectedIndex = 0
            mvarApplicationID = mvarHyDrawGenData.GetApplicationID(cmbApplication.Text)

            CBRecords.Text = CBRecords.Items(0).ToString
            PopulateManufacturers(mvarApplicationID)

            PopulateCompTypes()

            ' Load ends with an empty editor and no selected row.
            ClearSelection()
        Catch
            MsgBox(Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Set True just before a combo is refilled, so the selection change raised by the refill does
    ''' not trigger a listing. ComCompType_SelectedIndexChanged clears the type flag after skipping
    ''' once.
    ''' </summary>
    Dim isCompTypeSelectedAtPopulation As Boolean = False
    Dim isManufactSelectedAtPopulation As Boolean = False
    ''' <summary>
    ''' Refills the type filter with an "all" entry followed by type names from column 1. Subsystem
    ''' types are all listed. Component types are listed only when their column 2 flag equals
    ''' mvarModelWithSymbol.
    ''' </summary>
    Private Sub PopulateCompTypes()
        isCompTypeSelectedAtPopulation = True
        cmbCompTypeSearch.Items.Clear()
        Dim tblCompType As New DataTable

        ' This query runs outside the Try, so its errors reach the caller's handler. Errors inside
        ' the Try are swallowed by the empty Catch.
        tblCompType = mvarComponentData.GetComponentType(mvarApplicationID, mvarIsSubSystem, "")
        Try
            If tblCompType.Rows.Count > 0 Then
                If (mvarIsSubSystem) Then
                    cmbCompTypeSearch.Items.Add(resManager.GetString("AllSubSystemType"))
                Else
                    cmbCompTypeSearch.Items.Add(resManager.GetString("AllComponentTypes"))
                End If
                For i As Integer = 0 To tblCompType.Rows.Count - 1
                    If (mvarIsSubSystem) Then
                        cmbCompTypeSearch.Items.Add(tblCompType.Rows(i)(1).ToString())
                    Else
                        ' Column 2 is converted implicitly to Boolean. A value that cannot convert
                        ' throws, and the Catch leaves the list filled only up to that row.
                        Dim hasSymbol As Boolean = tblCompType.Rows(i)(2)
                        If (hasSymbol = mvarModelWithSymbol) Then cmbCompTypeSearch.Items.Add(tblCompType.Rows(i)(1).ToString())
                    End If
                Next

                If cmbCompTypeSearch.Items.Count > 0 Then
                    ' Setting index 0 raises SelectedIndexChanged. The handler sees the flag,
                    ' skips ListModels and resets the flag.
                    cmbCompTypeSearch.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Items are replaced only when at least one manufacturer exists. With exactly one, the list is
    ''' cleared and stays empty. With two or more, it gets an "all" entry at index 0 followed by the
    ''' names from column 1.
    ''' </summary>
    Private Sub PopulateManufacturers(ByVal applicationID As Integer)

        Dim tblCompType As DataTable = mvarComponentData.GetManufacturers
        isManufactSelectedAtPopulation = True
        If tblCompType.Rows.Count > 0 Then
            CmbManufacturer.Items.Clear()
            If tblCompType.Rows.Count > 1 Then
                CmbManufacturer.Items.Add(resManager.GetString("AllManufacturers"))
                For i As Integer = 0 To tblCompType.Rows.Count - 1
                    CmbManufacturer.Items.Add(tblCompType.Rows(i)(1).ToString())
                Next

                CmbManufacturer.Text = CmbManufacturer.Items(0)
            End If
        End If

    End Sub

    Private Sub ComCompType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCompTypeSearch.SelectedIndexChanged
        If Not isCompTypeSelectedAtPopulation Then
            ' Re-listing is skipped when the selected text equals the value stored in Tag.
            If cmbCompTypeSearch.Text <> cmbCompTypeSearch.Tag Then ListModels()

        Else
            isCompTypeSelectedAtPopulation = False
        End If
        oIsPopulating = True
    End Sub


    Dim PartNumberCount As Integer = 0
    ''' <summary>
    ''' Queries the models matching all filters into tempTable, rebuilds the grid columns from its
    ''' schema and fills the grid with the first page. It sets the pager labels, the links and the
    ''' progress bar on the way.
    ''' </summary>
    Private Sub ListModels()
        PartNumberCount = 0
        If Not DialogLoaded Then Exit Sub
        mvarUpdatingModelList = True
        lblResultStatus.Visible = False
        Dim oMan As String = CmbManufacturer.SelectedItem
        ' Index 0 is the "all" entry, so it is sent as an empty string rather than its caption.
        If CmbManufacturer.SelectedIndex = 0 Then oMan = String.Empty
        Dim compTypeID As Integer = mvarComponentData.GetCompTypeIDFromCompType(cmbCompTypeSearch.Text, mvarApplicationID)
        Dim oUnitType As HyDrawSystem.Utilities.EnumUnitType
        oUnitType = mvarHyDrawGenData.GetCurrentDataUnitType
        ' Subsystems always pass True for the symbol flag, while components pass
        ' mvarModelWithSymbol.
        If (mvarIsSubSystem) Then
            tempTable = mvarComponentData.GetSubSystemDataForHLM(mvarApplicationID, compTypeID, oMan, TxtModelCode.Text, TxtModelFamily.Text, oUnitType, True, TxtPartNumber.Text)
        Else
            tempTable = mvarComponentData.GetComponentDataForHLM(mvarApplicationID, compTypeID, oMan, TxtModelCode.Text, TxtModelFamily.Text, oUnitType, mvarModelWithSymbol, TxtPartNumber.Text)
        End If
        ' "All" puts every row on one page and disables both paging links. Any other text is
        ' parsed as the page size.
        If CBRecords.Text = "All" Then
            recordLen = tempTable.Rows.Count
            LblTotal.Text = "1"
            LinkNxt.Enabled = False
            LinkPrev.Enabled = False
        Else
            recordLen = CInt(CBRecords.Text)
            LinkNxt.Enabled = True
            LinkPrev.Enabled = True
            ' Page count example: 250 rows at 100 per page gives 3 pages, 200 rows give 2. A page
            ' size of zero raises a division by zero here, and non-numeric text fails in CInt above.
            LblTotal.Text = Math.Max(1, (tempTable.Rows.Count + recordLen - 1) \ recordLen)
        End If
        ' The bar is sized to the page size before any clamp, so with fewer rows than a page it
        ' never reaches its maximum.
        ProgressBar1.Maximum = recordLen
        ProgressBar1.Minimum = 0
        ProgressBar1.Visible = True
        LblCurrentNum.Text = "1"


        If tempTable IsNot Nothing Then
            ' Columns are rebuilt on each call, one grid column per table column in the same
            ' order. Each is named after the table column and headed by GetPropertyDisplayname.
            DGVModelProperties.Columns.Clear()
            If tempTable.Columns.Count > 0 Then
                For i As Integer = 0 To tempTable.Columns.Count - 1
                    Dim DispCol As String = mvarComponentData.GetPropertyDisplayname(tempTable.Columns(i).ColumnName, oUnitType)
                    If DGVModelProperties.Columns.Count < (i + 1) Then
                        DGVModelProperties.Columns.Add(tempTable.Columns.Item(i).ColumnName(), DispCol)
                    Else
                        DGVModelProperties.Columns.Item(i).HeaderText = DispCol
                    End If
                    DGVModelProperties.Columns.Item(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    DGVModelProperties.Columns.Item(i).MinimumWidth = 65

                Next
                ' Column 0 is kept but hidden. SaveModelData starts at column 1 when copying
                ' values back.
                DGVModelProperties.Columns(0).Visible = False
                DGVModelProperties.Columns(DGVModelProperties.ColumnCount - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If


            DGVModelProperties.Rows.Clear()

            If tempTable.Rows.Count > 0 Then
                ' Paging restarts at page 1. endIndex is fixed from the page size before recordLen
                ' is clamped.
                pageCounter = 1 : startIndex = 0 : ModelPageView.Visible = True
                endIndex = recordLen - 1

                ' Example: 80 rows at a page size of 100 clamp recordLen to 80 while endIndex
                ' stays 99, and the pager is hidden unless the page size is 5000. 250 rows at 100
                ' keep recordLen at 100 and leave the pager shown.
                If recordLen > tempTable.Rows.Count Then
                    If recordLen = 5000 Then
                        ModelPageView.Visible = True
                    Else
                        ModelPageView.Visible = False
                    End If

                    recordLen = tempTable.Rows.Count
                End If
                For i As Integer = 0 To recordLen - 1
                    DGVModelProperties.Rows.Add()
                    ' Only first-page rows are counted. So the PartNumber column is hidden only
                    ' when one page holds every row and each has a blank column 5. For example,
                    ' 250 rows at 100 per page never hide it.
                    If tempTable.Rows(i)(5).ToString.Trim = String.Empty Then PartNumberCount += 1
                    addDataRowsToDGVModelProperties(i, i)

                    ProgressBar1.Value = i
                Next
                If PartNumberCount = tempTable.Rows.Count Then DGVModelProperties.Columns("PartNumber").Visible = False
                DGVModelProperties.Columns(DGVModelProperties.ColumnCount - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                ' The sort applies only to the loaded page, ascending on column 1.
                DGVModelProperties.Sort(DGVModelProperties.Columns(1), ListSortDirection.Ascending)
                LinkPrev.Enabled = False
                ' When the first page already holds the last row there is no next page.
                If endIndex >= tempTable.Rows.Count - 1 Then LinkNxt.Enabled = False
                ' Rows(0) exists because this branch has at least one row. The two calls leave no
                ' row selected, so the editor is not filled.
                DGVModelProperties.Rows(0).Selected = False
                DGVModelProperties.ClearSelection()
                ProgressBar1.Visible = False
            Else
                lblResultStatus.Text = resManager.GetString("ThereIsNoModelToDisplay")
                lblResultStatus.Visible = True
                ModelPageView.Visible = False

            End If
        Else


        End If
        ' Runs for both a filled and an empty result, leaving the editor cleared and disabled.
        ClearSelection()

        mvarUpdatingModelList = False

    End Sub

    ''' <summary>
    ''' i is the grid row and rowindex the source row. A source index past the end blanks that grid
    ''' row's cells and hides the row, so the models of a last page are the rows shown.
    ''' </summary>
    Private Sub addDataRowsToDGVModelProperties(ByVal i As Integer, ByVal rowindex As Integer)
        DGVModelProperties.Rows.Item(i).Visible = rowindex < tempTable.Rows.Count

        ' j indexes grid cells and table columns together, because ListModels built the grid
        ' columns from tempTable in the same order.
        For j As Integer = 0 To tempTable.Columns.Count - 1
            If rowindex < tempTable.Rows.Count Then
                DGVModelProperties.Rows.Item(i).Cells(j).Value = tempTable.Rows(rowindex)(j).ToString.Trim
            Else
                DGVModelProperties.Rows.Item(i).Cells(j).Value = Nothing
            End If
        Next

    End Sub

    Private Function SearchInTableAndGetResult(ByVal TableToSearch As DataTable, ByVal SearchExpression As String) As DataTable
        Dim dvResults As DataRow()
        Try
            ' An invalid filter expression returns the input table itself rather than a filtered
            ' copy.
            dvResults = TableToSearch.Select(SearchExpression)
        Catch ex As Exception
            Return TableToSearch
        End Try

        ' Clone copies only the schema, and matching rows are then copied value by value. With no
        ' matches, GetUpperBound returns -1 and the result is an empty table with the same
        ' columns.
        Dim dtResults As DataTable = TableToSearch.Clone()
        ' if records are present copy the matchings record from main table to result table
        If dvResults.GetUpperBound(0) >= 0 Then
            Dim dr As DataRow = Nothing
            For i As Integer = 0 To dvResults.GetUpperBound(0)
                dr = dtResults.NewRow()
                For j As Integer = 0 To TableToSearch.Columns.Count - 1
                    dr.Item(j) = dvResults(i).Item(j)
                Next
                dtResults.Rows.Add(dr)
            Next
        End If
        Return dtResults
    End Function

    Private Sub tbsSaveData_click(sender As Object, e As EventArgs) Handles tbsSaveData.ButtonClick, tbsSaveDataDropDown.Click
        ' An ID of zero means no saved model is loaded, so the click is handled as save-as.
        If mvarModelCodeID = 0 Then
            ButSaveAsModelData_Click(sender, e)
        Else
            ' oSave True tells SaveModelData to clear the selection after a successful save
            ' instead of reselecting the row at oSelectedIndex.
            oSave = True
            SaveModelData(sender, e)
            ' After a cancelled or failed save, oLeaveRow is True and the edited row stays in the
            ' editor.
            If oLeaveRow = False Then ClearSelection()
        End If

        oIsPopulating = True
    End Sub
    ''' <summary>
    ''' Saves the edited model through EditModelPropertiesctl.SaveModel. If the type changed and
    ''' symbols are linked, it first offers to update those symbols. On success it writes each saved
    ''' value back into the grid's current row.
    ''' </summary>
    Private Sub SaveModelData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim OProperties As HyDrawSystem.Properties = Me.EditModelPropertiesctl.PropGridModelProperties.SelectedObject

        ' With no properties object in the editor there is nothing to save, and oSave is left as
        ' the caller set it.
        If OProperties Is Nothing Then Return
        If mvarModelCodeID = 0 Then
            ButSaveAsModelData_Click(sender, e)
        Else
            If OProperties.Count > 0 Then
                Dim propertiesType As HyDrawSystem.Properties = Me.EditModelPropertiesctl.PropGridType.SelectedObject

                ' The prompt appears only when the trimmed type differs from its initial value and
                ' symbols are linked. Cancel abandons the whole save and keeps the edited row, as a
                ' failed save does, and No saves the model but leaves the symbols unchanged.
                If (propertiesType("ComponentType").Value.Trim <> propertiesType("ComponentType").InitalValue.Trim) Then
                    If LinkdedSymbols IsNot Nothing Then
                        If LinkdedSymbols.Rows.Count > 0 Then
                            Dim msg As String

                            If LinkdedSymbols.Rows.Count = 1 Then
                                msg = resManager.GetString("ThereIsOneSymbolLinkedToTheModel")
                                msg = msg & Environment.NewLine & resManager.GetString("DoYouWantToUpdateTheComponentTypeOfTheLinkedSymbol")
                            Else
                                msg = resManager.GetString("ThereAre") & " " & LinkdedSymbols.Rows.Count & " " & resManager.GetString("SymbolsLinkedToTheModel")
                                msg = msg & Environment.NewLine & resManager.GetString("DoYouWantToUpdateTheComponentTypeOfTheLinkedSymbol")
                            End If
                            Dim result As Microsoft.VisualBasic.MsgBoxResult
                            result = MsgBox(msg, MsgBoxStyle.YesNoCancel, Me.Text)
                            ' Cancel resets oSave here because Exit Sub skips the reset at the
                            ' end.
                            If result = MsgBoxResult.Cancel Then
                                oSave = False
                                oLeaveRow = True
                                Exit Sub
                            ElseIf result = MsgBoxResult.Yes Then
                                ' The new type ID is looked up under the application named in the
                                ' type grid, using the trimmed, edited type name.
                                Dim ApplicationID As Integer = mvarHyDrawGenData.GetApplicationID(propertiesType("Application").Value)
                                UpdateSymbolProperties(mvarComponentData.GetCompTypeIDFromCompType(propertiesType("ComponentType").Value.Trim, ApplicationID))
                            End If
                        End If
                    End If
                End If

                If Me.EditModelPropertiesctl.SaveModel(mvarModelCodeID, True) Then
                    oIsPopulating = True
                    ' The loop starts at 1 to skip the hidden column 0. A grid column with no
                    ' property of the same name keeps its current cell value.
                    For i As Integer = 1 To Me.DGVModelProperties.ColumnCount - 1
                        If (Not Me.EditModelPropertiesctl.PropGridModelProperties.SelectedObject.Item(Me.DGVModelProperties.Columns(i).Name) Is Nothing) Then
                            Me.DGVModelProperties.CurrentRow().Cells(i).Value = Me.EditModelPropertiesctl.PropGridModelProperties.SelectedObject.Item(Me.DGVModelProperties.Columns.Item(i).Name).Value
                        End If
                    Next
                    AddToDropDownList(Me.CmbManufacturer, OProperties("Manufacturer").Value)
                    ' oSave is False when a caller other than the Save button started the save, so
                    ' the row at oSelectedIndex is selected again.
                    If oSave = False Then
                        DGVModelProperties.Rows(oSelectedIndex).Selected = True
                    Else
                        ClearSelection()
                    End If
                    oLeaveRow = False
                Else
                    oLeaveRow = True
                End If
                oSave = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the new component type ID into the library file of each symbol in LinkdedSymbols.
    ''' Column 0 holds the symbol name and column 1 the library ID. GetLibraryDetail supplies the
    ''' file name in column 2 and the library name in column 3.
    ''' </summary>
    Private Sub UpdateSymbolProperties(ByVal ComponentID As Integer)
        Dim oUtility As New HyDrawLibraryManager_Utility.CUtility
        Dim LibraryPath As String = oUtility.SymbolLibraryPath
        If mvarIsSubSystem Then LibraryPath = oUtility.SubSystemDataPath
        For i As Integer = 0 To LinkdedSymbols.Rows.Count - 1
            Dim oSymbolName As String = LinkdedSymbols.Rows(i).Item(0)
            Dim oSrcLibID As String = LinkdedSymbols.Rows(i).Item(1)

            Dim tblLibInfo As DataTable = mvarHyDrawGenData.GetLibraryDetail(oSrcLibID)
            ' An unknown library ends the whole loop, so symbols after it are not updated.
            If tblLibInfo.Rows.Count = 0 Then Exit Sub
            Dim oLibName As String = tblLibInfo.Rows(0).Item(3)
            Dim oLibFile As String = tblLibInfo.Rows(0).Item(2)
            Dim oLibrariesData As LibrariesData
            ' With library name L and file F, components use SymbolLibraryPath\L\MenuData\F.
            ' Subsystems use SubSystemDataPath\MenuData\F, without the library folder.
            If mvarIsSubSystem = True Then
                oLibrariesData = New LibrariesData(LibraryPath & "\MenuData\" & oLibFile, oUtility.DataPath, Nothing)
            Else
                oLibrariesData = New LibrariesData(LibraryPath & "\" & oLibName & "\MenuData\" & oLibFile, oUtility.DataPath, Nothing)
            End If
            oLibrariesData.UpdateSymbolComponentType(oSymbolName, ComponentID)
            ' Each library object is disposed before the next symbol is handled, even when several
            ' symbols share one library.
            oLibrariesData.Dispose() : oLibrariesData = Nothing
            tblLibInfo = Nothing
        Next
        oUtility = Nothing
    End Sub
    ''' <summary>
    ''' Returns the form to its no-model state: the editor is emptied, the right panel and delete
    ''' button are disabled, the symbol image is removed and no grid row stays selected.
    ''' </summary>
    Private Sub ClearSelection()

        EditModelPropertiesctl.Clear()
        SplitContainer2.Panel2.Enabled = False
        tsbDeleteModel.Enabled = False
        PictureSymbol.Image = Nothing
        If Me.DGVModelProperties.SelectedRows.Count > 0 Then Me.DGVModelProperties.SelectedRows.Item(0).Selected = False
        Me.DGVModelProperties.ClearSelection()
    End Sub
End Class
End Namespace

' Handles the model grid on this form: editing, saving, deleting and listing models, and exporting
' them to Excel. A new model gets a blank grid row from the add handler, and the save handler
' writes the returned ID and the editor's property values into that row. Row selection loads the
' editor, symbols and component type for the chosen model. Filter changes relist the grid. Export
' builds a DataTable with a numbered column per linked document, CAD file, symbol and accessory,
' then writes it to an Excel workbook. The handlers share NewRowIndex, oSave, oLeaveRow,
' oIsPopulating, oSelectedIndex and mvarModelCodeID, so the order in which they run decides which
' row a save lands in.
Imports HyDrawLibraryManager_AddGeometry
Imports HyDrawSystem.Utilities
Imports HyDrawSystem

Namespace FenroVel
Partial Public Class ManageModelData
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    ''' <summary>
    ''' Shared by every instance of this form. Each message box text, export column prefix and "All
    ''' ..." filter entry compared during export is read through it, so it must be set before any
    ''' handler here runs.
    ''' </summary>
    Private Shared resManager As VestLocalization.ResManager
#End Region

    ''' <summary>
    ''' When sender is Nothing, no grid row is prepared and oSave stays False. A successful save
    ''' then reselects the row at oSelectedIndex instead of clearing the selection.
    ''' </summary>
    Private Sub ButSaveAsModelData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbsSaveAsNewModel.Click
        Dim oComponentProperties As Properties
        Dim NewModelCodeID As Integer
        oComponentProperties = EditModelPropertiesctl.PropGridModelProperties.SelectedObject
        ' No property object in the editor means there is nothing to save; the state flags are
        ' left unchanged.
        If oComponentProperties Is Nothing Then Exit Sub
        If Not (sender Is Nothing) Then
            oSave = True
            ' NewRowIndex is -1 when no grid row has been added yet for the model being saved. A new
            ' model (ID 0) has its row, the current one, also after a refused save; otherwise adding
            ' one here gives the new ID a row to land in.
            If NewRowIndex = -1 AndAlso mvarModelCodeID = 0 AndAlso DGVModelProperties.CurrentRow IsNot Nothing Then NewRowIndex = DGVModelProperties.CurrentRow.Index
            If NewRowIndex = -1 Then
                ' Rows.Add returns the index of the appended row, and the ID and values are
                ' written there after a successful save.
                NewRowIndex = Me.DGVModelProperties.Rows.Add
            End If
        End If
        ' A refused save sets oLeaveRow to True, which the add-new handler reads to skip adding
        ' another row.
        If EditModelPropertiesctl.SaveAsNewModel(NewModelCodeID) Then
            Try
                DGVModelProperties.Rows(NewRowIndex).Cells(0).Value = NewModelCodeID
            Catch ex As Exception
                ' Falls back to the first selected row when NewRowIndex does not address a row.
                ' For example, a Nothing sender leaves NewRowIndex at -1, and Rows(-1) throws.
                NewRowIndex = DGVModelProperties.SelectedRows.Item(0).Index
                DGVModelProperties.Rows(NewRowIndex).Cells(0).Value = NewModelCodeID
            End Try
            ' Column 0 holds the ID. Each later column is filled from the property whose name
            ' matches the column's Name, and a column without a matching property gets an empty
            ' string through the catch.
            For i = 1 To DGVModelProperties.ColumnCount - 1
                Try
                    DGVModelProperties.Rows(NewRowIndex).Cells(i).Value = oComponentProperties.Item(DGVModelProperties.Columns.Item(i).Name).Value
                Catch ex As Exception
                    DGVModelProperties.Rows(NewRowIndex).Cells(i).Value = String.Empty
                End Try
            Next
            oIsPopulating = True
            oLeaveRow = False
            ' oSave is False here only when the method was entered with a Nothing sender.
            If oSave = False Then
                DGVModelProperties.Rows(oSelectedIndex).Selected = True
            Else
                ClearSelection()
            End If
        Else
            oLeaveRow = True
        End If
        ' Reset after every outcome, so the next add or save starts without a pending row.
        oSave = False
        NewRowIndex = -1
    End Sub

    ''' <summary>
    ''' Deletes the selected models from the store and the grid after a confirmation. A blank
    ''' unsaved row is dropped without asking.
    ''' </summary>
    Private Sub tbsDeleteModel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDeleteModel.Click, tsmDeleteModel.Click
        Dim ModelCodeID As String
        Dim Msg As String = String.Empty

        Dim answer As MsgBoxResult
        Dim IndexIDToRemove As Integer
        Dim i As Integer

        If DGVModelProperties.RowCount = 0 Then Exit Sub
        ' An empty second cell marks a row that was added but never saved. It exists only in the
        ' grid, so it is removed without a confirmation or a store call.
        If DGVModelProperties.CurrentRow.Cells(1).Value Is Nothing Then
            DGVModelProperties.Rows.Remove(DGVModelProperties.CurrentRow)
            EditModelPropertiesctl.Clear()
            DGVModelProperties.ClearSelection()
            tsbDeleteModel.Enabled = False
            Exit Sub
        End If
        If DGVModelProperties.SelectedRows.Count > 0 Then
            answer = MsgBox(resManager.GetString("AreYouSureYouWantToDeleteAllSelectedModels"), MsgBoxStyle.YesNo, Me.Text)
            If answer = MsgBoxResult.Yes Then
                Msg = String.Empty
                ' Goes from the last selected row to the first. Removing a row also removes it
                ' from SelectedRows, and going downward keeps the remaining indices valid.
                For i = DGVModelProperties.SelectedRows.Count - 1 To 0 Step -1
                    IndexIDToRemove = DGVModelProperties.SelectedRows(i).Index
                    ModelCodeID = DGVModelProperties.Rows(IndexIDToRemove).Cells(0).Value
                    ' When DeleteCompData returns False, Msg holds the text that is shown. The row
                    ' stays, and the loop goes on with the next selected row.
                    If mvarComponentData.DeleteCompData(ModelCodeID, Msg) Then
                        EditModelPropertiesctl.Clear()
                        DGVModelProperties.Rows.Remove(DGVModelProperties.Rows.Item(IndexIDToRemove))
                    Else
                        MsgBox(Msg, MsgBoxStyle.OkOnly, Me.Text)
                    End If
                Next i
            End If
        End If
    End Sub

    ''' <summary>
    ''' IsSaveChanges runs first and can set oLeaveRow. When oLeaveRow is True, that flag is
    ''' consumed and no row is added.
    ''' </summary>
    Private Sub tbsAddNewModel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbsAddNewModel.Click, tsmNewModel.Click
        IsSaveChanges()
        If oLeaveRow = True Then
            oLeaveRow = False
            oIsPopulating = False
        Else
            If Not DGVModelProperties.CurrentRow Is Nothing Then
                ' When the current row is already a blank unsaved row, no second one is added, so
                ' the grid holds at most one such row from this path.
                If DGVModelProperties.CurrentRow.Cells(1).Value Is Nothing Then Exit Sub
            End If

            ' NewRowIndex is kept so the later save writes the new ID into this row. Making it
            ' current triggers SelectionChanged, which loads the row into the editor.
            NewRowIndex = DGVModelProperties.Rows.Add
            DGVModelProperties.Rows.Item(NewRowIndex).Selected = True
            DGVModelProperties.CurrentCell = DGVModelProperties.Rows.Item(NewRowIndex).Cells(1)
            lblResultStatus.Visible = False
        End If
    End Sub

    Private Sub DGVModelProperties_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGVModelProperties.MouseUp
        ' Right-click only. Menu items are enabled to match the selection before the context menu
        ' opens at the mouse position.
        If e.Button = MouseButtons.Right Then
            If DGVModelProperties.SelectedRows.Count > 0 Then
                tsmDeleteModel.Enabled = True
                LinkCADFilesToolStripMenuItem.Enabled = True
                LinkDocsToolStripMenuItem.Enabled = True
                ' With rows selected but no symbol model, the accessory item keeps whatever
                ' enabled state it had before.
                If mvarModelWithSymbol Then
                    LinkAccessoriesToolStripMenuItem.Enabled = True
                End If
            ElseIf DGVModelProperties.SelectedRows.Count = 0 Then
                tsmDeleteModel.Enabled = False
                LinkCADFilesToolStripMenuItem.Enabled = False
                LinkDocsToolStripMenuItem.Enabled = False
                LinkAccessoriesToolStripMenuItem.Enabled = False
            End If
            ContextMenuList.Show(DGVModelProperties, New System.Drawing.Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected model into the editor. The handler returns early while the model list is
    ''' being refreshed or when nothing is selected.
    ''' </summary>
    Private Sub DGVComponentDataSearchResults_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGVModelProperties.SelectionChanged
        ' Set before any early exit, so every selection change marks the form as populating.
        oIsPopulating = True
        If mvarUpdatingModelList = True Then Exit Sub
        If DGVModelProperties.SelectedRows.Count = 0 Then Exit Sub
        ' Several selected rows cannot be edited together, so the editor panel is cleared and
        ' disabled. Delete stays enabled for bulk removal.
        If DGVModelProperties.SelectedRows.Count > 1 Then
            EditModelPropertiesctl.Clear()
            SplitContainer2.Panel2.Enabled = False
            tsbDeleteModel.Enabled = True
            PictureSymbol.Image = Nothing
            Exit Sub
        End If
        oSelectedIndex = DGVModelProperties.SelectedRows.Item(0).Index
        If oSelectedIndex < 0 Then Exit Sub
        Try
            Dim ModelCode As String
            Dim ApplicationName As String
            Dim CompType As String

            PictureSymbol.Image = Nothing ' Clear the SymbolPreview

            ' Cells are read by column name, so the grid must keep columns named ModelCodeID and
            ' ModelCode.
            mvarModelCodeID = DGVModelProperties.Rows(oSelectedIndex).Cells("ModelCodeID").Value

            ModelCode = DGVModelProperties.Rows(oSelectedIndex).Cells("ModelCode").Value

            ' An ID of 0 is the new-model row. The editor is prepared using the search combo's
            ' component type; combo index 0 gives an empty type. Linked symbols are cleared.
            If mvarModelCodeID = 0 Then
                CompType = String.Empty
                If cmbCompTypeSearch.SelectedIndex > 0 Then
                    CompType = cmbCompTypeSearch.Text
                ElseIf cmbCompTypeSearch.Items.Count > 0 Then
                    CompType = String.Empty
                End If

                ApplicationName = cmbApplication.Text

                EditModelPropertiesctl.PrepareGUIForNewModel(ApplicationName, CompType, mvarIsSubSystem, mvarModelWithSymbol)
                LinkdedSymbols = Nothing
                PanelLinkedSymbols.Enabled = False
            ElseIf Not ModelCode Is Nothing AndAlso ModelCode.ToString <> String.Empty Then
                ' Populate the Component Data
                EditModelPropertiesctl.ShowModelProperties(ModelCode)

                ' Gets the Symbol Names linked to the current MasterID
                LinkdedSymbols = mvarComponentData.GetSymbolNamesFromModelCode(ModelCode)

                ' Shows the First Symbol linked to Current selected MasterID
                ShowFirstSymbol()
            End If

            ' Gets the Component Type ID
            SelectedComponentTypeID = mvarComponentData.GetCompTypeIdByModelCodeID(mvarModelCodeID)

        Catch ex As Exception
            ' The error is reported, but the editor panel and delete button are still re-enabled
            ' below.
            MsgBox(ex.Message & Environment.NewLine & resManager.GetString("ErrorOccurredWhilePopulatingTheModelData"), MsgBoxStyle.OkOnly, Me.Text)
        End Try
        tsbDeleteModel.Enabled = True
        SplitContainer2.Panel2.Enabled = True
        DGVModelProperties.Focus()
    End Sub

    Private Sub cmbApplication_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbApplication.SelectedIndexChanged
        ' The application ID is looked up first because PopulateManufacturers takes it. Component
        ' types and manufacturers are refilled before the models are listed.
        mvarApplicationID = mvarHyDrawGenData.GetApplicationID(cmbApplication.Text)

        PopulateCompTypes()

        PopulateManufacturers(mvarApplicationID)

        ListModels()
        oIsPopulating = True
    End Sub

    Private Sub ComManufacturer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbManufacturer.SelectedIndexChanged
        ' isManufactSelectedAtPopulation suppresses one relist when the manufacturer is selected
        ' while the list is being filled; the flag is cleared after that one skip.
        If Not isManufactSelectedAtPopulation Then
            ListModels()
        Else
            isManufactSelectedAtPopulation = False
        End If

        oIsPopulating = True
    End Sub

    Private Sub TxtModelCode_TextChanged(sender As Object, e As EventArgs) Handles TxtModelCode.TextChanged
        ' The list is rebuilt on every text change, so each keystroke queries again.
        ListModels()
        oIsPopulating = True
    End Sub

    ''' <summary>
    ''' Exports the models matching the current filters to Excel. The two "all" entries of the
    ''' component type combo go to ExportAllComp instead.
    ''' </summary>
    Private Sub ExportbyCompType()
        Dim CompType As String = Me.cmbCompTypeSearch.Text
        If Me.cmbCompTypeSearch.Text = resManager.GetString("AllComponentTypes") Then
            ExportAllComp()
        ElseIf Me.cmbCompTypeSearch.Text.Equals(resManager.GetString("AllSubSystemType")) Then
            ' Set to True before the same ExportAllComp call; this method does not reset it.
            mvarIsSubSystem = True
            ExportAllComp()
        Else

            CompType = Me.cmbCompTypeSearch.Text
            Dim CompTypeID As Integer = mvarComponentData.GetCompTypeIDFromCompType(CompType, mvarApplicationID)

            Dim OutputUnited As EnumUnitType = mvarHyDrawGenData.GetCurrentDataUnitType

            Dim SelectedManufacturer As String
            If Me.CmbManufacturer.Text = resManager.GetString("AllManufacturers") Then
                ' The "All manufacturers" entry is passed on as an empty manufacturer filter.
                SelectedManufacturer = ""
            Else
                SelectedManufacturer = Me.CmbManufacturer.SelectedItem
            End If

            Dim ComponentDataTable As New DataTable
            ComponentDataTable = mvarComponentData.GetComponentData(mvarApplicationID, CompTypeID, SelectedManufacturer, Me.TxtModelCode.Text, Me.TxtModelFamily.Text, OutputUnited, Me.mvarModelWithSymbol, Me.TxtPartNumber.Text)
            Dim dataToExport As New DataTable
            ' The component type column is added before Merge, so it becomes column 0. Merge then
            ' appends the component columns and rows, so dataToExport.Rows(i) matches
            ' ComponentDataTable.Rows(i) in the second pass.
            dataToExport.Columns.Add(resManager.GetString("ComponentTypes"), GetType(String))
            dataToExport.Merge(ComponentDataTable, True)
            Dim maxLinkDocs As Integer
            Dim maxLinkCAD As Integer
            Dim maxLinkSymbol As Integer
            Dim maxLinkAccessory As Integer
            ' First pass: finds the largest number of linked documents, CAD files, symbols and
            ' accessories of any single model, so every row gets the same columns. For example,
            ' models with 2, 0 and 3 documents give maxLinkDocs 3.
            For r = 0 To ComponentDataTable.Rows.Count - 1
                Dim ComponentDataModelCodeID As Integer = ComponentDataTable.Rows(r)("ModelCodeId")
                Dim ComponentDataModelCode As String = ComponentDataTable.Rows(r)("ModelCode")
                Dim DocsLinKdedtodatatable As DataTable = mvarComponentData.GetLinkDocs(ComponentDataModelCodeID)
                '/Variable needed For counting the Docs, Symbols and Cad that are linkded . For loops are used so that all info will be exported to 
                'string
                Dim linkdedRows As Integer = 0
                If Not DocsLinKdedtodatatable Is Nothing Then
                    If DocsLinKdedtodatatable.Rows.Count > 0 Then
                        For i = 0 To DocsLinKdedtodatatable.Rows.Count - 1
                            linkdedRows = linkdedRows + 1
                        Next
                        If linkdedRows > maxLinkDocs Then maxLinkDocs = linkdedRows
                    End If
                End If
                Dim geoSelectionLinkdedtodatatable As DataTable = oGeometry.GetLinkDataByModelCodeID(ComponentDataModelCodeID)
                linkdedRows = 0
                If Not geoSelectionLinkdedtodatatable Is Nothing Then
                    If geoSelectionLinkdedtodatatable.Rows.Count > 0 Then
                        For i = 0 To geoSelectionLinkdedtodatatable.Rows.Count - 1
                            linkdedRows = linkdedRows + 1
                        Next
                        If linkdedRows > maxLinkCAD Then maxLinkCAD = linkdedRows
                    End If
                End If
                Dim SymbolLinkdedtodatatable As DataTable = mvarComponentData.GetSymbolNamesFromModelCode(ComponentDataModelCode)
                linkdedRows = 0
                If Not SymbolLinkdedtodatatable Is Nothing Then
                    If SymbolLinkdedtodatatable.Rows.Count > 0 Then
                        For i = 0 To SymbolLinkdedtodatatable.Rows.Count - 1
                            linkdedRows = linkdedRows + 1
                        Next
                        If linkdedRows > maxLinkSymbol Then maxLinkSymbol = linkdedRows

                    End If
                End If
                Dim AccessoryLinkdedtodatatable As DataTable = mvarComponentData.GetLinkAccessoryData(ComponentDataModelCodeID)
                linkdedRows = 0
                If Not AccessoryLinkdedtodatatable Is Nothing Then
                    If AccessoryLinkdedtodatatable.Rows.Count > 0 Then
                        For i = 0 To AccessoryLinkdedtodatatable.Rows.Count - 1
                            linkdedRows = linkdedRows + 1
                        Next
                        If linkdedRows > maxLinkAccessory Then maxLinkAccessory = linkdedRows
                    End If
                End If
            Next
            ' Column names are the localized prefix plus a 1-based number, such as Document1 to
            ' Document3. The second pass builds the same names with j + 1, and a model with fewer
            ' links leaves the surplus cells empty.
            For i = 1 To maxLinkDocs
                dataToExport.Columns.Add(resManager.GetString("Document") & i, GetType(String))
            Next
            For i = 1 To maxLinkCAD
                dataToExport.Columns.Add(resManager.GetString("CadFile") & i, GetType(String))
            Next
            For i = 1 To maxLinkSymbol
                dataToExport.Columns.Add(resManager.GetString("Symbol") & i, GetType(String))
            Next
            For i = 1 To maxLinkAccessory
                dataToExport.Columns.Add(resManager.GetString("Accessory") & i, GetType(String))
            Next
            ' Second pass: fetches each model's link tables again and fills the cells of its row.
            If Not ComponentDataTable Is Nothing Then
                For i = 0 To ComponentDataTable.Rows.Count - 1
                    dataToExport.Rows(i)(0) = CompType
                    Dim ComponentDataModelCodeID As Integer = ComponentDataTable.Rows(i)("ModelCodeId")
                    Dim ComponentDataModelCode As String = ComponentDataTable.Rows(i)("ModelCode")
                    Dim DocsLinKdedtodatatable As DataTable = mvarComponentData.GetLinkDocs(ComponentDataModelCodeID)
                    If Not DocsLinKdedtodatatable Is Nothing Then
                        For j = 0 To DocsLinKdedtodatatable.Rows.Count - 1
                            ' The boolean in column 5 picks the separator used to join columns 4,
                            ' 3 and 1. For example, values a, b and c become "a/b/c" when it is
                            ' True and "a\b\c" otherwise.
                            If DocsLinKdedtodatatable.Rows(j)(5) = True Then
                                dataToExport.Rows(i)(resManager.GetString("Document") & j + 1) = (DocsLinKdedtodatatable.Rows(j)(4) & "/" & DocsLinKdedtodatatable.Rows(j)(3) & "/" & DocsLinKdedtodatatable.Rows(j)(1))
                            Else
                                dataToExport.Rows(i)(resManager.GetString("Document") & j + 1) = (DocsLinKdedtodatatable.Rows(j)(4) & "\" & DocsLinKdedtodatatable.Rows(j)(3) & "\" & DocsLinKdedtodatatable.Rows(j)(1))
                            End If
                        Next
                    End If
                    Dim geoSelectionLinkdedtodatatable As DataTable = oGeometry.GetLinkDataByModelCodeID(ComponentDataModelCodeID)
                    If Not geoSelectionLinkdedtodatatable Is Nothing Then
                        For j = 0 To geoSelectionLinkdedtodatatable.Rows.Count - 1
                            If geoSelectionLinkdedtodatatable.Rows(j)(5) = True Then
                                dataToExport.Rows(i)(resManager.GetString("CadFile") & j + 1) = (geoSelectionLinkdedtodatatable.Rows(j)(4) & "/" & geoSelectionLinkdedtodatatable.Rows(j)(3) & "/" & geoSelectionLinkdedtodatatable.Rows(j)(1))
                            Else
                                dataToExport.Rows(i)(resManager.GetString("CadFile") & j + 1) = (geoSelectionLinkdedtodatatable.Rows(j)(4) & "\" & geoSelectionLinkdedtodatatable.Rows(j)(3) & "\" & geoSelectionLinkdedtodatatable.Rows(j)(1))
                            End If

                        Next
                    End If
                    Dim SymbolLinkdedtodatatable As DataTable = mvarComponentData.GetSymbolNamesFromModelCode(ComponentDataModelCode)
                    If Not SymbolLinkdedtodatatable Is Nothing Then
                        For j = 0 To SymbolLinkdedtodatatable.Rows.Count - 1
                            dataToExport.Rows(i)(resManager.GetString("Symbol") & j + 1) = (SymbolLinkdedtodatatable.Rows(j)(0))
                        Next
                    End If
                    Dim AccessoryLinkdedtodatatable As DataTable = mvarComponentData.GetLinkAccessoryData(ComponentDataModelCodeID)
                    If Not AccessoryLinkdedtodatatable Is Nothing Then
                        For j = 0 To AccessoryLinkdedtodatatable.Rows.Count - 1
                            dataToExport.Rows(i)(resManager.GetString("Accessory") & j + 1) = (AccessoryLinkdedtodatatable.Rows(j)("ModelCode"))
                        Next
                    End If
                Next
            End If
            ' The primary key is cleared first because a DataTable refuses to remove a column that
            ' belongs to its primary key. Merge can carry one over from the component table.
            dataToExport.PrimaryKey = Nothing
            dataToExport.Columns.Remove("ModelCodeId")
            If dataToExport.Columns.Count > 0 Then
                For t As Integer = 0 To dataToExport.Columns.Count - 1
                    ' Every column, including the added type and link columns, is renamed to the
                    ' display name for the output unit type. An empty result keeps the current
                    ' name.
                    Dim str As String = mvarComponentData.GetPropertyDisplayname(dataToExport.Columns(t).ColumnName, OutputUnited)
                    If Not str = "" Then
                        dataToExport.Columns(t).ColumnName = str
                    End If
                Next
            End If
            ExporttoExcelFile(dataToExport)
        End If
    End Sub
    ''' <summary>
    ''' Writes the table's header and values to a hidden new Excel workbook and saves it under a
    ''' name the user picks. Excel is started late-bound through CreateObject, so a missing Excel is
    ''' reported and nothing else happens.
    ''' </summary>
    Public Sub ExporttoExcelFile(Optional ByVal ExportDataTable As DataTable = Nothing)
        '/ Initialize Variables/

        Dim startrowindex As Integer = 1
        Dim ExcelApplication As Microsoft.Office.Interop.Excel.Application
        Try
            ExcelApplication = CreateObject("Excel.Application")
        Catch ex As Exception
            MsgBox(resManager.GetString("CouldNotOpenExcel") & Environment.NewLine & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
        Dim myBook As Microsoft.Office.Interop.Excel.Workbook = ExcelApplication.Workbooks.Add()
        Dim mysheet As Microsoft.Office.Interop.Excel.Worksheet = CType(myBook.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet)
        ExcelApplication.Visible = False
        ' myrange covers all cells of the sheet, and its Excel indices are 1-based.
        Dim myrange As Microsoft.Office.Interop.Excel.Range = mysheet.Cells
        If Not ExportDataTable Is Nothing Then
            If ExportDataTable.Rows.Count > 0 Then
                For colum As Integer = 0 To ExportDataTable.Columns.Count - 1
                    ' startrowindex counts columns here: headers go to row 1, columns 1 to
                    ' Columns.Count.
                    mysheet.Cells(1, startrowindex).Value = ExportDataTable.Columns.Item(colum).ColumnName
                    myrange.Columns(colum + 1).EntireColumn.AutoFit()
                    startrowindex += 1
                Next
                For rows As Integer = 0 To ExportDataTable.Rows.Count - 1
                    For colum As Integer = 0 To ExportDataTable.Columns.Count - 1
                        ' Data starts at sheet row 2, below the header, so table row r goes to
                        ' sheet row r + 2.
                        myrange(rows + 2, colum + 1).value = ExportDataTable.Rows(rows)(colum)
                    Next
                Next
                ' AutoFit runs again after the data is written, so column widths fit the values as
                ' well as the headers.
                For colum As Integer = 0 To ExportDataTable.Columns.Count - 1
                    myrange.Columns(colum + 1).EntireColumn.AutoFit()
                Next
            Else
                ' An empty table shuts Excel down and returns before any save dialog. A Nothing
                ' table skips filling and still offers to save an empty sheet.
                MsgBox(resManager.GetString("ThereAreNoModelsAvailableItIsNotPossibleToExportData"))
                ExcelApplication.Quit()
                Exit Sub
            End If

        End If

        Dim saveDialog As New SaveFileDialog
        saveDialog.DefaultExt = ".xls;.xlsx;.xlsm"
        saveDialog.FileName = resManager.GetString("PartsList")
        saveDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments)
        saveDialog.Title = resManager.GetString("SavePartsList")
        saveDialog.AddExtension = True
        ' The filter offers one entry covering all three extensions, and AddExtension applies
        ' DefaultExt when the typed name has no extension.
        saveDialog.Filter = "Excel File (*.xls;*.xlsx;*.xlsm)|*.xls;*.xlsx;*.xlsm"
        Try
            If saveDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                ' The extension is lowercased before matching, so "Parts.XLSX" gives ".xlsx".
                Dim file_ext As String = System.IO.Path.GetExtension(saveDialog.FileName).ToLower()
                Dim filetypeindex As Long
                ' The extension selects the format number passed to SaveAs. Any other extension
                ' gets the same number as .xls.
                Select Case file_ext
                    Case ".xls"
                        filetypeindex = 56
                    Case ".xlsx"
                        filetypeindex = 51
                    Case ".xlsm"
                        filetypeindex = 52
                    Case Else
                        filetypeindex = 56
                End Select


                mysheet.SaveAs(saveDialog.FileName, filetypeindex)
                ' Both answers re-enable the export button and the form; the dialog only reports
                ' the result.
                If MsgBox(resManager.GetString("DataExportedSuccessfully"), MsgBoxStyle.OkCancel, Me.Text) = MsgBoxResult.Cancel Then
                    tsbExport.Enabled = True
                    Me.Enabled = True
                Else
                    tsbExport.Enabled = True
                    Me.Enabled = True
                End If
            Else
                tsbExport.Enabled = True
                Me.Enabled = True
            End If
            tsbExport.Enabled = True
            Me.Enabled = True
        Catch ex As Exception
            ' A failing SaveAs shows two messages in turn, and either answer to the second one
            ' re-enables the form.
            MsgBox(ex.Message & Environment.NewLine & resManager.GetString("ItMayBeOpenInAnotherApplication"), MsgBoxStyle.OkOnly, Me.Text)
            If MsgBox(resManager.GetString("DataCannotBeExported"), MsgBoxStyle.OkCancel, Me.Text) = MsgBoxResult.Cancel Then
                tsbExport.Enabled = True
                Me.Enabled = True
            Else
                tsbExport.Enabled = True
                Me.Enabled = True
            End If
        End Try
        ' Excel is closed whatever the outcome of the save. Dropping the references and forcing a
        ' collection lets the runtime release the COM objects, so the Excel process can end.
        ExcelApplication.Quit()
        myrange = Nothing
        mysheet = Nothing
        myBook = Nothing
        ExcelApplication = Nothing
        GC.Collect()
    End Sub

End Class
End Namespace

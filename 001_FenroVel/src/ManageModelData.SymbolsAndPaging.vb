' Exports model data to a spreadsheet, previews a model's linked symbols, guards unsaved edits and
' pages through the model list for the model data form. ExportAllComp gathers each component
' type's model rows, with their linked documents, CAD files, symbols and accessories, into one
' table with numbered columns. It then trims the unused columns and hands the table to
' ExporttoExcelFile. The symbol viewer keeps the index of the shown, previous and next symbol rows
' in the Tag of its toolbar buttons, and both deleting and linking symbols return through
' ShowFirstSymbol. The focus, row and closing handlers call IsSaveChanges first and then read the
' shared oLeaveRow and oIsPopulating flags, while paging moves a startIndex to endIndex window
' over tempTable by recordLen rows.
Imports System.IO
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Collections.ObjectModel
Imports HyDrawSystem.Utilities
Imports HyDrawSystem.Geometry
Imports VestLocalization.Resource
Imports HyDrawSystem.Database
Imports Microsoft.VisualBasic.FileIO
Imports HyDrawLibraryManager_AddGeometry
Imports HyDrawLibraryManager_Utility
Namespace FenroVel
Partial Public Class ManageModelData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Component types come from one of three queries: all types when models carry no symbols, the
    ''' sub-system query when mvarIsSubSystem is set, and otherwise only types that have symbols.
    ''' Each counter starts at 1 and records the largest number of links of one kind on any model,
    ''' so the trimming loops at the end know how many numbered columns to keep.
    ''' </summary>
    Private Sub ExportAllComp()
        Dim oMaximumLink As Integer = 1
        Dim oMaxAccessoryLink As Integer = 1
        Dim oMaximumSLink As Integer = 1
        Dim oSymCount As Integer = 1
        Dim CompTypeData As New DataTable
        If mvarModelWithSymbol = False Then
            'WithoutSymbol
            CompTypeData = mvarComponentData.GetAllComponentType(mvarApplicationID, False)
        Else
            'WithSymbol 
            If mvarIsSubSystem = True Then
                CompTypeData = mvarComponentData.GetComponentType(mvarApplicationID, mvarIsSubSystem, "")
            Else
                CompTypeData = mvarComponentData.GetComponentTypesWithSymbol(mvarApplicationID, False)
            End If
        End If
        'get data unit type()
        Dim dataunit As EnumUnitType = mvarHyDrawGenData.GetCurrentDataUnitType()

        Dim oManufacturer As String = ""
        ' Choosing the all-manufacturers entry becomes an empty manufacturer filter for
        ' GetComponentData; any other entry passes the selected item.
        If CmbManufacturer.Text = resManager.GetString("AllManufacturers") Then
            oManufacturer = ""
        Else
            oManufacturer = CmbManufacturer.SelectedItem
        End If
        Dim oCompExportData As New DataTable
        ' The fixed columns are Component Types, then two Document, two CadFile, three Symbol and
        ' three Accessory columns, each named by its localized label plus a number, such as
        ' Document1; the fill loops below rely on these names to place extra columns.
        oCompExportData.Columns.Add(resManager.GetString("ComponentTypes"), GetType(String))

        'For documents export
        For i As Integer = 1 To 2
            oCompExportData.Columns.Add(resManager.GetString("Document") & i, GetType(String))
        Next

        'For CAD file
        For i As Integer = 1 To 2
            oCompExportData.Columns.Add(resManager.GetString("CadFile") & i, GetType(String))
        Next
        'For symbols
        For i As Integer = 1 To 3
            oCompExportData.Columns.Add(resManager.GetString("Symbol") & i, GetType(String))
        Next

        For i As Integer = 1 To 3
            oCompExportData.Columns.Add(resManager.GetString("Accessory") & i, GetType(String))
        Next


        If CompTypeData IsNot Nothing Then
            For i As Integer = 0 To CompTypeData.Rows.Count - 1
                ' The type name in column 1 of the type row is turned into an ID, and that type's
                ' model rows are filtered by the manufacturer, model code, family and part number
                ' boxes, with values in the current data unit.
                Dim CompTypeID As Integer = mvarComponentData.GetCompTypeIDFromCompType(CompTypeData.Rows(i)(1), mvarApplicationID)
                Dim oCompData As New DataTable
                oCompData = mvarComponentData.GetComponentData(mvarApplicationID, CompTypeID, oManufacturer,
                                                          TxtModelCode.Text, TxtModelFamily.Text, dataunit, mvarModelWithSymbol, TxtPartNumber.Text)
                If oCompData IsNot Nothing Then
                    ' Merges the type's columns into the export table by name, so the table ends
                    ' up with the union of every type's properties; a name already present keeps
                    ' its first data type, and a model lacking a column leaves that cell empty.
                    For iColumnPos As Integer = 0 To oCompData.Columns.Count - 1
                        Dim hasColumn As Integer = 0
                        For icolindex As Integer = 0 To oCompExportData.Columns.Count - 1
                            If oCompExportData.Columns(icolindex).ColumnName = oCompData.Columns(iColumnPos).ColumnName Then
                                hasColumn = 1 ' if the export table already has the column
                            End If
                        Next
                        If hasColumn = 0 Then
                            oCompExportData.Columns.Add(oCompData.Columns(iColumnPos).ColumnName, oCompData.Columns(iColumnPos).DataType)
                        End If
                    Next

                    For ellPos As Integer = 0 To oCompData.Rows.Count - 1
                        ' ModelCodeId keys the document, CAD file and accessory lookups, while
                        ' ModelCode keys the symbol lookup.
                        Dim oModelCodeID As Integer = oCompData.Rows(ellPos).Item("ModelCodeId")
                        Dim oModelCode As String = oCompData.Rows(ellPos).Item("ModelCode")
                        Dim cRow As DataRow = oCompExportData.NewRow
                        cRow.Item(resManager.GetString("ComponentTypes")) = CompTypeData.Rows(i)(1)
                        For ColPos As Integer = 0 To oCompData.Columns.Count - 1
                            cRow.Item(oCompData.Columns(ColPos).ColumnName) = oCompData.Rows(ellPos).Item(ColPos)
                        Next

                        '''''''' Add documents
                        Dim DocData As DataTable = mvarComponentData.GetLinkDocs(oModelCodeID)
                        Dim oDocCount As Integer = 0
                        If DocData IsNot Nothing Then
                            If DocData.Rows.Count > 0 Then
                                For cellPos As Integer = 0 To DocData.Rows.Count - 1
                                    oDocCount += 1
                                    ' A link beyond the fixed columns gets a new numbered column
                                    ' placed right after its predecessor, so a third document
                                    ' becomes Document3 just after Document2; the first link never
                                    ' needs this because Document1 always exists.
                                    If Not oCompExportData.Columns.Contains(resManager.GetString("Document") & cellPos + 1) Then oCompExportData.Columns.Add(resManager.GetString("Document") & cellPos + 1, GetType(String)).SetOrdinal(oCompExportData.Columns.IndexOf(resManager.GetString("Document") & cellPos) + 1)
                                    ' Columns 4, 3 and 1 of the link row are joined into a path:
                                    ' with column 5 True they use forward slashes, giving
                                    ' A/B/c.pdf for A, B and c.pdf, and otherwise backslashes,
                                    ' giving A\B\c.pdf.
                                    If DocData.Rows(cellPos).Item(5) = True Then ' LinkedWithoutDeafutlLocation
                                        cRow.Item(resManager.GetString("Document") & cellPos + 1) = DocData.Rows(cellPos).Item(4) & "/" & DocData.Rows(cellPos).Item(3) & "/" & DocData.Rows(cellPos).Item(1)
                                    Else
                                        cRow.Item(resManager.GetString("Document") & cellPos + 1) = DocData.Rows(cellPos).Item(4) & "\" & DocData.Rows(cellPos).Item(3) & "\" & DocData.Rows(cellPos).Item(1)
                                    End If
                                Next
                                If oDocCount > oMaximumLink Then
                                    oMaximumLink = oDocCount
                                End If
                            End If
                        End If

                        ''''''' Add cadfiles
                        oGeometry = New GeometryData("", Nothing)
                        Dim oCadFileData As DataTable = oGeometry.GetLinkDataByModelCodeID(oModelCodeID)
                        oDocCount = 0
                        If oCadFileData IsNot Nothing Then
                            If oCadFileData.Rows.Count > 0 Then
                                For cellPos As Integer = 0 To oCadFileData.Rows.Count - 1
                                    oDocCount += 1
                                    If Not oCompExportData.Columns.Contains(resManager.GetString("CadFile") & cellPos + 1) Then oCompExportData.Columns.Add(resManager.GetString("CadFile") & cellPos + 1, GetType(String)).SetOrdinal(oCompExportData.Columns.IndexOf(resManager.GetString("CadFile") & cellPos) + 1)
                                    If oCadFileData.Rows(cellPos).Item(5) = True Then ' LinkedWithoutDeafutlLocation
                                        cRow.Item(resManager.GetString("CadFile") & cellPos + 1) = oCadFileData.Rows(cellPos).Item(4) & "/" & oCadFileData.Rows(cellPos).Item(3) & "/" & oCadFileData.Rows(cellPos).Item(1)
                                    Else
                                        cRow.Item(resManager.GetString("CadFile") & cellPos + 1) = oCadFileData.Rows(cellPos).Item(4) & "\" & oCadFileData.Rows(cellPos).Item(3) & "\" & oCadFileData.Rows(cellPos).Item(1)
                                    End If
                                Next
                                ' oMaxAccessoryLink holds the highest CAD file count, which drives
                                ' the CadFile trimming below.
                                If oDocCount > oMaxAccessoryLink Then
                                    oMaxAccessoryLink = oDocCount
                                End If
                            End If
                        End If

                        ''''''' Add symbols
                        Dim oLinkedSymData As DataTable = mvarComponentData.GetSymbolNamesFromModelCode(oModelCode)
                        oDocCount = 0
                        If oLinkedSymData IsNot Nothing Then
                            If oLinkedSymData.Rows.Count > 0 Then
                                For cellPos As Integer = 0 To oLinkedSymData.Rows.Count - 1
                                    oDocCount += 1
                                    If Not oCompExportData.Columns.Contains(resManager.GetString("Symbol") & cellPos + 1) Then oCompExportData.Columns.Add(resManager.GetString("Symbol") & cellPos + 1, GetType(String)).SetOrdinal(oCompExportData.Columns.IndexOf(resManager.GetString("Symbol") & cellPos) + 1)
                                    ' Only column 0 of each linked symbol row is written.
                                    cRow.Item(resManager.GetString("Symbol") & cellPos + 1) = oLinkedSymData.Rows(cellPos).Item(0)
                                Next
                                If oDocCount > oMaximumSLink Then
                                    oMaximumSLink = oDocCount
                                End If
                            End If
                        End If

                        ''''''' Add Accessorys
                        Dim oLinkedAccessoryData As DataTable
                        oLinkedAccessoryData = mvarComponentData.GetLinkAccessoryData(oModelCodeID)
                        oDocCount = 0
                        If oLinkedAccessoryData IsNot Nothing Then
                            If oLinkedAccessoryData.Rows.Count > 0 Then
                                For cellPos As Integer = 0 To oLinkedAccessoryData.Rows.Count - 1
                                    oDocCount += 1
                                    If Not oCompExportData.Columns.Contains(resManager.GetString("Accessory") & cellPos + 1) Then oCompExportData.Columns.Add(resManager.GetString("Accessory") & cellPos + 1, GetType(String)).SetOrdinal(oCompExportData.Columns.IndexOf(resManager.GetString("Accessory") & cellPos) + 1)
                                    ' Accessories are written as the ModelCode of each linked
                                    ' accessory row.
                                    cRow.Item(resManager.GetString("Accessory") & cellPos + 1) = oLinkedAccessoryData.Rows(cellPos).Item("ModelCode")
                                Next
                                If oDocCount > oSymCount Then
                                    oSymCount = oDocCount
                                End If
                            End If
                        End If

                        oCompExportData.Rows.Add(cRow)
                    Next
                End If
            Next
        End If

        ' oSymCount is raised only by the accessory loop, so it is the highest accessory count of
        ' any model. Counting down from 3 to that count plus 1 drops the unused trailing Accessory
        ' columns: a maximum of 1 removes Accessory3 and Accessory2, and a maximum of 3 or more
        ' removes none (the fill loops add a column past the fixed ones when a model has more
        ' links). Every counter starts at 1, so column 1 of each group always stays.
        For i As Integer = 3 To oSymCount + 1 Step -1
            oCompExportData.Columns.Remove(resManager.GetString("Accessory") & i)
        Next

        ' Symbol columns are trimmed from 3 using oMaximumSLink, CadFile from 2 using
        ' oMaxAccessoryLink and Document from 2 using oMaximumLink; with at most one document on
        ' any model, Document2 is removed.
        For i As Integer = 3 To oMaximumSLink + 1 Step -1
            oCompExportData.Columns.Remove(resManager.GetString("Symbol") & i)
        Next

        For i As Integer = 2 To oMaxAccessoryLink + 1 Step -1
            oCompExportData.Columns.Remove(resManager.GetString("CadFile") & i)
        Next

        For i As Integer = 2 To oMaximumLink + 1 Step -1
            oCompExportData.Columns.Remove(resManager.GetString("Document") & i)
        Next
        ' Any primary key is cleared first because a DataTable refuses to remove a column that
        ' belongs to it; ModelCodeId is needed only for the lookups and is left out of the export.
        oCompExportData.PrimaryKey = Nothing
        oCompExportData.Columns.Remove("ModelCodeId")
        If oCompExportData.Columns.Count > 0 Then
            For i As Integer = 0 To oCompExportData.Columns.Count - 1
                ' Each column name is swapped for its display name in the current unit; an empty
                ' result keeps the name as it is.
                Dim oDisplayname As String = mvarComponentData.GetPropertyDisplayname(oCompExportData.Columns(i).ColumnName, dataunit)
                If oDisplayname <> "" Then
                    oCompExportData.Columns(i).ColumnName = oDisplayname
                End If
            Next
        End If

        ExporttoExcelFile(oCompExportData)
    End Sub

    ''' <summary>
    ''' The button stays disabled and the wait cursor stays on for the whole export, and both are
    ''' restored after either catch, so a failed export still leaves the button usable. An
    ''' InvalidCastException gets its own message pointing at the Office installation; any other
    ''' failure gets the general export error.
    ''' </summary>
    Private Sub tsbExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbExport.Click
        tsbExport.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Try
            ExportbyCompType()
        Catch ex As InvalidCastException
            MsgBox(resManager.GetString("ThereIsSomeIssueWithMicrosoftOfficePleaseRepairManuallyToExportSmoothly"), MsgBoxStyle.OkOnly, Text)
        Catch ex As Exception
            MsgBox(resManager.GetString("ErrorOccurredWhileExportingPartsListToExcel"), MsgBoxStyle.OkOnly, Text)
        End Try

        tsbExport.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ManageModelData_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The flag is raised before the first listing, and models are listed only once the form
        ' has been shown.
        DialogLoaded = True

        ListModels()
    End Sub

#Region "Import Model Data from Excel Files"
    Private Sub ImportModelData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportModelData.Click
        ' Pending edits are offered for saving first; if oLeaveRow is set afterwards, both flags
        ' are reset and the import is abandoned.
        IsSaveChanges()
        If oLeaveRow = True Then
            oLeaveRow = False
            oIsPopulating = False

            Exit Sub
        End If

        Try
            ' The shared resource manager is set before the import dialog is built. VelraLor uses
            ' this assembly's data classes, so the dialog is made late-bound, by name.
            Dim oImportType As Type = Type.GetType("VelraLor.ImportfromExcel, VelraLor", True)
            oImportType.GetMethod("SetResourceManager").Invoke(Nothing, New Object() {resManager})

            ' The dialog is built with the application ID, an empty string, False and the symbol
            ' mode, and ShowDialog is called late bound on the Object. The model list is reloaded
            ' only when the dialog closes with OK. GetType is asked to throw when the type cannot
            ' be found, so that case lands in the Catch.
            Dim oImportfromExcel As Object = Activator.CreateInstance(oImportType, New Object() {mvarApplicationID, String.Empty, False, mvarModelWithSymbol})
            If oImportfromExcel.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ListModels()
            End If
            oImportfromExcel = Nothing

        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Shows row 0 of LinkdedSymbols and resets the paging Tags: Next.Tag holds the row Next will
    ''' show, Prv.Tag the row Prev will show, and DeleteLinkedSymbol.Tag the row on screen. With
    ''' three rows, Next is enabled with Tag 1 and Prev is disabled; with one row both are disabled;
    ''' with no rows or Nothing the no-symbols label appears and delete is disabled. The panel is
    ''' enabled in every case.
    ''' </summary>
    Private Sub ShowFirstSymbol()
        PanelLinkedSymbols.Enabled = True
        If LinkdedSymbols IsNot Nothing Then
            If LinkdedSymbols.Rows.Count > 0 Then
                lblNoLinkedSymbols.Visible = False
                ToolStripButtonDeleteLinkedSymbol.Enabled = True
                If LinkdedSymbols.Rows.Count > 1 Then
                    ToolStripButtonPrvSymbol.Enabled = False
                    ToolStripButtonNextSymbol.Enabled = True
                    ToolStripButtonNextSymbol.Tag = 1
                    ToolStripButtonPrvSymbol.Tag = 0
                Else
                    ToolStripButtonPrvSymbol.Enabled = False
                    ToolStripButtonNextSymbol.Enabled = False
                End If

                Dim LibraryID As String = LinkdedSymbols.Rows(0)(0)
                Dim SymbolID As String = LinkdedSymbols.Rows(0)(1)
                If PopulateSymbols(SymbolID, LibraryID) = False Then
                End If
                ToolStripButtonDeleteLinkedSymbol.Tag = 0
            Else
                lblNoLinkedSymbols.Visible = True
                ToolStripButtonDeleteLinkedSymbol.Enabled = False
                ToolStripButtonPrvSymbol.Enabled = False
                ToolStripButtonNextSymbol.Enabled = False
            End If
        Else
            lblNoLinkedSymbols.Visible = True
            ToolStripButtonDeleteLinkedSymbol.Enabled = False
            ToolStripButtonPrvSymbol.Enabled = False
            ToolStripButtonNextSymbol.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Looks up the library row, takes the menu file name from column 3 and the library name from
    ''' column 2, opens that library's data and resolves the symbol's Path folder to a gif. For
    ''' sub-systems the library and image roots sit under SubSystemDataPath; otherwise they sit in
    ''' the menu file's folder under SymbolLibraryPath.
    ''' </summary>
    Private Function PopulateSymbols(ByVal LibraryID As String, ByVal symbolName As String) As Boolean
        Dim mvarLibraryDetail As DataTable = mvarHyDrawGenData.GetLibraryDetail(LibraryID)
        If mvarLibraryDetail.Rows.Count = 0 Then
            PictureSymbol.Image = PictureSymbol.ErrorImage
            Return False
        End If
        Dim mvarMenuFileName As String = mvarLibraryDetail.Rows(0)(3)
        Dim mvarLibraryName As String = mvarLibraryDetail.Rows(0)(2)
        Dim FullPath As String

        Dim oUtility As New CUtility
        Dim oImagePath As String
        If mvarIsSubSystem = True Then
            FullPath = oUtility.SubSystemDataPath & "\MenuData\" & mvarLibraryName
            oImagePath = oUtility.SubSystemDataPath & "\Symbols"
        Else
            FullPath = "\" & mvarMenuFileName & "\MenuData\" & mvarLibraryName
            FullPath = oUtility.SymbolLibraryPath & FullPath
            oImagePath = oUtility.SymbolLibraryPath & "\" & mvarMenuFileName & "\Symbols"
        End If

        Dim oLibraryData As New LibrariesData(FullPath, oUtility.DataPath, Nothing)

        Dim oData As DataTable = oLibraryData.GetSymbolDetailsByDrawingName(symbolName)
        ' The library data is disposed straight after its one query, before any image work.
        oLibraryData.Dispose()
        oLibraryData = Nothing

        Dim oPath As String = String.Empty
        ' False comes only from a missing library row or a Nothing result; an empty result shows
        ' the error image yet returns True, and an empty Path leaves the previous image in place.
        If oData IsNot Nothing Then
            If oData.Rows.Count > 0 Then
                oPath = oData.Rows(0).Item("Path")
                If oPath <> String.Empty Then
                    ' The image sits in a folder named after Path, inside a subfolder named Path
                    ' plus gif: Path Valves and symbol V1 give Symbols\Valves\Valvesgif\V1.gif.
                    ' LoadAsync loads it in the background, and the PictureBox shows its error
                    ' image if loading fails.
                    oImagePath = oImagePath & "\" & oPath & "\" & oPath & "gif\" & symbolName & ".gif"
                    PictureSymbol.LoadAsync(oImagePath)
                End If
            Else
                PictureSymbol.Image = PictureSymbol.ErrorImage
            End If
        Else
            PictureSymbol.Image = PictureSymbol.ErrorImage
            Return False
        End If
        oUtility = Nothing
        Return True
    End Function

    Private Sub ToolStripButtonNextSymbol_Click(sender As Object, e As EventArgs) Handles ToolStripButtonNextSymbol.Click
        ' Shows the row stored in Next.Tag, makes it the delete target and points Prev at the row
        ' before it, keeping Next enabled only while rows remain. With three rows, clicking Next
        ' on row 1 shows row 2, sets Prev.Tag to 1 and disables Next, because 3 is not greater
        ' than 3.
        Dim rowID As Integer = ToolStripButtonNextSymbol.Tag
        Dim LibraryID As String = LinkdedSymbols.Rows(rowID)(0)
        Dim SymbolID As String = LinkdedSymbols.Rows(rowID)(1)
        If PopulateSymbols(SymbolID, LibraryID) = False Then
        End If
        ToolStripButtonDeleteLinkedSymbol.Tag = rowID
        ToolStripButtonPrvSymbol.Enabled = True
        ToolStripButtonPrvSymbol.Tag = rowID - 1
        If LinkdedSymbols.Rows.Count > rowID + 1 Then
            ToolStripButtonNextSymbol.Enabled = True
            ToolStripButtonNextSymbol.Tag = rowID + 1
        Else
            ToolStripButtonNextSymbol.Enabled = False
        End If

    End Sub

    Private Sub ToolStripButtonPrvSymbol_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPrvSymbol.Click
        ' Shows the row in Prv.Tag and moves both Tags back one. From row 2, a click shows row 1
        ' with Next.Tag 2 and Prev.Tag 0; a second click shows row 0, and since 0 minus 1 is below
        ' 0, Prev is disabled with Tag 0. Next is always re-enabled because a later row exists.
        Dim rowID As Integer = ToolStripButtonPrvSymbol.Tag
        Dim LibraryID As String = LinkdedSymbols.Rows(rowID)(0)
        Dim SymbolID As String = LinkdedSymbols.Rows(rowID)(1)
        If PopulateSymbols(SymbolID, LibraryID) = False Then
        End If
        ToolStripButtonDeleteLinkedSymbol.Tag = rowID
        ToolStripButtonNextSymbol.Tag = rowID + 1
        ToolStripButtonNextSymbol.Enabled = True
        If rowID - 1 >= 0 Then
            ToolStripButtonPrvSymbol.Enabled = True
            ToolStripButtonPrvSymbol.Tag = rowID - 1
        Else
            ToolStripButtonPrvSymbol.Tag = 0
            ToolStripButtonPrvSymbol.Enabled = False
        End If


    End Sub

    Private Sub ToolStripButtonDeleteLinkedSymbol_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDeleteLinkedSymbol.Click
        If MsgBox(resManager.GetString("SymbolLinkWillBeDeletedPermanentlyClickOkToContinue"), MsgBoxStyle.OkCancel, Me.Text) = MsgBoxResult.Ok Then
            ' The row to delete is the one on screen, held in DeleteLinkedSymbol.Tag. After a
            ' successful delete, the list is reloaded through the model code of mvarModelCodeID
            ' and the viewer restarts at row 0, which rebuilds every Tag; a failed delete changes
            ' nothing.
            Dim rowID As Integer = ToolStripButtonDeleteLinkedSymbol.Tag
            Dim LibraryID As String = LinkdedSymbols.Rows(rowID)(0)
            Dim SymbolID As String = LinkdedSymbols.Rows(rowID)(1)
            If mvarComponentData.DeleteModelCodeSymbolLink(mvarModelCodeID, LibraryID, SymbolID) = True Then
                PictureSymbol.Image = Nothing
                LinkdedSymbols = mvarComponentData.GetSymbolNamesFromModelCode(mvarComponentData.GetModelCodebyModelCodeID(mvarModelCodeID))
                ShowFirstSymbol()
            End If
        End If
    End Sub

    Private Sub oLinkData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles oLinkData.Click
        ' Opens the symbol picker for the selected component type, resolves the chosen library's
        ' folder the same way PopulateSymbols does, reads the rows for the selected drawing names
        ' and links each one to the current model code. It exits early, without reloading, when
        ' the library has no detail row; otherwise the linked list is reloaded on OK even if
        ' nothing was selected.
        outility = New CUtility
        LinkedSymbol.SetResourceManager(resManager)
        Dim mvarLinkedSymbol As New LinkedSymbol(SelectedComponentTypeID, mvarIsSubSystem)

        If mvarLinkedSymbol.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim oSymbolList As Collection = mvarLinkedSymbol.SelectedSymbols
            Dim olibrary As String = mvarLinkedSymbol.SelectedLibrary
            If oSymbolList.Count > 0 Then

                Dim LibraryID As String = mvarHyDrawGenData.GetLibraryID(olibrary)
                Dim mvarLibraryDetail As DataTable = mvarHyDrawGenData.GetLibraryDetail(LibraryID)
                If mvarLibraryDetail.Rows.Count = 0 Then Exit Sub
                Dim mvarMenuFileName As String = mvarLibraryDetail.Rows(0)(3)
                Dim mvarLibraryName As String = mvarLibraryDetail.Rows(0)(2)
                Dim FullPath As String

                If mvarIsSubSystem = True Then
                    FullPath = outility.SubSystemDataPath & "\MenuData\" & mvarLibraryName
                Else
                    FullPath = "\" & mvarMenuFileName & "\MenuData\" & mvarLibraryName
                    FullPath = outility.SymbolLibraryPath & FullPath
                End If

                Dim oLibraryData As New LibrariesData(FullPath, String.Empty, Nothing)

                Dim oData As DataTable = oLibraryData.FetchDataTablebyDrawingNames(oSymbolList)
                oLibraryData.Dispose()
                oLibraryData = Nothing
                For Each DRow As DataRow In oData.Rows
                    Dim oDrawingName As String = DRow.Item("DrawingName")
                    mvarComponentData.LinkComponentToSymbol(oDrawingName, mvarModelCodeID, LibraryID)
                Next
            End If
            LinkdedSymbols = mvarComponentData.GetSymbolNamesFromModelCode(mvarComponentData.GetModelCodebyModelCodeID(mvarModelCodeID))
            ShowFirstSymbol()
        End If


    End Sub


#Region "Document Comboboxes button click"
    ''' <summary>
    ''' Prompts only when nothing is being populated and the editor reports a change. Yes saves
    ''' through SaveModelData and returns False only if oLeaveRow is set afterwards; No sets
    ''' oIsPopulating and clears the selection. Every other path returns True. The handlers below
    ''' read oLeaveRow rather than this result.
    ''' </summary>
    Public Function IsSaveChanges() As Boolean
        If oIsPopulating = False Then
            If EditModelPropertiesctl.IsAnyChange() = True Then
                Dim Answer As MsgBoxResult = MsgBox(resManager.GetString("DoYouWantToSaveChangesof") + " " + Me.Text + "?", MsgBoxStyle.YesNo, Me.Text)
                If Answer = vbYes Then
                    SaveModelData(Nothing, Nothing)
                    If oLeaveRow = True Then
                        oIsPopulating = False
                        Return False
                    Else
                        Return True
                    End If
                Else
                    oIsPopulating = True
                    ClearSelection()
                    Return True
                End If
            End If
        End If
        Return True
    End Function

    Private Sub DGVModelProperties_RowLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGVModelProperties.RowLeave
        ' oIsPopulating is reset right away, so a True set by declining the save lasts only
        ' through this row change.
        IsSaveChanges()
        oIsPopulating = False
    End Sub

    Private Sub DGVModelProperties_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DGVModelProperties.RowValidating
        ' RowValidating follows RowLeave, so when the save in RowLeave set oLeaveRow, the row
        ' change is cancelled and the grid stays on the edited row. oIsPopulating is raised so
        ' that the next IsSaveChanges call skips its prompt.
        If oLeaveRow = True Then
            e.Cancel = True
            oLeaveRow = False
            oIsPopulating = True
        End If
    End Sub
    Private Sub cmbApplication_Enter(sender As Object, e As EventArgs) Handles cmbApplication.Enter
        ' The same guard runs on entering each filter box: when oLeaveRow is set, both flags are
        ' reset and focus goes back to the property editor.
        IsSaveChanges()
        If oLeaveRow = True Then
            oLeaveRow = False
            oIsPopulating = False
            EditModelPropertiesctl.Focus()
        Else
        End If
    End Sub

    Private Sub cmbCompTypeSearch_Enter(sender As Object, e As EventArgs) Handles cmbCompTypeSearch.Enter
        IsSaveChanges()
        If oLeaveRow = True Then
            oLeaveRow = False
            oIsPopulating = False
            EditModelPropertiesctl.Focus()
        Else
        End If
    End Sub

    Private Sub CmbManufacturer_Enter(sender As Object, e As EventArgs) Handles CmbManufacturer.Enter
        IsSaveChanges()
        If oLeaveRow = True Then
            oLeaveRow = False
            oIsPopulating = False
            EditModelPropertiesctl.Focus()
        Else
        End If
    End Sub

    Private Sub TxtModelCode_Enter(sender As Object, e As EventArgs) Handles TxtModelCode.Enter
        IsSaveChanges()
        If oLeaveRow = True Then
            oLeaveRow = False
            oIsPopulating = False
            EditModelPropertiesctl.Focus()
        Else
        End If
    End Sub

    Private Sub ManageModelData_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        ' Leaving the form drops the selection without a save prompt.
        ClearSelection()
    End Sub

    Private Sub ManageModelData_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The form stays open when oLeaveRow is set after the save prompt, and the flags are reset
        ' so the next close attempt prompts again.
        IsSaveChanges()
        If oLeaveRow = True Then
            oLeaveRow = False
            oIsPopulating = False
            e.Cancel = True
        End If
    End Sub
#End Region
    Public Sub RefreshModelData()
        ' The old application index is kept so it can be compared after the reset.
        Dim IsApplicationChanged As Integer = cmbApplication.SelectedIndex
        ' Nothing happens when all three filters already show their first entry.
        If IsApplicationChanged <> 0 Or
            CmbManufacturer.SelectedIndex <> 0 Or
            cmbCompTypeSearch.SelectedIndex <> 0 Then

            cmbApplication.SelectedIndex = 0
            mvarApplicationID = mvarHyDrawGenData.GetApplicationID(cmbApplication.Text)
            ' Assigning an index the combo already had raises no SelectedIndexChanged, so
            ' component types, manufacturers and models are reloaded here only in that case.
            If IsApplicationChanged = cmbApplication.SelectedIndex Then
                PopulateCompTypes()
                PopulateManufacturers(mvarApplicationID)
                ListModels()
            End If
            DGVModelProperties.ClearSelection()
        End If

    End Sub

    Public Sub SelectDGVRow()
        ' Scrolls to the top and selects the first row; an empty grid is left alone.
        If DGVModelProperties.Rows.Count > 0 Then
            DGVModelProperties.FirstDisplayedScrollingRowIndex = 0
            DGVModelProperties.Rows(0).Selected = True
        End If
    End Sub

    Private Sub CBRecords_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBRecords.SelectedIndexChanged
        ' A new page size restarts at page 1 before relisting.
        pageCounter = 1
        ListModels()
    End Sub

    Private Sub LinkNxt_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkNxt.LinkClicked
        pageCounter = pageCounter + 1
        LblCurrentNum.Text = pageCounter

        ' The window moves forward by recordLen: with 10 per page, page 1 covers 0 to 9 and page 2
        ' covers 10 to 19. Grid rows are filled from index 0 while source indexes run from
        ' startIndex to endIndex.
        startIndex = endIndex + 1
        endIndex = endIndex + recordLen

        'populate the datagridview
        Dim rowIndex As Integer = 0
        For i As Integer = startIndex To endIndex
            addDataRowsToDGVModelProperties(rowIndex, i)
            rowIndex += 1
        Next
        ' Rows are sorted on column 1 ascending and the selection is dropped, and the editor and
        ' symbol preview are cleared further down.
        DGVModelProperties.Sort(DGVModelProperties.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
        DGVModelProperties.Rows(0).Selected = False
        DGVModelProperties.ClearSelection()

        LinkPrev.Enabled = True
        ' This is the last page once endIndex reaches the last row: with 25 rows, page 3 ends at
        ' 29, which is beyond 24, and with 20 rows page 2 ends at 19. A page with blank rows is
        ' sorted descending.
        If endIndex >= tempTable.Rows.Count - 1 Then LinkNxt.Enabled = False
        If endIndex > tempTable.Rows.Count - 1 Then
            DGVModelProperties.Sort(DGVModelProperties.Columns(1), System.ComponentModel.ListSortDirection.Descending)
        End If

        EditModelPropertiesctl.Clear()
        PictureSymbol.Image = Nothing
    End Sub

    Private Sub LinkPrev_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkPrev.LinkClicked
        pageCounter = pageCounter - 1
        LblCurrentNum.Text = pageCounter

        ' The window moves back by recordLen: a page covering 20 to 29 with 10 per page becomes 10
        ' to 19.
        endIndex = startIndex - 1
        startIndex = startIndex - recordLen

        Dim rowIndex As Integer = 0
        For i As Integer = startIndex To endIndex
            addDataRowsToDGVModelProperties(rowIndex, i)
            rowIndex += 1
        Next
        DGVModelProperties.Sort(DGVModelProperties.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
        DGVModelProperties.Rows(0).Selected = False
        DGVModelProperties.ClearSelection()

        LinkNxt.Enabled = True
        ' Next is always re-enabled, and Prev is disabled once the window starts at 0.
        If startIndex < 0 + 1 Then
            LinkPrev.Enabled = False
        End If

        EditModelPropertiesctl.Clear()
        PictureSymbol.Image = Nothing
    End Sub


End Class
End Namespace

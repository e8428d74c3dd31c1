' Provides the model-properties grid's menu commands for linking and unlinking CAD files,
' documents and accessories, plus the handlers for the two filter text boxes. Each link or remove
' command loops over the grid's selected rows, reads the model ID from cell 0 and makes one data
' call per row, then shows a localized message. The link commands first show a modal picker and
' act only when it returns OK. The CAD commands create their own GeometryData and dispose it after
' the loop, while the document and accessory commands use the form's mvarComponentData.
Imports System.Data.OleDb
Imports VestLocalization
Imports System.Security.Principal
Imports System.Drawing.Drawing2D
Imports HyDrawSystem
Imports HyDrawSystem.Utilities
Imports HyDrawLibraryManager_AddGeometry
Namespace FenroVel
Partial Public Class ManageModelData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the CAD-file picker and, on OK, links the chosen file to every selected model. The
    ''' resource manager is handed to the dialog type before the instance is built.
    ''' </summary>
    Private Sub LinkCADFilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkCADFilesToolStripMenuItem.Click
        Dim CADLinkFrm As fLinkCADFile
        fLinkCADFile.SetResourceManager(resManager)
        CADLinkFrm = New fLinkCADFile()
        Dim ret As DialogResult = CADLinkFrm.ShowDialog
        If ret = Windows.Forms.DialogResult.OK Then
            ' One GeometryData serves the whole loop and is disposed once after it.
            Dim oGeoData As GeometryData = New GeometryData("", Nothing)
            Dim oLinkedDocument As LinkedDocument
            oLinkedDocument = CADLinkFrm.SelectedCADFile
            Dim ctrl As Integer
            Dim ModelID As String
            For ctrl = 0 To DGVModelProperties.SelectedRows.Count - 1
                Dim nRow As Integer
                ' SelectedRows is indexed by selection order, so the grid row index is taken from
                ' it and cell 0 of that row supplies the model ID.
                nRow = DGVModelProperties.SelectedRows(ctrl).Index
                ModelID = DGVModelProperties.Rows(nRow).Cells(0).Value
                ' A Nothing selection skips the insert for every row, but the message below is
                ' still shown.
                If Not oLinkedDocument Is Nothing Then
                    ' CInt requires cell 0 to hold a value convertible to Integer.
                    oGeoData.InsertLinkData(oLinkedDocument.FileName, CInt(ModelID))
                End If
            Next
            oGeoData.Dispose()
            MsgBox(resManager.GetString("CadFilesSuccessfullyLinkedForTheSelectedModels"), vbOKOnly, resManager.GetString("LinkCADFiles"))
        End If
    End Sub

    ''' <summary>
    ''' Deletes the CAD link of each selected model, counting the rows that had none so the right
    ''' message can be chosen.
    ''' </summary>
    Private Sub RemoveCADFilesStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveCADFilesStripMenuItem.Click
        Dim oGeoData As GeometryData = New GeometryData("", Nothing)
        Dim RowsNotDeleted As Integer = 0

        Dim ctrl As Integer
        Dim ModelID As String
        For ctrl = 0 To DGVModelProperties.SelectedRows.Count - 1
            Dim nRow As Integer
            nRow = DGVModelProperties.SelectedRows(ctrl).Index
            ModelID = DGVModelProperties.Rows(nRow).Cells(0).Value
            ' The link is looked up first, so a model with no CAD link is counted rather than sent
            ' to the delete call.
            Dim oDT As DataTable = oGeoData.GetCADFileIDFromModelID(ModelID)
            If (oDT.Rows.Count > 0) Then
                oGeoData.DeleteCADFileIDFromModelID(ModelID)
            Else
                RowsNotDeleted = RowsNotDeleted + 1
            End If
        Next
        oGeoData.Dispose()
        ' With 3 rows selected and none linked, RowsNotDeleted is 3 and the "no linked CAD file"
        ' message is shown. If 1 of the 3 is linked, RowsNotDeleted is 2 and the success message
        ' is shown. With no rows selected, 0 = 0 gives the "no linked" message.
        If DGVModelProperties.SelectedRows.Count = RowsNotDeleted Then
            MsgBox(resManager.GetString("SelectedRowHasNoAnyLinkedCADFile"), vbOKOnly, resManager.GetString("RemoveCADFiles"))
        Else
            MsgBox(resManager.GetString("CadFilesSuccessfullyDeletedForTheSelectedModels"), vbOKOnly, resManager.GetString("RemoveCADFiles"))
        End If
    End Sub


    ''' <summary>
    ''' Follows the same count-and-compare pattern as the CAD removal, but uses the shared
    ''' mvarComponentData, so nothing is disposed here.
    ''' </summary>
    Private Sub RemoveDocsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveDocsToolStripMenuItem.Click
        Dim RowsNotDeleted As Integer = 0
        Dim ctrl As Integer
        Dim ModelID As String
        For ctrl = 0 To DGVModelProperties.SelectedRows.Count - 1
            Dim nRow As Integer
            nRow = DGVModelProperties.SelectedRows(ctrl).Index
            ModelID = DGVModelProperties.Rows(nRow).Cells(0).Value
            Dim oDT As DataTable = mvarComponentData.GetDocumentIDFromModelCodeID(ModelID)
            If (oDT.Rows.Count > 0) Then
                mvarComponentData.DeleteDocumentIDFromModelCodeID(ModelID)
            Else
                RowsNotDeleted = RowsNotDeleted + 1
            End If
        Next
        If DGVModelProperties.SelectedRows.Count = RowsNotDeleted Then
            MsgBox(resManager.GetString("SelectedRowHasNoAnyLinkedDocument"), vbOKOnly, resManager.GetString("RemoveDocuments"))
        Else
            MsgBox(resManager.GetString("DocumentSuccessfullyDeletedForTheSelectedModels"), vbOKOnly, resManager.GetString("RemoveDocuments"))
        End If
    End Sub

    ''' <summary>
    ''' Shows the document picker and, on OK, resolves the chosen file name to a document ID and
    ''' links it to each selected model.
    ''' </summary>
    Private Sub LinkDocsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkDocsToolStripMenuItem.Click
        Dim DocFrm As FLinkDocument
        FLinkDocument.SetResourceManager(resManager)
        DocFrm = New FLinkDocument()
        Dim ret As DialogResult = DocFrm.ShowDialog
        If ret = Windows.Forms.DialogResult.OK Then
            Dim FileName As String = DocFrm.SelectedFileName
            Dim ctrl As Integer
            Dim ModelID As String
            For ctrl = 0 To DGVModelProperties.SelectedRows.Count - 1
                Dim nRow As Integer
                nRow = DGVModelProperties.SelectedRows(ctrl).Index
                ModelID = DGVModelProperties.Rows(nRow).Cells(0).Value
                If Not FileName Is Nothing Then
                    Dim DocID As Integer
                    ' The ID lookup sits inside the loop, so it is repeated for each selected row
                    ' with the same file name.
                    DocID = mvarComponentData.GetDocumentID(FileName)
                    mvarComponentData.InsertDocsLink(ModelID, DocID)
                End If
            Next
            MsgBox(resManager.GetString("DocumentSuccessfullyLinkedForTheSelectedModels"), vbOKOnly, resManager.GetString("LinkDocuments"))
        End If
    End Sub


    ''' <summary>
    ''' Opens the accessory picker for mvarApplicationID with an empty model code name. On OK, every
    ''' chosen model code is linked as an accessory of every selected model.
    ''' </summary>
    Private Sub LinkAccessoriesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkAccessoriesToolStripMenuItem.Click
        Dim FrmLinkModelCode As AddModelAccessoryLink
        Dim ModelCodeName As String = String.Empty
        AddModelAccessoryLink.SetResourceManager(resManager)
        FrmLinkModelCode = New AddModelAccessoryLink(mvarApplicationID, ModelCodeName)
        Dim ret As DialogResult = FrmLinkModelCode.ShowDialog

        If ret = Windows.Forms.DialogResult.OK Then
            Dim ModelNo() As String = FrmLinkModelCode.SelectedModelCode
            ' An empty selection skips all inserts, and no message is shown.
            If ModelNo.Length > 0 Then
                Dim ctrl As Integer
                Dim ModelID As String

                For ctrl = 0 To DGVModelProperties.SelectedRows.Count - 1
                    Dim nRow As Integer
                    nRow = DGVModelProperties.SelectedRows(ctrl).Index
                    ModelID = DGVModelProperties.Rows(nRow).Cells(0).Value
                    Dim AccessoryModelCodeID As Integer

                    ' Gives one insert per pair: 2 selected rows and 3 chosen codes make 6
                    ' InsertAccessoryLink calls, each with a third argument of 1.
                    For index As Integer = 0 To ModelNo.Length - 1
                        AccessoryModelCodeID = mvarComponentData.getModelCodeIDbyModelCode(ModelNo(index))
                        mvarComponentData.InsertAccessoryLink(CInt(ModelID), AccessoryModelCodeID, 1)
                    Next
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-lists the models for the new filter text, and only then sets oIsPopulating to True.
    ''' </summary>
    Private Sub TxtModelFamily_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtModelFamily.TextChanged
        ListModels()
        oIsPopulating = True
    End Sub
    Private Sub TxtModelFamily_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtModelFamily.Enter
        ' When oLeaveRow is True after IsSaveChanges, both flags are cleared and focus goes to
        ' EditModelPropertiesctl instead of staying in the filter box.
        IsSaveChanges()
        If oLeaveRow Then
            oLeaveRow = False
            oIsPopulating = False
            EditModelPropertiesctl.Focus()
        Else

        End If
    End Sub

    ''' <summary>
    ''' Follows the same order as the model-family filter: list first, then set oIsPopulating.
    ''' </summary>
    Private Sub TxtPartNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPartNumber.TextChanged
        ListModels()
        oIsPopulating = True
    End Sub

    ''' <summary>
    ''' Follows the same save check and focus redirect as TxtModelFamily_Enter.
    ''' </summary>
    Private Sub TxtPartNumber_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPartNumber.Enter
        IsSaveChanges()
        If oLeaveRow Then
            oLeaveRow = False
            oIsPopulating = False
            EditModelPropertiesctl.Focus()
        Else

        End If
    End Sub
End Class
End Namespace

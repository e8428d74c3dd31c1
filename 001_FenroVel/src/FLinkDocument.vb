' Implements a document-picker form. Loading it opens a ComponentData instance and fills the
' category box from its document descriptions. Each change to the category or the file-name text
' runs the search again and refills the results grid. The ComponentData instance is recreated
' after the add-documents dialog closes and is disposed when the form closes. SetResourceManager
' must be called before the form is constructed, because the constructor and the handlers read the
' shared manager.
Imports VestLocalization
Imports System.Windows.Forms
Imports System.IO
Imports System.Data
Imports System.Drawing.Drawing2D
Namespace FenroVel
Public Class FLinkDocument
    Private CompDataObject As ComponentData
    Private strFileName As String
    ''' <summary>
    ''' Shared, so one call to SetResourceManager serves every instance of this form.
    ''' </summary>
    Private Shared resManager As ResManager
    Public Shared Sub SetResourceManager(ByVal oResourceManager As ResManager)
        resManager = oResourceManager
    End Sub
    Public ReadOnly Property SelectedFileName() As String
        Get
            Return strFileName
        End Get
    End Property
    Private Sub FLinkDocument_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not CompDataObject Is Nothing Then
            CompDataObject.Dispose()
            CompDataObject = Nothing
        End If
    End Sub
    Private Sub FManageDocs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CompDataObject = New ComponentData("", Nothing)
        Dim dt As DataTable = CompDataObject.GetDocumentDescriptions
        ' Index 0 is always the localized all-categories entry, and populateDocsList treats index
        ' 0 as no category filter.
        cmbSearchCategory.Items.Add(resManager.GetString("AllCategories"))
        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            cmbSearchCategory.Items.Add(dt.Rows(i).Item(0))
        Next
        If cmbSearchCategory.Items.Count > 0 Then
            ' Setting SelectedIndex raises SelectedIndexChanged, and that handler runs the first
            ' search.
            cmbSearchCategory.SelectedIndex = 0
        End If
        ' Clearing the grid's initial selection means OK shows the prompt until the user picks a
        ' row.
        If Me.DGVSearchResults.SelectedRows.Count > 0 Then
            Me.DGVSearchResults.SelectedRows.Item(0).Selected = False
        End If
    End Sub
    Private Sub populateCategories()
        Dim index As Integer
        Dim dt As DataTable = CompDataObject.GetDocumentDescriptions
        ' Keeps the current category so it can be restored after the list is rebuilt; any
        ' exception from restoring it is ignored.
        Dim strLast As String = cmbSearchCategory.Text
        cmbSearchCategory.Items.Clear()
        cmbSearchCategory.Items.Add(resManager.GetString("AllCategories"))
        For index = 0 To dt.Rows.Count - 1
            cmbSearchCategory.Items.Add(dt.Rows(index).Item(0))
        Next
        If strLast <> String.Empty Then
            Try
                cmbSearchCategory.Text = strLast
            Catch objError As System.Exception

            End Try
        End If
    End Sub
    Private Sub populateDocsList()
        Dim dt As DataTable
        Dim i As Integer
        Dim j As Integer
        Dim RowIndex As Integer
        Me.DGVSearchResults.Rows.Clear()
        ' Index 0 sends an empty category, so the search covers every category and filters only by
        ' the file-name text.
        If cmbSearchCategory.SelectedIndex = 0 Then
            dt = CompDataObject.GetDocuments(String.Empty, txtSearchFileName.Text)
        Else
            dt = CompDataObject.GetDocuments(cmbSearchCategory.Text, txtSearchFileName.Text)
        End If
        If Not dt Is Nothing Then
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    RowIndex = DGVSearchResults.Rows.Add()
                    ' Stops at Count - 2, so the table's last column is never copied. Each other
                    ' value is written to the grid cell whose column name matches the table
                    ' column, so grid and table column names must agree.
                    For j = 0 To dt.Columns.Count - 2
                        DGVSearchResults.Rows(RowIndex).Cells(dt.Columns(j).ColumnName).Value = dt.Rows(i).Item(j).ToString
                    Next
                Next
                lblResultStatus.Visible = False
            Else
                ' The no-results label appears only for an empty table; a Nothing table leaves the
                ' label as it was.
                lblResultStatus.Visible = True
            End If

            dt = Nothing
        End If
        DGVSearchResults.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Adds one child node per subdirectory, keyed by full path, and recurses, so every node gets
    ''' ImageIndex 0. DoEvents lets the UI process messages during deep scans.
    ''' </summary>
    Private Sub ScanFolderForSubFolder(ByRef Folder As DirectoryInfo, ByVal Node As TreeNode)
        Dim objChildFolder As DirectoryInfo
        Dim objChildNode As TreeNode
        Dim objFiles() As DirectoryInfo
        objFiles = Folder.GetDirectories
        Node.ImageIndex = 0
        If objFiles.Length > 0 Then
            For Each objChildFolder In objFiles
                System.Windows.Forms.Application.DoEvents()
                objChildNode = Node.Nodes.Add(objChildFolder.FullName, objChildFolder.Name)
                ScanFolderForSubFolder(objChildFolder, objChildNode)
            Next
        End If
        objFiles = Nothing
    End Sub

    Private Sub cmbSearchCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSearchCategory.SelectedIndexChanged
        populateDocsList()
    End Sub

    Private Sub txtSearchFileName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchFileName.TextChanged
        populateDocsList()
    End Sub

    Private Sub butAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAddNew.Click
        fAddDocuments.SetResourceManager(resManager)
        Dim objDoc As fAddDocuments = New fAddDocuments()
        objDoc.ShowDialog()
        objDoc.Dispose()
        ' Disposing and recreating the data object, then refilling both lists, makes categories
        ' and documents added in the dialog visible.
        If Not CompDataObject Is Nothing Then
            CompDataObject.Dispose()
            CompDataObject = Nothing
        End If
        CompDataObject = New ComponentData("", Nothing)
        populateCategories()
        populateDocsList()
    End Sub

    Private Sub ButOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        If DGVSearchResults.SelectedRows.Count = 0 Then
            MsgBox(resManager.GetString("SelectDocument_Msg"), MsgBoxStyle.OkOnly, Me.Text)
        Else
            ' Only the first selected row is used, and its FileName cell becomes SelectedFileName.
            strFileName = CStr(DGVSearchResults.SelectedRows.Item(0).Cells("FileName").Value)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' resManager must already be set, or UpdateFromResourceFile is called on Nothing.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub
End Class
End Namespace

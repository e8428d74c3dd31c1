' Records documents through ComponentData, either from files in a local or network folder or from
' a web address. In folder mode, choosing a root folder builds a complete subfolder tree, clicking
' a node lists that folder's files, and OK searches the selected folder again for each checked
' file name. Each file found is inserted, or overwritten after confirmation, with its folder
' stored relative to the root. In web mode the URL is split into host, path and file name and
' stored the same way with the last flag set to True. The chosen mode and the last root folder
' persist in My.Settings, and the tree nodes are drawn by hand.
Imports System.IO
Imports VestLocalization
Imports HyDraw_ClientControls
Imports HyDrawComponent
Imports HyDrawComponent.ImportModelData

Namespace FenroVel

''' <summary>Add new documents.</summary>
''' <remarks>Possibility to Add a new document to the database.</remarks>
Public Class fAddDocuments
    ''' <summary>
    ''' Shared with ListView1 as its ListViewItemSorter, so changing SortColumn or Order here
    ''' affects the next ListView1.Sort().
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' Scratch reference reused by FAddDocs_Load to build both columns and by PopulateFileList as
    ''' its loop variable.
    ''' </summary>
    Private columnheader As ColumnHeader
    ''' <summary> Resource manager providing language dependent strings.</summary>
    Private Shared resManager As ResManager

    ''' <summary>
    ''' Sets the string resource manager for the form.
    ''' </summary>
    Public Overloads Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        ' Must be called before the form is constructed, because New and most handlers read this
        ' shared manager.
        resManager = oResourceManager

    End Sub

    Public emptyfield As Boolean = False
    Private Const TVM_SETEXTENDEDSTYLE As Integer = &H112C
    Private Const TVS_EX_DOUBLEBUFFER As Integer = 4
    Private Declare Function SendMessageA Lib "User32" (ByVal hwnd As IntPtr, ByVal m As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    Private count As Integer

    ''' <summary>
    ''' Asks the native tree view to double-buffer its drawing. DoubleBuffered is True here because
    ''' New sets OptimizedDoubleBuffer, so the message is sent; without that style, no message is
    ''' sent.
    ''' </summary>
    Private Sub UpdateExtendedStyles()
        Dim exStyle As Integer = 0
        If Me.DoubleBuffered Then exStyle = exStyle Or TVS_EX_DOUBLEBUFFER
        If exStyle <> 0 Then
            ' wParam is the mask of extended styles to change and lParam holds their new values,
            ' so only the double-buffer bit is touched.
            SendMessageA(trvSubFolder.Handle, TVM_SETEXTENDEDSTYLE, New IntPtr(TVS_EX_DOUBLEBUFFER), New IntPtr(exStyle))
        End If
    End Sub

    ''' <summary>
    ''' Runs once the form's handle exists. Reading trvSubFolder.Handle inside UpdateExtendedStyles
    ''' creates the tree's handle if it does not exist yet.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        UpdateExtendedStyles()
    End Sub

    ''' <summary>
    ''' Loads the tree only for a non-empty path. The path is saved as LastPath even if it is empty,
    ''' so the next Shown event reloads it.
    ''' </summary>
    Private Sub ButBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButBrowse.Click
        FolderBrowserDialog.Description = resManager.GetString("SelectFolder")
        FolderBrowserDialog.SelectedPath = My.Settings.LastPath
        FolderBrowserDialog.ShowNewFolderButton = False
        If FolderBrowserDialog.ShowDialog(Me) = DialogResult.OK Then
            TxtPath.Text = FolderBrowserDialog.SelectedPath
            If TxtPath.Text <> String.Empty Then
                ' The form is disabled while the tree is built, because the scan calls DoEvents
                ' and would otherwise let clicks run in the middle of the scan.
                Me.Enabled = False
                LoadFolderList()
                Me.Enabled = True
            End If
            EnableControls()
            My.Settings.LastPath = FolderBrowserDialog.SelectedPath
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Recursively adds one tree node per subfolder, for the whole depth of the folder. Node is
    ''' Nothing only for the root call, whose children go at the top level. Each node's key (Name)
    ''' is the folder's full path, which later code uses as the folder to search.
    ''' </summary>
    Private Sub ScanFolderForSubFolder(ByRef Folder As System.IO.DirectoryInfo, ByVal Node As System.Windows.Forms.TreeNode)
        Dim NewNode As TreeNode
        Dim subFolder As DirectoryInfo
        Dim dirs As DirectoryInfo()
        Try
            dirs = Folder.GetDirectories()
        Catch exp As Exception
            ' A folder whose subfolders cannot be read keeps its node but gets no children, and
            ' the rest of the scan goes on.
            Return
        End Try

        If dirs.Length > 0 Then
            For Each subFolder In dirs
                ' DoEvents lets the window repaint during a long scan. Callers disable the form
                ' first so that no input is handled meanwhile.
                System.Windows.Forms.Application.DoEvents()
                If Node Is Nothing Then
                    NewNode = trvSubFolder.Nodes.Add(subFolder.FullName, subFolder.Name)
                    NewNode.ImageIndex = 0
                Else
                    NewNode = Node.Nodes.Add(subFolder.FullName, subFolder.Name)
                    NewNode.ImageIndex = 0
                End If
                ScanFolderForSubFolder(subFolder, NewNode)
            Next
        End If
        dirs = Nothing
    End Sub

    ''' <summary> Scans the root folder for subfolders. </summary>
    Private Sub LoadFolderList()
        ' The root folder itself gets no node. Its subfolders become the top-level nodes, so files
        ' directly in the root cannot be picked from the tree.
        Dim rootFolder As New System.IO.DirectoryInfo(TxtPath.Text)
        trvSubFolder.Nodes.Clear()
        ScanFolderForSubFolder(rootFolder, Nothing)
        ' The file list is cleared because it belonged to a node of the old tree.
        ListView1.Items.Clear()
    End Sub

    Private Sub TreeView1_AfterCollapse(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles trvSubFolder.AfterCollapse
        ' Ensures that the row on which the mouse is hovering at
        ' collapsing will be unhighlighted.
        e.Node.TreeView.SelectedNode = Nothing
    End Sub

    Private Sub TreeView1_BeforeExpand(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles trvSubFolder.BeforeExpand
        ' Ensures that the row on which the mouse is hovering at
        ' expanding will be unhighlighted.
        e.Node.TreeView.SelectedNode = Nothing
    End Sub

    Private Sub TreeView1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvSubFolder.NodeMouseClick
        If e.Node Is Nothing Then Exit Sub
        ' Only a node that has children is toggled, and only on a single click.
        If e.Node.Nodes.Count > 0 And e.Clicks = 1 Then 'This is for Expand and Collapse FUNCIONALITY (Expand/Collapse with single click)
            If e.Node.IsExpanded = True Then
                e.Node.Collapse()
            Else
                e.Node.Expand()
            End If
        End If
        ' Selected after the toggle, which clears the selection: OK adds from the clicked folder.
        e.Node.TreeView.SelectedNode = e.Node
        ' The list is rebuilt on every click, using the current subfolder option.
        ListView1.Items.Clear()
        PopulateFileList(e.Node.Name, cbIncludeSubFolders.Checked)
        EnableControls()
    End Sub
    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub 'butCancel.Click

    ''' <summary>
    ''' OK is enabled only when a tree node is selected, at least one list item is selected, and the
    ''' category text is not empty. ListView1_ItemChecked and the mode handlers also set
    ''' ButOK.Enabled, so its state depends on whichever of them ran last.
    ''' </summary>
    Public Sub EnableControls()
        If Not trvSubFolder.SelectedNode Is Nothing And ListView1.SelectedItems.Count > 0 And cmbCategory.Text <> String.Empty Then
            ButOK.Enabled = True
        Else
            ButOK.Enabled = False
        End If
    End Sub

    Private Sub LSDocuments_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EnableControls()
    End Sub

    Private Sub TxtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EnableControls()
    End Sub

    ''' <summary>
    ''' In folder mode, each checked name is looked up again on disk under the selected node, so a
    ''' file deleted after listing is reported rather than stored. Web mode is handed to
    ''' AddNewWebDoc.
    ''' </summary>
    Private Sub ButAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOK.Click
        If DocumentOnLAN.Checked Then
            If cmbCategory.Text.Trim = String.Empty Then
                MsgBox(resManager.GetString("SelectDocumentCategory"), MsgBoxStyle.OkOnly, Me.Text)
                ' Setting DialogResult back to None keeps the dialog open so that the user can
                ' pick a category and try again.
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            Dim componentData As New ComponentData("", Nothing)
            Dim filePath As String = String.Empty

            Dim i As Integer
            For i = 0 To ListView1.CheckedItems.Count - 1
                Dim file As String = ListView1.CheckedItems(i).Text
                ' Uses the selected node's Name, which is the folder's full path, so OK needs a
                ' selected node.
                Dim info As New System.IO.DirectoryInfo(trvSubFolder.SelectedNode.Name)
                Dim files() As FileInfo
                If cbIncludeSubFolders.Checked Then
                    ' With subfolders included, a name can match in several folders, and only the
                    ' first match found is stored.
                    files = info.GetFiles(file, SearchOption.AllDirectories)
                Else
                    files = info.GetFiles(file, SearchOption.TopDirectoryOnly)
                End If
                If files.Length > 0 Then
                    ' Example: with TxtPath "C:\Docs", a file in "C:\Docs\A\B" gets subFolderPath
                    ' "A\B", and a file directly in "C:\Docs" gets an empty string.
                    Dim subFolderPath As String = files(0).DirectoryName
                    If subFolderPath = TxtPath.Text Then
                        subFolderPath = String.Empty
                    Else
                        subFolderPath = subFolderPath.Replace(TxtPath.Text + Path.DirectorySeparatorChar, String.Empty)
                    End If
                    If componentData.isDocumentExists(file) Then
                        If MsgBox(file + " " + resManager.GetString("AlreadyExistDoYouWantToOverwrite"), MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
                            ' The old and new names are the same, so only the category and
                            ' location change. False marks a folder document, as opposed to True
                            ' in AddNewWebDoc.
                            If Not componentData.UpdateDocument(file, file, cmbCategory.Text, subFolderPath, TxtPath.Text, False) Then
                                MsgBox(resManager.GetString("ErrorOccurredWhileAddingDocumentDeatils"), MsgBoxStyle.OkOnly, Me.Text)
                            End If
                        End If
                    Else
                        If Not componentData.InsertDocuments(file, cmbCategory.Text, subFolderPath, TxtPath.Text, False) Then
                            MsgBox(resManager.GetString("ErrorOccurredWhileAddingDocumentDeatils"), MsgBoxStyle.OkOnly, Me.Text)
                        End If
                    End If
                Else
                    MsgBox(resManager.GetString("File") + " " + file + " " + resManager.GetString("DoesnotExistInTheSelectedFolder"), MsgBoxStyle.OkOnly, Me.Text)
                End If
            Next
            ' A single ComponentData is shared by the whole loop and disposed only after every
            ' checked file has been handled.
            componentData.Dispose()
            componentData = Nothing
        Else
            AddNewWebDoc()
        End If

    End Sub
    Private Sub GetFileNameAndFolderFromUrl(ByRef FileName As String, ByRef Folder As String, ByRef SubFolder As String, ByVal uri As Uri)
        Try
            Folder = uri.AbsoluteUri.Replace(uri.PathAndQuery, String.Empty)
            Dim fileNameArray As String() = uri.PathAndQuery.Split("/"c)
            FileName = fileNameArray(fileNameArray.Length - 1)
            SubFolder = uri.PathAndQuery.Replace(FileName, String.Empty)
        Catch exp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Setting Checked raises the CheckedChanged handlers, which size the form, show the matching
    ''' panel and save the mode again.
    ''' </summary>
    Private Sub FAddDocs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If My.Settings.IsWebDocSelected = True Then
            WebDocument.Checked = True
        Else
            DocumentOnLAN.Checked = True
            WebDocument.Checked = False
        End If
        columnheader = New ColumnHeader()
        columnheader.Text = resManager.GetString("FileName")
        ListView1.Columns.Add(columnheader)
        columnheader = New ColumnHeader()
        columnheader.Text = resManager.GetString("DateCreated")
        ListView1.Columns.Add(columnheader)
        ' A width of -2 sizes the last column to fill the remaining width of the list.
        columnheader.Width = -2
        PopulateCategories()
    End Sub

    ''' <summary>
    ''' Restores the last root folder only in folder mode, once the form is visible, so the scan
    ''' runs after the dialog has appeared.
    ''' </summary>
    Private Sub fromManageDocuments_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If DocumentOnLAN.Checked Then
            TxtPath.Text = My.Settings.LastPath
            If TxtPath.Text <> String.Empty Then
                Me.Enabled = False
                LoadFolderList()
                Me.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills both category combos from the first column of each description row. Clearing them
    ''' first means a second call does not add duplicate entries.
    ''' </summary>
    Private Sub PopulateCategories()
        Dim componentData As New ComponentData("", Nothing)
        Dim dtDocDescriptions As DataTable = componentData.GetDocumentDescriptions()
        componentData.Dispose()
        componentData = Nothing
        cmbCategory.Items.Clear()
        cmbWebCategory.Items.Clear()
        Dim row As Integer
        For row = 0 To dtDocDescriptions.Rows.Count - 1
            cmbCategory.Items.Add(dtDocDescriptions.Rows(row).Item(0))
            cmbWebCategory.Items.Add(dtDocDescriptions.Rows(row).Item(0))
        Next
    End Sub

    ''' <summary>
    ''' Tag holds the action of the next click: 1 checks every item and switches the caption to
    ''' "None", and 0 unchecks them all. Example: with three files listed and Tag 1, all three
    ''' become checked and Tag becomes 0.
    ''' </summary>
    Private Sub butSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelectAll.Click
        If ListView1.Items.Count > 0 Then
            Dim selectAll As Boolean
            selectAll = CBool(butSelectAll.Tag)
            Dim row As Integer
            For row = 0 To ListView1.Items.Count - 1
                ListView1.Items(row).Checked = True
                If Not selectAll Then
                    ListView1.Items(row).Checked = False
                End If
            Next
            If selectAll Then
                butSelectAll.Tag = 0
                butSelectAll.Text = resManager.GetString("None")
            Else
                butSelectAll.Tag = 1
                butSelectAll.Text = resManager.GetString("SelectAll")
            End If
            ' Called directly to update OK and the category controls from the new checked count.
            ListView1_ItemChecked(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Lists every file's name and creation time. With IncludeSubFolders, files from nested folders
    ''' appear only by name, and ButAdd_Click later finds them by searching for that name.
    ''' </summary>
    Private Sub PopulateFileList(ByVal folderPath As String, ByVal IncludeSubFolders As Boolean)
        Dim dir As New System.IO.DirectoryInfo(folderPath)
        Dim files As System.IO.FileInfo()
        ' A folder that was removed since the scan, or one with a subfolder that cannot be read,
        ' lists no files, as ScanFolderForSubFolder gives such a folder no children.
        Try
            If IncludeSubFolders = True Then
                files = dir.GetFiles("*", SearchOption.AllDirectories)
            Else
                files = dir.GetFiles("*", SearchOption.TopDirectoryOnly)
            End If
        Catch exp As Exception
            Return
        End Try
        For Each file As System.IO.FileInfo In files
            Dim newItem As ListViewItem = ListView1.Items.Add(file.Name)
            newItem.SubItems.Add(CStr(file.CreationTime))
        Next
        ListView1.Columns(0).Width = 120
        ' The DateCreated column is found by its localized header text and set to fill the
        ' remaining width.
        For Each columnheader In ListView1.Columns
            If (columnheader.Text.Equals(resManager.GetString("DateCreated"))) Then
                columnheader.Width = -2
            End If
        Next
        ' A fresh list starts unchecked, so the next Select All click must check items.
        butSelectAll.Tag = 1
        butSelectAll.Text = resManager.GetString("SelectAll")

    End Sub

    Private Sub cbIncludeSubFolders_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbIncludeSubFolders.CheckedChanged
        ListView1.Items.Clear()
        ' Resets the sort to the name column before the list is rebuilt from the selected folder.
        lvwColumnSorter.SortColumn = 0
        If Not trvSubFolder.SelectedNode Is Nothing Then PopulateFileList(trvSubFolder.SelectedNode.Name, cbIncludeSubFolders.Checked)
    End Sub

    ''' <summary>
    ''' Both category edit buttons open the same editor. After it closes, both combos are reloaded
    ''' so that added or renamed categories appear.
    ''' </summary>
    Private Sub butEditCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEditCategory.Click, butWebEditCategory.Click
        fEditDocumentCategory.SetResourceManager(resManager)
        Dim editCategoryForm As New fEditDocumentCategory
        editCategoryForm.ShowDialog()
        PopulateCategories()
    End Sub

    ''' <summary>
    ''' CheckedChanged is raised on uncheck as well as check, so both this handler and
    ''' WebDocument_CheckedChanged run on every switch. Each shows its own panel before it collapses
    ''' the other, as Mono's SplitContainer does not show the other panel by itself.
    ''' </summary>
    Private Sub DocumentOnLAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocumentOnLAN.CheckedChanged
        Me.Height = 580
        SplitContainer1.Panel1Collapsed = False
        SplitContainer1.Panel2Collapsed = True
        My.Settings.IsWebDocSelected = False
        My.Settings.Save()
        ' Recomputes OK from the checked file count, because web mode may have left OK enabled.
        ListView1_ItemChecked(Nothing, Nothing)
    End Sub

    Private Sub WebDocument_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebDocument.CheckedChanged
        Me.Height = 250
        SplitContainer1.Panel2Collapsed = False
        SplitContainer1.Panel1Collapsed = True
        My.Settings.IsWebDocSelected = True
        My.Settings.Save()
        ' Web mode enables OK without any check, because AddNewWebDoc validates the category and
        ' URL when OK is clicked.
        ButOK.Enabled = True
    End Sub

    Private Sub url_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles url.TextChanged
        If url.Text <> String.Empty Then
            AddWebDoc.Enabled = True
        Else
            AddWebDoc.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Adds the URL while keeping the dialog open, so that several addresses can be entered. The
    ''' Cancel button becomes Close, because entries already saved stay saved.
    ''' </summary>
    Private Sub AddWebDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddWebDoc.Click
        AddNewWebDoc()
        ButOK.Enabled = False
        butCancel.Text = resManager.GetString("Close")
        Me.DialogResult = Windows.Forms.DialogResult.None
    End Sub

    Private Sub AddNewWebDoc()
        If cmbWebCategory.Text.Trim = String.Empty Then
            MsgBox(resManager.GetString("SelectDocumentCategory"), MsgBoxStyle.OkOnly, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        Dim webaddress As String = url.Text

        Dim htmlUri As Uri = Nothing

        ' htmlUri is used below only after this call returns True.
        If (MComponent.isValidWebpath(webaddress, htmlUri) = False) Then
            MsgBox(resManager.GetString("InvalidDocumentPath"), MsgBoxStyle.OkOnly, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        Dim filePath As String = String.Empty
        Dim fileName As String = String.Empty
        Dim subFolder As String = String.Empty

        GetFileNameAndFolderFromUrl(fileName, filePath, subFolder, htmlUri)
        ' A URL that yields no file name is rejected, because the file name is the document's key
        ' in the existence check below.
        If fileName.ToString Is String.Empty Then
            MsgBox(resManager.GetString("InvalidDocumentPath"), MsgBoxStyle.OkOnly, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        Dim componentData As New ComponentData("", Nothing)

        If componentData.isDocumentExists(fileName) Then
            If MsgBox(fileName + " " + resManager.GetString("AlreadyExistDoYouWantToOverwrite"), MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
                ' True marks the record as a web document, with the host as its folder and the URL
                ' path as its subfolder.
                If Not componentData.UpdateDocument(fileName, fileName, cmbWebCategory.Text, subFolder, filePath, True) Then
                    MsgBox(resManager.GetString("ErrorOccurredWhileAddingDocumentDeatils"), MsgBoxStyle.OkOnly, Me.Text)
                End If
            End If
        Else
            If Not componentData.InsertDocuments(fileName, cmbWebCategory.Text, subFolder, filePath, True) Then
                MsgBox(resManager.GetString("ErrorOccurredWhileAddingDocumentDeatils"), MsgBoxStyle.OkOnly, Me.Text)
            End If
        End If
        componentData.Dispose()
        componentData = Nothing
    End Sub

    ''' <summary>
    ''' The shared resManager must already be set, because it localizes the controls' texts and
    ''' tooltips right after InitializeComponent.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        resManager.UpdateFromResourceFile(Controls, Me.Text)
        resManager.UpdateToolTipFromResourseFile(Controls, ToolTip1)

        Me.SetStyle(System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(System.Windows.Forms.ControlStyles.AllPaintingInWmPaint, True)
        lvwColumnSorter = New ListViewColumnSorter()
        ' Assign the ListViewColumnSorter to the ListView.
        Me.ListView1.ListViewItemSorter = lvwColumnSorter
    End Sub

    ''' <summary>
    ''' Enables OK and the category controls only while at least one file is checked. Other methods
    ''' call it with Nothing arguments, which it never reads.
    ''' </summary>
    Private Sub ListView1_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListView1.ItemChecked
        If ListView1.CheckedItems.Count > 0 Then
            ButOK.Enabled = True
            lblDocCategory.Enabled = True
            cmbCategory.Enabled = True
        Else
            ButOK.Enabled = False
            lblDocCategory.Enabled = False
            cmbCategory.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Example: clicking the date column once sorts it ascending, and clicking it again sorts it
    ''' descending. Clicking the name column then starts that column ascending again.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick

        ' Determine whether the column is the same as the last column clicked.
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        ListView1.Sort()
    End Sub

    ''' <summary>
    ''' The tree is OwnerDrawAll, so this draws every node; nodes with empty bounds are left
    ''' blank. The expand glyph is placed at X-1, the folder icon at X+17, and the text starts 35
    ''' right of X.
    ''' </summary>
    Private Sub trvSubFolder_DrawNode(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles trvSubFolder.DrawNode
        Dim PrimaryBounds As Rectangle = e.Node.Bounds
        If e.Node.IsSelected Then
            ' The highlight starts 35 to the right and is 10 wider than the node's bounds. X is
            ' then moved back, so the icons below use the node's own position.
            PrimaryBounds.Width += 10
            PrimaryBounds.X += 35
            Dim SelectedItemBrush As SolidBrush = New SolidBrush(Color.LightSkyBlue)
            e.Graphics.FillRectangle(SelectedItemBrush, PrimaryBounds)
            PrimaryBounds.X -= 35
        End If
        ' Only nodes with children get an expand or collapse glyph. Leaf nodes draw just the
        ' folder icon and the text.
        If e.Node.Nodes.Count > 0 Then
            Dim PrimaryPoint As Point = New Point(PrimaryBounds.Location.X - 1, PrimaryBounds.Location.Y + 2)
            Dim PrimaryNeedle As Image = Nothing
            If Not e.Node.Bounds.IsEmpty Then
                If e.Node.IsExpanded = True OrElse e.Node.Nodes.Count < 1 Then
                    ' An expanded node shows the collapse image, and a collapsed node shows the
                    ' expand image.
                    PrimaryNeedle = My.Resources.collapse_16
                Else
                    PrimaryNeedle = My.Resources.Expand
                End If
                Dim imageGraphics As Graphics = Graphics.FromImage(PrimaryNeedle)
                Dim hdc As IntPtr = imageGraphics.GetHdc()
                imageGraphics.ReleaseHdc()
                e.Graphics.DrawImage(PrimaryNeedle, PrimaryPoint)
                Dim SecondaryPoint As Point = New Point(PrimaryBounds.Location.X + 17, PrimaryBounds.Location.Y + 2)
                Dim SecondaryNeedle As Image
                ' The selected node shows an open folder, and every other node shows a closed one.
                If e.Node.IsSelected Then
                    SecondaryNeedle = My.Resources.Open_standing_folder
                Else
                    SecondaryNeedle = My.Resources.Closed_standing_folder_64_32_24_16
                End If
                imageGraphics = Graphics.FromImage(SecondaryNeedle)
                hdc = imageGraphics.GetHdc()
                imageGraphics.ReleaseHdc()
                e.Graphics.DrawImage(SecondaryNeedle, SecondaryPoint)
                Dim textFont As Font = e.Node.NodeFont
                If textFont Is Nothing Then textFont = trvSubFolder.Font
                Dim textBrush As System.Drawing.Brush = SystemBrushes.WindowText
                Dim CopyBounds As Rectangle = PrimaryBounds
                CopyBounds.Width += 95
                ' The width grows by 95 and Inflate then takes 35 from each side. Example: bounds
                ' X 40 and width 60 give a text area at X 75 with width 85.
                e.Graphics.DrawString(e.Node.Text, textFont, textBrush, Rectangle.Inflate(CopyBounds, -35, 0))
            End If
        Else
            If Not e.Node.Bounds.IsEmpty Then
                Dim SecondaryPoint As Point = New Point(PrimaryBounds.Location.X + 17, PrimaryBounds.Location.Y + 2)
                Dim SecondaryNeedle As Image
                If e.Node.IsSelected Then
                    SecondaryNeedle = My.Resources.Open_standing_folder
                Else
                    SecondaryNeedle = My.Resources.Closed_standing_folder_64_32_24_16
                End If
                ' Leaf nodes draw the same icon and text as parent nodes, at the same offsets, so
                ' that both line up.
                e.Graphics.DrawImage(SecondaryNeedle, SecondaryPoint)
                Dim textFont As Font = e.Node.NodeFont
                If textFont Is Nothing Then textFont = trvSubFolder.Font
                Dim textBrush As System.Drawing.Brush = SystemBrushes.WindowText
                Dim CopyBounds As Rectangle = PrimaryBounds
                CopyBounds.Width += 95
                e.Graphics.DrawString(e.Node.Text, textFont, textBrush, Rectangle.Inflate(CopyBounds, -35, 0))
            End If
        End If
    End Sub
End Class
End Namespace

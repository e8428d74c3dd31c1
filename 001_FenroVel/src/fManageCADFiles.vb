' Lists the library's CAD files by FileName and edits their description. The hidden category label
' and combo box are reused as the description field. GeometryData is opened in Load and disposed
' in FormClosed. AddNew replaces the base add with a multi-select file dialog and re-reads the
' list once at the end. ShowDetails stores the loaded description in the combo box's Tag, and
' IsAnyChange compares against it, so a description-only edit counts as a change.
Namespace HyDrawLibraryManager_AddGeometry
''' <summary>
''' The CAD files of the library (GeometryData), which ManageModelData links to models: New adds
''' files chosen on disk, Save renames a file or changes its description, Delete removes it with
''' its links. The main window opens it from CAD Files.
''' </summary>
Public Class fManageCADFiles
    Inherits FenroVel.ItemListEditor

    ''' <summary>
    ''' Lives from Load to FormClosed; every override reads through it.
    ''' </summary>
    Private mvarGeometryData As GeometryData

    ''' <summary>
    ''' resManager is shared and the constructor uses it, so this must be called before New.
    ''' </summary>
    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New()
        Me.Name = "fManageCADFiles"
        Me.Text = "CAD Files"
        lblItems.Text = "CAD files"
        ' The category controls are shown and relabeled so they hold the file's description.
        lblCategory.Text = "Description"
        lblCategory.Visible = True
        cmbCategory.Visible = True
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Private Sub fManageCADFiles_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarGeometryData = New GeometryData("", Nothing)
    End Sub

    Private Sub fManageCADFiles_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If mvarGeometryData IsNot Nothing Then mvarGeometryData.Dispose()
        mvarGeometryData = Nothing
    End Sub

    Protected Overrides Function GetItems() As List(Of String)
        Return ColumnValues(mvarGeometryData.GetCADFiles(), "FileName")
    End Function
    Protected Overrides Function ItemExists(ByVal Name As String) As Boolean
        Return mvarGeometryData.IsCADFileExists(Name)
    End Function
    Protected Overrides Function UpdateItem(ByVal OldName As String, ByVal Name As String) As Boolean
        ' Saves the new name together with the trimmed description box, so a rename also rewrites
        ' the description.
        Return mvarGeometryData.UpdateCADFile(OldName, Name, cmbCategory.Text.Trim)
    End Function
    Protected Overrides Function DeleteItem(ByVal Name As String) As Boolean
        Return mvarGeometryData.DeleteCADFile(Name)
    End Function
    ''' <summary>The files chosen on disk are added under their folder; a name already in the library is skipped.</summary>
    Protected Overrides Sub AddNew()
        Using oDialog As New OpenFileDialog With {.Multiselect = True}
            ' Cancelling the dialog returns before the list is re-read.
            If oDialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            AddFiles(oDialog.FileNames)
        End Using
        ' The list is re-read once, after every chosen file has been handled.
        PopulateItems()
    End Sub
    ''' <summary>
    ''' Public, so paths can also be added without the dialog. Each file is checked by name only, so
    ''' the same name from another folder counts as existing. A refused file shows a message, and
    ''' the loop goes on with the rest.
    ''' </summary>
    Public Sub AddFiles(ByVal FilePaths() As String)
        For Each oPath As String In FilePaths
            Dim oName As String = System.IO.Path.GetFileName(oPath)
            If ItemExists(oName) Then
                MsgBox(oName & " " & resManager.GetString("AlreadyExistsInTheLibrary"), MsgBoxStyle.OkOnly, Me.Text)
            Else
                ' The folder is stored apart from the name, with an empty description.
                mvarGeometryData.InsertCADFile(oName, String.Empty, System.IO.Path.GetDirectoryName(oPath))
            End If
        Next
    End Sub

    Protected Overrides Sub ShowDetails(ByVal Name As String)
        cmbCategory.Text = String.Empty
        ' A DBNull description shows as empty; if no row matches, the box stays cleared.
        For Each oRow As DataRow In mvarGeometryData.GetCADFiles().Rows
            If CStr(oRow("FileName")) = Name Then cmbCategory.Text = If(IsDBNull(oRow("Description")), String.Empty, CStr(oRow("Description")))
        Next
        ' The loaded description is kept in Tag for IsAnyChange.
        cmbCategory.Tag = cmbCategory.Text
    End Sub
    Protected Overrides Function IsAnyChange() As Boolean
        ' For example, a file loaded with description "pump" and edited to "pump 2" reports a
        ' change even when the name is untouched.
        Return MyBase.IsAnyChange() OrElse CStr(cmbCategory.Tag) <> cmbCategory.Text
    End Function
End Class
End Namespace

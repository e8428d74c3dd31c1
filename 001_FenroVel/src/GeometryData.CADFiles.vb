' Manages the CAD file records themselves, identified by FileName throughout. Listing joins each
' file to its sub-folder and main folder. Adding finds or creates the main folder for the given
' path, then its single unnamed sub-folder, before inserting the file row. Deleting removes the
' file's model links first.
Namespace HyDrawLibraryManager_AddGeometry
''' <summary>
''' The CAD files themselves, as fManageCADFiles lists, adds, renames and deletes them: each file
''' is filed under its folder (CADMainFolders) with an empty sub-folder, as the links read them.
''' </summary>
Partial Public Class GeometryData
    ''' <summary>Columns: CADFileID, FileName, Description, FolderName, FolderPath, isWebFolder.</summary>
    Public Function GetCADFiles() As DataTable
        ' The joins are written as Where conditions, so a file whose sub-folder or folder row is
        ' missing does not appear.
        Return GetTable("Select CADFileID, FileName, Description, FolderName, FolderPath, isWebFolder From CADFile, CADSubFolders, CADMainFolders" &
                        " Where CADFile.SubFolderID = CADSubFolders.SubFolderID And CADSubFolders.FolderID = CADMainFolders.FolderID order by FileName")
    End Function
    Public Function IsCADFileExists(ByVal FileName As String) As Boolean
        Return CInt(NewCommand("Select Count(*) From CADFile Where FileName = ?", FileName).ExecuteScalar()) > 0
    End Function
    Public Function InsertCADFile(ByVal FileName As String, ByVal Description As String, ByVal FolderPath As String) As Boolean
        ' A path seen for the first time gets a new CADMainFolders row marked as not a web folder,
        ' which is then read back to get its generated FolderID.
        Dim FolderID As Object = NewCommand("Select FolderID From CADMainFolders Where FolderPath = ?", FolderPath).ExecuteScalar()
        If FolderID Is Nothing OrElse FolderID Is DBNull.Value Then
            NewCommand("Insert Into CADMainFolders (FolderPath, isWebFolder) Values (?, ?)", FolderPath, False).ExecuteNonQuery()
            FolderID = NewCommand("Select FolderID From CADMainFolders Where FolderPath = ?", FolderPath).ExecuteScalar()
        End If
        ' Each folder uses one sub-folder with an empty name, created on first use, so all files
        ' under the same path share it.
        Dim SubFolderID As Object = NewCommand("Select SubFolderID From CADSubFolders Where FolderID = ? And FolderName = ?", FolderID, String.Empty).ExecuteScalar()
        If SubFolderID Is Nothing OrElse SubFolderID Is DBNull.Value Then
            NewCommand("Insert Into CADSubFolders (FolderID, FolderName) Values (?, ?)", FolderID, String.Empty).ExecuteNonQuery()
            SubFolderID = NewCommand("Select SubFolderID From CADSubFolders Where FolderID = ? And FolderName = ?", FolderID, String.Empty).ExecuteScalar()
        End If
        ' FileName is not checked for duplicates here; IsCADFileExists is available for that.
        Return NewCommand("Insert Into CADFile (FileName, Description, SubFolderID) Values (?, ?, ?)", FileName, Description, SubFolderID).ExecuteNonQuery() > 0
    End Function
    Public Function UpdateCADFile(ByVal OldFileName As String, ByVal FileName As String, ByVal Description As String) As Boolean
        ' Matched by the old name; returns False when no row has it.
        Return NewCommand("Update CADFile Set FileName = ?, Description = ? Where FileName = ?", FileName, Description, OldFileName).ExecuteNonQuery() > 0
    End Function
    ''' <summary>The file and its links to models.</summary>
    Public Function DeleteCADFile(ByVal FileName As String) As Boolean
        ' Links are removed first so no ComponentCADFiles row is left with a missing CADFileID.
        NewCommand("Delete From ComponentCADFiles Where CADFileID In (Select CADFileID From CADFile Where FileName = ?)", FileName).ExecuteNonQuery()
        Return NewCommand("Delete From CADFile Where FileName = ?", FileName).ExecuteNonQuery() > 0
    End Function
End Class
End Namespace

' Opens the geometry database and handles the links between models and CAD files. The constructor
' chooses an .mdb file or a SQL Server catalog from the utility settings and opens the connection
' at once. NewCommand binds positional parameters, and GetTable fills a table from such a command.
' A link row is added once per file and model pair, and links are removed per model.
Imports System.Data.OleDb
Imports FenroVel

Namespace HyDrawLibraryManager_AddGeometry
''' <summary>
''' The CAD files linked to models, in GeometryData.mdb (or the SQL Server catalog
''' SQLGeometryData), laid out like the documents of ComponentData: CADFile(CADFileID, FileName,
''' Description, SubFolderID), CADSubFolders(SubFolderID, FolderName, FolderID),
''' CADMainFolders(FolderID, FolderPath, isWebFolder) and ComponentCADFiles(CADFileID, ModelCodeID).
''' </summary>
Public Class GeometryData
    Implements IDisposable
    ''' <summary>
    ''' Opened in New and closed in Dispose; every command in this class runs on it.
    ''' </summary>
    Public oConn As OleDbConnection

    ''' <summary>
    ''' HydrawUtility is late-bound: its settings are read by member name, and any failure there,
    ''' including a missing member, falls back to the file database. With no utility given, a new
    ''' CUtility is created and stored in the shared outility.
    ''' </summary>
    Sub New(Optional ByVal DataFolder As String = "", Optional ByVal HydrawUtility As Object = Nothing)
        Dim Catalog As String = "GeometryData"
        Try
            If HydrawUtility Is Nothing Then
                outility = New HyDrawLibraryManager_Utility.CUtility
                HydrawUtility = outility
            End If
            UseSQLLibrary = HydrawUtility.UseSQLLibrary
            SQLServerName = HydrawUtility.SQLServerName
            SQLUserName = HydrawUtility.SQLUserName
            SQLPassword = HydrawUtility.SQLPassword
            Catalog = HydrawUtility.SQLGeometryData
        Catch ex As Exception
            UseSQLLibrary = False
        End Try
        Dim connectionString As String
        If Not UseSQLLibrary Then
            ' An empty folder means the shared default DataFodlerPath.
            If DataFolder.Trim() = String.Empty Then DataFolder = DataFodlerPath
            connectionString = "Provider=Microsoft.ACE.OLEDB.16.0;OLE DB Services = -4;Data Source=" & DataFolder & "\GeometryData.mdb"
        Else
            ' SetEncryptor prepares DecryptText, which turns the stored user name and password
            ' into plain text for the connection string.
            SetEncryptor()
            connectionString = "Provider=MSOLEDBSQL;Data Source=" & SQLServerName & ";Initial Catalog=" & Catalog & ";" &
                               "User id=" & DecryptText(SQLUserName) & ";Password=" & DecryptText(SQLPassword) & ";"
        End If
        oConn = New OleDbConnection(connectionString)
        ' Unlike HyDrawGenData, this class does not catch an open failure, so it reaches the
        ' caller of New.
        oConn.Open()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If oConn IsNot Nothing Then oConn.Close()
        oConn = Nothing
    End Sub

    ''' <summary>
    ''' OleDb ignores the parameter names and binds by position, so the values must be given in the
    ''' order of the ? markers.
    ''' </summary>
    Private Function NewCommand(ByVal sql As String, ByVal ParamArray values() As Object) As OleDbCommand
        Dim cmd As New OleDbCommand(sql, oConn)
        For Each value As Object In values
            cmd.Parameters.AddWithValue("?", value)
        Next
        Return cmd
    End Function
    Private Function GetTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim table As New DataTable("CADFiles")
        Dim adapter As New OleDbDataAdapter(NewCommand(sql, values))
        adapter.Fill(table)
        Return table
    End Function

    ''' <summary>Columns: CADFileID, FileName, Description, FolderName, FolderPath, isWebFolder.</summary>
    Public Function GetLinkDataByModelCodeID(ByVal ModelCodeID As Integer) As DataTable
        Return GetTable("Select CADFile.CADFileID, FileName, Description, FolderName, FolderPath, isWebFolder From CADFile, ComponentCADFiles, CADSubFolders, CADMainFolders" &
                        " Where CADFile.CADFileID = ComponentCADFiles.CADFileID And CADFile.SubFolderID = CADSubFolders.SubFolderID And CADSubFolders.FolderID = CADMainFolders.FolderID" &
                        " And ComponentCADFiles.ModelCodeID = ?", ModelCodeID)
    End Function
    Public Function GetCADFileIDFromModelID(ByVal ModelCodeID As Integer) As DataTable
        Return GetTable("Select CADFileID From ComponentCADFiles Where ModelCodeID = ?", ModelCodeID)
    End Function
    ''' <summary>Links the CAD file of that name to the model, once.</summary>
    Public Function InsertLinkData(ByVal FileName As String, ByVal ModelCodeID As Integer) As Boolean
        ' Returns False only when the file is unknown; an existing link returns True without
        ' adding a second row.
        Dim CADFileID As Object = NewCommand("Select CADFileID From CADFile Where FileName = ?", FileName).ExecuteScalar()
        If CADFileID Is Nothing OrElse CADFileID Is DBNull.Value Then Return False
        If CInt(NewCommand("Select Count(*) From ComponentCADFiles Where CADFileID = ? And ModelCodeID = ?", CADFileID, ModelCodeID).ExecuteScalar()) > 0 Then Return True
        NewCommand("Insert Into ComponentCADFiles (CADFileID, ModelCodeID) Values (?, ?)", CADFileID, ModelCodeID).ExecuteNonQuery()
        Return True
    End Function
    Public Sub DeleteCADFileIDFromModelID(ByVal ModelCodeID As Integer)
        NewCommand("Delete From ComponentCADFiles Where ModelCodeID = ?", ModelCodeID).ExecuteNonQuery()
    End Sub
    Public Sub DeleteAllCADFileLink(ByVal ModelCodeID As Integer)
        ' Same effect as DeleteCADFileIDFromModelID.
        DeleteCADFileIDFromModelID(ModelCodeID)
    End Sub
End Class
End Namespace

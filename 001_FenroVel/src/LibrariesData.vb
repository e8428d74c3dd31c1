' Wraps one OLE DB connection to a symbol library database and runs all reads and writes for it.
' The library is either an Access file or a SQL Server catalog, chosen once in the constructor.
' GN_PAGEDATA holds one row per symbol, found by DrawingName and tied to a folder by NodeID;
' MenuData holds the folder tree through NodeID, ParentID and SortOrder; Last_Update_Info and
' Last_Import_Info hold named timestamps. Public methods build SQL text and hand it to a few
' private helpers that run it on the shared oConn: the adapter fill, the transacted non-query and
' the ExecuteScalar wrappers. Some methods add missing columns first, and the Import methods point
' oConn at another file, which later calls on the same instance then use.
Imports System.Data.OleDb
Imports System.Globalization
Imports HyDrawSystem
Namespace FenroVel
''' <summary>
''' Build one instance per library path, call its methods, then Dispose it so the connection and the
''' HyDrawGenData helper it owns are released.
''' </summary>
Public Class LibrariesData
    Implements IDisposable
    ''' <summary>
    ''' Every query in the class runs on this one connection. CloseConnection sets it to Nothing,
    ''' and the Import methods replace it with a connection to a different file.
    ''' </summary>
    Public oConn As OleDbConnection
    ''' <summary>
    ''' Created only as the constructor's last step, after the connection opened. If the open fails
    ''' it stays Nothing, so UpdateSymbolPropery, the six-argument AddNewSymbolData and the
    ''' three-argument DeleteFolderAndSymbol need a successful construction.
    ''' </summary>
    Private mvarHyDrawGenData As HyDrawGenData
    ''' <summary>
    ''' Supplies the localized texts for the connection-error and schema-update message boxes.
    ''' </summary>
    Private oResManager As VestLocalization.ResManager = New VestLocalization.ResManager
    ''' <summary>
    ''' Becomes True once Dispose(True) has run.
    ''' </summary>
    Private disposed As Boolean = False
    ''' <summary>
    ''' Lets CheckDisplayOrder probe the GN_PAGEDATA schema once per instance. After a successful
    ''' check the flag stays True, and later calls skip the probe.
    ''' </summary>
    Private IsDisplayOrderChecked As Boolean = False

    ''' <summary>
    ''' The data folder and utility object from the constructor are kept so the six-argument
    ''' AddNewSymbolData can build a ComponentData against the same settings.
    ''' </summary>
    Private mvrDataFolder As String
    Private mvrHyDrawUtility As Object

    ''' <summary>
    ''' Releases the HyDrawGenData helper and then closes the connection. Both steps run on every
    ''' call, whatever the value of disposing.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not disposed Then
            If disposing Then
                disposed = True
            End If
        End If

        If mvarHyDrawGenData IsNot Nothing Then
            mvarHyDrawGenData.Dispose()
        End If

        ' Runs after the helper is disposed, so the helper is released before the connection is
        ' closed.
        CloseConnection()
    End Sub

    ''' <summary>
    ''' Closes the shared connection, logs the close and clears the field, then releases the OLE DB
    ''' object pool. Exceptions are swallowed, so Dispose and the Import methods always go on past
    ''' this call.
    ''' </summary>
    Public Sub CloseConnection()
        Try
            If oConn IsNot Nothing Then
                oConn.Close()
                ComponentData.Log("After Lirbary Con Close")
                ' Clearing the field lets the Import methods assign a fresh connection. A second
                ' call then skips the close.
                oConn = Nothing
            End If
            ' Runs even when oConn was already Nothing, so pooled provider resources are released
            ' after every call.
            OleDbConnection.ReleaseObjectPool()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Public IDisposable entry. It does the full cleanup and then tells the runtime that no
    ''' finalization is needed.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' Chooses Access or SQL Server from the utility settings, builds the connection string and
    ''' opens it. On a failed open it reports the error once, guarded by ConnErrorMsgShown, and
    ''' returns early. The HyDrawGenData helper is then never created.
    ''' </summary>
    Public Sub New(ByVal libraryDataPath As String, Optional ByVal DataFolder As String = "", Optional ByVal HydrawUtility As Object = Nothing, Optional ByVal Mode As Integer = 0)


        mvrDataFolder = DataFolder
        mvrHyDrawUtility = HydrawUtility

        Try
            ' HydrawUtility is typed Object, so its properties are bound late. A missing property
            ' or any other failure drops into the Catch, which falls back to Access mode with
            ' empty server settings.
            If HydrawUtility Is Nothing Then
                outility = New HyDrawLibraryManager_Utility.CUtility
                UseSQLLibrary = outility.UseSQLLibrary
                SQLServerName = outility.SQLServerName
                SQLUserName = outility.SQLUserName
                SQLPassword = outility.SQLPassword

            Else
                UseSQLLibrary = HydrawUtility.UseSQLLibrary
                SQLServerName = HydrawUtility.SQLServerName
                SQLUserName = HydrawUtility.SQLUserName
                SQLPassword = HydrawUtility.SQLPassword
            End If
        Catch
            ' Fallback values: Access mode with blank server settings, so the Access connection
            ' string below is used.
            UseSQLLibrary = False
            SQLServerName = String.Empty
            SQLUserName = String.Empty
            SQLPassword = String.Empty
        End Try

        Dim connString As String = String.Empty
        ' Access mode. DataFodlerPath is assigned only when DataFolder is non-empty, so an empty
        ' argument leaves the earlier value in place.
        If UseSQLLibrary = False Then

            If Not DataFolder = String.Empty Then
                DataFodlerPath = DataFolder
            End If
            ' In Access mode libraryDataPath is the file itself. The services option is passed to
            ' the provider unchanged.
            connString = "Provider=Microsoft.ACE.OLEDB.16.0;OLE DB Services = -4;Data Source=" + libraryDataPath
        Else
            ' SetEncryptor must run before DecryptText. The stored SQL user name and password are
            ' encrypted and are decrypted here only to build the connection string.
            SetEncryptor()
            Dim UserId As String = DecryptText(SQLUserName)
            Dim Password As String = DecryptText(SQLPassword)
            ' The catalog is named after the library file. For example, C:\Lib\Pumps.mdb gives
            ' Pumps. The Replace is case-sensitive, so Pumps.MDB would keep its extension in the
            ' catalog name.
            Dim CatalogName As String = IO.Path.GetFileName(libraryDataPath).Replace(".mdb", String.Empty)
            connString = "Provider=MSOLEDBSQL;Data Source=" + SQLServerName + ";Initial Catalog=" + CatalogName + ";User id=" + UserId + ";Password=" + Password + ";"
        End If
        Try
            oConn = New OleDbConnection(connString)
            oConn.Open()
            ' In SQL mode only the provider and server are logged, so the decrypted credentials in
            ' connString are not written to the log.
            ComponentData.Log("LibrariesData Connection Stirng = " + If(UseSQLLibrary, "Provider=MSOLEDBSQL;Data Source=" + SQLServerName, connString))

        Catch invopex As InvalidOperationException
            ComponentData.Log("Library Opex " + invopex.Message)

            If ConnErrorMsgShown = False Then
                ConnErrorMsgShown = True
                If is64BitProcess Then
                    MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") + Environment.NewLine + oResManager.GetString("MicrosoftAccessDatabaseEngine201064BitVersionIsNotInstalledPleaseInstallTheAccessDatabaseEngineFromTheHydrawSetup"), MsgBoxStyle.OkOnly, "HyDraw Data Manager")
                Else
                    MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") + Environment.NewLine + oResManager.GetString("MicrosoftAccessDatabaseEngine201032BitVersionIsNotInstalledPleaseInstallTheAccessDatabaseEngineFromTheHydrawSetup"), MsgBoxStyle.OkOnly, "HyDraw Data Manager")
                End If

            End If

            ' Leaves oConn holding an unopened connection and mvarHyDrawGenData as Nothing.
            ' Callers can tell a failed construction by the connection state.
            Exit Sub
        Catch SHEex As System.Runtime.InteropServices.SEHException
            ComponentData.Log("SHEex" + SHEex.Message)
            If ConnErrorMsgShown = False Then
                ConnErrorMsgShown = True
                If is64BitProcess Then
                    Dim blnIs32BitAccess As Boolean = Is32BitAccess()
                    Dim oMsg32BitErrorAdditional As String
                    If blnIs32BitAccess Then
                        oMsg32BitErrorAdditional = oResManager.GetString("YouAreUsing32BitMicrosoftAccessDriverIn64BitOperatingSystemPleaseReconfigure64BitMicrosoftAccessDriverAndTryAgain")
                    Else
                        oMsg32BitErrorAdditional = oResManager.GetString("PleaseMakeSure32BitMicrosoftOfficeIsNotInstalledAsThisWillCauseConfigurationInconsistenciesWithThe64BitMicrosoftAccessDriverUsedInTheProgram")
                    End If
                    MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") + Environment.NewLine + Environment.NewLine + oMsg32BitErrorAdditional, MsgBoxStyle.OkOnly, "HyDraw Data Manager")
                Else
                    MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") + Environment.NewLine + SHEex.Message, MsgBoxStyle.OkOnly, "HyDraw Data Manager")
                End If

            End If

            Exit Sub
        Catch ex As Exception
            ComponentData.Log("ex" + ex.Message)


            ComponentData.Log(ex.StackTrace.ToString + "   ERROR in Libraries Data Open")
            ComponentData.Log("ERROR in Libraries Data Open Connection State = " + CType(oConn.State, String))

            Exit Sub
        End Try

        ' Reached only after a successful open. The helper gets the same folder and utility object
        ' as this instance.
        mvarHyDrawGenData = New HyDrawGenData(DataFolder, HydrawUtility)

    End Sub

    ''' <summary>
    ''' True when at least one symbol row points at the folder. The scalar helper turns any failure
    ''' into 0, so a failed query reads as not linked, and DeleteNodeRecursively then treats the
    ''' folder as removable.
    ''' </summary>
    Public Function isNodeLinkedSymbol(ByVal NodeID As Integer) As Boolean
        CheckDisplayOrder()
        Dim strCommandText As String = "SELECT Count(*) FROM GN_PAGEDATA where NodeID=" + CType(NodeID, String)
        Dim i As Integer = GetIntegerValueUsingCommandExecuteScalar(strCommandText)
        If i = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Embedded quotes are doubled for the literal, so O'Ring becomes 'O''Ring'. There is no Return
    ''' in the Catch, so a failure falls through to the Integer default of 0.
    ''' </summary>
    Public Function GetCountByDrawingName(ByVal DrawingName As String) As Integer
        Dim sqlText As String = "Select count(*) from GN_PAGEDATA where DrawingName='" + Replace(DrawingName, "'", "''") + "'"
        Try
            Dim ocomm As OleDbCommand = New OleDbCommand(sqlText, oConn)
            Return CType(ocomm.ExecuteScalar, Integer)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Joins up to three optional filters with "and" and sorts by DateModified. The date range
    ''' applies only when StartDate's year is after 2008 and not after the current year. A negative
    ''' ComponentTypeID means no type filter. A null or empty SearchInSymbols means no name filter.
    ''' With no filter applied, the WHERE is empty and the fill helper returns Nothing.
    ''' </summary>
    Public Function SearchForSymbols(ByVal StartDate As Date, ByVal EndDate As Date, ByVal ComponentTypeID As Integer, ByVal SearchInSymbols As DataTable) As DataTable
        Dim sqlText As String

        sqlText = "Select * from GN_PAGEDATA where "
        Dim ConditionFound As Boolean = False
        ' A newly constructed DateTimeFormatInfo is culture-independent, so ToString gives
        ' month-first text. For example, 5 March 2021 14:07 becomes 03/05/2021 14:07:00, which
        ' Access reads correctly inside # delimiters whatever the machine culture.
        Dim dateFormat As New DateTimeFormatInfo

        If StartDate.Year <= Today.Year And StartDate.Year > 2008 Then

            ' SQL Server receives the GetDate text as a quoted string; Access receives a #date#
            ' literal. Every date filter in this class follows the same split.
            If UseSQLLibrary Then
                sqlText += " DateModified >= '" & GetDate(StartDate) & "' and DateModified <= '" & GetDate(EndDate) & "'"
            Else
                sqlText += " DateModified >= #" + StartDate.ToString(dateFormat) + "# and DateModified <= #" + EndDate.ToString(dateFormat) + "#"
            End If
            ConditionFound = True
        End If

        If Not ComponentTypeID < 0 Then
            If ConditionFound Then
                sqlText += " and ComponentTypeID = " & ComponentTypeID
            Else
                sqlText += " ComponentTypeID = " & ComponentTypeID
            End If
            ConditionFound = True
        End If
        If Not SearchInSymbols Is Nothing Then
            If SearchInSymbols.Rows.Count > 0 Then
                If ConditionFound Then
                    ' The first SymbolName opens the IN list without a comma, and the loop below
                    ' prefixes each further name with one. AddQuotes supplies each quoted literal.
                    sqlText += " and DrawingName IN (" & AddQuotes(SearchInSymbols.Rows(0)("SymbolName"))
                Else
                    sqlText += " DrawingName IN (" & AddQuotes(SearchInSymbols.Rows(0)("SymbolName"))
                End If
                If SearchInSymbols.Rows.Count > 1 Then
                    For i As Integer = 1 To SearchInSymbols.Rows.Count - 1
                        sqlText += "," + AddQuotes(SearchInSymbols.Rows(i)("SymbolName"))
                    Next
                End If
                sqlText += ")"
            End If
        End If
        sqlText += " order by DateModified"
        Return FillUsingAdapterAndReturnDataTable(sqlText, "Symbols")

    End Function

    ''' <summary>
    ''' With several IDs it builds an IN list, so {3,7,9} gives ComponentTypeId in ( 3,7,9). A
    ''' single ID uses "=". An empty array leaves the WHERE empty, and the fill helper returns
    ''' Nothing.
    ''' </summary>
    Public Function SearchSymbols(ByVal ComponentTypeID() As Integer) As DataTable
        Dim sqlText As String

        sqlText = "Select * from GN_PAGEDATA where "
        Dim ConditionFound As Boolean = False
        Dim dateFormat As New DateTimeFormatInfo

        If ComponentTypeID.Length > 1 Then
            ' The first ID is converted to text here so the loop can append ",id" for each further
            ' entry.
            Dim oComponentTypeIDs As String = ComponentTypeID(0)
            For i As Integer = 1 To ComponentTypeID.Length - 1

                oComponentTypeIDs += "," & ComponentTypeID(i)
            Next
            sqlText += " ComponentTypeId in ( " & oComponentTypeIDs & ")"

        ElseIf ComponentTypeID.Length = 1 Then
            sqlText += " ComponentTypeId = " & ComponentTypeID(0)
        End If


        Return FillUsingAdapterAndReturnDataTable(sqlText, "Symbols")
    End Function

    ''' <summary>
    ''' Returns symbols changed after the date that already existed before it: modified later but
    ''' created earlier. Symbols created after the date are left out and are returned by
    ''' FetchNewSymbolsTable.
    ''' </summary>
    Public Function FetchModifiedSymbolsTable(ByVal LastModifiedDate As Date) As DataTable

        Dim dateFormat As New DateTimeFormatInfo
        Dim strSQL As String
        If UseSQLLibrary Then
            strSQL = "Select * from GN_PAGEDATA where DateModified > '" & GetDate(LastModifiedDate) & "' and DateCreated < '" & GetDate(LastModifiedDate) & "'"
        Else
            strSQL = "Select * from GN_PAGEDATA where DateModified > #" + LastModifiedDate.ToString(dateFormat) + "# and DateCreated < #" + LastModifiedDate.ToString(dateFormat) + "#"
        End If
        Return FillUsingAdapterAndReturnDataTable(strSQL, "PageDataMod")

    End Function
    ''' <summary>
    ''' Unlike FetchModifiedSymbolsTable, this has no DateCreated bound, so symbols created after
    ''' the date are included as well.
    ''' </summary>
    Public Function FetchOnlyModifiedSymbolsTable(ByVal LastModifiedDate As Date) As DataTable

        Dim dateFormat As New DateTimeFormatInfo
        Dim strSQL As String
        If UseSQLLibrary Then
            strSQL = "Select * from GN_PAGEDATA where DateModified > '" & GetDate(LastModifiedDate) & "'"
        Else
            strSQL = "Select * from GN_PAGEDATA where DateModified > #" + LastModifiedDate.ToString(dateFormat) + "#"
        End If
        Return FillUsingAdapterAndReturnDataTable(strSQL, "PageDataMod")

    End Function

    ''' <summary>
    ''' Returns symbols created after the date, whatever their DateModified.
    ''' </summary>
    Public Function FetchNewSymbolsTable(ByVal CreatedDate As Date) As DataTable

        Dim dateFormat As New DateTimeFormatInfo
        Dim strSQL As String
        If UseSQLLibrary Then
            strSQL = "Select * from GN_PAGEDATA where DateCreated > '" & GetDate(CreatedDate) & "'"
        Else
            strSQL = "Select * from GN_PAGEDATA where DateCreated > #" + CreatedDate.ToString(dateFormat) + "#"
        End If
        Return FillUsingAdapterAndReturnDataTable(strSQL, "PageDataNew")

    End Function

    ''' <summary>
    ''' Returns the last successful import server time.
    ''' </summary>
    Public Function GetLastImportServerDate(ByVal ForVisioSymbols As Boolean) As DateTime
        Dim strCommandText As String
        ' ForVisioSymbols chooses between the Server_Time and Server_Time_DWG keys. A missing row
        ' gives Nothing, which CDate turns into DateTime.MinValue. A null value or a missing table
        ' throws, and the Catch also returns MinValue.
        If ForVisioSymbols Then
            strCommandText = "Select Update_Date from Last_Import_Info where Item_Name='Server_Time'"
        Else
            strCommandText = "Select Update_Date from Last_Import_Info where Item_Name='Server_Time_DWG'"
        End If

        Try
            Dim ocomm As OleDbCommand = New OleDbCommand(strCommandText, oConn)
            Return CDate(ocomm.ExecuteScalar)
        Catch ex As Exception
            Return DateTime.MinValue
        End Try
    End Function

    ''' <summary>
    ''' Returns the last successful import client time.
    ''' </summary>
    Public Function GetLastImportDate(ByVal ForVisioSymbols As Boolean) As DateTime
        Dim strCommandText As String
        ' Same as GetLastImportServerDate, but reads the client-side keys. MinValue again means no
        ' recorded import.
        If ForVisioSymbols Then
            strCommandText = "Select Update_Date from Last_Import_Info where Item_Name='Update_Client_Time'"
        Else
            strCommandText = "Select Update_Date from Last_Import_Info where Item_Name='Update_Client_Time_DWG'"
        End If

        Try
            Dim ocomm As OleDbCommand = New OleDbCommand(strCommandText, oConn)
            Return CDate(ocomm.ExecuteScalar)
        Catch ex As Exception
            Return DateTime.MinValue
        End Try
    End Function
    ''' <summary>
    ''' Returns the last successful update server time.
    ''' </summary>
    Public Function GetLastUpdateServerDate(ByVal ForVisioSymbols As Boolean) As DateTime
        Dim strCommandText As String
        ' Reads the server-side keys from Last_Update_Info rather than Last_Import_Info. Missing
        ' data gives DateTime.MinValue.
        If ForVisioSymbols Then
            strCommandText = "Select Update_Date from Last_Update_Info where Item_Name='Server_Time'"
        Else
            strCommandText = "Select Update_Date from Last_Update_Info where Item_Name='Server_Time_DWG'"
        End If

        Try
            Dim ocomm As OleDbCommand = New OleDbCommand(strCommandText, oConn)
            Return CDate(ocomm.ExecuteScalar)
        Catch ex As Exception
            Return DateTime.MinValue
        End Try
    End Function
    ''' <summary>
    ''' Returns the last successful Update client time.
    ''' </summary>
    Public Function GetLastUpdateDate(ByVal ForVisioSymbols As Boolean) As DateTime
        Dim strCommandText As String
        ' Reads the client-side keys of Last_Update_Info. These are written with the local clock
        ' by the UpdateDateInLastUpdateInfo methods.
        If ForVisioSymbols Then
            strCommandText = "Select Update_Date from Last_Update_Info where Item_Name='Update_Client_Time'"
        Else
            strCommandText = "Select Update_Date from Last_Update_Info where Item_Name='Update_Client_Time_DWG'"
        End If

        Try
            Dim ocomm As OleDbCommand = New OleDbCommand(strCommandText, oConn)
            Return CDate(ocomm.ExecuteScalar)
        Catch ex As Exception
            Return DateTime.MinValue
        End Try
    End Function

    ''' <summary>
    ''' Collection indexes start at 1, so the loop runs from 1 to Count and puts a comma before
    ''' every name after the first. Names A and O'B give IN ('A','O''B'). An empty collection gives
    ''' IN (), and the fill helper returns Nothing.
    ''' </summary>
    Public Function FetchDataTablebyDrawingNames(ByVal DrawingNames As Collection) As DataTable
        Dim strCommandText As String = "Select * FROM GN_PAGEDATA WHERE DrawingName IN ("

        Dim count As Integer = DrawingNames.Count
        For i As Integer = 1 To count
            If Not i = 1 Then
                strCommandText += ","
            End If
            strCommandText = strCommandText + "'" & Replace(CStr(DrawingNames(i)), "'", "''") & "'"

        Next
        strCommandText += ")"

        Return FillUsingAdapterAndReturnDataTable(strCommandText, "tempTable")
    End Function
    ''' <summary>
    ''' There is no Try, so a failed query raises its exception to the caller. A count of 0 means no
    ''' folder has that FolderID.
    ''' </summary>
    Public Function GetRowCountInMenuData(ByVal folderID As String) As Integer
        Dim sqlCommand As String
        sqlCommand = "Select count(*) from MenuData where FolderID = '" + Replace(folderID, "'", "''") + "'"
        Dim val As Integer
        Dim ocomm As OleDbCommand = New OleDbCommand(sqlCommand, oConn)
        val = CType(ocomm.ExecuteScalar, Integer)
        Return val
    End Function

    ''' <summary>
    ''' Reopens a closed connection first. A missing folder gives Nothing from ExecuteScalar, which
    ''' converts to 0, and any failure also returns 0. Callers cannot tell the two apart.
    ''' </summary>
    Public Function GetNodeIdFromMenuData(ByVal FolderID As String) As Integer
        Dim sqlCommand As String
        sqlCommand = "Select NodeID from MenuData where FolderID = '" + Replace(FolderID, "'", "''") + "'"
        Try
            If oConn.State = ConnectionState.Closed Then oConn.Open()
            Dim ocomm As OleDbCommand = New OleDbCommand(sqlCommand, oConn)
            Dim NodeID As Integer = CType(ocomm.ExecuteScalar, Integer)
            Return NodeID
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' There is no WHERE or ORDER BY, so this returns the NodeID of whichever row the database
    ''' yields first. It returns 0 when the table is empty or the query fails.
    ''' </summary>
    Public Function GetNodeIdFromPageData() As Integer
        Dim sqlCommand As String
        sqlCommand = "Select NodeID from GN_PAGEDATA "
        Try

            Dim ocomm As OleDbCommand = New OleDbCommand(sqlCommand, oConn)
            Dim NodeID As Integer = CType(ocomm.ExecuteScalar, Integer)
            Return NodeID
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The caller supplies FolderID and SortOrder. ChangeFolderIDDataType first makes sure the
    ''' FolderID column exists. In SQL mode the name literal gets an N prefix so non-ASCII folder
    ''' names keep their characters.
    ''' </summary>
    Public Function AddMenuItem(ByVal ParentNodeID As Integer, ByVal NodeName As String, ByVal IsStackable As Boolean, ByVal SortOrder As Integer, ByVal FolderID As String) As Boolean
        ChangeFolderIDDataType()
        Dim sqlCommandText As String
        If UseSQLLibrary = True Then
            sqlCommandText = "Insert into MenuData (NodeName,ParentID, IsStackable,SortOrder,FolderID) values(N" + AddQuotes(NodeName) + ", " + CType(ParentNodeID, String) + "," + GetBooleanValue(IsStackable) + "," + CType(SortOrder, String) + ", '" + Replace(FolderID, "'", "''") + "')"
        Else
            sqlCommandText = "Insert into MenuData (NodeName,ParentID, IsStackable,SortOrder,FolderID) values(" + AddQuotes(NodeName) + ", " + CType(ParentNodeID, String) + "," + GetBooleanValue(IsStackable) + "," + CType(SortOrder, String) + ", '" + Replace(FolderID, "'", "''") + "')"
        End If

        ' True only if the insert committed. A failure has already been shown to the user by the
        ' helper.
        If TransactedCommandExicuteNonQuery(sqlCommandText) Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Reads all of MenuData only to learn the FolderID column type. If the column is missing,
    ''' looking up its type throws and the Catch adds it. The table is then read again, and if the
    ''' column maps to System.Guid it is altered to GetDataType("GUID"), with errors ignored.
    ''' </summary>
    Private Sub ChangeFolderIDDataType()
        Dim ocmd As OleDbCommand
        Dim strSQL As String

        Dim otype As Type = Nothing
        strSQL = "Select * from MenuData"
        ocmd = New OleDbCommand(strSQL, oConn)
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(strSQL, "tempMenuData")

        Try
            otype = dt.Columns("FolderID").DataType
        Catch ex As Exception
            Dim sqlCommand As String = "Alter Table MenuData add Column FolderID " + GetDataType("GUID")
            ocmd = New OleDbCommand(sqlCommand, oConn)
            ocmd.ExecuteNonQuery()
        End Try
        If otype Is Nothing Then
            strSQL = "Select * from MenuData"
            ocmd = New OleDbCommand(strSQL, oConn)
            dt = FillUsingAdapterAndReturnDataTable(strSQL, "tempMenuData")
            otype = dt.Columns("FolderID").DataType
        End If
        ' Upper-casing with the en-US culture keeps the type-name comparison independent of the
        ' current culture's casing rules.
        If otype.ToString.ToUpper(New CultureInfo("en-US")) = "SYSTEM.GUID" Then
            Try
                Dim sqlCommand As String = "Alter Table MenuData Alter Column FolderID " + GetDataType("GUID")
                ocmd = New OleDbCommand(sqlCommand, oConn)
                ocmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' The two placeholders are positional, so the values must be added in statement order:
    ''' NewParentID, then NodeID. The success flag is not used; a failure is only shown in the
    ''' helper's message box.
    ''' </summary>
    Public Sub ChangeParentFolder(ByVal NewParentID As String, ByVal NodeID As String)

        Dim strSQL As String = "Update MenuData set ParentID= ? where NodeID= ?"

        Dim isUpdated As Boolean = TransactedCommandExicuteNonQuery(strSQL, NewParentID, NodeID)

    End Sub

    ''' <summary>
    ''' Runs directly on oConn without a transaction or Try, so errors reach the caller. Dates are
    ''' written as quoted GetDate text in both modes. Every row with that DrawingName is updated.
    ''' </summary>
    Public Sub UpdatePageData(ByVal DrawingName As String, ByVal NodeID As Integer, ByVal Path As String, ByVal IsStackable As Boolean, ByVal ComponentTypeID As Integer, ByVal ApplicationID As Integer, ByVal DateCreated As Date, ByVal DateModified As Date)
        Dim sqlCommandText As String
        sqlCommandText = "Update GN_PAGEDATA set NodeID=" & NodeID & ", Path='" & Replace(Path, "'", "''") & "',IsStackable=" & GetBooleanValue(IsStackable) & ",ComponentTypeID=" & ComponentTypeID & ",ApplicationID=" & ApplicationID & ",DateCreated ='" & GetDate(DateCreated) & "' ,DateModified= '" & GetDate(DateModified) & "'  where DrawingName='" & Replace(DrawingName, "'", "''") & "'"

        Dim ocomm As OleDbCommand = New OleDbCommand(sqlCommandText, oConn)
        ocomm.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' The SortOrder argument is stored in DisplayOrder, the column GetPageData and the symbol-list
    ''' queries sort by. The insert goes through the transacted helper, so the result reports
    ''' whether it committed.
    ''' </summary>
    Public Function AddNewSymbolData(ByVal DrawingName As String, ByVal NodeID As Integer, ByVal path As String, ByVal ApplicationID As Integer,
                                    ByVal ComponentTypeId As Integer, ByVal IsStackable As Boolean, ByVal dateCreated As Date, ByVal dateModified As Date, ByVal SortOrder As Integer) As Boolean
        Dim oInsert As String = "Insert Into GN_PAGEDATA (DrawingName, NodeID, Path, ComponentTypeID, ApplicationID, isStackable,DateCreated,DateModified, DisplayOrder) Values("
        oInsert += AddQuotes(DrawingName) + "," + CType(NodeID, String) + "," + AddQuotes(path) + "," + CType(ComponentTypeId, String) + "," + CType(ApplicationID, String) + "," + GetBooleanValue(IsStackable) + ",'" & GetDate(dateCreated) & "',' " & GetDate(dateModified) & " '," & SortOrder & ")"
        Return TransactedCommandExicuteNonQuery(oInsert)
    End Function

    ''' <summary>
    ''' Stores updateDate under Server_Time and the local clock under Update_Client_Time. An UPDATE
    ''' that matches no row does not throw, so the Catch runs only when a statement fails, as when
    ''' the table is absent. The Catch then creates the table and inserts all four keys, including
    ''' the DWG pair.
    ''' </summary>
    Public Function UpdateDateInLastUpdateInfo(ByVal updateDate As Date) As Boolean
        Dim strCommandText As String
        Dim ofmt As New DateTimeFormatInfo
        Dim ocomm As OleDbCommand

        Try

            If UseSQLLibrary Then
                strCommandText = "Update Last_Update_Info set Update_Date='" & GetDate(updateDate) & "' where Item_Name='Server_Time'"
            Else
                strCommandText = "Update Last_Update_Info set Update_Date=#" + updateDate.ToString(ofmt) + "# where Item_Name='Server_Time'"
            End If
            ocomm = New OleDbCommand(strCommandText, oConn)
            ocomm.ExecuteNonQuery()

            If UseSQLLibrary Then
                strCommandText = "Update Last_Update_Info set Update_Date='" & GetDate(Date.Now) & "' where Item_Name='Update_Client_Time'"
            Else
                strCommandText = "Update Last_Update_Info set Update_Date=#" + Date.Now.ToString(ofmt) + "# where Item_Name='Update_Client_Time'"
            End If
            ocomm = New OleDbCommand(strCommandText, oConn)
            ocomm.ExecuteNonQuery()

        Catch ex As Exception

            Try
                ' If the table already exists this CREATE fails, and the empty inner Catch skips
                ' all the inserts below.
                strCommandText = "Create table Last_Update_Info(Item_Name char(25),Update_Date Date)"
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

                If UseSQLLibrary Then
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Server_Time','" & GetDate(updateDate) & "')"
                Else
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Server_Time',#" + updateDate.ToString(ofmt) + "#)"
                End If
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

                If UseSQLLibrary Then
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Update_Client_Time','" & GetDate(Date.Now) & "')"
                Else
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Update_Client_Time',#" + Date.Now.ToString(ofmt) + "#)"
                End If
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

                If UseSQLLibrary Then
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Server_Time_DWG','" & GetDate(updateDate) & "')"
                Else
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Server_Time_DWG',#" + updateDate.ToString(ofmt) + "#)"
                End If
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

                If UseSQLLibrary Then
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Update_Client_Time_DWG','" & GetDate(Date.Now) & "')"
                Else
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Update_Client_Time_DWG',#" + Date.Now.ToString(ofmt) + "#)"
                End If
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

            Catch
            End Try

        End Try

    End Function


    ''' <summary>
    ''' Both DWG keys of Last_Import_Info get DateTime.Now, so the server time recorded here is the
    ''' local clock at the moment of the call.
    ''' </summary>
    Public Function UpdateDateInLastImportInfoForDWG() As Boolean
        Dim strCommandText As String
        Dim ofmt As New DateTimeFormatInfo
        Dim ocomm As OleDbCommand

        ' In Older HyDraws, while importing to visio, Update_Client_Time and Server_Time were marked
        '  Now, as we have a separate table for visio query, updating these visio query symbols time as well
        Dim updateDate As DateTime = DateTime.Now

        Try

            If UseSQLLibrary Then
                strCommandText = "Update Last_Import_Info set Update_Date='" & GetDate(updateDate) & "' where Item_Name='Server_Time_DWG'"
            Else
                strCommandText = "Update Last_Import_Info set Update_Date=#" + updateDate.ToString(ofmt) + "# where Item_Name='Server_Time_DWG'"
            End If
            ocomm = New OleDbCommand(strCommandText, oConn)
            ocomm.ExecuteNonQuery()

            If UseSQLLibrary Then
                strCommandText = "Update Last_Import_Info set Update_Date='" & GetDate(Date.Now) & "' where Item_Name='Update_Client_Time_DWG'"
            Else
                strCommandText = "Update Last_Import_Info set Update_Date=#" + Date.Now.ToString(ofmt) + "# where Item_Name='Update_Client_Time_DWG'"
            End If
            ocomm = New OleDbCommand(strCommandText, oConn)
            ocomm.ExecuteNonQuery()

        Catch ex As Exception

            ' Fallback when an update fails: the table is created and all four import keys are
            ' seeded, the non-DWG pair included, so the Get methods find every key afterwards.
            Try
                strCommandText = "Create table Last_Import_Info(Item_Name char(25),Update_Date Date)"
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

                If UseSQLLibrary Then
                    strCommandText = "Insert into Last_Import_Info  (Item_Name, Update_Date) values('Server_Time','" & GetDate(updateDate) & "')"
                Else
                    strCommandText = "Insert into Last_Import_Info  (Item_Name, Update_Date) values('Server_Time',#" + updateDate.ToString(ofmt) + "#)"
                End If
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

                If UseSQLLibrary Then
                    strCommandText = "Insert into Last_Import_Info  (Item_Name, Update_Date) values('Update_Client_Time','" & GetDate(Date.Now) & "')"
                Else
                    strCommandText = "Insert into Last_Import_Info  (Item_Name, Update_Date) values('Update_Client_Time',#" + Date.Now.ToString(ofmt) + "#)"
                End If
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

                If UseSQLLibrary Then
                    strCommandText = "Insert into Last_Import_Info  (Item_Name, Update_Date) values('Server_Time_DWG','" & GetDate(updateDate) & "')"
                Else
                    strCommandText = "Insert into Last_Import_Info  (Item_Name, Update_Date) values('Server_Time_DWG',#" + updateDate.ToString(ofmt) + "#)"
                End If
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

                If UseSQLLibrary Then
                    strCommandText = "Insert into Last_Import_Info  (Item_Name, Update_Date) values('Update_Client_Time_DWG','" & GetDate(Date.Now) & "')"
                Else
                    strCommandText = "Insert into Last_Import_Info  (Item_Name, Update_Date) values('Update_Client_Time_DWG',#" + Date.Now.ToString(ofmt) + "#)"
                End If
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

            Catch
            End Try

        End Try

    End Function

    ''' <summary>
    ''' Only the DWG keys of Last_Update_Info change: Server_Time_DWG gets updateDate and
    ''' Update_Client_Time_DWG gets the local clock.
    ''' </summary>
    Public Function UpdateDateInLastUpdateInfoForDWG(ByVal updateDate As Date) As Boolean
        Dim strCommandText As String
        Dim ofmt As New DateTimeFormatInfo
        Dim ocomm As OleDbCommand

        ' In Older HyDraws, while importing to visio, Update_Client_Time and Server_Time were marked
        '  Now, as we have a separate table for visio query, updating these visio query symbols time as well
        Try

            If UseSQLLibrary Then
                strCommandText = "Update Last_Update_Info set Update_Date='" & GetDate(updateDate) & "' where Item_Name='Server_Time_DWG'"
            Else
                strCommandText = "Update Last_Update_Info set Update_Date=#" + updateDate.ToString(ofmt) + "# where Item_Name='Server_Time_DWG'"
            End If
            ocomm = New OleDbCommand(strCommandText, oConn)
            ocomm.ExecuteNonQuery()

            If UseSQLLibrary Then
                strCommandText = "Update Last_Update_Info set Update_Date='" & GetDate(Date.Now) & "' where Item_Name='Update_Client_Time_DWG'"
            Else
                strCommandText = "Update Last_Update_Info set Update_Date=#" + Date.Now.ToString(ofmt) + "# where Item_Name='Update_Client_Time_DWG'"
            End If
            ocomm = New OleDbCommand(strCommandText, oConn)
            ocomm.ExecuteNonQuery()

        Catch ex As Exception

            ' Fallback seeding also writes the non-DWG keys, using the same updateDate and clock
            ' values as their DWG pair.
            Try
                strCommandText = "Create table Last_Update_Info(Item_Name char(25),Update_Date Date)"
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

                If UseSQLLibrary Then
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Server_Time','" & GetDate(updateDate) & "')"
                Else
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Server_Time',#" + updateDate.ToString(ofmt) + "#)"
                End If
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

                If UseSQLLibrary Then
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Update_Client_Time','" & GetDate(Date.Now) & "')"
                Else
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Update_Client_Time',#" + Date.Now.ToString(ofmt) + "#)"
                End If
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

                If UseSQLLibrary Then
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Server_Time_DWG','" & GetDate(updateDate) & "')"
                Else
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Server_Time_DWG',#" + updateDate.ToString(ofmt) + "#)"
                End If
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

                If UseSQLLibrary Then
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Update_Client_Time_DWG','" & GetDate(Date.Now) & "')"
                Else
                    strCommandText = "Insert into Last_Update_Info  (Item_Name, Update_Date) values('Update_Client_Time_DWG',#" + Date.Now.ToString(ofmt) + "#)"
                End If
                ocomm = New OleDbCommand(strCommandText, oConn)
                ocomm.ExecuteNonQuery()

            Catch
            End Try

        End Try

    End Function

    ''' <summary>
    ''' Returns the direct child folders in SortOrder order. DeleteNodeRecursively and
    ''' ChangeComponentType use it to walk the tree.
    ''' </summary>
    Private Function GetChildNodes(ByVal NodeID As Integer) As DataTable
        Dim sqlCommand As String = "Select NodeID from MenuData where ParentID = " + CType(NodeID, String) + " order by SortOrder"

        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "MenuData")
    End Function

    ''' <summary>
    ''' Root folders are stored with ParentID 0. Folder code across the class relies on that value,
    ''' GetParent among them.
    ''' </summary>
    Public Function GetParentNodes() As DataTable
        Dim sqlCommand As String = "Select NodeID from MenuData where ParentID = 0"

        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "MenuData")
    End Function

    Public Function FetchMenuData() As DataTable
        Dim sqlCommand As String = "Select * from MenuData order by SortOrder"
        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "MenuData")

    End Function

    Public Function GetMenuData() As DataTable
        Dim sqlCommand As String
        sqlCommand = "Select NodeID, NodeName,ParentID,IsStackable from MenuData order by SortOrder"
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlCommand, "MenuData")
        Return dt
    End Function
    ''' <summary>
    ''' The component type is bound as a parameter. DISTINCT collapses a folder that holds several
    ''' matching symbols into one row.
    ''' </summary>
    Public Function GetMenuDataAsComponentType(ByVal ComponentTypeID As Object) As DataTable
        Dim sqlCommand As String
        sqlCommand = "Select Distinct M.NodeID, M.NodeName,M.ParentID,M.IsStackable from MenuData M,GN_PAGEDATA PD where M.NodeID=PD.NodeID and PD.ComponentTypeID ="
        sqlCommand += "? "
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlCommand, "MenuData", ComponentTypeID)
        Return dt
    End Function

    Public Function GetMenuDataNodeIDANDNAME() As DataTable
        Dim sqlCommand As String
        sqlCommand = "Select NodeID,NodeName,ParentID,SortOrder from MenuData"
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlCommand, "MenuData")
        Return dt
    End Function
    ''' <summary>
    ''' Returns each component type that appears in GN_PAGEDATA once, limited to the given
    ''' application.
    ''' </summary>
    Public Function GetComponentTypeIDsUsed(ByVal ApplicationID As Integer) As DataTable
        Dim sqlCommand As String
        sqlCommand = "SELECT distinct ComponentTypeID FROM GN_PAGEDATA where ApplicationID = " + CType(ApplicationID, String)

        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlCommand, "ComponentTypeIDs")
        Return dt
    End Function

    Public Function GetComponentTypeIDsUsed() As DataTable
        Dim sqlCommand As String
        sqlCommand = "SELECT distinct ComponentTypeID FROM GN_PAGEDATA "


        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlCommand, "ComponentTypeIDs")
        Return dt
    End Function

    ''' <summary>
    ''' DisplayOrder must exist before the ORDER BY below can use it, so the column check runs first
    ''' on the instance's first call.
    ''' </summary>
    Public Function GetPageData(ByVal NodeID As Integer) As DataTable

        If IsDisplayOrderChecked = False Then
            CheckDisplayOrder()
        End If

        Dim sqlCommand As String
        sqlCommand = "SELECT DrawingName, Path,DisplayOrder FROM GN_PAGEDATA where NodeID=" + CType(NodeID, String) + " order by DisplayOrder"
        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "PageData")
    End Function

    ''' <summary>
    ''' The probe reads every row of GN_PAGEDATA only to inspect the columns. The ALTER goes through
    ''' the fill helper because an adapter Fill executes any command text, and a statement that
    ''' returns no rows simply leaves an empty table.
    ''' </summary>
    Private Sub CheckDisplayOrder()
        If IsDisplayOrderChecked = False Then
            Dim sqlCommand As String
            sqlCommand = "SELECT * FROM GN_PAGEDATA "
            Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlCommand, "Check")
            If dt.Columns.Contains("DisplayOrder") = False Then
                sqlCommand = "ALTER TABLE GN_PAGEDATA ADD DisplayOrder integer"
                Dim dt1 As DataTable = FillUsingAdapterAndReturnDataTable(sqlCommand, "CheckOrder")
            End If
            IsDisplayOrderChecked = True
        End If
    End Sub

    ''' <summary>
    ''' Returns every column of the folder's symbol rows. ChangeSymbolComponentType needs
    ''' DrawingName and ApplicationID from them.
    ''' </summary>
    Private Function GetCompletePageData(ByVal NodeID As Integer) As DataTable
        Dim sqlCommand As String

        sqlCommand = "SELECT * FROM GN_PAGEDATA where NodeID=" + CType(NodeID, String)
        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "PageData")
    End Function

    ''' <summary>
    ''' Runs the UPDATE through the fill helper, which swallows errors. The method therefore returns
    ''' True whether or not any row changed.
    ''' </summary>
    Public Function UpdateDisplayOrder(ByVal DispalyOrder As Integer, ByVal DrawingName As String) As Boolean
        Dim sqlCommand As String
        sqlCommand = "Update GN_PAGEDATA set DisplayOrder = " + CType(DispalyOrder, String) + " where DrawingName= '" + Replace(DrawingName, "'", "''") + "'"
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(sqlCommand, "Update")

        Return True
    End Function

    Private Function GetPageDataTable() As DataTable
        Dim sqlCommand As String

        sqlCommand = "SELECT * FROM GN_PAGEDATA "
        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "PageData")
    End Function

    ''' <summary>
    ''' Returns an empty table when no symbol has that name, and Nothing when the query fails.
    ''' </summary>
    Public Function GetSymbolDetailsByDrawingName(ByVal oDrawingName As String) As DataTable
        Dim sqlCommand As String

        sqlCommand = "Select Path,ComponentTypeID,ApplicationID, IsStackable FROM GN_PAGEDATA WHERE DrawingName ='" + Replace(oDrawingName, "'", "''") + "'"
        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "SymbolDetails")
    End Function

    ''' <summary>
    ''' Returns 0 when no symbol has that name, because the scalar helper maps Nothing and errors to
    ''' 0.
    ''' </summary>
    Public Function GetSymbolNodeID(ByVal oDrawingName As String) As Integer
        Dim sqlCommand As String

        sqlCommand = "Select NodeID from GN_PAGEDATA Where DrawingName ='" + Replace(oDrawingName, "'", "''") + "'"
        Return GetIntegerValueUsingCommandExecuteScalar(sqlCommand)

    End Function


    ''' <summary>
    ''' Returns the MenuData row of one folder, with all its columns.
    ''' </summary>
    Public Function GetSymbolNodeDetails(ByVal NodeID As Integer) As DataTable
        Dim sqlCommand As String

        sqlCommand = "Select * from MenuData Where NodeID =" + CType(NodeID, String)
        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "NodeDetails")
    End Function


    ''' <summary>
    ''' Same symbol query as GetPageData, but with all columns. CheckDisplayOrder runs first because
    ''' the result is sorted by DisplayOrder.
    ''' </summary>
    Public Function GetSymbolListForNodeID(ByVal NodeID As Integer) As DataTable
        CheckDisplayOrder()
        Dim sqlCommand As String
        sqlCommand = "SELECT * FROM GN_PAGEDATA where NodeID=" + CType(NodeID, String) + " order by DisplayOrder"
        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "SymbolName")
    End Function
    ''' <summary>
    ''' A closing parenthesis follows the last ID and a comma follows every other one, so {4,9}
    ''' gives IN (4,9). An empty array leaves the list unclosed, and the fill helper returns
    ''' Nothing.
    ''' </summary>
    Public Function GetSymbolListForNodeID(ByVal NodeID() As Integer) As DataTable
        Dim sqlCommand As String
        sqlCommand = "SELECT * FROM GN_PAGEDATA where NodeID IN ("

        For i As Integer = 0 To NodeID.Length - 1
            sqlCommand += CType(NodeID(i), String)
            If i = NodeID.Length - 1 Then
                sqlCommand += ")"
            Else
                sqlCommand += ","
            End If
        Next
        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "SymbolName")
    End Function

    ''' <summary>
    ''' The IS NULL branch is needed because comparing NULL with &lt;&gt; is not true, so rows with
    ''' no ModifiedBy would otherwise drop out.
    ''' </summary>
    Private Function GetUserModifiedSymbols() As DataTable

        Dim sqlCommand As String

        sqlCommand = "SELECT * FROM GN_PAGEDATA where ModifiedBy <> 'VEST' or ModifiedBy IS NULL"
        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "PageData")
    End Function

    ''' <summary>
    ''' Returns only rows whose ModifiedBy equals the fixed marker in the query, the complement of
    ''' GetUserModifiedSymbols apart from NULL rows.
    ''' </summary>
    Private Function GetVESTModifiedSymbols() As DataTable

        Dim sqlCommand As String

        sqlCommand = "SELECT * FROM GN_PAGEDATA where ModifiedBy = 'VEST'"
        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "PageData")
    End Function

    ''' <summary>
    ''' With UserModified True the filter is ModifiedBy &lt;&gt; only, so rows with a NULL
    ''' ModifiedBy are left out here, unlike in GetUserModifiedSymbols.
    ''' </summary>
    Public Function GetSymbolListForNodeID(ByVal NodeID As Integer, ByVal UserModified As Boolean) As DataTable
        CheckDisplayOrder()
        Dim sqlCommand As String
        If UserModified Then
            sqlCommand = "SELECT * FROM GN_PAGEDATA where NodeID=" + CType(NodeID, String) + " and ModifiedBy <> 'VEST'  order by DisplayOrder"
        Else
            sqlCommand = "SELECT * FROM GN_PAGEDATA where NodeID=" + CType(NodeID, String) + " order by DisplayOrder"

        End If

        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "SymbolName")
    End Function

    ''' <summary>
    ''' Narrows the folder's symbols to one component type, still in DisplayOrder order.
    ''' </summary>
    Public Function GetSymbolListForNodeIDAndCompID(ByVal NodeID As Integer, ByVal ComponentID As Integer) As DataTable
        CheckDisplayOrder()
        Dim sqlCommand As String
        sqlCommand = "SELECT * FROM GN_PAGEDATA where NodeID=" + CType(NodeID, String) + " and ComponentTypeID=" + CType(ComponentID, String) + " order by DisplayOrder"
        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "SymbolName")
    End Function

    ''' <summary>
    ''' The body is empty, so the row-count Log calls in the fill helpers record nothing. Diagnostic
    ''' logging elsewhere goes through ComponentData.Log.
    ''' </summary>
    Public Shared Sub Log(ByVal str As String)
    End Sub

    ''' <summary>
    ''' Shared by most queries. Adapter.Fill opens a closed connection itself and closes it again
    ''' afterwards. OLE DB errors and access violations return Nothing silently, and other
    ''' SystemExceptions show their message before returning Nothing, so callers must test for
    ''' Nothing.
    ''' </summary>
    Private Function FillUsingAdapterAndReturnDataTable(ByVal sqlselectCommand As String, ByVal TableName As String) As DataTable
        Dim dataTbl As New DataTable(TableName)
        Try

            Using adptr As New OleDbDataAdapter(sqlselectCommand, oConn)
                adptr.Fill(dataTbl)
                Log(CType(dataTbl.Rows.Count, String))
            End Using

            Return dataTbl
        Catch oleDbEx As OleDbException
            Return Nothing
        Catch AccessViolationEx As AccessViolationException
            Return Nothing
        Catch sEx As SystemException
            MsgBox(sEx.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Binds each value to one "?" in order; OLE DB ignores the parameter names. An Object array
    ''' passed as the last argument fills the ParamArray element by element, which
    ''' GetDwgNameAndPathbyCompID relies on.
    ''' </summary>
    Private Function FillUsingAdapterAndReturnDataTable(ByVal sqlselectCommand As String, ByVal TableName As String, ByVal ParamArray parameterValues() As Object) As DataTable
        Dim dataTbl As New DataTable(TableName)
        Try

            Using ocomm As New OleDbCommand(sqlselectCommand, oConn)
                For Each parameterValue As Object In parameterValues
                    ocomm.Parameters.AddWithValue("?", parameterValue)
                Next
                Using adptr As New OleDbDataAdapter(ocomm)
                    adptr.Fill(dataTbl)
                    Log(CType(dataTbl.Rows.Count, String))
                End Using
            End Using

            Return dataTbl
        Catch oleDbEx As OleDbException
            Return Nothing
        Catch AccessViolationEx As AccessViolationException
            Return Nothing
        Catch sEx As SystemException
            MsgBox(sEx.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Opens a closed connection, then runs one statement in its own transaction. Only
    ''' OleDbException is caught: the transaction is rolled back, the message is shown and False
    ''' returned. Other exceptions propagate after Finally disposes the transaction.
    ''' </summary>
    Private Function TransactedCommandExicuteNonQuery(ByVal sqlCommandText As String, ByVal ParamArray parameterValues() As Object) As Boolean
        Dim ocomm As OleDbCommand
        Dim oldbtrans As OleDbTransaction = Nothing

        Try
            If oConn.State = ConnectionState.Closed Then
                oConn.Open()
            End If
            oldbtrans = oConn.BeginTransaction()
            ocomm = New OleDbCommand(sqlCommandText, oConn)
            ocomm.Transaction = oldbtrans
            For Each parameterValue As Object In parameterValues
                ocomm.Parameters.AddWithValue("?", parameterValue)
            Next
            ocomm.ExecuteNonQuery()

            oldbtrans.Commit()
            Return True
        Catch OleDbEx As OleDbException
            If oldbtrans IsNot Nothing Then oldbtrans.Rollback()
            MsgBox(OleDbEx.Message)
            Return False
        Finally
            If oldbtrans IsNot Nothing Then oldbtrans.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Same as the overload above, for statements without placeholders. A call with only the SQL
    ''' text resolves to this form.
    ''' </summary>
    Private Function TransactedCommandExicuteNonQuery(ByVal sqlCommandText As String) As Boolean
        Dim ocomm As OleDbCommand
        Dim oldbtrans As OleDbTransaction = Nothing

        Try
            If oConn.State = ConnectionState.Closed Then
                oConn.Open()
            End If
            oldbtrans = oConn.BeginTransaction()
            ocomm = New OleDbCommand(sqlCommandText, oConn)
            ocomm.Transaction = oldbtrans
            ocomm.ExecuteNonQuery()

            oldbtrans.Commit()
            Return True
        Catch OleDbEx As OleDbException
            If oldbtrans IsNot Nothing Then oldbtrans.Rollback()
            MsgBox(OleDbEx.Message)
            Return False
        Finally
            If oldbtrans IsNot Nothing Then oldbtrans.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs one statement inside a transaction the caller owns, so the caller must commit or roll
    ''' back. It returns False on an OLE DB error without showing a message.
    ''' </summary>
    Private Function CommandExicuteNonQuery(ByVal sqlCommandText As String, ByVal oledbtrans As OleDbTransaction) As Boolean
        Dim ocomm As OleDbCommand
        Try
            ocomm = New OleDbCommand(sqlCommandText, oConn)
            ocomm.Transaction = oledbtrans
            ocomm.ExecuteNonQuery()

            Return True
        Catch OleDbEx As OleDbException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Renumbers the later siblings to SortOderIndex+2, +3 and so on, in their current order, so
    ''' SortOderIndex+1 is left free for an inserted item. With index 5 and siblings at 6, 7 and 9,
    ''' they become 7, 8 and 9. Each update commits on its own.
    ''' </summary>
    Public Sub MakeSpaceForMenuBelow(ByVal SortOderIndex As Integer, ByVal ParentID As Integer)
        Dim strCommandText As String

        strCommandText = "Select * from MenuData where SortOrder > " + CType(SortOderIndex, String) + " AND ParentID = " + CType(ParentID, String) + " order by SortOrder"
        Dim dt As DataTable
        dt = FillUsingAdapterAndReturnDataTable(strCommandText, "MenuData")

        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                UpdateMenuSortOrder(dt.Rows(i)("NodeID"), SortOderIndex + i + 2)
            Next
        End If
    End Sub
    ''' <summary>
    ''' The new folder gets a fresh GUID as its FolderID. After the insert, its NodeID is looked up
    ''' by parent and name and copied into SortOrder, so NodeID 42 gets SortOrder 42 and sorts after
    ''' older items. If the lookup returns 0, the sort update changes nothing, but True is still
    ''' returned.
    ''' </summary>
    Public Function AddMenuItem(ByVal ParentNodeID As Integer, ByVal NodeName As String) As Boolean
        ChangeFolderIDDataType()
        Dim newGuid As String = Guid.NewGuid().ToString()
        Dim sqlCommandText As String
        If UseSQLLibrary = True Then
            sqlCommandText = "Insert into MenuData (NodeName, ParentID, FolderID) values(N" + AddQuotes(NodeName) + ", " + CType(ParentNodeID, String) + ", " + AddQuotes(newGuid) + " )"
        Else
            sqlCommandText = "Insert into MenuData (NodeName, ParentID, FolderID) values(" + AddQuotes(NodeName) + ", " + CType(ParentNodeID, String) + ", " + AddQuotes(newGuid) + " )"
        End If

        If TransactedCommandExicuteNonQuery(sqlCommandText) Then
            Dim NodeID As Integer = GetMenuItemID(ParentNodeID, NodeName)
            UpdateMenuSortOrder(NodeID, NodeID)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Resolves the application name to an ID through HyDrawGenData and the component type name to
    ''' an ID for that application. It then writes both IDs, the stack flag and the current time in
    ''' one transacted update.
    ''' </summary>
    Public Function UpdateSymbolPropery(ByVal SymbolName As String, ByVal ComponentType As String, ByVal Application As String, ByVal IsStackable As Boolean) As Boolean
        ' Built with an empty folder and no utility object, unlike the six-argument
        ' AddNewSymbolData, which passes the stored settings.
        Dim oClass As New ComponentData("", Nothing)
        Dim applicatinID As Integer = mvarHyDrawGenData.GetApplicationID(Application)
        Dim CompTypeID As Integer = oClass.GetCompTypeIDFromCompType(ComponentType, applicatinID)

        oClass.Dispose()
        oClass = Nothing

        Dim strCommandText As String = "UPDATE GN_PAGEDATA SET "

        strCommandText += " ComponentTypeID=" + CType(CompTypeID, String)

        strCommandText += ", ApplicationID=" + CType(applicatinID, String)

        strCommandText += ", IsStackable=" + GetBooleanValue(IsStackable)

        strCommandText += ", DateModified='" & GetDate(Date.Now) & "'"
        strCommandText += " WHERE DrawingName =" + AddQuotes(SymbolName)

        Return TransactedCommandExicuteNonQuery(strCommandText)
    End Function

    ''' <summary>
    ''' Writes the type ID and stamps DateModified with the current time. ChangeSymbolComponentType
    ''' calls it once per symbol.
    ''' </summary>
    Public Function UpdateSymbolComponentType(ByVal SymbolName As String, ByVal ComponentTypeID As Integer) As Boolean
        Dim strCommandText As String = "UPDATE GN_PAGEDATA SET "

        strCommandText += " ComponentTypeID=" + CType(ComponentTypeID, String)

        strCommandText += ", DateModified='" & GetDate(Date.Now) & "'"
        strCommandText += " WHERE DrawingName =" + AddQuotes(SymbolName)

        Return TransactedCommandExicuteNonQuery(strCommandText)
    End Function

    ''' <summary>
    ''' The folder is written as a quoted value, so the database converts it to the NodeID column
    ''' type. DateModified is not changed.
    ''' </summary>
    Public Function UpdateSymbolFolder(ByVal SymbolName As String, ByVal Node As String) As Boolean
        Dim strCommandText As String = "UPDATE GN_PAGEDATA SET "

        strCommandText += " NodeID='" + Replace(Node, "'", "''") + "'"

        strCommandText += " WHERE DrawingName =" + AddQuotes(SymbolName)
        Return TransactedCommandExicuteNonQuery(strCommandText)
    End Function

    ''' <summary>
    ''' Renames a folder in place. In SQL mode the N prefix keeps Unicode characters in the name.
    ''' </summary>
    Public Function EditMenuItem(ByVal NodeID As Integer, ByVal NodeName As String) As Boolean
        Dim strCommandText As String = "UPDATE MenuData SET "

        If UseSQLLibrary Then
            strCommandText += " NodeName=N" + AddQuotes(NodeName)
        Else
            strCommandText += " NodeName=" + AddQuotes(NodeName)
        End If


        strCommandText += " WHERE NodeID =" + CType(NodeID, String)
        Return TransactedCommandExicuteNonQuery(strCommandText)
    End Function

    ''' <summary>
    ''' Post-order walk: children are processed first, and the folder's children are read again
    ''' afterwards. The folder is deleted only when no children remain and no symbol points at it.
    ''' For A with children B (holding a symbol) and C (empty), C is deleted, while B and A stay.
    ''' </summary>
    Public Sub DeleteNodeRecursively(ByVal NodeID As Integer)
        Dim dt As DataTable = GetChildNodes(NodeID)
        If dt.Rows.Count > 0 Then
            For Each nextRow As DataRow In dt.Rows
                DeleteNodeRecursively(CType(nextRow(0), Integer))
            Next

            dt = GetChildNodes(NodeID)
            If dt.Rows.Count = 0 Then
                If isNodeLinkedSymbol(NodeID) = False Then
                    DeleteMenuItem(NodeID)
                End If
            End If
        Else
            If isNodeLinkedSymbol(NodeID) = False Then
                DeleteMenuItem(NodeID)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Starts the cleanup from every root folder, ParentID 0, so empty branches across the whole
    ''' tree are pruned.
    ''' </summary>
    Public Function DeleteUnusedMenuItem() As Boolean
        Dim dt As DataTable = GetParentNodes()
        For Each nextRow As DataRow In dt.Rows
            DeleteNodeRecursively(CType(nextRow(0), Integer))

        Next

    End Function

    ''' <summary>
    ''' Deletes only this folder row. Child folders and the symbol rows that point at it are left in
    ''' place.
    ''' </summary>
    Public Function DeleteMenuItem(ByVal NodeID As Integer) As Boolean
        Dim strCommandText As String = "DELETE FROM MenuData "

        strCommandText += " WHERE NodeID =" + CType(NodeID, String)
        Return TransactedCommandExicuteNonQuery(strCommandText)

    End Function

    ''' <summary>
    ''' Removes every symbol row linked to the folder, in one transaction. The MenuData row and any
    ''' files are left alone.
    ''' </summary>
    Public Function DeleteSymbolNames(ByVal NodeID As Integer) As Boolean
        Dim strCommandText As String = "DELETE FROM GN_PAGEDATA "

        strCommandText += " WHERE NodeID =" + CType(NodeID, String)
        Return TransactedCommandExicuteNonQuery(strCommandText)

    End Function

    ''' <summary>
    ''' Keeps the symbols named in the first column of SymbolsToRetain and deletes every other
    ''' symbol row. Names A and B give NOT IN ( 'A','B'). The table must have at least one row,
    ''' because Rows(0) is read before the loop.
    ''' </summary>
    Public Function DeleteSymbolNamesExcept(ByVal SymbolsToRetain As DataTable) As Boolean
        Dim IDs As String = "'" & Replace(SymbolsToRetain.Rows(0)(0).ToString, "'", "''") & "'"

        For i As Integer = 1 To SymbolsToRetain.Rows.Count - 1
            IDs = IDs + ",'" + Replace(SymbolsToRetain.Rows(i)(0).ToString, "'", "''") & "'"
        Next

        Dim strCommandText As String = "DELETE FROM GN_PAGEDATA "
        strCommandText += " WHERE DrawingName NOT IN( " + IDs + ")"
        Return TransactedCommandExicuteNonQuery(strCommandText)

    End Function


    ''' <summary>
    ''' Resolves the application and component type names to IDs, then inserts with DateCreated and
    ''' DateModified both set to the same current time. DisplayOrder is left unset in this overload.
    ''' </summary>
    Public Function AddNewSymbolData(ByVal DrawingName As String, ByVal NodeID As Integer, ByVal path As String, ByVal ComponentType As String, ByVal Application As String, ByVal IsStackable As Boolean) As Boolean
        Dim symbolData As ComponentData = New ComponentData(mvrDataFolder, mvrHyDrawUtility)


        Dim applicatinID As Integer = mvarHyDrawGenData.GetApplicationID(Application)
        Dim CompTypeID As Integer = symbolData.GetCompTypeIDFromCompType(ComponentType, applicatinID)
        symbolData.Dispose()
        symbolData = Nothing
        Dim now As Date = Date.Now
        Dim oInsert As String = "Insert Into GN_PAGEDATA (DrawingName, NodeID, Path, ComponentTypeID, ApplicationID, isStackable,DateCreated,DateModified) Values("
        oInsert += AddQuotes(DrawingName) + "," + CType(NodeID, String) + "," + AddQuotes(path) + "," + CType(CompTypeID, String) + "," + CType(applicatinID, String) + "," + GetBooleanValue(IsStackable) + ",'" & GetDate(now) & "','" & GetDate(now) & "')"

        Return TransactedCommandExicuteNonQuery(oInsert)
    End Function

    Public Function DeleteSymbolDrawingName(ByVal strDrawingName As String) As Boolean

        Dim strCommandText As String = "Delete FROM GN_PAGEDATA WHERE DrawingName =" + AddQuotes(strDrawingName)

        Return TransactedCommandExicuteNonQuery(strCommandText)
    End Function

    ''' <summary>
    ''' NodeIDStr is a comma list such as "3, 7". It is split and trimmed, and each part is bound to
    ''' its own placeholder. The distinct names come back through DrawingIDStr as "'P1', 'P2'",
    ''' ready for an IN clause, and no match gives "". Only OleDbException is caught.
    ''' </summary>
    Public Function GetDrawingNameCondStr(ByVal NodeIDStr As String, ByRef DrawingIDStr As String) As Boolean
        Dim strCommandText As String
        Dim oOLEDataReader As OleDbDataReader
        Try
            strCommandText = "Select Distinct DrawingName FROM GN_PAGEDATA "
            Dim nodeIDs() As String = NodeIDStr.Split(","c)
            Dim placeholders(nodeIDs.Length - 1) As String
            For i As Integer = 0 To nodeIDs.Length - 1
                nodeIDs(i) = nodeIDs(i).Trim()
                placeholders(i) = "?"
            Next
            strCommandText += " WHERE NodeID IN (" + String.Join(",", placeholders) + ")"
            Dim ocomm As New OleDbCommand(strCommandText, oConn)
            For Each nodeIDValue As String In nodeIDs
                ocomm.Parameters.AddWithValue("?", nodeIDValue)
            Next
            oOLEDataReader = ocomm.ExecuteReader
            DrawingIDStr = ""
            Do While oOLEDataReader.Read
                If DrawingIDStr = "" Then
                    DrawingIDStr = AddQuotes(oOLEDataReader("DrawingName"))
                Else
                    DrawingIDStr = DrawingIDStr + ", " + AddQuotes(oOLEDataReader("DrawingName"))
                End If

            Loop
            oOLEDataReader.Close()
            oOLEDataReader = Nothing
            Return True
        Catch ex As OleDbException
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The reader is returned still open, holding the connection, so the caller must Close it
    ''' before running another command. Any failure returns Nothing.
    ''' </summary>
    Private Function GetDataReader(ByVal sqlCommandText As String) As OleDbDataReader
        Dim ocomm As OleDbCommand
        Try

            ocomm = New OleDbCommand(sqlCommandText, oConn)
            Dim oOLEDataReader As OleDbDataReader = ocomm.ExecuteReader
            Return oOLEDataReader
        Catch ex As Exception
            Return Nothing
        Finally
            ocomm = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 when the folder has no SortOrder or does not exist. ChangeNodeOrder treats 0 as
    ''' unset.
    ''' </summary>
    Public Function GetMenuSortOrder(ByVal NodeID As Integer) As Integer
        Dim strCommandText As String = "Select SortOrder from MenuData Where NodeID = " + CType(NodeID, String)
        Dim i As Integer = GetIntegerValueUsingCommandExecuteScalar(strCommandText)
        Return i
    End Function

    ''' <summary>
    ''' Checks for a sibling with the same name under ParentNodeID while ignoring the folder itself,
    ''' so renaming a folder to its current name is not reported as a clash.
    ''' </summary>
    Public Function IsMenuItemExist(ByVal ParentNodeID As Integer, ByVal NodeID As Integer, ByVal NodeName As String) As Boolean
        Dim strCommandText As String = "Select Count(*) FROM MenuData "
        strCommandText += " WHERE "
        strCommandText += " NodeID <> " + CType(NodeID, String)
        If UseSQLLibrary Then
            strCommandText += " AND NodeName= N" + AddQuotes(NodeName)
        Else
            strCommandText += " AND NodeName= " + AddQuotes(NodeName)
        End If

        strCommandText += " AND ParentID= " + CType(ParentNodeID, String)
        Dim i As Integer = GetIntegerValueUsingCommandExecuteScalar(strCommandText)
        If i = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Convert.ToInt32 turns Nothing into 0 and throws on DBNull, which is caught. No row, a null
    ''' value and a failed query all give 0.
    ''' </summary>
    Private Function GetIntegerValueUsingCommandExecuteScalar(ByVal sqlCommandText As String) As Integer
        Dim value As Object = GetValueUsingCommandExecuteScalar(sqlCommandText)
        Try
            Return Convert.ToInt32(value)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Nothing becomes String.Empty. DBNull's ToString is also empty, so a null column value reads
    ''' as "".
    ''' </summary>
    Private Function GetStringValueUsingCommandExecuteScalar(ByVal sqlCommandText As String) As String
        Dim value As Object = GetValueUsingCommandExecuteScalar(sqlCommandText)
        If value Is Nothing Then
            Return String.Empty
        Else
            Return value.ToString
        End If

    End Function
    ''' <summary>
    ''' Convert.ToBoolean(Nothing) is False, and conversion errors return False too.
    ''' </summary>
    Private Function GetBooleanValueUsingCommandExecuteScalar(ByVal sqlCommandText As String) As Boolean
        Dim value As Object = GetValueUsingCommandExecuteScalar(sqlCommandText)
        Try
            Return Convert.ToBoolean(value)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the first column of the first row. Nothing means no row or a failed query, and
    ''' callers cannot tell which.
    ''' </summary>
    Private Function GetValueUsingCommandExecuteScalar(ByVal sqlCommandText As String) As Object
        Dim ocomm As OleDbCommand
        Try

            ocomm = New OleDbCommand(sqlCommandText, oConn)
            Return ocomm.ExecuteScalar
        Catch ex As Exception
            Return Nothing
        Finally
            ocomm = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Exists when at least one row has the name. A failed count reads as 0, so it counts as not
    ''' existing.
    ''' </summary>
    Public Function IsSymbolExist(ByVal SymbolName As String) As Boolean
        Dim i As Integer = GetCountByDrawingName(SymbolName)
        If i = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Checks for a name clash among the children of ParentNodeID before a new folder is added. The
    ''' three-argument overload is the rename check.
    ''' </summary>
    Public Function IsMenuItemExist(ByVal ParentNodeID As Integer, ByVal NodeName As String) As Boolean
        Dim strCommandText As String = "Select Count(*)FROM MenuData  "
        strCommandText += " WHERE "
        If UseSQLLibrary Then
            strCommandText += " NodeName= N" + AddQuotes(NodeName)
        Else
            strCommandText += " NodeName= " + AddQuotes(NodeName)
        End If

        strCommandText += " AND ParentID= " + CType(ParentNodeID, String)
        Dim i As Integer = GetIntegerValueUsingCommandExecuteScalar(strCommandText)
        If i = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns the first match, so duplicate sibling names give an arbitrary one of them. Returns 0
    ''' when there is none.
    ''' </summary>
    Public Function GetMenuItemID(ByVal ParentNodeID As Integer, ByVal NodeName As String) As Integer
        Dim strCommandText As String = "Select NodeID FROM MenuData "
        strCommandText += " WHERE "
        If UseSQLLibrary Then
            strCommandText += " NodeName= N" + AddQuotes(NodeName)
        Else
            strCommandText += " NodeName= " + AddQuotes(NodeName)
        End If
        strCommandText += " AND ParentID= " + CType(ParentNodeID, String)
        Return GetIntegerValueUsingCommandExecuteScalar(strCommandText)

    End Function

    ''' <summary>
    ''' Reads the first row of LibraryName. With no row, strDataLibrary is left unchanged. A null or
    ''' unreadable Library value sets it to "". Only OleDbException is caught here.
    ''' </summary>
    Public Function GetDataLibraryByDatabaseV1(ByRef strDataLibrary As String) As Boolean
        Dim strCommandText As String
        Dim oOLEDataReader As OleDbDataReader
        Try
            strCommandText = "Select Library FROM LibraryName"
            oOLEDataReader = GetDataReader(strCommandText)
            If oOLEDataReader.Read Then
                Try
                    strDataLibrary = oOLEDataReader("Library")
                Catch
                    strDataLibrary = ""
                End Try

            End If
            oOLEDataReader.Close()
            oOLEDataReader = Nothing
            Return True
        Catch ex As OleDbException
            Return False
        End Try


    End Function

    ''' <summary>
    ''' The folder row is deleted first, and the later steps run only if that succeeds. Symbols are
    ''' then found through GN_PAGEDATA, so the delete does not hide them. For library D:\Lib, Path
    ''' Valves and symbol V1, the files are D:\Lib\Valves\Valvesvss\V1.vss plus the matching dwg and
    ''' gif, and file errors are ignored.
    ''' </summary>
    Public Sub DeleteFolderAndSymbol(ByVal FolderID As Integer, ByVal SymbolLibraryPath As String)

        If (DeleteMenuItem(FolderID)) Then

            Dim dt As DataTable = GetSymbolListForNodeID(FolderID)
            If dt IsNot Nothing Then
                Dim strFolderName As String = String.Empty
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim strSymName As String = dt.Rows(i).Item("DrawingName").ToString
                    DeleteSymbolDrawingName(strSymName)
                    strFolderName = dt.Rows(i).Item("Path").ToString
                    Try
                        If IO.File.Exists(SymbolLibraryPath + "\" + strFolderName + "\" + strFolderName + "vss\" + strSymName + ".vss") Then
                            IO.File.Delete(SymbolLibraryPath + "\" + strFolderName + "\" + strFolderName + "vss\" + strSymName + ".vss")
                        End If
                        If IO.File.Exists(SymbolLibraryPath + "\" + strFolderName + "\" + strFolderName + "dwg\" + strSymName + ".dwg") Then
                            IO.File.Delete(SymbolLibraryPath + "\" + strFolderName + "\" + strFolderName + "dwg\" + strSymName + ".dwg")
                        End If
                        IO.File.Delete(SymbolLibraryPath + "\" + strFolderName + "\" + strFolderName + "gif\" + strSymName + ".gif")
                    Catch
                    End Try
                Next
                ' Uses the Path of the last symbol processed. The whole Path directory is removed
                ' only when its vss subfolder exists and is empty. Child folders in MenuData are
                ' not touched.
                If strFolderName <> String.Empty Then
                    If IO.Directory.Exists(SymbolLibraryPath + "\" + strFolderName) Then
                        If IO.Directory.Exists(SymbolLibraryPath + "\" + strFolderName + "\" + strFolderName + "vss") Then
                            If IO.Directory.GetFiles(SymbolLibraryPath + "\" + strFolderName + "\" + strFolderName + "vss").GetLength(0) = 0 Then
                                IO.Directory.Delete(SymbolLibraryPath + "\" + strFolderName, True)
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same deletion of folder and symbol rows as the two-argument overload. When HyDrawGenData
    ''' reports SymbolLibrary as a child library, no files or directories are deleted.
    ''' </summary>
    Public Sub DeleteFolderAndSymbol(ByVal FolderID As Integer, ByVal SymbolLibraryPath As String, ByVal SymbolLibrary As String)

        If (DeleteMenuItem(FolderID)) Then
            Dim blnIsChildLibrary As Boolean = mvarHyDrawGenData.IsChildLibrary(SymbolLibrary)
            Dim dt As DataTable = GetSymbolListForNodeID(FolderID)
            If dt IsNot Nothing Then
                Dim strFolderName As String = String.Empty
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim strSymName As String = dt.Rows(i).Item("DrawingName").ToString
                    DeleteSymbolDrawingName(strSymName)
                    strFolderName = dt.Rows(i).Item("Path").ToString
                    If blnIsChildLibrary = False Then
                        Try
                            If IO.File.Exists(SymbolLibraryPath + "\" + strFolderName + "\" + strFolderName + "vss\" + strSymName + ".vss") Then
                                IO.File.Delete(SymbolLibraryPath + "\" + strFolderName + "\" + strFolderName + "vss\" + strSymName + ".vss")
                            End If
                            If IO.File.Exists(SymbolLibraryPath + "\" + strFolderName + "\" + strFolderName + "dwg\" + strSymName + ".dwg") Then
                                IO.File.Delete(SymbolLibraryPath + "\" + strFolderName + "\" + strFolderName + "dwg\" + strSymName + ".dwg")
                            End If
                            IO.File.Delete(SymbolLibraryPath + "\" + strFolderName + "\" + strFolderName + "gif\" + strSymName + ".gif")
                        Catch
                        End Try
                    End If
                Next
                If blnIsChildLibrary = False Then
                    If strFolderName <> String.Empty Then
                        If IO.Directory.Exists(SymbolLibraryPath + "\" + strFolderName) Then
                            If IO.Directory.Exists(SymbolLibraryPath + "\" + strFolderName + "\" + strFolderName + "vss") Then
                                If IO.Directory.GetFiles(SymbolLibraryPath + "\" + strFolderName + "\" + strFolderName + "vss").GetLength(0) = 0 Then
                                    IO.Directory.Delete(SymbolLibraryPath + "\" + strFolderName, True)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Changes the Losded library lowest folder's symbol's and child folder's symbol's Component Type for the selected node.
    ''' </summary>
    ''' <param name="NewComponentType">New Component Type name</param>
    Public Sub ChangeComponentType(ByVal NodeID As Integer, ByVal NewComponentType As String)
        ' A blank type name stops before any change. Otherwise the folder's own symbols change
        ' first, and each child folder follows depth-first through the recursive call.
        If NewComponentType.Trim = String.Empty Then
            Exit Sub
        End If

        ChangeSymbolComponentType(NodeID, NewComponentType)

        Dim dt As DataTable = GetChildNodes(NodeID)

        If Not dt Is Nothing Then
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim ChildNodeID As Integer = CType(dt.Rows(i).Item("NodeID"), Integer)
                    ChangeComponentType(ChildNodeID, NewComponentType)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changes the Selected node symbols Component Type
    ''' </summary>
    ''' <param name="NewComponentType">New Component Type name</param>
    Private Sub ChangeSymbolComponentType(ByVal NodeID As Integer, ByVal NewComponentType As String)
        ' One ComponentData serves the whole loop. The type ID is resolved from each row's own
        ' ApplicationID, so one type name can map to different IDs in different applications.
        Dim dt As DataTable = GetCompletePageData(NodeID)
        If Not dt Is Nothing Then
            If dt.Rows.Count > 0 Then
                Dim oClass As New ComponentData("", Nothing)
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim SymbolName As String = CType(dt.Rows(i).Item("DrawingName"), String)
                    Dim CompID As Integer = oClass.GetCompTypeIDFromCompType(NewComponentType, dt.Rows(i).Item("ApplicationID"))
                    UpdateSymbolComponentType(SymbolName, CompID)
                Next
                oClass.Dispose()
                oClass = Nothing
            End If
        End If
    End Sub


    ''' <summary>
    ''' Returns "" when no symbol has that name or its Path is null.
    ''' </summary>
    Public Function GetPath(ByVal drawingName As String) As String
        Dim sqlCommand As String
        sqlCommand = "Select Path FROM GN_PAGEDATA WHERE DrawingName ='" + Replace(drawingName, "'", "''") + "'"
        Return GetStringValueUsingCommandExecuteScalar(sqlCommand)
    End Function

    ''' <summary>
    ''' Migrates an older GN_PAGEDATA layout: drops obsolete columns, adds the two ID columns, fills
    ''' them from each row's old text columns, and only then drops ComponentType and SymbolType.
    ''' That order matters because the IDs are read from the text columns. Each ALTER commits
    ''' separately, and a failed step only shows a message.
    ''' </summary>
    Public Function UpdateDataBase() As Boolean
        Dim strTitle As String = oResManager.GetString("UpdateDatabase")
        Dim strCommandText As String = String.Empty

        strCommandText = "ALTER table GN_PageData drop MenuItems "
        Dim isMenuItemsDropped As Boolean = TransactedCommandExicuteNonQuery(strCommandText)
        strCommandText = "ALTER table GN_PageData drop ComponentName "
        Dim isComponentNameDropped As Boolean = TransactedCommandExicuteNonQuery(strCommandText)
        If isComponentNameDropped = False Then
            MsgBox(oResManager.GetString("FailedToDeleteComponentnameColumn"), MsgBoxStyle.OkOnly, strTitle)
        End If

        strCommandText = "ALTER table GN_PageData drop Description "
        Dim isDescriptionDropped As Boolean = TransactedCommandExicuteNonQuery(strCommandText)
        If isDescriptionDropped = False Then
            MsgBox(oResManager.GetString("FailedToDeleteDescriptionColumn"), MsgBoxStyle.OkOnly, strTitle)
        End If

        strCommandText = "ALTER table GN_PageData ADD ComponentTypeID " + GetDataType("long") + " "
        Dim isComponentTypeIDAdded As Boolean = TransactedCommandExicuteNonQuery(strCommandText)
        If isComponentTypeIDAdded = False Then
            MsgBox(oResManager.GetString("FailedToAddComponenttypeidColumn"), MsgBoxStyle.OkOnly, strTitle)
        End If

        strCommandText = "ALTER table GN_PageData ADD ApplicationID " + GetDataType("long") + " "
        Dim isApplicationIDAdded As Boolean = TransactedCommandExicuteNonQuery(strCommandText)
        If isApplicationIDAdded = False Then
            MsgBox(oResManager.GetString("FailedToDeleteComponentnameColumn"), MsgBoxStyle.OkOnly, strTitle)
        End If

        Dim dt As DataTable = GetPageDataTable()

        If Not dt Is Nothing Then
            If dt.Rows.Count > 0 Then
                Dim genData As HyDrawGenData = New HyDrawGenData("", Nothing)
                Dim ocomp As ComponentData = New ComponentData("", Nothing)

                For i As Integer = 0 To dt.Rows.Count - 1
                    ' An application name that resolves to 0 is stored as application 1, so every
                    ' migrated row gets a non-zero ApplicationID.
                    Dim ApplID As Integer = genData.GetApplicationID(dt.Rows(i)("SymbolType").ToString)
                    If ApplID = 0 Then
                        ApplID = 1
                    End If
                    Dim CompID As Integer = ocomp.GetCompTypeIDFromCompType(dt.Rows(i)("ComponentType"), ApplID)
                    UpdateOldComTypeAndSymbolType(dt.Rows(i)("DrawingName"), CompID, ApplID)
                Next
                genData.Dispose()
                genData = Nothing
                ocomp.Dispose()
                ocomp = Nothing

            End If
        End If

        strCommandText = "ALTER table GN_PageData drop ComponentType "
        Dim isComponentTypeDropped As Boolean = TransactedCommandExicuteNonQuery(strCommandText)
        If isComponentTypeDropped = False Then
            MsgBox(oResManager.GetString("FailedToDeleteComponenttypeColumn"), MsgBoxStyle.OkOnly, strTitle)
        End If


        strCommandText = "ALTER table GN_PageData drop SymbolType "
        Dim isSymbolTypeDropped As Boolean = TransactedCommandExicuteNonQuery(strCommandText)
        If isSymbolTypeDropped = False Then
            MsgBox(oResManager.GetString("FailedToDeleteSymboltypeColumn"), MsgBoxStyle.OkOnly, strTitle)
        End If

    End Function

    Private Sub UpdateOldComTypeAndSymbolType(ByVal SymbolName As String, ByVal ComponentTypeID As Integer, ByVal ApplicationID As Integer)
        Dim strCommandText As String = "UPDATE GN_PAGEDATA SET "

        strCommandText += " ComponentTypeID=" + CType(ComponentTypeID, String)

        strCommandText += ", ApplicationID=" + CType(ApplicationID, String)

        strCommandText += " WHERE DrawingName =" + AddQuotes(SymbolName)
        Dim value As Boolean = TransactedCommandExicuteNonQuery(strCommandText)

    End Sub
    ''' <summary>
    ''' For each folder, copies the value of its Node column into NodeID and moves every ParentID
    ''' and symbol reference from the old ID to the new one. This relies on new IDs not matching old
    ''' IDs still to be processed: if 3 goes to 5 and then 5 goes to 8, both folders end up as 8.
    ''' </summary>
    Public Sub UpdateNodeId()
        Dim strCommandText As String

        strCommandText = "Select * from MenuData"
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(strCommandText, "MenuData")
        If Not dt Is Nothing Then
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim NewID As Integer = dt.Rows(i)("Node")
                    Dim OldID As Integer = dt.Rows(i)("NodeID")

                    strCommandText = "UPDATE MenuData SET NodeID = " + CType(NewID, String) + " Where NodeID = " + CType(OldID, String)
                    TransactedCommandExicuteNonQuery(strCommandText)
                    strCommandText = "UPDATE MenuData SET ParentID = " + CType(NewID, String) + " Where ParentID = " + CType(OldID, String)
                    TransactedCommandExicuteNonQuery(strCommandText)
                    strCommandText = "UPDATE GN_PAGEDATA SET NodeID = " + CType(NewID, String) + " Where NodeID = " + CType(OldID, String)
                    TransactedCommandExicuteNonQuery(strCommandText)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swaps the SortOrder of two folders. An unset order of 0 falls back to the NodeID, the same
    ''' rule AddMenuItem uses when it sets SortOrder equal to the new NodeID.
    ''' </summary>
    Public Sub ChangeNodeOrder(ByVal FirstNodeID As Integer, ByVal SecondNodeID As Integer)

        Dim OrderFirst As Integer = GetMenuSortOrder(FirstNodeID)
        Dim OrderSecond As Integer = GetMenuSortOrder(SecondNodeID)

        If OrderFirst = 0 Then OrderFirst = FirstNodeID
        If OrderSecond = 0 Then OrderSecond = SecondNodeID

        UpdateMenuSortOrder(FirstNodeID, OrderSecond)
        UpdateMenuSortOrder(SecondNodeID, OrderFirst)
    End Sub
    ''' <summary>
    ''' One transacted UPDATE per call. MakeSpaceForMenuBelow, AddMenuItem and ChangeNodeOrder
    ''' depend on it.
    ''' </summary>
    Public Function UpdateMenuSortOrder(ByVal NodeID As Integer, ByVal SortOrder As Integer) As Boolean
        Dim strCommandText As String
        strCommandText = "UPDATE MenuData SET SortOrder = " + CType(SortOrder, String) + " Where NodeID = " + CType(NodeID, String)
        Return TransactedCommandExicuteNonQuery(strCommandText)
    End Function

    ''' <summary>
    ''' Each name is stored with itself as the key, so callers can look a symbol up by name. A
    ''' failed query gives an empty collection.
    ''' </summary>
    Public Function GetSymbolsNames() As Collection
        Dim list As New Collection
        Dim strCommandText As String
        strCommandText = "Select distinct DrawingName from GN_PAGEDATA "

        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(strCommandText, "SymbolNames")
        If Not dt Is Nothing Then
            For Each NextRow As DataRow In dt.Rows
                list.Add(NextRow("DrawingName"), NextRow("DrawingName"))
            Next
        End If
        Return list
    End Function

    ''' <summary>
    ''' Returns the folders that directly hold symbols of the given types. One ID uses "=", and
    ''' {2,5} gives IN (2,5). An empty array leaves the statement ending in "and", and the fill
    ''' helper returns Nothing.
    ''' </summary>
    Public Function GetManuDataWithComponentType(ByVal ComponentTypeId() As Integer) As DataTable
        Dim strCommandText As String = "Select distinct MenuData.NodeID,MenuData.NodeName,MenuData.ParentID,MenuData.SortOrder from MenuData,GN_PAGEDATA where MenuData.NodeID=GN_PAGEDATA.NodeID and"
        Dim condition As String = ""
        If ComponentTypeId.Length = 1 Then
            condition += " GN_PAGEDATA.ComponentTypeID = " & CType(ComponentTypeId(0), String)
        ElseIf ComponentTypeId.Length > 1 Then
            condition = " GN_PAGEDATA.ComponentTypeID IN (" & ComponentTypeId(0)
            For i As Integer = 1 To ComponentTypeId.Length - 1
                condition += "," & ComponentTypeId(i)
            Next
            condition += ")"
        End If
        If Not condition = String.Empty Then
            strCommandText += condition

        End If
        strCommandText += " order by MenuData.SortOrder"
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(strCommandText, "PageData")
        Return dt

    End Function

    ''' <summary>
    ''' Starts from the folders that directly hold matching symbols, then adds every ancestor from
    ''' the full MenuData table, so the result forms a connected tree up to the roots. The primary
    ''' key on NodeID lets GetParent test membership with Rows.Contains, and Copy carries the key
    ''' into oDataTable.
    ''' </summary>
    Public Function GetCompleteManuDataWithComponentType(ByVal ComponentTypeId() As Integer) As DataTable
        Dim sourceTable As DataTable = GetManuDataWithComponentType(ComponentTypeId)
        Dim mainMenudataTable As DataTable = GetMenuDataNodeIDANDNAME()
        If Not sourceTable Is Nothing Then
            Dim pk(1) As DataColumn
            Dim column As DataColumn
            column = sourceTable.Columns("NodeID")
            column.ColumnName = "NodeID"
            column.DataType = System.Type.GetType("System.Int32")
            pk(0) = column
            sourceTable.PrimaryKey = pk
            Dim oDataTable As New DataTable("MenuData")

            oDataTable = sourceTable.Copy
            For i As Integer = 0 To sourceTable.Rows.Count - 1
                ' Column 2 is ParentID, following the select order NodeID, NodeName, ParentID,
                ' SortOrder.
                GetParent(CType(sourceTable.Rows(i)(2), Integer), sourceTable, oDataTable, mainMenudataTable)
            Next
            Return oDataTable
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Climbs from a parent toward the root and imports each ancestor row once. It stops at root 0,
    ''' at a folder already among the direct matches, or at one already imported, so shared
    ''' ancestors are not added twice.
    ''' </summary>
    Private Sub GetParent(ByVal ParentID As Integer, ByVal oMenudata As DataTable, ByRef otable As DataTable, ByVal oMaintable As DataTable)
        If Not ParentID = 0 Then
            If Not oMenudata.Rows.Contains(ParentID) Then
                Dim NewRows() As DataRow = oMaintable.Select("NodeID='" & ParentID & "'")
                If Not otable.Rows.Contains(NewRows(0)(0)) Then
                    otable.ImportRow(NewRows(0))
                    If Not CType(NewRows(0)(2), Integer) = 0 Then
                        GetParent(CType(NewRows(0)(2), Integer), oMenudata, otable, oMaintable)
                    End If
                End If

            End If

        End If



    End Sub

    Public Function GetSymbolNodeIDDetails(ByVal NodeID As Integer) As DataTable
        Dim sqlCommand As String

        sqlCommand = "Select NodeID,NodeName,ParentID,SortOrder from MenuData Where NodeID =" + CType(NodeID, String)
        Return FillUsingAdapterAndReturnDataTable(sqlCommand, "NodeIDDetails")
    End Function


    ''' <summary>
    ''' Like UpdatePageData, but also writes VESTModified and ModifiedBy. It runs directly without a
    ''' transaction, so errors reach the caller.
    ''' </summary>
    Public Sub UpdatePageDataNew(ByVal DrawingName As String, ByVal NodeID As Integer, ByVal Path As String, ByVal IsStackable As Boolean, ByVal ComponentTypeID As Integer, ByVal ApplicationID As Integer, ByVal DateCreated As Date, ByVal DateModified As Date, ByVal VESTModified As Date, ByVal ModifiedBy As String)
        Dim sqlCommandText As String
        sqlCommandText = "Update GN_PAGEDATA set NodeID=" & NodeID & ", Path='" & Replace(Path, "'", "''") & "',IsStackable=" & GetBooleanValue(IsStackable) & ",ComponentTypeID=" & ComponentTypeID & ",ApplicationID=" & ApplicationID & ",DateCreated ='" & GetDate(DateCreated) & "' ,DateModified= '" & GetDate(DateModified) & "' ,VESTModified= '" & GetDate(VESTModified) & "' ,ModifiedBy= '" & Replace(ModifiedBy, "'", "''") & "'   where DrawingName='" & Replace(DrawingName, "'", "''") & "'"

        Dim ocomm As OleDbCommand = New OleDbCommand(sqlCommandText, oConn)
        ocomm.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Closes the main connection and reopens oConn on the Access file at StrPath, runs the update
    ''' there, then closes it. Later calls on this instance use that file's connection, not the
    ''' original library.
    ''' </summary>
    Public Sub UpdatePageDataNewImport(ByVal DrawingName As String, ByVal NodeID As Integer, ByVal Path As String, ByVal IsStackable As Boolean, ByVal ComponentTypeID As Integer, ByVal ApplicationID As Integer, ByVal DateCreated As Date, ByVal DateModified As Date, ByVal VESTModified As Date, ByVal ModifiedBy As String, ByVal StrPath As String)
        Dim connstring As String = "Provider=Microsoft.ACE.OLEDB.12.0;" & "Data Source=" & StrPath & ""
        CloseConnection()
        oConn = New OleDbConnection(connstring)
        oConn.Open()
        Dim sqlCommandText As String
        sqlCommandText = "Update GN_PAGEDATA set NodeID=" & NodeID & ", Path='" & Replace(Path, "'", "''") & "',IsStackable=" & GetBooleanValue(IsStackable) & ",ComponentTypeID=" & ComponentTypeID & ",ApplicationID=" & ApplicationID & ",DateCreated ='" & GetDate(DateCreated) & "' ,DateModified= '" & GetDate(DateModified) & "' ,VESTModified= '" & GetDate(VESTModified) & "' ,ModifiedBy= '" & Replace(ModifiedBy, "'", "''") & "'   where DrawingName='" & Replace(DrawingName, "'", "''") & "'"

        Dim ocomm As OleDbCommand = New OleDbCommand(sqlCommandText, oConn)
        ocomm.ExecuteNonQuery()
        oConn.Close()
    End Sub
    ''' <summary>
    ''' Switches oConn to the Access file at StrPath in the same way as UpdatePageDataNewImport. The
    ''' insert commits in its own transaction, and the connection is closed before the result is
    ''' returned.
    ''' </summary>
    Public Function AddNewSymbolDataNewImport(ByVal DrawingName As String, ByVal NodeID As Integer, ByVal path As String, ByVal ApplicationID As Integer,
                                          ByVal ComponentTypeId As Integer, ByVal IsStackable As Boolean, ByVal dateCreated As Date, ByVal dateModified As Date, ByVal SortOrder As Integer, ByVal VESTModified As Date, ByVal ModifiedBy As String, ByVal StrPath As String) As Boolean

        Dim connstring As String = "Provider=Microsoft.ACE.OLEDB.12.0;" & "Data Source=" & StrPath & ""
        CloseConnection()
        oConn = New OleDbConnection(connstring)
        oConn.Open()
        Dim oInsert As String = "Insert Into GN_PAGEDATA (DrawingName, NodeID, Path, ComponentTypeID, ApplicationID, isStackable,DateCreated,DateModified, DisplayOrder,VESTModified,ModifiedBy) Values("
        oInsert += AddQuotes(DrawingName) + "," + CType(NodeID, String) + "," + AddQuotes(path) + "," + CType(ComponentTypeId, String) + "," + CType(ApplicationID, String) + "," + GetBooleanValue(IsStackable) + ",'" & GetDate(dateCreated) & "','" & GetDate(dateModified) & "'," & SortOrder & " , '" + GetDate(VESTModified) & "' , " & AddQuotes(ModifiedBy) & ")"
        Dim isInserted As Boolean = TransactedCommandExicuteNonQuery(oInsert)
        oConn.Close()
        Return (isInserted)

    End Function
    ''' <summary>
    ''' Same insert as AddNewSymbolDataNewImport, but against the current connection. SortOrder goes
    ''' into DisplayOrder.
    ''' </summary>
    Public Function AddNewSymbolDataNew(ByVal DrawingName As String, ByVal NodeID As Integer, ByVal path As String, ByVal ApplicationID As Integer,
                                       ByVal ComponentTypeId As Integer, ByVal IsStackable As Boolean, ByVal dateCreated As Date, ByVal dateModified As Date, ByVal SortOrder As Integer, ByVal VESTModified As Date, ByVal ModifiedBy As String) As Boolean
        Dim oInsert As String = "Insert Into GN_PAGEDATA (DrawingName, NodeID, Path, ComponentTypeID, ApplicationID, isStackable,DateCreated,DateModified, DisplayOrder,VESTModified,ModifiedBy) Values("
        oInsert += AddQuotes(DrawingName) + "," + CType(NodeID, String) + "," + AddQuotes(path) + "," + CType(ComponentTypeId, String) + "," + CType(ApplicationID, String) + "," + GetBooleanValue(IsStackable) + ",'" & GetDate(dateCreated) & "',' " & GetDate(dateModified) & " '," & SortOrder & " , '" + GetDate(VESTModified) & "' , " & AddQuotes(ModifiedBy) & ")"
        Return TransactedCommandExicuteNonQuery(oInsert)

    End Function

    ''' <summary>
    ''' The ALTER runs through the fill helper, so it returns an empty table when the statement
    ''' succeeds and Nothing when it fails, for example when a column already exists.
    ''' </summary>
    Public Function AlterLocalTable() As DataTable
        Dim strCommandText As String

        strCommandText = "ALTER TABLE GN_PAGEDATA add ModifiedBy string , VESTModified Date"
        Return FillUsingAdapterAndReturnDataTable(strCommandText, "LocalTableAfterModified")
    End Function

    ''' <summary>
    ''' The two audit columns are added first if missing. ModifiedBy gets the Windows user name
    ''' unless IsSubsystem is True; in that case only DateModified changes.
    ''' </summary>
    Public Function UpdateDateModified(ByVal SymbolName As String, ByVal IsSubsystem As Boolean) As Boolean
        CheckMissingColumnAndInsert()
        Dim strCommandText As String = "UPDATE GN_PAGEDATA SET "

        strCommandText += " DateModified='" & GetDate(Date.Now) & "'"
        If IsSubsystem = False Then
            strCommandText += ", ModifiedBy= '" & Replace(Environment.UserName, "'", "''") & "'"
        End If

        strCommandText += " WHERE DrawingName =" + AddQuotes(SymbolName)

        Return TransactedCommandExicuteNonQuery(strCommandText)
    End Function
    ''' <summary>
    ''' TOP 1 limits the probe to one row. Any error, including a missing table, returns False, the
    ''' same answer as for a missing column.
    ''' </summary>
    Private Function CheckIfColumnExists(ByVal TableName As String, ByVal ColumnName As String) As Boolean
        Try
            Dim oSQL = "Select TOP 1 * from " & TableName & ""
            Dim dt As New DataTable

            Dim sqladp As New OleDbDataAdapter(oSQL, oConn)
            sqladp.Fill(dt)
            Dim columnIndex As Integer = dt.Columns.IndexOf(ColumnName)
            If columnIndex = -1 Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            'column doesnt exist
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Adds ModifiedBy and VESTModified one at a time, each only when absent. A failed ALTER shows
    ''' its message through the transacted helper.
    ''' </summary>
    Public Sub CheckMissingColumnAndInsert()
        Try
            If CheckIfColumnExists("GN_PAGEDATA", "ModifiedBy") = False Then
                Dim oSQL = "ALTER TABLE GN_PAGEDATA ADD ModifiedBy Text;"
                TransactedCommandExicuteNonQuery(oSQL)
            End If
            If CheckIfColumnExists("GN_PAGEDATA", "VESTModified") = False Then
                Dim oSQL = "ALTER TABLE GN_PAGEDATA ADD VESTModified Date;"
                TransactedCommandExicuteNonQuery(oSQL)
            End If
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' The % wildcards make this a substring match on folder names. A % or _ typed in the search
    ''' text also acts as a wildcard.
    ''' </summary>
    Public Function FetchSearchData(ByVal SearchString As String) As DataTable
        Dim strCommandText As String
        strCommandText = "Select * from MenuData where NodeName Like '%" & Replace(SearchString, "'", "''") & "%'"
        Return FillUsingAdapterAndReturnDataTable(strCommandText, "SearchHLE")
    End Function

    ''' <summary>
    ''' Reopens a closed connection first. A missing row gives CDate(Nothing), which is
    ''' DateTime.MinValue. A null value throws, and the Catch leaves the function returning the
    ''' default Date as well.
    ''' </summary>
    Public Function GetDateModifiedOfSelectedItem(ByVal Dname As String) As Date
        Dim ocomm1 As OleDbCommand
        Try
            If oConn.State = ConnectionState.Closed Then
                oConn.Open()
            End If
            Dim sqlText As String = "Select DateModified from GN_PAGEDATA where DrawingName='" & Replace(Dname, "'", "''") & "'"
            ocomm1 = New OleDbCommand(sqlText, oConn)
            Return CDate(ocomm1.ExecuteScalar)
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns Nothing when no row matches. A null ModifiedBy fails the String conversion, and any
    ''' other failure also returns "NONE".
    ''' </summary>
    Public Function GetModifiedByOfSelectedItem(ByVal Dname As String) As String
        Dim ocomm1 As OleDbCommand
        Try
            If oConn.State = ConnectionState.Closed Then
                oConn.Open()
            End If
            Dim sqlText As String = "Select ModifiedBy from GN_PAGEDATA where DrawingName='" & Replace(Dname, "'", "''") & "'"
            ocomm1 = New OleDbCommand(sqlText, oConn)
            Return CType(ocomm1.ExecuteScalar, String)
        Catch ex As Exception
            Return "NONE"
        End Try
    End Function


    ''' <summary>
    ''' Matches on name alone, so folders with the same name under different parents give an
    ''' arbitrary one. Returns 0 when none, and errors reach the caller.
    ''' </summary>
    Public Function getNodeIdFromMenuDataLocal(ByVal CName As String) As Integer
        Dim sqlText As String = "Select NodeId from MenuData where NodeName='" & Replace(CName, "'", "''") & "'"
        Dim ocomm As OleDbCommand = New OleDbCommand(sqlText, oConn)
        Return CType(ocomm.ExecuteScalar, Integer)

    End Function

    ''' <summary>
    ''' The Guid is written in its default hyphenated lowercase text form and compared with FolderID
    ''' as text. A missing folder gives 0.
    ''' </summary>
    Public Function getNodeIdFromMenuDataLocalByFolderID(ByVal CName As Guid) As Integer
        Try
            If oConn.State = ConnectionState.Closed Then
                oConn.Open()
            End If
            Dim sqlText As String = "Select NodeID from MenuData where FolderID='" & CName.ToString & "'"
            Dim ocomm As OleDbCommand = New OleDbCommand(sqlText, oConn)
            Return CType(ocomm.ExecuteScalar, Integer)
        Catch
        End Try
    End Function

    ''' <summary>
    ''' NodeName is not unique across the tree, so the table can hold several folders.
    ''' </summary>
    Public Function GetNodeNameTableFromNodeIdMenuDataLocal(ByVal NodeName As String) As DataTable
        Dim strcommand As String = "Select * from MenuData where NodeName='" & Replace(NodeName, "'", "''") & "'"
        Return FillUsingAdapterAndReturnDataTable(strcommand, "NodeNameTable")

    End Function

    ''' <summary>
    ''' Returns the full rows of all direct children of the folder.
    ''' </summary>
    Public Function GetNodeIdFromParentIdTableMenuDataLocal(ByVal NodeId As Integer) As DataTable
        Dim strcommand As String = "Select * from MenuData where ParentID=" & NodeId & ""
        Return FillUsingAdapterAndReturnDataTable(strcommand, "ParentIdTable")
    End Function

    ''' <summary>
    ''' Returns every column of the symbols linked to the folder.
    ''' </summary>
    Public Function GetNodeDataTable(ByVal NodeId As Integer) As DataTable
        Dim strcommand As String = "Select * from GN_PAGEDATA where NodeId=" & NodeId & ""
        Return FillUsingAdapterAndReturnDataTable(strcommand, "NodeDataTable")
    End Function

    Public Sub SETMODIFIEDBY(ByVal Dname As String)
        Try

            Dim sqlText As String = "Update GN_PAGEDATA SET ModifiedBy=NULL"

            Dim ocomm As OleDbCommand = New OleDbCommand(sqlText, oConn)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Unlike GetDateModifiedOfSelectedItem, this does not reopen the connection. A missing row or
    ''' any failure gives the default Date.
    ''' </summary>
    Public Function GetDateCreatedOfSelectedItem(ByVal Dname As String) As Date
        Dim ocomm1 As OleDbCommand
        Try
            Dim sqlText As String = "Select DateCreated from GN_PAGEDATA where DrawingName='" & Replace(Dname, "'", "''") & "'"
            ocomm1 = New OleDbCommand(sqlText, oConn)
            Return CDate(ocomm1.ExecuteScalar)
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Same pattern as GetDateModifiedOfSelectedItem, for the VESTModified column.
    ''' </summary>
    Public Function GetVESTModifiedOfSelectedItem(ByVal Dname As String) As Date
        Dim ocomm1 As OleDbCommand
        Try
            If oConn.State = ConnectionState.Closed Then
                oConn.Open()
            End If
            Dim sqlText As String = "Select VESTModified from GN_PAGEDATA where DrawingName='" & Replace(Dname, "'", "''") & "'"
            ocomm1 = New OleDbCommand(sqlText, oConn)
            Return CDate(ocomm1.ExecuteScalar)
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns the ID as text, or Nothing when no row matches. There is no Try, so a null value or
    ''' a failed query raises to the caller.
    ''' </summary>
    Public Function GetComponentTypeID(ByVal Dname As String) As String
        If oConn.State = ConnectionState.Closed Then
            oConn.Open()
        End If
        Dim sqlText As String = "Select ComponentTypeID from GN_PAGEDATA where DrawingName='" & Replace(Dname, "'", "''") & "'"
        Dim ocomm1 As OleDbCommand = New OleDbCommand(sqlText, oConn)
        Return CType(ocomm1.ExecuteScalar, String)
    End Function

    ''' <summary>
    ''' Returns Nothing when no row matches. Errors are not caught.
    ''' </summary>
    Public Function GetSymbolName(ByVal Dname As String) As String
        Dim sqlText As String = "Select SymbolName from GN_PAGEDATA where DrawingName='" & Replace(Dname, "'", "''") & "'"
        Dim ocomm1 As OleDbCommand = New OleDbCommand(sqlText, oConn)
        Return CType(ocomm1.ExecuteScalar, String)
    End Function

    ''' <summary>
    ''' Uses only the first item. A value already wrapped in single quotes, such as 'O''Ring', is
    ''' unwrapped and un-doubled to O'Ring because it is bound as a parameter. An empty collection
    ''' throws.
    ''' </summary>
    Public Function FetchDataTablebyDrawingNamesMod(ByVal DrawingNames As Collection) As DataTable
        Dim drawingName As String = CStr(DrawingNames(1))
        If drawingName.Length >= 2 AndAlso drawingName.StartsWith("'") AndAlso drawingName.EndsWith("'") Then
            drawingName = drawingName.Substring(1, drawingName.Length - 2).Replace("''", "'")
        End If
        Dim strCommandText As String = "Select * FROM GN_PAGEDATA WHERE DrawingName= ?"
        Return FillUsingAdapterAndReturnDataTable(strCommandText, "tempTable", drawingName)
    End Function

    ''' <summary>
    ''' Opens its own connection to the Access file at Path and closes it in Finally, leaving oConn
    ''' untouched, unlike the other Import methods. Query errors reach the caller.
    ''' </summary>
    Public Function FetchDataTablebyDrawingNamesImport(ByVal DrawingNames As Collection, ByVal Path As String) As DataTable
        Dim connstring As String = "Provider=Microsoft.ACE.OLEDB.12.0;" & "Data Source=" & Path & ""
        Dim oconnlocal As OleDbConnection = New OleDbConnection(connstring)
        oconnlocal.Open()
        Dim strCommandText As String = "Select * FROM GN_PAGEDATA WHERE DrawingName IN ("

        Dim count As Integer = DrawingNames.Count
        For i As Integer = 1 To count
            If Not i = 1 Then
                strCommandText += ","
            End If
            strCommandText = strCommandText + "'" & Replace(CStr(DrawingNames(i)), "'", "''") & "'"


        Next
        strCommandText += ")"

        Dim Dtable As New DataTable
        Try
            Using ocommllocal As OleDbDataAdapter = New OleDbDataAdapter(strCommandText, oconnlocal)
                ocommllocal.Fill(Dtable)
            End Using
        Finally
            oconnlocal.Close()
        End Try
        Return Dtable
    End Function

    ''' <summary>
    ''' Points oConn at the Access file at Path and repairs FolderID there before inserting. The
    ''' name gets no N prefix because this target is always Access. The connection is closed on both
    ''' outcomes.
    ''' </summary>
    Public Function AddMenuItemImport(ByVal ParentNodeID As Integer, ByVal NodeName As String, ByVal IsStackable As Boolean, ByVal SortOrder As Integer, ByVal FolderID As String, ByVal Path As String) As Boolean
        Dim connstring As String = "Provider=Microsoft.ACE.OLEDB.12.0;" & "Data Source=" & Path & ""
        CloseConnection()
        oConn = New OleDbConnection(connstring)
        oConn.Open()
        ChangeFolderIDDataType()
        Dim sqlCommandText As String = "Insert into MenuData (NodeName,ParentID, IsStackable,SortOrder,FolderID) values(" + AddQuotes(NodeName) + ", " + CType(ParentNodeID, String) + "," + GetBooleanValue(IsStackable) + "," + CType(SortOrder, String) + ", '" + Replace(FolderID, "'", "''") + "')"

        If TransactedCommandExicuteNonQuery(sqlCommandText) Then
            oConn.Close()
            Return True

        Else
            oConn.Close()
            Return False
        End If
    End Function
    ''' <summary>
    ''' Reads every symbol row from the import file. An open failure in the helper is caught here
    ''' and gives an empty table.
    ''' </summary>
    Public Function GetNumberOfUpdatesForImportLibrary(ByVal Path As String) As DataTable
        Try
            Dim strCommandText As String = "Select * FROM GN_PAGEDATA"
            Dim Dtable As DataTable = FillUsingAdapterAndReturnDataTableForImportLibrary(strCommandText, "tempTable", Path)
            Return Dtable
        Catch
            Return New DataTable
        End Try
    End Function
    ''' <summary>
    ''' Replaces oConn with a connection to Path and closes it again. An OLE DB error returns an
    ''' empty table, while other errors reach the caller.
    ''' </summary>
    Private Function FillUsingAdapterAndReturnDataTableForImportLibrary(ByVal sqlselectCommand As String, ByVal TableName As String, ByVal Path As String) As DataTable
        Dim dtabl As New DataTable(TableName)
        Dim connstring As String = "Provider=Microsoft.ACE.OLEDB.12.0;" & "Data Source=" & Path & ""
        CloseConnection()
        oConn = New OleDbConnection(connstring)
        oConn.Open()

        Try
            Using adptr As New OleDbDataAdapter(sqlselectCommand, oConn)
                adptr.Fill(dtabl)
            End Using
            oConn.Close()
            Return dtabl
        Catch oleDbEx As OleDbException
            oConn.Close()
            Return New DataTable
        End Try
    End Function
    ''' <summary>
    ''' The shared fill helper catches query errors itself, so a failure here returns Nothing, not
    ''' the empty table from the Catch.
    ''' </summary>
    Public Function GetNumberOfUpdates() As DataTable
        Try
            Dim strCommandText As String = "Select * FROM GN_PAGEDATA"
            Dim Dtable As DataTable = FillUsingAdapterAndReturnDataTable(strCommandText, "tempTable")
            Return Dtable
        Catch
            Return New DataTable
        End Try
    End Function

    ''' <summary>
    ''' Builds one placeholder per collection item, so three IDs give IN (?,?,?), and binds the
    ''' values in the same order through the ParamArray. An empty collection gives IN (), and the
    ''' helper returns Nothing.
    ''' </summary>
    Public Function GetDwgNameAndPathbyCompID(ByVal oCompID As Collection) As DataTable
        Try
            Dim strCommandText As String = "Select DrawingName, Path FROM GN_PAGEDATA where ComponentTypeID IN ("
            Dim count As Integer = oCompID.Count
            Dim compIDValues(count - 1) As Object
            For i As Integer = 1 To count
                If Not i = 1 Then
                    strCommandText += ","
                End If
                strCommandText = strCommandText + "?"
                compIDValues(i - 1) = oCompID(i)

            Next
            strCommandText += ")"
            Dim Dtable As DataTable = FillUsingAdapterAndReturnDataTable(strCommandText, "tempTable", compIDValues)
            Return Dtable
        Catch
            Return New DataTable
        End Try
    End Function

    ''' <summary>
    ''' Single-ID form. The ID is written into the SQL text rather than bound.
    ''' </summary>
    Public Function GetDwgNameAndPathbyCompID(ByVal oCompID As Integer) As DataTable
        Try
            Dim strCommandText As String = "Select DrawingName, Path FROM GN_PAGEDATA where ComponentTypeID =" & oCompID & ""
            Dim Dtable As DataTable = FillUsingAdapterAndReturnDataTable(strCommandText, "tempTable")
            Return Dtable
        Catch
            Return New DataTable
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per symbol in the folder, so the same type and application pair can repeat.
    ''' </summary>
    Public Function GetComponentTypeIDFromNode(ByVal NodeID As Integer) As DataTable
        Dim strCommandText As String = "SELECT ComponentTypeID,ApplicationID FROM GN_PAGEDATA where NodeID=" + CType(NodeID, String)
        Return FillUsingAdapterAndReturnDataTable(strCommandText, "PageData")
    End Function

    ''' <summary>
    ''' Returns the folders holding at least one symbol whose ModifiedBy is unset or differs from
    ''' the fixed marker. It repeats the NULL handling of GetUserModifiedSymbols inside a join.
    ''' </summary>
    Public Function GetManuDataforUserModified() As DataTable

        Dim strCommandText As String

        strCommandText = "Select distinct MenuData.NodeID,MenuData.NodeName,MenuData.ParentID,MenuData.SortOrder from MenuData,GN_PAGEDATA where MenuData.NodeID=GN_PAGEDATA.NodeID and "
        strCommandText += " (GN_PAGEDATA.ModifiedBy <> 'VEST' or GN_PAGEDATA.ModifiedBy is null) order by MenuData.SortOrder"

        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(strCommandText, "MenuData")
        Return dt
    End Function

    ''' <summary>
    ''' The local menu folders by the FolderID they share with the server: NodeID first, then
    ''' FolderID (Web Update maps a server folder to its local node through it).
    ''' </summary>
    Public Function getNodeNFolderIdsFromMenuDataLocal() As DataTable
        ' Returns Nothing, not an empty table, when the query fails, so callers must check before
        ' mapping.
        Return FillUsingAdapterAndReturnDataTable("Select NodeID, FolderID from MenuData", "MenuData")
    End Function

    ''' <summary>
    ''' The names of the symbols in the library: Web Update adds a symbol whose name is missing and
    ''' updates one whose name is there.
    ''' </summary>
    Public Function GetDrawingNames() As DataTable
        ' Returns Nothing on a failed query. Duplicate names in GN_PAGEDATA appear once per row.
        Return FillUsingAdapterAndReturnDataTable("Select DrawingName from GN_PAGEDATA", "PageData")
    End Function

End Class
End Namespace

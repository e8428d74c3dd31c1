' Reads and edits the catalogue of connection lines: connection types, their ordinary and design
' properties, and the link tables that attach properties to a type with a sort order. Every query
' runs on the single OleDb connection oConn, which the constructor builds either for a local
' database file or for a SQL Server catalogue, depending on the stored settings. Table reads go
' through FillUsingAdapterAndReturnDataTable. Single values go through
' GetValueUsingCommandExecuteScalar and its Integer, String and Boolean wrappers, and every write
' shown goes through TransactedCommandExicuteNonQuery. Unit lookups use the HyDrawGenData helper,
' which exists only after the connection opened, and Dispose releases that helper and then closes
' the connection.
Imports System.Data.OleDb
Imports HyDrawLibraryManager_Utility
Imports HyDrawSystem.Utilities
Imports VestLocalization

Namespace FenroVel
Partial Public Class ConnectionLineData
    Implements IDisposable
    ''' <summary>
    ''' Shared by every query in the class. It stays non-Nothing but closed when the constructor's
    ''' open failed, and it becomes Nothing after CloseConnection.
    ''' </summary>
    Public oConn As OleDbConnection
    Dim connectionString As String
    ''' <summary>
    ''' Unit helper created on the constructor's last line, so it is Nothing whenever opening the
    ''' connection failed. GetPropertyUnits and GetDesignPropertyUnits dereference it once a nonzero
    ''' unit category is found.
    ''' </summary>
    Dim mvarHyDrawGenData As HyDrawGenData

    ''' <summary>
    ''' Source of the localized message texts and of the default display names given to new
    ''' properties.
    ''' </summary>
    Dim oResManager As New ResManager

#Region "Constructor & Dispose"
    Private disposed As Boolean = False
    ''' <summary>
    ''' The disposed flag is set only when disposing is True. The helper disposal and
    ''' CloseConnection below run on every call, whatever the flag holds.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If (Not Me.disposed) Then
            If (disposing) Then
                ' Set the global variable to True.
                Me.disposed = True
            End If
        End If
        ' Dispose(True) is called by the public Dispose().
        ' It's always a good practice to dispose all the classes which implement IDisposable.
        If (mvarHyDrawGenData IsNot Nothing) Then mvarHyDrawGenData.Dispose()
        ' Runs after the helper is disposed, and is harmless when oConn is already Nothing because
        ' CloseConnection checks it first.
        Me.CloseConnection()
    End Sub
    ''' <summary>
    ''' Closes and drops oConn, then asks OleDb to release its pooled provider objects. Any
    ''' exception is swallowed, so teardown never throws from here and repeated calls are allowed.
    ''' </summary>
    Sub CloseConnection()

        Try
            If oConn IsNot Nothing Then
                oConn.Close()
                oConn = Nothing
            End If
            ' Called even when oConn was already Nothing. OleDb releases the pool once no open
            ' connection still uses it.
            OleDbConnection.ReleaseObjectPool()
        Catch ex As Exception

        End Try

    End Sub
    Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose() above.
        Dispose(True)
        ' Tells the garbage collector not to run finalization for this object, because cleanup has
        ' already happened.
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' Detects whether the ConnectionDisplayProperties table exists by simply selecting from it.
    ''' The query result itself is ignored, so an empty table still gives True.
    ''' </summary>
    ReadOnly Property isDataAlreadyMigrated As Boolean
        Get
            Dim SQLStmt As String = "select * from ConnectionDisplayProperties"
            Dim objCmd As OleDbCommand

            Try
                objCmd = New OleDbCommand(SQLStmt, oConn)

                ' ExecuteScalar is used only to make the provider parse and run the statement; a
                ' missing table raises OleDbException here.
                objCmd.ExecuteScalar()
                objCmd = Nothing
                Return True
            Catch OleDBex As OleDbException
                ' Only OleDbException maps to False. Other failures, such as running on a closed
                ' connection (InvalidOperationException), reach the caller.
                Return False
            End Try

        End Get

    End Property
    ''' <summary>
    ''' HydrawUtility is typed Object, so its members below are bound late, at run time. When it is
    ''' Nothing, a new CUtility supplies the same settings. An empty or blank DataFolder falls back
    ''' to DataFodlerPath in file mode.
    ''' </summary>
    Sub New(Optional ByVal DataFolder As String = "", Optional ByVal HydrawUtility As Object = Nothing, Optional ByVal Mode As Integer = 0)
        ' Default catalogue name, kept when the settings lookup fails before SQLHyDrawData is
        ' read.
        Dim HyDrawData As String = "HyDrawData"
        Try
            ' Both branches read the same five settings; only the object that supplies them
            ' differs.
            If HydrawUtility Is Nothing Then
                outility = New HyDrawLibraryManager_Utility.CUtility
                UseSQLLibrary = outility.UseSQLLibrary
                SQLServerName = outility.SQLServerName
                SQLUserName = outility.SQLUserName
                SQLPassword = outility.SQLPassword
                HyDrawData = outility.SQLHyDrawData
            Else
                UseSQLLibrary = HydrawUtility.UseSQLLibrary
                SQLServerName = HydrawUtility.SQLServerName
                SQLUserName = HydrawUtility.SQLUserName
                SQLPassword = HydrawUtility.SQLPassword
                HyDrawData = HydrawUtility.SQLHyDrawData
            End If

        Catch ex As Exception
            ' Any failure while reading settings forces local file mode with blank server and
            ' credentials, so construction continues instead of throwing.
            UseSQLLibrary = False
            SQLServerName = String.Empty
            SQLUserName = String.Empty
            SQLPassword = String.Empty
        End Try
        If Not UseSQLLibrary Then
            ' Trim means a folder given as spaces also counts as empty. The reassigned DataFolder
            ' is what later reaches HyDrawGenData.
            If DataFolder.Trim() = String.Empty Then
                DataFolder = DataFodlerPath
            End If
            ' The folder is joined with a backslash, so a folder X gives X\HyDrawData.mdb, and a
            ' folder that already ends in a backslash gives a doubled separator.
            Dim DataFile As String = DataFolder & "\HyDrawData.mdb"

            connectionString = "Provider=Microsoft.ACE.OLEDB.16.0;OLE DB Services = -4;Data Source=" & DataFile

        Else
            ' The stored user name and password pass through DecryptText, and SetEncryptor is
            ' called before those two calls, so only the decrypted values enter the connection
            ' string.
            SetEncryptor()
            Dim DecryptedUserName As String = DecryptText(SQLUserName)
            Dim DecryptedPassword As String = DecryptText(SQLPassword)
            ' The catalogue is the SQLHyDrawData setting, or "HyDrawData" when that value was
            ' never read.
            connectionString = "Provider=MSOLEDBSQL;Data Source=" & SQLServerName & ";" & _
                               "Initial Catalog=" & HyDrawData & ";" & _
                               "User id=" & DecryptedUserName & ";" & _
                               "Password=" & DecryptedPassword & ";"
        End If
        ' The connection object is created before the open is attempted, so oConn is set even when
        ' every catch below exits.
        oConn = New OleDbConnection(connectionString)
        ' Each catch shows at most one message while ConnErrorMsgShown is False, then sets it so
        ' later failures stay silent. Each catch then exits the constructor, so mvarHyDrawGenData
        ' is never created, and the caller receives an object whose connection is closed instead
        ' of an exception.
        Try
            ComponentData.Log("ConnectionData Con Open")

            oConn.Open()
            ComponentData.Log("connection data Con Open = " & CInt(oConn.State))
        Catch ex As System.InvalidOperationException
            If ConnErrorMsgShown = False Then
                ConnErrorMsgShown = True
                If is64BitProcess = True Then
                    MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") & Environment.NewLine & oResManager.GetString("MicrosoftAccessDatabaseEngine201064BitVersionIsNotInstalledPleaseInstallTheAccessDatabaseEngineFromTheHydrawSetup"), MsgBoxStyle.OkOnly, "HyDraw Data Manager")
                Else
                    MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") & Environment.NewLine & oResManager.GetString("MicrosoftAccessDatabaseEngine201032BitVersionIsNotInstalledPleaseInstallTheAccessDatabaseEngineFromTheHydrawSetup"), MsgBoxStyle.OkOnly, "HyDraw Data Manager")
                End If

            End If

            Exit Sub
        Catch ex As System.Runtime.InteropServices.SEHException
            If ConnErrorMsgShown = False Then
                ConnErrorMsgShown = True
                If is64BitProcess = True Then
                    Dim msg As String
                    If Is32BitAccess() = True Then
                        msg = oResManager.GetString("YouAreUsing32BitMicrosoftAccessDriverIn64BitOperatingSystemPleaseReconfigure64BitMicrosoftAccessDriverAndTryAgain")
                    Else
                        msg = oResManager.GetString("PleaseMakeSure32BitMicrosoftOfficeIsNotInstalledAsThisWillCauseConfigurationInconsistenciesWithThe64BitMicrosoftAccessDriverUsedInTheProgram")
                    End If
                    MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") & Environment.NewLine & Environment.NewLine & msg, MsgBoxStyle.OkOnly, "HyDraw Data Manager")

                Else
                    MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") & Environment.NewLine & ex.Message, MsgBoxStyle.OkOnly, "HyDraw Data Manager")

                End If
            End If
            Exit Sub
        Catch ex As Exception
            ' Any other open failure is shown once, as in ComponentData, and leaves the connection unopened.
            If ConnErrorMsgShown = False Then
                ConnErrorMsgShown = True
                MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") & Environment.NewLine & ex.Message, MsgBoxStyle.OkOnly, "HyDraw Data Manager")
            End If
            Exit Sub
        End Try
        ' Reached only after a successful open. In file mode it receives the resolved folder; in
        ' SQL mode it receives DataFolder as passed in.
        mvarHyDrawGenData = New HyDrawGenData(DataFolder, HydrawUtility)
    End Sub
#End Region

#Region "Connction Type Access"
    ''' <summary>
    ''' The internal name is quoted through AddQuotes. A name with no match gives an empty table,
    ''' and an OleDbException gives Nothing.
    ''' </summary>
    Public Function GetConnectionTypeData(ByVal internalName As String) As DataTable
        Dim SQLCmd As String = "Select * From ConnectionType Where InternalName = " & AddQuotes(internalName)
        Return FillUsingAdapterAndReturnDataTable(SQLCmd, "ConnectionTypeData")
    End Function
    ''' <summary>
    ''' The numeric overload concatenates the ID directly into the statement text.
    ''' </summary>
    Public Function GetConnectionTypeData(ByVal ConnectionTypeID As Integer) As DataTable
        Dim SQLCmd As String = "Select * From ConnectionType Where ConnectionTypeID = " & ConnectionTypeID
        Return FillUsingAdapterAndReturnDataTable(SQLCmd, "ConnectionTypeData")
    End Function
    Function GetDesignProperties() As DataTable
        Dim SQLCmd As String = "Select * From ConnectionDesignProperty"
        Return FillUsingAdapterAndReturnDataTable(SQLCmd, "ConnectionDesignProperty")
    End Function
    Function GetProperties() As DataTable
        Dim SQLCmd As String = "Select * From ConnectionProperty"
        Return FillUsingAdapterAndReturnDataTable(SQLCmd, "ConnectionProperty")
    End Function
    Function GetConnectionTypes() As DataTable
        Dim SQLCmd As String = "Select * From ConnectionType"
        Return FillUsingAdapterAndReturnDataTable(SQLCmd, "ConnectionType")
    End Function
    Function GetConnectionPattern() As DataTable
        ' DISTINCT yields one row per line pattern in use, suitable for filling a pick list.
        Dim SQLCmd As String = "Select distinct Linepattern From ConnectionType"
        Return FillUsingAdapterAndReturnDataTable(SQLCmd, "ConnectionPattern")
    End Function
    Function GetConnectionLayers() As DataTable
        ' One row per distinct layer name found across all connection types.
        Dim SQLCmd As String = "Select distinct Layer From ConnectionType"
        Return FillUsingAdapterAndReturnDataTable(SQLCmd, "ConnectionLayer")
    End Function
    ''' <summary>
    ''' The stored line weights are converted in place to the requested unit system before return.
    ''' If the read failed, the Nothing table is passed on to the conversion unchanged.
    ''' </summary>
    Function GetConnectionTypes(ByVal UnitType As EnumUnitType) As DataTable
        Dim SQLCmd As String = "Select * From ConnectionType"
        Dim CompTypeTable As DataTable = FillUsingAdapterAndReturnDataTable(SQLCmd, "ConnectionType")
        ChangeLineWeightToCurntUnit(CompTypeTable, UnitType)
        Return CompTypeTable
    End Function

    ''' <summary>
    ''' Same query, but the rows are returned without any unit conversion, so line weights stay as
    ''' stored.
    ''' </summary>
    Function GetConnectionTypesForAPPS(ByVal UnitType As EnumUnitType) As DataTable
        Dim SQLCmd As String = "Select * From ConnectionType"
        Dim CompTypeTable As DataTable = FillUsingAdapterAndReturnDataTable(SQLCmd, "ConnectionType")
        Return CompTypeTable
    End Function

    ''' <summary>
    ''' Returns only the display names of the properties linked to the type, ordered by the link's
    ''' sort key. For example, links with sort keys 2 and 1 come back with the key-1 property first.
    ''' A type with no links gives an empty table.
    ''' </summary>
    Function GetConnectionPropertyTable(ByVal connectionTypeId As Integer) As DataTable
        Dim SQLCmd As String = "SELECT DisplayName FROM ConnectionProperty, LinkConnectionProperty WHERE " & _
                            "ConnectionProperty.PropertyId = LinkConnectionProperty.PropertyID and LinkConnectionProperty.ConnectionTypeId = " & connectionTypeId & " order by sortkey"
        Return FillUsingAdapterAndReturnDataTable(SQLCmd, "ConnectionProperty")
    End Function

    Function GetConnectionDesignPropertyTable(ByVal connectionTypeId As Integer) As DataTable
        Dim SQLCmd As String = "SELECT DisplayName FROM ConnectionDesignProperty, LinkConnectionDesignProperty WHERE " & _
                            "ConnectionDesignProperty.PropertyId = LinkConnectionDesignProperty.PropertyID and LinkConnectionDesignProperty.ConnectionTypeId = " & connectionTypeId & " order by sortkey"
        ' "ConnectionvProperty" only names the returned DataTable; the query reads the design
        ' property tables.
        Return FillUsingAdapterAndReturnDataTable(SQLCmd, "ConnectionvProperty")
    End Function

#End Region

#Region " Execute/private methods"

    ''' <summary>
    ''' The DataTable gets the supplied name, and the adapter is disposed by Using. An
    ''' OleDbException returns Nothing while other exception types propagate, so every caller must
    ''' check for Nothing before reading rows.
    ''' </summary>
    Private Function FillUsingAdapterAndReturnDataTable(ByVal sqlselectCommand As String, ByVal TableName As String) _
                            As DataTable
        Dim ConnectionTypeTable As New DataTable(TableName)
        Try
            Using OleDbAdaptorObj As New OleDbDataAdapter(sqlselectCommand, oConn)
                OleDbAdaptorObj.Fill(ConnectionTypeTable)
            End Using
            Return ConnectionTypeTable
        Catch OleDbEx As OleDbException
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Hands back an open reader that the caller owns and must close. Any exception while executing
    ''' returns Nothing.
    ''' </summary>
    Private Function GetDataReaderReader(ByVal sqlCommandText As String) As OleDbDataReader

        Dim cmdget As OleDbCommand

        Try
            cmdget = New OleDbCommand(sqlCommandText, oConn)
            Dim SQLDataReader As OleDbDataReader = cmdget.ExecuteReader
            Return SQLDataReader
        Catch ex As Exception
            Return Nothing
        Finally
            ' Clearing the local only drops the reference; the command object is not disposed
            ' here.
            cmdget = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Matches the ConnectionType column, which holds the display name. No match or a NULL column
    ''' gives String.Empty.
    ''' </summary>
    Function GetConnectionInternalName(ByVal displayName As String) As String
        Dim SQLCmd As String = "Select InternalName From ConnectionType Where ConnectionType = " & AddQuotes(displayName)
        Return GetStringValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    ''' <summary>
    ''' 0 means no matching type.
    ''' </summary>
    Public Function GetConnectionTypeID(ByVal InternalName As String) As Integer
        ' No row and a NULL column both come back as 0 through the Integer wrapper.
        Dim SQLCmd As String = "Select ConnectionTypeId From ConnectionType Where InternalName = " & AddQuotes(InternalName)
        Return GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    Function GetPropertyDisplayName(ByVal PropertyID As Integer) As String
        Dim SQLCmd As String = "Select DisplayName From ConnectionProperty Where PropertyID = " & PropertyID
        Return GetStringValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    Function GetPropertyDisplayName(ByVal InternalName As String) As String
        Dim SQLCmd As String = "Select DisplayName From ConnectionProperty Where InternalName = " & AddQuotes(InternalName)
        Return GetStringValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    Function GetPropertyInternalName(ByVal displayName As String) As String
        Dim SQLCmd As String = "Select InternalName From ConnectionProperty Where displayName = " & AddQuotes(displayName)
        Return GetStringValueUsingCommandExecuteScalar(SQLCmd)
    End Function

    Function GetPropertyInternalName(ByVal PropertyID As Integer) As String
        Dim SQLCmd As String = "Select InternalName From ConnectionProperty where PropertyID =" _
                    & PropertyID
        Return GetStringValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    Public Function GetDesignPropertyInternalName(ByVal displayName As String) As String
        Dim SQLCmd As String = "Select InternalName From ConnectionDesignProperty Where displayName = " & AddQuotes(displayName)
        Return GetStringValueUsingCommandExecuteScalar(SQLCmd)
    End Function

    Public Function GetDesignPropertyInternalName(ByVal PropertyID As Integer) As String
        Dim SQLCmd As String = "Select InternalName From ConnectionDesignProperty Where PropertyID =" _
                    & PropertyID
        Return GetStringValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    Public Function GetDesignPropertyDisplayName(ByVal PropertyId As Integer) As String
        Dim SQLCmd As String = "Select DisplayName From ConnectionDesignProperty Where PropertyId = " & PropertyId
        Return GetStringValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    Public Function GetDesignPropertyDisplayName(ByVal oInternalName As String) As String
        ' Single quotes are doubled inside the literal, so O'Ring becomes 'O''Ring' and is matched
        ' as typed.
        Dim SQLCmd As String = "Select DisplayName From ConnectionDesignProperty Where InternalName = '" & Replace(oInternalName, "'", "''") & "'"
        Return GetStringValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    Public Function GetDesignPropertyID(ByVal displayname As String) As Integer
        Dim SQLCmd As String = "Select PropertyID From ConnectionDesignProperty Where DisplayName = '" & Replace(displayname, "'", "''") & "'"
        Return GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    Public Function GetPropertyID(ByVal displayname As String) As Integer
        Dim SQLCmd As String = "Select PropertyID From ConnectionProperty Where DisplayName = '" & Replace(displayname, "'", "''") & "'"
        Return GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    Public Function GetPropertyIDByInternalName(ByVal InternalName As String) As Integer
        Dim SQLCmd As String = "Select PropertyID From ConnectionProperty Where InternalName = '" & Replace(InternalName, "'", "''") & "'"
        Return GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    ''' <summary>
    ''' Reads the UnitCategory column. A missing row or a NULL category both yield 0, which the unit
    ''' methods treat as having no unit.
    ''' </summary>
    Public Function GetPropertyUnitCategoryID(ByVal InternalName As String) As Integer
        Dim SQLCmd As String = "Select UnitCategory From ConnectionProperty Where InternalName = '" & Replace(InternalName, "'", "''") & "'"
        Return GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
    End Function

    Public Function GetDesignPropertyUnitCategoryID(ByVal InternalName As String) As Integer
        Dim SQLCmd As String = "Select UnitCategory From ConnectionDesignProperty Where InternalName = '" & Replace(InternalName, "'", "''") & "'"
        Return GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    ''' <summary>
    ''' Maps the name to its unit category, then asks the helper for that category's default unit in
    ''' the given unit system.
    ''' </summary>
    Function GetDesignPropertyUnits(ByVal InternalName As String, ByVal UnitType As EnumUnitType) As String

        Dim unitCategoryId As Integer = GetDesignPropertyUnitCategoryID(InternalName)
        ' 0 means no unit category or an unknown name. It returns early without
        ' touching mvarHyDrawGenData.
        If unitCategoryId = 0 Then
            Return String.Empty
        End If
        Return mvarHyDrawGenData.GetDefaultUnit(unitCategoryId, UnitType)
    End Function
    ''' <summary>
    ''' Same two-step lookup as GetDesignPropertyUnits, but against ConnectionProperty.
    ''' </summary>
    Public Function GetPropertyUnits(ByVal InternalName As String, ByVal UnitType As EnumUnitType) As String
        Dim UnitCategoryID As Integer = GetPropertyUnitCategoryID(InternalName)
        If UnitCategoryID = 0 Then
            Return String.Empty
        End If
        Return mvarHyDrawGenData.GetDefaultUnit(UnitCategoryID, UnitType)
    End Function
    ''' <summary>
    ''' Max over an empty table is NULL, which the Integer wrapper turns into 0. The Integer is then
    ''' narrowed to Short, and a value above 32767 raises OverflowException in that conversion.
    ''' </summary>
    Private Function GetMaxDesignPropertyID() As Short
        Dim SQLCmd As String = "Select Max(PropertyID) from ConnectionDesignProperty"
        Return GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    ''' <summary>
    ''' Feeds the numbering of new internal names: a maximum of 12 makes the next property number
    ''' 13.
    ''' </summary>
    Private Function GetMaxPropertyID() As Short
        Dim SQLCmd As String = "Select Max(PropertyID) from ConnectionProperty"
        Return GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    ''' <summary>
    ''' Highest sort key among the type's property links. A type with no links gives 0, so the next
    ''' key is 1.
    ''' </summary>
    Function GetConnectionPropertyMaxSortKey(ByVal compTypeId As Integer) As Integer
        Dim sqlCmd As String = "Select MAX(SortKey) from LinkConnectionProperty " & _
                               " where ConnectionTypeId=" & compTypeId
        Return GetIntegerValueUsingCommandExecuteScalar(sqlCmd)
    End Function
    ''' <summary>
    ''' Same query as GetConnectionPropertyMaxSortKey, but returned as Short.
    ''' </summary>
    Public Function GetMaxSortKey(ByVal connTypeID As Integer) As Short
        Dim SQLCmd As String = "Select Max(SortKey) from LinkConnectionProperty Where ConnectionTypeId =" _
                    & connTypeID
        Return GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    Public Function GetMaxDesignPropSortKey(ByVal connTypeID As Integer) As Short
        Dim SQLCmd As String = "Select Max(SortKey) from LinkConnectionDesignProperty Where ConnectionTypeId =" _
                    & connTypeID
        Return GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    ''' <summary>
    ''' Sort key of a single link. An unlinked pair returns 0, the same as a stored key of 0.
    ''' </summary>
    Public Function GetSortKey(ByVal connTypeID As Integer, ByVal PropertyID As Integer) As Integer
        Dim SQLCmd As String = "Select SortKey From LinkConnectionProperty Where ConnectionTypeId =" _
                  & connTypeID & " and PropertyID = " & PropertyID
        Return GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    Public Function GetDesignSortKey(ByVal connTypeID As Integer, ByVal PropertyID As Integer) As Integer
        Dim SQLCmd As String = "Select SortKey From LinkConnectionDesignProperty Where ConnectionTypeId =" _
                    & connTypeID & " and PropertyID = " & PropertyID
        Return GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
    End Function

    ''' <summary>
    ''' Reads MandatoryItem through the Boolean wrapper, so a missing row or a NULL value both read
    ''' as not mandatory.
    ''' </summary>
    Function IsConnPropManadatory(ByVal propertyDisplayName As String) As Boolean
        Dim SQLCmd As String = "Select MandatoryItem from ConnectionProperty where displayName='" & Replace(propertyDisplayName, "'", "''") & "'"
        Return GetBooleanValueUsingCommandExecuteScalar(SQLCmd)
    End Function

    Function IsConnDesignPropManadatory(ByVal propertyDisplayName As String) As Boolean
        Dim SQLCmd As String = "Select MandatoryItem from ConnectionDesignProperty where displayName='" & Replace(propertyDisplayName, "'", "''") & "'"
        Return GetBooleanValueUsingCommandExecuteScalar(SQLCmd)
    End Function
    ''' <summary>
    ''' A failed count raises its error rather than reporting the property as absent.
    ''' </summary>
    Function isPropertyExists(ByVal displayName As String) As Boolean
        ' Count(*) always returns one row, so a match count of 2 still reports True.
        Dim SQLCmd As String = "Select Count(*) From ConnectionProperty Where DisplayName = '" & Replace(displayName, "'", "''") & "'"
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
        If Count = 0 Then
            Return False
        End If

        Return True
    End Function
    Function isPropertyExistsByInternalName(ByVal InternalName As String) As Boolean
        Dim SQLCmd As String = "Select Count(*) From ConnectionProperty Where InternalName = '" & Replace(InternalName, "'", "''") & "'"
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
        If Count = 0 Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Compares against the ConnectionType column, the type's display name, not its internal name.
    ''' </summary>
    Function isConnectionTypeExists(ByVal ConnectionType As String) As Boolean
        Dim SQLCmd As String = "Select Count(*) From ConnectionType Where ConnectionType = '" & Replace(ConnectionType, "'", "''") & "'"
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
        If Count = 0 Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' True when at least one link row joins the type and the property.
    ''' </summary>
    Function IsPropertyLinkedToConnectionType(ByVal connTypeID As Integer, ByVal propertyID As Integer) As Boolean
        Dim SQLCmd As String = "Select Count(*) From LinkConnectionProperty Where ConnectionTypeId = " & connTypeID & " and propertyID = " & propertyID
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
        If Count = 0 Then
            Return False
        End If
        Return True
    End Function
    Function IsDesignPropertyLinkedToConnectionType(ByVal connTypeID As Integer, ByVal propertyID As Integer) As Boolean
        Dim SQLCmd As String = "Select Count(*) From LinkConnectionDesignProperty Where ConnectionTypeId = " & connTypeID & " and propertyID = " & propertyID
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
        If Count = 0 Then
            Return False
        End If
        Return True
    End Function
    Function isDesignPropertyExists(ByVal displayName As String) As Boolean
        Dim SQLCmd As String = "Select Count(*) From ConnectionDesignProperty Where DisplayName = '" & Replace(displayName, "'", "''") & "'"
        Dim Count As Integer = GetIntegerValueUsingCommandExecuteScalar(SQLCmd)
        If Count = 0 Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Convert.ToInt32 turns Nothing into 0 and throws on DBNull, which is caught here. A missing
    ''' row and a NULL aggregate therefore both give 0, and callers cannot tell "not
    ''' found" apart from a stored 0. A failed query raises its error.
    ''' </summary>
    Private Function GetIntegerValueUsingCommandExecuteScalar(ByVal sqlCommandText As String) As Integer
        Dim Result As Object = GetValueUsingCommandExecuteScalar(sqlCommandText)
        Dim IntValue As Integer
        Try
            IntValue = Convert.ToInt32(Result)
        Catch ex As Exception
            IntValue = 0
        End Try
        Return IntValue
    End Function
    ''' <summary>
    ''' DBNull.ToString() is an empty string, so a NULL column and a missing row both
    ''' come back as String.Empty.
    ''' </summary>
    Private Function GetStringValueUsingCommandExecuteScalar(ByVal sqlCommandText As String) As String
        Dim Result As Object = GetValueUsingCommandExecuteScalar(sqlCommandText)
        If Result Is Nothing Then Return String.Empty
        Return Result.ToString()
    End Function
    ''' <summary>
    ''' Convert.ToBoolean(Nothing) is False, and DBNull or an unconvertible value is caught as
    ''' False. A nonzero number converts to True.
    ''' </summary>
    Private Function GetBooleanValueUsingCommandExecuteScalar(ByVal sqlCommandText As String) As Boolean
        Dim Result As Object = GetValueUsingCommandExecuteScalar(sqlCommandText)
        Dim boolValue As Boolean
        Try
            boolValue = Convert.ToBoolean(Result)
        Catch ex As Exception
            boolValue = False
        End Try
        Return boolValue
    End Function
    ''' <summary>
    ''' Any exception, including a bad statement or a closed connection, is passed on to the
    ''' caller; a query that found no row returns Nothing.
    ''' </summary>
    Private Function GetValueUsingCommandExecuteScalar(ByVal sqlCommandText As String) As Object

        Dim cmdget As OleDbCommand

        Try
            cmdget = New OleDbCommand(sqlCommandText, oConn)
            Dim Result As Object = cmdget.ExecuteScalar()
            Return Result
        Catch ex As Exception
            ' A bare Throw rethrows the same exception and keeps its original stack trace.
            Throw
        Finally
            cmdget = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Builds the statement from the three numbers; for example, (3, 7, 2) gives "Update
    ''' LinkConnectionProperty Set SortKey=2 Where ConnectionTypeId =3 and PropertyID = 7". The
    ''' Boolean returned is whatever TransactedCommandExicuteNonQuery reports.
    ''' </summary>
    Function UpdateSortKey(ByVal connTypeID As Integer, ByVal PropertyID As Integer, ByVal sortKey As Integer) As Boolean
        Dim sqlCmd As String
        Dim oTrans As OleDbTransaction = Nothing

        sqlCmd = "Update LinkConnectionProperty Set SortKey=" & sortKey & _
                      " Where ConnectionTypeId =" _
                     & connTypeID & " and PropertyID = " & PropertyID

        Return TransactedCommandExicuteNonQuery(sqlCmd)
    End Function
    ''' <summary>
    ''' Same update against the design-property link table.
    ''' </summary>
    Function UpdateDesignSortKey(ByVal connTypeID As Integer, ByVal PropertyID As Integer, ByVal sortKey As Integer) As Boolean
        Dim sqlCmd As String
        Dim oTrans As OleDbTransaction = Nothing

        sqlCmd = "Update LinkConnectionDesignProperty Set SortKey=" & sortKey & _
                      " Where ConnectionTypeId =" _
                     & connTypeID & " and PropertyID = " & PropertyID

        Return TransactedCommandExicuteNonQuery(sqlCmd)
    End Function

    ''' <summary>
    ''' The caller supplies the internal name. The display flag goes through GetBooleanValue before
    ''' it is written into the SQL text.
    ''' </summary>
    Function InsertProperty(ByVal internalName As String, ByVal DisplayName As String, ByVal dataType As Integer, _
                            ByVal UnitcategoryID As Integer, ByVal isDisplay As Boolean) As Boolean
        Dim sqlCmd As String = "Insert Into ConnectionProperty(InternalName,DisplayName,PropertydataType,UnitCategory,DisplayProperty) Values(" & AddQuotes(internalName) & "," & AddQuotes(DisplayName) & "," _
                   & dataType & "," & UnitcategoryID & "," & GetBooleanValue(isDisplay) & ")"
        Return TransactedCommandExicuteNonQuery(sqlCmd)
    End Function

    Function InsertProperty(ByVal DisplayName As String, ByVal dataType As Integer, _
                            ByVal UnitcategoryID As Integer, ByVal isDisplay As Boolean) As Boolean
        ' + binds tighter than &, so the number is computed first: a maximum ID of 12 gives
        ' "ConnectionProperty13", and an empty table gives "ConnectionProperty1". The name
        ' predicts the next ID rather than reading the ID of the inserted row.
        Dim InternalName As String = "ConnectionProperty" & GetMaxPropertyID() + 1

        Dim sqlCmd As String = "Insert Into ConnectionProperty(InternalName,DisplayName,PropertydataType,UnitCategory,DisplayProperty) Values(" & AddQuotes(InternalName) & "," & AddQuotes(DisplayName) & "," _
                   & dataType & "," & UnitcategoryID & "," & GetBooleanValue(isDisplay) & ")"
        Return TransactedCommandExicuteNonQuery(sqlCmd)
    End Function

    Function InsertProperty() As String
        ' Internal name and display number both come from the maximum ID plus one. Each line
        ' queries it separately before the insert, so both see the same value, such as
        ' "Property13" with the localized word followed by 13.
        Dim internalName As String = "Property" & GetMaxPropertyID() + 1
        Dim DisplayName As String = oResManager.GetString("Property") & " " & GetMaxPropertyID() + 1

        Dim sqlCmd As String = "Insert Into ConnectionProperty(InternalName,DisplayName,PropertydataType,UnitCategory,DisplayProperty) Values(" & AddQuotes(internalName) & "," & AddQuotes(DisplayName) & "," _
                   & genPropertydataType.String & "," & 0 & "," & GetBooleanValue(False) & ")"
        ' The display name is returned so the caller can find the new row. An empty string means
        ' the insert was not reported as done.
        If TransactedCommandExicuteNonQuery(sqlCmd) Then
            Return DisplayName
        Else
            Return String.Empty
        End If

    End Function
    Function InsertDesignProperty() As String
        ' Same numbering scheme as InsertProperty(), using the design property table's maximum ID.
        Dim internalName As String = "DesignProperty" & GetMaxDesignPropertyID() + 1
        Dim DisplayName As String = oResManager.GetString("DesignProperty") & " " & GetMaxDesignPropertyID() + 1

        Dim sqlCmd As String = "Insert Into ConnectionDesignProperty(InternalName,DisplayName,PropertydataType,UnitCategory,DisplayProperty) Values(" & AddQuotes(internalName) & "," & AddQuotes(DisplayName) & "," _
                   & genPropertydataType.String & "," & 0 & "," & GetBooleanValue(False) & ")"
        If TransactedCommandExicuteNonQuery(sqlCmd) Then
            Return DisplayName
        Else
            Return String.Empty
        End If

    End Function

    Function InsertDesignProperty(ByVal DisplayName As String, ByVal dataType As Integer, _
                        ByVal UnitcategoryID As Integer, ByVal isDisplay As Boolean) As Boolean


        ' A maximum design ID of 4 gives "DesignProperty5", following the same precedence rule as
        ' the other inserts.
        Dim InternalName As String = "DesignProperty" & GetMaxDesignPropertyID() + 1

        Dim sqlCmd As String = "Insert Into ConnectionDesignProperty(InternalName,DisplayName,PropertydataType,UnitCategory,DisplayProperty) Values(" & AddQuotes(InternalName) & "," & AddQuotes(DisplayName) & "," _
                   & dataType & "," & UnitcategoryID & "," & GetBooleanValue(isDisplay) & ")"
        Return TransactedCommandExicuteNonQuery(sqlCmd)
    End Function

    ''' <summary>
    ''' Removes every row whose display name matches. Link rows that refer to the property are not
    ''' touched by this statement.
    ''' </summary>
    Function DeleteProperty(ByVal DisplayName As String) As Boolean
        Dim sqlCmd As String = "Delete From ConnectionProperty Where DisplayName = " & AddQuotes(DisplayName)
        Return TransactedCommandExicuteNonQuery(sqlCmd)
    End Function
    ''' <summary>
    ''' Same delete against ConnectionDesignProperty, matched by display name only.
    ''' </summary>
    Function DeleteDesignProperty(ByVal DisplayName As String) As Boolean
        Dim sqlCmd As String = "Delete From ConnectionDesignProperty Where DisplayName = " & AddQuotes(DisplayName)
        Return TransactedCommandExicuteNonQuery(sqlCmd)
    End Function
    ''' <summary>
    ''' The row is chosen by internal name, and the new display name is written with its quotes
    ''' doubled; for example, ("Property3", "Flow") sets DisplayName = 'Flow' on that row.
    ''' </summary>
    Function UpdatePropertyDisplayName(ByVal internalName As String, ByVal displayName As String) As Boolean
        Dim sqlCmd As String = "Update ConnectionProperty Set "

        If displayName <> String.Empty Then
            sqlCmd = sqlCmd & "DisplayName = '" & Replace(displayName, "'", "''") & "' "

        End If

        sqlCmd = sqlCmd & " Where InternalName = '" & Replace(internalName, "'", "''") & "'"
        Return TransactedCommandExicuteNonQuery(sqlCmd)
    End Function

#End Region

End Class
End Namespace

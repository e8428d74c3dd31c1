' Gives the other data classes one connection to the general data and a small set of query
' helpers. GetTable, GetValue and Execute all bind positional parameters through NewCommand.
' GetValue returns Nothing both when no row matches and when the value is null, and Execute logs
' errors and returns False instead of throwing. The constructor chooses an .mdb file or a SQL
' Server catalog from the utility settings and, when opening fails, shows one message and carries
' on. The remaining methods are thin lookups and updates over those tables, with unknown keys
' mapped to 0, an empty string or a default.
Imports System.Data.OleDb
Imports HyDrawSystem.Utilities
Imports VestLocalization

Namespace FenroVel
''' <summary>
''' The general data of HyDrawData.mdb (or the SQL Server catalog SQLHyDrawData): applications,
''' unit categories and units, property data types, the current unit system and the list of
''' symbol libraries. Opened the same way as ConnectionLineData.
''' Tables: Applications(ApplicationID, Application), UnitCategory(UnitCategoryID, UnitCategory,
''' InternalName, ImperialUnitID, MetricUnitID, IsUserCategory), Units(UnitID, Unit, Precision,
''' ConversionFactor), LinkedUnits(UnitCategoryID, UnitID), PropertyDataType(PropDataTypeID,
''' PropDataType), CurrentUnit(UnitType), Libraries(ID, LibraryName, DatabaseName, LibraryPath,
''' IsUserData, IsDefaultData, IsSubSystem, ParentLibraryID), ConnectionLineType.
''' </summary>
Public Class HyDrawGenData
    Implements IDisposable
    ''' <summary>
    ''' Public so that other classes, such as ExternalPortData, share this connection instead of
    ''' opening their own.
    ''' </summary>
    Public oConn As OleDbConnection
    Dim connectionString As String
    ''' <summary>
    ''' Used here only for the connection error text in New.
    ''' </summary>
    Dim oResManager As New ResManager
    Private disposed As Boolean = False

    ''' <summary>
    ''' Settings come from HydrawUtility, read late-bound by member name; if anything there fails,
    ''' including a missing member, the file database is used.
    ''' </summary>
    Sub New(Optional ByVal DataFolder As String = "", Optional ByVal HydrawUtility As Object = Nothing, Optional ByVal Mode As Integer = 0)
        Dim HyDrawData As String = "HyDrawData"
        Try
            If HydrawUtility Is Nothing Then
                ' With no utility given, a new CUtility is created and stored in the shared
                ' outility, which CopyParentSchema also reads.
                outility = New HyDrawLibraryManager_Utility.CUtility
                HydrawUtility = outility
            End If
            UseSQLLibrary = HydrawUtility.UseSQLLibrary
            SQLServerName = HydrawUtility.SQLServerName
            SQLUserName = HydrawUtility.SQLUserName
            SQLPassword = HydrawUtility.SQLPassword
            HyDrawData = HydrawUtility.SQLHyDrawData
        Catch ex As Exception
            UseSQLLibrary = False
        End Try
        If Not UseSQLLibrary Then
            ' An empty folder means the shared default DataFodlerPath.
            If DataFolder.Trim() = String.Empty Then DataFolder = DataFodlerPath
            connectionString = "Provider=Microsoft.ACE.OLEDB.16.0;OLE DB Services = -4;Data Source=" & DataFolder & "\HyDrawData.mdb"
        Else
            ' SetEncryptor must run before DecryptText turns the stored user name and password
            ' into plain text.
            SetEncryptor()
            connectionString = "Provider=MSOLEDBSQL;Data Source=" & SQLServerName & ";Initial Catalog=" & HyDrawData & ";" &
                               "User id=" & DecryptText(SQLUserName) & ";Password=" & DecryptText(SQLPassword) & ";"
        End If
        oConn = New OleDbConnection(connectionString)
        ' An open failure is not thrown, so the object is still built but with oConn not open.
        Try
            oConn.Open()
        Catch ex As Exception
            ' The shared ConnErrorMsgShown flag is set here and never cleared in this class, so
            ' only the first failure shows a message.
            If ConnErrorMsgShown = False Then
                ConnErrorMsgShown = True
                MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") & Environment.NewLine & ex.Message, MsgBoxStyle.OkOnly, "HyDraw Data Manager")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Close errors are swallowed so that Dispose does not throw. A second call finds oConn set to
    ''' Nothing and does nothing.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed AndAlso disposing Then Me.disposed = True
        Try
            If oConn IsNot Nothing Then
                oConn.Close()
                oConn = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub
    Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' Values are bound by position, because OleDb ignores the "?" names, so the array order must
    ''' match the ? markers in sql.
    ''' </summary>
    Private Function NewCommand(ByVal sql As String, ByVal values() As Object) As OleDbCommand
        Dim cmd As New OleDbCommand(sql, oConn)
        For Each value As Object In values
            cmd.Parameters.AddWithValue("?", value)
        Next
        Return cmd
    End Function
    ''' <summary>
    ''' Friend so that classes in this assembly, such as ExternalPortData, can run their own SQL on
    ''' this connection.
    ''' </summary>
    Friend Function GetTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim table As New DataTable("HyDrawData")
        Dim adapter As New OleDbDataAdapter(NewCommand(sql, values))
        adapter.Fill(table)
        Return table
    End Function
    Friend Function GetValue(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        ' ExecuteScalar returns Nothing when no row matches and DBNull for a null column. Both
        ' come back as Nothing, so callers need to test only one case.
        Dim value As Object = NewCommand(sql, values).ExecuteScalar()
        If value Is DBNull.Value Then Return Nothing
        Return value
    End Function
    ''' <summary>
    ''' Any error is written through ComponentData.Log and reported as False; a caller that ignores
    ''' the result gets no sign of the failure.
    ''' </summary>
    Friend Function Execute(ByVal sql As String, ByVal ParamArray values() As Object) As Boolean
        Try
            NewCommand(sql, values).ExecuteNonQuery()
            Return True
        Catch ex As Exception
            ComponentData.Log("HyDrawGenData: " & ex.Message)
            Return False
        End Try
    End Function
    Private Shared Function IsImperial(ByVal UnitType As EnumUnitType) As Boolean
        Return UnitType = EnumUnitType.Imperial
    End Function
#End Region

#Region "Applications"
    Public Function GetApplications() As DataTable
        Return GetTable("Select Application, ApplicationID From Applications order by ApplicationID")
    End Function
    ''' <summary>
    ''' The ID lookups in this class return 0 for an unknown name, and the name lookups return an
    ''' empty string for an unknown ID.
    ''' </summary>
    Public Function GetApplicationID(ByVal Application As String) As Integer
        Dim value As Object = GetValue("Select ApplicationID From Applications where Application = ?", Application)
        If value Is Nothing Then Return 0
        Return CInt(value)
    End Function
    Public Function GetApplicationName(ByVal ApplicationID As Integer) As String
        Dim value As Object = GetValue("Select Application From Applications where ApplicationID = ?", ApplicationID)
        If value Is Nothing Then Return String.Empty
        Return value.ToString
    End Function
#End Region

#Region "Property data types"
    Public Function GetPropDataTypeID(ByVal DataType As String) As Integer
        Dim value As Object = GetValue("Select PropDataTypeID From PropertyDataType where PropDataType = ?", DataType)
        If value Is Nothing Then Return 0
        Return CInt(value)
    End Function
    ''' <summary>The data types a property can take: name, ID.</summary>
    Public Function GetPropDataTypes() As DataTable
        Return GetTable("Select PropDataType, PropDataTypeID From PropertyDataType order by PropDataTypeID")
    End Function
    Public Function GetPropertyTypeByID(ByVal PropDataTypeID As Integer) As String
        Dim value As Object = GetValue("Select PropDataType From PropertyDataType where PropDataTypeID = ?", PropDataTypeID)
        If value Is Nothing Then Return String.Empty
        Return value.ToString
    End Function
#End Region

#Region "Units"
    Public Function GetCurrentDataUnitType() As EnumUnitType
        ' With no CurrentUnit row, or a null value, the metric system is assumed.
        Dim value As Object = GetValue("Select UnitType From CurrentUnit")
        If value Is Nothing Then Return EnumUnitType.Metric
        Return CType(CInt(value), EnumUnitType)
    End Function
    Public Sub SetCurrentUnit(ByVal UnitType As EnumUnitType)
        ' There is no where clause, so every row of CurrentUnit is set; the table acts as a single
        ' setting.
        Execute("Update CurrentUnit Set UnitType = ?", CInt(UnitType))
    End Sub
    ''' <summary>The unit category is given by its ID or by its name.</summary>
    Public Function GetDefaultUnitID(ByVal UnitCategory As Object, ByVal UnitType As EnumUnitType) As Integer
        ' The unit system picks the column: Imperial reads ImperialUnitID, and every other value
        ' reads MetricUnitID.
        Dim column As String = If(IsImperial(UnitType), "ImperialUnitID", "MetricUnitID")
        Dim value As Object
        ' A string that is not numeric is taken as a category name, and anything else is converted
        ' to an ID. For example, "Pressure" is looked up by name, while "7" and 7 both use
        ' UnitCategoryID 7.
        If TypeOf UnitCategory Is String AndAlso Not IsNumeric(UnitCategory) Then
            value = GetValue("Select " & column & " From UnitCategory where UnitCategory = ?", UnitCategory)
        Else
            value = GetValue("Select " & column & " From UnitCategory where UnitCategoryID = ?", CInt(UnitCategory))
        End If
        ' An unknown category, or a category with no default unit set, gives 0.
        If value Is Nothing Then Return 0
        Return CInt(value)
    End Function
    Public Function GetDefaultUnit(ByVal UnitCategory As Object, ByVal UnitType As EnumUnitType) As String
        ' A 0 from GetDefaultUnitID is looked up as UnitID 0; when no unit has that ID, the result
        ' is an empty string, which the callers in this document treat as no unit.
        Dim value As Object = GetValue("Select Unit From Units where UnitID = ?", GetDefaultUnitID(UnitCategory, UnitType))
        If value Is Nothing Then Return String.Empty
        Return value.ToString
    End Function
    Public Function GetUnitPrecision(ByVal UnitID As Integer) As Integer
        Dim value As Object = GetValue("Select Precision From Units where UnitID = ?", UnitID)
        If value Is Nothing Then Return 0
        Return CInt(value)
    End Function
    ''' <summary>The factor that turns a value in the source unit into the destination unit.</summary>
    Public Function GetUnitConversionFactor(ByVal SourceUnitID As Integer, ByVal DestinationUnitID As Integer) As Double
        ' Returns the source factor divided by the destination factor: factors 6 and 2 give 3.
        Dim source As Object = GetValue("Select ConversionFactor From Units where UnitID = ?", SourceUnitID)
        Dim destination As Object = GetValue("Select ConversionFactor From Units where UnitID = ?", DestinationUnitID)
        ' An unknown unit or a zero destination factor returns 1, which leaves values unconverted
        ' instead of dividing by zero.
        If source Is Nothing OrElse destination Is Nothing OrElse CDbl(destination) = 0 Then Return 1
        Return CDbl(source) / CDbl(destination)
    End Function
    Public Function GetUnitID(ByVal Unit As String) As Integer
        Dim value As Object = GetValue("Select UnitID From Units where Unit = ?", Unit)
        If value Is Nothing Then Return 0
        Return CInt(value)
    End Function
    Public Function GetUnitCategoryID(ByVal UnitCategory As String) As Integer
        Dim value As Object = GetValue("Select UnitCategoryID From UnitCategory where UnitCategory = ?", UnitCategory)
        If value Is Nothing Then Return 0
        Return CInt(value)
    End Function
    ''' <summary>The unit categories: name, ID.</summary>
    Public Function GetUnitCategoryIDs() As DataTable
        Return GetTable("Select UnitCategory, UnitCategoryID From UnitCategory order by UnitCategory")
    End Function
    Public Function GetUnitCategoryIDByInterName(ByVal InternalName As String) As Integer
        Dim value As Object = GetValue("Select UnitCategoryID From UnitCategory where InternalName = ?", InternalName)
        If value Is Nothing Then Return 0
        Return CInt(value)
    End Function
    ''' <summary>Each category with its default unit in the given unit system.</summary>
    Public Function GetUnitCategories(Optional ByVal UnitType As EnumUnitType = EnumUnitType.Metric) As DataTable
        Dim column As String = If(IsImperial(UnitType), "ImperialUnitID", "MetricUnitID")
        ' The left join keeps categories that have no default unit in this system, with a null
        ' Unit.
        Return GetTable("Select UnitCategory.UnitCategory, Units.Unit From UnitCategory left join Units on UnitCategory." & column & " = Units.UnitID order by UnitCategory.UnitCategory")
    End Function
    Public Function GetUnitsByCategoryID(ByVal UnitCategoryID As Integer) As DataTable
        ' Only units linked to the category through LinkedUnits are returned.
        Return GetTable("Select Units.Unit, Units.UnitID, Units.Precision From Units, LinkedUnits where Units.UnitID = LinkedUnits.UnitID and LinkedUnits.UnitCategoryID = ? order by Units.Unit", UnitCategoryID)
    End Function
    Public Function GetUnitDetails() As DataTable
        ' Units is joined twice, under the aliases Imperial and Metric, to get both default units
        ' in one row; the first join is parenthesized as the .mdb SQL dialect requires for nested
        ' joins.
        Return GetTable("Select UnitCategory.UnitCategoryID, Imperial.Unit As ImperialUnit, Metric.Unit As MetricUnit From (UnitCategory left join Units Imperial on UnitCategory.ImperialUnitID = Imperial.UnitID) left join Units Metric on UnitCategory.MetricUnitID = Metric.UnitID")
    End Function
    Public Function IsUerCategory(ByVal UnitCategory As String) As Boolean
        Dim value As Object = GetValue("Select IsUserCategory From UnitCategory where UnitCategory = ?", UnitCategory)
        ' A missing category or a null flag counts as not a user category.
        Return value IsNot Nothing AndAlso CBool(value)
    End Function
    Public Function isUnitCategoryExists(ByVal UnitCategory As String) As Boolean
        Return GetUnitCategoryID(UnitCategory) <> 0
    End Function
    Public Function UpdateCategoryName(ByVal OldName As String, ByVal NewName As String) As Boolean
        Return Execute("Update UnitCategory Set UnitCategory = ? where UnitCategory = ?", NewName, OldName)
    End Function
    Public Function InsertUnitCategory(ByVal UnitCategory As String, ByVal InternalName As String, ByVal ImperialUnitID As Integer, ByVal MetricUnitID As Integer, ByVal IsUserCategory As Boolean) As Boolean
        Return Execute("Insert into UnitCategory (UnitCategory, InternalName, ImperialUnitID, MetricUnitID, IsUserCategory) values (?, ?, ?, ?, ?)", UnitCategory, InternalName, ImperialUnitID, MetricUnitID, IsUserCategory)
    End Function
    Public Sub SetDefaultUnit(ByVal UnitCategoryID As Integer, ByVal ImperialUnitID As Integer, ByVal MetricUnitID As Integer)
        Execute("Update UnitCategory Set ImperialUnitID = ?, MetricUnitID = ? where UnitCategoryID = ?", ImperialUnitID, MetricUnitID, UnitCategoryID)
    End Sub
    Public Sub UpdateUnitNameAndPrecision(ByVal UnitID As Integer, ByVal Unit As String, ByVal Precision As Integer)
        Execute("Update Units Set Unit = ?, Precision = ? where UnitID = ?", Unit, Precision, UnitID)
    End Sub
    ''' <summary>
    ''' Only the category row is deleted; its LinkedUnits rows are removed separately by
    ''' DeleteLinkedUnints.
    ''' </summary>
    Public Function DeleteUnitCategory(ByVal UnitCategory As String) As Boolean
        Return Execute("Delete From UnitCategory where UnitCategory = ?", UnitCategory)
    End Function
    Public Sub LinkedUnints(ByVal UnitID As Integer, ByVal UnitCategoryID As Integer)
        ' Checked first so that the same unit and category pair is linked only once.
        If CInt(GetValue("Select Count(*) From LinkedUnits where UnitID = ? and UnitCategoryID = ?", UnitID, UnitCategoryID)) = 0 Then
            Execute("Insert into LinkedUnits (UnitCategoryID, UnitID) values (?, ?)", UnitCategoryID, UnitID)
        End If
    End Sub
    Public Sub DeleteLinkedUnints(ByVal UnitCategoryID As Integer)
        Execute("Delete From LinkedUnits where UnitCategoryID = ?", UnitCategoryID)
    End Sub
#End Region

#Region "Connection line types"
    ''' <summary>
    ''' After the library folder changes: the connection types of the library at DataFolder that have
    ''' no layer get the ISO layer that a new connection type gets (ConnectionLineData.InsertConnectionType).
    ''' </summary>
    Public Sub UpdateConnectionLineAsperISO(ByVal DataFolder As String)
        ' Opens a separate connection through ConnectionLineData on DataFolder, which Using
        ' disposes even if the update fails; this object's own connection is not used.
        Using oConnectionData As New ConnectionLineData(DataFolder)
            ' A null layer and an empty layer both count as no layer. The update does not go
            ' through Execute, so its errors reach the caller.
            Dim cmd As New OleDbCommand("Update ConnectionType Set Layer = ? where Layer Is Null or Layer = ?", oConnectionData.oConn)
            cmd.Parameters.AddWithValue("?", "ISO_LIN_PRE")
            cmd.Parameters.AddWithValue("?", String.Empty)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
    Public Function GetConnectionLineType() As DataTable
        Return GetTable("Select * From ConnectionLineType order by LineType")
    End Function
#End Region

#Region "Libraries"
    ''' <summary>
    ''' The shared column list keeps the library queries returning the same columns in the same
    ''' order.
    ''' </summary>
    Private Const LibraryColumns As String = "ID, LibraryName, DatabaseName, LibraryPath, IsUserData, IsDefaultData, IsSubSystem, ParentLibraryID"
    Public Function GetLibraryDetail(ByVal LibraryID As Integer) As DataTable
        Return GetTable("Select " & LibraryColumns & " From Libraries where ID = ?", LibraryID)
    End Function
    Public Function GetLibraryID(ByVal LibraryName As String) As Integer
        Dim value As Object = GetValue("Select ID From Libraries where LibraryName = ?", LibraryName)
        If value Is Nothing Then Return 0
        Return CInt(value)
    End Function
    Public Function GetLibraryDetailsList() As DataTable
        ' Returns top-level libraries only, that is, rows with IsSubSystem False.
        Return GetTable("Select " & LibraryColumns & " From Libraries where IsSubSystem = ? order by LibraryName", False)
    End Function
    Public Function GetLibraryDetailsWithSubSystem() As DataTable
        ' CLibraryList reads the folder as SymbolLibraryPath.
        Return GetTable("Select " & LibraryColumns & ", LibraryPath AS SymbolLibraryPath From Libraries order by LibraryName")
    End Function
    Public Function isLibraryExist(ByVal LibraryName As String) As Boolean
        Return GetLibraryID(LibraryName) <> 0
    End Function
    Public Function IsChildLibrary(ByVal LibraryName As String) As Boolean
        Dim value As Object = GetValue("Select ParentLibraryID From Libraries where LibraryName = ?", LibraryName)
        ' A ParentLibraryID above 0 marks a child library; a null value, 0 or an unknown name
        ' gives False.
        Return value IsNot Nothing AndAlso CInt(value) > 0
    End Function
    Public Function AddLibrary(ByVal LibraryName As String, ByVal DatabaseName As String, ByVal LibraryPath As String, ByVal IsUserData As Integer, ByVal IsDefaultData As Integer, ByVal ParentLibraryID As Integer) As Boolean
        ' The integer flags are stored as Booleans, with any nonzero value meaning True. A library
        ' added here is never marked as a sub-system.
        Return Execute("Insert into Libraries (LibraryName, DatabaseName, LibraryPath, IsUserData, IsDefaultData, IsSubSystem, ParentLibraryID) values (?, ?, ?, ?, ?, ?, ?)",
                       LibraryName, DatabaseName, LibraryPath, IsUserData <> 0, IsDefaultData <> 0, False, ParentLibraryID)
    End Function
    Public Function UpdateLibrary(ByVal OldLibraryName As String, ByVal NewLibraryName As String, ByVal DatabaseName As String, ByVal LibraryPath As String) As Boolean
        ' Matched by the old name; the name, database and path are replaced together.
        Return Execute("Update Libraries Set LibraryName = ?, DatabaseName = ?, LibraryPath = ? where LibraryName = ?", NewLibraryName, DatabaseName, LibraryPath, OldLibraryName)
    End Function
    Public Function EditLibrary(ByVal LibraryID As Integer, ByVal NewLibraryName As String) As Boolean
        Return Execute("Update Libraries Set LibraryName = ? where ID = ?", NewLibraryName, LibraryID)
    End Function
    Public Function DeleteLibrary(ByVal LibraryName As String) As Boolean
        Return Execute("Delete From Libraries where LibraryName = ?", LibraryName)
    End Function
    Public Sub SetDefaultLibrary(ByVal LibraryName As String, ByVal IsDefault As Integer)
        ' Other libraries are not cleared here, so more than one can be marked as default.
        Execute("Update Libraries Set IsDefaultData = ? where LibraryName = ?", IsDefault <> 0, LibraryName)
    End Sub
    ' The library SetDefaultLibrary marked last; empty when none is.
    Public Function GetDefaultLibrary() As String
        ' When several rows are marked, the first row the query returns is used.
        Dim value As Object = GetValue("Select LibraryName From Libraries where IsDefaultData = ?", True)
        If value Is Nothing Then Return String.Empty
        Return value.ToString()
    End Function
    ' SQL Server mode: each library is a catalog of the server.
    Public Sub CreateNewSQLDatabase(ByVal DatabaseName As String)
        ' Closing brackets are doubled so the name stays one bracketed identifier: A]B becomes
        ' [A]]B]. Errors, such as an existing database, are logged by Execute and not raised.
        Execute("CREATE DATABASE [" & DatabaseName.Replace("]", "]]") & "]")
    End Sub
    Public Sub DeleteDatabase(ByVal DatabaseName As String)
        Execute("DROP DATABASE [" & DatabaseName.Replace("]", "]]") & "]")
    End Sub
    Public Sub RenameDatabase(ByVal OldDatabaseName As String, ByVal NewDatabaseName As String)
        Execute("ALTER DATABASE [" & OldDatabaseName.Replace("]", "]]") & "] MODIFY NAME = [" & NewDatabaseName.Replace("]", "]]") & "]")
    End Sub
    ''' <summary>Copies the menu tables of the parent catalog (the symbol library catalog when none) into the new one.</summary>
    Public Sub CopyParentSchema(ByVal DatabaseName As String, ByVal ParentDatabaseName As String)
        If String.IsNullOrEmpty(ParentDatabaseName) Then ParentDatabaseName = outility.SQLSymbolLibrary
        For Each table As String In New String() {"GN_PAGEDATA", "MenuData", "Last_Update_Info", "Last_Import_Info"}
            ' SELECT INTO with WHERE 1 = 0 creates each table with the parent's columns but copies
            ' no rows. Each table runs as a separate Execute, so a failure on one is logged and
            ' the loop moves on to the next.
            Execute("SELECT * INTO [" & DatabaseName.Replace("]", "]]") & "].dbo.[" & table & "] FROM [" & ParentDatabaseName.Replace("]", "]]") & "].dbo.[" & table & "] WHERE 1 = 0")
        Next
    End Sub
#End Region
End Class

End Namespace

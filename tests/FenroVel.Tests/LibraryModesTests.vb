' The data classes of 001_FenroVel on both kinds of library the program opens: the Access files of the library folder
' and the SQL Server catalogs, which the OleDb stand-in keeps in the folder's "SQL Server" sub-folder. Both are laid
' out by library/make-library.sh.
Imports System.Data.OleDb

' The data classes keep the library kind in module globals (UseSQLLibrary), so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The settings that the data classes read late-bound from the utility object they are given.</summary>
Public Class SqlServerLibrarySettings
    Public ReadOnly Property UseSQLLibrary As Boolean = True
    Public ReadOnly Property SQLServerName As String = "localhost"
    Public ReadOnly Property SQLUserName As String = String.Empty
    Public ReadOnly Property SQLPassword As String = String.Empty
    Public ReadOnly Property SQLComponentData As String = "HyDrawLibrary"
    Public ReadOnly Property SQLHyDrawData As String = "HyDrawLibrary"
    Public ReadOnly Property SQLGeometryData As String = "HyDrawLibrary"
End Class

Public Class LibraryModesTests
    Implements IDisposable

    Private ReadOnly LibraryFolder As String = Path.Combine(Path.GetTempPath(), "FenroVelModes" & Guid.NewGuid().ToString("N"))
    Private ReadOnly DataFolder As String = Path.Combine(LibraryFolder, "Data")
    Private ReadOnly SymbolLibrary As String = Path.Combine(LibraryFolder, "Symbol Library", "Miscellaneous Symbols", "MenuData", "Miscellaneous Symbols.mdb")

    Public Sub New()
        MakeLibrary(LibraryFolder)
        Environment.SetEnvironmentVariable("HYDRAW_SQLSERVER_FOLDER", Path.Combine(LibraryFolder, "SQL Server"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("HYDRAW_SQLSERVER_FOLDER", Nothing)
        Directory.Delete(LibraryFolder, True)
    End Sub

    Private Shared Function Settings(ByVal sqlServer As Boolean) As Object
        Return If(sqlServer, New SqlServerLibrarySettings, Nothing)
    End Function

    <Fact>
    Public Sub SqlServerLibrary_ComponentTypeAndConnectionLineSavedAndFound()
        Using data As New ComponentData(DataFolder, New SqlServerLibrarySettings)
            Assert.True(data.InsertComponentType("Operator's Valve", 0, "OV", True, 1, False))
            Dim typeID As Integer = data.GetCompTypeIDFromCompType("operator's valve", 1)
            Assert.Equal("Operator's Valve", data.GetCompTypeFromCompTypeID(typeID))
        End Using
        Using data As New ConnectionLineData(DataFolder, New SqlServerLibrarySettings)
            Dim typeID As Integer = data.InsertConnectionType()
            Dim internalName As String = data.GetConnectionTypeData(typeID).Rows(0)("InternalName")
            Assert.True(data.UpdateConnectionLine(internalName, "Return Line", "5", "Dashed", 0.35, "RETURN", 1))
            Assert.Equal("Return Line", data.GetConnectionTypeData(internalName).Rows(0)("ConnectionType"))
        End Using
    End Sub

    ''' <summary>Options saves one "Database Name" for the three databases: the units and the CAD files are in that catalog too.</summary>
    <Fact>
    Public Sub SqlServerLibrary_OneCatalogHoldsUnitsAndCADFiles()
        Using data As New HyDrawGenData(DataFolder, New SqlServerLibrarySettings)
            data.SetCurrentUnit(HyDrawSystem.Utilities.EnumUnitType.Imperial)
            Assert.Equal(HyDrawSystem.Utilities.EnumUnitType.Imperial, data.GetCurrentDataUnitType())
        End Using
        Using data As New HyDrawLibraryManager_AddGeometry.GeometryData(DataFolder, New SqlServerLibrarySettings)
            Assert.True(data.InsertCADFile("DV-1.dwg", "Valve", "C:\CAD"))
            Assert.True(data.IsCADFileExists("DV-1.dwg"))
        End Using
    End Sub

    ''' <summary>A property whose value table cannot be made is not kept: its Properties row is rolled back.</summary>
    <Theory, InlineData(False), InlineData(True)>
    Public Sub ModelPropertyRolledBackWhenItsTableCannotBeMade(ByVal sqlServer As Boolean)
        Using data As New ComponentData(DataFolder, Settings(sqlServer))
            Call New OleDbCommand("CREATE TABLE ComponentSeal (ModelCodeID long)", data.oConn).ExecuteNonQuery()
            Assert.Equal(String.Empty, data.InsertModelProperty("Text", 0, True, "Seal"))
            Assert.False(data.IsModelPropertyExists("Seal"))
        End Using
    End Sub

    ''' <summary>The migration check rests on a query that the engine refuses when the column is missing.</summary>
    <Fact>
    Public Sub SqlServerLibrary_MigrationCheckSeesTheGroupColumn()
        Using data As New ComponentData(DataFolder, New SqlServerLibrarySettings)
            Assert.True(data.isDataAlreadyMigratedIn700())
            Call New OleDbCommand("ALTER TABLE ComponentTypes DROP COLUMN ComponentTypeGroupID", data.oConn).ExecuteNonQuery()
            Assert.False(data.isDataAlreadyMigratedIn700())
        End Using
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Public Sub SymbolAddedToAMenuIsListedWithItsDates(ByVal sqlServer As Boolean)
        Dim created As New Date(2026, 3, 4, 10, 20, 30)
        Using data As New LibrariesData(SymbolLibrary, DataFolder, Settings(sqlServer))
            Assert.True(data.AddMenuItem(0, "Valves", False, 1, Guid.NewGuid().ToString("B")))
            Dim nodeID As Integer = data.GetMenuItemID(0, "valves")
            Assert.True(data.AddNewSymbolData("DV-1", nodeID, "Valves", 1, 1, False, created, created.AddDays(1), 1))
            Assert.Equal("DV-1", data.GetPageData(nodeID).Rows.Cast(Of DataRow).Single()("DrawingName"))
            Assert.Equal({"DV-1"}, data.FetchNewSymbolsTable(created.AddSeconds(-1)).Rows.Cast(Of DataRow).Select(Function(row) CStr(row("DrawingName"))).ToArray)
            Assert.Empty(data.FetchNewSymbolsTable(created).Rows)
        End Using
    End Sub
End Class

' The jobs of 001_FenroVel's data classes, on a library laid out by library/make-library.sh, called as the screens
' call them.
Imports System.Data.OleDb
Imports HyDrawSystem

''' <summary>
''' xUnit builds a new instance for each test and disposes it afterwards, so every test runs on its
''' own fresh library.
''' </summary>
Public Class DataJobsTests
    Implements IDisposable

    ''' <summary>
    ''' A GUID in "N" format makes the folder name unique, so runs and tests do not share files.
    ''' </summary>
    Private ReadOnly LibraryFolder As String = Path.Combine(Path.GetTempPath(), "FenroVelTests" & Guid.NewGuid().ToString("N"))
    Private ReadOnly DataFolder As String = Path.Combine(LibraryFolder, "Data")

    Public Sub New()
        ' The library is laid out before any test code opens it.
        MakeLibrary(LibraryFolder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Releases pooled OLE DB connections so the database files are not held open when the
        ' folder is deleted.
        OleDbConnection.ReleaseObjectPool()
        ' Recursive delete of the whole library, including any backup folder a test created.
        Directory.Delete(LibraryFolder, True)
    End Sub

    <Fact>
    Public Sub ComponentTypeDefinedWithAnApostropheIsFoundUnderItsName()
        Using data As New ComponentData(DataFolder)
            ' The apostrophe checks that the name survives being stored and looked up.
            Assert.True(data.InsertComponentType("Operator's Valve", 0, "OV", True, 1, False))
            Dim typeID As Integer = data.GetCompTypeIDFromCompType("Operator's Valve", 1)
            Assert.True(typeID > 0)
            Assert.Equal("Operator's Valve", data.GetCompTypeFromCompTypeID(typeID))
            ' The same name with 2 as the second argument gives 0, so the lookup depends on that
            ' argument, and 0 means no match.
            Assert.Equal(0, data.GetCompTypeIDFromCompType("Operator's Valve", 2))
        End Using
    End Sub

    <Fact>
    Public Sub ModelSavedIsReadBackAndItsManufacturerChanged()
        Using data As New ComponentData(DataFolder)
            data.InsertManufacturer("Acme")
            ' The second manufacturer has an apostrophe; the update at the end stores it.
            data.InsertManufacturer("O'Brien")
            Dim model As New Properties
            model.AddProperty(New PropertySpec("ModelCode", "Model Code", "DV-10"))
            model.AddProperty(New PropertySpec("Manufacturer", "Manufacturer", "Acme"))
            model.AddProperty(New PropertySpec("Description", "Description", "4/3 valve"))
            model.AddProperty(New PropertySpec("BaseModel", "Base Model", "DV"))
            Assert.True(data.InsertCompData(model, 1, 1, Utilities.EnumUnitType.Metric))

            ' Reads the saved model back by the same two IDs, its manufacturer and its model code;
            ' Single fails unless exactly one row returns.
            Dim saved As DataTable = data.GetComponentMindata(1, 1, "Acme", "DV-10")
            Assert.Equal("4/3 valve", saved.Rows.Cast(Of DataRow).Single()("Description"))

            Dim modelCodeID As Integer = data.getModelCodeIDbyModelCode("DV-10")
            ' The update takes the model code's ID as a string, which is why it goes through CStr.
            data.UpdateMandatoryProperty("Manufacturer", CStr(modelCodeID), "O'Brien")
            ' Found under the new manufacturer, so the update changed the saved row.
            Assert.Equal(1, data.GetComponentMindata(1, 1, "O'Brien", "DV-10").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub PropertyListEntryAddedAndRenamed()
        Using data As New ComponentData(DataFolder)
            ' InsertModelProperty returns the generated internal name, which every list call below
            ' takes.
            Dim internalName As String = data.InsertModelProperty("Text", 0, True, "Seal")
            Assert.True(data.InsertMasterPropertyValue(internalName, "NBR"))
            Assert.True(data.UpdateMasterPropertyValue(internalName, "NBR", "FKM"))
            Dim values As String() = data.GetModelPropertyValues(internalName).Rows.Cast(Of DataRow).Select(Function(row) row(0).ToString).ToArray
            ' Only the renamed value remains, so the update replaced the entry rather than adding
            ' one.
            Assert.Equal({"FKM"}, values)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectionLineTypeSaved()
        Using data As New ConnectionLineData(DataFolder)
            ' InsertConnectionType gives a numeric ID, but UpdateConnectionLine takes the internal
            ' name, so the name is read from the new row first.
            Dim typeID As Integer = data.InsertConnectionType()
            Dim internalName As String = data.GetConnectionTypeData(typeID).Rows(0)("InternalName")
            Assert.True(data.UpdateConnectionLine(internalName, "Return Line", "5", "Dashed", 0.35, "RETURN", 1))
            ' GetConnectionTypeData is called here with the internal name instead of the ID, and
            ' the color reads back as the text "5".
            Dim saved As DataRow = data.GetConnectionTypeData(internalName).Rows(0)
            Assert.Equal("Return Line", saved("ConnectionType"))
            Assert.Equal("5", saved("Color"))
        End Using
    End Sub

    <Fact>
    Public Sub UnitCategoryDefinedWithItsDefaultUnits()
        Using units As New HyDrawGenData(DataFolder)
            Dim mm As Integer = units.GetUnitID("mm"), inch As Integer = units.GetUnitID("in")
            Assert.True(units.InsertUnitCategory("Stroke", "Stroke", inch, mm, True))
            Dim categoryID As Integer = units.GetUnitCategoryID("Stroke")
            ' Each unit is linked to the new category, so the category lists exactly these two
            ' units.
            units.LinkedUnints(mm, categoryID)
            units.LinkedUnints(inch, categoryID)
            Assert.Equal("in", units.GetDefaultUnit("Stroke", Utilities.EnumUnitType.Imperial))
            Assert.Equal("mm", units.GetDefaultUnit(categoryID, Utilities.EnumUnitType.MetricSI))
            ' Checks the conversion factor from inches to millimetres to six decimal places.
            Assert.Equal(25.4, units.GetUnitConversionFactor(inch, mm), 6)
            Assert.Equal(2, units.GetUnitsByCategoryID(categoryID).Rows.Count)
        End Using
    End Sub

    ''' <summary>
    ''' A library from before the component type groups fails the migration check; the migration screen,
    ''' clicked through as a user would, backs it up, gives each old type its proposed group and returns OK.
    ''' </summary>
    <Fact>
    Public Sub OldLibraryMigratedThroughTheMigrationScreen()
        ' Replaces the tables with the old layout, with no group table and no group column, so the
        ' migration check fails.
        Using data As New ComponentData(DataFolder)
            For Each sql As String In {"DROP TABLE ComponentTypes", "DROP TABLE ComponentTypeGroup",
                                       "CREATE TABLE ComponentTypes (ComponentTypeID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, ComponentType TEXT(100), ComponentCode TEXT(50), HasSymbol YESNO, ApplicationID long, IsSubSystems YESNO)",
                                       "INSERT INTO ComponentTypes (ComponentType, HasSymbol, ApplicationID, IsSubSystems) VALUES ('Valves', True, 1, False)",
                                       "INSERT INTO ComponentTypes (ComponentType, HasSymbol, ApplicationID, IsSubSystems) VALUES ('Pumps Gear', True, 1, False)"}
                ' Runs on the data object's own connection, before it is disposed.
                Call New OleDbCommand(sql, data.oConn).ExecuteNonQuery()
            Next
            Assert.False(data.isDataAlreadyMigratedIn700())
        End Using

        ' CreateDirectory returns the folder's info; FullName gives its absolute path for the
        ' backup box.
        Dim backupFolder As String = Directory.CreateDirectory(Path.Combine(LibraryFolder, "Backup")).FullName
        ' Set before the screen is built, since its constructor may read resources.
        MigrateDatabase.SetResourceManager(New VestLocalization.ResManager)
        Using screen As New MigrateDatabase(DataFolder)
            ' Show, not ShowDialog, so the test keeps control and can click the steps itself.
            screen.Show()
            Dim Click = Sub(name As String)
                            ' Find searches nested controls; Single fails if the name matches no
                            ' button or several.
                            Dim button As Button = screen.Controls.Find(name, True).Cast(Of Button).Single()
                            ' PerformClick does nothing on a button that cannot be selected, so
                            ' this assert makes a hidden or disabled step fail by name rather than
                            ' being skipped silently.
                            Assert.True(button.Visible AndAlso button.Enabled, name)
                            button.PerformClick()
                        End Sub
            ' The backup path must be filled before the first step moves on.
            screen.Controls.Find("txtbackupPath", True)(0).Text = backupFolder
            Click("BtnPanelBrowseNext")
            Click("BtnPanalCompTypeNext")
            Click("BtnPanelUCategoryNext")
            Click("cmdUpgrade")
            ' DialogResult.OK is the screen's sign that the upgrade finished.
            Assert.Equal(DialogResult.OK, screen.DialogResult)
        End Using

        ' The backup holds a copy of ComponentData.mdb.
        Assert.True(File.Exists(Path.Combine(backupFolder, "ComponentData.mdb")))
        Using data As New ComponentData(DataFolder)
            Assert.True(data.isDataAlreadyMigratedIn700())
            ' "Pumps Gear" was given the group "Pumps" proposed for it.
            Assert.Equal("Pumps", data.GetComponentTypeGroupName("Pumps Gear"))
        End Using
    End Sub

    ''' <summary>
    ''' Migrate gives a hydraulic and a pneumatic type of the same name, and a hydraulic accessory, the group of the
    ''' display name proposed on their own application's step (ValvesH, ValvesP), not the first group of that name.
    ''' </summary>
    <Fact>
    Public Sub MigrateGivesEachTypeTheGroupOfItsApplication()
        Using data As New ComponentData(DataFolder)
            ' The last row repeats the first type's name under application 2.
            For Each sql As String In {"DROP TABLE ComponentTypes", "DROP TABLE ComponentTypeGroup",
                                       "CREATE TABLE ComponentTypes (ComponentTypeID COUNTER CONSTRAINT PrimaryKey PRIMARY KEY, ComponentType TEXT(100), ComponentCode TEXT(50), HasSymbol YESNO, ApplicationID long, IsSubSystems YESNO)",
                                       "INSERT INTO ComponentTypes (ComponentType, HasSymbol, ApplicationID) VALUES ('Valves', True, 1)",
                                       "INSERT INTO ComponentTypes (ComponentType, HasSymbol, ApplicationID) VALUES ('Motor Pump Adapter', False, 1)",
                                       "INSERT INTO ComponentTypes (ComponentType, HasSymbol, ApplicationID) VALUES ('Valves', True, 2)"}
                Call New OleDbCommand(sql, data.oConn).ExecuteNonQuery()
            Next
        End Using

        MigrateDatabase.SetResourceManager(New VestLocalization.ResManager)
        Using screen As New MigrateDatabase(DataFolder)
            screen.Show()
            ' Backup is switched off, so no backup folder is needed.
            CType(screen.Controls.Find("chkBackupFiles", True)(0), CheckBox).Checked = False
            ' Each step is clicked in screen order, and each must be visible and enabled when
            ' reached; the accessory and pneumatic steps are among them.
            For Each name As String In {"BtnPanelBrowseNext", "BtnPanalCompTypeNext", "BtnHyAccessoryNext", "BtnPneuCompNext", "BtnPanelUCategoryNext", "cmdUpgrade"}
                Dim button As Button = screen.Controls.Find(name, True).Cast(Of Button).Single()
                Assert.True(button.Visible AndAlso button.Enabled, name)
                button.PerformClick()
            Next
            Assert.Equal(DialogResult.OK, screen.DialogResult)
        End Using

        Using data As New ComponentData(DataFolder)
            Dim table As New DataTable
            ' Joins each type to its group and orders by ComponentTypeID, which follows insert
            ' order.
            Call New OleDbDataAdapter("SELECT ComponentType, ApplicationID, GroupInternalName FROM ComponentTypes INNER JOIN ComponentTypeGroup ON ComponentTypeGroup.ID = ComponentTypes.ComponentTypeGroupID ORDER BY ComponentTypeID", data.oConn).Fill(table)
            ' Each row's three values are joined with spaces, for example "Valves 1 ValvesH".
            Assert.Equal({"Valves 1 ValvesH", "Motor Pump Adapter 1 MotorPumpAdapter", "Valves 2 ValvesP"}, table.Rows.Cast(Of DataRow).Select(Function(row) String.Join(" ", row.ItemArray)).ToArray)
        End Using
    End Sub

    ''' <summary>A list value with an apostrophe, added and saved on the list screen as a user does, is kept as typed.</summary>
    <Fact>
    Public Sub PropertyListValueWithAnApostropheSavedFromTheListScreen()
        Dim internalName As String
        Using data As New ComponentData(DataFolder)
            ' The property is created, and the connection closed, before the screen opens.
            internalName = data.InsertModelProperty("Text", 0, True, "Seal")
        End Using
        ManagePropertyList.SetResourceManager(New VestLocalization.ResManager)
        Using screen As New ManagePropertyList(internalName)
            screen.Show()
            ' New and then Save, as a user would click them.
            ToolItem(screen, "tbsAddNew").PerformClick()
            screen.Controls.Find("txtSelctdPropertyName", True)(0).Text = "Operator's seal"
            ToolItem(screen, "tbsSave").PerformClick()
        End Using
        Using data As New ComponentData(DataFolder)
            ' The stored value keeps the apostrophe exactly as typed.
            Assert.Equal({"Operator's seal"}, data.GetModelPropertyValues(internalName).Rows.Cast(Of DataRow).Select(Function(row) row(0).ToString).ToArray)
        End Using
    End Sub

    ''' <summary>
    ''' Export on the model data screen with "All component types": a model with more symbols linked than the export's
    ''' fixed columns gets a column for each, in the workbook saved through the file dialog.
    ''' </summary>
    <Fact>
    Public Sub ExportAllWritesEverySymbolOfAModelToTheWorkbook()
        Using data As New ComponentData(DataFolder)
            data.InsertManufacturer("Acme")
            Dim model As New Properties
            model.AddProperty(New PropertySpec("ModelCode", "Model Code", "DV-10"))
            model.AddProperty(New PropertySpec("Manufacturer", "Manufacturer", "Acme"))
            model.AddProperty(New PropertySpec("Description", "Description", "4/3 valve"))
            Assert.True(data.InsertCompData(model, 1, 1, Utilities.EnumUnitType.Metric))
            ' Links four symbols, DV1 to DV4, to the same model.
            For i As Integer = 1 To 4
                data.LinkComponentToSymbol("DV" & i, data.getModelCodeIDbyModelCode("DV-10"), 1)
            Next
        End Using
        Dim workbook As String = Path.Combine(LibraryFolder, "Parts list.xlsx")
        ' The file dialog gets the workbook's name and Save; the message boxes are closed.
        Dim answer As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler answer.Tick, Sub()
                                    For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(form) form.Modal).ToArray
                                        ' A modal form with a plain, editable ComboBox is treated
                                        ' as the save dialog; the exact type match rules out
                                        ' subclasses. Any other modal form is closed.
                                        Dim name As Control = AllControls(dialog).OfType(Of ComboBox).FirstOrDefault(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown AndAlso box.GetType() Is GetType(ComboBox))
                                        If name Is Nothing Then dialog.Close() : Continue For
                                        name.Text = workbook
                                        AllControls(dialog).OfType(Of Button).First(Function(button) button.Text = "Save").PerformClick()
                                    Next
                                End Sub
        ManageModelData.SetResourceManager(New VestLocalization.ResManager)
        Using screen As New ManageModelData(True, False)
            screen.Show()
            ToolItem(screen, "tsbExport").PerformClick()
        End Using
        ' Stopped only after the export screen is disposed, so every dialog it opened has been
        ' answered.
        answer.Dispose()

        Using book As New ClosedXML.Excel.XLWorkbook(workbook)
            Dim sheet = book.Worksheet(1)
            ' Single fails unless exactly one header cell reads "Symbol4", so the export added a
            ' column for each linked symbol.
            Dim column As Integer = sheet.Row(1).CellsUsed().Single(Function(cell) cell.GetString() = "Symbol4").Address.ColumnNumber
            Assert.Contains("DV-10", sheet.Row(2).CellsUsed().Select(Function(cell) cell.GetString()))
            ' Row 2 holds the model, and its Symbol4 column holds the fourth linked symbol.
            Assert.Equal("DV4", sheet.Cell(2, column).GetString())
        End Using
    End Sub

    ''' <summary>A symbol's type and stackable flag changed on the symbol properties screen are stored in its library.</summary>
    <Fact>
    Public Sub SymbolPropertiesChangedOnTheSymbolScreen()
        ' The symbol database sits under the library's Symbol Library folder.
        Dim library As String = Path.Combine(LibraryFolder, "Symbol Library", "Miscellaneous Symbols", "MenuData", "Miscellaneous Symbols.mdb")
        Using data As New LibrariesData(library, DataFolder)
            ' Stored first with the type "Directional Valve", which the screen must show on
            ' opening.
            Assert.True(data.AddNewSymbolData("DV-1", 1, "Valves", "Directional Valve", "Hydraulic", False))
        End Using
        EditSymbolProperties.SetResourceManager(New VestLocalization.ResManager)
        Using screen As New EditSymbolProperties("DV-1", library, 1, False)
            screen.Show()
            Dim type As ComboBox = screen.Controls.Find("cmbComponentType", True)(0)
            Assert.Equal("Directional Valve", type.Text)
            ' Set through SelectedItem, so the change goes through the combo box's selection.
            type.SelectedItem = "Pump"
            CType(screen.Controls.Find("chkIsStackable", True)(0), CheckBox).Checked = True
            CType(screen.Controls.Find("butOK", True)(0), Button).PerformClick()
            Assert.Equal(DialogResult.OK, screen.DialogResult)
        End Using
        Using data As New LibrariesData(library, DataFolder)
            Dim symbol As DataRow = data.GetSymbolDetailsByDrawingName("DV-1").Rows(0)
            ' After "Pump" is chosen, the stored type ID reads back as 2.
            Assert.Equal(2, CInt(symbol("ComponentTypeID")))
            Assert.True(CBool(symbol("IsStackable")))
        End Using
    End Sub
End Class

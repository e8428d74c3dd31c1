' Model Data View (ManageModelData with its EditModelProperties), driven as a user drives it on a library laid out by
' library/make-library.sh: a new model saved, and the pages of a long model list.
Imports System.Data.OleDb
Imports System.Reflection

Public Class ModelDataViewTests
    Inherits ScreenTests

    Public Sub New()
        ManageModelData.SetResourceManager(New VestLocalization.ResManager)
    End Sub

    ''' <summary>Shows the screen as the main window does (its Shown lists the models), runs the job on it and closes it.</summary>
    Private Shared Sub Run(ByVal job As Action(Of ManageModelData, DataGridView))
        Using screen As New ManageModelData(True, False)
            screen.Show()
            Application.DoEvents()
            job(screen, screen.Controls.Find("DGVModelProperties", True).Cast(Of DataGridView).Single())
            screen.Close()
        End Using
    End Sub

    Private Shared Function Shown(ByVal grid As DataGridView) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(row) row.Visible).Select(Function(row) CStr(row.Cells(1).Value)).ToArray
    End Function

    ''' <summary>
    ''' New, Pump chosen in the Type grid (which then shows the Pump's model properties), Save without a model code is
    ''' refused with a message, Save with one stores the model as a Pump in the one new row; a type change cancelled at
    ''' the linked-symbols prompt keeps the row and its edit.
    ''' </summary>
    <Fact>
    Public Sub NewModelOfTheTypeChosenInTheTypeGridSaved()
        Using data As New ComponentData(DataFolder)
            data.InsertManufacturer("Acme")
        End Using
        Run(Sub(screen, grid)
                ToolItem(screen, "tbsAddNewModel").PerformClick()
                Dim editor As EditModelProperties = screen.Controls.Find("EditModelPropertiesctl", True).Cast(Of EditModelProperties).Single()
                Dim typeGrid As HyDrawSystem.Editproperties = editor.Controls.Find("PropGridType", False).Single()
                CType(typeGrid.SelectedObject, HyDrawSystem.Properties)("ComponentType").Value = "Pump"
                Dim model As HyDrawSystem.Properties = editor.oReturnModelData()
                model("Manufacturer").Value = "Acme"
                model("Description").Value = "Gear pump"
                model("BaseModel").Value = "P"
                Dim save As ToolStripSplitButton = ToolItem(screen, "tbsSaveData")
                save.PerformButtonClick()
                Assert.Equal(1, Messages)
                model("ModelCode").Value = "P-100"
                save.PerformButtonClick()
                Assert.Equal({"P-100"}, Shown(grid))

                Using data As New ComponentData(DataFolder)
                    data.LinkComponentToSymbol("Gear Pump", data.getModelCodeIDbyModelCode("P-100"), 1)
                End Using
                grid.Rows(0).Selected = True
                Dim asked As Integer = Messages
                CType(typeGrid.SelectedObject, HyDrawSystem.Properties)("ComponentType").Value = "Cylinder"
                Answer = DialogResult.Cancel
                save.PerformButtonClick()
                Assert.Equal(asked + 1, Messages)
                Assert.Equal(1, grid.SelectedRows.Count)
                Assert.Equal("Cylinder", CType(typeGrid.SelectedObject, HyDrawSystem.Properties)("ComponentType").Value)
            End Sub)
        Using data As New ComponentData(DataFolder)
            Assert.Equal(2, data.GetCompTypeIdByModelCodeID(data.getModelCodeIDbyModelCode("P-100")))
        End Using
    End Sub

    ''' <summary>With 510 models and 500 a page, >> shows the last 10 models and no blank rows; << shows page 1 again.</summary>
    <Fact>
    Public Sub SecondPageShowsItsModelsOnly()
        Using data As New ComponentData(DataFolder)
            data.InsertManufacturer("Acme")
            Dim insert As New OleDbCommand("INSERT INTO Components (ModelCode, ManufacturerID, Description, ComponentTypeID, BaseModel, ApplicationID) VALUES (?, 1, 'Valve', 1, 'DV', 1)", data.oConn)
            Dim code As OleDbParameter = insert.Parameters.AddWithValue("ModelCode", "")
            For i As Integer = 1 To 510
                code.Value = "DV-" & i.ToString("0000")
                insert.ExecuteNonQuery()
            Next
        End Using
        Dim Follow = Sub(screen As Form, link As String)
                         Dim label As LinkLabel = screen.Controls.Find(link, True).Cast(Of LinkLabel).Single()
                         GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(label, {New LinkLabelLinkClickedEventArgs(label.Links(0))})
                     End Sub
        Run(Sub(screen, grid)
                Assert.Equal(500, Shown(grid).Length)
                Follow(screen, "LinkNxt")
                Assert.Equal(Enumerable.Range(501, 10).Select(Function(i) "DV-0" & i).ToArray, Shown(grid).OrderBy(Function(code) code).ToArray)
                Follow(screen, "LinkPrev")
                Assert.Equal("DV-0001", Shown(grid)(0))
                Assert.Equal(500, Shown(grid).Length)
            End Sub)
    End Sub
End Class

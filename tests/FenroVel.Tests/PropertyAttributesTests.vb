' The property screens (model and design properties of components and connections) save a property's data type,
' unit category and display (and for component model properties its master list) and show them again; the lists
' that Manage List and Display Formats' picker offer are read from what they saved.
Partial Public Class ScreenJobsTests

    ''' <summary>New, the name and the attributes chosen, Save.</summary>
    Private Shared Function AddProperty(ByVal screen As ItemListEditor, ByVal name As String, ByVal dataType As String, ByVal unit As String, ByVal display As Boolean, Optional ByVal masterList As Boolean = False) As Boolean
        ' Clicking New first clears the fields, so each attribute set below belongs to the new
        ' item. The unit category is chosen by its text, and an empty string is passed for a
        ' property with no unit. The result is SaveItem's own, which is False when the screen
        ' refuses the item.
        Click(screen, "tbsAddNew")
        Find(Of TextBox)(screen, "txtName").Text = name
        Find(Of ComboBox)(screen, "cmbDataType").SelectedItem = dataType
        Find(Of ComboBox)(screen, "cmbUnitCategory").SelectedItem = unit
        Find(Of CheckBox)(screen, "chkDisplay").Checked = display
        Find(Of CheckBox)(screen, "chkMasterList").Checked = masterList
        Return screen.SaveItem()
    End Function

    ''' <summary>The data type, unit category, display and master list shown for the selected item.</summary>
    Private Shared Function Shown(ByVal screen As ItemListEditor, ByVal item As String) As String
        ' Selecting the item through Edit with no new name loads its attributes and saves nothing.
        ' The four values are joined with "|", and the check boxes give True or False, as in
        ' "Number|Length|True|False".
        Edit(screen, item)
        Return String.Join("|", Find(Of ComboBox)(screen, "cmbDataType").Text, Find(Of ComboBox)(screen, "cmbUnitCategory").Text,
                           Find(Of CheckBox)(screen, "chkDisplay").Checked, Find(Of CheckBox)(screen, "chkMasterList").Checked)
    End Function

    Private Shared Function Names(ByVal table As DataTable) As String()
        ' The DisplayName of each row, in the order the data class returns them, so a test can
        ' compare it with an exact array.
        Return table.Rows.Cast(Of DataRow).Select(Function(row) CStr(row("DisplayName"))).ToArray
    End Function

    <Fact>
    Public Sub ModelPropertiesOfANumberAndAListStoredWithTheirKindAndOfferedToManageListAndDisplayFormats()
        ' Each Run builds a new screen, so a later run shows only what the earlier one stored.
        Run(New ComponentModelProperties(False, False, True), Sub(screen)
                                                                  Assert.True(AddProperty(screen, "Bore Size", "Number", "Length", True))
                                                                  Assert.True(AddProperty(screen, "Seal Material", "Text", "", False, masterList:=True))
                                                              End Sub)
        Run(New ComponentModelProperties(False, False, True), Sub(screen)
                                                                  ' The empty unit category of a Text property shows
                                                                  ' as nothing between the two pipes.
                                                                  Assert.Equal("Text||False|True", Shown(screen, "Seal Material"))
                                                                  Assert.Equal("Number|Length|True|False", Shown(screen, "Bore Size"))
                                                                  ' A stored property's data type changes with the column of its values.
                                                                  Find(Of ComboBox)(screen, "cmbDataType").SelectedItem = "Currency"
                                                                  ' Shown has just selected Bore Size, so this save
                                                                  ' changes its data type; the next run shows that its
                                                                  ' unit category and display stay.
                                                                  Assert.True(screen.SaveItem())
                                                              End Sub)
        Run(New ComponentModelProperties(False, False, True), Sub(screen) Assert.Equal("Currency|Length|True|False", Shown(screen, "Bore Size")))
        Using data As New ComponentData(DataFolder)
            ' Seal Material is the only property with its master list ticked, so it is the only
            ' one returned.
            Assert.Equal({"Seal Material"}, Names(data.GetPropertiesWithMasterList()))
            ' The master-list value calls use SealMaterial, with no space, rather than the display
            ' name that the screen showed.
            Assert.True(data.InsertMasterPropertyValue("SealMaterial", "Viton"))
            Assert.Equal("Viton", data.GetModelPropertyValues("SealMaterial", Nothing).Rows(0)(0))
            ' Only Bore Size was saved with display ticked, so Seal Material is left out of the
            ' displayable list.
            Assert.Equal({"Bore Size"}, Names(data.GetDisplayableModelProperties()))
        End Using
    End Sub

    <Fact>
    Public Sub MandatoryModelPropertyNotDeletedAndTheUserTold()
        ' Model Code is selected, and Yes answers the delete question, yet the property stays; the
        ' reopened screen below still lists it.
        Run(New ComponentModelProperties(False, False, True), Sub(screen)
                                                                  Edit(screen, "Model Code")
                                                                  Answer = DialogResult.Yes
                                                                  Click(screen, "tbsDelete")
                                                                  ' The question, then the refusal.
                                                                  Assert.Equal(2, Messages)
                                                              End Sub)
        Run(New ComponentModelProperties(False, False, True), Sub(screen) Assert.Contains("Model Code", Listed(screen)))
    End Sub

    <Fact>
    Public Sub DesignPropertyStoredWithItsKindAndOfferedToDisplayFormats()
        ' A design property is saved with its master list unticked, so the shown value ends in
        ' False.
        Run(New ComponentDesignProperties(False, False), Sub(screen) Assert.True(AddProperty(screen, "Max Pressure", "Number", "Pressure", True)))
        Run(New ComponentDesignProperties(False, False), Sub(screen) Assert.Equal("Number|Pressure|True|False", Shown(screen, "Max Pressure")))
        Using data As New ComponentData(DataFolder)
            Assert.Equal({"Max Pressure"}, Names(data.GetDisplayableDesignProperties()))
        End Using
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Public Sub ConnectionPropertyStoredWithItsKindAndOfferedToDisplayFormats(ByVal design As Boolean)
        ' Open is a function so that each Run gets a new form, because Run disposes the screen it
        ' is given.
        Dim Open = Function() If(design, New fConnectionDesignProperties(False), New fConnectionModelProperties(False))
        Run(Open(), Sub(screen) Assert.True(AddProperty(screen, "Bend Radius", "Number", "Length", True)))
        Run(Open(), Sub(screen) Assert.Equal("Number|Length|True|False", Shown(screen, "Bend Radius")))
        Using data As New ConnectionLineData(DataFolder)
            ' The displayable list is read from the kind the theory case opened: design or model.
            Assert.Equal({"Bend Radius"}, Names(If(design, data.GetDisplayableDesignProperties(), data.GetDisplayableModelProperties())))
        End Using
    End Sub
End Class

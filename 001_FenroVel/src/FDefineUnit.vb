' Runs a dialog for maintaining unit categories. Categories are listed from a HyDrawGenData
' object, and the selected category's units appear in a grid with their precision. The user can
' choose default imperial and metric units, rename, save as new or delete a category. The data
' object lives from Load to FormClosed, and every handler relies on it in between. The shared
' resource manager must be set before either constructor runs. Selecting a category reloads the
' grid, combos and Tags, and saving ends by repeating that reload.
Imports HyDrawSystem.Entity
Imports HyDrawSystem.Utilities
Imports VestLocalization

Namespace FenroVel
Public Class FDefineUnit
    Private oHydrawData As HyDrawGenData
    Private mvarUnitCategory As String
    Private categoryID As Int32

    ''' <summary>
    ''' Shared by every instance and Nothing until SetResourceManager is called, so constructing the
    ''' form first fails at UpdateFromResourceFile.
    ''' </summary>
    Private Shared resManager As ResManager

    Public Shared Sub SetResourceManager(ByVal oResourceManager As ResManager)
        resManager = oResourceManager
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    Public Sub New()
        MyBase.new()
        InitializeComponent()
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    ''' <summary>
    ''' The given category name is only stored here; Load selects it once the list has been filled.
    ''' </summary>
    Public Sub New(ByVal UnitCategory As String)
        MyBase.new()
        InitializeComponent()
        mvarUnitCategory = UnitCategory
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    ''' <summary>
    ''' Save needs a selection. Delete is enabled only when the list text names a user category
    ''' according to IsUerCategory. With blank text, Delete keeps whatever the first block left it
    ''' at.
    ''' </summary>
    Private Sub EnableControls()
        If LsUnitCategories.SelectedItems.Count = 0 Then
            ButSave.Enabled = False
            BtnDeleteCat.Enabled = False
        Else
            ButSave.Enabled = True
        End If
        If LsUnitCategories.Text.Trim <> "" Then
            Dim isBuilt As Boolean = oHydrawData.IsUerCategory(LsUnitCategories.Text)
            If isBuilt Then
                BtnDeleteCat.Enabled = True
            Else
                BtnDeleteCat.Enabled = False
            End If
        End If
    End Sub

    Private Sub FDefineUnitCategory_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not oHydrawData Is Nothing Then
            oHydrawData.Dispose()
            oHydrawData = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The data object must exist before populateData runs. Setting SelectedItem last raises
    ''' SelectedIndexChanged, which loads that category's units. With the parameterless constructor
    ''' the field is Nothing, which VB compares equal to String.Empty, so nothing is selected.
    ''' </summary>
    Private Sub DefineUnitCategory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        oHydrawData = New HyDrawGenData()
        populateData()
        EnableControls()
        If mvarUnitCategory <> String.Empty Then
            LsUnitCategories.SelectedItem = mvarUnitCategory
        End If
    End Sub


#Region "Subrutines"

    ''' <summary>
    ''' Duplicate names are skipped, so rows "Length", "Length", "Area" give two list entries.
    ''' Selection is cleared at the end so no category starts out loaded.
    ''' </summary>
    Private Sub populateData()
        Dim dtUnitCategory As DataTable
        dtUnitCategory = oHydrawData.GetUnitCategories
        LsUnitCategories.Items.Clear()

        If dtUnitCategory IsNot Nothing Then
            For i As Integer = 0 To dtUnitCategory.Rows.Count - 1
                If Not LsUnitCategories.Items.Contains(dtUnitCategory.Rows(i).Item("UnitCategory").ToString) Then
                    LsUnitCategories.Items.Add(dtUnitCategory.Rows(i).Item("UnitCategory").ToString)
                End If
            Next
        End If
        LsUnitCategories.SelectedItem = Nothing
    End Sub

    ''' <summary>
    ''' Expects columns 0 = name, 1 = unit ID, 2 = precision. It adds rows without clearing, so
    ''' callers clear the grid and combos first. Both combos receive the same names, so defaults can
    ''' only be units of this category.
    ''' </summary>
    Private Sub PopulateUnit(ByVal CatName As String)
        Dim dtUnit As DataTable
        If CatName.Trim = "" Then
            Exit Sub
        End If
        dtUnit = oHydrawData.GetUnitsByCategoryID(oHydrawData.GetUnitCategoryID(CatName))
        For i As Integer = 0 To dtUnit.Rows.Count - 1
            ' Unit Name
            Dim rowNumnber = DGVUnits.Rows.Add
            DGVUnits.Rows(rowNumnber).Cells(0).Value = dtUnit.Rows(i)(0).ToString()
            DGVUnits.Rows(rowNumnber).Cells(0).Tag = dtUnit.Rows(i)(1).ToString() 'tag property will hide the unit ID
            'Pricision
            DGVUnits.Rows(rowNumnber).Cells(1).Value = dtUnit.Rows(i)(2).ToString()

            CmbImperial.Items.Add(dtUnit.Rows(i)(0).ToString())
            CmbMetric.Items.Add(dtUnit.Rows(i)(0).ToString())
        Next
    End Sub

#End Region

    ''' <summary>
    ''' TxtCategoryName.Tag keeps the name as loaded, and save compares against it to detect a
    ''' rename. The combo Tags keep the loaded defaults. Save handlers also call this directly with
    ''' Nothing arguments to refresh.
    ''' </summary>
    Private Sub LsUnitCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LsUnitCategories.SelectedIndexChanged
        DGVUnits.Rows.Clear()
        CmbImperial.Items.Clear()
        CmbMetric.Items.Clear()
        ' When the selection is Nothing the text becomes empty, PopulateUnit returns early and the
        ' grid stays empty.
        TxtCategoryName.Text = LsUnitCategories.SelectedItem
        TxtCategoryName.Tag = TxtCategoryName.Text
        PopulateUnit(TxtCategoryName.Text)
        CmbImperial.Text = oHydrawData.GetDefaultUnit(TxtCategoryName.Text, EnumUnitType.Imperial)
        CmbMetric.Text = oHydrawData.GetDefaultUnit(TxtCategoryName.Text, EnumUnitType.Metric)
        CmbImperial.Tag = CmbImperial.Text
        CmbMetric.Tag = CmbMetric.Text
        EnableControls()

    End Sub

    ''' <summary>
    ''' The rename must be stored before UpdateUnitDeatils, which looks up the category ID by the
    ''' new text box name. A name taken by another category stops the save before anything is
    ''' written.
    ''' </summary>
    Private Sub ButModifyCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButSave.Click
        If Not ValidateInput() Then
            Exit Sub
        End If
        ' check whether new unit category name is different and updating
        If TxtCategoryName.Text <> TxtCategoryName.Tag Then
            If oHydrawData.isUnitCategoryExists(TxtCategoryName.Text) Then
                MsgBox(resManager.GetString("UnitCategory") & " " & TxtCategoryName.Text & " " & resManager.GetString("AlreadyExistEnterADifferentName"), , Me.Text)
                Exit Sub
            End If
            Dim bReturn As Boolean
            bReturn = oHydrawData.UpdateCategoryName(TxtCategoryName.Tag, TxtCategoryName.Text)
            If Not bReturn Then
                MsgBox(resManager.GetString("ErrorOccurredWhileAddingTheData"), , Me.Text)
                Exit Sub
            End If
        End If
        UpdateUnitDeatils()
        If TxtCategoryName.Text <> TxtCategoryName.Tag Then
            ' update the combo box
            Dim newCategoryName As String
            newCategoryName = TxtCategoryName.Text
            ' The renamed entry is removed and re-added at the end of the list. Selecting it
            ' reloads once, and the direct call below reloads again from the stored data.
            LsUnitCategories.Items.Remove(LsUnitCategories.SelectedItem)
            Dim intSelIndex As Int32 = LsUnitCategories.Items.Add(newCategoryName)
            LsUnitCategories.SelectedIndex = intSelIndex
        End If
        LsUnitCategories_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Every unit in the imperial combo, which holds the same names as the metric combo, is linked
    ''' to the category named in the text box. Save as new uses this to give the new category the
    ''' units currently shown.
    ''' </summary>
    Private Sub LinkedUnit()
        Dim unitCategoryID As Int32 = oHydrawData.GetUnitCategoryID(TxtCategoryName.Text)
        For i As Int32 = 0 To CmbImperial.Items.Count - 1
            Dim unitID As Int32 = oHydrawData.GetUnitID(CmbImperial.Items(i))
            oHydrawData.LinkedUnints(unitID, unitCategoryID)
        Next
    End Sub

    ''' <summary>
    ''' Writes the two defaults, then each grid row's name and precision. The unit ID comes from the
    ''' cell Tag set in PopulateUnit.
    ''' </summary>
    Private Sub UpdateUnitDeatils()
        Dim unitCategoryID = oHydrawData.GetUnitCategoryID(TxtCategoryName.Text)
        Dim defaultImpUnitID = oHydrawData.GetUnitID(CmbImperial.Text)
        Dim defaultMetUnitID = oHydrawData.GetUnitID(CmbMetric.Text)
        oHydrawData.SetDefaultUnit(unitCategoryID, defaultImpUnitID, defaultMetUnitID)

        For i As Int32 = 0 To DGVUnits.RowCount - 1
            ' Rows whose precision cell is empty are not written.
            If DGVUnits.Rows(i).Cells(1).Value <> "" Then
                oHydrawData.UpdateUnitNameAndPrecision(DGVUnits.Rows(i).Cells(0).Tag, DGVUnits.Rows(i).Cells(0).Value.ToString(), DGVUnits.Rows(i).Cells(1).Value)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks run in order: name, imperial unit, metric unit. The first blank one gets a message
    ''' and focus, and the method returns False.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        If TxtCategoryName.Text.Trim = String.Empty Then
            MsgBox(resManager.GetString("EnterUnitCategoryName"), , Me.Text)
            TxtCategoryName.Focus()
            Return False
        End If
        If CmbImperial.Text.Trim = String.Empty Then
            MsgBox(resManager.GetString("EnterUnit"), , Me.Text)
            CmbImperial.Focus()
            Return False
        End If
        If CmbMetric.Text.Trim = String.Empty Then
            MsgBox(resManager.GetString("EnterUnit"), , Me.Text)
            CmbMetric.Focus()
            Return False
        End If
        Return True
    End Function


    Private Sub ButDelCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MsgBox(resManager.GetString("AreYouSureYouWantToDeleteTheSelectedCategory"), vbYesNo, Me.Text) = vbYes Then
            oHydrawData.DeleteUnitCategory(TxtCategoryName.Text)
            LsUnitCategories.Items.Remove(LsUnitCategories.SelectedItem)
            TxtCategoryName.Text = String.Empty
            ChangeOKCancelButtonsState()
        End If
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' After a deletion, OK shows the "Close" string and Cancel is disabled. OK still closes with
    ''' DialogResult.OK.
    ''' </summary>
    Private Sub ChangeOKCancelButtonsState()
        butOK.Text = resManager.GetString("Close")
        butCancel.Enabled = False
    End Sub

    ''' <summary>
    ''' The existence check comes before validation. If the text equals the last loaded name (Tag),
    ''' no insert happens here, and the following steps work on that existing category.
    ''' </summary>
    Private Sub BtnSaveAsNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSaveAsNew.Click
        If oHydrawData.isUnitCategoryExists(TxtCategoryName.Text) Then
            MsgBox(resManager.GetString("UnitCategory") & " " & TxtCategoryName.Text & " " & resManager.GetString("AlreadyExistEnterADifferentName"), , Me.Text)
            Exit Sub
        End If
        If Not ValidateInput() Then
            Exit Sub
        End If
        Dim bReturn As Boolean
        If TxtCategoryName.Text <> TxtCategoryName.Tag Then
            Dim defaultImpUnit = oHydrawData.GetUnitID(CmbImperial.Text)
            Dim defaultMetUnit = oHydrawData.GetUnitID(CmbMetric.Text)
            bReturn = oHydrawData.InsertUnitCategory(TxtCategoryName.Text, TxtCategoryName.Text, defaultImpUnit, defaultMetUnit, True)
            If Not bReturn Then
                MsgBox(resManager.GetString("ErrorOccurredWhileAddingTheData"), , Me.Text)
                Exit Sub
            End If
        End If
        LinkedUnit()
        UpdateUnitDeatils()
        ' Adding and selecting fires SelectedIndexChanged for the new category. The lines after it
        ' then blank the combos, selection, name and grid for the next entry.
        Dim intSelIndex As Int32 = LsUnitCategories.Items.Add(TxtCategoryName.Text)
        LsUnitCategories.SelectedIndex = intSelIndex
        CmbImperial.Text = String.Empty
        CmbMetric.Text = String.Empty
        LsUnitCategories.SelectedItem = Nothing
        TxtCategoryName.Text = String.Empty
        DGVUnits.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Works from the list's text, not the text box, so an unsaved edited name does not change
    ''' which category is deleted.
    ''' </summary>
    Private Sub BtnDeleteCat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDeleteCat.Click
        If MsgBox(resManager.GetString("AreYouSureYouWantToDeleteTheCategory"), vbYesNo, Me.Text) <> vbYes Then
            Exit Sub
        End If
        ' The ID is read before deletion because the name no longer resolves afterwards. Linked
        ' units are removed only when the category delete returns True.
        Dim unitCategoryID As Int32 = oHydrawData.GetUnitCategoryID(LsUnitCategories.Text)
        Dim ret As Boolean = oHydrawData.DeleteUnitCategory(LsUnitCategories.Text)
        If ret Then
            oHydrawData.DeleteLinkedUnints(unitCategoryID)
            LsUnitCategories.Items.Remove(LsUnitCategories.Text)
            TxtCategoryName.Text = String.Empty
            BtnDeleteCat.Enabled = False
            ChangeOKCancelButtonsState()
        End If

    End Sub
End Class
End Namespace

Namespace FenroVel
''' <summary>
''' The cavities (CavityName with its category, Definedby) that ports and interfaces use: add,
''' rename, change the category, delete. The main window opens it from Manage List ▸
''' Cavity/Footprint/Interface. A cavity linked to a model is not deleted (ComponentData.DeleteCavity).
''' </summary>
Public Class ManageCavities
    Inherits ItemListEditor

    Private mvarDataComponent As ComponentData

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New()
        Me.Name = "ManageCavities"
        Me.Text = "Manage Cavities"
        lblItems.Text = "Cavities"
        lblCategory.Visible = True
        cmbCategory.Visible = True
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
        mvarNewItemName = resManager.GetString("New") & " " & lblItems.Text
    End Sub

    Private Sub ManageCavities_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarDataComponent = New ComponentData("", Nothing)
    End Sub

    Private Sub ManageCavities_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If mvarDataComponent IsNot Nothing Then mvarDataComponent.Dispose()
        mvarDataComponent = Nothing
    End Sub

    Protected Overrides Function GetItems() As List(Of String)
        Return ColumnValues(mvarDataComponent.GetCavities(), "CavityName")
    End Function
    Protected Overrides Function ItemExists(ByVal Name As String) As Boolean
        Return mvarDataComponent.IsCavityExists(Name)
    End Function
    ''' <summary>InsertCavity files a cavity without a category under "Undefined".</summary>
    Protected Overrides Function AddItem(ByVal Name As String) As Boolean
        Return mvarDataComponent.InsertCavity(Name, cmbCategory.Text.Trim)
    End Function
    Protected Overrides Function UpdateItem(ByVal OldName As String, ByVal Name As String) As Boolean
        Return mvarDataComponent.UpdateCavityName(OldName, Name, cmbCategory.Text.Trim)
    End Function
    Protected Overrides Function DeleteItem(ByVal Name As String) As Boolean
        Return mvarDataComponent.DeleteCavity(Name)
    End Function

    Protected Overrides Sub ShowDetails(ByVal Name As String)
        cmbCategory.Items.Clear()
        For Each oCategory As String In ColumnValues(mvarDataComponent.GetCavitiesDefinedBy(), "Category")
            cmbCategory.Items.Add(oCategory)
        Next
        cmbCategory.Text = If(Name = String.Empty, String.Empty, mvarDataComponent.GetCavityCategory(Name))
        cmbCategory.Tag = cmbCategory.Text
    End Sub
    Protected Overrides Function IsAnyChange() As Boolean
        Return MyBase.IsAnyChange() OrElse CStr(cmbCategory.Tag) <> cmbCategory.Text
    End Function
End Class
End Namespace

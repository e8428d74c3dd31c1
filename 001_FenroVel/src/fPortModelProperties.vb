Namespace FenroVel
''' <summary>
''' The model properties of the external ports (PortProperty): their names, in the order the port
''' grid shows them. The set is fixed by the port data (ExternalPortData), so New and Delete are
''' hidden and Save renames. fPortDesignProperties is the same screen on PortDesignProperty.
''' </summary>
Public Class fPortModelProperties
    Inherits ItemListEditor

    Private mvarPortData As ExternalPortData
    Private mvarIsDesign As Boolean

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New()
        Me.New(False)
    End Sub

    Protected Sub New(ByVal IsDesign As Boolean)
        mvarIsDesign = IsDesign
        Me.Name = If(IsDesign, "fPortDesignProperties", "fPortModelProperties")
        Me.Text = If(IsDesign, "Port Design Properties", "Port Model Properties")
        lblItems.Text = If(IsDesign, "Design properties", "Model properties")
        tbsAddNew.Visible = False
        tbsDelete.Visible = False
        lbItems.Sorted = False
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Private Sub fPortModelProperties_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarPortData = New ExternalPortData("", Nothing)
    End Sub

    Private Sub fPortModelProperties_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If mvarPortData IsNot Nothing Then mvarPortData.Dispose()
        mvarPortData = Nothing
    End Sub

    Protected Overrides Function GetItems() As List(Of String)
        Return ColumnValues(mvarPortData.GetPropertyDefinitions(mvarIsDesign), "DisplayName")
    End Function
    Protected Overrides Function ItemExists(ByVal Name As String) As Boolean
        Return mvarPortData.IsPropertyDisplayNameExists(Name, mvarIsDesign)
    End Function
    Protected Overrides Function UpdateItem(ByVal OldName As String, ByVal Name As String) As Boolean
        Return mvarPortData.UpdatePropertyDisplayName(OldName, Name, mvarIsDesign)
    End Function
End Class

''' <summary>The design properties of the external ports: fPortModelProperties on PortDesignProperty.</summary>
Public Class fPortDesignProperties
    Inherits fPortModelProperties

    Public Sub New()
        MyBase.New(True)
    End Sub
End Class
End Namespace

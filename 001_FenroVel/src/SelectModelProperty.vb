' Lets the user pick which optional component properties to use: a checked list is filled from the
' component data's property table, leaving out mandatory properties and pre-checking names already
' in the list passed to the constructor. The shared resource manager must be set through
' SetResourceManager before any instance is created, because the constructor uses it to localize
' the controls. Adding a property through the nested dialog refreshes the list, and closing the
' form disposes the component data.
Imports VestLocalization
Imports Microsoft.VisualBasic

Namespace FenroVel
Public Class SelectModelProperty

    Private SelectedProperties As ListBox.ObjectCollection
    Private dataComponent As ComponentData
    Private mvarListBoxItems As ListBox.ObjectCollection
    Private Shared resManager As ResManager

    Public Shared Sub SetResourceManager(ByVal oResourceManager As ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New(ByVal ListBoxItems As ListBox.ObjectCollection)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SelectedProperties = ListBoxItems
        Me.dataComponent = New ComponentData("", Nothing)
        Me.mvarListBoxItems = ListBoxItems

        Me.populateList()
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Private Sub populateList()
        Dim modelProperties As DataTable = dataComponent.GetProperties()
        Dim i As Integer
        ' Cleared first because populateList runs again after the add-property dialog, and items
        ' would otherwise be duplicated.
        CheckedListBoxProperties.Items.Clear()

        For i = 0 To modelProperties.Rows.Count - 1
            Dim propName As String
            propName = modelProperties.Rows(i).Item("DisplayName").ToString()
            If dataComponent.IsPropertyMandatory(modelProperties.Rows(i).Item("InternalName").ToString()) = False Then
                ' Add returns the new item's position, kept here as a string and converted back to
                ' Integer when checking the item.
                Dim index As String = CheckedListBoxProperties.Items.Add(propName)
                If MComponent.isItemPresntInList(Me.mvarListBoxItems, propName) Then
                    Me.CheckedListBoxProperties.SetItemChecked(CType(index, Integer), True)
                End If
            Else
            End If
        Next

    End Sub
    Private Sub butAddnewModelProp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAddnewModelProp.Click
        ComponentModelProperties.SetResourceManager(resManager)
        Using dlgModelProperties As New ComponentModelProperties(True, False, True)
            dlgModelProperties.ShowDialog()
        End Using
        ' Reloads so a property created in the dialog appears, with check states rebuilt from the
        ' list passed to the constructor.
        Me.populateList()
    End Sub


    Private Sub SelectModelProperty_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyClass.FormClosed
        If Me.dataComponent IsNot Nothing Then
            Me.dataComponent.Dispose()
            Me.dataComponent = Nothing
        End If
    End Sub

    Private Sub SelectModelProperty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click
    End Sub
End Class
End Namespace

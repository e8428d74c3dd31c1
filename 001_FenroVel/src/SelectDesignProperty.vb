' Shows every design property from ComponentData in a checked list box and pre-checks those whose
' names already appear in the list items passed to the constructor. The comparison ignores case. A
' button opens the property editor so new properties can be added, after which the list is
' reloaded. The ComponentData instance is created in the constructor and disposed when the form
' closes. SetResourceManager must be called before construction.
Imports System.Globalization
Imports VestLocalization
Namespace FenroVel
Public Class SelectDesignProperty
    Dim SelectedProperties As ListBox.ObjectCollection
    Dim dataComponent As ComponentData
    Dim mvarListBoxItems As ListBox.ObjectCollection
    Private Shared resManager As ResManager
    Public Shared Sub SetResourceManager(ByVal oResourceManager As ResManager)
        resManager = oResourceManager
    End Sub
    ''' <summary>
    ''' Both SelectedProperties and mvarListBoxItems refer to the caller's collection.
    ''' </summary>
    Public Sub New(ByVal ListBoxItems As ListBox.ObjectCollection)
        MyBase.New()
        InitializeComponent()
        SelectedProperties = ListBoxItems
        dataComponent = New ComponentData("", Nothing)
        mvarListBoxItems = ListBoxItems
        ' If SetResourceManager has not set resManager yet, this call throws
        ' NullReferenceException.
        resManager.UpdateFromResourceFile(Me.Controls, Text)
    End Sub
    ''' <summary>
    ''' Rebuilds the list from scratch. Each DisplayName is added and checked if it is already in
    ''' the caller's list, so every item costs one scan of that list.
    ''' </summary>
    Private Sub PopulateLsit()
        Dim dt As DataTable = dataComponent.GetDesignProperties()
        CheckedListBoxProperties.Items.Clear()
        Dim ctrl As Integer
        For ctrl = 0 To dt.Rows.Count - 1
            Dim DisplayName As String = dt.Rows(ctrl)("DisplayName").ToString
            Dim CtlIndex As String = CheckedListBoxProperties.Items.Add(DisplayName)
            If isItemPresntInList(mvarListBoxItems, DisplayName) Then
                CheckedListBoxProperties.SetItemChecked(CtlIndex, True)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Compares using en-US upper casing, so "Width" matches "WIDTH" whatever the current culture.
    ''' An empty collection returns False.
    ''' </summary>
    Private Function isItemPresntInList(ByVal ListBosxItems As ListBox.ObjectCollection, ByVal ItemVal As String) As Boolean
        Dim ctrl As Integer
        Dim ci As New CultureInfo("en-US")
        For ctrl = 0 To ListBosxItems.Count - 1
            If ListBosxItems.Item(ctrl).ToString.ToUpper(ci) = ItemVal.ToUpper(ci) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Shows the design property editor modally and disposes it through Using. The reload then
    ''' shows new properties, with check marks rebuilt from the caller's list alone.
    ''' </summary>
    Private Sub butAddnewModelProp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAddnewModelProp.Click
        ComponentDesignProperties.SetResourceManager(resManager)
        Using DesignPropFrm As New ComponentDesignProperties(True, False)
            DesignPropFrm.ShowDialog()
        End Using
        PopulateLsit()
    End Sub

    ''' <summary>
    ''' Setting the field to Nothing lets the guard skip a second Dispose.
    ''' </summary>
    Private Sub SelectDesignProperty_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not dataComponent Is Nothing Then
            dataComponent.Dispose()
            dataComponent = Nothing
        End If
    End Sub

    Private Sub SelectDesignProperty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateLsit()
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
    End Sub
End Class
End Namespace

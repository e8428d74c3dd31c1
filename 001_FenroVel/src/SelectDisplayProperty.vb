' Lists every display property from ComponentData as check boxes and pre-checks the names already
' present in the collection handed to the constructor. Matching is case-insensitive. The add
' button opens the display property editor and then refreshes the list. The form creates its own
' ComponentData and disposes it on close. The shared resManager must be set through
' SetResourceManager before an instance is constructed.
Imports System.Globalization
Imports VestLocalization
Namespace FenroVel
Public Class SelectDisplayProperty
    Dim SelectedProperties As ListBox.ObjectCollection
    Dim dataComponent As ComponentData
    Dim mvarListBoxItems As ListBox.ObjectCollection
    Private Shared resManager As ResManager
    Public Shared Sub SetResourceManager(ByVal oResourceManager As ResManager)
        resManager = oResourceManager
    End Sub
    ''' <summary>
    ''' Both collection fields end up referring to the same caller-owned collection.
    ''' </summary>
    Public Sub New(ByVal ListBoxItems As ListBox.ObjectCollection)
        MyBase.New()
        InitializeComponent()
        SelectedProperties = ListBoxItems
        dataComponent = New ComponentData("", Nothing)
        mvarListBoxItems = ListBoxItems
        ' This line dereferences the shared resManager, so it throws NullReferenceException if
        ' SetResourceManager was not called first.
        resManager.UpdateFromResourceFile(Me.Controls, Text)
    End Sub
    ''' <summary>
    ''' Clears and refills the list from GetDisplayProperties, checking each name found in the
    ''' caller's collection.
    ''' </summary>
    Private Sub PopulateLsit()
        Dim dt As DataTable = dataComponent.GetDisplayProperties()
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
    ''' Matches by comparing en-US upper-cased strings, so "Color" equals "COLOR" regardless of the
    ''' UI culture. It returns False when the collection is empty.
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

    Private Sub butAddnewModelProp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAddnewModelProp.Click
        DisplayProperties.SetResourceManager(resManager)
        ' The editor is built for EnumItemType.DisplayProperty and shown modally. PopulateLsit
        ' then reloads, taking check marks only from the caller's collection.
        Dim DesignPropFrm As New DisplayProperties(HyDrawSystem.Utilities.EnumItemType.DisplayProperty, True, False)
        DesignPropFrm.ShowDialog()
        PopulateLsit()
    End Sub

    ''' <summary>
    ''' Clearing the field after Dispose keeps a repeated close from disposing twice.
    ''' </summary>
    Private Sub SelectDisplayProperty_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not dataComponent Is Nothing Then
            dataComponent.Dispose()
            dataComponent = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired through Handles MyBase.Load to this form's own Load
    ''' event.
    ''' </summary>
    Private Sub SelectDesignProperty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateLsit()
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
    End Sub
End Class
End Namespace

' Edits which component types carry one display format, one application at a time. Load opens
' ComponentData and HyDrawGenData, fills the application combo and selects the first entry, which
' lists its types. Every change of application first writes the ticks of the list being replaced
' through SaveAssignments. It then rebuilds the list along with mvarTypeIDs and mvarLinked, the
' snapshot that lets only changed ticks be written. OK writes the list on screen. Changes are
' already written when the user switches applications, so Cancel drops only those of the
' application shown. SetResourceManager must run before the constructor.
Namespace FenroVel
''' <summary>
''' Assigns a display format to component types (or sub-system types): the types of the chosen
''' application are listed with a tick where the format is linked; OK links the newly ticked ones
''' and unlinks the cleared ones.
''' </summary>
Public Class AssignDisplayPropertyToComponentType
    Inherits System.Windows.Forms.Form

    Private Shared resManager As VestLocalization.ResManager
    Private mvarDisplayPropID As Integer
    Private mvarIsSubSystem As Boolean
    Private mvarComponentData As ComponentData
    Private mvarHyDrawGenData As HyDrawGenData
    ' Component type name -> ID of the listed types, and the names that were linked when listed.
    Private mvarTypeIDs As New Dictionary(Of String, Integer)
    Private mvarLinked As New List(Of String)

    Friend WithEvents cmbApplication As ComboBox
    Friend WithEvents clbComponentTypes As CheckedListBox
    Friend WithEvents butOK As Button
    Friend WithEvents butCancel As Button

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New(ByVal DisplayPropertyID As Integer, ByVal IsSubSystem As Boolean)
        mvarDisplayPropID = DisplayPropertyID
        mvarIsSubSystem = IsSubSystem
        cmbApplication = New ComboBox With {.Name = "cmbApplication", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(12, 12), .Size = New Size(260, 21)}
        clbComponentTypes = New CheckedListBox With {.Name = "clbComponentTypes", .Location = New Point(12, 40), .Size = New Size(260, 244), .CheckOnClick = True}
        butOK = New Button With {.Name = "butOK", .Text = "OK", .Location = New Point(116, 292), .Size = New Size(75, 23)}
        butCancel = New Button With {.Name = "butCancel", .Text = "Cancel", .Location = New Point(197, 292), .Size = New Size(75, 23), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {cmbApplication, clbComponentTypes, butOK, butCancel})
        Me.AcceptButton = butOK
        Me.CancelButton = butCancel
        Me.ClientSize = New Size(284, 327)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "AssignDisplayPropertyToComponentType"
        Me.Text = If(IsSubSystem, "Assign to Sub-System Type", "Assign to Component Type")
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Private Sub AssignDisplayPropertyToComponentType_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarComponentData = New ComponentData("", Nothing)
        mvarHyDrawGenData = New HyDrawGenData("", Nothing)
        Dim oApplications As DataTable = mvarHyDrawGenData.GetApplications
        For i As Integer = 0 To oApplications.Rows.Count - 1
            cmbApplication.Items.Add(oApplications.Rows(i)(0))
        Next
        ' Setting SelectedIndex raises SelectedIndexChanged, whose SaveAssignments call finds an
        ' empty list and writes nothing. With no applications, the type list stays empty.
        If cmbApplication.Items.Count > 0 Then cmbApplication.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Writes the ticks of the listed application before another one is listed.
    ''' </summary>
    Private Sub SaveAssignments()
        For i As Integer = 0 To clbComponentTypes.Items.Count - 1
            Dim oName As String = clbComponentTypes.Items(i).ToString
            Dim oChecked As Boolean = clbComponentTypes.GetItemChecked(i)
            ' Only ticks that differ from the snapshot cause a write. For example, with A linked
            ' and B not, clearing A deletes its link, ticking B links it, and an unchanged C
            ' writes nothing.
            If oChecked AndAlso Not mvarLinked.Contains(oName) Then
                mvarComponentData.LinkDisplayPropertyToComponent(mvarDisplayPropID, mvarTypeIDs(oName), True)
            ElseIf Not oChecked AndAlso mvarLinked.Contains(oName) Then
                mvarComponentData.DeleteDisplayPropertyCompTypelink(mvarTypeIDs(oName), mvarDisplayPropID)
            End If
        Next
    End Sub

    Private Sub cmbApplication_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbApplication.SelectedIndexChanged
        ' Must run before the clears below, because it reads the old list and snapshot. Clearing
        ' first would lose the user's edits.
        SaveAssignments()
        clbComponentTypes.Items.Clear()
        mvarTypeIDs.Clear()
        mvarLinked.Clear()
        ' cmbApplication.Text already shows the newly selected application, whose ID picks the
        ' types to list.
        Dim oTypes As DataTable = mvarComponentData.GetComponentType(mvarHyDrawGenData.GetApplicationID(cmbApplication.Text), mvarIsSubSystem, "")
        For i As Integer = 0 To oTypes.Rows.Count - 1
            Dim oName As String = oTypes.Rows(i)("ComponentType").ToString
            Dim oID As Integer = CInt(oTypes.Rows(i)("ComponentTypeID"))
            ' One link query is run per listed type.
            Dim oIsLinked As Boolean = mvarComponentData.IsDisplayPropertyLinkedToComponentType(oID, mvarDisplayPropID)
            ' A type name repeated in the query results keeps only the last ID, which both list
            ' items would then use.
            mvarTypeIDs(oName) = oID
            If oIsLinked Then mvarLinked.Add(oName)
            clbComponentTypes.Items.Add(oName, oIsLinked)
        Next
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        ' Writes only the application on screen, since earlier ones were saved when the user
        ' switched away.
        SaveAssignments()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub AssignDisplayPropertyToComponentType_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If mvarComponentData IsNot Nothing Then mvarComponentData.Dispose()
        ' Both objects opened in Load are released on OK and on Cancel.
        If mvarHyDrawGenData IsNot Nothing Then mvarHyDrawGenData.Dispose()
        mvarComponentData = Nothing
        mvarHyDrawGenData = Nothing
    End Sub
End Class
End Namespace

' A dialog for entering a new subsystem shows two property grids, one for a type property set and
' one for a model property set, both obtained from a SubSystemsData instance when the form loads.
' Editing a value from a master list opens SelectSubSystemPropFromMaster and writes the chosen
' item back into the edited property. The OK button checks three things in order: a non-blank
' Category, an unused ModelCode, and the required data. It shows a localized message at the first
' failure. The SubSystemsData instance lives from Load until FormClosed disposes it.
Imports VestLocalization
Imports HyDrawSystem

Namespace FenroVel
Public Class AddNewSubSystem
    Dim mvarsubsystemData As SubSystemsData
    Private WithEvents mvarSubsystemTypeProp As Properties
    Private WithEvents mvarSelectedSubsystemProps As Properties
    Dim mvarUnitType As HyDrawSystem.Utilities.EnumUnitType
    Private mvarApplication As String

    Private Shared resManager As ResManager
    Public Shared Sub SetResourceManager(ByVal oResourceManager As ResManager)
        resManager = oResourceManager
    End Sub
    Private Sub PropGridType_Load(sender As Object, e As EventArgs) Handles PropGridType.Load
        PropGridType.CaptionFontBold = False
    End Sub

    Private Sub PropGridModelProperties_Load(sender As Object, e As EventArgs) Handles PropGridModelProperties.Load
        PropGridModelProperties.CaptionFontBold = False
    End Sub

    ''' <summary>
    ''' The Nothing check covers a close that happens before Load created the data object, and
    ''' clearing the field keeps it from being disposed twice.
    ''' </summary>
    Private Sub AddNewSubSystem_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If mvarsubsystemData IsNot Nothing Then
            mvarsubsystemData.Dispose()
            mvarsubsystemData = Nothing
        End If
    End Sub

    Private Sub AddNewSubSystem_Load(sender As Object, e As EventArgs) Handles Me.Load
        mvarsubsystemData = New SubSystemsData("", "", Nothing)
        ' The unit type is read first so that the model properties are built for the data's
        ' current units.
        mvarUnitType = mvarsubsystemData.GetCurrentDataUnitType

        ' mvarSubsystemTypeProp is handed to this call and then bound to the type grid.
        mvarSelectedSubsystemProps = mvarsubsystemData.GetHyDrawSubSystemProperties(mvarApplication, mvarSubsystemTypeProp, mvarUnitType)
        PropGridModelProperties.SelectedObject = mvarSelectedSubsystemProps
        PropGridType.SelectedObject = mvarSubsystemTypeProp
    End Sub
    Public Sub New(Application As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mvarApplication = Application
        ' The constructor uses the shared resManager, so SetResourceManager must run before New,
        ' or this call fails on Nothing.
        resManager.UpdateFromResourceFile(Controls, Text)
    End Sub
    Private Sub mvarSubsystemTypeProp_PropertyEditValueFromMasterListInvoked(sender As Object, e As HyDrawSystem.PropertyValueChangedEventArgs) Handles mvarSubsystemTypeProp.PropertyEditValueFromMasterListInvoked
        ' Select category for type
        If e.PropertyChanged.InternalName = "Category" Then
            ' Only the Category property opens the picker, and it gets the resource manager before
            ' it is constructed.
            SelectSubSystemPropFromMaster.SetResourceManager(resManager)
            Dim oForm As New SelectSubSystemPropFromMaster(e.PropertyChanged.InternalName)
            If oForm.ShowDialog() = DialogResult.OK Then
                ' The value is replaced only on OK, so Cancel leaves the property unchanged.
                e.PropertyChanged.Value = oForm.SelectedItem
            End If
            oForm.Dispose()
        End If

    End Sub

    Private Sub mvarSelectedSubsystemProps_PropertyEditValueFromMasterListInvoked(sender As Object, e As PropertyValueChangedEventArgs) Handles mvarSelectedSubsystemProps.PropertyEditValueFromMasterListInvoked
        SelectSubSystemPropFromMaster.SetResourceManager(resManager)

        Dim oForm As New SelectSubSystemPropFromMaster(e.PropertyChanged.InternalName)
        If oForm.ShowDialog() = DialogResult.OK Then
            Dim oPropertyvalue As String
            ' Starting from the current value means the property keeps its old value if reading
            ' SelectedItem throws.
            oPropertyvalue = e.PropertyChanged.Value

            Try
                oPropertyvalue = oForm.SelectedItem
            Catch ex As Exception

            End Try
            e.PropertyChanged.Value = oPropertyvalue
        End If
        oForm.Dispose()
    End Sub
    Private Sub butOK_Click(sender As Object, e As EventArgs) Handles butOK.Click
        ' Check for valid type
        Dim oCategory As String
        oCategory = mvarSubsystemTypeProp("Category").Value
        ' Trim makes a Category of only spaces, such as "  ", count as empty.
        If (oCategory.Trim = String.Empty) Then
            MsgBox(resManager.GetString("EnterCategory"), MsgBoxStyle.OkOnly, Me.Text)
            Return
        End If

        Dim oSubSystemCode As String = String.Empty
        Dim oModelCode As String
        oModelCode = mvarSelectedSubsystemProps("ModelCode").Value
        ' The duplicate check runs before the required-data check, so a reused ModelCode is
        ' reported even when other fields are missing.
        If mvarsubsystemData.IsModelCodeExist(oModelCode) Then
            MsgBox(resManager.GetString("SubSystemModelCodeAlreadyExists"), MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If

        If mvarsubsystemData.ValidateForRequiredData(mvarSelectedSubsystemProps, oSubSystemCode) = False Then
            ' The message joins the "Enter" text, a space, oSubSystemCode as it stands after the
            ' validation call, and a period.
            MsgBox(resManager.GetString("Enter") & " " & oSubSystemCode & ".", MsgBoxStyle.OkOnly, Me.Text)
        End If

    End Sub

End Class
End Namespace

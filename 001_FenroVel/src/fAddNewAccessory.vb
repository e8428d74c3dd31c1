Namespace FenroVel
Public Class fAddNewAccessory

    Private mvarComponentType As String
    Private mvarApplication As String
    Private mvarNewModelID As Integer
    Private mvarIsSubSystem As Boolean
    Private Shared resManager As VestLocalization.ResManager
    ''' <summary>
    ''' Call this before constructing any instance, because New uses the shared resManager and
    ''' throws NullReferenceException if it is still Nothing.
    ''' </summary>
    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    ''' <summary>
    ''' Read this only after ShowDialog returns OK; it is filled by the save in butOK_Click.
    ''' </summary>
    Public ReadOnly Property NewModelID() As Integer
        Get
            Return mvarNewModelID
        End Get

    End Property


    Public Sub New(ByVal Application As String, ByVal ComponentType As String, ByVal omvarIsSubSystem As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mvarComponentType = ComponentType
        mvarApplication = Application
        mvarIsSubSystem = omvarIsSubSystem

        ' multilanguage support
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)


    End Sub

    Private Sub fAddNewAccessory_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The component type comes from the caller, so the user must not change it.
        EditModelPropertiesCtl.AllowChangeComponentType = False
        EditModelPropertiesCtl.PrepareGUIForNewModel(mvarApplication, mvarComponentType, mvarIsSubSystem, False)
    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butOK.Click
        ' On failure the dialog stays open so the user can correct the data or cancel.
        If EditModelPropertiesCtl.SaveAsNewModel(mvarNewModelID) Then
            'ok all good saved
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            'not ok
            'do nothing until they stop themselves or cancel the form
        End If

    End Sub
End Class
End Namespace

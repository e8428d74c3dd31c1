Namespace FenroVel
Public Class EditComponentType

    Private mvarHydGenData As HyDrawGenData
    Private mvarCompData As ComponentData
    Private mvarLibData As LibrariesData
    Private mvarFolderID As Integer
    Private mvarCompType As String
    Private mvarLibDatabasePath As String
    Private IsSubSystem As Boolean = False
    Private Shared resManager As VestLocalization.ResManager
    ''' <summary>
    ''' Must be called before any instance is constructed, because the constructor uses this shared
    ''' resource manager to localize the form's controls and caption.
    ''' </summary>
    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)

        resManager = oResourceManager


    End Sub

    Public Sub New(ByVal FolderID As Integer, ByVal LibraryDatabasePath As String, ByVal oIsSubSystem As Boolean)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mvarFolderID = FolderID
        mvarLibDatabasePath = LibraryDatabasePath
        IsSubSystem = oIsSubSystem

        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)

    End Sub

    ''' <summary>
    ''' Fills the application list from the first column of each row that GetApplications returns.
    ''' It then selects the first entry, which raises SelectedIndexChanged and so also refills the
    ''' component type list.
    ''' </summary>
    Private Sub populateApplication()

        Dim applications As DataTable

        cmbApplication.Items.Clear()

        applications = mvarHydGenData.GetApplications

        For i As Integer = 0 To applications.Rows.Count - 1
            cmbApplication.Items.Add(applications.Rows(i).Item(0))
        Next

        cmbApplication.SelectedIndex = 0

    End Sub

    Private Sub populateComponentType()
        Dim componentTypes As DataTable

        cmbComponentType.Items.Clear()

        ' A localized "None" entry always sits at index 0, so the list offers a choice even when
        ' no types come back.
        cmbComponentType.Items.Add(resManager.GetString("None"))

        ' Whether subsystem types are requested depends on the library path text containing
        ' "SubSystem", not on the IsSubSystem flag passed to the constructor.
        If mvarLibDatabasePath.Contains("SubSystem") Then
            componentTypes = mvarCompData.GetComponentTypesWithSymbol(mvarHydGenData.GetApplicationID(cmbApplication.Text), True)
        Else
            componentTypes = mvarCompData.GetComponentTypesWithSymbol(mvarHydGenData.GetApplicationID(cmbApplication.Text), False)
        End If

        If componentTypes IsNot Nothing Then
            If componentTypes.Rows.Count > 0 Then
                For i As Integer = 0 To componentTypes.Rows.Count - 1
                    ' Shows the second column of each row as the type name.
                    cmbComponentType.Items.Add(componentTypes.Rows(i).Item(1).ToString)
                Next
            End If
        End If

        Try
            cmbComponentType.SelectedIndex = 0
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Releases the three data objects that Load created and clears the fields.
    ''' </summary>
    Private Sub EditComponentType_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        If mvarCompData IsNot Nothing Then
            mvarCompData.Dispose()
            mvarCompData = Nothing
        End If

        If mvarHydGenData IsNot Nothing Then
            mvarHydGenData.Dispose()
            mvarHydGenData = Nothing
        End If

        If mvarLibData IsNot Nothing Then
            mvarLibData.Dispose()
            mvarLibData = Nothing
        End If


    End Sub

    ''' <summary>
    ''' The data objects must exist before the lists are filled. The application list is filled
    ''' first because populateComponentType looks up the ID of cmbApplication.Text.
    ''' </summary>
    Private Sub EditSymbolProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mvarHydGenData = New HyDrawGenData("", Nothing)
        mvarCompData = New ComponentData("", Nothing)

        mvarLibData = New LibrariesData(mvarLibDatabasePath, String.Empty, Nothing)

        populateApplication()

        populateComponentType()

        ' Only the caption and label change for subsystems. The list contents were already chosen
        ' by the path check.
        If IsSubSystem = True Then
            Text = resManager.GetString("EditSubSystemType")
            Label1.Text = resManager.GetString("SubSystemType")
        End If

    End Sub

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click

        ' Saves the combo text, which may be the localized "None" entry, as the type for the
        ' folder given to the constructor.
        mvarLibData.ChangeComponentType(mvarFolderID, cmbComponentType.Text)
        Me.Close()

    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Keeps the type list matched to the chosen application.
    ''' </summary>
    Private Sub cmbApplication_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbApplication.SelectedIndexChanged
        populateComponentType()
    End Sub
End Class
End Namespace

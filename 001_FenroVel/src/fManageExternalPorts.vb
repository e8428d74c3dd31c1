Namespace FenroVel
''' <summary>
''' The window of the main window's External Ports category: the library's external ports
''' (ExternalPort) by port size, with the port type of the selected one. New opens AddNewPort for
''' the port type of the selected port, which checks and stores the new port; the list is then
''' read again. The port data offers no change or delete of a port, so Save and Delete are hidden.
''' </summary>
Public Class fManageExternalPorts
    Inherits ItemListEditor

    Private mvarPortData As ExternalPortData

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New()
        Me.Name = "fManageExternalPorts"
        Me.Text = "External Ports"
        lblItems.Text = "Port sizes"
        lblName.Text = "Port size"
        lblCategory.Text = "Port type"
        lblCategory.Visible = True
        cmbCategory.Visible = True
        cmbCategory.Enabled = False
        txtName.ReadOnly = True
        tbsSave.Visible = False
        tbsDelete.Visible = False
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Private Sub fManageExternalPorts_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarPortData = New ExternalPortData("", Nothing)
    End Sub

    Private Sub fManageExternalPorts_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If mvarPortData IsNot Nothing Then mvarPortData.Dispose()
        mvarPortData = Nothing
    End Sub

    Protected Overrides Function GetItems() As List(Of String)
        Return ColumnValues(mvarPortData.GetPorts(), "PortSize")
    End Function

    Protected Overrides Sub ShowDetails(ByVal Name As String)
        cmbCategory.Text = If(Name = String.Empty, String.Empty, mvarPortData.GetPortTypeFromSize(Name))
    End Sub

    ''' <summary>AddNewPort refuses a port size that exists; after OK the list holds the new port.</summary>
    Protected Overrides Sub AddNew()
        AddNewPort.SetResourceManager(resManager)
        Dim oAddNewPort As New AddNewPort(cmbCategory.Text)
        If oAddNewPort.ShowDialog() = DialogResult.OK Then PopulateItems()
        oAddNewPort.Dispose()
    End Sub
End Class
End Namespace

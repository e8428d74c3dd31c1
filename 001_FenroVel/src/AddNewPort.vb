' Lets the user define a new port in a property grid and saves it through ExternalPortData. On
' load it creates an ExternalPortData, copies its port properties for the current unit type into a
' fresh Properties collection, adds pick lists for several of them and binds that collection to
' the grid. OK reads the values back from the grid, checks the required fields and that the port
' size is not already used, then inserts the port and closes with DialogResult.OK.
' SetResourceManager must be called before the form is constructed, because the constructor uses
' the shared resManager.
Option Explicit On

Imports HyDrawSystem

Namespace FenroVel
Public Class AddNewPort

    ''' <summary>
    ''' Created in the Load handler and disposed in the FormClosed handler, so it only lives while
    ''' the form is open.
    ''' </summary>
    Private mvarPortData As ExternalPortData
    Private mvarPortType As String
    ''' <summary>
    ''' Declared WithEvents so that master-list edit requests from the grid reach the handler at the
    ''' end of the class.
    ''' </summary>
    Private WithEvents mvarPortProperties As Properties

    ''' <summary>
    ''' Shared by all instances of the form and assigned only through SetResourceManager.
    ''' </summary>
    Private Shared resManager As VestLocalization.ResManager

    ''' <summary>
    ''' Set in GetNewPort and reused in butOK_Click, so the port is inserted in the same unit type
    ''' its properties were shown in.
    ''' </summary>
    Dim curntUnitType As Utilities.EnumUnitType

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Private Sub AddNewPort_FormClosed(sender As Object, e As EventArgs) Handles Me.FormClosed
        If Not (mvarPortData Is Nothing) Then
            mvarPortData.Dispose()
            mvarPortData = Nothing
        End If

    End Sub

    Private Sub AddNewPort_Load(sender As Object, e As EventArgs) Handles Me.Load

        mvarPortData = New ExternalPortData("", Nothing)

        mvarPortProperties = GetNewPort()
        PortPropGrid.SelectedObject = mvarPortProperties


    End Sub


    Private Function GetNewPort() As Properties

        Dim CurntProperties As New Properties
        Dim mHydrawdata As New HyDrawGenData("", Nothing)
        ' A temporary HyDrawGenData supplies the current unit type and is disposed straight
        ' afterwards.
        curntUnitType = mHydrawdata.GetCurrentDataUnitType
        Dim PressureUnits As String = mHydrawdata.GetDefaultUnit("Pressure", curntUnitType)
        Dim FlowUnits As String = mHydrawdata.GetDefaultUnit("Flow", curntUnitType)

        mHydrawdata.Dispose()
        mHydrawdata = Nothing

        Dim objPropertySpec As PropertySpec
        ' Each spec is copied into CurntProperties, and a few of them, matched by internal name,
        ' get list settings first.
        Dim tmpProperties As Properties = mvarPortData.GetPortProperties(curntUnitType)
        For Each objPropertySpec In tmpProperties
            If objPropertySpec.InternalName = "PortType" Then
                objPropertySpec.ShowList = True
                ' The list holds the first column of the port-type table, or Nothing when that
                ' table is null or has no rows.
                objPropertySpec.SelectionList = GetPortPropertySelectionList(mvarPortData.GetPortType)

            ElseIf objPropertySpec.InternalName = "Mounting" Then
                objPropertySpec.ShowList = True
                ' An upper bound of 2 gives three entries; the value defaults to Threaded, so the
                ' mounting check on OK passes unless the user clears it.
                Dim mountingTypes(2) As String
                mountingTypes(0) = "Threaded"
                mountingTypes(1) = "Flange"
                mountingTypes(2) = "Drill Hole"
                objPropertySpec.Value = "Threaded"
                objPropertySpec.SelectionList = mountingTypes

            ElseIf objPropertySpec.InternalName = "CavityName" Then
                ' Editing this value raises PropertyEditValueFromMasterListInvoked, which opens
                ' the cavity picker.
                objPropertySpec.ValueFromMasterList = True

            ElseIf objPropertySpec.InternalName = "WithOring" Then
                objPropertySpec.ShowList = True
            ElseIf objPropertySpec.InternalName = "WithThroughBoltHoles" Then
                    objPropertySpec.ShowList = True
            End If

            CurntProperties.AddProperty(objPropertySpec)
        Next

        Return CurntProperties

    End Function

    Private Function GetPortPropertySelectionList(ByVal PropValueTable As DataTable) As String()
        If Not PropValueTable Is Nothing Then
            If PropValueTable.Rows.Count > 0 Then
                ' An upper bound of Count - 1 makes the array length equal the row count, for
                ' example 3 rows give indexes 0 to 2.
                Dim listItems(PropValueTable.Rows.Count - 1) As String
                For i As Integer = 0 To PropValueTable.Rows.Count - 1
                    listItems(i) = PropValueTable.Rows(i).Item(0)
                Next
                Return listItems
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    Private Sub butOK_Click(sender As Object, e As EventArgs) Handles butOK.Click

        Dim MyCurntPortProperties As Properties = PortPropGrid.SelectedObject
        Dim PortSize As String = MyCurntPortProperties.Item("PortSize").Value
        Dim Descrip As String = MyCurntPortProperties.Item("Description").Value
        Dim PType As String = MyCurntPortProperties.Item("PortType").Value
        Dim Pressure As String = MyCurntPortProperties.Item("RatedPressure").Value
        Dim PressureFlow As String = MyCurntPortProperties.Item("PressureLineMaxFlow").Value
        Dim ReturnFlow As String = MyCurntPortProperties.Item("ReturnLineMaxFlow").Value
        Dim CavityName As String = MyCurntPortProperties.Item("CavityName").Value
        Dim Mounting As String = MyCurntPortProperties.Item("Mounting").Value
        Dim WithOring As Boolean = MyCurntPortProperties.Item("WithOring").ValueToBoolean

        Dim withThroughBolt As Boolean = MyCurntPortProperties.Item("WithThroughBoltHoles").ValueToBoolean
        Dim NominalID As String = MyCurntPortProperties.Item("NominalID").Value

        ' The checks run in a fixed order: type, size, description, cavity, then mounting. The
        ' first empty one shows a message and leaves the form open. Pressure, flow and NominalID
        ' are not checked.
        If PType.Trim = String.Empty Then
            MsgBox(resManager.GetString("EnterPortType"), , Me.Text)
            Exit Sub
        End If

        If PortSize.Trim = String.Empty Then
            MsgBox(resManager.GetString("EnterPortSize"), , Me.Text)
            Exit Sub
        End If

        If Descrip.Trim = String.Empty Then
            MsgBox(resManager.GetString("EnterPortDescription"), , Me.Text)
            Exit Sub
        End If

        If CavityName.Trim = String.Empty Then
            MsgBox(resManager.GetString("SpecifyACavity"), , Me.Text)
            Exit Sub
        End If

        If Mounting.Trim = String.Empty Then
            MsgBox(resManager.GetString("SpecifyAMountingType"), , Me.Text)
            Exit Sub
        End If

        ' Port sizes must be unique. When the size is already used, the message names the port
        ' type that holds it.
        If Not mvarPortData.isPortExists(PortSize) Then
            mvarPortData.InsertPortData(PortSize, Descrip, PType, Pressure, PressureFlow, ReturnFlow, Mounting, NominalID, WithOring, withThroughBolt, curntUnitType, CavityName)

        Else
            Dim ExistPorttype As String = mvarPortData.GetPortTypeFromSize(PortSize)
            MsgBox(PortSize & " " & resManager.GetString("AlreadyExistsInPortType") & " " & ExistPorttype & ". " & resManager.GetString("EnterADifferentPortSize"), , Me.Text)
            Exit Sub
        End If

        ' This line is reached only after a successful insert.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closing without setting DialogResult still runs FormClosed, which disposes the port data.
    ''' </summary>
    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    Public Sub New(ByVal PortType As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mvarPortType = PortType

        ' resManager must already have been set through SetResourceManager at this point.
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)

    End Sub

    Private Sub mvarPortProperties_PropertyEditValueFromMasterListInvoked(ByVal sender As Object, ByVal e As HyDrawSystem.PropertyValueChangedEventArgs) Handles mvarPortProperties.PropertyEditValueFromMasterListInvoked
        ' Only CavityName is handled. The value changes only when the picker returns OK, and the
        ' picker is disposed either way.
        If e.PropertyChanged.InternalName = "CavityName" Then
            SelectCavity.SetResourceManager(resManager)
            Dim cavityDialog As New SelectCavity
            If cavityDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                e.PropertyChanged.Value = cavityDialog.SelectedItem
            End If
            cavityDialog.Dispose()
        End If
    End Sub
End Class
End Namespace

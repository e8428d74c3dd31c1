Namespace FenroVel
''' <summary>
''' The connection lines (ConnectionType in HyDrawData: Pressure, Pneumatic, Wire, ...) that the
''' Connection Lines button of the Connections category opens: add, rename, set the application,
''' choose the line types (pipe, tube, hose) each may be drawn as, delete. Layer, colour, pattern
''' and weight stay as InsertConnectionType set them. The lines the library ships (AllowEdit off)
''' are not deleted.
''' </summary>
Public Class DefineConnectionLines
    Inherits ItemListEditor

    Private mvarConnectionData As ConnectionLineData

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New()
        Me.Name = "DefineConnectionLines"
        Me.Text = "Connection Lines"
        lblItems.Text = "Connection lines"
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
        mvarNewItemName = resManager.GetString("New") & " " & resManager.GetString("Line")
    End Sub

    Private Sub DefineConnectionLines_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarConnectionData = New ConnectionLineData("", Nothing)
        ShowLinks("Line types")
        ShowApplications()
    End Sub

    Private Sub DefineConnectionLines_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If mvarConnectionData IsNot Nothing Then mvarConnectionData.Dispose()
        mvarConnectionData = Nothing
    End Sub

    Private Function TypeRow(ByVal Name As String) As DataRow
        For Each oRow As DataRow In mvarConnectionData.GetConnectionTypes().Rows
            If CStr(oRow("ConnectionType")) = Name Then Return oRow
        Next
        Return Nothing
    End Function

    Protected Overrides Function GetItems() As List(Of String)
        Return ColumnValues(mvarConnectionData.GetConnectionTypes(), "ConnectionType")
    End Function
    Protected Overrides Function ItemExists(ByVal Name As String) As Boolean
        Return mvarConnectionData.isConnectionTypeExists(Name)
    End Function
    ''' <summary>InsertConnectionType adds a numbered line with the default layer, colour and weight; it is then given the name.</summary>
    Protected Overrides Function AddItem(ByVal Name As String) As Boolean
        Dim oTypeID As Integer = mvarConnectionData.InsertConnectionType()
        If oTypeID <= 0 Then Return False
        Return UpdateItem(CStr(mvarConnectionData.GetConnectionTypeData(oTypeID).Rows(0)("ConnectionType")), Name)
    End Function
    ''' <summary>Writes the name and the application and keeps the line's layer, colour, pattern and weight.</summary>
    Protected Overrides Function UpdateItem(ByVal OldName As String, ByVal Name As String) As Boolean
        Dim oRow As DataRow = TypeRow(OldName)
        Return mvarConnectionData.UpdateConnectionLine(CStr(oRow("InternalName")), Name, CStr(oRow("Color")), CStr(oRow("LinePattern")), CDbl(oRow("LineWeight")), CStr(oRow("Layer")), ApplicationID())
    End Function
    Protected Overrides Function DeleteItem(ByVal Name As String) As Boolean
        Dim oRow As DataRow = TypeRow(Name)
        If Not CBool(oRow("AllowEdit")) Then
            MsgBox(Name & " is a connection type of the library and cannot be deleted.", MsgBoxStyle.OkOnly, Me.Text)
            Return False
        End If
        Dim oTypeID As Integer = CInt(oRow("ConnectionTypeID"))
        mvarConnectionData.DeleteConnectionPropertylink(oTypeID)
        mvarConnectionData.DeleteConnectionDesignPropertylink(oTypeID)
        mvarConnectionData.DeleteDisplayPropertyConnectionTypelink(oTypeID)
        mvarConnectionData.DeleteFromLinkedConnectionLineWithLineType(oTypeID)
        Return mvarConnectionData.DeleteConnectionType(oTypeID)
    End Function

    Protected Overrides Sub ShowDetails(ByVal Name As String)
        If Name <> String.Empty Then SelectApplication(CInt(TypeRow(Name)("ApplicationID")))
        cmbApplication.Tag = cmbApplication.Text
    End Sub
    Protected Overrides Function IsAnyChange() As Boolean
        Return MyBase.IsAnyChange() OrElse CStr(cmbApplication.Tag) <> cmbApplication.Text
    End Function

    Protected Overrides Sub FillLinks(ByVal Name As String)
        Dim oTypeID As Integer = CInt(TypeRow(Name)("ConnectionTypeID"))
        For Each oRow As DataRow In mvarConnectionData.GetLineTypes().Rows
            AddLink(CInt(oRow("LineTypeID")), CStr(oRow("LineType")), mvarConnectionData.IsConnTypeLinkedToPhysicalConnectionType(CStr(oTypeID), CInt(oRow("LineTypeID"))))
        Next
    End Sub
    ''' <summary>The links of a type are written together: all removed, the checked ones added again.</summary>
    Protected Overrides Function SetLink(ByVal Name As String, ByVal LinkID As Integer, ByVal Linked As Boolean) As Boolean
        Dim oTypeID As Integer = CInt(TypeRow(Name)("ConnectionTypeID"))
        Dim oLineTypes As List(Of String) = ColumnValues(mvarConnectionData.GetLineTypesIDFromLinkedConnectionLineWithLineType(oTypeID), "LineTypeId")
        oLineTypes.Remove(CStr(LinkID))
        If Linked Then oLineTypes.Add(CStr(LinkID))
        mvarConnectionData.DeleteFromLinkedConnectionLineWithLineType(oTypeID)
        For Each oLineType As String In oLineTypes
            mvarConnectionData.InsertIntoLinkedConnectionLineWithLineType(oTypeID, CInt(oLineType))
        Next
        Return True
    End Function
End Class
End Namespace

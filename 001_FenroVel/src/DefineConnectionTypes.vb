Namespace FenroVel
''' <summary>
''' The physical connection types (ConnectionLineType: pipe, tube, hose), the Component Types of
''' the Connections category, as DefineComponentTypes is for components: the set is fixed, and each
''' type is linked to the model and design properties of connections its lines carry
''' (LinkedPhysicalConnectionModelProperties / ...DesignProperties). The link list holds the model
''' properties, then the design properties under negative IDs.
''' </summary>
Public Class DefineConnectionTypes
    Inherits ItemListEditor

    Private mvarConnectionData As ConnectionLineData

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New()
        Me.Name = "DefineConnectionTypes"
        Me.Text = "Connection Types"
        lblItems.Text = "Connection types"
        tbsAddNew.Visible = False
        tbsSave.Visible = False
        tbsDelete.Visible = False
        txtName.ReadOnly = True
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
    End Sub

    Private Sub DefineConnectionTypes_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarConnectionData = New ConnectionLineData("", Nothing)
        ShowLinks("Model and design properties")
    End Sub

    Private Sub DefineConnectionTypes_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If mvarConnectionData IsNot Nothing Then mvarConnectionData.Dispose()
        mvarConnectionData = Nothing
    End Sub

    Private Function LineTypeRow(ByVal Name As String) As DataRow
        For Each oRow As DataRow In mvarConnectionData.GetLineTypes().Rows
            If CStr(oRow("LineType")) = Name Then Return oRow
        Next
        Return Nothing
    End Function

    Protected Overrides Function GetItems() As List(Of String)
        Return ColumnValues(mvarConnectionData.GetLineTypes(), "LineType")
    End Function

    Protected Overrides Sub FillLinks(ByVal Name As String)
        Dim oLineTypeID As Integer = CInt(LineTypeRow(Name)("LineTypeID"))
        For Each oRow As DataRow In mvarConnectionData.GetProperties().Rows
            AddLink(CInt(oRow("PropertyID")), CStr(oRow("DisplayName")), mvarConnectionData.IsModelPropertyLinkedToLineType(oLineTypeID, CInt(oRow("PropertyID"))))
        Next
        For Each oRow As DataRow In mvarConnectionData.GetDesignProperties().Rows
            AddLink(-CInt(oRow("PropertyID")), CStr(oRow("DisplayName")), mvarConnectionData.IsDesignPropertyLinkedToLineType(oLineTypeID, CInt(oRow("PropertyID"))))
        Next
    End Sub
    ''' <summary>
    ''' A linked property goes to the end of the type's list. Material, nominal size and rated
    ''' pressure stay linked (a hose may drop its material), as DeleteConnectionModelPropertylink keeps them.
    ''' </summary>
    Protected Overrides Function SetLink(ByVal Name As String, ByVal LinkID As Integer, ByVal Linked As Boolean) As Boolean
        Dim oRow As DataRow = LineTypeRow(Name)
        Dim oLineTypeID As Integer = CInt(oRow("LineTypeID"))
        If LinkID < 0 Then
            If Linked Then Return mvarConnectionData.LinkDesignPropertyToLineType(oLineTypeID, -LinkID, mvarConnectionData.GetConnectionTypeDesignPropertiesTable(oLineTypeID).Rows.Count + 1)
            Return mvarConnectionData.DeleteConnectionTypeDesignPropertylink(oLineTypeID, -LinkID)
        End If
        If Linked Then Return mvarConnectionData.LinkModelPropertyToLineType(oLineTypeID, LinkID, mvarConnectionData.GetConnectionTypeModelPropertiesTable(oLineTypeID).Rows.Count + 1)
        If CStr(oRow("LineTypeInternalName")) = "Hose" Then mvarConnectionData.DeleteConnectionModelPropertylinkHose(oLineTypeID, LinkID) Else mvarConnectionData.DeleteConnectionModelPropertylink(oLineTypeID, LinkID)
        Return Not mvarConnectionData.IsModelPropertyLinkedToLineType(oLineTypeID, LinkID)
    End Function
End Class
End Namespace

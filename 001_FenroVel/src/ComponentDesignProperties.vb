Namespace FenroVel
''' <summary>
''' The design properties of the library (DesignProperties): add, rename, delete, set each one's data
''' type, unit category and display, and link it to component types of an application (sub-system types when IsSubSystem). The main window
''' opens it as a child window; SelectDesignProperty opens it as a dialog (ShowAsDialog), with a
''' Close button.
''' </summary>
Public Class ComponentDesignProperties
    Inherits ItemListEditor

    Private mvarDataComponent As ComponentData
    Private mvarIsSubSystem As Boolean

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New(ByVal ShowAsDialog As Boolean, ByVal IsSubSystem As Boolean)
        mvarIsSubSystem = IsSubSystem
        Me.Name = "ComponentDesignProperties"
        Me.Text = "Design Properties"
        lblItems.Text = "Design properties"
        butClose.Visible = ShowAsDialog
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
        mvarNewItemName = resManager.GetString("New") & " " & resManager.GetString("DesignProperty")
    End Sub

    Private Sub ComponentDesignProperties_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarDataComponent = New ComponentData("", Nothing)
        ShowLinks(If(mvarIsSubSystem, "Sub-system types", "Component types"))
        ShowApplications()
        ShowAttributes(cmbDataType, cmbUnitCategory, chkDisplay)
    End Sub

    Private Sub ComponentDesignProperties_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If mvarDataComponent IsNot Nothing Then mvarDataComponent.Dispose()
        mvarDataComponent = Nothing
    End Sub

    Protected Overrides Function GetItems() As List(Of String)
        Return ColumnValues(mvarDataComponent.GetDesignProperties(), "DisplayName")
    End Function
    Protected Overrides Function ItemExists(ByVal Name As String) As Boolean
        Return mvarDataComponent.isDesignPropertyDisplayNameExists(Name)
    End Function
    ''' <summary>InsertDesignProperty numbers a new property; it is then given the name and its attributes.</summary>
    Protected Overrides Function AddItem(ByVal Name As String) As Boolean
        Dim oNewName As String = mvarDataComponent.InsertDesignProperty(cmbDataType.Text, UnitCategoryID())
        If oNewName = String.Empty Then Return False
        Return UpdateItem(oNewName, Name)
    End Function
    ''' <summary>The model property and search limit that the screen does not show are saved as stored.</summary>
    Protected Overrides Function UpdateItem(ByVal OldName As String, ByVal Name As String) As Boolean
        Dim oInternalName As String = mvarDataComponent.GetDesignPropertyInternalName(OldName)
        Dim oProperty As DataRow = mvarDataComponent.GetDesignProperties(oInternalName).Rows(0)
        Dim oModelProperty As String = If(IsDBNull(oProperty("ModelPropertyID")), String.Empty, mvarDataComponent.GetPropertyDisplayname(CInt(oProperty("ModelPropertyID"))))
        Return mvarDataComponent.UpdateDesignPropertyAttributes(oInternalName, Name, chkDisplay.Checked, cmbDataType.Text, cmbUnitCategory.Text, oModelProperty,
            oProperty("SearchOperator").ToString, Convert.ToString(oProperty("SearchLimit"), Globalization.CultureInfo.InvariantCulture), String.Empty)
    End Function
    Protected Overrides Sub ShowDetails(ByVal Name As String)
        Dim oProperty As DataRow = If(Name = String.Empty, Nothing, mvarDataComponent.GetDesignProperties(mvarDataComponent.GetDesignPropertyInternalName(Name)).Rows(0))
        ShowDataType(oProperty?("PropertyDataType"), oProperty?("UnitCategory"))
        chkDisplay.Checked = oProperty IsNot Nothing AndAlso CBool(oProperty("DisplayProperty"))
    End Sub
    Protected Overrides Function DeleteItem(ByVal Name As String) As Boolean
        Dim strMsg As String = String.Empty
        If mvarDataComponent.DeleteDesignProperty(Name, strMsg) Then Return True
        If strMsg <> String.Empty Then MsgBox(strMsg, MsgBoxStyle.OkOnly, Me.Text)
        Return False
    End Function

    ''' <summary>The linked types first, then the others; design properties go to types with a symbol only.</summary>
    Protected Overrides Sub FillLinks(ByVal Name As String)
        Dim oAppID As Integer = ApplicationID()
        Dim oPropID As Integer = mvarDataComponent.GetDesignPropertyID(Name)
        For Each oRow As DataRow In mvarDataComponent.GetComponentTypesLinkedToDesignPropertyWithSubSystem(oAppID, oPropID, mvarIsSubSystem).Rows
            AddLink(CInt(oRow("ComponentTypeID")), CStr(oRow("ComponentType")), True)
        Next
        For Each oRow As DataRow In mvarDataComponent.GetComponentTypesNotLinkedToDesignPropertyWithSubSystem(oAppID, oPropID, mvarIsSubSystem).Rows
            AddLink(CInt(oRow("ComponentTypeID")), CStr(oRow("ComponentType")), False)
        Next
    End Sub
    Protected Overrides Function SetLink(ByVal Name As String, ByVal LinkID As Integer, ByVal Linked As Boolean) As Boolean
        Dim oPropID As Integer = mvarDataComponent.GetDesignPropertyID(Name)
        If Linked Then Return mvarDataComponent.LinkDesignPropertytoComponentType(LinkID, oPropID, mvarDataComponent.GetMaxDesignPropertySortKey(LinkID) + 1)
        Return mvarDataComponent.DeleteDesignPropertyCompTypelink(LinkID, oPropID)
    End Function
End Class
End Namespace

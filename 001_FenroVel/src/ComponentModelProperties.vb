Namespace FenroVel
''' <summary>
''' The model properties of the library (Properties): add, rename, delete (the mandatory ones stay), set
''' each one's data type, unit category, field name, display and user data (and a new one's master list), and link it to
''' component types of an application. The main window opens it for Components (bIncludePorts:
''' types with a symbol), Accessories (types without) and Sub-systems (bIncludeConnections:
''' sub-system types); SelectModelProperty opens it with includeSubSystems, which lists the types
''' of both kinds.
''' </summary>
Public Class ComponentModelProperties
    Inherits ItemListEditor

    Private mvarDataComponent As ComponentData
    Private mvarIncludeSubSystems As Boolean
    Private mvarIncludeConnections As Boolean
    Private mvarIncludePorts As Boolean

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New(ByVal includeSubSystems As Boolean, ByVal bIncludeConnections As Boolean, ByVal bIncludePorts As Boolean)
        mvarIncludeSubSystems = includeSubSystems
        mvarIncludeConnections = bIncludeConnections
        mvarIncludePorts = bIncludePorts
        Me.Name = "ComponentModelProperties"
        Me.Text = "Model Properties"
        lblItems.Text = "Model properties"
        butClose.Visible = includeSubSystems
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
        mvarNewItemName = resManager.GetString("New") & " " & resManager.GetString("Property")
    End Sub

    Private Sub ComponentModelProperties_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mvarDataComponent = New ComponentData("", Nothing)
        ShowLinks("Component types")
        ShowApplications()
        ShowAttributes(cmbDataType, cmbUnitCategory, txtFieldName, chkDisplay, chkUserData, chkMasterList)
    End Sub

    Private Sub ComponentModelProperties_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If mvarDataComponent IsNot Nothing Then mvarDataComponent.Dispose()
        mvarDataComponent = Nothing
    End Sub

    Protected Overrides Function GetItems() As List(Of String)
        Return ColumnValues(mvarDataComponent.GetProperties(), "DisplayName")
    End Function
    Protected Overrides Function ItemExists(ByVal Name As String) As Boolean
        Return mvarDataComponent.GetPropertyID(Name) > 0
    End Function
    ''' <summary>
    ''' A new property's table is made for its data type, with a master list table when it uses one; its internal
    ''' name is its name without spaces, and so is its field name unless one is given. Its attributes are then saved.
    ''' </summary>
    Protected Overrides Function AddItem(ByVal Name As String) As Boolean
        If mvarDataComponent.IsModelPropertyExists(Name.Replace(" ", String.Empty)) Then
            MsgBox(Name & " " & resManager.GetString("AlreadyExistEnterADifferentName"), MsgBoxStyle.OkOnly, Me.Text)
            Return False
        End If
        If mvarDataComponent.InsertModelProperty(cmbDataType.Text, UnitCategoryID(), chkMasterList.Checked, Name) = String.Empty Then Return False
        If txtFieldName.Text.Trim = String.Empty Then txtFieldName.Text = Name.Replace(" ", String.Empty)
        Return UpdateItem(Name, Name)
    End Function
    ''' <summary>A changed data type changes the column of the property's values first; the master list stays as made.</summary>
    Protected Overrides Function UpdateItem(ByVal OldName As String, ByVal Name As String) As Boolean
        Dim oInternalName As String = mvarDataComponent.GetPropertyInternalName(OldName)
        Dim oProperty As DataRow = mvarDataComponent.GetPropertyAttributes(oInternalName).Rows(0)
        If CInt(oProperty("PropertyDataType")) <> DataTypeID() AndAlso Not mvarDataComponent.ModifyDataType(oInternalName, cmbDataType.Text) Then Return False
        Return mvarDataComponent.UpdateModelPropertyAttribute(oInternalName, Name, chkDisplay.Checked, txtFieldName.Text.Trim, chkUserData.Checked, cmbDataType.Text, cmbUnitCategory.Text, CBool(oProperty("UseMasterList")))
    End Function
    Protected Overrides Sub ShowDetails(ByVal Name As String)
        Dim oProperty As DataRow = If(Name = String.Empty, Nothing, mvarDataComponent.GetPropertyAttributes(mvarDataComponent.GetPropertyInternalName(Name)).Rows(0))
        ShowDataType(oProperty?("PropertyDataType"), oProperty?("UnitCategory"))
        txtFieldName.Text = If(oProperty Is Nothing, String.Empty, oProperty("ExternalFieldName").ToString)
        chkDisplay.Checked = oProperty IsNot Nothing AndAlso CBool(oProperty("DisplayProperty"))
        chkUserData.Checked = oProperty IsNot Nothing AndAlso CBool(oProperty("UserData"))
        chkMasterList.Checked = oProperty IsNot Nothing AndAlso CBool(oProperty("UseMasterList"))
        chkMasterList.Enabled = oProperty Is Nothing
    End Sub
    ''' <summary>Model Code, Manufacturer, Description and Model Family are mandatory and stay.</summary>
    Protected Overrides Function DeleteItem(ByVal Name As String) As Boolean
        If mvarDataComponent.IsPropertyMandatory(mvarDataComponent.GetPropertyInternalName(Name)) Then
            MsgBox(Name & " is a mandatory property and cannot be deleted.", MsgBoxStyle.OkOnly, Me.Text)
            Return False
        End If
        Dim strMsg As String = String.Empty
        If mvarDataComponent.DeleteModelProperty(Name, strMsg) Then Return True
        If strMsg <> String.Empty Then MsgBox(strMsg, MsgBoxStyle.OkOnly, Me.Text)
        Return False
    End Function

    Protected Overrides Sub FillLinks(ByVal Name As String)
        Dim oAppID As Integer = ApplicationID()
        Dim oPropID As Integer = mvarDataComponent.GetPropertyID(Name)
        Dim oLinked As List(Of String) = ColumnValues(mvarDataComponent.GetComponentTypesLinkedToModelProperty(oAppID, oPropID), "ComponentTypeID")
        For Each IsSubSystem As Boolean In New Boolean() {False, True}
            If Not mvarIncludeSubSystems AndAlso IsSubSystem <> mvarIncludeConnections Then Continue For
            For Each oRow As DataRow In mvarDataComponent.SearchComponentTypes(oAppID, String.Empty, IsSubSystem).Rows
                ' As in DefineComponentTypes: component types have a symbol, accessory types none.
                If IsSubSystem OrElse mvarIncludeSubSystems OrElse CBool(oRow("HasSymbol")) = mvarIncludePorts Then
                    AddLink(CInt(oRow("ComponentTypeID")), CStr(oRow("ComponentType")), oLinked.Contains(CStr(oRow("ComponentTypeID"))))
                End If
            Next
        Next
    End Sub
    ''' <summary>A linked property goes to the end of the type's property list.</summary>
    Protected Overrides Function SetLink(ByVal Name As String, ByVal LinkID As Integer, ByVal Linked As Boolean) As Boolean
        Dim oPropID As Integer = mvarDataComponent.GetPropertyID(Name)
        If Linked Then Return mvarDataComponent.LinkPropertytoComponentType(LinkID, oPropID, mvarDataComponent.GetMaxSortKey(LinkID) + 1)
        Return mvarDataComponent.DeleteModelPropertyCompTypelink(LinkID, oPropID)
    End Function
End Class
End Namespace

' One editor serves both the model and the design properties of connection lines. It switches
' every data call on mvarIsDesign, which the protected constructor fixes. The overrides answer
' ItemListEditor's list, detail, save, delete and link steps. In the list, a property is known by
' its display name. Each override turns that name into the numeric ID or the internal name the
' matching ConnectionLineData call needs. The data object exists only from Load to FormClosed, so
' the overrides rely on being called between those two events.
Namespace FenroVel
''' <summary>
''' The model properties of connection lines (ConnectionProperty in HyDrawData): add, rename,
''' delete, set each one's data type, unit category and display, and link it to connection types. fConnectionDesignProperties is the same screen
''' on the design properties (ConnectionDesignProperty). Mandatory properties are not deleted.
''' </summary>
Public Class fConnectionModelProperties
    Inherits ItemListEditor

    ''' <summary>
    ''' Created in Load, then disposed and set to Nothing in FormClosed; it is Nothing before Load
    ''' and after close.
    ''' </summary>
    Private mvarConnectionData As ConnectionLineData
    ''' <summary>
    ''' Set once in the constructor; each override uses it to pick between the Design* call and the
    ''' plain one.
    ''' </summary>
    Private mvarIsDesign As Boolean

    ''' <summary>
    ''' resManager is shared and the constructor calls it, so this must run before the first
    ''' instance of either class is built.
    ''' </summary>
    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New(ByVal ShowAsDialog As Boolean)
        Me.New(ShowAsDialog, False)
    End Sub

    ''' <summary>
    ''' Protected, so only fConnectionDesignProperties can build the design mode; Name, Text and the
    ''' label are set before resManager.UpdateFromResourceFile is given the controls and Me.Text.
    ''' </summary>
    Protected Sub New(ByVal ShowAsDialog As Boolean, ByVal IsDesign As Boolean)
        mvarIsDesign = IsDesign
        Me.Name = If(IsDesign, "fConnectionDesignProperties", "fConnectionModelProperties")
        Me.Text = If(IsDesign, "Connection Design Properties", "Connection Model Properties")
        lblItems.Text = If(IsDesign, "Design properties", "Model properties")
        butClose.Visible = ShowAsDialog
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)
        ' With IsDesign False this is the localized "New" string, a space and the localized
        ' "Property" string; with True it is "New", a space and "DesignProperty".
        mvarNewItemName = resManager.GetString("New") & " " & resManager.GetString(If(IsDesign, "DesignProperty", "Property"))
    End Sub

    Private Sub fConnectionModelProperties_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The data object must exist before ShowLinks and ShowAttributes set up the link list and
        ' the data type, unit category and display controls, which UpdateItem and ShowDetails then
        ' read.
        mvarConnectionData = New ConnectionLineData("", Nothing)
        ShowLinks("Connection types")
        ShowAttributes(cmbDataType, cmbUnitCategory, chkDisplay)
    End Sub

    Private Sub fConnectionModelProperties_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Guarded and then cleared, so the handler does not fail if no data object was opened or
        ' it was already disposed.
        If mvarConnectionData IsNot Nothing Then mvarConnectionData.Dispose()
        mvarConnectionData = Nothing
    End Sub

    ''' <summary>
    ''' Maps a display name to the numeric ID the link calls take, from the design or the plain
    ''' property table.
    ''' </summary>
    Private Function PropertyID(ByVal Name As String) As Integer
        Return If(mvarIsDesign, mvarConnectionData.GetDesignPropertyID(Name), mvarConnectionData.GetPropertyID(Name))
    End Function

    ''' <summary>
    ''' The list holds the DisplayName column, so every Name passed to the other overrides is a
    ''' display name.
    ''' </summary>
    Protected Overrides Function GetItems() As List(Of String)
        Return ColumnValues(If(mvarIsDesign, mvarConnectionData.GetDesignProperties(), mvarConnectionData.GetProperties()), "DisplayName")
    End Function
    Protected Overrides Function ItemExists(ByVal Name As String) As Boolean
        Return If(mvarIsDesign, mvarConnectionData.isDesignPropertyExists(Name), mvarConnectionData.isPropertyExists(Name))
    End Function
    ''' <summary>InsertProperty numbers a new text property; it is then given the name and its attributes.</summary>
    Protected Overrides Function AddItem(ByVal Name As String) As Boolean
        ' The insert returns the generated name of the new row; an empty string means the insert
        ' failed, and False is returned without any update.
        Dim oNewName As String = If(mvarIsDesign, mvarConnectionData.InsertDesignProperty(), mvarConnectionData.InsertProperty())
        If oNewName = String.Empty Then Return False
        ' UpdateItem renames the generated row to the typed name and writes the current data type,
        ' unit category and display controls, so a new property starts with whatever those
        ' controls show.
        Return UpdateItem(oNewName, Name)
    End Function
    ''' <summary>
    ''' OldName is a display name, converted to the internal name the Update calls take; the
    ''' attributes always come from the controls, so a rename also rewrites them.
    ''' </summary>
    Protected Overrides Function UpdateItem(ByVal OldName As String, ByVal Name As String) As Boolean
        If mvarIsDesign Then Return mvarConnectionData.UpdateDesignProperty(mvarConnectionData.GetDesignPropertyInternalName(OldName), Name, DataTypeID(), UnitCategoryID(), chkDisplay.Checked)
        Return mvarConnectionData.UpdateProperty(mvarConnectionData.GetPropertyInternalName(OldName), Name, DataTypeID(), UnitCategoryID(), chkDisplay.Checked)
    End Function
    Protected Overrides Sub ShowDetails(ByVal Name As String)
        Dim oProperty As DataRow = Nothing
        ' Linear scan over every row; if names repeat, the last match wins, and with no match
        ' oProperty stays Nothing.
        For Each oRow As DataRow In If(mvarIsDesign, mvarConnectionData.GetDesignProperties(), mvarConnectionData.GetProperties()).Rows
            If CStr(oRow("DisplayName")) = Name Then oProperty = oRow
        Next
        ' With no matching row, the null-conditional passes Nothing for both values, and the
        ' display box below is cleared.
        ShowDataType(oProperty?("PropertyDataType"), oProperty?("UnitCategory"))
        chkDisplay.Checked = oProperty IsNot Nothing AndAlso CBool(oProperty("DisplayProperty"))
    End Sub
    ''' <summary>DeleteProperty leaves the links, so they are removed first.</summary>
    Protected Overrides Function DeleteItem(ByVal Name As String) As Boolean
        ' The mandatory check comes first, so a mandatory property keeps its links as well as its
        ' row.
        If If(mvarIsDesign, mvarConnectionData.IsConnDesignPropManadatory(Name), mvarConnectionData.IsConnPropManadatory(Name)) Then
            MsgBox(Name & " is a mandatory property and cannot be deleted.", MsgBoxStyle.OkOnly, Me.Text)
            Return False
        End If
        ' The ID is read while the property still exists, because both the link query and SetLink
        ' look it up by name.
        Dim oPropID As Integer = PropertyID(Name)
        ' ColumnValues returns strings, hence CInt. Passing False sends each linked type through
        ' SetLink's delete-link branch.
        For Each oTypeID As String In ColumnValues(If(mvarIsDesign, mvarConnectionData.GetConnecTypesWithDesignProperty(oPropID), mvarConnectionData.GetConnecTypesWithProperty(oPropID)), "ConnectionTypeId")
            SetLink(Name, CInt(oTypeID), False)
        Next
        ' The row is deleted by display name, after all its links are gone.
        Return If(mvarIsDesign, mvarConnectionData.DeleteDesignProperty(Name), mvarConnectionData.DeleteProperty(Name))
    End Function

    ''' <summary>
    ''' Lists every connection type and checks the ones already linked to this property.
    ''' </summary>
    Protected Overrides Sub FillLinks(ByVal Name As String)
        Dim oPropID As Integer = PropertyID(Name)
        For Each oRow As DataRow In mvarConnectionData.GetConnectionTypes().Rows
            Dim oTypeID As Integer = CInt(oRow("ConnectionTypeID"))
            AddLink(oTypeID, CStr(oRow("ConnectionType")), If(mvarIsDesign, mvarConnectionData.IsDesignPropertyLinkedToConnectionType(oTypeID, oPropID), mvarConnectionData.IsPropertyLinkedToConnectionType(oTypeID, oPropID)))
        Next
    End Sub
    ''' <summary>A linked property goes to the end of the connection type's list.</summary>
    Protected Overrides Function SetLink(ByVal Name As String, ByVal LinkID As Integer, ByVal Linked As Boolean) As Boolean
        ' The sort key is the type's current maximum plus one; for example, a type whose keys go
        ' up to 3 gets this property at 4.
        Dim oPropID As Integer = PropertyID(Name)
        If mvarIsDesign Then
            If Linked Then Return mvarConnectionData.LinkDesignPropertyToConnectionType(LinkID, oPropID, mvarConnectionData.GetMaxDesignPropSortKey(LinkID) + 1)
            Return mvarConnectionData.DeleteConnectionDesignPropertylink(LinkID, oPropID)
        End If
        If Linked Then Return mvarConnectionData.LinkPropertytoConnectionType(LinkID, oPropID, mvarConnectionData.GetMaxSortKey(LinkID) + 1)
        Return mvarConnectionData.DeleteConnectionPropertylink(LinkID, oPropID)
    End Function
End Class

''' <summary>The design properties of connection lines: fConnectionModelProperties on ConnectionDesignProperty.</summary>
Public Class fConnectionDesignProperties
    Inherits fConnectionModelProperties

    ''' <summary>
    ''' Calls the protected constructor with IsDesign True; everything else is inherited.
    ''' </summary>
    Public Sub New(ByVal ShowAsDialog As Boolean)
        MyBase.New(ShowAsDialog, True)
    End Sub
End Class
End Namespace

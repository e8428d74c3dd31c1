' Lets the user choose one displayable property of a component, external port or connection line,
' switching between design and model properties with two radio buttons. The constructor picks the
' data object from the item type and localizes the controls through the shared resource manager,
' so SetResourceManager must be called first. The list is rebuilt whenever a radio button changes,
' and the clicked item's text is exposed through SelcectedProperty along with whether design
' properties were shown.
Imports VestLocalization

Namespace FenroVel
Public Class SelectPropertyToDisplay

    Private itemType As HyDrawSystem.Utilities.EnumItemType
    Private SelectedProperties As ListBox.ObjectCollection
    ''' <summary>
    ''' Held as Object so the three data types are used through late binding; each must provide
    ''' GetDisplayableDesignProperties, GetDisplayableModelProperties and Dispose.
    ''' </summary>
    Private mvarDataObject As Object
    Private mvarSelProperty As String
    Private mvarisDesignProperty As Boolean
    Private ShowNoneOption As Boolean
    Private Shared resManager As ResManager

    Public Shared Sub SetResourceManager(ByVal oResourceManager As ResManager)
        resManager = oResourceManager
    End Sub

#Region "PopulateList"
    Private Sub PopulateLsit()
        If Me.mvarDataObject IsNot Nothing Then
            Dim ModelPropertiesTable As DataTable
            If Me.rbDesignProp.Checked Then
                ModelPropertiesTable = mvarDataObject.GetDisplayableDesignProperties
            Else
                ModelPropertiesTable = mvarDataObject.GetDisplayableModelProperties
            End If
            lbProperties.Items.Clear()
            ' Sorting is on only while names are added, then turned off so the optional "None"
            ' entry inserted at index 0 stays first instead of being sorted among the names.
            lbProperties.Sorted = True
            For i As Integer = 0 To ModelPropertiesTable.Rows.Count - 1
                lbProperties.Items.Add(ModelPropertiesTable.Rows(i).Item("DisplayName").ToString())
            Next
            lbProperties.Sorted = False
            If Me.ShowNoneOption Then
                lbProperties.Items.Insert(0, "None")
            End If
        End If
    End Sub

#End Region
#Region "Dispose"
    Private Sub SelectPropertyToDisplay_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyClass.FormClosed
        If Me.mvarDataObject IsNot Nothing Then
            Me.mvarDataObject.Dispose()
            Me.mvarDataObject = Nothing
        End If
    End Sub
#End Region

    Private Sub SelectDesignProperty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.PopulateLsit()
        ' Changing the check raises CheckedChanged, which records the flag and repopulates the
        ' list with design properties.
        If Me.mvarisDesignProperty Then
            Me.rbDesignProp.Checked = True
        End If
    End Sub

#Region "Public Methods and Properties"
    Public ReadOnly Property isDesignProperty() As Boolean
        Get
            Return Me.mvarisDesignProperty
        End Get
    End Property

    Public ReadOnly Property SelcectedProperty() As String
        Get
            Return Me.mvarSelProperty
        End Get
    End Property
    Private Sub rbModelProp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbModelProp.CheckedChanged, rbDesignProp.CheckedChanged
        Me.mvarisDesignProperty = Me.rbDesignProp.Checked
        PopulateLsit()
    End Sub

    Private Sub lbProperties_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbProperties.SelectedIndexChanged
        ' Takes the selected item's text, so choosing the "None" entry yields the string "None".
        Me.mvarSelProperty = lbProperties.Text
    End Sub

    Public Sub New(ByVal ShowNone As Boolean, ByVal ForItem As HyDrawSystem.Utilities.EnumItemType, ByVal isDesignProp As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ShowNoneOption = ShowNone
        Me.itemType = ForItem
        If Me.itemType = HyDrawSystem.Utilities.EnumItemType.Component Then
            Me.mvarDataObject = New ComponentData("", Nothing)
        ElseIf itemType = HyDrawSystem.Utilities.EnumItemType.ExternalPort Then
            Me.mvarDataObject = New ExternalPortData("", Nothing)
        Else
            ' Any item type other than Component or ExternalPort falls back to connection line
            ' data.
            Me.mvarDataObject = New ConnectionLineData("", Nothing)
        End If
        mvarisDesignProperty = isDesignProp
        resManager.UpdateFromResourceFile(Me.Controls, Me.Text)

    End Sub

#End Region

    Private Sub butOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOK.Click

    End Sub

  
End Class
End Namespace

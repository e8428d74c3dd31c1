' Edits one library model in three stacked grids: application and type, the model's properties,
' and its linked accessories. ShowModelProperties loads a stored model and PrepareGUIForNewModel
' sets up an empty one; SaveModel or SaveAsNewModel then writes it. Each editable value has a
' snapshot in InitalValue, taken when a grid is filled. HasChanges compares against that snapshot,
' and AcceptChanges renews it only after a successful save. mvarIsNewModel records which of the
' two loaders ran last, and it decides whether choosing another type reloads the property grid.
Imports HyDrawSystem

Namespace FenroVel
''' <summary>
''' Edits the data of one model (component or sub-system): a Type grid (application and component
''' type), the model properties of that type, and, for models with symbols, the accessories linked
''' to it. ManageModelData, fAddNewAccessory and the symbol library screen use it. Saving goes
''' through ComponentData (UpdateComponentData for a shown model, InsertCompData for a new one).
''' </summary>
Public Class EditModelProperties
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Shared by every instance, so SetResourceManager changes the captions and messages of all of
    ''' these controls at once.
    ''' </summary>
    Private Shared resManager As VestLocalization.ResManager = New VestLocalization.ResManager
    ''' <summary>
    ''' Read when the Type grid and its type list are built. PrepareGUIForNewModel overwrites this
    ''' and mvarModelWithSymbol, but ShowModelProperties keeps whatever was set before.
    ''' </summary>
    Private mvarIsSubSystem As Boolean = False
    Private mvarModelWithSymbol As Boolean = True
    ''' <summary>
    ''' Read only when ShowTypeProperties builds the grid, so changing it later has no effect on a
    ''' grid already shown.
    ''' </summary>
    Private mvarAllowChangeComponentType As Boolean = True
    Private mvarIsNewModel As Boolean = False
    ''' <summary>
    ''' WithEvents, so assigning a new Properties object moves the change handler to it; Clear sets
    ''' it to Nothing, which takes the type grid out of change and required-data checks.
    ''' </summary>
    Private WithEvents mvarTypeProperties As Properties

    Friend WithEvents PropGridType As Editproperties
    Friend WithEvents PanelTypeGridSpace As Panel
    Friend WithEvents PropGridModelProperties As Editproperties
    Friend WithEvents PanelAccessoriesSapce As Panel
    Friend WithEvents PropGridAccessories As Editproperties

    Public Shared Sub SetResourceManager(ByVal oResourceManager As VestLocalization.ResManager)
        resManager = oResourceManager
    End Sub

    Public Sub New()
        PropGridType = NewGrid("PropGridType", "Type")
        PanelTypeGridSpace = New Panel With {.Name = "PanelTypeGridSpace", .Dock = DockStyle.Top, .Height = 6}
        PropGridModelProperties = NewGrid("PropGridModelProperties", "Model Properties")
        PanelAccessoriesSapce = New Panel With {.Name = "PanelAccessoriesSapce", .Dock = DockStyle.Top, .Height = 6}
        PropGridAccessories = NewGrid("PropGridAccessories", "Accessories")
        ' Docked controls stack from the last added, so the Type grid is added last to be on top.
        Me.Controls.Add(PropGridAccessories)
        Me.Controls.Add(PanelAccessoriesSapce)
        Me.Controls.Add(PropGridModelProperties)
        Me.Controls.Add(PanelTypeGridSpace)
        Me.Controls.Add(PropGridType)
        Me.Name = "EditModelProperties"
        Me.Size = New Size(300, 420)
    End Sub

    Private Function NewGrid(ByVal GridName As String, ByVal GridCaption As String) As Editproperties
        Dim oGrid As New Editproperties()
        oGrid.Name = GridName
        oGrid.Caption = GridCaption
        oGrid.CaptionFontBold = False
        oGrid.Dock = DockStyle.Top
        oGrid.AutoSizeMode = AutoSizeMode.GrowAndShrink
        oGrid.InitialColumnWidth = 150
        oGrid.DeleteButtonVisible = False
        oGrid.FetchButtonVisible = False
        oGrid.IncludeinPartListVisible = False
        oGrid.NewButtonVisible = False
        oGrid.NoteButtonVisible = False
        oGrid.SaveButtonVisible = False
        Return oGrid
    End Function

#Region "Properties"
    Public Property IsSubSystem() As Boolean
        Get
            Return mvarIsSubSystem
        End Get
        Set(ByVal value As Boolean)
            mvarIsSubSystem = value
        End Set
    End Property

    Public Property ModelWithSymbol() As Boolean
        Get
            Return mvarModelWithSymbol
        End Get
        Set(ByVal value As Boolean)
            mvarModelWithSymbol = value
        End Set
    End Property

    ''' <summary>
    ''' False makes the Type grid read-only, for callers that fix the component type.
    ''' </summary>
    Public Property AllowChangeComponentType() As Boolean
        Get
            Return mvarAllowChangeComponentType
        End Get
        Set(ByVal value As Boolean)
            mvarAllowChangeComponentType = value
        End Set
    End Property

    Public Property AccessoriesGridVisible() As Boolean
        Get
            Return PropGridAccessories.Visible
        End Get
        Set(ByVal value As Boolean)
            PropGridAccessories.Visible = value
            PanelAccessoriesSapce.Visible = value
        End Set
    End Property

    Public Property TypeGridVisible() As Boolean
        Get
            Return PropGridType.Visible
        End Get
        Set(ByVal value As Boolean)
            PropGridType.Visible = value
            PanelTypeGridSpace.Visible = value
        End Set
    End Property
#End Region

    Private Function GetUnitType() As HyDrawSystem.Utilities.EnumUnitType
        Dim oGenData As New HyDrawGenData("", Nothing)
        Try
            Return oGenData.GetCurrentDataUnitType
        Finally
            oGenData.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Builds the Type grid: the application and the component type, each chosen from a list.
    ''' </summary>
    Private Sub ShowTypeProperties(ByVal Application As String, ByVal ComponentType As String)
        Dim oGenData As New HyDrawGenData("", Nothing)
        Dim oApplications As New List(Of String)
        Dim oTable As DataTable = oGenData.GetApplications
        For i As Integer = 0 To oTable.Rows.Count - 1
            oApplications.Add(oTable.Rows(i)(0).ToString)
        Next
        oGenData.Dispose()

        Dim oProps As New Properties
        Dim oApplication As New PropertySpec("Application", resManager.GetString("Application"), Application, True, oApplications.ToArray)
        Dim oTypeName As String = If(mvarIsSubSystem, resManager.GetString("SubSystemType"), resManager.GetString("ComponentType"))
        Dim oComponentType As New PropertySpec("ComponentType", oTypeName, ComponentType, True, GetComponentTypeList(Application))
        For Each oSpec As PropertySpec In New PropertySpec() {oApplication, oComponentType}
            oSpec.ExclusiveList = True
            ' Both entries follow AllowChangeComponentType. Setting InitalValue here makes a
            ' freshly shown grid report no changes.
            oSpec.IsReadonly = Not mvarAllowChangeComponentType
            oSpec.InitalValue = oSpec.Value
            oProps.AddProperty(oSpec)
        Next
        mvarTypeProperties = oProps
        PropGridType.SelectedObject = oProps
    End Sub

    ''' <summary>
    ''' The component types of an application that fit this control: sub-system types, or the
    ''' types whose symbol flag matches ModelWithSymbol.
    ''' </summary>
    Private Function GetComponentTypeList(ByVal Application As String) As String()
        Dim oGenData As New HyDrawGenData("", Nothing)
        Dim oData As New ComponentData("", Nothing)
        Dim oTypes As New List(Of String)
        Try
            Dim oTable As DataTable = oData.GetComponentType(oGenData.GetApplicationID(Application), mvarIsSubSystem, "")
            For i As Integer = 0 To oTable.Rows.Count - 1
                ' Column 1 holds the type name and column 2 a flag compared with ModelWithSymbol.
                ' For example, with ModelWithSymbol True a row flagged False is skipped;
                ' sub-system lists keep every row.
                If mvarIsSubSystem OrElse CBool(oTable.Rows(i)(2)) = mvarModelWithSymbol Then oTypes.Add(oTable.Rows(i)(1).ToString)
            Next
        Finally
            oData.Dispose()
            oGenData.Dispose()
        End Try
        Return oTypes.ToArray
    End Function

    Private Sub mvarTypeProperties_PropertyValueChanged(ByVal sender As Object, ByVal e As PropertyValueChangedEventArgs) Handles mvarTypeProperties.PropertyValueChanged
        ' Ignores events that name no property.
        If e.PropertyChanged Is Nothing Then Exit Sub
        If e.PropertyChanged.InternalName = "Application" Then
            ' Another application has other component types.
            mvarTypeProperties.Item("ComponentType").SelectionList = GetComponentTypeList(e.PropertyChanged.Value)
            ' Emptying the type makes IsRequiredDataPresent block any save until a type of the new
            ' application is chosen; the emptied value also counts as a change if a type was shown
            ' before.
            mvarTypeProperties.Item("ComponentType").Value = String.Empty
            PropGridType.propgrid.Refresh()
        ElseIf e.PropertyChanged.InternalName = "ComponentType" AndAlso mvarIsNewModel Then
            ' A new model takes the model properties of the type chosen, as in PrepareGUIForNewModel.
            ShowNewModelProperties(mvarTypeProperties.Item("Application").Value, e.PropertyChanged.Value)
        End If
    End Sub

    ''' <summary>
    ''' Reuses the caller's ComponentData and leaves its disposal to the caller. A hidden grid skips
    ''' the query and only drops its old content.
    ''' </summary>
    Private Sub ShowAccessories(ByVal ModelCodeID As Integer, ByVal oData As ComponentData)
        If Not PropGridAccessories.Visible Then
            PropGridAccessories.SelectedObject = Nothing
            Exit Sub
        End If
        Dim oProps As New Properties
        Dim oTable As DataTable = oData.GetLinkAccessoryData(ModelCodeID)
        For i As Integer = 0 To oTable.Rows.Count - 1
            ' Each row becomes a read-only entry named Accessory0, Accessory1 and so on, captioned
            ' with the model code. A row with Qty 2 and Description Valve shows "2 x Valve".
            Dim oSpec As New PropertySpec("Accessory" & i, oTable.Rows(i)("ModelCode").ToString, oTable.Rows(i)("Qty").ToString & " x " & oTable.Rows(i)("Description").ToString)
            oSpec.IsReadonly = True
            oSpec.InitalValue = oSpec.Value
            oProps.AddProperty(oSpec)
        Next
        PropGridAccessories.SelectedObject = oProps
    End Sub

    Public Sub Clear()
        ' With the type grid gone, IsAnyChange checks nothing there and SaveAsNewModel returns
        ' False until a loader runs again.
        mvarTypeProperties = Nothing
        PropGridType.SelectedObject = Nothing
        PropGridModelProperties.SelectedObject = Nothing
        PropGridAccessories.SelectedObject = Nothing
    End Sub

    ''' <summary>
    ''' Shows a stored model: its application and type, its property values in the current units,
    ''' and its accessories.
    ''' </summary>
    Public Sub ShowModelProperties(ByVal ModelCode As String)
        Dim oData As New ComponentData("", Nothing)
        Try
            ' A stored model must not reload its property grid when its type is changed; SaveModel
            ' writes the new type instead.
            mvarIsNewModel = False
            Dim oModelCodeID As Integer = oData.getModelCodeIDbyModelCode(ModelCode)
            ShowTypeProperties(oData.GetModelApplicationName(oModelCodeID), oData.GetModelComponentType(oModelCodeID))
            ' Values come in the data's current unit type, the same one SaveModel passes back when
            ' writing.
            PropGridModelProperties.SelectedObject = oData.GetModelProperties(ModelCode, GetUnitType())
            ShowAccessories(oModelCodeID, oData)
        Finally
            oData.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the empty properties of a new model of the given application and component type.
    ''' </summary>
    Public Sub PrepareGUIForNewModel(ByVal Application As String, ByVal ComponentType As String, ByVal IsSubSystem As Boolean, ByVal ModelWithSymbol As Boolean)
        mvarIsSubSystem = IsSubSystem
        mvarModelWithSymbol = ModelWithSymbol
        ' Set before the grids are built, so a later type change in the grid reloads the property
        ' grid through the change handler.
        mvarIsNewModel = True
        ShowTypeProperties(Application, ComponentType)
        ShowNewModelProperties(Application, ComponentType)
        ' A new model has no accessories yet.
        PropGridAccessories.SelectedObject = Nothing
    End Sub

    Private Sub ShowNewModelProperties(ByVal Application As String, ByVal ComponentType As String)
        Dim oData As New ComponentData("", Nothing)
        Try
            Dim oProps As Properties = oData.GetPropertiesInsertSymbol(ComponentType, Application, GetUnitType())
            For i As Integer = 0 To oProps.PropertyCount - 1
                ' Marks the template's defaults as unchanged, so IsAnyChange stays False until the
                ' user edits a value.
                oProps.Item(i).InitalValue = oProps.Item(i).Value
            Next
            PropGridModelProperties.SelectedObject = oProps
        Finally
            oData.Dispose()
        End Try
    End Sub

    Public Function oReturnModelData() As Properties
        ' Returns what the model grid holds, or Nothing after Clear.
        Return PropGridModelProperties.SelectedObject
    End Function

    Private Shared Function HasChanges(ByVal oProps As Properties) As Boolean
        If oProps Is Nothing Then Return False
        For i As Integer = 0 To oProps.PropertyCount - 1
            ' A VB string comparison treats Nothing as equal to "", so an entry going from Nothing
            ' to empty is not a change.
            If oProps.Item(i).Value <> oProps.Item(i).InitalValue Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Run only after a successful write, so the saved values become the new baseline.
    ''' </summary>
    Private Shared Sub AcceptChanges(ByVal oProps As Properties)
        If oProps Is Nothing Then Exit Sub
        For i As Integer = 0 To oProps.PropertyCount - 1
            oProps.Item(i).InitalValue = oProps.Item(i).Value
        Next
    End Sub

    Public Function IsAnyChange() As Boolean
        ' The model grid is checked first; OrElse skips the type grid once a change is found.
        Return HasChanges(PropGridModelProperties.SelectedObject) OrElse HasChanges(mvarTypeProperties)
    End Function

    ''' <summary>
    ''' Checks the data a model needs before it is written: an application and a type, and a value
    ''' for each mandatory property.
    ''' </summary>
    Private Function IsRequiredDataPresent(ByVal oData As ComponentData, ByVal oProps As Properties, ByVal ShowPrompt As Boolean) As Boolean
        Dim oMissing As String = String.Empty
        ' Every type-grid entry is required. Only the first empty one is reported, and it is
        ' reported before any model property.
        If mvarTypeProperties IsNot Nothing Then
            For i As Integer = 0 To mvarTypeProperties.PropertyCount - 1
                If mvarTypeProperties.Item(i).Value Is Nothing OrElse mvarTypeProperties.Item(i).Value.Trim = String.Empty Then
                    oMissing = mvarTypeProperties.Item(i).Name
                    Exit For
                End If
            Next
        End If
        If oMissing = String.Empty Then
            For i As Integer = 0 To oProps.PropertyCount - 1
                Dim oSpec As PropertySpec = oProps.Item(i)
                ' Model properties are required only where IsPropertyMandatory says so for their
                ' internal name.
                If (oSpec.Value Is Nothing OrElse oSpec.Value.Trim = String.Empty) AndAlso oData.IsPropertyMandatory(oSpec.InternalName) Then
                    oMissing = oSpec.Name
                    Exit For
                End If
            Next
        End If
        If oMissing = String.Empty Then Return True
        ' The message is the localized "Enter" text, the caption of the first missing entry and a
        ' full stop. It reads ParentForm.Text, so a prompt needs the control to sit on a form.
        If ShowPrompt Then MsgBox(resManager.GetString("Enter") & " " & oMissing & ".", MsgBoxStyle.OkOnly, Me.ParentForm.Text)
        Return False
    End Function

    ''' <summary>
    ''' Writes the shown model. A changed model code must not be used by another model; a changed
    ''' application or type is written first.
    ''' </summary>
    Public Function SaveModel(ByRef ModelCodeID As Integer, ByVal ShowPromptForRequiredData As Boolean) As Boolean
        ' ModelCodeID is ByRef but only read here.
        Dim oProps As Properties = PropGridModelProperties.SelectedObject
        ' Nothing is shown, so there is nothing to write.
        If oProps Is Nothing Then Return False
        Dim oData As New ComponentData("", Nothing)
        Dim oGenData As New HyDrawGenData("", Nothing)
        Try
            If Not IsRequiredDataPresent(oData, oProps, ShowPromptForRequiredData) Then Return False
            If oProps.PropertyExists("ModelCode") Then
                Dim oModelCode As PropertySpec = oProps.Item("ModelCode")
                ' The check runs only when the code was edited, because an unchanged code already
                ' belongs to this model and would always be found.
                If oModelCode.Value <> oModelCode.InitalValue AndAlso oData.IsModelCodeExists(oModelCode.Value) Then
                    MsgBox(oModelCode.Value & " " & resManager.GetString("AlreadyExistsInTheLibrary"), MsgBoxStyle.OkOnly, Me.ParentForm.Text)
                    Return False
                End If
            End If
            ' A change to either the application or the type rewrites both, and it does so before
            ' the component data is written.
            If HasChanges(mvarTypeProperties) Then
                Dim oApplicationID As Integer = oGenData.GetApplicationID(mvarTypeProperties.Item("Application").Value)
                oData.UpdateModelApplication(CStr(ModelCodeID), oApplicationID)
                oData.UpdateModelComponentType(CStr(ModelCodeID), oData.GetCompTypeIDFromCompType(mvarTypeProperties.Item("ComponentType").Value, oApplicationID))
            End If
            Dim oMessage As String = String.Empty
            ' On failure the message filled in by UpdateComponentData is shown. Returning before
            ' AcceptChanges leaves the edits marked as changed.
            If Not oData.UpdateComponentData(oProps, ModelCodeID, oMessage, GetUnitType()) Then
                MsgBox(oMessage, MsgBoxStyle.OkOnly, Me.ParentForm.Text)
                Return False
            End If
        Finally
            oGenData.Dispose()
            oData.Dispose()
        End Try
        AcceptChanges(oProps)
        AcceptChanges(mvarTypeProperties)
        Return True
    End Function

    ''' <summary>
    ''' Adds the shown properties as a new model of the type in the Type grid and returns its ID.
    ''' </summary>
    Public Function SaveAsNewModel(ByRef ModelCodeID As Integer) As Boolean
        Dim oProps As Properties = PropGridModelProperties.SelectedObject
        If oProps Is Nothing OrElse mvarTypeProperties Is Nothing Then Return False
        Dim oData As New ComponentData("", Nothing)
        Dim oGenData As New HyDrawGenData("", Nothing)
        Try
            ' Unlike SaveModel, this always prompts for missing data.
            If Not IsRequiredDataPresent(oData, oProps, True) Then Return False
            Dim oModelCode As String = If(oProps.PropertyExists("ModelCode"), oProps.Item("ModelCode").Value, Nothing)
            ' A new model needs a model code even if the property is not mandatory, because the
            ' new ID is looked up by that code afterwards.
            If oModelCode Is Nothing OrElse oModelCode.Trim = String.Empty Then
                MsgBox(resManager.GetString("Enter") & " " & resManager.GetString("ModelCode") & ".", MsgBoxStyle.OkOnly, Me.ParentForm.Text)
                Return False
            End If
            ' Checked unconditionally, because a new model owns no code yet.
            If oData.IsModelCodeExists(oModelCode) Then
                MsgBox(oModelCode & " " & resManager.GetString("AlreadyExistsInTheLibrary"), MsgBoxStyle.OkOnly, Me.ParentForm.Text)
                Return False
            End If
            Dim oApplicationID As Integer = oGenData.GetApplicationID(mvarTypeProperties.Item("Application").Value)
            Dim oCompTypeID As Integer = oData.GetCompTypeIDFromCompType(mvarTypeProperties.Item("ComponentType").Value, oApplicationID)
            ' A failed insert returns False without a message here and leaves ModelCodeID
            ' unchanged.
            If Not oData.InsertCompData(oProps, oCompTypeID, oApplicationID, GetUnitType()) Then Return False
            ' The new ID reaches the caller through the ByRef parameter.
            ModelCodeID = oData.getModelCodeIDbyModelCode(oModelCode)
        Finally
            oGenData.Dispose()
            oData.Dispose()
        End Try
        AcceptChanges(oProps)
        AcceptChanges(mvarTypeProperties)
        Return True
    End Function
End Class
End Namespace

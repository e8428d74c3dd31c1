Namespace FenroVel
''' <summary>
''' A property grid panel for the properties of one connection line. fManageConnectionLines puts a
''' HyDrawSystem.Properties into propgrid.SelectedObject and asks IsAnyChange before it leaves a
''' row.
''' </summary>
Public Class ucPropertyGrid
    Inherits System.Windows.Forms.UserControl

    Private mvarPropGrid As PropertyGrid

    Public Sub New()
        mvarPropGrid = New PropertyGrid()
        mvarPropGrid.Dock = DockStyle.Fill
        mvarPropGrid.ToolbarVisible = False
        mvarPropGrid.HelpVisible = False
        mvarPropGrid.PropertySort = PropertySort.NoSort
        Me.Controls.Add(mvarPropGrid)
    End Sub

    Public ReadOnly Property propgrid() As PropertyGrid
        Get
            Return mvarPropGrid
        End Get
    End Property

    ''' <summary>
    ''' True when a property shown in the grid holds another value than the one it was loaded with.
    ''' </summary>
    Public Function IsAnyChange() As Boolean
        Dim oProperties As HyDrawSystem.Properties = TryCast(mvarPropGrid.SelectedObject, HyDrawSystem.Properties)
        If oProperties Is Nothing Then Return False
        For i As Integer = 0 To oProperties.PropertyCount - 1
            If oProperties.Item(i).Value <> oProperties.Item(i).InitalValue Then Return True
        Next
        Return False
    End Function
End Class
End Namespace

Imports System.Data.OleDb
Imports HyDrawSystem
Imports HyDrawSystem.Utilities

Namespace FenroVel
''' <summary>
''' The data of a new subsystem: its type (Category) and its model properties, which are the
''' mandatory model properties of ComponentData. The unit system is the one of HyDrawData.
''' </summary>
Public Class SubSystemsData
    Implements IDisposable
    Public oConn As OleDbConnection
    Private mvarComponentData As ComponentData
    Private mvarHyDrawGenData As HyDrawGenData

    Sub New(ByVal DataFolder As String, ByVal SubSystemFolder As String, ByVal HydrawUtility As Object, Optional ByVal Mode As Integer = 0)
        mvarComponentData = New ComponentData(DataFolder, HydrawUtility)
        mvarHyDrawGenData = New HyDrawGenData(DataFolder, HydrawUtility)
        oConn = mvarComponentData.oConn
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mvarComponentData.Dispose()
        mvarHyDrawGenData.Dispose()
        oConn = Nothing
    End Sub

    Public Function GetCurrentDataUnitType() As EnumUnitType
        Return mvarHyDrawGenData.GetCurrentDataUnitType
    End Function
    Public Sub SetCurrentUnit(ByVal UnitType As EnumUnitType)
        mvarHyDrawGenData.SetCurrentUnit(UnitType)
    End Sub
    Public Function IsModelCodeExist(ByVal ModelCode As String) As Boolean
        Return mvarComponentData.IsModelCodeExists(ModelCode)
    End Function

    ''' <summary>
    ''' The mandatory model properties of a subsystem of the application, empty; TypeProperties gets
    ''' the subsystem type, whose Category is picked from the master list.
    ''' </summary>
    Public Function GetHyDrawSubSystemProperties(ByVal Application As String, ByRef TypeProperties As Properties, ByVal UnitType As EnumUnitType) As Properties
        TypeProperties = New Properties
        Dim oCategory As New PropertySpec("Category", "Category")
        oCategory.ValueFromMasterList = True
        oCategory.Value = String.Empty
        TypeProperties.AddProperty(oCategory)

        Dim oProps As New Properties
        Dim oMandatory As DataTable = mvarComponentData.GetMandatoryProperties()
        For Each oRow As DataRow In oMandatory.Rows
            Dim oSpec As New PropertySpec(oRow("InternalName").ToString, oRow("DisplayName").ToString)
            oSpec.Value = String.Empty
            oSpec.ValueFromMasterList = CBool(oRow("UseMasterList"))
            oProps.AddProperty(oSpec)
        Next
        Return oProps
    End Function

    ''' <summary>False with the name of the first mandatory property that has no value.</summary>
    Public Function ValidateForRequiredData(ByVal SubSystemProperties As Properties, ByRef MissingName As String) As Boolean
        For Each oSpec As PropertySpec In SubSystemProperties
            If oSpec.Value Is Nothing OrElse oSpec.Value.ToString.Trim = String.Empty Then
                MissingName = oSpec.Name
                Return False
            End If
        Next
        Return True
    End Function
End Class
End Namespace

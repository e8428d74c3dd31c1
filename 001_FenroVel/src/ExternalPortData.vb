' Reads and writes external port data and port display formats through one HyDrawGenData instance,
' which owns the database connection and turns errors in Execute into a logged False. Port
' property specs are built from PortProperty rows, and each property with a unit category gets the
' default unit of that category in the requested unit system added to its name. The insert-symbol
' variant then turns the port size into a pick list of the existing sizes. A display format is a
' header row in PortDisplayProperties, keyed by PropertyID, plus entries in
' PortDisplayPropertyInfo, keyed by the header ID and PropIndex, so a header's entries are removed
' before the header itself. Lookups return 0 or an empty string when no row matches.
Imports System.Data.OleDb
Imports HyDrawSystem
Imports HyDrawSystem.Utilities

Namespace FenroVel
''' <summary>
''' The external port data of HyDrawData.mdb, opened like ConnectionLineData: the ports
''' (ExternalPort), their property definitions (PortProperty, PortDesignProperty), the port types
''' (PortType) and the port display formats (PortDisplayProperties, PortDisplayPropertyInfo) that
''' the display-format screens edit through the same calls as on ComponentData and
''' ConnectionLineData.
''' </summary>
Public Class ExternalPortData
    Implements IDisposable
    ''' <summary>
    ''' Same object as mvarHyDrawGenData.oConn, exposed for callers; this class neither opens nor
    ''' closes it directly.
    ''' </summary>
    Public oConn As OleDbConnection
    ''' <summary>
    ''' Owned by this instance: created in New and disposed in Dispose, and its Dispose closes the
    ''' shared connection.
    ''' </summary>
    Dim mvarHyDrawGenData As HyDrawGenData
    Private disposed As Boolean = False

    ''' <summary>
    ''' An empty DataFolder and a missing HydrawUtility are resolved inside HyDrawGenData. If
    ''' opening fails, HyDrawGenData shows a message instead of throwing, so construction still
    ''' succeeds with a connection that is not open.
    ''' </summary>
    Sub New(Optional ByVal DataFolder As String = "", Optional ByVal HydrawUtility As Object = Nothing, Optional ByVal Mode As Integer = 0)
        ' The connection settings are those of ConnectionLineData: the same HyDrawData library.
        mvarHyDrawGenData = New HyDrawGenData(DataFolder, HydrawUtility)
        oConn = mvarHyDrawGenData.oConn
    End Sub

    ''' <summary>
    ''' Disposing HyDrawGenData closes the connection, and oConn is cleared because it referred to
    ''' that same connection. A second call is harmless because HyDrawGenData skips the close once
    ''' its own oConn is Nothing.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed AndAlso disposing Then Me.disposed = True
        If mvarHyDrawGenData IsNot Nothing Then mvarHyDrawGenData.Dispose()
        oConn = Nothing
    End Sub
    Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' ExecuteScalar gives Nothing when no row matches, and GetValue maps a database null to
    ''' Nothing, so both cases come back as an empty string.
    ''' </summary>
    Private Function GetText(ByVal sql As String, ByVal ParamArray values() As Object) As String
        Dim value As Object = mvarHyDrawGenData.GetValue(sql, values)
        If value Is Nothing Then Return String.Empty
        Return value.ToString
    End Function
    ''' <summary>
    ''' The table name is concatenated into the SQL, so callers pass only the fixed names
    ''' PortProperty and PortDesignProperty. A missing property, a null category or category 0 means
    ''' the property has no unit and yields an empty string; otherwise the result is the default
    ''' unit of that category in UnitType.
    ''' </summary>
    Private Function GetUnits(ByVal table As String, ByVal InternalName As String, ByVal UnitType As EnumUnitType) As String
        Dim value As Object = mvarHyDrawGenData.GetValue("Select UnitCategory From " & table & " where InternalName = ?", InternalName)
        If value Is Nothing OrElse CInt(value) = 0 Then Return String.Empty
        Return mvarHyDrawGenData.GetDefaultUnit(CInt(value), UnitType)
    End Function
#End Region

#Region "Ports"
    ''' <summary>One empty PropertySpec per port property, numbers named with their unit, e.g. "Rated Pressure {bar}".</summary>
    Public Function GetPortProperties(ByVal UnitType As EnumUnitType) As Properties
        Dim oProps As New Properties
        For Each spec As PropertySpec In GetPortPropertiesWCF(UnitType)
            oProps.AddProperty(spec)
        Next
        Return oProps
    End Function
    ''' <summary>
    ''' Builds one spec per PortProperty row in SortKey order. An empty table gives a zero-length
    ''' array, because Dim specs(-1) is valid in VB.
    ''' </summary>
    Public Function GetPortPropertiesWCF(ByVal UnitType As EnumUnitType) As PropertySpec()
        Dim oData As DataTable = mvarHyDrawGenData.GetTable("Select * From PortProperty order by SortKey")
        Dim specs(oData.Rows.Count - 1) As PropertySpec
        For Indx As Integer = 0 To oData.Rows.Count - 1
            Dim prop As New PropertySpec
            prop.InternalName = oData.Rows(Indx).Item("InternalName")
            prop.Name = oData.Rows(Indx).Item("DisplayName")
            prop.Displayable = oData.Rows(Indx).Item("DisplayProperty")
            ' PropertyDataType holds the integer value of PropertySpec.EnumDataType.
            prop.Datatype = CType(oData.Rows(Indx).Item("PropertyDataType"), PropertySpec.EnumDataType)
            prop.UnitCategory = oData.Rows(Indx).Item("UnitCategory")
            Dim strUnit As String = String.Empty
            ' A category with no default unit in this system yields an empty string, so the braces
            ' are added only when a unit name exists.
            If prop.UnitCategory <> 0 Then strUnit = mvarHyDrawGenData.GetDefaultUnit(prop.UnitCategory, UnitType)
            If strUnit.Trim <> String.Empty Then prop.Name = prop.Name & " {" & strUnit & "}"
            ' Each spec starts hidden and with an empty value; nothing in this method sets them
            ' otherwise.
            prop.Visible = False
            prop.SortKey = CInt(oData.Rows(Indx).Item("SortKey"))
            prop.Value = String.Empty
            specs(Indx) = prop
        Next
        Return specs
    End Function
    ''' <summary>The port properties for a new symbol; the port size lists the ports already defined.</summary>
    Public Function GetPortPropertiesInsertSymbol(ByVal UnitType As EnumUnitType) As Properties
        Dim oProps As Properties = GetPortProperties(UnitType)
        ' There is one row per port, so the list shows sizes as stored, sorted by PortSize, with
        ' no de-duplication.
        Dim ports As DataTable = mvarHyDrawGenData.GetTable("Select PortSize From ExternalPort order by PortSize")
        For Each spec As PropertySpec In oProps
            ' When there are no ports, the PortSize spec stays a free-text entry; otherwise
            ' ShowList and SelectionList turn it into a pick list of the existing sizes.
            If spec.InternalName = "PortSize" AndAlso ports.Rows.Count > 0 Then
                Dim sizes(ports.Rows.Count - 1) As String
                For i As Integer = 0 To ports.Rows.Count - 1
                    sizes(i) = ports.Rows(i).Item(0).ToString
                Next
                spec.ShowList = True
                spec.SelectionList = sizes
            End If
        Next
        Return oProps
    End Function
    Public Function GetPorts() As DataTable
        Return mvarHyDrawGenData.GetTable("Select * From ExternalPort order by PortSize")
    End Function
    Public Function GetPortType() As DataTable
        Return mvarHyDrawGenData.GetTable("Select PortType From PortType order by PortType")
    End Function
    Public Function isPortExists(ByVal PortSize As String) As Boolean
        ' A size counts as existing if any row matches it; InsertPortData does not check for an
        ' existing size itself.
        Return CInt(mvarHyDrawGenData.GetValue("Select Count(*) From ExternalPort where PortSize = ?", PortSize)) > 0
    End Function
    Public Function GetPortTypeFromSize(ByVal PortSize As String) As String
        ' Empty when no port has this size.
        Return GetText("Select PortType From ExternalPort where PortSize = ?", PortSize)
    End Function
    ''' <summary>The values are in the units the port grid was built with (UnitType).</summary>
    Public Function InsertPortData(ByVal PortSize As String, ByVal Description As String, ByVal PortType As String, ByVal RatedPressure As String,
                                   ByVal PressureLineMaxFlow As String, ByVal ReturnLineMaxFlow As String, ByVal Mounting As String, ByVal NominalID As String,
                                   ByVal WithOring As Boolean, ByVal WithThroughBoltHoles As Boolean, ByVal UnitType As EnumUnitType, ByVal CavityName As String) As Boolean
        ' OleDb binds the ? markers by position, so the argument order must follow the column list
        ' exactly. UnitType is stored as its integer value beside the values so they can be read
        ' in the unit system they were entered in. Any database error is logged by Execute and
        ' returned as False.
        Return mvarHyDrawGenData.Execute("Insert into ExternalPort (PortSize, Description, PortType, RatedPressure, PressureLineMaxFlow, ReturnLineMaxFlow, Mounting, NominalID, WithOring, WithThroughBoltHoles, UnitType, CavityName) values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                       PortSize, Description, PortType, RatedPressure, PressureLineMaxFlow, ReturnLineMaxFlow, Mounting, NominalID, WithOring, WithThroughBoltHoles, CInt(UnitType), CavityName)
    End Function
    ''' <summary>SQL Server only: drops the zero-length checks that the upsizing put on the display format texts.</summary>
    Public Sub RemoveZeroLengthConstraints()
        ' The IF EXISTS guard turns each statement into a no-op once the constraint is gone, so
        ' running this again is harmless. On an .mdb file the T-SQL fails, Execute logs it, and
        ' the result is ignored.
        For Each column As String In New String() {"Prefix", "Suffix"}
            mvarHyDrawGenData.Execute("IF EXISTS(SELECT * FROM sys.objects so JOIN sys.schemas sc ON so.schema_id = sc.schema_id WHERE so.name = N'SSMA_CC$PortDisplayPropertyInfo$" & column & "$disallow_zero_length' AND sc.name = N'dbo' AND type IN (N'C')) " &
                    "ALTER TABLE [dbo].[PortDisplayPropertyInfo] DROP CONSTRAINT [SSMA_CC$PortDisplayPropertyInfo$" & column & "$disallow_zero_length]")
        Next
    End Sub
#End Region

#Region "Display formats"
    Public Function GetDisplayableModelProperties() As DataTable
        ' DisplayProperty is compared with a Boolean parameter, so only properties flagged as
        ' displayable are offered for formats, sorted by their shown name.
        Return mvarHyDrawGenData.GetTable("Select * From PortProperty where DisplayProperty = ? order by DisplayName", True)
    End Function
    Public Function GetDisplayableDesignProperties() As DataTable
        Return mvarHyDrawGenData.GetTable("Select * From PortDesignProperty where DisplayProperty = ? order by DisplayName", True)
    End Function
    Public Function GetDisplayProperties() As DataTable
        Return mvarHyDrawGenData.GetTable("Select * From PortDisplayProperties order by DisplayName")
    End Function
    Public Function GetDisplayPropertyID(ByVal displayName As String) As Integer
        ' Returns 0 when the name is unknown; DeleteDisplayProperty relies on this to stop before
        ' deleting anything.
        Dim value As Object = mvarHyDrawGenData.GetValue("Select PropertyID From PortDisplayProperties where DisplayName = ?", displayName)
        If value Is Nothing Then Return 0
        Return CInt(value)
    End Function
    Public Function GetDisplayPropertyInfo(ByVal displayPropID As Integer) As DataTable
        ' Entries of one format come back sorted by PropIndex.
        Return mvarHyDrawGenData.GetTable("Select * From PortDisplayPropertyInfo where DisplayPropID = ? order by PropIndex", displayPropID)
    End Function
    Public Function AddDisplayProperty(ByVal Name As String, ByVal IntName As String) As Object
        ' IntName is passed first because the column list starts with InternalName. The Object
        ' result is Execute's Boolean, boxed.
        Return mvarHyDrawGenData.Execute("Insert Into PortDisplayProperties(InternalName, DisplayName) Values(?, ?)", IntName, Name)
    End Function
    Public Function AddDisplayPropertyInfo(ByVal displayPropID As Integer, ByVal PropertyID As Integer, ByVal isDesignProp As Boolean, ByVal Prefix As String, ByVal Suffix As String, ByVal ShowUnit As Boolean, ByVal PropIndex As Integer) As Object
        ' isDesignProp tells which of the two property tables PropertyID comes from,
        ' PortDesignProperty or PortProperty, as GetDesignPropertyID and GetPropertyID look them
        ' up separately.
        Return mvarHyDrawGenData.Execute("Insert Into PortDisplayPropertyInfo(DisplayPropID, PropertyID, isDesignProperty, Prefix, Suffix, ShowUnit, PropIndex) Values(?, ?, ?, ?, ?, ?, ?)",
                       displayPropID, PropertyID, isDesignProp, Prefix, Suffix, ShowUnit, PropIndex)
    End Function
    Public Function UpdateDisplayProperty(ByVal Name As String, ByVal PropertyID As Integer) As Object
        ' Renames only the header; its entries refer to it by PropertyID, which does not change.
        Return mvarHyDrawGenData.Execute("Update PortDisplayProperties Set DisplayName = ? where PropertyID = ?", Name, PropertyID)
    End Function
    Public Function UpdateDisplayPropertyInfo(ByVal displayPropID As Integer, ByVal PropertyID As Integer, ByVal isDesignProp As Boolean, ByVal Prefix As String, ByVal Suffix As String, ByVal ShowUnit As Boolean, ByVal PropIndex As Integer) As Object
        ' The entry is found by the pair (DisplayPropID, PropIndex), and PropIndex itself is not
        ' updated, so moving an entry to another index takes a delete and an add.
        ' DisplayPropertyInfoExist tests the same pair, so a caller can choose between this and
        ' AddDisplayPropertyInfo.
        Return mvarHyDrawGenData.Execute("Update PortDisplayPropertyInfo Set PropertyID = ?, isDesignProperty = ?, Prefix = ?, Suffix = ?, ShowUnit = ? where DisplayPropID = ? and PropIndex = ?",
                       PropertyID, isDesignProp, Prefix, Suffix, ShowUnit, displayPropID, PropIndex)
    End Function
    Public Function DisplayPropertyInfoExist(ByVal DisplayPropID As Integer, ByVal PropertyIndex As Integer) As Boolean
        Return CInt(mvarHyDrawGenData.GetValue("Select Count(*) From PortDisplayPropertyInfo where DisplayPropID = ? and PropIndex = ?", DisplayPropID, PropertyIndex)) > 0
    End Function
    Public Function DeleteDisplayPropertyInfo(ByVal DisplayPropID As Integer, ByVal PropertyIndex As Integer) As Boolean
        ' Removes one entry; the other entries keep their PropIndex values, so gaps can remain.
        Return mvarHyDrawGenData.Execute("Delete From PortDisplayPropertyInfo where DisplayPropID = ? and PropIndex = ?", DisplayPropID, PropertyIndex)
    End Function
    Public Function DeleteDisplayProperty(ByVal PropName As String) As Boolean
        ' An unknown name returns False before anything is deleted.
        Dim propID As Integer = GetDisplayPropertyID(PropName)
        If propID <= 0 Then Return False
        ' Entries are deleted before the header so none is left pointing at a missing
        ' DisplayPropID. The result of this delete is not checked; the method returns the result
        ' of the header delete.
        mvarHyDrawGenData.Execute("Delete From PortDisplayPropertyInfo where DisplayPropID = ?", propID)
        Return mvarHyDrawGenData.Execute("Delete From PortDisplayProperties where PropertyID = ?", propID)
    End Function
    Public Function GetPropertyID(ByVal displayName As String) As Integer
        ' If two properties share a display name, ExecuteScalar returns the first row found;
        ' IsPropertyDisplayNameExists lets a rename avoid creating such duplicates.
        Dim value As Object = mvarHyDrawGenData.GetValue("Select PropertyID From PortProperty where DisplayName = ?", displayName)
        If value Is Nothing Then Return 0
        Return CInt(value)
    End Function
    Public Function GetDesignPropertyID(ByVal displayName As String) As Integer
        Dim value As Object = mvarHyDrawGenData.GetValue("Select PropertyID From PortDesignProperty where DisplayName = ?", displayName)
        If value Is Nothing Then Return 0
        Return CInt(value)
    End Function
    Public Function GetPropertyDisplayName(ByVal PropertyID As Integer) As String
        Return GetText("Select DisplayName From PortProperty where PropertyID = ?", PropertyID)
    End Function
    Public Function GetPropertyInternalName(ByVal PropertyID As Integer) As String
        Return GetText("Select InternalName From PortProperty where PropertyID = ?", PropertyID)
    End Function
    Public Function GetPropertyUnits(ByVal InternalName As String, ByVal UnitType As EnumUnitType) As String
        ' The table name here is fixed, which is what GetUnits requires.
        Return GetUnits("PortProperty", InternalName, UnitType)
    End Function
    Public Function GetDesignPropertyDisplayName(ByVal PropertyID As Integer) As String
        Return GetText("Select DisplayName From PortDesignProperty where PropertyID = ?", PropertyID)
    End Function
    Public Function GetDesignPropertyInternalName(ByVal PropertyID As Integer) As String
        Return GetText("Select InternalName From PortDesignProperty where PropertyID = ?", PropertyID)
    End Function
    Public Function GetDesignPropertyUnits(ByVal InternalName As String, ByVal UnitType As EnumUnitType) As String
        Return GetUnits("PortDesignProperty", InternalName, UnitType)
    End Function
#End Region
End Class
End Namespace

' Turns component property definitions and model data from the database into property collections
' or arrays for callers, converting numeric values between database units and the caller's unit
' system. Each public builder runs the same pattern: it resolves a component type ID from a name,
' application or model code, loads a DataTable of property definitions through query helpers, and
' maps each row's InternalName, DisplayProperty, IsVisible, SortKey, PropertyDataType,
' UnitCategory and DisplayName columns onto a new PropertySpec. Unit conversion uses the class's
' shared mvarHyDrawGenData: it takes the default unit ID for the property's unit category in the
' database unit type and in the requested unit type, then multiplies by a factor and rounds.
' Queries run over the class's oConn connection.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports HyDrawSystem.Utilities
Imports HyDrawSystem.Application
Imports HyDrawSystem

Namespace FenroVel
Partial Public Class ComponentData : Implements IDisposable

#Region "Private Variables"
#Disable Warning IDE0044 ' Add readonly modifier
#Enable Warning IDE0044 ' Add readonly modifier

    ''' <summary>
    ''' filling the datatable using dataadapter fill and returns the datable
    ''' </summary>
    ''' <param name="sqlselectCommand"></param>
    ''' <param name="TableName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FillUsingAdapterAndReturnDataTable(ByVal sqlselectCommand As String, ByVal TableName As String) As DataTable
        ' The returned table carries TableName, so callers can tell the tables apart if they are
        ' later placed in one DataSet.
        Dim oTempTable As New DataTable(TableName)
        Try
            ' The Using block disposes only the adapter; oConn stays owned by the class. Fill
            ' opens a closed connection for the call and closes it again, so it also works while
            ' oConn is closed.
            Using oTempAdapter As New OleDbDataAdapter(sqlselectCommand, oConn)
                oTempAdapter.Fill(oTempTable)
            End Using
            Return oTempTable
        Catch ex As OleDbException
            ' The rethrow keeps the original stack trace; any other exception type also
            ' propagates, because nothing else is caught.
            Throw
        End Try
    End Function


#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Overload for several manufacturers. CInt on compTypeId throws if the string is not numeric.
    ''' The search filter runs only when the base query returned rows, and the same table object is
    ''' returned after FilterSearchResults has been applied to it.
    ''' </summary>
    Public Function GetLinkedCompData(ByVal compTypeId As String, ByVal manufacturers As String(), ByVal modelCode As String,
                                      ByVal symbolName As String, ByVal libraryID As Integer, ByVal SearchCriteria() As String,
                                      ByVal SearchCondition() As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As DataTable
        Dim oTempTable As DataTable
        oTempTable = GetLinkedCompData(CInt(compTypeId), manufacturers, modelCode, symbolName, libraryID, UnitType)
        If oTempTable.Rows.Count > 0 Then
            FilterSearchResults(oTempTable, SearchCriteria, SearchCondition, "")
        End If

        Return oTempTable
    End Function

    ''' <summary>
    ''' Same as the overload above, but for one manufacturer string; the filter again runs only on a
    ''' non-empty result.
    ''' </summary>
    Public Function GetLinkedCompData(ByVal compTypeId As String, ByVal manufacturer As String, ByVal modelCode As String,
                                      ByVal symbolName As String, ByVal libraryID As Integer, ByVal SearchCriteria() As String,
                                      ByVal SearchCondition() As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As DataTable
        Dim oTempTable As DataTable
        oTempTable = GetLinkedCompData(CInt(compTypeId), manufacturer, modelCode, symbolName, libraryID, UnitType)
        If oTempTable.Rows.Count > 0 Then
            FilterSearchResults(oTempTable, SearchCriteria, SearchCondition, "")
        End If

        Return oTempTable
    End Function
#End Region

#Region "Shared Functions"

    ''' <summary>
    ''' Rewrites the table in place, converting every numeric property column from database units to
    ''' the requested unit type. Columns are matched to properties by column name. A column whose
    ''' factor is exactly 1 is skipped entirely. Empty or unparseable cells keep their text.
    ''' Example: factor 2, precision 1, cell "3.34" becomes Math.Round(6.68, 1) = 6.7.
    ''' </summary>
    Private Sub ChangeTableValuesToCurntUnit(ByRef oTempTable As DataTable, ByVal UnitType As EnumUnitType)
        Dim xColIndx As Integer, xRowIndx As Integer
        Dim PropName As String
        For xColIndx = 0 To oTempTable.Columns.Count - 1
            PropName = oTempTable.Columns(xColIndx).ColumnName
            ' Uses the two-argument IsNumericProperty form with the shared general-data object.
            ' ConvertValueFromCurntUnitToDataBaseUnit uses the one-argument form instead.
            If IsNumericProperty(mvarHyDrawGenData, PropName) Then
                Dim ConFactor As Double, Precision As Integer
                ' Precision comes back through the ByRef argument and is the precision of the
                ' requested (target) unit.
                ConFactor = GetDBUnitToCurntUnitConFactor(mvarHyDrawGenData, Precision, PropName, UnitType)
                If ConFactor <> 1 Then
                    For xRowIndx = 0 To oTempTable.Rows.Count - 1
                        Dim CurrVal As String = oTempTable.Rows(xRowIndx)(xColIndx).ToString()
                        If CurrVal <> String.Empty Then
                            Dim CurrNumericVal As Double
                            If Double.TryParse(CurrVal, CurrNumericVal) Then
                                oTempTable.Rows(xRowIndx)(xColIndx) = Math.Round(CurrNumericVal * ConFactor, Precision)
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Inverse of the display conversion, used for values the caller supplies. A non-numeric
    ''' property or a value that does not parse is returned unchanged as the original string. A
    ''' numeric value comes back as a Double rounded to the database unit's precision, so callers
    ''' get different types depending on the input.
    ''' </summary>
    Private Function ConvertValueFromCurntUnitToDataBaseUnit(ByVal PropertyName As String, ByVal Value As String, ByVal UnitType As EnumUnitType) As Object
        If IsNumericProperty(PropertyName) Then
            Dim ConFactor As Double, Precision As Integer
            ConFactor = GetCurntUnitToDBUnitConFactor(Precision, PropertyName, UnitType)
            Dim CurrNumericVal As Double
            If Double.TryParse(Value, CurrNumericVal) = True Then
                Return Math.Round(CurrNumericVal * ConFactor, Precision)
            Else
                Return Value
            End If
        Else
            Return Value
        End If
    End Function
    ''' <summary>
    ''' Returns the factor from the caller's unit to the database unit for the property's unit
    ''' category. It sets Precision from the database unit, because rounding always uses the
    ''' precision of the unit being converted into. When both default unit IDs match, no factor
    ''' lookup happens and 1 is returned.
    ''' </summary>
    Private Function GetCurntUnitToDBUnitConFactor(ByRef Precision As Integer, ByVal PropertyName As String, ByVal UnitType As EnumUnitType) As Double
        Dim DataUnitType As EnumUnitType = mvarHyDrawGenData.GetCurrentDataUnitType
        Dim PropertyUnitCategory As Integer
        PropertyUnitCategory = GetPropertyUnitCategoryID(PropertyName)
        Dim LocalTypeUnitID As Integer
        Dim DatabaseUnitID As Integer
        ' Both IDs come from the same unit category, so the factor lookup only ever pairs units of
        ' one kind.
        LocalTypeUnitID = mvarHyDrawGenData.GetDefaultUnitID(PropertyUnitCategory, UnitType)
        DatabaseUnitID = mvarHyDrawGenData.GetDefaultUnitID(PropertyUnitCategory, DataUnitType)
        Precision = mvarHyDrawGenData.GetUnitPrecision(DatabaseUnitID)
        Dim ConFactor As Double = 1
        If LocalTypeUnitID <> DatabaseUnitID Then
            ConFactor = mvarHyDrawGenData.GetUnitConversionFactor(LocalTypeUnitID, DatabaseUnitID)
        End If
        Return ConFactor
    End Function
    ''' <summary>
    ''' Mirror of GetCurntUnitToDBUnitConFactor with the argument order of GetUnitConversionFactor
    ''' reversed: database unit to local unit. Precision is taken from the local unit here. The
    ''' general-data object is passed in rather than read from the field.
    ''' </summary>
    Private Function GetDBUnitToCurntUnitConFactor(ByVal oHyDrawData As HyDrawGenData, ByRef Precision As Integer, ByVal PropertyName As String, ByVal UnitType As EnumUnitType) As Double
        Dim DataUnitType As EnumUnitType = oHyDrawData.GetCurrentDataUnitType
        Dim PropertyUnitCategory As Integer
        PropertyUnitCategory = GetPropertyUnitCategoryID(PropertyName)
        Dim LocalTypeUnitID As Integer
        Dim DatabaseUnitID As Integer
        LocalTypeUnitID = oHyDrawData.GetDefaultUnitID(PropertyUnitCategory, UnitType)
        DatabaseUnitID = oHyDrawData.GetDefaultUnitID(PropertyUnitCategory, DataUnitType)
        Precision = oHyDrawData.GetUnitPrecision(LocalTypeUnitID)
        If DatabaseUnitID <> LocalTypeUnitID Then
            Return oHyDrawData.GetUnitConversionFactor(DatabaseUnitID, LocalTypeUnitID)
        Else
            Return 1
        End If

    End Function
    ''' <summary>
    ''' Converts one stored value for display. A numeric property whose unit category is 0 is
    ''' returned untouched before any factor lookup. Unparseable text is also returned as is.
    ''' Otherwise the result is a Double rounded to the current unit's precision.
    ''' </summary>
    Private Function ConvertValueFromDBUnitToCurrentUnit(ByVal oHyDrawData As HyDrawGenData, ByVal PropertyName As String, ByVal Value As String, ByVal UnitType As EnumUnitType) As Object
        Dim PropertyUnitCategory As Integer = GetPropertyUnitCategoryID(PropertyName)
        If IsNumericProperty(oHyDrawData, PropertyName) = True Then
            If PropertyUnitCategory = 0 Then
                Return Value
            Else
                Dim ConFactor As Double, Precision As Integer
                ConFactor = GetDBUnitToCurntUnitConFactor(oHyDrawData, Precision, PropertyName, UnitType)
                Dim CurrNumericVal As Double
                If Double.TryParse(Value, CurrNumericVal) = True Then
                    ' Example: value "10", factor 0.5, precision 2 gives Math.Round(5.0, 2) = 5.
                    Return Math.Round(CDbl(Value) * ConFactor, Precision)
                Else
                    Return Value
                End If
            End If
        Else
            Return Value
        End If

    End Function
    ''' <summary>
    ''' Builds a Properties collection of design properties for a component type named by
    ''' componentType within the application named by applicationType. Only number-typed properties
    ''' get a unit suffix, and only when the default unit for their category and unitType is not
    ''' blank. Values are not filled in; only the definitions are copied.
    ''' </summary>
    Public Function GetComponentDesignProperties(ByVal componentType As String, ByVal applicationType As String, _
                                                ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties
        Dim oProperties As New HyDrawSystem.Properties()
        Dim applicationID As Integer = mvarHyDrawGenData.GetApplicationID(applicationType)
        Dim oTempDataTable As DataTable
        Dim oProperty As PropertySpec
        ' The type ID is kept as Object and passed on to the GetComponentDesignProperties overload
        ' that takes an ID.
        Dim oCompTypeID As Object = GetCompTypeIDFromCompType(componentType, applicationID)
        oProperty = New PropertySpec
        oTempDataTable = GetComponentDesignProperties(oCompTypeID)

        For Each xRow As DataRow In oTempDataTable.Rows
            ' Each row gets a fresh PropertySpec, so entries in the collection never share an
            ' instance. The one created before the loop is simply replaced.
            oProperty = New PropertySpec
            oProperty.InternalName = xRow("InternalName")
            oProperty.Displayable = xRow("DisplayProperty")
            oProperty.Visible = xRow("IsVisible")
            oProperty.SortKey = xRow("SortKey")
            oProperty.Datatype = xRow("PropertyDataType")
            If oProperty.Datatype = PropertySpec.EnumDataType.kNumber Then
                Dim unitCat As Integer = xRow("UnitCategory")
                Dim UnitVal As String = mvarHyDrawGenData.GetDefaultUnit(unitCat, unitType)
                If UnitVal.Trim = String.Empty Then
                    oProperty.Name = xRow("DisplayName")
                Else
                    ' Example: DisplayName "Flow" with a unit string "u" produces the name "Flow
                    ' {u}".
                    oProperty.Name = xRow("DisplayName") & " {" & UnitVal & "}"
                End If
            Else
                oProperty.Name = xRow("DisplayName")
            End If

            oProperties.AddProperty(oProperty)
            ' Clearing the local only drops this reference; the collection still holds the object.
            oProperty = Nothing
        Next
        Return oProperties
    End Function
    ''' <summary>
    ''' Array form of the design-property list. It returns Nothing rather than an empty array when
    ''' no rows come back. Names are left without a unit suffix and UnitCategory is copied instead,
    ''' so the caller can resolve units itself. The unitType argument is not read.
    ''' </summary>
    Public Function GetComponentDesignPropertiesInsertSymbolWCF(ByVal componentType As String, ByVal applicationType As String, _
                                           ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.PropertySpec()

        Dim oProperties As HyDrawSystem.PropertySpec() = Nothing
        Dim applicationID As Integer = mvarHyDrawGenData.GetApplicationID(applicationType)
        Dim oTempDataTable As DataTable
        Dim oProperty As PropertySpec
        Dim oCompTypeID As Object = GetCompTypeIDFromCompType(componentType, applicationID)
        oProperty = New PropertySpec
        oTempDataTable = GetComponentDesignProperties(oCompTypeID)
        Dim i As Short = 0
        For Each xRow As DataRow In oTempDataTable.Rows
            oProperty = New PropertySpec
            oProperty.InternalName = xRow("InternalName")
            oProperty.Displayable = xRow("DisplayProperty")
            oProperty.Visible = xRow("IsVisible")
            oProperty.SortKey = xRow("SortKey")
            oProperty.Datatype = xRow("PropertyDataType")
            oProperty.UnitCategory = xRow("UnitCategory")
            oProperty.Name = xRow("DisplayName")
            ' The array grows by one slot per row, and Preserve keeps the entries already stored,
            ' so the final length equals the row count.
            ReDim Preserve oProperties(i)
            oProperties(i) = oProperty
            i = i + 1
            oProperty = Nothing
        Next
        Return oProperties
    End Function
    ''' <summary>
    ''' Collection form without unit suffixes. It hands componentType and the application ID
    ''' straight to the GetComponentDesignProperties overload that takes both, instead of resolving
    ''' the type ID first. The unitType argument is not read.
    ''' </summary>
    Public Function GetComponentDesignPropertiesInsertSymbol(ByVal componentType As String, ByVal applicationType As String, _
                                           ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties
        Dim oProperties As New HyDrawSystem.Properties()
        Dim applicationID As Integer = mvarHyDrawGenData.GetApplicationID(applicationType)
        Dim oProperty As New PropertySpec()
        Dim oTempDataTable As DataTable = GetComponentDesignProperties(componentType, applicationID)

        For Loopindex As Integer = 0 To oTempDataTable.Rows.Count - 1
            oProperty = New PropertySpec()
            oProperty.InternalName = oTempDataTable.Rows(Loopindex)("InternalName")
            oProperty.Displayable = oTempDataTable.Rows(Loopindex)("DisplayProperty")
            oProperty.Visible = oTempDataTable.Rows(Loopindex)("IsVisible")
            oProperty.SortKey = oTempDataTable.Rows(Loopindex)("SortKey")
            oProperty.Datatype = oTempDataTable.Rows(Loopindex)("PropertyDataType")
            oProperty.UnitCategory = oTempDataTable.Rows(Loopindex)("UnitCategory")
            oProperty.Name = oTempDataTable.Rows(Loopindex)("DisplayName")
            oProperties.AddProperty(oProperty)
            oProperty = Nothing
        Next
        Return oProperties
    End Function
    ''' <summary>
    ''' Builds the model-property collection for one complete model code, with values filled in and
    ''' converted to unitType. A blank or whitespace-only code, or a code whose component type ID
    ''' comes back as 0, yields an empty collection. Values are read from the first row of the model
    ''' data table.
    ''' </summary>
    Public Function GetModelProperties(ByVal CompleteModelcode As String, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties
        Dim oProperties As New HyDrawSystem.Properties

        If CompleteModelcode.Trim() = String.Empty Then
            Return oProperties
        End If

        Dim modelcodeId As Integer = getModelCodeIDbyModelCode(CompleteModelcode)
        Dim compTypeID As Object = GetCompTypeIdByModelCodeID(modelcodeId)
        If compTypeID = 0 Then
            'Means component type is not present.Then do not return any properties.
            Return oProperties
        End If
        ' The model data is loaded once, before the loop, and each property then looks up its own
        ' column in this table.
        Dim tempDataTable As DataTable = GetModelDataForApp(CInt(compTypeID), CompleteModelcode, unitType, False)
        Dim tempPropDataTable As DataTable
        Dim oProperty As PropertySpec
        tempPropDataTable = GetComponentModelProperties(compTypeID)
        For Each xRow As DataRow In tempPropDataTable.Rows
            oProperty = New PropertySpec
            oProperty.InternalName = xRow("InternalName")
            oProperty.Displayable = xRow("DisplayProperty")
            oProperty.Visible = xRow("IsVisible")
            oProperty.SortKey = xRow("SortKey")
            oProperty.Datatype = xRow("PropertyDataType")
            oProperty.UnitCategory = xRow("UnitCategory")
            If oProperty.Datatype = PropertySpec.EnumDataType.kNumber Then
                Dim unitCat As Integer = xRow("UnitCategory")
                Dim UnitVal As String = mvarHyDrawGenData.GetDefaultUnit(unitCat, unitType)
                If UnitVal.Trim = String.Empty Then
                    oProperty.Name = xRow("DisplayName")
                Else
                    oProperty.Name = xRow("DisplayName") & " {" & UnitVal & "}"
                End If
            Else
                oProperty.Name = xRow("DisplayName")
            End If
            ' The model code property is matched case-insensitively and always gets the caller's
            ' string, not the stored column.
            If oProperty.InternalName.ToUpper = "MODELCODE" Then
                oProperty.Value = CompleteModelcode
            Else
                ' A property with no matching column in the model data gets an empty string rather
                ' than being dropped from the result.
                If tempDataTable.Columns.Contains(oProperty.InternalName) Then
                    Dim sValue As String = tempDataTable.Rows(0)(oProperty.InternalName)
                    If oProperty.Datatype = PropertySpec.EnumDataType.kNumber Then
                        ' Only number-typed properties are converted, from database units to
                        ' unitType; text values pass through as stored.
                        sValue = ConvertValueFromDBUnitToCurrentUnit(mvarHyDrawGenData, oProperty.InternalName, sValue, unitType)
                    End If
                    oProperty.Value = sValue
                Else
                    oProperty.Value = ""
                End If
            End If
            ' The starting value is copied into InitalValue before the property is added, so both
            ' hold the same value at return.
            oProperty.InitalValue = oProperty.Value
            oProperties.AddProperty(oProperty)
            oProperty = Nothing
        Next

        Return oProperties
    End Function
    ''' <summary>
    ''' Returns model properties for a specific application without inheritance.
    ''' </summary>
    ''' <param name="CompleteModelcode"></param>
    ''' <param name="unitType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetModelPropertiesForApplication(ByVal CompleteModelcode As String, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties
        ' Same flow as GetModelProperties, but without unit suffixes and without unit conversion,
        ' so numeric values are returned in database units exactly as stored.
        Dim oProperties As New HyDrawSystem.Properties

        If CompleteModelcode.Trim() = String.Empty Then
            Return oProperties
        End If

        Dim modelcodeId As Integer = getModelCodeIDbyModelCode(CompleteModelcode)
        Dim compTypeID As Object = GetCompTypeIdByModelCodeID(modelcodeId)
        If compTypeID = 0 Then
            'Means component type is not present.Then do not return any properties.
            Return oProperties
        End If
        Dim tempDataTable As DataTable = GetModelDataForApp(CInt(compTypeID), CompleteModelcode, unitType, False)
        Dim tempPropDataTable As DataTable
        Dim oProperty As PropertySpec
        tempPropDataTable = GetComponentModelProperties(compTypeID)
        For Each xRow As DataRow In tempPropDataTable.Rows
            oProperty = New PropertySpec
            oProperty.InternalName = xRow("InternalName")
            oProperty.Displayable = xRow("DisplayProperty")
            oProperty.Visible = xRow("IsVisible")
            oProperty.SortKey = xRow("SortKey")
            oProperty.Datatype = xRow("PropertyDataType")
            oProperty.UnitCategory = xRow("UnitCategory")
            oProperty.Name = xRow("DisplayName")
            If oProperty.InternalName.ToUpper = "MODELCODE" Then
                oProperty.Value = CompleteModelcode
            Else
                If tempDataTable.Columns.Contains(oProperty.InternalName) Then
                    oProperty.Value = tempDataTable.Rows(0)(oProperty.InternalName)
                Else
                    oProperty.Value = ""
                End If
            End If
            oProperty.InitalValue = oProperty.Value
            oProperties.AddProperty(oProperty)
            oProperty = Nothing
        Next

        Return oProperties
    End Function

    ''' <summary>
    ''' Builds the property list used when a symbol is inserted. The component type "Port" (exact,
    ''' case-sensitive match) is delegated entirely to ExternalPortData, which is disposed right
    ''' after use. For other types, values are filled only when a model code is given and resolves
    ''' to a non-zero ID; otherwise every value is an empty string.
    ''' </summary>
    Public Function GetPropertiesInsertSymbol(ByVal componentType As String, ByVal applicationType As String, _
                                               ByVal unitType As HyDrawSystem.Utilities.EnumUnitType, Optional ByVal modelcode As String = "") As HyDrawSystem.Properties
        Dim oProperties As New HyDrawSystem.Properties
        If componentType = "Port" Then
            Dim extPortData As New ExternalPortData(DataFolderPath, Nothing)
            oProperties = extPortData.GetPortPropertiesInsertSymbol(unitType)
            extPortData.Dispose()
            extPortData = Nothing
            Return oProperties
        End If
        Dim oProperty As PropertySpec
        Dim ApplicationId As Integer
        Dim oTempDataTable As DataTable
        Dim modelcodeId As Integer
        ApplicationId = mvarHyDrawGenData.GetApplicationID(applicationType)
        If modelcode <> "" Then
            modelcodeId = getModelCodeIDbyModelCodeOrBase(modelcode)
        Else
            ' Assigning Nothing to an Integer stores 0, so the later If modelcodeId test treats an
            ' absent model code like an ID that was not found.
            modelcodeId = Nothing
        End If


        oProperty = New PropertySpec
        oTempDataTable = GetComponentModelProperties(componentType, ApplicationId)
        ' A missing definition table returns the empty collection instead of failing in the loop.
        If oTempDataTable Is Nothing Then Return oProperties
        For Each xRow As DataRow In oTempDataTable.Rows
            oProperty = New PropertySpec
            oProperty.InternalName = xRow("InternalName")
            oProperty.Displayable = xRow("DisplayProperty")
            oProperty.Visible = xRow("IsVisible")
            oProperty.SortKey = xRow("SortKey")
            oProperty.Datatype = xRow("PropertyDataType")
            oProperty.UnitCategory = xRow("UnitCategory")
            oProperty.Name = xRow("DisplayName")
            ' The Integer is converted to Boolean here: any non-zero ID counts as true.
            If modelcodeId Then
                ' Unlike the other builders, this is a case-sensitive substring test, so any
                ' internal name containing "ModelCode" receives the model code string.
                If oProperty.InternalName.Contains("ModelCode") Then
                    oProperty.Value = modelcode
                Else
                    ' Each remaining property costs one lookup by model code ID and internal name.
                    Dim PropVal As String = GetCustPropDataByModelCodeID(modelcodeId, oProperty.InternalName)
                    oProperty.Value = PropVal
                End If
            Else
                oProperty.Value = String.Empty
            End If

            oProperties.AddProperty(oProperty)
            oProperty = Nothing
        Next
        Return oProperties
    End Function
    ''' <summary>
    ''' Array form of the design-property list. Both branches of the unit check assign the plain
    ''' DisplayName, so no suffix is ever added, even though GetDefaultUnit is still called for
    ''' number-typed rows. UnitCategory is not copied. With no rows the result is Nothing.
    ''' </summary>
    Public Function GetComponentDesignPropertiesWCF(ByVal componentType As String, ByVal applicationType As String, _
                                           ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.PropertySpec()
        Dim oProperties() As HyDrawSystem.PropertySpec = Nothing
        Dim applicationID As Integer = mvarHyDrawGenData.GetApplicationID(applicationType)
        Dim oTempDataTable As DataTable
        Dim oProperty As PropertySpec
        Dim oCompTypeID As Object = GetCompTypeIDFromCompType(componentType, applicationID)
        oProperty = New PropertySpec
        oTempDataTable = GetComponentDesignProperties(oCompTypeID)
        Dim i As Short = 0
        For Each xRow As DataRow In oTempDataTable.Rows
            oProperty = New PropertySpec
            oProperty.InternalName = xRow("InternalName")
            oProperty.Displayable = xRow("DisplayProperty")
            oProperty.Visible = xRow("IsVisible")
            oProperty.SortKey = xRow("SortKey")
            oProperty.Datatype = xRow("PropertyDataType")
            If oProperty.Datatype = PropertySpec.EnumDataType.kNumber Then
                Dim unitCat As Integer = xRow("UnitCategory")
                Dim UnitVal As String = mvarHyDrawGenData.GetDefaultUnit(unitCat, unitType)
                If UnitVal.Trim = String.Empty Then
                    oProperty.Name = xRow("DisplayName")
                Else
                    oProperty.Name = xRow("DisplayName")
                End If
            Else
                oProperty.Name = xRow("DisplayName")
            End If
            ' Same grow-by-one Preserve pattern as the other array builders; i ends equal to the
            ' number of rows.
            ReDim Preserve oProperties(i)
            oProperties(i) = oProperty
            i = i + 1
            oProperty = Nothing
        Next
        Return oProperties
    End Function
    ''' <summary>
    ''' Returns the model properties as an array.
    ''' </summary>
    ''' <param name="CompleteModelcode"></param>
    ''' <param name="unitType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetModelPropertiesWCF(ByVal CompleteModelcode As String, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.PropertySpec()
        ' Array form of the model properties. It returns Nothing for a blank code or a component
        ' type ID of 0. Definitions come from GetCompCustProperty, and each value is fetched
        ' separately through GetCustPropDataByModelCodeID, not from a model data table. No unit
        ' conversion is applied, so numbers stay in database units.
        Dim oProperties() As HyDrawSystem.PropertySpec = Nothing

        If CompleteModelcode.Trim() = String.Empty Then
            Return oProperties
        End If

        Dim modelcodeId As Integer = getModelCodeIDbyModelCode(CompleteModelcode)
        Dim compTypeID As Object = GetCompTypeIdByModelCodeID(modelcodeId)
        If compTypeID = 0 Then
            'Means component type is not present.Then do not return any properties.
            Return oProperties
        End If
        Dim tempPropDataTable As DataTable
        Dim oProperty As PropertySpec
        tempPropDataTable = GetCompCustProperty(compTypeID)
        Dim i As Short = 0
        For Each xRow As DataRow In tempPropDataTable.Rows
            oProperty = New PropertySpec
            oProperty.InternalName = xRow("InternalName")
            oProperty.Displayable = xRow("DisplayProperty")
            oProperty.Visible = xRow("IsVisible")
            oProperty.SortKey = xRow("SortKey")
            oProperty.Datatype = xRow("PropertyDataType")
            oProperty.UnitCategory = xRow("UnitCategory")
            oProperty.Name = xRow("DisplayName")
            ' The model code entry again takes the caller's string, matched case-insensitively.
            If oProperty.InternalName.ToUpper = "MODELCODE" Then
                oProperty.Value = CompleteModelcode
            Else
                Dim sValue As String = GetCustPropDataByModelCodeID(modelcodeId, oProperty.InternalName)
                oProperty.Value = sValue
            End If
            ' InitalValue mirrors the fetched value before the entry is stored in the array.
            oProperty.InitalValue = oProperty.Value
            ReDim Preserve oProperties(i)
            oProperties(i) = oProperty
            i = i + 1
            oProperty = Nothing
        Next

        Return oProperties
    End Function

#End Region


End Class
End Namespace

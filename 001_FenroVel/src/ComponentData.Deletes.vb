' Reads, writes and deletes component records (model codes) and their property values in the
' database behind oConn, and also classifies property data types for callers.
' GetPropertiesInsertSymbolWCF builds a PropertySpec array from the properties linked to a
' component type and fills values from a model code. The insert and update methods split every
' property set into the four fields stored on the Components row and all other properties, which
' go through UpdatePropertyValue. Deleting a model code removes symbol, accessory, property-table,
' document and CAD file links before the Components row itself. Single statements run through
' TransactedCommandExicuteNonQuery, while DeleteCompType, DeleteModelProperty and
' DeleteDesignProperty open one OleDb transaction on oConn and commit only when every step
' succeeds.
Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic
Imports HyDrawSystem


Namespace FenroVel
Partial Public Class ComponentData
    Implements IDisposable


    ''' <summary>
    ''' Builds one PropertySpec per property row linked to the component type, or asks
    ''' ExternalPortData for port properties when the type is "Port". When a model code is given,
    ''' values come from that model's stored data; otherwise every value is an empty string.
    ''' </summary>
    Public Overloads Function GetPropertiesInsertSymbolWCF(ByVal componentType As String, ByVal applicationType As String, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType, Optional ByVal modelcode As String = "") As HyDrawSystem.PropertySpec()

        Dim compId As Object
        Dim appId As Integer
        Dim i As Short
        Dim oPropertySpec As HyDrawSystem.PropertySpec()
        Dim oCompTypeProperty As HyDrawSystem.PropertySpec
        Dim mcId As Integer

        Dim oPortData As ExternalPortData
        Dim oModelCompTypeDatatable As DataTable


        GetPropertiesInsertSymbolWCF = Nothing
        appId = mvarHyDrawGenData.GetApplicationID(applicationType)

        ' Exact, case-sensitive match, so "port" is looked up as an ordinary component type
        ' instead.
        If componentType = "Port" Then
            oPortData = New ExternalPortData("", Nothing)
            ' The port branch sets the function value and then leaves through Exit Function, so
            ' the row loop below never runs for ports.
            GetPropertiesInsertSymbolWCF = oPortData.GetPortPropertiesWCF(unitType)
            oPortData.Dispose()
            oPortData = Nothing
            Exit Function
        End If

        compId = GetCompTypeIDFromCompType(componentType, appId)
        ' An empty model code, or one whose lookup yields 0, leaves mcId at 0, and every value is
        ' then String.Empty.
        If modelcode <> "" Then
            mcId = getModelCodeIDbyModelCodeOrBase(modelcode)
        Else
            mcId = 0
        End If

        i = 0
        oCompTypeProperty = New HyDrawSystem.PropertySpec
        oModelCompTypeDatatable = GetComponentModelProperties(compId)
        ' The column names read below must exist in the table from GetComponentModelProperties, or
        ' the indexer throws.
        For Row As Integer = 0 To oModelCompTypeDatatable.Rows.Count - 1
            oCompTypeProperty = New HyDrawSystem.PropertySpec
            oCompTypeProperty.InternalName = oModelCompTypeDatatable.Rows(Row)("InternalName")
            oCompTypeProperty.Displayable = oModelCompTypeDatatable.Rows(Row)("DisplayProperty")
            oCompTypeProperty.Visible = oModelCompTypeDatatable.Rows(Row)("IsVisible")
            oCompTypeProperty.SortKey = oModelCompTypeDatatable.Rows(Row)("SortKey")
            oCompTypeProperty.Datatype = oModelCompTypeDatatable.Rows(Row)("PropertyDataType")
            oCompTypeProperty.UnitCategory = oModelCompTypeDatatable.Rows(Row)("UnitCategory")
            oCompTypeProperty.Name = oModelCompTypeDatatable.Rows(Row)("DisplayName")
            If mcId <> 0 Then
                ' This is a case-sensitive substring test, so any internal name containing
                ' "ModelCode" gets the caller's model code text and not a stored value.
                If oCompTypeProperty.InternalName.Contains("ModelCode") Then
                    oCompTypeProperty.Value = modelcode
                Else
                    Dim propValue As String
                    ' Values for all other properties are read per property by model code ID,
                    ' which means one lookup for each row.
                    propValue = GetCustPropDataByModelCodeID(mcId, oCompTypeProperty.InternalName)
                    oCompTypeProperty.Value = propValue
                End If

            Else
                oCompTypeProperty.Value = String.Empty
            End If

            ' The array grows by one slot per row and copies the earlier entries each time, so
            ' three rows give sizes 1, 2 and then 3.
            ReDim Preserve oPropertySpec(i)
            oPropertySpec(i) = oCompTypeProperty
            i += 1
            oCompTypeProperty = Nothing
        Next

        ' If the table has no rows, the array is never dimensioned and the caller receives
        ' Nothing.
        Return oPropertySpec

    End Function
    ''' <summary>
    ''' Inserts a Components row from the four fields stored on it, then finds the new row's ID by
    ''' model code and writes every other property separately. The result stays False, the Boolean
    ''' default, unless the insert statement succeeds.
    ''' </summary>
    Function InsertCompDataWCF(ByVal PropsArray As HyDrawSystem.PropertySpec(), ByVal compTypeID As Integer, ByVal ApplicationID As Integer, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As Boolean
        Dim oModelProperies As HyDrawSystem.Properties

        oModelProperies = New HyDrawSystem.Properties()
        For i As Int16 = 0 To PropsArray.Length - 1
            oModelProperies.AddProperty(PropsArray(i))
        Next


        Dim modelCode, Manufacturer, strDesc, Basemodel, sSql As String
        Dim manufacID As Integer
        ' ModelCode, Manufacturer and Description must be present in the array, because indexing
        ' by a missing name is not guarded here.
        modelCode = oModelProperies("ModelCode").Value
        Manufacturer = oModelProperies("Manufacturer").Value
        strDesc = oModelProperies("Description").Value
        Basemodel = String.Empty
        ' BaseModel is optional, since a failed lookup is swallowed and the empty string stays in
        ' place.
        Try
            Basemodel = oModelProperies("BaseModel").Value
        Catch ex As Exception

        End Try

        ' The Components row stores the manufacturer as an ID, so the name is mapped first through
        ' the Manufacturer master list.
        manufacID = GetMasterPropertyID("Manufacturer", "Manufacturer", Manufacturer)
        ' Quotes inside text values are doubled, so a description of Joe's becomes 'Joe''s' in the
        ' statement; the numeric IDs are concatenated as they are.
        sSql = "Insert into Components (ModelCode,ManufacturerID,Description,ComponentTypeID,BaseModel,ApplicationID) Values('" & Replace(modelCode, "'", "''") & "' ," & manufacID & ",'" & Replace(strDesc, "'", "''") & "'," & compTypeID & ",'" & Replace(Basemodel, "'", "''") & "'," & ApplicationID & ")"
        If TransactedCommandExicuteNonQuery(sSql) = True Then
            Dim modelcodeID As Integer
            Dim propName As String

            ' The ID is found again by model code after the insert, so later property writes
            ' target whichever row that model code resolves to.
            modelcodeID = getModelCodeIDbyModelCode(modelCode)

            propName = String.Empty
            For i As Integer = 0 To oModelProperies.PropertyCount - 1
                propName = oModelProperies.Item(i).InternalName.ToUpper.ToString
                ' The names are upper-cased before comparing, so the four fields already written
                ' to Components are skipped in any casing, while the original name is still passed
                ' on.
                If propName <> "MODELCODE" And propName <> "MANUFACTURER" And propName <> "DESCRIPTION" And propName <> "BASEMODEL" Then
                    UpdatePropertyValue(oModelProperies.Item(i).InternalName, modelcodeID, oModelProperies.Item(i).Value)
                End If
            Next
            InsertCompDataWCF = True
        Else
        End If
    End Function
    ''' <summary>
    ''' Saves an accessory by updating it when its model code already exists, or by inserting it
    ''' when it does not. After the four fields pass validation, only a failed update turns the
    ''' result to False.
    ''' </summary>
    Public Function SaveAccessory_WCF(ByVal AccesryPropArray As HyDrawSystem.PropertySpec(), ByVal ComponentType As String, ByVal Application As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As Boolean

        Dim oAccessoryData As HyDrawSystem.Accessory
        Dim modelCodeID As Integer
        Dim appID As Integer
        Dim compTypeID As Integer
        Dim oAccessoryDataComp As Object
        Dim errMsg As String

        oAccessoryData = New HyDrawSystem.Accessory()
        For i As Int16 = 0 To AccesryPropArray.Length - 1
            oAccessoryData.ModelData.AddProperty(AccesryPropArray(i))
        Next
        oAccessoryData.ComponentType = ComponentType

        appID = mvarHyDrawGenData.GetApplicationID(Application)
        oAccessoryDataComp = oAccessoryData.ModelData
        errMsg = String.Empty

        ' With one property or fewer, validation and the lookup are skipped, modelCodeID stays 0,
        ' and the insert path is taken.
        If oAccessoryDataComp.PropertyCount > 1 Then
            Try
                ' VB's Or evaluates all four operands, so a missing name throws on any of them and
                ' the Catch returns False.
                If oAccessoryDataComp.Item("Manufacturer").Value = String.Empty _
                    Or oAccessoryDataComp.Item("Description").Value = String.Empty _
                       Or oAccessoryDataComp.Item("ModelCode").Value = String.Empty _
                    Or oAccessoryDataComp.Item("BaseModel").Value = String.Empty Then
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            modelCodeID = getModelCodeIDbyModelCode(oAccessoryDataComp.Item("ModelCode").Value)
        End If

        compTypeID = GetCompTypeIDFromCompType(oAccessoryData.ComponentType, appID)

        ' A nonzero ID means the model code already exists, so its data is modified in place.
        If modelCodeID <> 0 Then   'for data modification
            If UpdateComponentData(oAccessoryDataComp, modelCodeID, errMsg, UnitType) = False Then Return False
        Else  'for inserting new data 
            InsertCompData(oAccessoryDataComp, compTypeID, appID, UnitType)
        End If
        Return True
    End Function
    ''' <summary>
    ''' Writes each spec for an existing model code, sending the four Components fields to
    ''' UpdateMandatoryProperty and the rest to UpdatePropertyValue. Any exception gives False, and
    ''' strMsg is left unchanged.
    ''' </summary>
    Function UpdateComponentDataWCF(ByVal oCompData As HyDrawSystem.PropertySpec(), ByVal IDModelCode As Integer, ByRef strMsg As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As Boolean
        Try
            Dim i As Integer
            Dim oProperty As HyDrawSystem.PropertySpec

            For i = 0 To oCompData.Length - 1
                oProperty = oCompData(i)

                ' Unlike the insert path, these comparisons are case-sensitive, so "modelcode"
                ' would be handled as an ordinary property.
                If oProperty.InternalName = "ModelCode" Or oProperty.InternalName = "Manufacturer" Or oProperty.InternalName = "Description" _
                                Or oProperty.InternalName = "BaseModel" Then
                    UpdateMandatoryProperty(oProperty.InternalName, IDModelCode, oProperty.Value)

                Else
                    UpdatePropertyValue(oProperty.InternalName, IDModelCode, oProperty.Value)
                End If


            Next
            Return True
        Catch e As Exception
            Return False
        End Try
    End Function
    ''Fuction to get Default Unit/Metric for the Property
    Public Function GetPropertyUnits(ByVal InternalName As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As String
        Dim unitCategoryID As Integer
        Dim UnitID As String

        ' A category ID of 0 means the property has no unit category, and "" is returned instead
        ' of a default unit.
        unitCategoryID = GetPropertyUnitCategoryID(InternalName)

        If unitCategoryID <> 0 Then
            UnitID = mvarHyDrawGenData.GetDefaultUnit(unitCategoryID, UnitType)
            Return UnitID
        Else
            Return ""
        End If

    End Function

    ''Fuction to get Default Unit/Metric for the Design Property
    Public Function GetDesignPropertyUnits(ByVal InternalName As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As String
        Dim unitCategoryID As Integer
        Dim UnitID As String

        ' Same as GetPropertyUnits, except that the category is read from the design property
        ' definitions.
        unitCategoryID = GetDesignPropertyUnitCategoryID(InternalName)

        If unitCategoryID <> 0 Then
            UnitID = mvarHyDrawGenData.GetDefaultUnit(unitCategoryID, UnitType)
            Return UnitID
        Else
            Return ""
        End If

    End Function


    ''' <summary>
    ''' Looks up the property's data type ID and then its type name through the supplied
    ''' HyDrawGenData, and compares that name with "Currency".
    ''' </summary>
    Public Function IsPropertyCurencyType(ByRef dataHyDraw As HyDrawGenData, ByVal InternalName As String) As Boolean
        Dim currentType As String = "Currency"

        Dim PropertyDataTypeID As Integer
        PropertyDataTypeID = GetPropertyDataTypeID(InternalName)
        ' Both sides are lower-cased, so a stored name of "CURRENCY" also matches.
        If dataHyDraw.GetPropertyTypeByID(PropertyDataTypeID).ToLower = currentType.ToLower Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Compares a data type ID directly without any lookup, so the result depends on ID 3 staying
    ''' fixed in the type table.
    ''' </summary>
    Public Function IsPropertyCurencyType(ByVal PropDataType As Integer) As Boolean
        Dim currentType As Integer = 3 ' = "Currency"
        If PropDataType = currentType Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same test as the first overload, but it uses the member mvarHyDrawGenData instead of a
    ''' caller-supplied instance.
    ''' </summary>
    Public Function IsPropertyCurencyType(ByVal InternalName As String) As Boolean
        Dim currentType As String = "Currency"

        Dim PropertyDataTypeID As Integer
        PropertyDataTypeID = GetPropertyDataTypeID(InternalName)
        If mvarHyDrawGenData.GetPropertyTypeByID(PropertyDataTypeID).ToLower = currentType.ToLower Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Name-based check that resolves the data type through mvarHyDrawGenData and matches "Number"
    ''' without regard to case.
    ''' </summary>
    Function IsNumericProperty(ByVal InternalName As String) As Boolean
        Dim numericType As String = "Number"
        Dim PropertyDataTypeID As Integer
        PropertyDataTypeID = GetPropertyDataTypeID(InternalName)
        If mvarHyDrawGenData.GetPropertyTypeByID(PropertyDataTypeID).ToLower = numericType.ToLower Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' ID-based counterpart that does no lookup and treats data type 2 as numeric.
    ''' </summary>
    Function IsNumericPropertyByDataType(ByVal oDataType As Integer) As Boolean
        Dim numericType As Integer = 2
        If numericType = oDataType Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same as the name-based IsNumericProperty, but it resolves the type name through the
    ''' HyDrawGenData passed in.
    ''' </summary>
    Function IsNumericProperty(ByRef dataHyDraw As HyDrawGenData, ByVal InternalName As String) As Boolean
        Dim numericType As String = "Number"
        Dim PropertyDataTypeID As Integer
        PropertyDataTypeID = GetPropertyDataTypeID(InternalName)
        If dataHyDraw.GetPropertyTypeByID(PropertyDataTypeID).ToLower = numericType.ToLower Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Matches the resolved type name against "Yes/No" without regard to case.
    ''' </summary>
    Public Function IsYesNoProperty(ByVal InternalName As String) As Boolean
        Dim yesnoType As String = "Yes/No"
        Dim PropertyDataTypeID As Integer
        PropertyDataTypeID = GetPropertyDataTypeID(InternalName)
        If mvarHyDrawGenData.GetPropertyTypeByID(PropertyDataTypeID).ToLower = yesnoType.ToLower Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function IsYesNoProperty(ByRef dataHyDraw As HyDrawGenData, ByVal InternalName As String) As Boolean
        Dim yesnoType As String = "Yes/No"
        Dim PropertyDataTypeID As Integer
        PropertyDataTypeID = GetPropertyDataTypeID(InternalName)
        If dataHyDraw.GetPropertyTypeByID(PropertyDataTypeID).ToLower = yesnoType.ToLower Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' ID-based counterpart that does no lookup and treats data type 4 as Yes/No.
    ''' </summary>
    Public Function IsYesNoProperty(ByVal DataType As Integer) As Boolean
        Dim yesnoType As Integer = 4
        If yesnoType = DataType Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Resolves the data type from a property ID instead of an internal name, using the
    ''' GetPropertyDataTypeID overload that takes an Integer.
    ''' </summary>
    Function IsNumericProperty(ByRef dataHyDraw As HyDrawGenData, ByVal PropID As Integer) As Boolean
        Dim numericType As String = "Number"
        Dim PropertyDataTypeID As Integer
        PropertyDataTypeID = GetPropertyDataTypeID(PropID)
        If dataHyDraw.GetPropertyTypeByID(PropertyDataTypeID).ToLower = numericType.ToLower Then
            Return True
        Else
            Return False
        End If
    End Function

    Function IsNumericProperty(ByVal PropID As Integer) As Boolean
        Dim numericType As String = "Number"
        Dim PropertyDataTypeID As Integer
        PropertyDataTypeID = GetPropertyDataTypeID(PropID)
        If mvarHyDrawGenData.GetPropertyTypeByID(PropertyDataTypeID).ToLower = numericType.ToLower Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Writes each property of an existing model code and then runs one UPDATE on Components, built
    ''' from whatever text strManufID holds after the UpdateMandatoryProperty calls.
    ''' </summary>
    Public Function UpdateComponentData(ByVal oCompData As Properties, ByVal IDModelCode As Integer, ByRef strMsg As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As Boolean
        Try
            Dim i As Integer
            Dim oProperty As PropertySpec
            Dim strManufID As String
            Dim sqlStr, sqlTxtTemp, sqlTxtWhere As String

            sqlTxtTemp = "Update Components Set "

            strManufID = ""
            For i = 0 To oCompData.PropertyCount - 1
                oProperty = oCompData.Item(i)
                If oProperty.InternalName = "ModelCode" Or oProperty.InternalName = "Manufacturer" Or oProperty.InternalName = "Description" _
                    Or oProperty.InternalName = "BaseModel" Then
                    ' strManufID is handed to every mandatory-field call and later becomes the SET
                    ' list of the Components update.
                    UpdateMandatoryProperty(oProperty.InternalName, CStr(IDModelCode), oProperty.Value, strManufID)

                Else
                    ' Non-mandatory values go through with their data type, unlike the WCF
                    ' variant, which passes only name, ID and value.
                    UpdatePropertyValue(oProperty.InternalName, CStr(IDModelCode), oProperty.Value, oProperty.Datatype)
                End If


            Next
            sqlTxtWhere = " Where ModelCodeID = " & CStr(IDModelCode)
            ' If strManufID held ManufacturerID = 5 and the ID were 12, the statement would be
            ' Update Components Set ManufacturerID = 5 Where ModelCodeID = 12.
            sqlStr = sqlTxtTemp & strManufID & sqlTxtWhere
            TransactedCommandExicuteNonQuery(sqlStr)

            ' True here only means that no exception was raised, because the result of the final
            ' update is not checked.
            Return True
        Catch e As Exception
            ' The exception text comes first, followed by the localized general message from
            ' oResManager.
            strMsg = e.Message & "  " & oResManager.GetString("ErrorOccurredWhileUpdatingComponentProperties")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Removes every model-property link of a component type in one statement.
    ''' </summary>
    Public Function DeleteCompTypelink(ByVal compTypeID As Integer) As Boolean
        Dim sSql As String
        sSql = "Delete From ComponentProperties Where ComponentTypeID = " & compTypeID
        Return TransactedCommandExicuteNonQuery(sSql)
    End Function

    ''' <summary>
    ''' Removes one model property from one component type, which touches ComponentProperties only.
    ''' </summary>
    Public Function DeleteModelPropertyCompTypelink(ByVal compTypeID As Integer, ByVal propertyID As Integer) As Boolean
        Dim sSql As String
        sSql = "Delete From ComponentProperties Where ComponentTypeID = " & compTypeID & " and PropertyID = " & propertyID
        Return TransactedCommandExicuteNonQuery(sSql)
    End Function

    ''' <summary>
    ''' Design-property counterpart, which works on ComponentDesignProperties instead.
    ''' </summary>
    Public Function DeleteDesignPropertyCompTypelink(ByVal compTypeID As Integer, ByVal propertyID As Integer) As Boolean
        Dim sSql As String
        sSql = "Delete From ComponentDesignProperties Where ComponentTypeID = " & compTypeID & " and PropertyID = " & propertyID
        Return TransactedCommandExicuteNonQuery(sSql)
    End Function

    ''' <summary>
    ''' Removes the links where this model is the parent (ModelCodeID), while
    ''' DeleteAccessoryToModelLink removes those where it is the accessory.
    ''' </summary>
    Public Function DeleteAllAccessoryLinks(ByVal modelCodeID As Integer) As Boolean
        Dim sSql As String
        sSql = "Delete From ComponentAccessories where ModelCodeID = " & modelCodeID
        Return TransactedCommandExicuteNonQuery(sSql)
    End Function
    ''' <summary>
    ''' Removes a model code and everything linked to it, reading the property list from its
    ''' component type. Each step is a separate statement, not one transaction, and only the final
    ''' delete of the Components row decides the result.
    ''' </summary>
    Function DeleteCompData(ByVal modelCodeID As Integer, ByRef strMsg As String) As Boolean

        ' Symbol and accessory links are cleared before the Components row goes, so no link rows
        ' are left pointing at a removed model code.
        If isCompDataLinkedToSymbol(modelCodeID) Then DeleteModelCodeSymbolLink(modelCodeID)

        If IsAcceessoryLinkedToAnyModel(modelCodeID) Then DeleteAccessoryToModelLink(modelCodeID)

        Dim compTypeID As Integer
        Dim oModelCodeCompTypeDatatable As DataTable
        Dim propName As String

        compTypeID = GetCompTypeIdByModelCodeID(modelCodeID)

        oModelCodeCompTypeDatatable = GetComponentModelProperties(compTypeID)
        propName = String.Empty
        For row As Integer = 0 To oModelCodeCompTypeDatatable.Rows.Count - 1
            ' The property name is taken from column index 1 by position, so the column order of
            ' GetComponentModelProperties matters here.
            propName = oModelCodeCompTypeDatatable.Rows(row)(1).ToString.ToUpper
            ' The four fields stored on the Components row itself have no separate property table,
            ' so they are skipped.
            If propName.ToUpper <> "MODELCODE" And propName.ToUpper <> "MANUFACTURER" And propName.ToUpper <> "DESCRIPTION" And propName.ToUpper <> "BASEMODEL" Then
                DeletePropertyLink(propName, modelCodeID)
            End If

        Next row

        DeleteAllAccessoryLinks(modelCodeID)
        DeleteAllDocsLink(modelCodeID)
        ' A GeometryData instance is created only to remove CAD file links for this model, and it
        ' is disposed right afterwards.
        Dim oGeometryData As New HyDrawLibraryManager_AddGeometry.GeometryData("", Nothing)
        oGeometryData.DeleteAllCADFileLink(modelCodeID)
        oGeometryData.Dispose()
        ' The Components row is removed last, after all dependent rows are gone.
        Return DeleteModelCodeByModelCodeID(modelCodeID)

    End Function


    Public Function DeleteAllDocsLink(ByVal modelCodeID As Integer) As Boolean
        Dim sSql As String
        sSql = "Delete From ComponentDocuments Where ModelCodeID = " & modelCodeID
        Return TransactedCommandExicuteNonQuery(sSql)
    End Function
    ''' <summary>
    ''' Same removal, but the property names come from the supplied Properties instead of the
    ''' component type. Unlike the other overload, it does not call DeleteAllDocsLink or
    ''' DeleteAllCADFileLink.
    ''' </summary>
    Function DeleteCompData(ByVal modelCodeID As Integer, ByVal oCompData As HyDrawSystem.Properties, ByRef strMsg As String) As Boolean

        Dim propName As String


        If isCompDataLinkedToSymbol(modelCodeID) Then DeleteModelCodeSymbolLink(modelCodeID)

        If IsAcceessoryLinkedToAnyModel(modelCodeID) Then DeleteAccessoryToModelLink(modelCodeID)

        propName = String.Empty
        For i As Integer = 0 To oCompData.PropertyCount - 1
            propName = oCompData.Item(i).InternalName.ToUpper.ToString
            If propName.ToUpper <> "MODELCODE" And propName.ToUpper <> "MANUFACTURER" And propName.ToUpper <> "DESCRIPTION" And propName.ToUpper <> "BASEMODEL" Then
                DeletePropertyLink(propName, modelCodeID)
            End If
        Next

        DeleteAllAccessoryLinks(modelCodeID)

        Return DeleteModelCodeByModelCodeID(modelCodeID)


    End Function
    ''' <summary>
    ''' The ID is concatenated into the statement as it is, whatever type the Object holds.
    ''' </summary>
    Private Function DeleteModelCodeByModelCodeID(ByVal modelCodeID As Object) As Boolean

        Dim sSql As String
        sSql = "Delete From Components where ModelCodeID = " & modelCodeID

        Return TransactedCommandExicuteNonQuery(sSql)

    End Function

    ''' <summary>
    ''' Finds the property's linked value table and deletes this model's rows from it. When there
    ''' are no attributes, no rows, or an empty LinkedTableName, nothing runs and the result stays
    ''' False.
    ''' </summary>
    Public Function DeletePropertyLink(ByVal InternalName As Object, ByVal modelCodeID As Object) As Boolean
        Dim propInternalName As String = String.Empty
        Dim propTableInternalName As String = String.Empty
        Dim sSql As String
        Dim dtProp As DataTable
        dtProp = GetPropertyAttributes(InternalName)
        If dtProp IsNot Nothing Then
            If dtProp.Rows.Count > 0 Then
                propTableInternalName = dtProp.Rows(0).Item("LinkedTableName").ToString
                propInternalName = dtProp.Rows(0).Item("InternalFieldName").ToString
                Dim tabInternalName As String = dtProp.Rows(0).Item("TableName").ToString
                If String.IsNullOrEmpty(propTableInternalName) = False Then
                    ' With a LinkedTableName of X and modelCodeID 12, this runs Delete From X
                    ' Where modelCodeID = 12.
                    sSql = "Delete From " & propTableInternalName & " Where modelCodeID = " & modelCodeID
                    DeletePropertyLink = TransactedCommandExicuteNonQuery(sSql)

                Else
                    'do nothing'
                End If
            Else
                'do nothing
            End If
        Else
            'do nothing
        End If

    End Function
    ''' <summary>
    ''' Deletes a component type only when no model uses it, removing its property links and then
    ''' the type row inside one transaction. A failure on either statement rolls both back.
    ''' </summary>
    Public Function DeleteCompType(ByVal compId As Integer, ByRef StrMsg As String) As Boolean

        If IsComponentTypeUsed(compId) = False Then
            Dim oTransaction As System.Data.OleDb.OleDbTransaction
            Dim sSql As String
            Try
                oTransaction = oConn.BeginTransaction()
            Catch ex As Exception
                Return False
            End Try
            ' Link rows are removed before the ComponentTypes row they reference.
            sSql = "Delete From ComponentProperties where componentTypeID=" & compId
            If CommandExicuteNonQuery(sSql, oTransaction) Then
                sSql = "Delete From ComponentTypes where componentTypeID=" & compId
                If CommandExicuteNonQuery(sSql, oTransaction) Then
                    oTransaction.Commit()
                    oTransaction.Dispose()
                    Return True
                Else
                    oTransaction.Rollback()
                    oTransaction.Dispose()
                    Return False
                End If
            Else
                oTransaction.Rollback()
                oTransaction.Dispose()
                Return False
            End If
        Else
            ' When the type is still used by a model, nothing is deleted and the caller gets a
            ' localized reason.
            StrMsg = oResManager.GetString("ComponentTypeLinkedToAModelCannotBeDeleted")
            Return False
        End If
    End Function
    ''' <summary>
    ''' Resolves the property's internal name, ID and table names from its display name. It then
    ''' removes its component-type links, its Properties row and its value table, plus the
    ''' master-list table when there is one, all within one transaction.
    ''' </summary>
    Public Function DeleteModelProperty(ByVal displayName As String, ByRef strMsg As String) As Boolean

        Dim propId As Integer
        Dim internalName As String
        Dim sSql As String
        Dim tableName As String
        Dim tableInternaName As String
        Dim propTableInternalName As String
        Dim oPropertydata As DataTable

        internalName = GetPropertyInternalName(displayName)
        propId = GetPropertyID(displayName)

        tableInternaName = String.Empty
        propTableInternalName = String.Empty
        ' GetTableName returns one table name and fills tableInternaName and propTableInternalName
        ' through ByRef, which is why both are reset to empty first.
        tableName = GetTableName(internalName, tableInternaName, propTableInternalName)


        oPropertydata = GetLinkedComponentTypeIDsForModelProperty(propId)

        Dim oTransaction As System.Data.OleDb.OleDbTransaction = Nothing
        Try
            Dim checkPropTableDeletation As Boolean


            oTransaction = oConn.BeginTransaction()
            ' The link delete runs only when at least one component type uses the property, so an
            ' unused property skips straight to the Properties row.
            If (oPropertydata Is Nothing) = False Then

                If oPropertydata.Rows.Count > 0 Then
                    sSql = "Delete From ComponentProperties Where PropertyID = " & propId
                    If CommandExicuteNonQuery(sSql, oTransaction) = False Then
                        oTransaction.Rollback()
                        oTransaction.Dispose()
                        Return False
                    End If
                End If
            End If

            ' The master-list check runs before the Properties row is deleted inside this
            ' transaction.
            checkPropTableDeletation = IsPRopertyHasMasterList(internalName)

            sSql = "Delete From Properties Where PropertyID = " & propId

            If CommandExicuteNonQuery(sSql, oTransaction) Then
                sSql = "Drop Table " & tableInternaName
                ' The value table is dropped only after the Properties row delete succeeds, and
                ' any failure from here on rolls back the whole transaction.
                If CommandExicuteNonQuery(sSql, oTransaction) Then
                    If checkPropTableDeletation = True Then
                        sSql = "Drop Table " & tableName
                        If CommandExicuteNonQuery(sSql, oTransaction) Then
                            oTransaction.Commit()
                            Return True
                        Else
                            oTransaction.Rollback()
                            oTransaction.Dispose()
                            Return False
                        End If
                    Else
                        oTransaction.Commit()
                        Return True
                    End If

                Else
                    oTransaction.Rollback()
                    oTransaction.Dispose()
                    Return False
                End If
            Else
                oTransaction.Rollback()
                oTransaction.Dispose()
                Return False
            End If
        Catch ex As Exception
            ' The rollback's own failure is swallowed, so Dispose and the error message still run.
            If oTransaction IsNot Nothing Then
                Try
                    oTransaction.Rollback()
                Catch
                End Try
                oTransaction.Dispose()
            End If
            strMsg = ex.Message
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Deletes a design property and its component-type links in one transaction. There is no Try,
    ''' so a failure in BeginTransaction or the commands reaches the caller as an exception.
    ''' </summary>
    Public Function DeleteDesignProperty(ByVal displayName As String, ByRef strMsg As String) As Boolean

        Dim propId As Integer
        Dim sSql As String
        Dim oPropertydata As DataTable

        propId = GetDesignPropertyID(displayName)
        oPropertydata = GetLinkedComponentTypeIDsForDesignProperty(propId)

        Dim oTransaction As System.Data.OleDb.OleDbTransaction

        oTransaction = oConn.BeginTransaction()
        If (oPropertydata Is Nothing) = False Then

            If oPropertydata.Rows.Count > 0 Then
                sSql = "Delete From ComponentDesignProperties Where PropertyID = " & propId
                If CommandExicuteNonQuery(sSql, oTransaction) = False Then
                    oTransaction.Rollback()
                    oTransaction.Dispose()
                    Return False
                End If
            End If
        End If

        sSql = "Delete From DesignProperties Where PropertyID = " & propId

        If CommandExicuteNonQuery(sSql, oTransaction) Then
            oTransaction.Commit()
            oTransaction.Dispose()
            Return True
        Else
            oTransaction.Rollback()
            oTransaction.Dispose()
            Return False
        End If

    End Function
    ''' <summary>
    ''' Removes every component-type link for a property by ID, and the result of the delete is
    ''' discarded.
    ''' </summary>
    Public Sub DeletePropertyLink(ByVal propId As Integer)
        Dim sSql As String
        sSql = "Delete From ComponentProperties Where PropertyID=" & propId
        Call TransactedCommandExicuteNonQuery(sSql)

    End Sub
    ''' <summary>
    ''' Detaches this model wherever it is used as another model's accessory.
    ''' </summary>
    Function DeleteAccessoryToModelLink(ByVal AccessoryID As Integer) As Boolean
        Dim sSql As String
        sSql = "Delete From ComponentAccessories Where AccessoryModelCodeID = " & AccessoryID
        DeleteAccessoryToModelLink = TransactedCommandExicuteNonQuery(sSql)
    End Function
    ''' <summary>
    ''' Removes one accessory from one parent model.
    ''' </summary>
    Function DeleteAccessoryLink(ByVal modelCodeID As Integer, ByVal AccessoryID As Integer) As Boolean
        Dim sSql As String
        sSql = "Delete From ComponentAccessories Where ModelCodeID = " & modelCodeID & " and AccessoryModelCodeID = " & AccessoryID
        DeleteAccessoryLink = TransactedCommandExicuteNonQuery(sSql)
    End Function

    ''' <summary>
    ''' Removes every symbol link of a model code.
    ''' </summary>
    Public Function DeleteModelCodeSymbolLink(ByVal modelCodeID As Integer) As Boolean
        Dim sSql As String
        sSql = "Delete From SymbolComponentLink Where ModelCodeID = " & modelCodeID

        DeleteModelCodeSymbolLink = TransactedCommandExicuteNonQuery(sSql)

    End Function
    ''' <summary>
    ''' Removes one symbol link, matched by model code, library and symbol name, with AddQuotes
    ''' wrapping the name.
    ''' </summary>
    Public Function DeleteModelCodeSymbolLink(ByVal modelCodeID As Integer, ByVal SymbolName As String, ByVal LibraryID As Integer) As Boolean
        Dim sSql As String
        sSql = "Delete From SymbolComponentLink Where ModelCodeID = " & modelCodeID & " and LibraryId = " & LibraryID & " and SymbolName =" & AddQuotes(SymbolName)

        DeleteModelCodeSymbolLink = TransactedCommandExicuteNonQuery(sSql)

    End Function
    ''' <summary>
    ''' Removes the named symbol's links in that library for every model code.
    ''' </summary>
    Public Function DeleteModelCodeSymbolLink(ByVal SymbolName As String, ByVal LibraryID As Integer) As Boolean
        Dim sSql As String
        sSql = "Delete From SymbolComponentLink Where  LibraryId = " & LibraryID & " and SymbolName =" & AddQuotes(SymbolName)

        DeleteModelCodeSymbolLink = TransactedCommandExicuteNonQuery(sSql)

    End Function


    ''' <summary>
    ''' Removes one document link, while DeleteAllDocsLink removes all of a model's document links.
    ''' </summary>
    Public Function DeleteDocsLink(ByVal modelCodeID As Integer, ByVal DocsID As Integer) As Boolean
        Dim sSql As String
        sSql = "Delete From ComponentDocuments Where ModelCodeID = " & modelCodeID & " and DocumentID = " & DocsID
        DeleteDocsLink = TransactedCommandExicuteNonQuery(sSql)
    End Function

End Class
End Namespace

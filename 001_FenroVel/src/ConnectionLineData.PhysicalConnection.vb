' Reads and edits the tables that define connection types, their properties and the property links
' to physical line types, and keeps the PipesNTubes table of pipe, tube and hose entries. Each
' method builds one SQL string and hands it to a shared helper: FillUsingAdapterAndReturnDataTable
' for row sets, the ExecuteScalar helpers for single values, or TransactedCommandExicuteNonQuery
' for changes, which returns success as a Boolean. A few methods instead run OleDb objects
' directly on the shared connection oConn. Line type and material names are first turned into IDs
' through GetLineTypeID, GetConnectionTypeID and GetPTMaterialID. Rated pressure strings are
' rewritten according to the current culture's decimal separator, so a row written under one
' culture is matched by later calls only when they produce the same form.
Imports System.Data.OleDb
Imports VestLocalization
Imports HyDrawSystem

Namespace FenroVel
Partial Public Class ConnectionLineData
    Implements IDisposable

    ''' <summary>
    ''' Builds one PropertySpec for each property linked to the named connection type, in SortKey
    ''' order. Each spec starts hidden and with an empty Value, so callers fill values in
    ''' afterwards. When the type has no linked properties the loop never runs and the result is
    ''' Nothing, not an empty array.
    ''' </summary>
    Public Function GetConnectionPropertiesWCF(ByVal ConnectionTypeIntName As String, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As PropertySpec()
        Dim PropertySpecs() As PropertySpec = Nothing
        'ConnectionTypeIntName is now coming as internal name
        Dim strConnectionProperty As String
        Dim ConnectionPropertiesTable As DataTable

        Dim LineTypeID As Integer
        ' The caller passes the internal name, so it is resolved to the numeric ConnectionTypeId
        ' that the link table filters on.
        LineTypeID = GetConnectionTypeID(ConnectionTypeIntName)

        strConnectionProperty = "SELECT InternalName, DisplayName,PropertyDataType, DisplayProperty, UnitCategory, SortKey FROM ConnectionProperty, LinkConnectionProperty " &
                              "WHERE ConnectionProperty.PropertyId = LinkConnectionProperty.PropertyID and LinkConnectionProperty.ConnectionTypeId = " &
                              LineTypeID & " order by sortkey"

        ConnectionPropertiesTable = FillUsingAdapterAndReturnDataTable(strConnectionProperty, "ConnectionProperties")

        Dim intIndex As Short = 0
        Dim intCount As Integer
        ' The array grows by one slot per row, so its order matches the query's sort-key order.
        ' Three rows give indices 0, 1 and 2, and intIndex ends at 3.
        For intCount = 0 To ConnectionPropertiesTable.Rows.Count - 1
            Dim objPropertySpec As New PropertySpec()

            objPropertySpec.InternalName = ConnectionPropertiesTable.Rows(intCount)("InternalName")
            objPropertySpec.Name = ConnectionPropertiesTable.Rows(intCount)("DisplayName")
            objPropertySpec.Displayable = ConnectionPropertiesTable.Rows(intCount)("DisplayProperty")
            objPropertySpec.Datatype = ConnectionPropertiesTable.Rows(intCount)("PropertyDataType")
            objPropertySpec.UnitCategory = ConnectionPropertiesTable.Rows(intCount)("UnitCategory")
            objPropertySpec.Visible = False


            ' SortKey is parsed from the cell's text form rather than read directly, so the field
            ' must hold something that parses as an integer.
            objPropertySpec.SortKey = Integer.Parse(ConnectionPropertiesTable.Rows(intCount)("SortKey"))

            objPropertySpec.Value = String.Empty
            ReDim Preserve PropertySpecs(intIndex)
            PropertySpecs(intIndex) = objPropertySpec
            intIndex = intIndex + 1
            objPropertySpec = Nothing
        Next
        Return PropertySpecs
    End Function

    ''' <summary>
    ''' Looks up the property's data type ID and compares that type's name with "Currency", ignoring
    ''' case. "CURRENCY" and "currency" both return True.
    ''' </summary>
    Public Function IsPropertyCurencyType(ByVal InternalName As String) As Boolean
        Dim strCurrency As String = "Currency"
        Dim PropertyDatatypeID As Integer

        PropertyDatatypeID = GetPropertyDataTypeID(InternalName)

        ' Both sides are lower-cased, so the comparison does not depend on how the type name is
        ' stored.
        If mvarHyDrawGenData.GetPropertyTypeByID(PropertyDatatypeID).ToLower = strCurrency.ToLower Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Counts the rows in ConnectionType. This is a row count, not the highest ID: with IDs 1, 2
    ''' and 5 it returns 3. The result is narrowed to Int16.
    ''' </summary>
    Private Function GetMaxConnection() As Int16

        Dim strQuery As String
        strQuery = "Select count(*) from ConnectionType"
        GetMaxConnection = GetIntegerValueUsingCommandExecuteScalar(strQuery)
    End Function


    ''' <summary>
    ''' Returns the largest ConnectionTypeID, narrowed to Int16, from the scalar helper's integer.
    ''' </summary>
    Private Function GetMaxConnectionTypeID() As Int16

        Dim strQuery As String
        strQuery = "Select MAX(ConnectionTypeID) from ConnectionType"
        GetMaxConnectionTypeID = GetIntegerValueUsingCommandExecuteScalar(strQuery)
    End Function


    ''' <summary>
    ''' Derives the next internal and display name from the name of the connection type with the
    ''' highest ID. If that name starts with the string oResManager returns for "Line", the rest is
    ''' parsed as a number and incremented. With a prefix of "Line", "Line7" becomes "Line8".
    ''' </summary>
    Private Sub GetNewConnName(ByRef IntName As String, ByRef DispName As String)
        Dim strQuery As String
        Dim strValue As String
        Dim lineNumber As String

        strQuery = "select InternalName from connectiontype where connectiontypeID=(select max(connectionTypeID) from connectiontype)"
        strValue = GetStringValueUsingCommandExecuteScalar(strQuery)

        ' These defaults remain whenever the lookup or parsing throws, for example when the
        ' highest ID's name has a non-numeric remainder. The empty Catch below relies on them.
        IntName = "Line6"
        DispName = "Line6"
        Try
            If strValue.StartsWith(oResManager.GetString("Line")) Then
                ' Replace removes every occurrence of the prefix, not only the leading one, before
                ' the remainder is converted to an integer.
                lineNumber = strValue.Replace(oResManager.GetString("Line"), "")
                ' The conversion throws on a non-numeric remainder, before either name is
                ' reassigned, so both keep their defaults.
                Dim intValue As Integer = CType(lineNumber, Integer)
                IntName = oResManager.GetString("Line") & intValue + 1
                DispName = oResManager.GetString("Line") & intValue + 1
            Else
                ' When the newest name lacks the prefix, the number 6 is used. The display name
                ' here gets a trailing space, so it differs from the internal name.
                IntName = oResManager.GetString("Line") & 6
                DispName = oResManager.GetString("Line") & 6 & " "
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Inserts a new connection type named by GetNewConnName, with fixed layer, color, line
    ''' pattern, line weight, application ID and AllowEdit set to true. It then reads the new row's
    ''' ID back by its internal name and returns 0 when the insert reports failure.
    ''' </summary>
    Public Function InsertConnectionType() As Int16
        Dim strQuery As String

        Dim connIntName As String = String.Empty
        Dim connDispName As String = String.Empty
        GetNewConnName(connIntName, connDispName)


        strQuery = "Insert Into ConnectionType(InternalName,ConnectionType,Layer,Color,LinePattern,LineWeight,ApplicationID,AllowEdit) " &
                   "Values(" & AddQuotes(connIntName) & "," & AddQuotes(connDispName) & ",'ISO_LIN_PRE'," &
                   255 & ",'Continuous'," & 9999 & "," & 1 & "," &
                   GetBooleanValue(True) & ")"


        If Me.TransactedCommandExicuteNonQuery(strQuery) Then

            ' The ID is found by internal name, so this read-back depends on that name identifying
            ' a single ConnectionType row.
            InsertConnectionType = GetConnectionTypeID(connIntName)

        Else
            InsertConnectionType = 0
        End If

    End Function

    ''' <summary>
    ''' Removes all links between the given connection type and its model properties. The result is
    ''' the helper's success flag.
    ''' </summary>
    Public Function DeleteConnectionPropertylink(ByVal connTypeID As Integer) As Boolean
        Dim strQuery As String

        strQuery = "Delete From LinkConnectionProperty Where ConnectionTypeId = " & connTypeID
        DeleteConnectionPropertylink = TransactedCommandExicuteNonQuery(strQuery)

    End Function

    ''' <summary>
    ''' Same as the model-property link delete, but for the design-property link table.
    ''' </summary>
    Public Function DeleteConnectionDesignPropertylink(ByVal connTypeID As Integer) As Boolean
        Dim strQuery As String

        strQuery = "Delete From LinkConnectionDesignProperty Where ConnectionTypeId = " & connTypeID
        DeleteConnectionDesignPropertylink = TransactedCommandExicuteNonQuery(strQuery)

    End Function

    ''' <summary>
    ''' Same pattern for the display-property link table.
    ''' </summary>
    Public Function DeleteDisplayPropertyConnectionTypelink(ByVal connTypeID As Integer) As Boolean
        Dim strQuery As String

        strQuery = "Delete From LinkConnectionDisplayProperty Where ConnectionTypeID = " & connTypeID
        DeleteDisplayPropertyConnectionTypelink = TransactedCommandExicuteNonQuery(strQuery)

    End Function

    ''' <summary>
    ''' Deletes the ConnectionType row itself. The link-table deletes above are separate calls, and
    ''' this method does not run them.
    ''' </summary>
    Public Function DeleteConnectionType(ByVal connTypeID As Integer) As Boolean
        Dim strQuery As String

        strQuery = "Delete From ConnectionType Where ConnectionTypeId = " & connTypeID
        DeleteConnectionType = TransactedCommandExicuteNonQuery(strQuery)

    End Function

    ''' <summary>
    ''' Lists the display names of model properties linked to the given physical line type, joining
    ''' the property table to the link table on PropertyID.
    ''' </summary>
    Public Function GetDisplayableModelPropertiesUsedWith(ByVal LineTypeId As Integer) As DataTable
        Dim strQuery As String
        Dim Displayable As Boolean = True
        strQuery = "Select DisplayName From ConnectionProperty,LinkedPhysicalConnectionModelProperties where LinkedPhysicalConnectionModelProperties.PropertyID=ConnectionProperty.PropertyID and LinkedPhysicalConnectionModelProperties.LineTypeID = " & LineTypeId & ""
        Return FillUsingAdapterAndReturnDataTable(strQuery, "DisplayableModelProperties")

    End Function

    ''' <summary>
    ''' Design-property counterpart of the model-property display-name query.
    ''' </summary>
    Public Function GetDisplayableDesignPropertiesUsedWith(ByVal LineTypeId As Integer) As DataTable
        Dim strQuery As String
        Dim Displayable As Boolean = True
        strQuery = "Select DisplayName From ConnectionDesignProperty,LinkedPhysicalConnectionDesignProperties where LinkedPhysicalConnectionDesignProperties.PropertyID=ConnectionDesignProperty.PropertyID and LinkedPhysicalConnectionDesignProperties.LineTypeID = " & LineTypeId & ""
        Return FillUsingAdapterAndReturnDataTable(strQuery, "DisplayableDesignProperties")

    End Function

    ''' <summary>
    ''' Adds one property-to-line-type link. Nothing here checks whether the pair already exists, so
    ''' calling it twice adds two rows unless the table forbids it.
    ''' </summary>
    Public Function InsertLinkedPhysicalConnectionModelProperty(ByVal PropId As Integer, ByVal LineTypeId As Integer) As Boolean
        Dim strQuery As String

        strQuery = "Insert Into LinkedPhysicalConnectionModelProperties(PropertyID,LineTypeID) " &
    "Values(" & PropId & "," & LineTypeId & ")"

        InsertLinkedPhysicalConnectionModelProperty = TransactedCommandExicuteNonQuery(strQuery)

    End Function

    ''' <summary>
    ''' Design-property counterpart of the model link insert.
    ''' </summary>
    Public Function InsertLinkedPhysicalConnectionDesignProperty(ByVal PropId As Integer, ByVal LineTypeId As Integer) As Boolean
        Dim strQuery As String

        strQuery = "Insert Into LinkedPhysicalConnectionDesignProperties(PropertyID,LineTypeID) " &
    "Values(" & PropId & "," & LineTypeId & ")"

        InsertLinkedPhysicalConnectionDesignProperty = TransactedCommandExicuteNonQuery(strQuery)

    End Function

    ''' <summary>
    ''' Display-property counterpart of the model link insert.
    ''' </summary>
    Public Function InsertLinkedPhysicalConnectionDisplayProperty(ByVal PropId As Integer, ByVal LineTypeId As Integer) As Boolean
        Dim strQuery As String

        strQuery = "Insert Into LinkedPhysicalConnectionDisplayProperties(PropertyID,LineTypeID) " &
    "Values(" & PropId & "," & LineTypeId & ")"

        InsertLinkedPhysicalConnectionDisplayProperty = TransactedCommandExicuteNonQuery(strQuery)

    End Function

    ''' <summary>
    ''' Removes every link of the given property to any line type. Unlike the transacted helpers,
    ''' the command runs directly on oConn and returns nothing, so any database exception reaches
    ''' the caller.
    ''' </summary>
    Public Sub DeleteLinkedPhysicalConnectionModelProperties(ByVal PropId As Integer)
        Dim strQuery As String

        strQuery = "Delete PropertyID,LineTypeID From LinkedPhysicalConnectionModelProperties Where PropertyID = " & PropId & ""
        Dim dbCommand As New OleDb.OleDbCommand(strQuery, oConn)
        dbCommand.ExecuteNonQuery()
        dbCommand = Nothing

    End Sub

    ''' <summary>
    ''' Design-property counterpart of the model link delete, run directly on oConn.
    ''' </summary>
    Public Sub DeleteLinkedPhysicalConnectionDesignProperties(ByVal PropId As Integer)
        Dim strQuery As String

        strQuery = "Delete PropertyID,LineTypeID From LinkedPhysicalConnectionDesignProperties Where PropertyID = " & PropId & ""
        Dim dbCommand As New OleDb.OleDbCommand(strQuery, oConn)
        dbCommand.ExecuteNonQuery()
        dbCommand = Nothing

    End Sub

    ''' <summary>
    ''' Display-property counterpart of the model link delete, run directly on oConn.
    ''' </summary>
    Public Sub DeleteLinkedPhysicalConnectionDisplayProperties(ByVal PropId As Integer)
        Dim strQuery As String

        strQuery = "Delete PropertyID,LineTypeID From LinkedPhysicalConnectionDisplayProperties Where PropertyID = " & PropId & ""
        Dim dbCommand As New OleDb.OleDbCommand(strQuery, oConn)
        dbCommand.ExecuteNonQuery()
        dbCommand = Nothing

    End Sub

    ''' <summary>
    ''' Updates a model property's display name, data type, unit category and display flag, finding
    ''' it by InternalName. The internal name itself is never changed.
    ''' </summary>
    Public Function UpdateProperty(ByVal internalName As String, ByVal DisplayName As String, ByVal dataType As Integer, ByVal UnitcategoryID As Integer, ByVal isDisplay As Boolean) As Boolean
        Dim strQuery As String

        strQuery = "Update ConnectionProperty Set DisplayName = " & AddQuotes(DisplayName) & ", PropertydataType = " & dataType & ",UnitCategory = " & UnitcategoryID & ",DisplayProperty = " & GetBooleanValue(isDisplay) & " Where InternalName = " & AddQuotes(internalName)
        UpdateProperty = Me.TransactedCommandExicuteNonQuery(strQuery)

    End Function

    ''' <summary>
    ''' Same update for a row in ConnectionDesignProperty.
    ''' </summary>
    Public Function UpdateDesignProperty(ByVal internalName As String, ByVal DisplayName As String, ByVal dataType As Integer, ByVal UnitcategoryID As Integer, ByVal isDisplay As Boolean) As Boolean
        Dim strQuery As String

        strQuery = "Update ConnectionDesignProperty Set DisplayName = " & AddQuotes(DisplayName) & ", PropertydataType = " & dataType & ",UnitCategory = " & UnitcategoryID & ",DisplayProperty = " & GetBooleanValue(isDisplay) & " Where InternalName = " & AddQuotes(internalName)
        UpdateDesignProperty = Me.TransactedCommandExicuteNonQuery(strQuery)

    End Function

    ''' <summary>
    ''' Returns every line type ID the given model property is linked to. No links give an empty
    ''' table, but any fill error gives Nothing, so callers must handle both.
    ''' </summary>
    Public Function ReturnLineTypeID(ByVal PropId As Integer) As DataTable
        Dim strQuery As String

        strQuery = "Select LineTypeID From LinkedPhysicalConnectionModelProperties Where PropertyID = " & PropId & ""
        Dim dbTable As New DataTable
        Dim dbAdp As New OleDbDataAdapter(strQuery, oConn)

        Try
            dbAdp.Fill(dbTable)
            Return dbTable
        Catch ex As Exception
            Return Nothing
        Finally
            dbAdp = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Design-property counterpart: an empty table when unlinked and Nothing on error.
    ''' </summary>
    Public Function ReturnLineTypeIDDesign(ByVal PropId As Integer) As DataTable
        Dim strQuery As String

        strQuery = "Select LineTypeID From LinkedPhysicalConnectionDesignProperties Where PropertyID = " & PropId & ""
        Dim dbTable As New DataTable
        Dim dbAdp As New OleDbDataAdapter(strQuery, oConn)

        Try
            dbAdp.Fill(dbTable)
            Return dbTable
        Catch ex As Exception
            Return Nothing
        Finally
            dbAdp = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Display-property counterpart, with the same Nothing-on-error rule.
    ''' </summary>
    Public Function ReturnLineTypeIDDisplay(ByVal PropId As Integer) As DataTable
        Dim strQuery As String

        strQuery = "Select LineTypeID From LinkedPhysicalConnectionDisplayProperties Where PropertyID = " & PropId & ""
        Dim dbTable As New DataTable
        Dim dbAdp As New OleDbDataAdapter(strQuery, oConn)

        Try
            dbAdp.Fill(dbTable)
            Return dbTable
        Catch ex As Exception
            Return Nothing
        Finally
            dbAdp = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Looks up a design property's ID by internal name. Apostrophes in the name are doubled so the
    ''' name stays one SQL string literal: O'Ring becomes 'O''Ring'.
    ''' </summary>
    Public Function GetDesignPropertyIDInternalName(ByVal InternalName As String) As Integer
        Dim strQuery As String
        strQuery = "Select PropertyID From ConnectionDesignProperty Where InternalName = '" & Replace(InternalName, "'", "''") & "'"
        Return GetIntegerValueUsingCommandExecuteScalar(strQuery)

    End Function

    ''' <summary>
    ''' Returns the distinct display names and sort keys of the model properties linked to a line
    ''' type, ordered by the link table's SortKey.
    ''' </summary>
    Public Function GetConnectionTypeModelPropertiesTable(ByVal LineTypeID As Integer) As DataTable
        Dim strQuery As String

        strQuery = "Select DISTINCT ConnectionProperty.DisplayName,LinkedPhysicalConnectionModelProperties.SortKey " &
            "from ConnectionProperty,LinkedPhysicalConnectionModelProperties " &
            "where ConnectionProperty.PropertyID=LinkedPhysicalConnectionModelProperties.PropertyID " &
            "and LinkedPhysicalConnectionModelProperties.LineTypeID =" & LineTypeID & " order by LinkedPhysicalConnectionModelProperties.SortKey"

        Return FillUsingAdapterAndReturnDataTable(strQuery, "ConnectionTypeModelProperties")

    End Function

    ''' <summary>
    ''' Design-property counterpart, also ordered by the link table's SortKey.
    ''' </summary>
    Public Function GetConnectionTypeDesignPropertiesTable(ByVal LineTypeID As Integer) As DataTable
        Dim strQuery As String
        strQuery = "Select DISTINCT ConnectionDesignProperty.DisplayName,LinkedPhysicalConnectionDesignProperties.SortKey " &
            "from ConnectionDesignProperty,LinkedPhysicalConnectionDesignProperties " &
            "where ConnectionDesignProperty.PropertyID=LinkedPhysicalConnectionDesignProperties.PropertyID " &
            "and LinkedPhysicalConnectionDesignProperties.LineTypeID =" & LineTypeID & " order by LinkedPhysicalConnectionDesignProperties.SortKey"

        Return FillUsingAdapterAndReturnDataTable(strQuery, "ConnectionTypeDesignProperties")

    End Function

    ''' <summary>
    ''' Display-property counterpart. This query selects no SortKey and has no ORDER BY, so the row
    ''' order is not fixed by the query.
    ''' </summary>
    Public Function GetConnectionTypeDisplayPropertiesTable(ByVal LineTypeID As Integer) As DataTable
        Dim strQuery As String
        strQuery = "Select DISTINCT ConnectionDisplayProperties.DisplayName " &
            "from ConnectionDisplayProperties,LinkedPhysicalConnectionDisplayProperties " &
            "where ConnectionDisplayProperties.PropertyID=LinkedPhysicalConnectionDisplayProperties.PropertyID " &
            "and LinkedPhysicalConnectionDisplayProperties.LineTypeID =" & LineTypeID & ""

        Return FillUsingAdapterAndReturnDataTable(strQuery, "ConnectionDisplayProperty")

    End Function

    ''' <summary>
    ''' Returns model properties that are linked both to the given connection type and to the line
    ''' type named by the "Wire" resource string. The line type is fixed. Only the connection type
    ''' varies.
    ''' </summary>
    Public Function GetConnectionModelPropertiesTableElectrical(ByVal ConnectionTypeID As Integer) As DataTable
        Dim strQuery As String
        Dim LineTypeID As Integer = GetLineTypeID(oResManager.GetString("Wire"))


        strQuery = "Select DisplayName from ConnectionProperty where PropertyID in (Select DISTINCT LinkConnectionProperty.PropertyID " &
                                "from LinkedPhysicalConnectionModelProperties,LinkConnectionProperty " &
                                "where LinkedPhysicalConnectionModelProperties.PropertyID=LinkConnectionProperty.PropertyID " &
                                "and LinkedPhysicalConnectionModelProperties.LineTypeID= " & LineTypeID & " and LinkConnectionProperty.ConnectionTypeId=" & ConnectionTypeID & ")"


        Return FillUsingAdapterAndReturnDataTable(strQuery, "ConnectionModelProperties")

    End Function

    ''' <summary>
    ''' Design-property version of the Wire-and-connection-type intersection.
    ''' </summary>
    Public Function GetConnectionDesignPropertiesTableElectrical(ByVal ConnectionTypeID As Integer) As DataTable
        Dim strQuery As String
        Dim LineTypeID As Integer = GetLineTypeID(oResManager.GetString("Wire"))


        strQuery = "Select DisplayName from ConnectionDesignProperty where PropertyID in (Select DISTINCT LinkConnectionDesignProperty.PropertyID " &
                                "from LinkedPhysicalConnectionDesignProperties,LinkConnectionDesignProperty " &
                                "where LinkedPhysicalConnectionDesignProperties.PropertyID=LinkConnectionDesignProperty.PropertyID " &
                                "and LinkedPhysicalConnectionDesignProperties.LineTypeID= " & LineTypeID & " and LinkConnectionDesignProperty.ConnectionTypeId=" & ConnectionTypeID & ")"


        Return FillUsingAdapterAndReturnDataTable(strQuery, "ConnectionDesignProperties")

    End Function

    ''' <summary>
    ''' Display-property version of the Wire-and-connection-type intersection.
    ''' </summary>
    Public Function GetConnectionDisplayPropertiesTableElectrical(ByVal ConnectionTypeID As Integer) As DataTable
        Dim strQuery As String
        Dim LineTypeID As Integer = GetLineTypeID(oResManager.GetString("Wire"))


        strQuery = "Select DisplayName from ConnectionDisplayProperties where PropertyID in (Select DISTINCT LinkConnectionDisplayProperty.PropertyID " &
                                "from LinkedPhysicalConnectionDisplayProperties,LinkConnectionDisplayProperty " &
                                "where LinkedPhysicalConnectionDisplayProperties.PropertyID=LinkConnectionDisplayProperty.PropertyID " &
                                "and LinkedPhysicalConnectionDisplayProperties.LineTypeID= " & LineTypeID & " and LinkConnectionDisplayProperty.ConnectionTypeId=" & ConnectionTypeID & ")"


        Return FillUsingAdapterAndReturnDataTable(strQuery, "ConnectionDisplayProperty")

    End Function

    ''' <summary>
    ''' Lists line type names other than the two named by the DrillHole and Wire resource strings.
    ''' The comparison is by name, so it follows whatever those resources contain.
    ''' </summary>
    Public Function GetLineTypes1() As DataTable
        Dim strQuery As String
        strQuery = "Select LineType from ConnectionLineType where LineType not in('" & oResManager.GetString("DrillHole") & "','" & oResManager.GetString("Wire") & "')"
        Return FillUsingAdapterAndReturnDataTable(strQuery, "LineTypes")
    End Function


    ''' <summary>
    ''' Returns the IDs of model properties linked to the named line type. An empty name falls back
    ''' to line type ID 1 instead of a lookup.
    ''' </summary>
    Public Function GetLinkedProperties(ByVal LineType As String)
        Dim strQuery As String
        Dim LineTypeID As Integer = 1
        If Not LineType = String.Empty Then
            LineTypeID = GetLineTypeID(LineType)

        End If

        strQuery = "Select PropertyID FROM LinkedPhysicalConnectionModelProperties"
        strQuery = strQuery + " where LineTypeID = "
        strQuery = strQuery & LineTypeID

        Return FillUsingAdapterAndReturnDataTable(strQuery, "LinkedProperties")

    End Function

    ''' <summary>
    ''' Returns the internal name and MandatoryItem flag for one property ID: at most one row when
    ''' PropertyID is unique, and an empty table for an unknown ID.
    ''' </summary>
    Public Function GetMandatoryProperties(ByVal PropertyID As Integer)
        Dim strQuery As String
        strQuery = "Select InternalName,MandatoryItem from ConnectionProperty where PropertyID=" & PropertyID & ""

        Return FillUsingAdapterAndReturnDataTable(strQuery, "MandatoryProperties")

    End Function

    ''' <summary>
    ''' Lists the model properties of the named line type with their mandatory flags and unit
    ''' categories, in link SortKey order. The line type is resolved by a subquery on its name, so
    ''' an unknown name yields no rows.
    ''' </summary>
    Public Function CheckMandatoryItems(ByVal LineType As String)
        Dim strQuery As String

        strQuery = "Select InternalName,DisplayName,MandatoryItem,UnitCategory from LinkedPhysicalConnectionModelProperties,ConnectionProperty" &
                   " where LinkedPhysicalConnectionModelProperties.PropertyID=ConnectionProperty.PropertyID and LinkedPhysicalConnectionModelProperties.LineTypeID = "
        strQuery = strQuery + "(Select LineTypeID From ConnectionLineType where LineType =" & AddQuotes(LineType) & ")"
        strQuery = strQuery + " order by LinkedPhysicalConnectionModelProperties.SortKey"

        Return FillUsingAdapterAndReturnDataTable(strQuery, "MandatoryItems")

    End Function

    Public Function GetValueOfOtherProperties(ByVal InternalName As String, ByVal LineID As Integer)
        Dim strQuery As String
        strQuery = "Select " & InternalName & " from TableName" & InternalName & " where LineID=" & LineID & ""
        Dim retValue = GetValueUsingCommandExecuteScalar(strQuery)
        Return retValue


    End Function

    ''' <summary>
    ''' Writes a pressure value into SQL as a bare number when it parses as a Decimal under the
    ''' invariant culture, and otherwise as a quoted string with apostrophes doubled. "10.5" stays
    ''' 10.5, and "1e3" stays 1e3 because Float allows exponents. "10,5" is quoted as '10,5' because
    ''' Float does not allow thousands separators, and an empty string becomes ''.
    ''' </summary>
    Private Function FormatSqlValue(ByVal value As String) As String
        Dim number As Decimal
        If Decimal.TryParse(value, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, number) Then
            Return value
        End If
        Return "'" & Replace(value, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Checks whether PipesNTubes has a row for this line type, material, rated pressure and
    ''' nominal size. The pressure is written in one of four ways, chosen by the current culture's
    ''' decimal separator, UseSQLLibrary and whether the value has a comma. The count goes to
    ''' GetBooleanValueUsingCommandExecuteScalar to form the result.
    ''' </summary>
    Public Function isPipeOrTubeExistMandatory(ByVal LineType As String, ByVal Material As String, ByVal RatedPressure As String, ByVal NominalSize As String)


        Dim MaterialID As String = GetPTMaterialID(Material)
        Dim LineTypeID As Integer = GetLineTypeID(LineType)
        Dim strQuery As String = String.Empty
        ' Comma-decimal culture with UseSQLLibrary: dots are taken as group separators and
        ' removed, then the comma becomes a dot. "1.234,5" becomes "1234,5" and then "1234.5",
        ' which FormatSqlValue writes as a bare number.
        If System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And UseSQLLibrary Then

            RatedPressure = RatedPressure.Replace(".", "")
            RatedPressure = RatedPressure.Replace(",", ".")


            ' MaterialID is a string from GetPTMaterialID and goes into the SQL unquoted, so it
            ' has to be numeric text.
            strQuery = "Select count (*) From PipesNTubes where LineTypeID =" & LineTypeID & " and MaterialID =" & MaterialID & " and RatedPressure =" & FormatSqlValue(RatedPressure) & " and NominalSize =" & AddQuotes(NominalSize) & ""
        ElseIf System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
            strQuery = "Select count (*) From PipesNTubes where LineTypeID =" & LineTypeID & " and MaterialID =" & MaterialID & " and RatedPressure ='" & Replace(RatedPressure, "'", "''") & "' and NominalSize =" & AddQuotes(NominalSize) & ""

        ElseIf System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And RatedPressure.Contains(",") Then
            strQuery = "Select count (*) From PipesNTubes where LineTypeID =" & LineTypeID & " and MaterialID =" & MaterialID & " and RatedPressure ='" & Replace(RatedPressure, "'", "''") & "' and NominalSize =" & AddQuotes(NominalSize) & ""

        Else

            ' All remaining cases go through FormatSqlValue: a bare number when the value parses,
            ' quoted text otherwise.
            strQuery = "Select count (*) From PipesNTubes where LineTypeID =" & LineTypeID & " and MaterialID =" & MaterialID & " and RatedPressure =" & FormatSqlValue(RatedPressure) & " and NominalSize =" & AddQuotes(NominalSize) & ""
        End If
        Return GetBooleanValueUsingCommandExecuteScalar(strQuery)
    End Function

    ''' <summary>
    ''' Hose version of the existence check. It has no material filter, so any PipesNTubes row with
    ''' this line type, pressure and size counts, whatever its MaterialID.
    ''' </summary>
    Public Function isHoseExistMandatory(ByVal LineType As String, ByVal RatedPressure As String, ByVal NominalSize As String)

        Dim LineTypeID As Integer = GetLineTypeID(LineType)
        Dim strQuery As String = String.Empty
        ' Same four-way pressure handling as the pipe/tube check. An add and a later check match
        ' only when both run under the same culture and UseSQLLibrary setting.
        If System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And UseSQLLibrary Then

            RatedPressure = RatedPressure.Replace(".", "")
            RatedPressure = RatedPressure.Replace(",", ".")


            strQuery = "Select count (*) From PipesNTubes where LineTypeID =" & LineTypeID & " and RatedPressure =" & FormatSqlValue(RatedPressure) & " and NominalSize =" & AddQuotes(NominalSize) & ""
        ElseIf System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
            strQuery = "Select count (*) From PipesNTubes where LineTypeID =" & LineTypeID & " and RatedPressure ='" & Replace(RatedPressure, "'", "''") & "' and NominalSize =" & AddQuotes(NominalSize) & ""

        ElseIf System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And RatedPressure.Contains(",") Then
            strQuery = "Select count (*) From PipesNTubes where LineTypeID =" & LineTypeID & " and RatedPressure ='" & Replace(RatedPressure, "'", "''") & "' and NominalSize =" & AddQuotes(NominalSize) & ""

        Else

            strQuery = "Select count (*) From PipesNTubes where LineTypeID =" & LineTypeID & " and RatedPressure =" & FormatSqlValue(RatedPressure) & " and NominalSize =" & AddQuotes(NominalSize) & ""
        End If
        Return GetBooleanValueUsingCommandExecuteScalar(strQuery)
    End Function

    'Add Pipe or Tube value in Table PipesNTubes
    Public Function AddPipeOrTubeMandatory(ByVal LineType As String, ByVal Material As String, ByVal RatedPressure As String, ByVal NominalSize As String)


        ' Resolves the material and line type to IDs before the insert, as the existence check
        ' does, so the row is written in the form that check compares against.
        Dim MaterialID As String = GetPTMaterialID(Material)
        Dim LineTypeID As Integer = GetLineTypeID(LineType)
        Dim strQuery As String = String.Empty
        ' The pressure is rewritten the same way as in isPipeOrTubeExistMandatory. A value stored
        ' here as the number 1234.5 is not found by a later check that compares the text
        ' '1.234,5'.
        If System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And UseSQLLibrary Then
            RatedPressure = RatedPressure.Replace(".", "")
            RatedPressure = RatedPressure.Replace(",", ".")
            strQuery = "Insert into PipesNTubes(LineTypeID,MaterialID,RatedPressure,NominalSize) values (" & LineTypeID & "," & MaterialID & "," & FormatSqlValue(RatedPressure) & "," & AddQuotes(NominalSize) & ")"
        ElseIf System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
            strQuery = "Insert into PipesNTubes(LineTypeID,MaterialID,RatedPressure,NominalSize) values (" & LineTypeID & "," & MaterialID & ",'" & Replace(RatedPressure, "'", "''") & "'," & AddQuotes(NominalSize) & ")"
        ElseIf System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And RatedPressure.Contains(",") Then
            strQuery = "Insert into PipesNTubes(LineTypeID,MaterialID,RatedPressure,NominalSize) values (" & LineTypeID & "," & MaterialID & ",'" & Replace(RatedPressure, "'", "''") & "'," & AddQuotes(NominalSize) & ")"
        Else
            strQuery = "Insert into PipesNTubes(LineTypeID,MaterialID,RatedPressure,NominalSize) values (" & LineTypeID & "," & MaterialID & "," & FormatSqlValue(RatedPressure) & "," & AddQuotes(NominalSize) & ")"
        End If
        Return TransactedCommandExicuteNonQuery(strQuery)
    End Function

    'Add Hose value in Table PipesNTubes
    Public Function AddHoseMandatory(ByVal LineType As String, ByVal RatedPressure As String, ByVal NominalSize As String)


        ' Hose rows are inserted without a MaterialID, so that column is left to whatever the
        ' table supplies.
        Dim LineTypeID As Integer = GetLineTypeID(LineType)
        Dim strQuery As String = String.Empty
        ' Same pressure rewriting as the other PipesNTubes methods, so hose rows stay comparable
        ' with isHoseExistMandatory under the same settings.
        If System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And UseSQLLibrary Then
            RatedPressure = RatedPressure.Replace(".", "")
            RatedPressure = RatedPressure.Replace(",", ".")
            strQuery = "Insert into PipesNTubes(LineTypeID,RatedPressure,NominalSize) values (" & LineTypeID & "," & FormatSqlValue(RatedPressure) & "," & AddQuotes(NominalSize) & ")"
        ElseIf System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
            strQuery = "Insert into PipesNTubes(LineTypeID,RatedPressure,NominalSize) values (" & LineTypeID & ",'" & Replace(RatedPressure, "'", "''") & "'," & AddQuotes(NominalSize) & ")"
        ElseIf System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And RatedPressure.Contains(",") Then
            strQuery = "Insert into PipesNTubes(LineTypeID,RatedPressure,NominalSize) values (" & LineTypeID & ",'" & Replace(RatedPressure, "'", "''") & "'," & AddQuotes(NominalSize) & ")"
        Else
            strQuery = "Insert into PipesNTubes(LineTypeID,RatedPressure,NominalSize) values (" & LineTypeID & "," & FormatSqlValue(RatedPressure) & "," & AddQuotes(NominalSize) & ")"
        End If
        Return TransactedCommandExicuteNonQuery(strQuery)
    End Function

    'Delete pipeOrTuibeValue in Table PipesNTubes
    Public Function DeletePipeOrTubeMandatory(ByVal LineType As String, ByVal Material As String, ByVal RatedPressure As String, ByVal NominalSize As String)

        ' Deletes every PipesNTubes row matching line type, material, pressure and size. Duplicate
        ' matching rows are all removed in one statement.
        Dim MaterialID As String = GetPTMaterialID(Material)
        Dim LineTypeID As Integer = GetLineTypeID(LineType)
        Dim strQuery As String = String.Empty
        ' The pressure must be written as it was when the row was added, so this uses the same
        ' four branches as the add and existence methods.
        If System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And UseSQLLibrary Then
            RatedPressure = RatedPressure.Replace(".", "")
            RatedPressure = RatedPressure.Replace(",", ".")
            strQuery = "Delete from PipesNTubes where LineTypeID=" & LineTypeID & " and MaterialID=" & MaterialID & " and RatedPressure =" & FormatSqlValue(RatedPressure) & " and NominalSize =" & AddQuotes(NominalSize) & ""
        ElseIf System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
            strQuery = "Delete from PipesNTubes where LineTypeID=" & LineTypeID & " and MaterialID=" & MaterialID & " and RatedPressure ='" & Replace(RatedPressure, "'", "''") & "' and NominalSize =" & AddQuotes(NominalSize) & ""
        ElseIf System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And RatedPressure.Contains(",") Then
            strQuery = "Delete from PipesNTubes where LineTypeID=" & LineTypeID & " and MaterialID=" & MaterialID & " and RatedPressure ='" & Replace(RatedPressure, "'", "''") & "' and NominalSize =" & AddQuotes(NominalSize) & ""
        Else
            strQuery = "Delete from PipesNTubes where LineTypeID=" & LineTypeID & " and MaterialID=" & MaterialID & " and RatedPressure =" & FormatSqlValue(RatedPressure) & " and NominalSize =" & AddQuotes(NominalSize) & ""
        End If
        Return TransactedCommandExicuteNonQuery(strQuery)

    End Function

End Class
End Namespace

' Reads and edits connection-type metadata in an OLE DB database reached through the shared
' connection oConn. This covers display names, line styles, and the link rows that attach ordinary
' and design properties to a connection type at a sort position. Single writes go through a helper
' that opens, commits or rolls back its own transaction for each statement. Multi-step upgrades
' instead pass one caller-owned transaction to CommandExicuteNonQuery, so all their steps succeed
' or fail together. The property readers join a property table to its link table in SortKey order
' and turn each row into a PropertySpec collected in a Properties set. Unit helpers compute a
' conversion factor and rounding precision between the stored data unit system and a requested
' one, and rescale numeric DataTable cells in place.
Imports HyDrawSystem.Utilities

Namespace FenroVel
Partial Public Class ConnectionLineData
    Implements IDisposable

    ''' <summary>
    ''' Builds an UPDATE on ConnectionDesignProperty that touches every row whose InternalName
    ''' matches. Single quotes in both values are doubled so they stay inside their SQL literals.
    ''' The result comes from the self-transacted helper: True after commit, False if the provider
    ''' raises an OleDbException for the statement.
    ''' </summary>
    Public Function UpdateDesignPropertyDisplayName(ByVal internalName As String, ByVal displayName As String) As Boolean
        Dim sqlCms As String
        sqlCms = "Update ConnectionDesignProperty Set "
        If displayName <> String.Empty Then
            ' Quote doubling keeps the value inside its literal, e.g. O'Ring is written as
            ' 'O''Ring'.
            sqlCms = sqlCms & "DisplayName = '" & Replace(displayName, "'", "''") & "' "
        End If
        sqlCms = sqlCms & " Where InternalName = '" & Replace(internalName, "'", "''") & "'"
        Return TransactedCommandExicuteNonQuery(sqlCms)
    End Function

    ''' <summary>
    ''' There is no Where clause, so every ConnectionType row gets the same weight. The Double is
    ''' concatenated as text and wrapped in quotes, so 0.5 is written as '0.5' using the current
    ''' culture's number formatting.
    ''' </summary>
    Public Function UpdateLineWeightForAll(ByVal LineWeight As Double) As Boolean
        Dim sqlString As String
        sqlString = "Update ConnectionType Set LineWeight  = '" & LineWeight & "'"
        Return TransactedCommandExicuteNonQuery(sqlString)
    End Function
    ''' <summary>
    ''' Rewrites name, color, line pattern, weight, layer and application ID of the ConnectionType
    ''' row(s) with this InternalName in one committed statement. String values go through
    ''' AddQuotes, LineWeight is quoted like in UpdateLineWeightForAll, and ApplicationID (default
    ''' 1) is written as a bare number.
    ''' </summary>
    Public Function UpdateConnectionLine(ByVal internalName As String, ByVal ConnectionName As String, ByVal colorStr As String, _
                                         ByVal lineType As String, ByVal LineWeight As Double, ByVal LineLayer As String,
                                         Optional ByVal ApplicationID As Integer = 1) As Boolean
        Dim sqlString As String
        sqlString = "Update ConnectionType Set ConnectionType = " & AddQuotes(ConnectionName) & ", Color = " & AddQuotes(colorStr) & " , LinePattern = " & AddQuotes(lineType) & " , LineWeight = '" & LineWeight & "' , Layer = " & AddQuotes(LineLayer) & " , ApplicationID = " & ApplicationID & " Where InternalName = " & AddQuotes(internalName)
        Return TransactedCommandExicuteNonQuery(sqlString)
    End Function
    ''' <summary>
    ''' Inserts one link row placing a property at position SortKey under a connection type; the
    ''' readers below return properties in ascending order of this key. Each call inserts a new row,
    ''' so repeating a pair is limited only by the table's own constraints.
    ''' </summary>
    Public Function LinkPropertytoConnectionType(ByVal connTypeID As Integer, _
                                                  ByVal propertyID As Integer, ByVal SortKey As Integer) As Boolean
        Dim sqlstring As String

        sqlstring = "Insert Into LinkConnectionProperty(ConnectionTypeId,PropertyID,SortKey) Values(" & connTypeID & "," & propertyID & "," & SortKey & ")"
        Return TransactedCommandExicuteNonQuery(sqlstring)
    End Function
    ''' <summary>
    ''' Design-property counterpart of LinkPropertytoConnectionType; its rows feed
    ''' GetConnectionDesignProperties and GetConnectionDesignPropertiesForApps.
    ''' </summary>
    Public Function LinkDesignPropertyToConnectionType(ByVal connTypeID As Integer, _
                                                  ByVal propertyID As Integer, ByVal SortKey As Integer) As Boolean
        Dim sqlstring As String

        sqlstring = "Insert Into LinkConnectionDesignProperty(ConnectionTypeId,PropertyID,SortKey) Values(" & connTypeID & "," & propertyID & "," & SortKey & ")"
        Return TransactedCommandExicuteNonQuery(sqlstring)
    End Function
    ''' <summary>
    ''' Removes only the link rows matching both IDs; the property definition in ConnectionProperty
    ''' is left in place. The affected-row count is ignored, so the result is True even when no link
    ''' existed.
    ''' </summary>
    Public Function DeleteConnectionPropertylink(ByVal connTypeID As Integer, _
                                                 ByVal propertyID As Integer) As Boolean
        Dim sqlstring As String

        sqlstring = "Delete From LinkConnectionProperty " & _
                        "Where ConnectionTypeId = " & connTypeID & " and " & _
                        "PropertyID = " & propertyID
        Return TransactedCommandExicuteNonQuery(sqlstring)
    End Function

    ''' <summary>
    ''' Design-property counterpart of DeleteConnectionPropertylink, with the same True-on-no-match
    ''' result.
    ''' </summary>
    Public Function DeleteConnectionDesignPropertylink(ByVal connTypeID As Integer, _
                                                 ByVal propertyID As Integer) As Boolean
        Dim sqlstring As String

        sqlstring = "Delete From LinkConnectionDesignProperty " & _
                        "Where ConnectionTypeId = " & connTypeID & " and " & _
                        "PropertyID = " & propertyID
        Return TransactedCommandExicuteNonQuery(sqlstring)
    End Function
    ''' <summary>
    ''' Runs a statement under a transaction the caller owns and never commits or rolls it back;
    ''' that stays the caller's job. Only OleDbException becomes False; any other exception
    ''' propagates to the caller.
    ''' </summary>
    Private Function TransactedCommandExicuteNonQuery(ByVal sqlCommandText As String, ByVal oledbtrans As System.Data.OleDb.OleDbTransaction) As Boolean
        Dim oComand As System.Data.OleDb.OleDbCommand

        Try
            oComand = New System.Data.OleDb.OleDbCommand(sqlCommandText, oConn)
            oComand.Transaction = oledbtrans
            oComand.ExecuteNonQuery()
            Return True
        Catch ex As System.Data.OleDb.OleDbException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Gives one statement its own transaction on oConn: begin, execute, commit. On an
    ''' OleDbException the transaction is rolled back and False is returned. If BeginTransaction
    ''' itself raised it, oledbtrans is still Nothing and the rollback is skipped. Finally disposes
    ''' the transaction on every path.
    ''' </summary>
    Private Function TransactedCommandExicuteNonQuery(ByVal sqlCommandText As String) As Boolean
        Dim oComand As System.Data.OleDb.OleDbCommand
        Dim oledbtrans As System.Data.OleDb.OleDbTransaction = Nothing
        Try
            oledbtrans = oConn.BeginTransaction
            oComand = New System.Data.OleDb.OleDbCommand(sqlCommandText, oConn)
            oComand.Transaction = oledbtrans
            oComand.ExecuteNonQuery()
            ' Commit must come before Return True; disposing an uncommitted transaction in Finally
            ' would discard the change.
            oledbtrans.Commit()
            Return True
        Catch ex As System.Data.OleDb.OleDbException
            If oledbtrans IsNot Nothing Then oledbtrans.Rollback()
            Return False
        Finally
            If oledbtrans IsNot Nothing Then oledbtrans.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Executes within the caller's transaction, exactly like the overload above it. Every caller
    ''' in the upgrade routines checks for False and then rolls back and disposes the shared
    ''' transaction itself before returning.
    ''' </summary>
    Private Function CommandExicuteNonQuery(ByVal sqlCommandText As String, ByVal oledbtrans As System.Data.OleDb.OleDbTransaction) As Boolean
        Dim oComand As System.Data.OleDb.OleDbCommand

        Try
            oComand = New System.Data.OleDb.OleDbCommand(sqlCommandText, oConn)
            oComand.Transaction = oledbtrans
            oComand.ExecuteNonQuery()
            Return True
        Catch ex As System.Data.OleDb.OleDbException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the ordinary properties linked to the connection type with this internal name, in
    ''' ascending SortKey order. Each becomes a PropertySpec with an empty Value and Visible False.
    ''' Display names are used as stored, with no unit suffix, unlike GetConnectionDesignProperties.
    ''' </summary>
    Public Function GetConnectionProperties(ByVal ConnectionTypeIntName As String, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties
        Dim ConnectionTypeID As Integer
        Dim sqlString As String
        Dim oData As DataTable
        Dim oProps As HyDrawSystem.Properties
        Dim Indx As Integer

        ' The resolved ID is spliced into the query as a bare number.
        ConnectionTypeID = GetConnectionTypeID(ConnectionTypeIntName)
        ' The WHERE equality acts as an inner join, so properties not linked to this type are
        ' excluded and a property linked twice appears twice.
        sqlString = "SELECT InternalName, DisplayName,PropertyDataType, DisplayProperty, UnitCategory, SortKey FROM ConnectionProperty, LinkConnectionProperty " & _
                    "WHERE ConnectionProperty.PropertyId = LinkConnectionProperty.PropertyID " & _
                    "and LinkConnectionProperty.ConnectionTypeId = " & ConnectionTypeID & " order by sortkey"
        oData = FillUsingAdapterAndReturnDataTable(sqlString, "ConnectionProperties")

        oProps = New HyDrawSystem.Properties
        ' An empty result yields an empty Properties set rather than Nothing.
        For Indx = 0 To oData.Rows.Count - 1
            Dim prop As New HyDrawSystem.PropertySpec
            ' Item returns Object and is converted implicitly on assignment; a DBNull in a text
            ' column fails that conversion with an InvalidCastException.
            prop.InternalName = oData.Rows(Indx).Item("InternalName")
            prop.Name = oData.Rows(Indx).Item("DisplayName")
            prop.Displayable = oData.Rows(Indx).Item("DisplayProperty")
            ' The stored integer is cast straight to EnumDataType without a range check, so a
            ' value outside the enum is kept as is.
            prop.Datatype = CType(oData.Rows(Indx).Item("PropertyDataType"), HyDrawSystem.PropertySpec.EnumDataType)
            prop.UnitCategory = oData.Rows(Indx).Item("UnitCategory")
            prop.Visible = False
            ' SortKey is parsed from the cell's text form, so a DBNull or non-integer value throws
            ' instead of defaulting.
            prop.SortKey = Integer.Parse(oData.Rows(Indx).Item("SortKey"))
            prop.Value = String.Empty
            oProps.AddProperty(prop)
            prop = Nothing
        Next Indx
        Return oProps
    End Function
    ''' <summary>
    ''' For the same inputs this returns the same set as GetConnectionProperties. The two share no
    ''' code, so any change to the query or row mapping must be made in both.
    ''' </summary>
    Public Function GetConnectionPropertiesForApps(ByVal ConnectionTypeIntName As String, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties
        Dim ConnectionTypeID As Integer
        Dim sqlString As String
        Dim oData As DataTable
        Dim oProps As HyDrawSystem.Properties
        Dim Indx As Integer

        ConnectionTypeID = GetConnectionTypeID(ConnectionTypeIntName)
        sqlString = "SELECT InternalName, DisplayName,PropertyDataType, DisplayProperty, UnitCategory, SortKey FROM ConnectionProperty, LinkConnectionProperty " & _
                    "WHERE ConnectionProperty.PropertyId = LinkConnectionProperty.PropertyID " & _
                    "and LinkConnectionProperty.ConnectionTypeId = " & ConnectionTypeID & " order by sortkey"
        oData = FillUsingAdapterAndReturnDataTable(sqlString, "ConnectionProperties")

        oProps = New HyDrawSystem.Properties
        For Indx = 0 To oData.Rows.Count - 1
            Dim prop As New HyDrawSystem.PropertySpec
            prop.InternalName = oData.Rows(Indx).Item("InternalName")
            prop.Name = oData.Rows(Indx).Item("DisplayName")
            prop.Displayable = oData.Rows(Indx).Item("DisplayProperty")
            prop.Datatype = CType(oData.Rows(Indx).Item("PropertyDataType"), HyDrawSystem.PropertySpec.EnumDataType)
            prop.UnitCategory = oData.Rows(Indx).Item("UnitCategory")
            prop.Visible = False
            prop.SortKey = Integer.Parse(oData.Rows(Indx).Item("SortKey"))
            prop.Value = String.Empty
            oProps.AddProperty(prop)
            prop = Nothing
        Next Indx
        Return oProps
    End Function
    ''' <summary>
    ''' Unlike GetConnectionDesignProperties, this keeps the stored DisplayName for every property
    ''' and adds no unit suffix to numeric ones.
    ''' </summary>
    Public Function GetConnectionDesignPropertiesForApps(ByVal ConnectionTypeIntName As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties
        Dim ConnectionTypeID As Integer

        Dim sqlString As String
        Dim oData As DataTable
        Dim oProps As HyDrawSystem.Properties
        Dim Indx As Integer

        ConnectionTypeID = GetConnectionTypeID(ConnectionTypeIntName)
        ' Each continued fragment starts with a space so the table name and WHERE, and the two
        ' conditions, do not run together in the SQL text.
        sqlString = "SELECT InternalName, DisplayName,PropertyDataType, DisplayProperty, UnitCategory, SortKey FROM ConnectionDesignProperty, LinkConnectionDesignProperty" & _
                    " WHERE ConnectionDesignProperty.PropertyId = LinkConnectionDesignProperty.PropertyID" & _
                    " and LinkConnectionDesignProperty.ConnectionTypeId = " & ConnectionTypeID & " order by sortkey"
        oData = FillUsingAdapterAndReturnDataTable(sqlString, "ConnectionDesignProperties")
        oProps = New HyDrawSystem.Properties
        For Indx = 0 To oData.Rows.Count - 1
            Dim prop As New HyDrawSystem.PropertySpec
            prop.InternalName = oData.Rows(Indx).Item("InternalName")
            prop.Name = oData.Rows(Indx).Item("DisplayName")
            prop.Displayable = oData.Rows(Indx).Item("DisplayProperty")
            prop.Datatype = CType(oData.Rows(Indx).Item("PropertyDataType"), HyDrawSystem.PropertySpec.EnumDataType)
            prop.UnitCategory = oData.Rows(Indx).Item("UnitCategory")
            prop.Visible = False
            prop.SortKey = Integer.Parse(oData.Rows(Indx).Item("SortKey"))
            prop.Value = String.Empty
            oProps.AddProperty(prop)
            prop = Nothing
        Next Indx
        Return oProps
    End Function
    ''' <summary>
    ''' Same join and mapping as GetConnectionDesignPropertiesForApps. In addition, numeric
    ''' properties get the default unit of their UnitCategory for the requested unit system appended
    ''' to their display name.
    ''' </summary>
    Public Function GetConnectionDesignProperties(ByVal ConnectionTypeIntName As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties
        Dim ConnectionTypeID As Integer
        Dim sqlString As String
        Dim oData As DataTable
        Dim oProps As HyDrawSystem.Properties
        Dim Indx As Integer

        ConnectionTypeID = GetConnectionTypeID(ConnectionTypeIntName)
        sqlString = "SELECT InternalName, DisplayName,PropertyDataType, DisplayProperty, UnitCategory, SortKey FROM ConnectionDesignProperty, LinkConnectionDesignProperty" & _
                    " WHERE ConnectionDesignProperty.PropertyId = LinkConnectionDesignProperty.PropertyID" & _
                    " and LinkConnectionDesignProperty.ConnectionTypeId = " & ConnectionTypeID & " order by sortkey"
        oData = FillUsingAdapterAndReturnDataTable(sqlString, "ConnectionDesignProperties")
        oProps = New HyDrawSystem.Properties
        For Indx = 0 To oData.Rows.Count - 1
            Dim prop As New HyDrawSystem.PropertySpec
            prop.InternalName = oData.Rows(Indx).Item("InternalName")
            prop.Name = oData.Rows(Indx).Item("DisplayName")
            prop.Displayable = oData.Rows(Indx).Item("DisplayProperty")
            prop.Datatype = CType(oData.Rows(Indx).Item("PropertyDataType"), HyDrawSystem.PropertySpec.EnumDataType)
            prop.UnitCategory = oData.Rows(Indx).Item("UnitCategory")

            ' Only kNumber properties get a suffix. For example, DisplayName "Span" with default
            ' unit "m" becomes "Span {m}"; other data types keep the plain name.
            If prop.Datatype = HyDrawSystem.PropertySpec.EnumDataType.kNumber Then
                Dim oPrpertyCategory As Integer
                oPrpertyCategory = oData.Rows(Indx).Item("UnitCategory")
                Dim strUnit As String
                ' The unit comes from the property's own category and the caller's UnitType, not
                ' the stored data unit system.
                strUnit = mvarHyDrawGenData.GetDefaultUnit(oPrpertyCategory, UnitType)
                ' Trim makes a whitespace-only unit count as none; a Nothing result from
                ' GetDefaultUnit would fail here with a NullReferenceException.
                If strUnit.Trim = String.Empty Then
                    prop.Name = oData.Rows(Indx).Item("DisplayName")
                Else
                    prop.Name = oData.Rows(Indx).Item("DisplayName") & " {" & strUnit & "}"
                End If
            Else
                prop.Name = oData.Rows(Indx).Item("DisplayName")
            End If
            prop.Visible = False
            prop.SortKey = Integer.Parse(oData.Rows(Indx).Item("SortKey"))
            prop.Value = String.Empty
            oProps.AddProperty(prop)
            prop = Nothing
        Next Indx
        Return oProps
    End Function
    ''' <summary>
    ''' Rescales the LineWeight column from the stored unit system to UnitType with the Length
    ''' category's factor, rounding to the target unit's precision. For example, factor 25.4 with
    ''' precision 1 turns 0.5 into 12.7. Blank, unparseable and 9999 weights stay as they are, and a
    ''' factor of exactly 1 leaves the table untouched.
    ''' </summary>
    Private Sub ChangeLineWeightToCurntUnit(ByRef oTempTable As DataTable, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType)

        Dim Precision As Integer
        Dim oVal As Object
        Dim lineWeight As Double
        Dim indx As Integer


        Dim ConFact As Double
        ' Precision is only filled in through this ByRef call; it is zero until then.
        ConFact = GetDBUnitToCurntUnitConFactorForLength(mvarHyDrawGenData, Precision, UnitType)
        If ConFact <> 1 Then
            For indx = 0 To oTempTable.Rows.Count - 1
                If oTempTable.Rows(indx).Item("LineWeight").ToString <> String.Empty Then
                    oVal = oTempTable.Rows(indx).Item("LineWeight").ToString
                    If Double.TryParse(oVal, lineWeight) Then
                        ' Under late comparison rules the string "9999" is converted to a Double,
                        ' so this is a numeric test against 9999.
                        If lineWeight <> "9999" Then
                            oTempTable.Rows(indx).Item("LineWeight") = System.Math.Round(lineWeight * ConFact, Precision)
                        End If
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Rescales every column whose name is a numeric ConnectionProperty InternalName from the
    ''' stored unit system to UnitType. Each such column is rounded to its target unit's precision.
    ''' Columns whose names match no numeric property, and cells that are blank or unparseable, stay
    ''' unchanged. A Nothing table is a no-op.
    ''' </summary>
    Private Sub ChangeTableValuesToCurntUnit(ByRef oTempTable As DataTable, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType)
        Dim columnIndex As Integer
        Dim rowIndex As Integer
        Dim oVal As Object
        Dim numericValue As Double
        Dim oColName As String
        Dim Precision As Integer

        If Not oTempTable Is Nothing Then
            For columnIndex = 0 To oTempTable.Columns.Count - 1
                oColName = oTempTable.Columns(columnIndex).ColumnName
                ' Column names must equal ConnectionProperty internal names for a match. Design
                ' properties are never matched, because IsNumericProperty only reads
                ' ConnectionProperty.
                If IsNumericProperty(mvarHyDrawGenData, oColName) Then
                    Dim ConFact As Double
                    ' The factor and precision are computed once per column, then reused for every
                    ' row in it.
                    ConFact = GetDBUnitToCurntUnitConFactor(mvarHyDrawGenData, Precision, oColName, UnitType)
                    If ConFact <> 1 Then
                        For rowIndex = 0 To oTempTable.Rows.Count - 1
                            If oTempTable.Rows(rowIndex).Item(columnIndex).ToString <> String.Empty Then
                                oVal = oTempTable.Rows(rowIndex).Item(columnIndex).ToString
                                If Double.TryParse(oVal, numericValue) Then
                                    ' Math.Round rounds midpoints to even by default, so 0.125 at
                                    ' precision 2 becomes 0.12, not 0.13.
                                    oTempTable.Rows(rowIndex).Item(columnIndex) = System.Math.Round(numericValue * ConFact, Precision)
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reverse direction of GetDBUnitToCurntUnitConFactor. The source is UnitType's default unit
    ''' for the property's category and the destination is the stored data unit system's default.
    ''' Precision is the destination unit's. All lookups use mvarHyDrawGenData, not the oHyDrawData
    ''' argument.
    ''' </summary>
    Private Function GetCurntUnitToDBUnitConFactor(ByVal oHyDrawData As HyDrawGenData, ByRef Precision As Integer, ByVal PropertyName As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As Double
        Dim CurntDataUnitType As HyDrawSystem.Utilities.EnumUnitType
        CurntDataUnitType = mvarHyDrawGenData.GetCurrentDataUnitType()
        Dim oUnitCategoryID As Integer
        Dim oSrcUnitID As Integer
        Dim oDestnUnitID As Integer
        Dim ConFact As Double
        oUnitCategoryID = GetPropertyUnitCategoryID(PropertyName)
        oSrcUnitID = mvarHyDrawGenData.GetDefaultUnitID(oUnitCategoryID, UnitType)
        oDestnUnitID = mvarHyDrawGenData.GetDefaultUnitID(oUnitCategoryID, CurntDataUnitType)
        Precision = mvarHyDrawGenData.GetUnitPrecision(oDestnUnitID)
        ConFact = mvarHyDrawGenData.GetUnitConversionFactor(oSrcUnitID, oDestnUnitID)
        Return ConFact
    End Function
    ''' <summary>
    ''' The source unit is the stored data unit system's default for the property's category and the
    ''' destination is UnitType's default. The returned factor multiplies a stored value into the
    ''' requested system. Precision is set to the destination unit's precision, which the callers
    ''' use with Math.Round.
    ''' </summary>
    Private Function GetDBUnitToCurntUnitConFactor(ByVal oHyDrawData As HyDrawGenData, ByRef Precision As Integer, ByVal PropertyName As String, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As Double
        Dim CurntDataUnitType As HyDrawSystem.Utilities.EnumUnitType
        CurntDataUnitType = oHyDrawData.GetCurrentDataUnitType()
        Dim oUnitCategoryID As Integer
        Dim oSrcUnitID As Integer
        Dim oDestnUnitID As Integer
        Dim ConFact As Double
        oUnitCategoryID = GetPropertyUnitCategoryID(PropertyName)
        oDestnUnitID = oHyDrawData.GetDefaultUnitID(oUnitCategoryID, UnitType)
        oSrcUnitID = oHyDrawData.GetDefaultUnitID(oUnitCategoryID, CurntDataUnitType)
        Precision = oHyDrawData.GetUnitPrecision(oDestnUnitID)
        ConFact = oHyDrawData.GetUnitConversionFactor(oSrcUnitID, oDestnUnitID)
        Return ConFact
    End Function

    ''' <summary>
    ''' Scalar lookup of the PropertyDataType code for a ConnectionProperty row, with single quotes
    ''' in the name doubled.
    ''' </summary>
    Public Function GetPropertyDataTypeID(ByVal InternalName As String) As Integer
        Dim sqlString As String
        sqlString = "Select PropertyDataType " & _
                    "From ConnectionProperty where InternalName ='" & Replace(InternalName, "'", "''") & "'"
        Return GetIntegerValueUsingCommandExecuteScalar(sqlString)
    End Function
    ''' <summary>
    ''' Same lookup against ConnectionDesignProperty; internal names are resolved separately in each
    ''' table.
    ''' </summary>
    Public Function GetDesignPropertyDataTypeID(ByVal InternalName As String) As Integer
        Dim sqlString As String
        sqlString = "Select PropertyDataType " & _
                    "From ConnectionDesignProperty where InternalName ='" & Replace(InternalName, "'", "''") & "'"
        Return GetIntegerValueUsingCommandExecuteScalar(sqlString)
    End Function
    ''' <summary>
    ''' Resolves the property's type code from ConnectionProperty to a type name through dataHyDraw.
    ''' Returns True only when that name equals "Number", with both sides lowercased so "NUMBER"
    ''' also matches.
    ''' </summary>
    Public Function IsNumericProperty(ByRef dataHyDraw As HyDrawGenData, ByVal InternalName As String) As Boolean
        Dim NumberTypeText As String
        Dim PropdataTypeID As Integer

        NumberTypeText = "Number"
        PropdataTypeID = GetPropertyDataTypeID(InternalName)
        If dataHyDraw.GetPropertyTypeByID(PropdataTypeID).ToLower = NumberTypeText.ToLower Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same computation as GetDBUnitToCurntUnitConFactor, but the unit category is always the one
    ''' with internal name "Length", since line weights are not property rows.
    ''' </summary>
    Private Function GetDBUnitToCurntUnitConFactorForLength(ByVal oHyDrawData As HyDrawGenData, ByRef Precision As Integer, ByVal UnitType As HyDrawSystem.Utilities.EnumUnitType) As Double
        Dim CurntDataUnitType As HyDrawSystem.Utilities.EnumUnitType
        CurntDataUnitType = oHyDrawData.GetCurrentDataUnitType()
        Dim oUnitCategoryID As Integer
        Dim oSrcUnitID As Integer
        Dim oDestnUnitID As Integer
        Dim ConFact As Double
        oUnitCategoryID = oHyDrawData.GetUnitCategoryIDByInterName("Length")
        oDestnUnitID = oHyDrawData.GetDefaultUnitID(oUnitCategoryID, UnitType)
        oSrcUnitID = oHyDrawData.GetDefaultUnitID(oUnitCategoryID, CurntDataUnitType)
        Precision = oHyDrawData.GetUnitPrecision(oDestnUnitID)
        ConFact = oHyDrawData.GetUnitConversionFactor(oSrcUnitID, oDestnUnitID)
        Return ConFact
    End Function
    ''' <summary>
    ''' Schema upgrade in one transaction. It inserts whichever of NominalSize, ID, OD,
    ''' WallThickness and Material are missing from ConnectionProperty, creates PipesNTubes,
    ''' PipeNTubeMaterial and ConnectionLineType, and seeds ConnectionLineType. The first failing
    ''' step rolls back everything done so far and returns False. A second run fails at the first
    ''' CREATE TABLE once the tables exist, which also rolls back that run's property inserts.
    ''' </summary>
    Public Function UpdateDataBaseForConnectionLineProps() As Boolean
        Dim sqlString As String
        ' These starting values are overwritten before use: NominalSize and Material are inserted
        ' with type 1 and category 0, while ID, OD and WallThickness use type 2 and category 29.
        Dim internalName As String = "NominalSize"
        Dim displayName As String = oResManager.GetString("NominalSize")
        Dim propertyDataType As Integer = 2
        Dim unitCategory As Integer = 29
        Dim blnNominalSizeExists As Boolean
        Dim blnIDExists As Boolean
        Dim blnODexists As Boolean
        Dim blnWallThicknessExists As Boolean
        Dim blnMaterialExists As Boolean
        Dim oTrans As System.Data.OleDb.OleDbTransaction = Nothing
        ' The existence checks run before the transaction is opened, so they see only committed
        ' rows.
        blnNominalSizeExists = isPropertyExistsByInternalName("NominalSize")
        blnIDExists = isPropertyExistsByInternalName("ID")
        blnODexists = isPropertyExistsByInternalName("OD")
        blnWallThicknessExists = isPropertyExistsByInternalName("WallThickness")
        blnMaterialExists = isPropertyExistsByInternalName("Material")

        Try
            ' If no transaction can be started, the function returns False before any write.
            oTrans = oConn.BeginTransaction
        Catch ex As Exception
            Return False
        End Try
        If blnNominalSizeExists = False Then
            propertyDataType = 1
            unitCategory = 0
            internalName = "NominalSize"
            displayName = oResManager.GetString("NominalSize")
            sqlString = "Insert Into ConnectionProperty(InternalName,DisplayName,PropertydataType,UnitCategory,DisplayProperty, AllowEdit,MandatoryItem)" & _
                        " Values(" & AddQuotes(internalName) & "," & AddQuotes(displayName) & "," & propertyDataType & "," & unitCategory & "," & GetBooleanValue(False) & "," & GetBooleanValue(False) & "," & GetBooleanValue(True) & ")"
            If CommandExicuteNonQuery(sqlString, oTrans) = False Then
                oTrans.Rollback()
                oTrans.Dispose()
                Return False
            End If
        End If
        ' Restores type 2 and category 29 after the NominalSize branch may have set 1 and 0.
        ' Without this, ID, OD and WallThickness would inherit NominalSize's values whenever
        ' NominalSize was missing.
        propertyDataType = 2
        unitCategory = 29

        If blnIDExists = False Then
            internalName = "ID"
            displayName = oResManager.GetString("ID")
            sqlString = "Insert Into ConnectionProperty(InternalName,DisplayName,PropertydataType,UnitCategory,DisplayProperty, AllowEdit,MandatoryItem)" & _
                        " Values(" & AddQuotes(internalName) & "," & AddQuotes(displayName) & "," & propertyDataType & "," & unitCategory & "," & GetBooleanValue(False) & "," & GetBooleanValue(False) & "," & GetBooleanValue(True) & ")"
            If CommandExicuteNonQuery(sqlString, oTrans) = False Then
                oTrans.Rollback()
                oTrans.Dispose()
                Return False
            End If
        End If
        If blnODexists = False Then
            internalName = "OD"
            displayName = oResManager.GetString("OD")
            sqlString = "Insert Into ConnectionProperty(InternalName,DisplayName,PropertydataType,UnitCategory,DisplayProperty, AllowEdit,MandatoryItem)" & _
                        " Values(" & AddQuotes(internalName) & "," & AddQuotes(displayName) & "," & propertyDataType & "," & unitCategory & "," & GetBooleanValue(False) & "," & GetBooleanValue(False) & "," & GetBooleanValue(True) & ")"
            If CommandExicuteNonQuery(sqlString, oTrans) = False Then
                oTrans.Rollback()
                oTrans.Dispose()
                Return False
            End If
        End If
        If blnWallThicknessExists = False Then
            internalName = "WallThickness"
            displayName = oResManager.GetString("WallThickness")
            sqlString = "Insert Into ConnectionProperty(InternalName,DisplayName,PropertydataType,UnitCategory,DisplayProperty, AllowEdit,MandatoryItem)" & _
                        " Values(" & AddQuotes(internalName) & "," & AddQuotes(displayName) & "," & propertyDataType & "," & unitCategory & "," & GetBooleanValue(False) & "," & GetBooleanValue(False) & "," & GetBooleanValue(True) & ")"
            If CommandExicuteNonQuery(sqlString, oTrans) = False Then
                oTrans.Rollback()
                oTrans.Dispose()
                Return False
            End If
        End If
        If blnMaterialExists = False Then
            ' Set explicitly because the three preceding inserts left type 2 and category 29 in
            ' these variables.
            propertyDataType = 1
            unitCategory = 0
            internalName = "Material"
            displayName = oResManager.GetString("Material")
            sqlString = "Insert Into ConnectionProperty(InternalName,DisplayName,PropertydataType,UnitCategory,DisplayProperty, AllowEdit,MandatoryItem)" & _
                        " Values(" & AddQuotes(internalName) & "," & AddQuotes(displayName) & "," & propertyDataType & "," & unitCategory & "," & GetBooleanValue(False) & "," & GetBooleanValue(False) & "," & GetBooleanValue(True) & ")"
            If CommandExicuteNonQuery(sqlString, oTrans) = False Then
                oTrans.Rollback()
                oTrans.Dispose()
                Return False
            End If
        End If

        'create the following tables
        'PipesNTubes,PipeNTubeMaterial

        sqlString = "CREATE TABLE PipesNTubes " & _
                    "(LineID " & GetDataType("COUNTER") & " CONSTRAINT PrimaryKey PRIMARY KEY, " & _
                    "LineTypeID " & GetDataType("long") & "," & _
                    "MaterialID " & GetDataType("long") & ", " & _
                    "RatedPressure " & GetDataType("Double") & ", " & _
                    "NominalSize " & GetDataType("TEXT(20)") & "," & _
                    "ID " & GetDataType("Double") & "," & _
                    "OD " & GetDataType("Double") & "," & _
                    "WallThickness " & GetDataType("Double") & ")"
        ' PipesNTubes holds LineTypeID and MaterialID as plain long columns holding the keys of
        ' ConnectionLineType and PipeNTubeMaterial, created below. No foreign-key constraint ties
        ' them together.
        If CommandExicuteNonQuery(sqlString, oTrans) = False Then
            oTrans.Rollback()
            oTrans.Dispose()
            Return False
        End If

        sqlString = "CREATE TABLE PipeNTubeMaterial " & _
                "(MaterialID " & GetDataType("COUNTER") & " CONSTRAINT PrimaryKey PRIMARY KEY, " & _
                "Material " & GetDataType("TEXT(50)") & ")"
        If CommandExicuteNonQuery(sqlString, oTrans) = False Then
            oTrans.Rollback()
            oTrans.Dispose()
            Return False
        End If
        sqlString = "CREATE TABLE ConnectionLineType " & _
               "(LineTypeID " & GetDataType("COUNTER") & " CONSTRAINT PrimaryKey PRIMARY KEY, " & _
               "LineType " & GetDataType("TEXT(20)") & ")"
        If CommandExicuteNonQuery(sqlString, oTrans) = False Then
            oTrans.Rollback()
            oTrans.Dispose()
            Return False
        End If
        ' Seeds the two line types; their LineTypeID values are assigned by the COUNTER column in
        ' insert order.
        sqlString = " Insert into ConnectionLineType ( LineType) values('Pipe'" & ")"
        If CommandExicuteNonQuery(sqlString, oTrans) = False Then
            oTrans.Rollback()
            oTrans.Dispose()
            Return False
        End If
        sqlString = " Insert into ConnectionLineType ( LineType) values('Tube'" & ")"
        If CommandExicuteNonQuery(sqlString, oTrans) = False Then
            oTrans.Rollback()
            oTrans.Dispose()
            Return False
        End If
        ' Commit happens only after every step has succeeded. Disposing releases oConn's
        ' transaction so later self-transacted calls can begin their own.
        oTrans.Commit()
        oTrans.Dispose()
        Return True
    End Function
    ''' <summary>
    ''' Appends the five properties to every connection type after that type's current highest sort
    ''' key, in the order NominalSize, ID, OD, WallThickness, Material. For example, a maximum of 7
    ''' gives keys 8 through 12. The properties must already exist, as
    ''' UpdateDataBaseForConnectionLineProps ensures. Each link commits separately and its Boolean
    ''' result is ignored, so one failure does not stop the others.
    ''' </summary>
    Public Sub AddNewIDODAndOtherProperties()
        Dim nominalSizePropID As Integer
        Dim oIDpropID As Integer
        Dim oODpropID As Integer
        Dim oWallThicknessPropID As Integer
        Dim oMaterialPropertyID As Integer
        Dim oConnTypeTable As DataTable
        Dim indx As Integer
        Dim oRow As DataRow
        Dim connTypeID As Integer
        Dim maxSortKey As Short
        nominalSizePropID = GetPropertyIDByInternalName("NominalSize")
        oIDpropID = GetPropertyIDByInternalName("ID")
        oODpropID = GetPropertyIDByInternalName("OD")
        oWallThicknessPropID = GetPropertyIDByInternalName("WallThickness")
        oMaterialPropertyID = GetPropertyIDByInternalName("Material")

        oConnTypeTable = GetConnectionTypes()
        ' Sort keys are computed per type, so types with different existing maxima get different
        ' positions for the same new properties.
        For Each oRow In oConnTypeTable.Rows
            connTypeID = oRow.Item("ConnectionTypeID")
            maxSortKey = GetMaxSortKey(connTypeID)
            LinkPropertytoConnectionType(connTypeID, nominalSizePropID, maxSortKey + 1)
            LinkPropertytoConnectionType(connTypeID, oIDpropID, maxSortKey + 2)
            LinkPropertytoConnectionType(connTypeID, oODpropID, maxSortKey + 3)
            LinkPropertytoConnectionType(connTypeID, oWallThicknessPropID, maxSortKey + 4)
            LinkPropertytoConnectionType(connTypeID, oMaterialPropertyID, maxSortKey + 5)
        Next
    End Sub
    ''' <summary>
    ''' Creates ConnectionDisplayProperties, ConnectionDisplayPropertyInfo and
    ''' LinkConnectionDisplayProperty in one transaction, rolling back and returning False on the
    ''' first failure. Only after commit does it call the two routines that add display properties.
    ''' Those run outside the transaction and do not affect the returned value.
    ''' </summary>
    Public Function UpdateDatabaseForDisplayProperties() As Boolean
        Dim sqlString As String

        sqlString = "CREATE TABLE ConnectionDisplayProperties " & _
                    "(PropertyID " & GetDataType("COUNTER") & " CONSTRAINT PrimaryKey PRIMARY KEY, " & _
                    "InternalName " & GetDataType("TEXT(50)") & " UNIQUE, " & _
                    "DisplayName " & GetDataType("TEXT(50)") & ")"

        Dim oTrans As System.Data.OleDb.OleDbTransaction = Nothing
        Try
            ' The transaction is opened after the statement text is built; failing to begin
            ' returns False before any table is created.
            oTrans = oConn.BeginTransaction
        Catch ex As Exception
            Return False
        End Try

        ' InternalName in ConnectionDisplayProperties is declared UNIQUE, so later inserts cannot
        ' repeat a display property's internal name.
        If CommandExicuteNonQuery(sqlString, oTrans) = False Then
            oTrans.Rollback()
            oTrans.Dispose()
            Return False
        End If

        sqlString = "CREATE TABLE ConnectionDisplayPropertyInfo " & _
                "(DisplayPropID " & GetDataType("long") & ", " & _
                "PropertyID " & GetDataType("long") & ", " & _
                "isDesignProperty " & GetDataType("LOGICAL") & ", " & _
                "Prefix " & GetDataType("TEXT(20)") & ", " & _
                "Suffix " & GetDataType("TEXT(20)") & ", " & _
                "ShowUnit " & GetDataType("LOGICAL") & ", " & _
                "PropIndex " & GetDataType("Integer") & " )"

        If CommandExicuteNonQuery(sqlString, oTrans) = False Then
            oTrans.Rollback()
            oTrans.Dispose()
            Return False
        End If
        sqlString = "CREATE TABLE LinkConnectionDisplayProperty " & _
             "(ConnectionTypeId " & GetDataType("long") & ", " & _
             "PropertyID  " & GetDataType("long") & ", " & _
             "isVisible " & GetDataType("LOGICAL") & ")"
        ' LinkConnectionDisplayProperty stores per-type visibility as a LOGICAL column next to the
        ' two IDs; no key is declared on it.
        If CommandExicuteNonQuery(sqlString, oTrans) = False Then
            oTrans.Rollback()
            oTrans.Dispose()
            Return False
        End If
        oTrans.Commit()
        oTrans.Dispose()
        ' Called only after Commit and Dispose, so the new tables are committed and oConn has no
        ' open transaction when these routines run.
        AddDisplayPropertiesForModelProperty()
        AddDisplayPropertiesForDesignProperty()
        Return True
    End Function

End Class
End Namespace

' Builds SQL text for connection display properties and the pipe-and-tube catalogue, and runs it
' through shared helpers that fill tables, read scalars or execute non-queries. Display properties
' are generated from design or model properties flagged as displayable. Each one gets a
' ConnectionDisplayProperties row, one ConnectionDisplayPropertyInfo row at index 1, and a
' LinkConnectionDisplayProperty row for each connection type that already carries the source
' property. PipesNTubes rows refer to line types and materials only by ID, so every name-based
' pipe method first resolves names through GetLineTypeID and GetPTMaterialID. The selection
' methods apply optional minimum-size and minimum-pressure filters, and one of them converts the
' caller's units to database units first.
Imports System
Imports System.Data
Imports System.Data.OleDb

Imports FenroVel.DataSetUp
Imports FenroVel.cNominalNDiameter
Imports FenroVel.MComponent
Imports HyDrawSystem
Namespace FenroVel
Partial Public Class ConnectionLineData
    Implements IDisposable


    ''' <summary>
    ''' Creates a display property for every displayable design property and stops at the first
    ''' failed insert. Rows written before that failure are not removed here. An empty source table
    ''' inserts nothing and returns True.
    ''' </summary>
    Private Function AddDisplayPropertiesForDesignProperty() As Boolean
        ' The source rows arrive sorted by DisplayName, so display properties are created in
        ' alphabetical order.
        Dim DPTable As DataTable = GetDisplayableDesignProperties()


        For Each DPRow As DataRow In DPTable.Rows
            Dim PropertyID As Integer = DPRow("PropertyID")
            Dim ProName As String = DPRow("InternalName")
            Dim dipName As String = DPRow("DisplayName")
            Dim dataType As Integer = DPRow("PropertyDataType")
            Dim isText As Boolean = False
            ' isText is True only when PropertyDataType equals 2. It is passed as the ShowUnit
            ' argument of AddDisplayPropertyInfo.
            If dataType = 2 Then isText = True

            ' Inserts the display property under the source's display and internal names.
            If AddDisplayProperty(dipName, ProName) = True Then
                ' The new row's ID is read back by DisplayName, so this relies on DisplayName
                ' identifying a single display property.
                Dim ID As Integer = GetDisplayPropertyID(dipName)
                ' True marks the info row as coming from a design property. Prefix and suffix
                ' start empty, and the index is 1.
                If AddDisplayPropertyInfo(ID, PropertyID, True, String.Empty, String.Empty, isText, 1) = True Then
                    ' Links the display property to every connection type whose
                    ' LinkConnectionDesignProperty rows carry this design property.
                    Dim DestDtable As DataTable = GetConnecTypesWithDesignProperty(PropertyID)
                    For Each destRow As DataRow In DestDtable.Rows
                        Dim ConnecTypeID As Integer = destRow("ConnectionTypeId")
                        If LinktConnectionTypeToDisplayProperty(ID, ConnecTypeID, True) = False Then
                            Return False
                        End If
                    Next destRow

                Else
                    Return False

                End If

            Else
                Return False

            End If

        Next DPRow
        ' Reached only when every property, and every link for it, was written successfully.
        Return True
    End Function
    ''' <summary>
    ''' Counterpart of AddDisplayPropertiesForDesignProperty for model properties. It reads
    ''' ConnectionProperty, records isDesignProperty as False and links through
    ''' LinkConnectionProperty. Otherwise the order of inserts and the early False return are the
    ''' same.
    ''' </summary>
    Private Function AddDisplayPropertiesForModelProperty() As Boolean
        Dim DPTable As DataTable = GetDisplayableModelProperties()
        For Each DPRow As DataRow In DPTable.Rows

            Dim PropertyID As Integer = DPRow("PropertyID")

            Dim ProName As String = DPRow("InternalName")

            Dim dipName As String = DPRow("DisplayName")

            Dim dataType As Integer = DPRow("PropertyDataType")
            Dim isText As Boolean = False
            ' As in the design-property path, a PropertyDataType of 2 sets the flag that goes into
            ' ShowUnit.
            If dataType = 2 Then isText = True
            If AddDisplayProperty(dipName, ProName) = True Then

                Dim ID As Integer = GetDisplayPropertyID(dipName)
                ' False is passed for isDesignProp, which is what distinguishes model-based info
                ' rows from design-based ones.
                If AddDisplayPropertyInfo(ID, PropertyID, False, String.Empty, String.Empty, isText, 1) = True Then
                    Dim DestDtable As DataTable = GetConnecTypesWithProperty(PropertyID)
                    For Each destRow As DataRow In DestDtable.Rows
                        Dim ConnecTypeID As Integer = destRow("ConnectionTypeId")
                        If LinktConnectionTypeToDisplayProperty(ID, ConnecTypeID, True) = False Then
                            Return False
                        End If
                    Next destRow

                Else
                    Return False

                End If

            Else
                Return False

            End If
        Next DPRow
        Return True
    End Function

    ''' <summary>
    ''' Despite the argument order, the connection type ID fills ConnectionTypeId and the display
    ''' property ID fills the PropertyID column of the link row.
    ''' </summary>
    Public Function LinktConnectionTypeToDisplayProperty(ByVal displayPropID As Integer, ByVal ConnectionTypeId As Integer, ByVal isVisible As Boolean) As Object
        Dim sSQLString As String = "Insert Into LinkConnectionDisplayProperty(ConnectionTypeId,PropertyID,isVisible) Values(" & ConnectionTypeId & "," & displayPropID & "," & GetBooleanValue(isVisible) & ")"
        Return TransactedCommandExicuteNonQuery(sSQLString)

    End Function
    ''' <summary>
    ''' Returns the ConnectionTypeId of every connection type linked to the given design property.
    ''' An empty table means no links.
    ''' </summary>
    Public Function GetConnecTypesWithDesignProperty(ByVal PropertyID As Integer) As DataTable
        Dim sSQLString As String = "Select ConnectionTypeId FROM  LinkConnectionDesignProperty Where PropertyId= " & PropertyID
        Return FillUsingAdapterAndReturnDataTable(sSQLString, "ConnectionsWithDesignProperty")

    End Function
    ''' <summary>
    ''' Same as GetConnecTypesWithDesignProperty, but it reads the model-property link table
    ''' LinkConnectionProperty.
    ''' </summary>
    Public Function GetConnecTypesWithProperty(ByVal PropertyID As Integer) As DataTable
        Dim sSQLString As String = "Select ConnectionTypeId FROM  LinkConnectionProperty Where PropertyId= " & PropertyID
        Return FillUsingAdapterAndReturnDataTable(sSQLString, "ConnectionsWithProperty")

    End Function

    ''' <summary>
    ''' Selects model properties whose DisplayProperty flag is set, sorted by DisplayName.
    ''' GetBooleanValue supplies the flag's literal form.
    ''' </summary>
    Public Function GetDisplayableModelProperties() As DataTable
        Dim sSQLstring As String
        Dim DispProp As Boolean = True
        sSQLstring = "Select * From ConnectionProperty where DisplayProperty = " & GetBooleanValue(DispProp) & " order by DisplayName"
        Return FillUsingAdapterAndReturnDataTable(sSQLstring, "DisplayableProperties")


    End Function
    ''' <summary>
    ''' Design-property version of GetDisplayableModelProperties, reading ConnectionDesignProperty.
    ''' </summary>
    Public Function GetDisplayableDesignProperties() As DataTable

        Dim DispProp As Boolean = True
        Dim sSQLstring As String = "Select * From ConnectionDesignProperty where DisplayProperty = " & GetBooleanValue(DispProp) & " order by DisplayName"
        Return FillUsingAdapterAndReturnDataTable(sSQLstring, "DisplayableDesignProperties")


    End Function
    ''' <summary>
    ''' Returns every display property sorted by display name.
    ''' </summary>
    Public Function GetDisplayProperties() As DataTable

        Dim sSQLstring As String = "Select * FROM ConnectionDisplayProperties order by DisplayName"
        Return FillUsingAdapterAndReturnDataTable(sSQLstring, "DisplayProperties")


    End Function

    ''' <summary>
    ''' Finds a display property's ID by its display name. Single quotes are doubled so names such
    ''' as O'Ring become 'O''Ring' inside the literal.
    ''' </summary>
    Public Function GetDisplayPropertyID(ByVal displayName As String) As Integer
        Dim sSQLstring As String = "Select PropertyID From ConnectionDisplayProperties Where DisplayName = '" & Replace(displayName, "'", "''") & "'"
        Return GetIntegerValueUsingCommandExecuteScalar(sSQLstring)

    End Function
    ''' <summary>
    ''' Same lookup as GetDisplayPropertyID, keyed by InternalName instead of DisplayName.
    ''' </summary>
    Public Function GetDisplayPropertyIDByInternalName(ByVal InternalName As String) As Integer
        Dim sSQLstring As String = "Select PropertyID From ConnectionDisplayProperties Where InternalName = '" & Replace(InternalName, "'", "''") & "'"
        Return GetIntegerValueUsingCommandExecuteScalar(sSQLstring)

    End Function
    ''' <summary>
    ''' This overload hands the caller's transaction to the helper, so the insert commits or rolls
    ''' back together with the caller's other statements.
    ''' </summary>
    Public Function AddDisplayPropertyInfo(ByVal displayPropID As Integer, ByVal PropertyID As Integer, ByVal isDesignProp As Boolean, ByVal Prefix As String, ByVal Suffix As String, ByVal ShowUnit As Boolean, ByVal PropIndex As Integer, ByVal oTrans As OleDbTransaction) As Object
        Dim sSQLString As String = "Insert Into ConnectionDisplayPropertyInfo(DisplayPropID,PropertyID,isDesignProperty,Prefix,Suffix,ShowUnit,PropIndex) Values(" & displayPropID & "," & PropertyID & "," & GetBooleanValue(isDesignProp) & "," & AddQuotes(Prefix) & "," & AddQuotes(Suffix) & "," & GetBooleanValue(ShowUnit) & "," & PropIndex & ")"
        Return TransactedCommandExicuteNonQuery(sSQLString, oTrans)
    End Function
    ''' <summary>
    ''' Same insert as the overload above, but without a caller-supplied transaction.
    ''' AddDisplayPropertiesForDesignProperty and AddDisplayPropertiesForModelProperty use this
    ''' form.
    ''' </summary>
    Public Function AddDisplayPropertyInfo(ByVal displayPropID As Integer, ByVal PropertyID As Integer, ByVal isDesignProp As Boolean, ByVal Prefix As String, ByVal Suffix As String, ByVal ShowUnit As Boolean, ByVal PropIndex As Integer) As Object
        Dim sSQLString As String = "Insert Into ConnectionDisplayPropertyInfo(DisplayPropID,PropertyID,isDesignProperty,Prefix,Suffix,ShowUnit,PropIndex) Values(" & displayPropID & "," & PropertyID & "," & GetBooleanValue(isDesignProp) & "," & AddQuotes(Prefix) & "," & AddQuotes(Suffix) & "," & GetBooleanValue(ShowUnit) & "," & PropIndex & ")"
        Return TransactedCommandExicuteNonQuery(sSQLString)

    End Function

    ''' <summary>
    ''' Transactional overload that inserts the internal and display names of a new display
    ''' property. PropertyID is not supplied, so its value comes from the table.
    ''' </summary>
    Public Function AddDisplayProperty(ByVal Name As String, ByVal IntName As String, ByVal oTrans As OleDbTransaction) As Object
        Dim sSQLString As String = "Insert Into ConnectionDisplayProperties(InternalName,DisplayName) Values(" & AddQuotes(IntName) & "," & AddQuotes(Name) & ")"
        Return TransactedCommandExicuteNonQuery(sSQLString, oTrans)


    End Function
    ''' <summary>
    ''' Non-transactional form of AddDisplayProperty. The GetDisplayPropertyID call that follows it
    ''' in the bulk methods depends on this insert having completed.
    ''' </summary>
    Public Function AddDisplayProperty(ByVal Name As String, ByVal IntName As String) As Object
        Dim sSQLString As String = "Insert Into ConnectionDisplayProperties(InternalName,DisplayName) Values(" & AddQuotes(IntName) & "," & AddQuotes(Name) & ")"

        Return TransactedCommandExicuteNonQuery(sSQLString)


    End Function

    ''' <summary>
    ''' Renames a display property by locating it through its internal name, which this method
    ''' leaves unchanged.
    ''' </summary>
    Public Function UpdateDisplayProperty(ByVal Name As String, ByVal internalName As String) As Object
        Dim sSQLString As String = "Update ConnectionDisplayProperties Set DisplayName =" & AddQuotes(Name) & " where InternalName = '" & Replace(internalName, "'", "''") & "'"
        Return TransactedCommandExicuteNonQuery(sSQLString)
    End Function
    ''' <summary>
    ''' Renames a display property located by its PropertyID.
    ''' </summary>
    Public Function UpdateDisplayProperty(ByVal Name As String, ByVal PropertyID As Integer) As Object
        Dim sSQLString As String = "Update ConnectionDisplayProperties Set DisplayName =" & AddQuotes(Name) & " where PropertyID =" & PropertyID & ""
        Return TransactedCommandExicuteNonQuery(sSQLString)

    End Function
    ''' <summary>
    ''' Info rows are keyed by the pair (DisplayPropID, PropIndex). Both are used only to find the
    ''' row, and every other column is overwritten.
    ''' </summary>
    Public Function UpdateDisplayPropertyInfo(ByVal displayPropID As Integer, ByVal PropertyID As Integer, ByVal isDesignProp As Boolean, ByVal Prefix As String, ByVal Suffix As String, ByVal ShowUnit As Boolean, ByVal PropIndex As Integer) As Object
        Dim SQLString As String

        SQLString = "Update ConnectionDisplayPropertyInfo Set PropertyID = " & PropertyID & ",isDesignProperty =" & GetBooleanValue(isDesignProp) & ",Prefix ='" & Replace(Prefix, "'", "''") & "',Suffix ='" & Replace(Suffix, "'", "''") & "',ShowUnit =" & GetBooleanValue(ShowUnit) & " where DisplayPropID = " & displayPropID & " and PropIndex =" & PropIndex
        Return TransactedCommandExicuteNonQuery(SQLString)

    End Function

    ''' <summary>
    ''' Deletes a display property found by display name. When the lookup gives an ID of zero or
    ''' less, nothing is deleted and the function ends with the Boolean default of False.
    ''' </summary>
    Public Function DeleteDisplayProperty(ByVal PropName As String) As Boolean
        Dim sSQLstring As String

        Dim propID As Integer = GetDisplayPropertyID(PropName)
        If propID > 0 Then

            ' Child info rows are removed before the parent display property row they refer to.
            DeleteDisplayPropertyInfo(propID)

            sSQLstring = "Delete From ConnectionDisplayProperties where PropertyID = " & propID
            Return TransactedCommandExicuteNonQuery(sSQLstring)
        End If

    End Function

    ''' <summary>
    ''' Removes only the info row at one index of a display property. The one-argument overload
    ''' removes all of them.
    ''' </summary>
    Public Function DeleteDisplayPropertyInfo(ByVal DisplayPropID As Integer, ByVal PropertyIndex As Integer) As Boolean
        Dim sSQLstring As String = "Delete From ConnectionDisplayPropertyInfo where DisplayPropID = " & DisplayPropID & " and PropIndex =" & PropertyIndex
        TransactedCommandExicuteNonQuery(sSQLstring)
    End Function
    Public Function DeleteDisplayPropertyInfo(ByVal DisplayPropID As Integer) As Boolean
        Dim sSQLstring As String = "Delete From ConnectionDisplayPropertyInfo where DisplayPropID = " & DisplayPropID
        TransactedCommandExicuteNonQuery(sSQLstring)

    End Function

    ''' <summary>
    ''' Returns True when the scalar read for the (DisplayPropID, PropIndex) pair is non-zero.
    ''' </summary>
    Public Function DisplayPropertyInfoExist(ByVal DisplayPropID As Integer, ByVal PropertyIndex As Integer) As Boolean

        Dim sSQLstring As String = "Select * From ConnectionDisplayPropertyInfo where DisplayPropID = " & DisplayPropID & " and PropIndex =" & PropertyIndex
        Dim count As Integer = GetIntegerValueUsingCommandExecuteScalar(sSQLstring)
        If count = 0 Then Return False
        Return True


    End Function
    ''' <summary>
    ''' Returns every info row of a display property ordered by PropIndex, so index 1 comes first.
    ''' </summary>
    Public Function GetDisplayPropertyInfo(ByVal displayPropID As Integer) As DataTable
        Dim sSQLstring As String = "Select * From ConnectionDisplayPropertyInfo where DisplayPropID = " & displayPropID & " order by PropIndex"
        Return FillUsingAdapterAndReturnDataTable(sSQLstring, "DisplayPropertyInfo")

    End Function
    ''' <summary>
    ''' ConnID is a connection type ID. The three-table join returns the ID, internal name and
    ''' display name of each display property linked to that type.
    ''' </summary>
    Public Function GetConnectionLinkedDisplayProperties(ByVal ConnID As Integer) As DataTable
        Dim sSQLstring As String = "Select ConnectionDisplayProperties.PropertyID, ConnectionDisplayProperties.InternalName,ConnectionDisplayProperties.DisplayName FROM ConnectionDisplayProperties, ConnectionType,LinkConnectionDisplayProperty"
        sSQLstring = sSQLstring & " Where ConnectionType.ConnectionTypeID =" & ConnID & " And LinkConnectionDisplayProperty.ConnectionTypeID = ConnectionType.ConnectionTypeID And LinkConnectionDisplayProperty.PropertyID = ConnectionDisplayProperties.PropertyID"

        Return FillUsingAdapterAndReturnDataTable(sSQLstring, "ComponetDisplayProperties")


    End Function

    ''' <summary>
    ''' Removes one link between a connection type and a display property. The display property and
    ''' its info rows stay.
    ''' </summary>
    Public Function DeleteDisplayPropertyConnectionTypelink(ByVal compTypeID As Integer, ByVal propertyID As Integer) As Boolean
        Dim sSQLstring As String = "Delete From LinkConnectionDisplayProperty Where ConnectionTypeID = " & compTypeID & " and PropertyID = " & propertyID

        Return TransactedCommandExicuteNonQuery(sSQLstring)

    End Function

    ''' <summary>
    ''' Returns True when at least one link row exists for the pair of IDs.
    ''' </summary>
    Public Function IsDisplayPropertyLinkedToConnectionType(ByVal conntypeID As Integer, ByVal PropertyID As Integer) As Boolean
        Dim sSQLstring As String = "Select Count(*) From LinkConnectionDisplayProperty where  ConnectionTypeID =" & conntypeID & " and PropertyID = " & PropertyID
        Dim count As Integer = GetIntegerValueUsingCommandExecuteScalar(sSQLstring)
        If count = 0 Then Return False
        Return True

    End Function

    ''' <summary>
    ''' Resolves the line type and material names to IDs, then counts catalogue rows that match them
    ''' exactly, along with NominalSize and the ID column. The ID column is compared by equality, so
    ''' the value must equal the stored one.
    ''' </summary>
    Public Function isPipeOrTubeExists(ByVal Linetype As String, ByVal Material As String, ByVal NominalSize As String, ByVal ID As Double) As Boolean



        Dim PTmaterialID As String = GetPTMaterialID(Material)
        Dim lineTypeID As Integer = GetLineTypeID(Linetype)
        ' ID is formatted with an explicitly named culture rather than the thread's current
        ' culture, which keeps the number's text independent of regional settings.
        Dim cmd = "Select count (*) From PipesNTubes where LineTypeID =" & lineTypeID & " and MaterialID =" & PTmaterialID & " and NominalSize =" & AddQuotes(NominalSize) & " and ID =" & ID.ToString(System.Globalization.CultureInfo.CreateSpecificCulture("en-EN"))


        Return GetBooleanValueUsingCommandExecuteScalar(cmd)



    End Function
    ''' <summary>
    ''' Returns the LineID key of the row matching all four values. LineID is the row key and is
    ''' separate from the ID dimension column used in the filter.
    ''' </summary>
    Public Function GetPipeOrTubeID(ByVal Linetype As String, ByVal Material As String, ByVal NominalSize As String, ByVal ID As Double) As Integer

        Dim PTmaterialID As String = GetPTMaterialID(Material)
        Dim lineTypeID As Integer = GetLineTypeID(Linetype)
        Dim cmd = "Select LineID From PipesNTubes where LineTypeID =" & lineTypeID & " and MaterialID =" & PTmaterialID & " and NominalSize =" & AddQuotes(NominalSize) & " and ID =" & ID.ToString(System.Globalization.CultureInfo.CreateSpecificCulture("en-EN"))


        Return GetIntegerValueUsingCommandExecuteScalar(cmd)


    End Function
    ''' <summary>
    ''' Lists catalogue rows for a line type and optional material whose ID and RatedPressure are at
    ''' least the given values. Inputs are first converted from UnitType to the database's current
    ''' unit type.
    ''' </summary>
    Public Function SelectPipeOrTubeByPressureAndID(ByVal LineType As String, ByVal Material As String, ByVal ID As Double, ByVal pressure As Double, ByVal UnitType As Utilities.EnumUnitType) As DataTable

        Dim cmd As String = "Select Material,RatedPressure,NominalSize,ID,OD,WallThickness From PipesNTubes, ConnectionLineType,PipeNTubeMaterial"
        cmd = cmd & " where PipesNTubes.LineTypeID= ConnectionLineType.LineTypeID and  PipesNTubes.MaterialID = PipeNTubeMaterial.MaterialID"
        ' An empty LineType falls back to LineTypeID 1 instead of dropping the line-type filter.
        Dim LineTypeID As Integer = 1

        If LineType <> String.Empty Then

            LineTypeID = GetLineTypeID(LineType)
        End If
        ' Material is filtered only when a name is given. ID and pressure are filtered only when
        ' they are greater than zero, so passing zero disables that filter.
        cmd = cmd & " and  PipesNTubes.LineTypeID = " & LineTypeID

        If Material <> String.Empty Then
            Dim PTmaterialID As String = GetPTMaterialID(Material)


            cmd = cmd & " and  PipesNTubes.MaterialID = " & PTmaterialID
        End If

        ' The database's current unit type decides whether the inputs need converting.
        Dim DBunitType As Utilities.EnumUnitType = mvarHyDrawGenData.GetCurrentDataUnitType

        If ID > 0 Then

            If DBunitType <> UnitType Then
                Dim decPlace As Integer
                Dim conFactor As Double = GetCurntUnitToDBUnitConFactor(mvarHyDrawGenData, decPlace, "ID", UnitType)
                ' Math.Round rounds midpoints to even. For example, with a factor of 0.5 and
                ' decPlace 0, an ID of 7 becomes 3.5 and rounds to 4, while 5 becomes 2.5 and
                ' rounds to 2.
                ID = Math.Round(ID * conFactor, decPlace)
            End If
            ' InvariantCulture always writes a period as the decimal separator, whatever the
            ' user's regional settings.
            cmd = cmd & " and  PipesNTubes.ID >= " & ID.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If

        If pressure > 0 Then

            If DBunitType <> UnitType Then
                Dim decPlace As Integer
                Dim conFactor As Double = GetCurntUnitToDBUnitConFactor(mvarHyDrawGenData, decPlace, "RatedPressure", UnitType)
                pressure = Math.Round(pressure * conFactor, decPlace)
            End If
            cmd = cmd & " and  PipesNTubes.RatedPressure >= " & pressure.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If

        ' Sorting by ID and then RatedPressure puts the smallest qualifying size, and within it
        ' the lowest qualifying pressure, in the first row.
        cmd = cmd & " order by ID,RatedPressure"
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(cmd, "LineType")


        Return dt
    End Function

    ''' <summary>
    ''' Same query as SelectPipeOrTubeByPressureAndID, but with no unit conversion. ID and pressure
    ''' must already be in database units, and UnitType does not affect the result.
    ''' </summary>
    Public Function SelectPipeOrTubeByPressureAndIDForApps(ByVal LineType As String, ByVal Material As String, ByVal ID As Double, ByVal pressure As Double, ByVal UnitType As Utilities.EnumUnitType) As DataTable

        Dim cmd As String = "Select Material,RatedPressure,NominalSize,ID,OD,WallThickness From PipesNTubes, ConnectionLineType,PipeNTubeMaterial"
        cmd = cmd & " where PipesNTubes.LineTypeID= ConnectionLineType.LineTypeID and  PipesNTubes.MaterialID = PipeNTubeMaterial.MaterialID"
        Dim LineTypeID As Integer = 1

        If LineType <> String.Empty Then

            LineTypeID = GetLineTypeID(LineType)
        End If
        cmd = cmd & " and  PipesNTubes.LineTypeID = " & LineTypeID

        If Material <> String.Empty Then
            Dim PTmaterialID As String = GetPTMaterialID(Material)


            cmd = cmd & " and  PipesNTubes.MaterialID = " & PTmaterialID
        End If


        ' As in the converting version, a value of zero or less leaves the column unfiltered.
        If ID > 0 Then

            cmd = cmd & " and  PipesNTubes.ID >= " & ID.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If

        If pressure > 0 Then

            cmd = cmd & " and  PipesNTubes.RatedPressure >= " & pressure.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If

        cmd = cmd & " order by ID,RatedPressure"
        Dim dt As DataTable = FillUsingAdapterAndReturnDataTable(cmd, "LineType")


        Return dt
    End Function


    ''' <summary>
    ''' Deletes one catalogue row by its LineID key.
    ''' </summary>
    Public Function DeletePipeOrTube(ByVal LineID As Integer) As Boolean
        Dim cmd As String
        cmd = "Delete From PipesNTubes where LineID =" & LineID
        Return TransactedCommandExicuteNonQuery(cmd)
    End Function

    ''' <summary>
    ''' The line type and material must already exist, because their names are resolved to IDs by
    ''' lookup before the insert. Numeric values are written through AddQuotes.
    ''' </summary>
    Public Function AddPipeOrTube(ByVal LineType As String, ByVal Material As String, ByVal RatedPressure As Double, ByVal NominalSize As String, ByVal ID As Double, ByVal OD As Double, ByVal WallThickness As Double) As Double

        Dim PTmaterialID As String = GetPTMaterialID(Material)
        Dim lineTypeID As Integer = GetLineTypeID(LineType)
        Dim cmd As String = " Insert into PipesNTubes (LineTypeID,MaterialID,RatedPressure,NominalSize,ID,OD,WallThickness) "
        cmd = cmd & " Values(" & lineTypeID & "," & PTmaterialID & "," & AddQuotes(RatedPressure) & "," & AddQuotes(NominalSize) & "," & AddQuotes(ID) & "," & AddQuotes(OD) & "," & AddQuotes(WallThickness) & ")"
        Return TransactedCommandExicuteNonQuery(cmd)

    End Function
    ''' <summary>
    ''' Inserts only the line type, material, rated pressure and nominal size. ID, OD and
    ''' WallThickness are not set by this statement.
    ''' </summary>
    Public Function AddPipeOrTubeImport(ByVal LineType As String, ByVal Material As String, ByVal RatedPressure As Double, ByVal NominalSize As String) As Double

        Dim PTmaterialID As String = GetPTMaterialID(Material)
        Dim lineTypeID As Integer = GetLineTypeID(LineType)
        Dim cmd As String = " Insert into PipesNTubes (LineTypeID,MaterialID,RatedPressure,NominalSize) "
        cmd = cmd & " Values(" & lineTypeID & "," & PTmaterialID & "," & AddQuotes(RatedPressure) & "," & AddQuotes(NominalSize) & ")"
        Return TransactedCommandExicuteNonQuery(cmd)

    End Function

    ''' <summary>
    ''' Overwrites every column of the row identified by LineID. The names are resolved to IDs
    ''' again, so they must exist.
    ''' </summary>
    Public Function UpdatePipeOrTube(ByVal LineID As Integer, ByVal LineType As String, ByVal Material As String, ByVal RatedPressure As Double, ByVal NominalSize As String, ByVal ID As Double, ByVal OD As Double, ByVal WallThickness As Double) As Double
        Dim PTmaterialID As String = GetPTMaterialID(Material)
        Dim lineTypeID As Integer = GetLineTypeID(LineType)
        Dim cmd As String = " Update PipesNTubes set LineTypeID = " & lineTypeID & ",MaterialID = " & PTmaterialID & ",RatedPressure =" & AddQuotes(RatedPressure) & ",NominalSize =" & AddQuotes(NominalSize) & ",ID =" & AddQuotes(ID) & ",OD=" & AddQuotes(OD) & ",WallThickness=" & AddQuotes(WallThickness)
        cmd = cmd & " where LineID = " & LineID
        Return TransactedCommandExicuteNonQuery(cmd)
    End Function
    ''' <summary>
    ''' Resolves a line type name to its LineTypeID. Each name-based pipe method depends on this
    ''' lookup.
    ''' </summary>
    Public Function GetLineTypeID(ByVal LineType As String) As Integer
        Dim cmd As String = "Select LineTypeID From ConnectionLineType where LineType =" & AddQuotes(LineType)
        Return GetIntegerValueUsingCommandExecuteScalar(cmd)
    End Function
    ''' <summary>
    ''' Resolves a material name to its MaterialID in PipeNTubeMaterial.
    ''' </summary>
    Public Function GetPTMaterialID(ByVal Material As String) As Integer
        Dim cmd As String = "Select MaterialID From PipeNTubeMaterial where Material =" & AddQuotes(Material)
        Return GetIntegerValueUsingCommandExecuteScalar(cmd)
    End Function

    ''' <summary>
    ''' Returns whether the count of materials with this exact name is truthy, as read by
    ''' GetBooleanValueUsingCommandExecuteScalar.
    ''' </summary>
    Public Function PTMaterialExists(ByVal Material As String) As Boolean

        Dim cmd = "Select  Count(*) From PipeNTubeMaterial where Material =" & AddQuotes(Material)
        Return GetBooleanValueUsingCommandExecuteScalar(cmd)


    End Function
    ''' <summary>
    ''' Adds a material by name. MaterialID is not supplied, so its value comes from the table.
    ''' </summary>
    Public Function AddPTMaterial(ByVal Material As String) As Boolean

        Dim cmd As String = " Insert into PipeNTubeMaterial ( Material) values(" & AddQuotes(Material) & ")"
        Return TransactedCommandExicuteNonQuery(cmd)


    End Function
    ''' <summary>
    ''' Deletes materials by name. IsMaterialInuse lets a caller check beforehand whether any
    ''' PipesNTubes row still refers to the material's ID.
    ''' </summary>
    Public Function DeletePTMAterial(ByVal Material As String) As Boolean
        Dim cmd As String
        cmd = "Delete from PipeNTubeMaterial where Material =" & AddQuotes(Material)
        Return TransactedCommandExicuteNonQuery(cmd)

    End Function
    ''' <summary>
    ''' Resolves the name to its ID and counts the catalogue rows using it.
    ''' </summary>
    Public Function IsMaterialInuse(ByVal Material As String) As Boolean

        Dim materialID As String = GetPTMaterialID(Material)
        Dim cmd = "Select  Count(*) From PipesNTubes where MaterialID =" & materialID
        Return GetBooleanValueUsingCommandExecuteScalar(cmd)

    End Function
    ''' <summary>
    ''' Returns all line types sorted by name.
    ''' </summary>
    Public Function GetLineTyes() As DataTable
        Dim cmd As String = "Select * From ConnectionLineType order by LineType"
        Return FillUsingAdapterAndReturnDataTable(cmd, "Materials")


    End Function


    ''' <summary>
    ''' Prefix search: a trailing % is appended, so "St" finds every material whose name begins with
    ''' St. Quotes in the input are doubled.
    ''' </summary>
    Public Function GetLikePTMaterials(ByVal MaterialLike As String) As DataTable
        Dim cmd As String = "Select Material From PipeNTubeMaterial where Material Like '" & Replace(MaterialLike, "'", "''") & "%'"
        Return FillUsingAdapterAndReturnDataTable(cmd, "MaterialsLike")


    End Function

    Public Function GetPTMaterials() As DataTable
        Dim cmd As String = "Select * From PipeNTubeMaterial order by Material"
        Return FillUsingAdapterAndReturnDataTable(cmd, "Materials")


    End Function

    ''' <summary>
    ''' Returns each material that has at least one catalogue row of the given line type, without
    ''' duplicates. The subquery resolves the line type name inside the same statement.
    ''' </summary>
    Public Function GetPipeOrTubeMaterials(ByVal LineType As String) As DataTable
        Dim cmd As String = "Select distinct Material From PipeNTubeMaterial,PipesNTubes where  PipesNTubes.MaterialID =PipeNTubeMaterial.MaterialID and PipesNTubes.LineTypeID  = "
        ' The result table is named after the line type followed by " Materials".
        cmd = cmd & " (Select LineTypeID From ConnectionLineType where LineType ='" & Replace(LineType, "'", "''") & "')"
        cmd = cmd & " order by Material"
        Return FillUsingAdapterAndReturnDataTable(cmd, LineType & " Materials")


    End Function

    ''' <summary>
    ''' Renames a material in place. Catalogue rows refer to it by MaterialID, so they stay attached
    ''' under the new name.
    ''' </summary>
    Public Function UpdateMaterial(ByVal OldMaterial As String, ByVal NewMaterial As String) As Boolean

        Dim cmd As String = "Update PipeNTubeMaterial Set Material=" & AddQuotes(NewMaterial) & " Where Material =" & AddQuotes(OldMaterial)
        Return TransactedCommandExicuteNonQuery(cmd)

    End Function

    ''' <summary>
    ''' Builds a PropertySpec for each design property linked to the named connection type, in
    ''' SortKey order. Each spec starts hidden with an empty value.
    ''' </summary>
    Public Function GetConnectionDesignPropertiesWCF(ByVal ConnectionTypeIntName As String, ByVal UnitType As Utilities.EnumUnitType) As PropertySpec()
        Dim PropSpecs() As PropertySpec = Nothing
        Dim ConnTypeID As Integer = GetConnectionTypeID(ConnectionTypeIntName)
        Dim sSQLstring As String = "SELECT InternalName, DisplayName,PropertyDataType, DisplayProperty, UnitCategory, SortKey FROM ConnectionDesignProperty, LinkConnectionDesignProperty WHERE ConnectionDesignProperty.PropertyId = LinkConnectionDesignProperty.PropertyID and LinkConnectionDesignProperty.ConnectionTypeId = " & ConnTypeID & " order by sortkey"
        Dim PropTable As DataTable = FillUsingAdapterAndReturnDataTable(sSQLstring, "ConnectionDesignProperties")
        ' count is the next free array slot. It is kept separate from i so the array grows one
        ' element per row.
        Dim count As Short = 0
        For i As Integer = 0 To PropTable.Rows.Count - 1
            Dim PSpec As New PropertySpec
            PSpec.InternalName = PropTable.Rows(i)("InternalName")
            PSpec.Name = PropTable.Rows(i)("DisplayName")
            PSpec.Displayable = PropTable.Rows(i)("DisplayProperty")
            ' The stored PropertyDataType number is cast directly to PropertySpec.EnumDataType.
            PSpec.Datatype = CType(PropTable.Rows(i)("PropertyDataType"), PropertySpec.EnumDataType)
            PSpec.UnitCategory = PropTable.Rows(i)("UnitCategory")
            PSpec.Visible = False
            ' SortKey is converted to text and then parsed, so a value that is not an integer
            ' throws here.
            PSpec.SortKey = Integer.Parse(CStr(PropTable.Rows(i)("SortKey")))
            PSpec.Value = String.Empty
            ' ReDim Preserve enlarges the array to count + 1 elements and keeps the entries
            ' already stored.
            ReDim Preserve PropSpecs(count)
            PropSpecs(count) = PSpec
            count += 1
            PSpec = Nothing
        Next i
        ' PropSpecs starts as Nothing, so a connection type with no linked design properties
        ' returns Nothing rather than an empty array.
        Return PropSpecs
    End Function
End Class

End Namespace

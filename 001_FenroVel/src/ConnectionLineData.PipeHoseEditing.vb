' Reads and writes pipe, tube and hose line records in the PipesNTubes table. Each extra line
' property goes in its own table, named "TableName" plus the property's internal name, which holds
' LineID and one value column. The add and update methods first resolve material and line-type
' names to IDs. They then choose how to render a pressure or numeric value from the current
' culture's decimal separator and the UseSQLLibrary flag, so the same input text becomes the same
' SQL literal on insert, update and lookup. Property tables are created on first use and typed by
' whether IsNumericProperty or IsYesNoProperty matches, otherwise as text. The GetConnection
' methods list property display names linked to the fluid line types or the wire type, and one
' builds a HyDrawSystem.Properties set for a connection type.
Imports System.Data.SqlClient
Imports VestLocalization
Imports HyDrawSystem
Imports HyDrawColorPicker.ColorManager
Imports HyDrawLibraryManager
Namespace FenroVel
Partial Public Class ConnectionLineData
    Implements IDisposable
#Region "Add Line Others Methods........................................................................................................"
    ''' <summary>
    ''' Finds a pipe or tube LineID by exact match on line type, material, nominal size and rated
    ''' pressure. The pressure is rendered with the same four-way rule that
    ''' UpdatePipeOrTubeMandatory uses, so a value stored there produces the same literal here.
    ''' </summary>
    Public Function GetPipeOrTubeLineIDMandatory(ByVal LineType As String, ByVal Material As String, ByVal NominalSize As String, ByVal RatedPressure As String)
        ' The material ID is kept as a string and concatenated into the SQL as it stands, with no
        ' quoting around it.
        Dim iMaterialID As String = CType(GetPTMaterialID(Material), String)
        Dim iLineTypeID As Integer = GetLineTypeID(LineType)
        Dim sQuery As String = String.Empty

        ' Branch order matters: the UseSQLLibrary case must be tested before the plain
        ' comma-culture case, which would otherwise catch it too.
        If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And (UseSQLLibrary) Then 'To solve the number format issue
            ' With a comma decimal separator a dot can only be a group separator, so it is removed
            ' first. For example, "1.234,5" becomes "1234,5" and then "1234.5", which
            ' SqlNumericLiteral emits as the number 1234.5. Swapping the two Replace calls would
            ' turn it into "1.234.5" and then "12345", losing the decimal point.
            RatedPressure = RatedPressure.Replace(".", "")
            RatedPressure = RatedPressure.Replace(",", ".")
            sQuery = "Select LineID From PipesNTubes where LineTypeID =" & iLineTypeID & " and MaterialID =" & iMaterialID & " and NominalSize =" & AddQuotes(NominalSize) & " and RatedPressure =" & SqlNumericLiteral(RatedPressure) & ""

        ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then 'To solve the number format issue
            ' Without the SQL library, comma-culture text is sent unchanged as a quoted string
            ' literal, e.g. '1234,5'.
            sQuery = "Select LineID From PipesNTubes where LineTypeID =" & iLineTypeID & " and MaterialID =" & iMaterialID & " and NominalSize =" & AddQuotes(NominalSize) & " and RatedPressure =" & QuoteSqlText(RatedPressure)

        ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And RatedPressure.Contains(",") = True Then
            ' A dot-culture value that still contains a comma, e.g. "1,000", is not parsed either
            ' but is quoted as text.
            sQuery = "Select LineID From PipesNTubes where LineTypeID =" & iLineTypeID & " and MaterialID =" & iMaterialID & " and NominalSize =" & AddQuotes(NominalSize) & " and RatedPressure =" & QuoteSqlText(RatedPressure)
        Else
            ' This is the common case: a dot culture and no comma, e.g. "250" or "12.5", goes
            ' through SqlNumericLiteral. Text that fails to parse, such as "abc", still ends up
            ' quoted.
            sQuery = "Select LineID From PipesNTubes where LineTypeID =" & iLineTypeID & " and MaterialID =" & iMaterialID & " and NominalSize =" & AddQuotes(NominalSize) & " and RatedPressure =" & SqlNumericLiteral(RatedPressure) & ""
        End If

        Return GetIntegerValueUsingCommandExecuteScalar(sQuery)
    End Function

    ''' <summary>
    ''' Hose lookup that matches like GetPipeOrTubeLineIDMandatory but without the MaterialID
    ''' condition, so any material with the same type, size and pressure satisfies it.
    ''' </summary>
    Public Function GetHoseLineIDMandatory(ByVal LineType As String, ByVal NominalSize As String, ByVal RatedPressure As String)
        Dim iLineTypeID As Integer = GetLineTypeID(LineType)
        Dim sQuery As String = String.Empty

        If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And (UseSQLLibrary) Then 'To solve the number format issue
            ' RatedPressure is ByVal, so rewriting it here does not change the caller's string.
            RatedPressure = RatedPressure.Replace(".", "")
            RatedPressure = RatedPressure.Replace(",", ".")
            sQuery = "Select LineID From PipesNTubes where LineTypeID =" & iLineTypeID & " and NominalSize =" & AddQuotes(NominalSize) & " and RatedPressure =" & SqlNumericLiteral(RatedPressure) & ""
        ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then 'To solve the number format issue
            sQuery = "Select LineID From PipesNTubes where LineTypeID =" & iLineTypeID & " and NominalSize =" & AddQuotes(NominalSize) & " and RatedPressure =" & QuoteSqlText(RatedPressure)

        ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And RatedPressure.Contains(",") = True Then
            sQuery = "Select LineID From PipesNTubes where LineTypeID =" & iLineTypeID & " and NominalSize =" & AddQuotes(NominalSize) & " and RatedPressure =" & QuoteSqlText(RatedPressure)
        Else
            sQuery = "Select LineID From PipesNTubes where LineTypeID =" & iLineTypeID & " and NominalSize =" & AddQuotes(NominalSize) & " and RatedPressure =" & SqlNumericLiteral(RatedPressure) & ""
        End If

        Return GetIntegerValueUsingCommandExecuteScalar(sQuery)
    End Function

    ''' <summary>
    ''' Inserts one value for one line into the property's own table, creating that table first if
    ''' it does not exist. It does not check for an existing row for the LineID;
    ''' UpdatePipeOrTubeOtherProperties is the path that counts rows first.
    ''' </summary>
    Public Function AddPipeOrTubeOtherProperties(ByVal LineID As Integer, ByVal Value As String, ByVal PropInternalName As String)
        Dim sQuery As String
        ' The table name is the fixed prefix plus PropInternalName, which is also used as the
        ' value column name, so the internal name must be usable as a SQL identifier.
        If CheckIfTableExists("TableName" & PropInternalName) = True Then
            ' Type checks run numeric first, then Yes/No, and anything else is treated as text.
            If IsNumericProperty(PropInternalName) = True Then


                If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And (UseSQLLibrary) Then 'To solve the number format issue
                    Value = Value.Replace(".", "")
                    Value = Value.Replace(",", ".")
                    sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & SqlNumericLiteral(Value) & ")"
                ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then 'To solve the number format issue

                    sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & QuoteSqlText(Value) & ")"
                ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And Value.Contains(",") = True Then
                    sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & QuoteSqlText(Value) & ")"

                Else
                    sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & SqlNumericLiteral(Value) & ")"
                End If

            ElseIf IsYesNoProperty(PropInternalName) = True Then
                ' Only a value that, after trimming, equals the localized "Yes" resource string
                ' counts as yes. Any other text, including empty, becomes No.
                If oResManager.GetString("Yes") = Value.Trim Then
                    Value = "Yes"
                Else
                    Value = "No"
                End If
                ' Yes or No is written unquoted, as a bare word in the SQL rather than a string
                ' literal.
                sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & Value & ")"
            Else
                sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & QuoteSqlText(Value) & ")"
            End If
            ' The method returns the result of this single insert.
            Return TransactedCommandExicuteNonQuery(sQuery)
        Else
            ' When the table is missing, a CREATE TABLE runs first and its result is not checked.
            ' The insert is then built with the same rules as above.
            If IsNumericProperty(PropInternalName) = True Then

                ' Column types are requested from GetDataType by generic name: LineID as "Number"
                ' and, for numeric properties, the value as "DOUBLE".
                sQuery = "CREATE TABLE TableName" & PropInternalName & "(LineID " & GetDataType("Number") & "," & PropInternalName & " " & GetDataType("DOUBLE") & ")"
                TransactedCommandExicuteNonQuery(sQuery)

                If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And (UseSQLLibrary) Then 'To solve the number format issue
                    Value = Value.Replace(".", "")
                    Value = Value.Replace(",", ".")
                    sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & SqlNumericLiteral(Value) & ")"
                ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then 'To solve the number format issue

                    sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & QuoteSqlText(Value) & ")"
                ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And Value.Contains(",") = True Then
                    sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & QuoteSqlText(Value) & ")"

                Else
                    sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & SqlNumericLiteral(Value) & ")"

                End If

            ElseIf IsYesNoProperty(PropInternalName) = True Then
                If oResManager.GetString("Yes") = Value.Trim Then
                    Value = "Yes"
                Else
                    Value = "No"
                End If
                ' Yes/No properties get a "LOGICAL" value column, created only after the value has
                ' been normalized to Yes or No.
                sQuery = "CREATE TABLE TableName" & PropInternalName & "(LineID " & GetDataType("Number") & "," & PropInternalName & " " & GetDataType("LOGICAL") & ")"
                TransactedCommandExicuteNonQuery(sQuery)
                sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & Value & ")"
            Else
                ' Every other property type gets a "TEXT(50)" value column, and its value is
                ' inserted quoted through QuoteSqlText.
                sQuery = "CREATE TABLE TableName" & PropInternalName & "(LineID " & GetDataType("Number") & "," & PropInternalName & " " & GetDataType("TEXT(50)") & ")"
                TransactedCommandExicuteNonQuery(sQuery)
                sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & QuoteSqlText(Value) & ")"
            End If
            Return TransactedCommandExicuteNonQuery(sQuery)
        End If

    End Function

    ''' <summary>
    ''' Wraps a value in single quotes as a SQL string literal. Nothing becomes '' and each embedded
    ''' quote is doubled, e.g. it's becomes 'it''s'.
    ''' </summary>
    Private Function QuoteSqlText(ByVal Value As String) As String
        If Value Is Nothing Then Value = String.Empty
        Return "'" & Value.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Renders text as a culture-independent numeric literal when it parses as a finite Double;
    ''' otherwise it falls back to a quoted string, so unparsed text is never placed in the SQL
    ''' unquoted.
    ''' </summary>
    Private Function SqlNumericLiteral(ByVal Value As String) As String
        Dim dValue As Double
        ' Float style allows a sign, an exponent, a decimal point and surrounding spaces, but no
        ' group separators, so "1,000" fails and "1.5e3" parses. NaN and infinity are rejected
        ' because neither has a numeric SQL literal.
        If Double.TryParse(Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, dValue) AndAlso Not Double.IsNaN(dValue) AndAlso Not Double.IsInfinity(dValue) Then
            ' The "R" round-trip format with the invariant culture always uses a dot and keeps
            ' enough digits to read back the same Double. For example, " 12.50 " becomes 12.5.
            Return dValue.ToString("R", Globalization.CultureInfo.InvariantCulture)
        End If
        ' Unparseable text such as "abc" is returned as 'abc'.
        Return QuoteSqlText(Value)
    End Function


    ''' <summary>
    ''' Returns True when the property's data type name, looked up by ID through mvarHyDrawGenData,
    ''' equals "Number".
    ''' </summary>
    Public Function IsNumericProperty(ByVal InternalName As String) As Boolean
        Dim isNumeric As String = "Number"
        Dim ID As Integer
        ID = GetPropertyDataTypeID(InternalName)

        ' Both sides are lowercased, so "NUMBER" or "number" also match.
        If mvarHyDrawGenData.GetPropertyTypeByID(ID).ToLower = isNumeric.ToLower Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Uses the same lookup as IsNumericProperty but matches the type name "Yes/No", also ignoring
    ''' case.
    ''' </summary>
    Public Function IsYesNoProperty(ByVal InternalName As String) As Boolean
        Dim isYesNo As String = "Yes/No"
        Dim ID As Integer
        ID = GetPropertyDataTypeID(InternalName)

        If mvarHyDrawGenData.GetPropertyTypeByID(ID).ToLower = isYesNo.ToLower Then
            Return True
        Else
            Return False
        End If

    End Function

#End Region
#Region "Edit Line Methods.................................................................................................."
    ''' <summary>
    ''' Overwrites the type, material, rated pressure and nominal size of one PipesNTubes row. The
    ''' pressure is formatted exactly as GetPipeOrTubeLineIDMandatory formats it, so a later lookup
    ''' by those values finds this row.
    ''' </summary>
    Public Function UpdatePipeOrTubeMandatory(ByVal LineID As Integer, ByVal LineType As String, ByVal Material As String, ByVal RatedPressure As String, ByVal NominalSize As String) As Object
        Dim iMaterialID As String
        Dim iLineTypeID As Integer
        Dim sQuery As String = String.Empty

        iMaterialID = CType(GetPTMaterialID(Material), String)
        iLineTypeID = GetLineTypeID(LineType)

        ' This is the same four-way choice as in the lookups. A comma culture with the SQL library
        ' rewrites the value to invariant form. A comma culture alone, or a dot culture with a
        ' comma in the text, quotes it. Everything else goes through SqlNumericLiteral.
        If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And (UseSQLLibrary) Then 'To solve the number format issue
            RatedPressure = RatedPressure.Replace(".", "")
            RatedPressure = RatedPressure.Replace(",", ".")
            sQuery = "Update PipesNTubes set LineTypeID = " & iLineTypeID & ",MaterialID = " & iMaterialID & ",RatedPressure =" & SqlNumericLiteral(RatedPressure) & ",NominalSize =" & AddQuotes(NominalSize)
        ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then 'To solve the number format issue

            sQuery = "Update PipesNTubes set LineTypeID = " & iLineTypeID & ",MaterialID = " & iMaterialID & ",RatedPressure =" & QuoteSqlText(RatedPressure) & ",NominalSize =" & AddQuotes(NominalSize)
        ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And RatedPressure.Contains(",") = True Then
            sQuery = "Update PipesNTubes set LineTypeID = " & iLineTypeID & ",MaterialID = " & iMaterialID & ",RatedPressure =" & QuoteSqlText(RatedPressure) & ",NominalSize =" & AddQuotes(NominalSize)
        Else
            sQuery = "Update PipesNTubes set LineTypeID = " & iLineTypeID & ",MaterialID = " & iMaterialID & ",RatedPressure =" & SqlNumericLiteral(RatedPressure) & ",NominalSize =" & AddQuotes(NominalSize)
        End If

        ' The WHERE clause is appended after the branches so every variant updates only the given
        ' LineID; without it, every row in PipesNTubes would be overwritten.
        sQuery = sQuery & " where LineID = " & LineID
        Return TransactedCommandExicuteNonQuery(sQuery)
    End Function

    ''' <summary>
    ''' Hose counterpart of UpdatePipeOrTubeMandatory. The row's MaterialID is not touched.
    ''' </summary>
    Public Function UpdateHoseMandatory(ByVal LineID As Integer, ByVal LineType As String, ByVal RatedPressure As String, ByVal NominalSize As String) As Object
        Dim iLineTypeID As Integer
        Dim sQuery As String = String.Empty
        iLineTypeID = GetLineTypeID(LineType)
        If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And (UseSQLLibrary) Then 'To solve the number format issue
            RatedPressure = RatedPressure.Replace(".", "")
            RatedPressure = RatedPressure.Replace(",", ".")
            sQuery = "Update PipesNTubes set LineTypeID = " & iLineTypeID & ",RatedPressure =" & SqlNumericLiteral(RatedPressure) & ",NominalSize =" & AddQuotes(NominalSize)
        ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then 'To solve the number format issue

            sQuery = "Update PipesNTubes set LineTypeID = " & iLineTypeID & ",RatedPressure =" & QuoteSqlText(RatedPressure) & ",NominalSize =" & AddQuotes(NominalSize)
        ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And RatedPressure.Contains(",") = True Then
            sQuery = "Update PipesNTubes set LineTypeID = " & iLineTypeID & ",RatedPressure =" & QuoteSqlText(RatedPressure) & ",NominalSize =" & AddQuotes(NominalSize)
        Else
            sQuery = "Update PipesNTubes set LineTypeID = " & iLineTypeID & ",RatedPressure =" & SqlNumericLiteral(RatedPressure) & ",NominalSize =" & AddQuotes(NominalSize)
        End If

        sQuery = sQuery & " where LineID = " & LineID
        Return TransactedCommandExicuteNonQuery(sQuery)
    End Function

    ''' <summary>
    ''' Upsert for one property value. It updates the line's row when the property table already
    ''' holds one and inserts otherwise. If the table is missing, it creates the table first.
    ''' </summary>
    Public Function UpdatePipeOrTubeOtherProperties(ByVal LineID As Integer, ByVal PropValue As String, ByVal PropInternalName As String)
        Dim sQuery As String
        If CheckIfTableExists("TableName" & PropInternalName) = True Then

            ' The row count for this LineID decides between the update and insert paths.
            sQuery = "Select count(LineID) from " & "TableName" & PropInternalName & " where LineID=" & LineID
            Dim hasRow As Boolean = GetBooleanValueUsingCommandExecuteScalar(sQuery)
            ' The UPDATE touches every row with this LineID, so any duplicates left by earlier
            ' inserts all receive the new value.
            If hasRow = True Then 'Property already filled. Need to update
                If IsNumericProperty(PropInternalName) = True Then

                    If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And (UseSQLLibrary) Then 'To solve the number format issue
                        PropValue = PropValue.Replace(".", "")
                        PropValue = PropValue.Replace(",", ".")
                        sQuery = "Update " & "TableName" & PropInternalName & " set " & PropInternalName & " = " & SqlNumericLiteral(PropValue) & " where LineID=" & LineID & ""
                    ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                        sQuery = "Update " & "TableName" & PropInternalName & " set " & PropInternalName & " = " & QuoteSqlText(PropValue) & " where LineID=" & LineID & ""

                    ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And PropValue.Contains(",") = True Then
                        sQuery = "Update " & "TableName" & PropInternalName & " set " & PropInternalName & " = " & QuoteSqlText(PropValue) & " where LineID=" & LineID & ""
                    Else
                        sQuery = "Update " & "TableName" & PropInternalName & " set " & PropInternalName & " = " & SqlNumericLiteral(PropValue) & " where LineID=" & LineID & ""
                    End If

                ElseIf IsYesNoProperty(PropInternalName) = True Then
                    If oResManager.GetString("Yes") = PropValue.Trim Then
                        PropValue = "Yes"
                    Else
                        PropValue = "No"
                    End If
                    sQuery = "Update " & "TableName" & PropInternalName & " set " & PropInternalName & " = " & PropValue & " where LineID=" & LineID & ""
                Else
                    sQuery = "Update " & "TableName" & PropInternalName & " set " & PropInternalName & " = " & QuoteSqlText(PropValue) & " where LineID=" & LineID & ""
                End If
                Return TransactedCommandExicuteNonQuery(sQuery)
            Else    'insert new value for property
                ' No row exists yet for this line, so the value is inserted with the same rules as
                ' AddPipeOrTubeOtherProperties.
                If IsNumericProperty(PropInternalName) = True Then
                    If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And (UseSQLLibrary) Then 'To solve the number format issue
                        PropValue = PropValue.Replace(".", "")
                        PropValue = PropValue.Replace(",", ".")
                        sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & SqlNumericLiteral(PropValue) & ")"
                    ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then 'To solve the number format issue

                        sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & QuoteSqlText(PropValue) & ")"
                    ElseIf Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And PropValue.Contains(",") = True Then
                        sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & QuoteSqlText(PropValue) & ")"

                    Else

                        sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & SqlNumericLiteral(PropValue) & ")"
                    End If

                ElseIf IsYesNoProperty(PropInternalName) = True Then
                    If oResManager.GetString("Yes") = PropValue.Trim Then
                        PropValue = "Yes"
                    Else
                        PropValue = "No"
                    End If
                    sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & PropValue & ")"
                Else
                    sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & QuoteSqlText(PropValue) & ")"
                End If
                Return TransactedCommandExicuteNonQuery(sQuery)

            End If

        Else
            ' The table is missing, so it is created with a column type matching the property type
            ' and then the value is inserted.
            If IsNumericProperty(PropInternalName) = True Then

                sQuery = "CREATE TABLE TableName" & PropInternalName & "(LineID " & GetDataType("Number") & "," & PropInternalName & " " & GetDataType("DOUBLE") & ")"
                TransactedCommandExicuteNonQuery(sQuery)
                ' A comma-decimal value is rewritten into invariant form, as in the other branches.
                If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And (UseSQLLibrary) Then 'To solve the number format issue
                    PropValue = PropValue.Replace(".", "")
                    PropValue = PropValue.Replace(",", ".")
                End If
                ' Unlike the other branches, every numeric value here goes through
                ' SqlNumericLiteral. A comma-culture value without the SQL library, e.g. "12,5",
                ' fails the invariant parse and is quoted as '12,5', while "12" is written as the
                ' number 12 rather than '12'.
                sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & SqlNumericLiteral(PropValue) & ")"
            ElseIf IsYesNoProperty(PropInternalName) = True Then
                If oResManager.GetString("Yes") = PropValue.Trim Then
                    PropValue = "Yes"
                Else
                    PropValue = "No"
                End If
                sQuery = "CREATE TABLE TableName" & PropInternalName & "(LineID " & GetDataType("Number") & "," & PropInternalName & " " & GetDataType("LOGICAL") & ")"
                TransactedCommandExicuteNonQuery(sQuery)
                sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & PropValue & ")"
            Else
                sQuery = "CREATE TABLE TableName" & PropInternalName & "(LineID " & GetDataType("Number") & "," & PropInternalName & " " & GetDataType("TEXT(50)") & ")"
                TransactedCommandExicuteNonQuery(sQuery)
                sQuery = "Insert into TableName" & PropInternalName & "(LineID," & PropInternalName & ") " & "values(" & LineID & "," & QuoteSqlText(PropValue) & ")"

            End If
            ' Returns the insert's result; the result of CREATE TABLE is discarded.
            Return TransactedCommandExicuteNonQuery(sQuery)

        End If

    End Function
#End Region
#Region "GetProps"

    ''' <summary>
    ''' Lists the distinct display names of model properties linked to any of the pipe, tube, hose
    ''' or drill hole line types.
    ''' </summary>
    Public Function GetConnectionModelProperties() As DataTable
        Dim sQuery As String
        Dim PIDLineTypeID As Integer
        Dim PTLineTypeID As Integer
        Dim HLineTypeID As Integer
        Dim DLineTypeID As Integer

        ' Line types are resolved through their localized resource names, so the names stored in
        ' the database must match the current resource strings.
        PIDLineTypeID = GetLineTypeID(oResManager.GetString("Pipe"))
        PTLineTypeID = GetLineTypeID(oResManager.GetString("Tube"))
        HLineTypeID = GetLineTypeID(oResManager.GetString("Hose"))
        DLineTypeID = GetLineTypeID(oResManager.GetString("DrillHole"))
        ' DISTINCT collapses a property linked to several of the four line types into one row.
        sQuery = "Select DISTINCT DisplayName from ConnectionProperty,LinkedPhysicalConnectionModelProperties where LinkedPhysicalConnectionModelProperties.PropertyID=ConnectionProperty.PropertyID and LinkedPhysicalConnectionModelProperties.LineTypeID in ( " & PIDLineTypeID & "," & PTLineTypeID & "," & HLineTypeID & "," & DLineTypeID & ")"

        Return FillUsingAdapterAndReturnDataTable(sQuery, "ConnectionModelProperties")
    End Function

    ''' <summary>
    ''' Same lookup as GetConnectionModelProperties, but over the design property and design link
    ''' tables.
    ''' </summary>
    Public Function GetConnectionDesignProperties() As DataTable
        Dim sQuery As String
        Dim PIDLineTypeID As Integer
        Dim PTLineTypeID As Integer
        Dim HLineTypeID As Integer
        Dim DLineTypeID As Integer

        PIDLineTypeID = GetLineTypeID(oResManager.GetString("Pipe"))
        PTLineTypeID = GetLineTypeID(oResManager.GetString("Tube"))
        HLineTypeID = GetLineTypeID(oResManager.GetString("Hose"))
        DLineTypeID = GetLineTypeID(oResManager.GetString("DrillHole"))

        sQuery = "Select DISTINCT DisplayName from ConnectionDesignProperty,LinkedPhysicalConnectionDesignProperties where LinkedPhysicalConnectionDesignProperties.PropertyID=ConnectionDesignProperty.PropertyID and LinkedPhysicalConnectionDesignProperties.LineTypeID in ( " & PIDLineTypeID & "," & PTLineTypeID & "," & HLineTypeID & "," & DLineTypeID & ")"
        Return FillUsingAdapterAndReturnDataTable(sQuery, "ConnectionDesignProperties")

    End Function

    ''' <summary>
    ''' Same lookup again, over the display property tables.
    ''' </summary>
    Public Function GetConnectionDisplayProperties() As DataTable
        Dim sQuery As String
        Dim PIDLineTypeID As Integer
        Dim PTLineTypeID As Integer
        Dim HLineTypeID As Integer
        Dim DLineTypeID As Integer

        PIDLineTypeID = GetLineTypeID(oResManager.GetString("Pipe"))
        PTLineTypeID = GetLineTypeID(oResManager.GetString("Tube"))
        HLineTypeID = GetLineTypeID(oResManager.GetString("Hose"))
        DLineTypeID = GetLineTypeID(oResManager.GetString("DrillHole"))

        sQuery = "Select DISTINCT DisplayName from ConnectionDisplayProperties,LinkedPhysicalConnectionDisplayProperties where LinkedPhysicalConnectionDisplayProperties.PropertyID=ConnectionDisplayProperties.PropertyID and LinkedPhysicalConnectionDisplayProperties.LineTypeID in ( " & PIDLineTypeID & "," & PTLineTypeID & "," & HLineTypeID & "," & DLineTypeID & ")"
        Return FillUsingAdapterAndReturnDataTable(sQuery, "ConnectionDesignProperties")

    End Function

    ''' <summary>
    ''' Electrical variant: only the wire line type is used, so the IN list becomes a single
    ''' equality.
    ''' </summary>
    Public Function GetConnectionModelPropertiesElectrical() As DataTable
        Dim sQuery As String
        Dim WIDLineTypeID As Integer

        WIDLineTypeID = GetLineTypeID(oResManager.GetString("Wire"))

        sQuery = "Select DISTINCT DisplayName from ConnectionProperty,LinkedPhysicalConnectionModelProperties where LinkedPhysicalConnectionModelProperties.PropertyID=ConnectionProperty.PropertyID and LinkedPhysicalConnectionModelProperties.LineTypeID=" & WIDLineTypeID & ""
        Return FillUsingAdapterAndReturnDataTable(sQuery, "ConnectionModelPropertiesElectrical")

    End Function

    Public Function GetConnectionDesignPropertiesElectrical() As DataTable
        Dim sQuery As String
        Dim WIDLineTypeID As Integer

        WIDLineTypeID = GetLineTypeID(oResManager.GetString("Wire"))

        sQuery = "Select DISTINCT DisplayName from ConnectionDesignProperty,LinkedPhysicalConnectionDesignProperties where LinkedPhysicalConnectionDesignProperties.PropertyID=ConnectionDesignProperty.PropertyID and LinkedPhysicalConnectionDesignProperties.LineTypeID=" & WIDLineTypeID & ""
        Return FillUsingAdapterAndReturnDataTable(sQuery, "ConnectionDesignPropertiesElectrical")

    End Function

    Public Function GetConnectionDisplayPropertiesElectrical() As DataTable
        Dim sQuery As String
        Dim WIDLineTypeID As Integer

        WIDLineTypeID = GetLineTypeID(oResManager.GetString("Wire"))

        sQuery = "Select DISTINCT DisplayName from ConnectionDisplayProperties,LinkedPhysicalConnectionDisplayProperties where LinkedPhysicalConnectionDisplayProperties.PropertyID=ConnectionDisplayProperties.PropertyID and LinkedPhysicalConnectionDisplayProperties.LineTypeID=" & WIDLineTypeID & ""
        Return FillUsingAdapterAndReturnDataTable(sQuery, "ConnectionDisplayPropertiesElectrical")

    End Function

    ''' <summary>
    ''' Builds a Properties collection describing the model properties linked to the given
    ''' connection type, restricted to the pipe line type.
    ''' </summary>
    Public Function GetConnectionModelPropertiesForAppsExternal(ByVal ConnectionTypeIntName As String, ByVal unitType As HyDrawSystem.Utilities.EnumUnitType) As HyDrawSystem.Properties
        Dim sQuery As String
        Dim lngLineTypeID As Integer
        Dim dsTmp As DataTable
        Dim iCounter As Integer
        Dim oprop As HyDrawSystem.PropertySpec
        Dim ConProps As HyDrawSystem.Properties
        Dim ConnectionTypeID As Integer

        lngLineTypeID = GetLineTypeID(oResManager.GetString("Pipe"))
        ConnectionTypeID = GetConnectionTypeID(ConnectionTypeIntName)
        ' The join through LinkedConnectionLineWithLineType keeps only properties whose line type
        ' is both linked to this connection type and equal to the pipe type. DISTINCT removes
        ' repeats produced by multiple link rows.
        sQuery = "SELECT distinct InternalName,DisplayName,PropertyDataType,DisplayProperty,UnitCategory FROM ConnectionProperty,LinkedPhysicalConnectionModelProperties,LinkedConnectionLineWithLineType WHERE ConnectionProperty.PropertyId = LinkedPhysicalConnectionModelProperties.PropertyID and LinkedPhysicalConnectionModelProperties.LineTypeID=LinkedConnectionLineWithLineType.LineTypeID and LinkedConnectionLineWithLineType.ConnectionTypeID=" & ConnectionTypeID & " and LinkedConnectionLineWithLineType.LineTypeID=" & lngLineTypeID & ""
        dsTmp = FillUsingAdapterAndReturnDataTable(sQuery, "ConnectionModelPropertiesExternal")

        ConProps = New HyDrawSystem.Properties
        ' Each row becomes one PropertySpec. CStr, CBool and CInt throw on DBNull, so these five
        ' columns must be filled for every matched row.
        For iCounter = 0 To dsTmp.Rows.Count - 1
            oprop = New HyDrawSystem.PropertySpec
            oprop.InternalName = CStr(dsTmp.Rows(iCounter)("InternalName"))
            oprop.Name = CStr(dsTmp.Rows(iCounter)("DisplayName"))
            oprop.Displayable = CBool(dsTmp.Rows(iCounter)("DisplayProperty"))
            oprop.Datatype = CType(CInt(dsTmp.Rows(iCounter)("PropertyDataType")), HyDrawSystem.PropertySpec.EnumDataType)
            oprop.UnitCategory = CInt(dsTmp.Rows(iCounter)("UnitCategory"))
            ' Specs are returned hidden and with an empty value, so the collection describes the
            ' property set rather than any line's stored values.
            oprop.Visible = False
            oprop.Value = String.Empty
            ConProps.AddProperty(oprop)
            oprop = Nothing
        Next

        Return ConProps

    End Function


#End Region


End Class
End Namespace

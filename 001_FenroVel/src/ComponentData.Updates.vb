' Deletes and edits catalog data: document folders, documents, manufacturers, cavity names,
' master-list values, component types, per-model property values, and design and display property
' names. Each method builds SQL text and hands it to TransactedCommandExicuteNonQuery, whose
' Boolean becomes the method's result. Embedded text has its single quotes doubled, and under
' UseSQLLibrary string literals get an N prefix. Methods that put a string model ID into SQL check
' it with IsSqlIntegerLiteral first. Numeric text written without quotes is checked with
' IsSqlNumberLiteral, and a failed check returns False before anything runs. Property writes first
' look up metadata (GetTableName or GetPropertyAttributes) to find the master table, linked table
' and column names.
Option Explicit On 
Option Strict Off

Imports VB = Microsoft.VisualBasic
Imports JalnoVikSystem
Imports System.IO.Path
Imports System.Globalization

Imports System.Data.OleDb
Imports System.Data
Imports VestLocalization

Namespace FenroVel
Partial Public Class ComponentData
    Implements IDisposable

#Region " Variables "


#End Region

#Region " Delete Functions "


    ''' <summary>
    ''' Removes each document subfolder and then each document root folder that the usage checks
    ''' report as unused. Subfolders are handled first, so the root-folder checks in the second loop
    ''' run after those subfolder deletes. A Nothing table skips its loop. The delete results are
    ''' not checked, so one failed delete does not stop the rest.
    ''' </summary>
    Public Sub CleanRootFolders()

        Dim subFolders As DataTable
        Dim rootFolders As DataTable
        Dim subFolderID As Integer
        Dim rootFolderID As Integer


        subFolders = GetDocumentSubFolders()

        If Not subFolders Is Nothing Then
            For j As Integer = 0 To subFolders.Rows.Count - 1

                ' With Option Strict Off the cell converts to Integer implicitly, so a DBNull cell
                ' would throw an InvalidCastException here.
                subFolderID = subFolders.Rows(j).Item("SubFolderID")

                If isDocumentSubFolderUsed(subFolderID) = False Then

                    DeleteDocsSubFolder(subFolderID)

                End If

            Next

        End If

        rootFolders = GetDocumentRootFolders()

        If Not rootFolders Is Nothing Then
            For i As Integer = 0 To rootFolders.Rows.Count - 1

                ' Root folder rows carry their ID in FolderID, not in SubFolderID.
                rootFolderID = rootFolders.Rows(i).Item("FolderID")

                If isDocumentRootFolderUsed(rootFolderID) = False Then

                    DeleteDocsRootFolder(rootFolderID)

                End If

            Next

        End If


    End Sub
    ''' <summary>
    ''' The Integer ID is concatenated without quotes, and the Boolean from
    ''' TransactedCommandExicuteNonQuery is passed back unchanged.
    ''' </summary>
    Public Function DeleteDocument(ByVal DocsID As Integer) As Boolean
        Dim SQLString As String

        SQLString = "Delete From Document Where DocumentID = " & DocsID

        Return TransactedCommandExicuteNonQuery(SQLString)
    End Function

    Public Function DeleteManufacturer(ByVal manufacturer As String) As Boolean
        Dim SQLString As String

        ' Quotes are doubled, so a name like A'B becomes 'A''B' in the SQL text, and every row
        ' whose Manufacturer equals the name is removed.
        SQLString = "Delete From Manufacturer Where Manufacturer ='" & manufacturer.Replace("'", "''") & "'"

        Return TransactedCommandExicuteNonQuery(SQLString)
    End Function

    ''' <summary>
    ''' Refuses to delete a cavity name that a model still refers to. GetTableName is asked about
    ''' "CavityName", and its returned table name, together with the linked table and field names,
    ''' drives the ID lookup and the reference count.
    ''' </summary>
    Public Function DeleteCavity(ByVal Name As String) As Boolean
        Dim TableName As String = ""
        Dim LinkedTable As String = ""
        Dim InternalFieldName As String = ""
        Dim SQLString As String
        Dim ItemID As Integer


        TableName = GetTableName("CavityName", LinkedTable, InternalFieldName)

        ItemID = GetMasterPropertyID(TableName, InternalFieldName, Name)

        ' Example: for a master table X and an ID of 7, this becomes "Select Count( *) From
        ' <linked> Where XID =7", and any count above zero blocks the delete.
        SQLString = "Select Count( *) From " & LinkedTable & " Where " & TableName & "ID =" & ItemID

        If GetIntegerValueUsingCommandExecuteScalar(SQLString) > 0 Then
            ' The user sees localized text from oResManager, and False is returned without running
            ' a delete.
            MsgBox(oResManager.GetString("CavityLinkedToAModelCannotBeDeleted"), MsgBoxStyle.OkOnly, oResManager.GetString("ManageCavities"))
            Return False
        End If


        ' The row is matched by its name text with quotes doubled, so every row carrying that name
        ' is removed.
        SQLString = "Delete From CavityName Where CavityName ='" & Replace(Name, "'", "''") & "'"

        Return TransactedCommandExicuteNonQuery(SQLString)
    End Function

    ''' <summary>
    ''' Same check-then-delete pattern as DeleteCavity, for any property with a master list. The
    ''' value's ID is counted in the linked table, and the master row is deleted only when the count
    ''' is zero.
    ''' </summary>
    Public Function DeletePropertyValueFromMaster(ByVal internalName As String, ByVal valueData As String) As Boolean
        Dim TableName As String = ""
        Dim LinkedTable As String = ""
        Dim InternalFieldName As String = ""
        Dim SQLString As String
        Dim ItemID As Integer


        TableName = GetTableName(internalName, LinkedTable, InternalFieldName)

        ItemID = GetMasterPropertyID(TableName, InternalFieldName, valueData)

        SQLString = "Select Count( *) From " & LinkedTable & " Where " & TableName & "ID =" & ItemID

        If GetIntegerValueUsingCommandExecuteScalar(SQLString) > 0 Then
            MsgBox(oResManager.GetString("ItemLinkedToAModelCannotBeDeleted"), MsgBoxStyle.OkOnly, oResManager.GetString("ManagePropertyList"))
            Return False
        End If

        ' Example: table T, field F and value A'B give "Delete From T Where F = 'A''B'".
        SQLString = "Delete From " & TableName & " Where " & InternalFieldName & " = "
        SQLString = SQLString & "'" & valueData.Replace("'", "''") & "'"

        Return TransactedCommandExicuteNonQuery(SQLString)
    End Function

#End Region

#Region " Update Functions "

    ''' <summary>
    ''' The row is found by resolving the old name within ApplicationId, and the UPDATE then matches
    ''' that single ComponentTypeID rather than the name.
    ''' </summary>
    Public Function UpdateComponentType(ByVal newcompType As String, ByVal oldcompType As String, ByVal ApplicationId As Integer) As Boolean
        Dim oTransaction As OleDbTransaction
        Dim SQLString As String
        Dim CompTypeID As Integer

        CompTypeID = GetCompTypeIDFromCompType(oldcompType, ApplicationId)

        oTransaction = Nothing

        SQLString = "Update ComponentTypes Set ComponentType='" & Replace(newcompType, "'", "''") & "' Where ComponentTypeID = " & CompTypeID

        Return TransactedCommandExicuteNonQuery(SQLString)

    End Function

    Public Function UpdateComponentType(ByVal newcompType As String, ByVal oldcompType As String, ByVal CompCode As String, ByVal hasSymbol As Boolean, ByVal ApplicationId As Integer) As Boolean
        Dim oTransaction As OleDbTransaction
        Dim SQLString As String
        Dim CompTypeID As Integer

        CompTypeID = GetCompTypeIDFromCompType(oldcompType, ApplicationId)

        oTransaction = Nothing

        ' GetBooleanValue supplies the SQL form of hasSymbol, while the type name and code have
        ' their quotes doubled.
        SQLString = "Update ComponentTypes Set ComponentType='" & Replace(newcompType, "'", "''") & "', ComponentCode = '" & Replace(CompCode, "'", "''") & "', " & _
        "Hassymbol = " & GetBooleanValue(hasSymbol) & " Where ComponentTypeID = " & CompTypeID

        Return TransactedCommandExicuteNonQuery(SQLString)

    End Function

    ''' <summary>
    ''' Widest overload: besides name, code and symbol flag, it also sets the group to compGroupId
    ''' and writes IsSubSystems. The ID lookup works as in the shorter overloads.
    ''' </summary>
    Public Function UpdateComponentType(ByVal newcompType As String, ByVal compGroupId As Integer, ByVal oldcompType As String, ByVal CompCode As String, ByVal hasSymbol As Boolean, ByVal ApplicationId As Integer, ByVal IsSubSystems As Boolean) As Boolean
        Dim oTransaction As OleDbTransaction
        Dim SQLString As String
        Dim CompTypeID As Integer

        CompTypeID = GetCompTypeIDFromCompType(oldcompType, ApplicationId)

        oTransaction = Nothing

        SQLString = "Update ComponentTypes Set ComponentType='" & Replace(newcompType, "'", "''") & "', ComponentCode = '" & Replace(CompCode, "'", "''") & "', " & _
        "Hassymbol = " & GetBooleanValue(hasSymbol) & ", ComponentTypeGroupID = " & compGroupId & ", IsSubSystems = " & GetBooleanValue(IsSubSystems) & " Where ComponentTypeID = " & CompTypeID

        Return TransactedCommandExicuteNonQuery(SQLString)

    End Function

    ''' <summary>
    ''' Builds an assignment for a Components column without running it, appending it to oSQL so a
    ''' caller can gather several changes into one SET list. It always returns True. Example:
    ''' starting from "", ModelCode A1 gives "ModelCode ='A1'". Manufacturer M then adds
    ''' ",ManufacturerID =5" if M's ID is 5.
    ''' </summary>
    Public Function UpdateMandatoryProperty(ByVal PropertyInternalName As String, ByVal modelCodeID As String, ByVal oValue As String, ByRef oSQL As String) As Boolean
        Dim assignment As String = ""
        Dim iID As Integer

        Dim bResult As Boolean

        ' Quotes are doubled once here, and every assignment built below uses this doubled text.
        oValue = oValue.Replace("'", "''")

        ' Property names are compared upper-cased, so "ModelCode" and "modelcode" take the same
        ' branch.
        If PropertyInternalName.ToUpper = "MODELCODE" Then
            ' Under UseSQLLibrary the N prefix marks the literal as a national (Unicode) character
            ' string.
            If UseSQLLibrary = True Then
                assignment = "ModelCode =N'" & oValue & "'"
            Else
                assignment = "ModelCode ='" & oValue & "'"
            End If

        ElseIf PropertyInternalName.ToUpper = "MANUFACTURER" Then

            ' The doubled quotes are reverted so the manufacturer lookup receives the text as
            ' passed in. The column written is the manufacturer's ID, not its name.
            iID = GetMasterPropertyID("Manufacturer", "Manufacturer", Replace(oValue, "''", "'"))
            assignment = "ManufacturerID =" & iID
        Else

            If UseSQLLibrary = True Then
                assignment = PropertyInternalName & " =N'" & oValue & "'"
            Else
                assignment = PropertyInternalName & " ='" & oValue & "'"
            End If

        End If

        ' A blank oSQL takes the assignment alone; otherwise a comma goes first, so the list never
        ' starts with a comma.
        If oSQL.Trim = "" Then
            oSQL = oSQL & assignment
        Else
            oSQL = oSQL & "," & assignment
        End If

        bResult = True
        Return bResult


    End Function

    ''' <summary>
    ''' Makes the same branch choices as the ByRef overload, but runs the UPDATE at once on every
    ''' Components row with this ModelCodeID.
    ''' </summary>
    Public Function UpdateMandatoryProperty(ByVal PropertyInternalName As String, ByVal modelCodeID As String, ByVal oValue As String) As Boolean
        Dim sSqlString As String
        Dim iID As Integer

        ' Only text that parses as a whole number under invariant culture gets past here; anything
        ' else returns False before any database call. The text is then embedded as given, so " 12
        ' " keeps its spaces inside the SQL.
        If Not IsSqlIntegerLiteral(modelCodeID) Then Return False

        oValue = Replace(oValue, "'", "''")

        If PropertyInternalName.ToUpper = "MODELCODE" Then
            If UseSQLLibrary = True Then
                sSqlString = "Update Components Set ModelCode =N'" & oValue & "' Where ModelCodeID=" & modelCodeID
            Else
                sSqlString = "Update Components Set ModelCode ='" & oValue & "' Where ModelCodeID=" & modelCodeID
            End If

        ElseIf PropertyInternalName.ToUpper = "MANUFACTURER" Then

            iID = GetMasterPropertyID("Manufacturer", "Manufacturer", Replace(oValue, "''", "'"))
            sSqlString = "Update Components Set ManufacturerID =" & iID & " Where ModelCodeID=" & modelCodeID
        Else

            If UseSQLLibrary = True Then
                sSqlString = "Update Components Set " & PropertyInternalName & " =N'" & oValue & "' Where ModelCodeID=" & modelCodeID
            Else
                sSqlString = "Update Components Set " & PropertyInternalName & " ='" & oValue & "' Where ModelCodeID=" & modelCodeID
            End If

        End If


        Return TransactedCommandExicuteNonQuery(sSqlString)

    End Function

    ''' <summary>
    ''' ApplicationID is an Integer and is embedded directly, and every Components row with the
    ''' checked ModelCodeID is changed.
    ''' </summary>
    Public Function UpdateModelApplication(ByVal modelCodeID As String, ByVal ApplicationID As Integer) As Boolean
        Dim sSqlString As String

        If Not IsSqlIntegerLiteral(modelCodeID) Then Return False

        sSqlString = "Update Components Set ApplicationID =" & ApplicationID & " Where ModelCodeID=" & modelCodeID

        Return TransactedCommandExicuteNonQuery(sSqlString)
    End Function

    ''' <summary>
    ''' Same pattern as UpdateModelApplication, writing ComponentTypeID instead.
    ''' </summary>
    Public Function UpdateModelComponentType(ByVal modelCodeID As String, ByVal ComponentTypeID As Integer) As Boolean
        Dim sSqlString As String

        If Not IsSqlIntegerLiteral(modelCodeID) Then Return False

        sSqlString = "Update Components Set ComponentTypeID =" & ComponentTypeID & " Where ModelCodeID=" & modelCodeID

        Return TransactedCommandExicuteNonQuery(sSqlString)
    End Function

    ''' <summary>
    ''' Renames a cavity and sets its DefinedBy category in one statement. Rows are matched by the
    ''' old name, so every row with that name changes.
    ''' </summary>
    Public Function UpdateCavityName(ByVal oldName As String, ByVal newName As String, ByVal category As String) As Boolean
        Dim SQLString As String

        SQLString = "Update CavityName Set CavityName ='" & Replace(newName, "'", "''") & "', DefinedBy ='" & Replace(category, "'", "''") & "' Where CavityName ='" & Replace(oldName, "'", "''") & "'"

        Return TransactedCommandExicuteNonQuery(SQLString)

    End Function

    ''' <summary>
    ''' Renames every Manufacturer row whose text equals the old name, with quotes doubled in both
    ''' values.
    ''' </summary>
    Public Function UpdateManufacturer(ByVal oldManufacturer As String, ByVal newManufacturer As String) As Boolean
        Dim SQLString As String

        SQLString = "Update Manufacturer Set Manufacturer ='" & newManufacturer.Replace("'", "''") & "' Where Manufacturer ='" & oldManufacturer.Replace("'", "''") & "'"

        Return TransactedCommandExicuteNonQuery(SQLString)

    End Function

    ''' <summary>
    ''' Renames a master-list value when the old one exists; otherwise it adds the new value through
    ''' InsertMasterPropertyValue. Example: if "Red" is not found, a call renaming Red to Blue
    ''' inserts Blue. When the write succeeds, newPropertyValue is in the list either way.
    ''' </summary>
    Public Function UpdateMasterPropertyValue(ByVal internalName As String, ByVal oldPropertyValue As String, ByVal newPropertyValue As String) As Boolean
        Dim SQLString As String
        Dim LinkedTable As String = ""
        Dim InternalFieldName As String = ""
        Dim TableName As String = ""

        TableName = GetTableName(internalName, LinkedTable, InternalFieldName)

        ' The existence check gets the raw old value; quotes are doubled only when the UPDATE text
        ' is built.
        If IsMasterPropertyValueExists(TableName, InternalFieldName, oldPropertyValue) Then
            SQLString = "Update " & TableName & " Set " & InternalFieldName & " = '" & newPropertyValue.Replace("'", "''") & "' Where " & InternalFieldName & " = '" & oldPropertyValue.Replace("'", "''") & "'"

            Return TransactedCommandExicuteNonQuery(SQLString)
        Else
            Return InsertMasterPropertyValue(internalName, newPropertyValue)
        End If

    End Function


    ''' <summary>
    ''' Stores one property value for one model, with storage chosen from the metadata returned by
    ''' GetPropertyAttributes. Master-list properties store the value's master ID in the linked
    ''' table's &lt;TableName&gt;ID column. Other properties store the value itself in a bracketed
    ''' column named after TableName, in an SQL form chosen by type (Yes/No, numeric, currency or
    ''' text). The model's existing link row is updated; otherwise a row is inserted.
    ''' </summary>
    Public Function UpdatePropertyValue(ByVal InternalName As String, ByVal modelCodeID As String, ByVal oValue As String) As Boolean

        Dim oData As DataTable
        Dim bUseMasterList As Boolean
        Dim sLinkedTable As String = ""
        Dim sInternalFieldName As String = ""
        Dim sTableName As String = ""
        Dim iDataTypeID As Integer
        Dim SQLString As String
        Dim bResult As Boolean

        If Not IsSqlIntegerLiteral(modelCodeID) Then Return False

        ' A blank or whitespace-only value removes the link through DeletePropertyLink instead of
        ' storing an empty value.
        If oValue.Trim = String.Empty Then
            Return DeletePropertyLink(InternalName, modelCodeID)
        End If

        ' From here on oValue carries doubled quotes, and every branch below, including the
        ' master-list lookup and the Yes comparison, works on that doubled text.
        oValue = oValue.Replace("'", "''")

        oData = GetPropertyAttributes(InternalName)
        ' Missing metadata jumps to ExitFunction, which returns bResult; nothing assigns it before
        ' that point, so the result is False.
        If oData Is Nothing Then GoTo ExitFunction
        If oData.Rows.Count = 0 Then GoTo ExitFunction

        ' These conversions rely on Option Strict Off, so a DBNull in UseMasterList or
        ' PropertyDataType would throw here.
        bUseMasterList = oData.Rows(0).Item("UseMasterList")
        iDataTypeID = oData.Rows(0).Item("PropertyDataType")
        sLinkedTable = ""
        sInternalFieldName = ""
        sLinkedTable = oData.Rows(0).Item("LinkedTableName").ToString
        sInternalFieldName = oData.Rows(0).Item("InternalFieldName").ToString
        sTableName = oData.Rows(0).Item("TableName").ToString

        If bUseMasterList = True Then
            Dim iID As Integer
            Dim iCurrentID As Integer
            ' The master ID is resolved before choosing between update and insert, and both
            ' statements use this same iID.
            iID = GetMasterPropertyID(sTableName, sInternalFieldName, oValue)
            iCurrentID = 0

            ' IsPropertyLinkedToModelCode decides between changing the model's existing row in the
            ' linked table and inserting a new one.
            If IsPropertyLinkedToModelCode(sLinkedTable, modelCodeID) = True Then
                ' Example: linked table L, table T, master ID 9 and model 12 give "Update L Set
                ' TID = 9 Where ModelCodeID = 12".
                SQLString = "Update " & sLinkedTable & " Set " & sTableName & "ID = " & iID & " Where ModelCodeID = " & modelCodeID

                If TransactedCommandExicuteNonQuery(SQLString) Then
                    Return True
                Else
                    Return False
                End If

            Else
                ' Insert form: for model 12 and master ID 9 this gives "Insert into
                ' L(ModelCodeID,TID) Values(12,9)".
                SQLString = "Insert into " & sLinkedTable & "(ModelCodeID," & sTableName & "ID) Values(" & modelCodeID & "," & iID & ")"

                If TransactedCommandExicuteNonQuery(SQLString) Then
                    Return True
                Else
                    Return False
                End If

            End If

        Else

            If IsPropertyLinkedToModelCode(sLinkedTable, modelCodeID) = True Then
                ' On this update path the Yes/No check is given the property's internal name; the
                ' insert path below passes the data type ID instead.
                If IsYesNoProperty(InternalName) Then

                    ' Only text equal to the localized "Yes" resource counts as yes; any other
                    ' text becomes "No", including the English word when the resource holds
                    ' another language.
                    If oResManager.GetString("Yes") = oValue.Trim Then
                        oValue = "Yes"
                    Else
                        oValue = "No"
                    End If

                    ' GetYesNoValue turns the canonical "Yes" or "No" into the literal written
                    ' unquoted into the column.
                    SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = " & GetYesNoValue(oValue) & " Where ModelCodeID = " & modelCodeID

                ElseIf IsNumericPropertyByDataType(iDataTypeID) Then
                    ' Comma-decimal culture with UseSQLLibrary: the text is rewritten to invariant
                    ' form and must then parse. Example: "1.234,5" loses the dot to give "1234,5",
                    ' the comma becomes a dot to give "1234.5", and that is written unquoted.
                    If CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And UseSQLLibrary = True Then
                        oValue = oValue.Replace(".", "")
                        oValue = oValue.Replace(",", ".")
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = " & oValue & " Where ModelCodeID = " & modelCodeID
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = '" & oValue & "' Where ModelCodeID = " & modelCodeID
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And oValue.Contains(",") Then
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = '" & oValue & "' Where ModelCodeID = " & modelCodeID
                    Else
                        ' Any other case, including a culture whose separator is neither comma nor
                        ' dot, must parse as an invariant number such as "12.5" or "1e3".
                        ' Otherwise False is returned and nothing is written.
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = " & oValue & " Where ModelCodeID = " & modelCodeID
                    End If
                ElseIf IsPropertyCurencyType(iDataTypeID) Then

                    ' Currency values go through the same four culture cases as numeric ones.
                    If CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And UseSQLLibrary = True Then
                        oValue = oValue.Replace(".", "")
                        oValue = oValue.Replace(",", ".")
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = " & oValue & " Where ModelCodeID = " & modelCodeID
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = '" & oValue & "' Where ModelCodeID = " & modelCodeID
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And oValue.Contains(",") Then
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = '" & oValue & "' Where ModelCodeID = " & modelCodeID
                    Else
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = " & oValue & " Where ModelCodeID = " & modelCodeID
                    End If

                Else
                    ' Text values are quoted, with the N prefix under UseSQLLibrary.
                    If UseSQLLibrary = True Then
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = N'" & oValue & "' Where ModelCodeID = " & modelCodeID
                    Else
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = '" & oValue & "' Where ModelCodeID = " & modelCodeID
                    End If

                End If

                ' The statement's Boolean is the method's result; the If only restates it.
                If TransactedCommandExicuteNonQuery(SQLString) Then
                    Return True
                Else
                    Return False
                End If

            Else

                ' Here the Yes/No test takes the data type ID read from the attributes.
                If IsYesNoProperty(iDataTypeID) Then

                    If oResManager.GetString("Yes") = oValue.Trim Then
                        oValue = "Yes"
                    Else
                        oValue = "No"
                    End If

                    ' Example: linked table L, column T and model 12 with a yes value give "Insert
                    ' into L(ModelCodeID,[T]) Values(12,<yes literal>)".
                    SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & "," & GetYesNoValue(oValue) & ")"

                ElseIf IsNumericPropertyByDataType(iDataTypeID) Then

                    ' Same four numeric cases as on the update path, producing an INSERT instead
                    ' of an UPDATE.
                    If CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And UseSQLLibrary = True Then
                        oValue = oValue.Replace(".", "")
                        oValue = oValue.Replace(",", ".")
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & "," & oValue & ")"
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & ",'" & oValue & "')"
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And oValue.Contains(",") Then
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & ",'" & oValue & "')"
                    Else
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & "," & oValue & ")"
                    End If
                ElseIf IsPropertyCurencyType(iDataTypeID) Then

                    If CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And UseSQLLibrary = True Then
                        oValue = oValue.Replace(".", "")
                        oValue = oValue.Replace(",", ".")
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & "," & oValue & ")"
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & ",'" & oValue & "')"
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And oValue.Contains(",") Then
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & ",'" & oValue & "')"
                    Else
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & "," & oValue & ")"
                    End If
                Else
                    If UseSQLLibrary = True Then
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & ",N'" & oValue & "')"
                    Else
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & ",'" & oValue & "')"
                    End If

                End If

                If TransactedCommandExicuteNonQuery(SQLString) Then
                    Return True
                Else
                    Return False
                End If

            End If
        End If

' Reached only when GetPropertyAttributes returns Nothing or no rows.
ExitFunction:
        Return bResult

    End Function

    ''' <summary>
    ''' Same flow as the overload above, but it also reads MandatoryItem. The caller's DataType
    ''' decides only the Yes/No test, on both the update and insert paths. The numeric and currency
    ''' tests still use PropertyDataType from the attributes.
    ''' </summary>
    Public Function UpdatePropertyValue(ByVal InternalName As String, ByVal modelCodeID As String, ByVal oValue As String, ByVal DataType As Integer) As Boolean

        Dim oData As DataTable
        Dim bUseMasterList As Boolean
        Dim sLinkedTable As String = ""
        Dim sInternalFieldName As String = ""
        Dim sTableName As String = ""
        Dim iDataTypeID As Integer
        Dim bMandatoryItem As Boolean
        Dim SQLString As String
        Dim bResult As Boolean

        If Not IsSqlIntegerLiteral(modelCodeID) Then Return False

        If oValue.Trim = String.Empty Then
            Return DeletePropertyLink(InternalName, modelCodeID)
        End If

        oValue = oValue.Replace("'", "''")

        oData = GetPropertyAttributes(InternalName)
        If oData Is Nothing Then GoTo ExitFunction
        If oData.Rows.Count = 0 Then GoTo ExitFunction

        bUseMasterList = oData.Rows(0).Item("UseMasterList")
        iDataTypeID = oData.Rows(0).Item("PropertyDataType")
        sLinkedTable = oData.Rows(0).Item("LinkedTableName").ToString
        sInternalFieldName = oData.Rows(0).Item("InternalFieldName").ToString
        sTableName = oData.Rows(0).Item("TableName").ToString
        ' MandatoryItem must convert to Boolean, so a DBNull here throws before any write.
        bMandatoryItem = oData.Rows(0).Item("MandatoryItem")

        If bUseMasterList = True Then
            Dim iID As Integer
            Dim iCurrentID As Integer
            iID = GetMasterPropertyID(sTableName, sInternalFieldName, oValue)
            iCurrentID = 0

            If IsPropertyLinkedToModelCode(sLinkedTable, modelCodeID) = True Then
                SQLString = "Update " & sLinkedTable & " Set " & sTableName & "ID = " & iID & " Where ModelCodeID = " & modelCodeID

                If TransactedCommandExicuteNonQuery(SQLString) Then
                    Return True
                Else
                    Return False
                End If

            Else
                SQLString = "Insert into " & sLinkedTable & "(ModelCodeID," & sTableName & "ID) Values(" & modelCodeID & "," & iID & ")"

                If TransactedCommandExicuteNonQuery(SQLString) Then
                    Return True
                Else
                    Return False
                End If

            End If

        Else
            If IsPropertyLinkedToModelCode(sLinkedTable, modelCodeID) = True Then
                ' The Yes/No decision uses the DataType argument, not iDataTypeID.
                If IsYesNoProperty(DataType) Then

                    If oResManager.GetString("Yes") = oValue.Trim Then
                        oValue = "Yes"
                    Else
                        oValue = "No"
                    End If

                    SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = " & GetYesNoValue(oValue) & " Where ModelCodeID = " & modelCodeID

                ElseIf IsNumericPropertyByDataType(iDataTypeID) Then
                    ' Same comma and dot handling as in the first overload. Example: "2,5" under a
                    ' comma culture with UseSQLLibrary becomes 2.5, written unquoted.
                    If CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And UseSQLLibrary = True Then
                        oValue = oValue.Replace(".", "")
                        oValue = oValue.Replace(",", ".")
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = " & oValue & " Where ModelCodeID = " & modelCodeID
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = '" & oValue & "' Where ModelCodeID = " & modelCodeID
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And oValue.Contains(",") Then
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = '" & oValue & "' Where ModelCodeID = " & modelCodeID
                    Else
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = " & oValue & " Where ModelCodeID = " & modelCodeID
                    End If
                ElseIf IsPropertyCurencyType(iDataTypeID) Then

                    If CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And UseSQLLibrary = True Then
                        oValue = oValue.Replace(".", "")
                        oValue = oValue.Replace(",", ".")
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = " & oValue & " Where ModelCodeID = " & modelCodeID
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = '" & oValue & "' Where ModelCodeID = " & modelCodeID
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And oValue.Contains(",") Then
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = '" & oValue & "' Where ModelCodeID = " & modelCodeID
                    Else
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = " & oValue & " Where ModelCodeID = " & modelCodeID
                    End If

                Else

                    If UseSQLLibrary = True Then
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = N'" & oValue & "' Where ModelCodeID = " & modelCodeID
                    Else
                        SQLString = "Update " & sLinkedTable & " Set [" & sTableName & "] = '" & oValue & "' Where ModelCodeID = " & modelCodeID
                    End If

                End If

                If TransactedCommandExicuteNonQuery(SQLString) Then
                    Return True
                Else
                    Return False
                End If

            Else

                ' The insert path also tests Yes/No with the caller's DataType.
                If IsYesNoProperty(DataType) Then

                    If oResManager.GetString("Yes") = oValue.Trim Then
                        oValue = "Yes"
                    Else
                        oValue = "No"
                    End If

                    SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & "," & GetYesNoValue(oValue) & ")"

                ElseIf IsNumericPropertyByDataType(iDataTypeID) Then

                    If CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And UseSQLLibrary = True Then
                        oValue = oValue.Replace(".", "")
                        oValue = oValue.Replace(",", ".")
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & "," & oValue & ")"
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & ",'" & oValue & "')"
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And oValue.Contains(",") Then
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & ",'" & oValue & "')"
                    Else
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & "," & oValue & ")"
                    End If
                ElseIf IsPropertyCurencyType(iDataTypeID) Then

                    If CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," And UseSQLLibrary = True Then
                        oValue = oValue.Replace(".", "")
                        oValue = oValue.Replace(",", ".")
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & "," & oValue & ")"
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & ",'" & oValue & "')"
                    ElseIf CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "." And oValue.Contains(",") Then
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & ",'" & oValue & "')"
                    Else
                        If Not IsSqlNumberLiteral(oValue) Then Return False
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & "," & oValue & ")"
                    End If

                Else
                    If UseSQLLibrary = True Then
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & ",N'" & oValue & "')"
                    Else
                        SQLString = "Insert into " & sLinkedTable & "(ModelCodeID,[" & sTableName & "]) Values(" & modelCodeID & ",'" & oValue & "')"
                    End If

                End If

                If TransactedCommandExicuteNonQuery(SQLString) Then
                    Return True
                Else
                    Return False
                End If

            End If
        End If

' Returns False when metadata is missing, as in the first overload.
ExitFunction:
        Return bResult

    End Function


    ''' <summary>
    ''' Builds an UPDATE of the DesignProperties rows matched by InternalName. Data type and unit
    ''' category names become IDs through mvarHyDrawGenData before the SQL is built. DisplayName and
    ''' ModelPropertyID are set only when supplied; visibility, search limit, search operator, unit
    ''' category and data type are always written.
    ''' </summary>
    Public Function UpdateDesignPropertyAttributes(ByVal internalName As String, ByVal displayName As String, ByVal isVisible As Boolean, _
                                                    ByVal dataType As String, ByVal unitCategory As String, ByVal ModelProperty As String, _
                                                    ByVal SearchOperator As String, ByVal searchLimit As String, ByRef strMsg As String) As Boolean

        Dim dataTypeID As Integer = mvarHyDrawGenData.GetPropDataTypeID(dataType)
        Dim unitCatID As Integer = mvarHyDrawGenData.GetUnitCategoryID(unitCategory)
        Dim strSQL As String = "Update DesignProperties Set "
        Dim propID As Integer

        ' An empty display name leaves the stored DisplayName unchanged.
        If displayName <> String.Empty Then
            strSQL += "DisplayName = '" & Replace(displayName, "'", "''") & "' ,"
        End If

        ' Each fragment ends with " ," and the last one, PropertyDataType, has none, so the SET
        ' list stays well formed whichever optional parts are present.
        strSQL += " DisplayProperty = " & GetBooleanValue(isVisible) & " ,"

        If ModelProperty.Trim <> String.Empty Then
            ' The model property's name becomes its ID through GetPropertyID.
            propID = GetPropertyID(ModelProperty)
            strSQL += " ModelPropertyID = " & propID & " ,"
        End If

        ' A blank limit becomes 0. With Option Strict Off that Integer converts to the string "0",
        ' which passes the check below.
        If searchLimit.Trim = String.Empty Then searchLimit = 0
        ' A limit that isn't an invariant number, e.g. "1,5", returns False with nothing written,
        ' though the ID lookups above have already run.
        If Not IsSqlNumberLiteral(searchLimit) Then Return False
        strSQL += " SearchLimit = " & searchLimit & " ,"
        strSQL += " SearchOperator = '" & Replace(SearchOperator, "'", "''") & "' ,"

        strSQL += " UnitCategory = " & unitCatID & " ,"
        strSQL += " PropertyDataType = " & dataTypeID

        strSQL += " Where InternalName = '" & Replace(internalName, "'", "''") & "'"

        Return TransactedCommandExicuteNonQuery(strSQL)

    End Function

    ''' <summary>
    ''' An empty name returns True with no write, so the next If always holds and the SET clause is
    ''' never empty.
    ''' </summary>
    Public Function UpdateDesignPropertyDisplayName(ByVal internalName As String, ByVal displayName As String) As Boolean

        Dim strSQL As String = "Update DesignProperties Set "

        If displayName = String.Empty Then Return True
        If displayName <> String.Empty Then : strSQL += "DisplayName = '" & Replace(displayName, "'", "''") & "' " : End If
        strSQL += " Where InternalName = '" & Replace(internalName, "'", "''") & "'"

        Return TransactedCommandExicuteNonQuery(strSQL)

    End Function

    ''' <summary>
    ''' No return type is declared, so under Option Strict Off this returns an Object holding the
    ''' Boolean. Quoting of the display name is left to AddQuotes.
    ''' </summary>
    Public Function UpdateDisplayProperty(ByVal Name As String, ByVal internalName As String)
        Dim SqlString As String

        SqlString = "Update DisplayProperties Set DisplayName =" & AddQuotes(Name) & " where InternalName = '" & Replace(internalName, "'", "''") & "'"
        Return TransactedCommandExicuteNonQuery(SqlString)
    End Function

    ''' <summary>
    ''' Same as UpdateDesignPropertyDisplayName, but against the Properties table.
    ''' </summary>
    Public Function UpdateModelPropertyDisplayName(ByVal internalName As String, ByVal displayName As String) As Boolean

        Dim strSQL As String = "Update Properties Set "

        If displayName = String.Empty Then Return True
        If displayName <> String.Empty Then : strSQL += "DisplayName = '" & Replace(displayName, "'", "''") & "' " : End If
        strSQL += " Where InternalName = '" & Replace(internalName, "'", "''") & "'"

        Return TransactedCommandExicuteNonQuery(strSQL)

    End Function

    ''' <summary>
    ''' Accepts digits in the Long range, with optional surrounding spaces and a leading sign, under
    ''' invariant culture. "42" and " -7 " pass; "4.0", "1,000", "" and Nothing fail.
    ''' </summary>
    Private Shared Function IsSqlIntegerLiteral(ByVal value As String) As Boolean
        Dim parsed As Long
        If value Is Nothing Then Return False
        Return Long.TryParse(value, NumberStyles.Integer, CultureInfo.InvariantCulture, parsed)
    End Function

    ''' <summary>
    ''' NumberStyles.Float allows surrounding spaces, a sign, one decimal point and an exponent, but
    ''' no group separator. So "12.5", "-3" and "1e3" pass, while "1,5" and "1.234,5" fail.
    ''' </summary>
    Private Shared Function IsSqlNumberLiteral(ByVal value As String) As Boolean
        Dim parsed As Double
        If value Is Nothing Then Return False
        If Not Double.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, parsed) Then Return False
        ' The invariant culture parses "NaN" and "Infinity", so they are rejected here. An
        ' out-of-range value such as "1e400" fails as well, either in TryParse or as infinity.
        Return Not (Double.IsNaN(parsed) OrElse Double.IsInfinity(parsed))
    End Function

#End Region


End Class
End Namespace

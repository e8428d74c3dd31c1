' Builds SQL text for line types, pipes, hoses and connection properties by joining strings, then
' runs it through the class's shared helpers. The helpers are TransactedCommandExicuteNonQuery for
' writes, the ExecuteScalar helpers for single values, and FillUsingAdapterAndReturnDataTable for
' tables. Text values are quoted either by doubling single quotes or by AddQuotes, and when
' UseSQLLibrary is set the literals get an N prefix. GetPipesOrTubes hands "Hose" requests to
' GetHoses, and both add one left join for each requested property whose "TableName"+property
' table exists according to CheckIfTableExists. GetDisplayPropertyInfoWithPropDetails first runs a
' probe query, and its result picks the join kind of the main query.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports FenroVel
Namespace FenroVel

'****************************************************************************
'*
'* File Name:        ConnectionLineData.vb
'*
'****************************************************************************
Partial Public Class ConnectionLineData
    Implements IDisposable

    Public Function UpdateDesignPropertySortKey(ByVal LineTypeID As Integer, ByVal PropertyID As Integer, ByVal sortKey As Integer) As Boolean


        Dim sqlCommand As String
        Dim cmdSqlCommand As System.Data.OleDb.OleDbTransaction = Nothing
        ' Only an existing link row for the LineTypeID and PropertyID pair gets the new SortKey;
        ' if the pair is not linked, no row changes.
        sqlCommand = "Update LinkedPhysicalConnectionDesignProperties Set SortKey=" & sortKey & " Where LineTypeID =" & LineTypeID & _
                    " and PropertyID = " & PropertyID

        UpdateDesignPropertySortKey = TransactedCommandExicuteNonQuery(sqlCommand)

    End Function
    Public Function GetLineTypeInternalName(ByVal LineType As String) As String


        Dim SqlCommand As String

        ' Single quotes are doubled so a name such as O'Ring becomes 'O''Ring' and stays inside
        ' the literal.
        SqlCommand = "Select LineTypeInternalName from ConnectionLineType where LineType='" & Replace(LineType, "'", "''") & "'"

        GetLineTypeInternalName = GetStringValueUsingCommandExecuteScalar(SqlCommand)

    End Function
    Public Function GetLineTypeIDByInternalName(ByVal LineTypeInternalName As String) As Integer


        Dim SqlCommand As String

        SqlCommand = "Select LineTypeID from ConnectionLineType where LineTypeInternalName='" & Replace(LineTypeInternalName, "'", "''") & "'"

        ' The String from the scalar helper is converted to Integer implicitly, which Option
        ' Strict Off permits.
        GetLineTypeIDByInternalName = GetStringValueUsingCommandExecuteScalar(SqlCommand)

    End Function
    Public Sub RemoveZeroLengthConstraints()


        Dim sqlCommand As String

        ' The IF EXISTS test looks for a check constraint (type C) in the dbo schema, so the DROP
        ' runs only while the constraint is present, and a second call does nothing.
        sqlCommand = "If EXISTS(SELECT * FROM sys.objects so JOIN sys.schemas sc ON so.schema_id = sc.schema_id WHERE so.name = N'SSMA_CC$ConnectionDisplayPropertyInfo$Prefix$disallow_zero_length' AND sc.name = N'dbo' AND type in (N'C'))"
        sqlCommand &= "ALTER TABLE ConnectionDisplayPropertyInfo DROP CONSTRAINT [SSMA_CC$ConnectionDisplayPropertyInfo$Prefix$disallow_zero_length]"

        TransactedCommandExicuteNonQuery(sqlCommand)

        ' The Suffix constraint is dropped in its own command, so its outcome does not depend on
        ' the Prefix drop above.
        sqlCommand = "If EXISTS(SELECT * FROM sys.objects so JOIN sys.schemas sc ON so.schema_id = sc.schema_id WHERE so.name = N'SSMA_CC$ConnectionDisplayPropertyInfo$Suffix$disallow_zero_length' AND sc.name = N'dbo' AND type in (N'C'))"
        sqlCommand &= "ALTER TABLE ConnectionDisplayPropertyInfo DROP CONSTRAINT [SSMA_CC$ConnectionDisplayPropertyInfo$Suffix$disallow_zero_length]"

        TransactedCommandExicuteNonQuery(sqlCommand)

    End Sub
    Public Function GetPropertyUnitCategoryIDFromInternalName(ByVal InternalName() As String) As DataTable


        Dim SQLComm As String
        Dim i As Integer

        ' With an empty array neither branch adds a WHERE clause, and every ConnectionProperty row
        ' is returned.
        SQLComm = "Select InternalName,UnitCategory,DisplayName From ConnectionProperty"

        ' A single blank or all-space name also leaves out the filter. Element 0 must not be
        ' Nothing, because Trim is called on it.
        If (InternalName.Length = 1) Then
            If (InternalName(0).Trim() <> String.Empty) Then
                If (UseSQLLibrary) Then
                    SQLComm = SQLComm & " where InternalName = " & "N'" & Replace(InternalName(0), "'", "''") & "'"
                Else
                    SQLComm = SQLComm & " where InternalName=" & "'" & Replace(InternalName(0), "'", "''") & "'"
                End If

            End If
        ElseIf (InternalName.Length > 1) Then
            If UseSQLLibrary Then
                SQLComm = SQLComm & " where InternalName IN (" & "N'" & Replace(InternalName(0), "'", "''") & "'"
            Else
                SQLComm = SQLComm & " where InternalName IN (" & "'" & Replace(InternalName(0), "'", "''") & "'"
            End If

            For i = 1 To InternalName.Length - 1
                If Not InternalName(i) Is Nothing Then
                    If InternalName(i).Trim <> String.Empty Then
                        If UseSQLLibrary Then
                            SQLComm &= ",N'" & Replace(InternalName(i), "'", "''") & "'"
                        Else
                            SQLComm &= ",'" & Replace(InternalName(i), "'", "''") & "'"
                        End If
                    End If
                End If
            Next
            SQLComm &= ")"
        End If

        GetPropertyUnitCategoryIDFromInternalName = FillUsingAdapterAndReturnDataTable(SQLComm, "Unitcategory")

    End Function
    Public Function GetPipesOrTubes(ByVal LineType As String, ByVal Material As String, ByVal oProperties() As String) As DataTable


        Dim SQLComm As String
        Dim SQLColumns, SQLTables, SQLJoin, SQLFilter As String
        Dim TableName As String
        Dim i As Integer
        Dim LineTypeText, MaterialText As String

        ' Hose rows ignore Material; GetHoses builds a query with no material join.
        If LineType = "Hose" Then
            GetPipesOrTubes = GetHoses(LineType, oProperties)
        Else
            SQLColumns = "Select PipesNTubes.LineID,Material,RatedPressure,NominalSize "
            SQLTables = " From "
            ' Each property join appends one "(" to SQLTables and closes it with ")" after its ON
            ' clause. For found tables X and Y this gives: From (( (PipesNTubes inner join ...)
            ' left Join TableNameX On ...) left Join TableNameY On ...).
            SQLJoin = "(PipesNTubes inner join  PipeNTubeMaterial on PipesNTubes.MaterialID = PipeNTubeMaterial.MaterialID)"

            ' oProperties needs at least one element, since element 0 is read in both branches. A
            ' property whose table does not exist is skipped without any error.
            If oProperties.Length = 1 Then
                TableName = "TableName" & oProperties(0)
                If CheckIfTableExists(TableName) = True Then
                    SQLColumns = SQLColumns & "," & TableName & "." & oProperties(0)

                    SQLTables = SQLTables & "("

                    SQLJoin = SQLJoin & " left Join " & TableName & " On PipesNTubes.LineID = " & TableName & ".LineID)"
                End If
            Else
                TableName = "TableName" & oProperties(0)
                If CheckIfTableExists(TableName) = True Then
                    SQLColumns = SQLColumns & "," & TableName & "." & oProperties(0)

                    SQLTables = SQLTables & "("

                    SQLJoin = SQLJoin & " left Join " & TableName & " On PipesNTubes.LineID = " & TableName & ".LineID)"
                End If

                For i = 1 To oProperties.Length - 1
                    ' RatedPressure and NominalSize are already in the base column list, so from
                    ' the second element on they are not joined again.
                    If oProperties(i) <> "RatedPressure" AndAlso oProperties(i) <> "NominalSize" Then
                        TableName = "TableName" & oProperties(i)
                        If CheckIfTableExists("TableName" & oProperties(i)) = True Then
                            SQLColumns = SQLColumns & "," & TableName & "." & oProperties(i)

                            SQLTables = SQLTables & "("

                            SQLJoin = SQLJoin & " left Join " & TableName & " On PipesNTubes.LineID = " & TableName & ".LineID)"

                        End If
                    End If
                Next
            End If

            LineTypeText = AddQuotes(LineType)
            MaterialText = ""

            ' A blank Material drops the material filter and returns all materials; Material must
            ' not be Nothing.
            If Material.Trim <> "" Then
                MaterialText = AddQuotes(Material)
                If UseSQLLibrary Then
                    MaterialText = "N" & MaterialText
                End If
            End If
            If UseSQLLibrary Then
                LineTypeText = "N" & LineTypeText
            End If
            ' This repeats the inner-join condition. The line-type subquery that follows returns
            ' no row for an unknown name, which leaves the result empty.
            SQLFilter = " where  PipesNTubes.MaterialID = PipeNTubeMaterial.MaterialID"
            SQLFilter = SQLFilter & " And  PipesNTubes.LineTypeID =(Select LineTypeID From ConnectionLineType where LineType =" & LineTypeText & ")"
            If MaterialText.Trim <> "" Then
                ' An unknown material likewise makes its subquery return no row, and the table
                ' comes back empty.
                SQLFilter = SQLFilter & " And  PipesNTubes.MaterialID = (Select MaterialID From PipeNTubeMaterial where Material =" & MaterialText & ")"
            End If

            SQLFilter = SQLFilter & " order by RatedPressure"

            SQLComm = SQLColumns & SQLTables & SQLJoin & SQLFilter

            GetPipesOrTubes = FillUsingAdapterAndReturnDataTable(SQLComm, "PipesNTubes")
        End If

    End Function

    Public Function GetHoses(ByVal LineType As String, ByVal oProperties() As String) As DataTable


        Dim SQLComm As String
        Dim SQLColumns, SQLTables, SQLJoin, SQLFilter As String
        Dim TableName As String
        Dim i As Integer
        Dim LineTypeText As String

        ' Unlike the pipe query, this has no Material column and no material join. SQLJoin starts
        ' as the bare table name, and each "(" added to SQLTables is matched by the ")" after its
        ' join.
        SQLColumns = "Select PipesNTubes.LineID,RatedPressure,NominalSize "
        SQLTables = " From "
        SQLJoin = "PipesNTubes"

        If oProperties.Length = 1 Then
            TableName = "TableName" & oProperties(0)
            If CheckIfTableExists(TableName) = True Then
                SQLColumns = SQLColumns & "," & TableName & "." & oProperties(0)

                SQLTables = SQLTables & "("

                SQLJoin = SQLJoin & " left Join " & TableName & " On PipesNTubes.LineID = " & TableName & ".LineID)"
            End If
        Else
            TableName = "TableName" & oProperties(0)
            If CheckIfTableExists(TableName) = True Then
                SQLColumns = SQLColumns & "," & TableName & "." & oProperties(0)

                SQLTables = SQLTables & "("

                SQLJoin = SQLJoin & " left Join " & TableName & " On PipesNTubes.LineID = " & TableName & ".LineID)"
            End If

            For i = 1 To oProperties.Length - 1
                If oProperties(i) <> "RatedPressure" AndAlso oProperties(i) <> "NominalSize" Then
                    TableName = "TableName" & oProperties(i)
                    If CheckIfTableExists("TableName" & oProperties(i)) = True Then
                        SQLColumns = SQLColumns & "," & TableName & "." & oProperties(i)

                        SQLTables = SQLTables & "("

                        SQLJoin = SQLJoin & " left Join " & TableName & " On PipesNTubes.LineID = " & TableName & ".LineID)"

                    End If
                End If
            Next
        End If

        LineTypeText = AddQuotes(LineType)
        If UseSQLLibrary Then
            LineTypeText = "N" & LineTypeText
        End If
        ' Rows come back in LineID order rather than by pressure.
        SQLFilter = " where PipesNTubes.LineTypeID =(Select LineTypeID From ConnectionLineType where LineType =" & LineTypeText & ")"
        SQLFilter = SQLFilter & " order by PipesNTubes.LineID"

        SQLComm = SQLColumns & SQLTables & SQLJoin & SQLFilter

        GetHoses = FillUsingAdapterAndReturnDataTable(SQLComm, "PipesNTubes")

    End Function
    Public Function GetDisplayPropertyInfoWithPropDetails(ByVal DisplayPropIDs As DataTable) As DataTable


        Dim SQLComm As String
        Dim i As Integer
        Dim PropIDs As String = String.Empty
        Dim chkIsDesign As Boolean = False

        ' The first column of each row is joined with commas; rows holding 3, 7 and 9 give
        ' "3,7,9".
        If DisplayPropIDs.Rows.Count = 1 Then
            PropIDs = PropIDs & DisplayPropIDs.Rows(0)(0).ToString
        ElseIf DisplayPropIDs.Rows.Count > 1 Then
            PropIDs = PropIDs & DisplayPropIDs.Rows(0)(0).ToString
            For i = 1 To DisplayPropIDs.Rows.Count - 1
                PropIDs = PropIDs & "," & DisplayPropIDs.Rows(i)(0).ToString()
            Next
        End If

        ' An empty table becomes IN (NULL), which stays valid SQL and matches no row.
        If PropIDs = String.Empty Then PropIDs = "NULL"
        ' The probe checks whether any requested display property is a design property
        ' (isDesignProperty nonzero).
        Dim SqlQuery As String = "Select * from ConnectionDisplayPropertyInfo where DisplayPropID In (" & PropIDs & ")" & " and isDesignProperty <> 0"
        Dim designInfo As DataTable = FillUsingAdapterAndReturnDataTable(SqlQuery, "isDesignProperty")
        If designInfo.Rows.Count > 0 Then
            chkIsDesign = True
        End If

        SQLComm = "Select  ConnectionDisplayPropertyInfo.DisplayPropID ,ConnectionDisplayPropertyInfo.isDesignProperty,ConnectionDisplayPropertyInfo.Prefix,"
        SQLComm = SQLComm & " ConnectionDisplayPropertyInfo.Suffix, ConnectionDisplayPropertyInfo.ShowUnit, ConnectionDisplayPropertyInfo.PropIndex, ConnectionProperty.InternalName,"
        SQLComm = SQLComm & " ConnectionProperty.DisplayName, ConnectionProperty.PropertyDataType, ConnectionProperty.UnitCategory, "
        SQLComm = SQLComm & " ConnectionDesignProperty.InternalName as DesignInternalName, ConnectionDesignProperty.DisplayName As DesignDispName,"
        SQLComm = SQLComm & " ConnectionDesignProperty.UnitCategory as DesignUnitCat FROM ConnectionDisplayProperties INNER JOIN "
        ' When a design property is present, ConnectionProperty is left-joined so its rows survive
        ' without a matching property; otherwise the inner join drops rows that have no
        ' ConnectionProperty match.
        If chkIsDesign Then
            SQLComm = SQLComm & "((ConnectionDisplayPropertyInfo LEFT JOIN ConnectionProperty ON ConnectionDisplayPropertyInfo.PropertyID = ConnectionProperty.PropertyID) "
        Else
            SQLComm = SQLComm & "((ConnectionDisplayPropertyInfo INNER JOIN ConnectionProperty ON ConnectionDisplayPropertyInfo.PropertyID = ConnectionProperty.PropertyID) "
        End If

        ' The design columns come from a left join and are null when the PropertyID has no design
        ' property.
        SQLComm = SQLComm & "LEFT JOIN ConnectionDesignProperty ON ConnectionDisplayPropertyInfo.PropertyID = ConnectionDesignProperty.PropertyID) "
        ' The outer inner join keeps only IDs that exist in ConnectionDisplayProperties, and the
        ' rows are sorted by PropIndex.
        SQLComm = SQLComm & "ON ConnectionDisplayProperties.PropertyID = ConnectionDisplayPropertyInfo.DisplayPropID WHERE DisplayPropID In (" & PropIDs & ")"
        SQLComm = SQLComm & " order by PropIndex"

        GetDisplayPropertyInfoWithPropDetails = FillUsingAdapterAndReturnDataTable(SQLComm, "DisplayPropertyInfo")

    End Function
    Public Function isDesignProperty(ByVal internalName As String) As Boolean

        Dim SqlQuery As String
        ' Counts ConnectionDesignProperty rows with the given internal name; the count goes to
        ' GetBooleanValueUsingCommandExecuteScalar for the result.
        SqlQuery = "Select Count (*) From ConnectionDesignProperty Where InternalName = " & AddQuotes(internalName)
        isDesignProperty = GetBooleanValueUsingCommandExecuteScalar(SqlQuery)

    End Function

End Class
End Namespace

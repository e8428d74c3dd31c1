' Opens one OLE DB connection to component data and runs SELECT queries over components,
' manufacturers, cavities and per-model properties, handing each statement to
' FillUsingAdapterAndReturnDataTable. The constructor picks the back end from settings on a
' utility object: a local ComponentData.mdb file in a data folder through the ACE provider, or a
' SQL Server catalog through MSOLEDBSQL. Every query depends on oConn, so the constructor must
' succeed first; a failed open sets ErrorInDataConnection and leaves the general-data helper
' uncreated. Text filters are quoted by doubling single quotes, and several also get an N prefix
' on the SQL Server path. PopulateDataSheet and GetOptionalProperties then widen an already-filled
' component table, matching rows by the ModelCodeID held in column 0.
Imports Microsoft.VisualBasic
#Region "Imports"
#End Region
Imports System
Namespace FenroVel
Partial Public Class ComponentData
    Implements IDisposable

    ''' <summary>
    ''' Opened in New and used by every query; CloseConnection sets it back to Nothing.
    ''' </summary>
    Public oConn As OleDb.OleDbConnection

    ''' <summary>
    ''' Built in New from either the .mdb file path or the SQL Server settings.
    ''' </summary>
    Dim connectionString As String
    Private dataPath As String
    Private Caption As String = "HyDraw Data Manager"
    ''' <summary>
    ''' Created only at the end of a constructor whose connection opened, so it stays Nothing after
    ''' a failure; Dispose checks for that.
    ''' </summary>
    Private mvarHyDrawGenData As HyDrawGenData
    ''' <summary>
    ''' Set True by each of the three connection catch blocks in New.
    ''' </summary>
    Private mvarErrorInConnection As Boolean = False
    ''' <summary>
    ''' The folder New resolved, which is DataFodlerPath when the caller passed none.
    ''' </summary>
    Private DataFolderPath As String
    Private disposed As Boolean = False
    Private oResManager As VestLocalization.ResManager = New VestLocalization.ResManager
    Private Const EmptyCavityInternalName As String = "EmptyCavity"
    Private Const InterfaceInternalName As String = "Interface"

    ''' <summary>
    ''' Only the disposed flag depends on disposing; the helper is disposed and the connection
    ''' closed on every call.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                disposed = True
            End If
        End If
        If mvarHyDrawGenData IsNot Nothing Then
            mvarHyDrawGenData.Dispose()
        End If
        CloseConnection()
    End Sub
    ''' <summary>
    ''' Tolerates an oConn that is already Nothing, so repeated Dispose calls reach this step
    ''' without error; any exception, including one from Log, is swallowed.
    ''' </summary>
    Public Sub CloseConnection()
        Try
            If oConn IsNot Nothing Then
                oConn.Close()
                oConn = Nothing
            End If
            ' Asks the OLE DB provider to release its pooled resources once no connection still
            ' uses them.
            OleDb.OleDbConnection.ReleaseObjectPool()
            Log("After ComponentData Con Close")
        Catch ex As Exception
        End Try
    End Sub
    Public Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' Probes for the DisplayProperties table: the query succeeding gives True even when it returns
    ''' no rows, while an OleDbException such as a missing table gives False. Other exceptions, for
    ''' example from a closed or Nothing oConn, are not caught here.
    ''' </summary>
    Public ReadOnly Property isDataAlreadyMigrated() As Boolean
        Get

            Dim strSql As String = "select * from DisplayProperties"
            Try
                Dim SQLCommand As New System.Data.OleDb.OleDbCommand(strSql, oConn)
                Dim obj As Object = Nothing
                obj = SQLCommand.ExecuteScalar()

                SQLCommand = Nothing
                Return True
            Catch ex As OleDb.OleDbException
                Return False
            End Try
        End Get
    End Property

    Public ReadOnly Property ErrorInDataConnection() As Boolean
        Get
            Return mvarErrorInConnection
        End Get
    End Property
    ''' <summary>
    ''' Settings come from HydrawUtility when one is passed, read late-bound so any object exposing
    ''' these members works, otherwise from a new CUtility.
    ''' </summary>
    Public Sub New(Optional ByVal DataFolder As String = "", Optional ByVal HydrawUtility As Object = Nothing, Optional ByVal Mode As Integer = 0)
        Dim sCurComp As String = "ComponentData"

        Try
            If HydrawUtility Is Nothing Then
                outility = New HyDrawLibraryManager_Utility.CUtility
                UseSQLLibrary = outility.UseSQLLibrary

                SQLServerName = outility.SQLServerName
                SQLUserName = outility.SQLUserName
                SQLPassword = outility.SQLPassword
                sCurComp = outility.SQLComponentData

            Else
                UseSQLLibrary = HydrawUtility.UseSQLLibrary
                SQLServerName = HydrawUtility.SQLServerName
                SQLUserName = HydrawUtility.SQLUserName
                SQLPassword = HydrawUtility.SQLPassword
                sCurComp = HydrawUtility.SQLComponentData
            End If


        Catch ex As Exception
            ' If the settings cannot be read, the local .mdb path is used with empty SQL values.
            Log("Component data Read Utility = " + ex.Message)
            UseSQLLibrary = False
            SQLServerName = String.Empty
            SQLUserName = String.Empty
            SQLPassword = String.Empty
        End Try

        Try
            If UseSQLLibrary = False Then

                ' An empty DataFolder is replaced by DataFodlerPath, and a non-empty one is
                ' written back to it; e.g. New("D:\Lib") stores D:\Lib, and a later New("") in the
                ' same state resolves to D:\Lib.
                If DataFolder.Trim = String.Empty Then
                    DataFolder = DataFodlerPath
                End If
                DataFolderPath = DataFolder
                If DataFolder.Trim <> String.Empty Then
                    DataFodlerPath = DataFolder
                End If

                ' A backslash and file name are appended as is, e.g. "D:\Lib" gives
                ' "D:\Lib\ComponentData.mdb".
                dataPath = DataFolder + "\ComponentData.mdb"

                connectionString = "Provider=Microsoft.ACE.OLEDB.16.0;OLE DB Services = -4;Data Source=" + dataPath
            Else

                ' SetEncryptor must run before DecryptText; the stored user name and password are
                ' decrypted before they go into the connection string.
                Call SetEncryptor()
                Dim UserName As String = DecryptText(SQLUserName)

                Dim Password As String = DecryptText(SQLPassword)

                connectionString = "Provider=MSOLEDBSQL;Data Source=" + _
                SQLServerName + ";Initial Catalog=" + sCurComp + _
                ";User ID=" + UserName + ";Password=" + Password + ";"

            End If

            ' Open failures are sorted by exception type in the catch blocks below.
            oConn = New OleDb.OleDbConnection(connectionString)
            oConn.Open()

        Catch ex As InvalidOperationException

            ' The ConnErrorMsgShown flag lets a connection error message appear only while it is
            ' still False; the text chosen depends on whether the process is 64-bit.
            If ConnErrorMsgShown = False Then
                ConnErrorMsgShown = True
                If is64BitProcess Then
                    MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") + System.Environment.NewLine + oResManager.GetString("MicrosoftAccessDatabaseEngine201064BitVersionIsNotInstalledPleaseInstallTheAccessDatabaseEngineFromTheHydrawSetup"), vbOKOnly, "HyDraw Data Manager")
                Else
                    MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") + System.Environment.NewLine + oResManager.GetString("MicrosoftAccessDatabaseEngine201032BitVersionIsNotInstalledPleaseInstallTheAccessDatabaseEngineFromTheHydrawSetup"), vbOKOnly, "HyDraw Data Manager")
                End If
            End If
            mvarErrorInConnection = True
            Exit Sub
        Catch ex As System.Runtime.InteropServices.SEHException
            If ConnErrorMsgShown = False Then
                ConnErrorMsgShown = True
                If is64BitProcess = True Then
                    Dim sMsg As String
                    If Is32BitAccess() = True Then
                        sMsg = oResManager.GetString("YouAreUsing32BitMicrosoftAccessDriverIn64BitOperatingSystemPleaseReconfigure64BitMicrosoftAccessDriverAndTryAgain")
                    Else
                        sMsg = oResManager.GetString("PleaseMakeSure32BitMicrosoftOfficeIsNotInstalledAsThisWillCauseConfigurationInconsistenciesWithThe64BitMicrosoftAccessDriverUsedInTheProgram")
                    End If

                    MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") + System.Environment.NewLine + System.Environment.NewLine + sMsg, vbOKOnly, "HyDraw Data Manager")

                Else
                    MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") + System.Environment.NewLine + ex.Message, vbOKOnly, "HyDraw Data Manager")
                End If
            End If
            mvarErrorInConnection = True
            Exit Sub
        Catch ex As Exception
            Log("ex" + ex.Message)
            Log(ex.StackTrace.ToString + " ERROR in Component Data Open")
            If ConnErrorMsgShown = False Then
                ConnErrorMsgShown = True
                MsgBox(oResManager.GetString("FollowingErrorOccurredWhileCreatingDatabaseConnection") + System.Environment.NewLine + ex.Message, vbOKOnly, "HyDraw Data Manager")
            End If
            ' Every failure path exits here, so the line below is reached only after oConn opened.
            mvarErrorInConnection = True
            Exit Sub
        End Try
        mvarHyDrawGenData = New HyDrawGenData(DataFolder, HydrawUtility)
    End Sub
    ''' <summary>
    ''' Components and Manufacturer are joined through the WHERE clause, and ApplicationID is always
    ''' filtered. A compTypeId of "0" skips the type filter; otherwise compTypeId is compared to 0
    ''' numerically. E.g. ApplicationID 3, compTypeId "0" and manufacturer "A'B" produce
    ''' "...ApplicationID= 3 And Components.ManufacturerID=Manufacturer.ManufacturerID and
    ''' manufacturer.Manufacturer='A''B'".
    ''' </summary>
    Public Function GetComponentMindata(ByVal ApplicationID As Integer, ByVal compTypeId As String, ByVal manufacturer As String, ByVal modelCode As String) As DataTable

        Dim sSQLStatement As String
        sSQLStatement = "Select ModelCodeID, ModelCode, BaseModel, Description, Manufacturer FROM Components, Manufacturer WHERE  Components.ApplicationID= " & ApplicationID
        If compTypeId <> 0 Then
            sSQLStatement = sSQLStatement & " And ComponentTypeID= " & compTypeId
        End If
        sSQLStatement = sSQLStatement & " And Components.ManufacturerID=Manufacturer.ManufacturerID"
        ' Empty manufacturer or model code strings add no filter; on SQL Server the N prefix makes
        ' them Unicode literals.
        If manufacturer <> String.Empty Then
            If UseSQLLibrary Then
                sSQLStatement = sSQLStatement & " And manufacturer.Manufacturer=N'" & Replace(manufacturer, "'", "''") & "'"
            Else
                sSQLStatement = sSQLStatement & " and manufacturer.Manufacturer='" & Replace(manufacturer, "'", "''") & "'"
            End If
        End If
        If modelCode <> String.Empty Then
            If UseSQLLibrary Then
                sSQLStatement = sSQLStatement & " and ModelCode = N'" & Replace(modelCode, "'", "''") & "'"
            Else
                sSQLStatement = sSQLStatement & " and ModelCode = '" & Replace(modelCode, "'", "''") & "'"
            End If
        End If

        Return (FillUsingAdapterAndReturnDataTable(sSQLStatement, "ComponentData"))

    End Function


    ''' <summary>
    ''' Same columns as GetComponentMindata, but filtered only by model code, across every
    ''' application and component type.
    ''' </summary>
    Public Function GetMandatoryModelData(ByVal modelCode As String) As DataTable

        Dim sSQLStatement As String
        sSQLStatement = "Select ModelCodeID, ModelCode ,BaseModel, Description, Manufacturer FROM Components,Manufacturer Where "
        sSQLStatement = sSQLStatement & " Components.ManufacturerID=Manufacturer.ManufacturerID"
        If UseSQLLibrary Then
            sSQLStatement = sSQLStatement & " and ModelCode = N'" & Replace(modelCode, "'", "''") & "'"
        Else
            sSQLStatement = sSQLStatement & " and ModelCode = '" & Replace(modelCode, "'", "''") & "'"
        End If


        Return (FillUsingAdapterAndReturnDataTable(sSQLStatement, "ComponentData"))

    End Function

    ''' <summary>
    ''' Definedby is matched exactly and Name as a prefix by appending %. E.g. Definedby "User" and
    ''' Name "Ca" give "where Definedby = 'User' and CavityName Like 'Ca%'". The emptiness tests use
    ''' Trim, but the values are inserted untrimmed.
    ''' </summary>
    Public Function GetCavities(Optional ByVal Definedby As String = "", Optional ByVal Name As String = "") As DataTable

        Dim sSQLStatement As String
        sSQLStatement = "Select CavityNameID, CavityName ,Definedby as Category FROM CavityName"
        If Definedby.Trim <> String.Empty Then
            sSQLStatement = sSQLStatement + " where Definedby = '" & Replace(Definedby, "'", "''") & "'"

            If Name.Trim <> String.Empty Then
                sSQLStatement = sSQLStatement + " and CavityName Like '" & Replace(Name, "'", "''") & "%'"
            End If
        Else
            If Name.Trim <> String.Empty Then
                sSQLStatement = sSQLStatement + " where CavityName Like '" & Replace(Name, "'", "''") & "%'"
            End If

        End If


        Return (FillUsingAdapterAndReturnDataTable(sSQLStatement, "Cavity"))

    End Function
    ''' <summary>
    ''' Lists each distinct Definedby value once, under the same Category alias that GetCavities
    ''' uses.
    ''' </summary>
    Public Function GetCavitiesDefinedBy() As DataTable

        Dim sSQLStatement As String
        sSQLStatement = "Select distinct Definedby as Category FROM CavityName"

        Return (FillUsingAdapterAndReturnDataTable(sSQLStatement, "Cavity"))

    End Function

    ''' <summary>
    ''' Lists each model that has at least one symbol link, once per model.
    ''' </summary>
    Private Function GetLinkedModelCodeID() As DataTable

        Dim strSQL As String

        strSQL = "SELECT distinct ModelCodeID From SymbolComponentLink "

        Return (FillUsingAdapterAndReturnDataTable(strSQL, "ModelCodeID"))

    End Function
    ''' <summary>
    ''' Restricts linked models to one model family through the Components join; the quoting of
    ''' BaseModel is left to AddQuotes.
    ''' </summary>
    Private Function GetLinkedModelCodeIDByModelFamily(ByVal BaseModel As String) As DataTable

        Dim strSQL As String

        strSQL = "SELECT distinct SL.ModelCodeID From SymbolComponentLink SL,Components C where C.ModelCodeID=SL.ModelCodeID and C.BaseModel=" + AddQuotes(BaseModel)

        Return (FillUsingAdapterAndReturnDataTable(strSQL, "ModelCodeID"))

    End Function

    ''' <summary>
    ''' Exact match on the trimmed part number; a model listed under several matching part numbers
    ''' returns one row for each.
    ''' </summary>
    Private Function GetLinkedModelCodeIDByPartNumber(ByVal PartNumber As String) As DataTable

        Dim sSQLStatement As String
        sSQLStatement = "SELECT ModelCodeID from ComponentPartNumber where PartNumber='" & Replace(PartNumber.Trim, "'", "''") & "'"

        Return (FillUsingAdapterAndReturnDataTable(sSQLStatement, "ModelCodeID"))

    End Function

    ''' <summary>
    ''' Prefix match: e.g. "AB" matches every part number starting with AB.
    ''' </summary>
    Private Function GetModelCodeIDOfPartNumber(ByVal oPartNumber As String) As DataTable

        Dim sSQLStatement As String
        sSQLStatement = "SELECT ModelCodeID from ComponentPartNumber where PartNumber LIKE'" & Replace(oPartNumber.Trim, "'", "''") & "%'"

        Return (FillUsingAdapterAndReturnDataTable(sSQLStatement, "ModelCodeID"))

    End Function

    ''' <summary>
    ''' Column 0 must hold the integer ModelCodeID, and a column named ModelCodeID must exist for
    ''' the Select filter. An empty or Nothing table gets no DataSheet column. Adding the column
    ''' again to the same table throws, because DataTable rejects duplicate column names.
    ''' </summary>
    Private Sub PopulateDataSheet(ByRef compDataTable As DataTable)

        If (Not compDataTable Is Nothing AndAlso compDataTable.Rows.Count > 0) Then
            compDataTable.Columns.Add("DataSheet", Type.GetType("System.String"))
            Dim ModelID(compDataTable.Rows.Count - 1) As Integer
            For nRow As Integer = 0 To compDataTable.Rows.Count - 1
                ModelID(nRow) = compDataTable.Rows(nRow)(0)
            Next
            Dim FilePath As String = String.Empty
            Dim oFileTable As DataTable = GetLinkDocs(ModelID)
            If (Not oFileTable Is Nothing AndAlso oFileTable.Rows.Count > 0) Then
                For FileIdx As Integer = 0 To oFileTable.Rows.Count - 1
                    Dim modelCodeID As String = oFileTable.Rows(FileIdx)("ModelCodeID")
                    ' The filter gives ModelCodeID as a quoted literal, which DataTable converts
                    ' to the column's type for the comparison.
                    Dim nresult() As DataRow = compDataTable.Select("ModelCodeID='" + modelCodeID + "'")

                    ' Only the first matching component row is set; when a model has several
                    ' documents, the last one read overwrites the earlier paths.
                    If nresult.Length > 0 Then
                        Dim RowIdx As Integer = compDataTable.Rows.IndexOf(nresult(0))
                        FilePath = GetDataSheetFilePath(oFileTable.Rows(FileIdx))
                        compDataTable.Rows(RowIdx)("DataSheet") = FilePath
                    End If

                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' A compTypeId of 0 means no optional properties are loaded. ModelCodeID becomes the table's
    ''' primary key.
    ''' </summary>
    Private Sub GetOptionalProperties(ByRef compDataTable As DataTable, ByVal compTypeId As Integer)
        If compTypeId = 0 Then Exit Sub

        If Not compDataTable Is Nothing AndAlso compDataTable.Rows.Count > 0 Then
            Dim strSQL As String
            Dim pkColumn(1) As DataColumn
            Dim modelCodeIDColumn As DataColumn = compDataTable.Columns("ModelCodeID")
            modelCodeIDColumn.ColumnName = "ModelCodeID"
            modelCodeIDColumn.DataType = System.Type.GetType("System.Int32")
            pkColumn(0) = modelCodeIDColumn
            compDataTable.PrimaryKey = pkColumn
            Dim oProperiesTable As New DataTable
            oProperiesTable = GetComponentModelProperties(compTypeId)
            If compDataTable.Rows.Count > 0 Then
                ' Mandatory properties are skipped. Each remaining property runs one query per
                ' component row, so 5 properties over 20 rows issue 100 queries.
                For propIdx As Integer = 0 To oProperiesTable.Rows.Count - 1
                    If oProperiesTable.Rows(propIdx).Item("MandatoryItem") = False Then
                        Dim PropertyDataType As Integer = CType(oProperiesTable.Rows(propIdx).Item("PropertyDataType").ToString, Integer)
                        Dim IsNumericField As Boolean = IsNumericPropertyByDataType(PropertyDataType)
                        Dim LinkedTableName As String = oProperiesTable.Rows(propIdx).Item("LinkedTableName").ToString
                        Dim TableName As String = oProperiesTable.Rows(propIdx).Item("TableName").ToString
                        Dim InternalName As String = oProperiesTable.Rows(propIdx).Item("InternalName").ToString
                        Dim InternalFieldName As String = oProperiesTable.Rows(propIdx).Item("InternalFieldName").ToString
                        For modelcodeIdx As Integer = 0 To compDataTable.Rows.Count - 1
                            Dim ModelCodeID As Integer = compDataTable.Rows(modelcodeIdx)(0)

                            ' Without a master list the value sits directly in the linked table.
                            ' With one, the linked table is joined to the master table on the
                            ' field name plus "ID", and the field is aliased as InternalName. E.g.
                            ' field Color, master Colors and link CompColor give "Colors.ColorID =
                            ' CompColor.ColorID".
                            If oProperiesTable.Rows(propIdx).Item("UseMasterList") = False Then
                                strSQL = "Select ModelCodeID," + InternalName + " from " + LinkedTableName
                                strSQL = strSQL + " where " + LinkedTableName + ".ModelCodeid = " + CStr(ModelCodeID)
                            Else
                                strSQL = "Select ModelCodeID," + InternalFieldName + " as " + InternalName + " from " + LinkedTableName + "," + TableName
                                strSQL = strSQL + " where " + LinkedTableName + ".ModelCodeid = " + CStr(ModelCodeID) + " And " + TableName + "." + InternalFieldName + "ID = " + LinkedTableName + "." + InternalFieldName + "ID "
                            End If


                            Dim oTable As DataTable = FillUsingAdapterAndReturnDataTable(strSQL, "ComponentData")
                            If Not oTable Is Nothing Then
                                If oTable.Rows.Count > 0 Then
                                    ' A column is added only when some row has a value, so
                                    ' properties with no data add no column; numeric data types
                                    ' become Double columns.
                                    If Not compDataTable.Columns.Contains(InternalName) Then
                                        If IsNumericField = True Then
                                            compDataTable.Columns.Add(oProperiesTable.Rows(propIdx).Item(1).ToString, Type.GetType("System.Double"))
                                        Else
                                            compDataTable.Columns.Add(oProperiesTable.Rows(propIdx).Item(1).ToString, Type.GetType("System.String"))
                                        End If
                                    End If
                                    ' Only the first result row is used. Yes/No values become the
                                    ' localized Yes or No text, and all other values are stored as
                                    ' text.
                                    If IsYesNoProperty(PropertyDataType) = False Then
                                        compDataTable.Rows(modelcodeIdx).Item(InternalName) = oTable.Rows(0).Item(InternalName).ToString
                                    Else
                                        If oTable.Rows(0).Item(InternalName) = True Then
                                            compDataTable.Rows(modelcodeIdx).Item(InternalName) = oResManager.GetString("Yes")
                                        Else
                                            compDataTable.Rows(modelcodeIdx).Item(InternalName) = oResManager.GetString("No")
                                        End If
                                    End If

                                End If
                            End If
                            oTable = Nothing
                        Next
                    End If
                Next
            End If

        End If

    End Sub
    ''' <summary>
    ''' Counts repeat uses of a master table name to build a distinct alias. The first use stores 0
    ''' and leaves SynonymsName unchanged; the second sets it to name plus "1", the third to name
    ''' plus "2".
    ''' </summary>
    Private Function CheckInMasterTableName(ByVal PropertyMasterTableName As String, ByRef SynonymsName As String _
                                            , ByRef oMasterTableName As Dictionary(Of String, Integer)) As Object
        Dim Cindex As Integer = 0
        If oMasterTableName.ContainsKey(PropertyMasterTableName) Then
            Cindex = oMasterTableName(PropertyMasterTableName)
            Cindex = Cindex + 1
            SynonymsName = PropertyMasterTableName + Cindex.ToString
            oMasterTableName(PropertyMasterTableName) = Cindex

        Else
            oMasterTableName.Add(PropertyMasterTableName, Cindex)
        End If
    End Function
End Class
End Namespace

Imports System.Data.OleDb
Imports HyDrawSystem.Utility
Imports HyDrawSystem.Utility.CGlobals
Imports VestLocalization

Namespace FenroVel
Public Module Public_Module
    Private resManager As New ResManager()
    Public IsLoginFailMsgShownSubSys As Boolean = False
    ''' <summary>The application that the model screens have selected.</summary>
    Public SelApplicationID As Integer

    ''' <summary>
    ''' After the library changes: gives the document table and the CAD file table their primary
    ''' key where the library has none (the ALTER fails where it has one).
    ''' </summary>
    Public Sub CheckPKForDocNCAD()
        Dim oComp As New ComponentData("", Nothing)
        AddPrimaryKey(oComp.oConn, "Document", "DocumentID")
        oComp.Dispose()
        Dim oGeometry As New HyDrawLibraryManager_AddGeometry.GeometryData("", Nothing)
        AddPrimaryKey(oGeometry.oConn, "CADFile", "CADFileID")
        oGeometry.Dispose()
    End Sub
    Private Sub AddPrimaryKey(ByVal oConn As OleDbConnection, ByVal Table As String, ByVal Column As String)
        Try
            Dim command As New OleDbCommand("ALTER TABLE " & Table & " ADD CONSTRAINT PK_" & Table & " PRIMARY KEY (" & Column & ")", oConn)
            command.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    Public Function RunExecuteScalar(ByVal query As String, ByVal oConn As OleDbConnection) As Boolean
        Try
            Dim command As New OleDbCommand(query, oConn)
            ' A missing row yields False; a query error is passed on to the caller.
            RunExecuteScalar = CBool(command.ExecuteScalar())
        Catch ex As Exception
            Throw
        Finally
            'Dispose and close the connection object
            oConn.Close()
            oConn.Dispose()
            oConn = Nothing
        End Try
    End Function

    Public Function CheckDBExistence(ByVal dbName As String, ByVal plainTextUserName As String, ByVal plainTextPwd As String) As Boolean
        Try
            Dim cnBuilder As New OleDbConnectionStringBuilder()
            cnBuilder("Provider") = "MSOLEDBSQL"
            cnBuilder("Data Source") = SQLServerName
            cnBuilder("User id") = plainTextUserName
            cnBuilder("Password") = plainTextPwd
            Dim cnStr As String = cnBuilder.ConnectionString
            Dim oConn As OleDbConnection = New OleDbConnection(cnStr)
            oConn.Open()
            ' Doubling single quotes keeps dbName inside the SQL string literal.
            Dim query As String = "SELECT database_id FROM sys.databases WHERE Name = '" & Replace(dbName, "'", "''") & "'"
            If RunExecuteScalar(query, oConn) = False Then
                MsgBox(dbName + " " + resManager.GetString("DoesNotExist") + " " + resManager.GetString("PleaseChooseACorrectDatabase"), MsgBoxStyle.OkOnly, "HyDraw Library Manager " + outility.ReleaseYear)
                Return False
            End If
            Return True
        Catch ex As Exception
            ' A login or connection failure returns False without showing the message.
            Return False
        End Try
    End Function
End Module
End Namespace

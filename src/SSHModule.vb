' Runs MySQL statements through an SSH tunnel. Each public call opens an SSH session, forwards a
' local port to the database host, opens MySQL on that local port, runs one statement and then
' tears everything down again. The connection, command, SSH client and forwarded port are
' module-level objects built once and reused by every call. DataBaseOn and DataBaseOFF fix the
' order of setup and teardown. Reader results are left in the public array sshDataQuery.
Option Explicit On
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports Renci.SshNet

Module SSHModule

    '----------------------------------------------------------------
    '
    ' Database version
    '
    '----------------------------------------------------------------
    ' SSH setting
    Private sshHost As String = ConfigurationManager.AppSettings("sshHost")
    Private sshUserName As String = "ssh_user"
    Private sshUserPw As String = "YOUR_SSH_PASSWORD"
    Private sshPort As Byte = 22
    ' Port forwarding setting
    Private sqlHost As String = ConfigurationManager.AppSettings("sqlHost")
    Private sqlPort As Int16 = 3306
    Private sqlDB As String = "welnodex"
    Private sqlUserName As String = "db_user"
    Private sqlUserPw As String = "YOUR_DB_PASSWORD"
    Private localPort As Int16 = 3308

    'MySQL 명령 관련 변수
    Dim Conn As String = "Server=127.0.0.1;Port=" & Str(localPort) & ";DataBase=" & sqlDB & ";user=" & sqlUserName & ";password=" & sqlUserPw & ";"
    Dim sqlCon As MySqlConnection = New MySqlClient.MySqlConnection(Conn)
    Dim sqlCmd As New MySqlCommand
    Dim sshClient As New SshClient(sshHost, sshPort, sshUserName, sshUserPw)
    Dim portForwarded = New ForwardedPortLocal("127.0.0.1", localPort, sqlHost, sqlPort)

    ''' <summary>
    ''' Holds the last reader result as one flat array, row after row; read it with the count
    ''' SSHQueryReader returns.
    ''' </summary>
    Public sshDataQuery() As Object

    Public Function DataBaseOn() As Boolean
        Try
            sshClient.Connect()
            ' The port must be added to a connected client and started before DBOpen, since the
            ' MySQL connection travels through it.
            sshClient.AddForwardedPort(portForwarded)
            portForwarded.Start()
            ' If MySQL cannot open, the SSH session is dropped so the next call starts from a
            ' disconnected client.
            If Not DBOpen() Then
                sshClient.Disconnect()
                Return False
            End If
        Catch ex As Exception
            MsgBox("ssh on 오류 발생 : " & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            If sshClient.IsConnected Then sshClient.Disconnect()
            Return False
        End Try
        Return True
    End Function

    Public Function DataBaseOFF() As Boolean
        Try
            ' Teardown reverses DataBaseOn: connection first, then the forwarded port, then the
            ' session.
            DBClose()
            portForwarded.Stop()
            sshClient.Disconnect()
        Catch ex As Exception
            MsgBox("ssh off 오류 발생 : " & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Return False
        Finally
            '연결 중이면 연결 끊기
            If (sshClient.IsConnected) Then
                ' Runs even after an error above, so a failed Stop still leaves the session
                ' closed.
                sshClient.Disconnect()
            End If
        End Try
        Return True
    End Function

    Private Function DBOpen() As Boolean
        Try
            If sqlCon.State <> ConnectionState.Open Then
                sqlCon.Open()
            End If
            DBOpen = True
        Catch ex As Exception
            MsgBox("MySQL Command Error:" & vbCrLf & Err.Description, MsgBoxStyle.Critical)
            DBOpen = False
        End Try
    End Function
    Private Function DBClose() As Boolean
        Try
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            DBClose = True
        Catch ex As Exception
            MsgBox("MySQL Command Error:" & vbCrLf & Err.Description, MsgBoxStyle.Critical)
            DBClose = False
        End Try
    End Function

    '----------------------------------------------------------------

    Public Function SSHCommand(cmdStr As String) As Boolean
        Try
            ' Every command opens and closes the whole tunnel; the result of Database_Use is not
            ' checked here.
            Database_Use()
            sqlCmd.CommandText = cmdStr
            sqlCmd.Connection = sqlCon
            sqlCmd.ExecuteNonQuery()
            DataBaseOFF()
            SSHCommand = True
        Catch ex As Exception
            MsgBox("MySQL Command Error:" & vbCrLf & Err.Description, MsgBoxStyle.Critical)
            DataBaseOFF()
            SSHCommand = False
        End Try
    End Function

    Private Function Database_Use() As Boolean
        Try
            DataBaseOn()
            ' DataBaseOn's result is not checked; with no open connection this ExecuteNonQuery
            ' throws into the Catch.
            sqlCmd.CommandText = "USE " & sqlDB & ";"

            sqlCmd.Connection = sqlCon
            sqlCmd.ExecuteNonQuery()
            Database_Use = True
        Catch ex As Exception
            MsgBox("MySQL Command Error:" & vbCrLf & Err.Description, MsgBoxStyle.Critical)
            Database_Use = False
        End Try
    End Function

    Public Function SSHQueryReader(cmdStr As String) As Integer
        Try
            Database_Use()
            sqlCmd.CommandText = cmdStr
            sqlCmd.Connection = sqlCon

            Dim sqlData As MySqlClient.MySqlDataReader
            sqlData = sqlCmd.ExecuteReader

            Dim fieldCount As Integer
            Dim sDBType As String
            Dim rValue As Object
            Dim init As Boolean = True
            fieldCount = sqlData.FieldCount
            Dim ik As UInt64
            While sqlData.Read
                If init = True Then
                    ' Cells go into sshDataQuery one after another, so row r, column c sits at r *
                    ' fieldCount + c. With 3 columns and 2 rows the upper bound becomes 2, then 5,
                    ' and ik ends at 6.
                    ReDim sshDataQuery(fieldCount - 1)
                    init = False
                Else
                    ReDim Preserve sshDataQuery(UBound(sshDataQuery) + fieldCount)
                End If
                For i = 0 To fieldCount - 1
                    sDBType = sqlData.GetDataTypeName(i)
                    ' Non-null DATE columns are read as DateTime; other types come back as
                    ' GetValue returns them.
                    If sDBType = "DATE" And Not sqlData.IsDBNull(i) Then
                        rValue = sqlData.GetDateTime(i)
                    Else
                        rValue = sqlData.GetValue(i)
                    End If
                    ' NULL and empty text are both stored as String.Empty, so callers cannot tell
                    ' them apart.
                    If DBNull.Value.Equals(rValue) Or rValue.Equals(String.Empty) Then
                        sshDataQuery(ik) = String.Empty
                    Else
                        sshDataQuery(ik) = rValue
                    End If
                    ik += 1
                Next
            End While
            DataBaseOFF()
            ' Returns the number of cells, not rows. With no rows the array is not resized and
            ' keeps the previous result while 0 is returned.
            SSHQueryReader = ik
        Catch ex As Exception
            MsgBox("예외 발생!" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            DataBaseOFF()
            ' On error 0 is returned, but sshDataQuery may already hold cells read before the
            ' failure.
            SSHQueryReader = 0
        End Try
    End Function

End Module

' Runs MySQL statements directly against the server named in the LocalHostIP app setting, using
' one connection and one command shared at module level. Each public call opens the connection,
' selects DataBaseName, runs one statement and closes the connection again, so no connection stays
' open between calls. Results come back as a boolean, a string, or a cell count with the values
' left in the public array sqlDataQuery.
Option Explicit On
Imports MySql.Data
Imports MySql.Data.MySqlClient


Module mySQLModule

    '----------------------------------------------------------------
    '
    ' Database version
    '
    '----------------------------------------------------------------
    'MySQL 명령 관련 변수

    ' server setting --------------------------------------------
    Private LocalHostIP As String = ConfigurationManager.AppSettings("LocalHostIP")
    Private Const UserName = "root"
    Private Const UserPassword = "YOUR_DB_PASSWORD"
    '-------------------------------------------------------------

    Private sqlData As MySqlClient.MySqlDataReader
    Public sqlDataQuery() As Object
    ' database name
    Public Const SaleDB As String = "telranorTesterDB.telranorSalesPackingTbl"
    Public Const NonTDDB As String = "telranorTesterDB.telranorNonTDTbl"
    Public Const CartTDDB As String = "telranorTesterDB.telranorCartridgeTbl"
    Public Const OrderDB As String = "telranorOrderDB.telranorOrderTbl"
    Public Const PlistDB As String = "telranorTesterDB.telranorProdList"

    Dim DataBaseName As String = "telranorOrderTestDB"
    Dim Conn As String = "Server=" & LocalHostIP & ";DataBase=" & DataBaseName & ";user=" & UserName & ";password=" + UserPassword + ";"
    Dim sqlCon As MySqlConnection = New MySqlClient.MySqlConnection(Conn)
    Dim sqlCmd As New MySqlCommand
    ''' <summary>
    ''' Opening is skipped when the connection is already open, so a second call does not reopen it.
    ''' </summary>
    Private Function DBOpen() As Boolean
        Try
            If sqlCon.State <> ConnectionState.Open Then
                sqlCon.Open()
            End If
            DBOpen = True
        Catch ex As Exception
            MsgBox("MySQL Command Error:" & vbCrLf & Err.Description)
            DBOpen = False
        End Try
    End Function
    Private Function DBClose() As Boolean
        Try
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            DBClose = True
        Catch ex As Exception
            MsgBox("MySQL Command Error:" & vbCrLf & Err.Description)
            DBClose = False
        End Try
    End Function

    '----------------------------------------------------------------
    Private Function Database_Use() As Boolean
        Try
            ' The result of DBOpen is not checked; if the connection failed to open,
            ' ExecuteNonQuery below throws into the Catch.
            DBOpen()
            sqlCmd.CommandText = "USE " & DataBaseName & ";"
            sqlCmd.Connection = sqlCon
            sqlCmd.ExecuteNonQuery()
            Database_Use = True
        Catch ex As Exception
            MsgBox("MySQL Command Error:" & vbCrLf & Err.Description)
            Database_Use = False
        End Try
    End Function

    Public Function DBCommand(cmdStr As String) As Boolean
        Try
            ' Callers go on regardless of Database_Use's result; on failure their own execute
            ' throws into their Catch, which closes the connection.
            Database_Use()
            sqlCmd.CommandText = cmdStr
            sqlCmd.Connection = sqlCon
            sqlCmd.ExecuteNonQuery()
            DBClose()
            DBCommand = True
        Catch ex As Exception
            MsgBox("MySQL Command Error:" & vbCrLf & Err.Description)
            DBClose()
            DBCommand = False
        End Try
    End Function

    Public Function DBQueryScalar(cmdStr As String) As String
        Try
            Database_Use()
            sqlCmd.CommandText = cmdStr
            sqlCmd.Connection = sqlCon
            ' ExecuteScalar gives the first column of the first row, converted to String here.
            Dim sRet As String = sqlCmd.ExecuteScalar
            DBClose()
            DBQueryScalar = sRet
        Catch ex As Exception
            MsgBox("MySQL Command Error:" & vbCrLf & Err.Description)
            DBClose()
            ' Errors return the text "False", so a column holding that text cannot be told apart
            ' from a failure.
            DBQueryScalar = "False"
        End Try
    End Function

    Public Function DBQueryReader(cmdStr As String) As Integer
        Try
            Database_Use()
            sqlCmd.CommandText = cmdStr
            sqlCmd.Connection = sqlCon
            ' The reader is kept in the module field sqlData rather than in a local variable.
            sqlData = sqlCmd.ExecuteReader

            Dim fieldCount As Integer
            Dim sDBType As String
            Dim rValue As Object
            Dim init As Boolean = True
            fieldCount = sqlData.FieldCount
            Dim ik As UInt64
            While sqlData.Read
                If init = True Then
                    ' Same flat layout as SSHQueryReader: row r, column c at index r * fieldCount
                    ' + c. For example, 4 columns over 3 rows end at upper bound 11 and a return
                    ' of 12.
                    ReDim sqlDataQuery(fieldCount - 1)
                    init = False
                Else
                    ReDim Preserve sqlDataQuery(UBound(sqlDataQuery) + fieldCount)
                End If
                For i = 0 To fieldCount - 1
                    sDBType = sqlData.GetDataTypeName(i)
                    If sDBType = "DATE" And Not sqlData.IsDBNull(i) Then
                        rValue = sqlData.GetDateTime(i)
                    Else
                        rValue = sqlData.GetValue(i)
                    End If
                    ' NULL and empty text both become String.Empty.
                    If DBNull.Value.Equals(rValue) Or rValue.Equals(String.Empty) Then
                        sqlDataQuery(ik) = String.Empty
                    Else
                        sqlDataQuery(ik) = rValue
                    End If
                    ik += 1
                Next
            End While
            DBClose()
            DBQueryReader = ik
        Catch ex As Exception
            MsgBox(Err.Description)
            ' The Catch closes the connection directly instead of through DBClose, and returns 0
            ' while sqlDataQuery may keep cells read before the error.
            If sqlCon.State = ConnectionState.Open Then sqlCon.Close()
            DBQueryReader = 0
        End Try
    End Function

End Module

' Wraps database access behind two back ends chosen at construction: an ADODB connection, or a
' SqlClient connection and command. The constructor creates the chosen objects and fills the
' server, database and login fields from application settings. ConnectLocalDB or ConnectMasterDB
' then copies those fields into DBCONN and hands it the connection objects to open. DbSelect and
' DbExecute work through the ADODB connection only, while writeErrorLog and Disconnect branch on
' the same flag. Disconnect switches to the master database, closes the connection and drops the
' connection references.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic

Public Class YSHIPDB

    ''' <summary>
    ''' Set once by the constructor and read by every branching method, so it must match whichever
    ''' of cDB or con/cmd was created.
    ''' </summary>
    Public ADODBTYPE As Boolean = True
    Public DBDRIVER As String = ""
    Public DBSERVER As String = ""
    Public DBNAME As String = ""
    Public DBMASTER As String = ""
    Public DBUSER As String = ""
    Public DBPASS As String = ""
    Public DBDRIVER_MANAGE As String = ""
    Public DBSERVER_MANAGE As String = ""
    Public DBNAME_MANAGE As String = ""
    Public DBUSER_MANAGE As String = ""
    Public DBPASS_MANAGE As String = ""
    ''' <summary>
    ''' Each instance creates either cDB or con and cmd, never both; the other stays Nothing.
    ''' </summary>
    Public cDB As ADODB.Connection
    Public con As SqlConnection
    Public cmd As SqlCommand

    Public Sub New(Optional ByVal isADODB As Boolean = True)
        Debug.Print("##### Ver.201608100900 #####")
        ADODBTYPE = isADODB
        If ADODBTYPE Then
            cDB = New ADODB.Connection()
        Else
            con = New SqlConnection()
            cmd = New SqlCommand()
        End If
        '設定ファイル読込
        loadConfig()
    End Sub

    ''' <summary>
    ''' Both connect methods differ only in the database name copied into DBCONN: DBNAME here,
    ''' DBMASTER in ConnectMasterDB.
    ''' </summary>
    Public Function ConnectLocalDB() As Boolean
        DBCONN.DBDRIVER = DBDRIVER
        DBCONN.DBSERVER = DBSERVER
        DBCONN.DBNAME = DBNAME
        DBCONN.DBUSER = DBUSER
        DBCONN.DBPASS = DBPASS
        Return connectDB()
    End Function

    Public Function ConnectMasterDB() As Boolean
        Debug.Print("master db")
        DBCONN.DBDRIVER = DBDRIVER
        DBCONN.DBSERVER = DBSERVER
        DBCONN.DBNAME = DBMASTER
        DBCONN.DBUSER = DBUSER
        DBCONN.DBPASS = DBPASS
        Return connectDB()
    End Function

    ''' <summary>
    ''' Passes this instance's existing connection objects to DBCONN, so the ones for the current
    ''' mode must already exist.
    ''' </summary>
    Private Function connectDB() As Boolean
        Dim isSuccess As Boolean
        If ADODBTYPE Then
            isSuccess = DBCONN.ConnectADODB(cDB)
        Else
            isSuccess = DBCONN.Connect(con, cmd)
        End If
        Return isSuccess
    End Function

    Public Function Disconnect() As Boolean
        Dim isSuccess As Boolean = True
        Dim strSQL As String
        Try
            ' The USE runs on the open connection before it is closed. If anything throws, the
            ' catch still tries to close, ignores a second failure, and the result is False.
            strSQL = "USE " & DBMASTER
            If ADODBTYPE Then
                Debug.Print(strSQL)
                cDB.Execute(strSQL)
                Debug.Print("--- ADODB Disconnect ---")
                If (Not cDB Is Nothing) Then cDB.Close()
            Else
                Debug.Print(strSQL)
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
                Debug.Print("--- SqlClient Disconnect ---")
                If (Not con Is Nothing) Then con.Close()
            End If
        Catch ex As Exception
            isSuccess = False
            Try
                If ADODBTYPE Then
                    If (Not cDB Is Nothing) Then cDB.Close()
                Else
                    If (Not con Is Nothing) Then con.Close()
                End If
            Catch
            End Try
        Finally
            ' The references are cleared whatever happened above, so this instance holds no
            ' connection objects after Disconnect.
            If ADODBTYPE Then
                cDB = Nothing
            Else
                con = Nothing
                cmd = Nothing
            End If
        End Try
        Return isSuccess
    End Function

    Private Function loadConfig() As Boolean
        Dim ConfigValue As String = ""

        Try
            '  設定読込
            DBDRIVER = System.Configuration.ConfigurationManager.AppSettings.Item("DB_DRIVER")
            ' DB_INSTANCE is appended directly to DB_SERVER with nothing between them, so any
            ' separator must already be part of one of the two values.
            ConfigValue = GetConfigValue("db", "DB_SERVER", "value")
            DBSERVER = ConfigValue & GetConfigValue("db", "DB_INSTANCE", "value")
            DBNAME = System.Configuration.ConfigurationManager.AppSettings.Item("DB_NAME")
            DBMASTER = System.Configuration.ConfigurationManager.AppSettings.Item("DB_NAME_MASTER")
            DBUSER = System.Configuration.ConfigurationManager.AppSettings.Item("DB_USER")
            DBPASS = "<DB_PASSWORD>"
        Catch ex As Exception
            ' A failure leaves the remaining fields at their earlier values, and the constructor
            ' ignores this return value.
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' If gADOMakeRecordset returns False (it has shown its own message), an empty grid comes back
    ''' with rowCnt and colCnt 0 and an error in sErrorMsg. On an exception an empty grid is
    ''' returned with the message.
    ''' </summary>
    Function DbSelect(ByVal strSQL As String, ByRef rowCnt As Integer, ByRef colCnt As Integer, ByRef sErrorMsg As String) As String(,)
        Dim rs As New ADODB.Recordset
        Dim rec As Integer = 0
        Dim sWork As String = ""
        ' Starts as a 2x2 placeholder and is resized to rowCnt by colCnt once the recordset opens.
        ' dataSet has no elements and is what the failure paths return.
        Dim WKdataSet(,) As String = New String(1, 1) {}
        Dim dataSet(,) As String = New String(-1, -1) {}
        sErrorMsg = ""
        Try
            If (DBCONN.gADOMakeRecordset(cDB, rs, strSQL, False, False)) Then
                Dim obj As ADODB.Recordset = rs
                colCnt = rs.Fields.Count
                rowCnt = rs.RecordCount()
                ' With 3 rows and 2 columns the bounds become (2, 1), and rows are filled in order
                ' as the cursor advances.
                ReDim WKdataSet(rowCnt - 1, colCnt - 1)
                Dim intRecordCount As Integer = 0
                Dim intFieldsCount As Integer = 0
                ' BOF and EOF both true means the recordset is empty, so the loop is skipped and
                ' the sized array comes back unfilled.
                If (Not (obj.BOF And obj.EOF)) Then
                    obj.MoveFirst()
                    Do Until obj.EOF = True
                        For intFieldsCount = 0 To colCnt - 1 Step 1
                            ' A database NULL arrives as DBNull, whose ToString gives an empty
                            ' string.
                            WKdataSet(intRecordCount, intFieldsCount) = rs.Fields(intFieldsCount).Value.ToString()
                        Next
                        intRecordCount = intRecordCount + 1
                        obj.MoveNext()
                    Loop
                End If
                obj.Close()
                obj = Nothing
            Else
                rowCnt = 0
                colCnt = 0
                sErrorMsg = "The recordset could not be opened."
                Return dataSet
            End If
        Catch ex As Exception
            sErrorMsg = ex.Message
            Return dataSet
        Finally
            rs = Nothing
        End Try
        Return WKdataSet
    End Function

    Function DbExecute(ByVal strSQL As String, ByRef sErrorMsg As String) As Boolean
        sErrorMsg = ""
        Debug.Print("strSQL:" & strSQL)
        Try
            ' The statement runs in its own transaction. On error a rollback is attempted, but a
            ' failure of the rollback itself is swallowed so that the original message is the one
            ' reported.
            cDB.BeginTrans()
            cDB.Execute(strSQL)
            cDB.CommitTrans()
        Catch ex As Exception
            Try
                cDB.RollbackTrans()
            Catch
            End Try
            sErrorMsg = ex.Message
            Return False
        End Try
        Return True
    End Function

    Public Function ConnectionStringForAR() As String
        Dim result As String
        ' Built from the local database name, not DBMASTER.
        result = "Password=" & DBPASS & ";Persist Security Info=True;User ID=" & DBUSER _
        & ";Initial Catalog=" & DBNAME _
        & ";Data Source=" & DBSERVER & ""
        Return result
    End Function

    Public Function writeErrorLog(ByVal sModuleName As String, ByVal sProcedureName As String,
        ByVal iErrorNumber As Integer, ByVal sErrorDescription As String,
        ByVal sErrorSource As String, ByVal sLogName As String, ByRef sErrorMsg As String) As Boolean
        ' A 14-digit string running from the year down to the second.
        Dim nowDate As String = Date.Now.ToString("yyyyMMddHHmmss")
        Dim strSQL As String = "", WKstrSQL As String = ""
        Dim rowCnt As Integer = 0
        sErrorMsg = ""
        ' Each text value has its single quotes doubled so a quote inside a message cannot end the
        ' SQL literal; the error number is inserted unquoted.
        strSQL = "INSERT INTO ErrorLogT(ErrorTimeCH, ModuleNameCH, ProcedureNameCH, ErrorNumberIN, ErrorDescriptionCH, ErrorSourceCH,LogNameCH) VALUES('" _
                    & nowDate & "','" & Replace(sModuleName, "'", "''") & "','" & Replace(sProcedureName, "'", "''") & "'," & CStr(iErrorNumber) & ",'" _
                    & Replace(sErrorDescription, "'", "''") & "','" & Replace(sErrorSource, "'", "''") & "','" & Replace(sLogName, "'", "''") & "')"

        Debug.Print("strSQL:" & strSQL)
        Try
            If ADODBTYPE Then
                cDB.BeginTrans()
                cDB.Execute(strSQL)
                cDB.CommitTrans()
            Else
                ' In SqlClient mode no transaction is opened, so the catch has nothing to roll
                ' back.
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            If ADODBTYPE Then
                Try
                    cDB.RollbackTrans()
                Catch
                End Try
            End If
            sErrorMsg = ex.Message
            Return False
        End Try

        Return True
    End Function
End Class

''' <summary>
''' Handles workstation login: on load it checks whether the workstation ID from the config already
''' has a login-skip flag set, and if so it loads that workstation's data and opens frmMenu without
''' asking for anything. Otherwise the Login button checks that both fields are filled in and that
''' the ID is alphanumeric, then calls CheckAuthentication. That function hands first-run setup to
''' frmLoading when no workstation ID is configured. Otherwise it looks up WorkStationT and, if
''' exactly one row matches, can call SetLoginSkipFlg on the same connection. It then fills the
''' shared clsSystemYSHIP fields that later forms read.
''' </summary>
Public Class frmLogin

    ' ******************************************************************************************
    '    Module      :       frmLogin
    '    Descrpition : Login Form for user validation checking.
    ' ******************************************************************************************
    Private Sub frmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A True result means CheckLoginSkipFlg has already filled clsSystemYSHIP, so the menu can
        ' open straight away and this form closes.
        If CheckLoginSkipFlg() = True Then
            Dim frmMenu1 As New frmMenu()
            frmMenu1.Show()
            Me.Close()
        End If

    End Sub

    Private Sub txtID_Leave(sender As Object, e As EventArgs) Handles txtID.Leave

        Dim objComFunc As New clsCommonFuntions()

        ' Runs the ID through SetCharacterUpper each time the field loses focus, before focus
        ' moves to the password box.
        objComFunc.SetCharacterUpper(txtID)

        Call txtPW.Focus()

    End Sub
    ' <Summary>
    ' CLICK EVENT OF LOGIN BUTTON.
    ' </Summary>
    Private Sub btnLogin_Click(sender As Object, _
                             e As EventArgs) _
                             Handles btnLogin.Click
        Dim intRtn As Integer
        Dim strErrMsg As String = ""

        Dim objComFunc As New clsCommonFuntions()

        'UserID: not blank
        If String.IsNullOrWhiteSpace(txtID.Text) = True Then
            ' Errors build up in one string, and the ID gets at most one of its two messages
            ' because blank is tested before alphanumeric.
            strErrMsg = strErrMsg & "Please enter your WSID."
            txtID.BackColor = Color.Red
            Call txtID.Focus()
        ElseIf objComFunc.IsLetterOrNumber(txtID.Text) = False Then
            strErrMsg = strErrMsg & "Please enter your WSID alphanumeric."
            txtID.BackColor = Color.Red
            Call txtID.Focus()
        Else
            txtID.BackColor = Color.LemonChiffon
        End If

        'Password: not blank
        If String.IsNullOrWhiteSpace(txtPW.Text) = True Then
            ' Only the ID field takes focus, so when both fields are wrong the cursor stays on the
            ' ID.
            txtPW.BackColor = Color.Red
            ' The line break is added only after an earlier message, so two blank fields give
            ' "Please enter your WSID." and the password message on two lines.
            If strErrMsg = "" Then
                strErrMsg = strErrMsg & "Please enter your PASSWORD."
            Else
                strErrMsg = strErrMsg & vbCrLf & "Please enter your PASSWORD."
            End If
        Else
            txtPW.BackColor = Color.LemonChiffon
        End If

        ' The message length is the error test: any text at all blocks authentication.
        intRtn = strErrMsg.Length
        If intRtn > 0 Then
            MessageBox.Show(strErrMsg, "", MessageBoxButtons.OK, _
              MessageBoxIcon.Error)
            Return
        Else

            ' CheckAuthentication shows its own error boxes, and on the first-run path it has
            ' already closed this form before returning False.
            If CheckAuthentication(txtID.Text, txtPW.Text) Then

                Dim frmMenu1 As New frmMenu()
                frmMenu1.Show()
                Me.Close()

            End If
        End If

    End Sub

    Private Sub btnExit_Click(sender As Object, _
                             e As EventArgs) _
                             Handles btnExit.Click
        ' Shows an information box first, then closes only this form.
        MessageBox.Show("Quitting the Galdenex-ship application.", "", MessageBoxButtons.OK, _
              MessageBoxIcon.Information)

        Me.Close()

    End Sub
    ' ******************************************************************************************
    '    Function    :       CheckAuthentication
    ' ******************************************************************************************
    Private Function CheckAuthentication(ByRef strUserID As String, ByRef strUserPW As String) As Boolean
        Dim strSQL As String = ""
        Dim nErr As Integer = 0
        Dim strErrMsg As String = ""
        Dim objDB As YSHIPDB_Common.YSHIPDB
        Dim intRecordCount_out As Integer
        Dim results(,) As String
        Dim bolMaintain As Boolean = False
        Dim strErrWS As String = ""
        strErrMsg = ""
        intRecordCount_out = 0
        nErr = 0
        Dim strRet As String
        ' An empty config value means no workstation is set up yet, so the credentials go to
        ' frmLoading instead of being checked here.
        strRet = YSHIPDB_Common.basRennoNo.GetConfigValue("login", "WSID", "value")
        If strRet = "" Then
            ' frmLoading receives the function code, both credentials and the checkbox as "1" or
            ' "0" through its fields, and these are set before Show.
            frmLoading.mstrFunction = "INITIAL_STARTUP"
            frmLoading.mstrWSID = txtID.Text
            frmLoading.mstrPW = txtPW.Text
            If chkLogin.Checked = True Then
                frmLoading.mstrSkipFlg = "1"
            Else
                frmLoading.mstrSkipFlg = "0"
            End If

            frmLoading.Show()

            Me.Close()
            Return False

        End If

        objDB = New YSHIPDB_Common.YSHIPDB(True)
        Try
            bolMaintain = objDB.ConnectLocalDB()

            ' bolMaintain first holds the connect result; later it also decides whether the login
            ' finishes.
            If bolMaintain = False Then

                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)

                Return False

            End If

            strSQL = "SELECT WSID,DateFormatCH,CompanyNameCH FROM WorkStationT WHERE WSIDCH = " & "^^" & strUserID & "^^"
            strSQL = strSQL & " AND PasswordCH = "

            ' The user ID sits inside the fragment passed to gCheckSQL, while the password is
            ' appended after that call with each single quote doubled.
            strSQL = YSHIPDB_Common.DBCONN.gCheckSQL(strSQL) & "'" & strUserPW.Replace("'", "''") & "'"

            results = objDB.DbSelect(strSQL, intRecordCount_out, nErr, strErrMsg)

            'SQL CHECK
            If strErrMsg <> "" Then
                'SQL ERROR
                MsgBox("Select SQL had failed : " & strErrMsg)
                'WRITE ERROR LOG 
                Call basStandard.WriteErrorLog("frmLogin", "CheckAuthentication", 1, YSHIPDB_Common.DBCONN.gCheckSQL(strErrMsg), "ADODB", strUserID, strErrWS, objDB)
                ' Setting objDB to Nothing after Disconnect makes the Finally block skip a second
                ' Disconnect on this path.
                objDB.Disconnect()
                objDB = Nothing
                Return False
            End If

            ' Only exactly one matching row counts as a login; zero or several rows both show the
            ' failure message.
            If intRecordCount_out = 1 Then

                If chkLogin.Checked = True Then
                    ' If the box is unchecked, bolMaintain stays True from ConnectLocalDB; if the
                    ' flag update fails, the login is refused.
                    bolMaintain = SetLoginSkipFlg(strUserID, strUserPW, objDB) 'True or False 
                End If

                If bolMaintain Then

                    ' The results are indexed as (row, column) in SELECT order: 0 is WSID, 1 is
                    ' DateFormatCH and 2 is CompanyNameCH. WSIDCH keeps the text as typed.
                    clsSystemYSHIP.WSID = Trim(results(0, 0))
                    clsSystemYSHIP.WSIDCH = strUserID
                    clsSystemYSHIP.DateFormat = Trim(results(0, 1))
                    clsSystemYSHIP.CompanyName = Trim(results(0, 2))

                    Return True
                Else
                    Return False
                End If
            Else

                MessageBox.Show("The authentication had failed. Please check you ID and password.", "", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Call txtID.Focus()

                Return False
            End If

        Catch ex As Exception

            ' Error handling
            MsgBox(ex.Message)

        Finally

            ' Finally also runs after each Return inside the Try block, so the connection is
            ' closed on every path where objDB is still set.
            If objDB IsNot Nothing Then

                objDB.Disconnect()

            End If
            objDB = Nothing

        End Try

        ' This line is reached only after the Catch block has shown an exception.
        Return False

    End Function

    ' ******************************************************************************************
    '    Function    :       SetLoginSkipFlg
    ' ******************************************************************************************
    Private Function SetLoginSkipFlg(ByRef strUserID As String, ByRef strUserPW As String, ByVal objDB As YSHIPDB_Common.YSHIPDB) As Boolean
        ' The UPDATE is built the same way as the login SELECT, so it matches on both ID and
        ' password.
        Dim strSQL As String = ""
        Dim bolRtn As Boolean = False
        Dim strErrMsg As String = ""
        Dim strErrWS As String = ""
        Try
            strSQL = "UPDATE WorkStationT SET LoginSkipFlgCH = ^^1^^ WHERE WSIDCH = "
            strSQL = strSQL & "^^" & strUserID & "^^ AND PasswordCH =  "
            strSQL = YSHIPDB_Common.DBCONN.gCheckSQL(strSQL) & "'" & strUserPW.Replace("'", "''") & "'"
            bolRtn = objDB.DbExecute(strSQL, strErrMsg)
            'SQL CHECK
            If bolRtn = False Then
                'SQL ERROR
                MsgBox("Update SQL had failed : " & strErrMsg)
                'WRITE ERROR LOG 
                Call basStandard.WriteErrorLog("frmLogin", "SetLoginSkipFlg", 1, YSHIPDB_Common.DBCONN.gCheckNull(strErrMsg), "ADODB", strUserID, strErrWS, objDB)
                objDB.Disconnect()
                ' objDB is passed ByVal, so clearing it here leaves the caller's reference
                ' unchanged.
                objDB = Nothing
                Return False
            End If
        Catch ex As Exception
            ' Error handling
            MsgBox(ex.Message)
            Return False
        End Try
        Return True
    End Function
    ' ******************************************************************************************
    '    Function    :       CheckLoginSkipFlg
    '    Descrpition :   For  NO USER INPUT LOGIN
    ' ******************************************************************************************
    Private Function CheckLoginSkipFlg() As Boolean
        ' Uses the workstation ID stored in the config rather than any text the user has typed.
        Dim strSQL As String = ""
        Dim bolRtn As Boolean = False
        Dim rs As ADODB.Recordset = Nothing
        Dim objDB As New YSHIPDB_Common.YSHIPDB(True)
        Dim strErrType As String = ""
        Dim strErrID As String = ""
        Dim objComFunc As New clsCommonFuntions()
        Dim rtnResult As Integer

        Try
            bolRtn = objDB.ConnectLocalDB()

            strSQL = "SELECT * FROM WorkStationT"
            strSQL = strSQL & " WHERE WSIDCH=^^" & YSHIPDB_Common.basRennoNo.GetConfigValue("login", "WSID", "value") & "^^"

            strSQL = YSHIPDB_Common.DBCONN.gCheckSQL(strSQL)

            ' Rows are read only when gADOMakeRecordset returns True; otherwise rtnResult stays at
            ' its default of 0.
            If YSHIPDB_Common.DBCONN.gADOMakeRecordset(objDB.cDB, rs, strSQL, False, False) Then
                With rs
                    ' BOF and EOF are both true only for an empty recordset.
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        Do While Not .EOF
                            rtnResult = YSHIPDB_Common.DBCONN.gCheckNullNumeric(.Fields("LoginSkipFlgCH"))
                            ' The loop stops at the first row whose flag reads as 0. Each earlier
                            ' row has already written clsSystemYSHIP. For example, if the flags
                            ' are 1 then 0, the first row's data is stored but the function
                            ' returns False.
                            If rtnResult = 0 Then
                                Exit Do
                            End If
                            clsSystemYSHIP.WSID = YSHIPDB_Common.DBCONN.gCheckNullNumeric(.Fields("WSID"))
                            clsSystemYSHIP.WSIDCH = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("WSIDCH"))
                            clsSystemYSHIP.DateFormat = .Fields("DateFormatCH").Value.ToString
                            clsSystemYSHIP.CompanyName = Trim(.Fields("CompanyNameCH").Value.ToString)
                            .MoveNext()
                        Loop
                    End If
                    .Close()
                End With

            End If

        Catch ex As Exception
            ' Error handling
            MsgBox(ex.Message)

        Finally

            If objDB IsNot Nothing Then

                objDB.Disconnect()

            End If
            objDB = Nothing

        End Try
        ' rtnResult holds the last flag read, so no rows, a failed recordset or an exception
        ' before the first read all give False.
        If rtnResult = 0 Then
            Return False
        End If
        Return True
    End Function

End Class

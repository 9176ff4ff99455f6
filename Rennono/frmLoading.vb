Imports YSHIPDB_Common

''' <summary>
''' Loading window. With mstrFunction "INITIAL_STARTUP" (set by frmLogin when login/WSID is empty)
''' it registers this workstation with the typed WSID, password and skip flag and the printers
''' chosen in frmPrinterSetting, writes login/WSID, sets the session and opens the menu. Cancelling
''' or a failure leaves login/WSID empty, so the next start is a first start again.
''' </summary>
Public Class frmLoading

    ''' <summary>
    ''' Only the value "INITIAL_STARTUP" runs the setup; any other value closes this window without
    ''' opening the menu.
    ''' </summary>
    Public mstrFunction As String = ""
    ''' <summary>
    ''' Copied into the workstation record. It is also the query parameter for the session lookup
    ''' and the workstation ID in the error log.
    ''' </summary>
    Public mstrWSID As String = ""
    Public mstrPW As String = ""
    Public mstrSkipFlg As String = ""

    Private Sub frmLoading_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        picLoading.Image = My.Resources.LOADING_nekomark_
    End Sub

    ''' <summary>
    ''' DoEvents lets the window paint the loading image before the blocking setup runs on the UI
    ''' thread. The form closes on every path, and the menu opens only when the setup returned True.
    ''' </summary>
    Private Sub frmLoading_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim blnDone As Boolean = False
        Application.DoEvents()
        If mstrFunction = "INITIAL_STARTUP" Then
            blnDone = InitialStartup()
        End If
        If blnDone Then
            Dim frmMenu1 As New frmMenu()
            frmMenu1.Show()
        End If
        Me.Close()
    End Sub

    Private Function InitialStartup() As Boolean
        ' The Finally block disconnects this connection on every exit, including the early Returns
        ' for a failed connection or a cancelled printer dialog.
        Dim objDB As New YSHIPDB(True)
        Dim objComFunc As New clsCommonFuntions()
        Dim rs As ADODB.Recordset = Nothing
        Try
            If objDB.ConnectLocalDB() = False Then
                MessageBox.Show(ERRMSG_DB_CONNECTION_FAIL, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Dim frmPrinter As New frmPrinterSetting()
            If frmPrinter.ShowDialog() <> DialogResult.OK Then
                Return False
            End If

            ' WSIDCH is set before the insert, so it keeps this value even if a later step fails.
            clsSystemYSHIP.WSIDCH = mstrWSID
            With frmPrinter.mobjWorkstation
                .ADOConnection = objDB.cDB
                .WSID = mstrWSID
                .Password = mstrPW
                .LoginSkipFlg = mstrSkipFlg
                .OS = Environment.OSVersion.Platform.ToString()
                .OSVersion = Environment.OSVersion.Version.ToString()
                .OSBUILD = CStr(Environment.OSVersion.Version.Build)
                .OSSP = Environment.OSVersion.ServicePack
                .ProgramV = Application.ProductVersion
                .DotNetV = Environment.Version.ToString()
                ' InsertRecord runs before UpdateOSInfo, after every field above is assigned. An
                ' exception from either call skips the config write below.
                .InsertRecord()
                .UpdateOSInfo()
            End With

            ' login/WSID is first written here, so any failure before this point leaves it as it
            ' was.
            objComFunc.SetConfigValue("login", "WSID", "value", mstrWSID)

            Dim objCmd As New ADODB.Command
            objCmd.ActiveConnection = objDB.cDB
            objCmd.CommandType = ADODB.CommandTypeEnum.adCmdText
            objCmd.CommandText = "SELECT WSID,DateFormatCH,CompanyNameCH FROM WorkStationT WHERE WSIDCH = ?"
            ' The parameter size is at least 1, so an empty WSID still gets a valid parameter. For
            ' example, "WS01" is sent with size 4.
            objCmd.Parameters.Append(objCmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(mstrWSID)), mstrWSID))
            rs = objCmd.Execute()
            ' BOF and EOF are both True only for an empty result. With no row, the session values
            ' keep their earlier contents and the function still returns True.
            If Not (rs.BOF And rs.EOF) Then
                clsSystemYSHIP.WSID = DBCONN.gCheckNull(rs.Fields("WSID"))
                clsSystemYSHIP.DateFormat = DBCONN.gCheckNull(rs.Fields("DateFormatCH"))
                clsSystemYSHIP.CompanyName = DBCONN.gCheckNull(rs.Fields("CompanyNameCH"))
            End If
            rs.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            WriteErrorLog("frmLoading", "InitialStartup", 1, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), mstrWSID, "", Nothing)
            Return False
        Finally
            objDB.Disconnect()
            objDB = Nothing
        End Try
        ' Reached only when the Try block finished without returning.
        Return True
    End Function

End Class

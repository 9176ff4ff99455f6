Imports System.IO
Imports YSHIPDB_Common
Imports ADODB

Public Class frmSystemSetting

    ''' <summary>
    ''' Workstation record that Load, DisplayFields and btnSave_Click all work on: Load selects it
    ''' by WSID, DisplayFields copies it into the controls, and Save copies the controls back and
    ''' writes it. Its ADOConnection is reassigned to whichever connection the current step has
    ''' open, since each method opens and disconnects its own.
    ''' </summary>
    Public mobjWorkstation As New clsWorkStation

    Private Sub llbMenuLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbMenuLink.LinkClicked
        ' Closing raises FormClosing, which already shows the menu, so the Show that follows
        ' repeats it on a form that is already visible.
        Close()
        frmMenu.Show()
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        ' The menu comes back through the FormClosing handler, not here.
        Me.Close()
    End Sub

    Private Sub frmSystemSetting_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Every way of closing this form passes through here, including the restart paths in Save
        ' and lblConnect. Those close the menu right after closing this form, so the menu is shown
        ' and then closed again.
        frmMenu.Show()
    End Sub

    ''' <summary>
    ''' Runs a shell command through cmd.exe: permanent True passes /K, which keeps the window open;
    ''' False passes /C, which closes it when done. For example, command "net share X /delete" with
    ''' empty arguments and False gives " /C net share X /delete ". The process is only started;
    ''' nothing waits for it or reads its exit code.
    ''' </summary>
    Public Shared Sub RunCommandCom(command As String, arguments As String, permanent As Boolean)
        Dim p As Process = New Process()
        Dim pi As ProcessStartInfo = New ProcessStartInfo()
        pi.Arguments = " " + If(permanent = True, "/K", "/C") + " " + command + " " + arguments
        pi.FileName = "cmd.exe"
        p.StartInfo = pi
        p.Start()
    End Sub

    ''' <summary>
    ''' Multi-user checkbox state as it stood after loading, stored as the string "True" or "False".
    ''' Save compares it with the current checkbox to detect a toggle.
    ''' </summary>
    Public mstrMultiChecked As String
    ''' <summary>
    ''' DB_SERVER config value read at load time. Save compares it with the new server name to
    ''' decide whether the database was switched.
    ''' </summary>
    Public mstrDefaultDB As String
    ''' <summary>
    ''' Loads the workstation record over a local connection, fills the combos, shows the saved
    ''' values, and sets the share link and packing-list state; the connection is released in
    ''' Finally on every exit.
    ''' </summary>
    Private Sub frmSystemSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim strConnCode As String = ""
        Dim YSHIPDB As YSHIPDB_Common.YSHIPDB
        Dim blnExist As Boolean = False
        Dim strDB As String = "", strServer As String = ""
        Dim rs As Recordset = Nothing
        Me.Icon = frmMenu.Icon
        Me.MaximizeBox = False
        ' Limits the server name that can be typed into the database box.
        txtDateBase.MaxLength = 35

        '----------------------------------------------------------------
        '初期化処理
        '----------------------------------------------------------------
        gAssignTxtBoxToClass(Me)

        '----------------------------------------------------------------
        '各クラスをインスタンス化
        '----------------------------------------------------------------
        YSHIPDB = New YSHIPDB_Common.YSHIPDB(True)
        Try
            ' Read before anything is saved, so it keeps the server that was configured when the
            ' form opened.
            mstrDefaultDB = basRennoNo.GetConfigValue("db", "DB_SERVER", "value")
            ' On failure only a message is shown and the sub exits; the controls stay unfilled,
            ' and Finally still disconnects.
            blnExist = YSHIPDB.ConnectLocalDB
            If blnExist = False Then
                '----------------------------------------------------------------
                'ローカルDBに接続進出来ない場合
                '----------------------------------------------------------------
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                ' The record is looked up by this machine's WSID on the local connection.
                mobjWorkstation.ADOConnection = YSHIPDB.cDB
                mobjWorkstation.WorkStationID = WSID
                mobjWorkstation.SelectRecord()

                ' With no record for this workstation, editing and saving are disabled, though the
                ' fields are still filled from whatever the object holds.
                If mobjWorkstation.IsFound = False Then
                    grpScreen.Enabled = False
                    btnSave.Enabled = False
                End If

                '----------------------------------------------------------------
                'コンボボックスの設定
                '----------------------------------------------------------------
                LoadCombo()

                '----------------------------------------------------------------
                'フィールドの設定
                '----------------------------------------------------------------

                DisplayFields()

                ' Taken after DisplayFields, so it reflects the saved MultiUser flag rather than
                ' the designer default. The combos must be filled before DisplayFields, because it
                ' selects items and values that exist only after LoadCombo.
                mstrMultiChecked = chkMult.Checked
                ' The share-setup link is offered only for a remote server. "localhost" is the
                ' exact text Save writes when the box is left blank, and the comparison is
                ' case-sensitive.
                If txtDateBase.Text <> "localhost" Then
                    lblConnect.Visible = True
                Else
                    lblConnect.Visible = False
                End If

                ' Only the exact lowercase "true", which is what Save writes, turns the
                ' packing-list mode on. Setting the checkbox here raises
                ' chkPckgLst_CheckedChanged, which finds "true" in config and so shows no message.
                ' Thermal labels are then blocked and laser is forced.
                If basRennoNo.GetConfigValue("app", "PackingList", "value") = "true" Then
                    chkPckgLst.Checked = True
                    rdoThermalPrinter.Enabled = False
                    rdoLaserPrinter.Checked = True
                Else
                    chkPckgLst.Checked = False
                    rdoThermalPrinter.Enabled = True
                End If

            End If
        Catch ex As Exception
            ' The error is shown and logged, then rethrown out of the Load event; Finally still
            ' disconnects first.
            MsgBox(ex.Message)
            WriteErrorLog("frmSystemSetting", "frmSystemSetting_Load", 1, ex.Message, gCheckNull(ex.StackTrace), WSIDCH, "", Nothing)
            Throw
        Finally
            ' Runs on every exit, including the early Exit Sub after a failed connection.
            If YSHIPDB Is Nothing = False Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Validates the printer choices, copies every control into the workstation record, and writes
    ''' it and the config inside a transaction. It then runs share or firewall commands when
    ''' multi-user was toggled. If the server name changed, it registers this workstation on the new
    ''' server and closes the application for a restart.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim YSHIPDB As YSHIPDB_Common.YSHIPDB
        Dim blnExist As Boolean = False
        YSHIPDB = New YSHIPDB_Common.YSHIPDB(True)
        Dim common As New clsCommonFuntions
        Dim strDateBasePre As String = ""
        Dim strCheckstr As String = ""
        Dim blnFlg As Boolean = False
        Dim chkmul As Boolean = False
        Dim blnTrans As Boolean = False
        If mstrMultiChecked <> chkMult.Checked Then
            If chkMult.Checked = True Then
                chkmul = True
            End If
        End If

        '----------------------------------------------------------------
        'パラメータチェック（ラベルタイプがサーマルの時）
        '----------------------------------------------------------------
        If rdoThermalPrinter.Checked = True Then
            ' Thermal labels need a non-zero model and a driver. A combo with nothing selected
            ' returns Nothing, and VB compares Nothing equal to "", so an empty printer list fails
            ' this check.
            If gCheckNullNumeric(cmbThermalModel.SelectedValue) = 0 Or cmbLThermalDriver.SelectedItem = "" Then
                MsgBox("Please set printer information.")
                Exit Sub
            End If

            '----------------------------------------------------------------
            'パラメータチェック（ラベルタイプがレーザーの時）
            '----------------------------------------------------------------
        ElseIf cmbLLeaserDriver.SelectedItem = "" Then
            MsgBox("Please set printer information.")
            Exit Sub
        End If

        '----------------------------------------------------------------
        'パラメータチェック（レポート）
        '----------------------------------------------------------------
        If cmbRLeaserDriver.SelectedItem = "" Then
            MsgBox("Please set printer information.")
            Exit Sub
        End If

        ' The checks above exit before any connection is opened, so the unopened YSHIPDB object
        ' needs no cleanup there.
        Try

            '----------------------------------------------------------------
            'オブジェクトインスタンス生成
            '----------------------------------------------------------------

            blnExist = YSHIPDB.ConnectLocalDB

            '----------------------------------------------------------------
            'フィールドの保存
            '----------------------------------------------------------------
            With mobjWorkstation

                ' The connection used in Load was disconnected in its Finally, so the record is
                ' rebound to this new one.
                .WorkStationID = WSID
                .ADOConnection = YSHIPDB.cDB

                ' "0" means thermal and "1" means laser, the same codes DisplayFields reads back.
                If rdoThermalPrinter.Checked = True Then
                    .LabelType = "0"
                Else
                    .LabelType = "1"
                End If
                ' The model and thermal driver are stored even when laser is chosen, so switching
                ' back later keeps them.
                .Model = gCheckNullNumeric(cmbThermalModel.SelectedValue)
                .LThermalDriver = cmbLThermalDriver.SelectedItem

                .LLaserDriver = cmbLLeaserDriver.SelectedItem
                .LLaserPaperSize = cmbLLeaserPaperSize.SelectedValue

                .RLaserDriver = cmbRLeaserDriver.SelectedItem
                .RLaserPaperSize = cmbRLeaserPaperSize.SelectedValue

                ' Stores the combo key, a .NET format string such as "yyyy/MM/dd", not the
                ' upper-case display text.
                .DateFormat = gCheckNull(cmbDateType.SelectedValue)
                .Language = cmbLang.SelectedItem
                If chkLoginSkip.Checked = True Then
                    .LoginSkipFlg = "1"
                Else
                    .LoginSkipFlg = "0"
                End If
                .DatabaseInfo = txtDateBase.Text
                ' A blank or whitespace server name becomes "localhost", the value Load and the
                ' branch further down test for.
                If .DatabaseInfo.Trim = "" Then
                    .DatabaseInfo = "localhost"
                End If

                If chkMult.Checked = True Then
                    .MultiUser = "1"
                Else
                    .MultiUser = "0"
                End If

                ' The fixed option always stores 90 days; the custom option takes the numeric
                ' up-down's text, converted implicitly to the period. DisplayFields shows 90 again
                ' for type "0".
                If rdoIssuedData1.Checked = True Then
                    .RIssuedType = "0"
                    .RIssudedPeriod = 90
                Else
                    .RIssuedType = "1"
                    .RIssudedPeriod = NudIssueDay.Text
                End If

                ' Same rule as issued data: type "0" with 90 days, or type "1" with the up-down
                ' value.
                If rdoUnissuedData1.Checked = True Then
                    .RUnissuedType = "0"
                    .RUnissudedPeriod = 90
                Else
                    .RUnissuedType = "1"
                    .RUnissudedPeriod = NudUnIssueDay.Text
                End If

                ' The flags below are stored as "1" or "0". DisplayFields only ever sets the boxes
                ' for "1", relying on their unchecked default.
                If chkProgramUpd.Checked = True Then
                    .UpdateFlag = "1" 'する
                Else
                    .UpdateFlag = "0" 'しない
                End If

                If chkImpCnsgFlg.Checked = True Then
                    .ImportConsigneeFlag = "1"
                Else
                    .ImportConsigneeFlag = "0"
                End If

                If chkImpItmFlg.Checked = True Then
                    .ImportItemFlag = "1"
                Else
                    .ImportItemFlag = "0"
                End If

                If chkMnlCnsgFlg.Checked = True Then
                    .ManualConsigneeFlag = "1"
                Else
                    .ManualConsigneeFlag = "0"
                End If

                If chkMnlItmFlg.Checked = True Then
                    .ManulItemFlag = "1"
                Else
                    .ManulItemFlag = "0"
                End If

                ' The transaction covers the record update only. The config writes and shell
                ' commands that follow are not database operations, so a rollback undoes only the
                ' record. blnTrans tells the Catch blocks whether a rollback is still pending.
                YSHIPDB.cDB.BeginTrans()
                blnTrans = True
                .UpdateRecordByCode()


                ' Config mirrors the record, so code that reads config, such as Load's DB_SERVER
                ' read, sees the new values.
                common.SetConfigValue("db", "DB_SERVER", "value", .DatabaseInfo)

                common.SetConfigValue("printer", "LabelType", "value", .LabelType)
                common.SetConfigValue("printer", "ThermalModel", "value", .Model)
                common.SetConfigValue("printer", "LThermalDriver", "value", .LThermalDriver)

                common.SetConfigValue("printer", "LLeaserDriver", "value", .LLaserDriver)
                common.SetConfigValue("printer", "LLeaserPaperSize", "value", .LLaserPaperSize)

                common.SetConfigValue("printer", "RLeaserDriver", "value", .RLaserDriver)
                common.SetConfigValue("printer", "RLeaserPaperSize", "value", .RLaserPaperSize)

                ' The master folder is cleared here and set to a network path further down only
                ' when the server is remote.
                common.SetConfigValue("folder", "tmp_master_folder", "value", "")
                If chkPckgLst.Checked = True Then
                    common.SetConfigValue2("app", "PackingList", "value", "true")
                Else
                    common.SetConfigValue2("app", "PackingList", "value", "false")
                End If
                ' The loaded string is compared with the Boolean through VB conversion, so the
                ' commands run only when multi-user was actually toggled. Switching on adds
                ' inbound firewall rules for the database server program and UDP port 1434, then
                ' recreates a read-only share of StartupPath\TMP\MASTER for everyone. Switching
                ' off removes the share.
                If mstrMultiChecked <> chkMult.Checked Then
                    If chkMult.Checked = True Then
                        strCheckstr = "$true"
                        blnFlg = True
                        RunCommandCom("netsh advfirewall firewall add rule name=""SQL Server Express"" dir=in action=allow program=""C:\Program Files\Microsoft SQL Server\MSSQL12.SQLEXPRESS\MSSQL\Binn\sqlservr.exe"" enable=yes", "", False)
                        RunCommandCom("netsh advfirewall firewall add rule name=""SQL Server Browser"" protocol=UDP dir=in localport=1434 action=allow ", "", False)
                        ' The share is deleted before being created again so an existing share is
                        ' replaced. Each command is only started, not waited on.
                        RunCommandCom("net share " & """Galdenex-ship_Folder"" /delete ", "", False)
                        RunCommandCom("net share " & """Galdenex-ship_Folder""=""" & Application.StartupPath & "\TMP\MASTER" & """ /grant:everyone,read", "", False)
                    Else
                        strCheckstr = "$false"
                        blnFlg = False
                        RunCommandCom("net share " & """Galdenex-ship_Folder"" /delete ", "", False)
                    End If
                End If

                ' blnTrans is cleared at once, so later failures do not roll back this committed
                ' work.
                YSHIPDB.cDB.CommitTrans()
                blnTrans = False
                ' A remote server gets its master folder as a UNC path to the share that the
                ' multi-user branch creates on that machine; for example, server "PC01" gives
                ' "\\PC01\" plus the share name.
                If .DatabaseInfo <> "localhost" Then
                    common.SetConfigValue("folder", "tmp_master_folder", "value", "\\" & txtDateBase.Text & "\Galdenex-ship_Folder\")

                    ' Only a changed server name triggers registration on the other database,
                    ' using a fresh connection object created after DB_SERVER has been rewritten.
                    If mstrDefaultDB <> .DatabaseInfo Then
                        Dim YSHIPDB_Other As YSHIPDB_Common.YSHIPDB
                        YSHIPDB_Other = New YSHIPDB_Common.YSHIPDB(True)
                        Try
                            blnExist = YSHIPDB_Other.ConnectLocalDB
                            ' If the new server cannot be reached, the config and the record are
                            ' put back to the server loaded at start. This record update runs on
                            ' the already-committed local connection. Exit Try goes to Finally and
                            ' then continues to the DateFormat step and the close.
                            If blnExist = False Then
                                MsgBox("Cannot connect new database. Please check your information.")
                                common.SetConfigValue("db", "DB_SERVER", "value", mstrDefaultDB)
                                common.SetConfigValue("folder", "tmp_master_folder", "value", "")
                                mobjWorkstation.DatabaseInfo = mstrDefaultDB
                                mobjWorkstation.UpdateRecordByCode()
                                Exit Try
                            End If
                            ' On the new server this workstation is looked up by code and marked
                            ' for update. It carries the password and version shown in the labels,
                            ' so an existing row is updated and a missing one inserted.
                            .ADOConnection = YSHIPDB_Other.cDB
                            .SelectCode()
                            .UpdateFlag = "1"
                            .Password = Me.lblPassword.Text
                            .DatabaseChange = True
                            .ProgramV = lblVersion.Text
                            If .IsFound = True Then
                                .UpdateRecordByCode()
                            Else
                                .InsertRecord()
                            End If

                            Dim mstrFolderPath As String = ""
                            mstrFolderPath = basRennoNo.GetConfigValue("folder", "tmp_master_folder", "value")
                            Try
                                ' Opening \\server\ in the shell lets Windows ask for credentials
                                ' for the share. If the start fails, only a message is shown and
                                ' the restart steps still run.
                                MsgBox("Please input ""Parent PC Name\User Name"" and passowrd when the authentication dialog is displayed.")
                                System.Diagnostics.Process.Start("\\" & txtDateBase.Text & "\")
                            Catch ex As Exception
                                MsgBox("Please check your network folder. " & mstrFolderPath)
                            End Try
                            System.Threading.Thread.Sleep(1000)
                            MsgBox("Please restart Galdenex-ship.")
                            ' The flag is set before the menu is closed, so the menu can see that
                            ' a restart was requested.
                            frmMenu.mblnRestartFlg = True
                            Me.Close()
                            frmMenu.Close()
                        Catch ex As Exception
                            ' The transaction was committed before this block, so blnTrans is
                            ' False here and errors are only logged under a separate name and
                            ' shown.
                            If blnTrans Then YSHIPDB.cDB.RollbackTrans()
                            WriteErrorLog("frmSystemSetting", "btnSave_Click_otherDB", 1, ex.Message, gCheckNull(ex.StackTrace), WSIDCH, "", Nothing)
                            MsgBox(ex.Message)
                        Finally
                            If YSHIPDB_Other Is Nothing = False Then YSHIPDB_Other.Disconnect()
                            YSHIPDB_Other = Nothing

                        End Try
                    End If
                Else
                    ' Switching back to localhost from another server: the same registration as
                    ' the remote branch, without opening the share or pausing.
                    If mstrDefaultDB <> .DatabaseInfo Then
                        Dim YSHIPDB_Other As YSHIPDB_Common.YSHIPDB
                        YSHIPDB_Other = New YSHIPDB_Common.YSHIPDB(True)
                        Try
                            blnExist = YSHIPDB_Other.ConnectLocalDB
                            If blnExist = False Then
                                MsgBox("Cannot connect new database. Please check your information.")
                                common.SetConfigValue("db", "DB_SERVER", "value", mstrDefaultDB)
                                common.SetConfigValue("folder", "tmp_master_folder", "value", "")
                                mobjWorkstation.DatabaseInfo = mstrDefaultDB
                                mobjWorkstation.UpdateRecordByCode()
                                Exit Try
                            End If
                            .ADOConnection = YSHIPDB_Other.cDB
                            .SelectCode()
                            .UpdateFlag = "1"
                            .Password = Me.lblPassword.Text
                            .DatabaseChange = True
                            .ProgramV = lblVersion.Text
                            If .IsFound = True Then
                                .UpdateRecordByCode()
                            Else
                                .InsertRecord()

                            End If
                            MsgBox("Please restart Galdenex-ship.")
                            frmMenu.mblnRestartFlg = True
                            Me.Close()
                            frmMenu.Close()
                        Catch ex As Exception
                            If blnTrans Then YSHIPDB.cDB.RollbackTrans()
                            WriteErrorLog("frmSystemSetting", "btnSave_Click_otherDB", 1, ex.Message, gCheckNull(ex.StackTrace), WSIDCH, "", Nothing)
                            MsgBox(ex.Message)
                        Finally
                            If YSHIPDB_Other Is Nothing = False Then YSHIPDB_Other.Disconnect()
                            YSHIPDB_Other = Nothing

                        End Try
                    End If
                End If

                ' The shared date format changes only when no exception reached the outer Catch.
                clsSystemYSHIP.DateFormat = .DateFormat

            End With
        Catch ex As Exception
            ' A rollback happens only if the failure came between BeginTrans and CommitTrans.
            If blnTrans Then YSHIPDB.cDB.RollbackTrans()
            WriteErrorLog("frmSystemSetting", "btnSave_Click", 1, ex.Message, gCheckNull(ex.StackTrace), WSIDCH, "", Nothing)
            MsgBox(ex.Message)
        Finally
            If YSHIPDB Is Nothing = False Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing

        End Try
        ' Reached after success, failure or the restart paths, so the form always closes after
        ' Save gets past validation.
        Me.Close()
        frmMenu.Show()
    End Sub

    ''' <summary>
    ''' Grants Everyone full control of StartupPath\TMP\MASTER. ContainerInherit carries the rule to
    ''' subfolders but not to files, and any error is swallowed.
    ''' </summary>
    Private Sub ChangeDirectoryPermission()
        Dim folder = New DirectoryInfo(Application.StartupPath + "\TMP\MASTER\")
        Dim dirSecure As System.Security.AccessControl.DirectorySecurity
        Dim fileAccessRule As System.Security.AccessControl.FileSystemAccessRule
        Try
            dirSecure = folder.GetAccessControl()
            fileAccessRule = New System.Security.AccessControl.FileSystemAccessRule("Everyone",
                                                                                   System.Security.AccessControl.FileSystemRights.FullControl,
                                                                                   System.Security.AccessControl.InheritanceFlags.ContainerInherit,
                                                                                   System.Security.AccessControl.PropagationFlags.None,
                                                                                   System.Security.AccessControl.AccessControlType.Allow)


            dirSecure.AddAccessRule(fileAccessRule)
            folder.SetAccessControl(dirSecure)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the workstation record into the controls, the reverse of the mapping in
    ''' btnSave_Click. It relies on LoadCombo having filled the combos first.
    ''' </summary>
    Private Sub DisplayFields()

        '----------------------------------------------------------------
        'オブジェクトインスタンス生成
        '----------------------------------------------------------------
        Dim dcData As New Dictionary(Of String, String)
        Dim common As New clsCommonFuntions
        With mobjWorkstation
            txtWSID.Text = .WSID
            ' Any label type other than "0" selects laser.
            If .LabelType = "0" Then
                rdoThermalPrinter.Checked = True
                rdoLaserPrinter.Checked = False
            Else
                rdoThermalPrinter.Checked = False
                rdoLaserPrinter.Checked = True
            End If
            common.SetComboxByValue(cmbThermalModel, .Model)
            cmbLThermalDriver.SelectedItem = .LThermalDriver

            cmbLLeaserDriver.SelectedItem = .LLaserDriver
            ' Paper sizes are matched by key, "0" for Letter and "1" for A4, as built in
            ' LoadCombo.
            cmbLLeaserPaperSize.SelectedValue = .LLaserPaperSize

            cmbRLeaserDriver.SelectedItem = .RLaserDriver
            cmbRLeaserPaperSize.SelectedValue = .RLaserPaperSize

            common.SetComboxByValue(cmbDateType, .DateFormat)
            cmbLang.SelectedItem = .Language

            ' Any value other than "0" turns login skip on; the MultiUser flag below follows the
            ' same rule.
            If .LoginSkipFlg = "0" Then
                chkLoginSkip.Checked = False
            Else
                chkLoginSkip.Checked = True
            End If

            txtDateBase.Text = .DatabaseInfo

            If .MultiUser = "0" Then
                chkMult.Checked = False
            Else
                chkMult.Checked = True
            End If

            ' Type "0" shows a fixed 90 in a disabled up-down; any other type enables it with the
            ' saved period.
            If .RIssuedType = "0" Then
                rdoIssuedData1.Checked = True
                rdoIssuedData2.Checked = False
                NudIssueDay.Enabled = False
                NudIssueDay.Text = 90
            Else
                rdoIssuedData1.Checked = False
                rdoIssuedData2.Checked = True
                NudIssueDay.Enabled = True
                NudIssueDay.Text = .RIssudedPeriod
            End If

            If .RUnissuedType = "0" Then
                rdoUnissuedData1.Checked = True
                rdoUnissuedData2.Checked = False
                NudUnIssueDay.Enabled = False
                NudUnIssueDay.Text = 90
            Else
                rdoUnissuedData1.Checked = False
                rdoUnissuedData2.Checked = True
                NudUnIssueDay.Enabled = True
                NudUnIssueDay.Text = .RUnissudedPeriod
            End If
            ' These boxes are only ever set to checked, never cleared, so they rely on their
            ' designer default of unchecked.
            If .UpdateFlag = "1" Then
                chkProgramUpd.Checked = True
            End If

            If .ImportConsigneeFlag = "1" Then
                chkImpCnsgFlg.Checked = True
            End If

            If .ImportItemFlag = "1" Then
                chkImpItmFlg.Checked = True
            End If

            If .ManualConsigneeFlag = "1" Then
                chkMnlCnsgFlg.Checked = True
            End If

            If .ManulItemFlag = "1" Then
                chkMnlItmFlg.Checked = True
            End If

            ' Password and version are kept in labels because Save copies them into the record it
            ' writes on a new server.
            lblPassword.Text = .Password
            lblVersion.Text = .ProgramV
        End With
    End Sub
    ''' <summary>
    ''' Opens its own connection to fill the thermal model combo from ThermalModelT, then fills the
    ''' printer, date format, language and paper size lists, none of which need the database.
    ''' </summary>
    Private Sub LoadCombo()
        '----------------------------------------------------------------
        'Local Variable
        '----------------------------------------------------------------
        Dim mblnAdd As Boolean = False
        Dim YSHIPDB As YSHIPDB_Common.YSHIPDB
        Dim rs As Recordset = Nothing
        YSHIPDB = New YSHIPDB_Common.YSHIPDB(True)
        Dim mintModel As Integer = 0
        Dim mstrModel As String = ""
        Dim dcDataModel As New Dictionary(Of String, String)
        Dim dcDateType As New Dictionary(Of String, String)
        Dim dcLeaser As New Dictionary(Of String, String)
        Try
            '----------------------------------------------------------------
            'オブジェクトインスタンス生成
            '----------------------------------------------------------------
            mblnAdd = YSHIPDB.ConnectLocalDB

            '----------------------------------------------------------------
            'Model
            '----------------------------------------------------------------

            Dim strSql As String = "SELECT * from ThermalModelT"

            ' Rows become ID-as-string to name pairs. A duplicate ID makes Dictionary.Add throw,
            ' which is logged and rethrown. An empty table leaves the combo unbound, so Save's
            ' thermal check then fails.
            If gADOMakeRecordset(YSHIPDB.cDB, rs, strSql) = True Then
                With rs
                    If .BOF = False And .EOF = False Then
                        .MoveFirst()
                        Do While .EOF = False
                            mintModel = gCheckNullNumeric(.Fields("ThermalModelID").Value)
                            mstrModel = gCheckNull(.Fields("ThermalModelNameCH").Value)
                            dcDataModel.Add(mintModel.ToString, mstrModel)
                            .MoveNext()
                        Loop
                        ' A BindingSource over a dictionary lists KeyValuePair items, so Value is
                        ' shown and Key becomes SelectedValue.
                        cmbThermalModel.DataSource = New BindingSource(dcDataModel, Nothing)
                        cmbThermalModel.DisplayMember = "Value"
                        cmbThermalModel.ValueMember = "Key"
                    End If
                    .Close()
                End With
            End If

        Catch ex As Exception
            WriteErrorLog("frmSystemSetting", "LoadCombo", 1, ex.Message, gCheckNull(ex.StackTrace), WSIDCH)
            Throw
        Finally
            If YSHIPDB Is Nothing = False Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing
        End Try

        '----------------------------------------------------------------
        'プリンター
        '----------------------------------------------------------------

        For Each installedPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            ' Every installed printer goes into all three driver combos, and the first is
            ' preselected when any exist. DisplayFields then replaces that selection with the
            ' saved names.
            cmbLThermalDriver.Items.Add(installedPrinter)
            cmbLLeaserDriver.Items.Add(installedPrinter)
            cmbRLeaserDriver.Items.Add(installedPrinter)
        Next
        If cmbLThermalDriver.Items.Count > 0 Then
            cmbLThermalDriver.SelectedIndex = 0
            cmbLLeaserDriver.SelectedIndex = 0
            cmbRLeaserDriver.SelectedIndex = 0
        End If

        '----------------------------------------------------------------
        '日付表示方式
        '----------------------------------------------------------------
        dcDateType.Add("yyyy/MM/dd", "YYYY/MM/DD")
        ' The key is the .NET format string that Save stores; the value is only the label shown.
        dcDateType.Add("MM/dd/yyyy", "MM/DD/YYYY")
        dcDateType.Add("dd/MM/yyyy", "DD/MM/YYYY")
        dcDateType.Add("yy/MM/dd", "YY/MM/DD")
        dcDateType.Add("MM/dd/yy", "MM/DD/YY")
        dcDateType.Add("dd/MM/yy", "DD/MM/YY")

        cmbDateType.DataSource = New BindingSource(dcDateType, Nothing)
        cmbDateType.DisplayMember = "Value"
        cmbDateType.ValueMember = "Key"

        '----------------------------------------------------------------
        '言語
        '----------------------------------------------------------------
        cmbLang.Items.Add("ENG")

        ' The dictionary holds strings, so the integer keys are stored as "0" and "1".
        dcLeaser.Add(0, "Letter")
        dcLeaser.Add(1, "A4")
        cmbLLeaserPaperSize.DataSource = New BindingSource(dcLeaser, Nothing)
        cmbLLeaserPaperSize.DisplayMember = "Value"
        cmbLLeaserPaperSize.ValueMember = "Key"

        ' Each combo gets its own BindingSource over the same dictionary, so the label and report
        ' paper sizes keep separate selections.
        cmbRLeaserPaperSize.DataSource = New BindingSource(dcLeaser, Nothing)
        cmbRLeaserPaperSize.DisplayMember = "Value"
        cmbRLeaserPaperSize.ValueMember = "Key"

    End Sub

    ''' <summary>
    ''' Also fires with Checked False when the other option is chosen, which disables the up-down
    ''' again.
    ''' </summary>
    Private Sub rdoIssuedData2_CheckedChanged(sender As Object, e As EventArgs) Handles rdoIssuedData2.CheckedChanged
        If rdoIssuedData2.Checked = True Then
            NudIssueDay.Enabled = True
        Else
            NudIssueDay.Enabled = False
        End If
    End Sub

    Private Sub rdoUnissuedData2_CheckedChanged(sender As Object, e As EventArgs) Handles rdoUnissuedData2.CheckedChanged
        If rdoUnissuedData2.Checked = True Then
            NudUnIssueDay.Enabled = True
        Else
            NudUnIssueDay.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fires whenever either label option changes, including when Load sets it, so only the
    ''' controls for the chosen label type stay editable. The report printer controls are not
    ''' affected.
    ''' </summary>
    Private Sub rdoThermalPrinter_CheckedChanged(sender As Object, e As EventArgs) Handles rdoThermalPrinter.CheckedChanged
        If rdoThermalPrinter.Checked = True Then
            cmbThermalModel.Enabled = True
            cmbLThermalDriver.Enabled = True
            cmbLLeaserDriver.Enabled = False
            cmbLLeaserPaperSize.Enabled = False
        Else
            cmbThermalModel.Enabled = False
            cmbLThermalDriver.Enabled = False
            cmbLLeaserDriver.Enabled = True
            cmbLLeaserPaperSize.Enabled = True
        End If
    End Sub

    Private Sub NudIssueDay_Leave(sender As Object, e As EventArgs) Handles NudIssueDay.Leave
    End Sub

    ''' <summary>
    ''' After confirmation, opens \\server\ so Windows can ask for credentials, then closes this
    ''' form and the menu for a restart. The folder path is read only for the error message. The
    ''' restart message comes before the start, so a failed start shows the error and leaves the
    ''' form open without setting the restart flag.
    ''' </summary>
    Private Sub lblConnect_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblConnect.LinkClicked
        Dim strFolderPath As String = ""
        Dim confirmDelete As MsgBoxResult
        confirmDelete = MsgBox("Do you want to set up share folder?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "")
        If confirmDelete = MsgBoxResult.Ok Then
            strFolderPath = basRennoNo.GetConfigValue("folder", "tmp_master_folder", "value")
            Try
                MsgBox("Please restart Galdenex-ship.")
                System.Diagnostics.Process.Start("\\" & txtDateBase.Text & "\")
                frmMenu.mblnRestartFlg = True
                Me.Close()
                frmMenu.Close()
            Catch ex As Exception
                MsgBox("Please check your network folder. " & strFolderPath)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checking the box forces laser labels and blocks thermal. The warning appears only when
    ''' config does not already say "true", so the check made during Load stays silent. Unchecking
    ''' re-enables thermal without reselecting it, and config changes only when Save runs.
    ''' </summary>
    Private Sub chkPckgLst_CheckedChanged(sender As Object, e As EventArgs) Handles chkPckgLst.CheckedChanged

        If chkPckgLst.Checked = True Then

            If basRennoNo.GetConfigValue("app", "PackingList", "value") = "true" Then

            Else
                MsgBox("Packing List is available only laser printer.")
            End If

            rdoThermalPrinter.Enabled = False
            rdoLaserPrinter.Checked = True
        Else
            rdoThermalPrinter.Enabled = True
        End If
    End Sub


End Class

' A settings dialog for choosing the label printer type (thermal or laser), the thermal model, and
' the driver and paper size for a left and a right laser printer; the choices are written to the
' "printer" configuration section. On load, thermal models are read from ThermalModelT in the
' local database, installed printers fill the three driver lists, and Letter/A4 fill both
' paper-size lists. The thermal radio button switches which left-side controls are enabled. Saving
' checks the selections, copies them into the workstation object, stores each value through
' SetConfigValue and closes with OK. Exit or a save error gives Cancel.
Imports System.Drawing.Printing
Imports ADODB
Imports YSHIPDB_Common

Public Class frmPrinterSetting

    ''' <summary>
    ''' Filled from the screen only after validation passes in btnSave_Click; being public, it can
    ''' be read once the dialog returns OK.
    ''' </summary>
    Public mobjWorkstation As New clsWorkStation

    ''' <summary>
    ''' Only the thermal button's event is handled, so clearing it runs the Else branch and enables
    ''' the left laser controls instead; the right laser controls are never toggled here.
    ''' </summary>
    Private Sub rdoThermalPrinter_CheckedChanged(sender As Object, e As EventArgs) Handles rdoThermalPrinter.CheckedChanged
        If (rdoThermalPrinter.Checked = True) Then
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
    Private Sub frmPrinterSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadCombo()
        ' Laser is the default, set after LoadCombo so the lists are already filled.
        rdoLaserPrinter.Checked = True
    End Sub
    Private Sub LoadCombo()
        Dim aPrinterName As String
        Dim aADORec As Recordset = Nothing
        Dim bolDBConst As Boolean = False
        Dim clsDB As YSHIPDB_Common.YSHIPDB
        clsDB = New YSHIPDB_Common.YSHIPDB(True)
        Dim model As Integer
        Dim ModelCH As String = ""
        Dim strSQL As String

        Dim ThermalModel As New Dictionary(Of String, String)()
        Dim ThermalDriver As New Dictionary(Of String, String)()
        Dim LeaserPaperSize As New Dictionary(Of String, String)()

        Try
            ' On failure the user is told to restart, the error is logged and the application is
            ' asked to exit.
            bolDBConst = clsDB.ConnectLocalDB
            If bolDBConst = False Then

                MessageBox.Show("Please restart Galdenex-ship.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                WriteErrorLog("frmPrinterSetting", "LoadCombo", 1, "DB connection had failed.", "DB connection had failed.", clsSystemYSHIP.WSIDCH, "", Nothing)
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Application.Exit()

            End If

            'Get ThermalModel
            strSQL = "SELECT * from ThermalModelT"

            If DBCONN.gADOMakeRecordset(clsDB.cDB, aADORec, strSQL, False, False) Then
                With aADORec
                    ' BOF and EOF both true means no rows, so the model combo is left unbound.
                    If .BOF And .EOF Then
                    Else
                        .MoveFirst()
                        Do Until .EOF
                            ' Each model ID becomes the dictionary key as a string; a repeated ID
                            ' makes Add throw, which is logged and rethrown below.
                            model = CInt(DBCONN.gCheckNullNumeric(.Fields("ThermalModelID")))
                            ModelCH = DBCONN.gCheckNull(.Fields("ThermalModelNameCH"))

                            ThermalModel.Add(model.ToString, ModelCH)

                            .MoveNext()
                        Loop
                        ' A BindingSource over a dictionary lists KeyValuePair items, so a row
                        ' with ID 3 shows its name and gives SelectedValue "3".
                        cmbThermalModel.DataSource = New BindingSource(ThermalModel, Nothing)
                        cmbThermalModel.DisplayMember = "Value"
                        cmbThermalModel.ValueMember = "Key"

                    End If
                    .Close()
                End With

            End If

        Catch ex As Exception
            WriteErrorLog("frmPrinterSetting", "LoadCombo", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
            ' The Finally block still disconnects before the exception leaves this method.
            Throw
        Finally
            If clsDB IsNot Nothing Then
                clsDB.Disconnect()

            End If
            clsDB = Nothing

        End Try

        ' The same printer names go into all three driver lists in the same order.
        For Each aPrinterName In PrinterSettings.InstalledPrinters

            cmbLThermalDriver.Items.Add(aPrinterName)
            cmbLLeaserDriver.Items.Add(aPrinterName)
            cmbRLeaserDriver.Items.Add(aPrinterName)

        Next

        cmbLThermalDriver.SelectedIndex = 0
        cmbLLeaserDriver.SelectedIndex = 0
        cmbRLeaserDriver.SelectedIndex = 0

        ' The dictionary has String keys, so 0 and 1 are stored as "0" and "1"; Letter saves as
        ' "0", A4 as "1".
        LeaserPaperSize.Add(0, "Letter")
        LeaserPaperSize.Add(1, "A4")
        cmbLLeaserPaperSize.DataSource = New BindingSource(LeaserPaperSize, Nothing)
        cmbLLeaserPaperSize.DisplayMember = "Value"
        cmbLLeaserPaperSize.ValueMember = "Key"

        ' Each combo gets its own BindingSource over the shared dictionary, so their selections
        ' stay independent.
        cmbRLeaserPaperSize.DataSource = New BindingSource(LeaserPaperSize, Nothing)
        cmbRLeaserPaperSize.DisplayMember = "Value"
        cmbRLeaserPaperSize.ValueMember = "Key"

    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim aClsComFunc As New clsCommonFuntions

        Try

            If (rdoThermalPrinter.Checked = True) Then
                ' A missing or null model gives 0 and counts as unset; Or evaluates both checks.
                If (DBCONN.gCheckNullNumeric(cmbThermalModel.SelectedValue) = 0 Or
                    (cmbLThermalDriver.SelectedItem = "")) Then

                    MsgBox("Please set printer information.")
                    Exit Sub
                End If
            Else
                If (cmbLLeaserDriver.SelectedItem = "") Then

                    MsgBox("Please set printer information.")
                    Exit Sub
                End If
            End If

            ' The right laser driver is required whatever label type is chosen.
            If (cmbRLeaserDriver.SelectedItem = "") Then

                MsgBox("Please set printer information.")
                Exit Sub
            End If

            '検証後に、画面の内容からメンバ変数objWorkstationを更新する
            With Me.mobjWorkstation
                'Labelタイプ
                If rdoThermalPrinter.Checked Then
                    ' "0" marks thermal and "1" marks laser labels.
                    .LabelType = "0"
                Else
                    .LabelType = "1"
                End If
                'Model
                .Model = CLng(DBCONN.gCheckNullNumeric(cmbThermalModel.SelectedValue))
                'サーマルプリンタドライバー
                .LThermalDriver = CStr(cmbLThermalDriver.SelectedItem)
                'レーザープリンタドライバー
                .LLaserDriver = CStr(cmbLLeaserDriver.SelectedItem)
                .LLaserPaperSize = CStr(cmbLLeaserPaperSize.SelectedValue)
                .RLaserDriver = CStr(cmbRLeaserDriver.SelectedItem)
                .RLaserPaperSize = CStr(cmbRLeaserPaperSize.SelectedValue)

                ' Each value goes to the "value" attribute of its key in the "printer" section;
                ' keys keep the "Leaser" spelling, so renaming them changes where values are
                ' stored.
                aClsComFunc.SetConfigValue("printer", "LabelType", "value", .LabelType)
                aClsComFunc.SetConfigValue("printer", "ThermalModel", "value", CStr(.Model))
                aClsComFunc.SetConfigValue("printer", "LThermalDriver", "value", .LThermalDriver)
                aClsComFunc.SetConfigValue("printer", "LLeaserDriver", "value", .LLaserDriver)
                aClsComFunc.SetConfigValue("printer", "LLeaserPaperSize", "value", .LLaserPaperSize)
                aClsComFunc.SetConfigValue("printer", "RLeaserDriver", "value", .RLaserDriver)
                aClsComFunc.SetConfigValue("printer", "RLeaserPaperSize", "value", .RLaserPaperSize)
            End With
            Me.DialogResult = DialogResult.OK
            Me.Close()

        Catch ex As Exception
            '例外施設メッセージ表示
            MsgBox(ex.Message)
            WriteErrorLog("frmPrinterSetting", "btnSave_Click", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)

            Me.Close()
            Me.DialogResult = Windows.Forms.DialogResult.Cancel

            Exit Sub
        End Try

    End Sub
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        ' Ends the whole application, not just this dialog.
        Application.Exit()
    End Sub
End Class

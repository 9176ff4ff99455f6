' Runs the main menu of a shipping workstation. It fills a shipper drop-down from the local
' database and shows, for the chosen shipper, counts of orders and packages not yet printed or
' transmitted. Choosing a shipper writes the selection and values derived from it (destination,
' language, shipper code, business type, pay term, branch) into the shared clsSystemYSHIP state.
' Menu buttons store a page number in intNextPage and close the form. FormClosing then opens the
' matching screen, or for page 0 confirms exit, purges expired shipment data and shrinks the
' database. Each database helper opens its own YSHIPDB connection and releases it in a Finally
' block.
Imports YSHIPDB_Common
Imports ADODB

Public Class frmMenu
    Dim flgClose As Boolean = True
    ''' <summary>
    ''' Page chosen by the last menu button and read by frmMenu_FormClosing. 0 means exit, 1 to 3
    ''' and 5 to 9 name the screen to open, and 4 is set only while the send dialog is open.
    ''' </summary>
    Dim intNextPage As Integer = 0
    ''' <summary>
    ''' When set, the Load and FormClosing handlers return at once, so no lookups, exit prompt or
    ''' cleanup run.
    ''' </summary>
    Public mblnRestartFlg As Boolean = False

    'frmMenu LOAD
    Private Sub frmMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With the restart flag set, the combo box, version label and printer settings are left as
        ' they are.
        If mblnRestartFlg Then Exit Sub

        ' An empty ShipperInfo means no shipper has been chosen yet, so the shipper label is
        ' hidden. Otherwise the stored shipper is shown and selected again after the list is
        ' rebuilt.
        If clsSystemYSHIP.ShipperInfo = "" Then
            lblShipperTitle.Visible = False
            lblShipper.Text = ""
            GetShipperInfo(clsSystemYSHIP.WSID)
            GetVersionInfo(clsSystemYSHIP.WSID)
            GetPrinterSetting()
        Else
            lblShipperTitle.Visible = True
            lblShipper.Text = clsSystemYSHIP.ShipperInfo
            GetShipperInfo(clsSystemYSHIP.WSID)
            ' Setting Text selects the list entry whose display text matches. The selection-change
            ' handler then runs again and refreshes the counts and the shipper-derived state.
            cmbShipper.Text = clsSystemYSHIP.ShipperInfo
            GetVersionInfo(clsSystemYSHIP.WSID)
            GetPrinterSetting()
        End If
    End Sub

    'CHANGE COMBOBOX
    Private Sub cmbShipper_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbShipper.SelectedIndexChanged
        ' Index 0 is the placeholder entry added in GetShipperInfo, so only a real shipper enables
        ' the buttons and loads the counts.
        If cmbShipper.SelectedIndex > 0 Then
            lblShipperTitle.Visible = True
            lblShipper.Text = cmbShipper.Text
            btnSIDataImport.Enabled = True
            btnHistoryAddSIData.Enabled = True
            btnPrintLabel.Enabled = True
            btnSendData.Enabled = True
            btnReport.Enabled = True
            btnShipperSetting.Enabled = True
            ' The combo value is the ShipperID key of the bound dictionary. A null value becomes 0
            ' before the conversion.
            GetPrintTrasmitStatus(CInt(gCheckNullNumeric(cmbShipper.SelectedValue)))
            clsSystemYSHIP.ShipperID = CStr(cmbShipper.SelectedValue)
            ' Stores the display text. DestinationCountry is then taken as the text after the
            ' first "- ", so "AB1 / Name - USA" gives "USA". CheckUsingJPN uses the part before
            ' "/" as the shipper code.
            clsSystemYSHIP.ShipperInfo = cmbShipper.Text
            'GET Destination
            clsSystemYSHIP.DestinationCountry = cmbShipper.Text.Substring(cmbShipper.Text.IndexOf("- ") + 2)
            'GET the info which is using JPN
            clsSystemYSHIP.ShipperUseJPN = CheckUsingJPN(cmbShipper.Text)

            ' These two must run after CheckUsingJPN, because both query by
            ' clsSystemYSHIP.ShipperCode, which CheckUsingJPN sets from the selected text.
            SetShipperInfo()
            SetBranchInfo()

        Else
            ' The placeholder is selected: the shipper-specific buttons are disabled and the four
            ' counters show zero. The clsSystemYSHIP shipper values are not cleared.
            lblShipperTitle.Visible = False
            lblShipper.Text = ""
            btnSIDataImport.Enabled = False
            btnHistoryAddSIData.Enabled = False
            btnPrintLabel.Enabled = False
            btnSendData.Enabled = False
            btnReport.Enabled = False
            btnShipperSetting.Enabled = False
            ' Only the labels are reset. clsSystemYSHIP.OrdNotTransmitted keeps the last shipper's
            ' value, which frmMenu_FormClosing later reads.
            lblOrdNotPrintedNum.Text = "0"
            lblPkgNotPrintedNum.Text = "0"
            lblOrdNotTransmittedNum.Text = "0"
            lblPkgNotTransmittedNum.Text = "0"
        End If

    End Sub

    ''' <summary>
    ''' Like the other navigation buttons, this one only records the target page and closes the
    ''' menu. frmMenu_FormClosing opens the screen.
    ''' </summary>
    Private Sub btnSIDataImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSIDataImport.Click
        intNextPage = 1
        Me.Close()
    End Sub

    Private Sub btnHistoryAddSIData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistoryAddSIData.Click
        intNextPage = 2
        Me.Close()
    End Sub

    Private Sub btnPrintLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintLabel.Click
        intNextPage = 3
        Me.Close()
    End Sub

    Private Sub btnSendData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendData.Click
        ' Before opening the send dialog, this lists the current shipper's shipments that are
        ' scanned but not sent and have no detail rows. If any exist, the send is refused.
        Dim YSHIPDB As YSHIPDB
        Dim rs As Recordset = Nothing
        Dim strSQL As String = ""
        Dim strMsg As String = ""
        'Step1. Check if the item information exists or not
        YSHIPDB = New YSHIPDB(True)
        Try
            YSHIPDB.ConnectLocalDB()

            strSQL = " "
            strSQL &= "SELECT ShipmentT.ShipDateCH, ShipmentT.ReferenceNumberCH "
            strSQL &= "FROM ShipmentT WITH (NOLOCK) "
            strSQL &= "INNER JOIN PackageT WITH (NOLOCK) ON ShipmentT.ShipmentID  = PackageT.ShipmentID "
            strSQL &= "LEFT JOIN DetailT WITH (NOLOCK) ON PackageT.ShipmentID  = DetailT.ShipmentID AND PackageT.PackageID  = DetailT.PackageID "
            strSQL &= "WHERE PackageT.ShipmentID "
            ' Single quotes in the shipper ID are doubled so the value stays inside the SQL string
            ' literal.
            strSQL &= "IN (SELECT ShipmentID FROM ShipmentT WHERE ShipperID = '" & Replace(clsSystemYSHIP.ShipperID, "'", "''") & "') "
            ' A package counts when it appears in ScanLogT and is absent from SendLogT. These are
            ' the packages the send step would pick up.
            strSQL &= "AND PackageT.PackageID IN (SELECT PackageID FROM ScanLogT) "
            strSQL &= "AND PackageT.PackageID NOT IN (SELECT PackageID FROM SendLogT) "
            strSQL &= "Group by ShipmentT.ShipDateCH, ShipmentT.ReferenceNumberCH "
            ' Because DetailT is left-joined, COUNT(DetailT.ShipmentID) counts only matched detail
            ' rows. A group with 0 is a shipment with no item details.
            strSQL &= "Having count(DetailT.ShipmentID) = 0 "
            strSQL &= "Order By ShipmentT.ShipDateCH, ShipmentT.ReferenceNumberCH"
            ' When building the recordset fails, strMsg stays empty and the check passes silently
            ' on to the send dialog.
            If gADOMakeRecordset(YSHIPDB.cDB, rs, strSQL, False, False) Then
                With rs
                    ' BOF and EOF are both true only for an empty recordset, so this skips the
                    ' loop when nothing is missing.
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        Do Until .EOF
                            strMsg &= "Ship Date: " & gCheckNull(.Fields("ShipDateCH")) & ", Reference#: " & gCheckNull(.Fields("ReferenceNumberCH")) & vbCrLf
                            .MoveNext()
                        Loop
                    End If
                    .Close()
                End With
            End If

        Catch ex As Exception
            ' Any failure is rethrown as a new exception carrying only the message. The Finally
            ' block disconnects before it propagates.
            Throw New Exception(ex.Message)
        Finally
            'システム切断
            If YSHIPDB IsNot Nothing Then
                YSHIPDB.Disconnect()
            End If
            YSHIPDB = Nothing
        End Try


        'Before Send data, check if the item is inputted in the report data or not.
        If strMsg <> "" Then
            ' Each listed line reads "Ship Date: <date>, Reference#: <ref>". The send dialog is
            ' not opened.
            MsgBox("Following shipment information doesn't have item information." & vbCrLf & _
                "Could you please check?" & vbCrLf & vbCrLf & strMsg, MsgBoxStyle.Critical, "Item Error")
            Exit Sub
        End If

        ' frmSendData is shown modally, so the menu stays open. The page is reset to 0 afterwards
        ' so that a later close is treated as exit.
        intNextPage = 4
        Dim frm As New frmSendData
        frm.ShowDialog()
        intNextPage = 0
        ' After a successful send, the Load handler is run again to rebuild the list and reselect
        ' the current shipper, which refreshes the counts.
        If frm.DialogResult = DialogResult.OK Then
            frmMenu_Load(Me, Nothing)
        End If


    End Sub

    Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click
        intNextPage = 5
        Me.Close()
    End Sub

    Private Sub btnShipperSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShipperSetting.Click
        intNextPage = 6
        Me.Close()
    End Sub

    Private Sub btnMasterMaintenance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMasterMaintenance.Click
        intNextPage = 7
        Me.Close()
    End Sub

    Private Sub btnSystemSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSystemSetting.Click
        intNextPage = 8
        Me.Close()
    End Sub

    Private Sub btnBackupReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackupReload.Click
        intNextPage = 9
        Me.Close()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        intNextPage = 0
        Me.Close()
    End Sub

    Private Sub frmMenu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' A restart closes the form without asking and without the cleanup below.
        If mblnRestartFlg Then Exit Sub

        ' Page 0 comes from the Exit button or from closing the window directly, since the page is
        ' only set to something else by a navigation button.
        If intNextPage = 0 Then
            Dim msg As String = "Are you sure you want to exit?"
            ' This is a string comparison. Any count text that sorts after "0", such as "3" or
            ' "12", switches to the warning, while "0" keeps the plain question.
            If clsSystemYSHIP.OrdNotTransmitted > "0" Then
                msg = "There is data which is not trasmitted yet. Are you sure you want to quit?"
            End If
            ' Cancelling sets e.Cancel and keeps the menu open. OK proceeds to the cleanup and
            ' lets the form close.
            If MessageBox.Show(msg, "", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            Else
                ' Expired data is deleted first, so the shrink that follows can release the space
                ' it frees.
                DeleteOldData(clsSystemYSHIP.WSID)
                ShrinkDB()
            End If
        Else
            ' The target screen is opened through its default form instance. Page 4 has no case
            ' because the send dialog is opened from the button handler itself.
            Select Case intNextPage
                Case 1
                    frmImportData.Show()
                Case 2
                    frmShipmentSearch.Show()
                Case 3
                    frmPrintLabel.Show()
                Case 5
                    frmReport.Show()
                Case 6
                    frmShipperSetting.Show()
                Case 7
                    frmMasterMaintenance.Show()
                Case 8
                    frmSystemSetting.Show()
                Case 9
                    frmBackupReload.Show()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Fills cmbShipper with the shippers linked to this workstation. A placeholder entry comes
    ''' first, then each shipper keyed by ShipperID. The strUserWSID argument is not used; the query
    ''' reads clsSystemYSHIP.WSIDCH.
    ''' </summary>
    Private Sub GetShipperInfo(ByRef strUserWSID As String)

        Dim YSHIPDB As YSHIPDB
        Dim strSQL As String = ""
        Dim aryRsData(,) As String = New String(-1, -1) {}
        Dim blnRcOpen As Boolean = False
        Dim intData As Integer
        Dim intColNum As Integer
        Dim strErrMsg As String = ""
        Dim strSysDateTime As String = ""

        '新規サーバープロシージャオブジェクトのインスタンス生成
        YSHIPDB = New YSHIPDB(True)
        Try
            'DB接続
            blnRcOpen = YSHIPDB.ConnectLocalDB()
            If blnRcOpen = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            strSQL = "SELECT ShipperID, ShipperCH, ShipperNameCH, DestinationCountryCH FROM ShipperT WHERE ShipperCH IN "
            ' The ^^ markers around the workstation ID are passed through gCheckSQL before the
            ' statement runs.
            strSQL &= "(SELECT ShipperCH FROM WSShipperT WHERE WSIDCH = ^^" & clsSystemYSHIP.WSIDCH & "^^)"
            strSQL = gCheckSQL(strSQL)

            ' DbSelect returns the rows as a two-dimensional string array. It also fills intData
            ' with the row count, intColNum with the column count and strErrMsg with any error.
            aryRsData = YSHIPDB.DbSelect(strSQL, intData, intColNum, strErrMsg)
            If strErrMsg <> "" And intColNum <> 3 Then
                MsgBox("Select SQL had failed : " + strErrMsg)
                'Err Log 
                'WSNAMECH 
                Call WriteErrorLog("frmMenu", "GetShipperInfo", 1, gCheckNull(strErrMsg), "ADODB", clsSystemYSHIP.WSIDCH, strSysDateTime, YSHIPDB)

                YSHIPDB.Disconnect()
                YSHIPDB = Nothing
                Exit Sub
            End If

            'Error Message
            If intData = 0 Then
                ' No shipper is linked to this workstation. The list is left unbound, and the
                ' Finally block still disconnects.
                MessageBox.Show("There is no Selectable shipper, pleaese contact Galdenex Transport U.S.A.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim strShipperText As String = ""
            Dim dic As New Dictionary(Of String, String)()
            Dim i As Integer
            ' The placeholder uses key "0". A ShipperID of "0", or any repeated ID, makes
            ' Dictionary.Add throw, and the Catch block below handles it.
            dic.Add("0", "Please Select your shipper from the drop down list")
            For i = 0 To intData - 1
                ' The columns are ShipperID, ShipperCH, ShipperNameCH and DestinationCountryCH. A
                ' row ("12","AB1","Name","USA") becomes key "12" with text "AB1 / Name - USA", the
                ' format that cmbShipper_SelectedIndexChanged and CheckUsingJPN take apart.
                strShipperText = Trim(aryRsData(i, 1)) & " / " & Trim(aryRsData(i, 2)) & " - " & aryRsData(i, 3)
                dic.Add(aryRsData(i, 0), strShipperText)
                strShipperText = ""
            Next
            ' The dictionary is bound through a BindingSource. Each entry exposes Key and Value,
            ' which become the combo's value and display members.
            cmbShipper.DataSource = New BindingSource(dic, Nothing)
            cmbShipper.DisplayMember = "Value"
            cmbShipper.ValueMember = "Key"

        Catch ex As Exception
            ' The error is shown and logged with its stack trace. The combo box keeps whatever
            ' binding it had before.
            MsgBox(ex.Message)
            Call WriteErrorLog("frmMenu", "GetShipperInfo", 0, _
                gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strSysDateTime, YSHIPDB)
        Finally
            If YSHIPDB IsNot Nothing Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Runs four count queries for one shipper and stores the results as text in clsSystemYSHIP.
    ''' The labels are then copied from those values. On an SQL error it exits before the label
    ''' update, so the labels keep their old values.
    ''' </summary>
    Private Sub GetPrintTrasmitStatus(ByRef intShipperID As Integer)
        Dim YSHIPDB As YSHIPDB
        Dim strSQL As String = ""
        Dim aryRsData(,) As String = New String(-1, -1) {}
        Dim blnRcOpen As Boolean = False
        Dim intData As Integer
        Dim intColNum As Integer
        Dim strErrMsg As String = ""
        Dim strSysDateTime As String = ""

        YSHIPDB = New YSHIPDB(True)
        Try
            'DB connection
            blnRcOpen = YSHIPDB.ConnectLocalDB()
            If blnRcOpen = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            'Not Printed Order num
            strSQL = "SELECT COUNT(DISTINCT ShipmentID) FROM PackageT WHERE PackageT.ShipmentID "
            ' The integer ID is written inside quotes, so it is compared as text against
            ' ShipperID.
            strSQL &= "IN (SELECT ShipmentID FROM ShipmentT WHERE ShipperID = '" & intShipperID & "') "
            ' A package missing from ScanLogT is counted as not printed. COUNT(DISTINCT
            ' ShipmentID) turns those packages into an order count.
            strSQL &= "AND PackageT.PackageID NOT IN (SELECT PackageID FROM ScanLogT) "
            aryRsData = YSHIPDB.DbSelect(strSQL, intData _
                                         , intColNum _
                                         , strErrMsg)
            If strErrMsg <> "" Then
                MsgBox("Select SQL had failed : " + strErrMsg)
                'Err Log 
                'WSNAMECH 
                Call WriteErrorLog("frmMenu", "GetPrintTrasmitStatus", 1, gCheckNull(strErrMsg), "ADODB", clsSystemYSHIP.WSIDCH, strSysDateTime, YSHIPDB)

                YSHIPDB.Disconnect()
                YSHIPDB = Nothing
                Exit Sub
            End If

            ' A COUNT query returns exactly one row and one column, so cell (0,0) holds the number
            ' as text.
            clsSystemYSHIP.OrdNotPrinted = aryRsData(0, 0)

            'Not Printed Pkg num
            strSQL = "SELECT COUNT(PackageID) FROM PackageT WHERE PackageT.ShipmentID "
            strSQL &= "IN (SELECT ShipmentID FROM ShipmentT WHERE ShipperID = '" & intShipperID & "') "
            strSQL &= "AND PackageT.PackageID NOT IN (SELECT PackageID FROM ScanLogT)"
            aryRsData = YSHIPDB.DbSelect(strSQL, intData _
                                         , intColNum _
                                         , strErrMsg)
            If strErrMsg <> "" Then
                MsgBox("Select SQL had failed : " + strErrMsg)
                'Err Log 
                'WSNAMECH 
                Call WriteErrorLog("frmMenu", "GetPrintTrasmitStatus", 2, gCheckNull(strErrMsg), "ADODB", clsSystemYSHIP.WSIDCH, strSysDateTime, YSHIPDB)

                YSHIPDB.Disconnect()
                YSHIPDB = Nothing
                Exit Sub
            End If

            clsSystemYSHIP.PkgNotPrinted = aryRsData(0, 0)

            'Not Transmitted ord num
            strSQL = "SELECT COUNT(DISTINCT ShipmentID) FROM PackageT WHERE PackageT.ShipmentID "
            strSQL &= "IN (SELECT ShipmentID FROM ShipmentT WHERE ShipperID = '" & intShipperID & "') "
            ' A package missing from SendLogT is counted as not transmitted. The next query counts
            ' the same packages individually.
            strSQL &= "AND PackageT.PackageID NOT IN (SELECT PackageID FROM SendLogT)"
            aryRsData = YSHIPDB.DbSelect(strSQL, intData _
                                         , intColNum _
                                         , strErrMsg)
            If strErrMsg <> "" Then
                MsgBox("Select SQL had failed : " + strErrMsg)
                'Err Log 
                'WSNAMECH 
                Call WriteErrorLog("frmMenu", "GetPrintTrasmitStatus", 3, gCheckNull(strErrMsg), "ADODB", clsSystemYSHIP.WSIDCH, strSysDateTime, YSHIPDB)

                YSHIPDB.Disconnect()
                YSHIPDB = Nothing
                Exit Sub
            End If

            ' This value also drives the untransmitted-data warning in frmMenu_FormClosing.
            clsSystemYSHIP.OrdNotTransmitted = aryRsData(0, 0)

            'Not Transmitted pkg num
            strSQL = "SELECT COUNT(PackageID) FROM PackageT WHERE PackageT.ShipmentID "
            strSQL &= "IN (SELECT ShipmentID FROM ShipmentT WHERE ShipperID = '" & intShipperID & "') "
            strSQL &= "AND PackageT.PackageID NOT IN (SELECT PackageID FROM SendLogT)"
            aryRsData = YSHIPDB.DbSelect(strSQL, intData _
                                         , intColNum _
                                         , strErrMsg)
            If strErrMsg <> "" Then
                MsgBox("Select SQL had failed : " + strErrMsg)
                'Err Log 
                'WSNAMECH 
                Call WriteErrorLog("frmMenu", "GetPrintTrasmitStatus", 4, gCheckNull(strErrMsg), "ADODB", clsSystemYSHIP.WSIDCH, strSysDateTime, YSHIPDB)

                YSHIPDB.Disconnect()
                YSHIPDB = Nothing
                Exit Sub
            End If

            clsSystemYSHIP.PkgNotTransmitted = aryRsData(0, 0)

            ' The connection is closed here and again in Finally. A false result only shows a
            ' message and skips the label update.
            blnRcOpen = YSHIPDB.Disconnect()
            If blnRcOpen = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrorLog("frmMenu", "GetPrintTrasmitStatus", 0, _
                gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strSysDateTime, YSHIPDB)
        Finally
            If YSHIPDB IsNot Nothing Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing
        End Try

        'Display data
        lblOrdNotPrintedNum.Text = clsSystemYSHIP.OrdNotPrinted
        ' This also runs after an exception is caught, showing whatever counts were stored before
        ' the failure.
        lblPkgNotPrintedNum.Text = clsSystemYSHIP.PkgNotPrinted
        lblOrdNotTransmittedNum.Text = clsSystemYSHIP.OrdNotTransmitted
        lblPkgNotTransmittedNum.Text = clsSystemYSHIP.PkgNotTransmitted


    End Sub

    ''' <summary>
    ''' Reads the program version recorded for this workstation in WorkStationT and shows it in
    ''' lblVersionNum.
    ''' </summary>
    Private Sub GetVersionInfo(ByRef strUserWSID As String)

        Dim YSHIPDB As YSHIPDB
        Dim strSQL As String = ""
        Dim aryRsData(,) As String = New String(-1, -1) {}
        Dim blnRcOpen As Boolean = False
        Dim intData As Integer
        Dim intColNum As Integer
        Dim strErrMsg As String = ""
        Dim strSysDateTime As String = ""

        YSHIPDB = New YSHIPDB(True)
        Try
            'DB接続
            blnRcOpen = YSHIPDB.ConnectLocalDB()
            If blnRcOpen = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Single quotes in the workstation ID are doubled so the ID stays inside the SQL
            ' string literal.
            strSQL = "SELECT ProgramVersionCH FROM WorkStationT WHERE WSID = '" & Replace(strUserWSID, "'", "''") & "'"
            aryRsData = YSHIPDB.DbSelect(strSQL, intData, intColNum, strErrMsg)
            If strErrMsg <> "" And intColNum <> 1 Then
                MsgBox("Select SQL had failed : " + strErrMsg)
                'Err Log 
                'WSNAMECH 
                Call WriteErrorLog("frmMenu", "GetVersionInfo", 1, gCheckNull(strErrMsg), "ADODB", clsSystemYSHIP.WSIDCH, strSysDateTime, YSHIPDB)

                YSHIPDB.Disconnect()
                Exit Sub
            End If

            'Error Message
            If aryRsData.Length > 0 Then
                ' The Length check skips this line when the array has no element, which leaves the
                ' label unchanged.
                lblVersionNum.Text = Trim(aryRsData(0, 0))
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrorLog("frmMenu", "GetVersionInfo", 0, _
                gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strSysDateTime, YSHIPDB)
        Finally
            If YSHIPDB IsNot Nothing Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing
        End Try

    End Sub

    'Get Print Setting
    Private Sub GetPrinterSetting()
        ' Loads this workstation's label type, printer drivers, paper sizes and multi-user flag
        ' into clsSystemYSHIP. It then looks up the name of the thermal printer model.
        Dim YSHIPDB As YSHIPDB
        Dim rs As Recordset = Nothing
        Dim strSQL As String = ""
        Dim strSysDateTime As String = ""
        Dim intThermalModelID As Integer

        YSHIPDB = New YSHIPDB(True)
        Try
            YSHIPDB.ConnectLocalDB()

            strSQL = "SELECT * FROM WorkStationT "
            strSQL &= "WHERE WSID = '" & Replace(clsSystemYSHIP.WSID, "'", "''") & "' "
            If gADOMakeRecordset(YSHIPDB.cDB, rs, strSQL, False, False) Then
                With rs
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        ' Label Setting Page
                        clsSystemYSHIP.LabelType = gCheckNull(.Fields("LabelTypeCH")) 'Label Type
                        intThermalModelID = CInt(gCheckNullNumeric(.Fields("ModelID"))) 'Thermal printer model
                        clsSystemYSHIP.LThermalDriver = gCheckNull(.Fields("LThermalDriverCH")) 'Left Thermal printer
                        clsSystemYSHIP.LLeaserDriver = gCheckNull(.Fields("LLaserDriverCH")) 'Left Laser printer
                        clsSystemYSHIP.LLeaserPaperSize = gCheckNull(.Fields("LLaserPaperSizeCH"))
                        clsSystemYSHIP.RLeaserDriver = gCheckNull(.Fields("RLaserDriverCH")) 'Right Laser printer
                        clsSystemYSHIP.RLeaserPaperSize = gCheckNull(.Fields("RLaserPaperSizeCH"))
                        'Multi-user check
                        If gCheckNull(.Fields("DatabaseInfoCH")).ToLower() <> "localhost" _
                            Or gCheckNull(.Fields("MultiAccountFlgCH")) = "1" Then
                            ' Multi-user mode is set when the database is not "localhost" or the
                            ' multi-account flag is "1". Nothing here sets it back, so an earlier
                            ' "1" is kept.
                            clsSystemYSHIP.MultiUser = "1"
                        End If

                    End If
                    .Close()
                End With
            End If

            strSQL = "SELECT * FROM ThermalModelT "
            ' intThermalModelID stays 0 when no workstation row was found. The model name is then
            ' set only if a model row with ID 0 exists.
            strSQL &= "WHERE ThermalModelID = '" & intThermalModelID & "' "
            If gADOMakeRecordset(YSHIPDB.cDB, rs, strSQL, False, False) Then
                With rs
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        clsSystemYSHIP.ThermalModel = gCheckNull(.Fields("ThermalModelNameCH"))
                    End If
                    .Close()
                End With
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrorLog("frmMenu", "GetPrintSetting", 0, _
                gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strSysDateTime, YSHIPDB)
        Finally
            'システム切断
            If YSHIPDB IsNot Nothing Then
                YSHIPDB.Disconnect()
            End If
            YSHIPDB = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Decides whether the selected shipper uses Japanese. As side effects it sets
    ''' clsSystemYSHIP.ShipperCode and ShipperLang, which SetShipperInfo and SetBranchInfo depend
    ''' on.
    ''' </summary>
    Private Function CheckUsingJPN(ByRef strShipperInfo As String) As Boolean

        Dim strTempInfo As String = strShipperInfo
        Dim ary() As String = strTempInfo.Split("/"c)
        ' The code is the trimmed text before the first "/". For "AB1 / Name - USA" this gives
        ' "AB1"; text without "/" is used whole.
        Dim strTmp As String = Trim(ary(0))

        clsSystemYSHIP.ShipperCode = strTmp

        Dim YSHIPDB As YSHIPDB
        Dim strSQL As String = ""
        Dim blnOpen As Boolean = False
        Dim strErrMsg As String = ""
        Dim strSysDateTime As String = ""
        Dim rst As Recordset = Nothing
        Dim rst2 As Recordset = Nothing
        Dim strUserWSID As String = ""
        Dim intCount As Integer = 0
        Dim blnMatch As Boolean = False
        Dim strMatchType As String
        Dim strTempShipper As String
        Dim strTempChk As String


        YSHIPDB = New YSHIPDB(True)
        Try
            blnOpen = YSHIPDB.ConnectLocalDB()
            If blnOpen = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' Each LanguageByShipperT row for JPN is a rule: a shipper pattern plus a match type.
            strSQL = "SELECT * FROM LanguageByShipperT WHERE LanguageCH='JPN'"

            If gADOMakeRecordset(YSHIPDB.cDB, rst, strSQL, False, False) Then
                With rst
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        Do Until .EOF
                            strTempShipper = gCheckNull(.Fields("ShipperCH"))
                            strMatchType = gCheckNull(.Fields("MatchTypeCH"))
                            ' Types "0" to "3" mean equals, contains, starts with and ends with.
                            ' For an unknown type blnMatch keeps its previous value, which is
                            ' False because any earlier match has already returned.
                            Select Case strMatchType
                                Case "0"
                                    blnMatch = strTmp.Equals(strTempShipper)
                                Case "1"
                                    blnMatch = strTmp.Contains(strTempShipper)
                                Case "2"
                                    blnMatch = strTmp.StartsWith(strTempShipper)
                                Case "3"
                                    blnMatch = strTmp.EndsWith(strTempShipper)
                            End Select

                            ' The first matching rule wins. Returning from inside Try still runs
                            ' Finally, so the connection is closed.
                            If blnMatch = True Then
                                clsSystemYSHIP.ShipperLang = "JPN"
                                Return True
                            End If

                            .MoveNext()
                        Loop
                    End If
                    .Close()
                End With
            End If
            'Not match the strShipperInfo with DB data, so Shipper lang is English
            clsSystemYSHIP.ShipperLang = "ENG"
            ' The language is set to English when no rule matched or the rule recordset could not
            ' be built.
            Return False

        Catch ex As Exception
            MsgBox(ex.Message)
            ' After an exception the function returns False through the line below, and
            ' ShipperLang keeps its previous value.
            Exit Try
        Finally
            If YSHIPDB IsNot Nothing Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Runs on exit. It applies the workstation's retention settings: issued shipments (those with
    ''' a package in SendLogT) and unissued ones each have an on/off type and a period in days. The
    ''' user confirms each deletion. strUserWSID is not read; clsSystemYSHIP.WSID is used.
    ''' </summary>
    Private Sub DeleteOldData(ByRef strUserWSID As String)


        Dim YSHIPDB As YSHIPDB
        Dim strSQL As String = ""
        Dim aryRsData(,) As String = New String(-1, -1) {}
        Dim blnRcOpen As Boolean = False
        Dim intData As Integer
        Dim intColNum As Integer
        Dim strErrMsg As String = ""
        Dim strSysDateTime As String = ""
        Dim strExpiredDate As String
        Dim strYear As String
        Dim strMonth As String
        Dim strDay As String
        Dim strExpiredYM As String
        Dim strIssueType As String = "0"
        Dim strIssuePeriod As String = "0"
        Dim strUnIssueType As String = "0"
        Dim strUnIssuePeriod As String = "0"
        Dim strMsg As String = "An expired shipping data exists. Do you want to delete it before exit?"
        Dim dtSelect As New DateTime

        YSHIPDB = New YSHIPDB(True)
        Try
            'DB接続
            blnRcOpen = YSHIPDB.ConnectLocalDB()
            If blnRcOpen = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            ' These four columns give, in order, the issued type, issued period, unissued type and
            ' unissued period.
            strSQL = "SELECT RIssuedTypeCH, RIssudedPeriodIN, RUnissuedTypeCH, RUnissudedPeriodIN FROM WorkStationT WHERE WSID = '" & Replace(clsSystemYSHIP.WSID, "'", "''") & "'"
            aryRsData = YSHIPDB.DbSelect(strSQL, intData _
                                         , intColNum _
                                         , strErrMsg)
            If strErrMsg <> "" Then
                MsgBox("Select SQL had failed : " + strErrMsg)
                'Err Log 
                'WSNAMECH 
                Call WriteErrorLog("frmMenu", "DeleteOldData", 1, gCheckNull(strErrMsg), "ADODB", clsSystemYSHIP.WSIDCH, strSysDateTime, YSHIPDB)

                YSHIPDB.Disconnect()
                Exit Sub
            End If

            ' Reading cell (0,*) assumes the workstation row exists.
            strIssueType = aryRsData(0, 0)
            strIssuePeriod = aryRsData(0, 1)
            strUnIssueType = aryRsData(0, 2)
            strUnIssuePeriod = aryRsData(0, 3)

            ' Deletion runs only when a type is "1". Other values count as switched off.
            If strIssueType = "0" And strUnIssueType = "0" Then
                Exit Sub
            Else
                'When issued type is 1
                If strIssueType = "1" Then
                    ' The period text is converted to a number by the multiplication. With a
                    ' period of 30, the cutoff is today minus 30 days formatted as yyyyMMdd.
                    strExpiredDate = Now().Date.AddDays(strIssuePeriod * -1).ToString("yyyyMMdd")
                    ' The first eight characters of ShipDateCH are compared with the cutoff as
                    ' text, which orders correctly for yyyyMMdd values.
                    strSQL = "SELECT PackageID FROM PackageT WHERE PackageT.ShipmentID IN (SELECT ShipmentID FROM ShipmentT WHERE LEFT(ShipDateCH ,8) < '" & strExpiredDate & "' "
                    strSQL = strSQL & "AND ShipmentID IN (SELECT ShipmentID FROM PackageT WHERE PackageT.PackageID IN (SELECT PackageID FROM SendLogT)))"
                    aryRsData = YSHIPDB.DbSelect(strSQL, intData, intColNum, strErrMsg)
                    If strErrMsg <> "" Then
                        MsgBox("Select SQL had failed : " + strErrMsg)
                        'Err Log 
                        'WSNAMECH 
                        Call WriteErrorLog("frmMenu", "DeleteOldData", 2, gCheckNull(strErrMsg), "ADODB", clsSystemYSHIP.WSIDCH, strSysDateTime, YSHIPDB)

                        YSHIPDB.Disconnect()
                        Exit Sub
                    End If

                    ' With no expired issued packages this branch is skipped and the unissued
                    ' check still runs.
                    If intData <> 0 Then
                        ' Cancel leaves the whole method, so the unissued check is skipped as
                        ' well.
                        If MessageBox.Show(strMsg, "", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                            Exit Sub
                        End If
                        Dim strPkgNum As String = ""
                        ' Builds a comma-separated ID list with no trailing comma: IDs 5, 8 and 9
                        ' become "5,8,9". It is placed directly inside the IN clauses of the
                        ' delete method.
                        For i = 0 To intData - 1
                            If i <> intData - 1 Then
                                strPkgNum = strPkgNum & aryRsData(i, 0) & ","
                            Else
                                strPkgNum = strPkgNum & aryRsData(i, 0)
                            End If
                        Next
                        ' The same cutoff is passed, so the delete statements match the shipments
                        ' these packages were selected from.
                        DeleteIssuedData(strExpiredDate, strPkgNum)
                    End If

                End If
                'When Unissued type is 1
                If strUnIssueType = "1" Then
                    ' The same cutoff calculation using the unissued period. It selects shipments
                    ' with no package in SendLogT.
                    strExpiredDate = Now().Date.AddDays(strUnIssuePeriod * -1).ToString("yyyyMMdd")
                    strSQL = "SELECT PackageID FROM PackageT WHERE PackageT.ShipmentID IN (SELECT ShipmentID FROM ShipmentT WHERE LEFT(ShipDateCH ,8) < '" & strExpiredDate & "' "
                    strSQL = strSQL & "AND ShipmentID NOT IN (SELECT ShipmentID FROM PackageT WHERE PackageT.PackageID IN (SELECT PackageID FROM SendLogT)))"
                    aryRsData = YSHIPDB.DbSelect(strSQL, intData, intColNum, strErrMsg)
                    If strErrMsg <> "" Then
                        MsgBox("Select SQL had failed : " + strErrMsg)
                        'Err Log 
                        'WSNAMECH 
                        Call WriteErrorLog("frmMenu", "DeleteOldData", 3, gCheckNull(strErrMsg), "ADODB", clsSystemYSHIP.WSIDCH, strSysDateTime, YSHIPDB)

                        YSHIPDB.Disconnect()
                        Exit Sub
                    End If

                    ' Nothing expired or a Cancel ends the method here. This is the last step
                    ' either way.
                    If intData = 0 Then
                        Exit Sub
                    Else
                        If MessageBox.Show(strMsg, "", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                            Exit Sub
                        End If
                    End If
                    Dim strPkgNum As String = ""
                    For i = 0 To intData - 1
                        If i <> intData - 1 Then
                            strPkgNum = strPkgNum & aryRsData(i, 0) & ","
                        Else
                            strPkgNum = strPkgNum & aryRsData(i, 0)
                        End If
                    Next
                    ' The outer connection opened by this method stays open while
                    ' DeleteUnissuedData works on its own connection.
                    DeleteUnissuedData(strExpiredDate, strPkgNum)

                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrorLog("frmMenu", "DeleteOldData", 0, _
                gCheckNull(ex.Message), gCheckNull(ex.StackTrace), "USERNAME", strSysDateTime, YSHIPDB)
        Finally
            If YSHIPDB IsNot Nothing Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Deletes expired sent shipments with their details, packages, scan logs and send logs in one
    ''' transaction. strPkgID is the comma-separated list built by DeleteOldData. This instance is
    ''' built with False and used through con and cmd rather than cDB.
    ''' </summary>
    Private Sub DeleteIssuedData(ByRef strDate As String, ByRef strPkgID As String)

        Dim YSHIPDB As YSHIPDB
        Dim strSQL As String = ""
        Dim strErrMsg As String = ""
        Dim tran As SqlClient.SqlTransaction = Nothing

        YSHIPDB = New YSHIPDB(False)

        Try
            'DB connection
            YSHIPDB.ConnectLocalDB()
            ' All five deletes share this transaction, so any failure rolls every table back
            ' together.
            tran = YSHIPDB.con.BeginTransaction(IsolationLevel.RepeatableRead)

            'Delete DetailT info
            strSQL = "DELETE FROM DetailT where DetailT.ShipmentID IN (SELECT ShipmentID FROM ShipmentT WHERE LEFT(ShipDateCH ,8) < '" & strDate & "' "
            ' DetailT must go first. Its subquery reads ShipmentT, whose rows the next statement
            ' removes.
            strSQL = strSQL & "AND ShipmentID IN (SELECT ShipmentID FROM PackageT WHERE PackageT.PackageID IN (SELECT PackageID FROM SendLogT)))"
            YSHIPDB.cmd.CommandText = strSQL
            YSHIPDB.cmd.Transaction = tran
            YSHIPDB.cmd.ExecuteNonQuery()

            'Delete ShipmentT info
            strSQL = "DELETE FROM ShipmentT WHERE LEFT(ShipDateCH ,8) < '" & strDate & "' "
            ' This filter reads PackageT and SendLogT, so it must run before their rows are
            ' deleted. Otherwise fewer shipments would match.
            strSQL = strSQL & "AND ShipmentID IN (SELECT ShipmentID FROM PackageT WHERE PackageT.PackageID IN (SELECT PackageID FROM SendLogT))"
            YSHIPDB.cmd.CommandText = strSQL
            YSHIPDB.cmd.Transaction = tran
            YSHIPDB.cmd.ExecuteNonQuery()

            'Delete PackageT info
            strSQL = "DELETE FROM PackageT WHERE PackageT.PackageID IN (" & strPkgID & ")"
            ' From here the precomputed ID list is used, because the shipment-based subqueries no
            ' longer find the deleted shipments.
            YSHIPDB.cmd.CommandText = strSQL
            YSHIPDB.cmd.Transaction = tran
            YSHIPDB.cmd.ExecuteNonQuery()

            'Delete ScanLogT info
            strSQL = "DELETE FROM ScanLogT WHERE ScanLogT.PackageID IN (" & strPkgID & ")"
            YSHIPDB.cmd.CommandText = strSQL
            YSHIPDB.cmd.Transaction = tran
            YSHIPDB.cmd.ExecuteNonQuery()

            'Delete SendLog info
            strSQL = "DELETE FROM SendLogT WHERE SendLogT.PackageID IN (" & strPkgID & ")"
            YSHIPDB.cmd.CommandText = strSQL
            YSHIPDB.cmd.Transaction = tran
            YSHIPDB.cmd.ExecuteNonQuery()

            ' The commit runs only if every delete succeeded. On error the Catch block rolls back,
            ' shows the message and writes the error log.
            tran.Commit()

        Catch ex As Exception
            ' tran is Nothing if the connection or BeginTransaction failed, so there is nothing to
            ' roll back.
            If tran IsNot Nothing Then tran.Rollback()
            MsgBox(ex.Message)
            'Err Log
            Call WriteErrorLog("WindowsFormTest", "DeleteIssuedData", 1, gCheckSQL(ex.Message), "System Error", clsSystemYSHIP.WSIDCH, strErrMsg, YSHIPDB)
        Finally
            If YSHIPDB IsNot Nothing Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Deletes expired shipments that were never sent, with their details, packages and scan logs,
    ''' in one transaction. The order follows DeleteIssuedData for the same reasons.
    ''' </summary>
    Private Sub DeleteUnissuedData(ByRef strDate As String, ByRef strPkgID As String)

        Dim YSHIPDB As YSHIPDB
        Dim strSQL As String = ""
        Dim strErrMsg As String = ""
        Dim tran As SqlClient.SqlTransaction = Nothing

        YSHIPDB = New YSHIPDB(False)

        Try
            'DB connection
            YSHIPDB.ConnectLocalDB()
            tran = YSHIPDB.con.BeginTransaction(IsolationLevel.RepeatableRead)

            'Delete DetailT info
            strSQL = "DELETE FROM DetailT WHERE DetailT.ShipmentID IN (SELECT ShipmentID FROM ShipmentT WHERE LEFT(ShipDateCH ,8) < '" & strDate & "' "
            ' NOT IN inverts the issued filter, so this selects shipments with no package in
            ' SendLogT.
            strSQL = strSQL & "AND ShipmentID NOT IN (SELECT ShipmentID FROM PackageT WHERE PackageT.PackageID IN (SELECT PackageID FROM SendLogT)))"
            YSHIPDB.cmd.CommandText = strSQL
            YSHIPDB.cmd.Transaction = tran
            YSHIPDB.cmd.ExecuteNonQuery()

            'Delete ShipmentT info
            strSQL = "DELETE FROM ShipmentT WHERE LEFT(ShipDateCH ,8) < '" & strDate & "' "
            ' ShipmentT is removed while PackageT and SendLogT are still intact, so the filter
            ' matches the same shipments as the DetailT delete.
            strSQL = strSQL & "AND ShipmentID NOT IN (SELECT ShipmentID FROM PackageT WHERE PackageT.PackageID IN (SELECT PackageID FROM SendLogT))"
            YSHIPDB.cmd.CommandText = strSQL
            YSHIPDB.cmd.Transaction = tran
            YSHIPDB.cmd.ExecuteNonQuery()

            'Delete PackageT info
            strSQL = "DELETE FROM PackageT WHERE PackageT.PackageID IN (" & strPkgID & ")"
            ' No SendLogT delete follows, because the selected packages belong to shipments with
            ' no SendLogT entry.
            YSHIPDB.cmd.CommandText = strSQL
            YSHIPDB.cmd.Transaction = tran
            YSHIPDB.cmd.ExecuteNonQuery()

            'Delete ScanLogT info
            strSQL = "DELETE FROM ScanLogT WHERE ScanLogT.PackageID IN (" & strPkgID & ")"
            YSHIPDB.cmd.CommandText = strSQL
            YSHIPDB.cmd.Transaction = tran
            YSHIPDB.cmd.ExecuteNonQuery()

            ' The commit runs only if all four deletes succeeded. The Catch block rolls back
            ' otherwise.
            tran.Commit()

        Catch ex As Exception
            If tran IsNot Nothing Then tran.Rollback()
            MsgBox(ex.Message)
            'Err Log
            Call WriteErrorLog("WindowsFormTest", "DeleteUnissuedData", 1, gCheckSQL(ex.Message), "System Error", clsSystemYSHIP.WSIDCH, strErrMsg, YSHIPDB)
        Finally
            If YSHIPDB IsNot Nothing Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Clicking the logo shrinks the database on request, using ShrinkDBNoLimit, which has no
    ''' command timeout.
    ''' </summary>
    Private Sub picYship_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picYship.Click

        If MessageBox.Show("Are you sure you want to shrink db?", "", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ShrinkDBNoLimit()
    End Sub

    ''' <summary>
    ''' Looks up the branch of the selected shipper through ShipperT and BranchT and stores BranchCH
    ''' in clsSystemYSHIP. When no row matches, the previous BranchCH is kept.
    ''' </summary>
    Private Sub SetBranchInfo()

        Dim strSQL As String = ""
        Dim blnRcOpen As Boolean = False
        Dim YSHIPDB As YSHIPDB = Nothing
        Dim rst As Recordset = Nothing
        Dim DataTypeBoolean As Boolean = False

        'Set connection
        YSHIPDB = New YSHIPDB(True)
        Try

            'DB connection
            blnRcOpen = YSHIPDB.ConnectLocalDB()
            If blnRcOpen = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' This exception is caught by the method's own Catch block. The caller sees only a
                ' second message box.
                Throw New Exception("DB connection had failed.")
            End If

            ' The table is named with the YSHIP database and dbo schema. The ^^ markers around
            ' ShipperCode pass through gCheckSQL before the query runs.
            strSQL = "SELECT br.BranchCH FROM [YSHIP].[dbo].[ShipperT] shp INNER JOIN BranchT br on shp.BranchID = br.BranchID WHERE shp.ShipperCH =^^" & clsSystemYSHIP.ShipperCode & "^^"
            strSQL = gCheckSQL(strSQL)
            If gADOMakeRecordset(YSHIPDB.cDB, rst, strSQL, False, False) Then
                With rst
                    If Not (.BOF And .EOF) Then
                        clsSystemYSHIP.BranchCH = gCheckNull(.Fields("BranchCH"))
                    End If
                    .Close()
                End With
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Try
        Finally
            If YSHIPDB IsNot Nothing Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Discards the transaction log and shrinks the YSHIP database, with a 180-second command
    ''' timeout, while GbProgress is shown. It runs on exit after DeleteOldData.
    ''' </summary>
    Private Sub ShrinkDB()

        Dim YSHIPDB As YSHIPDB
        Dim strSQL As String = ""
        Dim blnRcOpen As Boolean = False

        YSHIPDB = New YSHIPDB(True)
        Try
            'DB接続
            blnRcOpen = YSHIPDB.ConnectLocalDB()
            If blnRcOpen = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            'Add Shrink function 20140714
            YSHIPDB.cDB.CommandTimeout = 180

            ' DoEvents lets the progress box paint before the blocking commands start on the UI
            ' thread.
            Me.GbProgress.Visible = True
            System.Windows.Forms.Application.DoEvents()

            ' Backing up the log to the NUL device discards the log records so that the shrink can
            ' release the log space.
            YSHIPDB.cDB.Execute("BACKUP LOG YSHIP To DISK = 'NUL:'")
            ' DBCC SHRINKDATABASE with TRUNCATEONLY releases unused space at the end of the files
            ' without moving data pages.
            YSHIPDB.cDB.Execute("EXEC('DBCC SHRINKDATABASE (YSHIP, 0,TRUNCATEONLY)')")

            Me.GbProgress.Visible = False

            'End of Add Shrink function 20140714

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrorLog("frmMenu", "ShrinkDB", 0, _
                gCheckNull(ex.Message), gCheckNull(ex.StackTrace), "", "", YSHIPDB)
        Finally
            If YSHIPDB IsNot Nothing Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Returns the BizTypeCH of the current ShipperCode, or "0" when no row is found or a query
    ''' error is caught.
    ''' </summary>
    Private Function getBizType() As String
        Dim strSQL As String = ""
        Dim blnRcOpen As Boolean = False
        Dim YSHIPDB As YSHIPDB = Nothing
        Dim rst As Recordset = Nothing
        Dim DataTypeBoolean As Boolean = False
        Dim strBizType As String = "0"

        YSHIPDB = New YSHIPDB(True)
        Try
            'DB接続
            blnRcOpen = YSHIPDB.ConnectLocalDB()
            If blnRcOpen = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' CStr(False) makes the function return the text "False" when the connection
                ' fails.
                Return CStr(False)
            End If
            strSQL = "SELECT BizTypeCH FROM ShipperT WHERE ShipperCH=^^" & clsSystemYSHIP.ShipperCode & "^^"
            strSQL = gCheckSQL(strSQL)

            If gADOMakeRecordset(YSHIPDB.cDB, rst, strSQL, False, False) Then
                With rst
                    If Not (.BOF And .EOF) Then
                        strBizType = gCheckNull(.Fields("BizTypeCH"))
                    End If
                    .Close()
                End With
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Try
        Finally
            If YSHIPDB IsNot Nothing Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing
        End Try

        ' Assigning to the function name sets the return value, which is "0" when no row was read.
        getBizType = strBizType

    End Function
    ''' <summary>
    ''' Stores the selected shipper's BizTypeCH and Area1CH in clsSystemYSHIP.BizType and PayTerm.
    ''' It relies on ShipperCode already set by CheckUsingJPN.
    ''' </summary>
    Private Sub SetShipperInfo()

        Dim strSQL As String = ""
        Dim blnRcOpen As Boolean = False
        Dim YSHIPDB As YSHIPDB = Nothing
        Dim rst As Recordset = Nothing
        Dim DataTypeBoolean As Boolean = False
        Dim strBizType As String = "0"

        'Set connection
        YSHIPDB = New YSHIPDB(True)
        Try

            'DB connection
            blnRcOpen = YSHIPDB.ConnectLocalDB()
            If blnRcOpen = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            '----------------------------------------
            '<BizType,PayTerm>Make a select SQL
            '----------------------------------------
            strSQL = "SELECT BizTypeCH,Area1CH FROM ShipperT WHERE ShipperCH=^^" & clsSystemYSHIP.ShipperCode & "^^"
            ' gCheckSQL processes the ^^ markers around the shipper code before the statement
            ' runs.
            strSQL = gCheckSQL(strSQL)

            '----------------------------------------
            '<BizType,PayTerm>execute select SQL
            '----------------------------------------
            If gADOMakeRecordset(YSHIPDB.cDB, rst, strSQL, False, False) Then
                With rst
                    ' When no row matches, BizType and PayTerm keep the values from the previous
                    ' selection.
                    If Not (.BOF And .EOF) Then
                        clsSystemYSHIP.BizType = gCheckNull(.Fields("BizTypeCH"))
                        clsSystemYSHIP.PayTerm = gCheckNull(.Fields("Area1CH"))
                    End If
                    .Close()
                End With
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Try
        Finally
            If YSHIPDB IsNot Nothing Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing
        End Try

    End Sub


    ''' <summary>
    ''' Does the same log discard and shrink as ShrinkDB, but CommandTimeout 0 makes ADO wait
    ''' without limit. It is reached only through the logo click.
    ''' </summary>
    Private Sub ShrinkDBNoLimit()

        Dim YSHIPDB As YSHIPDB
        Dim strSQL As String = ""
        Dim blnRcOpen As Boolean = False

        YSHIPDB = New YSHIPDB(True)
        Try
            'DB接続
            blnRcOpen = YSHIPDB.ConnectLocalDB()
            If blnRcOpen = False Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            'Add Shrink function 20140714
            YSHIPDB.cDB.CommandTimeout = 0

            ' The progress box is shown and painted before the long commands block the UI thread.
            Me.GbProgress.Visible = True
            System.Windows.Forms.Application.DoEvents()

            YSHIPDB.cDB.Execute("BACKUP LOG YSHIP To DISK = 'NUL:'")
            YSHIPDB.cDB.Execute("EXEC('DBCC SHRINKDATABASE (YSHIP, 0,TRUNCATEONLY)')")

            Me.GbProgress.Visible = False

            'End of Add Shrink function 20140714

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrorLog("frmMenu", "ShrinkDB", 0, _
                gCheckNull(ex.Message), gCheckNull(ex.StackTrace), "", "", YSHIPDB)
        Finally
            If YSHIPDB IsNot Nothing Then YSHIPDB.Disconnect()
            YSHIPDB = Nothing
        End Try

    End Sub


End Class

' Drives a scan-and-print station for one shipper and ship date. At load it reads the shipper's
' scan mode, then fills the grid with each package that has gross weight above zero and no
' ScanLogT row. Each Enter in the scan box matches the typed value against the grid and rechecks
' the database that the package is still unscanned. It then prints the package's label from an
' ActiveReports layout and inserts a ScanLogT row, after which the grid row is removed and the
' scan counter rises. With the reprint box checked, the same key instead looks up an
' already-logged package and either opens the reprint dialog or reprints the label and logs it
' again.
Imports YSHIPDB_Common
Imports ADODB
Imports TRKAPI_Common
Imports GrapeCity.ActiveReports
Imports System.Xml
Imports System.Drawing.Color

Public Class frmScanPrint
    ''' <summary>
    ''' Scan mode read once at load from ShipperT. "0" matches scans on the reference number (grid
    ''' column 2, ShipmentT.ReferenceNumberCH) and "1" on the package number (grid column 1,
    ''' PackageT.PackageNumberCH). Any other value, including the empty string returned when no
    ''' shipper row is found, skips both branches in every lookup.
    ''' </summary>
    Private strPackageIDCH As String
    ''' <summary>
    ''' Set to True by ScanPrintLabel when it ends in an exception.
    ''' </summary>
    Private bScanPrintFailed As Boolean

#Region "FORM LOAD"
    ''' <summary>
    ''' The mode is fetched before the caption is chosen and before the grid is loaded, since every
    ''' later lookup branches on it.
    ''' </summary>
    Private Sub frmScanPrint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = frmMenu.Icon
        lblShipingDate.Text = ShippingDate
        lblReprint.Visible = False
        strPackageIDCH = GetPackageIDCH()
        If strPackageIDCH = "0" Then
            lblScanID.Text = "REFERENCE NO"
        ElseIf strPackageIDCH = "1" Then
            lblScanID.Text = "PACKAGE ID"
        End If
        ' Stays hidden until ScanPrintLabel finds the scanned package's tracking number and shows
        ' it.
        lblTrackingNO.Visible = False
        'SET HEAD FDGV AUTOSIZE COLUMN MODE
        Dim RowStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        RowStyle.Font = New Font("Arial", 10, FontStyle.Bold)
        dgvScanData.ColumnHeadersDefaultCellStyle = RowStyle
        dgvScanData.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvScanData.ScrollBars = ScrollBars.Both
        'LOAD LOAD DATA
        Call GetShipmentInfo()
        lblScanNo.Text = "0"
    End Sub
#End Region

#Region "FORM EVENT"

    Private Sub txtScanID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtScanID.KeyDown
        Dim strScanValue As String = ""
        Dim bIsScanValueExist As Boolean = False
        Dim intScanValueIndex As Integer = 0

        ' Only Enter triggers a lookup, so the box is processed as one complete value.
        If e.KeyCode = Keys.Enter Then
            txtScanID.CharacterCasing = CharacterCasing.Upper
            ' Normal scan path: the value must be in the grid and still unscanned in the database
            ' before anything prints.
            If chkReprint.Checked = False Then
                'CHECK SCAN ID
                For Each row As DataGridViewRow In dgvScanData.Rows
                    If strPackageIDCH = "0" Then
                        strScanValue = row.Cells(2).Value
                    ElseIf strPackageIDCH = "1" Then
                        strScanValue = row.Cells(1).Value
                    End If
                    If txtScanID.Text = strScanValue Then
                        bIsScanValueExist = True
                        intScanValueIndex = row.Index
                        Exit For
                    End If
                Next
                'CHECK DATA
                'CHECK DUPLICATE SCAN LOG
                Dim intScanCnt As Integer = 0
                Dim strSQL As String = ""
                Dim clsDB As YSHIPDB = New YSHIPDB(True)
                Dim rs As ADODB.Recordset = Nothing
                Dim clsCom As clsCommonFuntions = New clsCommonFuntions


                Try
                    clsDB.ConnectLocalDB()
                    ' Recounts against the database, with the same filters as the grid load, the
                    ' unscanned packages matching the typed value. This catches packages logged by
                    ' another workstation after the grid was filled.
                    strSQL = "SELECT count(*) as ScanCount FROM ShipmentT WITH (NOLOCK)  " _
                    & " INNER JOIN PackageT ON PackageT.ShipmentID = ShipmentT.ShipmentID   " _
                    & " INNER JOIN ShipperT ON ShipmentT.ShipperCH = ShipperT.ShipperCH   " _
                    & " WHERE PackageT.PackageID NOT IN (SELECT distinct PackageID FROM ScanLogT)   " _
                    & " AND ShipmentT.ShipperID  =^^" & ShipperID & "^^ " _
                    & " AND ShipmentT.ShipDateCH= ^^" & clsCom.convertDateString(ShippingDate, DateFormat, "yyyyMMdd") & "^^" _
                    & " AND PackageT.GrossWeightFL > 0   "
                    If strPackageIDCH = "0" Then
                        ' The typed value is escaped by SqlLiteralText before being placed between
                        ' the ^^ markers.
                        strSQL = strSQL & " AND ShipmentT.ReferenceNumberCH = ^^" & SqlLiteralText(txtScanID.Text) & "^^"
                    ElseIf strPackageIDCH = "1" Then
                        strSQL = strSQL & " AND PackageT.PackageNumberCH = ^^" & SqlLiteralText(txtScanID.Text) & "^^"
                    End If
                    strSQL = gCheckSQL(strSQL)
                    If gADOMakeRecordset(clsDB.cDB, rs, strSQL, False, False) Then
                        With rs
                            If Not (.BOF And .EOF) Then
                                intScanCnt = gCheckNullNumeric(!ScanCount)
                            End If
                            .Close()
                        End With
                        rs = Nothing
                    End If
                Catch Ex As Exception
                    MsgBox(Ex.Message)
                    Call basStandard.WriteErrorLog("frmScanPrint", "txtScanID_KeyDown", 0, gCheckNull(Ex.Message), gCheckNull(Ex.StackTrace), WSIDCH, "", clsDB)
                Finally
                    If Not clsDB Is Nothing Then
                        clsDB.Disconnect()
                    End If
                    clsDB = Nothing
                End Try
                ' Three outcomes follow: no grid match; a grid match the database no longer counts
                ' as unscanned, whose row is dropped and counted; or a live match, which prints.
                ' If the count query threw, intScanCnt stays 0, so a grid match takes the second
                ' branch.
                If Not bIsScanValueExist Then
                    MessageBox.Show("There is no data.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtScanID.Select()
                ElseIf intScanCnt = 0 Then
                    MessageBox.Show("There is no data." & vbLf & "Someone has scanned this package.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    dgvScanData.Rows.RemoveAt(intScanValueIndex)
                    ' A String plus an Integer is numeric addition here, so a counter of "4"
                    ' becomes 5. Packages found already scanned elsewhere are counted too.
                    lblScanNo.Text = lblScanNo.Text.ToString + 1
                    txtScanID.Clear()
                Else
                    ' Reset before each print because ScanPrintLabel only ever sets it. On failure
                    ' the row, counter and typed text are left as they are, so the operator can
                    ' press Enter again.
                    bScanPrintFailed = False
                    Call ScanPrintLabel(intScanValueIndex)
                    If bScanPrintFailed Then Exit Sub
                    dgvScanData.Rows.RemoveAt(intScanValueIndex)
                    lblScanNo.Text = lblScanNo.Text.ToString + 1
                    txtScanID.Clear()
                End If
            Else
                ' The reprint path ignores the grid and looks the value up among packages already
                ' in ScanLogT.
                Call ScanReprintLabel()
                txtScanID.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only toggles the banner; the key handler reads the check box itself on each Enter.
    ''' </summary>
    Private Sub chkReprint_CheckedChanged(sender As Object, e As EventArgs) Handles chkReprint.CheckedChanged
        If chkReprint.Checked = True Then
            lblReprint.Visible = True
        Else
            lblReprint.Visible = False
        End If
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

    Private Sub frmScanPrint_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub
#End Region

#Region "FORM FUNCTION"

    'OTHER FUNCTION
    Private Function SqlLiteralText(ByVal strValue As String) As String
        ' Nothing becomes the empty string. Single quotes are doubled, and each caret is replaced
        ' by an expression that closes the ^^-marked literal, concatenates a CHAR value and
        ' reopens the literal, so carets in the value cannot form a ^^ marker.
        If strValue Is Nothing Then Return ""
        Return strValue.Replace("'", "''").Replace("^", "^^+CHAR(94)+^^")
    End Function

    ''' <summary>
    ''' Returns the first matching ShipperT row's PackageIDCH as a whole-number string; a stored 1
    ''' gives "1". With no row, or after an exception, it returns the empty string.
    ''' </summary>
    Private Function GetPackageIDCH() As String
        Dim strPackageIDCH As String = ""
        Dim strSQL As String = ""
        Dim strWsMsg As String = ""
        Dim clsDB As YSHIPDB = New YSHIPDB(True)
        Dim rs As ADODB.Recordset = Nothing

        Try
            clsDB.ConnectLocalDB()
            strSQL = "SELECT * FROM ShipperT "
            strSQL = strSQL & "WHERE ShipperID = ^^" & ShipperID & "^^ "
            strSQL = gCheckSQL(strSQL)
            If gADOMakeRecordset(clsDB.cDB, rs, strSQL, False, False) Then
                With rs
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        ' CInt drops any decimal form before CStr, so the result compares cleanly
                        ' against "0" and "1".
                        strPackageIDCH = CStr(CInt(gCheckNullNumeric(!PackageIDCH)))
                    End If
                    .Close()
                End With
                rs = Nothing
            End If
        Catch Ex As Exception
            MsgBox(Ex.Message)
            Call basStandard.WriteErrorLog("frmScanPrint", "GetPackageIDCH", 0, gCheckNull(Ex.Message), gCheckNull(Ex.StackTrace), WSIDCH, strWsMsg, clsDB)
        Finally
            If Not clsDB Is Nothing Then
                clsDB.Disconnect()
            End If
            clsDB = Nothing
        End Try
        Return strPackageIDCH
    End Function


    ''' <summary>
    ''' Rebuilds the grid with each package for this shipper and ship date that has gross weight
    ''' above zero and no ScanLogT row. Rows are ordered by shipment and then tracking number, and
    ''' the order and piece totals are filled from them.
    ''' </summary>
    Private Sub GetShipmentInfo()
        Dim strSQL As String = ""
        Dim strWsMsg As String = ""
        Dim clsDB As YSHIPDB = New YSHIPDB(True)
        Dim rs As ADODB.Recordset = Nothing
        Dim clsCom As clsCommonFuntions = New clsCommonFuntions
        Dim strOrderNo As String = ""
        Dim intCountOrder As Integer = 0
        Dim intCountPiece As Integer = 0
        Dim strShipmentCHCur As String = ""

        'CLEAR DATAGRIDVIEW
        dgvScanData.Rows.Clear()
        'GET NOT SCANNED SHIPMENT LIST
        Try
            clsDB.ConnectLocalDB()
            strSQL = "SELECT PackageT.PackageNumberCH, ShipmentT.ReferenceNumberCH, ShipmentT.ShipmentCH " _
            & " FROM ShipmentT WITH (NOLOCK)  " _
            & " INNER JOIN PackageT ON PackageT.ShipmentID = ShipmentT.ShipmentID   " _
            & " INNER JOIN ShipperT ON ShipmentT.ShipperCH = ShipperT.ShipperCH   " _
            & " INNER JOIN BranchT ON ShipperT.BranchID = BranchT.BranchID   " _
            & " WHERE PackageT.PackageID NOT IN (SELECT distinct PackageID FROM ScanLogT)   " _
            & " AND ShipmentT.ShipperID  =^^" & ShipperID & "^^ " _
            & " AND ShipmentT.ShipDateCH= ^^" & clsCom.convertDateString(ShippingDate, DateFormat, "yyyyMMdd") & "^^" _
            & " AND PackageT.GrossWeightFL > 0   " _
            & " ORDER BY ShipmentT.ShipmentID, PackageT.TrackingNumberCH   "
            strSQL = gCheckSQL(strSQL)
            If gADOMakeRecordset(clsDB.cDB, rs, strSQL, False, False) Then
                With rs
                    If Not (.BOF And .EOF) Then
                        Dim strNO As String
                        .MoveFirst()
                        Do While Not .EOF
                            ' Running sequence number padded to five digits: the first row is
                            ' "00001" and the thirteenth "00013".
                            strNO = String.Format("{0:00000}", intCountPiece + 1)
                            ' This column order fixes the indexes the rest of the form reads: 1
                            ' package number, 2 reference number, 3 shipment code.
                            dgvScanData.Rows.Add(strNO, gCheckNull(!PackageNumberCH), gCheckNull(!ReferenceNumberCH), gCheckNull(!ShipmentCH))
                            'COUNT QTY
                            intCountPiece = intCountPiece + 1
                            'COUNT ORDER (SHIPMENT GROUP)
                            If strShipmentCHCur <> gCheckNull(!ReferenceNumberCH) Then
                                ' Counts changes of reference number between consecutive rows.
                                ' References A, A, B give 2 orders and 3 pieces. Rows are sorted
                                ' by shipment, so one shipment's packages sit together.
                                intCountOrder = intCountOrder + 1
                                strShipmentCHCur = gCheckNull(!ReferenceNumberCH)
                            End If
                            .MoveNext()
                        Loop

                    End If
                    .Close()
                End With
                rs = Nothing
            End If
            'SHOW ORDER AND QTY INFO IN FORM
            lblOrderNo.Text = intCountOrder.ToString
            lblPcsNo.Text = intCountPiece.ToString
        Catch Ex As Exception
            MsgBox(Ex.Message)
            Call basStandard.WriteErrorLog("frmScanPrint", "GetPackageIDCH", 0, gCheckNull(Ex.Message), gCheckNull(Ex.StackTrace), WSIDCH, strWsMsg, clsDB)
        Finally
            If Not clsDB Is Nothing Then
                clsDB.Disconnect()
            End If
            clsDB = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Prints the label for the grid row at the given index and then logs the scan. The row is
    ''' identified by its package number and reference number together. Any exception, whether in
    ''' the report, the lookup or the insert, sets bScanPrintFailed.
    ''' </summary>
    Private Sub ScanPrintLabel(ByVal intPrintLineIndex As Integer)
        Dim strSQL As String = ""
        Dim strWsMsg As String = ""
        Dim clsDB As YSHIPDB = New YSHIPDB(True)
        Dim rs As ADODB.Recordset = Nothing
        Dim clsCom As clsCommonFuntions = New clsCommonFuntions


        'PRINT LABEL
        Try
            clsDB.ConnectLocalDB()

            'PRINT LABEL
            Dim LTTrackingLabelViewer As frmLTTrackingLabelViewer
            Dim LTTrackingRpt As New GrapeCity.ActiveReports.SectionReport()
            ' The layout path is relative, so it resolves against the process's current working
            ' directory.
            Dim fileReader As XmlTextReader = New XmlTextReader("Rpt\rptLTTrackingLabelForUSB.rpx")
            Dim intStartCount As Integer
            intStartCount = 1

            strSQL = "SELECT "
            strSQL = strSQL & "  ShipmentT.*  "
            strSQL = strSQL & " ,PackageT.*  "
            strSQL = strSQL & " ,(SELECT COUNT(*) FROM PackageT WHERE ShipmentID = ShipmentT.ShipmentID) AS PieceCount  "
            strSQL = strSQL & " , BranchT.BranchNameCH AS BranchName "
            'FOR GET DEPARTURE CODE
            strSQL = strSQL & " , BranchT.DefaultDepartureCH AS DefDepartureCode "
            strSQL = strSQL & " , rTrim(ShipperT.PortOfLoadingCH) AS DepartureCode  "
            ' The start count is written into the query as a constant column, so each report row
            ' carries it.
            strSQL = strSQL & " , " & intStartCount & " AS intStartCount  "
            '2008/1/17 add label string by client request
            strSQL = strSQL & " , BranchT.LabelString1CH  "
            strSQL = strSQL & " , BranchT.LabelString2CH  "
            strSQL = strSQL & " , BranchT.LabelString3CH  "


            strSQL = strSQL & " FROM ShipmentT WITH (NOLOCK)  "
            strSQL = strSQL & " INNER JOIN PackageT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "

            strSQL = strSQL & " INNER JOIN ShipperT ON ShipmentT.ShipperCH = ShipperT.ShipperCH   "
            strSQL = strSQL & " INNER JOIN BranchT ON ShipperT.BranchID = BranchT.BranchID   "
            ' The same unscanned filter as the grid. A package logged in the meantime yields no
            ' report rows.
            strSQL = strSQL & " WHERE PackageT.PackageID NOT IN (SELECT distinct PackageID FROM ScanLogT)   "
            strSQL = strSQL & " AND ShipmentT.ShipperID  =^^" & ShipperID & "^^ "
            strSQL = strSQL & " AND ShipmentT.ShipDateCH = ^^" & clsCom.convertDateString(ShippingDate, DateFormat, "yyyyMMdd") & "^^ "
            strSQL = strSQL & " AND PackageT.PackageNumberCH = ^^" & SqlLiteralText(dgvScanData.Rows(intPrintLineIndex).Cells(1).Value.ToString) & "^^ "
            strSQL = strSQL & " AND ShipmentT.ReferenceNumberCH = ^^" & SqlLiteralText(dgvScanData.Rows(intPrintLineIndex).Cells(2).Value.ToString) & "^^ "
            strSQL = strSQL & " ORDER BY ShipmentT.ShipmentID, PackageT.TrackingNumberCH   "

            strSQL = gCheckSQL(strSQL)
            Dim ldataSource As New GrapeCity.ActiveReports.Data.SqlDBDataSource
            ' The report opens its own connection from this connection string rather than using
            ' clsDB.cDB.
            ldataSource.ConnectionString = clsDB.ConnectionStringForAR
            ldataSource.SQL = strSQL

            LTTrackingRpt.LoadLayout(fileReader)
            fileReader.Close()
            LTTrackingRpt.DataSource = ldataSource
            LTTrackingLabelViewer = New frmLTTrackingLabelViewer()
            ' The report and thermal printer driver are handed to the viewer before Run is called;
            ' the order here is kept as written.
            LTTrackingLabelViewer.PrintReport(LTTrackingRpt, LThermalDriver, "")
            LTTrackingRpt.Run()

            'GET SHIPMENT Shipment ID FOR UPDATE SCAN LOG
            strSQL = "SELECT PackageT.PackageID ,PackageT.TrackingNumberCH "
            strSQL = strSQL & " FROM PackageT WITH (NOLOCK)  "
            strSQL = strSQL & " INNER JOIN ShipmentT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "
            strSQL = strSQL & " WHERE ShipmentT.ShipperID  =^^" & ShipperID & "^^ "
            strSQL = strSQL & " AND PackageT.PackageNumberCH = ^^" & SqlLiteralText(dgvScanData.Rows(intPrintLineIndex).Cells(1).Value.ToString) & "^^ "
            strSQL = strSQL & " AND ShipmentT.ReferenceNumberCH = ^^" & SqlLiteralText(dgvScanData.Rows(intPrintLineIndex).Cells(2).Value.ToString) & "^^ "
            strSQL = strSQL & " AND ShipmentT.ShipDateCH = ^^" & clsCom.convertDateString(ShippingDate, DateFormat, "yyyyMMdd") & "^^ "

            strSQL = gCheckSQL(strSQL)
            If gADOMakeRecordset(clsDB.cDB, rs, strSQL, False, False) Then
                With rs
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        lblTrackingNO.Visible = True
                        lblTrackingNO.Text = gCheckNull(!TrackingNumberCH)
                        ' Logs the PackageID, a 14-digit local time stamp in yyyyMMddHHmmss form,
                        ' the workstation name twice and the server time. If the lookup returns no
                        ' rows, nothing is inserted and no failure is flagged, so the caller still
                        ' removes the grid row.
                        strSQL = "INSERT INTO ScanLogT (PackageID, ScanTimeCH,ClientNameCH,LogNameCH,LastUpdateDT) VALUES("
                        strSQL = strSQL & "^^" & gCheckNullNumeric(!PackageID) & "^^, ^^" & System.DateTime.Now.ToString("yyyyMMddHHmmss") & "^^  ,^^" & WSIDCH & "^^,"
                        strSQL = strSQL & "^^" & WSIDCH & "^^, getDate()) "
                        strSQL = gCheckSQL(strSQL)
                        clsDB.cDB.Execute(strSQL)
                    End If
                    .Close()
                End With
                rs = Nothing
            End If
        Catch Ex As Exception
            MsgBox(Ex.Message)
            Call basStandard.WriteErrorLog("frmScanPrint", "ScanPrintLabel", 0, gCheckNull(Ex.Message), gCheckNull(Ex.StackTrace), WSIDCH, strWsMsg, clsDB)
            bScanPrintFailed = True
        Finally
            If Not clsDB Is Nothing Then
                clsDB.Disconnect()
            End If
            clsDB = Nothing
        End Try
    
    End Sub

    ''' <summary>
    ''' Finds a package that already has ScanLogT rows by the typed value and current mode, keeping
    ''' only the first row in shipment and tracking order. In mode "0" it opens the reprint dialog;
    ''' in mode "1" it reprints the label and logs it again.
    ''' </summary>
    Private Sub ScanReprintLabel()
        Dim strSQL As String = ""
        Dim strWsMsg As String = ""
        Dim clsDB As YSHIPDB = New YSHIPDB(True)
        Dim rs As ADODB.Recordset = Nothing
        Dim clsCom As clsCommonFuntions = New clsCommonFuntions
        Dim intPackageID As Integer = 0
        Dim strReferenceNo As String = ""
        Dim strPackageNo As String = ""


        'PRINT LABEL
        Try
            clsDB.ConnectLocalDB()

            'SCAN CONFIRM
            strSQL = "SELECT * FROM ShipmentT WITH (NOLOCK)  " _
                    & " INNER JOIN PackageT ON PackageT.ShipmentID = ShipmentT.ShipmentID   " _
                    & " INNER JOIN ShipperT ON ShipmentT.ShipperCH = ShipperT.ShipperCH   " _
                    & " INNER JOIN BranchT ON ShipperT.BranchID = BranchT.BranchID   " _
                    & " WHERE PackageT.PackageID IN (SELECT distinct PackageID FROM ScanLogT)   " _
                    & " AND ShipmentT.ShipperID  =^^" & ShipperID & "^^ " _
                    & " AND ShipmentT.ShipDateCH= ^^" & clsCom.convertDateString(ShippingDate, DateFormat, "yyyyMMdd") & "^^" _
                    & " AND PackageT.GrossWeightFL > 0   "
            If strPackageIDCH = "0" Then
                strSQL = strSQL & " AND ShipmentT.ReferenceNumberCH = ^^" & SqlLiteralText(txtScanID.Text) & "^^"
            ElseIf strPackageIDCH = "1" Then
                strSQL = strSQL & " AND PackageT.PackageNumberCH = ^^" & SqlLiteralText(txtScanID.Text) & "^^"
            End If
            strSQL = strSQL & " ORDER BY ShipmentT.ShipmentID, PackageT.TrackingNumberCH   "

            strSQL = gCheckSQL(strSQL)
            If gADOMakeRecordset(clsDB.cDB, rs, strSQL, False, False) Then
                With rs
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        strReferenceNo = gCheckNull(!ReferenceNumberCH)
                        strPackageNo = gCheckNull(!PackageNumberCH)
                        intPackageID = gCheckNullNumeric(!PackageID)
                    End If
                    .Close()
                End With
                rs = Nothing
            End If
            'CHECK HAS DATA
            If strReferenceNo = "" Then
                MessageBox.Show("There is no data.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf strPackageIDCH = "0" Then
                'REYPRINT AWB & INVOCE BY AWB
                Dim frs As New frmReprint
                frs.mstrReferenceNumber = strReferenceNo
                Dim result As DialogResult = frs.ShowDialog()
            ElseIf strPackageIDCH = "1" Then
                'REPRINT LABEL
                Dim LTTrackingLabelViewer As frmLTTrackingLabelViewer
                Dim LTTrackingRpt As New GrapeCity.ActiveReports.SectionReport()
                Dim fileReader As XmlTextReader = New XmlTextReader("Rpt\rptLTTrackingLabelForUSB.rpx")
                Dim intStartCount As Integer
                intStartCount = 1


                strSQL = "SELECT "
                strSQL = strSQL & "  ShipmentT.*  "
                strSQL = strSQL & " ,PackageT.*  "
                strSQL = strSQL & " ,(SELECT COUNT(*) FROM PackageT WHERE ShipmentID = ShipmentT.ShipmentID) AS PieceCount  "
                strSQL = strSQL & " , BranchT.BranchNameCH AS BranchName "
                'FOR GET DEPARTURE CODE
                strSQL = strSQL & " , BranchT.DefaultDepartureCH AS DefDepartureCode "
                strSQL = strSQL & " , rTrim(ShipperT.PortOfLoadingCH) AS DepartureCode  "
                ' PrintCnt counts this package's ScanLogT rows. The insert below comes after the
                ' report is run, so each reprint adds one row for the package.
                strSQL = strSQL & " ,(SELECT COUNT(*) FROM ScanLogT WHERE PackageID = PackageT.PackageID) AS PrintCnt  "
                strSQL = strSQL & " , " & intStartCount & " AS intStartCount  "
                '2008/1/17 add label string by client request
                strSQL = strSQL & " , BranchT.LabelString1CH  "
                strSQL = strSQL & " , BranchT.LabelString2CH  "
                strSQL = strSQL & " , BranchT.LabelString3CH  "


                strSQL = strSQL & " FROM ShipmentT "
                strSQL = strSQL & " INNER JOIN PackageT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "
                strSQL = strSQL & " INNER JOIN ShipperT ON ShipmentT.ShipperCH = ShipperT.ShipperCH   "
                strSQL = strSQL & " INNER JOIN BranchT ON ShipperT.BranchID = BranchT.BranchID   "
                ' Mirrors the lookup above, so only already-logged packages can be reprinted.
                strSQL = strSQL & " WHERE PackageT.PackageID IN (SELECT distinct PackageID FROM ScanLogT)   "
                strSQL = strSQL & " AND ShipmentT.ShipperID  =^^" & ShipperID & "^^ "
                strSQL = strSQL & " AND ShipmentT.ShipDateCH = ^^" & clsCom.convertDateString(ShippingDate, DateFormat, "yyyyMMdd") & "^^ "
                strSQL = strSQL & " AND PackageT.PackageNumberCH = ^^" & SqlLiteralText(strPackageNo) & "^^ "
                strSQL = strSQL & " AND ShipmentT.ReferenceNumberCH = ^^" & SqlLiteralText(strReferenceNo) & "^^ "
                strSQL = strSQL & " ORDER BY ShipmentT.ShipmentID, PackageT.TrackingNumberCH   "

                strSQL = gCheckSQL(strSQL)
                Dim ldataSource As New GrapeCity.ActiveReports.Data.SqlDBDataSource
                ldataSource.ConnectionString = clsDB.ConnectionStringForAR
                ldataSource.SQL = strSQL

                LTTrackingRpt.LoadLayout(fileReader)
                fileReader.Close()
                LTTrackingRpt.DataSource = ldataSource
                LTTrackingLabelViewer = New frmLTTrackingLabelViewer()
                LTTrackingLabelViewer.PrintReport(LTTrackingRpt, LThermalDriver, "")
                LTTrackingRpt.Run()

                ' Records the reprint as another ScanLogT row, using the PackageID taken from the
                ' lookup.
                strSQL = "INSERT INTO ScanLogT (PackageID, ScanTimeCH,ClientNameCH,LogNameCH,LastUpdateDT) VALUES("
                strSQL = strSQL & "^^" & intPackageID & "^^, ^^" & System.DateTime.Now.ToString("yyyyMMddHHmmss") & "^^  ,^^" & WSIDCH & "^^,"
                strSQL = strSQL & "^^" & WSIDCH & "^^, getDate()) "
                strSQL = gCheckSQL(strSQL)
                clsDB.cDB.Execute(strSQL)
            End If
        Catch Ex As Exception
            MsgBox(Ex.Message)
            Call basStandard.WriteErrorLog("frmScanPrint", "ScanReprintLabel", 0, gCheckNull(Ex.Message), gCheckNull(Ex.StackTrace), WSIDCH, strWsMsg, clsDB)
        Finally
            If Not clsDB Is Nothing Then
                clsDB.Disconnect()
            End If
            clsDB = Nothing
        End Try

    End Sub

    Private Sub txtScanID_TextChanged(sender As Object, e As EventArgs) Handles txtScanID.TextChanged

    End Sub

#End Region


End Class

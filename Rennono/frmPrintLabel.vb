Imports YSHIPDB_Common

Public Class frmPrintLabel

    ''' <summary>
    ''' Sets up the form on open: it copies the menu icon, shows the shipper, applies the shared
    ''' date format and arranges the print-mode radio buttons by LabelType.
    ''' </summary>
    Private Sub frmPrintLabel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Icon = frmMenu.Icon
        lblShipper.Text = ShipperInfo
        dtpShippingDate.CustomFormat = DateFormat
        dtpShippingDate.Focus()

        ' ShippingDate is shared state that is written here and again on each print click, so
        ' other screens see the date in the picker at that moment.
        ShippingDate = dtpShippingDate.Text
        ' Defaults the return target to the menu. FormClosing reads FormerPage to pick the next
        ' screen, and lblNote is what switches it to the search screen.
        FormerPage = scrMenu

        ' With LabelType "0" both modes are offered, with scan in the upper slot and batch below
        ' it. With "1" the scan option is hidden, batch moves into the upper slot and is
        ' pre-checked, so btnPrint_Click takes the laser path. Any other value leaves the designer
        ' layout as it is.
        If LabelType = "0" Then
            rdoScanPrint.Visible = True
            rdoScanPrint.Location = New Point(320, 158)
            rdoBatchPrint.Location = New Point(320, 212)
        ElseIf LabelType = "1" Then
            rdoScanPrint.Visible = False
            rdoBatchPrint.Location = New Point(320, 158)
            rdoBatchPrint.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Selects the date picker when it receives focus.
    ''' </summary>
    Private Sub dtpShippingDate_GotFocus(sender As Object, e As EventArgs)
        dtpShippingDate.Select()
    End Sub

    ''' <summary>
    ''' Collects the shipper's unprinted packages for the chosen date and gives tracking numbers to
    ''' those still lacking one. It then hands the comma-separated PackageID list to the print path
    ''' picked by LabelType and the radio buttons.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim intPkgID As Integer = 0
        Dim cDB As YSHIPDB_Common.YSHIPDB = New YSHIPDB_Common.YSHIPDB(True)
        Dim rsGet As ADODB.Recordset = Nothing
        Dim strPkgID As String = ""
        Dim objCommonFunc As New clsCommonFuntions
        Dim blnPreview As Boolean = chkPreview.Checked
        ' Set when the first query returns no rows. It skips tracking-number assignment and makes
        ' the batch paths show "There is no data." instead of printing.
        Dim blnError As Boolean = False

        ShippingDate = dtpShippingDate.Text

        ' Disables the form while database work runs, so a second click cannot start an
        ' overlapping batch. The early exit, the exception handler and the normal end each
        ' re-enable it.
        Me.Enabled = False

        Try
            ' Exit Sub here still runs the Finally block, so Disconnect is reached on this path
            ' too.
            If basRennoNo.GetConfigValue("net", "NetworkUsae", "value") = "0" Then
                MsgBox("There is no network connection.")
                Me.Enabled = True
                Exit Sub
            End If

            cDB.ConnectLocalDB()

            '----------------------------------------
            '   Get all PackageID for print by batch
            '----------------------------------------
            '   Select PackageID that has not printd yet
            Dim strSQL As String = "SELECT PackageT.PackageID"
            ' A package counts as unprinted when no ScanLogT row carries its PackageID. The batch
            ' print methods insert those rows after a real print, which removes the packages from
            ' this set on the next click.
            strSQL = strSQL & " FROM PackageT WITH (NOLOCK)  "
            strSQL = strSQL & " INNER JOIN ShipmentT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "
            strSQL = strSQL & " WHERE PackageT.PackageID NOT IN (SELECT distinct PackageID FROM ScanLogT)   "
            strSQL = strSQL & " AND ShipmentT.ShipperID  =^^" & ShipperID & "^^ "
            ' The picker text is converted from DateFormat to yyyyMMdd so it can be compared with
            ' ShipDateCH.
            strSQL = strSQL & " AND ShipmentT.ShipDateCH= ^^" & objCommonFunc.convertDateString(dtpShippingDate.Text, DateFormat, "yyyyMMdd") & "^^"
            strSQL = strSQL & " ORDER BY ShipmentT.ShipmentID, PackageT.TrackingNumberCH   "
            ' Every statement in this file goes through DBCONN.gCheckSQL before it is run, and the
            ' ^^ markers are written around literal values throughout.
            strSQL = DBCONN.gCheckSQL(strSQL)
            If DBCONN.gADOMakeRecordset(cDB.cDB, rsGet, strSQL, False, False) = True Then
                With rsGet
                    If .BOF And .EOF Then
                    Else
                        ' RecordCount is used as the row count so that the last row, at index
                        ' RecordCount - 1, is written without a trailing comma. Example: IDs 10,
                        ' 11 and 12 give intPkgID 3. Rows 0 and 1 append "10," and "11,", and row
                        ' 2 appends "12", which gives "10,11,12" for the IN clauses of the print
                        ' methods.
                        intPkgID = .RecordCount
                        Dim i As Integer = 0
                        .MoveFirst()
                        Do While .EOF = False

                            If i <> intPkgID - 1 Then
                                strPkgID = strPkgID & DBCONN.gCheckNullNumeric(.Fields("PackageID")).ToString & ","
                            Else
                                strPkgID = strPkgID & DBCONN.gCheckNullNumeric(.Fields("PackageID")).ToString
                            End If

                            i = i + 1
                            .MoveNext()
                        Loop
                    End If
                    .Close()
                End With
            End If
            rsGet = Nothing

            If intPkgID = 0 Then
                blnError = True
            End If

            If Not blnError Then
                'Get only TrackingNo = ""
                strSQL = "SELECT PackageT.PackageID "
                strSQL = strSQL & " FROM PackageT WITH (NOLOCK)  "
                strSQL = strSQL & " INNER JOIN ShipmentT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "
                strSQL = strSQL & " WHERE PackageT.PackageID NOT IN (SELECT distinct PackageID FROM ScanLogT)   "
                ' Uses the same filter as the first query plus an empty TrackingNumberCH, so this
                ' set is a subset of strPkgID. Those packages stay in the list and print with the
                ' numbers assigned below.
                strSQL = strSQL & " AND PackageT.TrackingNumberCH  =^^" & String.Empty & "^^ "
                strSQL = strSQL & " AND ShipmentT.ShipperID  =^^" & ShipperID & "^^ "
                strSQL = strSQL & " AND ShipmentT.ShipDateCH= ^^" & objCommonFunc.convertDateString(dtpShippingDate.Text, DateFormat, "yyyyMMdd") & "^^"
                strSQL = strSQL & " ORDER BY ShipmentT.ShipmentID, PackageT.TrackingNumberCH   "
                strSQL = DBCONN.gCheckSQL(strSQL)
                If DBCONN.gADOMakeRecordset(cDB.cDB, rsGet, strSQL, False, False) = True Then
                    With rsGet
                        If .BOF And .EOF Then
                        Else
                            ' intPkgID is overwritten with the count of packages that need
                            ' numbers. From here on it no longer equals the length of strPkgID,
                            ' but blnError has already been decided.
                            intPkgID = .RecordCount

                            ' GetTrackingNos is asked for exactly that many numbers. The loop
                            ' indexes the returned array from 0 in recordset order, so the Nth
                            ' package lacking a number receives element N-1.
                            Dim strTmpTrackingNo() As String = objCommonFunc.GetTrackingNos(cDB.cDB, intPkgID)
                            'Create TrackingNo
                            'Get only TrackingNo = ""
                            Dim i As Integer = 0
                            Try
                                ' All updates share one transaction. If any UPDATE fails,
                                ' RollbackTrans undoes the numbers already written and the
                                ' exception is rethrown to the outer handler, so nothing is
                                ' printed.
                                cDB.cDB.BeginTrans()
                                .MoveFirst()
                                Do While .EOF = False
                                    strSQL = "UPDATE PackageT SET TrackingNumberCH ='" & strTmpTrackingNo(i) & "' WHERE PackageID =" & DBCONN.gCheckNullNumeric(.Fields("PackageID"))
                                    cDB.cDB.Execute(strSQL)
                                    i = i + 1
                                    .MoveNext()
                                Loop
                                cDB.cDB.CommitTrans()
                            Catch ex As Exception
                                cDB.cDB.RollbackTrans()
                                Throw
                            End Try
                        End If
                        .Close()
                    End With
                End If
                rsGet = Nothing
            End If
        Catch ex As Exception
            ' Re-enables the form before rethrowing, because the Enabled = True after the Try
            ' block is skipped on an exception. The error then propagates out of the click
            ' handler.
            Me.Enabled = True
            Throw
        Finally
            ' Disconnect runs on success, on error and on the early no-network exit.
            If cDB IsNot Nothing Then
                cDB.Disconnect()
            End If
            cDB = Nothing
        End Try

        Me.Enabled = True

        ' Dispatch happens after the connection is closed, and each print method opens its own
        ' connection.
        If LabelType = "0" Then
            If rdoScanPrint.Checked = True Then
                ' The scan path opens frmScanPrint modally whether or not blnError is set, because
                ' it does not use the package list.
                Dim frmScanPrint As New frmScanPrint

                frmScanPrint.ShowDialog()

            ElseIf rdoBatchPrint.Checked = True Then
                If blnError = True Then
                    MessageBox.Show("There is no data.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Thermal batch printing uses a fixed start position of 1 inside
                    ' BatchThermalPrint.
                    BatchThermalPrint(strPkgID, chkPreview.Checked)
                End If
            End If

        ElseIf LabelType = "1" Then
            If blnError = True Then
                MessageBox.Show("There is no data.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' The Position read from this dialog becomes the intStartCount column of the laser
                ' label query.
                Dim frmChoosePrintStartPosition As New frmChoosePrintStartPosition
                frmChoosePrintStartPosition.ShowDialog()

                If frmChoosePrintStartPosition.btnOK.DialogResult = Windows.Forms.DialogResult.OK Then
                    BatchLaserPrint(frmChoosePrintStartPosition.Position, strPkgID, chkPreview.Checked)
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Returns to the shipment search screen through FormClosing.
    ''' </summary>
    Private Sub lblNote_Click(sender As Object, e As EventArgs) Handles lblNote.Click
        FormerPage = scrShipmentSearch
        Me.Close()
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        FormerPage = scrMenu
        Me.Close()
    End Sub

    Private Sub llbMenuLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbMenuLink.LinkClicked
        FormerPage = scrMenu
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the screen named by FormerPage as this form closes. Any other FormerPage value shows
    ''' nothing.
    ''' </summary>
    Private Sub frmPrintLabel_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Select Case FormerPage
            Case scrShipmentSearch
                frmShipmentSearch.Show()
            Case scrMenu
                frmMenu.Show()
        End Select

    End Sub

    ''' <summary>
    ''' Prints or previews laser tracking labels for the given packages, using the
    ''' rptLTTrackingLabelJPN layout bound to a SQL data source, and logs printed packages in
    ''' ScanLogT. strPkgID is pasted into IN (...), so it must be a non-empty comma-separated list
    ''' of numbers.
    ''' </summary>
    Friend Sub BatchLaserPrint(ByVal intPosition As Integer, ByVal strPkgID As String, ByVal blnPreview As Boolean)
        Dim strSQL As String = ""
        Dim strLogMsg As String = ""
        Dim cDB As YSHIPDB_Common.YSHIPDB = New YSHIPDB_Common.YSHIPDB(True)
        Dim rsGet As ADODB.Recordset = Nothing
        Dim objCommonFunc As New clsCommonFuntions

        Try
            cDB.ConnectLocalDB()

            Dim rpt As New GrapeCity.ActiveReports.SectionReport
            ' The layout path is relative, so it resolves against the process working directory.
            Dim rptxml As New Xml.XmlTextReader("Rpt\rptLTTrackingLabelJPN.rpx")
            '-------------------------------------------------
            '  Get selected ShipmentINF
            '-------------------------------------------------
            strSQL = "SELECT "
            strSQL = strSQL & "  ShipmentT.*  "
            strSQL = strSQL & " ,PackageT.*  "
            ' PieceCount is the total package count of the row's shipment, not only the packages
            ' being printed. PrintCnt counts the package's existing ScanLogT rows.
            strSQL = strSQL & " ,(SELECT COUNT(*) FROM PackageT WHERE ShipmentID = ShipmentT.ShipmentID) AS PieceCount  "
            strSQL = strSQL & " , BranchT.BranchNameCH AS BranchName "
            strSQL = strSQL & " , BranchT.DefaultDepartureCH AS DefDepartureCode "
            strSQL = strSQL & " , rTrim(ShipperT.PortOfLoadingCH) AS DepartureCode  "
            strSQL = strSQL & " ,(SELECT COUNT(*) FROM ScanLogT WHERE PackageID = PackageT.PackageID) AS PrintCnt  "
            ' The start position is added as a constant column so that the report layout can read
            ' it from each row.
            strSQL = strSQL & " , " & intPosition & " AS intStartCount  "
            strSQL = strSQL & " , BranchT.LabelString1CH  "
            strSQL = strSQL & " , BranchT.LabelString2CH  "
            strSQL = strSQL & " , BranchT.LabelString3CH  "
            strSQL = strSQL & " FROM ShipmentT WITH (NOLOCK)  "
            strSQL = strSQL & " INNER JOIN PackageT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "
            ' The inner joins drop any package whose shipment has no matching ShipperT or BranchT
            ' row, so that package gets no label even though it is in strPkgID.
            strSQL = strSQL & " INNER JOIN ShipperT ON ShipmentT.ShipperCH = ShipperT.ShipperCH   "
            strSQL = strSQL & " INNER JOIN BranchT ON ShipperT.BranchID = BranchT.BranchID   "

            ' The ShipperID filter repeats the one used when the package list was built.
            strSQL = strSQL & " WHERE ShipmentT.ShipperID  =^^" & ShipperID & "^^ "
            strSQL = strSQL & " AND PackageT.PackageID IN (" & strPkgID & ") "
            strSQL = strSQL & " ORDER BY ShipmentT.ShipmentID, PackageT.TrackingNumberCH   "

            strSQL = DBCONN.gCheckSQL(strSQL)

            ' dataSource
            Dim ds As GrapeCity.ActiveReports.Data.SqlDBDataSource = New GrapeCity.ActiveReports.Data.SqlDBDataSource
            ' The report runs the query itself through ActiveReports' SqlDBDataSource, using the
            ' connection string supplied by the YSHIPDB object rather than the ADO connection.
            ds.ConnectionString = cDB.ConnectionStringForAR
            ds.SQL = strSQL

            ' The layout is read before the reader is closed and before DataSource is assigned.
            rpt.LoadLayout(rptxml)
            rptxml.Close()
            rpt.DataSource = ds

            Dim viewer As New frmLTTrackingLabelViewer

            Dim strLabel As String

            ' Paper size "0" selects Letter, and any other value selects A4.
            If LLeaserPaperSize = "0" Then
                strLabel = "Letter"
            Else
                strLabel = "A4"
            End If

            ' Preview runs the report and shows it with the package list attached. No ScanLogT
            ' rows are written on this path, so previewed packages are still selected as unprinted
            ' on the next click.
            If blnPreview = True Then
                rpt.Run()
                viewer.PackageIDs = strPkgID
                viewer.Name = "TRACKING LABEL"
                viewer.ShowReportWithEvent(rpt)
            Else
                ' PrintReport receives the report, the configured laser driver and the paper size
                ' before Run is called.
                viewer.PrintReport(rpt, LLeaserDriver, strLabel)
                rpt.Run()
                ' After printing, one ScanLogT row is inserted for each listed package of this
                ' shipper. Each row holds the local time as yyyyMMddHHmmss and WSIDCH as both
                ' client and log name. These rows exclude the packages from later batches and
                ' raise their PrintCnt.
                strSQL = "INSERT INTO ScanLogT (PackageID, ScanTimeCH,ClientNameCH,LogNameCH,LastUpdateDT) "
                strSQL = strSQL & "SELECT PackageT.PackageID, ^^" & Date.Now.ToString("yyyyMMddHHmmss") & "^^ ,^^" & WSIDCH & "^^,^^" & WSIDCH & "^^, getDate() "
                strSQL = strSQL & " FROM PackageT WITH (NOLOCK)  "
                strSQL = strSQL & " INNER JOIN ShipmentT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "

                strSQL = strSQL & " WHERE ShipmentT.ShipperID  =^^" & ShipperID & "^^ "
                strSQL = strSQL & " AND PackageT.PackageID IN (" & strPkgID & ") "

                strSQL = DBCONN.gCheckSQL(strSQL)
                cDB.cDB.Execute(strSQL)

            End If

        Catch ex As Exception
            ' Errors are shown and logged with the method's cDB instead of being rethrown, so
            ' btnPrint_Click continues normally after a failed print.
            MsgBox(ex.Message)
            Call WriteErrorLog("frmPrintLabel", "BatchLaserPrint", 0, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), WSIDCH, strLogMsg, cDB)
        Finally
            If cDB IsNot Nothing Then
                cDB.Disconnect()
            End If
            cDB = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as BatchLaserPrint but for the thermal printer. It uses the
    ''' rptLTTrackingLabelForUSB layout, the thermal driver and an empty paper-size string instead
    ''' of Letter or A4.
    ''' </summary>
    Friend Sub BatchThermalPrint(ByVal strPkgID As String, ByVal blnPreview As Boolean)
        ' This constant fills intStartCount, so thermal labels start at position 1.
        Dim intPosition As Integer = 1
        Dim strSQL As String = ""
        Dim strLogMsg As String = ""
        Dim cDB As YSHIPDB_Common.YSHIPDB = New YSHIPDB_Common.YSHIPDB(True)
        Dim rsGet As ADODB.Recordset = Nothing
        Dim objCommonFunc As New clsCommonFuntions

        Try
            cDB.ConnectLocalDB()

            Dim rpt As New GrapeCity.ActiveReports.SectionReport
            Dim rptxml As New Xml.XmlTextReader("Rpt\rptLTTrackingLabelForUSB.rpx")
            '-------------------------------------------------
            '  Get selected ShipmentINF
            '-------------------------------------------------
            strSQL = "SELECT "
            strSQL = strSQL & "  ShipmentT.*  "
            strSQL = strSQL & " ,PackageT.*  "
            strSQL = strSQL & " ,(SELECT COUNT(*) FROM PackageT WHERE ShipmentID = ShipmentT.ShipmentID) AS PieceCount  "
            strSQL = strSQL & " , BranchT.BranchNameCH AS BranchName "
            strSQL = strSQL & " , BranchT.DefaultDepartureCH AS DefDepartureCode "
            strSQL = strSQL & " , rTrim(ShipperT.PortOfLoadingCH) AS DepartureCode  "
            strSQL = strSQL & " ,(SELECT COUNT(*) FROM ScanLogT WHERE PackageID = PackageT.PackageID) AS PrintCnt  "
            strSQL = strSQL & " , " & intPosition & " AS intStartCount  "
            strSQL = strSQL & " , BranchT.LabelString1CH  "
            strSQL = strSQL & " , BranchT.LabelString2CH  "
            strSQL = strSQL & " , BranchT.LabelString3CH  "
            strSQL = strSQL & " FROM ShipmentT WITH (NOLOCK)  "
            strSQL = strSQL & " INNER JOIN PackageT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "
            strSQL = strSQL & " INNER JOIN ShipperT ON ShipmentT.ShipperCH = ShipperT.ShipperCH   "
            strSQL = strSQL & " INNER JOIN BranchT ON ShipperT.BranchID = BranchT.BranchID   "

            strSQL = strSQL & " WHERE ShipmentT.ShipperID  =^^" & ShipperID & "^^ "
            strSQL = strSQL & " AND PackageT.PackageID IN (" & strPkgID & ") "
            strSQL = strSQL & " ORDER BY ShipmentT.ShipmentID, PackageT.TrackingNumberCH   "

            strSQL = DBCONN.gCheckSQL(strSQL)

            ' dataSource
            Dim ds As GrapeCity.ActiveReports.Data.SqlDBDataSource = New GrapeCity.ActiveReports.Data.SqlDBDataSource
            ds.ConnectionString = cDB.ConnectionStringForAR
            ds.SQL = strSQL

            rpt.LoadLayout(rptxml)
            rptxml.Close()

            rpt.DataSource = ds

            Dim viewer As New frmLTTrackingLabelViewer

            If blnPreview = True Then
                rpt.Run()
                viewer.PackageIDs = strPkgID
                viewer.Name = "TRACKING LABEL"
                viewer.ShowReportWithEvent(rpt)
            Else

                viewer.PrintReport(rpt, LThermalDriver, "")
                rpt.Run()

                ' As in the laser path, the ScanLogT insert happens only on a real print, not on
                ' preview.
                strSQL = "INSERT INTO ScanLogT (PackageID, ScanTimeCH,ClientNameCH,LogNameCH,LastUpdateDT) "
                strSQL = strSQL & "SELECT PackageT.PackageID, ^^" & Date.Now.ToString("yyyyMMddHHmmss") & "^^ ,^^" & WSIDCH & "^^,^^" & WSIDCH & "^^, getDate() "
                strSQL = strSQL & " FROM PackageT WITH (NOLOCK)  "
                strSQL = strSQL & " INNER JOIN ShipmentT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "

                strSQL = strSQL & " WHERE ShipmentT.ShipperID  =^^" & ShipperID & "^^ "
                strSQL = strSQL & " AND PackageT.PackageID IN (" & strPkgID & ") "

                strSQL = DBCONN.gCheckSQL(strSQL)
                cDB.cDB.Execute(strSQL)

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrorLog("frmPrintLabel", "BatchThermalPrint", 0, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), WSIDCH, strLogMsg, cDB)
        Finally
            If cDB IsNot Nothing Then
                cDB.Disconnect()
            End If
            cDB = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds a packing list for the given packages with the rptPackingList layout and sorts it by
    ''' the chosen field and direction. It then previews or prints on the laser printer and logs the
    ''' packages in ScanLogT the same way the label methods do.
    ''' </summary>
    Friend Sub BatchLaserPackingList(ByVal strPkgID As String, ByVal blnPreview As Boolean, ByVal strOrder As String, ByVal strOrderType As String)
        Dim strSQL As String = ""
        Dim strLogMsg As String = ""
        Dim cDB As YSHIPDB_Common.YSHIPDB = New YSHIPDB_Common.YSHIPDB(True)
        Dim rsGet As ADODB.Recordset = Nothing
        Dim objCommonFunc As New clsCommonFuntions
        ' The company name is embedded in the query as a literal ShipperName column.
        Dim strShipperName As String = clsSystemYSHIP.CompanyName, strPayTerms As String = ""

        Try
            cDB.ConnectLocalDB()

            Dim rpt As New GrapeCity.ActiveReports.SectionReport
            Dim rptxml As New Xml.XmlTextReader("Rpt\rptPackingList.rpx")
            '-------------------------------------------------
            '  Get selected ShipmentINF
            '-------------------------------------------------
            strSQL = "SELECT "
            strSQL = strSQL & "  ShipmentT.*  "
            strSQL = strSQL & "  ,rTrim(ShipmentT.ShipperAddress2CH) + rTrim(^^ ^^ + ShipmentT.ShipperAddress3CH) + rTrim(^^ ^^ + ShipmentT.ShipperAddress4CH) + ^^ ^^ + rTrim(ShipmentT.ShipperPostalCodeCH) as ShipperAddress2  "
            ' Payment term codes 1 to 7 and C map to display text, and any other code gives an
            ' empty PayTerm.
            strSQL = strSQL & " ,Case PaymentTermCH   "
            strSQL = strSQL & "   When ^^1^^ Then ^^All Collect^^   "
            strSQL = strSQL & "   When ^^2^^ Then ^^Duties Collect^^   "
            strSQL = strSQL & "   When ^^3^^ Then ^^All Prepaid^^   "
            strSQL = strSQL & "   When ^^4^^ Then ^^Item Prepaid^^   "
            strSQL = strSQL & "   When ^^5^^ Then ^^Freight Collect^^   "
            strSQL = strSQL & "   When ^^6^^ Then ^^Third Party Billing^^   "
            strSQL = strSQL & "   When ^^7^^ Then ^^Item Collect^^   "
            strSQL = strSQL & "   When ^^C^^ Then ^^Item Duties Collect^^   "
            strSQL = strSQL & "   ELSE ^^^^ end as PayTerm   "
            strSQL = strSQL & " , ^^" & strShipperName & "^^ As ShipperName "
            strSQL = strSQL & " ,PackageT.*  "
            strSQL = strSQL & " ,DetailT.*  "
            strSQL = strSQL & " ,(SELECT COUNT(*) FROM PackageT WHERE ShipmentID = ShipmentT.ShipmentID) AS PieceCount  "
            strSQL = strSQL & " , BranchT.BranchNameCH AS BranchName "
            strSQL = strSQL & " , BranchT.DefaultDepartureCH AS DefDepartureCode "
            strSQL = strSQL & " , rTrim(ShipperT.PortOfLoadingCH) AS DepartureCode  "
            strSQL = strSQL & " , BranchT.LabelString1CH  "
            strSQL = strSQL & " , BranchT.LabelString2CH  "
            strSQL = strSQL & " , BranchT.LabelString3CH  "
            ' PrintDate uses SQL Server style 101 (mm/dd/yyyy) and takes its value from the server
            ' clock.
            strSQL = strSQL & " ,Convert(varchar, getdate() , 101) as PrintDate  "
            strSQL = strSQL & " FROM ShipmentT WITH (NOLOCK)  "
            strSQL = strSQL & " INNER JOIN PackageT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "
            ' The LEFT JOIN keeps packages that have no DetailT lines, giving one row with null
            ' detail columns. A package with three detail lines yields three rows.
            strSQL = strSQL & " LEFT JOIN DetailT ON PackageT.ShipmentID = DetailT.ShipmentID AND PackageT.PackageID = DetailT.PackageID   "
            strSQL = strSQL & " INNER JOIN ShipperT ON ShipmentT.ShipperCH = ShipperT.ShipperCH   "
            strSQL = strSQL & " INNER JOIN BranchT ON ShipperT.BranchID = BranchT.BranchID   "

            strSQL = strSQL & " WHERE ShipmentT.ShipperID  =^^" & ShipperID & "^^ "
            strSQL = strSQL & " AND PackageT.PackageID IN (" & strPkgID & ") "

            ' strOrder picks the primary sort column, and strOrderType is appended as the
            ' direction for it and for ShipmentID. Tracking number and detail line stay ascending.
            ' Example: "REFERENCE NUMBER" with "DESC" gives ORDER BY ReferenceNumberCH DESC,
            ' ShipmentID DESC, TrackingNumberCH, DetailLineIN. An unrecognised value sorts by
            ' ShipmentID.
            Select Case strOrder
                Case "SHIPMENT ID"
                    strSQL = strSQL & " ORDER BY ShipmentT.ShipmentID " & strOrderType & ", PackageT.TrackingNumberCH, DetailT.DetailLineIN   "
                Case "REFERENCE NUMBER"
                    strSQL = strSQL & " ORDER BY ShipmentT.ReferenceNumberCH " & strOrderType & ", ShipmentT.ShipmentID " & strOrderType & ", PackageT.TrackingNumberCH, DetailT.DetailLineIN   "
                Case "REMARK1"
                    strSQL = strSQL & " ORDER BY ShipmentT.Remarks1CH " & strOrderType & ", ShipmentT.ShipmentID " & strOrderType & ", PackageT.TrackingNumberCH, DetailT.DetailLineIN   "
                Case Else
                    strSQL = strSQL & " ORDER BY ShipmentT.ShipmentID " & strOrderType & ", PackageT.TrackingNumberCH, DetailT.DetailLineIN   "
            End Select
            strSQL = DBCONN.gCheckSQL(strSQL)
            ' dataSource
            Dim ds As GrapeCity.ActiveReports.Data.SqlDBDataSource = New GrapeCity.ActiveReports.Data.SqlDBDataSource
            ds.ConnectionString = cDB.ConnectionStringForAR
            ds.SQL = strSQL

            rpt.LoadLayout(rptxml)
            rptxml.Close()
            rpt.DataSource = ds

            ' The packing list is shown in frmErrorReportViewer titled "Packing List", while the
            ' Name set for preview matches the one used by the label viewers.
            Dim viewer As New frmErrorReportViewer

            Dim strLabel As String

            If LLeaserPaperSize = "0" Then
                strLabel = "Letter"
            Else
                strLabel = "A4"
            End If

            viewer.Text = "Packing List"
            If blnPreview = True Then
                rpt.Run()
                viewer.PackageIDs = strPkgID
                viewer.Name = "TRACKING LABEL"
                viewer.ShowReportWithEvent(rpt)
            Else
                ' Printing the packing list also writes ScanLogT rows for its packages, so they
                ' drop out of the unprinted set used for labels.
                viewer.PrintReport(rpt, LLeaserDriver, strLabel)
                rpt.Run()
                strSQL = "INSERT INTO ScanLogT (PackageID, ScanTimeCH,ClientNameCH,LogNameCH,LastUpdateDT) "
                strSQL = strSQL & "SELECT PackageT.PackageID, ^^" & Date.Now.ToString("yyyyMMddHHmmss") & "^^ ,^^" & WSIDCH & "^^,^^" & WSIDCH & "^^, getDate() "
                strSQL = strSQL & " FROM PackageT WITH (NOLOCK)  "
                strSQL = strSQL & " INNER JOIN ShipmentT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "

                strSQL = strSQL & " WHERE ShipmentT.ShipperID  =^^" & ShipperID & "^^ "
                strSQL = strSQL & " AND PackageT.PackageID IN (" & strPkgID & ") "

                strSQL = DBCONN.gCheckSQL(strSQL)
                cDB.cDB.Execute(strSQL)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrorLog("frmPrintLabel", "BatchLaserPrint", 0, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), WSIDCH, strLogMsg, cDB)
        Finally
            If cDB IsNot Nothing Then
                cDB.Disconnect()
            End If
            cDB = Nothing
        End Try
    End Sub

End Class

Imports System.IO
Imports System.Reflection
Imports TRKAPI_Common

''' <summary>Print labels, print invoice, send data, tracking detail; then TRKAPI and GetTrackingNos.</summary>
Public Class PrintSendTests

#Region "Helpers"

    ''' <summary>
    ''' First start, then (for a thermal printer, label type "0", or a company name) the label type and company name
    ''' saved for the workstation and a new login, as the program reads them at the login.
    ''' </summary>
    Private Shared Function Start(Optional ByVal strLabelType As String = "1", Optional ByVal strCompanyName As String = "") As frmMenu
        ' The defaults, label type "1" and no company name, keep the first-start menu. Any other
        ' value is stored and needs a fresh login before the program picks it up.
        Dim menu = Session.FirstStart()
        If strLabelType = "1" AndAlso strCompanyName = "" Then Return menu
        ' The WHERE clause limits the change to the test workstation's row.
        Ui.Scalar("UPDATE WorkStationT SET LabelTypeCH = @p0, CompanyNameCH = @p1 WHERE WSIDCH = @p2", strLabelType, strCompanyName, Session.WSID)
        Ui.CloseAll()
        Session.TypeLogin(Session.StartLogin(), Session.WSID, Session.PASSWORD)
        menu = Session.WaitFor(Of frmMenu)()
        ' The new menu has no shipper chosen yet, so it is chosen again.
        Session.ChooseShipper(menu)
        Return menu
    End Function

    ''' <summary>Adds a shipment of the provisioned shipper dated today with its packages (one item each unless told).</summary>
    Private Shared Sub AddShipment(ByVal strRef As String, ByVal intPkgs As Integer, Optional ByVal blnItems As Boolean = True)
        ' Shipper columns are copied from ShipperT. The reference fills the other fields: "PSA"
        ' gives ShipmentCH "S-PSA", consignee "CONSIGNEE PSA" and remarks "RPSA". These are the
        ' markers Printed looks for.
        Dim id As Integer = CInt(Ui.Scalar("INSERT INTO ShipmentT (ShipmentCH, ReferenceNumberCH, ShipDateCH, ShipperID, ShipperCH, ShipperNameCH, " &
            "ShipperAddress1CH, ConsigneeNameCH, ConsigneeAddress1CH, DestinationCountryCH, WeightUnitCH, InvoiceCurrencyCH, PaymentTermCH, " &
            "InsuranceFL, PickupFL, OtherChargeFL, Remarks1CH, LastUpdateDT) " &
            "SELECT @p0, @p1, @p2, ShipperID, ShipperCH, ShipperNameCH, '1200 E GRAND AVE', @p3, '1-2-3 GINZA', 'JP', 'LBS', 'USD', '3', 0, 0, 0, @p4, GETDATE() " &
            "FROM ShipperT WHERE ShipperCH = 'US0001'; SELECT @@IDENTITY",
            "S-" & strRef, strRef, DateTime.Today.ToString("yyyyMMdd"), "CONSIGNEE " & strRef, "R" & strRef))
        For i As Integer = 1 To intPkgs
            ' Packages are numbered ref-1 to ref-n and start with an empty tracking number, which
            ' printing fills in. DetailLineIN is the package's position i.
            Dim pkg As Integer = CInt(Ui.Scalar("INSERT INTO PackageT (ShipmentID, PackageNumberCH, TrackingNumberCH, DetailLineIN, GrossWeightFL, HandlingChargeFL, LastUpdateDT) " &
                "VALUES (@p0, @p1, '', @p2, 2.5, 0, GETDATE()); SELECT @@IDENTITY", id, strRef & "-" & i, i))
            If blnItems Then
                ' Each package gets one item line of 2 PCS at 12.5, worth 25.00. Two packages make
                ' 50.00, the amount the invoice test expects.
                Ui.Scalar("INSERT INTO DetailT (ShipmentID, PackageID, DetailLineIN, ItemCH, ItemNameCH, CountryOfOriginCH, QuantityShippedIN, UnitOfMeasureCH, UnitPriceFL) " &
                    "VALUES (@p0, @p1, @p2, @p3, @p4, 'US', 2, 'PCS', 12.5)", id, pkg, i, "IT" & strRef & i, "ITEM " & strRef & "-" & i)
            End If
        Next
    End Sub

    Private Shared Function Count(ByVal strSQL As String, ParamArray values() As Object) As Integer
        ' The parameter values are passed straight on to Ui.Scalar as its @p0, @p1… values.
        Return CInt(Ui.Scalar(strSQL, values))
    End Function

    Private Shared Function Tracking(ByVal strPkgNo As String) As String
        Return CStr(Ui.Scalar("SELECT TrackingNumberCH FROM PackageT WHERE PackageNumberCH = @p0", strPkgNo))
    End Function

    ''' <summary>True when the number is a base number followed by its check digit (base mod 7).</summary>
    Private Shared Function HasCheckDigit(ByVal strNo As String) As Boolean
        ' CDec holds the 11-digit base without Integer overflow. For example, base 10000000000 mod
        ' 7 is 4, so "100000000004" passes. The check digit is a single digit 0–9 against a
        ' remainder 0–6, so a last digit of 7, 8 or 9 never matches.
        Return strNo.Length = 12 AndAlso CDec(strNo.Substring(0, 11)) Mod 7 = CInt(strNo.Substring(11))
    End Function

    ''' <summary>Text (pdftotext, a form feed after each page) of the PDFs the printer wrote since a time that hold the marker.</summary>
    Private Shared Function Printed(ByVal since As DateTime, ByVal strMarker As String, Optional ByVal intFiles As Integer = 1) As String
        ' The PDF printer's output is read from the "PDF" folder of the user profile.
        Dim dir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim texts As New List(Of String)
        ' The folder is polled every 500 ms for up to 30 seconds until at least intFiles matching
        ' files exist. On timeout it returns whatever it found, possibly nothing.
        Dim until As DateTime = DateTime.Now.AddSeconds(30)
        Do
            Threading.Thread.Sleep(500)
            ' Files written at or after since are converted oldest first, and only texts holding
            ' the marker are kept.
            texts = Directory.GetFiles(dir, "*.pdf").Where(Function(f) File.GetLastWriteTime(f) >= since).
                OrderBy(Function(f) File.GetLastWriteTime(f)).Select(AddressOf PdfText).Where(Function(t) t.Contains(strMarker)).ToList()
        Loop While texts.Count < intFiles AndAlso DateTime.Now < until
        ' Files are joined with a form feed, so Pages counts the pages of all of them together.
        Return String.Join(vbFormFeed, texts)
    End Function

    Private Shared Function PdfText(ByVal strFile As String) As String
        ' -layout keeps the page layout and "-" sends the text to standard output. Output is read
        ' to the end before WaitForExit, so a full pipe cannot stall the process.
        Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & strFile & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim text As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    Private Shared Function Pages(ByVal strText As String) As Integer
        ' pdftotext ends each page with a form feed, so the last part after splitting is empty.
        ' Counting only non-blank parts gives the page count, e.g. "a\fb\f" → 2.
        Return strText.Split(vbFormFeed(0)).Count(Function(p) p.Trim() <> "")
    End Function

    ''' <summary>
    ''' Runs steps on a modal form after the dialog handler has returned, so that the message boxes and dialogs
    ''' those steps open are answered in turn.
    ''' </summary>
    Private Shared Sub Later(ByVal f As Form, ByVal steps As Action)
        ' BeginInvoke queues the steps on the form's message loop. The handler returns, the modal
        ' form shows, and the steps run inside it.
        f.BeginInvoke(steps)
    End Sub

    ''' <summary>Types a value into the scan box and presses Enter.</summary>
    Private Shared Sub Scan(ByVal f As Form, ByVal strValue As String)
        Dim txt = Ui.Ctl(Of TextBox)(f, "txtScanID")
        txt.Text = strValue
        ' OnKeyDown is protected, so it is reached by reflection. It raises KeyDown with Enter as
        ' if the key had been pressed.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txt, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>Clicks the Print button of a report viewer's tool bar.</summary>
    Private Shared Sub ClickViewerPrint(ByVal f As Form)
        Dim viewer = Ui.Ctl(Of Control)(f, "Viewer1")
        ' The first item of the viewer's first ToolStrip is taken to be its Print button.
        viewer.Controls.OfType(Of ToolStrip)().First().Items(0).PerformClick()
    End Sub

    ''' <summary>Menu → shipping history, searched with empty criteria, every row checked.</summary>
    Private Shared Function SearchAll(ByVal menu As frmMenu) As frmShipmentSearch
        Ui.Click(menu, "btnHistoryAddSIData")
        Dim search = Session.WaitFor(Of frmShipmentSearch)()
        ' With empty criteria the search returns every shipment.
        Ui.Click(search, "btnSerach")
        Ui.Click(search, "btnCheckAll")
        Return search
    End Function

    ''' <summary>Menu → print label → thermal batch print without preview → back to a new menu.</summary>
    Private Shared Function PrintAll(ByVal menu As frmMenu) As frmMenu
        Ui.Click(menu, "btnPrintLabel")
        Dim print = Session.WaitFor(Of frmPrintLabel)()
        Ui.Run(Sub() print.rdoBatchPrint.Checked = True)
        Ui.Click(print, "btnPrint")
        ' BACK closes the print form, and a new menu instance is returned for the caller to use
        ' from then on.
        Ui.Click(print, "btnBack")
        Return Session.WaitFor(Of frmMenu)()
    End Function

    ''' <summary>Menu → SEND DATA → SEND → BACK; returns the package count the dialog showed as ready.</summary>
    Private Shared Function Send(ByVal menu As frmMenu) As String
        Dim strReady As String = ""
        ' The handler must be registered before the click opens the dialog. The ready count is
        ' read before SEND changes it.
        Ui.Dialogs("frmSendData") = Sub(f) Later(f, Sub()
                                                        strReady = Ui.Ctl(Of Label)(f, "lblSendPkgNum").Text
                                                        Ui.Ctl(Of Button)(f, "btnSend").PerformClick()
                                                        Ui.Ctl(Of Button)(f, "btnBack").PerformClick()
                                                    End Sub)
        Ui.Click(menu, "btnSendData")
        ' strReady holds what the handler read, and stays "" if the dialog never opened.
        Return strReady
    End Function

    Private Shared Function History(ByVal strTrackingNo As String) As String(,)
        ' The service URL comes from app settings, with the query asking for an English XML
        ' response. The history comes back as a two-dimensional array.
        Dim api As New TRKAPI(System.Configuration.ConfigurationManager.AppSettings("TRKAPI_URL") & "?userid=u&passwd=p&lang=en&display=xml&trackingid=" & strTrackingNo)
        api.getAPIResponse()
        Return api.getTrackingHistory()
    End Function

#End Region

#Region "Jobs"

    <Fact>
    Public Sub ThermalBatchPrintNumbersPrintsAndLogsEachPackage()
        ' Label type "0" selects the thermal printer path.
        Dim menu = Start("0")
        AddShipment("PSA", 2)
        ' since is set one second back, so files written within the same second still count.
        Dim since As DateTime = DateTime.Now.AddSeconds(-1)
        Ui.Click(menu, "btnPrintLabel")
        Dim print = Session.WaitFor(Of frmPrintLabel)()
        Ui.Run(Sub() print.rdoBatchPrint.Checked = True)
        Ui.Click(print, "btnPrint")

        ' Printing gave each package a tracking number.
        Dim trk1 = Tracking("PSA-1"), trk2 = Tracking("PSA-2")
        Assert.True(HasCheckDigit(trk1) AndAlso HasCheckDigit(trk2), trk1 & " " & trk2)
        ' The two base numbers differ by exactly 1, so they were taken one after the other.
        Assert.Equal(1, Math.Abs(CLng(trk1.Substring(0, 11)) - CLng(trk2.Substring(0, 11))))
        Dim text = Printed(since, "PSA")
        Assert.Contains(trk1, text)
        Assert.Contains(trk2, text)
        ' One label prints per page, and each printed package gets one ScanLogT row.
        Assert.Equal(2, Pages(text))
        Assert.Equal(2, Count("SELECT COUNT(*) FROM ScanLogT"))
        ' Printed packages leave the list: a second print finds nothing.
        Ui.Click(print, "btnPrint")
        Assert.Equal({"There is no data."}, Ui.Messages.ToArray())
    End Sub

    <Fact>
    Public Sub InvoicePrintsFromTheShippingHistoryToPreviewAndPrinter()
        Dim menu = Start()
        AddShipment("PSI", 2)
        Dim search = SearchAll(menu)
        Dim since As DateTime = DateTime.Now.AddSeconds(-1)
        ' Without preview the invoice goes straight to the PDF printer.
        Ui.Click(search, "btnPrintInvoice")
        Dim text = Printed(since, "PSI")
        Assert.Contains("INVOICE", text)
        Assert.Contains("ITEM PSI-2", text)
        Assert.Contains("50.00", text)

        since = DateTime.Now.AddSeconds(-1)
        ' With preview checked, a viewer titled INVOICE opens instead, and printing happens from
        ' its tool bar.
        Ui.Run(Sub() search.chkPreview.Checked = True)
        Ui.Click(search, "btnPrintInvoice")
        Dim viewer = Session.WaitFor(Of frmErrorReportViewer)()
        Assert.Equal("INVOICE", Ui.Run(Function() viewer.Text))
        Ui.Run(Sub() ClickViewerPrint(viewer))
        Assert.Contains("ITEM PSI-1", Printed(since, "PSI"))
    End Sub

    <Fact>
    Public Sub SendDataUploadsTheScannedShipmentsAndLogsThem()
        Dim menu = Start("0")
        AddShipment("PSS", 1)
        AddShipment("PST", 2)
        ' Both shipments are now printed but unsent, hence two untransmitted orders.
        menu = PrintAll(menu)
        Assert.Equal("2", Ui.Run(Function() menu.lblOrdNotTransmittedNum.Text))

        ' "3" is the one package of PSS plus the two of PST. Each sent package gets a SendLogT
        ' row.
        Assert.Equal("3", Send(menu))
        Assert.Contains("Data transmission have been completed.", Ui.Messages)
        Assert.Equal(3, Count("SELECT COUNT(*) FROM SendLogT"))
        ' The menu counters drop to zero after the send.
        Assert.Equal("0", Ui.Run(Function() menu.lblOrdNotTransmittedNum.Text))
        Assert.Equal("0", Ui.Run(Function() menu.lblPkgNotTransmittedNum.Text))
        ' Closing the menu by its window after a send still asks before exiting.
        Ui.Messages.Clear()
        Ui.Run(Sub() menu.Close())
        Assert.Contains("Are you sure you want to exit?", Ui.Messages)
        ' The carrier holds the files: it knows the packages, as TRKAPI reads them (column, row) with one empty row more.
        Dim rows = History(Tracking("PST-2"))
        ' Columns 0, 1, 2, 3 and 6 of the first row are checked, with the event dated today. One
        ' data row plus the empty row gives GetLength(1) = 2.
        Assert.Equal({"006001", "Shipped", "A1", DateTime.Today.ToString("yyyyMMdd"), "LAX"}, {rows(0, 0), rows(1, 0), rows(2, 0), rows(3, 0), rows(6, 0)})
        Assert.Equal(2, rows.GetLength(1))
    End Sub

    <Fact>
    Public Sub TrackingDetailShowsTheHistoryOfASentPackageAndTheErrorOfAnUnknownOne()
        ' PSK is printed and sent, while PSL is only printed, so only PSK is known to the carrier.
        Dim menu = Start("0")
        AddShipment("PSK", 1)
        menu = PrintAll(menu)
        Send(menu)
        AddShipment("PSL", 1)
        menu = PrintAll(menu)
        Dim search = SearchAll(menu)

        Dim status As New List(Of String)
        Dim rows As New List(Of String)
        For Each strPkg In {"PSK-1", "PSL-1"}
            ' The row is found by its package number in cell 8.
            Dim row = Ui.Run(Function() search.dgvSearchResult.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(8).Value) = strPkg).Index)
            Ui.Dialogs("frmTrackingDetail") = Sub(f)
                                                  status.Add(Ui.Ctl(Of Label)(f, "StatusLabel").Text)
                                                  ' Each list item's sub-item texts are joined with
                                                  ' "|" into one string.
                                                  rows.AddRange(Ui.Ctl(Of ListView)(f, "TrackingListView").Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))))
                                                  f.Close()
                                              End Sub
            Ui.Run(Sub()
                       ' CellContentClick normally needs a mouse click on the cell content.
                       ' Invoking OnCellContentClick raises it for column 7 of that row.
                       search.dgvSearchResult.CurrentCell = search.dgvSearchResult(7, row)
                       GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(search.dgvSearchResult, {New DataGridViewCellEventArgs(7, row)})
                   End Sub)
        Next
        ' The unsent PSL shows the not-found status and adds no list rows, so the only row is
        ' PSK's.
        Assert.Equal({"Shipped", "Tracking number not found"}, status.ToArray())
        Assert.Single(rows)
        ' That row starts with the location LAX, then today's date as MM/dd/yyyy followed by a
        ' space.
        Assert.StartsWith("LAX|" & DateTime.Today.ToString("MM/dd/yyyy") & " ", rows(0))
        Assert.Contains("|Shipped", rows(0))
    End Sub

#End Region

#Region "Label printing branches"

    <Fact>
    Public Sub PreviewPrintedFromTheViewerLogsThePackages()
        Dim menu = Start("0")
        AddShipment("PSV", 1)
        Dim since As DateTime = DateTime.Now.AddSeconds(-1)
        Ui.Click(menu, "btnPrintLabel")
        Dim print = Session.WaitFor(Of frmPrintLabel)()
        Ui.Run(Sub()
                   print.rdoBatchPrint.Checked = True
                   print.chkPreview.Checked = True
               End Sub)
        ' -1 stays if the viewer handler never ran.
        Dim intLogged As Integer = -1
        Ui.Dialogs("frmLTTrackingLabelViewer") = Sub(f) Later(f, Sub()
                                                                    ' The scan log is counted while the viewer is open
                                                                    ' and must still be 0. Logging happens only once the
                                                                    ' label is printed from the viewer.
                                                                    intLogged = Count("SELECT COUNT(*) FROM ScanLogT")
                                                                    ClickViewerPrint(f)
                                                                    f.Close()
                                                                End Sub)
        Ui.Click(print, "btnPrint")
        Assert.Equal(0, intLogged)
        Assert.Contains(Tracking("PSV-1"), Printed(since, "PSV"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM ScanLogT"))
    End Sub

    <Fact>
    Public Sub LaserLabelsStartAtTheChosenPositionOfTheSheet()
        Dim menu = Start()
        AddShipment("PSP", 2)
        Dim since As DateTime = DateTime.Now.AddSeconds(-1)
        Ui.Click(menu, "btnPrintLabel")
        Dim print = Session.WaitFor(Of frmPrintLabel)()
        Ui.Dialogs("frmChoosePrintStartPosition") = Sub(f) Later(f, Sub()
                                                                       Ui.Ctl(Of Button)(f, "btnPosition4").PerformClick()
                                                                       Ui.Ctl(Of Button)(f, "btnOK").PerformClick()
                                                                   End Sub)
        ' Two labels are printed starting from slot 4.
        Ui.Click(print, "btnPrint")
        ' Four labels a sheet: from the last slot the second label goes to a new sheet.
        Assert.Equal(2, Pages(Printed(since, "PSP")))
        Assert.Equal(2, Count("SELECT COUNT(*) FROM ScanLogT"))
    End Sub

    <Fact>
    Public Sub PackingListFollowsTheChosenSortKeyAndOrder()
        ' A company name forces a fresh login, so the packing list shows it as SHIPPER.
        Dim menu = Start(strCompanyName:="WEST COAST TRADING")
        AddShipment("PSE", 1)
        AddShipment("PSF", 1)
        ' The update has no WHERE clause, so both shipments get the extra address parts. The list
        ' joins them with spaces, as checked below.
        Ui.Scalar("UPDATE ShipmentT SET ShipperAddress2CH = 'SUITE 5', ShipperAddress3CH = 'FLOOR 2', ShipperAddress4CH = 'BLDG C', ShipperPostalCodeCH = '90001'")
        ' The config value app/PackingList is set to "true" before the search form opens.
        Call New clsCommonFuntions().SetConfigValue2("app", "PackingList", "value", "true")
        Dim search = SearchAll(menu)
        Ui.Run(Sub()
                   search.cmbPrtOrd.SelectedItem = "REFERENCE NUMBER"
                   ' Reference numbers sorted descending put PSF before PSE, which the IndexOf
                   ' comparison checks.
                   search.rdoDESC.Checked = True
               End Sub)
        Dim since As DateTime = DateTime.Now.AddSeconds(-1)
        Ui.Click(search, "btnPrintLabel")
        ' Waiting for "CONSIGNEE PSE" waits for a file holding the packing list.
        Dim text = Printed(since, "CONSIGNEE PSE")
        Assert.True(text.IndexOf("CONSIGNEE PSF") < text.IndexOf("CONSIGNEE PSE"), text)
        ' SHIPPER is the logged-in workstation's company name.
        Assert.Matches("SHIPPER.*\n\s*WEST COAST TRADING\b", text)
        Assert.Contains("SUITE 5 FLOOR 2 BLDG C 90001", text)
        ' The chosen sort key is saved to the config.
        Assert.Equal("REFERENCE NUMBER", YSHIPDB_Common.basRennoNo.GetConfigValue("app", "SortKey", "value"))
    End Sub

    <Fact>
    Public Sub ScanPrintsTheScannedReferenceRefusesAWrongOneAndReprints()
        Dim menu = Start("0")
        AddShipment("PSC", 2)
        Dim since As DateTime = DateTime.Now.AddSeconds(-1)
        Ui.Click(menu, "btnPrintLabel")
        Dim print = Session.WaitFor(Of frmPrintLabel)()
        Dim rows As New List(Of Integer)
        Dim strScanned As String = ""
        Ui.Dialogs("frmScanPrint") = Sub(f) Later(f, Sub()
                                                        Dim grid = Ui.Ctl(Of DataGridView)(f, "dgvScanData")
                                                        ' Scanning the reference PSC prints a label and
                                                        ' shows its tracking number. The box is emptied
                                                        ' (length 0) and the grid has one row.
                                                        Scan(f, "PSC")
                                                        strScanned = Ui.Ctl(Of Label)(f, "lblTrackingNO").Text
                                                        ' The box is emptied for the next scan.
                                                        rows.Add(Ui.Ctl(Of TextBox)(f, "txtScanID").TextLength)
                                                        rows.Add(grid.Rows.Count)
                                                        ' The unknown reference PSX adds no row, and its
                                                        ' "There is no data." is the only message of the
                                                        ' run.
                                                        Scan(f, "PSX")
                                                        rows.Add(grid.Rows.Count)
                                                        ' With reprint checked, scanning PSC again opens
                                                        ' frmReprint. The row whose cell 2 matches the
                                                        ' scanned tracking number is chosen there.
                                                        Ui.Ctl(Of CheckBox)(f, "chkReprint").Checked = True
                                                        Ui.Dialogs("frmReprint") = Sub(r) Later(r, Sub()
                                                                                                      Dim list = Ui.Ctl(Of DataGridView)(r, "dgvResult")
                                                                                                      list.CurrentCell = list.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(2).Value) = strScanned).Cells(0)
                                                                                                      Ui.Ctl(Of Button)(r, "btnOK").PerformClick()
                                                                                                  End Sub)
                                                        Scan(f, "PSC")
                                                        Ui.Ctl(Of Button)(f, "btnBack").PerformClick()
                                                    End Sub)
        Ui.Click(print, "btnPrint")
        ' The values are the box length after the first scan, then the grid size after PSC and
        ' again after PSX.
        Assert.Equal({0, 1, 1}, rows.ToArray())
        Assert.Equal({"There is no data."}, Ui.Messages.ToArray())
        ' Two files carry the tracking number, the first print and the reprint, one page each.
        Dim text = Printed(since, strScanned, 2)
        Assert.Equal(2, Pages(text))
        Assert.Matches("PRINT COUNT\s+1", text)
        ' The package has two ScanLogT rows, one per print.
        Assert.Equal(2, Count("SELECT COUNT(*) FROM ScanLogT WHERE PackageID = (SELECT PackageID FROM PackageT WHERE TrackingNumberCH = @p0)", strScanned))
    End Sub

#End Region

#Region "Send data, TRKAPI and tracking numbers"

    <Fact>
    Public Sub SendDataRefusesAScannedShipmentWithoutItems()
        Dim menu = Start("0")
        ' Passing False creates the packages without item lines.
        AddShipment("PSN", 1, False)
        menu = PrintAll(menu)
        Dim blnOpened As Boolean = False
        Ui.Dialogs("frmSendData") = Sub(f)
                                        blnOpened = True
                                        f.Close()
                                    End Sub
        Ui.Click(menu, "btnSendData")
        ' The send dialog never opens, the single message names reference PSN, and nothing is
        ' logged as sent.
        Assert.False(blnOpened)
        Assert.StartsWith("Following shipment information doesn't have item information.", Ui.Messages.Single())
        Assert.Contains("Reference#: PSN", Ui.Messages.Single())
        Assert.Equal(0, Count("SELECT COUNT(*) FROM SendLogT"))
    End Sub

    <Fact>
    Public Sub TrkapiGivesTheErrorRowForAnUnknownNumberAndNothingWhenTheServiceFails()
        ' An unknown number yields one row plus the empty one. Column 2 holds an ERR code and
        ' column 1 the text.
        Dim rows = History("999999999990")
        Assert.Equal(2, rows.GetLength(1))
        Assert.StartsWith("ERR", rows(2, 0))
        Assert.Equal("Tracking number not found", rows(1, 0))
        ' Without the lang and display parameters, getTrackingHistory returns Nothing.
        Dim api As New TRKAPI(System.Configuration.ConfigurationManager.AppSettings("TRKAPI_URL") & "?userid=u&passwd=p&trackingid=999999999990")
        api.getAPIResponse()
        Assert.Null(api.getTrackingHistory())
    End Sub

    <Fact>
    Public Sub GetTrackingNosRunsFromTheFirstRangeIntoTheSecond()
        Ui.Reset()
        ' This test works on the local database directly, without the UI.
        Dim db As New YSHIPDB_Common.YSHIPDB(True)
        db.ConnectLocalDB()
        Dim cf As New clsCommonFuntions
        ' Ticks make both workstation IDs new on each run, so the carrier hands each of them a
        ' fresh block.
        Dim strStamp As String = DateTime.Now.Ticks.ToString()
        Try
            ' A workstation the carrier has not seen gets a block of 1000 numbers; it takes all but one.
            clsSystemYSHIP.WSIDCH = "R" & strStamp
            ' 999 numbers leave one number in the first block, and first(998) is the last one
            ' taken.
            Dim first = cf.GetTrackingNos(db.cDB, 999)
            ' Another workstation takes the next block, so the first one's next block lies further on.
            clsSystemYSHIP.WSIDCH = "Q" & strStamp
            Dim other = cf.GetTrackingNos(db.cDB, 1)
            clsSystemYSHIP.WSIDCH = "R" & strStamp
            ' Of the three numbers, the first is the one left in the old block. The other two come
            ' from a new block lying beyond the other workstation's.
            Dim nos = cf.GetTrackingNos(db.cDB, 3)
            Assert.True(nos.All(AddressOf HasCheckDigit), String.Join(" ", nos))
            Dim base = nos.Select(Function(n) CLng(n.Substring(0, 11))).ToArray()
            Assert.Equal(CLng(first(998).Substring(0, 11)) + 1, base(0))
            Assert.True(base(1) > CLng(other(0).Substring(0, 11)), String.Join(" ", nos))
            ' Within the new block the numbers run on consecutively.
            Assert.Equal(base(1) + 1, base(2))
        Finally
            ' The connection is closed and WSIDCH is cleared even when an assertion fails.
            db.Disconnect()
            clsSystemYSHIP.WSIDCH = ""
        End Try
    End Sub

#End Region

End Class

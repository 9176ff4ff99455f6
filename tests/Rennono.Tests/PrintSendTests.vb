Imports System.IO
Imports System.Reflection
Imports TRKAPI_Common

''' <summary>J10 print labels, J11 print invoice, J12 send data, J13 tracking detail; then TRKAPI and GetTrackingNos.</summary>
Public Class PrintSendTests

#Region "Helpers"

    ''' <summary>
    ''' First start, then (for a thermal printer, label type "0") the label type saved for the workstation and a new
    ''' login, as the program reads it at the menu.
    ''' </summary>
    Private Shared Function Start(Optional ByVal strLabelType As String = "1") As frmMenu
        Dim menu = Session.FirstStart()
        If strLabelType = "1" Then Return menu
        Ui.Scalar("UPDATE WorkStationT SET LabelTypeCH = @p0 WHERE WSIDCH = @p1", strLabelType, Session.WSID)
        Ui.CloseAll()
        Session.TypeLogin(Session.StartLogin(), Session.WSID, Session.PASSWORD)
        menu = Session.WaitFor(Of frmMenu)()
        Session.ChooseShipper(menu)
        Return menu
    End Function

    ''' <summary>Adds a shipment of the provisioned shipper dated today with its packages (one item each unless told).</summary>
    Private Shared Sub AddShipment(ByVal strRef As String, ByVal intPkgs As Integer, Optional ByVal blnItems As Boolean = True)
        Dim id As Integer = CInt(Ui.Scalar("INSERT INTO ShipmentT (ShipmentCH, ReferenceNumberCH, ShipDateCH, ShipperID, ShipperCH, ShipperNameCH, " &
            "ShipperAddress1CH, ConsigneeNameCH, ConsigneeAddress1CH, DestinationCountryCH, WeightUnitCH, InvoiceCurrencyCH, PaymentTermCH, " &
            "InsuranceFL, PickupFL, OtherChargeFL, Remarks1CH, LastUpdateDT) " &
            "SELECT @p0, @p1, @p2, ShipperID, ShipperCH, ShipperNameCH, '1200 E GRAND AVE', @p3, '1-2-3 GINZA', 'JP', 'LBS', 'USD', '3', 0, 0, 0, @p4, GETDATE() " &
            "FROM ShipperT WHERE ShipperCH = 'US0001'; SELECT @@IDENTITY",
            "S-" & strRef, strRef, DateTime.Today.ToString("yyyyMMdd"), "CONSIGNEE " & strRef, "R" & strRef))
        For i As Integer = 1 To intPkgs
            Dim pkg As Integer = CInt(Ui.Scalar("INSERT INTO PackageT (ShipmentID, PackageNumberCH, TrackingNumberCH, DetailLineIN, GrossWeightFL, HandlingChargeFL, LastUpdateDT) " &
                "VALUES (@p0, @p1, '', @p2, 2.5, 0, GETDATE()); SELECT @@IDENTITY", id, strRef & "-" & i, i))
            If blnItems Then
                Ui.Scalar("INSERT INTO DetailT (ShipmentID, PackageID, DetailLineIN, ItemCH, ItemNameCH, CountryOfOriginCH, QuantityShippedIN, UnitOfMeasureCH, UnitPriceFL) " &
                    "VALUES (@p0, @p1, @p2, @p3, @p4, 'US', 2, 'PCS', 12.5)", id, pkg, i, "IT" & strRef & i, "ITEM " & strRef & "-" & i)
            End If
        Next
    End Sub

    Private Shared Function Count(ByVal strSQL As String, ParamArray values() As Object) As Integer
        Return CInt(Ui.Scalar(strSQL, values))
    End Function

    Private Shared Function Tracking(ByVal strPkgNo As String) As String
        Return CStr(Ui.Scalar("SELECT TrackingNumberCH FROM PackageT WHERE PackageNumberCH = @p0", strPkgNo))
    End Function

    ''' <summary>True when the number is a base number followed by its check digit (base mod 7).</summary>
    Private Shared Function HasCheckDigit(ByVal strNo As String) As Boolean
        Return strNo.Length = 12 AndAlso CDec(strNo.Substring(0, 11)) Mod 7 = CInt(strNo.Substring(11))
    End Function

    ''' <summary>Text (pdftotext, a form feed after each page) of the PDFs the printer wrote since a time that hold the marker.</summary>
    Private Shared Function Printed(ByVal since As DateTime, ByVal strMarker As String, Optional ByVal intFiles As Integer = 1) As String
        Dim dir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim texts As New List(Of String)
        Dim until As DateTime = DateTime.Now.AddSeconds(30)
        Do
            Threading.Thread.Sleep(500)
            texts = Directory.GetFiles(dir, "*.pdf").Where(Function(f) File.GetLastWriteTime(f) >= since).
                OrderBy(Function(f) File.GetLastWriteTime(f)).Select(AddressOf PdfText).Where(Function(t) t.Contains(strMarker)).ToList()
        Loop While texts.Count < intFiles AndAlso DateTime.Now < until
        Return String.Join(vbFormFeed, texts)
    End Function

    Private Shared Function PdfText(ByVal strFile As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & strFile & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim text As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    Private Shared Function Pages(ByVal strText As String) As Integer
        Return strText.TrimEnd(vbFormFeed(0)).Split(vbFormFeed(0)).Length
    End Function

    ''' <summary>
    ''' Runs steps on a modal form after the dialog handler has returned, so that the message boxes and dialogs
    ''' those steps open are answered in turn.
    ''' </summary>
    Private Shared Sub Later(ByVal f As Form, ByVal steps As Action)
        f.BeginInvoke(steps)
    End Sub

    ''' <summary>Types a value into the scan box and presses Enter.</summary>
    Private Shared Sub Scan(ByVal f As Form, ByVal strValue As String)
        Dim txt = Ui.Ctl(Of TextBox)(f, "txtScanID")
        txt.Text = strValue
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txt, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>Clicks the Print button of a report viewer's tool bar.</summary>
    Private Shared Sub ClickViewerPrint(ByVal f As Form)
        Dim viewer = Ui.Ctl(Of Control)(f, "Viewer1")
        viewer.Controls.OfType(Of ToolStrip)().First().Items(0).PerformClick()
    End Sub

    ''' <summary>Menu → shipping history, searched with empty criteria, every row checked.</summary>
    Private Shared Function SearchAll(ByVal menu As frmMenu) As frmShipmentSearch
        Ui.Click(menu, "btnHistoryAddSIData")
        Dim search = Session.WaitFor(Of frmShipmentSearch)()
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
        Ui.Click(print, "btnBack")
        Return Session.WaitFor(Of frmMenu)()
    End Function

#End Region

#Region "Jobs"

    <Fact>
    Public Sub J10_ThermalBatchPrintNumbersPrintsAndLogsEachPackage()
        Dim menu = Start("0")
        AddShipment("H4A", 2)
        Dim since As DateTime = DateTime.Now.AddSeconds(-1)
        Ui.Click(menu, "btnPrintLabel")
        Dim print = Session.WaitFor(Of frmPrintLabel)()
        Ui.Run(Sub() print.rdoBatchPrint.Checked = True)
        Ui.Click(print, "btnPrint")

        Dim trk1 = Tracking("H4A-1"), trk2 = Tracking("H4A-2")
        Assert.True(HasCheckDigit(trk1) AndAlso HasCheckDigit(trk2), trk1 & " " & trk2)
        Assert.Equal(1, Math.Abs(CLng(trk1.Substring(0, 11)) - CLng(trk2.Substring(0, 11))))
        Dim text = Printed(since, "H4A")
        Assert.Contains(trk1, text)
        Assert.Contains(trk2, text)
        Assert.Equal(2, Pages(text))
        Assert.Equal(2, Count("SELECT COUNT(*) FROM ScanLogT"))
        ' Printed packages leave the list: a second print finds nothing.
        Ui.Click(print, "btnPrint")
        Assert.Equal({"There is no data."}, Ui.Messages.ToArray())
    End Sub

    <Fact>
    Public Sub J11_InvoicePrintsFromTheShippingHistoryToPreviewAndPrinter()
        Dim menu = Start()
        AddShipment("H4I", 2)
        Dim search = SearchAll(menu)
        Dim since As DateTime = DateTime.Now.AddSeconds(-1)
        Ui.Click(search, "btnPrintInvoice")
        Dim text = Printed(since, "H4I")
        Assert.Contains("INVOICE", text)
        Assert.Contains("ITEM H4I-2", text)
        Assert.Contains("50.00", text)

        since = DateTime.Now.AddSeconds(-1)
        Ui.Run(Sub() search.chkPreview.Checked = True)
        Ui.Click(search, "btnPrintInvoice")
        Dim viewer = Session.WaitFor(Of frmErrorReportViewer)()
        Assert.Equal("INVOICE", Ui.Run(Function() viewer.Text))
        Ui.Run(Sub() ClickViewerPrint(viewer))
        Assert.Contains("ITEM H4I-1", Printed(since, "H4I"))
    End Sub

    <Fact>
    Public Sub J12_SendDataUploadsTheScannedShipmentsAndLogsThem()
        Dim menu = Start("0")
        AddShipment("H4S", 1)
        AddShipment("H4T", 2)
        menu = PrintAll(menu)
        Assert.Equal("2", Ui.Run(Function() menu.lblOrdNotTransmittedNum.Text))

        Dim strReady As String = ""
        Ui.Dialogs("frmSendData") = Sub(f) Later(f, Sub()
                                                        strReady = Ui.Ctl(Of Label)(f, "lblSendPkgNum").Text
                                                        Ui.Ctl(Of Button)(f, "btnSend").PerformClick()
                                                        Ui.Ctl(Of Button)(f, "btnBack").PerformClick()
                                                    End Sub)
        Ui.Click(menu, "btnSendData")
        Assert.Equal("3", strReady)
        Assert.Contains("Data transmission have been completed.", Ui.Messages)
        Assert.Equal(3, Count("SELECT COUNT(*) FROM SendLogT"))
        Assert.Equal("0", Ui.Run(Function() menu.lblOrdNotTransmittedNum.Text))
        Assert.Equal("0", Ui.Run(Function() menu.lblPkgNotTransmittedNum.Text))
        ' The carrier now knows the packages.
        Dim api As New TRKAPI(ConfigurationUrl("TRKAPI_URL") & "?userid=u&passwd=p&lang=en&display=xml&trackingid=" & Tracking("H4T-2"))
        api.getAPIResponse()
        Assert.Equal("A1", api.getTrackingHistory()(2, 0))
    End Sub

    <Fact>
    Public Sub J13_TrackingDetailShowsTheHistoryOfASentPackageAndTheErrorOfAnUnknownOne()
        Dim menu = Start("0")
        AddShipment("H4K", 1)
        menu = PrintAll(menu)
        Ui.Dialogs("frmSendData") = Sub(f) Later(f, Sub()
                                                        Ui.Ctl(Of Button)(f, "btnSend").PerformClick()
                                                        Ui.Ctl(Of Button)(f, "btnBack").PerformClick()
                                                    End Sub)
        Ui.Click(menu, "btnSendData")
        AddShipment("H4L", 1)
        menu = PrintAll(menu)
        Dim search = SearchAll(menu)

        Dim status As New List(Of String)
        Dim rows As New List(Of String)
        For Each strPkg In {"H4K-1", "H4L-1"}
            Dim row = Ui.Run(Function() search.dgvSearchResult.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(8).Value) = strPkg).Index)
            Ui.Dialogs("frmTrackingDetail") = Sub(f)
                                                  status.Add(Ui.Ctl(Of Label)(f, "StatusLabel").Text)
                                                  rows.AddRange(Ui.Ctl(Of ListView)(f, "TrackingListView").Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))))
                                                  f.Close()
                                              End Sub
            Ui.Run(Sub()
                       search.dgvSearchResult.CurrentCell = search.dgvSearchResult(7, row)
                       GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(search.dgvSearchResult, {New DataGridViewCellEventArgs(7, row)})
                   End Sub)
        Next
        Assert.Equal({"Shipped", "Tracking number not found"}, status.ToArray())
        Assert.Single(rows)
        Assert.Contains("LAX", rows(0))
        Assert.Contains("Shipped", rows(0))
    End Sub

    Private Shared Function ConfigurationUrl(ByVal strKey As String) As String
        Return System.Configuration.ConfigurationManager.AppSettings(strKey)
    End Function

#End Region

End Class

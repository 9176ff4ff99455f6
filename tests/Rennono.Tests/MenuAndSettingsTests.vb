''' <summary>First-start variants, menu, exit with purge, shipper setting, system setting.</summary>
Public Class MenuAndSettingsTests

    ''' <summary>Adds a shipment of the provisioned shipper; each package is "" (new), "S" (scanned) or "SX" (scanned and sent).</summary>
    Private Shared Sub AddShipment(ByVal strShipDate As String, ParamArray packages() As String)
        ' The INSERT … SELECT takes ShipperID from ShipperT, so the shipment belongs to shipper
        ' US0001. SELECT @@IDENTITY then returns the new ShipmentID, which each package below
        ' points to.
        Dim id = Ui.Scalar("INSERT INTO ShipmentT (ShipperID, ShipDateCH, ReferenceNumberCH) SELECT ShipperID, @p0, 'REF' FROM ShipperT WHERE ShipperCH = 'US0001'; SELECT @@IDENTITY", strShipDate)
        ' Each package string adds one PackageT row. An "S" also adds a scan log row and an "X" a
        ' send log row. AddShipment(d, "SX", "S") therefore gives two scanned packages, and only
        ' the first of them is sent.
        For Each p In packages
            Dim pkg = Ui.Scalar("INSERT INTO PackageT (ShipmentID) VALUES (@p0); SELECT @@IDENTITY", id)
            If p.Contains("S") Then Ui.Scalar("INSERT INTO ScanLogT (PackageID) VALUES (@p0)", pkg)
            If p.Contains("X") Then Ui.Scalar("INSERT INTO SendLogT (PackageID) VALUES (@p0)", pkg)
        Next
    End Sub

    Private Shared Sub SetRetention(ByVal strIssuedType As String, ByVal strUnissuedType As String)
        ' There is no WHERE clause, so every workstation row gets these values. Both periods are
        ' fixed at 30, and only the issued and unissued type flags vary from test to test.
        Ui.Scalar("UPDATE WorkStationT SET RIssuedTypeCH = @p0, RIssudedPeriodIN = 30, RUnissuedTypeCH = @p1, RUnissudedPeriodIN = 30", strIssuedType, strUnissuedType)
    End Sub

    Private Shared Function Count(ByVal strTable As String) As Integer
        ' The table name is concatenated rather than passed as a parameter, so callers can append
        ' a filter, as in Count("ShipmentT WHERE ShipDateCH < '2001'").
        Return CInt(Ui.Scalar("SELECT COUNT(*) FROM " & strTable))
    End Function

    <Fact>
    Public Sub FirstStartNeedsAPasswordAndCancellingThePrinterSettingLeavesItAFirstStart()
        ' The test drives the first login itself rather than calling Session.FirstStart, because
        ' it needs to cancel the printer setting along the way.
        Ui.Reset()
        ' A form opened before the program's own forms declines Application.Exit, which frmPrinterSetting's
        ' EXIT calls, so the test's UI loop goes on while the dialog still closes with Cancel.
        Dim exitCalls As Integer = 0
        Ui.Run(Sub()
                   Dim guard As New Form()
                   AddHandler guard.FormClosing, Sub(s, e)
                                                     ' Only exit requests are counted and cancelled;
                                                     ' other close reasons pass through. The test later
                                                     ' expects exactly one such call.
                                                     If e.CloseReason = CloseReason.ApplicationExitCall Then exitCalls += 1 : e.Cancel = True
                                                 End Sub
                   guard.Show()
               End Sub)
        Dim login = Session.StartLogin()
        ' An empty password must produce exactly one message, ERRMSG_LOGIN_PW_EMPTY, and nothing
        ' else.
        Session.TypeLogin(login, Session.WSID, "")
        Assert.Equal({ERRMSG_LOGIN_PW_EMPTY}, Ui.Messages.ToArray())

        ' Dialog handlers are keyed by form name. When frmPrinterSetting opens, its EXIT button is
        ' clicked, which cancels the first start.
        Ui.Dialogs("frmPrinterSetting") = Sub(f) CType(f, frmPrinterSetting).btnExit.PerformClick()
        Session.TypeLogin(login, Session.WSID, Session.PASSWORD)
        ' This polls for up to 20 seconds, pumping messages 200 ms at a time, until frmLoading has
        ' closed.
        Dim until As DateTime = Now.AddSeconds(20)
        While Ui.Open(Of frmLoading)() IsNot Nothing AndAlso Now < until
            Ui.Pump(200)
        End While
        Assert.Equal(1, exitCalls)
        ' After the cancel there is no menu, no WSID in the config and no workstation row, so the
        ' next login is again a first start.
        Assert.Null(Ui.Open(Of frmMenu)())
        Assert.Equal("", YSHIPDB_Common.basRennoNo.GetConfigValue("login", "WSID", "value"))
        Assert.Equal(0, Count("WorkStationT"))
        Ui.CloseAll()

        ' This time the printer setting is saved, so the login goes on to the menu.
        Ui.Dialogs("frmPrinterSetting") = Sub(f) CType(f, frmPrinterSetting).btnSave.PerformClick()
        Session.TypeLogin(Session.StartLogin(), Session.WSID, Session.PASSWORD)
        Session.WaitFor(Of frmMenu)()
    End Sub

    <Fact>
    Public Sub MenuShowsTheShipperItsCountsVersionAndPrinters()
        ' The value is cleared so the check below shows that the menu sets RLeaserDriver to "PDF".
        clsSystemYSHIP.RLeaserDriver = ""
        Dim menu = Session.FirstStart()
        ' Shipment 20240105 has a scanned and sent package plus a scanned-only package. Shipment
        ' 20240106 has one new package.
        AddShipment("20240105", "SX", "S")
        AddShipment("20240106", "")
        ' Selecting index 0 alone leaves print label disabled; it is only enabled after
        ' ChooseShipper.
        Ui.Run(Sub() menu.cmbShipper.SelectedIndex = 0)
        Assert.False(Ui.Run(Function() menu.btnPrintLabel.Enabled))
        Session.ChooseShipper(menu)
        Ui.Run(Sub()
                   Assert.True(menu.btnPrintLabel.Enabled)
                   Assert.Equal("US0001 / WEST COAST TRADING INC - JP", menu.lblShipper.Text)
                   ' Traced from the data: one order and one package are unprinted (the ""
                   ' package). Two orders and two packages are untransmitted (the "S" package of
                   ' the first shipment and the "" package of the second).
                   Assert.Equal({"1", "1", "2", "2"}, {menu.lblOrdNotPrintedNum.Text, menu.lblPkgNotPrintedNum.Text, menu.lblOrdNotTransmittedNum.Text, menu.lblPkgNotTransmittedNum.Text})
                   Assert.Equal(Application.ProductVersion, menu.lblVersionNum.Text)
               End Sub)
        Assert.Equal("PDF", clsSystemYSHIP.RLeaserDriver)
        Assert.Empty(Ui.Messages)
    End Sub

    <Fact>
    Public Sub ExitPurgesExpiredShipmentsOrJustCloses()
        Dim menu = Session.FirstStart()
        SetRetention("1", "1")
        ' The two shipments from 2000 are older than the 30-day periods, while today's shipment is
        ' not.
        AddShipment("20000101", "SX", "S")
        AddShipment("20000102", "S")
        AddShipment(Now.ToString("yyyyMMdd"), "SX")
        Ui.Click(menu, "btnExit")
        Dim expired As String = "An expired shipping data exists. Do you want to delete it before exit?"
        ' The expired-data prompt is shown twice after the exit confirmation.
        Assert.Equal({"Are you sure you want to exit?", expired, expired}, Ui.Messages.ToArray())
        Assert.Null(Ui.Open(Of frmMenu)())
        ' Only today's "SX" shipment remains, with its one package, scan log row and send log row.
        ' Nothing dated before 2001 is left.
        Assert.Equal({1, 1, 1, 1, 0}, {Count("ShipmentT"), Count("PackageT"), Count("ScanLogT"), Count("SendLogT"), Count("ShipmentT WHERE ShipDateCH < '2001'")})

        Ui.CloseAll()
        ' After the purge nothing has expired, so exiting shows only the confirmation and today's
        ' shipment stays.
        Session.TypeLogin(Session.StartLogin(), Session.WSID, Session.PASSWORD)
        Ui.Click(Session.WaitFor(Of frmMenu)(), "btnExit")
        Assert.Equal({"Are you sure you want to exit?"}, Ui.Messages.ToArray())
        Assert.Null(Ui.Open(Of frmMenu)())
        Assert.Equal(1, Count("ShipmentT"))
    End Sub

    <Fact>
    Public Sub ExitPurgeRollsBackAllItsDeletesWhenOneFails()
        Dim menu = Session.FirstStart()
        ' Retention is on for issued data and off for unissued data, so the scanned and sent
        ' shipment from 2000 is the one to purge.
        SetRetention("1", "0")
        AddShipment("20000101", "SX")
        ' DeleteIssuedData removes DetailT, ShipmentT and PackageT rows before it reaches ScanLogT.
        Ui.Scalar("DROP TABLE ScanLogT")
        Ui.Click(menu, "btnExit")
        ' The three messages are the exit confirmation, the expired prompt and an error naming
        ' ScanLogT.
        Assert.Equal(3, Ui.Messages.Count)
        Assert.Contains("scanlogt", Ui.Messages(2).ToLower())
        ' ScanLogT is gone, so only the other tables are counted. Their rows are still there,
        ' which shows the earlier deletes were undone.
        Assert.Equal({1, 1, 1}, {Count("ShipmentT"), Count("PackageT"), Count("SendLogT")})
    End Sub

    <Fact>
    Public Sub ShipperSettingShowsTheChosenShipper()
        Ui.Click(Session.FirstStart(), "btnShipperSetting")
        Dim f = Session.WaitFor(Of frmShipperSetting)()
        Ui.Run(Sub()
                   ' The expected values are the provisioned shipper's record, which the first
                   ' start chose.
                   Assert.Equal({"US0001", "WEST COAST TRADING INC", "1200 E GRAND AVE", "EL SEGUNDO CA", "310-555-0123", "90245", "shipping@example.com", "USLAX"},
                                {f.txtShipperCode.Text, f.txtName.Text, f.txtAddress1.Text, f.txtAddress2.Text, f.txtPhone.Text, f.txtPostalCode.Text, f.txtEmail.Text, f.txtLoadingPort.Text})
                   Assert.Equal({"B to C", "LBS", "USD", "Takkyubin", "3: All Prepaid"}, {f.txtType.Text, f.txtWeightUnit.Text, f.txtCurrency.Text, f.txtService.Text, f.txtPayTerm.Text})
               End Sub)
        Ui.Click(f, "btnBack")
        Dim menu = Session.WaitFor(Of frmMenu)()
        ' CStr turns the Boolean into "True". BACK yields a menu that keeps the shipper chosen and
        ' print label enabled.
        Assert.Equal({"US0001 / WEST COAST TRADING INC - JP", "True"}, Ui.Run(Function() {menu.lblShipper.Text, CStr(menu.btnPrintLabel.Enabled)}))
    End Sub

    <Fact>
    Public Sub SystemSettingSavesToTheDatabaseAndConfigAndTheNextScreensUseIt()
        Ui.Click(Session.FirstStart(), "btnSystemSetting")
        Dim f = Session.WaitFor(Of frmSystemSetting)()
        ' With no driver selected, saving is refused with one message and the form stays open, so
        ' the same form is edited below.
        Ui.Run(Sub() f.cmbRLeaserDriver.SelectedIndex = -1)
        Ui.Click(f, "btnSave")
        Assert.Equal({"Please set printer information."}, Ui.Messages.ToArray())
        Ui.Messages.Clear()

        ' The thermal printer is chosen with model value "2", and the second retention options are
        ' chosen with 120 and 60 days.
        Ui.Run(Sub()
                   f.cmbRLeaserDriver.SelectedItem = "PDF"
                   f.cmbDateType.SelectedValue = "dd/MM/yyyy"
                   f.rdoThermalPrinter.Checked = True
                   f.cmbThermalModel.SelectedValue = "2"
                   f.cmbLThermalDriver.SelectedItem = "PDF"
                   f.rdoIssuedData2.Checked = True
                   f.NudIssueDay.Value = 120
                   f.rdoUnissuedData2.Checked = True
                   f.NudUnIssueDay.Value = 60
               End Sub)
        Ui.Click(f, "btnSave")
        Dim menu = Session.WaitFor(Of frmMenu)()
        ' The expected values encode the mapping: thermal printer → LabelTypeCH '0', each second
        ' retention option → type '1', and the day counts → the period columns.
        Assert.Equal(1, CInt(Ui.Scalar("SELECT COUNT(*) FROM WorkStationT WHERE LabelTypeCH = '0' AND ModelID = 2 AND LThermalDriverCH = 'PDF' AND DateFormatCH = 'dd/MM/yyyy' " &
                                       "AND RIssuedTypeCH = '1' AND RIssudedPeriodIN = 120 AND RUnissuedTypeCH = '1' AND RUnissudedPeriodIN = 60")))
        ' The same printer values are also written to the config's printer section.
        Assert.Equal({"0", "2", "PDF"}, {"LabelType", "ThermalModel", "LThermalDriver"}.Select(Function(k) YSHIPDB_Common.basRennoNo.GetConfigValue("printer", k, "value")).ToArray())
        ' ThermalModel holds the model's name, "ZEBRA ZD420", for the value "2".
        Assert.Equal({"0", "ZEBRA ZD420"}, {clsSystemYSHIP.LabelType, clsSystemYSHIP.ThermalModel})
        Ui.Click(menu, "btnHistoryAddSIData")
        Dim history = Session.WaitFor(Of frmShipmentSearch)()
        ' The saved format dd/MM/yyyy applies to the next screen: 5 January 2024 shows as
        ' "05/01/2024".
        Ui.Run(Sub() history.dtpFromDate.Value = New Date(2024, 1, 5))
        Assert.Equal("05/01/2024", Ui.Run(Function() history.dtpFromDate.Text))
        Assert.Empty(Ui.Messages)
    End Sub

    ''' <summary>An optional text box (System setting's DATABASE INFO) is white, the window colour, on opening and after focus leaves it.</summary>
    <Fact>
    Public Sub OptionalTextBoxIsWhiteOnOpeningAndAfterFocusLeavesIt()
        Ui.Click(Session.FirstStart(), "btnSystemSetting")
        Dim f = Session.WaitFor(Of frmSystemSetting)()
        Dim colours = Ui.Run(Function()
                                 ' The colour is read on opening and again after LeaveField, and
                                 ' both must equal White.
                                 Dim opened = f.txtDateBase.BackColor.ToArgb()
                                 ReportMasterTests.LeaveField(f.txtDateBase)
                                 Return {opened, f.txtDateBase.BackColor.ToArgb()}
                             End Function)
        Assert.Equal({Color.White.ToArgb(), Color.White.ToArgb()}, colours)
    End Sub

End Class

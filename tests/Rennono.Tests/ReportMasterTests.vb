' Drives the shipping report and the consignee and item master screens through their real forms,
' each test on a session that Session.FirstStart has reset. Helpers seed shipments straight into
' the tables with Ui.Scalar, open screens from the menu or the master hub, and wait for them with
' Session.WaitFor. Modal forms are answered by a handler registered in Ui.Dialogs before the click
' that opens them. Files the program writes go to a new temporary folder and are read back as
' SJIS. Each test then checks grid cells, database rows, output files and the texts gathered in
' Ui.Messages.
Imports System.IO

''' <summary>Shipping report, master maintenance.</summary>
Public Class ReportMasterTests

    ''' <summary>Inserts a shipment of the provisioned shipper with one package of the given item lines.</summary>
    Friend Shared Sub AddShipment(ByVal strRef As String, ByVal strDate As String, ParamArray items() As String)
        ' The shipment's values come from the ShipperT row coded US0001, so nothing is inserted
        ' when that shipper is absent; the reference is also used as the shipment number.
        Ui.Scalar("INSERT INTO ShipmentT (ShipmentCH, ReferenceNumberCH, ShipDateCH, ShipperID, ShipperCH, ConsigneeNameCH, WeightUnitCH, InvoiceCurrencyCH) " &
                  "SELECT @p0, @p0, @p1, ShipperID, ShipperCH, 'JOHN SMITH', 'LBS', 'USD' FROM ShipperT WHERE ShipperCH = 'US0001'", strRef, strDate)
        ' MAX(ShipmentID) picks the shipment just inserted. The package number is the reference
        ' plus "-1", for example REF-A-1, which the tests use to find it again.
        Ui.Scalar("INSERT INTO PackageT (ShipmentID, PackageNumberCH, TrackingNumberCH, GrossWeightFL) SELECT MAX(ShipmentID), @p0, '', 2.5 FROM ShipmentT", strRef & "-1")
        For i As Integer = 0 To items.Length - 1
            ' Line numbers start at 1, and every line has quantity 2 at price 10, so each line is
            ' worth 20. MAX over PackageT ties the line to the newest package and its shipment.
            Ui.Scalar("INSERT INTO DetailT (ShipmentID, PackageID, DetailLineIN, ItemCH, ItemNameCH, CountryOfOriginCH, QuantityShippedIN, UnitOfMeasureCH, UnitPriceFL) " &
                      "SELECT MAX(ShipmentID), MAX(PackageID), @p0, @p1, 'NAME OF ' + @p1, 'US', 2, 'PCS', 10 FROM PackageT", i + 1, items(i))
        Next
    End Sub

    ''' <summary>Opens a screen from the menu and waits for it.</summary>
    Private Shared Function FromMenu(Of T As Form)(ByVal menu As frmMenu, ByVal button As String) As T
        ' Ui.Click comes first, then WaitFor polls until the screen of type T is open.
        Ui.Click(menu, button)
        Return Session.WaitFor(Of T)()
    End Function

    ''' <summary>Answers the next frmOutputTypeSelect with a folder and a file type, and OK.</summary>
    Private Shared Sub AnswerOutput(ByVal strFolder As String, ByVal strRadio As String)
        ' The handler must be registered before btnOutput is clicked, because each call replaces
        ' the previous handler for frmOutputTypeSelect.
        Answer("frmOutputTypeSelect", Sub(f)
            Ui.Ctl(Of TextBox)(f, "LocationTextBox").Text = strFolder
            Ui.Ctl(Of RadioButton)(f, strRadio).Checked = True
            Ui.Ctl(Of Button)(f, "OKButton").PerformClick()
        End Sub)
    End Sub

    ''' <summary>
    ''' Answers the next modal form of the type: the action runs after the form has shown (so the
    ''' message boxes it raises are answered too); a form it leaves open without a result is cancelled.
    ''' </summary>
    Friend Shared Sub Answer(ByVal strForm As String, ByVal action As Action(Of Form))
        ' BeginInvoke posts the action to the form's message queue, so it runs only once the
        ' dialog's loop is pumping.
        Ui.Dialogs(strForm) = Sub(f) f.BeginInvoke(New Action(Sub()
            Try
                action(f)
            Catch ex As Exception
                ' A failure is written into Ui.Messages instead of being thrown, so a test that
                ' checks the messages shows it.
                Ui.Messages.Add(strForm & " answer failed: " & ex.ToString())
            End Try
            ' Cancelling a form the action left open ends its modal loop, so the click that opened
            ' it can return.
            If f.Visible AndAlso f.DialogResult = DialogResult.None Then f.DialogResult = DialogResult.Cancel
        End Sub))
    End Sub

    ''' <summary>Raises a control's Leave event, as moving the focus away from it does.</summary>
    Friend Shared Sub LeaveField(ByVal ctl As Control)
        ' OnLeave is looked up on Control as a protected instance method, and Invoke dispatches to
        ' any override. This raises Leave without moving the focus.
        GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {EventArgs.Empty})
    End Sub

    ''' <summary>Ticks the check box of the grid row whose given cell holds the text.</summary>
    Private Shared Sub Tick(ByVal list As Form, ByVal intCol As Integer, ByVal strText As String)
        Ui.Run(Sub()
            Dim grid = Ui.Ctl(Of DataGridView)(list, "dgvResult")
            ' Cell 1 holds the row's check box. First throws when no row's cell intCol matches the
            ' text.
            grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(intCol).Value) = strText).Cells(1).Value = True
        End Sub)
    End Sub

    Private Shared Function GridColumn(ByVal list As Form, ByVal intCol As Integer) As String()
        ' Returns every row's value in column intCol as a string, in grid order, read on the UI
        ' thread.
        Return Ui.Run(Function() Ui.Ctl(Of DataGridView)(list, "dgvResult").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(intCol).Value)).ToArray())
    End Function

    ''' <summary>Answers the next frmImportFileSelect with a CSV file of the given lines.</summary>
    Private Shared Sub AnswerImport(ByVal ParamArray lines() As String)
        ' Each import gets its own new folder, so earlier files are never picked up.
        Dim strFile As String = Path.Combine(NewFolder(), "import.csv")
        File.WriteAllLines(strFile, lines, Text.Encoding.GetEncoding("SJIS"))
        Answer("frmImportFileSelect", Sub(f)
            Ui.Ctl(Of TextBox)(f, "txtImportFile").Text = strFile
            Ui.Ctl(Of RadioButton)(f, "rdoCSV").Checked = True
            ' The button is enabled directly because PerformClick does nothing on a disabled
            ' button.
            Ui.Ctl(Of Button)(f, "btnOK").Enabled = True
            Ui.Ctl(Of Button)(f, "btnOK").PerformClick()
        End Sub)
    End Sub

    Private Shared Function OpenMaster(Of T As Form)(ByVal button As String) As T
        ' Every call starts from FirstStart, so the data is reset, and then goes through the hub's
        ' button for the master.
        Dim hub = FromMenu(Of frmMasterMaintenance)(Session.FirstStart(), "btnMasterMaintenance")
        Ui.Click(hub, button)
        Return Session.WaitFor(Of T)()
    End Function

    ''' <summary>The texts on the pages of the report a viewer shows, one line each.</summary>
    Private Shared Function ReportText(ByVal viewer As Form) As String
        ' The texts are joined with LF, so a single Contains can match several consecutive report
        ' lines.
        Return String.Join(vbLf, ImportTests.ReportTexts(Ui.Ctl(Of Object)(viewer, "Viewer1").Document))
    End Function

    Friend Shared Function NewFolder() As String
        ' The "N" format gives 32 hex digits with no hyphens. The unique folder lets
        ' GetFiles(...).Single() find exactly one file per pattern.
        Dim strPath As String = Path.Combine(Path.GetTempPath(), "rennono-out" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strPath)
        Return strPath
    End Function

    Private Shared Sub SetRange(ByVal report As frmReport, ByVal dtFrom As Date, ByVal dtTo As Date)
        Ui.Run(Sub()
            report.dtpFrom.Value = dtFrom
            report.dtpTo.Value = dtTo
        End Sub)
    End Sub

    <Fact>
    Public Sub ReportOfARangeWritesCsvTsvAndXlsWithOneRowPerItemLine()
        ' FirstStart comes before seeding because it resets the data that AddShipment relies on.
        Dim menu = Session.FirstStart()
        AddShipment("REF-A", "20240305", "ITEM-1", "ITEM-2")
        Ui.Scalar("UPDATE PackageT SET HandlingChargeFL = 5 WHERE PackageNumberCH = 'REF-A-1'")
        AddShipment("REF-B", "20240310", "ITEM-3")
        ' The item name contains a double quote, to test how the CSV writer escapes it.
        Ui.Scalar("UPDATE DetailT SET ItemNameCH = 'PIPE 1/2""' WHERE ItemCH = 'ITEM-3'")
        ' REF-C ships on 1 April, outside the March range, so it must not appear in any output.
        AddShipment("REF-C", "20240401", "ITEM-4")
        Dim report = FromMenu(Of frmReport)(menu, "btnReport")
        SetRange(report, #3/1/2024#, #3/31/2024#)
        Ui.Click(report, "btnSearch")
        Dim strFolder As String = NewFolder()
        ' All three files go to one folder; their extensions tell them apart.
        For Each strRadio In {"CSVRadioButton", "TSVRadioButton", "ExcelRadioButton"}
            AnswerOutput(strFolder, strRadio)
            Ui.Click(report, "btnOutput")
        Next
        Assert.Empty(Ui.Messages)

        Dim csv = File.ReadAllLines(Directory.GetFiles(strFolder, "ShippingData_*.csv").Single(), Text.Encoding.GetEncoding("SJIS"))
        ' The header is found by its first column, since lines come before it in the file.
        Dim iHeader As Integer = Array.FindIndex(csv, Function(l) l.StartsWith("SHIPMENT ID,"))
        Assert.Equal(43, csv(iHeader).Split(","c).Length)
        Dim rows = csv.Skip(iHeader + 1).Where(Function(l) l <> "").ToArray()
        ' Column 36 holds the item code: one row per item line, so REF-A gives two rows.
        Assert.Equal({"ITEM-1", "ITEM-2", "ITEM-3"}, rows.Select(Function(l) l.Split(","c)(36).Trim(""""c)).ToArray())
        ' INVOICE TOTAL: the item amounts plus the handling charges of the shipment's packages.
        Assert.Equal({"45", "45", "20"}, rows.Select(Function(l) l.Split(","c)(32).Trim(""""c)).ToArray())
        Assert.All(rows, Sub(l) Assert.Equal(43, l.Split(","c).Length))
        ' A double quote inside a value is doubled, so the CSV reads back as written.
        Using parser As New FileIO.TextFieldParser(Directory.GetFiles(strFolder, "ShippingData_*.csv").Single(), Text.Encoding.GetEncoding("SJIS"))
            parser.SetDelimiters(",")
            parser.HasFieldsEnclosedInQuotes = True
            Dim fields As String() = Nothing
            ' The loop keeps only the last record, which is expected to be the REF-B row that
            ' holds the quoted name.
            Do Until parser.EndOfData
                fields = parser.ReadFields()
            Loop
            Assert.Contains("PIPE 1/2""", fields)
        End Using

        Dim tsv = File.ReadAllLines(Directory.GetFiles(strFolder, "ShippingData_*.tsv").Single(), Text.Encoding.GetEncoding("SJIS"))
        ' Counts the non-empty lines after the tab-separated header: three item lines.
        Assert.Equal(3, tsv.SkipWhile(Function(l) Not l.StartsWith("SHIPMENT ID" & vbTab)).Skip(1).Count(Function(l) l <> ""))

        Using fs As New FileStream(Directory.GetFiles(strFolder, "ShippingData_*.xls").Single(), FileMode.Open, FileAccess.Read)
            Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheetAt(0)
            ' Row index 5 is the header, so the three item rows are indexes 6 to 8 and row 9 does
            ' not exist.
            Assert.Equal("SHIPMENT ID", sheet.GetRow(5).GetCell(0).StringCellValue)
            Assert.Equal("ITEM-3", sheet.GetRow(8).GetCell(36).StringCellValue)
            Assert.Null(sheet.GetRow(9))
        End Using
    End Sub

    <Fact>
    Public Sub ReportSearchChecksItsRangeAndOnlyOutputsAFoundResult()
        Dim menu = Session.FirstStart()
        AddShipment("REF-A", "20240305", "ITEM-1")
        AddShipment("OTHER", "20240410", "ITEM-9")
        ' Moving the OTHER shipment to a different shipper leaves April with no shipment for the
        ' chosen shipper.
        Ui.Scalar("UPDATE ShipmentT SET ShipperID = ShipperID + 100 WHERE ReferenceNumberCH = 'OTHER'")
        Dim report = FromMenu(Of frmReport)(menu, "btnReport")
        Ui.Click(report, "btnOutput")
        Ui.Click(report, "btnSearch")
        SetRange(report, #3/31/2024#, #3/1/2024#)
        Ui.Click(report, "btnSearch")
        SetRange(report, #3/1/2024#, #3/31/2024#)
        Ui.Click(report, "btnSearch")
        SetRange(report, #4/1/2024#, #4/30/2024#)
        Ui.Click(report, "btnOutput")
        Ui.Click(report, "btnSearch")
        ' Expected order: output before any search, a search with no range, a reversed range,
        ' output after the range changed without a new search, and an April search that finds
        ' nothing. The March search raises no message.
        Assert.Equal({ERRMSG_REPORT_NOTSEARCHED, ERRMSG_REPORT_FROMTOEMPTY, ERRMSG_REPORT_FROMEXCEEDTO, ERRMSG_REPORT_NOTSEARCHED, ERRMSG_REPORT_NODATA}, Ui.Messages.ToArray())
        Ui.Click(report, "btnBack")
        Session.WaitFor(Of frmMenu)()
    End Sub

    <Fact>
    Public Sub ConsigneeMasterSearchNewEditDeleteImportAndOutput()
        Dim list = OpenMaster(Of frmConsigneeMasterSelect)("btnConsigneeMaster")
        Dim strAddress As String = ""
        ' Registered before btnNew, which opens the edit form modally.
        Answer("frmConsigneeMasterEdit", Sub(f)
            Ui.Ctl(Of TextBox)(f, "txtName").Text = "JOHN SMITH"
            Ui.Ctl(Of TextBox)(f, "txtPhone").Text = "0312345678"
            Ui.Ctl(Of TextBox)(f, "txtZip").Text = "1000005"
            ' Leaving the postal code field looks up the address, so the address lines are read
            ' only after LeaveField has run.
            LeaveField(Ui.Ctl(Of TextBox)(f, "txtZip"))
            strAddress = Ui.Ctl(Of TextBox)(f, "txtAddress1").Text & "/" & Ui.Ctl(Of TextBox)(f, "txtAddress2").Text
            Ui.Ctl(Of Button)(f, "btnSave").PerformClick()
        End Sub)
        Ui.Click(list, "btnNew")
        Assert.Equal("TOKYO/CHIYODA-KU", strAddress)
        Assert.Equal({"JOHN SMITH"}, GridColumn(list, 2))

        ' The ticked row is the one EDIT opens.
        Tick(list, 2, "JOHN SMITH")
        Answer("frmConsigneeMasterEdit", Sub(f)
            Ui.Ctl(Of TextBox)(f, "txtPhone").Text = "0399999999"
            Ui.Ctl(Of Button)(f, "btnSave").PerformClick()
        End Sub)
        Ui.Click(list, "btnEdit")
        Assert.Equal({"0399999999"}, GridColumn(list, 3))

        AnswerImport("NAME,PHONE,COUNTRY,ADDRESS1,ADDRESS2,ADDRESS3,ADDRESS4,POSTAL CODE,E-MAIL,E-MAIL TYPE,LANGUAGE,KATAKANA",
                     "ANNA BROWN,0311112222,JP,1-1 MARUNOUCHI,CHIYODA-KU,TOKYO,,1000005,anna@example.com,1,ENG,",
                     "JOE BLACK,0322223333,JP,2-2 SHIBUYA,SHIBUYA-KU,TOKYO,,1500002,,,ENG,")
        Ui.Click(list, "btnImport")
        ' The list is expected in name order, with the imported rows beside the one entered by
        ' hand.
        Assert.Equal({"ANNA BROWN", "JOE BLACK", "JOHN SMITH"}, GridColumn(list, 2))

        ' Changing the filter text updates the list without a search click; "JO" matches two names
        ' but not ANNA BROWN.
        Ui.Run(Sub() Ui.Ctl(Of TextBox)(list, "txtConsigneeName").Text = "JO")
        Assert.Equal({"JOE BLACK", "JOHN SMITH"}, GridColumn(list, 2))
        Ui.Run(Sub() Ui.Ctl(Of TextBox)(list, "txtConsigneeName").Text = "")

        ' CHECK ALL over a ticked row, then CLEAR ALL, leaves nothing to delete.
        Tick(list, 2, "JOE BLACK")
        Ui.Click(list, "btnCheckAll")
        Ui.Click(list, "btnClearAll")
        ' After CLEAR ALL no row is ticked, so DELETE must be disabled.
        Assert.False(Ui.Run(Function() Ui.Ctl(Of Button)(list, "btnDelete").Enabled))
        Tick(list, 2, "JOE BLACK")
        Ui.Click(list, "btnDelete")
        Assert.Equal({"ANNA BROWN", "JOHN SMITH"}, GridColumn(list, 2))
        ' Only two consignee rows joined to an address remain after the delete.
        Assert.Equal(2, CInt(Ui.Scalar("SELECT COUNT(*) FROM AddressT a INNER JOIN ConsigneeT c ON c.AddressID = a.AddressID")))

        Dim strFolder As String = NewFolder()
        AnswerOutput(strFolder, "CSVRadioButton")
        Ui.Click(list, "btnOutput")
        Dim csv = File.ReadAllLines(Directory.GetFiles(strFolder, "ConsigneeList_*.csv").Single(), Text.Encoding.GetEncoding("SJIS"))
        ' One header line plus the two remaining consignees.
        Assert.Equal(3, csv.Length)
        Assert.StartsWith("""ANNA BROWN"",""0311112222"",""JP"",""1-1 MARUNOUCHI""", csv(1))
        ' These are the only two messages: the import count and the delete confirmation. Entry,
        ' edit and output raise none.
        Assert.Equal({"2 data was taken.", "Are you sure you want to delete the selected line?"}, Ui.Messages.ToArray())

        Ui.Click(list, "btnBack")
        ' Closing the list shows the hub again, whose BACK returns to the menu.
        Ui.Click(Session.WaitFor(Of frmMasterMaintenance)(), "btnBack")
        Session.WaitFor(Of frmMenu)()
    End Sub

    <Fact>
    Public Sub ItemMasterSearchNewWithOriginPickerEditDeleteImportAndOutput()
        Dim list = OpenMaster(Of frmItemMasterSelect)("btnItemMaster")
        Answer("frmItemMasterEdit", Sub(f)
            Ui.Ctl(Of TextBox)(f, "txtItemCode").Text = "ITEM01"
            Ui.Ctl(Of TextBox)(f, "txtItemName").Text = "T-SHIRT"
            Ui.Ctl(Of TextBox)(f, "txtGrossWeight").Text = "1.5"
            Ui.Ctl(Of ComboBox)(f, "cmbWeightUnit").SelectedValue = "LBS"
            Ui.Ctl(Of TextBox)(f, "txtUnitPrice").Text = "12.5"
            Ui.Ctl(Of TextBox)(f, "txtUnitMeasure").Text = "PCS"
            Ui.Ctl(Of ComboBox)(f, "cmbCurrency").SelectedValue = "USD"
            ' Nested answer for the origin picker that btnSearch opens; the partial code and name
            ' lead to JP in the grid.
            Answer("frmOriginMasterSelect", Sub(o)
                Ui.Ctl(Of TextBox)(o, "txtCountryCode").Text = "J"
                Ui.Ctl(Of TextBox)(o, "txtCountryName").Text = "JAP"
                Ui.Ctl(Of Button)(o, "btnOK").PerformClick()
            End Sub)
            Ui.Ctl(Of Button)(f, "btnSearch").PerformClick()
            Ui.Ctl(Of Button)(f, "btnSave").PerformClick()
        End Sub)
        Ui.Click(list, "btnNew")
        ' Columns 2, 3, 4, 5, 8, 9 and 10 are expected to hold code, name, origin, price with two
        ' decimals, weight unit, gross weight and the shipper code.
        Assert.Equal({"ITEM01/T-SHIRT/JP/12.50/LBS/1.5/US0001"}, Ui.Run(Function() Ui.Ctl(Of DataGridView)(list, "dgvResult").Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("/", {2, 3, 4, 5, 8, 9, 10}.Select(Function(c) CStr(r.Cells(c).Value)))).ToArray()))

        Tick(list, 2, "ITEM01")
        Answer("frmItemMasterEdit", Sub(f)
            Ui.Ctl(Of TextBox)(f, "txtItemName").Text = "POLO SHIRT"
            Ui.Ctl(Of Button)(f, "btnSave").PerformClick()
        End Sub)
        Ui.Click(list, "btnEdit")
        Assert.Equal({"POLO SHIRT"}, GridColumn(list, 3))

        AnswerImport("ITEM CODE,ITEM NAME,ORIGIN,ITEM VALUE,UNIT MEASURE,CURRENCY,WT UNIT,GROSS WEIGHT",
                     "ITEM02,CAP,CN,8,PCS,USD,LBS,0.3",
                     "ITEM03,SOCKS,US,3,PR,USD,LBS,0.1")
        Ui.Click(list, "btnImport")
        Assert.Equal({"ITEM01", "ITEM02", "ITEM03"}, GridColumn(list, 2))

        Ui.Run(Sub() Ui.Ctl(Of TextBox)(list, "txtItemName").Text = "CA")
        ' "CA" matches only CAP.
        Assert.Equal({"ITEM02"}, GridColumn(list, 2))
        Ui.Run(Sub() Ui.Ctl(Of TextBox)(list, "txtItemName").Text = "")

        Tick(list, 2, "ITEM03")
        Ui.Click(list, "btnDelete")
        Assert.Equal({"ITEM01", "ITEM02"}, GridColumn(list, 2))

        Dim strFolder As String = NewFolder()
        AnswerOutput(strFolder, "TSVRadioButton")
        ' The button name is spelled with this casing on this form.
        Ui.Click(list, "btnOutPut")
        Dim tsv = File.ReadAllLines(Directory.GetFiles(strFolder, "ItemList_*.tsv").Single(), Text.Encoding.GetEncoding("SJIS"))
        Assert.Equal({"ITEM01", "ITEM02"}, tsv.Skip(1).Select(Function(l) l.Split(CChar(vbTab))(0)).ToArray())
        Assert.Equal({"2 data was taken.", "Are you sure you want to delete the selected line?"}, Ui.Messages.ToArray())
    End Sub

    <Fact>
    Public Sub MasterImportErrorsShowTheMasterErrorReportAndAFatalOneSavesNothing()
        Dim list = OpenMaster(Of frmConsigneeMasterSelect)("btnConsigneeMaster")
        Dim reports As New List(Of String)
        Dim header = "NAME,PHONE,COUNTRY,ADDRESS1,ADDRESS2,ADDRESS3,ADDRESS4,POSTAL CODE,E-MAIL,E-MAIL TYPE,LANGUAGE,KATAKANA"
        AnswerImport(header, "ANNA BROWN,0311112222,JP,1-1 MARUNOUCHI,CHIYODA-KU,,,1000005,,,ENG,", "JOE BLACK,0322223333,JP,,SHIBUYA-KU,,,1500002,,,ENG,")
        ' The viewer's text is captured, and Answer then cancels the viewer.
        Answer("frmErrorReportViewer", Sub(f) reports.Add(ReportText(f)))
        Ui.Click(list, "btnImport")
        Assert.Equal(0, CInt(Ui.Scalar("SELECT COUNT(*) FROM ConsigneeT")))
        Assert.Contains("3" & vbLf & "ADDRESS1" & vbLf & "ADDRESS1 was not entered." & vbLf & "Fatal Error", reports(0))

        ' A minor error (an unknown postal code) is reported, and OK to "Countinue?" saves the row with 9999999.
        AnswerImport(header, "JOE BLACK,0322223333,JP,2-2 SHIBUYA,SHIBUYA-KU,,,1234567,,,ENG,")
        Answer("frmErrorReportViewer", Sub(f) reports.Add(ReportText(f)))
        Ui.Click(list, "btnImport")
        Assert.Contains("[1234567] was converted into [9999999].", reports(1))
        Assert.Equal({"JOE BLACK"}, GridColumn(list, 2))
        ' The database keeps the replacement code, not the value typed in the file.
        Assert.Equal("9999999", Ui.Scalar("SELECT PostalNumberCH FROM AddressT a INNER JOIN ConsigneeT c ON c.AddressID = a.AddressID"))
        ' Expected order: the fatal import's message, the continue question after the minor error,
        ' then the count of rows saved.
        Assert.Equal({"Please correct the error, and try again.", "Countinue?", "1 data was taken."}, Ui.Messages.ToArray())

        ' The item import checks the code against the shipper's items and the origin against CountryT.
        Ui.Click(list, "btnBack")
        Ui.Click(Session.WaitFor(Of frmMasterMaintenance)(), "btnItemMaster")
        Dim items = Session.WaitFor(Of frmItemMasterSelect)()
        ' The second row repeats ITEM02 and has the unknown origin XX; one report is expected to
        ' list both errors.
        AnswerImport("ITEM CODE,ITEM NAME,ORIGIN,ITEM VALUE,UNIT MEASURE,CURRENCY,WT UNIT,GROSS WEIGHT", "ITEM02,CAP,CN,8,PCS,USD,LBS,0.3", "ITEM02,CAP,XX,8,PCS,USD,LBS,0.3")
        Answer("frmErrorReportViewer", Sub(f) reports.Add(ReportText(f)))
        Ui.Click(items, "btnImport")
        Assert.Contains("ORIGIN is not entered correctly. Value[XX]", reports(2))
        Assert.Contains("ITEM CODE is duplicated.", reports(2))
        ' No item is saved, not even the valid first row.
        Assert.Equal(0, CInt(Ui.Scalar("SELECT COUNT(*) FROM ItemT")))
    End Sub

    <Fact>
    Public Sub NewConsigneeWithAnUnknownJapanesePostalCodeTakes9999999()
        Dim list = OpenMaster(Of frmConsigneeMasterSelect)("btnConsigneeMaster")
        Dim strZip As String = ""
        Answer("frmConsigneeMasterEdit", Sub(f)
            Ui.Ctl(Of TextBox)(f, "txtZip").Text = "1234567"
            ' Leaving the field replaces an unknown code at once; the form is then cancelled
            ' without saving.
            LeaveField(Ui.Ctl(Of TextBox)(f, "txtZip"))
            strZip = Ui.Ctl(Of TextBox)(f, "txtZip").Text
        End Sub)
        Ui.Click(list, "btnNew")
        Assert.Equal("9999999", strZip)
        Assert.Equal({"The input POSTAL CODE is not correct. It converts it into 9999999."}, Ui.Messages.ToArray())
    End Sub

End Class

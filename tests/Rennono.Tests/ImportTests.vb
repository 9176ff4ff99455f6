Imports System.IO
Imports System.Reflection

''' <summary>Import shipping data, patterns, import result; the error checks they rest on.</summary>
Public Class ImportTests

    ''' <summary>Answers the next modal form of that type as a user would.</summary>
    Private Sub Answer(ByVal strForm As String, ByVal handler As Action(Of Form))
        ' The handler is stored under the form's type name, so it must be set before the click
        ' that opens that form.
        Ui.Dialogs(strForm) = handler
    End Sub

    ''' <summary>One line of the BASE layout (31 columns, the order of frmImportData's layout grid).</summary>
    Private Shared Function Row(ByVal strRef As String, ByVal strPkg As String, ByVal strItem As String, Optional ByVal strDate As String = "06/01/2025",
                                Optional ByVal strPayTerm As String = "3") As String()
        ' The tests rely on these positions: reference in column 1, date in column 2, pay term in
        ' column 14, package ID in column 21 and item code in column 26. The apostrophe in the
        ' name is later checked in ShipmentT.
        Return {strRef, strDate, "N", "1", "TARO O'HARA", "1-1 MARUNOUCHI", "CHIYODA-KU", "", "", "0312345678", "1000005",
                "LBS", "USD", strPayTerm, "0", "", "", "", "R1", "", strPkg, "", "1.5", "0", "0",
                strItem, "COTTON SHIRT", "US", "2", "EA", "10.5"}
    End Function

    ''' <summary>A header line and two shipments: REF-A with packages P1 and P2, REF-B with P1.</summary>
    Private Shared Function TwoShipments() As List(Of String())
        ' REF-A spans two lines because those lines differ in package ID.
        Return New List(Of String()) From {
            Enumerable.Range(1, 31).Select(Function(i) "COL" & i).ToArray(),
            Row("REF-A", "P1", "ITEM01"), Row("REF-A", "P2", "ITEM02"), Row("REF-B", "P1", "ITEM01")}
    End Function

    ''' <summary>Writes rows as a file the user picks: csv, tsv, or xlsx (made with NPOI).</summary>
    Private Shared Function WriteFile(ByVal rows As List(Of String()), ByVal strExt As String) As String
        ' A GUID in the file name keeps the temp files of separate calls apart.
        Dim strPath As String = Path.Combine(Path.GetTempPath(), "import_" & Guid.NewGuid().ToString("N") & "." & strExt)
        If strExt = "xlsx" Then
            Dim book As New NPOI.XSSF.UserModel.XSSFWorkbook()
            Dim sheet = book.CreateSheet("Sheet1")
            For r As Integer = 0 To rows.Count - 1
                Dim xrow = sheet.CreateRow(r)
                For c As Integer = 0 To rows(r).Length - 1
                    Dim dtValue As DateTime
                    ' Only values that parse exactly as MM/dd/yyyy become dates, so "13/45/2025"
                    ' stays a text cell.
                    If DateTime.TryParseExact(rows(r)(c), "MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtValue) Then
                        ' Dates go in as date cells, as a user's spreadsheet holds them.
                        Dim cell = xrow.CreateCell(c)
                        cell.SetCellValue(dtValue)
                        cell.CellStyle = book.CreateCellStyle()
                        ' Built-in format 14 shows the cell as a date instead of a plain number.
                        cell.CellStyle.DataFormat = 14
                    Else
                        xrow.CreateCell(c).SetCellValue(rows(r)(c))
                    End If
                Next
            Next
            Using fs As New FileStream(strPath, FileMode.Create)
                book.Write(fs)
            End Using
        Else
            Dim strSep As String = If(strExt = "tsv", vbTab, ",")
            ' Values are joined without quoting, so none of them may contain the separator.
            File.WriteAllLines(strPath, rows.Select(Function(r) String.Join(strSep, r)))
        End If
        Return strPath
    End Function

    ''' <summary>The menu's IMPORT SHIPPING DATA button; returns the import screen.</summary>
    Private Shared Function OpenImport() As frmImportData
        ' FirstStart brings up the menu, and WaitFor returns the import screen that the click
        ' opens.
        Dim menu = Session.FirstStart()
        Ui.Click(menu, "btnSIDataImport")
        Return Session.WaitFor(Of frmImportData)()
    End Function

    ''' <summary>Presses SELECT and picks the file in Mono's open-file dialog.</summary>
    Private Sub SelectFile(ByVal form As frmImportData, ByVal strPath As String)
        Answer("DialogForm", Sub(f)
            ' Mono shows the dialog as a DialogForm whose private owner field holds the
            ' FileDialog; its private file-name box and open button are driven by reflection, so
            ' this depends on Mono's internal field names.
            Dim dlg = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
            Dim fld = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg)
            CType(fld("fileNameComboBox"), ComboBox).Text = strPath
            CType(fld("openSaveButton"), Button).PerformClick()
        End Sub)
        Ui.Click(form, "btnSelect")
    End Sub

    ''' <summary>Makes an input column current in the left grid and a layout item current in the right one.</summary>
    Private Shared Sub Pick(ByVal import As frmImportData, ByVal intColumn As Integer, ByVal strItem As String)
        Ui.Run(Sub()
                   ' Input columns are rows of dgvInputData, picked by index. The layout row is
                   ' found by the item text in its second cell, and First throws if no item has
                   ' that text.
                   import.dgvInputData.CurrentCell = import.dgvInputData.Rows(intColumn).Cells(0)
                   import.dgvLayout.CurrentCell = import.dgvLayout.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = strItem).Cells(0)
               End Sub)
    End Sub

    Private Shared Sub Connect(ByVal import As frmImportData, ByVal intColumn As Integer, ByVal strItem As String)
        Pick(import, intColumn, strItem)
        Ui.Click(import, "btnConnect")
    End Sub

    Private Shared Function Mapped(ByVal import As frmImportData, ByVal strItem As String) As String
        ' The third cell shows what the item currently takes: the first data line's value, a
        ' joined value after ADD, a fixed value, or empty once cleared.
        Return Ui.Run(Function() CStr(import.dgvLayout.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = strItem).Cells(2).Value))
    End Function

    ''' <summary>The texts on the pages of a report the stand-in made (its pages are internal).</summary>
    Friend Shared Function ReportTexts(ByVal doc As Object) As List(Of String)
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim texts As New List(Of String)
        ' Pages is a non-public property, and Items and Text are non-public fields, so each is
        ' read by reflection; the texts come out page by page, in item order.
        For Each page In CType(doc.GetType().GetProperty("Pages", flags).GetValue(doc), IEnumerable)
            For Each item In CType(page.GetType().GetField("Items", flags).GetValue(page), IEnumerable)
                texts.Add(CStr(item.GetType().GetField("Text", flags).GetValue(item)))
            Next
        Next
        Return texts
    End Function

    Private Shared Function Refs(ByVal result As frmImportResult) As String()
        ' The third cell of each result row holds its reference number.
        Return Ui.Run(Function() result.dgvResult.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)).ToArray())
    End Function

    ''' <summary>A TSV mapped by hand into a NEW PATTERN, saved under a name and imported.</summary>
    <Fact>
    Public Sub NewPatternMappedByHandIsSavedUnderItsNameAndImports()
        ' In each data line, {0} is the order number and {1} is the box. So "ORD-1 P2" gives ORD-1
        ' and P2, which makes ORD-1 one shipment with two packages.
        Dim strHeader = "ORDER NO|DATE|CUSTOMER|STREET|CITY|TEL|ZIP|BOX|SKU|DESCRIPTION|SIZE|QTY|PRICE|WEIGHT"
        Dim strLine = "{0}|06/01/2025|TARO YAMADA|1-1 MARUNOUCHI|CHIYODA-KU|0312345678|1000005|{1}|SKU1|COTTON SHIRT|XL|2|10.5|1.5"
        Dim rows As New List(Of String()) From {strHeader.Split("|"c)}
        For Each strKey In {"ORD-1 P1", "ORD-1 P2", "ORD-2 P1"}
            rows.Add(String.Format(strLine, strKey.Split(" "c)).Split("|"c))
        Next
        Dim import = OpenImport()
        Ui.Run(Sub()
                   import.cmbPattern.SelectedIndex = 0
                   import.cmbType.Text = "TSV"
                   import.nudStartLine.Value = 2
               End Sub)
        SelectFile(import, WriteFile(rows, "tsv"))

        Connect(import, 0, "REFERENCE NO.")
        ' CLEAR ALL undoes the mapping just made, as the REFERENCE NO. check confirms, before
        ' mapping starts again.
        Ui.Click(import, "btnClearAll")
        Assert.Equal("", Mapped(import, "REFERENCE NO."))
        ' Each name's index is its input column: columns 0 to 5 go to reference, date, name,
        ' street and city, and column 5, TEL, lands on REMARK1.
        For Each item In {"REFERENCE NO.", "SHIPPING DATE", "SHIP TO NAME", "SHIP TO ADDRESS1", "SHIP TO ADDRESS2", "REMARK1"}.Select(Function(s, i) New With {s, i})
            Connect(import, item.i, item.s)
        Next
        ' The phone went to REMARK1 by mistake: DELETE>> frees it for SHIP TO PHONE.
        Pick(import, 0, "REMARK1")
        ' DELETE>> acts on the current layout item, REMARK1, and empties its value.
        Ui.Click(import, "btnDelete")
        Assert.Equal("", Mapped(import, "REMARK1"))
        For Each item In {"SHIP TO PHONE", "SHIP TO POSTAL CODE", "PACKAGE ID", "ITEM CODE", "ITEM NAME"}.Select(Function(s, i) New With {s, i})
            ' An offset of 5 maps columns 5 to 9 (TEL, ZIP, BOX, SKU, DESCRIPTION) to phone,
            ' postal code, package ID, item code and item name.
            Connect(import, item.i + 5, item.s)
        Next
        ' ADD the size to the item name, with a space.
        Answer("frmSeparatorSelect", Sub(f) CType(f, frmSeparatorSelect).btnSpace.PerformClick())
        ' ADD appends column 10, the size, to the item name that is already mapped, using the
        ' separator chosen in frmSeparatorSelect.
        Pick(import, 10, "ITEM NAME")
        Ui.Click(import, "btnAdd")
        Assert.Equal("COTTON SHIRT XL", Mapped(import, "ITEM NAME"))
        For Each item In {"PCS", "ITEM VALUE", "PACKAGE GWT"}.Select(Function(s, i) New With {s, i})
            ' Columns 11 to 13 (QTY, PRICE, WEIGHT) go to PCS, ITEM VALUE and PACKAGE GWT.
            Connect(import, item.i + 11, item.s)
        Next
        ' FIX the pay term to All Prepaid (3).
        Answer("frmFixedValueInput", Sub(f)
            Dim fix = CType(f, frmFixedValueInput)
            ' Choice index 3 yields the value 3, which is checked below.
            fix.cmbSelect.SelectedIndex = 3
            fix.btnAdd.PerformClick()
        End Sub)
        Pick(import, 0, "PAY TERM")
        Ui.Click(import, "btnFix")
        Assert.Equal("3", Mapped(import, "PAY TERM"))

        ' The import asks for the pattern's name through frmImportEntry, and the handler saves it
        ' as MY TSV.
        Answer("frmImportEntry", Sub(f)
            CType(f, frmImportEntry).txtPatternName.Text = "MY TSV"
            CType(f, frmImportEntry).btnSave.PerformClick()
        End Sub)
        Answer("frmErrorReportViewer", Sub(f) f.Close())
        Ui.Click(import, "btnImport")
        Dim result = Session.WaitFor(Of frmImportResult)()
        ' All three lines are printable and none has an error, and the only message shown is the
        ' continue prompt.
        Assert.Equal({"3", "0"}, Ui.Run(Function() {result.txtPrintable.Text, result.txtError.Text}))
        Assert.Equal({"Countinue?"}, Ui.Messages)
        Assert.Equal("1|2|15", Ui.Scalar("SELECT CONCAT(FileTypeCH, '|', DataStartLineIN, '|', (SELECT COUNT(*) FROM MappingBodyT b WHERE b.MappingHeaderID = h.MappingHeaderID)) FROM MappingHeaderT h WHERE MappingHeaderNameCH = 'MY TSV'"))
        ' DISTINCT yields one row, so every imported detail has the joined item name and the fixed
        ' pay term.
        Assert.Equal("COTTON SHIRT XL|3", Ui.Scalar("SELECT DISTINCT CONCAT(d.ItemNameCH, '|', s.PaymentTermCH) FROM tmpDetailT d JOIN tmpShipmentT s ON s.ShipmentID = d.ShipmentID"))
        ' The temporary tables group lines by reference and package ID, which gives ORD-1 two
        ' packages and ORD-2 one.
        Assert.Equal("ORD-1:2,ORD-2:1", Ui.Scalar("SELECT GROUP_CONCAT(CONCAT(ReferenceNumberCH, ':', (SELECT COUNT(*) FROM tmpPackageT p WHERE p.ShipmentID = s.ShipmentID)) ORDER BY ReferenceNumberCH) FROM tmpShipmentT s"))
    End Sub

    ''' <summary>Pattern IMPORT, use (with an .xlsx), OUTPUT and DELETE.</summary>
    <Fact>
    Public Sub PatternFileIsImportedUsedOutputAndDeleted()
        ' An EXCEL pattern starting at line 2: column i to the i-th ENG layout item (ID 12 is the JPN
        ' KATAKANA), and REMARK2 (ID 21) fixed to GIFT.
        Dim lines As New List(Of String) From {"""FileType"",""DataStartLineIN"",""DetailColLineIN"",""StructureKE1ID"",""ImportOrder"",""SeparatorCH"",""FixedValueVC"""}
        ' Column i maps to ID i+1 below 11 and to i+2 from 11 on, which skips ID 12. i=19 would
        ' map to ID 21, REMARK2, so it is left out in favour of the fixed line: 30 lines plus that
        ' one make 31.
        For i As Integer = 0 To 30
            If i <> 19 Then lines.Add(String.Format("""2"",""2"",""{0}"",""{1}"",""1"","""",""""", i, If(i < 11, i + 1, i + 2)))
        Next
        ' 9999 lies beyond the 31 data columns, and REMARK2 shows the fixed GIFT in the check
        ' below.
        lines.Add("""2"",""2"",""9999"",""21"",""1"","""",""GIFT""")
        Dim strPattern As String = Path.Combine(Path.GetTempPath(), "pattern_" & Guid.NewGuid().ToString("N") & ".csv")
        File.WriteAllLines(strPattern, lines)

        Dim import = OpenImport()
        Answer("frmImportFileSelect", Sub(f)
            Dim sel = CType(f, frmImportFileSelect)
            sel.txtPatternName.Text = "XLS PATTERN"
            sel.txtImportFile.Text = strPattern
            sel.btnOK.Enabled = True
            ' BeginInvoke posts the click, so it runs from the form's message loop after this
            ' handler returns.
            sel.BeginInvoke(New Action(AddressOf sel.btnOK.PerformClick))
        End Sub)
        Ui.Click(import, "btnImportPattern")
        ' 31 is the number of body lines in the pattern file.
        Assert.Equal({"31 data was taken."}, Ui.Messages)
        Ui.Run(Sub() import.cmbPattern.Text = "XLS PATTERN")
        ' File type 2 in the pattern shows as EXCEL.
        Assert.Equal("EXCEL", Ui.Run(Function() import.cmbType.Text))
        SelectFile(import, WriteFile(TwoShipments(), "xlsx"))
        ' These are the xlsx's first data line, with its date cell read back as 06/01/2025, and
        ' the fixed REMARK2.
        Assert.Equal({"REF-A", "06/01/2025", "GIFT", "P1"}, {Mapped(import, "REFERENCE NO."), Mapped(import, "SHIPPING DATE"), Mapped(import, "REMARK2"), Mapped(import, "PACKAGE ID")})

        Dim strOut As String = Path.Combine(Path.GetTempPath(), "out_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strOut)
        Answer("frmOutputTypeSelect", Sub(f)
            Dim output = CType(f, frmOutputTypeSelect)
            output.LocationTextBox.Text = strOut
            output.OKButton.PerformClick()
        End Sub)
        Ui.Click(import, "btnOutPutPattern")
        ' Both sides are sorted, so the output must hold the same lines, in any order.
        Assert.Equal(lines.OrderBy(Function(s) s), File.ReadAllLines(Directory.GetFiles(strOut, "PatternList_*.csv").Single()).OrderBy(Function(s) s))
        Answer("frmOutputTypeSelect", Sub(f)
            Dim output = CType(f, frmOutputTypeSelect)
            output.LocationTextBox.Text = strOut
            output.TSVRadioButton.Checked = True
            output.OKButton.PerformClick()
        End Sub)
        Ui.Click(import, "btnOutPutPattern")
        ' The TSV output has the same header, with tabs in place of commas.
        Assert.Equal(lines(0).Replace(",", vbTab), File.ReadAllLines(Directory.GetFiles(strOut, "PatternList_*.tsv").Single())(0))

        Ui.Click(import, "btnDeletePattern")
        ' DELETE removes the pattern's header row and all of its body rows.
        Assert.Equal(0, CInt(Ui.Scalar("SELECT COUNT(*) FROM MappingHeaderT")) + CInt(Ui.Scalar("SELECT COUNT(*) FROM MappingBodyT")))
        Assert.Equal({"NEW PATTERN", 4}, Ui.Run(Function() New Object() {import.cmbPattern.Text, import.cmbPattern.Items.Count}))
    End Sub

    ''' <summary>Errors in the result and its report, error list, EDIT, DELETE, SAVE.</summary>
    <Fact>
    Public Sub ResultShowsErrorsThenEditDeleteAndSave()
        Dim rows = TwoShipments()
        ' 13/45/2025 is not a valid date and REF-D's pay term is empty, so two error lines sit
        ' beside the three good ones.
        rows.Add(Row("REF-C", "P1", "ITEM01", "13/45/2025"))
        rows.Add(Row("REF-D", "P1", "ITEM01", strPayTerm:=""))
        Dim import = OpenImport()
        Ui.Run(Sub() import.cmbPattern.SelectedIndex = 1)
        SelectFile(import, WriteFile(rows, "csv"))
        Dim report As List(Of String) = Nothing
        ' The viewer's texts are kept for the asserts below.
        Answer("frmErrorReportViewer", Sub(f)
            report = ReportTexts(CType(f, frmErrorReportViewer).Viewer1.Document)
            f.Close()
        End Sub)
        Ui.Click(import, "btnImport")
        Dim result = Session.WaitFor(Of frmImportResult)()
        ' Pumping UI messages for a second lets the answered report viewer finish before its texts
        ' are checked.
        Ui.Pump(1000)
        Assert.Contains("SHIPPING DATE is not entered with accurate date. Value: [13/45/2025]", report)
        Assert.Contains("PAY TERM is not entered correctly. Value: []", report)
        ' Printable counts the three good lines, while the grid lists only the error lines REF-C
        ' and REF-D.
        Assert.Equal({"3", "2"}, Ui.Run(Function() {result.txtPrintable.Text, result.txtError.Text}))
        Assert.Equal({"REF-C", "REF-D"}, Refs(result))
        ' The error list goes to a CSV file.
        Dim strOut As String = Path.Combine(Path.GetTempPath(), "out_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strOut)
        Ui.Click(result, "btnOutputErrorList")
        ' Here the output form is found with WaitFor and filled in directly, not through Answer.
        Dim output = Session.WaitFor(Of frmOutputTypeSelect)()
        Ui.Run(Sub() output.LocationTextBox.Text = strOut)
        Ui.Click(output, "OKButton")
        ' The file has a quoted line for each error, with its reference, item and message.
        Assert.Equal({"""Reference No."",""Error Item"",""Error Message""",
                      """REF-C"",""SHIPPING DATE"",""SHIPPING DATE is not entered with accurate date. Value: [13/45/2025]""",
                      """REF-D"",""PAY TERM"",""PAY TERM is not entered correctly. Value: []"""},
                     File.ReadAllLines(Directory.GetFiles(strOut, "DataErrorList_*.csv").Single()))

        ' ALL lists every line of this import, also when searched by reference.
        Ui.Run(Sub()
                   result.rdoAll.Checked = True
                   result.txtRefNo.Text = "REF-A"
               End Sub)
        Ui.Click(result, "btnSerach")
        ' REF-A has one line per package, so ALL filtered by REF-A shows two rows.
        Assert.Equal({"REF-A", "REF-A"}, Refs(result))
        Ui.Run(Sub()
                   result.rdoError.Checked = True
                   result.txtRefNo.Text = ""
               End Sub)
        Ui.Click(result, "btnSerach")

        ' EDIT REF-D: the pay term is chosen on the shipment screen, which returns to the result.
        Ui.Run(Sub() result.dgvResult.Rows(1).Cells(1).Value = True)
        ' The second cell is the tick box, and row 1 of the error list is REF-D.
        Ui.Click(result, "btnEdit")
        Dim input = Session.WaitFor(Of frmShipmentInput)()
        Ui.Run(Sub() input.cmbPayTerm.Text = "3: All Prepaid")
        Ui.Click(input, "btnSave")
        ' Saving returns to a result screen, which is looked up again, and REF-D is no longer an
        ' error there.
        result = Session.WaitFor(Of frmImportResult)()
        Assert.Equal({"REF-C"}, Refs(result))

        ' DELETE REF-C, found by its reference, then SAVE what is left.
        Ui.Run(Sub() result.txtRefNo.Text = "REF-C")
        Ui.Click(result, "btnSerach")
        Ui.Run(Sub() result.dgvResult.Rows(0).Cells(1).Value = True)
        Ui.Click(result, "btnDelete")
        ' REF-C is gone and REF-D now counts as printable: 3 + 1 = 4, with no errors left.
        Assert.Equal({"4", "0"}, Ui.Run(Function() {result.txtPrintable.Text, result.txtError.Text}))
        Ui.Click(result, "btnSave")
        ' Only REF-A, REF-B and REF-D are saved, and the consignee name keeps its apostrophe.
        Assert.Equal("REF-A,REF-B,REF-D", Ui.Scalar("SELECT GROUP_CONCAT(ReferenceNumberCH ORDER BY ReferenceNumberCH) FROM ShipmentT WHERE ShipperCH = 'US0001' AND ConsigneeNameCH = 'TARO O''HARA'"))
        ' The four packages are REF-A's two plus one each for REF-B and REF-D, each with one
        ' detail line.
        Assert.Equal(4, CInt(Ui.Scalar("SELECT COUNT(*) FROM PackageT")))
        Assert.Equal(4, CInt(Ui.Scalar("SELECT COUNT(*) FROM DetailT")))
    End Sub

    <Fact>
    Public Sub PrintFromResultShowsThePackingListInTheChosenSortOrder()
        Dim import = OpenImport()
        Dim config As New clsCommonFuntions()
        ' The config turns the packing list on and sorts it by reference number before the import.
        config.SetConfigValue("app", "PackingList", "value", "true")
        config.SetConfigValue("app", "SortKey", "value", "REFERENCE NUMBER")
        Ui.Run(Sub() import.cmbPattern.SelectedIndex = 1)
        Dim rows = TwoShipments()
        ' Reversing the three data lines while keeping the header gives REF-B, REF-A P2, REF-A P1.
        rows.Reverse(1, 3)
        SelectFile(import, WriteFile(rows, "csv"))
        Ui.Click(import, "btnImport")
        Dim result = Session.WaitFor(Of frmImportResult)()
        Dim texts As List(Of String) = Nothing
        Answer("frmErrorReportViewer", Sub(f)
            texts = ReportTexts(CType(f, frmErrorReportViewer).Viewer1.Document)
            f.Close()
        End Sub)
        ' With preview on, printing opens frmErrorReportViewer, and the handler keeps its texts.
        Ui.Run(Sub() result.chkPreview.Checked = True)
        Ui.Click(result, "btnPrint")
        ' REF-B was saved first (lower ShipmentID), yet REFERENCE NUMBER ASC puts REF-A first.
        Assert.Equal({"REF-A", "REF-B"}, texts.Where(Function(t) t.StartsWith("REF-")).ToArray())
        ' After printing, no package has an empty tracking number.
        Assert.Equal(0, CInt(Ui.Scalar("SELECT COUNT(*) FROM PackageT WHERE TrackingNumberCH = ''")))
    End Sub

    <Fact>
    Public Sub FatalErrorSendsTheUserBackToTheImportScreen()
        Dim rows = TwoShipments()
        ' An empty reference is a fatal error, so the import goes back to its screen and leaves
        ' both temporary tables empty.
        rows.Add(Row("", "P1", "ITEM01"))
        Dim import = OpenImport()
        Ui.Run(Sub() import.cmbPattern.SelectedIndex = 2)
        SelectFile(import, WriteFile(rows, "tsv"))
        Answer("frmErrorReportViewer", Sub(f) f.Close())
        Ui.Click(import, "btnImport")
        Session.WaitFor(Of frmImportData)()
        Assert.Equal({"Please correct the error, and try again."}, Ui.Messages)
        Assert.Equal(0, CInt(Ui.Scalar("SELECT COUNT(*) FROM tmpShipmentT")) + CInt(Ui.Scalar("SELECT COUNT(*) FROM tmpImportErrorT")))
    End Sub

    ''' <summary>A fresh database and the session the import checks read (shipper 1, MM/dd/yyyy, JP destination).</summary>
    Private Shared Function CheckSession() As clsErrorCheck
        ' Ui.Reset gives a fresh database, and the static clsSystemYSHIP settings are set before
        ' the check object is created.
        Ui.Reset()
        clsSystemYSHIP.ShipperID = "1"
        clsSystemYSHIP.WSIDCH = Session.WSID
        clsSystemYSHIP.DateFormat = "MM/dd/yyyy"
        clsSystemYSHIP.DestinationCountry = "JP"
        Return New clsErrorCheck()
    End Function

    ''' <summary>Runs the error rows the checks built, as the import does, and lists them by line: "type message".</summary>
    Private Shared Function Logged(ByVal strSqlErr As String) As String()
        ' The checks collect their error SQL in strErr, which runs only if non-empty, through
        ' gCheckSQL, which turns ^^ pairs into quoted strings.
        If strSqlErr <> "" Then Ui.Scalar(YSHIPDB_Common.DBCONN.gCheckSQL(strSqlErr))
        ' Rows come out ordered by line number and then by message, joined with '|'; with no rows
        ' the result is a single empty string.
        Return Convert.ToString(Ui.Scalar("SELECT GROUP_CONCAT(CONCAT(ErrorTypeCH, ' ', ErrorMessageCH) ORDER BY LineNoIN, ErrorMessageCH SEPARATOR '|') FROM tmpImportErrorT")).Split("|"c)
    End Function

    <Fact>
    Public Sub ShippingDateCheckRejectsEachMalformedDate()
        Dim chk = CheckSession()
        Dim strErr As String = ""
        ' 31 days ahead is past the 30-day limit, so that date is converted and also logged.
        Dim strFuture As String = Now.Date.AddDays(31).ToString("MM/dd/yyyy")
        Dim dates = {"", "06-01-2025", "0601/2025", "02/30/2025", strFuture, "06/01/2025"}
        For i As Integer = 0 To dates.Length - 1
            ' Each date is passed by reference with its index as the line number, and error type
            ' 2.
            chk.CheckDate(dates(i), "REF", i, "2", strErr)
        Next
        ' Dates that fail become empty, and the rest are rewritten as yyyyMMdd, the future date
        ' included.
        Assert.Equal({"", "", "", "", Now.Date.AddDays(31).ToString("yyyyMMdd"), "20250601"}, dates)
        Assert.Equal({"2 SHIPPING DATE is not entered.",
                      "2 SHIPPING DATE includes prohibited characters. Value: [06-01-2025]",
                      "2 SHIPPING DATE is not entered with accurate date. Value: [0601/2025]",
                      "2 SHIPPING DATE is not entered with accurate date. Value: [02/30/2025]",
                      "2 Please enter a date within 30 days from today for SHIPPING DATE. Value: [" & strFuture & "]"}, Logged(strErr))
    End Sub

    <Fact>
    Public Sub ReferenceAlreadySavedTooLongOrWithBadCharactersIsFatal()
        Dim chk = CheckSession()
        ' REF-A is stored for 20250601 only.
        Ui.Scalar("INSERT INTO ShipmentT (ReferenceNumberCH, ShipDateCH, ShipperID) VALUES ('REF-A', '20250601', 1)")
        Dim db As New YSHIPDB_Common.YSHIPDB(True)
        db.ConnectLocalDB()
        Dim strErr As String = ""
        chk.CheckReferenceNo("REF-A", 1, "1", strErr, db.cDB, "20250601")
        ' The same reference on another date, 20250602, raises nothing, so the four calls produce
        ' three messages.
        chk.CheckReferenceNo("REF-A", 2, "1", strErr, db.cDB, "20250602")
        ' 37 characters exceed the allowed length.
        chk.CheckReferenceNo(New String("X"c, 37), 3, "1", strErr, db.cDB, "20250601")
        chk.CheckReferenceNo("REF?A", 4, "1", strErr, db.cDB, "20250601")
        db.Disconnect()
        Assert.Equal({"0 REFERENCE NO. is already registered.[REF-A]",
                      "0 REFERENCE NO. is exceeding the digits. Value: [" & New String("X"c, 37) & "]",
                      "0 REFERENCE NO. includes prohibited characters. Value: [REF?A]"}, Logged(strErr))
    End Sub

    <Fact>
    Public Sub ChecksCorrectOrDefaultValuesAndSayWhat()
        Dim chk = CheckSession()
        Dim strErr As String = ""
        ' An e-mail without ADVANCED NOTICE turns the notice on, and ADVANCED TYPE defaults to 1.
        Dim strNotice As String = "", strType As String = ""
        ' When an e-mail is given, an empty notice becomes 1, and an empty notify type also
        ' becomes 1; each is logged as a type 1 default.
        chk.CheckConsigneeEmail("TARO@EXAMPLE.COM", strNotice, "16", "REF", 1, "17", strErr, "")
        chk.CheckNotifyType(strType, "TARO@EXAMPLE.COM", "REF", 2, "18", strErr, "")
        ' PCS keeps its whole part; a fraction below 1, with or without its 0, is an error. ITEM VALUE
        ' and weights round up.
        Dim pcs = {"2.7", "0.5", ".5"}, strValue As String = "10.555", strGWT As String = "1.25", strVWT As String = ""
        ' 2.7 becomes 2, while 0.5 and .5 both become 0 and are logged as errors.
        chk.CheckPCS(pcs(0), "REF", 3, "30", strErr, "")
        chk.CheckPCS(pcs(1), "REF", 4, "30", strErr, "")
        chk.CheckPCS(pcs(2), "REF", 5, "30", strErr, "")
        ' 10.555 rounds up to 10.56, and the weight 1.25 rounds up to one decimal place, 1.3.
        chk.CheckItemValue(strValue, "REF", 5, "32", strErr, "")
        chk.CheckWeight(strGWT, "24", strVWT, "REF", 6, "25", strErr, "")
        ' A JP postal code loses its hyphen; one not in the list becomes 9999999.
        Dim zips = {"100-0005", "1234567"}
        ' The list holds the known postal codes: 100-0005 matches 1000005 once its hyphen is
        ' dropped, and 1234567 matches nothing.
        chk.CheckConsigneePostalCode(zips(0), "REF", 7, "11", strErr, Nothing, New List(Of String) From {"1000005"}, "")
        chk.CheckConsigneePostalCode(zips(1), "REF", 8, "11", strErr, Nothing, New List(Of String) From {"1000005"}, "")
        ' Line numbers 1 to 8 set the order of the logged messages.
        Assert.Equal({"1", "1", "2", "0", "0", "10.56", "1.3", "1000005", "9999999"}, {strNotice, strType, pcs(0), pcs(1), pcs(2), strValue, strGWT, zips(0), zips(1)})
        Assert.Equal({"1 [1] was set as a default value.", "1 [1] was set as a default value.",
                      "2 PCS is not entered correctly. Value: [0.5]", "2 PCS is not entered correctly. Value: [.5]",
                      "1 The input POSTAL CODE is not correct. It converts it into 9999999."}, Logged(strErr))
    End Sub

    <Fact>
    Public Sub CheckSqlQuotesBetweenCaretPairsAndDoublesApostrophes()
        ' Text between ^^ pairs becomes an N'' string with each apostrophe doubled, and ^^^^
        ' encloses nothing, which gives ''.
        Assert.Equal("WHERE A = N'O''HARA' AND B = ''", YSHIPDB_Common.DBCONN.gCheckSQL("WHERE A = N^^O'HARA^^ AND B = ^^^^"))
    End Sub

End Class

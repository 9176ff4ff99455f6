Imports System.IO
Imports System.Reflection

''' <summary>J5 import shipping data, J6 patterns, J7 import result; the error checks they rest on.</summary>
Public Class ImportTests

    ''' <summary>One line of the BASE layout (31 columns, the order of frmImportData's layout grid).</summary>
    Private Shared Function Row(ByVal strRef As String, ByVal strPkg As String, ByVal strItem As String, Optional ByVal strDate As String = "06/01/2025",
                                Optional ByVal strPayTerm As String = "3") As String()
        Return {strRef, strDate, "N", "1", "TARO YAMADA", "1-1 MARUNOUCHI", "CHIYODA-KU", "", "", "0312345678", "1000005",
                "LBS", "USD", strPayTerm, "0", "", "", "", "R1", "", strPkg, "", "1.5", "0", "0",
                strItem, "COTTON SHIRT", "US", "2", "EA", "10.5"}
    End Function

    ''' <summary>A header line and two shipments: REF-A with packages P1 and P2, REF-B with P1.</summary>
    Private Shared Function TwoShipments() As List(Of String())
        Return New List(Of String()) From {
            Enumerable.Range(1, 31).Select(Function(i) "COL" & i).ToArray(),
            Row("REF-A", "P1", "ITEM01"), Row("REF-A", "P2", "ITEM02"), Row("REF-B", "P1", "ITEM01")}
    End Function

    ''' <summary>Writes rows as a file the user picks: csv, tsv, or xlsx (made with NPOI).</summary>
    Private Shared Function WriteFile(ByVal rows As List(Of String()), ByVal strExt As String) As String
        Dim strPath As String = Path.Combine(Path.GetTempPath(), "h2import_" & Guid.NewGuid().ToString("N") & "." & strExt)
        If strExt = "xlsx" Then
            Dim book As New NPOI.XSSF.UserModel.XSSFWorkbook()
            Dim sheet = book.CreateSheet("Sheet1")
            For r As Integer = 0 To rows.Count - 1
                Dim xrow = sheet.CreateRow(r)
                For c As Integer = 0 To rows(r).Length - 1
                    xrow.CreateCell(c).SetCellValue(rows(r)(c))
                Next
            Next
            Using fs As New FileStream(strPath, FileMode.Create)
                book.Write(fs)
            End Using
        Else
            Dim strSep As String = If(strExt = "tsv", vbTab, ",")
            File.WriteAllLines(strPath, rows.Select(Function(r) String.Join(strSep, r)))
        End If
        Return strPath
    End Function

    ''' <summary>The menu's IMPORT SHIPPING DATA button; returns the import screen.</summary>
    Private Shared Function OpenImport() As frmImportData
        Dim menu = Session.FirstStart()
        Ui.Click(menu, "btnSIDataImport")
        Return Session.WaitFor(Of frmImportData)()
    End Function

    ''' <summary>Presses SELECT and picks the file in Mono's open-file dialog.</summary>
    Private Shared Sub SelectFile(ByVal form As frmImportData, ByVal strPath As String)
        Ui.Dialogs("DialogForm") = Sub(f)
                                       Dim dlg = f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                                       Dim fld = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg)
                                       CType(fld("fileNameComboBox"), ComboBox).Text = strPath
                                       CType(fld("openSaveButton"), Button).PerformClick()
                                   End Sub
        Ui.Click(form, "btnSelect")
    End Sub

    <Fact>
    Public Sub BaseCsvImportListsEveryPackage()
        Dim import = OpenImport()
        Ui.Run(Sub() import.cmbPattern.SelectedIndex = 1)
        SelectFile(import, WriteFile(TwoShipments(), "csv"))
        Assert.Equal("REF-A", Ui.Run(Function() import.dgvLayout.Rows(0).Cells(2).Value))
        Ui.Click(import, "btnImport")
        Dim result = Session.WaitFor(Of frmImportResult)()
        Assert.Equal({"3", "0"}, Ui.Run(Function() {result.txtPrintable.Text, result.txtError.Text}))
        Assert.Empty(Ui.Messages)
    End Sub

    ''' <summary>The texts on the pages of a report the stand-in made (its pages are internal).</summary>
    Private Shared Function ReportTexts(ByVal doc As Object) As List(Of String)
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim texts As New List(Of String)
        For Each page In CType(doc.GetType().GetProperty("Pages", flags).GetValue(doc), IEnumerable)
            For Each item In CType(page.GetType().GetField("Items", flags).GetValue(page), IEnumerable)
                texts.Add(CStr(item.GetType().GetField("Text", flags).GetValue(item)))
            Next
        Next
        Return texts
    End Function

    Private Shared Function Refs(ByVal result As frmImportResult) As String()
        Return Ui.Run(Function() result.dgvResult.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)).ToArray())
    End Function

    <Fact>
    Public Sub ResultShowsErrorsThenEditDeleteAndSave()
        Dim rows = TwoShipments()
        rows.Add(Row("REF-C", "P1", "ITEM01", "13/45/2025"))
        rows.Add(Row("REF-D", "P1", "ITEM01", strPayTerm:=""))
        Dim import = OpenImport()
        Ui.Run(Sub() import.cmbPattern.SelectedIndex = 1)
        SelectFile(import, WriteFile(rows, "csv"))
        Dim report As List(Of String) = Nothing
        Ui.Dialogs("frmErrorReportViewer") = Sub(f)
                                                 report = ReportTexts(CType(f, frmErrorReportViewer).Viewer1.Document)
                                                 f.Close()
                                             End Sub
        Ui.Click(import, "btnImport")
        Dim result = Session.WaitFor(Of frmImportResult)()
        Ui.Pump(1000)
        Assert.Contains("SHIPPING DATE is not entered with accurate date. Value: [13/45/2025]", report)
        Assert.Contains("PAY TERM is not entered correctly. Value: []", report)
        Assert.Equal({"3", "2"}, Ui.Run(Function() {result.txtPrintable.Text, result.txtError.Text}))
        Assert.Equal({"REF-C", "REF-D"}, Refs(result))

        ' EDIT REF-D: the pay term is chosen on the shipment screen, which returns to the result.
        Ui.Run(Sub() result.dgvResult.Rows(1).Cells(1).Value = True)
        Ui.Click(result, "btnEdit")
        Dim input = Session.WaitFor(Of frmShipmentInput)()
        Ui.Run(Sub() input.cmbPayTerm.Text = "3: All Prepaid")
        Ui.Click(input, "btnSave")
        result = Session.WaitFor(Of frmImportResult)()
        Assert.Equal({"REF-C"}, Refs(result))

        ' DELETE REF-C, then SAVE what is left.
        Ui.Run(Sub() result.dgvResult.Rows(0).Cells(1).Value = True)
        Ui.Click(result, "btnDelete")
        Assert.Equal({"4", "0"}, Ui.Run(Function() {result.txtPrintable.Text, result.txtError.Text}))
        Ui.Click(result, "btnSave")
        Assert.Equal("REF-A,REF-B,REF-D", Ui.Scalar("SELECT GROUP_CONCAT(ReferenceNumberCH ORDER BY ReferenceNumberCH) FROM ShipmentT WHERE ShipperCH = 'US0001'"))
        Assert.Equal(4, CInt(Ui.Scalar("SELECT COUNT(*) FROM PackageT")))
        Assert.Equal(4, CInt(Ui.Scalar("SELECT COUNT(*) FROM DetailT")))
    End Sub

    <Fact>
    Public Sub PrintFromResultShowsThePackingListInTheChosenSortOrder()
        Dim import = OpenImport()
        Dim config As New clsCommonFuntions()
        config.SetConfigValue("app", "PackingList", "value", "true")
        config.SetConfigValue("app", "SortKey", "value", "REFERENCE NUMBER")
        Ui.Run(Sub() import.cmbPattern.SelectedIndex = 1)
        Dim rows = TwoShipments()
        rows.Reverse(1, 3)
        SelectFile(import, WriteFile(rows, "csv"))
        Ui.Click(import, "btnImport")
        Dim result = Session.WaitFor(Of frmImportResult)()
        Dim texts As List(Of String) = Nothing
        Ui.Dialogs("frmErrorReportViewer") = Sub(f)
                                                 texts = ReportTexts(CType(f, frmErrorReportViewer).Viewer1.Document)
                                                 f.Close()
                                             End Sub
        Ui.Run(Sub() result.chkPreview.Checked = True)
        Ui.Click(result, "btnPrint")
        ' REF-B was saved first (lower ShipmentID), yet REFERENCE NUMBER ASC puts REF-A first.
        Assert.Equal({"REF-A", "REF-B"}, texts.Where(Function(t) t.StartsWith("REF-")).ToArray())
        Assert.Equal(0, CInt(Ui.Scalar("SELECT COUNT(*) FROM PackageT WHERE TrackingNumberCH = ''")))
    End Sub

End Class

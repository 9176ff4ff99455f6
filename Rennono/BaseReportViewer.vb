''' <summary>
''' Hosts an ActiveReports viewer form that runs section reports and then shows them, shows them
''' modally with a print hook, or prints them straight to a named printer. The constructor sizes and
''' places the form from overridable getters, so derived viewers supply the caption, bounds and
''' start position. PackageIDs is state shared with the print hook: ShowReportWithEvent attaches
''' onEndPrint, and when printing ends that handler writes scan-log rows for those packages. Each of
''' the three report methods runs the report before handing its document to Viewer1, and reports
''' failures by message box and error log.
''' </summary>
Public Class BaseReportViewer
    Private strPackageIDs As String = ""
    Public Property PackageIDs() As String
        Get
            PackageIDs = strPackageIDs
        End Get
        Set(ByVal value As String)
            strPackageIDs = value
        End Set
    End Property
    ''' <summary>
    ''' The body is empty, so this base version returns Nothing; the other overridable getters below
    ''' likewise return 0 or the enum's zero value unless a derived class overrides them.
    ''' </summary>
    Protected Overridable Function GetCapion() As String

    End Function

    Protected Overridable Function GetClientHeight() As Integer

    End Function

    Protected Overridable Function GetClientLeft() As Integer

    End Function

    Protected Overridable Function GetClientTop() As Integer

    End Function

    Protected Overridable Function GetClientWidth() As Integer

    End Function

    Protected Overridable Function GetStartUpPosition() As FormStartPosition

    End Function

    Private Function GetSubCapion() As String
        GetSubCapion = GetCapion()
    End Function

    Private Function GetSubClsClientHeight() As Integer
        GetSubClsClientHeight = GetClientHeight()
    End Function

    Private Function GetSubClsClientLeft() As Integer
        GetSubClsClientLeft = GetClientLeft()
    End Function

    Private Function GetSubClsClientTop() As Integer
        GetSubClsClientTop = GetClientTop()
    End Function

    Private Function GetSubClsClientWidth() As Integer
        GetSubClsClientWidth = GetClientWidth()
    End Function

    Private Function GetSubClsStartUpPosition() As FormStartPosition
        GetSubClsStartUpPosition = GetStartUpPosition()
    End Function
    Public Sub New()

        'この呼び出しは、デザイナーで必要です。
        InitializeComponent()

        ' These calls dispatch to the derived overrides before the derived class's own constructor
        ' body runs, so an override must not depend on fields that constructor sets.
        Me.Text = GetSubCapion()
        Me.Height = GetSubClsClientHeight()
        Me.Left = GetSubClsClientLeft()
        Me.Top = GetSubClsClientTop()
        Me.Width = GetSubClsClientWidth()
        ' StartPosition takes effect when the form is first shown, and unless it is Manual it
        ' replaces the Left and Top set above.
        StartPosition = GetSubClsStartUpPosition()
    End Sub

    Public Sub ShowReports(ByRef rptSectionReports As GrapeCity.ActiveReports.SectionReport)
        Try
            ' Show is modeless, so this method returns at once, unlike ShowReportWithEvent.
            rptSectionReports.Run()
            Viewer1.Document = rptSectionReports.Document
            Me.Show()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrorLog("BaseREportsViewer", "ShowReports", 1, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
        End Try

    End Sub
    Public Sub PrintReport(ByRef rptSectionReports As GrapeCity.ActiveReports.SectionReport, ByVal astrDriver As String, ByVal astrPaper As String)
        Try

            ' Printer and paper are set before Run so the pages are generated for them; any paper
            ' name other than Letter or A4 leaves the report's own page settings unchanged.
            rptSectionReports.Document.Printer.PrinterName = astrDriver
            If astrPaper = "Letter" Then
                rptSectionReports.PageSettings.PaperKind = Printing.PaperKind.Letter
            ElseIf astrPaper = "A4" Then
                rptSectionReports.PageSettings.PaperKind = Printing.PaperKind.A4
                rptSectionReports.PageSettings.Margins.Left = 0.1F
                rptSectionReports.PageSettings.Margins.Right = 0.0F
            End If
            rptSectionReports.Run()
            Viewer1.Document = rptSectionReports.Document
            Viewer1.Document.Printer.PrinterName = astrDriver
            Viewer1.Print(False, False, False)

        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrorLog("BaseREportsViewer", "PrintReport", 1, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
        End Try
    End Sub

    Public Sub ShowReportWithEvent(ByRef rptSectionReports As GrapeCity.ActiveReports.SectionReport)
        Try
            rptSectionReports.Run()
            Viewer1.Document = rptSectionReports.Document
            ' The handler is attached before the modal ShowDialog, so onEndPrint fires when the
            ' user prints from the open viewer.
            AddHandler Viewer1.Document.Printer.EndPrint, New System.Drawing.Printing.PrintEventHandler(AddressOf Me.onEndPrint)
            Me.ShowDialog()

        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrorLog("BaseREportsViewer", "ShowReportWithEvent", 1, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
        End Try
    End Sub

    Private Sub onEndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Dim strSQL As String = ""
        Dim strErrMsg As String = ""
        Dim db As YSHIPDB_Common.YSHIPDB = New YSHIPDB_Common.YSHIPDB(True)
        Dim rs As ADODB.Recordset = Nothing
        Try
            db.ConnectLocalDB()
            strSQL = "INSERT INTO ScanLogT (PackageID, ScanTimeCH,ClientNameCH,LogNameCH,LastUpdateDT) "
            ' Writes one ScanLogT row per matching package; ScanTimeCH is local time as a 14-digit
            ' yyyyMMddHHmmss string, while LastUpdateDT comes from the server's getDate(). The ^^
            ' markers pass through DBCONN.gCheckSQL before execution.
            strSQL = strSQL + "SELECT PackageT.PackageID, ^^" + Date.Now.ToString("yyyyMMddHHmmss") + "^^ ,^^" + clsSystemYSHIP.WSIDCH + "^^,^^" + clsSystemYSHIP.WSIDCH + "^^, getDate() "
            strSQL = strSQL + " FROM PackageT WITH (NOLOCK)  "
            strSQL = strSQL + " INNER JOIN ShipmentT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "
            strSQL = strSQL + " WHERE ShipmentT.ShipperID  =^^" + clsSystemYSHIP.ShipperID + "^^ "
            ' PackageIDs is spliced in verbatim, so it must already be a comma-separated ID list;
            ' only packages whose shipment belongs to the current ShipperID are logged.
            strSQL = strSQL + " AND PackageT.PackageID IN (" + PackageIDs + ") "
            strSQL = DBCONN.gCheckSQL(strSQL)
            db.cDB.Execute(strSQL)

        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrorLog("frmPrintLabel", "onEndPrint", 0, DBCONN.gCheckSQL(ex.Message), "ADODB", clsSystemYSHIP.WSIDCH, strErrMsg, db)
            ' Exit Sub still runs Finally, so the connection is closed on both paths.
            Exit Sub
        Finally
            If db IsNot Nothing Then
                db.Disconnect()
            End If
            db = Nothing
        End Try
    End Sub
End Class

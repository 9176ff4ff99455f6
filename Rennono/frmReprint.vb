Imports YSHIPDB_Common.DBCONN
Imports ADODB
Imports GrapeCity.ActiveReports
Imports system.Configuration
Imports System.Xml

''' <summary>
''' Lists the packages of one shipment (matched by the current shipper, the current shipping date
''' and the caller-supplied reference number) in a grid, and reprints the tracking label for the
''' selected row. Load sets up the grid and calls GetData, which fills it from a direct database
''' query and enables OK only when rows exist. OK calls PrintData, which reads the package number
''' and PackageID from the current row, runs an ActiveReports label layout against a matching query,
''' and then inserts a ScanLogT row for that package. mstrReferenceNumber must be set before the
''' form loads, because GetData runs during Load.
''' </summary>
Public Class frmReprint
    ''' <summary>
    ''' Rows from DbSelect indexed as (row, column), with columns in query order: PackageNumberCH,
    ''' TrackingNumberCH, PackageID.
    ''' </summary>
    Private sData(,) As String
    Public mstrReferenceNumber As String
    Private Sub frmReprint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = frmMenu.Icon

        gAssignTxtBoxToClass(Me)
        Dim MyTextStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
        MyTextStyle.Font = New Font("Arial", 10, FontStyle.Bold)
        dgvResult.ColumnHeadersDefaultCellStyle = MyTextStyle

        ' Full-row selection makes CurrentRow the row whose cells PrintData reads.
        dgvResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvResult.ScrollBars = ScrollBars.Both
        ' Without the blank new-row, RowCount equals the number of loaded packages, so the zero
        ' check in btnOK_Click holds and CurrentRow is never an empty row.
        dgvResult.AllowUserToAddRows = False
        dgvResult.Refresh()

        Call GetData()
    End Sub
    Private Sub GetData()
        Dim MyDir As New System.Collections.Generic.Dictionary(Of String, String)
        Dim cf As New clsCommonFuntions

        'Create New DB Object
        Dim db As New YSHIPDB_Common.YSHIPDB(True)
        Dim bOK As Boolean = False
        Dim sqlSTRING As String

        Dim sCondition As String = ""

        Dim nCount As Integer = 0
        Dim nRecordCount As Integer = 0
        Dim ErrStr As String = ""
        'Create object for function
        Dim clsFuntions As New clsCommonFuntions
        Dim rs As Recordset = Nothing

        Try

            bOK = db.ConnectLocalDB
            sqlSTRING = " Select rTrim(pkg.PackageNumberCH) AS PackageNumberCH , rTrim(pkg.TrackingNumberCH) AS TrackingNumberCH, pkg.PackageID"
            sqlSTRING = sqlSTRING & " From ShipmentT shp Inner Join PackageT pkg On shp.ShipmentID = pkg.ShipmentID"
            ' The ^^ markers are passed through gCheckSQL before the statement is run.
            sqlSTRING = sqlSTRING & " Where shp.ShipperID = ^^" & clsSystemYSHIP.ShipperID & "^^ "
            sqlSTRING = sqlSTRING & " AND   shp.ReferenceNumberCH = ^^" & Me.mstrReferenceNumber & "^^ "
            ' The configured shipping date is reformatted from DateFormat to yyyyMMdd so it can be
            ' compared with ShipDateCH.
            sqlSTRING = sqlSTRING & " AND   shp.ShipDateCH = ^^" & clsFuntions.convertDateString(clsSystemYSHIP.ShippingDate, clsSystemYSHIP.DateFormat, "yyyyMMdd") & "^^ "
            sqlSTRING = sqlSTRING & "Order By pkg.DetailLineIN"
            sqlSTRING = gCheckSQL(sqlSTRING)

            sData = db.DbSelect(sqlSTRING, nCount, nRecordCount, ErrStr)
            ' The grid is cleared before the error check, so a failed query leaves no stale rows.
            dgvResult.Rows.Clear()
            ' On error the method exits early; Finally still runs but skips Disconnect because db
            ' is already Nothing, and btnOK keeps its previous state.
            If ErrStr <> "" Then
                MessageBox.Show("Database Error")
                WriteErrorLog("frmRePrint", "GetData", 1, gCheckNull(ErrStr), "ADODB", clsSystemYSHIP.WSIDCH, sCondition, db)
                db.Disconnect()
                db = Nothing
                Exit Sub
            End If
            Dim Number As String
            If nCount > 0 Then
                For i = 0 To nCount - 1
                    ' Sequence column is 1-based and zero-padded: i=0 gives 00001 and i=11 gives
                    ' 00012.
                    Number = String.Format("{0:00000}", i + 1)
                    ' Cell 1 holds the package number and cell 3 the PackageID; PrintData depends
                    ' on these positions.
                    dgvResult.Rows.Add(Number, Trim(sData(i, 0)), Trim(sData(i, 1)), Trim(sData(i, 2)))
                Next
                btnOK.Enabled = True
            Else
                btnOK.Enabled = False
            End If

        Catch er As Exception
            WriteErrorLog("frmRePrint", "GetData", 1, er.Message, gCheckNull(er.StackTrace), clsSystemYSHIP.WSIDCH, "")
            ' Only the message is rethrown, so the original stack trace survives only in the error
            ' log.
            Throw New Exception(er.Message)
        Finally
            If Not db Is Nothing Then
                db.Disconnect()
            End If
            db = Nothing
        End Try

    End Sub
    Private Sub PrintData()
        Dim strSQL As String = ""
        Dim strSerial As String = ""
        Dim db As New YSHIPDB_Common.YSHIPDB(True)
        Dim rs As Recordset = Nothing
        Dim clsFuntions As New clsCommonFuntions

        Dim trackingno As String = ""
        Dim barcode As String = ""
        Dim _Report As New SectionReport()
        ' Relative path, resolved against the process working directory; the resolver is cleared
        ' so the layout's external references are not fetched.
        Dim Reader As XmlTextReader = New XmlTextReader("Rpt\rptLTTrackingLabelForUSB.rpx")
        Reader.XmlResolver = Nothing
        Dim SheetIndex As Integer = 1

        Try
            Dim intPkgID As Integer = 0

            ' trackingno takes cell 1, which is the PackageNumberCH value, and is matched against
            ' PackageT.PackageNumberCH below.
            trackingno = dgvResult.CurrentRow.Cells(1).Value
            intPkgID = gCheckNullNumeric(dgvResult.CurrentRow.Cells(3).Value)
            strSQL = "SELECT "
            strSQL = strSQL & "  ShipmentT.*  "
            strSQL = strSQL & " ,PackageT.*  "
            ' PieceCount counts every package in the shipment; PrintCnt counts existing log rows
            ' and is evaluated before this method's own INSERT.
            strSQL = strSQL & " ,(SELECT COUNT(*) FROM PackageT WHERE ShipmentID = ShipmentT.ShipmentID) AS PieceCount  "
            strSQL = strSQL & " , BranchT.BranchNameCH AS BranchName "
            strSQL = strSQL & " , BranchT.DefaultDepartureCH AS DefDepartureCode "
            strSQL = strSQL & " , rTrim(ShipperT.PortOfLoadingCH) AS DepartureCode  "
            strSQL = strSQL & " ,(SELECT COUNT(*) FROM ScanLogT WHERE PackageID = PackageT.PackageID) AS PrintCnt  "
            strSQL = strSQL & " , " & SheetIndex & " AS intStartCount  "
            strSQL = strSQL & " , BranchT.LabelString1CH  "
            strSQL = strSQL & " , BranchT.LabelString2CH  "
            strSQL = strSQL & " , BranchT.LabelString3CH  "
            strSQL = strSQL & " FROM ShipmentT "
            strSQL = strSQL & " INNER JOIN PackageT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "
            strSQL = strSQL & " INNER JOIN ShipperT ON ShipmentT.ShipperCH = ShipperT.ShipperCH   "
            strSQL = strSQL & " INNER JOIN BranchT ON ShipperT.BranchID = BranchT.BranchID   "
            ' Restricts results to packages that already have at least one ScanLogT entry.
            strSQL = strSQL & " WHERE PackageT.PackageID IN (SELECT distinct PackageID FROM ScanLogT)   "
            strSQL = strSQL & " AND ShipmentT.ShipperID  =^^" & clsSystemYSHIP.ShipperID & "^^ "
            strSQL = strSQL & " AND ShipmentT.ShipDateCH = ^^" & clsFuntions.convertDateString(clsSystemYSHIP.ShippingDate, clsSystemYSHIP.DateFormat, "yyyyMMdd") & "^^ "
            strSQL = strSQL & " AND PackageT.PackageNumberCH = ^^" & trackingno & "^^ "
            strSQL = strSQL & " AND ShipmentT.ReferenceNumberCH = ^^" & mstrReferenceNumber & "^^ "
            strSQL = strSQL & " ORDER BY ShipmentT.ShipmentID, PackageT.TrackingNumberCH   "
            strSQL = gCheckSQL(strSQL)

            Dim DS As New GrapeCity.ActiveReports.Data.SqlDBDataSource()
            ' The report runs its own query through this connection string, separately from the
            ' ADODB connection opened later.
            DS.ConnectionString = db.ConnectionStringForAR()
            DS.SQL = strSQL

            _Report.LoadLayout(Reader)
            Reader.Close()
            _Report.DataSource = DS

            Dim frmViewer As New frmLTTrackingLabelViewer
            frmViewer.PrintReport(_Report, clsSystemYSHIP.LThermalDriver, "")
            _Report.Run()

            ' The connection is opened only after printing, so a printing exception skips the log
            ' INSERT.
            db.ConnectLocalDB()
            strSQL = "INSERT INTO ScanLogT (PackageID, ScanTimeCH,ClientNameCH,LogNameCH,LastUpdateDT) VALUES("
            ' ScanTimeCH is local time as yyyyMMddHHmmss, so a scan at 14:05:09 ends in 140509;
            ' WSIDCH fills both ClientNameCH and LogNameCH, and LastUpdateDT comes from the
            ' server's getDate().
            strSQL = strSQL & intPkgID & ", ^^" & Date.Now.ToString("yyyyMMddHHmmss") & "^^  ,^^" & clsSystemYSHIP.WSIDCH & "^^,"
            strSQL = strSQL & "^^" & clsSystemYSHIP.WSIDCH & "^^, getDate()) "
            strSQL = gCheckSQL(strSQL)
            db.cDB.Execute(strSQL)

        Catch ex As Exception
            WriteErrorLog("frmRePrint", "PrintData", 1, ex.Message, gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "")
            Throw New Exception(ex.Message)
        Finally
            If Not db Is Nothing Then
                db.Disconnect()
            End If
            db = Nothing
        End Try

    End Sub
   
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If dgvResult.RowCount = 0 Then
            Exit Sub
        End If
        ' Any exception from PrintData propagates out of this handler, so Close is not reached,
        ' and DialogResult is not set on this path.
        PrintData()
        Me.Close()
    End Sub
End Class

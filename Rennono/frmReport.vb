Imports YSHIPDB_Common

''' <summary>
''' Shipping report: the current shipper's shipments shipped from FROM to TO, one row per item
''' line, output through frmOutputTypeSelect ("Report", 43 columns). frmOutputTypeSelect reads
''' dtpFrom.Text and dtpTo.Text from this form's default instance.
''' </summary>
Public Class frmReport

    ''' <summary>
    ''' Validates the picker text against the session date format and converts it to yyyyMMdd for
    ''' the query.
    ''' </summary>
    Private comFun As New clsCommonFuntions
    ''' <summary>
    ''' Rows of the last search; Nothing until a search has run.
    ''' </summary>
    Private msData(,) As String = Nothing

    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMenu.Icon
        lblShipper.Text = clsSystemYSHIP.ShipperInfo
        ' A blank custom format shows the picker as empty until a date is chosen.
        dtpFrom.CustomFormat = " "
        dtpTo.CustomFormat = " "
        msData = Nothing
        lblCount.Text = ""
    End Sub

    ''' <summary>
    ''' A new date drops the last search, since the output's FROM and TO lines are read from the pickers.
    ''' </summary>
    Private Sub dtpFrom_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpFrom.ValueChanged
        ' Choosing a date replaces the blank format, so the picked value becomes visible.
        dtpFrom.CustomFormat = clsSystemYSHIP.DateFormat
        msData = Nothing
    End Sub

    Private Sub dtpTo_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpTo.ValueChanged
        dtpTo.CustomFormat = clsSystemYSHIP.DateFormat
        msData = Nothing
    End Sub

    ''' <summary>
    ''' Delete or Backspace blanks only the display. Value is unchanged and ValueChanged does not
    ''' fire, so msData is kept. The blank text trims to "", so the next search reports an empty
    ''' range.
    ''' </summary>
    Private Sub dtpFrom_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dtpFrom.KeyDown
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then dtpFrom.CustomFormat = " "
    End Sub

    Private Sub dtpTo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dtpTo.KeyDown
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then dtpTo.CustomFormat = " "
    End Sub

    ''' <summary>
    ''' The previous result is cleared first, so every rejected check leaves nothing to output.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim strFrom As String = Trim(dtpFrom.Text)
        Dim strTo As String = Trim(dtpTo.Text)

        msData = Nothing
        lblCount.Text = ""
        If strFrom = "" Or strTo = "" Then
            MessageBox.Show(ERRMSG_REPORT_FROMTOEMPTY, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not comFun.isValidDate(strFrom, clsSystemYSHIP.DateFormat) Then
            MessageBox.Show(ERRMSG_REPORT_INVALIDFROM, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not comFun.isValidDate(strTo, clsSystemYSHIP.DateFormat) Then
            MessageBox.Show(ERRMSG_REPORT_INVALIDTO, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Both dates become 8-digit yyyyMMdd strings. A plain string comparison then gives the
        ' same order as the dates, so a FROM later than TO compares greater.
        strFrom = comFun.convertDateString(strFrom, clsSystemYSHIP.DateFormat, "yyyyMMdd")
        strTo = comFun.convertDateString(strTo, clsSystemYSHIP.DateFormat, "yyyyMMdd")
        If strFrom > strTo Then
            MessageBox.Show(ERRMSG_REPORT_FROMEXCEEDTO, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Nothing means the query failed and its message was already shown. An empty array means
        ' the range matched no rows.
        Dim sData(,) As String = SelectReportData(strFrom, strTo)
        If sData Is Nothing Then Exit Sub
        If sData.GetLength(0) = 0 Then
            MessageBox.Show(ERRMSG_REPORT_NODATA, "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        msData = sData

        lblCount.Text = CStr(sData.GetLength(0)) & " RECORD(S)"
    End Sub

    ''' <summary>
    ''' One row per item line of the shipper's shipments in the range (ShipDateCH is yyyyMMdd);
    ''' Nothing when the query fails.
    ''' </summary>
    Private Function SelectReportData(ByVal strFrom As String, ByVal strTo As String) As String(,)
        ' The Finally block disconnects this connection on every exit, including the early return
        ' when the connection fails.
        Dim objDB As New YSHIPDB(True)
        Dim strSQL As String
        Try
            If objDB.ConnectLocalDB() = False Then
                MessageBox.Show(ERRMSG_DB_CONNECTION_FAIL, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            End If
            strSQL = "SELECT ShipmentT.ShipmentCH, ShipmentT.ReferenceNumberCH, ShipmentT.ShipDateCH, ShipmentT.ShipperCH, ShipmentT.ShipmentTypeCH, ShipmentT.HandlingTypeCH, "
            strSQL &= "ShipmentT.ConsigneeNameCH, ShipmentT.ConsigneeKanaNameCH, ShipmentT.ConsigneeAddress1CH, ShipmentT.ConsigneeAddress2CH, ShipmentT.ConsigneeAddress3CH, ShipmentT.ConsigneeAddress4CH, "
            strSQL &= "ShipmentT.ConsigneePhoneCH, ShipmentT.ConsigneePostalCodeCH, "
            ' PCS, GWT and VWT are per-shipment totals over all its packages. They repeat on every
            ' item row of that shipment, while the package's own weights follow later in the row.
            strSQL &= "(SELECT COUNT(*) FROM PackageT WHERE ShipmentID = ShipmentT.ShipmentID) AS PCS, "
            strSQL &= "(SELECT SUM(GrossWeightFL) FROM PackageT WHERE ShipmentID = ShipmentT.ShipmentID) AS GWT, "
            strSQL &= "(SELECT SUM(VolumeWeightFL) FROM PackageT WHERE ShipmentID = ShipmentT.ShipmentID) AS VWT, "
            strSQL &= "ShipmentT.WeightUnitCH, ShipmentT.InvoiceCurrencyCH, ShipmentT.PaymentTermCH, ShipmentT.AdvanceNoticeCH, ShipmentT.ConsigneeEmailCH, "
            strSQL &= "ShipmentT.NotifyTypeCH, ShipmentT.DeliveryTimeCH, ShipmentT.Remarks1CH, ShipmentT.Remarks2CH, "
            strSQL &= "PackageT.TrackingNumberCH, PackageT.PackageNumberCH, PackageT.GrossWeightFL, PackageT.VolumeWeightFL, "
            ' ItemTotal sums price × quantity over the detail lines of this package only.
            strSQL &= "(SELECT SUM(UnitPriceFL * QuantityShippedIN) FROM DetailT WHERE PackageID = PackageT.PackageID) AS ItemTotal, "
            strSQL &= "PackageT.HandlingChargeFL, "
            ' InvoiceTotal is the shipment's whole item total plus all its packages' handling
            ' charges, with a missing charge sum counted as 0. For example, items 2×500 and 1×300
            ' with handling 200 give 1300 + 200 = 1500.
            strSQL &= "(SELECT SUM(UnitPriceFL * QuantityShippedIN) FROM DetailT WHERE ShipmentID = ShipmentT.ShipmentID) + ISNULL((SELECT SUM(HandlingChargeFL) FROM PackageT WHERE ShipmentID = ShipmentT.ShipmentID), 0) AS InvoiceTotal, "
            strSQL &= "PackageT.FreightChargeFL, "
            ' A package shows PRINTED once it has any ScanLogT row, and TRANSMITTED once it has
            ' any SendLogT row.
            strSQL &= "CASE WHEN (SELECT COUNT(*) FROM ScanLogT WHERE PackageID = PackageT.PackageID) = 0 THEN 'NOT PRINTED' ELSE 'PRINTED' END, "
            strSQL &= "CASE WHEN (SELECT COUNT(*) FROM SendLogT WHERE PackageID = PackageT.PackageID) = 0 THEN 'NOT TRANSMITTED' ELSE 'TRANSMITTED' END, "
            strSQL &= "DetailT.ItemCH, DetailT.ItemNameCH, DetailT.CountryOfOriginCH, DetailT.QuantityShippedIN, DetailT.UnitOfMeasureCH, DetailT.UnitPriceFL, "
            ' The line amount is the last of the 43 selected columns, matching the column count
            ' the "Report" output expects.
            strSQL &= "DetailT.QuantityShippedIN * DetailT.UnitPriceFL "
            ' The inner joins drop shipments without packages and packages without detail lines.
            strSQL &= "FROM ShipmentT INNER JOIN PackageT ON PackageT.ShipmentID = ShipmentT.ShipmentID "
            strSQL &= "INNER JOIN DetailT ON DetailT.PackageID = PackageT.PackageID "
            ' Both bounds are inclusive. The three markers must match the order of the parameter
            ' values: shipper ID, FROM, TO.
            strSQL &= "WHERE ShipmentT.ShipperID = ? AND ShipmentT.ShipDateCH >= ? AND ShipmentT.ShipDateCH <= ? "
            strSQL &= "ORDER BY ShipmentT.ShipDateCH, ShipmentT.ReferenceNumberCH, PackageT.PackageNumberCH, DetailT.DetailLineIN"

            Dim objCmd As New ADODB.Command
            objCmd.ActiveConnection = objDB.cDB
            objCmd.CommandType = ADODB.CommandTypeEnum.adCmdText
            objCmd.CommandText = strSQL
            For Each strValue As String In New String() {clsSystemYSHIP.ShipperID, strFrom, strTo}
                objCmd.Parameters.Append(objCmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(strValue)), strValue))
            Next
            Dim rs As ADODB.Recordset = objCmd.Execute()
            ' The array has one row per record and one column per selected field, in SELECT order.
            Dim sData(,) As String = New String(rs.RecordCount - 1, rs.Fields.Count - 1) {}
            Dim intRow As Integer = 0
            Do Until rs.EOF
                For intCol As Integer = 0 To rs.Fields.Count - 1
                    sData(intRow, intCol) = DBCONN.gCheckNull(rs.Fields(intCol))
                Next
                intRow += 1
                rs.MoveNext()
            Loop
            rs.Close()
            Return sData
        Catch ex As Exception
            ' The failure is shown and logged, and Nothing tells the caller to stop without a
            ' further message.
            MessageBox.Show(ERRMSG_DB_SELECT_FAIL & ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            WriteErrorLog("frmReport", "SelectReportData", 1, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
            Return Nothing
        Finally
            objDB.Disconnect()
        End Try
    End Function

    ''' <summary>
    ''' Output needs a search that has not been dropped by a later date change.
    ''' </summary>
    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        If msData Is Nothing Then
            MessageBox.Show(ERRMSG_REPORT_NOTSEARCHED, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim frmOutput As New frmOutputTypeSelect
        frmOutput.strPageName = "Report"
        ' The output form receives this form's array as the data to write.
        frmOutput.sData = msData
        frmOutput.ShowDialog()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

    Private Sub llbMenuLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbMenuLink.LinkClicked
        Me.Close()
    End Sub

    ''' <summary>
    ''' The menu is shown however the form closes: the back button, the menu link or the window's
    ''' close box.
    ''' </summary>
    Private Sub frmReport_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmMenu.Show()
    End Sub

End Class

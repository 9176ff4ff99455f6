' Lets the user blank or set the shipping date on the import form, and export or import mapping
' patterns. The output button reads the selected pattern's header and body rows from the local
' database and passes the grid to an output dialog limited to CSV. The import button opens a
' file-select dialog in pattern mode and, on OK, rebuilds the pattern combo box and reselects the
' configured input pattern. QuoteSqlText builds the quoted pattern name that the query appends
' after its prefix.
Option Strict Off
Option Explicit On

Partial Public Class frmImportData
    Inherits System.Windows.Forms.Form

    'Class variables

    'dtpShippingDate
    Private Sub dtpShippingDate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpShippingDate.GotFocus
    End Sub

    Private Sub dtpShippingDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpShippingDate.KeyDown
        If Keys.Delete = e.KeyCode Or Keys.Back = e.KeyCode Then
            ' Delete or Backspace shows a blank instead of clearing the value, so the picker still
            ' holds its old date; ValueChanged restores the format.
            dtpShippingDate.CustomFormat = " "
            Exit Sub
        End If
    End Sub

    Private Sub dtpShippingDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpShippingDate.ValueChanged
        ' Choosing any new date brings the display back from the blank format set on Delete or
        ' Backspace.
        dtpShippingDate.CustomFormat = clsSystemYSHIP.DateFormat
    End Sub

    Private Sub btnOutPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutPutPattern.Click
        Dim intReturn As Integer
        Dim data As String(,)
        Dim tmpPattern As String = ""
        Dim frmOutput As New frmOutputTypeSelect
        Dim ysdb As New YSHIPDB(True)
        Dim blnReturn As Boolean = False
        Dim err As String = ""
        Dim result As DialogResult
        Dim cntLoop As Integer

        '初期値の設定
        intReturn = 0
        cntLoop = 0
        blnReturn = ysdb.ConnectLocalDB()
        Dim rSql = ""

        rSql = rSql & "SELECT hdr.[FileTypeCH]"
        rSql = rSql & " ,hdr.[DataStartLineIN]"
        rSql = rSql & " ,bdy.[DetailColLineIN]"
        rSql = rSql & " ,bdy.[StructureKE1ID]"
        rSql = rSql & " ,bdy.[ImportOrder]"
        rSql = rSql & " ,bdy.[SeparatorCH]"
        rSql = rSql & " ,bdy.[FixedValueVC]"
        rSql = rSql & " FROM [MappingHeaderT] hdr INNER JOIN [MappingBodyT] bdy on hdr.[MappingHeaderID] = bdy.[MappingHeaderID]"
        ' The subquery picks the header by pattern name and leaves its closing parenthesis open;
        ' the parenthesis is appended after the quoted name on the next line.
        rSql = rSql & " WHERE hdr.MappingHeaderID = (SELECT MappingHeaderID FROM MappingHeaderT WHERE MappingHeaderNameCH = "

        ' gCheckSQL runs only on the fixed query text; the user's pattern name is quoted by
        ' QuoteSqlText, and ")" then closes the subquery.
        rSql = YSHIPDB_Common.DBCONN.gCheckSQL(rSql) & QuoteSqlText(cmbPattern.Text) & ")"
        data = ysdb.DbSelect(rSql, intReturn, cntLoop, err)
        ysdb.Disconnect()

        frmOutput.strPageName = "Mapping"
        ' The raw result grid goes to the output dialog unchanged; strPageName tells that dialog
        ' which layout the columns follow.
        frmOutput.sData = data

        frmOutput.TSVRadioButton.Visible = False
        frmOutput.ExcelRadioButton.Visible = False
        frmOutput.CSVRadioButton.Checked = True
        frmOutput.Label1.Text = "PATTERN DATA"

        result = frmOutput.ShowDialog()
        If result = System.Windows.Forms.DialogResult.OK Then
            frmOutput = Nothing
        End If
    End Sub

    Private Sub btnImportPattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportPattern.Click

        Dim frm As New frmImportFileSelect
        Dim result As DialogResult
        frm.mstrType = "PATTERN DATA"
        frm.mlngShipperID = clsSystemYSHIP.ShipperID
        frm.rdoExcel.Visible = False
        frm.rdoTsv.Visible = False
        frm.txtPatternName.Visible = True
        frm.lblPattern.Visible = True

        result = frm.ShowDialog()
        'Set default parameter to mappping pattern
        If result = DialogResult.OK Then
            ' DataSource must be cleared before Items can be edited, because WinForms rejects
            ' changes to Items while a data source is bound.
            cmbPattern.DataSource = Nothing
            cmbPattern.Items.Clear()
            cmbPattern.Items.Add("NEW PATTERN")
            cmbPattern.Items.Add("BASE CSV")
            cmbPattern.Items.Add("BASE TSV")
            cmbPattern.Items.Add("BASE EXCEL")

            GetCMBInitialSetting()
            ' The combo is reselected from the mapping/input_pattern setting, not from the pattern
            ' name the user just imported.
            cmbPattern.Text = comFun.GetConfigValue("mapping", "input_pattern", "value")
        End If
        frm = Nothing
    End Sub

    ''' <summary>
    ''' With ' as the quote, it's becomes 'it''s', because each quote inside the value is doubled; a
    ''' null value gives an empty quoted string.
    ''' </summary>
    Private Function QuoteSqlText(ByVal value As String) As String
        Dim q As String = YSHIPDB_Common.DBCONN.gCheckSQL("^^")
        If String.IsNullOrEmpty(q) Then q = "'"
        Return q & If(value, String.Empty).Replace(q, q & q) & q
    End Function


End Class

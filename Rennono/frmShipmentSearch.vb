Imports GrapeCity.ActiveReports
Imports YSHIPDB_Common

''' <summary>
''' Keeps its search criteria, checked-row count and the FormerPage screen code in step. FormerPage
''' is shared with the other screens and decides, when this form closes, which screen opens next.
''' </summary>
Public Class frmShipmentSearch

    Dim clsEC As New clsErrorCheck
    Dim comFun As New clsCommonFuntions
    ''' <summary>
    ''' Holds the number of ticked boxes in grid column 1. Only CellValueChanged changes it, and it
    ''' decides whether Edit, Delete and the print buttons are enabled. Load and a completed search
    ''' set it back to 0.
    ''' </summary>
    Dim incChkCount As Integer

    ''' <summary>
    ''' Made once for each form instance. Load runs more than once on the same instance, so Load
    ''' adds the Copy item only when the menu is still empty.
    ''' </summary>
    Private contextCopyMenu As New ContextMenu
    ''' <summary>
    ''' Holds the grid cell last right-clicked. MouseDown sets it and CopyClick reads it.
    ''' </summary>
    Dim ActiveCell As DataGridViewCell

    ''' <summary>
    ''' Delete and PrintLabel also call this handler directly, with e as Nothing, to reset the form
    ''' after they change data. Every step here must give the same result when it runs again on a
    ''' form that is already loaded.
    ''' </summary>
    Private Sub frmShipmentSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' --- set icon
        Me.Icon = frmMenu.Icon

        ' The consignee box's Tag is set from ShipperUseJPN before gAssignTxtBoxToClass runs over
        ' the form. ErrorCheck uses the same flag to choose between the Zenkaku check and the
        ' plain character check for this box.
        If ShipperUseJPN = True Then
            txtConsigneeName.Tag = "J"
        Else
            txtConsigneeName.Tag = "C"
        End If

        Call gAssignTxtBoxToClass(Me)

        lblShipper.Text = ShipperInfo
        ' A CustomFormat of one space makes the picker look empty. The search reads a blank
        ' trimmed Text as "no date bound", and ValueChanged puts DateFormat back once the user
        ' picks a date.
        dtpFromDate.CustomFormat = " "
        dtpToDate.CustomFormat = " "

        Dim DataGridViewCellStyle As New DataGridViewCellStyle()
        DataGridViewCellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
        dgvSearchResult.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle
        dgvSearchResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvSearchResult.MultiSelect = True
        dgvSearchResult.ScrollBars = ScrollBars.Both
        ' The grid is emptied and incChkCount set to 0 together, so the count matches a grid with
        ' no ticked rows. Every action button stays disabled until a search returns rows and boxes
        ' are ticked.
        dgvSearchResult.Rows.Clear()
        incChkCount = 0
        btnCheckAll.Enabled = False
        btnClearAll.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        btnPrintLabel.Enabled = False
        btnPrintInvoice.Enabled = False

        ' ClearCriteria empties the text criteria first. When the user comes back from the input
        ' screen (FormerPage 2 or 3), the saved criteria are then restored and the search runs
        ' again, so the same list comes back.
        Call ClearCriteria()

        If FormerPage = 2 Or FormerPage = 3 Then
            Call LoadCriteria()
            Call btnSerach_Click(sender, e)
        End If

        ' Unless the form was opened from the print-label screen, FormerPage becomes scrMenu, so
        ' closing or Back returns to the menu. btnNew and btnEdit overwrite the value before they
        ' close the form.
        If FormerPage <> scrShipmentSearch Then
            FormerPage = scrMenu
        End If

        ''-- Add Copy context menu( Only Action Screen)
        If contextCopyMenu.MenuItems.Count = 0 Then
            contextCopyMenu.MenuItems.Add(New MenuItem("Copy", AddressOf CopyClick))
        End If

        ''-- Add Print PACKING LIST( When Packing List is true)
        If basRennoNo.GetConfigValue("app", "PackingList", "value") = "true" Then

            btnPrintLabel.Text = "PRINT PACKING LIST"

            ' This guard stops a repeated Load from adding the three sort keys a second time.
            If cmbPrtOrd.Items.Count = 0 Then
                cmbPrtOrd.Items.Add("SHIPMENT ID")
                cmbPrtOrd.Items.Add("REFERENCE NUMBER")
                cmbPrtOrd.Items.Add("REMARK1")
            End If
            GrpSort.Visible = True
            Dim SortKey As String = basRennoNo.GetConfigValue("app", "SortKey", "value")
            ' Selects the entry whose text equals the saved SortKey. If no entry matches, the
            ' selection stays as it was.
            For i As Integer = 0 To cmbPrtOrd.Items.Count - 1
                If cmbPrtOrd.Items.Item(i).ToString = SortKey Then
                    cmbPrtOrd.SelectedIndex = i
                End If
            Next
            Dim PORT As String = basRennoNo.GetConfigValue("app", "PrintOrder", "value")

            ' Any saved PrintOrder other than "DESC", including an empty value, gives ascending
            ' order.
            If PORT = "ASC" Then
                rdoASC.Checked = True
            ElseIf PORT = "DESC" Then
                rdoDESC.Checked = True
            Else
                rdoASC.Checked = True
            End If

        End If


    End Sub

    ''' <summary>
    ''' Sets both status combos back to entry 0, which means no filter, and blanks both date pickers
    ''' and every text criterion. The grid and its ticked boxes are left as they are.
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        cmbPrintStatus.SelectedIndex = 0
        cmbTransmitStatus.SelectedIndex = 0
        dtpFromDate.CustomFormat = " "
        dtpToDate.CustomFormat = " "
        txtReferenceNo.Text = ""
        txtTrackingNo.Text = ""
        txtShipmentId.Text = ""
        txtPackageId.Text = ""
        txtConsigneeName.Text = ""
    End Sub

    ''' <summary>
    ''' Each box this changes raises CellValueChanged, which adds one to incChkCount. Edit therefore
    ''' ends up enabled only if exactly one row was ticked after this loop, and disabled for several
    ''' rows.
    ''' </summary>
    Private Sub btnCheckAll_Click(sender As Object, e As EventArgs) Handles btnCheckAll.Click
        For Each oRow As DataGridViewRow In dgvSearchResult.Rows
            If oRow.Cells(1).Value <> True Then
                oRow.Cells(1).Value = True
            End If
        Next
        btnDelete.Enabled = True
        btnPrintInvoice.Enabled = True
        btnPrintLabel.Enabled = True
    End Sub

    ''' <summary>
    ''' Each unticked box lowers incChkCount through CellValueChanged, so the count returns to 0 and
    ''' that handler also turns Edit off.
    ''' </summary>
    Private Sub btnClearAll_Click(sender As Object, e As EventArgs) Handles btnClearAll.Click
        For Each oRow As DataGridViewRow In dgvSearchResult.Rows
            If oRow.Cells(1).Value = True Then
                oRow.Cells(1).Value = False
            End If
        Next
        btnDelete.Enabled = False
        btnPrintInvoice.Enabled = False
        btnPrintLabel.Enabled = False
    End Sub

    ''' <summary>
    ''' Commits a checkbox edit in column 1 at once. This makes CellValueChanged fire when the box
    ''' is clicked, not when the user leaves the cell. Without it, the count and the buttons would
    ''' stay one click behind.
    ''' </summary>
    Private Sub dgvSearchResult_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvSearchResult.CurrentCellDirtyStateChanged
        If dgvSearchResult.CurrentCellAddress.X = 1 Then
            If dgvSearchResult.IsCurrentCellDirty Then
                dgvSearchResult.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps incChkCount by adding 1 for a tick and subtracting 1 for an untick. For example,
    ''' ticking two rows gives 2, so Edit is off and Delete is on. Unticking one of them gives 1,
    ''' which turns Edit back on.
    ''' </summary>
    Private Sub dgvSearchResult_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSearchResult.CellValueChanged
        If dgvSearchResult.Rows.Count >= 1 Then
            If e.ColumnIndex = 1 Then
                If CBool(dgvSearchResult.Item(e.ColumnIndex, e.RowIndex).Value) Then
                    incChkCount = incChkCount + 1
                Else
                    incChkCount = incChkCount - 1
                End If

                ' The print buttons are enabled for any change; the zero branch below turns them
                ' off again when nothing is left ticked.
                btnPrintInvoice.Enabled = True
                btnPrintLabel.Enabled = True

                If incChkCount = 0 Then
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False
                    btnPrintInvoice.Enabled = False
                    btnPrintLabel.Enabled = False
                ElseIf incChkCount = 1 Then
                    btnEdit.Enabled = True
                    btnDelete.Enabled = True
                ElseIf incChkCount > 1 Then
                    btnEdit.Enabled = False
                    btnDelete.Enabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the criteria, saves them, and builds a query with one row per package of the current
    ''' shipper. It then fills the grid, using the column layout that Edit, Delete, PrintLabel and
    ''' PrintInvoice read by index.
    ''' </summary>
    Private Sub btnSerach_Click(sender As Object, e As EventArgs) Handles btnSerach.Click
        Dim ConDB As Boolean = False
        Dim YSHIPDB As YSHIPDB
        Dim iRow As Integer
        Dim iRowCount As Integer
        Dim i As Integer
        Dim strSqlCmd As String = ""
        Dim strDBErr As String = ""
        Dim strWhere As String = ""
        Dim strProcId As String = ""
        Dim strFromDt As String = ""
        Dim strTCNT As String = ""
        Dim strErr As String = ""
        Dim strMsg As String = ""
        Dim strToDate As String = ""
        Dim dataGridRowCount As Integer = 0
        Dim strTrackingNo As String = ""

        iRow = 0
        iRowCount = 0
        i = 0
        YSHIPDB = New YSHIPDB(True)

        ' The grid is cleared before validation, so a failed ErrorCheck leaves the list empty
        ' rather than showing results for the old criteria.
        dgvSearchResult.Rows.Clear()

        If ErrorCheck() = False Then
            Exit Sub
        End If

        Try

            'New 20160310============================================================================
            SetCriteria()

            'DB Connection========================================================================
            ConDB = YSHIPDB.ConnectLocalDB()
            If ConDB = False Then
                MsgBox("Database Connection Failed")
                Exit Sub
            End If

            'SelectStatement======================================================================
            strSqlCmd = "SELECT CASE WHEN PrintCount= ^^0^^ THEN ^^NOT PRINTED^^ ELSE ^^PRINTED^^ END, "
            strSqlCmd = strSqlCmd & "CASE WHEN TransmintCount= ^^0^^ THEN ^^NOT TRANSMITTED^^  ELSE ^^TRANSMITTED^^ END, "
            strSqlCmd = strSqlCmd & "ShipDateCH, ReferenceNumberCH, ShipmentCH, TrackingNumberCH, PackageNumberCH, "
            strSqlCmd = strSqlCmd & "ConsigneeNameCH, LastUpdateDT, ShipmentID, PackageID From (SELECT"
            strSqlCmd = strSqlCmd & "(SELECT COUNT(*) FROM ScanLogT WHERE PackageID = PackageT.PackageID) AS PrintCount, "
            strSqlCmd = strSqlCmd & "(SELECT COUNT(*) FROM SendLogT WHERE PackageID = PackageT.PackageID) AS TransmintCount,  "
            strSqlCmd = strSqlCmd & "ShipmentT.ShipDateCH, ShipmentT.ReferenceNumberCH, ShipmentT.ShipmentCH, PackageT.TrackingNumberCH, "
            strSqlCmd = strSqlCmd & "PackageT.PackageNumberCH, Convert(nchar(60), ShipmentT.ConsigneeNameCH) as ConsigneeNameCH, ShipmentT.ConsigneeKanaNameCH, ShipmentT.LastUpdateDT, "
            strSqlCmd = strSqlCmd & "PackageT.PackageID, ShipmentT.ShipmentID "
            strSqlCmd = strSqlCmd & "FROM ShipmentT INNER JOIN PackageT ON PackageT.ShipmentID  = ShipmentT.ShipmentID "
            ' Only shipments that belong to the logged-in ShipperID are searched.
            strSqlCmd = strSqlCmd & "WHERE PackageT.ShipmentID IN (SELECT ShipmentID FROM ShipmentT WHERE ShipperID = ^^"
            strSqlCmd = strSqlCmd & ShipperID & "^^) "

            ' A blank picker has empty trimmed Text and adds no bound. Otherwise the shown date is
            ' converted to yyyyMMdd and compared with ShipDateCH.
            If Trim(dtpFromDate.Text) <> String.Empty Then
                strFromDt = comFun.convertDateString(dtpFromDate.Text, DateFormat, "yyyyMMdd")
                strSqlCmd = strSqlCmd & "AND ShipmentT.ShipDateCH >= " & strFromDt & " "
            End If

            If Trim(dtpToDate.Text) <> String.Empty Then
                strToDate = comFun.convertDateString(dtpToDate.Text, DateFormat, "yyyyMMdd")
                strSqlCmd = strSqlCmd & "AND ShipmentT.ShipDateCH <= " & strToDate & " "
            End If

            ' The text criteria are prefix matches: entering "AB" finds every reference number
            ' that starts with AB.
            If Trim(txtReferenceNo.Text) <> String.Empty Then
                strSqlCmd = strSqlCmd & "AND ShipmentT.ReferenceNumberCH LIKE ^^" & txtReferenceNo.Text & "%^^ "
            End If

            If Trim(txtTrackingNo.Text) <> String.Empty Then
                strSqlCmd = strSqlCmd & "AND PackageT.TrackingNumberCH LIKE ^^" & txtTrackingNo.Text & "%^^ "
            End If

            If Trim(txtShipmentId.Text) <> String.Empty Then
                strSqlCmd = strSqlCmd & "AND ShipmentT.ShipmentCH LIKE ^^" & txtShipmentId.Text & "%^^ "
            End If

            If Trim(txtPackageId.Text) <> String.Empty Then
                strSqlCmd = strSqlCmd & "AND PackageT.PackageNumberCH LIKE ^^" & txtPackageId.Text & "%^^ "
            End If

            ' A consignee criterion matches if either the kana name or the plain name starts with
            ' the entered text.
            If Trim(txtConsigneeName.Text) <> String.Empty Then
                strSqlCmd = strSqlCmd & "AND (ShipmentT.ConsigneeKanaNameCH LIKE ^^" & txtConsigneeName.Text & "%^^ "
                strSqlCmd = strSqlCmd & "OR ShipmentT.ConsigneeNameCH LIKE ^^" & txtConsigneeName.Text & "%^^) "
            End If

            ' This closes the derived table. The status filters go in an outer WHERE because
            ' PrintCount and TransmintCount exist only as aliases of the inner select.
            strSqlCmd = strSqlCmd & ") as tmp "

            ' For each status combo, index 0 adds no filter, 1 requires a zero count and 2 a
            ' non-zero count. For example, print 2 with transmit 1 gives "Where PrintCount > 0 AND
            ' TransmintCount= 0". Print 0 with transmit 2 gives "Where TransmintCount > 0".
            If cmbPrintStatus.SelectedIndex > 0 Then
                strSqlCmd = strSqlCmd & "Where "
                If cmbPrintStatus.SelectedIndex = 1 Then
                    strSqlCmd = strSqlCmd & "PrintCount= 0 "
                ElseIf cmbPrintStatus.SelectedIndex = 2 Then
                    strSqlCmd = strSqlCmd & "PrintCount > 0 "
                End If

                If cmbTransmitStatus.SelectedIndex = 1 Then
                    strSqlCmd = strSqlCmd & "AND TransmintCount= 0 "
                ElseIf cmbTransmitStatus.SelectedIndex = 2 Then
                    strSqlCmd = strSqlCmd & "AND TransmintCount > 0 "
                End If
            ElseIf cmbTransmitStatus.SelectedIndex > 0 Then
                strSqlCmd = strSqlCmd & "Where "
                If cmbTransmitStatus.SelectedIndex = 1 Then
                    strSqlCmd = strSqlCmd & "TransmintCount= 0 "
                ElseIf cmbTransmitStatus.SelectedIndex = 2 Then
                    strSqlCmd = strSqlCmd & "TransmintCount > 0 "
                End If
            End If
            ' The text goes through DBCONN.gCheckSQL before the ORDER BY is added. Rows come out
            ' newest ship date first, then by reference and package number.
            strSqlCmd = DBCONN.gCheckSQL(strSqlCmd)

            strSqlCmd = strSqlCmd & "ORDER BY ShipDateCH DESC, ReferenceNumberCH ASC, PackageNumberCH ASC"

            ' DbSelect returns a two-dimensional array indexed by row and column, with the columns
            ' in the outer SELECT's order. iRowCount receives the number of rows.
            Dim dataGridView(,) As String = YSHIPDB.DbSelect(strSqlCmd, iRowCount, i, strDBErr)

            ' On a database error the connection is closed and set to Nothing here. Finally then
            ' sees Nothing and does not disconnect a second time.
            If strDBErr <> "" Then
                MessageBox.Show("Database Error")
                WriteErrorLog(Me.Name, "btnSerach_Click", 1, DBCONN.gCheckNull(strDBErr), "ADODB", WSIDCH, strErr, YSHIPDB)
                YSHIPDB.Disconnect()
                YSHIPDB = Nothing
                Exit Sub
            End If

            If iRowCount > 0 Then
                btnCheckAll.Enabled = True
                btnClearAll.Enabled = True
                ' Grid column 0 gets a five-digit row number, so the first row is "00001", and
                ' column 1 an unticked box. Query columns 0 to 10 fill grid columns 2 to 12, so
                ' ship date lands in 4, reference in 5, tracking in 7, ShipmentID in 11 and
                ' PackageID in 12.
                For iRow = 0 To iRowCount - 1
                    strTCNT = String.Format("{0:00000}", iRow + 1)
                    dgvSearchResult.Rows.Add(strTCNT, False, dataGridView(iRow, 0), _
                                           dataGridView(iRow, 1), Trim(dataGridView(iRow, 2)), _
                                           Trim(dataGridView(iRow, 3)), Trim(dataGridView(iRow, 4)), _
                                           Trim(dataGridView(iRow, 5)), Trim(dataGridView(iRow, 6)), _
                                           Trim(dataGridView(iRow, 7)), _
                                           DBCONN.gCheckNullDate(Trim(dataGridView(iRow, 8))).ToString("yyyy/MM/dd HH:mm:ss"), _
                                           Trim(dataGridView(iRow, 9)), Trim(dataGridView(iRow, 10)))

                Next iRow
                ' Adding rows can raise CellValueChanged for their unchecked boxes: a new list starts with none checked.
                incChkCount = 0
                ' No row is ticked in a fresh list, so both print buttons start disabled.
                btnPrintInvoice.Enabled = False
                btnPrintLabel.Enabled = False


            Else
                btnCheckAll.Enabled = False
                btnClearAll.Enabled = False
                ' The "no data" message is not shown when FormerPage is 3, the value btnNew sets
                ' before this search is rerun on return.
                If FormerPage <> 3 Then
                    MessageBox.Show("There is no data.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            ' Any other failure is shown and logged. Finally still closes the connection on every
            ' path that entered the Try.
            MsgBox(ex.Message)
            WriteErrorLog(Me.Name, "btnSerach_Click", 0, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), _
                          WSIDCH, strErr, YSHIPDB)
        Finally
            If Not YSHIPDB Is Nothing Then
                YSHIPDB.Disconnect()
            End If
            YSHIPDB = Nothing

        End Try


    End Sub

    ''' <summary>
    ''' FormerPage 3 makes FormClosing open the input screen. When this form loads again later, that
    ''' same value restores the saved criteria.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        FormerPage = 3
        Me.Close()
    End Sub

    ''' <summary>
    ''' FormerPage 2 also opens the input screen on close. The current row's reference number
    ''' (column 5) and ship date (column 4) are handed over through the shared ReferenceNo and
    ''' ShippingDate.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        FormerPage = 2
        ReferenceNo = dgvSearchResult.CurrentRow.Cells(5).Value.ToString
        ShippingDate = dgvSearchResult.CurrentRow.Cells(4).Value.ToString
        Me.Close()
    End Sub

    ''' <summary>
    ''' After the user confirms, deletes each ticked package and its related rows. When a ticked
    ''' package is the only one left in its shipment, the whole shipment goes as well. The log is
    ''' then written and the list refreshed.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim pSql As String = ""
        Dim i As Integer
        Dim pCount As Integer
        Dim lstNum As New List(Of Integer)

        Dim pErr As String = ""
        Dim YSHIPDB As New YSHIPDB(True)
        Dim ObjRecord As ADODB.Recordset = Nothing
        Dim RefNumbers As New List(Of String)
        Dim ShipmentIDs As New List(Of String)
        Dim PackageIDs As New List(Of String)
        Dim strLog As String = ""
        Dim pMsg As MsgBoxResult
        pMsg = MsgBox("Are you sure you want to delete the selected package(s) include related item(s)?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "")
        If pMsg = MsgBoxResult.Ok Then         '// ok --> apply the deletion

            ' The three lists are filled in step, so entry i of each list describes the same
            ' ticked row.
            For Each oRow As DataGridViewRow In dgvSearchResult.Rows '// Loop the datagridview    
                If oRow.Cells(1).Value = True Then
                    RefNumbers.Add(oRow.Cells("dgvResultCol06").Value)
                    ShipmentIDs.Add(oRow.Cells(11).Value)
                    PackageIDs.Add(oRow.Cells(12).Value)
                End If
            Next

            If ShipmentIDs.Count >= 1 Then
                YSHIPDB.ConnectLocalDB()
                ' Each package has its own Try. A failure is logged and the loop goes on with the
                ' next package, so earlier deletions stay in place.
                For i = 0 To ShipmentIDs.Count - 1
                    Try

                        ' Counts the packages that the shipment still has at this point in the
                        ' loop.
                        pSql = "SELECT * FROM PackageT "
                        pSql &= "INNER JOIN ShipmentT ON PackageT.ShipmentID  = ShipmentT.ShipmentID "
                        pSql &= "WHERE ShipmentT.ShipmentID = '" & ShipmentIDs.Item(i) & "' "

                        If DBCONN.gADOMakeRecordset(YSHIPDB.cDB, ObjRecord, pSql) Then
                            With ObjRecord
                                If .BOF = False And .EOF = False Then
                                    pCount = .RecordCount
                                    ' If the shipment has other packages, only this package, its
                                    ' detail rows and its logs are removed. Otherwise the shipment
                                    ' and all its detail rows go too. For example, when both
                                    ' packages of a two-package shipment are ticked, the first
                                    ' pass sees 2 and removes one package, and the second sees 1
                                    ' and removes the shipment.
                                    If pCount > 1 Then
                                        pSql = ""
                                        pSql &= "DELETE FROM DetailT WHERE PackageID = '" & PackageIDs.Item(i) & "'; "
                                        pSql &= "DELETE FROM PackageT WHERE PackageID = '" & PackageIDs.Item(i) & "'; "
                                        pSql &= "DELETE FROM ScanLogT WHERE PackageID = '" & PackageIDs.Item(i) & "'; "
                                        pSql &= "DELETE FROM SendLogT WHERE PackageID = '" & PackageIDs.Item(i) & "' "
                                    Else
                                        pSql = ""
                                        pSql &= "DELETE FROM PackageT WHERE PackageID = '" & PackageIDs.Item(i) & "'; "
                                        pSql &= "DELETE FROM DetailT WHERE ShipmentID = '" & ShipmentIDs.Item(i) & "'; "
                                        pSql &= "DELETE FROM ShipmentT WHERE ShipmentID = '" & ShipmentIDs.Item(i) & "'; "
                                        pSql &= "DELETE FROM ScanLogT WHERE PackageID = '" & PackageIDs.Item(i) & "'; "
                                        pSql &= "DELETE FROM SendLogT WHERE PackageID = '" & PackageIDs.Item(i) & "'; "
                                    End If

                                    If pSql <> "" Then
                                        ' A log line is added only for a package whose delete
                                        ' statements are run. All lines are written together in
                                        ' one WriteLog call after the loop.
                                        strLog = strLog & "Deleted Ref#:" & RefNumbers.Item(i) & vbCrLf   '// write log information
                                        YSHIPDB.cDB.Execute(pSql)                   '// delete the  table values
                                    End If

                                End If
                                .Close()
                            End With
                        End If

                    Catch ex As Exception
                        WriteErrorLog(Me.Name, "btnDelete_Click", 0, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), _
                                      WSIDCH, pErr, YSHIPDB)
                    End Try
                Next
                WriteLog(Me.Name, "btnDelete_Click", strLog, WSIDCH)
                YSHIPDB.Disconnect()
                YSHIPDB = Nothing

                ' Load resets the grid, counter and buttons, and the search then reloads the list
                ' without the deleted rows.
                Call frmShipmentSearch_Load(Me, Nothing)
                Call btnSerach_Click(sender, e)
            End If
        End If

    End Sub

    Private Sub llbMenuLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbMenuLink.LinkClicked
        FormerPage = scrMenu
        Me.Close()
    End Sub

    ''' <summary>
    ''' Where this goes depends on the FormerPage value that Load set.
    ''' </summary>
    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the next screen from FormerPage: the input screen for 2 or 3, the print-label screen
    ''' for scrShipmentSearch, the menu for scrMenu. Any other value opens nothing.
    ''' </summary>
    Private Sub frmShipmentSearch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Select Case FormerPage
            Case 2, 3
                frmShipmentInput.Show()
            Case scrShipmentSearch
                frmPrintLabel.Show()
            Case scrMenu
                frmMenu.Show()
        End Select
    End Sub

    ''' <summary>
    ''' Collects every problem into one message instead of stopping at the first. On any problem it
    ''' shows the message, disables every action button and returns False, so the search does not
    ''' run.
    ''' </summary>
    Private Function ErrorCheck() As Boolean
        Dim strMsg As String = ""
        Dim strFromDate As String = ""
        Dim strToDate As String = ""
        Dim rowCount As Integer = 0

        ' Colours are reset first, so only fields that fail this check stay red.
        txtReferenceNo.BackColor = Color.White
        txtTrackingNo.BackColor = Color.White
        txtShipmentId.BackColor = Color.White
        txtPackageId.BackColor = Color.White
        txtConsigneeName.BackColor = Color.White

        ' The date order is checked only when both pickers show a date. yyyyMMdd strings are
        ' fixed-width digits, so comparing them as text orders them the same way as the dates.
        If Trim(dtpFromDate.CustomFormat) <> String.Empty And Trim(dtpToDate.CustomFormat) <> String.Empty Then
            strFromDate = comFun.convertDateString(dtpFromDate.Text, DateFormat, "yyyyMMdd")
            strToDate = comFun.convertDateString(dtpToDate.Text, DateFormat, "yyyyMMdd")
            If strFromDate > strToDate Then
                strMsg = strMsg & "A term of date is not correct." & vbCrLf
            End If
        End If


        If Trim(txtReferenceNo.Text) <> String.Empty AndAlso Not clsEC.ValidStringCheck(txtReferenceNo.Text) Then
            txtReferenceNo.BackColor = Color.Red
            strMsg = strMsg & "REFERENCE NO. includes prohibited characters. Value: [" & txtReferenceNo.Text & "]" & vbCrLf
        End If

        ' A tracking number criterion must pass IsNumberCheck. The other ID fields only need to
        ' pass ValidStringCheck.
        If Trim(txtTrackingNo.Text) <> String.Empty AndAlso Not clsEC.IsNumberCheck(txtTrackingNo.Text) Then
            txtTrackingNo.BackColor = Color.Red
            strMsg = strMsg & "TRACKING NO. is not entered by numbers. Value: [" & txtTrackingNo.Text & "]" & vbCrLf
        End If

        If Trim(txtShipmentId.Text) <> String.Empty AndAlso Not clsEC.ValidStringCheck(txtShipmentId.Text) Then
            txtShipmentId.BackColor = Color.Red
            strMsg = strMsg & "SHIPMENT ID includes prohibited characters. Value: [" & txtShipmentId.Text & "]" & vbCrLf
        End If

        If Trim(txtPackageId.Text) <> String.Empty AndAlso Not clsEC.ValidStringCheck(txtPackageId.Text) Then
            txtPackageId.BackColor = Color.Red
            strMsg = strMsg & "PACKAGE ID includes prohibited characters. Value: [" & txtPackageId.Text & "]" & vbCrLf
        End If

        ' With ShipperUseJPN set, the consignee name must pass IsZenkakuCheck; otherwise it goes
        ' through the same ValidStringCheck as the ID fields.
        If Trim(txtConsigneeName.Text) <> String.Empty Then
            If (ShipperUseJPN = True) Then
                If Not clsEC.IsZenkakuCheck(txtConsigneeName.Text) Then
                    txtConsigneeName.BackColor = Color.Red
                    strMsg = strMsg & "CONSIGNEE NAME is not entered by Zenkaku Katakana/Alphabet with one more space. Value: [" & txtConsigneeName.Text & "]" & vbCrLf
                End If
            ElseIf Not clsEC.ValidStringCheck(txtConsigneeName.Text) Then
                txtConsigneeName.BackColor = Color.Red
                strMsg = strMsg & "CONSIGNEE NAME includes prohibited characters. Value: [" & txtConsigneeName.Text & "]" & vbCrLf
            End If
        End If

        If strMsg <> "" Then
            MessageBox.Show(strMsg, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            btnCheckAll.Enabled = False
            btnClearAll.Enabled = False
            btnEdit.Enabled = False
            btnDelete.Enabled = False
            btnPrintLabel.Enabled = False
            btnPrintInvoice.Enabled = False
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Prints the ticked packages. Packages with no tracking number first receive new ones. The
    ''' print path then depends on LabelType, the PackingList setting and, for laser labels, the
    ''' start-position dialog.
    ''' </summary>
    Private Sub btnPrintLabel_Click(sender As Object, e As EventArgs) Handles btnPrintLabel.Click
        Dim TrackingNos As String()
        Dim i As Integer
        Dim iCheckCnt As Integer = 0
        Dim YSHIPDB As YSHIPDB
        Dim clsCF As New clsCommonFuntions
        Dim clsPrint As frmPrintLabel
        Dim ObjRecord As ADODB.Recordset = Nothing
        Dim strErr As String = ""
        Dim strSQL As String = ""
        Dim lstShipmentNo As New List(Of String)
        Dim lstPackageNo As New List(Of String)
        Dim lstScreenNo As New List(Of String)
        Dim collectPackageId As String = "0"
        Dim collectPackageCnt As Integer = 0
        Dim sortPrint As String = ""
        Dim sortOrder As String = ""

        ' lstScreenNo gets the PackageID of every ticked row for printing. Rows whose tracking
        ' cell (column 7) is empty also join collectPackageId.
        For Each oRow As DataGridViewRow In dgvSearchResult.Rows
            If oRow.Cells(1).Value = True Then
                lstScreenNo.Add(oRow.Cells(12).Value)
                If oRow.Cells(7).Value = String.Empty Then
                    ' The list starts as "0", so the first ID is joined onto it: IDs 15 and 27
                    ' give "015,27,". The trailing comma is cut before use, and SQL reads 015 as
                    ' the number 15.
                    collectPackageId = collectPackageId & CLng(oRow.Cells(12).Value) & ","
                    collectPackageCnt = collectPackageCnt + 1
                End If
            End If
        Next

        Try

            ' The network setting is checked before any database connection is opened.
            If basRennoNo.GetConfigValue("net", "NetworkUsae", "value") = "0" Then
                MsgBox("There is no network connection.")
                Exit Sub
            End If

            '--Query list of Package_NUMBER
            YSHIPDB = New YSHIPDB(True)
            YSHIPDB.ConnectLocalDB()

            ' Queries those packages again, keeping only ones whose tracking is still empty, in
            ' ship date, reference and package number order. iCheckCnt counts the rows read, so it
            ' always equals the length of lstPackageNo.
            If collectPackageCnt > 0 Then
                strSQL = "SELECT pkg.PackageID  "
                strSQL &= "from PackageT pkg inner join ShipmentT ship on pkg.ShipmentID=ship.ShipmentID "
                strSQL &= "Where pkg.TrackingNumberCH ='' And pkg.PackageID in (" & collectPackageId.Substring(0, collectPackageId.Length - 1) & ") "
                strSQL &= "Order By ship.ShipDateCH, ship.ReferenceNumberCH ASC, pkg.PackageNumberCH ASC  "

                If DBCONN.gADOMakeRecordset(YSHIPDB.cDB, ObjRecord, strSQL) Then
                    With ObjRecord
                        If .BOF = False And .EOF = False Then
                            Do Until .EOF
                                iCheckCnt = iCheckCnt + 1
                                lstPackageNo.Add(DBCONN.gCheckNull(.Fields("PackageID")))
                                .MoveNext()
                            Loop
                        End If
                        .Close()
                    End With
                End If
            End If

            ' LabelType "0" is the thermal path. Tracking numbers are assigned here even when
            ' PackingList is "true"; in that case the user only gets a message and nothing is
            ' printed.
            If LabelType = "0" Then
                If iCheckCnt > 0 Then
                    ' GetTrackingNos is asked for iCheckCnt numbers. Number i is written to
                    ' package i, following the query order above.
                    TrackingNos = clsCF.GetTrackingNos(YSHIPDB.cDB, iCheckCnt)
                    For i = 0 To iCheckCnt - 1
                        strSQL = "UPDATE PackageT SET TrackingNumberCH ='" & TrackingNos(i) & "' "
                        strSQL = strSQL & "WHERE PackageID = " & lstPackageNo(i)
                        YSHIPDB.cDB.Execute(strSQL)
                    Next
                End If

                If basRennoNo.GetConfigValue("app", "PackingList", "value") = "true" Then
                    MsgBox("Please change leaser printer to print packing list.")
                Else
                    clsPrint = New frmPrintLabel
                    clsPrint.BatchThermalPrint(String.Join(",", lstScreenNo), chkPreview.Checked)
                End If

            Else
                ' The laser packing-list path writes the chosen sort key and order back to the
                ' config, and Load reads them on the next opening.
                If basRennoNo.GetConfigValue("app", "PackingList", "value") = "true" Then

                    sortPrint = ""
                    If rdoASC.Checked Then
                        sortPrint = "ASC"
                    Else
                        sortPrint = "DESC"
                    End If
                    ' SelectedItem must be set here, because its ToString is called on it
                    ' directly.
                    clsCF.SetConfigValue2("app", "SortKey", "value", cmbPrtOrd.SelectedItem.ToString)   '-- Add data to config value
                    clsCF.SetConfigValue2("app", "PrintOrder", "value", sortPrint)

                    If iCheckCnt > 0 Then
                        TrackingNos = clsCF.GetTrackingNos(YSHIPDB.cDB, iCheckCnt)
                        For i = 0 To iCheckCnt - 1
                            strSQL = "UPDATE PackageT SET TrackingNumberCH ='" & TrackingNos(i) & "' "
                            strSQL = strSQL & "WHERE PackageID = " & lstPackageNo(i)
                            YSHIPDB.cDB.Execute(strSQL)
                        Next
                    End If

                    clsPrint = New frmPrintLabel
                    clsPrint.BatchLaserPackingList(String.Join(",", lstScreenNo), chkPreview.Checked, cmbPrtOrd.SelectedItem.ToString, sortPrint)

                Else
                    ' The plain laser path asks for a start position first. Tracking numbers are
                    ' assigned and labels printed only when the dialog ends with OK.
                    Dim s As New frmChoosePrintStartPosition
                    Call s.ShowDialog()

                    If s.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK Then

                        If iCheckCnt > 0 Then
                            TrackingNos = clsCF.GetTrackingNos(YSHIPDB.cDB, iCheckCnt)
                            For i = 0 To iCheckCnt - 1
                                strSQL = "UPDATE PackageT SET TrackingNumberCH ='" & TrackingNos(i) & "' "
                                strSQL = strSQL & "WHERE PackageID = " & lstPackageNo(i)
                                YSHIPDB.cDB.Execute(strSQL)
                            Next
                        End If

                        clsPrint = New frmPrintLabel
                        clsPrint.BatchLaserPrint(s.Position, String.Join(",", lstScreenNo), chkPreview.Checked)
                    End If

                End If
            End If

            ' Load and the search refresh the list, so newly assigned tracking numbers and print
            ' status show up.
            Call frmShipmentSearch_Load(Me, Nothing)
            Call btnSerach_Click(sender, e)

        Catch ex As Exception
            ' The exception is thrown again carrying only the original message, so the caller gets
            ' the text but not the original stack trace.
            Throw New Exception(ex.Message)
        Finally
            If Not YSHIPDB Is Nothing Then
                YSHIPDB.Disconnect()
            End If
            YSHIPDB = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds an invoice report for the shipments of the ticked rows. It previews the report or
    ''' sends it straight to the configured laser printer.
    ''' </summary>
    Private Sub btnPrintInvoice_Click(sender As Object, e As EventArgs) Handles btnPrintInvoice.Click
        Dim DS As GrapeCity.ActiveReports.Data.SqlDBDataSource
        Dim YSHIPDB As YSHIPDB
        Dim ShipmentID As String = ""
        Dim Str As String
        Dim ShipmentIDPre As String

        Dim rpt As New SectionReport

        Dim rptStream As New System.Xml.XmlTextReader("Rpt\rptInvoice.rpx")
        Dim ReportViewer As frmErrorReportViewer

        YSHIPDB = New YSHIPDB(True)

        ShipmentID = ""
        ShipmentIDPre = ""
        ' A ShipmentID is skipped only if it equals the one just added. Ticked rows with IDs 5, 5,
        ' 7 give "5,7,", and the trailing comma is cut below.
        For Each oRow As DataGridViewRow In dgvSearchResult.Rows
            If oRow.Cells(1).Value = True Then
                If Not ShipmentIDPre = oRow.Cells("ShipmentID").Value Then
                    ShipmentID = ShipmentID & oRow.Cells("ShipmentID").Value & ","
                    ShipmentIDPre = oRow.Cells("ShipmentID").Value
                End If
            End If
        Next

        ' If nothing is ticked, ShipmentID stays empty and is put into the IN list as it is.
        If ShipmentID.Length > 0 Then ShipmentID = ShipmentID.Substring(0, ShipmentID.Length - 1)

        Str = ""
        ' The inner query joins PackageT and DetailT both on ShipmentID, so each detail line is
        ' repeated once for every package. No selected column is per package, so DISTINCT merges
        ' the repeats: 2 packages and 3 detail lines give 6 joined rows but 3 output rows.
        Str = Str & "SELECT DISTINCT ReferenceNumberCH, DetailLineIN, "
        ' BreakHeader is the reference number followed by the ship date in SQL style 101
        ' (mm/dd/yyyy).
        Str = Str & "(ReferenceNumberCH + CONVERT(char(10), convert(date,ShipDateCH), 101) )as BreakHeader, "
        Str = Str & "ShipperNameCH, "
        Str = Str & "ShipperAddress1CH, "
        Str = Str & "ShipperAddress2CH, "
        Str = Str & "ShipperAddress3CH, "
        Str = Str & "ShipperAddress4CH, "
        Str = Str & "ShipperCountry, "
        Str = Str & "ShipperPhoneCH, "
        Str = Str & "ShipperPostalCodeCH, "
        Str = Str & "ConsigneeNameCH, "
        Str = Str & "ConsigneeAddress1CH, "
        Str = Str & "ConsigneeAddress2CH, "
        Str = Str & "ConsigneeAddress3CH, "
        Str = Str & "ConsigneeAddress4CH, "
        Str = Str & "ConsigneeCountry ,"
        Str = Str & "ConsigneePostalCodeCH, "
        Str = Str & "ConsigneePhoneCH, "
        Str = Str & "MasterTrackingNumberCH,"
        Str = Str & "CONVERT(char(10), convert(date,ShipDateCH), 101) as ShipDateCH,"
        Str = Str & "PaymentTermCH,"
        Str = Str & "InvoiceCurrencyCH,"
        Str = Str & "ItemCH,"
        Str = Str & "ItemNameCH,"
        Str = Str & "QuantityShippedIN,"
        Str = Str & "UnitOfMeasureCH,"
        Str = Str & "UnitPriceFL,"
        Str = Str & "ExtendedPriceFL,"
        Str = Str & "CountryOfOriginCH,"
        Str = Str & "Remarks1CH,"
        Str = Str & "Remarks2CH,"
        Str = Str & "NoOfPackage, "
        Str = Str & "InvoiceTotalFL, "
        Str = Str & "HandlingChargeFL, "
        ' TotalAmount is the goods total plus the combined charges worked out in the inner query.
        Str = Str & "InvoiceTotalFL + HandlingChargeFL As TotalAmount "
        Str = Str & "FROM ( "
        Str = Str & "SELECT "
        Str = Str & "ShipmentT.ReferenceNumberCH, "
        Str = Str & "Convert(nchar(60), ShipmentT.ShipperNameCH) as ShipperNameCH, "
        Str = Str & "Convert(nchar(35), ShipmentT.ShipperAddress1CH) as ShipperAddress1CH, "
        Str = Str & "Convert(nchar(35), ShipmentT.ShipperAddress2CH) as ShipperAddress2CH, "
        Str = Str & "Convert(nchar(35), ShipmentT.ShipperAddress3CH) as ShipperAddress3CH, "
        Str = Str & "Convert(nchar(35), ShipmentT.ShipperAddress4CH) as ShipperAddress4CH, "
        Str = Str & "(Select Description from CountryT where CountryCode = AddressT.CountryCH) as ShipperCountry ,"
        Str = Str & "ShipmentT.ShipperPhoneCH, "
        Str = Str & "ShipmentT.ShipperPostalCodeCH, "
        Str = Str & "Convert(nchar(60),ShipmentT.ConsigneeNameCH) as ConsigneeNameCH, "
        Str = Str & "Convert(nchar(35), ShipmentT.ConsigneeAddress1CH) as ConsigneeAddress1CH, "
        Str = Str & "Convert(nchar(35), ShipmentT.ConsigneeAddress2CH) as ConsigneeAddress2CH, "
        Str = Str & "Convert(nchar(35), ShipmentT.ConsigneeAddress3CH) as ConsigneeAddress3CH, "
        Str = Str & "Convert(nchar(35), ShipmentT.ConsigneeAddress4CH) as ConsigneeAddress4CH, "
        Str = Str & "(Select Description from CountryT where CountryCode = ShipmentT.DestinationCountryCH) as ConsigneeCountry ,"
        Str = Str & "ShipmentT.ConsigneePostalCodeCH, "
        Str = Str & "ShipmentT.ConsigneePhoneCH, "
        ' The master tracking number is the tracking number of the shipment's package with the
        ' lowest DetailLineIN.
        Str = Str & "(SELECT TOP 1 TrackingNumberCH FROM PackageT WHERE ShipmentID = ShipmentT.ShipmentID  ORDER BY DetailLineIN) AS MasterTrackingNumberCH,"
        Str = Str & "ShipmentT.ShipDateCH,"
        ' Turns the stored payment term code into text. A code not listed has no ELSE branch and
        ' comes out as NULL.
        Str = Str & "case ShipmentT.PaymentTermCH "
        Str = Str & "when ^^1^^ Then ^^All Collect^^ "
        Str = Str & "when ^^2^^ Then ^^Duties Collect^^ "
        Str = Str & "when ^^3^^ Then ^^All Prepaid^^ "
        Str = Str & "when ^^4^^ Then ^^Item Prepaid^^ "
        Str = Str & "when ^^5^^ Then ^^Freight Collect^^ "
        Str = Str & "when ^^6^^ Then ^^Third Party Billing^^ "
        Str = Str & "when ^^7^^ Then ^^Item Collect^^ "
        Str = Str & "when ^^C^^ Then ^^Item Duties Collect^^ "
        Str = Str & "END as PaymentTermCH,"
        Str = Str & "ShipmentT.InvoiceCurrencyCH,"
        Str = Str & "DetailT.ItemCH,"
        Str = Str & "DetailT.ItemNameCH,"
        Str = Str & "DetailT.QuantityShippedIN,"
        Str = Str & "DetailT.UnitOfMeasureCH,"
        Str = Str & "DetailT.UnitPriceFL,"
        ' Each line's extended price is quantity times unit price: 3 units at 2.50 give 7.50.
        Str = Str & "DetailT.QuantityShippedIN * DetailT.UnitPriceFL AS ExtendedPriceFL,"
        Str = Str & "DetailT.CountryOfOriginCH,"
        Str = Str & "DetailT.DetailLineIN,"
        Str = Str & "ShipmentT.Remarks1CH,"
        Str = Str & "ShipmentT.Remarks2CH,"
        Str = Str & "(SELECT Count(*) FROM PackageT WHERE ShipmentID = ShipmentT.ShipmentID) AS NoOfPackage, "
        ' InvoiceTotalFL sums quantity times price over all detail lines of the shipment.
        ' HandlingChargeFL adds insurance, pickup and other charges to the sum of the packages'
        ' handling charges: 10 + 0 + 5 plus packages of 2 and 3 gives 20.
        Str = Str & "(SELECT SUM(UnitPriceFL * QuantityShippedIN) FROM DetailT WHERE ShipmentID = ShipmentT.ShipmentID) AS InvoiceTotalFL, "
        Str = Str & "ShipmentT.InsuranceFL + ShipmentT.PickupFL + ShipmentT.OtherChargeFL + (SELECT SUM(PackageT.HandlingChargeFL) FROM PackageT WHERE ShipmentID = ShipmentT.ShipmentID) AS HandlingChargeFL "
        Str = Str & "FROM ShipmentT  "
        Str = Str & "INNER JOIN PackageT ON PackageT.ShipmentID = ShipmentT.ShipmentID "
        Str = Str & "INNER JOIN DetailT ON DetailT.ShipmentID = ShipmentT.ShipmentID "
        Str = Str & "INNER JOIN ShipperT ON ShipmentT.ShipperID = ShipperT.ShipperID "
        Str = Str & "INNER JOIN AddressT ON ShipperT.AddressID = AddressT.AddressID "
        Str = Str & "WHERE ShipmentT.ShipmentID IN (" & ShipmentID & ") "
        Str = Str & ") As tmp "
        Str = Str & " ORDER BY ReferenceNumberCH, ShipDateCH, DetailLineIN   "

        DS = New GrapeCity.ActiveReports.Data.SqlDBDataSource
        ' The report's data source gets a connection string rather than an open connection, so
        ' ConnectLocalDB is never called here.
        DS.ConnectionString = YSHIPDB.ConnectionStringForAR()
        DS.SQL = DBCONN.gCheckSQL(Str)                             '// SQL Command

        ' The layout is read from the relative path Rpt\rptInvoice.rpx, and the reader is closed
        ' once the layout is loaded.
        rpt.LoadLayout(rptStream)                              '// Read RPX File
        rptStream.Close()

        rpt.DataSource = DS                                     '// Bind DataSource

        ReportViewer = New frmErrorReportViewer
        ReportViewer.Text = "INVOICE"

        ' Preview runs the report and shows it in the viewer. Otherwise the report prints directly
        ' on RLeaserDriver, on Letter paper when RLeaserPaperSize is "0" and on A4 for any other
        ' value.
        If chkPreview.Checked = True Then
            rpt.Run()                                               '// Prepare report  
            ReportViewer.ShowReports(rpt)                           '// Show Report on ReportViewer
        Else
            Dim papersize As String
            If RLeaserPaperSize = "0" Then papersize = "Letter" Else papersize = "A4" '0:USLetter  1:A4
            ReportViewer.PrintReport(rpt, RLeaserDriver, papersize) '// Print report without preview
        End If

    End Sub

    ''' <summary>
    ''' Clicking a non-empty tracking number cell (column 7) opens the tracking detail dialog for
    ''' that number.
    ''' </summary>
    Private Sub dgvSearchResult_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSearchResult.CellContentClick
        If e.ColumnIndex = 7 Then
            If dgvSearchResult.CurrentCell.Value.ToString <> String.Empty Then
                Dim d As New frmTrackingDetail
                d.TRACKING_NUMBER = dgvSearchResult.CurrentCell.Value.ToString
                d.ShowDialog()
            End If
        End If
    End Sub

    Private Sub dtpFromDate_GotFocus(sender As Object, e As EventArgs) Handles dtpFromDate.GotFocus

    End Sub

    Private Sub dtpToDate_GotFocus(sender As Object, e As EventArgs) Handles dtpToDate.GotFocus

    End Sub

    ''' <summary>
    ''' Delete or Backspace blanks the picker, which the search then treats as no bound. Picking a
    ''' date again restores DateFormat through ValueChanged.
    ''' </summary>
    Private Sub dtpFromDate_KeyDown(sender As Object, e As KeyEventArgs) Handles dtpFromDate.KeyDown
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            dtpFromDate.CustomFormat = " "
        End If
    End Sub

    ''' <summary>
    ''' Showing DateFormat here is what turns a blanked picker back into a visible date.
    ''' </summary>
    Private Sub dtpFromDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpFromDate.ValueChanged
        dtpFromDate.CustomFormat = DateFormat
    End Sub

    ''' <summary>
    ''' Besides blanking the format, this also sets the picker's Format to Custom, which a
    ''' CustomFormat needs in order to be used.
    ''' </summary>
    Private Sub dtpToDate_KeyDown(sender As Object, e As KeyEventArgs) Handles dtpToDate.KeyDown
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            dtpToDate.CustomFormat = " "
            dtpToDate.Format = DateTimePickerFormat.Custom
        End If
    End Sub

    Private Sub dtpToDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpToDate.ValueChanged
        dtpToDate.CustomFormat = DateFormat
    End Sub

#Region " Copy Function Area "
    ''' <summary>
    ''' Copies the value of the cell last right-clicked to the clipboard as text. With no cell or no
    ''' value, the clipboard is cleared instead.
    ''' </summary>
    Private Sub CopyClick(ByVal sender As Object, ByVal e As EventArgs)
        If Not ActiveCell Is Nothing And ActiveCell.Value <> Nothing Then
            Clipboard.SetText(ActiveCell.Value.ToString)
        Else
            Clipboard.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Only a right-click on a data cell records the cell and shows the Copy menu. Clicks on
    ''' headers or empty space are ignored.
    ''' </summary>
    Private Sub dgvSearchResult_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvSearchResult.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo = dgvSearchResult.HitTest(e.X, e.Y)
            If hti IsNot Nothing And hti.Type = DataGridViewHitTestType.Cell Then
                ActiveCell = Me.dgvSearchResult(hti.ColumnIndex, hti.RowIndex)
                contextCopyMenu.Show(dgvSearchResult, New Point(e.X, e.Y))
            End If
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Clears only the text criteria and the combos' selected text. Load blanks the date pickers
    ''' separately.
    ''' </summary>
    Private Sub ClearCriteria()

        cmbPrintStatus.SelectedText = ""
        cmbTransmitStatus.SelectedText = ""
        txtReferenceNo.Text = ""
        txtTrackingNo.Text = ""
        txtShipmentId.Text = ""
        txtPackageId.Text = ""
        txtConsigneeName.Text = ""

    End Sub

    ''' <summary>
    ''' Copies the current criteria into shared variables that outlive this form. LoadCriteria reads
    ''' them back when the user returns from the input screen.
    ''' </summary>
    Private Sub SetCriteria()

        SearchPrintStts = cmbPrintStatus.SelectedItem
        SearchTrnsStts = cmbTransmitStatus.SelectedItem
        SearchFromDate = dtpFromDate.Text
        SearchToDate = dtpToDate.Text
        SearchRefNo = txtReferenceNo.Text
        SearchTrkNo = txtTrackingNo.Text
        SearchShipID = txtShipmentId.Text
        SearchPkgID = txtPackageId.Text
        SearchCnsNm = txtConsigneeName.Text

    End Sub

    ''' <summary>
    ''' A date is restored only when the saved text is not blank, so a picker that was blank stays
    ''' blank from Load. Setting Text to a different date raises ValueChanged, which makes the date
    ''' visible again.
    ''' </summary>
    Private Sub LoadCriteria()

        cmbPrintStatus.SelectedItem = SearchPrintStts
        cmbTransmitStatus.SelectedItem = SearchTrnsStts
        If RTrim(SearchFromDate) <> "" Then dtpFromDate.Text = SearchFromDate
        If RTrim(SearchToDate) <> "" Then dtpToDate.Text = SearchToDate
        txtReferenceNo.Text = SearchRefNo
        txtTrackingNo.Text = SearchTrkNo
        txtShipmentId.Text = SearchShipID
        txtPackageId.Text = SearchPkgID
        txtConsigneeName.Text = SearchCnsNm

    End Sub


End Class

' Shows the result of a package import for the current workstation and turns the staged temporary
' rows into permanent shipments. On load it reads the tmpShipmentT and tmpPackageT join, fills
' dgvResult with the packages that have errors and sets the printable and error counts. After the
' form is shown it posts an automatic error report, which closes the form when a fatal error
' exists. Edit and delete hand control back through clsSystemYSHIP.FormerPage, which Load and
' FormClosing read to decide whether to reload, which screen comes next and whether the temp
' tables survive. Save and Print both call SaveTmpData, which stamps every saved row with one save
' time; Print then uses that stamp to find the new packages, give them tracking numbers and send
' them to a label printer.
Imports YSHIPDB_Common
Imports ADODB
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Data

Public Class frmImportResult

    ''' <summary>
    ''' Number of staged package rows found by a first-load call of LoadErrorLines. Searches never
    ''' change it, so the printable count stays relative to the whole import rather than to the
    ''' current filter.
    ''' </summary>
    Private intImportCountAll As Integer
    ''' <summary>
    ''' Number of packages with non-fatal errors. Only first-load calls of LoadErrorLines rebuild
    ''' it; a search call resets it to zero and leaves it there, but searches do not refresh the
    ''' count text boxes, so the displayed totals keep their first-load values.
    ''' </summary>
    Private intErrCount As Integer = 0
    ''' <summary>
    ''' Running count of ticked checkboxes in grid column 1, kept by dgvResult_CellValueChanged and
    ''' reset to zero whenever the grid is refilled. It alone decides whether Edit and Delete are
    ''' enabled.
    ''' </summary>
    Private incChkCount As Integer
    ''' <summary>
    ''' Timestamp taken at the start of SaveTmpData and written as LastUpdate on every shipment and
    ''' package saved in that call. btnPrint_Click and the shipper UPDATE in SaveTmpData match
    ''' ShipmentT.LastUpdateDT against it to find exactly the rows just saved.
    ''' </summary>
    Private mdtSaveDate As Date
    ''' <summary>
    ''' True until the automatic error report has been posted or a reload from an edit screen has
    ''' run. Shown checks it so the report appears once per import and not again after coming back
    ''' from editing.
    ''' </summary>
    Private blnFirstLoad As Boolean = True
    ''' <summary>
    ''' Cleared by LoadErrorLines through its ByRef parameter when a staged package has a fatal
    ''' error. Load then disables every button, and OutputActiveErrorReport closes the form after
    ''' the report instead of offering to continue.
    ''' </summary>
    Private blnNoFatalError As Boolean = True


    'Form is Load
    Private Sub frmImportResult_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set on every load so a fresh import (FormerPage 0) shows the error report from Shown;
        ' the edit-return branch below clears it again before Shown runs.
        blnFirstLoad = True
        Me.Icon = frmMenu.Icon
        lblShipper.Text = clsSystemYSHIP.ShipperInfo

        'Setting Datagridview and Font
        Dim dstl As New DataGridViewCellStyle
        dstl.Font = New Font("Arial", 10, FontStyle.Bold)

        dgvResult.ColumnHeadersDefaultCellStyle = dstl
        dgvResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvResult.MultiSelect = True
        dgvResult.ScrollBars = System.Windows.Forms.ScrollBars.Both

        ' Cleared here as well as inside the loaders because btnDelete_Click calls this handler
        ' directly to rebuild the screen.
        dgvResult.Rows.Clear()

        'Import From Import data Form
        If clsSystemYSHIP.FormerPage = 0 Then
            ' FormerPage 0 means the form was opened straight after an import. Passing the form
            ' fields makes LoadErrorLines set intImportCountAll, intErrCount and blnNoFatalError
            ' from the staged data before any button is decided below.
            LoadErrorLines("", "", blnFirstLoad, blnNoFatalError)

            'Check import record No and Fatal Error
            If blnNoFatalError = False Then
                ' A fatal error blocks the whole import: both counts show zero and every button,
                ' including Back, is disabled. The form is then left through the error report
                ' posted from Shown, the menu link or the window's close box.
                txtPrintable.Text = "0"
                txtError.Text = "0"
                btnOutputErrorList.Enabled = False
                btnSerach.Enabled = False
                btnCheckAll.Enabled = False
                btnClearAll.Enabled = False
                btnEdit.Enabled = False
                btnDelete.Enabled = False
                btnSave.Enabled = False
                btnPrint.Enabled = False
                btnBack.Enabled = False
            Else
                ' Example: 10 staged packages of which 3 have errors gives Printable 7 and Error
                ' 3; Save and Print then stay disabled below because intErrCount is not zero.
                txtPrintable.Text = (intImportCountAll - intErrCount).ToString
                txtError.Text = intErrCount.ToString

                If intErrCount = 0 Then
                    btnOutputErrorList.Enabled = False
                Else
                    btnOutputErrorList.Enabled = True
                End If
                ' The grid was just refilled with every checkbox false, so the tick count and the
                ' buttons that depend on it start from nothing.
                incChkCount = 0
                btnEdit.Enabled = False
                btnDelete.Enabled = False
                ' Save and Print need at least one staged package and no erroneous ones; an import
                ' with zero packages leaves both disabled even though it has no errors.
                If intImportCountAll > 0 And intErrCount = 0 Then
                    btnPrint.Enabled = True
                    btnSave.Enabled = True
                Else
                    btnPrint.Enabled = False
                    btnSave.Enabled = False
                End If
            End If

        End If

        'Import from Edit Shipment Form or Edit Error in Import Error List
        If clsSystemYSHIP.FormerPage = 1 Or clsSystemYSHIP.FormerPage = 4 Then

            'Call Loading Error Lines and Successful Lines
            LoadErrorLines("", "", True)

            ' FormerPage 1 or 4 is the return path after a staged package was edited, and
            ' btnDelete_Click also uses 1. The True argument makes LoadErrorLines recompute both
            ' totals as on a first load, but the optional fatal flag is not passed, so the
            ' blnNoFatalError field keeps its earlier value.
            txtPrintable.Text = (intImportCountAll - intErrCount).ToString
            txtError.Text = intErrCount.ToString

            If intErrCount = 0 Then
                btnOutputErrorList.Enabled = False
            Else
                btnOutputErrorList.Enabled = True
            End If
            incChkCount = 0
            btnEdit.Enabled = False
            btnDelete.Enabled = False

            If intImportCountAll > 0 And intErrCount = 0 Then
                btnPrint.Enabled = True
                btnSave.Enabled = True
            Else
                btnPrint.Enabled = False
                btnSave.Enabled = False
            End If
            ' Reset to 0 so a later close takes the import branch of FormClosing and clears the
            ' temp tables. blnFirstLoad is cleared so Shown, which sees FormerPage 0 again, does
            ' not post the error report a second time.
            clsSystemYSHIP.FormerPage = 0
            blnFirstLoad = False
        End If
    End Sub

    'Form is shown
    Private Sub frmImportResult_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' This condition also holds after the edit-return branch of Load, because that branch sets
        ' FormerPage back to 0; blnFirstLoad is what keeps the report from reappearing.
        If clsSystemYSHIP.FormerPage = 0 AndAlso blnFirstLoad Then
            'データ取り込み時に自動的にエラーレポートを出力する
            ' Posted, as Windows raises Shown: Mono raises it inside Show, while the import screen is still closing.
            BeginInvoke(New MethodInvoker(AddressOf OutputActiveErrorReport))
            blnFirstLoad = False
        End If
    End Sub

    'Remove Space of Reference No.
    Private Sub txtRefNo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefNo.Leave
        ' Trimmed and upper-cased on leaving the box, so the value later used as a LIKE prefix in
        ' LoadErrorLines or LoadAllLines carries no stray spaces or lower-case letters.
        txtRefNo.Text = Trim(txtRefNo.Text)
        '大文字に変換
        txtRefNo.Text = UCase(txtRefNo.Text)
    End Sub

    'Remove Space of Package ID
    Private Sub txtPkgID_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPkgID.Leave
        ' Same treatment as the reference number box, for the package number prefix used by the
        ' searches.
        txtPkgID.Text = Trim(txtPkgID.Text)
        '大文字に変換
        txtPkgID.Text = UCase(txtPkgID.Text)
    End Sub

    'Search data
    Private Sub btnSerach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSerach.Click
        ' The radio buttons choose the view: only packages with errors, or every staged package.
        ' Both treat a non-empty box as a prefix filter and an empty box as no filter. Passing
        ' False keeps LoadErrorLines from changing the import totals.
        If rdoError.Checked Then
            LoadErrorLines(txtRefNo.Text, txtPkgID.Text, False)
        End If
        If rdoAll.Checked Then
            LoadAllLines(txtRefNo.Text, txtPkgID.Text)
        End If
        ' Both loaders clear the grid, which drops every tick, so the tick count and the buttons
        ' that depend on it are reset to match.
        incChkCount = 0
        btnEdit.Enabled = False
        btnDelete.Enabled = False
    End Sub

    'Output Error list
    Private Sub btnOutputErrorList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutputErrorList.Click
        ' Opens its own connection, reads the non-fatal errors of this shipper and workstation
        ' (type "2", labelled Error in OutputActiveErrorReport) and hands the resulting string
        ' table to frmOutputTypeSelect for export.
        Dim objYSHIPDB As New YSHIPDB(True)    'オブジェクト変数
        Dim blnSts As Boolean = False
        Dim strErrcode As String = ""
        Dim strErrLog As String = ""
        Dim strSQl As String = ""
        Dim strErrMsg As String = ""
        Dim strError As String = ""
        Dim lngRtnCnt As Integer = 0
        Dim intRtnCnt As Integer = 0
        Dim strImportResult(,) As String
        Try

            blnSts = objYSHIPDB.ConnectLocalDB
            If Not blnSts Then
                MsgBox("DB Connection Failed")
                Exit Sub
            End If

            ' The nchar conversions pad each text to a fixed width of 255 or 350 characters and
            ' cut longer values; the GROUP BY collapses repeated identical reference, field and
            ' message combinations into one output row.
            strSQl = "SELECT Convert(nchar(255), RTrim(err.ReferenceNumberCH)) AS ReferenceNumberCH, ke1.FieldDescriptionCH, "
            strSQl &= "Convert(nchar(350), RTrim(err.ErrorMessageCH)) AS ErrorMessageCH  " &
                        "FROM tmpImportErrorT err " &
                        "INNER JOIN StructureKE1T ke1 ON err.StructureKE1ID = ke1.StructureKE1ID "
            strSQl &= "WHERE err.ShipperID = ^^" & clsSystemYSHIP.ShipperID & "^^ "
            strSQl &= "AND err.LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^ "
            strSQl &= "AND err.ErrorTypeCH = ^^2^^ "
            strSQl &= "GROUP BY ke1.TypeCH, err.ReferenceNumberCH, ke1.FieldDescriptionCH, err.ErrorMessageCH, err.ErrorTypeCH " &
                    "Order BY err.ReferenceNumberCH, ke1.FieldDescriptionCH"
            ' Like every statement built in this form, the text passes through DBCONN.gCheckSQL
            ' before it is run.
            strSQl = DBCONN.gCheckSQL(strSQl)

            ' DbSelect reports a database fault through strErrcode instead of throwing, so the
            ' check below decides whether the export form opens.
            strImportResult = objYSHIPDB.DbSelect(strSQl, lngRtnCnt, intRtnCnt, strErrcode)

            If strErrcode <> "" Then
                MessageBox.Show("Database Error")
                ' The connection is closed and set to Nothing here, so the Finally block's Is
                ' Nothing test skips a second Disconnect.
                WriteErrorLog("frmImportResult", "btnOutputErrorList_Click", 1, DBCONN.gCheckNull(strErrcode), "ADODB", clsSystemYSHIP.WSIDCH, strErrLog, (objYSHIPDB))
                objYSHIPDB.Disconnect()
                objYSHIPDB = Nothing
                Exit Sub
            End If
            ' frmOutputTypeSelect is shown modelessly, so this handler returns and the Finally
            ' block disconnects while that form is still open; it receives only the string table,
            ' not the connection.
            Dim frm As New frmOutputTypeSelect()
            frm.sData = strImportResult
            frm.strPageName = "Import Result"
            frm.Show()
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrorLog("frmImportResult", "btnOutputErrorList_Click", 0, DBCONN.gCheckNull(ex.Message), "System Error", clsSystemYSHIP.WSIDCH, strErrLog, (objYSHIPDB))
            Exit Sub
        Finally
            If Not objYSHIPDB Is Nothing Then
                objYSHIPDB.Disconnect()
            End If
            objYSHIPDB = Nothing
        End Try
    End Sub

    'Check status of checkbox on + get value of rows Which is checked (value true) , count for value True
    Private Sub dgvResult_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResult.CurrentCellDirtyStateChanged
        ' A checkbox change normally stays pending until the cell loses focus. Committing it as
        ' soon as column 1 is dirty makes CellValueChanged fire on each click, which keeps
        ' incChkCount in step with what the user sees.
        If dgvResult.CurrentCellAddress.X = 1 AndAlso dgvResult.IsCurrentCellDirty Then
            dgvResult.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Keeps incChkCount as ticks minus unticks in column 1, enabling Edit only for exactly one
    ''' tick and Delete for one or more. Example: ticking rows 1 and 3 makes the count 2, so Edit is
    ''' disabled and Delete enabled; unticking row 3 brings it back to 1 and re-enables Edit.
    ''' </summary>
    Private Sub dgvResult_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResult.CellValueChanged
        ' Guards the cell indexer below for events raised while the grid has no rows.
        If dgvResult.Rows.Count < 1 Then Exit Sub

        If e.ColumnIndex = 1 Then 'Click on Check box Column
            If CType(dgvResult(e.ColumnIndex, e.RowIndex).Value, Boolean) Then
                incChkCount += 1
            Else
                incChkCount -= 1
            End If

            If incChkCount = 0 Then
                btnEdit.Enabled = False
                btnDelete.Enabled = False
            ElseIf incChkCount = 1 Then
                btnEdit.Enabled = True
                btnDelete.Enabled = True
            ElseIf incChkCount > 1 Then
                btnEdit.Enabled = False
                btnDelete.Enabled = True
            End If
        End If
    End Sub

    'Button Check All
    Private Sub btnCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckAll.Click
        ' Only unticked rows are set, so each assignment raises one CellValueChanged and
        ' incChkCount grows by exactly the number of rows that changed.
        For Each row As DataGridViewRow In dgvResult.Rows
            If row.Cells(1).Value <> True Then
                row.Cells(1).Value = True
            End If
        Next
    End Sub

    'Button ClearAll
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ' Mirror of Check All: only ticked rows are changed, so incChkCount falls by one per row
        ' and ends at zero.
        For Each row As DataGridViewRow In dgvResult.Rows
            If row.Cells(1).Value = True Then
                row.Cells(1).Value = False
            End If
        Next
    End Sub

    'Edit Button (Redirect to Edit Shipment Form when button Edit is clicked
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Uses the first ticked row only, since the button is enabled just for a single tick. The
        ' date is converted from the display format back to yyyyMMdd, FormerPage becomes 1 and the
        ' form closes; FormClosing then opens frmShipmentInput and keeps the temp tables so the
        ' edit can return here.
        Dim clsCommon As New clsCommonFuntions()
        For Each row As DataGridViewRow In dgvResult.Rows
            If row.Cells(1).Value = True Then
                clsSystemYSHIP.ReferenceNo = row.Cells(2).Value.ToString
                clsSystemYSHIP.ShippingDate = clsCommon.convertDateString(row.Cells(3).Value.ToString, clsSystemYSHIP.DateFormat, "yyyyMMdd")
                clsSystemYSHIP.FormerPage = 1
                Me.Close()
                Exit Sub
            End If
        Next
    End Sub

    'Delete all value of Delete button
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' After confirmation, handles each ticked row in turn. When the row's staged shipment has
        ' more than one package, only the package whose line number matches and its detail rows
        ' are deleted; otherwise the whole staged shipment, its packages, details and that line's
        ' import errors are deleted. The screen is then rebuilt as a return from editing.
        Dim strSQL As String = ""
        Dim lstPackageID As List(Of Integer) = New List(Of Integer)
        Dim strErrMsg As String = ""
        Dim strErrorLog As String = ""
        Dim objYSHIPDB As New YSHIPDB(True)
        Dim rsData As ADODB.Recordset = Nothing
        Dim strRefNoList As New List(Of String)
        Dim lngLineNoInList As New List(Of String)
        Dim strShipDateList As New List(Of String)
        Dim strPkgID As String
        Dim lngPkgID As Integer
        Dim lngDtlLine As Integer
        Dim lngRecCnt As Integer
        Dim rtnMsg As MsgBoxResult

        Dim cmnFunc As New clsCommonFuntions()

        rtnMsg = MsgBox("Are you sure you want to delete the selected package(s) include related item(s)?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "")
        If rtnMsg = MsgBoxResult.Ok Then
            For Each row As DataGridViewRow In dgvResult.Rows
                ' Cells are read by column name here, unlike the index-based code elsewhere. The
                ' three lists stay aligned by position, one entry per ticked row, and the date is
                ' converted back from the display format to yyyyMMdd to match ShipDateCH.
                If row.Cells("dgvResultCol02").Value = True Then
                    strRefNoList.Add(row.Cells("dgvResultCol03").Value)
                    lngLineNoInList.Add(row.Cells("dgvResultCol29").Value)
                    strShipDateList.Add(cmnFunc.convertDateString(row.Cells("dgvResultCol04").Value, clsSystemYSHIP.DateFormat, "yyyyMMdd"))
                End If
            Next

            ' With no ticked row nothing is deleted and the screen is not reloaded.
            If strRefNoList.Count >= 1 Then
                objYSHIPDB.ConnectLocalDB()
                For i As Integer = 0 To strRefNoList.Count - 1
                    ' Delete package table which has Reference No is selected
                    Try
                        'Get Package ID value from tmpPackageT table
                        strSQL = "SELECT tmpPackageT.ShipmentID, tmpPackageT.PackageID, tmpPackageT.LineNoIN FROM tmpPackageT "
                        strSQL &= "INNER JOIN tmpShipmentT ON tmpPackageT.ShipmentID  = tmpShipmentT.ShipmentID "
                        strSQL &= "WHERE tmpShipmentT.ReferenceNumberCH = ? "
                        strSQL &= "AND tmpShipmentT.LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^ "
                        strSQL &= "AND tmpShipmentT.ShipDateCH = ? "
                        ' The reference number and ship date are bound in order to the two ?
                        ' markers; the static client cursor from OpenRecordset gives a real
                        ' RecordCount for the branch below.
                        rsData = OpenRecordset(CreateCommand(objYSHIPDB.cDB, strSQL, strRefNoList(i), strShipDateList(i)))

                        If rsData.State = ADODB.ObjectStateEnum.adStateOpen Then
                            With rsData
                                If Not (.BOF And .EOF) Then

                                    lngRecCnt = .RecordCount
                                    ' More than one package under the shipment: only the package
                                    ' whose LineNoIN equals the grid row's line number is removed,
                                    ' and the shipment with its other packages stays.
                                    If lngRecCnt > 1 Then
                                        .MoveFirst()
                                        While Not .EOF
                                            'Get data from DetailLine and add value of packageID to lstPackageID List
                                            lngDtlLine = DBCONN.gCheckNullNumeric(.Fields("LineNoIN"))
                                            lstPackageID.Add(DBCONN.gCheckNullNumeric(.Fields("PackageID")))

                                            ' Compare line no Value vs Line No. in Datagridview, remove lineno with the same value as dgv from lnglineCntlist
                                            If lngDtlLine = lngLineNoInList(i) Then
                                                lngPkgID = DBCONN.gCheckNullNumeric(.Fields("PackageID"))
                                                lstPackageID.Remove(lngPkgID)
                                            End If
                                            .MoveNext()
                                        End While

                                        strSQL = ""
                                        ' The detail rows of the package are deleted before the
                                        ' package row itself, in one batch.
                                        strSQL = "DELETE FROM tmpDetailT WHERE PackageID = ^^" & lngPkgID & "^^ ; "
                                        strSQL &= "DELETE FROM tmpPackageT WHERE PackageID = ^^" & lngPkgID & "^^ "
                                        strSQL = DBCONN.gCheckSQL(strSQL)
                                        objYSHIPDB.cDB.Execute(strSQL)
                                    Else
                                        ' Single package: the whole staged shipment goes. Packages
                                        ' and details are found through subqueries on
                                        ' tmpShipmentT, so those two DELETEs must run before the
                                        ' tmpShipmentT row is removed; import errors are matched
                                        ' by line number instead.
                                        strSQL = ""
                                        strSQL &= "DELETE FROM tmpPackageT WHERE ShipmentID IN " &
                                                 "(SELECT ShipmentID FROM tmpShipmentT "
                                        strSQL &= "WHERE tmpShipmentT.ReferenceNumberCH = ? "
                                        strSQL &= "AND tmpShipmentT.ShipDateCH = ? "
                                        strSQL &= "AND tmpShipmentT.LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^ ); "
                                        strSQL &= "DELETE FROM tmpDetailT WHERE ShipmentID IN " &
                                                 "(SELECT ShipmentID FROM tmpShipmentT "
                                        strSQL &= "WHERE tmpShipmentT.ReferenceNumberCH = ? "
                                        strSQL &= "AND tmpShipmentT.ShipDateCH = ? "
                                        strSQL &= "AND tmpShipmentT.LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^ ); "
                                        strSQL &= "DELETE FROM tmpShipmentT WHERE ReferenceNumberCH = ? " &
                                                  "AND ShipDateCH = ? AND LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^ ; "
                                        strSQL &= "DELETE FROM tmpImportErrorT WHERE LineNoIN = ? " &
                                                  "AND LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^ "
                                        ' Seven values fill the seven ? markers in order:
                                        ' reference number and ship date three times, then the
                                        ' line number for tmpImportErrorT.
                                        CreateCommand(objYSHIPDB.cDB, strSQL, strRefNoList(i), strShipDateList(i), strRefNoList(i), strShipDateList(i), strRefNoList(i), strShipDateList(i), lngLineNoInList(i)).Execute()
                                    End If
                                End If
                                .Close()
                            End With
                        End If
                    Catch ex As Exception
                        ' A failure on one row is logged and the loop moves on to the next row, so
                        ' deletes already done for earlier rows stay.
                        WriteErrorLog("frmImportResult", "btnDelete_Click", 0, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorLog, (objYSHIPDB))
                    End Try
                Next
                objYSHIPDB.Disconnect()
                objYSHIPDB = Nothing

                ' Setting FormerPage to 1 and calling the Load handler directly reruns its
                ' edit-return branch: totals are rebuilt from the remaining staged data and
                ' FormerPage returns to 0.
                clsSystemYSHIP.FormerPage = 1
                Call frmImportResult_Load(Me, Nothing)
            End If
        End If
    End Sub

    'Print Data
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Saving comes first: SaveTmpData writes the staged data with the mdtSaveDate stamp and
        ' empties the temp tables, so even when printing stops at the network check below, the
        ' data is already saved and the grid is empty.
        Call SaveTmpData()

        Dim objYSHIPDB As New YSHIPDB(True)
        Dim mrsData As ADODB.Recordset = Nothing             '汎用レコードセット
        Dim strSQL As String                                    'SQL文
        Dim cmnFunc As New clsCommonFuntions()                  'Set up variable cmnFunc for Clsass clsCommonFuntions 
        Dim bolPrtPreview As Boolean = chkPreview.Checked
        Dim lstPkgID As List(Of String) = New List(Of String)

        Try
            ' A config value of "0" for net/NetworkUsae ends printing before any database work.
            If GetConfigValue("net", "NetworkUsae", "value") = "0" Then
                MsgBox("There is no network connection.")
                Exit Sub
            End If

            objYSHIPDB.ConnectLocalDB()

            '------------------------------------------------------------------------------------
            'Add brank line transaction
            '------------------------------------------------------------------------------------
            strSQL = "SELECT PackageT.PackageID "
            ' Finds packages saved under mdtSaveDate for this shipper that have no ScanLogT entry,
            ' a positive gross weight and no tracking number yet; these receive generated numbers
            ' before labels print.
            strSQL &= " FROM PackageT WITH (NOLOCK)  "
            strSQL &= " INNER JOIN ShipmentT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "
            strSQL &= " WHERE PackageT.PackageID NOT IN (SELECT distinct PackageID FROM ScanLogT)   "
            strSQL &= " AND ShipmentT.ShipperCH  =^^" & clsSystemYSHIP.ShipperCode & "^^ "
            strSQL &= " AND ShipmentT.LastUpdateDT= ^^" & mdtSaveDate & "^^"
            strSQL &= " AND PackageT.GrossWeightFL > 0 "
            strSQL &= " AND PackageT.TrackingNumberCH = ^^" & "^^ "
            strSQL &= " ORDER BY ShipmentT.ShipmentID, PackageT.TrackingNumberCH   "
            strSQL = DBCONN.gCheckSQL(strSQL)
            If DBCONN.gADOMakeRecordset(objYSHIPDB.cDB, mrsData, strSQL, False, False) = True Then
                With mrsData
                    If Not (.BOF And .EOF) Then

                        'Count of record 
                        Dim lngRecCnt As Integer = .RecordCount
                        Dim arryTrkNo As String()

                        'Get Tracking No (Generate)
                        arryTrkNo = cmnFunc.GetTrackingNos(objYSHIPDB.cDB, lngRecCnt)

                        ' GetTrackingNos is asked for as many numbers as there are rows, and
                        ' lngTKBRecCnt walks the array in recordset order (by ShipmentID, then
                        ' tracking number). Example: 3 rows take arryTrkNo(0), arryTrkNo(1) and
                        ' arryTrkNo(2).
                        Dim lngTKBRecCnt As Integer = 0
                        Try
                            ' All tracking-number updates run in one transaction; any failure
                            ' rolls back every assignment and is rethrown as a new exception that
                            ' carries only the message.
                            objYSHIPDB.cDB.BeginTrans()
                            .MoveFirst()
                            While Not .EOF
                                strSQL = "UPDATE PackageT SET TrackingNumberCH =^^" & arryTrkNo(lngTKBRecCnt) & "^^ WHERE PackageID =" & DBCONN.gCheckNullNumeric(.Fields("PackageID"))
                                strSQL = DBCONN.gCheckSQL(strSQL)
                                objYSHIPDB.cDB.Execute(strSQL)

                                lngTKBRecCnt = (lngTKBRecCnt + 1)
                                .MoveNext()
                            End While
                            objYSHIPDB.cDB.CommitTrans()
                        Catch ex As Exception
                            objYSHIPDB.cDB.RollbackTrans()
                            Throw New Exception(ex.Message)
                        End Try

                    End If
                    .Close()
                End With
            End If

            '------------------------------------------------------------------------------------
            'Search package tracking No vs package ID
            '------------------------------------------------------------------------------------
            strSQL = "SELECT PackageT.PackageID "
            ' Same filter without the empty-tracking-number condition, so this picks up every
            ' printable package of the save, including the ones just numbered.
            strSQL &= " FROM PackageT WITH (NOLOCK)  "
            strSQL &= " INNER JOIN ShipmentT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "
            strSQL &= " WHERE PackageT.PackageID NOT IN (SELECT distinct PackageID FROM ScanLogT)   "
            strSQL &= " AND ShipmentT.ShipperCH  =^^" & clsSystemYSHIP.ShipperCode & "^^ "
            strSQL &= " AND ShipmentT.LastUpdateDT= ^^" & mdtSaveDate & "^^"
            strSQL &= " AND PackageT.GrossWeightFL > 0 "
            strSQL &= " ORDER BY ShipmentT.ShipmentID, PackageT.TrackingNumberCH   "
            strSQL = DBCONN.gCheckSQL(strSQL)
            If DBCONN.gADOMakeRecordset(objYSHIPDB.cDB, mrsData, strSQL, False, False) = True Then
                With mrsData
                    If Not (.BOF And .EOF) Then
                        'Get Package ID 
                        .MoveFirst()
                        While Not .EOF
                            ' PackageIDs are kept as strings and later joined with commas, for
                            ' example 101,102,105, which is what the frmPrintLabel batch methods
                            ' receive.
                            lstPkgID.Add(DBCONN.gCheckNullNumeric(.Fields("PackageID")).ToString)
                            .MoveNext()
                        End While
                    End If
                    .Close()
                End With
            End If

            Dim frmPrint = New frmPrintLabel

            ' LabelType "0" selects the thermal printer path; a packing list cannot be printed on
            ' it, so that setting stops printing with a message.
            If clsSystemYSHIP.LabelType = "0" Then
                'Thermal Printer
                If GetConfigValue("app", "PackingList", "value") = "true" Then
                    MsgBox("Please change leaser printer to print packing list.")
                    Exit Sub
                End If
                Call frmPrint.BatchThermalPrint(String.Join(",", lstPkgID), chkPreview.Checked)
            Else
                'Laser Printer
                If GetConfigValue("app", "PackingList", "value") = "true" Then
                    'Packing List is printed by Leaser Printer A4 Sze
                    Call frmPrint.BatchLaserPackingList(String.Join(",", lstPkgID), chkPreview.Checked, GetConfigValue("app", "SortKey", "value"), GetConfigValue("app", "PrintOrder", "value"))
                Else
                    ' Laser labels without a packing list first ask for the start position on the
                    ' sheet, which is passed to BatchLaserPrint with the package list.
                    Dim frm = New frmChoosePrintStartPosition()
                    frm.ShowDialog()
                    If frm.btnOK.DialogResult = DialogResult.OK Then
                        Call frmPrint.BatchLaserPrint(frm.Position, String.Join(",", lstPkgID), chkPreview.Checked)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Exceptions reach the button's caller as a new exception holding only the message;
            ' the Finally block still disconnects.
            Throw New Exception(ex.Message)
        Finally
            If Not objYSHIPDB Is Nothing Then
                objYSHIPDB.Disconnect()
            End If
            objYSHIPDB = Nothing
        End Try
    End Sub

    'Save Data
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Save shares SaveTmpData with Print but prints nothing afterwards.
        Call SaveTmpData()
    End Sub

    'Back to Import Data form
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' FormerPage is normally 0 here, so FormClosing empties the temp tables and returns to the
        ' import screen.
        Me.Close()
    End Sub

    'Closing Event 1) on X click or 2) button Back is Click
    Private Sub frmImportResult_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormerPage decides the next screen and whether staged data survives. 0 (import or Back)
        ' and scrMenu delete all five temp tables for this workstation and clear the shared
        ' reference number and date; 1 (Edit) keeps them so frmShipmentInput can edit the staged
        ' shipment and return. Any other value opens nothing.
        Dim objImportData As frmImportData

        'Delete data in tmp Table: tmpImportDataT, tmpImportErrorT, tmpShipmentT, tmpPackageT and tmpDetailT
        'Redirect form according to formerpage ( go back to ertain form which called the form)
        Select Case clsSystemYSHIP.FormerPage
            Case 0
                ' A new frmImportData instance is used only to call DeleteTmpTable; the screen
                ' shown afterwards is frmImportData's default instance.
                objImportData = New frmImportData()
                objImportData.DeleteTmpTable("tmpImportDataT", clsSystemYSHIP.WSIDCH, "", "")
                objImportData.DeleteTmpTable("tmpImportErrorT", clsSystemYSHIP.WSIDCH, "", "")
                objImportData.DeleteTmpTable("tmpShipmentT", clsSystemYSHIP.WSIDCH, "", "")
                objImportData.DeleteTmpTable("tmpPackageT", clsSystemYSHIP.WSIDCH, "", "")
                objImportData.DeleteTmpTable("tmpDetailT", clsSystemYSHIP.WSIDCH, "", "")

                clsSystemYSHIP.ReferenceNo = ""
                clsSystemYSHIP.ShippingDate = ""

                frmImportData.Show()
            Case 1
                frmShipmentInput.Show()
            Case clsSystemYSHIP.scrMenu 'Back to Menu
                objImportData = New frmImportData()
                objImportData.DeleteTmpTable("tmpImportDataT", clsSystemYSHIP.WSIDCH, "", "")
                objImportData.DeleteTmpTable("tmpImportErrorT", clsSystemYSHIP.WSIDCH, "", "")
                objImportData.DeleteTmpTable("tmpShipmentT", clsSystemYSHIP.WSIDCH, "", "")
                objImportData.DeleteTmpTable("tmpPackageT", clsSystemYSHIP.WSIDCH, "", "")
                objImportData.DeleteTmpTable("tmpDetailT", clsSystemYSHIP.WSIDCH, "", "")

                clsSystemYSHIP.ReferenceNo = ""
                clsSystemYSHIP.ShippingDate = ""

                frmMenu.Show()
        End Select
    End Sub

    'Menu Link
    Private Sub llbMenuLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbMenuLink.LinkClicked
        ' Routes the close through the menu branch of FormClosing, which also empties the temp
        ' tables.
        clsSystemYSHIP.FormerPage = clsSystemYSHIP.scrMenu
        Me.Close()
    End Sub

    'Error list Datagridview
    Private Sub LoadErrorLines(ByVal strInputRefNo As String, ByVal strInputPkgNo As String, ByVal blnFirstLoad As Boolean, Optional ByRef blnNoFatalError As Boolean = True)
        ' Fills dgvResult with staged packages that have non-fatal errors, optionally filtered by
        ' reference and package number prefixes. With blnFirstLoad True it also sets
        ' intImportCountAll to the number of staged packages and intErrCount to the number of
        ' error rows. The first package with a fatal error clears blnNoFatalError and stops the
        ' fill. Cells are painted red for the number column and for each field named in that
        ' line's errors.
        Dim blnSts As Boolean = False
        Dim strErrcode As String = ""
        Dim strErrLog As String
        Dim strError As String
        Dim strSQl As String = ""
        Dim strErrMsg As String = ""
        Dim strErrorLog As String = ""
        Dim lngRtnCnt As Integer
        Dim intRtnCnt As Integer
        Dim intErrorCount As Integer = 0
        Dim objYSHIPDB As New YSHIPDB(True)
        Dim strImportResult(,) As String
        Dim strCount As String = ""
        Dim blnFatalexist As Boolean
        Dim intLineNo As Integer = 1
        Dim intErrorCnt As Integer = 1
        Dim clsCmn As New clsCommonFuntions()

        ' Cleared before connecting, so a failed connection leaves an empty grid.
        dgvResult.Rows.Clear()
        Try
            blnSts = objYSHIPDB.ConnectLocalDB
            If Not blnSts Then
                MsgBox("Database Connection Failed")
                Exit Sub
            End If
            ' Result columns by index: 0 reference, 1 ship date, 2 package number, 3 tracking
            ' number, 4 to 25 the remaining fields in the order listed, 26 LineNoIN, 27 fatal
            ' count, 28 normal count. Grid column equals result index plus two, after the number
            ' and checkbox columns.
            strSQl = "SELECT T1.ReferenceNumberCH, T1.ShipDateCH, T2.PackageNumberCH, T2.TrackingNumberCH, " &
                      "Convert(nchar(255), RTrim(T1.ShipmentTypeCH)) AS ShipmentTypeCH," &
                        "Convert(nchar(255), RTrim(T1.HandlingTypeCH)) AS HandlingTypeCH," &
                        "Convert(nchar(255), RTrim(T1.ConsigneeNameCH)) AS ConsigneeNameCH," &
                        "Convert(nchar(35), RTrim(T1.ConsigneeAddress1CH)) AS ConsigneeAddress1CH, " &
                        "Convert(nchar(35), RTrim(T1.ConsigneeAddress2CH)) AS ConsigneeAddress2CH, " &
                        "Convert(nchar(35), RTrim(T1.ConsigneeAddress3CH)) AS ConsigneeAddress3CH, " &
                        "Convert(nchar(35), RTrim(T1.ConsigneeAddress4CH)) AS ConsigneeAddress4CH, " &
                        "Convert(nchar(255), RTrim(T1.ConsigneePhoneCH)) AS ConsigneePhoneCH," &
                        "Convert(nchar(255), RTrim(T1.ConsigneePostalCodeCH)) AS ConsigneePostalCodeCH," &
                        "Convert(nchar(255), RTrim(T1.ConsigneeKanaNameCH)) AS ConsigneeKanaNameCH," &
                        "Convert(nchar(255), RTrim(T1.WeightUnitCH)) AS WeightUnitCH," &
                        "Convert(nchar(255), RTrim(T1.InvoiceCurrencyCH)) AS InvoiceCurrencyCH," &
                        "Convert(nchar(255), RTrim(T1.PaymentTermCH)) AS PaymentTermCH," &
                        "Convert(nchar(255), RTrim(T1.AdvanceNoticeCH)) AS AdvanceNoticeCH," &
                        "Convert(nchar(255), RTrim(T1.ConsigneeEmailCH)) AS ConsigneeEmailCH," &
                        "Convert(nchar(255), RTrim(T1.NotifyTypeCH)) AS NotifyTypeCH," &
                        "Convert(nchar(255), RTrim(T1.DeliveryTimeCH)) AS DeliveryTimeCH," &
                        "Convert(nchar(255), RTrim(T1.Remarks1CH)) AS Remarks1CH," &
                        "Convert(nchar(255), RTrim(T1.Remarks2CH)) AS Remarks1CH," &
                        "Convert(nchar(255), RTrim(T2.GrossWeightFL)) AS GrossWeightFL," &
                        "Convert(nchar(255), RTrim(T2.VolumeWeightFL)) AS VolumeWeightFL," &
                        "Convert(nchar(255), RTrim(T2.HandlingChargeFL)) AS HandlingChargeFL,"
            strSQl &= "T2.LineNoIN, "
            ' Both counts are per imported line and limited to this workstation: type "0" errors
            ' are the fatal ones and type "2" the normal ones, as labelled in
            ' OutputActiveErrorReport.
            strSQl &= "(Select Count(*) From tmpImportErrorT Where LineNoIN= T2.LineNoIN And ErrorTypeCH=^^0^^ AND LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^) as FatailError, "
            strSQl &= "(Select Count(*) From tmpImportErrorT Where LineNoIN= T2.LineNoIN And ErrorTypeCH=^^2^^ AND LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^) as NormalError "
            strSQl &= "FROM tmpShipmentT AS T1 INNER JOIN tmpPackageT T2 on T1.ShipmentID = T2.ShipmentID "
            strSQl &= "WHERE T1.LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^ "
            Dim lstSearch As New List(Of Object)
            ' Each non-empty box adds a prefix LIKE with its own ? marker and pushes its value in
            ' the same order. Example: reference "AB" with an empty package box gives one
            ' condition and one parameter, matching references that start with AB.
            If Not strInputRefNo = String.Empty Then
                If Not strInputPkgNo = String.Empty Then
                    strSQl &= "AND T1.ReferenceNumberCH LIKE ? + ^^%^^ AND T2.PackageNumberCH LIKE ? + ^^%^^"
                    lstSearch.Add(strInputRefNo)
                    lstSearch.Add(strInputPkgNo)
                Else
                    strSQl &= "AND T1.ReferenceNumberCH LIKE ? + ^^%^^"
                    lstSearch.Add(strInputRefNo)
                End If
            Else
                If Not strInputPkgNo = String.Empty Then
                    strSQl &= "AND T2.PackageNumberCH LIKE ? + ^^%^^"
                    lstSearch.Add(strInputPkgNo)
                End If
            End If

            ' SelectRows reports failures through strErrcode rather than by throwing, and returns
            ' the row count in intRtnCnt.
            strImportResult = SelectRows(objYSHIPDB.cDB, strSQl, intRtnCnt, strErrcode, lstSearch.ToArray())


            If strErrcode <> "" Then
                MessageBox.Show("Database Error")
                WriteErrorLog("frmImportResult", "LoadAllErrorLines", 1, DBCONN.gCheckNull(strErrcode), "ADODB", clsSystemYSHIP.WSIDCH, strErrorLog, (objYSHIPDB))
                objYSHIPDB.Disconnect()
                objYSHIPDB = Nothing
                Exit Sub
            End If

            'Create No and Value
            If blnFirstLoad Then
                ' Only a first-load call changes the import total; it counts package rows, so a
                ' shipment with three packages adds three.
                intImportCountAll = intRtnCnt
            End If
            Dim strNo As String
            ' Reset on every call; it is rebuilt below only when blnFirstLoad is True, so a search
            ' call leaves it at zero.
            intErrCount = 0
            If intRtnCnt > 0 Then
                For i As Integer = 0 To intRtnCnt - 1
                    ' LineNoIN identifies the imported line and keys the per-line error lookup
                    ' further down.
                    intLineNo = strImportResult(i, 26) 'LineNO Value
                    'Check if Package has fatal error, Package will not be impoted , No need to show value of this package in Gridview
                    If CDbl(strImportResult(i, 27)) > 0 Then
                        blnNoFatalError = False
                        Exit Sub
                    ElseIf CDbl(strImportResult(i, 28)) > 0 Then
                        'Check if there is error and this package has no fatail error, value of this package will be shown in Gridview
                        strNo = String.Format("{0:00000}", intErrorCnt) 'number of record having error
                        ' intErrorCnt is the number of rows added so far plus one, so it gives the
                        ' five-digit row number (00001, 00002 and so on) and, minus one, the index
                        ' of the row just added.
                        dgvResult.Rows.Add(strNo, False, Trim(strImportResult(i, 0)), clsCmn.convertDateString(Trim(strImportResult(i, 1)), "yyyyMMdd", clsSystemYSHIP.DateFormat),
                                           Trim(strImportResult(i, 2)), Trim(strImportResult(i, 3)), Trim(strImportResult(i, 4)),
                                           Trim(strImportResult(i, 5)), Trim(strImportResult(i, 6)), Trim(strImportResult(i, 7)),
                                           Trim(strImportResult(i, 8)), Trim(strImportResult(i, 9)), Trim(strImportResult(i, 10)),
                                           Trim(strImportResult(i, 11)), Trim(strImportResult(i, 12)), Trim(strImportResult(i, 13)),
                                           Trim(strImportResult(i, 14)), Trim(strImportResult(i, 15)), Trim(strImportResult(i, 16)),
                                           Trim(strImportResult(i, 17)), Trim(strImportResult(i, 18)), Trim(strImportResult(i, 19)),
                                           Trim(strImportResult(i, 20)), Trim(strImportResult(i, 21)), Trim(strImportResult(i, 22)),
                                           Trim(strImportResult(i, 23)), Trim(strImportResult(i, 24)), Trim(strImportResult(i, 25)),
                                           Trim(strImportResult(i, 26)))
                        ' The format string is "0.0" for columns 25 and 26, the gross and volume
                        ' weights; it is a column setting reapplied on every added row.
                        dgvResult.Columns(25).DefaultCellStyle.Format = String.Format("0.0", System.Globalization.CultureInfo.InvariantCulture)
                        dgvResult.Columns(26).DefaultCellStyle.Format = String.Format("0.0", System.Globalization.CultureInfo.InvariantCulture)
                        dgvResult.Rows(intErrorCnt - 1).Cells(0).Style.BackColor = Color.Red

                        Dim rsErrorInfo As ADODB.Recordset
                        Dim strError1 As String
                        rsErrorInfo = Nothing
                        strSQl = ""
                        strSQl = "SELECT tmpErr.StructureKE1ID, ke1.FieldNameCH FROM tmpImportErrorT tmpErr " & _
                                    "INNER JOIN StructureKE1T ke1 on tmpErr.StructureKE1ID = ke1.StructureKE1ID "
                        ' Looks up the field names of this line's normal errors through
                        ' StructureKE1T; the Select Case maps each name to its grid column and
                        ' ignores names it does not list.
                        strError = "WHERE tmpErr.ErrorTypeCH = ^^2^^ AND tmpErr.LineNoIN = ^^" & intLineNo & "^^ AND tmpErr.LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"
                        strSQl = strSQl & strError
                        strSQl = DBCONN.gCheckSQL(strSQl)
                        If DBCONN.gADOMakeRecordset(objYSHIPDB.cDB, rsErrorInfo, strSQl, False, False) = True Then
                            With rsErrorInfo
                                If Not (.BOF And .EOF) Then
                                    .MoveFirst()
                                    While Not .EOF
                                        strError1 = DBCONN.gCheckNull(.Fields("FieldNameCH"))

                                        ' The mapping follows result index plus two:
                                        ' ConsigneeNameCH is result 6 and grid column 8,
                                        ' PackageNumberCH and TrackingNumberCH go to 4 and 5,
                                        ' HandlingChargeFL to 27.
                                        Select Case strError1
                                            Case Is = "ReferenceNumberCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(2).Style.BackColor = Color.Red
                                            Case Is = "ShipDateCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(3).Style.BackColor = Color.Red
                                            Case Is = "ShipmentTypeCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(6).Style.BackColor = Color.Red
                                            Case Is = "HandlingTypeCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(7).Style.BackColor = Color.Red
                                            Case Is = "ConsigneeNameCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(8).Style.BackColor = Color.Red
                                            Case Is = "ConsigneeAddress1CH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(9).Style.BackColor = Color.Red
                                            Case Is = "ConsigneeAddress2CH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(10).Style.BackColor = Color.Red
                                            Case Is = "ConsigneeAddress3CH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(11).Style.BackColor = Color.Red
                                            Case Is = "ConsigneeAddress4CH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(12).Style.BackColor = Color.Red
                                            Case Is = "ConsigneePhoneCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(13).Style.BackColor = Color.Red
                                            Case Is = "ConsigneePostalCodeCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(14).Style.BackColor = Color.Red
                                            Case Is = "ConsigneeKanaNameCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(15).Style.BackColor = Color.Red
                                            Case Is = "WeightUnitCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(16).Style.BackColor = Color.Red
                                            Case Is = "InvoiceCurrencyCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(17).Style.BackColor = Color.Red
                                            Case Is = "PaymentTermCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(18).Style.BackColor = Color.Red
                                            Case Is = "AdvanceNoticeCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(19).Style.BackColor = Color.Red
                                            Case Is = "ConsigneeEmailCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(20).Style.BackColor = Color.Red
                                            Case Is = "NotifyTypeCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(21).Style.BackColor = Color.Red
                                            Case Is = "DeliveryTimeCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(22).Style.BackColor = Color.Red
                                            Case Is = "Remarks1CH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(23).Style.BackColor = Color.Red
                                            Case Is = "Remarks2CH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(24).Style.BackColor = Color.Red
                                            Case Is = "PackageNumberCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(4).Style.BackColor = Color.Red
                                            Case Is = "TrackingNumberCH"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(5).Style.BackColor = Color.Red
                                            Case Is = "GrossWeightFL"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(25).Style.BackColor = Color.Red
                                            Case Is = "VolumeWeightFL"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(26).Style.BackColor = Color.Red
                                            Case Is = "HandlingChargeFL"
                                                dgvResult.Rows(intErrorCnt - 1).Cells(27).Style.BackColor = Color.Red
                                        End Select
                                        .MoveNext()
                                    End While
                                End If
                                .Close()
                            End With
                        End If
                        If blnFirstLoad Then
                            ' Because intErrorCnt is one-based, after the last error row this
                            ' equals the number of error rows.
                            intErrCount = intErrorCnt
                        End If

                        'Reset BackColor on the same package 
                        Dim R As Integer
                        ' Rows with the same reference number come from the same shipment record,
                        ' so the colors of cells 0 to 24 except 4 and 5 are copied from the row just above. Cells
                        ' 4, 5 and 25 to 28 keep their own package-level colors. Only adjacent rows are
                        ' compared, so this depends on the order in which the query returns the
                        ' rows.
                        If intErrorCnt > 1 AndAlso dgvResult.Rows(intErrorCnt - 1).Cells(2).Value.ToString = dgvResult.Rows(intErrorCnt - 2).Cells(2).Value.ToString Then
                            For R = 0 To 24
                                If R <> 4 AndAlso R <> 5 Then
                                    dgvResult.Rows(intErrorCnt - 1).Cells(R).Style.BackColor = dgvResult.Rows(intErrorCnt - 2).Cells(R).Style.BackColor
                                End If
                            Next
                        End If
                        intErrorCnt = intErrorCnt + 1
                    End If
                Next
                ' Column 15 holds the kana name and is hidden for shippers not using JPN, but only
                ' once at least one error row has been added.
                If intErrorCnt > 1 Then
                    If clsSystemYSHIP.ShipperUseJPN = False Then
                        dgvResult.Columns(15).Visible = False
                    End If
                End If
            Else
                intErrCount = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrorLog("frmImportResult", "LoadAllErrorLines", 0, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorLog, (objYSHIPDB))
            Exit Sub
        Finally
            If Not objYSHIPDB Is Nothing Then
                objYSHIPDB.Disconnect()
            End If
            objYSHIPDB = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Search view of every staged package, not just erroneous ones. The query has the same columns
    ''' as in LoadErrorLines except that index 27 is the normal-error count and there is no fatal
    ''' count, so packages with fatal errors are listed too. Rows are numbered by position, rows
    ''' with normal errors are painted field by field, and no total or flag field changes.
    ''' </summary>
    Private Sub LoadAllLines(ByVal strInputRefNo, ByVal strInputPkgNo)
        Dim blnNG As Boolean = False
        Dim blnSts As Boolean = False
        Dim strErrcode As String = ""
        Dim strErrLog As String
        Dim strError As String
        Dim strSQl As String = ""
        Dim strErrMsg As String = ""
        Dim strErrorLog As String = ""
        Dim lngRtnCnt As Integer
        Dim intRtnCnt As Integer
        Dim intErrorCount As Integer = 0
        Dim objYSHIPDB As New YSHIPDB(True)
        Dim strImportResult(,) As String
        Dim strCount As String = ""
        Dim blnFatalexist As Boolean = False
        Dim intNoDGV As Integer = 1
        Dim blnNGError As Boolean = False
        Dim intLineNoIN As Integer = 1
        Dim clsCommon As New clsCommonFuntions()

        dgvResult.Rows.Clear()
        Try
            blnSts = objYSHIPDB.ConnectLocalDB
            If Not blnSts Then
                MsgBox("Database Connection Failed")
                Exit Sub
            End If
            strSQl = "SELECT T1.ReferenceNumberCH, T1.ShipDateCH, T2.PackageNumberCH, T2.TrackingNumberCH, " &
                        "Convert(nchar(255), RTrim(T1.ShipmentTypeCH)) AS ShipmentTypeCH," &
                        "Convert(nchar(255), RTrim(T1.HandlingTypeCH)) AS HandlingTypeCH," &
                        "Convert(nchar(255), RTrim(T1.ConsigneeNameCH)) AS ConsigneeNameCH," &
                        "Convert(nchar(35), RTrim(T1.ConsigneeAddress1CH)) AS ConsigneeAddress1CH, " &
                        "Convert(nchar(35), RTrim(T1.ConsigneeAddress2CH)) AS ConsigneeAddress2CH, " &
                        "Convert(nchar(35), RTrim(T1.ConsigneeAddress3CH)) AS ConsigneeAddress3CH, " &
                        "Convert(nchar(35), RTrim(T1.ConsigneeAddress4CH)) AS ConsigneeAddress4CH, " &
                        "Convert(nchar(255), RTrim(T1.ConsigneePhoneCH)) AS ConsigneePhoneCH," &
                        "Convert(nchar(255), RTrim(T1.ConsigneePostalCodeCH)) AS ConsigneePostalCodeCH," &
                        "Convert(nchar(255), RTrim(T1.ConsigneeKanaNameCH)) AS ConsigneeKanaNameCH," &
                        "Convert(nchar(255), RTrim(T1.WeightUnitCH)) AS WeightUnitCH," &
                        "Convert(nchar(255), RTrim(T1.InvoiceCurrencyCH)) AS InvoiceCurrencyCH," &
                        "Convert(nchar(255), RTrim(T1.PaymentTermCH)) AS PaymentTermCH," &
                        "Convert(nchar(255), RTrim(T1.AdvanceNoticeCH)) AS AdvanceNoticeCH," &
                        "Convert(nchar(255), RTrim(T1.ConsigneeEmailCH)) AS ConsigneeEmailCH," &
                        "Convert(nchar(255), RTrim(T1.NotifyTypeCH)) AS NotifyTypeCH," &
                        "Convert(nchar(255), RTrim(T1.DeliveryTimeCH)) AS DeliveryTimeCH," &
                        "Convert(nchar(255), RTrim(T1.Remarks1CH)) AS Remarks1CH," &
                        "Convert(nchar(255), RTrim(T1.Remarks2CH)) AS Remarks1CH," &
                        "Convert(nchar(255), RTrim(T2.GrossWeightFL)) AS GrossWeightFL," &
                        "Convert(nchar(255), RTrim(T2.VolumeWeightFL)) AS VolumeWeightFL," &
                        "Convert(nchar(255), RTrim(T2.HandlingChargeFL)) AS HandlingChargeFL," &
                        "T2.LineNoIN, "
            strSQl &= "(Select Count(*) From tmpImportErrorT Where LineNoIN= T2.LineNoIN And ErrorTypeCH=^^2^^ AND LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^) as NormalError "
            strSQl &= "FROM tmpShipmentT AS T1 INNER JOIN tmpPackageT T2 on T1.ShipmentID = T2.ShipmentID "
            strSQl &= "WHERE T1.LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^ "

            Dim lstSearch As New List(Of Object)
            If Not strInputRefNo = String.Empty Then
                If Not strInputPkgNo = String.Empty Then
                    strSQl &= "AND T1.ReferenceNumberCH LIKE ? + ^^%^^ AND T2.PackageNumberCH LIKE ? + ^^%^^"
                    lstSearch.Add(strInputRefNo)
                    lstSearch.Add(strInputPkgNo)
                Else
                    strSQl &= "AND T1.ReferenceNumberCH LIKE ? + ^^%^^"
                    lstSearch.Add(strInputRefNo)
                End If
            Else
                If Not strInputPkgNo = String.Empty Then
                    strSQl &= "AND T2.PackageNumberCH LIKE ? + ^^%^^"
                    lstSearch.Add(strInputPkgNo)
                End If
            End If
            strImportResult = SelectRows(objYSHIPDB.cDB, strSQl, intRtnCnt, strErrcode, lstSearch.ToArray())
            If strErrcode <> "" Then
                MessageBox.Show("Database Error")
                WriteErrorLog("frmImportResult", "LoadAllLines", 1, DBCONN.gCheckNull(strErrcode), "ADODB", clsSystemYSHIP.WSIDCH, strErrorLog, (objYSHIPDB))
                objYSHIPDB.Disconnect()
                objYSHIPDB = Nothing
                Exit Sub
            End If

            'Create No and Value
            Dim strLineNo As String
            Dim strPreviousLineNo As String = ""
            Dim strNo As String
            Dim lngCount As Integer = 1
            If intRtnCnt > 0 Then
                For i As Integer = 0 To intRtnCnt - 1
                    intLineNoIN = strImportResult(i, 26)
                    'Check if Package has error
                    If CDbl(strImportResult(i, 27)) > 0 Then
                        blnNGError = True
                    Else
                        blnNGError = False
                    End If

                    'create No values in order
                    strNo = String.Format("{0:00000}", i + 1) '00001,2,3..

                    ' Every result row becomes a grid row, so i is also the grid row index used
                    ' for painting below.
                    dgvResult.Rows.Add(strNo, False, Trim(strImportResult(i, 0)), clsCommon.convertDateString(Trim(strImportResult(i, 1)), "yyyyMMdd", clsSystemYSHIP.DateFormat),
                                           Trim(strImportResult(i, 2)), Trim(strImportResult(i, 3)), Trim(strImportResult(i, 4)),
                                           Trim(strImportResult(i, 5)), Trim(strImportResult(i, 6)), Trim(strImportResult(i, 7)),
                                           Trim(strImportResult(i, 8)), Trim(strImportResult(i, 9)), Trim(strImportResult(i, 10)),
                                           Trim(strImportResult(i, 11)), Trim(strImportResult(i, 12)), Trim(strImportResult(i, 13)),
                                           Trim(strImportResult(i, 14)), Trim(strImportResult(i, 15)), Trim(strImportResult(i, 16)),
                                           Trim(strImportResult(i, 17)), Trim(strImportResult(i, 18)), Trim(strImportResult(i, 19)),
                                           Trim(strImportResult(i, 20)), Trim(strImportResult(i, 21)), Trim(strImportResult(i, 22)),
                                           Trim(strImportResult(i, 23)), Trim(strImportResult(i, 24)), Trim(strImportResult(i, 25)),
                                           Trim(strImportResult(i, 26)))
                    dgvResult.Columns(25).DefaultCellStyle.Format = String.Format("0.0", System.Globalization.CultureInfo.InvariantCulture)
                    dgvResult.Columns(26).DefaultCellStyle.Format = String.Format("0.0", System.Globalization.CultureInfo.InvariantCulture)

                    'Change BackColor if there is error
                    If blnNGError = True Then
                        ' Colors are set per row only; rows sharing a reference number do not copy
                        ' colors from each other in this view, unlike LoadErrorLines.
                        dgvResult.Rows(i).Cells(0).Style.BackColor = Color.Red
                        Dim rsErrorInfo As ADODB.Recordset
                        Dim strError1 As String
                        rsErrorInfo = Nothing
                        strSQl = ""
                        strSQl = "SELECT tmpErr.StructureKE1ID, ke1.FieldNameCH FROM tmpImportErrorT tmpErr " & _
                                    "INNER JOIN StructureKE1T ke1 on tmpErr.StructureKE1ID = ke1.StructureKE1ID "
                        strError = "WHERE tmpErr.ErrorTypeCH = ^^2^^ AND tmpErr.LineNoIN = ^^" & intLineNoIN & "^^ AND tmpErr.LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"
                        strSQl = strSQl & strError
                        strSQl = DBCONN.gCheckSQL(strSQl)

                        If DBCONN.gADOMakeRecordset(objYSHIPDB.cDB, rsErrorInfo, strSQl, False, False) = True Then
                            With rsErrorInfo
                                If Not (.BOF And .EOF) Then
                                    .MoveFirst()
                                    While Not .EOF
                                        strError1 = DBCONN.gCheckNull(.Fields("FieldNameCH"))

                                        Select Case strError1
                                            Case Is = "ReferenceNumberCH"
                                                dgvResult.Rows(i).Cells(2).Style.BackColor = Color.Red
                                            Case Is = "ShipDateCH"
                                                dgvResult.Rows(i).Cells(3).Style.BackColor = Color.Red
                                            Case Is = "ShipmentTypeCH"
                                                dgvResult.Rows(i).Cells(6).Style.BackColor = Color.Red
                                            Case Is = "HandlingTypeCH"
                                                dgvResult.Rows(i).Cells(7).Style.BackColor = Color.Red
                                            Case Is = "ConsigneeNameCH"
                                                dgvResult.Rows(i).Cells(8).Style.BackColor = Color.Red
                                            Case Is = "ConsigneeAddress1CH"
                                                dgvResult.Rows(i).Cells(9).Style.BackColor = Color.Red
                                            Case Is = "ConsigneeAddress2CH"
                                                dgvResult.Rows(i).Cells(10).Style.BackColor = Color.Red
                                            Case Is = "ConsigneeAddress3CH"
                                                dgvResult.Rows(i).Cells(11).Style.BackColor = Color.Red
                                            Case Is = "ConsigneeAddress4CH"
                                                dgvResult.Rows(i).Cells(12).Style.BackColor = Color.Red
                                            Case Is = "ConsigneePhoneCH"
                                                dgvResult.Rows(i).Cells(13).Style.BackColor = Color.Red
                                            Case Is = "ConsigneePostalCodeCH"
                                                dgvResult.Rows(i).Cells(14).Style.BackColor = Color.Red
                                            Case Is = "ConsigneeKanaNameCH"
                                                dgvResult.Rows(i).Cells(15).Style.BackColor = Color.Red
                                            Case Is = "WeightUnitCH"
                                                dgvResult.Rows(i).Cells(16).Style.BackColor = Color.Red
                                            Case Is = "InvoiceCurrencyCH"
                                                dgvResult.Rows(i).Cells(17).Style.BackColor = Color.Red
                                            Case Is = "PaymentTermCH"
                                                dgvResult.Rows(i).Cells(18).Style.BackColor = Color.Red
                                            Case Is = "AdvanceNoticeCH"
                                                dgvResult.Rows(i).Cells(19).Style.BackColor = Color.Red
                                            Case Is = "ConsigneeEmailCH"
                                                dgvResult.Rows(i).Cells(20).Style.BackColor = Color.Red
                                            Case Is = "NotifyTypeCH"
                                                dgvResult.Rows(i).Cells(21).Style.BackColor = Color.Red
                                            Case Is = "DeliveryTimeCH"
                                                dgvResult.Rows(i).Cells(22).Style.BackColor = Color.Red
                                            Case Is = "Remarks1CH"
                                                dgvResult.Rows(i).Cells(23).Style.BackColor = Color.Red
                                            Case Is = "Remarks2CH"
                                                dgvResult.Rows(i).Cells(24).Style.BackColor = Color.Red
                                            Case Is = "PackageNumberCH"
                                                dgvResult.Rows(i).Cells(4).Style.BackColor = Color.Red
                                            Case Is = "TrackingNumberCH"
                                                dgvResult.Rows(i).Cells(5).Style.BackColor = Color.Red
                                            Case Is = "GrossWeightFL"
                                                dgvResult.Rows(i).Cells(25).Style.BackColor = Color.Red
                                            Case Is = "VolumeWeightFL"
                                                dgvResult.Rows(i).Cells(26).Style.BackColor = Color.Red
                                            Case Is = "HandlingChargeFL"
                                                dgvResult.Rows(i).Cells(27).Style.BackColor = Color.Red
                                        End Select
                                        .MoveNext()
                                    End While
                                End If
                                .Close()
                            End With
                        End If
                    End If
                Next
                ' Here the kana column is hidden whenever any row was returned.
                If clsSystemYSHIP.ShipperUseJPN = False Then
                    dgvResult.Columns(15).Visible = False
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrorLog("frmImportResult", "LoadAllLines", 0, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorLog, (objYSHIPDB))
            Exit Sub
        Finally
            If Not objYSHIPDB Is Nothing Then
                objYSHIPDB.Disconnect()
            End If
            objYSHIPDB = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when strFlag is "1", which SaveTmpData reads from
    ''' WorkStationT.ImportConsigneeFlagCH. Matches a consignee by postal code, phone, name and
    ''' language; with no match it inserts an address and a consignee pointing at it, otherwise it
    ''' overwrites the address lines, email and country of the first match. Uses the caller's
    ''' connection and logs failures without rethrowing, so the save loop carries on.
    ''' </summary>
    Friend Sub UpdateConsigneeMaster(ByVal mobjShipment As clsShipment, ByVal cDB As ADODB.Connection, ByVal strFlag As String)
        Dim mblnSts As Boolean = False               '処理結果
        Dim mstrSQL As String = ""                   'SQL文
        Dim mstrUpdSql As String = ""                'SQL文
        Dim mstrErrLog As String = ""                'エラーログ
        Dim mrsData As ADODB.Recordset = Nothing     'レコードセット
        Dim lngAddressID As Integer
        Dim mstrLanguage As String

        If strFlag = "1" Then 'Copy data to Consignee Master
            Try
                mstrLanguage = ""
                ' The language follows the shipper setting, JPN or ENG, and is part of the match,
                ' so the same name, phone and postal code can exist once per language.
                If clsSystemYSHIP.ShipperUseJPN Then
                    mstrLanguage = "JPN"
                Else
                    mstrLanguage = "ENG"
                End If
                mstrSQL = "SELECT T1.AddressID, T1.PostalNumberCH, T1.TelephoneCH, T2.ConsigneeNameCH FROM AddressT AS T1, ConsigneeT AS T2 "
                mstrSQL &= "WHERE T1.AddressID = T2.AddressID AND T1.PostalNumberCH = ? "
                mstrSQL &= "AND T1.TelephoneCH = ? AND T2.ConsigneeNameCH = ? "
                mstrSQL &= "AND T2.LanguageTypeCH = ^^" & mstrLanguage & "^^"
                mrsData = OpenRecordset(CreateCommand(cDB, mstrSQL, mobjShipment.ConsigneePostalCode, mobjShipment.ConsigneePhone, mobjShipment.ConsigneeName))
                If mrsData.State = ADODB.ObjectStateEnum.adStateOpen Then
                    'There is no Consignee in Consignee Master
                    With mrsData
                        If .BOF And .EOF Then
                            'Add address data to Address Master
                            mstrSQL = "INSERT INTO AddressT (PostalNumberCH, AttentionCH, Address1CH, Address2CH, Address3CH, Address4CH, TelephoneCH, "
                            ' Of the sixteen columns, seven take ? values (postal code, four
                            ' address lines, phone, email) in the order passed to CreateCommand;
                            ' the others get fixed values, the destination country, the
                            ' workstation ID or getDate().
                            mstrSQL &= "FaxCH, MobileCH, EMailCH, HomepageCH, CountryCH, CreatorNameCH,CreatedDT,DeletionTimeCH,LogNameCH) "
                            mstrSQL &= "VALUES(?,^^^^,?,"
                            mstrSQL &= "?,?,"
                            mstrSQL &= "?,?,"
                            mstrSQL &= "^^^^,^^^^,?,^^^^,^^" & clsSystemYSHIP.DestinationCountry & "^^,"
                            mstrSQL &= "^^" & clsSystemYSHIP.WSIDCH & "^^, getDate() ,^^^^,^^" & clsSystemYSHIP.WSIDCH & "^^) "
                            CreateCommand(cDB, mstrSQL, mobjShipment.ConsigneePostalCode, mobjShipment.ConsigneeAddress1, mobjShipment.ConsigneeAddress2, mobjShipment.ConsigneeAddress3, mobjShipment.ConsigneeAddress4, mobjShipment.ConsigneePhone, mobjShipment.ConsigneeEmail).Execute()

                            'Get AddressID of Created Address
                            mstrSQL = "Select "
                            ' @@IDENTITY is read on the same connection right after the insert,
                            ' giving the AddressID just created; lngAddressID stays 0 if no row
                            ' comes back.
                            mstrSQL &= " @@IDENTITY AS LastInsertID "

                            If DBCONN.gADOMakeRecordset(cDB, mrsData, mstrSQL, False, False) = True Then
                                If mrsData.BOF = False Or mrsData.EOF = False Then
                                    'データあり
                                    lngAddressID = DBCONN.gCheckNull(mrsData.Fields("LastInsertID"))
                                End If
                                mrsData.Close()
                            End If

                            mstrSQL = "INSERT INTO ConsigneeT (AddressID, ShipperID, ConsigneeNameCH, ConsigneeKanaNameCH, LanguageTypeCH, "
                            mstrSQL &= "EmailTypeCH, CreatorNameCH,CreatedDT,DeletionTimeCH,LogNameCH) "
                            ' The new consignee points at that address and this shipper; its three
                            ' ? markers take the name, the kana name and the notify type, which
                            ' fills EmailTypeCH.
                            mstrSQL &= "VALUES(^^" & lngAddressID & "^^,^^" & clsSystemYSHIP.ShipperID & "^^,?,"
                            mstrSQL &= "?,^^" & mstrLanguage & "^^,"
                            mstrSQL &= "?,^^" & clsSystemYSHIP.WSIDCH & "^^, getDate() ,^^^^,^^" & clsSystemYSHIP.WSIDCH & "^^) "
                            CreateCommand(cDB, mstrSQL, mobjShipment.ConsigneeName, mobjShipment.ConsigneeKanaName, mobjShipment.NotifyType).Execute()
                        Else
                            ' The first matching row supplies AddressID; postal code, phone and
                            ' name are left as they are, since they are the keys that found this
                            ' row.
                            lngAddressID = DBCONN.gCheckNull(mrsData.Fields("AddressID"))
                            'Update Address
                            mstrUpdSql = "UPDATE AddressT "
                            mstrUpdSql &= "SET Address1CH = ?,"
                            mstrUpdSql &= "Address2CH = ?,"
                            mstrUpdSql &= "Address3CH = ?,"
                            mstrUpdSql &= "Address4CH = ?,"
                            mstrUpdSql &= "EMailCH = ?,"
                            mstrUpdSql &= "CountryCH = ^^" & clsSystemYSHIP.DestinationCountry & "^^ "
                            mstrUpdSql &= " WHERE AddressID = " & lngAddressID
                            CreateCommand(cDB, mstrUpdSql, mobjShipment.ConsigneeAddress1, mobjShipment.ConsigneeAddress2, mobjShipment.ConsigneeAddress3, mobjShipment.ConsigneeAddress4, mobjShipment.ConsigneeEmail).Execute()
                        End If
                        .Close()
                    End With
                End If
            Catch ex As Exception
                WriteErrorLog("frmImportResult", "UpdateConsigneeMaster", 1, ex.Message, ex.StackTrace, clsSystemYSHIP.WSIDCH, mstrErrLog, Nothing)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs only when strFlag is "1", read from WorkStationT.ImportItemFlagCH. Looks up the item
    ''' code for this shipper and either inserts a new item with gross weight 0.0 or updates the
    ''' name, origin, unit price and unit of measure of the existing one, stamping LastUpdateDT.
    ''' Failures are shown and logged without rethrowing.
    ''' </summary>
    Friend Sub UpdateItemMaster(ByVal mobjDetail As clsDetail, ByVal cDB As ADODB.Connection, ByVal strFlag As String)
        Dim mblnSts As Boolean = False               '処理結果
        Dim mstrSQL As String = ""                   'SQL文
        Dim mstrErrLog As String = ""                'エラーログ
        Dim mrsData As ADODB.Recordset = Nothing     'レコードセット

        If strFlag = "1" Then 'Copy data to Item Master
            Try
                'Check if there is existing dummy item code in Item master and connect to ShipperID
                mstrSQL = "SELECT * FROM ItemT WHERE ItemCH = ? "
                mstrSQL &= "AND ShipperID = ^^" & clsSystemYSHIP.ShipperID & "^^"
                mrsData = OpenRecordset(CreateCommand(cDB, mstrSQL, mobjDetail.Item))
                If mrsData.State = ADODB.ObjectStateEnum.adStateOpen Then
                    'There is no Item Code in Item Master
                    With mrsData
                        If .BOF And .EOF Then
                            'Add item data to Item Master
                            mstrSQL = "INSERT INTO ItemT (ItemCH, ShipperID, ItemNameCH, GrossWeightFL, WeightUnitCH, OriginOfCountryCH, UnitPriceFL, "
                            mstrSQL &= "ItemCurrencyCH, UnitOfMeasureCH,CreatorNameCH,CreatedDT,DeletionTimeCH,LogNameCH,LastUpdateDT) "
                            ' Five ? markers take item code, item name, country of origin, unit
                            ' price and unit of measure in that order; the shipper comes from
                            ' clsSystemYSHIP and the other columns get fixed values or getDate().
                            mstrSQL &= "VALUES(?,^^" & clsSystemYSHIP.ShipperID & "^^,"
                            mstrSQL &= "?,^^0.0^^,^^^^,?,"
                            mstrSQL &= "?,^^^^,?,"
                            mstrSQL &= " ^^" & clsSystemYSHIP.WSIDCH & "^^, getDate() ,^^^^,^^^^,getDate())"
                            CreateCommand(cDB, mstrSQL, mobjDetail.Item, mobjDetail.ItemName, mobjDetail.CountryOfOrigin, mobjDetail.UnitPrice, mobjDetail.UnitOfMeasure).Execute()
                        Else
                            'Update Dummy item data to Item Master
                            mstrSQL = "UPDATE ItemT "
                            mstrSQL &= "SET ItemNameCH = ?,"
                            mstrSQL &= "OriginOfCountryCH = ?,"
                            mstrSQL &= "UnitPriceFL = ?,"
                            mstrSQL &= "UnitOfMeasureCH = ?,"
                            mstrSQL &= "LastUpdateDT = getDate() "
                            ' The item code is passed last because its ? sits in the WHERE clause
                            ' after the four SET markers.
                            mstrSQL &= "WHERE ItemCH = ? AND ShipperID = ^^" & clsSystemYSHIP.ShipperID & "^^"
                            CreateCommand(cDB, mstrSQL, mobjDetail.ItemName, mobjDetail.CountryOfOrigin, mobjDetail.UnitPrice, mobjDetail.UnitOfMeasure, mobjDetail.Item).Execute()
                        End If
                        .Close()
                    End With
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
                WriteErrorLog("frmImportResult", "UpdateItemMaster", 1, ex.Message, ex.StackTrace, clsSystemYSHIP.WSIDCH, mstrErrLog, Nothing)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Called once after an import through BeginInvoke from Shown. Selects every import error of
    ''' this shipper and workstation with a readable type, and when any exist builds a section
    ''' report from the layout file that re-runs the same SQL through its own data source and shows
    ''' it modally. Afterwards a fatal error closes this form; otherwise the user may cancel to
    ''' close it or continue to the result grid.
    ''' </summary>
    Private Sub OutputActiveErrorReport()
        Dim objYSHIPDB As New YSHIPDB(True)
        Dim wklngRtnCnt As Integer                               '復帰値
        Dim wlngFncRtn As Integer                                '関数復帰値
        Dim wstrErrCode As String                                'エラーコード
        Dim wstrErrLog As String                                 'エラーログ
        Dim strDBErrLog As String = ""                           'エラーログ
        Dim wstrRefNo As String                                  '参照番号
        Dim wstrHAWBid As String                                 'HAWBID
        Dim wintSaveErrCount As Integer                          'ファイル保存用　　配列有効データ数
        Dim wblnResult As Boolean                                '戻り値
        Dim reportdata(,) As String = New String(-1, -1) {}
        Dim blnFatalExists As Boolean = False
        Dim strDBLogNm As String = ""
        Dim strDBErrLogNo As String = ""
        Dim strSQL As String
        Dim lngRtnCnt As Integer = 0
        Dim intRtnCnt As Integer = 0

        Dim report As New SectionReport
        ' The layout path is relative, so it resolves against the process's current directory.
        Dim xmlReader As New Xml.XmlTextReader("Rpt\rptErrorReport.rpx")

        ' CASE turns ErrorTypeCH into a label: "0" Fatal Error, "2" Error and anything else
        ' Notice; GROUP BY removes repeated identical messages for the same reference and field.
        strSQL = "SELECT err.ReferenceNumberCH,ke1.FieldDescriptionCH, err.ErrorMessageCH, " &
                  "CASE WHEN err.ErrorTypeCH =^^0^^ THEN ^^Fatal Error^^ " &
                  "WHEN err.ErrorTypeCH =^^2^^ THEN ^^Error^^ " &
                  "ELSE ^^Notice^^ END AS ErrorTypeCH  " &
                  "FROM tmpImportErrorT err " &
                  "INNER JOIN StructureKE1T ke1 ON err.StructureKE1ID = ke1.StructureKE1ID "
        strSQL &= "WHERE ShipperID = ^^" & clsSystemYSHIP.ShipperID & "^^ "
        strSQL &= "AND LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^ "
        strSQL &= "GROUP BY ke1.TypeCH, err.ReferenceNumberCH, ke1.FieldDescriptionCH, err.ErrorMessageCH, err.ErrorTypeCH " &
                  "Order BY err.ReferenceNumberCH, ke1.FieldDescriptionCH"
        strSQL = DBCONN.gCheckSQL(strSQL)

        Try
            objYSHIPDB.ConnectLocalDB()
            ' DbSelect is used here only to count rows; the report fetches its own data through
            ' the SqlDBDataSource below.
            reportdata = objYSHIPDB.DbSelect(strSQL, lngRtnCnt, intRtnCnt, strDBErrLog)

            ' With no errors at all no report is shown and the user goes straight to the result
            ' grid.
            If lngRtnCnt > 0 Then
                Dim source As SqlDBDataSource = New SqlDBDataSource()
                ' The data source gets the connection string from ConnectionStringForAR and the
                ' same SQL text, already passed through gCheckSQL.
                source.ConnectionString = objYSHIPDB.ConnectionStringForAR()
                source.SQL = strSQL

                report.LoadLayout(xmlReader)
                xmlReader.Close()
                report.DataSource = source
                ' Run renders the report pages before the document is handed to the viewer.
                report.Run()

                Dim frm As New frmErrorReportViewer()
                frm.Text = "ERROR REPORT"

                frm.Viewer1.LoadDocument(report)
                frm.ShowDialog()

                ' blnNoFatalError was set by LoadErrorLines during Load; closing here with
                ' FormerPage 0 makes FormClosing empty the temp tables and reopen the import
                ' screen.
                If Not blnNoFatalError Then
                    MessageBox.Show("Please correct the error, and try again.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    frm.Close()
                    Me.Close()
                Else
                    Dim rtn As DialogResult
                    ' Cancel also closes this form, with the same temp-table cleanup as the fatal
                    ' case.
                    rtn = MessageBox.Show("Countinue?", "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                    If rtn = Windows.Forms.DialogResult.OK Then
                        frm.Close()
                    Else
                        frm.Close()
                        Me.Close()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            WriteErrorLog("frmImportResult", "OutputActiveErrorReport", 0, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strDBLogNm, (objYSHIPDB))
            Exit Sub
        Finally
            If Not objYSHIPDB Is Nothing Then
                objYSHIPDB.Disconnect()
            End If
            objYSHIPDB = Nothing
        End Try
    End Sub

    'Save Temp data of Import data
    Private Sub SaveTmpData()
        ' Moves the staged import into the permanent tables. For each staged shipment of this
        ' workstation it inserts a shipment, refreshes its shipper fields from ShipperT,
        ' optionally updates the consignee master, then saves each package with a running
        ' DetailLine and each of its detail rows, optionally updating the item master. Every saved
        ' shipment and package gets mdtSaveDate as LastUpdate, and afterwards the five temp tables
        ' are emptied and the screen reset.
        Dim objImportData As frmImportData
        Dim objYSHIPDB As New YSHIPDB(True)
        Dim objShipmentBind As New clsShipment                  'Shipmnetクラス取得
        Dim objPackageBind As New clsPackage                    'Packageクラス取得
        Dim objDetailBind As New clsDetail                      'Detailクラス取得
        Dim rsData As ADODB.Recordset = Nothing                 'Setup data for recordset rsData
        Dim DetailLine As Integer = 1                           'Value of Detail line of Package
        Dim strSQL As String = ""                               'SQL statement
        Dim mstrSQL As String = ""                              'Temp SQL statement
        Dim strErrorLog As String = ""                          'Error Log
        Dim strConsigneeFlag As String = ""                     'Setup variable strConsigneeFlag from WorkstationT table
        Dim strPackageID As String
        Dim strDetailTmpSQL As String = ""
        Dim strLogNameCH As String = ""
        Dim strItemFlag As String = ""

        ' Taken before the check so btnPrint_Click's queries match the rows written by this call.
        mdtSaveDate = Now()
        ' Saving happens only when the boxes show printable rows and no errors; the texts are
        ' compared as strings, so a printable count of "0" or an empty box fails and any other
        ' count passes.
        If txtPrintable.Text > "0" And txtError.Text = "0" Then

            objYSHIPDB.ConnectLocalDB()

            Try

                '------------------------------------------------------------------------------------
                'Get  Flage In Work station
                '------------------------------------------------------------------------------------
                mstrSQL = "SELECT ImportConsigneeFlagCH, ImportItemFlagCH FROM WorkStationT WHERE WSIDCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"
                ' Both flags stay empty when no workstation row is found, and an empty flag makes
                ' both master updates skip.
                mstrSQL = DBCONN.gCheckSQL(mstrSQL)
                If DBCONN.gADOMakeRecordset(objYSHIPDB.cDB, rsData, mstrSQL, False, False) = True Then
                    If Not (rsData.BOF And rsData.EOF) Then
                        strConsigneeFlag = DBCONN.gCheckNull(rsData.Fields("ImportConsigneeFlagCH"))
                        strItemFlag = DBCONN.gCheckNull(rsData.Fields("ImportItemFlagCH"))
                    End If
                End If

                'Get record of tmpShipmentT which is now being edited
                mstrSQL = "SELECT ShipmentID, ShipmentCH, ReferenceNumberCH, ShipDateCH, BranchID, ShipperID, MiscShipperID, ShipmentTypeCH, "
                mstrSQL &= "HandlingTypeCH, DestinationCountryCH, DestinationOfficeCH, MiscShipperCH, ShipperCH, ShipperNameCH, "
                mstrSQL &= "ShipperAddress1CH, ShipperAddress2CH, ShipperAddress3CH, ShipperAddress4CH, ShipperPhoneCH, "
                mstrSQL &= "ShipperPostalCodeCH, ShipperEmailCH,Convert(nchar(60), RTrim(ConsigneeNameCH)) AS ConsigneeNameCH, "
                ' For JPN shippers the consignee address lines are cut to 35 characters; other
                ' shippers get them unconverted. Names and kana names are cut to 60 in both cases.
                If clsSystemYSHIP.ShipperUseJPN Then
                    mstrSQL &= "Convert(nchar(35), RTrim(ConsigneeAddress1CH)) AS ConsigneeAddress1CH, "
                    mstrSQL &= "Convert(nchar(35), RTrim(ConsigneeAddress2CH)) AS ConsigneeAddress2CH, "
                    mstrSQL &= "Convert(nchar(35), RTrim(ConsigneeAddress3CH)) AS ConsigneeAddress3CH, "
                    mstrSQL &= "Convert(nchar(35), RTrim(ConsigneeAddress4CH)) AS ConsigneeAddress4CH, "
                Else
                    mstrSQL &= "ConsigneeAddress1CH, ConsigneeAddress2CH, ConsigneeAddress3CH, ConsigneeAddress4CH, "
                End If
                mstrSQL &= "ConsigneePhoneCH, ConsigneePostalCodeCH, Convert(nchar(60), RTrim(ConsigneeKanaNameCH)) AS ConsigneeKanaNameCH, "
                mstrSQL &= "BillToNameCH, BillToAddress1CH, BillToAddress2CH, BillToAddress3CH, BillToAddress4CH, BillToPhoneCH, "
                mstrSQL &= "BillToPostalCodeCH, HAWBID, InvoiceCurrencyCH, FreightCurrencyCH, WeightUnitCH, DutyFL, PrepaidDutyFL, "
                mstrSQL &= "InsuranceFL, PickupFL, OtherChargeFL, CustomsClearanceDateCH, PaymentTermCH, AdvanceNoticeCH, "
                mstrSQL &= "ConsigneeEmailCH, Email1CH, Email2CH, NotifyTypeCH, DeliveryDateCH, DeliveryTimeCH, SpecialInformationCH, "
                mstrSQL &= "Remarks1CH, Remarks2CH, CoolTypeCH, KT_LabelTypeCH, KT_ServiceTypeCH, ServiceCH, InvoiceNumberSHPCH, "
                mstrSQL &= "InvoiceNumberJPNCH, ClosedTimeCH, DutyJPFL, LogNameCH "
                mstrSQL &= "FROM tmpShipmentT WHERE LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"
                mstrSQL = DBCONN.gCheckSQL(mstrSQL)
                If DBCONN.gADOMakeRecordset(objYSHIPDB.cDB, rsData, mstrSQL, False, False) = True Then
                    ' Each With block evaluates rsData once on entry and keeps that reference for
                    ' its dot-calls, even though the package and detail queries below pass rsData
                    ' to gADOMakeRecordset again.
                    With rsData
                        If Not (.BOF And .EOF) Then
                            .MoveFirst()
                            While Not .EOF
                                objShipmentBind.Shipment = DBCONN.gCheckNull(.Fields("ShipmentCH"))
                                objShipmentBind.ReferenceNumber = DBCONN.gCheckNull(.Fields("ReferenceNumberCH"))
                                objShipmentBind.ShipDate = DBCONN.gCheckNull(.Fields("ShipDateCH"))
                                objShipmentBind.BranchID = DBCONN.gCheckNullNumeric(.Fields("BranchID"))
                                objShipmentBind.ShipperID = DBCONN.gCheckNullNumeric(.Fields("ShipperID"))
                                objShipmentBind.MiscShipperID = DBCONN.gCheckNull(.Fields("MiscShipperID"))
                                objShipmentBind.ShipmentType = DBCONN.gCheckNull(.Fields("ShipmentTypeCH"))
                                objShipmentBind.HandlingType = DBCONN.gCheckNull(.Fields("HandlingTypeCH"))
                                ' The destination country comes from the session setting, not from
                                ' the staged row.
                                objShipmentBind.DestinationCountry = clsSystemYSHIP.DestinationCountry
                                objShipmentBind.DestinationOffice = DBCONN.gCheckNull(.Fields("DestinationOfficeCH"))
                                objShipmentBind.MiscShipper = DBCONN.gCheckNull(.Fields("MiscShipperCH"))
                                objShipmentBind.Shipper = DBCONN.gCheckNull(.Fields("ShipperCH"))
                                objShipmentBind.ShipperName = DBCONN.gCheckNull(.Fields("ShipperNameCH"))
                                objShipmentBind.ShipperAddress1 = DBCONN.gCheckNull(.Fields("ShipperAddress1CH"))
                                objShipmentBind.ShipperAddress2 = DBCONN.gCheckNull(.Fields("ShipperAddress2CH"))
                                objShipmentBind.ShipperAddress3 = DBCONN.gCheckNull(.Fields("ShipperAddress3CH"))
                                objShipmentBind.ShipperAddress4 = DBCONN.gCheckNull(.Fields("ShipperAddress4CH"))
                                objShipmentBind.ShipperPhone = DBCONN.gCheckNull(.Fields("ShipperPhoneCH"))
                                objShipmentBind.ShipperPostalCode = DBCONN.gCheckNull(.Fields("ShipperPostalCodeCH"))
                                objShipmentBind.ShipperEmail = DBCONN.gCheckNull(.Fields("ShipperEmailCH"))
                                objShipmentBind.ConsigneeName = DBCONN.gCheckNull(.Fields("ConsigneeNameCH"))
                                objShipmentBind.ConsigneeAddress1 = DBCONN.gCheckNull(.Fields("ConsigneeAddress1CH"))
                                objShipmentBind.ConsigneeAddress2 = DBCONN.gCheckNull(.Fields("ConsigneeAddress2CH"))
                                objShipmentBind.ConsigneeAddress3 = DBCONN.gCheckNull(.Fields("ConsigneeAddress3CH"))
                                objShipmentBind.ConsigneeAddress4 = DBCONN.gCheckNull(.Fields("ConsigneeAddress4CH"))
                                objShipmentBind.ConsigneePhone = DBCONN.gCheckNull(.Fields("ConsigneePhoneCH"))
                                objShipmentBind.ConsigneePostalCode = DBCONN.gCheckNull(.Fields("ConsigneePostalCodeCH"))
                                objShipmentBind.ConsigneeKanaName = DBCONN.gCheckNull(.Fields("ConsigneeKanaNameCH"))
                                objShipmentBind.BillToName = DBCONN.gCheckNull(.Fields("BillToNameCH"))
                                objShipmentBind.BillToAddress1 = DBCONN.gCheckNull(.Fields("BillToAddress1CH"))
                                objShipmentBind.BillToAddress2 = DBCONN.gCheckNull(.Fields("BillToAddress2CH"))
                                objShipmentBind.BillToAddress3 = DBCONN.gCheckNull(.Fields("BillToAddress3CH"))
                                objShipmentBind.BillToAddress4 = DBCONN.gCheckNull(.Fields("BillToAddress4CH"))
                                objShipmentBind.BillToPhone = DBCONN.gCheckNull(.Fields("BillToPhoneCH"))
                                objShipmentBind.BillToPostalCode = DBCONN.gCheckNull(.Fields("BillToPostalCodeCH"))
                                objShipmentBind.HAWBID = DBCONN.gCheckNullNumeric(.Fields("HAWBID"))
                                objShipmentBind.InvoiceCurrency = DBCONN.gCheckNull(.Fields("InvoiceCurrencyCH"))
                                objShipmentBind.FreightCurrency = DBCONN.gCheckNull(.Fields("FreightCurrencyCH"))
                                objShipmentBind.WeightUnit = DBCONN.gCheckNull(.Fields("WeightUnitCH"))
                                objShipmentBind.Duty = DBCONN.gCheckNullNumeric(.Fields("DutyFL"))
                                objShipmentBind.PrepaidDuty = DBCONN.gCheckNullNumeric(.Fields("PrepaidDutyFL"))
                                objShipmentBind.Insurance = DBCONN.gCheckNullNumeric(.Fields("InsuranceFL"))
                                objShipmentBind.Pickup = DBCONN.gCheckNullNumeric(.Fields("PickupFL"))
                                objShipmentBind.OtherCharge = DBCONN.gCheckNullNumeric(.Fields("OtherChargeFL"))
                                objShipmentBind.CustomsClearanceDate = DBCONN.gCheckNull(.Fields("CustomsClearanceDateCH"))
                                objShipmentBind.PaymentTerm = DBCONN.gCheckNull(.Fields("PaymentTermCH"))
                                objShipmentBind.AdvanceNotice = DBCONN.gCheckNull(.Fields("AdvanceNoticeCH"))
                                objShipmentBind.ConsigneeEmail = DBCONN.gCheckNull(.Fields("ConsigneeEmailCH"))
                                objShipmentBind.Email1 = DBCONN.gCheckNull(.Fields("Email1CH"))
                                objShipmentBind.Email2 = DBCONN.gCheckNull(.Fields("Email2CH"))
                                objShipmentBind.NotifyType = DBCONN.gCheckNull(.Fields("NotifyTypeCH"))
                                objShipmentBind.DeliveryDate = DBCONN.gCheckNull(.Fields("DeliveryDateCH"))
                                objShipmentBind.DeliveryTime = DBCONN.gCheckNull(.Fields("DeliveryTimeCH"))
                                objShipmentBind.SpecialInformation = DBCONN.gCheckNull(.Fields("SpecialInformationCH"))
                                objShipmentBind.Remarks1 = DBCONN.gCheckNull(.Fields("Remarks1CH"))
                                objShipmentBind.Remarks2 = DBCONN.gCheckNull(.Fields("Remarks2CH"))
                                objShipmentBind.CoolType = DBCONN.gCheckNull(.Fields("CoolTypeCH"))
                                objShipmentBind.KT_LabelType = DBCONN.gCheckNull(.Fields("KT_LabelTypeCH"))
                                objShipmentBind.KT_ServiceType = DBCONN.gCheckNull(.Fields("KT_ServiceTypeCH"))
                                objShipmentBind.Service = DBCONN.gCheckNull(.Fields("ServiceCH"))
                                objShipmentBind.InvoiceNumberSHP = DBCONN.gCheckNull(.Fields("InvoiceNumberSHPCH"))
                                objShipmentBind.InvoiceNumberJPN = DBCONN.gCheckNull(.Fields("InvoiceNumberJPNCH"))
                                objShipmentBind.ClosedTime = DBCONN.gCheckNull(.Fields("ClosedTimeCH"))
                                objShipmentBind.DutyJP = DBCONN.gCheckNullNumeric(.Fields("DutyJPFL"))
                                objShipmentBind.LogName = DBCONN.gCheckNull(.Fields("LogNameCH"))
                                ' The shared save stamp ties this shipment to the shipper UPDATE
                                ' below and to the print queries.
                                objShipmentBind.LastUpdate = mdtSaveDate
                                objShipmentBind.ADOConnection = objYSHIPDB.cDB
                                ' objShipmentBind.ShipmentID, read after this call, links the
                                ' shipper UPDATE, the packages and the details to the newly
                                ' inserted shipment.
                                objShipmentBind.InsertRecord()

                                'Update ShipmentT from ShipperT Table
                                mstrSQL = "Update ShipmentT "
                                ' Overwrites shipper name, address lines, phone, postal code,
                                ' branch, label type and destination country from the shipper
                                ' master and its address, and the destination office from
                                ' DestinationOfficeT by country; the WHERE limits it to this
                                ' shipper, workstation, save stamp and new ShipmentID.
                                mstrSQL &= "Set ShipmentT.ShipperCH = shipperT.ShipperCH, "
                                mstrSQL &= "ShipmentT.ShipperNameCH = shipperT.ShipperNameCH, "
                                mstrSQL &= "ShipmentT.ShipperAddress1CH = AddressT.Address1CH, "
                                mstrSQL &= "ShipmentT.ShipperAddress2CH = AddressT.Address2CH, "
                                mstrSQL &= "ShipmentT.ShipperAddress3CH = AddressT.Address3CH, "
                                mstrSQL &= "ShipmentT.ShipperAddress4CH = AddressT.Address4CH, "
                                mstrSQL &= "ShipmentT.ShipperPhoneCH = AddressT.TelephoneCH, "
                                mstrSQL &= "ShipmentT.ShipperPostalCodeCH = AddressT.PostalNumberCH, "
                                mstrSQL &= "ShipmentT.BranchID = shipperT.BranchID, "
                                mstrSQL &= "ShipmentT.KT_LabelTypeCH = shipperT.KT_LabelTypeCH, "
                                mstrSQL &= "ShipmentT.DestinationCountryCH = shipperT.DestinationCountryCH "
                                mstrSQL &= ",ShipmentT.DestinationOfficeCH = (Select OfficeCH From DestinationOfficeT Where CountryCodeCH = shipperT.DestinationCountryCH) "
                                mstrSQL &= "From ShipperT "
                                mstrSQL &= "INNER JOIN AddressT ON ShipperT.AddressID = AddressT.AddressID "
                                mstrSQL &= "Where ShipmentT.ShipperID =  ^^" & clsSystemYSHIP.ShipperID & "^^ "
                                mstrSQL &= "And shipperT.ShipperID =  ^^" & clsSystemYSHIP.ShipperID & "^^ "
                                mstrSQL &= "And ShipmentT.LastUpdateDT= ^^" & mdtSaveDate & "^^ "
                                mstrSQL &= "And ShipmentT.LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^ "
                                mstrSQL &= "And ShipmentT.ShipmentID =  ^^" & objShipmentBind.ShipmentID & "^^"

                                mstrSQL = DBCONN.gCheckSQL(mstrSQL)
                                objYSHIPDB.cDB.Execute(mstrSQL)

                                'Update ConsigneeMaster if ImportConsigneeFlag in WorkStation Table is 1
                                UpdateConsigneeMaster(objShipmentBind, objYSHIPDB.cDB, strConsigneeFlag)

                                ' Staged packages are looked up by the temp ShipmentID of the
                                ' current staged row, not by the new permanent ID.
                                strDetailTmpSQL = "SELECT * FROM tmpPackageT WHERE ShipmentID = '" & CInt(DBCONN.gCheckNullNumeric(.Fields("ShipmentID"))) & "'"

                                'Get Detail Package
                                DetailLine = 1
                                ' DetailLine restarts at 1 for each shipment and numbers its
                                ' packages 1, 2, 3 in recordset order.
                                If DBCONN.gADOMakeRecordset(objYSHIPDB.cDB, rsData, strDetailTmpSQL, False, False) = True Then
                                    With rsData
                                        If Not (.BOF And .EOF) Then
                                            .MoveFirst()
                                            While Not .EOF
                                                objPackageBind.ShipmentID = objShipmentBind.ShipmentID
                                                objPackageBind.PackageNumber = DBCONN.gCheckNull(.Fields("PackageNumberCH"))
                                                objPackageBind.TrackingNumber = DBCONN.gCheckNull(.Fields("TrackingNumberCH"))
                                                objPackageBind.TakkyubinNumber = DBCONN.gCheckNull(.Fields("TakkyubinNumberCH"))
                                                objPackageBind.DetailLine = DetailLine
                                                objPackageBind.GrossWeight = DBCONN.gCheckNullNumeric(.Fields("GrossWeightFL"))
                                                objPackageBind.VolumeWeight = DBCONN.gCheckNullNumeric(.Fields("VolumeWeightFL"))
                                                objPackageBind.Height = DBCONN.gCheckNullNumeric(.Fields("HeightFL"))
                                                objPackageBind.Length = DBCONN.gCheckNullNumeric(.Fields("LengthFL"))
                                                objPackageBind.Width = DBCONN.gCheckNullNumeric(.Fields("WidthFL"))
                                                objPackageBind.LengthUnit = DBCONN.gCheckNull(.Fields("LengthUnitCH"))
                                                objPackageBind.FreightCharge = DBCONN.gCheckNullNumeric(.Fields("FreightChargeFL"))
                                                objPackageBind.Surcharge = DBCONN.gCheckNullNumeric(.Fields("SurchargeFL"))
                                                objPackageBind.HandlingCharge = DBCONN.gCheckNullNumeric(.Fields("HandlingChargeFL"))
                                                objPackageBind.CODHandling = DBCONN.gCheckNullNumeric(.Fields("CODHandlingFL"))
                                                objPackageBind.CODHandlingJP = DBCONN.gCheckNullNumeric(.Fields("CODHandlingJPFL"))
                                                objPackageBind.KDCReceivingTime = DBCONN.gCheckNull(.Fields("KDCReceivingTimeCH"))
                                                objPackageBind.DestinationCharge = DBCONN.gCheckNullNumeric(.Fields("DestinationChargeFL"))
                                                objPackageBind.DestinationChargeJP = DBCONN.gCheckNullNumeric(.Fields("DestinationChargeJPFL"))
                                                objPackageBind.DeliveryDate = DBCONN.gCheckNull(.Fields("DeliveryDateCH"))
                                                objPackageBind.LogName = DBCONN.gCheckNull(.Fields("LogNameCH"))
                                                objPackageBind.LastUpdate = mdtSaveDate
                                                objPackageBind.ADOConnection = objYSHIPDB.cDB
                                                objPackageBind.Save()


                                                'Get data of tmpDetailT and pkg to connect table
                                                strSQL = "SELECT dtl.*, pkg.PackageNumberCH FROM tmpDetailT dtl with(nolock) INNER JOIN tmpPackageT pkg with (nolock) on dtl.PackageID = pkg.PackageID "
                                                ' Detail rows of the staged package, joined back to
                                                ' tmpPackageT for the package number stored with
                                                ' each detail.
                                                strSQL &= "WHERE dtl.PackageID = '" & DBCONN.gCheckNullNumeric(.Fields("PackageID")) & "'"
                                                If DBCONN.gADOMakeRecordset(objYSHIPDB.cDB, rsData, strSQL, False, False) = True Then
                                                    With rsData
                                                        If Not (.BOF And .EOF) Then
                                                            .MoveFirst()
                                                            While Not .EOF
                                                                ' Details link to the new ShipmentID and their
                                                                ' package number; DetailLine here is the staged
                                                                ' DetailLineIN, not the package counter.
                                                                objDetailBind.ShipmentID = objShipmentBind.ShipmentID
                                                                objDetailBind.PackageNumber = DBCONN.gCheckNull(.Fields("PackageNumberCH"))
                                                                objDetailBind.DetailLine = DBCONN.gCheckNullNumeric(.Fields("DetailLineIN"))
                                                                objDetailBind.Item = DBCONN.gCheckNull(.Fields("ItemCH"))
                                                                objDetailBind.ItemName = DBCONN.gCheckNull(.Fields("ItemNameCH"))
                                                                objDetailBind.CountryOfOrigin = DBCONN.gCheckNull(.Fields("CountryOfOriginCH"))
                                                                objDetailBind.QuantityShipped = DBCONN.gCheckNullNumeric(.Fields("QuantityShippedIN"))
                                                                objDetailBind.UnitOfMeasure = DBCONN.gCheckNull(.Fields("UnitOfMeasureCH"))
                                                                objDetailBind.UnitPrice = DBCONN.gCheckNullNumeric(.Fields("UnitPriceFL"))
                                                                objDetailBind.HSCode = DBCONN.gCheckNull(.Fields("HSCodeCH"))
                                                                objDetailBind.ADOConnection = objYSHIPDB.cDB
                                                                objDetailBind.Save()

                                                                'If there is No value in Item Master Table and Item Master is enable to update(Setting in workstationT), this Package Data will be inserted into Item Master Table
                                                                UpdateItemMaster(objDetailBind, objYSHIPDB.cDB, strItemFlag)
                                                                .MoveNext()
                                                            End While
                                                        End If
                                                        .Close()
                                                    End With
                                                End If
                                                ' Cleared after each package so values from one
                                                ' package do not carry into the next.
                                                objPackageBind.ClearProperties()
                                                DetailLine = DetailLine + 1
                                                .MoveNext()
                                            End While
                                        End If
                                        .Close()
                                    End With
                                End If
                                ' The three binding objects are reused across shipments, so all
                                ' are cleared before the next staged row.
                                objShipmentBind.ClearProperties()
                                objPackageBind.ClearProperties()
                                objDetailBind.ClearProperties()
                                .MoveNext()
                            End While
                        End If
                        .Close()

                    End With
                End If

            Catch ex As Exception
                ' Any error stops the loop and is shown and logged; the Finally block disconnects,
                ' and the temp-table cleanup below still runs.
                MsgBox(ex.Message)
                WriteErrorLog("frmImportResult", "SaveTmpData", 0, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strLogNameCH, objYSHIPDB)
            Finally
                If Not objYSHIPDB Is Nothing Then
                    objYSHIPDB.Disconnect()
                End If
                objYSHIPDB = Nothing
            End Try
        End If

        ' Runs even when nothing was saved, so Save or Print always leaves this workstation's
        ' staging tables empty.
        objImportData = New frmImportData()
        objImportData.DeleteTmpTable("tmpShipmentT", clsSystemYSHIP.WSIDCH, "", "")
        objImportData.DeleteTmpTable("tmpPackageT", clsSystemYSHIP.WSIDCH, "", "")
        objImportData.DeleteTmpTable("tmpDetailT", clsSystemYSHIP.WSIDCH, "", "")
        objImportData.DeleteTmpTable("tmpImportDataT", clsSystemYSHIP.WSIDCH, "", "")
        objImportData.DeleteTmpTable("tmpImportErrorT", clsSystemYSHIP.WSIDCH, "", "")

        ' With the staging gone the grid and counts are reset and the output, edit, delete, save
        ' and print buttons are disabled.
        dgvResult.Rows.Clear()
        txtPrintable.Text = "0"
        txtError.Text = "0"
        btnOutputErrorList.Enabled = False
        btnEdit.Enabled = False
        btnDelete.Enabled = False
        btnSave.Enabled = False
        btnPrint.Enabled = False
    End Sub

    ''' <summary>
    ''' Builds a text command on the given connection, passes the SQL through gCheckSQL and appends
    ''' one input parameter per value in order, so values must match the ? markers by position. Each
    ''' value is sent as adVarWChar text: Nothing becomes an empty string and anything else goes
    ''' through CStr.
    ''' </summary>
    Private Function CreateCommand(ByVal cDB As ADODB.Connection, ByVal strSQL As String, ByVal ParamArray values() As Object) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = cDB
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        cmd.CommandText = DBCONN.gCheckSQL(strSQL)
        For Each value As Object In values
            Dim strValue As String = If(value Is Nothing, "", CStr(value))
            ' The size is the text length but at least 1, since ADO needs a positive size for
            ' variable-length parameters. Example: "AB" gets size 2, an empty value size 1.
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(strValue.Length, 1), strValue))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Opens the command into a client-side, static, read-only recordset; the client cursor makes
    ''' RecordCount reliable, which SelectRows uses to size its array and btnDelete_Click uses to
    ''' choose a branch.
    ''' </summary>
    Private Function OpenRecordset(ByVal cmd As ADODB.Command) As ADODB.Recordset
        Dim rs As New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.Open(cmd, Type.Missing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        Return rs
    End Function

    ''' <summary>
    ''' Runs a parameterised query and copies every field of every row through gCheckNull into a
    ''' string table sized RecordCount by field count. intRowCount returns the rows copied, and with
    ''' no rows the result is an empty 0 by 0 array. Exceptions are not thrown but placed in
    ''' strErrcode, and the array built so far is returned, so callers check strErrcode first.
    ''' </summary>
    Private Function SelectRows(ByVal cDB As ADODB.Connection, ByVal strSQL As String, ByRef intRowCount As Integer, ByRef strErrcode As String, ByVal ParamArray values() As Object) As String(,)
        Dim strRows(,) As String = New String(-1, -1) {}
        intRowCount = 0
        Try
            ' values is forwarded as the ParamArray array itself, so the parameters keep the
            ' caller's order.
            Dim rs As ADODB.Recordset = OpenRecordset(CreateCommand(cDB, strSQL, values))
            If Not (rs.BOF And rs.EOF) Then
                ' RecordCount sets the row bound, so the loop below fills exactly that many rows,
                ' each with one entry per field.
                strRows = New String(rs.RecordCount - 1, rs.Fields.Count - 1) {}
                While Not rs.EOF
                    For intCol As Integer = 0 To rs.Fields.Count - 1
                        strRows(intRowCount, intCol) = DBCONN.gCheckNull(rs.Fields(intCol))
                    Next
                    intRowCount += 1
                    rs.MoveNext()
                End While
            End If
            rs.Close()
        Catch ex As Exception
            ' Only the message is kept; the returned array may be empty or partly filled.
            strErrcode = ex.Message
        End Try
        Return strRows
    End Function

    End Class

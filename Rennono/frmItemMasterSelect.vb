' Lists the item master records from the local database in a grid and serves two roles. It is the
' maintenance screen with new, edit, delete, import and export, and when FormerPage is 1 to 3 it
' is a pick list for shipment input. GetData builds the query through getSQL from the shipper
' combo and the two text filters, fills the grid, then calls ControlObjects to reset the buttons.
' The checkbox column drives the field mIncChkCount, which the value-changed handler uses to
' enable Edit and Delete. Dialogs that change data are followed by GetData, so the grid shows
' their result.
Imports ADODB
Imports YSHIPDB_Common
Public Class frmItemMasterSelect
    ''' <summary>
    ''' Picks the screen to return to: the menu when the menu link closed the form, shipment input
    ''' when the form was opened as a pick list (FormerPage 1 to 3), otherwise master maintenance.
    ''' </summary>
    Private Sub frmItemMasterSelect_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If mblnMenu = True Then
            frmMenu.Show()
        ElseIf FormerPage > 0 And FormerPage < 4 Then
            frmShipmentInput.Show()
        Else
            frmMasterMaintenance.Show()
        End If
    End Sub
#Region "Initialize"
    ''' <summary>
    ''' Rows from the most recent query, shared by GetData and btnOutPut_Click; each call replaces
    ''' it.
    ''' </summary>
    Private mDt As DataTable
    Private sData(,) As String
    ''' <summary>
    ''' Ticked rows counted by dgvResult_CellValueChanged; GetData sets it back to 0 because
    ''' reloading clears every tick.
    ''' </summary>
    Private mIncChkCount As Integer
    ''' <summary>
    ''' Set only by the menu link, so FormClosing can tell that exit from the Back button.
    ''' </summary>
    Private mblnMenu As Boolean
    ''' <summary>
    ''' Kept False while LoadCombo binds the combo, because setting DataSource and SelectedIndex
    ''' raises SelectedIndexChanged, and that would run GetData before the form is ready.
    ''' </summary>
    Private mblnInitLoad As Boolean = False
    ''' <summary>
    ''' Order matters here: the combo must be filled before GetData, because getSQL reads its
    ''' selection, and ControlObjects reads both the combo and the row count that GetData writes.
    ''' </summary>
    Private Sub frmItemMasterSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '▼20131216
        MaximizeBox = False
        '▲20131216
        Icon = frmMenu.Icon
        lblShipper.Text = ShipperInfo

        Dim s As New DataGridViewCellStyle()
        s.Font = New Font("Arial", 10, FontStyle.Bold)
        dgvResult.ColumnHeadersDefaultCellStyle = s
        dgvResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvResult.ScrollBars = ScrollBars.Both
        dgvResult.AllowUserToAddRows = False
        ' Freezing up to the checkbox column keeps the row number and tick box in view during
        ' horizontal scrolling.
        dgvResult.Columns(1).Frozen = True
        dgvResult.Refresh()

        'Load combobox
        '▼20131216
        mblnInitLoad = False
        '▲20131216
        LoadCombo()
        '▼20131216
        mblnInitLoad = True
        '▲20131216

        'grid表示
        GetData()

        'Control enable or disable condition
        ControlObjects()
        gAssignTxtBoxToClass(Me)

        ' In pick-list mode, maintenance controls are hidden and OK is shown. Columns 1 and 7 to
        ' 11 are hidden, which are the tick box and the currency through shipper-name columns,
        ' given how GetData fills the grid.
        If FormerPage > 0 And FormerPage < 4 Then
            lblMenuLink.Visible = False
            lblSelectShipper.Visible = False
            cmbShipper.Visible = False
            btnCheckAll.Visible = False
            btnClearAll.Visible = False
            btnEdit.Visible = False
            btnNew.Visible = False
            btnDelete.Visible = False
            btnImport.Visible = False
            btnOutPut.Visible = False
            btnOK.Visible = True
            dgvResult.Columns(1).Visible = False
            dgvResult.Columns(7).Visible = False
            dgvResult.Columns(8).Visible = False
            dgvResult.Columns(9).Visible = False
            dgvResult.Columns(10).Visible = False
            dgvResult.Columns(11).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a data row picks it only in pick-list mode; header clicks have a row or
    ''' column index of -1 and are ignored.
    ''' </summary>
    Private Sub dgvResult_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvResult.CellMouseDoubleClick
        If FormerPage > 0 And FormerPage < 4 Then
            If (e.RowIndex >= 0) AndAlso (e.ColumnIndex >= 0) Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing with DialogResult OK signals the calling form to read the selected grid row.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

#Region "List Data"
    ''' <summary>
    ''' Load Data
    ''' </summary>
    Private Sub GetData()
        ' The unused locals here are never read; the result comes only from getSQL and DbSelect.
        Dim dctWhere As New Dictionary(Of String, String)
        Dim dctColumns As New Dictionary(Of String, String)
        Dim cls As New clsCommonFuntions
        Dim yDB As YSHIPDB_Common.YSHIPDB
        Dim blnOpen As Boolean = False
        yDB = New YSHIPDB_Common.YSHIPDB(True)
        Dim sSQL As String = ""
        Dim sTbName As String = ""
        Dim sRes As String = ""
        Dim intRowCnt As Integer = 0
        Dim intColCnt As Integer = 0
        Dim strItemNo As String = ""
        Dim rsMoveItem As ADODB.Recordset = Nothing
        Try
            ' Cleared first, because the grid is rebuilt with no ticks.
            mIncChkCount = 0
            '▼20131216
            blnOpen = yDB.ConnectLocalDB()
            '▲20131216
            sSQL = getSQL(True)

            ' DbSelect returns a 2-D string array and reports the row count, the column count and
            ' any error text through its ByRef arguments; a non-empty sRes means the query failed.
            sData = yDB.DbSelect(sSQL, intRowCnt, intColCnt, sRes)
            ' The grid is cleared before the error check, so a failed query leaves an empty grid.
            dgvResult.Rows.Clear()
            If sRes <> "" Then
                MessageBox.Show("Database Error")
                WriteErrorLog("frmItemMaster", "GetData", 1, DBCONN.gCheckSQL(sRes), "ADODB", WSIDCH, "", yDB)
                yDB.Disconnect()
                yDB = Nothing
                Return
            End If

            ' ControlObjects reads this count box, so it must be set before the call that follows.
            txtCount.Text = intRowCnt
            ControlObjects()
            If intRowCnt > 0 Then
                Dim strNo As String = ""
                For intRow As Integer = 0 To intRowCnt - 1
                    ' Row numbers are 1-based and zero-padded to five digits, so the first row
                    ' shows 00001.
                    strNo = String.Format("{0:00000}", intRow + 1)
                    ' Grid column k holds query column k-2. With getSQL(True) that puts ItemCH in
                    ' column 2, ShipperCH in column 10 and ItemID last, in column 12.
                    dgvResult.Rows.Add(strNo, False, Trim(sData(intRow, 0)), Trim(sData(intRow, 1)), Trim(sData(intRow, 2)), Trim(sData(intRow, 3)), Trim(sData(intRow, 4)), Trim(sData(intRow, 5)), Trim(sData(intRow, 6)), Trim(sData(intRow, 7)), Trim(sData(intRow, 8)), Trim(sData(intRow, 9)), Trim(sData(intRow, 10)))
                Next
                ' Mono raises CellValueChanged for the unticked boxes Rows.Add fills, so the count restarts here.
                mIncChkCount = 0
                btnOK.Enabled = True
            Else
                ' OK stays disabled when nothing matches, so the pick list cannot return an empty
                ' selection.
                btnOK.Enabled = False
            End If


        Catch ex As Exception
            ' The error is logged and raised again as a new exception carrying only the message
            ' text.
            WriteErrorLog(Me.Name, "GetData", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), WSIDCH, "")
            Throw New Exception(ex.Message)
        Finally
            If Not yDB Is Nothing Then
                yDB.Disconnect()
            End If
            yDB = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Load combobox list data
    ''' </summary>
    Private Sub LoadCombo()
        Dim blnOpen As Boolean = False
        Dim rsA As ADODB.Recordset = Nothing
        Dim yDB As YSHIPDB_Common.YSHIPDB = New YSHIPDB_Common.YSHIPDB(True)
        Dim intShipperID As Integer = 0
        Dim strSQL As String = ""
        Dim dctKeyList As New Dictionary(Of String, String)
        Dim dctWhere As New Dictionary(Of String, String)
        Dim dctOrder As New Dictionary(Of String, String)
        Dim intCnt As Integer = 0
        Dim intCurrentIndex As Integer = 0

        Try
            '▼20131216
            blnOpen = yDB.ConnectLocalDB()
            '▲20131216

            strSQL = "select shp.ShipperID, shp.ShipperCH, shp.ShipperNameCH, shp.DestinationCountryCH"
            ' The inner join with WSShipperT limits the list to shippers linked to the current
            ' workstation WSIDCH, whose quotes are doubled before concatenation.
            strSQL = strSQL + " from ShipperT shp Inner join WSShipperT ws on shp.ShipperCH = ws.ShipperCH"
            strSQL = strSQL + " where ws.WSIDCH ='" + Replace(WSIDCH, "'", "''") + "'"

            ' If the recordset cannot be opened, or it is empty, the combo is left unbound.
            If DBCONN.gADOMakeRecordset(yDB.cDB, rsA, strSQL) = False Then
                Exit Sub
            Else
                With rsA
                    If .BOF And .EOF Then
                        'no data
                        Exit Sub
                    End If
                    .MoveFirst()

                    ' Entry 0 is a blank item meaning all shippers; getSQL adds a shipper filter
                    ' only when the selected index is above 0.
                    dctKeyList.Add(0, "")
                    While Not .EOF
                        ' intCnt matches the combo index of the entry just added, because the
                        ' blank entry holds index 0. If the current ShipperID is the third record,
                        ' the preselected index is 3.
                        intCnt = intCnt + 1
                        intShipperID = DBCONN.gCheckNullNumeric(.Fields("ShipperID"))
                        Dim strHalf As String = String.Concat(
                                            DBCONN.gCheckNull(.Fields("ShipperCH")), " / ",
                                            DBCONN.gCheckNull(.Fields("ShipperNameCH")), " - ",
                                            DBCONN.gCheckNull(.Fields("DestinationCountryCH")))
                        ' Keys are the ShipperID as text; a repeated ShipperID makes Add throw,
                        ' and the Catch below logs it and rethrows it.
                        dctKeyList.Add(intShipperID.ToString, strHalf)
                        If DBCONN.gCheckNullNumeric(ShipperID) = intShipperID Then
                            intCurrentIndex = intCnt
                        End If
                        .MoveNext()
                    End While
                    ' Binding the dictionary shows the composed "code / name - country" text and
                    ' returns the ShipperID key as SelectedValue.
                    cmbShipper.DataSource = New BindingSource(dctKeyList, Nothing)
                    cmbShipper.DisplayMember = "Value"
                    cmbShipper.ValueMember = "Key"
                    cmbShipper.SelectedIndex = intCurrentIndex
                End With
                rsA.Close()
                rsA = Nothing
            End If
        Catch ex As Exception
            WriteErrorLog(Me.Name, "LoadCombo", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), WSIDCH, "")
            Throw
        Finally
            If Not yDB Is Nothing Then
                yDB.Disconnect()
            End If
            yDB = Nothing
        End Try
    End Sub

    Private Sub cmbShipper_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbShipper.SelectedIndexChanged
        '▼20131216
        If mblnInitLoad Then
            '▲20131216
            GetData()

        End If
    End Sub

    ''' <summary>
    ''' Each keystroke in either filter box runs a new query and rebuilds the grid.
    ''' </summary>
    Private Sub txtItemCode_TextChanged(sender As Object, e As EventArgs) Handles txtItemCode.TextChanged
        GetData()
    End Sub

    Private Sub txtItemName_TextChanged(sender As Object, e As EventArgs) Handles txtItemName.TextChanged
        GetData()
    End Sub

    ''' <summary>
    ''' Only unticked cells are changed, because each change raises CellValueChanged and adds one to
    ''' mIncChkCount; setting an already ticked box again would count it twice.
    ''' </summary>
    Private Sub btnCheckAll_Click(sender As Object, e As EventArgs) Handles btnCheckAll.Click
        Dim row As DataGridViewRow

        For Each row In dgvResult.Rows
            If row.Cells(1).Value <> True Then
                row.Cells(1).Value = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Only ticked cells are changed, so each change lowers mIncChkCount by exactly one.
    ''' </summary>
    Private Sub btnClearAll_Click(sender As Object, e As EventArgs) Handles btnClearAll.Click
        Dim row As DataGridViewRow

        For Each row In dgvResult.Rows
            If row.Cells(1).Value = True Then
                row.Cells(1).Value = False
            End If
        Next

    End Sub

#End Region

    ''' <summary>
    ''' The new item gets the shipper selected in the combo; New is enabled only when a real shipper
    ''' is selected.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        Dim dlgResult As Windows.Forms.DialogResult
        Dim fItemMastEdit As New frmItemMasterEdit
        fItemMastEdit.mstrEntryMode = "NEW"
        fItemMastEdit.mlngShipperID = cmbShipper.SelectedValue
        dlgResult = fItemMastEdit.ShowDialog()
        If dlgResult = Windows.Forms.DialogResult.OK Then
            GetData()
            fItemMastEdit = Nothing
        End If
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Dim dlgResult As Windows.Forms.DialogResult
        Dim fItemMastEdit As New frmItemMasterEdit
        Dim ClsComm As New clsCommonFuntions
        Dim ItemCode As String
        fItemMastEdit.mstrEntryMode = "EDIT"

        ' Only the first ticked row is used, since Edit is enabled only when exactly one box is
        ' ticked.
        For Each aRow As DataGridViewRow In dgvResult.Rows
            If aRow.Cells(1).Value = True Then
                fItemMastEdit.mstrItemCode = aRow.Cells(2).Value
                ' With the blank "all shippers" entry selected, the shipper is looked up from the
                ' row's ShipperCH column (column 10).
                If cmbShipper.SelectedValue > 0 Then
                    fItemMastEdit.mlngShipperID = cmbShipper.SelectedValue
                Else
                    fItemMastEdit.mlngShipperID = ClsComm.GetShipperID(aRow.Cells(10).Value)
                End If
                Exit For
            End If
        Next 'aRow
        dlgResult = fItemMastEdit.ShowDialog()
        If dlgResult = Windows.Forms.DialogResult.OK Then
            GetData()
            fItemMastEdit = Nothing
        End If
    End Sub

    ''' <summary>
    ''' New and Import need a specific shipper; Check All, Clear All and Output need at least one
    ''' row. Edit and Delete start disabled, because a reload leaves no ticks, and
    ''' dgvResult_CellValueChanged enables them again.
    ''' </summary>
    Private Sub ControlObjects()
        If cmbShipper.SelectedIndex > 0 Then
            btnNew.Enabled = True
            btnImport.Enabled = True
        Else
            btnNew.Enabled = False
            btnImport.Enabled = False
        End If


        If DBCONN.gCheckNullNumeric(txtCount.Text) > 0 Then
            btnCheckAll.Enabled = True
            btnClearAll.Enabled = True
            btnOutPut.Enabled = True
        Else
            btnCheckAll.Enabled = False
            btnClearAll.Enabled = False
            btnOutPut.Enabled = False
        End If
        btnDelete.Enabled = False
        btnEdit.Enabled = False
    End Sub

    Private Sub btnOutPut_Click(sender As Object, e As EventArgs) Handles btnOutPut.Click
        Dim dlgResult As Windows.Forms.DialogResult
        Dim fOutType As New frmOutputTypeSelect
        Dim yDB As YSHIPDB_Common.YSHIPDB
        Dim blnOpen As Boolean = False
        yDB = New YSHIPDB_Common.YSHIPDB(True)
        Dim sSQL As String = ""
        Dim sRes As String = ""
        Dim intRowCnt As Integer = 0
        Dim intColCnt As Integer = 0
        blnOpen = yDB.ConnectLocalDB()
        ' Passing False leaves ItemID out, so the export gets the ten display columns and no
        ' internal key; it also overwrites sData.
        sSQL = getSQL(False)

        sData = yDB.DbSelect(sSQL, intRowCnt, intColCnt, sRes)
        yDB.Disconnect()
        If sRes <> "" Then
            MessageBox.Show("Database Error")
            WriteErrorLog(Me.Name, "btnOutPut_Click", 1, DBCONN.gCheckSQL(sRes), "ADODB", WSIDCH, "")
            Return
        End If

        fOutType.strPageName = "ItemMaster"
        fOutType.sData = sData
        fOutType.Label1.Text = "ITEM DATA"
        dlgResult = fOutType.ShowDialog
        If dlgResult = Windows.Forms.DialogResult.OK Then
            fOutType = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Commits a tick-box edit as soon as it is clicked, so CellValueChanged fires at once rather
    ''' than when the cell loses focus.
    ''' </summary>
    Private Sub dgvResult_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvResult.CurrentCellDirtyStateChanged
        If dgvResult.CurrentCellAddress.X = 1 AndAlso dgvResult.IsCurrentCellDirty Then
            dgvResult.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the tick count and sets the buttons from it: 0 ticked disables both, 1 enables Edit
    ''' and Delete, 2 or more leaves only Delete. Ticking two rows gives a count of 2, so Edit turns
    ''' off.
    ''' </summary>
    Private Sub dgvResult_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvResult.CellValueChanged
        If dgvResult.Rows.Count >= 1 Then
            If e.ColumnIndex = 1 Then
                If dgvResult.Item(e.ColumnIndex, e.RowIndex).Value Then
                    mIncChkCount = mIncChkCount + 1
                Else
                    mIncChkCount = mIncChkCount - 1
                End If

                If mIncChkCount = 0 Then
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False
                ElseIf mIncChkCount = 1 Then
                    btnEdit.Enabled = True
                    btnDelete.Enabled = True
                ElseIf mIncChkCount > 1 Then
                    btnEdit.Enabled = False
                    btnDelete.Enabled = True
                End If
            End If
        Else

        End If
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim msg As MsgBoxResult = MsgBox("Are you sure you want to delete the selected line?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "")
        Dim sSQL As String = ""
        Dim strItemIDCHs As String = ""
        Dim sRes As String = ""
        Dim sChangeDateTimeCH As String = ""
        Dim yDB As YSHIPDB_Common.YSHIPDB
        yDB = New YSHIPDB_Common.YSHIPDB(True)
        Dim rsSource As ADODB.Recordset = Nothing

        If msg = MsgBoxResult.Ok Then
            ' Collects the ItemID of each ticked row into a comma list; IDs 5 and 9 give "5,9,"
            ' and the trailing comma is cut below.
            For Each aRow As DataGridViewRow In dgvResult.Rows
                If aRow.Cells("chkCheck").Value = True Then
                    strItemIDCHs = strItemIDCHs & aRow.Cells("ItemID").Value & ","
                End If
            Next 'aRow

            If strItemIDCHs.Length > 0 Then
                strItemIDCHs = strItemIDCHs.Substring(0, strItemIDCHs.Length - 1)
                Try
                    yDB.ConnectLocalDB()

                    ' The DeletionTimeCH condition is the same one getSQL uses for listing, and
                    ' the IN list restricts the delete to the ticked items.
                    sSQL = "Delete from ItemT Where DeletionTimeCH=^^^^ AND ItemID IN (" & strItemIDCHs & ") "
                    sSQL = DBCONN.gCheckSQL(sSQL)
                    yDB.cDB.Execute(sSQL)
                    ' Reloading resets the ticks, the count and the buttons to match the remaining
                    ' rows.
                    GetData()

                Catch ex As Exception
                    WriteErrorLog(Me.Name, "btnDelete_Click", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), WSIDCH, "")
                    MsgBox(ex.Message)
                Finally
                    If Not yDB Is Nothing Then
                        yDB.Disconnect()
                    End If
                    yDB = Nothing
                End Try
            End If
        End If
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Dim fImpFile As New frmImportFileSelect
        Dim dlgResult As Windows.Forms.DialogResult
        fImpFile.mstrType = "ITEM DATA"
        ' Imported items belong to the selected shipper; Import is enabled only when one is
        ' chosen.
        fImpFile.mlngShipperID = cmbShipper.SelectedValue
        dlgResult = fImpFile.ShowDialog()
        If dlgResult = Windows.Forms.DialogResult.OK Then
            fImpFile = Nothing
            GetData()
        End If
    End Sub

    Private Sub lblMenuLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblMenuLink.LinkClicked
        mblnMenu = True
        Me.Close()
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the item query. ablnType adds ItemID as the last column for the grid; the shipper and
    ''' the two prefix filters are added only when set. The ^^ markers around literals are left for
    ''' DBCONN.gCheckSQL to process on the finished string.
    ''' </summary>
    Private Function getSQL(ByVal ablnType As Boolean) As String
        Dim sSQL As String
        sSQL = " Select "
        sSQL = sSQL + " rTrim(itm.ItemCH) AS ItemCH, "
        sSQL = sSQL + " rTrim(itm.ItemNameCH) AS ItemNameCH,  "
        sSQL = sSQL + " rTrim(itm.OriginOfCountryCH) AS OriginOfCountryCH,  "
        sSQL = sSQL + " Format(itm.UnitPriceFL,^^#0.00^^) AS UnitPriceFL, "
        sSQL = sSQL + " rTrim(itm.UnitOfMeasureCH) AS UnitOfMeasureCH, "
        sSQL = sSQL + " rTrim(itm.ItemCurrencyCH) AS ItemCurrencyCH, "
        sSQL = sSQL + " rTrim(itm.WeightUnitCH) AS WeightUnitCH, "
        sSQL = sSQL + " Format(itm.GrossWeightFL,^^#0.0^^) as GrossWeightFL, "
        sSQL = sSQL + " rTrim(shp.ShipperCH) AS ShipperCH, "
        sSQL = sSQL + " rTrim(shp.ShipperNameCH) AS ShipperNameCH "
        If ablnType = True Then
            sSQL = sSQL + " ,itm.ItemID "
        End If
        sSQL = sSQL + " From ItemT itm INNER JOIN ShipperT shp on itm.ShipperID = shp.ShipperID "
        sSQL = sSQL + " Where itm.DeletionTimeCH =^^^^ "
        If cmbShipper.SelectedIndex > 0 Then
            sSQL = sSQL + " And itm.ShipperID =^^" + DBCONN.gCheckNullNumeric(cmbShipper.SelectedValue) + "^^"
        End If
        If txtItemCode.Text <> "" Then
            ' A "%" is appended, so the filter matches by prefix; typing AB matches every code
            ' that starts with AB.
            sSQL = sSQL + " And itm.ItemCH like ^^" + QuoteLikeText(txtItemCode.Text) + "%^^"
        End If
        If txtItemName.Text <> "" Then
            sSQL = sSQL + " And itm.ItemNameCH like ^^" + QuoteLikeText(txtItemName.Text) + "%^^"
        End If
        sSQL = sSQL + "Order By shp.ShipperCH, itm.ItemCH, itm.ItemNameCH"

        sSQL = DBCONN.gCheckSQL(sSQL)
        getSQL = sSQL
    End Function

    ''' <summary>
    ''' Doubles each apostrophe and each "^^" pair in user text, so typed characters cannot be
    ''' confused with the ^^ markers getSQL puts around its literals.
    ''' </summary>
    Private Function QuoteLikeText(ByVal astrText As String) As String
        Return Replace(Replace(astrText, "'", "''"), "^^", "^^^^")
    End Function

    ''' <summary>
    ''' Has no body; ticking is tracked through the dirty-state and value-changed handlers above.
    ''' </summary>
    Private Sub dgvResult_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvResult.CellContentClick

    End Sub
End Class

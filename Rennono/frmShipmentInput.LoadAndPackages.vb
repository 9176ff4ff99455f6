' Backs the shipment input form: on load it sets up the form according to the shipper settings and
' the page it was opened from, and it handles consignee lookup, postal-code address fill and
' adding, editing and deleting packages and items. The package grid and the item grid are linked
' by package ID: each item row keeps its package ID in its tenth cell, which the package edit,
' delete and item add handlers all read or write. Every package or item change recomputes the
' weight, handling-charge, value and invoice totals from the grid rows, not from running sums.
Imports YSHIPDB_Common
Imports YSHIPDB_Common.DBCONN
Imports TRKAPI_Common
Imports log4net

Partial Public Class frmShipmentInput
    Inherits System.Windows.Forms.Form

#Region "Form Load"
    ''' <summary>
    ''' Sets up the form in order: shipper-dependent fields, email visibility, grid styles, combo
    ''' lists, then the data source chosen by clsSystemYSHIP.FormerPage. Any FormerPage value other
    ''' than 1, 2 or 3 loads no data and leaves the package and item buttons in their designer
    ''' state.
    ''' </summary>
    Private Sub frmShipmentInput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = frmMenu.Icon
        ' Stays True for the whole load and is reset only at the end, so handlers fired while
        ' controls are being filled can tell loading apart from user changes.
        blnIsFirstLoading = True

        lblShipper.Text = clsSystemYSHIP.ShipperInfo

        'set date format
        dtpShippingDate.CustomFormat = clsSystemYSHIP.DateFormat
        ' The consignee text box Tag values switch between two sets by shipper language, and the
        ' kana name field and its label are shown only for a Japanese-language shipper.
        If clsSystemYSHIP.ShipperUseJPN Then
            txtConsigneeName.Tag = "JM"
            txtConsigneeAdd1.Tag = "JM"
            txtConsigneeAdd2.Tag = "JM"
            txtConsigneeAdd3.Tag = "J"
            txtConsigneeAdd4.Tag = "J"
            txtConsigneeKanaName.Visible = True
            lblConsigneeKanaName.Visible = True
        Else
            txtConsigneeName.Tag = "CM"
            txtConsigneeAdd1.Tag = "CM"
            txtConsigneeAdd2.Tag = "CM"
            txtConsigneeAdd3.Tag = "C"
            txtConsigneeAdd4.Tag = "C"
            txtConsigneeKanaName.Visible = False
            lblConsigneeKanaName.Visible = False
        End If

        'Confirm Email Display Flag
        GetEmailDisplayFlag()
        ' strEmailFlag is read straight after GetEmailDisplayFlag; only the value "1" shows the
        ' email and notify-type controls together.
        If strEmailFlag = "1" Then
            lblEmail.Visible = True
            cmbEmail.Visible = True
            lblNotifyType.Visible = True
            cmbNotifyType.Visible = True
        Else
            lblEmail.Visible = False
            cmbEmail.Visible = False
            lblNotifyType.Visible = False
            cmbNotifyType.Visible = False
        End If

        'set data grid view header style
        Dim dgvStyle As New DataGridViewCellStyle
        ' Both grids share this one bold header style, with single full-row selection, so
        ' CurrentRow is the one row the edit and delete handlers act on.
        dgvStyle.Font = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
        dgvPackage.ColumnHeadersDefaultCellStyle = dgvStyle
        dgvPackage.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvPackage.MultiSelect = False
        dgvPackage.ScrollBars = ScrollBars.Both
        dgvPackage.Rows.Clear()

        dgvItem.ColumnHeadersDefaultCellStyle = dgvStyle
        dgvItem.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvItem.MultiSelect = False
        dgvItem.ScrollBars = ScrollBars.Both
        dgvItem.Rows.Clear()

        'load combo box
        LoadCombo()

        ' Combos are filled before any branch below loads shipment data into the form.
        Select Case clsSystemYSHIP.FormerPage
            Case 1
                '[START] ERRORCHECK -> INPUT

                'load data from Tmp tables
                LoadTmpValues()

                'assign the values in textboxes
                Call gAssignTxtBoxToClass(Me)
                'assign error results to each textboxes
                Call LoadErrorCheckResult()
                ' Coming back from error checking, packages and items can only be edited, not
                ' added or deleted.
                btnAddPkg.Enabled = False
                btnEditPkg.Enabled = True
                btnDeletePkg.Enabled = False  '180596
                btnAddItem.Enabled = False    '180596
                btnEditItem.Enabled = True    '180596
                btnDeleteItem.Enabled = False '180596

                '[END] ERRORCHECK -> INPUT
            Case 2
                '[START] SHIPMENTR -> INPUT

                'load data from main tables
                LoadShipment()

                ' An existing shipment loaded from the main tables allows every package and item
                ' action.
                btnAddPkg.Enabled = True
                btnEditPkg.Enabled = True
                btnDeletePkg.Enabled = True
                btnAddItem.Enabled = True
                btnEditItem.Enabled = True
                btnDeleteItem.Enabled = True

                Call gAssignTxtBoxToClass(Me)

                '[END] SHIPMENTR -> INPUT
            Case 3
                '[START] NEW SHIPMENT -> INPUT

                '180596 S
                'create new HAWB No
                CreateShipment()

                ' A new shipment starts with empty grids, so only the add buttons are enabled
                ' until a row exists.
                btnAddPkg.Enabled = True
                btnEditPkg.Enabled = False
                btnDeletePkg.Enabled = False
                btnAddItem.Enabled = True
                btnEditItem.Enabled = False
                btnDeleteItem.Enabled = False
                '180596 E

                'assign the values in textboxes
                Call gAssignTxtBoxToClass(Me)

                '[END] NEW SHIPMENT -> INPUT
        End Select

        'use to check check or change event
        blnIsFirstLoading = False

    End Sub

#End Region

#Region "dtpShippingDate GotFocus"
    ''' <summary>
    ''' Re-applies the system date format every time the picker gains focus.
    ''' </summary>
    Private Sub dtpShippingDate_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpShippingDate.GotFocus

        'set date format
        dtpShippingDate.CustomFormat = clsSystemYSHIP.DateFormat

    End Sub
#End Region

#Region "CmbEmail_SelectedIndexChanged"
    Private Sub cmbEmail_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmail.SelectedIndexChanged

        '180596 S
        Dim result As Integer

        ' Only the third entry (index 2) shows the notify-type controls, and picking it also
        ' resets the notify-type selection; any other entry hides them.
        result = cmbEmail.SelectedIndex
        If result = 2 Then
            lblNotifyType.Visible = True
            cmbNotifyType.Visible = True
            cmbNotifyType.SelectedIndex = cmbNotifyType.FindString("")
        Else
            lblNotifyType.Visible = False
            cmbNotifyType.Visible = False
        End If
        '180596 E

    End Sub
#End Region

#Region "Search Button"
    ''' <summary>
    ''' Hides this form while the consignee master search runs as a modal dialog, starting it with
    ''' any name held in strSearchConsigneeName.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Me.Hide()
        Dim d As New frmConsigneeMasterSelect
        d.txtConsigneeName.Text = strSearchConsigneeName
        Dim result As DialogResult
        result = d.ShowDialog(Me)

        If d.DialogResult = DialogResult.OK Then
            txtConsigneeName.Text = d.dgvResult.CurrentRow.Cells(2).Value
            txtConsigneeName.BackColor = Color.White
            txtConsigneePhone.Text = d.dgvResult.CurrentRow.Cells(3).Value
            txtConsigneePhone.BackColor = Color.White
            txtConsigneeZip.Text = d.dgvResult.CurrentRow.Cells(9).Value
            txtConsigneeZip.BackColor = Color.White
            txtConsigneeAdd1.Text = d.dgvResult.CurrentRow.Cells(5).Value
            txtConsigneeAdd1.BackColor = Color.White
            txtConsigneeAdd2.Text = d.dgvResult.CurrentRow.Cells(6).Value
            txtConsigneeAdd2.BackColor = Color.White
            txtConsigneeAdd3.Text = d.dgvResult.CurrentRow.Cells(7).Value
            txtConsigneeAdd3.BackColor = Color.White
            txtConsigneeAdd4.Text = d.dgvResult.CurrentRow.Cells(8).Value
            txtConsigneeAdd4.BackColor = Color.White
            txtConsigneeEmail.Text = d.dgvResult.CurrentRow.Cells(10).Value
            txtConsigneeEmail.BackColor = Color.White
            '180596 S
            If cmbEmail.SelectedIndex = cmbEmail.FindString("1: Necessary") Then
                ' The stored notify type is mapped only when email is set to "1: Necessary": "1"
                ' selects PC, "2" selects Mobile, anything else selects the blank-prefixed match.
                Select Case d.dgvResult.CurrentRow.Cells(11).Value
                    Case "1"
                        cmbNotifyType.SelectedIndex = cmbNotifyType.FindString("PC")
                    Case "2"
                        cmbNotifyType.SelectedIndex = cmbNotifyType.FindString("Mobile")
                    Case Else
                        cmbNotifyType.SelectedIndex = cmbNotifyType.FindString("")
                End Select
            End If
            '180596 E
            If clsSystemYSHIP.ShipperUseJPN Then
                txtConsigneeKanaName.Text = d.dgvResult.CurrentRow.Cells(13).Value
                txtConsigneeKanaName.BackColor = Color.White
            End If
        End If
        ' Cleared whether or not a consignee was picked, so the next search starts without a name
        ' unless one is set again.
        strSearchConsigneeName = ""
    End Sub
#End Region

#Region "txtConsigneeZip Leave"
    ''' <summary>
    ''' Runs only when the destination country is "JP"; for other destinations the postal code is
    ''' left exactly as typed.
    ''' </summary>
    Private Sub txtConsigneeZip_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConsigneeZip.Leave

        'When the destination is JAPAN, insert address according to zip code.
        '** If there is no zip code input, display ERROR dialog.
        '** If there is little point, display ERROR dialog.
        '** Other than "9999999", check database a zip code and judge whether it is concerned.

        'check the destination country
        If clsSystemYSHIP.DestinationCountry = "JP" Then
            'the destination is JAPAN
            If txtConsigneeZip.Text.Length <> 7 Then
                ' Any code that is not 7 characters long, for example "123456", is replaced with
                ' "9999999" and is not looked up.
                MessageBox.Show("The input POSTAL CODE is not correct. It converts it into 9999999.", "", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtConsigneeZip.Text = "9999999"
            ElseIf Not clsEC.IsNumberCheck(txtConsigneeZip.Text) Then
                MessageBox.Show("The input POSTAL CODE is not correct. It converts it into 9999999.", "", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' "9999999" passes both checks above and skips the database lookup below, so the
                ' placeholder never triggers another error.
                txtConsigneeZip.Text = "9999999"
            ElseIf txtConsigneeZip.Text <> "9999999" Then
                'search zipcode from DB
                '180596 S
                'Open Database
                Dim YSHIPDB As YSHIPDB = New YSHIPDB(True)
                Dim objRecSet As ADODB.Recordset = Nothing
                Dim strSQL As String = ""
                Dim blnFind As Boolean = False
                Dim Add1 As String = ""
                Dim Add2 As String = ""
                Dim Add3 As String = ""

                Try
                    YSHIPDB.ConnectLocalDB()
                    ' Only the first returned record is used, and it counts as found only when its
                    ' ZipCode field equals the typed text exactly.
                    strSQL = "SELECT * FROM ZipCodeT WHERE ZipCode = ^^" & txtConsigneeZip.Text & "^^"
                    strSQL = gCheckSQL(strSQL)


                    If gADOMakeRecordset(YSHIPDB.cDB, objRecSet, strSQL, False, False) Then
                        With objRecSet
                            If Not (.BOF And .EOF) Then
                                .MoveFirst()
                                '19596 S
                                If txtConsigneeZip.Text = gCheckNull(.Fields("ZipCode")) Then
                                    blnFind = True
                                    ' The Japanese address columns are used for a
                                    ' Japanese-language shipper, the plain columns otherwise.
                                    If clsSystemYSHIP.ShipperUseJPN Then
                                        Add1 = gCheckNull(.Fields("Add1JPN"))
                                        Add2 = gCheckNull(.Fields("Add2JPN"))
                                        Add3 = gCheckNull(.Fields("Add3JPN"))
                                    Else
                                        Add1 = gCheckNull(.Fields("Add1"))
                                        Add2 = gCheckNull(.Fields("Add2"))
                                        Add3 = gCheckNull(.Fields("Add3"))
                                    End If
                                End If
                                '19596 E
                            End If
                            'release recordset
                            .Close()
                        End With
                    Else
                        ' If the recordset could not be made, the handler leaves silently with the
                        ' zip unchanged; the Finally block still disconnects.
                        Exit Sub
                    End If
                Catch ex As Exception
                    ' On any error the message is shown and the zip and address are left
                    ' unchanged, while Finally closes an open recordset and disconnects.
                    MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Finally
                    If objRecSet IsNot Nothing AndAlso objRecSet.State = ADODB.ObjectStateEnum.adStateOpen Then
                        objRecSet.Close()
                    End If
                    YSHIPDB.Disconnect()
                End Try

                ' A found code fills the address only when all three address lines are empty, so
                ' an address the user already typed is never overwritten.
                If blnFind Then
                    'Check and compare with DB zip code
                    If txtConsigneeAdd1.Text = "" And txtConsigneeAdd2.Text = "" And txtConsigneeAdd3.Text = "" Then
                        txtConsigneeAdd1.Text = Add1
                        txtConsigneeAdd2.Text = Add2
                        txtConsigneeAdd3.Text = Add3    '19596
                        If gCheckNull(txtConsigneeAdd1.Text) <> "" Then
                            txtConsigneeAdd1.BackColor = Color.White
                        End If
                        If gCheckNull(txtConsigneeAdd2.Text) <> "" Then
                            txtConsigneeAdd2.BackColor = Color.White
                        End If
                        '19596 S
                    End If
                    '19596 E
                Else
                    ' A well-formed 7-digit code that is not in ZipCodeT is also converted to
                    ' "9999999".
                    MessageBox.Show("The input POSTAL CODE is not correct. It converts it into 9999999.", "", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtConsigneeZip.Text = "9999999"
                End If
            End If
        End If
        '180596 E
    End Sub
#End Region

#Region "Add Package Button"
    ''' <summary>
    ''' Collects the package IDs already in the grid and passes them to the entry form as PkgNo
    ''' before it opens.
    ''' </summary>
    Private Sub btnAddPkg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddPkg.Click
        Dim frm As frmPackageEntry
        Dim PrevTotalGWT As Double = 0
        Dim PrevTotalHC As Double = 0
        Dim result As DialogResult
        Dim PkgNoList As New List(Of String)
        For Each rw As DataGridViewRow In dgvPackage.Rows
            PkgNoList.Add(rw.Cells("dgvPkgCol02").Value)
        Next
        frm = New frmPackageEntry
        frm.PkgNo = PkgNoList
        frm.AddPck = True
        result = frm.ShowDialog(Me)
        If frm.btnOK.DialogResult = DialogResult.OK Then
            'add the row
            dgvPackage.Rows.Add(String.Format("{0:00000}", dgvPackage.RowCount + 1), _
                                frm.txtPkgID.Text, _
                                "", frm.txtPkgGWT.Text, _
                                frm.txtPkgVWT.Text, _
                                "NOT PRINTED", _
                                "NOT TRANSMITTED", frm.txtHC.Text)
            '180596 S
            For Each rw As DataGridViewRow In dgvPackage.Rows
                ' Totals are rebuilt from every row; the cell text is converted to Double when
                ' added. For weights 1.2 and 2.3 the total shows "3.5", and for charges 10 and 5.5
                ' it shows "15.50".
                PrevTotalGWT += rw.Cells(3).Value.ToString
                PrevTotalHC += rw.Cells(7).Value.ToString
            Next
            txtTotalWT.Text = PrevTotalGWT.ToString("0.0")
            txtTotalHC.Text = PrevTotalHC.ToString("0.00")
            ' The text of the total value is added to the charge total as a number, so "100.00"
            ' plus 15.5 gives "115.50".
            txtTotalInvoice.Text = (txtTotalValue.Text + PrevTotalHC).ToString("0.00")
            '180596 E
        End If

        'assign package number
        txtPkgNo.Text = dgvPackage.RowCount

        If dgvPackage.RowCount >= 1 Then
            'enable edit button
            btnEditPkg.Enabled = True
            btnDeletePkg.Enabled = True
        Else
            'disable edit button
            btnEditPkg.Enabled = False
            btnDeletePkg.Enabled = False
        End If
    End Sub
#End Region

#Region "Edit Package Button"
    ''' <summary>
    ''' Copies the selected package row into the entry form, lets the user edit it, then writes it
    ''' back and recomputes the totals.
    ''' </summary>
    Private Sub btnEditPkg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditPkg.Click
        Dim frm As frmPackageEntry
        Dim PrevTotalGWT As Double = 0
        Dim PrevTotalHC As Double = 0
        Dim result As DialogResult
        Dim ChangePkgID As String = ""
        Dim NewPkgID As String = ""

        ' Pass the current value to the next form
        frm = New frmPackageEntry
        frm.AddPck = False
        frm.txtPkgID.Text = dgvPackage.CurrentRow.Cells(1).Value.ToString
        frm.txtTrackingNo.Text = dgvPackage.CurrentRow.Cells(2).Value.ToString
        frm.txtPkgGWT.Text = dgvPackage.CurrentRow.Cells(3).Value
        frm.txtPkgVWT.Text = dgvPackage.CurrentRow.Cells(4).Value
        frm.txtPrint.Text = dgvPackage.CurrentRow.Cells(5).Value.ToString
        frm.txtTransmit.Text = dgvPackage.CurrentRow.Cells(6).Value.ToString
        frm.txtHC.Text = dgvPackage.CurrentRow.Cells(7).Value

        ' After error checking, cells that the error results coloured red are passed on as flags
        ' so the entry form knows which values failed.
        If clsSystemYSHIP.FormerPage = 1 Then
            If dgvPackage.CurrentRow.Cells(3).Style.BackColor = Color.Red Then
                frm.GWTIsRed = True
            End If
            If dgvPackage.CurrentRow.Cells(4).Style.BackColor = Color.Red Then
                frm.VWTIsRed = True
            End If
            If dgvPackage.CurrentRow.Cells(7).Style.BackColor = Color.Red Then
                frm.HCIsRed = True
            End If
        End If

        If clsSystemYSHIP.FormerPage = 2 Or clsSystemYSHIP.FormerPage = 3 Then
            'add package list
            Dim PkgNoList As New List(Of String)
            For Each rw As DataGridViewRow In dgvPackage.Rows
                PkgNoList.Add(rw.Cells("dgvPkgCol02").Value)
            Next
            'remove the current package id
            PkgNoList.Remove(frm.txtPkgID.Text)

            frm.PkgNo = PkgNoList
            ChangePkgID = frm.txtPkgID.Text.ToString
        End If

        result = frm.ShowDialog(Me)

        If frm.btnOK.DialogResult = DialogResult.OK Then
            dgvPackage.CurrentRow.Cells(1).Value = frm.txtPkgID.Text.ToString
            dgvPackage.CurrentRow.Cells(3).Value = frm.txtPkgGWT.Text.ToString
            ' Saving clears the red error colour on the edited weight and charge cells.
            dgvPackage.CurrentRow.Cells(3).Style.BackColor = Color.White  '180596
            dgvPackage.CurrentRow.Cells(4).Value = frm.txtPkgVWT.Text.ToString
            dgvPackage.CurrentRow.Cells(4).Style.BackColor = Color.White  '180596
            dgvPackage.CurrentRow.Cells(7).Value = frm.txtHC.Text.ToString
            dgvPackage.CurrentRow.Cells(7).Style.BackColor = Color.White  '180596
            For Each rw As DataGridViewRow In dgvPackage.Rows
                PrevTotalGWT += rw.Cells(3).Value.ToString
                PrevTotalHC += rw.Cells(7).Value.ToString
            Next
            txtTotalWT.Text = PrevTotalGWT.ToString("0.0")
            txtTotalHC.Text = PrevTotalHC.ToString("0.00")
            txtTotalInvoice.Text = (txtTotalValue.Text + PrevTotalHC).ToString("0.00")

            'change related data in itemlist
            If clsSystemYSHIP.FormerPage = 3 Then
                NewPkgID = dgvPackage.CurrentRow.Cells(1).Value
                If NewPkgID <> ChangePkgID Then
                    For Each rw As DataGridViewRow In dgvItem.Rows
                        If rw.Cells(9).Value = ChangePkgID Then
                            rw.Cells(9).Value = NewPkgID
                        End If
                    Next
                End If
            End If
        End If


    End Sub
#End Region

#Region "Delete Package Button"
    Private Sub btnDeletePkg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeletePkg.Click
        Dim PrevTotalGWT As Double = 0
        Dim PrevTotalHC As Double = 0
        Dim result As MsgBoxResult
        ' A package with any item still linked to it through the item's tenth cell cannot be
        ' deleted; the user must move or remove those items first.
        Dim ChangePkgID As String = dgvPackage.CurrentRow.Cells(1).Value
        Dim haveItem As Boolean = False
        For Each rw As DataGridViewRow In dgvItem.Rows
            If ChangePkgID = rw.Cells(9).Value Then
                haveItem = True
                Exit For
            End If
        Next
        If haveItem = True Then
            MsgBox("Please remove/modify item to be related to" & Chr(34) & "Package ID: " & ChangePkgID & Chr(34) & " first.", vbExclamation, "")
            Exit Sub
        Else
            result = MsgBox("Are you sure you want to delete the selected line?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "")
        End If
        ' Deletion happens only on OK; Cancel leaves both the grid and the totals untouched.
        If result = MsgBoxResult.Ok Then
            dgvPackage.Rows.Remove(dgvPackage.CurrentRow)
        Else
            Exit Sub
        End If
        ' With no rows left, the weight and charge totals become "0.0" and "0.00", and the invoice
        ' total equals the item value total.
        For Each rw As DataGridViewRow In dgvPackage.Rows
            PrevTotalGWT += rw.Cells(3).Value.ToString
            PrevTotalHC += rw.Cells(7).Value.ToString
        Next
        txtTotalWT.Text = PrevTotalGWT.ToString("0.0")
        txtTotalHC.Text = PrevTotalHC.ToString("0.00")
        txtTotalInvoice.Text = (txtTotalValue.Text + PrevTotalHC).ToString("0.00")

        'assign package number
        txtPkgNo.Text = dgvPackage.RowCount

        ' This handler only ever disables the buttons; they are enabled again by adding a package.
        If dgvPackage.RowCount = 0 Then
            'disable edit button
            btnEditPkg.Enabled = False
            btnDeletePkg.Enabled = False
        End If

    End Sub
#End Region

#Region "Add Item button"
    ''' <summary>
    ''' Items need at least one package, since each item must be assigned to a package ID picked in
    ''' the entry form.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        Dim frm As frmItemEntry
        Dim PrevTotalItemValue As Double = 0
        Dim result As DialogResult
        Dim ItemCDList As New List(Of String)
        'check if the package input

        If dgvPackage.RowCount = 0 Then
            MsgBox("Please input package information first.", vbExclamation)
            Exit Sub
        End If

        For Each rw As DataGridViewRow In dgvItem.Rows
            ' Each existing item key is the package ID joined to the item code, so package "P1"
            ' with code "X9" gives "P1X9", and the same code can be reused under another package.
            ItemCDList.Add(rw.Cells("PackageID").Value & rw.Cells("dgvItemCol02").Value)
        Next
        frm = New frmItemEntry
        frm.ItemCD = ItemCDList
        For Each rw As DataGridViewRow In dgvPackage.Rows
            frm.cmbProductID.Items.Add(rw.Cells(1).Value.ToString)
        Next
        ' With only one package it is preselected in the entry form.
        If frm.cmbProductID.Items.Count = 1 Then
            frm.cmbProductID.SelectedIndex = 0
            frm.cmbProductID.TabIndex = 12
        End If
        result = frm.ShowDialog(Me)
        If frm.btnOK.DialogResult = DialogResult.OK Then
            'add the row
            dgvItem.Rows.Add(String.Format("{0:00000}", dgvItem.RowCount + 1), frm.txtItemCode.Text, _
                                frm.txtItemName.Text, frm.txtItemValue.Text, frm.txtUtMeasure.Text, _
                                frm.txtPcs.Text, frm.txtTotalValue.Text, frm.txtOrigin.Text, "0", _
                                frm.cmbProductID.Text)

            '180596 S
            For Each rw As DataGridViewRow In dgvItem.Rows
                ' The item value total sums the seventh cell of every row, and the invoice total
                ' adds it to the handling-charge total text, so charges "15.50" plus values 84.5
                ' give "100.00".
                PrevTotalItemValue += rw.Cells(6).Value.ToString
            Next
            txtTotalValue.Text = PrevTotalItemValue.ToString("0.00")
            txtTotalInvoice.Text = (txtTotalHC.Text + PrevTotalItemValue).ToString("0.00")
            '180596 E
        End If

        ' The edit and delete item buttons follow whether any item row exists after the dialog
        ' closes.
        If dgvItem.RowCount >= 1 Then
            'enable edit button
            btnEditItem.Enabled = True
            btnDeleteItem.Enabled = True
        Else
            'disable edit button
            btnEditItem.Enabled = False
            btnDeleteItem.Enabled = False
        End If

    End Sub
#End Region
End Class

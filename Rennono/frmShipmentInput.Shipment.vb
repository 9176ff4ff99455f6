' Fills the shipment entry form, either from a stored shipment or with defaults for a new one.
' LoadShipment first reads the header row matching the reference number, shipper code and ship
' date held in clsSystemYSHIP, and maps its stored codes onto combo box entries. It then loads
' package rows and item detail rows into the two grids, building weight, handling-charge and value
' totals as it goes. The header query sets intShipmentID, and the package and detail queries
' filter on it, so the header must load first. CreateShipment reads the shipper's default currency
' and weight unit, then resets every header field. Each method opens its own YSHIPDB connection
' and disconnects it before returning.
Imports YSHIPDB_Common
Imports ADODB
Partial Public Class frmShipmentInput
    Inherits System.Windows.Forms.Form

    Public Sub LoadShipment()

        Dim bFound As Boolean = False
        Dim iRowCnt As Integer
        Dim dblTotalWT As Double
        Dim dblTotalValue As Double
        Dim dblTotalInvoice As Double
        Dim dblPrePckHC As Double

        Dim strSQL As String = ""
        Dim strWSID As String = ""
        Dim strError As String = ""
        Dim strPkgNo As String = ""
        Dim strScanFlag As String = ""
        Dim iTotalRow As Integer = 0
        Dim iTotalCol As Integer = 0
        Dim strOBJName As String = ""
        Dim cLocalDB As YSHIPDB
        Dim rsTmp As Recordset = Nothing
        Dim strTransmitFlag As String = ""
        Dim strAry As String(,)

        ' Running totals start at zero; the package loop adds to weight and handling charge, and
        ' the detail loop adds to invoice value.
        dblTotalWT = 0
        dblTotalValue = 0
        dblPrePckHC = 0
        dblTotalInvoice = 0

        cLocalDB = New YSHIPDB(True) 'Open DB Connection
        Try
            cLocalDB.ConnectLocalDB()

            ' Only the first matching header row is used, and a query that matches nothing leaves
            ' the form as it was.
            strSQL = "SELECT ShipmentID, ReferenceNumberCH, ShipDateCH, HandlingTypeCH, ShipmentCH, DeliveryTimeCH, InvoiceCurrencyCH, "
            strSQL &= "PaymentTermCH, ShipmentTypeCH, Remarks1CH, Remarks2CH, AdvanceNoticeCH, NotifyTypeCH, "
            strSQL &= "Convert(nchar(60), RTrim(ConsigneeNameCH)) AS ConsigneeNameCH, "
            strSQL &= "ConsigneePhoneCH, ConsigneePostalCodeCH, "
            ' For Japanese shippers each address line is trimmed and then forced to nchar(35),
            ' which cuts a longer value to 35 characters and pads a shorter one with spaces. The
            ' name fields get the same treatment at 60 characters.
            If clsSystemYSHIP.ShipperUseJPN = True Then
                strSQL &= "Convert(nchar(35), RTrim(ConsigneeAddress1CH)) AS ConsigneeAddress1CH, "
                strSQL &= "Convert(nchar(35), RTrim(ConsigneeAddress2CH)) AS ConsigneeAddress2CH, "
                strSQL &= "Convert(nchar(35), RTrim(ConsigneeAddress3CH)) AS ConsigneeAddress3CH, "
                strSQL &= "Convert(nchar(35), RTrim(ConsigneeAddress4CH)) AS ConsigneeAddress4CH, "
            Else
                strSQL &= "ConsigneeAddress1CH, ConsigneeAddress2CH, ConsigneeAddress3CH, ConsigneeAddress4CH, "
            End If
            strSQL &= "ConsigneeEmailCH, Convert(nchar(60), RTrim(ConsigneeKanaNameCH)) AS ConsigneeKanaNameCH, WeightUnitCH"
            ' Any single quote in the key values is doubled so it stays inside the SQL string
            ' literal.
            strSQL &= " FROM ShipmentT WHERE ReferenceNumberCH = '" & Replace(CStr(clsSystemYSHIP.ReferenceNo), "'", "''") & "'"
            strSQL &= "AND ShipperCH = '" & Replace(CStr(clsSystemYSHIP.ShipperCode), "'", "''") & "'"
            strSQL &= "AND ShipDateCH = '" & Replace(CStr(clsSystemYSHIP.ShippingDate), "'", "''") & "'"

            ' If the recordset can't be built, the header fields stay untouched and intShipmentID
            ' keeps whatever value it already had. The package and detail queries below then use
            ' that value.
            If DBCONN.gADOMakeRecordset(cLocalDB.cDB, rsTmp, strSQL, False, False) Then
                With rsTmp
                    ' BOF and EOF are both true only when the recordset is empty.
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        ' intShipmentID is the form-level key that both following queries filter
                        ' on.
                        intShipmentID = DBCONN.gCheckNullNumeric(rsTmp.Fields("ShipmentID"))
                        txtRefNo.Text = DBCONN.gCheckNull(rsTmp.Fields("ReferenceNumberCH"))
                        ' The reference number of a loaded shipment is locked here; CreateShipment
                        ' unlocks it again.
                        txtRefNo.Enabled = False
                        Dim strShipDateCH As String = DBCONN.gCheckNull(rsTmp.Fields("ShipDateCH"))
                        ' ShipDateCH is stored as yyyyMMdd text and is converted using the
                        ' configured display format.
                        dtpShippingDate.Value = comFun.convertDateString(strShipDateCH, "yyyyMMdd", clsSystemYSHIP.DateFormat)
                        ' Handling code 1 selects MailOrder and code 2 selects Other. Any other
                        ' code leaves the current selection unchanged.
                        If DBCONN.gCheckNull(rsTmp.Fields("HandlingTypeCH")) = "1" Then
                            cmbHandlingType.SelectedIndex = cmbHandlingType.FindString("MailOrder")
                        ElseIf DBCONN.gCheckNull(rsTmp.Fields("HandlingTypeCH")) = "2" Then
                            cmbHandlingType.SelectedIndex = cmbHandlingType.FindString("Other")
                        End If
                        txtShipmentID.Text = DBCONN.gCheckNull(rsTmp.Fields("ShipmentCH"))
                        Dim strDeliveryTime As String = DBCONN.gCheckNull(rsTmp.Fields("DeliveryTimeCH"))
                        ' An empty delivery code means ANY TIME, and other codes give the start
                        ' hour of a slot. Both "19" and "20" map to the 19-21 slot. An unknown
                        ' code clears the selection to -1, while the other branches pick the first
                        ' item whose text starts with the given label.
                        If strDeliveryTime = "" Then
                            cmbDeliveryTime.SelectedIndex = cmbDeliveryTime.FindString("ANY TIME")
                        ElseIf strDeliveryTime = "AM" Then
                            cmbDeliveryTime.SelectedIndex = cmbDeliveryTime.FindString("AM(8-12)")
                        ElseIf strDeliveryTime = "14" Then
                            cmbDeliveryTime.SelectedIndex = cmbDeliveryTime.FindString("14-16")
                        ElseIf strDeliveryTime = "16" Then
                            cmbDeliveryTime.SelectedIndex = cmbDeliveryTime.FindString("16-18")
                        ElseIf strDeliveryTime = "18" Then
                            cmbDeliveryTime.SelectedIndex = cmbDeliveryTime.FindString("18-20")
                        ElseIf strDeliveryTime = "19" OrElse strDeliveryTime = "20" Then
                            cmbDeliveryTime.SelectedIndex = cmbDeliveryTime.FindString("19-21")
                        Else
                            cmbDeliveryTime.SelectedIndex = -1
                        End If
                        ' Currency is matched through SelectedValue, meaning the combo's value
                        ' rather than its display text. CreateShipment matches currency by display
                        ' text instead.
                        cmbCurrency.SelectedValue = DBCONN.gCheckNull(rsTmp.Fields("InvoiceCurrencyCH"))
                        Dim strPayTerm As String = DBCONN.gCheckNull(rsTmp.Fields("PaymentTermCH"))
                        ' Pay term codes 1 to 7 and C each select their labelled entry. An
                        ' unrecognised code leaves the previous selection in place.
                        If strPayTerm = "1" Then
                            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("1: All Collect")
                        ElseIf strPayTerm = "2" Then
                            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("2: Duties Collect")
                        ElseIf strPayTerm = "3" Then
                            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("3: All Prepaid")
                        ElseIf strPayTerm = "4" Then
                            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("4: Item Prepaid")
                        ElseIf strPayTerm = "5" Then
                            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("5: Freight Collect")
                        ElseIf strPayTerm = "6" Then
                            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("6: Third Party Billing")
                        ElseIf strPayTerm = "7" Then
                            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("7: Item Collect")
                        ElseIf strPayTerm = "C" Then
                            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("C: Item Duties Collect")
                        End If
                        Dim strShipmentTypeCH As String = DBCONN.gCheckNull(rsTmp.Fields("ShipmentTypeCH"))
                        If strShipmentTypeCH = "N" Then
                            cmbDN.SelectedIndex = cmbDN.FindString("Non Document")
                        ElseIf strShipmentTypeCH = "D" Then
                            cmbDN.SelectedIndex = cmbDN.FindString("Document")
                        End If
                        txtRemark1.Text = DBCONN.gCheckNull(rsTmp.Fields("Remarks1CH"))
                        txtRemark2.Text = DBCONN.gCheckNull(rsTmp.Fields("Remarks2CH"))

                        ' Advance notice is loaded only when the email feature flag is "1".
                        If strEmailFlag = "1" Then
                            Dim strAdvanceNoticeCH As String = DBCONN.gCheckNull(rsTmp.Fields("AdvanceNoticeCH"))
                            If strAdvanceNoticeCH = "0" Then
                                cmbEmail.SelectedIndex = cmbEmail.FindString("0: Not Necessary")
                            ElseIf strAdvanceNoticeCH = "1" Then
                                cmbEmail.SelectedIndex = cmbEmail.FindString("1: Necessary")
                            Else
                                cmbEmail.SelectedIndex = cmbEmail.FindString("")
                            End If
                        End If

                        If strEmailFlag = "1" Then
                            ' This test relies on cmbEmail having just been set above. The
                            ' notify-type controls are shown, and NotifyTypeCH is read, only when
                            ' notice is "1: Necessary"; otherwise the controls are hidden.
                            If cmbEmail.SelectedIndex = (cmbEmail.FindString("1: Necessary")) Then
                                lblNotifyType.Visible = True
                                cmbNotifyType.Visible = True
                                Dim strNotifyTypeCH As String = DBCONN.gCheckNull(rsTmp.Fields("NotifyTypeCH"))
                                If strNotifyTypeCH = "1" Then
                                    cmbNotifyType.SelectedIndex = (cmbNotifyType.FindString("PC"))
                                ElseIf strNotifyTypeCH = "2" Then
                                    cmbNotifyType.SelectedIndex = (cmbNotifyType.FindString("Mobile"))
                                Else
                                    cmbNotifyType.SelectedIndex = (cmbNotifyType.FindString(""))
                                End If
                            Else
                                lblNotifyType.Visible = False
                                cmbNotifyType.Visible = False
                            End If
                        End If

                        txtConsigneeName.Text = DBCONN.gCheckNull(rsTmp.Fields("ConsigneeNameCH"))
                        txtConsigneePhone.Text = DBCONN.gCheckNull(rsTmp.Fields("ConsigneePhoneCH"))
                        txtConsigneeZip.Text = DBCONN.gCheckNull(rsTmp.Fields("ConsigneePostalCodeCH"))
                        txtConsigneeAdd1.Text = DBCONN.gCheckNull(rsTmp.Fields("ConsigneeAddress1CH"))
                        txtConsigneeAdd2.Text = DBCONN.gCheckNull(rsTmp.Fields("ConsigneeAddress2CH"))
                        txtConsigneeAdd3.Text = DBCONN.gCheckNull(rsTmp.Fields("ConsigneeAddress3CH"))
                        txtConsigneeAdd4.Text = DBCONN.gCheckNull(rsTmp.Fields("ConsigneeAddress4CH"))
                        txtConsigneeEmail.Text = DBCONN.gCheckNull(rsTmp.Fields("ConsigneeEmailCH"))
                        txtConsigneeKanaName.Text = DBCONN.gCheckNull(rsTmp.Fields("ConsigneeKanaNameCH"))

                        Dim strWeightUnitCH As String = DBCONN.gCheckNull(rsTmp.Fields("WeightUnitCH"))
                        ' Only KGM and LBS are recognised, and any other unit leaves the weight
                        ' unit selection unchanged.
                        If strWeightUnitCH = "KGM" Then
                            cmbWTUnit.SelectedIndex = cmbWTUnit.FindString("KGM")
                        ElseIf strWeightUnitCH = "LBS" Then
                            cmbWTUnit.SelectedIndex = cmbWTUnit.FindString("LBS")
                        End If

                    End If
                    ' The header recordset is closed before the same connection runs the
                    ' array-based queries.
                    .Close()
                End With
            End If

            ' The left joins turn the presence of any scan-log or send-log row into PRINTED or
            ' TRANSMITTED. DISTINCT collapses the repeats when a package has several log rows,
            ' leaving one row per package. Result columns are 0 id, 1 number, 2 tracking, 3 gross,
            ' 4 volume, 5 handling charge, 6 print flag and 7 transmit flag.
            strSQL = "SELECT distinct pkg.PackageID, pkg.PackageNumberCH, pkg.TrackingNumberCH, pkg.GrossWeightFL, "
            strSQL &= "pkg.VolumeWeightFL, pkg.HandlingChargeFL,  "
            strSQL &= "Case when scan.PackageID is null then 'NOT PRINTED' else 'PRINTED' end,  "
            strSQL &= "Case when send.PackageID is null then 'NOT TRANSMITTED' else 'TRANSMITTED' end "
            strSQL &= "FROM PackageT pkg with (nolock) "
            strSQL &= "Left Join ScanLogT scan with (nolock) ON pkg.PackageID = scan.PackageID "
            strSQL &= "Left Join SendLogT send with (nolock) ON pkg.PackageID = send.PackageID "
            strSQL &= "WHERE ShipmentID = '" & intShipmentID & "' "
            strSQL &= "Order By pkg.PackageID "
            ' DbSelect returns a two-dimensional array indexed (row, column), sets the row and
            ' column counts, and reports failure through strError instead of throwing.
            strAry = cLocalDB.DbSelect(strSQL, iTotalRow, iTotalCol, strError)
            If strError <> "" Then
                MessageBox.Show("Database Error")
                basStandard.WriteErrorLog("frmShipmentInput", "LoadTmpValues", 1, DBCONN.gCheckNull(strError), "ADODB", clsSystemYSHIP.WSIDCH, strOBJName, cLocalDB)
                ' This early exit disconnects here because Exit Sub skips the disconnect at the
                ' end of the method.
                cLocalDB.Disconnect()
                cLocalDB = Nothing
                Exit Sub
            ElseIf iTotalRow > 0 Then
                For iRowCnt = 0 To iTotalRow - 1
                    ' The first grid column is the row position, not PackageNumberCH, so row 0
                    ' shows "00001".
                    strPkgNo = String.Format("{0:00000}", iRowCnt + 1)
                    strScanFlag = strAry(iRowCnt, 6).ToString
                    strTransmitFlag = strAry(iRowCnt, 7).ToString
                    ' One transmitted package is enough to set blnTransmitted, and nothing here
                    ' sets it back to False.
                    If strTransmitFlag = "TRANSMITTED" Then
                        blnTransmitted = True
                    End If
                    ' Package numbers are appended to lstPrePckNo, and rows are appended to
                    ' whatever dgvPackage already holds.
                    lstPrePckNo.Add(Trim(strAry(iRowCnt, 1)))
                    ' The grid order differs from the query order: the handling charge from array
                    ' column 5 goes into grid column 7, after the two flags. Val turns non-numeric
                    ' text into 0.
                    Me.dgvPackage.Rows.Add(strPkgNo, Trim(strAry(iRowCnt, 1)), Trim(strAry(iRowCnt, 2)), Val(Trim(strAry(iRowCnt, 3))), Val(Trim(strAry(iRowCnt, 4))), strScanFlag, strTransmitFlag, Val(Trim(strAry(iRowCnt, 5))))
                    ' Total weight sums gross weight only, and volume weight is not added. For
                    ' example, packages of 1.2 and 2.5 show "3.7".
                    dblTotalWT = dblTotalWT + Val(Trim(strAry(iRowCnt, 3)))
                    dblPrePckHC = dblPrePckHC + Val(Trim(strAry(iRowCnt, 5)))
                Next
                ' String.Format with no placeholders just returns "0.0", so gross and volume show
                ' one decimal and the handling charge shows two.
                dgvPackage.Columns(3).DefaultCellStyle.Format = String.Format("0.0", System.Globalization.CultureInfo.InvariantCulture)
                dgvPackage.Columns(4).DefaultCellStyle.Format = String.Format("0.0", System.Globalization.CultureInfo.InvariantCulture)
                dgvPackage.Columns(7).DefaultCellStyle.Format = String.Format("0.00", System.Globalization.CultureInfo.InvariantCulture)
                txtPkgNo.Text = iTotalRow.ToString
                txtTotalWT.Text = dblTotalWT.ToString("0.0")
                txtTotalHC.Text = dblPrePckHC.ToString("0.00")
            End If

            ' The left join keeps items with no package, and ISNULL gives them an empty package
            ' number. Because an empty string sorts first, unassigned items appear at the top,
            ' followed by items grouped by package in line order. Result columns are 0 item, 1
            ' name, 2 unit price, 3 unit, 4 quantity, 5 origin, 6 package id and 7 package number.
            strSQL = "SELECT dtl.ItemCH, dtl.ItemNameCH, dtl.UnitPriceFL, dtl.UnitOfMeasureCH, dtl.QuantityShippedIN,  "
            strSQL &= "dtl.CountryOfOriginCH, dtl.PackageID, ISNULL(pkg.PackageNumberCH,'') as PackageNumberCH "
            strSQL &= "FROM DetailT dtl with(nolock) LEFT JOIN PackageT pkg with (nolock) ON dtl.PackageID = pkg.PackageID "
            strSQL &= "WHERE dtl.ShipmentID = '" & intShipmentID & "'"
            strSQL &= "Order By PackageNumberCH, dtl.DetailLineIN, dtl.DetailID"

            strAry = cLocalDB.DbSelect(strSQL, iTotalRow, iTotalCol, strError)
            ' This error path mirrors the package query: it shows a message, logs, disconnects
            ' itself and exits before the totals are written.
            If strError <> "" Then
                MessageBox.Show("Database Error")
                basStandard.WriteErrorLog("frmShipmentInput", "LoadShipment", 2, DBCONN.gCheckNull(strError), "ADODB", clsSystemYSHIP.WSIDCH, strOBJName, cLocalDB)
                cLocalDB.Disconnect()
                cLocalDB = Nothing
                Exit Sub
            ElseIf iTotalRow > 0 Then
                For iRowCnt = 0 To iTotalRow - 1
                    strPkgNo = String.Format("{0:00000}", iRowCnt + 1)
                    ' Line value is unit price times quantity, so 12.50 × 3 gives 37.5. CInt
                    ' throws on non-numeric quantity text, and that exception is handled by the
                    ' Catch below.
                    dblTotalValue = (Val((Trim(strAry(iRowCnt, 2)))) * CInt(Trim(strAry(iRowCnt, 4))))
                    Me.dgvItem.Rows.Add(strPkgNo, Trim(strAry(iRowCnt, 0)), Trim(strAry(iRowCnt, 1)), Val((Trim(strAry(iRowCnt, 2)))), Trim(strAry(iRowCnt, 3)), Trim(strAry(iRowCnt, 4)), dblTotalValue, Trim(strAry(iRowCnt, 5)), Trim(strAry(iRowCnt, 6)), Trim(strAry(iRowCnt, 7)))
                    dblTotalInvoice = dblTotalInvoice + dblTotalValue
                Next
                dgvItem.Columns(3).DefaultCellStyle.Format = String.Format("0.00", System.Globalization.CultureInfo.InvariantCulture)
                dgvItem.Columns(6).DefaultCellStyle.Format = String.Format("0.00", System.Globalization.CultureInfo.InvariantCulture)
                ' txtTotalValue holds goods value only, while txtTotalInvoice adds the package
                ' handling charges. For example, goods of 37.50 plus charges of 5.00 gives 42.50.
                ' If there were no packages, the charge part stays 0.
                txtTotalValue.Text = dblTotalInvoice.ToString("0.00")
                txtTotalInvoice.Text = (dblTotalInvoice + dblPrePckHC).ToString("0.00")
            End If

        Catch ex As Exception
            ' After an exception the method still reaches the disconnect below, because the Catch
            ' does not exit.
            MsgBox(ex.Message)
            basStandard.WriteErrorLog("frmImportData", "LoadShipment", 0,
                                       DBCONN.gCheckNull(ex.Message),
                                       DBCONN.gCheckNull(ex.StackTrace),
                                       clsSystemYSHIP.WSIDCH, strOBJName, cLocalDB)
        End Try

        cLocalDB.Disconnect()
        cLocalDB = Nothing

    End Sub

    ''' <summary>
    ''' Resets the form to a blank new shipment, using the shipper's stored defaults for currency
    ''' and weight unit. dgvPackage, dgvItem and lstPrePckNo are not touched here.
    ''' </summary>
    Public Sub CreateShipment()

        Dim strSQL As String = ""
        Dim strOBJName As String = ""
        Dim strDefCur As String = ""
        Dim strDefUnit As String = ""
        Dim cLocalDB As YSHIPDB
        Dim rsTmp As Recordset = Nothing

        cLocalDB = New YSHIPDB(True) 'Open DB Connection
        Try
            cLocalDB.ConnectLocalDB()

            ' The lookup keys on ShipperID, while LoadShipment filters by ShipperCode.
            strSQL = "SELECT DefaultCurrencyCH, DefaultWeightUnitCH FROM ShipperT WHERE ShipperID = '" & Replace(clsSystemYSHIP.ShipperID, "'", "''") & "'"
            If DBCONN.gADOMakeRecordset(cLocalDB.cDB, rsTmp, strSQL, False, False) Then
                With rsTmp
                    ' When no shipper row exists, both defaults stay empty strings.
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        strDefCur = DBCONN.gCheckNull(rsTmp.Fields("DefaultCurrencyCH"))
                        strDefUnit = DBCONN.gCheckNull(rsTmp.Fields("DefaultWeightUnitCH"))
                    End If
                    .Close()
                End With
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            basStandard.WriteErrorLog("frmShipmentInput", "CreasteShipment", 1,
                                       DBCONN.gCheckNull(ex.Message),
                                       DBCONN.gCheckNull(ex.StackTrace),
                                       clsSystemYSHIP.WSIDCH, strOBJName, cLocalDB)
        Finally
            ' Finally disconnects on both the success and error paths. The form reset below still
            ' runs after a database error, using whatever defaults were read.
            If Not cLocalDB Is Nothing Then
                cLocalDB.Disconnect()
            End If
            cLocalDB = Nothing
        End Try

        txtRefNo.Text = ""
        ' This re-enables the reference number that LoadShipment locks.
        txtRefNo.Enabled = True
        dtpShippingDate.Value = DateTime.Now
        ' BizType "0" defaults handling to MailOrder, and any other value defaults it to Other.
        If clsSystemYSHIP.BizType = "0" Then
            cmbHandlingType.SelectedIndex = cmbHandlingType.FindString("MailOrder")
        Else
            cmbHandlingType.SelectedIndex = cmbHandlingType.FindString("Other")
        End If

        txtShipmentID.Text = ""
        cmbDeliveryTime.SelectedIndex = cmbDeliveryTime.FindString("ANY TIME")
        ' Here the default currency is matched by the start of its display text, unlike the
        ' SelectedValue match in LoadShipment.
        cmbCurrency.SelectedIndex = cmbCurrency.FindString(strDefCur)
        Dim strPayTerm As String = DBCONN.gCheckNull(clsSystemYSHIP.PayTerm)
        ' The configured pay term maps exactly as in LoadShipment, except that an empty or unknown
        ' code falls back to "3: All Prepaid" instead of leaving the old selection.
        If strPayTerm = "1" Then
            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("1: All Collect")
        ElseIf strPayTerm = "2" Then
            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("2: Duties Collect")
        ElseIf strPayTerm = "3" Then
            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("3: All Prepaid")
        ElseIf strPayTerm = "4" Then
            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("4: Item Prepaid")
        ElseIf strPayTerm = "5" Then
            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("5: Freight Collect")
        ElseIf strPayTerm = "6" Then
            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("6: Third Party Billing")
        ElseIf strPayTerm = "7" Then
            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("7: Item Collect")
        ElseIf strPayTerm = "C" Then
            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("C: Item Duties Collect")
        Else
            cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("3: All Prepaid")
        End If

        cmbDN.SelectedIndex = cmbDN.FindString("Non Document")

        txtRemark1.Text = ""
        txtRemark2.Text = ""

        ' Notice defaults to Not Necessary, so the notify-type controls are hidden. This follows
        ' the same rule LoadShipment applies when showing them.
        If strEmailFlag = "1" Then
            cmbEmail.SelectedIndex = cmbEmail.FindString("0: Not Necessary")
            lblNotifyType.Visible = False
            cmbNotifyType.Visible = False
        End If

        txtConsigneeName.Text = ""
        txtConsigneePhone.Text = ""
        txtConsigneeZip.Text = ""
        txtConsigneeAdd1.Text = ""
        txtConsigneeAdd2.Text = ""
        txtConsigneeAdd3.Text = ""
        txtConsigneeAdd4.Text = ""
        txtConsigneeEmail.Text = ""
        txtConsigneeKanaName.Text = ""

        cmbWTUnit.SelectedIndex = cmbWTUnit.FindString(strDefUnit)
        ' Totals are reset to zero text in the same number formats LoadShipment writes.
        txtPkgNo.Text = "0"
        txtTotalWT.Text = "0.0"
        txtTotalHC.Text = "0.00"
        txtTotalValue.Text = "0.00"
        txtTotalInvoice.Text = "0.00"

    End Sub

End Class

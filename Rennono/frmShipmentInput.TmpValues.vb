' Restores a shipment that was saved to temporary tables so the input form can be edited again.
' GetEmailDisplayFlag reads the current shipper's email display flag into the form field
' strEmailFlag. LoadTmpValues later checks that field to decide whether the advance-notice and
' notify-type controls are filled, so the flag should be read first. LoadTmpValues finds the saved
' header by reference number, ship date and workstation, and stores its ShipmentID in
' intShipmentID. It then uses that ID to fill the package grid and the item grid and to total
' their amounts. Each method opens its own local database connection and disconnects it before
' returning.
Imports YSHIPDB_Common.DBCONN

Partial Public Class frmShipmentInput
    Inherits System.Windows.Forms.Form

#Region " Common Methods"


    ''' <summary>
    ''' Sets strEmailFlag from ShipperT for clsSystemYSHIP.ShipperID. When no shipper row matches,
    ''' or the query fails, strEmailFlag keeps whatever value it already had.
    ''' </summary>
    Public Sub GetEmailDisplayFlag()

        Dim strSelect As String = ""
        Dim strMsg As String = ""
        Dim strLogNo As String = ""

        Dim cDB As New YSHIPDB_Common.YSHIPDB(True)
        Dim Rs As ADODB.Recordset = Nothing

        Try
            cDB.ConnectLocalDB()

            ' Single quotes in the shipper ID are doubled so the value stays inside the SQL string
            ' literal.
            strSelect = "SELECT EmailDisplayFlagCH FROM ShipperT WHERE ShipperID = '" & Replace(clsSystemYSHIP.ShipperID, "'", "''") & "'"
            If YSHIPDB_Common.DBCONN.gADOMakeRecordset(cDB.cDB, Rs, strSelect, False, False) = True Then
                With Rs
                    ' Both BOF and EOF are true only for an empty recordset. In that case the flag
                    ' is left untouched.
                    If (.BOF = True) And (.EOF = True) Then
                        'nop
                    Else
                        .MoveFirst()
                        ' Only the first row is read, so duplicate shipper rows would have no
                        ' effect.
                        strEmailFlag = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("EmailDisplayFlagCH"))
                    End If
                    .Close()
                End With
            End If

        Catch ex As Exception
            ' Errors are shown to the user and logged with step number 0. The Finally block still
            ' disconnects afterwards.
            MsgBox(ex.Message)
            WriteErrorLog("frmShipmentInput", "GetEmailDisplayFlag", 0, YSHIPDB_Common.DBCONN.gCheckNull(ex.Message), YSHIPDB_Common.DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strLogNo, cDB)
        Finally
            If Not (cDB Is Nothing) Then
                cDB.Disconnect()
            End If
            cDB = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Fills the header controls, package grid and item grid from tmpShipmentT, tmpPackageT and
    ''' tmpDetailT. Grid rows are appended, not replaced, so calling this twice on the same form
    ''' would duplicate rows.
    ''' </summary>
    Public Sub LoadTmpValues()


        Dim isError As Boolean = False
        Dim strSQL As String = ""
        Dim strMsg As String = ""
        Dim strLogNo As String = ""
        Dim aryResult(,) As String
        Dim intResultNo As Integer = 0
        Dim intFields As Integer = 0
        Dim intLoop As Integer
        Dim strAutoNumber As String = ""

        ' One connection serves all three queries. Each early exit below disconnects it before
        ' returning.
        Dim cDB As New YSHIPDB_Common.YSHIPDB(True)
        Dim Rs As ADODB.Recordset = Nothing

        ' Running totals for the package and item loops. They stay 0 when a query returns no rows.
        Dim dblTotalPkgWT As Double = 0
        Dim dblTotalHC As Double = 0
        Dim dblTotalDtlValue As Double = 0
        Dim dblTotalPkgValue As Double = 0

        Try

            cDB.ConnectLocalDB()
            '2020/5/18 add start
            strSQL = "SELECT ShipmentID, ReferenceNumberCH, ShipDateCH, " _
                       & "Convert(nchar(255), RTrim(HandlingTypeCH)) AS HandlingTypeCH, " _
                       & "Convert(nchar(255), RTrim(DeliveryTimeCH)) AS DeliveryTimeCH, " _
                       & "Convert(nchar(255), RTrim(InvoiceCurrencyCH)) AS InvoiceCurrencyCH, " _
                       & "Convert(nchar(255), RTrim(PaymentTermCH)) AS PaymentTermCH, " _
                       & "Convert(nchar(255), RTrim(ShipmentTypeCH)) AS ShipmentTypeCH, " _
                       & "Convert(nchar(255), RTrim(Remarks1CH)) AS Remarks1CH, " _
                       & "Convert(nchar(255), RTrim(Remarks2CH)) AS Remarks2CH, " _
                       & "Convert(nchar(255), RTrim(AdvanceNoticeCH)) AS AdvanceNoticeCH, " _
                       & "Convert(nchar(255), RTrim(NotifyTypeCH)) AS NotifyTypeCH, " _
                       & "Convert(nchar(255), RTrim(ConsigneeNameCH)) AS ConsigneeNameCH, " _
                       & "Convert(nchar(255), RTrim(ConsigneePhoneCH)) AS ConsigneePhoneCH, " _
                       & "Convert(nchar(255), RTrim(ConsigneePostalCodeCH)) AS ConsigneePostalCodeCH, " _
                       & "Convert(nchar(35), RTrim(ConsigneeAddress1CH)) AS ConsigneeAddress1CH, " _
                       & "Convert(nchar(35), RTrim(ConsigneeAddress2CH)) AS ConsigneeAddress2CH, " _
                       & "Convert(nchar(35), RTrim(ConsigneeAddress3CH)) AS ConsigneeAddress3CH, " _
                       & "Convert(nchar(35), RTrim(ConsigneeAddress4CH)) AS ConsigneeAddress4CH, " _
                       & "Convert(nchar(255), RTrim(ConsigneeEmailCH)) AS ConsigneeEmailCH, " _
                       & "Convert(nchar(255), RTrim(ConsigneeKanaNameCH)) AS ConsigneeKanaNameCH, " _
                       & "Convert(nchar(255), RTrim(WeightUnitCH)) AS WeightUnitCH "

            ' The header row is matched on reference number, ship date and workstation log name
            ' together. Quotes are doubled in each value before it goes into the N'' literal.
            strSQL += "FROM tmpShipmentT WHERE ReferenceNumberCH = N'" & Replace(CStr(clsSystemYSHIP.ReferenceNo), "'", "''") & "' "
            strSQL += "AND ShipDateCH = N'" & Replace(CStr(clsSystemYSHIP.ShippingDate), "'", "''") & "' "
            strSQL += "AND LogNameCH = N'" & Replace(CStr(clsSystemYSHIP.WSIDCH), "'", "''") & "'"

            If YSHIPDB_Common.DBCONN.gADOMakeRecordset(cDB.cDB, Rs, strSQL, False, False) = True Then
                With Rs
                    If (.BOF = True) And (.EOF = True) Then
                        'nop
                    Else
                        ' Only the first matching header row is used.
                        .MoveFirst()

                        ' shipmentID
                        intShipmentID = YSHIPDB_Common.DBCONN.gCheckNullNumeric(.Fields("ShipmentID"))

                        ' reference number
                        txtRefNo.Text = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("ReferenceNumberCH"))
                        ' The reference number is locked, because it is one of the keys this
                        ' shipment was saved under.
                        txtRefNo.Enabled = False

                        ' Shipping Date
                        Dim strDatVal As String
                        strDatVal = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("ShipDateCH"))
                        ' The date is stored as yyyyMMdd and shown in the configured format. A
                        ' blank custom format of a single space makes the picker look empty when
                        ' no date was saved.
                        If strDatVal <> String.Empty Then
                            dtpShippingDate.Value = comFun.convertDateString(strDatVal, "yyyyMMdd", clsSystemYSHIP.DateFormat)
                            dtpShippingDate.CustomFormat = clsSystemYSHIP.DateFormat
                        Else
                            dtpShippingDate.CustomFormat = " "
                        End If

                        ' FindString matches the start of an item's text, so the code "1" selects
                        ' the entry beginning "MailOrder".
                        Select Case YSHIPDB_Common.DBCONN.gCheckNull(.Fields("HandlingTypeCH"))
                            Case "1"
                                cmbHandlingType.SelectedIndex = cmbHandlingType.FindString("MailOrder")
                            Case "2"
                                cmbHandlingType.SelectedIndex = cmbHandlingType.FindString("Other")
                            Case Else
                                cmbHandlingType.SelectedIndex = cmbHandlingType.FindString("")
                        End Select

                        ' Shipment ID
                        txtShipmentID.Text = ""

                        Dim strDeliveryTime As String
                        strDeliveryTime = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("DeliveryTimeCH"))
                        ' A saved empty string means no time slot, shown as "ANY TIME". Codes are
                        ' the slot start hour, so "14" selects "14-16". Any unknown code clears
                        ' the selection with index -1.
                        Select Case strDeliveryTime
                            Case ""
                                cmbDeliveryTime.SelectedIndex = cmbDeliveryTime.FindString("ANY TIME")
                            Case "AM"
                                cmbDeliveryTime.SelectedIndex = cmbDeliveryTime.FindString("AM(8-12)")
                            Case "14"
                                cmbDeliveryTime.SelectedIndex = cmbDeliveryTime.FindString("14-16")
                            Case "16"
                                cmbDeliveryTime.SelectedIndex = cmbDeliveryTime.FindString("16-18")
                            Case "18"
                                cmbDeliveryTime.SelectedIndex = cmbDeliveryTime.FindString("18-20")
                            Case "19"
                                cmbDeliveryTime.SelectedIndex = cmbDeliveryTime.FindString("19-21")
                            Case Else
                                cmbDeliveryTime.SelectedIndex = -1
                        End Select

                        'Invoice Currency
                        cmbCurrency.SelectedValue = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("InvoiceCurrencyCH"))

                        Dim strPayTerm As String
                        strPayTerm = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("PaymentTermCH"))
                        ' Each code picks the entry whose text starts with that code. For example,
                        ' "C" selects "C: Item Duties Collect".
                        Select Case strPayTerm
                            Case "1"
                                cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("1: All Collect")
                            Case "2"
                                cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("2: Duties Collect")
                            Case "3"
                                cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("3: All Prepaid")
                            Case "4"
                                cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("4: Item Prepaid")
                            Case "5"
                                cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("5: Freight Collect")
                            Case "6"
                                cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("6: Third Party Billing")
                            Case "7"
                                cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("7: Item Collect")
                            Case "C" 'Add ver1.1.1.1
                                cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("C: Item Duties Collect")
                            Case Else
                                cmbPayTerm.SelectedIndex = cmbPayTerm.FindString("")
                        End Select

                        Dim strShipmentType As String
                        strShipmentType = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("ShipmentTypeCH"))
                        ' The code N means non-document and D means document.
                        Select Case strShipmentType
                            Case "N"
                                cmbDN.SelectedIndex = cmbDN.FindString("Non Document")
                            Case "D"
                                cmbDN.SelectedIndex = cmbDN.FindString("Document")
                            Case Else
                                cmbDN.SelectedIndex = cmbDN.FindString("")
                        End Select

                        txtRemark1.Text = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("Remarks1CH"))
                        txtRemark2.Text = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("Remarks2CH"))

                        ' The advance-notice combo is filled only when the shipper flag is "1".
                        ' Otherwise it keeps its current state.
                        If strEmailFlag = "1" Then
                            Dim strAdvance As String
                            strAdvance = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("AdvanceNoticeCH"))
                            If strAdvance = "0" Then
                                cmbEmail.SelectedIndex = cmbEmail.FindString("0: Not Necessary")
                            ElseIf strAdvance = "1" Then
                                cmbEmail.SelectedIndex = cmbEmail.FindString("1: Necessary")
                            Else
                                cmbEmail.SelectedIndex = cmbEmail.FindString("")
                            End If
                        End If

                        'Notify type
                        If strEmailFlag = "1" Then
                            ' The notify-type label and combo are shown only when advance notice
                            ' is "1: Necessary"; otherwise they are hidden. When the shipper flag
                            ' is not "1", their visibility is not changed.
                            If cmbEmail.SelectedIndex = cmbEmail.FindString("1: Necessary") Then
                                lblNotifyType.Visible = True
                                cmbNotifyType.Visible = True
                                Dim strNotifyType As String
                                strNotifyType = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("NotifyTypeCH"))
                                If strNotifyType = "1" Then
                                    cmbNotifyType.SelectedIndex = cmbNotifyType.FindString("PC")
                                ElseIf strNotifyType = "2" Then
                                    cmbNotifyType.SelectedIndex = cmbNotifyType.FindString("Mobile")
                                Else
                                    cmbNotifyType.SelectedIndex = cmbNotifyType.FindString("")
                                End If

                            Else
                                lblNotifyType.Visible = False
                                cmbNotifyType.Visible = False
                            End If
                        End If

                        'consignee info
                        txtConsigneeName.Text = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("ConsigneeNameCH"))
                        txtConsigneePhone.Text = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("ConsigneePhoneCH"))
                        txtConsigneeZip.Text = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("ConsigneePostalCodeCH"))
                        txtConsigneeAdd1.Text = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("ConsigneeAddress1CH"))
                        txtConsigneeAdd2.Text = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("ConsigneeAddress2CH"))
                        txtConsigneeAdd3.Text = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("ConsigneeAddress3CH"))
                        txtConsigneeAdd4.Text = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("ConsigneeAddress4CH"))
                        txtConsigneeEmail.Text = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("ConsigneeEmailCH"))
                        txtConsigneeKanaName.Text = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("ConsigneeKanaNameCH"))

                        'weight unit
                        Dim strWeightUnit As String
                        strWeightUnit = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("WeightUnitCH"))
                        ' Only KGM and LBS are recognised as weight units.
                        If strWeightUnit = "KGM" Then
                            cmbWTUnit.SelectedIndex = cmbWTUnit.FindString("KGM")
                        ElseIf strWeightUnit = "LBS" Then
                            cmbWTUnit.SelectedIndex = cmbWTUnit.FindString("LBS")
                        Else
                            cmbWTUnit.SelectedIndex = cmbWTUnit.FindString("")
                        End If

                    End If
                    ' The recordset is closed whether or not a row was found.
                    .Close()
                End With
            End If

            '2020/5/18 add end


            ' Load Package Details
            strSQL = "SELECT PackageID,PackageNumberCH,TrackingNumberCH,GrossWeightFL,VolumeWeightFL,HandlingChargeFL FROM tmpPackageT "
            ' ShipmentID is sent as a quoted literal.
            strSQL = strSQL & "WHERE ShipmentID = '" & intShipmentID & "'"
            ' DbSelect returns a row-by-field string array and sets intResultNo and intFields. It
            ' puts a non-empty log number into strLogNo on failure.
            aryResult = cDB.DbSelect(strSQL, intResultNo, intFields, strLogNo)

            ' On a failed query this logs step 1, disconnects and leaves the method. It skips the
            ' item grid and the disconnect at the end.
            If strLogNo <> "" Then
                MessageBox.Show("Database Error")
                WriteErrorLog("frmShipmentInput", "LoadTmpValues", 1, YSHIPDB_Common.DBCONN.gCheckNull(strLogNo), "ADODB", clsSystemYSHIP.WSIDCH, strMsg, cDB)
                cDB.Disconnect()
                cDB = Nothing
                Exit Sub
            End If

            If intResultNo > 0 Then
                For i As Integer = 0 To intResultNo - 1
                    ' Row numbers are zero-padded to five digits, so i = 0 gives "00001".
                    strAutoNumber = String.Format("{0:00000}", i + 1)
                    '--------Modify 2020/2/20 formatting
                    If Not clsEC.IsNumberCheck(Trim(aryResult(i, 3)).Replace(".", "")) Or Split(Trim(aryResult(i, 3)).ToString, ".").Length > 2 Then
                        aryResult(i, 3) = "0"
                    End If
                    If Not clsEC.IsNumberCheck(Trim(aryResult(i, 4)).Replace(".", "")) Or Split(Trim(aryResult(i, 4)).ToString, ".").Length > 2 Then
                        aryResult(i, 4) = "0"
                    End If
                    If Not clsEC.IsNumberCheck(Trim(aryResult(i, 5)).Replace(".", "")) Or Split(Trim(aryResult(i, 5)).ToString, ".").Length > 2 Then
                        aryResult(i, 5) = "0"
                    End If
                    '--------Modify 2020/2/20 formatting end
                    dgvPackage.Rows.Add(strAutoNumber,
                                        Trim(aryResult(i, 1)),
                                        Trim(aryResult(i, 2)),
                                        Val(Trim(aryResult(i, 3))),
                                        Val(Trim(aryResult(i, 4))),
                                        "NOT PRINTED",
                                        "NOT TRANSMITTED",
                                        Val(Trim(aryResult(i, 5))))

                    ' The weight total sums gross weight only; volume weight is not included. The
                    ' handling charge goes into dblTotalPkgValue.
                    dblTotalPkgWT = dblTotalPkgWT + Val(aryResult(i, 3))
                    dblTotalPkgValue = dblTotalPkgValue + Val(aryResult(i, 5))
                Next
                ' The "0.0" and "0.00" strings contain no placeholders, so String.Format returns
                ' them unchanged and they act as the cell display formats.
                dgvPackage.Columns(3).DefaultCellStyle.Format = String.Format("0.0", System.Globalization.CultureInfo.InvariantCulture)
                dgvPackage.Columns(4).DefaultCellStyle.Format = String.Format("0.0", System.Globalization.CultureInfo.InvariantCulture)
                dgvPackage.Columns(7).DefaultCellStyle.Format = String.Format("0.00", System.Globalization.CultureInfo.InvariantCulture)
                txtPkgNo.Text = intResultNo.ToString
                txtTotalWT.Text = dblTotalPkgWT.ToString("0.0")

                ' The handling-charge box shows the summed package charges, for example 1.5 + 2
                ' giving "3.50".
                txtTotalHC.Text = dblTotalPkgValue.ToString("0.00")

            End If

            ' The detail query joins tmpPackageT so each item row can show the package number it
            ' belongs to. The nolock hints read without waiting on locks.
            strSQL = "SELECT dtl.ItemCH, Convert(nchar(255), RTrim(dtl.ItemNameCH)) AS ItemNameCH, dtl.UnitPriceFL, "
            strSQL += "Convert(nchar(255), RTrim(dtl.UnitOfMeasureCH)) AS UnitOfMeasureCH, dtl.QuantityShippedIN, "
            strSQL += "Convert(nchar(255), RTrim(dtl.CountryOfOriginCH)) AS CountryOfOriginCH, dtl.PackageID, pkg.PackageNumberCH, dtl.DetailID "
            strSQL += "FROM tmpDetailT dtl with (nolock) INNER JOIN tmpPackageT pkg with (nolock) ON dtl.PackageID = pkg.PackageID "
            strSQL += "WHERE dtl.ShipmentID = '" & intShipmentID & "'"
            ' aryResult and intResultNo are reused here and overwritten by this query.
            aryResult = cDB.DbSelect(strSQL, intResultNo, intFields, strLogNo)

            ' Same early exit as for packages, logged as step 2.
            If strLogNo <> "" Then
                MessageBox.Show("Database Error")
                WriteErrorLog("frmShipmentInput", "LoadTmpValues", 2, YSHIPDB_Common.DBCONN.gCheckNull(strLogNo), "ADODB", clsSystemYSHIP.WSIDCH, strMsg, cDB)
                cDB.Disconnect()
                cDB = Nothing
                Exit Sub
            End If

            If intResultNo > 0 Then
                For i As Integer = 0 To intResultNo - 1
                    strAutoNumber = String.Format("{0:00000}", i + 1)

                    Dim dblAmount As Double
                    ' Amount is unit price times quantity. For example, price "2.5" and quantity
                    ' "4" give 10. A non-numeric quantity makes CInt throw, which sends control to
                    ' the Catch block and stops the loop.
                    dblAmount = Val(Trim(aryResult(i, 2))) * CInt(Trim(aryResult(i, 4)))

                    dgvItem.Rows.Add(strAutoNumber,
                                            Trim(aryResult(i, 0)),
                                            Trim(aryResult(i, 1)),
                                            Val(Trim(aryResult(i, 2))),
                                            Trim(aryResult(i, 3)),
                                            Trim(aryResult(i, 4)),
                                            dblAmount,
                                            Trim(aryResult(i, 5)),
                                             Trim(aryResult(i, 6)),
                                              Trim(aryResult(i, 7)),
                                               Trim(aryResult(i, 8)))

                    ' Item amounts accumulate here for the value and invoice totals below.
                    dblTotalDtlValue = dblTotalDtlValue + dblAmount
                Next

                ' Add ver 1.1.0.0 09/Jul/2020 -- START
                dgvItem.Columns(3).DefaultCellStyle.Format = String.Format("0.00", System.Globalization.CultureInfo.InvariantCulture)
                dgvItem.Columns(6).DefaultCellStyle.Format = String.Format("0.00", System.Globalization.CultureInfo.InvariantCulture)
                txtTotalValue.Text = dblTotalDtlValue.ToString("0.00")
                ' The invoice total is item value plus package handling charges, for example 10.00
                ' + 3.50 giving "13.50". It is only set when at least one item row exists.
                txtTotalInvoice.Text = (dblTotalDtlValue + dblTotalPkgValue).ToString("0.00")
                ' Add ver 1.1.0.0 09/Jul/2020 -- END

            End If

        Catch ex As Exception
            ' Unexpected errors are shown and logged as step 0. Execution then continues to the
            ' disconnect below.
            MsgBox(ex.Message)
            WriteErrorLog("frmShipmentInput", "LoadTmpValues", 0, YSHIPDB_Common.DBCONN.gCheckNull(ex.Message), YSHIPDB_Common.DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strMsg, cDB)
        End Try

        ' Reached after normal completion or after the Catch block, but not after the early exits
        ' above, which disconnect themselves.
        cDB.Disconnect()
        cDB = Nothing
    End Sub


#End Region


End Class

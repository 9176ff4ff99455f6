' Saves the shipment being edited on this form, then closes the form, and the closing handler
' picks the next screen. The save copies the form's controls into the shared shipment, package and
' detail objects. It then writes them in one database transaction whose shape depends on
' clsSystemYSHIP.FormerPage: page 1 updates temporary import records, page 2 updates an existing
' shipment and may rebuild its packages and details, and page 3 inserts a new shipment. After
' pages 2 and 3 write the shipment row, a join update copies shipper data onto it, matched by the
' save's timestamp and workstation. Any failure rolls the whole transaction back and rethrows.
Imports ADODB
Imports YSHIPDB_Common.DBCONN
Imports YSHIPDB_Common
Imports Rennono.ComFunctions
Imports Rennono.CustomFunctions
Imports Rennono.ImportDataFunctions
Imports Rennono.SystemFunctions
Imports Rennono.ShipmentFunctions

Partial Public Class frmShipmentInput
    Inherits System.Windows.Forms.Form

#Region " Control Events and Functions "
    'UPGRADE_NOTE: btnSave.Click イベント ハンドラは、マージに含まれるように移動されました。 ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Local state for the save; the flags below decide which log, package and detail rows the
        ' page 2 branch deletes and rebuilds.
        Dim strSQL As String = ""
        ' Database wrapper for the whole save; every write below joins the one transaction on its
        ' connection, and the Finally block disconnects it.
        Dim clsdb As YSHIPDB = New YSHIPDB(True)
        Dim strWhere As String = ""
        Dim rs As ADODB.Recordset = Nothing
        ' Captured once per save and written to every LastUpdate; the shipper update later finds
        ' the new or changed ShipmentT row by this exact value.
        Dim dtNow As DateTime
        Dim intCntPck As Integer = 0
        Dim intCntDtl As Integer = 0
        ' Lowest PackageID of the shipment, used in the page 2 update path for details that arrive
        ' without a package ID.
        Dim PackeID As Integer
        ' Set when the header search finds no matching stored row, or when the package set
        ' changed; it triggers deletion of the scan log rows.
        Dim blnDetailUpdate As Boolean = False
        ' Set only when the grid's package numbers differ from lstPrePckNo; it forces every
        ' PackageT and DetailT row of the shipment to be deleted and saved again.
        Dim blnPkgEraseFlg As Boolean = False
        ' Set when the user confirms saving an already transmitted shipment; the page 2 branch
        ' then deletes the SendLogT rows of its packages.
        Dim blnTransConfirm As Boolean = False

        dispItem(True)

        '送信後ならば接触を促す。
        If clsSystemYSHIP.FormerPage = 2 AndAlso blnTransmitted = True Then
            ' Shown only when coming from search results (page 2) for a transmitted shipment.
            ' Cancel closes the form without writing anything, and the closing handler returns to
            ' the search screen.
            Dim msgret As MsgBoxResult
            msgret = MsgBox("This shipment information has already been transmitted. Do you want to save this information? " + vbCrLf + "Please contact Galdenex Transport after you save it.", MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "")
            If msgret = MsgBoxResult.Ok Then
                blnTransConfirm = True
            Else
                Me.Close()
                Exit Sub
            End If
        End If

        '入力チェック
        If ErrorCheck() = False Then Exit Sub

        ' Only new input (page 3) takes the reference number from the text box; pages 1 and 2 keep
        ' the one already loaded into mobjShipment.
        If clsSystemYSHIP.FormerPage = 3 Then
            mobjShipment.ReferenceNumber = Me.txtRefNo.Text.ToString
        End If

        ' The picker text uses the configured display format, so it is converted to the yyyyMMdd
        ' string that is stored and also used as a lookup key in the page 2 search.
        mobjShipment.ShipDate = comFun.convertDateString(Me.dtpShippingDate.Text, clsSystemYSHIP.DateFormat, "yyyyMMdd")

        '取扱種別
        Select Case Me.cmbHandlingType.Text.ToString
            ' Combo text is mapped to a stored code; text that matches no case leaves the property
            ' unchanged, and the same holds for the selects below.
            Case "MailOrder"
                mobjShipment.HandlingType = "1"
            Case "Other"
                mobjShipment.HandlingType = "2"
        End Select

        '配達指定時間
        Select Case Me.cmbDeliveryTime.Text.ToString
            ' ANY TIME is stored as an empty string and each fixed window as its start hour, so
            ' 14-16 becomes "14"; the morning window is stored as AM.
            Case "ANY TIME"
                mobjShipment.DeliveryTime = ""
            Case "AM(8-12)"
                mobjShipment.DeliveryTime = "AM"
            Case "14-16"
                mobjShipment.DeliveryTime = "14"
            Case "16-18"
                mobjShipment.DeliveryTime = "16"
            Case "18-20"
                mobjShipment.DeliveryTime = "18"
            Case "19-21"
                mobjShipment.DeliveryTime = "19"
        End Select

        '通貨単位(sel)
        mobjShipment.InvoiceCurrency = Me.cmbCurrency.Text.ToString

        '支払い条件
        Select Case Me.cmbPayTerm.Text.ToString
            ' The stored code is the character before the colon in the label, so "C: Item Duties
            ' Collect" gives "C".
            Case "1: All Collect"
                mobjShipment.PaymentTerm = "1"
            Case "2: Duties Collect"
                mobjShipment.PaymentTerm = "2"
            Case "3: All Prepaid"
                mobjShipment.PaymentTerm = "3"
            Case "4: Item Prepaid"
                mobjShipment.PaymentTerm = "4"
            Case "5: Freight Collect"
                mobjShipment.PaymentTerm = "5"
            Case "6: Third Party Billing"
                mobjShipment.PaymentTerm = "6"
            Case "7: Item Collect"
                mobjShipment.PaymentTerm = "7"
            Case "C: Item Duties Collect"
                mobjShipment.PaymentTerm = "C"
        End Select

        '文書・書類(sel)
        Select Case Me.cmbDN.Text.ToString
            Case "Non Document"
                mobjShipment.ShipmentType = "N"
            Case "Document"
                mobjShipment.ShipmentType = "D"
        End Select

        mobjShipment.Remarks1 = Me.txtRemark1.Text.ToString
        mobjShipment.Remarks2 = Me.txtRemark2.Text.ToString

        '配達お知らせメール通知有の場合のみ更新
        If strEmailFlag = "1" Then
            ' Only index 2 of the e-mail combo turns the notice on and sets the notify type; any
            ' other index stores "0". When strEmailFlag is not "1", neither property is touched.
            If cmbEmail.SelectedIndex = 2 Then
                mobjShipment.AdvanceNotice = "1"
                Select Case Me.cmbNotifyType.Text.ToString
                    Case "PC"
                        mobjShipment.NotifyType = "1"
                    Case "Mobile"
                        mobjShipment.NotifyType = "2"
                End Select
            Else
                mobjShipment.AdvanceNotice = "0"
            End If
        End If

        ' Consignee fields are copied as typed; in the page 2 branch these same values form the
        ' search that decides whether details are rebuilt.
        mobjShipment.ConsigneeName = Me.txtConsigneeName.Text.ToString    '送り先名前
        mobjShipment.ConsigneePhone = Me.txtConsigneePhone.Text.ToString    '送り先電話
        mobjShipment.ConsigneePostalCode = Me.txtConsigneeZip.Text.ToString    '送り先郵便番号
        mobjShipment.ConsigneeAddress1 = Me.txtConsigneeAdd1.Text.ToString    '送り先住所１
        mobjShipment.ConsigneeAddress2 = Me.txtConsigneeAdd2.Text.ToString    '送り先住所２
        mobjShipment.ConsigneeAddress3 = Me.txtConsigneeAdd3.Text.ToString    '送り先住所３
        mobjShipment.ConsigneeAddress4 = Me.txtConsigneeAdd4.Text.ToString    '送り先住所４
        mobjShipment.ConsigneeEmail = Me.txtConsigneeEmail.Text.ToString '送り先メール
        mobjShipment.ConsigneeKanaName = Me.txtConsigneeKanaName.Text.ToString
        mobjShipment.WeightUnit = Me.cmbWTUnit.Text.ToString

        ' Everything up to CommitTrans runs in one transaction on clsdb.cDB. A conversion error on
        ' a grid cell, such as non-numeric text passed to CDbl or CShort, also lands in the Catch
        ' and rolls back all earlier writes.
        Try
            clsdb.ConnectLocalDB()
            clsdb.cDB.BeginTrans()

            Dim strManualFlg As String = ""
            Dim strManualItemFlg As String = ""
            ' Reads this workstation's manual flags for the consignee and item masters; the ^^
            ' delimiters pass through gCheckSQL before the query runs, as in the shipper update
            ' further down.
            strSQL = "SELECT ManualConsigneeFlagCH, ManulItemFlagCH FROM WorkStationT WHERE WSIDCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"
            strSQL = gCheckSQL(strSQL)

            ' If the workstation has no row, both flags stay empty strings and are still passed to
            ' the master update calls.
            If gADOMakeRecordset(clsdb.cDB, rs, strSQL) AndAlso Not (rs.BOF And rs.EOF) Then
                strManualFlg = gCheckNull(rs.Fields("ManualConsigneeFlagCH"))
                strManualItemFlg = gCheckNull(rs.Fields("ManulItemFlagCH"))
            End If

            Select Case clsSystemYSHIP.FormerPage

                ' From the import screen: the temporary import records for this shipment are
                ' updated from the grids.
                Case 1  '記録前→記録

                    mobjShipment.ADOConnection = clsdb.cDB
                    mobjShipment.UpdateTmpRecord(intShipmentID)
                    ' ClearProperties is called after each write because the same object is reused
                    ' for every row.
                    mobjShipment.ClearProperties()

                    'パッケージマスター
                    For intCntPck = 0 To dgvPackage.RowCount - 1
                        mobjPackage.ShipmentID = intShipmentID
                        ' Package grid columns used: 1 package number, 3 gross weight, 4 volume
                        ' weight and 7 handling charge. Here they go through the string
                        ' properties, while the other branches convert them with CDbl.
                        mobjPackage.PackageNumber = dgvPackage.Rows(intCntPck).Cells(1).Value.ToString
                        mobjPackage.StrGrossWeight = dgvPackage.Rows(intCntPck).Cells(3).Value.ToString
                        mobjPackage.StrVolumeWeight = dgvPackage.Rows(intCntPck).Cells(4).Value.ToString
                        mobjPackage.StrHandlingCharge = dgvPackage.Rows(intCntPck).Cells(7).Value.ToString

                        mobjPackage.ADOConnection = clsdb.cDB
                        mobjPackage.UpdateTmpRecord()
                        mobjPackage.ClearProperties()
                    Next
                    'IDet
                    For intCntDtl = 0 To Me.dgvItem.RowCount - 1
                        mobjDetail.ShipmentID = intShipmentID
                        ' Item grid column 10 holds the detail ID and column 9 its package number;
                        ' columns 1 to 5 and 7 hold the item data.
                        mobjDetail.DetailID = CInt(gCheckNull(dgvItem.Rows(intCntDtl).Cells(10).Value.ToString))
                        mobjDetail.PackageNumber = gCheckNull(dgvItem.Rows(intCntDtl).Cells(9).Value.ToString)

                        mobjDetail.Item = dgvItem.Rows(intCntDtl).Cells(1).Value.ToString
                        mobjDetail.ItemName = dgvItem.Rows(intCntDtl).Cells(2).Value.ToString
                        mobjDetail.UnitPrice = CDbl(dgvItem.Rows(intCntDtl).Cells(3).Value.ToString)
                        mobjDetail.UnitOfMeasure = dgvItem.Rows(intCntDtl).Cells(4).Value.ToString
                        mobjDetail.QuantityShipped = CShort(dgvItem.Rows(intCntDtl).Cells(5).Value.ToString)
                        mobjDetail.CountryOfOrigin = dgvItem.Rows(intCntDtl).Cells(7).Value.ToString

                        mobjDetail.ADOConnection = clsdb.cDB
                        mobjDetail.UpdateTmpRecord()
                        mobjDetail.ClearProperties()
                    Next

                    Dim objImport As New frmImportData
                    ' Clears this workstation's import error rows for the reference number and
                    ' shipping date still held in clsSystemYSHIP; the closing handler empties
                    ' those two values only after this runs.
                    objImport.DeleteTmpTable("tmpImportErrorT", clsSystemYSHIP.WSIDCH, clsSystemYSHIP.ReferenceNo, clsSystemYSHIP.ShippingDate)

                ' From search results: the shipment row is updated in place, and packages and
                ' details are either updated or deleted and saved again, depending on the flags
                ' set next.
                Case 2  '検索結果→更新

                    ' Looks for a stored ShipmentT row whose header and consignee fields already
                    ' equal the new values. It runs before UpdateRecord, so a match means none of
                    ' these fields changed and blnDetailUpdate stays False.
                    Dim cmdFind As New ADODB.Command
                    cmdFind.ActiveConnection = clsdb.cDB
                    strSQL = "SELECT * FROM ShipmentT "
                    strSQL = strSQL & "WHERE ReferenceNumberCH = ? "
                    ' The ? placeholders are positional, so each parameter must be appended in the
                    ' same order its placeholder is added to strSQL.
                    cmdFind.Parameters.Append(CreateTextParameter(cmdFind, CStr(clsSystemYSHIP.ReferenceNo)))
                    strSQL = strSQL & "AND ShipDateCH = ? "
                    cmdFind.Parameters.Append(CreateTextParameter(cmdFind, mobjShipment.ShipDate))
                    strSQL = strSQL & "AND PaymentTermCH = ? "
                    cmdFind.Parameters.Append(CreateTextParameter(cmdFind, mobjShipment.PaymentTerm))
                    strSQL = strSQL & "AND ConsigneeNameCH = ? "
                    cmdFind.Parameters.Append(CreateTextParameter(cmdFind, mobjShipment.ConsigneeName))
                    strSQL = strSQL & "AND ConsigneePhoneCH = ? "
                    cmdFind.Parameters.Append(CreateTextParameter(cmdFind, mobjShipment.ConsigneePhone))
                    strSQL = strSQL & "AND ConsigneePostalCodeCH = ? "
                    cmdFind.Parameters.Append(CreateTextParameter(cmdFind, mobjShipment.ConsigneePostalCode))
                    strSQL = strSQL & "AND ConsigneeAddress1CH = ? "
                    cmdFind.Parameters.Append(CreateTextParameter(cmdFind, mobjShipment.ConsigneeAddress1))
                    strSQL = strSQL & "AND ConsigneeAddress2CH = ? "
                    cmdFind.Parameters.Append(CreateTextParameter(cmdFind, mobjShipment.ConsigneeAddress2))
                    strSQL = strSQL & "AND ConsigneeAddress3CH = ? "
                    cmdFind.Parameters.Append(CreateTextParameter(cmdFind, mobjShipment.ConsigneeAddress3))
                    strSQL = strSQL & "AND ConsigneeAddress4CH = ? "
                    cmdFind.Parameters.Append(CreateTextParameter(cmdFind, mobjShipment.ConsigneeAddress4))
                    ' The kana name takes part in the match only when the shipper uses Japanese;
                    ' its placeholder and parameter are added together to keep the order aligned.
                    If clsSystemYSHIP.ShipperUseJPN = True Then
                        strSQL = strSQL & "AND ConsigneeKanaNameCH = ? " '追加　20180208
                        cmdFind.Parameters.Append(CreateTextParameter(cmdFind, mobjShipment.ConsigneeKanaName))
                    End If
                    strSQL = strSQL & "AND ShipperID = ?"
                    cmdFind.Parameters.Append(CreateTextParameter(cmdFind, CStr(clsSystemYSHIP.ShipperID)))

                    cmdFind.CommandText = strSQL
                    rs = cmdFind.Execute()
                    If rs IsNot Nothing Then
                        With rs
                            ' No row found means at least one compared field differs from what is
                            ' stored, so the scan logs will be deleted.
                            If Not (.BOF And .EOF) Then
                                .MoveFirst()
                                blnDetailUpdate = False
                            Else
                                blnDetailUpdate = True
                            End If
                            .Close()
                        End With
                    End If

                        ' Collects the package numbers now in the grid, from column dgvPkgCol02,
                        ' to compare with lstPrePckNo held by the form.
                        Dim lstPKGNumber As New List(Of String)
                        For Each grvRow As DataGridViewRow In dgvPackage.Rows
                            lstPKGNumber.Add(grvRow.Cells("dgvPkgCol02").Value)
                        Next

                        ' Any change in the package set forces a full rebuild. With previous {P1,
                        ' P2} and grid {P1, P3}, the counts match but P3 is not in the previous
                        ' list, so both flags are set; three grid packages against two previous
                        ' ones set them through the count check.
                        If lstPrePckNo.Count = lstPKGNumber.Count Then
                            For i As Integer = 0 To lstPrePckNo.Count - 1
                                If lstPrePckNo.Contains(lstPKGNumber(i)) = False Then
                                    blnDetailUpdate = True
                                    blnPkgEraseFlg = True
                                End If
                            Next
                        Else
                            blnDetailUpdate = True
                            blnPkgEraseFlg = True
                        End If

                    mobjShipment.ADOConnection = clsdb.cDB
                    mobjShipment.ShipmentID = Me.intShipmentID
                    ' Taken just before the update so the shipment, its packages and the shipper
                    ' update below all share one timestamp.
                    dtNow = Now
                    mobjShipment.LastUpdate = dtNow
                    mobjShipment.UpdateRecord()

                    '20180614追加　YSH-142
                    Dim objResult As New frmImportResult
                    ' Refreshes the consignee master from the saved shipment, guided by the
                    ' workstation's manual consignee flag.
                    objResult.UpdateConsigneeMaster(mobjShipment, clsdb.cDB, strManualFlg)
                    ' The send and scan log deletes select through PackageT, so they must run
                    ' before the PackageT rows are deleted below, or they would find nothing.
                    If blnTransConfirm = True Then
                        strSQL = "DELETE FROM SendLogT WHERE PackageID IN "
                        strSQL &= "(SELECT PackageID FROM PackageT WHERE ShipmentID = " & intShipmentID & ") "
                        clsdb.cDB.Execute(strSQL)
                    End If

                    If blnDetailUpdate = True Then
                        strSQL = "DELETE FROM ScanLogT WHERE PackageID IN "
                        strSQL &= "(SELECT PackageID FROM PackageT WHERE ShipmentID = " & intShipmentID & ") "
                        clsdb.cDB.Execute(strSQL)
                    End If

                    ' Rebuild path: all packages and details of the shipment are deleted and saved
                    ' again, with DetailLine numbered from 1 in grid order; only this path writes
                    ' the tracking number from column 2.
                    If blnPkgEraseFlg = True Then
                        strSQL = "DELETE FROM PackageT WHERE ShipmentID = " & intShipmentID
                        clsdb.cDB.Execute(strSQL)
                        strSQL = "DELETE FROM DetailT WHERE ShipmentID = " & intShipmentID
                        clsdb.cDB.Execute(strSQL)

                        For intCntPck = 0 To Me.dgvPackage.RowCount - 1
                            mobjPackage.ShipmentID = intShipmentID
                            mobjPackage.PackageNumber = Me.dgvPackage.Rows(intCntPck).Cells(1).Value.ToString
                            mobjPackage.DetailLine = intCntPck + 1
                            mobjPackage.TrackingNumber = Me.dgvPackage.Rows(intCntPck).Cells(2).Value.ToString
                            mobjPackage.GrossWeight = CDbl(Me.dgvPackage.Rows(intCntPck).Cells(3).Value.ToString)
                            mobjPackage.VolumeWeight = CDbl(Me.dgvPackage.Rows(intCntPck).Cells(4).Value.ToString)
                            mobjPackage.HandlingCharge = CDbl(Me.dgvPackage.Rows(intCntPck).Cells(7).Value.ToString)
                            mobjPackage.LastUpdate = dtNow
                            mobjPackage.ADOConnection = clsdb.cDB
                            mobjPackage.Save()   'パッケージマスター
                            mobjPackage.ClearProperties()
                        Next

                        ' Each detail links to its package by the package number in column 9, and
                        ' the item master is refreshed per detail using the manual item flag.
                        For intCntDtl = 0 To Me.dgvItem.RowCount - 1
                            mobjDetail.ShipmentID = intShipmentID
                            mobjDetail.PackageNumber = gCheckNull(dgvItem.Rows(intCntDtl).Cells(9).Value.ToString)
                            mobjDetail.DetailLine = intCntDtl + 1
                            mobjDetail.Item = Me.dgvItem.Rows(intCntDtl).Cells(1).Value.ToString
                            mobjDetail.ItemName = Me.dgvItem.Rows(intCntDtl).Cells(2).Value.ToString
                            mobjDetail.UnitPrice = CDbl(Me.dgvItem.Rows(intCntDtl).Cells(3).Value.ToString)
                            mobjDetail.UnitOfMeasure = Me.dgvItem.Rows(intCntDtl).Cells(4).Value.ToString
                            mobjDetail.QuantityShipped = CShort(Me.dgvItem.Rows(intCntDtl).Cells(5).Value.ToString)
                            mobjDetail.CountryOfOrigin = Me.dgvItem.Rows(intCntDtl).Cells(7).Value.ToString
                            mobjDetail.ADOConnection = clsdb.cDB
                            mobjDetail.Save()   'IDet

                            'Item Masterの情報の更新 20180418
                            objResult.UpdateItemMaster(mobjDetail, clsdb.cDB, strManualItemFlg)
                        Next
                    Else

                        ' Update path when the package set is unchanged: existing package rows are
                        ' updated, while the details are still deleted and saved again from the
                        ' grid.
                        For intCntPck = 0 To Me.dgvPackage.RowCount - 1
                            mobjPackage.ShipmentID = Me.intShipmentID
                            mobjPackage.PackageNumber = Me.dgvPackage.Rows(intCntPck).Cells(1).Value.ToString
                            mobjPackage.GrossWeight = CDbl(Me.dgvPackage.Rows(intCntPck).Cells(3).Value.ToString)
                            mobjPackage.VolumeWeight = CDbl(Me.dgvPackage.Rows(intCntPck).Cells(4).Value.ToString)
                            mobjPackage.HandlingCharge = CDbl(Me.dgvPackage.Rows(intCntPck).Cells(7).Value.ToString)
                            mobjPackage.LastUpdate = dtNow
                            mobjPackage.ADOConnection = clsdb.cDB
                            mobjPackage.UpdateRecord()      'パッケージマスター
                        Next

                        ' Keeps the shipment's lowest PackageID for details that carry no package
                        ' ID; if no row is found, PackeID stays 0.
                        strSQL = "SELECT MIN(PackageID) AS PackageID FROM PackageT WHERE ShipmentID = " & intShipmentID
                        If gADOMakeRecordset(clsdb.cDB, rs, strSQL) Then
                            With rs
                                If Not (.BOF And .EOF) Then
                                    .MoveFirst()
                                    PackeID = gCheckNullNumeric(.Fields("PackageID"))
                                End If
                                .Close()
                            End With
                        End If

                        strSQL = "DELETE FROM DetailT WHERE ShipmentID = " & intShipmentID
                        clsdb.cDB.Execute(strSQL)

                        For intCntDtl = 0 To Me.dgvItem.RowCount - 1
                            mobjDetail.ShipmentID = intShipmentID
                            mobjDetail.PackageNumber = gCheckNull(Me.dgvItem.Rows(intCntDtl).Cells(9).Value)
                            ' A detail whose PackageID is still 0 after its package number is set
                            ' gets the value read into PackeID, which attaches it to the
                            ' shipment's first package.
                            If mobjDetail.PackageID = 0 Then
                                mobjDetail.PackageID = PackeID
                            End If
                            mobjDetail.DetailLine = intCntDtl + 1
                            mobjDetail.Item = Me.dgvItem.Rows(intCntDtl).Cells(1).Value.ToString
                            mobjDetail.ItemName = Me.dgvItem.Rows(intCntDtl).Cells(2).Value.ToString
                            mobjDetail.UnitPrice = CDbl(Me.dgvItem.Rows(intCntDtl).Cells(3).Value.ToString)
                            mobjDetail.UnitOfMeasure = Me.dgvItem.Rows(intCntDtl).Cells(4).Value.ToString
                            mobjDetail.QuantityShipped = CShort(Me.dgvItem.Rows(intCntDtl).Cells(5).Value.ToString)
                            mobjDetail.CountryOfOrigin = Me.dgvItem.Rows(intCntDtl).Cells(7).Value.ToString
                            mobjDetail.ADOConnection = clsdb.cDB
                            mobjDetail.Save()   'IDet

                            'Item Masterの情報の更新 20180418
                            objResult.UpdateItemMaster(mobjDetail, clsdb.cDB, strManualItemFlg)
                        Next
                    End If

                    ' Copies shipper name, address, branch, label type and destination country
                    ' from ShipperT and AddressT onto the shipment, and looks up the destination
                    ' office by country code.
                    strSQL = ""
                    strSQL = "Update ShipmentT "
                    strSQL += "Set ShipmentT.ShipperCH = shipperT.ShipperCH, "
                    strSQL += "ShipmentT.ShipperNameCH = shipperT.ShipperNameCH, "
                    strSQL += "ShipmentT.ShipperAddress1CH = AddressT.Address1CH, "
                    strSQL += "ShipmentT.ShipperAddress2CH = AddressT.Address2CH, "
                    strSQL += "ShipmentT.ShipperAddress3CH = AddressT.Address3CH, "
                    strSQL += "ShipmentT.ShipperAddress4CH = AddressT.Address4CH, "
                    strSQL += "ShipmentT.ShipperPhoneCH = AddressT.TelephoneCH, "
                    strSQL += "ShipmentT.ShipperPostalCodeCH = AddressT.PostalNumberCH, "
                    strSQL += "ShipmentT.BranchID = shipperT.BranchID, "
                    strSQL += "ShipmentT.KT_LabelTypeCH = shipperT.KT_LabelTypeCH, "
                    strSQL += "ShipmentT.DestinationCountryCH = shipperT.DestinationCountryCH "
                    strSQL += ",ShipmentT.DestinationOfficeCH = (Select OfficeCH From DestinationOfficeT Where CountryCodeCH = shipperT.DestinationCountryCH) "
                    strSQL += "From ShipperT "
                    strSQL += "INNER JOIN AddressT ON ShipperT.AddressID = AddressT.AddressID "
                    ' The row is matched by shipper ID, the exact dtNow stamp and this
                    ' workstation's LogNameCH, so the update reaches the rows written with this
                    ' save's timestamp from this workstation.
                    strSQL += "Where ShipmentT.ShipperID= ^^" & clsSystemYSHIP.ShipperID & "^^ "
                    strSQL += "And shipperT.ShipperID =  ^^" & clsSystemYSHIP.ShipperID & "^^ "
                    strSQL += "And ShipmentT.LastUpdateDT= ^^" & dtNow & "^^ "
                    strSQL += "And ShipmentT.LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"

                    strSQL = gCheckSQL(strSQL)
                    clsdb.cDB.Execute(strSQL)


                ' New input: inserts the shipment, copies shipper data onto it, then saves its
                ' packages and details.
                Case 3  '新規入力

                    mobjShipment.ShipperID = CInt(clsSystemYSHIP.ShipperID)
                    dtNow = Now
                    mobjShipment.LastUpdate = dtNow
                    mobjShipment.ADOConnection = clsdb.cDB
                    ' The shipper update that follows finds this new row by the same dtNow and
                    ' workstation, so LastUpdate must be set before the insert.
                    mobjShipment.InsertRecord()

                    strSQL = ""
                    strSQL = "Update ShipmentT "
                    strSQL += "Set ShipmentT.ShipperCH = shipperT.ShipperCH, "
                    strSQL += "ShipmentT.ShipperNameCH = shipperT.ShipperNameCH, "
                    strSQL += "ShipmentT.ShipperAddress1CH = AddressT.Address1CH, "
                    strSQL += "ShipmentT.ShipperAddress2CH = AddressT.Address2CH, "
                    strSQL += "ShipmentT.ShipperAddress3CH = AddressT.Address3CH, "
                    strSQL += "ShipmentT.ShipperAddress4CH = AddressT.Address4CH, "
                    strSQL += "ShipmentT.ShipperPhoneCH = AddressT.TelephoneCH, "
                    strSQL += "ShipmentT.ShipperPostalCodeCH = AddressT.PostalNumberCH, "
                    strSQL += "ShipmentT.BranchID = shipperT.BranchID, "
                    strSQL += "ShipmentT.KT_LabelTypeCH = shipperT.KT_LabelTypeCH, "
                    strSQL += "ShipmentT.DestinationCountryCH = shipperT.DestinationCountryCH "
                    strSQL += ",ShipmentT.DestinationOfficeCH = (Select OfficeCH From DestinationOfficeT Where CountryCodeCH = shipperT.DestinationCountryCH) "
                    strSQL += "From ShipperT "
                    strSQL += "INNER JOIN AddressT ON ShipperT.AddressID = AddressT.AddressID "
                    strSQL += "Where ShipmentT.ShipperID= ^^" & clsSystemYSHIP.ShipperID & "^^ "
                    strSQL += "And shipperT.ShipperID =  ^^" & clsSystemYSHIP.ShipperID & "^^ "
                    strSQL += "And ShipmentT.LastUpdateDT= ^^" & dtNow & "^^ "
                    strSQL += "And ShipmentT.LogNameCH = ^^" & clsSystemYSHIP.WSIDCH & "^^"

                    strSQL = gCheckSQL(strSQL)
                    clsdb.cDB.Execute(strSQL)

                    '取扱者マスター処理
                    '20180418

                    Dim objResult As New frmImportResult
                    objResult.UpdateConsigneeMaster(mobjShipment, clsdb.cDB, strManualFlg)

                    'パッケージマスター
                    For intCntPck = 0 To Me.dgvPackage.RowCount - 1
                        ' Packages and details take ShipmentID from mobjShipment after
                        ' InsertRecord; intShipmentID, which the other two branches use, is not
                        ' read here.
                        mobjPackage.ShipmentID = mobjShipment.ShipmentID
                        mobjPackage.PackageNumber = Me.dgvPackage.Rows(intCntPck).Cells(1).Value.ToString
                        mobjPackage.DetailLine = intCntPck + 1
                        mobjPackage.GrossWeight = CDbl(Me.dgvPackage.Rows(intCntPck).Cells(3).Value.ToString)
                        mobjPackage.VolumeWeight = CDbl(Me.dgvPackage.Rows(intCntPck).Cells(4).Value.ToString)
                        mobjPackage.HandlingCharge = CDbl(Me.dgvPackage.Rows(intCntPck).Cells(7).Value.ToString)
                        mobjPackage.LastUpdate = dtNow
                        mobjPackage.ADOConnection = clsdb.cDB
                        mobjPackage.Save()        'パッケージマスター

                        mobjPackage.ClearProperties()
                    Next

                    'IDet
                    For intCntDtl = 0 To Me.dgvItem.RowCount - 1
                        mobjDetail.ShipmentID = mobjShipment.ShipmentID
                        mobjDetail.PackageNumber = gCheckNull(Me.dgvItem.Rows(intCntDtl).Cells(9).Value)
                        mobjDetail.DetailLine = intCntDtl + 1
                        mobjDetail.Item = Me.dgvItem.Rows(intCntDtl).Cells(1).Value.ToString
                        mobjDetail.ItemName = Me.dgvItem.Rows(intCntDtl).Cells(2).Value.ToString
                        mobjDetail.UnitPrice = CDbl(Me.dgvItem.Rows(intCntDtl).Cells(3).Value.ToString)
                        mobjDetail.UnitOfMeasure = Me.dgvItem.Rows(intCntDtl).Cells(4).Value.ToString
                        mobjDetail.QuantityShipped = CShort(Me.dgvItem.Rows(intCntDtl).Cells(5).Value.ToString)
                        mobjDetail.CountryOfOrigin = Me.dgvItem.Rows(intCntDtl).Cells(7).Value.ToString
                        mobjDetail.ADOConnection = clsdb.cDB
                        mobjDetail.Save()         'IDet

                        'Item Masterの情報の更新 20180418
                        objResult.UpdateItemMaster(mobjDetail, clsdb.cDB, strManualItemFlg)

                    Next

                    ' Clears all three shared objects after a new shipment so their next use
                    ' starts from empty properties.
                    mobjShipment.ClearProperties()
                    mobjPackage.ClearProperties()
                    mobjDetail.ClearProperties()

            End Select

            ' Reached after any of the three branches; for any other FormerPage value nothing is
            ' written, and the transaction commits empty.
            clsdb.cDB.CommitTrans()

        Catch ex As Exception
            ' Undoes every write of this save, including the deletes; the rethrown exception
            ' carries only the original message, not its type or stack trace.
            clsdb.cDB.RollbackTrans()
            Throw New System.Exception(ex.Message)
        Finally
            ' Runs on both success and failure, so the connection is closed even when the
            ' exception propagates.
            If clsdb IsNot Nothing Then clsdb.Disconnect()
            clsdb = Nothing
        End Try

        '元の画面で更新されたデータを表示する処理にする。
        '先ずは、元の画面に戻る
        Me.Close()

    End Sub

    ''' <summary>
    ''' Builds a positional adVarWChar input parameter for the lookup command; a Nothing value is
    ''' sent as an empty string.
    ''' </summary>
    Private Shared Function CreateTextParameter(ByVal cmd As ADODB.Command, ByVal value As String) As ADODB.Parameter
        Dim strValue As String = If(value, "")
        ' Math.Max keeps the size at least 1, so an empty value still gets a positive size: ""
        ' gets size 1 and "Tokyo" gets size 5.
        Return cmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, strValue.Length), strValue)
    End Function

    'UPGRADE_NOTE: btnBack.Click イベント ハンドラは、マージに含まれるように移動されました。 ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        ' Leaves without saving; the FormClosing handler picks the screen to return to from
        ' FormerPage.
        Me.Close()

    End Sub
    'UPGRADE_NOTE: frmShipmentInput.FormClosing イベントは、マージに含まれるように移動しました。 ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
    Private Sub frmShipmentInput_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Runs on every close, including after a successful save and after Cancel on the
        ' transmitted prompt, and shows the screen that matches FormerPage.
        Select Case clsSystemYSHIP.FormerPage

            Case 1 'インポートから
                ' Returning from an import edit sets FormerPage to 4 before showing the import
                ' result screen.
                clsSystemYSHIP.FormerPage = 4
                frmImportResult.Show()

            Case 2, 3  '検索から
                frmShipmentSearch.Show()

            ' scrMenu is compared as a case value; the menu link below sets it so that closing
            ' returns to the menu.
            Case clsSystemYSHIP.scrMenu    'メニューから
                frmMenu.Show()

        End Select
        ' The reference number and shipping date are cleared on every close, so the next screen
        ' cannot rely on them.
        clsSystemYSHIP.ReferenceNo = ""
        clsSystemYSHIP.ShippingDate = ""

    End Sub

    'UPGRADE_NOTE: llbMenuLink. イベントは、マージに含まれるように移動しました。 ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm をクリックしてください。
    Private Sub llbMenuLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbMenuLink.LinkClicked

        ' Setting FormerPage first makes the closing handler show the menu instead of the previous
        ' screen.
        clsSystemYSHIP.FormerPage = clsSystemYSHIP.scrMenu
        Call Me.Close()

    End Sub
#End Region

End Class

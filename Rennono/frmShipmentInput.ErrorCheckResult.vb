' Highlights in red the shipment form controls and grid cells for which the import error table
' holds type '2' errors, so the user can see which imported values failed the check.
' LoadErrorCheckResult opens a local database connection and finds the header line number for the
' current reference number, WSID and ship date. For each package row and item row, it looks up
' that row's own line number in tmpPackageT or tmpDetailT. Each line number is joined to
' StructureKE1T, where TypeCH '0', '1' and '2' select header, package and item field names, and
' each name is mapped to a control or a grid column index. Option Strict Off allows the late-bound
' comparisons of grid cell values with strings further down.
Option Strict Off

Imports YSHIPDB_Common.DBCONN
Imports YSHIPDB_Common.ConstValue

Partial Public Class frmShipmentInput
    Inherits System.Windows.Forms.Form

#Region "load Error check result"
    ''' <summary>
    ''' Only sets BackColor to red, or back to white in the zero-value cases. Colors set by an
    ''' earlier call are never reset here, so a field with no error keeps whatever color it already
    ''' had.
    ''' </summary>
    Public Sub LoadErrorCheckResult()
        Dim strLogPrefix As String = ""
        Dim strSQL As String = ""
        Dim strRet As String = ""
        Dim strLineNo As String = ""
        Dim rs As ADODB.Recordset = Nothing
        ' Created before the Try so that the Finally block can disconnect it on every path through
        ' the Try.
        Dim cDBT As New YSHIPDB_Common.YSHIPDB(True)
        Try
            ' Must connect before any gADOMakeRecordset call, because each query runs on cDBT.cDB.
            cDBT.ConnectLocalDB()
            strSQL = "SELECT MIN(LineNoIN) AS LineNoIN FROM tmpImportErrorT " & _
                     "WHERE ErrorTypeCH = '2' AND ReferenceNumberCH  = '" & _
                     Replace(CStr(clsSystemYSHIP.ReferenceNo), "'", "''") & "' AND LogNameCH = '" & _
                     Replace(CStr(clsSystemYSHIP.WSIDCH), "'", "''") & "'"
            strSQL = strSQL & " AND ShipDateCH = '" & _
                     Replace(CStr(clsSystemYSHIP.ShippingDate), "'", "''") & "'"
            ' The recordset is read only when this returns True. Otherwise strLineNo stays "" and
            ' the header query below matches LineNoIN = ''.
            If gADOMakeRecordset(cDBT.cDB, rs, strSQL) = True Then
                With rs
                    ' BOF and EOF are both true only when the query returned no rows.
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        strLineNo = gCheckNull(.Fields("LineNoIN"))
                    End If
                    ' Closed so the same rs variable can be filled again by the next query.
                    .Close()
                End With
            End If

            'ShipInfo
            strSQL = "SELECT tmpErr.StructureKE1ID, ke1.FieldNameCH FROM tmpImportErrorT tmpErr " & _
                     "INNER JOIN StructureKE1T ke1 on tmpErr.StructureKE1ID = ke1.StructureKE1ID " & _
                     "WHERE tmpErr.ErrorTypeCH = '2' AND tmpErr.LineNoIN = '" & strLineNo & "' " & _
                     "AND ke1.TypeCH = '0'"
            ' Header errors: type '2' errors on the line found above whose structure entry has
            ' TypeCH '0'.
            If gADOMakeRecordset(cDBT.cDB, rs, strSQL) = True Then
                With rs
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        Do Until .EOF
                            Dim strFieldName As String = gCheckNull(.Fields("FieldNameCH"))

                            ' ShipDateCH is matched with no action so that it sets no color. Any
                            ' field name not listed in this chain is ignored.
                            If strFieldName = "ShipDateCH" Then
                                'not display date yet
                            ElseIf strFieldName = "HandlingTypeCH" Then
                                ' Each header field name maps to exactly one control. A name
                                ' listed twice in the result simply sets the same color again.
                                cmbHandlingType.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "DeliveryTimeCH" Then
                                cmbDeliveryTime.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "InvoiceCurrencyCH" Then
                                cmbCurrency.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "PaymentTermCH" Then
                                cmbPayTerm.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "ShipmentTypeCH" Then
                                cmbDN.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "Remarks1CH" Then
                                txtRemark1.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "Remarks2CH" Then
                                txtRemark2.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "AdvanceNoticeCH" Then
                                cmbEmail.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "NotifyTypeCH" Then
                                cmbNotifyType.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "ConsigneeNameCH" Then
                                txtConsigneeName.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "ConsigneePhoneCH" Then
                                txtConsigneePhone.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "ConsigneePostalCodeCH" Then
                                txtConsigneeZip.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "ConsigneeAddress1CH" Then
                                txtConsigneeAdd1.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "ConsigneeAddress2CH" Then
                                txtConsigneeAdd2.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "ConsigneeAddress3CH" Then
                                txtConsigneeAdd3.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "ConsigneeAddress4CH" Then
                                txtConsigneeAdd4.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "ConsigneeEmailCH" Then
                                txtConsigneeEmail.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "ConsigneeKanaNameCH" Then
                                txtConsigneeKanaName.BackColor = System.Drawing.Color.Red
                            ElseIf strFieldName = "WeightUnitCH" Then
                                cmbWTUnit.BackColor = System.Drawing.Color.Red
                            End If

                            ' Without MoveNext, Do Until .EOF would never end.
                            .MoveNext()
                        Loop
                    End If
                    .Close()
                End With
            End If

            'Package
            For Each dgvrow As DataGridViewRow In dgvPackage.Rows
                ' Reset for each grid row so that a failed lookup does not reuse the previous
                ' row's line number.
                strLineNo = ""
                ' The package row's line number is found by shipment ID and the package number in
                ' column 1. If several rows match, the first one returned is used.
                strSQL = "SELECT LineNoIN FROM tmpPackageT " & _
                         "WHERE ShipmentID = '" & intShipmentID & "' "
                strSQL = strSQL & " AND PackageNumberCH = '" & Replace(dgvrow.Cells(1).Value.ToString, "'", "''") & "'"
                If gADOMakeRecordset(cDBT.cDB, rs, strSQL) = True Then
                    With rs
                        If Not (.BOF And .EOF) Then
                            .MoveFirst()
                            strLineNo = gCheckNull(.Fields("LineNoIN"))
                        End If
                        .Close()
                    End With
                End If

                ' Package errors are those whose structure entry has TypeCH '1', on this row's
                ' line only.
                strSQL = "SELECT tmpErr.StructureKE1ID, ke1.FieldNameCH FROM tmpImportErrorT tmpErr " & _
                         "INNER JOIN StructureKE1T ke1 on tmpErr.StructureKE1ID = ke1.StructureKE1ID " & _
                         "WHERE tmpErr.ErrorTypeCH = '2' AND tmpErr.LineNoIN = '" & strLineNo & "' " & _
                         "AND ke1.TypeCH = '1'"
                If gADOMakeRecordset(cDBT.cDB, rs, strSQL) = True Then
                    With rs
                        If Not (.BOF And .EOF) Then
                            .MoveFirst()
                            Do Until .EOF
                                Dim strFieldName As String = gCheckNull(.Fields("FieldNameCH"))

                                ' Package field names map to grid columns: gross weight 3, volume
                                ' weight 4, handling charge 7.
                                If strFieldName = "GrossWeightFL" Then
                                    dgvrow.Cells(3).Style.BackColor = System.Drawing.Color.Red
                                ElseIf strFieldName = "VolumeWeightFL" Then
                                    dgvrow.Cells(4).Style.BackColor = System.Drawing.Color.Red
                                ElseIf strFieldName = "HandlingChargeFL" Then
                                    dgvrow.Cells(7).Style.BackColor = System.Drawing.Color.Red
                                End If


                                .MoveNext()
                            Loop

                            ' Runs only when the row had at least one error. If both weights read
                            ' "0.0", gross weight is shown red and volume weight white, so only
                            ' one column of the pair is flagged. For example, "0.0" and "0.0" make
                            ' column 3 red and column 4 white, even if column 4 was set red in the
                            ' loop.
                            If dgvrow.Cells(3).Value = "0.0" And dgvrow.Cells(4).Value = "0.0" Then
                                dgvrow.Cells(3).Style.BackColor = System.Drawing.Color.Red
                                dgvrow.Cells(4).Style.BackColor = System.Drawing.Color.White
                            End If

                            ' A handling charge of exactly "0.00" is shown white even when the
                            ' loop flagged it. The comparison is a text match, so "0" would not
                            ' match.
                            If dgvrow.Cells(7).Value = "0.00" Then
                                dgvrow.Cells(7).Style.BackColor = System.Drawing.Color.White
                            End If
                        End If
                        .Close()
                    End With
                End If
            Next

            'Item
            For Each dgvrow As DataGridViewRow In dgvItem.Rows
                strLineNo = ""
                ' The item row's line number is found by shipment ID, the package ID in column 8
                ' and the item in column 1.
                strSQL = "SELECT LineNoIN FROM tmpDetailT " & _
                         "WHERE ShipmentID = '" & intShipmentID & "' "
                strSQL = strSQL & " AND PackageID = '" & Replace(dgvrow.Cells(8).Value.ToString, "'", "''") & "'"
                strSQL = strSQL & " AND ItemCH = '" & Replace(dgvrow.Cells(1).Value.ToString, "'", "''") & "'"
                If gADOMakeRecordset(cDBT.cDB, rs, strSQL) = True Then
                    With rs
                        If Not (.BOF And .EOF) Then
                            .MoveFirst()
                            strLineNo = gCheckNull(.Fields("LineNoIN"))
                        End If
                        .Close()
                    End With
                End If

                ' Item errors are those whose structure entry has TypeCH '2'.
                strSQL = "SELECT tmpErr.StructureKE1ID, ke1.FieldNameCH FROM tmpImportErrorT tmpErr " & _
                         "INNER JOIN StructureKE1T ke1 on tmpErr.StructureKE1ID = ke1.StructureKE1ID " & _
                         "WHERE tmpErr.ErrorTypeCH = '2' AND tmpErr.LineNoIN = '" & strLineNo & "' " & _
                         "AND ke1.TypeCH = '2'"
                If gADOMakeRecordset(cDBT.cDB, rs, strSQL) = True Then
                    With rs
                        If Not (.BOF And .EOF) Then
                            .MoveFirst()
                            Do Until .EOF
                                Dim strFieldName As String = gCheckNull(.Fields("FieldNameCH"))

                                ' Item field names map to columns: name 2, unit price 3, unit of
                                ' measure 4, quantity 5, country of origin 7.
                                If strFieldName = "ItemNameCH" Then
                                    dgvrow.Cells(2).Style.BackColor = System.Drawing.Color.Red
                                ElseIf strFieldName = "UnitPriceFL" Then
                                    dgvrow.Cells(3).Style.BackColor = System.Drawing.Color.Red
                                ElseIf strFieldName = "UnitOfMeasureCH" Then
                                    dgvrow.Cells(4).Style.BackColor = System.Drawing.Color.Red
                                ElseIf strFieldName = "QuantityShippedIN" Then
                                    dgvrow.Cells(5).Style.BackColor = System.Drawing.Color.Red
                                ElseIf strFieldName = "CountryOfOriginCH" Then
                                    dgvrow.Cells(7).Style.BackColor = System.Drawing.Color.Red
                                End If


                                .MoveNext()
                            Loop

                            ' As with packages, a unit price of "0.00" or a quantity of "0" is
                            ' turned back to white after the loop. For example, quantity "0"
                            ' flagged as QuantityShippedIN ends up white, while quantity "3" with
                            ' the same error stays red.
                            If dgvrow.Cells(3).Value = "0.00" Then
                                dgvrow.Cells(3).Style.BackColor = System.Drawing.Color.White
                            End If
                            If dgvrow.Cells(5).Value = "0" Then
                                dgvrow.Cells(5).Style.BackColor = System.Drawing.Color.White
                            End If

                        End If
                        .Close()
                    End With
                End If
            Next
        Catch ex As Exception
            ' Any failure shows its message and is logged with the form and method names. strRet
            ' is passed still empty.
            MsgBox(ex.Message)
            basStandard.WriteErrorLog("frmShipmentInput", "LoadErrorCheckResult", 0, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strRet, cDBT)
        Finally
            ' Disconnecting in Finally releases the connection after errors as well as after
            ' normal completion.
            If cDBT IsNot Nothing Then
                cDBT.Disconnect()
            End If
            cDBT = Nothing
        End Try
    End Sub
#End Region

End Class

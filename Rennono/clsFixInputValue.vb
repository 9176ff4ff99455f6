''' <summary>
''' Asks the user for one fixed value for an import layout item and returns it as the text to store.
''' FixValue looks up the item's field name in StructureKE1T over a local database connection. It
''' then sets up a frmFixedValueInput dialog for that field as a limited text box, a combo box of
''' labelled choices, a date picker or a select button. On OK the chosen label is mapped to its
''' stored code or the typed text is returned. On cancel, an unknown field name or a few other
''' paths, Cancelled is set and the value already in the third cell of the main form's current grid
''' row is returned; the connection and dialog are released in Finally before either outcome leaves
''' the method.
''' </summary>
Public Class clsFixInputValue
    ''' <summary>
    ''' Backing field for Cancelled; starts False for a new instance.
    ''' </summary>
    Private blnCancelled As Boolean = False
    ''' <summary>
    ''' Read by the caller after FixValue to tell a cancel from a real entry. FixValue itself only
    ''' ever sets it to True, so once set it stays True for later calls until False is written
    ''' through this property.
    ''' </summary>
    Public Property Cancelled() As Boolean
        Get
            Return blnCancelled
        End Get
        Set(value As Boolean)
            blnCancelled = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the value for the item whose numeric ID is in strItemID, with fmMain as the dialog
    ''' owner and as the source of the fallback value. Each handled field returns from inside the
    ''' Try, and a Return there runs Finally first, so the result is copied from the dialog into
    ''' strRetVal before the dialog is disposed.
    ''' </summary>
    Public Function FixValue(ByVal strItemID As String, ByVal fmMain As frmImportData) As String
        Dim strRetVal As String
        Dim fmInputVaue As New frmFixedValueInput
        ' Default layout for every field: a visible 455-wide text box limited to 60 characters,
        ' with the combo box, select button and date picker hidden, no numeric limit and no
        ' katakana check. Each Case below changes only what differs from this.
        fmInputVaue.txtValue.Visible = True
        fmInputVaue.txtValue.Width = 455
        fmInputVaue.txtValue.MaxLength = 60
        fmInputVaue.cmbSelect.Visible = False
        fmInputVaue.btnSelect.Visible = False
        fmInputVaue.dtpShippingDate.Visible = False
        ' The date format is applied even though the picker starts hidden, so it is ready when the
        ' ship date case shows it.
        fmInputVaue.dtpShippingDate.CustomFormat = clsSystemYSHIP.DateFormat
        fmInputVaue.MaxNumber = 0
        fmInputVaue.CheckKatakana = False
        Dim oQuery As String = ""
        ' Disconnected in Finally, so the later currency query can reuse this connection while it
        ' is still open.
        Dim oDB As New YSHIPDB_Common.YSHIPDB(True)
        Dim strSQL As String = ""
        Dim oRS As ADODB.Recordset = Nothing
        Dim strFieldName As String = ""
        Try
            oDB.ConnectLocalDB()
            '----------------------------------------------------------------------------------------
            '入力値が固定となっている項目（Y)を一旦、キチンとした中国語項目名に仮編集した後、
            'その項目によって以下の用に場合分けしていく
            '----------------------------------------------------------------------------------------

            strSQL = "SELECT FieldNameCH FROM StructureKE1T WHERE StructureKE1ID = " & CLng(strItemID)
            ' CLng turns the ID into the numeric key, e.g. "12" gives WHERE StructureKE1ID = 12; a
            ' non-numeric ID throws and reaches the Catch. If the query fails or finds no row,
            ' strFieldName stays empty.
            If YSHIPDB_Common.DBCONN.gADOMakeRecordset(oDB.cDB, oRS, strSQL) = True Then
                With oRS
                    ' BOF and EOF are both True only for an empty result, so the first row is read
                    ' only when one exists.
                    If .BOF = False Or .EOF = False Then
                        'レコードがあればそのデータを出力
                        .MoveFirst()
                        strFieldName = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("FieldNameCH"))
                    End If
                    ' Closed here so the same recordset variable can be filled again by the
                    ' currency query.
                    .Close()
                End With
            End If

            ' Matched by exact text, so the name read from FieldNameCH must equal one of these
            ' labels. Any other name, including an empty one, skips every Case, reaches
            ' END_KAKUNIN and ends on the cancel path.
            Select Case strFieldName

                ' Shows only the date picker; the result is the dialog's SelectedTime rather than
                ' typed text.
                Case "ShipDateCH"
                    fmInputVaue.lblMessage.Text = "PLEASE SELECT."
                    fmInputVaue.txtValue.Visible = False
                    fmInputVaue.dtpShippingDate.Visible = True
                    ' Only DialogResult.OK counts as a confirmation; any other result from the
                    ' modal dialog owned by fmMain goes to Cancel.
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.SelectedTime
                    Else
                        ' A GoTo out of the Try still runs Finally, so the connection is closed
                        ' and the dialog disposed before Cancel sets the flag.
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' Combo cases list display labels and map the chosen label back to a short code by
                ' exact string comparison. Each label added must therefore match its comparison
                ' text character for character, padding spaces included. The leading empty item
                ' lets the user pick nothing, which returns String.Empty instead of cancelling.
                Case "ShipmentTypeCH"
                    fmInputVaue.lblMessage.Text = "PLEASE SELECT."
                    fmInputVaue.txtValue.Visible = False
                    fmInputVaue.cmbSelect.Visible = True
                    fmInputVaue.cmbSelect.Items.Add("")
                    fmInputVaue.cmbSelect.Items.Add("Non Document  (INPUT VALUE : N)")
                    fmInputVaue.cmbSelect.Items.Add("Document      (INPUT VALUE : D)")
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        ' E.g. choosing the second item returns "N"; the empty item falls to the
                        ' Else branch.
                        If fmInputVaue.SelectedValue = "Non Document  (INPUT VALUE : N)" Then
                            strRetVal = "N"
                        ElseIf fmInputVaue.SelectedValue = "Document      (INPUT VALUE : D)" Then
                            strRetVal = "D"
                        Else
                            strRetVal = String.Empty
                        End If
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' MailOrder maps to "1" and Other to "2"; the blank item gives String.Empty.
                Case "HandlingTypeCH"
                    fmInputVaue.lblMessage.Text = "PLEASE SELECT."
                    fmInputVaue.txtValue.Visible = False
                    fmInputVaue.cmbSelect.Visible = True
                    fmInputVaue.cmbSelect.Items.Add("")
                    fmInputVaue.cmbSelect.Items.Add("MailOrder   (INPUT VALUE : 1)")
                    fmInputVaue.cmbSelect.Items.Add("Other       (INPUT VALUE : 2)")
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        If fmInputVaue.SelectedValue = "MailOrder   (INPUT VALUE : 1)" Then
                            strRetVal = "1"
                        ElseIf fmInputVaue.SelectedValue = "Other       (INPUT VALUE : 2)" Then
                            strRetVal = "2"
                        Else
                            strRetVal = String.Empty
                        End If
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' Text cases set MaxLength and a Tag before gAssignTxtBoxToClass receives the
                ' form, so that call sees this field's settings. The typed text comes back through
                ' InputedValue.
                Case "ConsigneeNameCH"
                    fmInputVaue.lblMessage.Text = "PLEASE INPUT. (MAX:60 chars)"
                    fmInputVaue.txtValue.MaxLength = 60
                    fmInputVaue.txtValue.Tag = "C"
                    Call gAssignTxtBoxToClass(fmInputVaue)
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.InputedValue
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' All four address lines share one setup. The tag depends on ShipperUseJPN: "J"
                ' when it is True, "C" otherwise.
                Case "ConsigneeAddress1CH", "ConsigneeAddress2CH", "ConsigneeAddress3CH", "ConsigneeAddress4CH"
                    fmInputVaue.lblMessage.Text = "PLEASE INPUT. (MAX:35 chars)"
                    fmInputVaue.txtValue.MaxLength = 35
                    If clsSystemYSHIP.ShipperUseJPN = True Then
                        fmInputVaue.txtValue.Tag = "J"
                    Else
                        fmInputVaue.txtValue.Tag = "C"
                    End If
                    Call gAssignTxtBoxToClass(fmInputVaue)
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.InputedValue
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' 14-character limit with the "C" tag.
                Case "ConsigneePhoneCH"
                    fmInputVaue.lblMessage.Text = "PLEASE INPUT. (MAX:14 chars)"
                    fmInputVaue.txtValue.MaxLength = 14
                    fmInputVaue.txtValue.Tag = "C"
                    Call gAssignTxtBoxToClass(fmInputVaue)
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.InputedValue
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                Case "ConsigneePostalCodeCH"
                    ' Japanese destinations get a 7-character limit and the same "0" tag used by
                    ' the quantity field; other destinations get 10 characters and "C".
                    If clsSystemYSHIP.DestinationCountry = "JP" Then
                        fmInputVaue.lblMessage.Text = "PLEASE INPUT. (MAX:7 chars)"
                        fmInputVaue.txtValue.MaxLength = 7
                        fmInputVaue.txtValue.Tag = "0"
                    Else
                        fmInputVaue.lblMessage.Text = "PLEASE INPUT. (MAX:10 chars)"
                        fmInputVaue.txtValue.MaxLength = 10
                        fmInputVaue.txtValue.Tag = "C"
                    End If
                    Call gAssignTxtBoxToClass(fmInputVaue)
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.InputedValue
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' Returns the selected text itself, so KGM, LBS, or an empty string for the blank
                ' item.
                Case "WeightUnitCH"
                    fmInputVaue.lblMessage.Text = "PLEASE SELECT."
                    fmInputVaue.txtValue.Visible = False
                    fmInputVaue.cmbSelect.Visible = True
                    fmInputVaue.cmbSelect.Items.Add("")
                    fmInputVaue.cmbSelect.Items.Add("KGM")
                    fmInputVaue.cmbSelect.Items.Add("LBS")
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.SelectedValue
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                Case "InvoiceCurrencyCH"
                    fmInputVaue.lblMessage.Text = "PLEASE SELECT."
                    fmInputVaue.txtValue.Visible = False
                    fmInputVaue.cmbSelect.Visible = True
                    Dim oCurrency As New Dictionary(Of String, String)
                    Dim lstCurrency As New List(Of String)
                    ' Reads currency codes in ascending order over the still-open connection. No
                    ' empty item is added, so the combo holds only codes found in CurrencyT, and
                    ' it stays empty if the query fails or returns nothing.
                    strSQL = "SELECT CurrencyCode from CurrencyT Order By CurrencyCode"
                    If YSHIPDB_Common.DBCONN.gADOMakeRecordset(oDB.cDB, oRS, strSQL) = True Then
                        With oRS
                            If .BOF = False Or .EOF = False Then
                                .MoveFirst()

                                Do Until .EOF = True
                                    lstCurrency.Add(YSHIPDB_Common.DBCONN.gCheckNull(.Fields("CurrencyCode")))
                                    .MoveNext()
                                Loop
                            End If
                            .Close()
                        End With
                    End If
                    ' The drop-down is sized to show every currency read, within the allowed range of 1 to 100.
                    fmInputVaue.cmbSelect.MaxDropDownItems = Math.Max(1, Math.Min(100, lstCurrency.Count))
                    For Each currency In lstCurrency
                        fmInputVaue.cmbSelect.Items.Add(currency)
                    Next
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.SelectedValue
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' Eight payment labels map to "1" through "7" and "C"; the blank item gives
                ' String.Empty.
                Case "PaymentTermCH"
                    fmInputVaue.lblMessage.Text = "PLEASE SELECT."
                    fmInputVaue.txtValue.Visible = False
                    fmInputVaue.cmbSelect.Visible = True
                    fmInputVaue.cmbSelect.Items.Add("")
                    fmInputVaue.cmbSelect.Items.Add("All Collect            (INPUT VALUE : 1)")
                    fmInputVaue.cmbSelect.Items.Add("Duties Collect         (INPUT VALUE : 2)")
                    fmInputVaue.cmbSelect.Items.Add("All Prepaid            (INPUT VALUE : 3)")
                    fmInputVaue.cmbSelect.Items.Add("Item Prepaid           (INPUT VALUE : 4)")
                    fmInputVaue.cmbSelect.Items.Add("Freight Collect        (INPUT VALUE : 5)")
                    fmInputVaue.cmbSelect.Items.Add("Third Party Billing    (INPUT VALUE : 6)")
                    fmInputVaue.cmbSelect.Items.Add("Item Collect           (INPUT VALUE : 7)")
                    fmInputVaue.cmbSelect.Items.Add("Item Duties Collect    (INPUT VALUE : C)")
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        If fmInputVaue.SelectedValue = "All Collect            (INPUT VALUE : 1)" Then
                            strRetVal = "1"
                        ElseIf fmInputVaue.SelectedValue = "Duties Collect         (INPUT VALUE : 2)" Then
                            strRetVal = "2"
                        ElseIf fmInputVaue.SelectedValue = "All Prepaid            (INPUT VALUE : 3)" Then
                            strRetVal = "3"
                        ElseIf fmInputVaue.SelectedValue = "Item Prepaid           (INPUT VALUE : 4)" Then
                            strRetVal = "4"
                        ElseIf fmInputVaue.SelectedValue = "Freight Collect        (INPUT VALUE : 5)" Then
                            strRetVal = "5"
                        ElseIf fmInputVaue.SelectedValue = "Third Party Billing    (INPUT VALUE : 6)" Then
                            strRetVal = "6"
                        ElseIf fmInputVaue.SelectedValue = "Item Collect           (INPUT VALUE : 7)" Then
                            strRetVal = "7"
                        ElseIf fmInputVaue.SelectedValue = "Item Duties Collect    (INPUT VALUE : C)" Then
                            strRetVal = "C"
                        Else
                            strRetVal = String.Empty
                        End If
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' Same text setup with a "J" tag, and CheckKatakana is turned on, replacing the
                ' default False set at the top. On cancel it jumps to END_KAKUNIN instead of
                ' Cancel. That label sits at the end of the Try, so control still reaches Cancel
                ' after Finally and the result is the same.
                Case "ConsigneeKanaNameCH"
                    fmInputVaue.lblMessage.Text = "PLEASE INPUT. (MAX:60 chars)"
                    fmInputVaue.txtValue.MaxLength = 60
                    fmInputVaue.txtValue.Tag = "J" 'JPN
                    fmInputVaue.CheckKatakana = True
                    Call gAssignTxtBoxToClass(fmInputVaue)
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.InputedValue
                    Else
                        GoTo END_KAKUNIN
                    End If
                    Return strRetVal

                ' NOT NECESSARY maps to "0" and NECESSARY to "1"; the blank item gives
                ' String.Empty.
                Case "AdvanceNoticeCH"
                    fmInputVaue.lblMessage.Text = "PLEASE SELECT."
                    fmInputVaue.txtValue.Visible = False
                    fmInputVaue.cmbSelect.Visible = True
                    fmInputVaue.cmbSelect.Items.Add("")
                    fmInputVaue.cmbSelect.Items.Add("NOT NECESSARY  (INPUT VALUE : 0)")
                    fmInputVaue.cmbSelect.Items.Add("NECESSARY      (INPUT VALUE : 1)")
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        If fmInputVaue.SelectedValue = "NOT NECESSARY  (INPUT VALUE : 0)" Then
                            strRetVal = "0"
                        ElseIf fmInputVaue.SelectedValue = "NECESSARY      (INPUT VALUE : 1)" Then
                            strRetVal = "1"
                        Else
                            strRetVal = String.Empty
                        End If
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' No Tag is set and gAssignTxtBoxToClass is not called, so only the 60-character
                ' limit applies to this text box.
                Case "ConsigneeEmailCH"
                    fmInputVaue.lblMessage.Text = "PLEASE INPUT. (MAX:60 chars)"
                    fmInputVaue.txtValue.MaxLength = 60
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.InputedValue
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' PC maps to "1" and MOBILE to "2"; the blank item gives String.Empty.
                Case "NotifyTypeCH"
                    fmInputVaue.lblMessage.Text = "PLEASE SELECT."
                    fmInputVaue.txtValue.Visible = False
                    fmInputVaue.cmbSelect.Visible = True
                    fmInputVaue.cmbSelect.Items.Add("")
                    fmInputVaue.cmbSelect.Items.Add("PC             (INPUT VALUE : 1)")
                    fmInputVaue.cmbSelect.Items.Add("MOBILE         (INPUT VALUE : 2)")
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        If fmInputVaue.SelectedValue = "PC             (INPUT VALUE : 1)" Then
                            strRetVal = "1"
                        ElseIf fmInputVaue.SelectedValue = "MOBILE         (INPUT VALUE : 2)" Then
                            strRetVal = "2"
                        Else
                            strRetVal = String.Empty
                        End If
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal


                ' There is no blank item here; "ANY TIME" itself maps to String.Empty. If OK comes
                ' back with no listed label selected, control jumps to END_KAKUNIN and ends on the
                ' cancel path, unlike the other combo cases.
                Case "DeliveryTimeCH"
                    fmInputVaue.lblMessage.Text = "PLEASE SELECT."
                    fmInputVaue.txtValue.Visible = False
                    fmInputVaue.cmbSelect.Visible = True
                    fmInputVaue.cmbSelect.Items.Add("ANY TIME         (INPUT VALUE : No input value)")
                    fmInputVaue.cmbSelect.Items.Add("AM(8-12)         (INPUT VALUE : AM)")
                    fmInputVaue.cmbSelect.Items.Add("14-16            (INPUT VALUE : 14)")
                    fmInputVaue.cmbSelect.Items.Add("16-18            (INPUT VALUE : 16)")
                    fmInputVaue.cmbSelect.Items.Add("18-20            (INPUT VALUE : 18)")
                    fmInputVaue.cmbSelect.Items.Add("19-21            (INPUT VALUE : 19)")
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        If fmInputVaue.SelectedValue = "ANY TIME         (INPUT VALUE : No input value)" Then
                            strRetVal = String.Empty
                        ElseIf fmInputVaue.SelectedValue = "AM(8-12)         (INPUT VALUE : AM)" Then
                            strRetVal = "AM"
                        ElseIf fmInputVaue.SelectedValue = "14-16            (INPUT VALUE : 14)" Then
                            strRetVal = "14"
                        ElseIf fmInputVaue.SelectedValue = "16-18            (INPUT VALUE : 16)" Then
                            strRetVal = "16"
                        ElseIf fmInputVaue.SelectedValue = "18-20            (INPUT VALUE : 18)" Then
                            strRetVal = "18"
                        ElseIf fmInputVaue.SelectedValue = "19-21            (INPUT VALUE : 19)" Then
                            strRetVal = "19"
                        Else
                            GoTo END_KAKUNIN
                        End If
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' Both remark lines share one 35-character text setup with the "C" tag.
                Case "Remarks1CH", "Remarks2CH"
                    fmInputVaue.lblMessage.Text = "PLEASE INPUT. (MAX:35 chars)"
                    fmInputVaue.txtValue.MaxLength = 35
                    fmInputVaue.txtValue.Tag = "C"
                    Call gAssignTxtBoxToClass(fmInputVaue)
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.InputedValue
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' Numeric cases pre-fill a zero with as many decimals as the message allows and
                ' align it right. Tag and MaxNumber carry the fraction and integer digit counts
                ' named in the message, here 1 and 5, while MaxLength 10 caps the total
                ' characters.
                Case "GrossWeightFL", "VolumeWeightFL"
                    fmInputVaue.lblMessage.Text = "PLEASE INPUT. (Integer Part : 5  Fraction Part : 1)"
                    fmInputVaue.txtValue.MaxLength = 10
                    fmInputVaue.txtValue.Tag = "1"
                    fmInputVaue.txtValue.Text = "0.0"
                    fmInputVaue.txtValue.TextAlign = HorizontalAlignment.Right
                    fmInputVaue.MaxNumber = 5
                    Call gAssignTxtBoxToClass(fmInputVaue)
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.InputedValue
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' Same numeric setup with 2 fraction and 10 integer digits. E.g. 1234567890.00 is
                ' 13 characters and fits the 15-character limit.
                Case "HandlingChargeFL", "UnitPriceFL"
                    fmInputVaue.lblMessage.Text = "PLEASE INPUT. (Integer Part : 10  Fraction Part : 2)"
                    fmInputVaue.txtValue.MaxLength = 15
                    fmInputVaue.txtValue.Tag = "2"
                    fmInputVaue.txtValue.Text = "0.00"
                    fmInputVaue.txtValue.TextAlign = HorizontalAlignment.Right
                    fmInputVaue.MaxNumber = 10
                    Call gAssignTxtBoxToClass(fmInputVaue)
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.InputedValue
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                Case "ItemNameCH"
                    fmInputVaue.lblMessage.Text = "PLEASE INPUT. (MAX:40 chars)"
                    fmInputVaue.txtValue.MaxLength = 40
                    fmInputVaue.txtValue.Tag = "C"
                    Call gAssignTxtBoxToClass(fmInputVaue)
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.InputedValue
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' The text box is disabled and narrowed from 455 to 320 to leave room for the
                ' select button, so the value is not typed here. It is still read back through
                ' InputedValue.
                Case "CountryOfOriginCH"
                    fmInputVaue.lblMessage.Text = "PLEASE SELECT."
                    fmInputVaue.txtValue.Enabled = False
                    fmInputVaue.txtValue.Width = 320
                    fmInputVaue.btnSelect.Visible = True
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.InputedValue
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' Whole numbers only: 4 characters with the "0" tag and no MaxNumber, so the
                ' default 0 set at the top stays.
                Case "QuantityShippedIN"
                    fmInputVaue.lblMessage.Text = "PLEASE INPUT. (Integer Part : 4)"
                    fmInputVaue.txtValue.MaxLength = 4
                    fmInputVaue.txtValue.Tag = "0"
                    ' Assigning the integer 0 stores the text "0" through implicit conversion.
                    fmInputVaue.txtValue.Text = 0
                    fmInputVaue.txtValue.TextAlign = HorizontalAlignment.Right
                    Call gAssignTxtBoxToClass(fmInputVaue)
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.InputedValue
                    Else
                        GoTo Cancel
                    End If
                    Return strRetVal

                ' On cancel this case, like the kana name, goes through END_KAKUNIN and still ends
                ' on the cancel path.
                Case "UnitOfMeasureCH"
                    fmInputVaue.lblMessage.Text = "PLEASE INPUT. (MAX:3 chars)"
                    fmInputVaue.txtValue.MaxLength = 3
                    fmInputVaue.txtValue.Tag = "C"
                    Call gAssignTxtBoxToClass(fmInputVaue)
                    If fmInputVaue.ShowDialog(fmMain) = DialogResult.OK Then
                        strRetVal = fmInputVaue.InputedValue
                    Else
                        GoTo END_KAKUNIN
                    End If
                    Return strRetVal


            End Select

' Reached when no Case matched, or through the GoTo jumps above. Execution then leaves the Try,
' runs Finally and continues at Cancel.
END_KAKUNIN:


        Catch ex As Exception
            ' Any failure, such as a non-numeric item ID or a database error, is rethrown as a new
            ' Exception carrying only the original message. Finally still runs first.
            Throw New Exception(ex.Message)
        Finally
            ' Runs on every exit from the Try, including each Return and each GoTo Cancel, so the
            ' connection is closed and the dialog disposed once per call.
            If Not (oDB Is Nothing) Then
                oDB.Disconnect()
            End If
            oDB = Nothing
            fmInputVaue.Dispose()
        End Try

' Shared end for cancels and unmatched field names. Cancelled is set, and the caller receives the
' value already in the third cell (index 2) of the main form's current grid row, converted to
' String.
Cancel:
        Cancelled = True
        ' Needs a current row in dgvLayout. The dialog is already disposed by this point, so
        ' nothing is read from it.
        Return fmMain.dgvLayout.CurrentRow.Cells(2).Value
    End Function

End Class

' Validates the shipment input form before it is saved, and fills its currency list. ErrorCheck
' clears the highlight on each listed control, runs the field checks in a fixed order, paints
' failing controls red and gathers every message into one string. It shows that string in a single
' dialog and returns False if anything was found. Duplicate reference numbers are looked up in
' ShipmentT through OpenParameterizedRecordset, which binds values as positional ADO parameters on
' a connection that ErrorCheck opens and closes itself. LoadCombo binds the currency codes to
' cmbCurrency, and the email TextChanged handler gives live red/white feedback using the same
' character rule that ErrorCheck applies.
Imports ADODB

Partial Public Class frmShipmentInput
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Check input values
    ''' </summary>
    ''' <returns>True/False: Correct/Error input</returns>
    Public Function ErrorCheck() As Boolean
        ' Each failing check appends one CRLF-terminated line here, and the final result depends
        ' on whether this string is still empty after all checks.
        Dim strErrMsg As String = ""
        Dim strDate As String = ""
        Dim sCrrUserID As String = ""
        Dim sSQL As String
        Dim sUpdateID As String = ""
        Dim objRS As Recordset

        ' Assumed valid until the end, where any collected message turns the result to False.
        ErrorCheck = True
        ' Holds the connection for both database checks, the reference-number duplicate lookup and
        ' the Japanese postal-code lookup. It is opened inside the Try and disconnected in
        ' Finally.
        Dim objYsDB As New YSHIPDB_Common.YSHIPDB(True)
        objRS = Nothing

        sSQL = ""
        'Reset Background color
        Me.txtRefNo.BackColor = Color.White
        ' Red marks from an earlier run are cleared first, so after this run only the controls
        ' that failed now stay highlighted.
        Me.cmbHandlingType.BackColor = Color.White
        Me.cmbCurrency.BackColor = Color.White
        Me.cmbPayTerm.BackColor = Color.White
        Me.cmbDN.BackColor = Color.White
        Me.cmbNotifyType.BackColor = Color.White
        Me.txtRemark1.BackColor = Color.White
        Me.txtRemark2.BackColor = Color.White
        Me.cmbEmail.BackColor = Color.White
        Me.txtConsigneeName.BackColor = Color.White
        Me.txtConsigneePhone.BackColor = Color.White
        Me.txtConsigneeAdd1.BackColor = Color.White
        Me.txtConsigneeAdd2.BackColor = Color.White
        Me.txtConsigneeAdd3.BackColor = Color.White
        Me.txtConsigneeAdd4.BackColor = Color.White
        Me.txtConsigneeZip.BackColor = Color.White
        Me.txtConsigneeEmail.BackColor = Color.White
        Me.txtConsigneeKanaName.BackColor = Color.White
        Me.cmbWTUnit.BackColor = Color.White

        Try
            ' Opened before any check because both the reference lookup and the JP postal-code
            ' lookup read the local database through objYsDB.cDB.
            objYsDB.ConnectLocalDB()
            'Reference No  - [1.1]
            If clsSystemYSHIP.FormerPage = 3 Then
                ' FormerPage 3 demands a reference number and rejects one already stored for the
                ' same shipper and ship date. The three tests form an ElseIf chain, so the
                ' database is queried only for a non-blank value that passes ValidStringCheck.
                If Trim(Me.txtRefNo.Text) = String.Empty Then
                    Me.txtRefNo.BackColor = Color.Red
                    ' This is the first message of the run, so a plain assignment loses nothing.
                    strErrMsg = "REFERENCE NO. is not entered." & vbCrLf
                ElseIf clsEC.ValidStringCheck(Me.txtRefNo.Text) = False Then
                    Me.txtRefNo.BackColor = Color.Red
                    strErrMsg = strErrMsg & "REFERENCE NO. includes prohibited characters. Value: [" & txtRefNo.Text & "]" & vbCrLf
                Else
                    'DB
                    sSQL = "SELECT * FROM ShipmentT "
                    sSQL = sSQL & "WHERE ShipperCH = ?"
                    sSQL = sSQL & " AND ShipDateCH = ?"
                    sSQL = sSQL & " AND ReferenceNumberCH = ?"

                    ' Parameter values must follow the order of the ? markers: shipper, date as
                    ' yyyyMMdd, reference number. If the query cannot be opened, the function
                    ' returns False and a message is added in place of the duplicate check.
                    If OpenParameterizedRecordset(objYsDB.cDB, objRS, sSQL, clsSystemYSHIP.ShipperCode, comFun.convertDateString(Me.dtpShippingDate.Text, clsSystemYSHIP.DateFormat, "yyyyMMdd"), Me.txtRefNo.Text) = True Then
                        With objRS
                            ' BOF and EOF both True means no row matched. Any row means the
                            ' shipper, date and reference triple is already taken, and the text
                            ' comparison confirms it against the stored value.
                            If Not (.BOF And .EOF) Then
                                .MoveFirst()
                                If Me.txtRefNo.Text = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("ReferenceNumberCH")) Then
                                    Me.txtRefNo.BackColor = Color.Red
                                    strErrMsg = strErrMsg & "REFERENCE NO. is already registered." & vbCrLf
                                End If
                            End If
                            .Close()
                        End With
                    Else
                        strErrMsg = strErrMsg & "REFERENCE NO. could not be checked for duplicates." & vbCrLf
                    End If
                End If

            ElseIf clsSystemYSHIP.FormerPage = 2 Then
                ' FormerPage 2 runs the same lookup but excludes the row whose ShipmentCH equals
                ' txtShipmentID, so a shipment never collides with its own stored record. No blank
                ' or character test runs on this path, and a hit marks the ship date rather than
                ' the reference box.
                sSQL = "SELECT * FROM ShipmentT "
                sSQL = sSQL & "WHERE ShipperCH = ?"
                sSQL = sSQL & " AND ShipDateCH = ?"
                sSQL = sSQL & " AND ReferenceNumberCH = ?"
                sSQL = sSQL & " AND ShipmentCH <> ?"

                ' Four values for four markers: shipper, yyyyMMdd date, reference number, then the
                ' shipment ID to exclude.
                If OpenParameterizedRecordset(objYsDB.cDB, objRS, sSQL, clsSystemYSHIP.ShipperCode, comFun.convertDateString(Me.dtpShippingDate.Text, clsSystemYSHIP.DateFormat, "yyyyMMdd"), Me.txtRefNo.Text, Me.txtShipmentID.Text) = True Then
                    With objRS
                        If Not (.BOF And .EOF) Then
                            .MoveFirst()
                            If Me.txtRefNo.Text = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("ReferenceNumberCH")) Then
                                Me.dtpShippingDate.BackColor = Color.Red
                                strErrMsg = strErrMsg & "REFERENCE NO. And Shipping Date are already registered." & vbCrLf
                            End If
                        End If
                        .Close()
                    End With
                Else
                    strErrMsg = strErrMsg & "REFERENCE NO. could not be checked for duplicates." & vbCrLf
                End If
            End If

            'Shipment Date - [1.2]
            If Trim(Me.dtpShippingDate.Text) = String.Empty Then
                strErrMsg = strErrMsg & "SHIP DATE is not entered." & vbCrLf
            Else
                ' Only an upper bound is enforced, so past dates pass. Both sides are fixed-width
                ' yyyyMMdd strings with the year first, so string order matches calendar order. A
                ' date 31 days ahead sorts after maxdate30 and is rejected, while exactly 30 days
                ' ahead compares equal and is accepted.
                Dim dateNow As Date = Now.Date
                strDate = comFun.convertDateString(Me.dtpShippingDate.Text, clsSystemYSHIP.DateFormat, "yyyyMMdd")
                Dim maxdate30 As String = dateNow.AddDays(30).ToString("yyyyMMdd")
                If strDate > maxdate30 Then
                    strErrMsg = strErrMsg & "Please enter a date within 30 days from today for SHIPPING DATE. Value: [" & Me.dtpShippingDate.Text & "]" & vbCrLf
                End If
            End If

            'HandlingType - [Ver5]
            If Me.cmbHandlingType.Text = String.Empty Then
                Me.cmbHandlingType.BackColor = Color.Red
                strErrMsg = strErrMsg & "HANDLING TYPE is not entered." & vbCrLf
            End If


            'Currency - [Ver5]
            If Me.cmbCurrency.Text = String.Empty Then
                Me.cmbCurrency.BackColor = Color.Red
                strErrMsg = strErrMsg & "CURRENCY is not entered." & vbCrLf
            End If

            'PAYTERM - [Ver5]
            If Me.cmbPayTerm.Text = String.Empty Then
                Me.cmbPayTerm.BackColor = Color.Red
                strErrMsg = strErrMsg & "PAY TERM is not entered." & vbCrLf
            Else
                ' The text is non-empty in this branch, so taking its first character cannot fail.
                ' A pay term starting with 7 or C requires a collect amount in Remark2: a blank,
                ' non-numeric or below-1 value each adds a message. For example, 0.5 passes
                ' IsNumeric, but Val gives 0.5, which is under 1.
                Dim strTemp As String = Me.cmbPayTerm.Text.Substring(0, 1)
                If strTemp = "7" Or strTemp = "C" Then
                    'Check amount of Remark 2
                    If Len(Trim(Me.txtRemark2.Text)) = 0 Then
                        Me.txtRemark2.BackColor = Color.Red
                        strErrMsg = strErrMsg & "REMARK2: Please enter required correct amount in JPY. <Collect Amount(YEN)>" & vbCrLf
                    ElseIf Not IsNumeric(Me.txtRemark2.Text) Then
                        Me.txtRemark2.BackColor = Color.Red
                        strErrMsg = strErrMsg & "REMARK2: Please enter required correct amount in JPY. <Collect Amount(YEN)>" & vbCrLf
                    ElseIf Val(Me.txtRemark2.Text) < 1 Then
                        Me.txtRemark2.BackColor = Color.Red
                        strErrMsg = strErrMsg & "REMARK2: Collect Amount(YEN) must be be more than 1 Yen. <Collect Amount(YEN)>" & vbCrLf
                    End If
                End If
            End If

            'D/N [Ver5]
            If Me.cmbDN.Text = String.Empty Then
                Me.cmbDN.BackColor = Color.Red
                strErrMsg = strErrMsg & "D/N is not entered." & vbCrLf
            End If

            'Remark1 [Ver5]
            If Me.txtRemark1.Text <> String.Empty Then
                ' Remark1 is optional. The length limit is tested before the character rule, so an
                ' over-long value reports only the length problem.
                If Not clsEC.DigitsCheck("REMARK1", Me.txtRemark1.Text) Then
                    Me.txtRemark1.BackColor = Color.Red
                    strErrMsg = strErrMsg & "REMARK1 is exceeding the digits. Value: [" & Me.txtRemark1.Text & "]" & vbCrLf
                ElseIf clsEC.ValidStringCheck(Me.txtRemark1.Text) = False Then
                    Me.txtRemark1.BackColor = Color.Red
                    strErrMsg = strErrMsg & "REMARK1 includes prohibited characters. Value: [" & Me.txtRemark1.Text & "]" & vbCrLf
                End If
            End If

            'Remark2 [Ver5]
            If Me.txtRemark2.Text <> String.Empty Then
                ' Remark2 is checked here independently of the pay-term rule above, so one value
                ' can produce both a collect-amount message and a length or character message.
                If Not clsEC.DigitsCheck("REMARK2", Me.txtRemark2.Text) Then
                    Me.txtRemark2.BackColor = Color.Red
                    strErrMsg = strErrMsg & "REMARK2 is exceeding the digits. Value: [" & Me.txtRemark2.Text & "]" & vbCrLf
                ElseIf clsEC.ValidStringCheck(Me.txtRemark2.Text) = False Then
                    Me.txtRemark2.BackColor = Color.Red
                    strErrMsg = strErrMsg & "REMARK2 includes prohibited characters. Value: [" & Me.txtRemark2.Text & "]" & vbCrLf
                End If
            End If

            'Notify Type - [1.3]
            If strEmailFlag = "1" Then
                ' Notify type is required only when strEmailFlag is "1" and the third email option
                ' (index 2) is selected; otherwise it may stay blank.
                If Me.cmbEmail.SelectedIndex = 2 Then
                    If Me.cmbNotifyType.Text = String.Empty Then
                        Me.cmbNotifyType.BackColor = Color.Red
                        strErrMsg = strErrMsg & "NOTIFY TYPE is not entered." & vbCrLf
                    End If
                End If
            End If

            'V7c [2.11]
            'Consignee Name - [2.5]
            If Me.txtConsigneeName.Text = String.Empty Then
                ' Each consignee field reports at most one problem, tested in order: blank, then
                ' length, then the character rule. When ShipperUseJPN is set, the character rule
                ' is IsZenkakuCheck in place of ValidStringCheck, and the two are never both
                ' applied.
                Me.txtConsigneeName.BackColor = Color.Red
                strErrMsg = strErrMsg & "SHIP TO NAME is not entered." & vbCrLf
            ElseIf Not clsEC.DigitsCheck("SHIP TO NAME", Me.txtConsigneeName.Text) Then
                Me.txtConsigneeName.BackColor = Color.Red
                strErrMsg = strErrMsg & "SHIP TO NAME is exceeding the digits. Value: [" & Me.txtConsigneeName.Text & "]" & vbCrLf
            ElseIf clsSystemYSHIP.ShipperUseJPN Then
                If Not clsEC.IsZenkakuCheck(Me.txtConsigneeName.Text) Then
                    Me.txtConsigneeName.BackColor = Color.Red
                    strErrMsg = strErrMsg & "SHIP TO NAME includes prohibited characters. Value: [" & Me.txtConsigneeName.Text & "]" & vbCrLf
                End If
            ElseIf clsEC.ValidStringCheck(Me.txtConsigneeName.Text) = False Then
                Me.txtConsigneeName.BackColor = Color.Red
                strErrMsg = strErrMsg & "SHIP TO NAME includes prohibited characters. Value: [" & Me.txtConsigneeName.Text & "]" & vbCrLf
            End If

            ' Phone - [2.7]
            If Me.txtConsigneePhone.Text = String.Empty Then
                ' Phone is required and always uses ValidStringCheck, whatever ShipperUseJPN says.
                Me.txtConsigneePhone.BackColor = Color.Red
                strErrMsg = strErrMsg & "SHIP TO PHONE is not entered." & vbCrLf
            ElseIf Not clsEC.DigitsCheck("SHIP TO PHONE", Me.txtConsigneePhone.Text) Then
                Me.txtConsigneePhone.BackColor = Color.Red
                strErrMsg = strErrMsg & "SHIP TO PHONE is exceeding the digits. Value: [" & Me.txtConsigneePhone.Text & "]" & vbCrLf
            ElseIf clsEC.ValidStringCheck(Me.txtConsigneePhone.Text) = False Then
                Me.txtConsigneePhone.BackColor = Color.Red
                strErrMsg = strErrMsg & "SHIP TO PHONE includes prohibited characters. Value: [" & Me.txtConsigneePhone.Text & "]" & vbCrLf
            End If

            'Ship to zip [2.9]
            If clsSystemYSHIP.DestinationCountry = "JP" Then
                ' For a JP destination, a bad postal code is overwritten with 9999999 and the
                ' control is not painted, but the appended message still makes the function return
                ' False. On the next run, 9999999 is seven digits and is exempted from the lookup,
                ' so it passes all three tests.
                If Me.txtConsigneeZip.Text.Length <> 7 Then
                    strErrMsg = strErrMsg & "The input POSTAL CODE is not correct. It converts it into 9999999." & vbCrLf
                    Me.txtConsigneeZip.Text = "9999999"
                ElseIf Not clsEC.IsNumberCheck(Me.txtConsigneeZip.Text) Then
                    strErrMsg = strErrMsg & "The input POSTAL CODE is not correct. It converts it into 9999999." & vbCrLf
                    Me.txtConsigneeZip.Text = "9999999"
                ElseIf (Not clsEC.ValidZipCodeCheck(Me.txtConsigneeZip.Text, objYsDB.cDB) And Me.txtConsigneeZip.Text <> "9999999") Then
                    strErrMsg = strErrMsg & "The input POSTAL CODE is not correct. It converts it into 9999999." & vbCrLf
                    Me.txtConsigneeZip.Text = "9999999"
                End If

                'PostCode3
            Else
                ' Outside JP, the blank test and the length test are separate Ifs, so a single
                ' value may add both messages.
                If Me.txtConsigneeZip.Text = String.Empty Then
                    Me.txtConsigneeZip.BackColor = Color.Red
                    strErrMsg = strErrMsg & "POSTAL CODE is not entered." & vbCrLf
                End If
                If Not clsEC.DigitsCheck("POSTAL CODE", Me.txtConsigneeZip.Text) Then
                    Me.txtConsigneeZip.BackColor = Color.Red
                    strErrMsg = strErrMsg & "The input POSTAL CODE is not correct. " & "(Maximum digits: 10)" & vbCrLf
                End If
            End If


            'Add1 - [2.9]
            If Me.txtConsigneeAdd1.Text = String.Empty Then
                ' Address1 is mandatory and follows the same blank, length, then character-rule
                ' order as the name.
                Me.txtConsigneeAdd1.BackColor = Color.Red
                strErrMsg = strErrMsg & "SHIP TO ADDRESS1 is not entered." & vbCrLf
            ElseIf Not clsEC.DigitsCheck("SHIP TO ADDRESS1", Me.txtConsigneeAdd1.Text) Then
                Me.txtConsigneeAdd1.BackColor = Color.Red
                strErrMsg = strErrMsg & "SHIP TO ADDRESS1 is exceeding the digits. Value: [" & Me.txtConsigneeAdd1.Text & "]" & vbCrLf
            ElseIf clsSystemYSHIP.ShipperUseJPN Then
                If Not clsEC.IsZenkakuCheck(Me.txtConsigneeAdd1.Text) Then
                    Me.txtConsigneeAdd1.BackColor = Color.Red
                    strErrMsg = strErrMsg & "SHIP TO ADDRESS1 includes prohibited characters. Value: [" & Me.txtConsigneeAdd1.Text & "]" & vbCrLf
                End If
            ElseIf clsEC.ValidStringCheck(Me.txtConsigneeAdd1.Text) = False Then
                Me.txtConsigneeAdd1.BackColor = Color.Red
                strErrMsg = strErrMsg & "SHIP TO ADDRESS1 includes prohibited characters. Value: [" & Me.txtConsigneeAdd1.Text & "]" & vbCrLf
            End If

            'Add2 - [2.10]
            If Me.txtConsigneeAdd2.Text = String.Empty Then
                ' Address2 is mandatory with the same rule order as Address1.
                Me.txtConsigneeAdd2.BackColor = Color.Red
                strErrMsg = strErrMsg & "SHIP TO ADDRESS2 is not entered." & vbCrLf
            ElseIf Not clsEC.DigitsCheck("SHIP TO ADDRESS2", Me.txtConsigneeAdd2.Text) Then
                Me.txtConsigneeAdd2.BackColor = Color.Red
                strErrMsg = strErrMsg & "SHIP TO ADDRESS2 is exceeding the digits. Value: [" & Me.txtConsigneeAdd2.Text & "]" & vbCrLf
            ElseIf clsSystemYSHIP.ShipperUseJPN Then
                If Not clsEC.IsZenkakuCheck(Me.txtConsigneeAdd2.Text) Then
                    Me.txtConsigneeAdd2.BackColor = Color.Red
                    strErrMsg = strErrMsg & "SHIP TO ADDRESS2 includes prohibited characters. Value: [" & Me.txtConsigneeAdd2.Text & "]" & vbCrLf
                End If
            ElseIf clsEC.ValidStringCheck(Me.txtConsigneeAdd2.Text) = False Then
                Me.txtConsigneeAdd2.BackColor = Color.Red
                strErrMsg = strErrMsg & "SHIP TO ADDRESS2 includes prohibited characters. Value: [" & Me.txtConsigneeAdd2.Text & "]" & vbCrLf
            End If

            'Add3 - [2.11]
            If Me.txtConsigneeAdd3.Text <> String.Empty Then
                ' Address3 is optional; the length and character rules apply only when something
                ' is entered.
                If Not clsEC.DigitsCheck("SHIP TO ADDRESS3", Me.txtConsigneeAdd3.Text) Then
                    Me.txtConsigneeAdd3.BackColor = Color.Red
                    strErrMsg = strErrMsg & "SHIP TO ADDRESS3 is exceeding the digits. Value: [" & Me.txtConsigneeAdd3.Text & "]" & vbCrLf
                ElseIf clsSystemYSHIP.ShipperUseJPN Then
                    If Not clsEC.IsZenkakuCheck(Me.txtConsigneeAdd3.Text) Then
                        Me.txtConsigneeAdd3.BackColor = Color.Red
                        strErrMsg = strErrMsg & "SHIP TO ADDRESS3 includes prohibited characters. Value: [" & Me.txtConsigneeAdd3.Text & "]" & vbCrLf
                    End If
                ElseIf clsEC.ValidStringCheck(Me.txtConsigneeAdd3.Text) = False Then
                    Me.txtConsigneeAdd3.BackColor = Color.Red
                    strErrMsg = strErrMsg & "SHIP TO ADDRESS3 includes prohibited characters. Value: [" & Me.txtConsigneeAdd3.Text & "]" & vbCrLf
                End If
            End If

            'Add4 - [2.12]
            If Me.txtConsigneeAdd4.Text <> String.Empty Then
                ' Address4 is optional with the same rules as Address3.
                If Not clsEC.DigitsCheck("SHIP TO ADDRESS4", Me.txtConsigneeAdd4.Text) Then
                    Me.txtConsigneeAdd4.BackColor = Color.Red
                    strErrMsg = strErrMsg & "SHIP TO ADDRESS4 is exceeding the digits. Value: [" & Me.txtConsigneeAdd4.Text & "]" & vbCrLf
                ElseIf clsSystemYSHIP.ShipperUseJPN Then
                    If Not clsEC.IsZenkakuCheck(Me.txtConsigneeAdd4.Text) Then
                        Me.txtConsigneeAdd4.BackColor = Color.Red
                        strErrMsg = strErrMsg & "SHIP TO ADDRESS4 includes prohibited characters. Value: [" & Me.txtConsigneeAdd4.Text & "]" & vbCrLf
                    End If
                ElseIf clsEC.ValidStringCheck(Me.txtConsigneeAdd4.Text) = False Then
                    Me.txtConsigneeAdd4.BackColor = Color.Red
                    strErrMsg = strErrMsg & "SHIP TO ADDRESS4 includes prohibited characters. Value: [" & Me.txtConsigneeAdd4.Text & "]" & vbCrLf
                End If
            End If
            'V7c
            'Email - UC20170418

            'Consignee Email address
            If Me.cmbEmail.SelectedIndex = 2 Then
                ' Email becomes mandatory with the third email option (index 2). The format checks
                ' below apply to any non-empty address, whichever option is chosen.
                If Me.txtConsigneeEmail.Text = String.Empty Then
                    Me.txtConsigneeEmail.BackColor = Color.Red
                    strErrMsg = strErrMsg & "SHIP TO EMAIL is not entered." & vbCrLf
                End If
            End If

            'EditER003
            'Add Error check of email like billing address
            If Me.txtConsigneeEmail.Text <> String.Empty Then
                ' Length is tested before characters, so an over-long address reports only the
                ' length problem.
                If Not clsEC.DigitsCheck("SHIP TO EMAIL", Me.txtConsigneeEmail.Text) Then
                    Me.txtConsigneeEmail.BackColor = Color.Red
                    strErrMsg = strErrMsg & "SHIP TO EMAIL is exceeding the digits. Value: [" & Me.txtConsigneeEmail.Text & "]" & vbCrLf
                ElseIf clsEC.ValidStringCheck(Me.txtConsigneeEmail.Text) = False Then
                    Me.txtConsigneeEmail.BackColor = Color.Red
                    strErrMsg = strErrMsg & "SHIP TO EMAIL includes prohibited characters. Value: [" & Me.txtConsigneeEmail.Text & "]" & vbCrLf
                End If
            End If
            'End Edit ER003

            'KanaNAME - [2.6]
            If clsSystemYSHIP.ShipperUseJPN Then
                ' Kana is required only when ShipperUseJPN is set; otherwise the field is not
                ' examined at all.
                If Me.txtConsigneeKanaName.Text = String.Empty Then
                    Me.txtConsigneeKanaName.BackColor = Color.Red
                    strErrMsg = strErrMsg & "KATAKANA is not entered." & vbCrLf
                Else
                    'Change - UC20170413
                    Me.txtConsigneeKanaName.Text = Me.txtConsigneeKanaName.Text.Replace("　", " ")
                    ' Full-width spaces were just converted to half-width in the control itself.
                    ' The length and katakana checks therefore see the converted text, and the
                    ' user sees it too.
                    If Not clsEC.DigitsCheck("KATAKANA", Me.txtConsigneeKanaName.Text) Then
                        Me.txtConsigneeKanaName.BackColor = Color.Red
                        strErrMsg = strErrMsg & "KATAKANA is exceeding the digits. Value: [" & Me.txtConsigneeKanaName.Text & "]" & vbCrLf
                    ElseIf Not clsEC.IsZenkakuKatakanaCheck(Me.txtConsigneeKanaName.Text) Then
                        Me.txtConsigneeKanaName.BackColor = Color.Red
                        strErrMsg = strErrMsg & "KATAKANA is not entered by Zenkaku Katakana/Alphabet with one more space. Value: [" & Me.txtConsigneeKanaName.Text & "]" & vbCrLf
                    End If
                End If
            End If

            'Weight Unit - [2.14]
            If Me.cmbWTUnit.Text = String.Empty Then
                Me.cmbWTUnit.BackColor = Color.Red
                strErrMsg = strErrMsg & "WEIGHT UNIT is not entered." & vbCrLf
            End If

            'PACKAGE :[4.1]
            If Me.dgvPackage.RowCount = 0 Then
                ' An empty grid is one error. Otherwise the grid contents are not re-validated
                ' here, and a cell whose style is already red is taken as invalid.
                strErrMsg = strErrMsg & " No package information. Please enter more than 1 lines of package information." & vbCrLf
            Else
                Dim row As Integer
                Dim col As Integer
                ' Exit For leaves only the column loop, so each bad row adds one message however
                ' many of its cells are red, and scanning continues with the next row.
                For row = 0 To Me.dgvPackage.RowCount - 1

                    For col = 0 To Me.dgvPackage.ColumnCount - 1

                        If Me.dgvPackage.Rows(row).Cells(col).Style.BackColor = Color.Red Then
                            ' An empty Cells(1) is shown as an empty name in the message.
                            strErrMsg = strErrMsg & "(PACKAGE) " & Convert.ToString(Me.dgvPackage.Rows(row).Cells(1).Value) & " is not entered with accurate data." & vbCrLf
                            Exit For
                        End If
                    Next
                Next
            End If

            'ITEM :[5.1]
            If Me.dgvItem.Rows.Count = 0 Then
                ' An empty item grid is one error.
                strErrMsg = strErrMsg & " No item information. Please enter more than 1 lines of item information." & vbCrLf
            Else
                Dim row As Integer
                Dim col As Integer
                ' Same red-cell scan as the package grid, using column 1 of the item grid as the
                ' row label, with one message per bad row.
                For row = 0 To Me.dgvItem.Rows.Count - 1

                    For col = 0 To Me.dgvItem.ColumnCount - 1
                        If Me.dgvItem.Rows(row).Cells(col).Style.BackColor = Color.Red Then
                            strErrMsg = strErrMsg & "(ITEM) " & Convert.ToString(Me.dgvItem.Rows(row).Cells(1).Value) & " is not entered with accurate data." & vbCrLf
                            Exit For
                        End If
                    Next
                Next
            End If

        Catch ex As Exception
            ' An exception ends the remaining checks and is shown and logged with the workstation
            ' ID. Messages collected before it are still displayed below.
            MsgBox(ex.Message)
            Call WriteErrorLog("frmShipmentInput", "ErrorCheck", 0, YSHIPDB_Common.DBCONN.gCheckNull(ex.Message), YSHIPDB_Common.DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, sUpdateID, objYsDB)
        Finally
            If Not objYsDB Is Nothing Then
                ' Runs whether or not a check threw, so the connection is released before the
                ' message box appears.
                objYsDB.Disconnect()
            End If
            objYsDB = Nothing
        End Try

        ' All messages go out in one dialog, one line per failure.
        If Not strErrMsg = "" Then
            Call MessageBox.Show(strErrMsg, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ErrorCheck = False
        End If

    End Function

    ''' <summary>
    ''' Open a read-only recordset for a query with positional parameters
    ''' </summary>
    Private Function OpenParameterizedRecordset(ByVal objConn As Connection, ByRef objRS As Recordset, ByVal strSQL As String, ByVal ParamArray values() As Object) As Boolean
        ' Builds an ADO Command with unnamed positional parameters. Each value becomes an
        ' adVarWChar input in the order given, matching the ? markers left to right.
        Try
            Dim cmd As New Command
            cmd.ActiveConnection = objConn
            cmd.CommandText = strSQL
            cmd.CommandType = CommandTypeEnum.adCmdText
            For Each v As Object In values
                ' Convert.ToString turns Nothing into an empty string. Math.Max keeps the declared
                ' size at least 1, so an empty value is sent as a size-1 parameter holding an
                ' empty string.
                Dim strValue As String = Convert.ToString(v)
                cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, strValue.Length), strValue))
            Next
            objRS = New Recordset
            ' A client-side, static, read-only cursor gives the caller a snapshot on which the
            ' BOF/EOF tests and MoveFirst work.
            objRS.CursorLocation = CursorLocationEnum.adUseClient
            objRS.Open(cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
            Return True
        Catch
            ' Any failure, in binding or in the query, comes back only as False, which the caller
            ' turns into a could-not-check message. objRS may then hold an unopened recordset or
            ' whatever it held before.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Load Currency
    ''' </summary>
    Private Sub LoadCombo()
        ' Fills cmbCurrency from CurrencyT in code order, using each code as both display text and
        ' value.
        Dim bolret As Boolean = False
        Dim objRS As Recordset = Nothing
        Dim objYsDB As New YSHIPDB_Common.YSHIPDB(True)
        Dim dicCurrency As New Dictionary(Of String, String)
        Dim strSQL As String
        Dim strText As String = ""
        Try
            bolret = objYsDB.ConnectLocalDB

            'Currency
            strSQL = "SELECT CurrencyCode from CurrencyT Order By CurrencyCode"
            ' If the query returns no rows, the combo's existing data source is left as it was.
            If YSHIPDB_Common.DBCONN.gADOMakeRecordset(objYsDB.cDB, objRS, strSQL, False, False) = True Then
                With objRS
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        Do Until .EOF
                            strText = YSHIPDB_Common.DBCONN.gCheckNull(.Fields("CurrencyCode"))
                            ' Dictionary.Add throws on a repeated code; the exception reaches the
                            ' Catch below, is logged and is rethrown to the caller.
                            dicCurrency.Add(strText, strText)
                            .MoveNext()
                        Loop
                        ' Binding a dictionary through BindingSource exposes each entry as a
                        ' KeyValuePair, hence the Key and Value member names.
                        Me.cmbCurrency.DataSource = New BindingSource(dicCurrency, Nothing)
                        Me.cmbCurrency.DisplayMember = "Value"
                        Me.cmbCurrency.ValueMember = "Key"
                    End If
                    .Close()
                End With
            End If

        Catch ex As Exception
            ' Unlike ErrorCheck, this logs and rethrows instead of showing a message, so the
            ' caller decides how a failed load is handled; Finally still disconnects.
            Call WriteErrorLog("frmShipmentInput", "LoadCombo", 1, ex.Message, YSHIPDB_Common.DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
            Throw
        Finally
            If Not objYsDB Is Nothing Then
                objYsDB.Disconnect()
            End If
            objYsDB = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Display reset background if textbox not empty
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <Remark>This event display background color</Remark>
    Private Sub txtConsigneeEmail_TextChanged(sender As Object, e As EventArgs) Handles txtConsigneeEmail.TextChanged
        ' Gives immediate feedback with the same character rule ErrorCheck applies to the email,
        ' but no length test. An emptied box keeps whatever color it last had.
        If txtConsigneeEmail.Text <> String.Empty Then
            If Not clsEC.ValidStringCheck(txtConsigneeEmail.Text) Then
                txtConsigneeEmail.BackColor = Color.Red
            Else
                txtConsigneeEmail.BackColor = Color.White
            End If
        End If
    End Sub

End Class

Public Class frmPackageEntry
    ''' <summary>
    ''' Shared validator whose string, numeric and decimal-precision checks are used by the OK
    ''' handler.
    ''' </summary>
    Dim clsEC As New clsErrorCheck
    ''' <summary>
    ''' Package IDs that already exist; the caller fills this through PkgNo, and OK rejects any ID
    ''' typed here that is in this list.
    ''' </summary>
    Dim strPkgNo As New List(Of String)
    ''' <summary>
    ''' When True, Load treats the form as adding a new package, and FormerPage is ignored.
    ''' </summary>
    Dim blnAddPck As Boolean
    ''' <summary>
    ''' These three flags are set by the caller before the form is shown; Load reads them only when
    ''' FormerPage is 1, to paint the matching box red.
    ''' </summary>
    Dim blnGWTIsRed As Boolean
    Dim blnVWTIsRed As Boolean
    Dim blnHCIsRed As Boolean

    Public Property PkgNo() As List(Of String)
        Get
            Return Me.strPkgNo
        End Get
        Set(ByVal value As List(Of String))
            Me.strPkgNo = value
        End Set
    End Property

    Public Property AddPck() As Boolean
        Get
            Return Me.blnAddPck
        End Get
        Set(ByVal value As Boolean)
            Me.blnAddPck = value
        End Set
    End Property

    Public Property GWTIsRed() As Boolean
        Get
            Return Me.blnGWTIsRed
        End Get
        Set(ByVal value As Boolean)
            Me.blnGWTIsRed = value
        End Set
    End Property

    Public Property VWTIsRed() As Boolean
        Get
            Return Me.blnVWTIsRed
        End Get
        Set(ByVal value As Boolean)
            Me.blnVWTIsRed = value
        End Set
    End Property


    Public Property HCIsRed() As Boolean
        Get
            Return Me.blnHCIsRed
        End Get
        Set(ByVal value As Boolean)
            Me.blnHCIsRed = value
        End Set
    End Property

    Private Sub frmPackageEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Reuses the menu form's icon through its default instance.
        Icon = frmMenu.Icon

        gAssignTxtBoxToClass(Me)

        txtPrint.ReadOnly = True
        txtTransmit.ReadOnly = True

        ' Package Input
        If blnAddPck Then
            txtPkgID.ReadOnly = False
            txtPrint.Text = "NOT PRINTED"
            txtTransmit.Text = "NOT TRANSMITTED"
        Else
            ' Any FormerPage value other than 1, 2 or 3 leaves every box in its designer state.
            Select Case clsSystemYSHIP.FormerPage
                ' Shipment Input locks both the ID and the tracking number, and shows earlier
                ' weight or H/C problems passed in by the caller.
                Case 1 ' Shipment Input
                    txtPkgID.ReadOnly = True
                    txtPkgID.Enabled = False
                    txtTrackingNo.ReadOnly = True
                    txtTrackingNo.Enabled = False
                    If blnGWTIsRed Then
                        txtPkgGWT.BackColor = Color.Red
                    End If
                    If blnVWTIsRed Then
                        txtPkgVWT.BackColor = Color.Red
                    End If
                    If blnHCIsRed Then
                        txtHC.BackColor = Color.Red
                    End If
                Case 2 '2000 Package Detail
                    txtPkgID.ReadOnly = True
                    txtPkgID.Enabled = False
                Case 3 ' 3000 Package Detail
                    txtPkgID.ReadOnly = False
            End Select
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strMsg As String = ""
        ' Resets all highlighted boxes first, so that only the errors found on this click stay
        ' red.
        txtPkgID.BackColor = Color.White
        txtPkgGWT.BackColor = Color.White
        txtPkgVWT.BackColor = Color.White
        txtHC.BackColor = Color.White

        ' The ID is checked only when the form was opened from a detail page. Blank,
        ' prohibited-character and duplicate tests are exclusive, so at most one ID message is
        ' added.
        If clsSystemYSHIP.FormerPage = 2 Or clsSystemYSHIP.FormerPage = 3 Then
            If txtPkgID.Text = String.Empty Then
                txtPkgID.BackColor = Color.Red
                strMsg = "PACKAGE ID is not entered." & vbNewLine
            Else
                If Not clsEC.ValidStringCheck(txtPkgID.Text) Then
                    ' invalid string check : NG
                    txtPkgID.BackColor = Color.Red
                    strMsg = strMsg & "PACKAGE ID includes prohibited characters. Value: [" & txtPkgID.Text & "]" & vbNewLine
                Else
                    ' invalid string check : OK
                    If strPkgNo.Contains(txtPkgID.Text) Then
                        txtPkgID.BackColor = Color.Red
                        strMsg = strMsg & "The selected package already exists. Value:[" & txtPkgID.Text & "]" & vbNewLine
                    End If
                End If
            End If
        End If

        ' Val reads leading numeric text and gives 0 for non-numeric input. For example, "abc" in
        ' both boxes gives this message, and the numeric checks below are skipped.
        If Val(txtPkgGWT.Text) = 0 And Val(txtPkgVWT.Text) = 0 Then
            ' must have
            txtPkgGWT.BackColor = Color.Red
            strMsg = strMsg & "Please enter PACKAGE GWT or PACKAGE VWT." & vbNewLine
        End If

        ' Only a non-zero weight is checked. The dot is removed before the digit test, so "12.5"
        ' is tested as "125", and the decimal check then limits it to 5 integer and 1 fraction
        ' digits.
        If Val(txtPkgGWT.Text) <> 0 Then
            ' IsNumberCheck
            If Not clsEC.IsNumberCheck(txtPkgGWT.Text.Replace(".", "")) Then
                txtPkgGWT.BackColor = Color.Red
                strMsg = strMsg & "PACKAGE GWT is not entered by numbers. Value: [" & txtPkgGWT.Text & "]" & vbNewLine
            Else
                ' ValidDecimalCheck
                If Not clsEC.ValidDecimalCheck(txtPkgGWT.Text, 5, 1) Then
                    txtPkgGWT.BackColor = Color.Red
                    strMsg = strMsg & "PACKAGE GWT is not entered correctly. Value: [" & txtPkgGWT.Text & "]" & vbNewLine
                End If
            End If
        End If
        ' Same two-stage check as GWT, with the same 5 integer and 1 fraction digit limits.
        If Val(txtPkgVWT.Text) <> 0 Then
            ' IsNumberCheck
            If Not clsEC.IsNumberCheck(txtPkgVWT.Text.Replace(".", "")) Then
                txtPkgVWT.BackColor = Color.Red
                strMsg = strMsg & "PACKAGE VWT is not entered by numbers. Value: [" & txtPkgVWT.Text & "]" & vbNewLine
            Else
                ' ValidDecimalCheck
                If Not clsEC.ValidDecimalCheck(txtPkgVWT.Text, 5, 1) Then
                    txtPkgVWT.BackColor = Color.Red
                    strMsg = strMsg & "PACKAGE VWT is not entered correctly. Value: [" & txtPkgVWT.Text & "]" & vbNewLine
                End If
            End If
        End If

        ' "0.00" and blank both mean that no H/C was entered, matching the default the Leave
        ' handler writes. Otherwise H/C allows 10 integer and 2 fraction digits.
        If txtHC.Text <> "0.00" And Not txtHC.Text = String.Empty Then
            If Not clsEC.IsNumberCheck(txtHC.Text.Replace(".", "")) Then
                txtHC.BackColor = Color.Red
                strMsg = strMsg & "H/C is not entered by numbers. Value: [" & txtHC.Text & "]" & vbNewLine
            Else
                If Not clsEC.ValidDecimalCheck(txtHC.Text, 10, 2) Then
                    txtHC.BackColor = Color.Red
                    strMsg = strMsg & "H/C is not entered correctly. Value: [" & txtHC.Text & "]" & vbNewLine
                End If
            End If
        End If

        ' All messages are collected and shown in one box. The form stays open until every check
        ' passes.
        If strMsg <> "" Then
            MessageBox.Show(strMsg, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' On success the form closes and the shipment input form's default instance is shown.
            btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
            frmShipmentInput.Show()
        End If
     
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Closes without any validation and without opening another form.
        Close()
    End Sub

    Private Sub frmPackageEntry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    '''<summary>
    ''' PKG GWT Leave Event
    '''</summary>
    Private Sub txtPkgGWT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPkgGWT.Leave
        ' A blank weight becomes "0.0", so the OK handler's Val test reads it as not entered.
        If Trim(txtPkgGWT.Text.ToString()) = "" Then
            txtPkgGWT.Text = "0.0"
            Exit Sub
        End If
        ' A value that the shared numeric helper turns into 0 is also reset to "0.0" and not
        ' formatted.
        If YSHIPDB_Common.DBCONN.gCheckNullNumeric(txtPkgGWT.Text.ToString()) = 0 Then
            txtPkgGWT.Text = "0.0"
            Exit Sub
        End If
        ' Text is a property passed ByRef, so VB copies the formatted string back into the box
        ' after the call.
        SetValueFormat(txtPkgGWT.Text, 5, 1, "txtPkgGWT")
    End Sub

    '''<summary>
    ''' PKG VWT Leave Event
    '''</summary>
    Private Sub txtPkgVWT_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPkgVWT.Leave
        ' Same defaulting as GWT: blank or zero becomes "0.0", and any other value is formatted to
        ' 5 integer and 1 fraction digit.
        If Trim(txtPkgVWT.Text.ToString()) = "" Then
            txtPkgVWT.Text = "0.0"
            Exit Sub
        End If
        If YSHIPDB_Common.DBCONN.gCheckNullNumeric(txtPkgVWT.Text.ToString()) = 0 Then
            txtPkgVWT.Text = "0.0"
            Exit Sub
        End If
        SetValueFormat(txtPkgVWT.Text, 5, 1, "txtPkgVWT")
    End Sub

    '''<summary>
    ''' txtHC Leave Event
    '''</summary>
    Private Sub txtHC_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHC.Leave
        ' H/C uses two decimals, so its default is "0.00", which the OK handler treats as not
        ' entered.
        If Trim(txtHC.Text.ToString()) = "" Then
            txtHC.Text = "0.00"
            Exit Sub
        End If
        If YSHIPDB_Common.DBCONN.gCheckNullNumeric(txtHC.Text.ToString()) = 0 Then
            txtHC.Text = "0.00"
            Exit Sub
        End If
        SetValueFormat(txtHC.Text, 10, 2, "txtHC")
    End Sub

    '''<summary>
    ''' Form Value Setting
    '''</summary>
    Public Sub SetValueFormat(ByRef strVal As String, ByVal intInteger As Integer, ByVal intDecimal As Integer, ByVal strTxtBoxName As String, Optional ByRef blnError As Boolean = False)

        ' The value is split at the first dot. For example, "123.45" gives i=3, a fraction length
        ' of 2 and an integer length of 6-2-1=3. "12345" has no dot, so its integer length is 5.
        Dim i As Integer = strVal.IndexOf(".")
        Dim intLenOfValueDecimal As Integer
        Dim intLenOfValueInteger As Integer

        If i <> -1 Then
            intLenOfValueDecimal = strVal.Substring(i + 1).Length
            intLenOfValueInteger = strVal.Length - intLenOfValueDecimal - 1
        Else
            intLenOfValueDecimal = 0
            intLenOfValueInteger = strVal.Length
        End If

        ' check invalid length
        If intLenOfValueInteger > intInteger Then
            ' For the three boxes on this form, an over-long value turns the box red, takes focus
            ' and is left unformatted. "txtItemValue" has no box here, so it reports the error
            ' only through blnError.
            Select Case strTxtBoxName
                Case "txtPkgGWT"
                    MessageBox.Show("Over maximum digits. Please input (Integer Part : 5  Fraction Part : 1)", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPkgGWT.BackColor = Color.Red
                    txtPkgGWT.Focus()
                    Exit Sub
                Case "txtPkgVWT"
                    MessageBox.Show("Over maximum digits. Please input (Integer Part : 5  Fraction Part : 1)", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPkgVWT.BackColor = Color.Red
                    txtPkgVWT.Focus()
                    Exit Sub
                Case "txtHC"
                    MessageBox.Show("Over maximum digits. Please input (Integer Part : 10  Fraction Part : 2)", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHC.BackColor = Color.Red
                    txtHC.Focus()
                    Exit Sub
                Case "txtItemValue"
                    MessageBox.Show("Over maximum digits. Please input (Integer Part : 10  Fraction Part : 2)", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    blnError = True
                    Exit Sub
            End Select
        End If

        ' The length check passed, so any red from an earlier Leave on this box is cleared.
        If strTxtBoxName = "txtPkgGWT" Then
            txtPkgGWT.BackColor = Color.White
        End If
        If strTxtBoxName = "txtPkgVWT" Then
            txtPkgVWT.BackColor = Color.White
        End If
        If strTxtBoxName = "txtHC" Then
            txtHC.BackColor = Color.White
        End If

        If strTxtBoxName = "txtPkgGWT" Or strTxtBoxName = "txtPkgVWT" Then
            ' The Integer is compared against string literals, which VB converts. Weights get one
            ' decimal, so "12.34" has integer length 2 and becomes Format(12.34, "##0.0") =
            ' "12.3".
            Select Case intLenOfValueInteger

                ' A leading minus sign counts toward the integer length. A value like ".5" has
                ' integer length 0, matches no case and is left unchanged.
                Case "1"
                    strVal = Format(CDbl(strVal), "#0.0")
                Case "2"
                    strVal = Format(CDbl(strVal), "##0.0")
                Case "3"
                    strVal = Format(CDbl(strVal), "###0.0")
                Case "4"
                    strVal = Format(CDbl(strVal), "####0.0")
                Case "5"
                    strVal = Format(CDbl(strVal), "#####0.0")

            End Select
        ElseIf strTxtBoxName = "txtHC" Or strTxtBoxName = "txtItemValue" Then
            ' H/C and item values get two decimals. For example, "7" has integer length 1 and
            ' becomes "7.00", and "1234.567" becomes "1234.57".
            Select Case intLenOfValueInteger
                Case "1"
                    strVal = Format(CDbl(strVal), "#0.00")
                Case "2"
                    strVal = Format(CDbl(strVal), "##0.00")
                Case "3"
                    strVal = Format(CDbl(strVal), "###0.00")
                Case "4"
                    strVal = Format(CDbl(strVal), "####0.00")
                Case "5"
                    strVal = Format(CDbl(strVal), "#####0.00")
                Case "6"
                    strVal = Format(CDbl(strVal), "######0.00")
                Case "7"
                    strVal = Format(CDbl(strVal), "#######0.00")
                Case "8"
                    strVal = Format(CDbl(strVal), "########0.00")
                Case "9"
                    strVal = Format(CDbl(strVal), "#########0.00")
                Case "10"
                    strVal = Format(CDbl(strVal), "##########0.00")
            End Select
        End If

    End Sub

End Class

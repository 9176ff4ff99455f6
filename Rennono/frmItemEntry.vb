' Collects and checks one item line (code, name, unit value, unit of measure, pieces, origin) for
' a product ID and goes back to the shipment input form once every check passes. The caller sets
' ItemCD and the IsRed flags before the form loads, and Load reads clsSystemYSHIP.FormerPage to
' decide whether the item code can be edited. Leaving the code box looks the code up in ItemT for
' the current shipper and fills the other fields. Leaving the value or pieces box recalculates the
' total. btnOK_Click runs every check, opens a local database connection only for the origin
' check, and closes only when no message has built up.
Imports YSHIPDB_Common

Public Class frmItemEntry
    ''' <summary>
    ''' Error-check helper used for every field check in btnOK_Click.
    ''' </summary>
    Private clsEC As New clsErrorCheck() 'クラス変数
    ''' <summary>
    ''' Keys already in use, each formed by joining the product ID and the item code; for example
    ''' product "P1" and code "A01" give "P1A01", and btnOK_Click rejects a new entry whose joined
    ''' key is already in this list.
    ''' </summary>
    Private strItemCD As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Set by the caller before the form loads and read only in Load when FormerPage is 1, to mark
    ''' fields that an earlier package-item check found incomplete.
    ''' </summary>
    Private blnItemNameIsRed As Boolean
    Private blnItemValueIsRed As Boolean
    Private blnUMIsRed As Boolean
    Private blnPcsIsRed As Boolean
    Private blnOriginIsRed As Boolean
    ''' <summary>
    ''' Last item code that returned a row from ItemT; txtItemCode_Leave skips the query while the
    ''' code still matches, so later edits to the filled fields are not overwritten. It is only set
    ''' when a row is found, so a code with no match is queried again on every leave.
    ''' </summary>
    Private strSearchWord As String = ""

    ''' <summary>
    ''' Exposes the list object itself, so a list the caller assigns here is the one the duplicate
    ''' check reads.
    ''' </summary>
    Public Property ItemCD As List(Of String)
        Get
            Return strItemCD
        End Get
        Set(value As List(Of String))
            strItemCD = value
        End Set
    End Property

    ''' <summary>
    ''' This flag and the four that follow are plain pass-throughs to the fields read in Load.
    ''' </summary>
    Public Property ItemNameIsRed As Boolean
        Get
            Return blnItemNameIsRed
        End Get
        Set(value As Boolean)
            blnItemNameIsRed = value
        End Set
    End Property

    Public Property ItemValueIsRed As Boolean
        Get
            Return blnItemValueIsRed
        End Get
        Set(value As Boolean)
            blnItemValueIsRed = value
        End Set
    End Property

    Public Property UMIsRed As Boolean
        Get
            Return blnUMIsRed
        End Get
        Set(value As Boolean)
            blnUMIsRed = value
        End Set
    End Property

    Public Property PcsIsRed As Boolean
        Get
            Return blnPcsIsRed
        End Get
        Set(value As Boolean)
            blnPcsIsRed = value
        End Set
    End Property

    Public Property OriginIsRed As Boolean
        Get
            Return blnOriginIsRed
        End Get
        Set(value As Boolean)
            blnOriginIsRed = value
        End Set
    End Property
    Private Sub frmItemEntry_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    Private Sub frmItemEntry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'フォームのアイコンをメニューフォームのものに設定
        Me.Icon = frmMenu.Icon

        'Load時に背景色、前景色を設定する
        Call gAssignTxtBoxToClass(Me)

        ' Cases 2 and 3 make the code editable, and any other value leaves the controls as the
        ' designer set them.
        Select Case clsSystemYSHIP.FormerPage

            ' An existing item is being edited, so the code and its search button are locked and
            ' only the flagged fields are painted red.
            Case 1
                txtItemCode.ReadOnly = True
                txtItemCode.Enabled = False
                btnSearchItem.Enabled = False

                'Package - Item の入力不足のチェックを反映
                If blnItemNameIsRed = True Then
                    txtItemName.BackColor = Color.Red
                End If
                If blnItemValueIsRed = True Then
                    txtItemValue.BackColor = Color.Red
                End If
                If blnUMIsRed = True Then
                    txtUtMeasure.BackColor = Color.Red
                End If

                If blnPcsIsRed = True Then
                    txtPcs.BackColor = Color.Red
                End If

                If blnOriginIsRed = True Then
                    txtOrigin.BackColor = Color.Red
                End If

            Case 2
                txtItemCode.ReadOnly = False
            Case 3
                txtItemCode.ReadOnly = False
        End Select

    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

    Private Sub frmItemEntry_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing


    End Sub

    ''' <summary>
    ''' Every check runs even after an earlier one fails, so one message box lists all problems and
    ''' each failing box turns red; the first failure in a field stops the later checks for that
    ''' field.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        'MsgBoxの初期化
        Dim strMsg As String = ""
        Dim objYSHIPDB As YSHIPDB_Common.YSHIPDB
        ' Created here, but it connects only inside the origin branch, and its Finally block
        ' releases it.
        objYSHIPDB = New YSHIPDB_Common.YSHIPDB(True)
        Dim strSQL As String
        Dim strTempWS As String

        strSQL = ""
        strTempWS = ""
        '入力値のバックカラーをクリア
        txtItemCode.BackColor = System.Drawing.Color.White
        txtItemName.BackColor = System.Drawing.Color.White
        txtItemValue.BackColor = System.Drawing.Color.White
        txtUtMeasure.BackColor = System.Drawing.Color.White
        txtPcs.BackColor = System.Drawing.Color.White
        txtOrigin.BackColor = System.Drawing.Color.White

        'Package IDのチェック
        If DBCONN.gCheckNull(cmbProductID.Text) = "" Then
            ' A missing product ID adds a message but marks no box, because the combo box is not
            ' recoloured.
            strMsg = "Product ID is not entered." & vbCrLf
        End If


        'ITEM CODE
        If clsSystemYSHIP.FormerPage = 2 Or clsSystemYSHIP.FormerPage = 3 Then


            'BLANKチェック
            If txtItemCode.Text = String.Empty Then
                ' The code is checked only for FormerPage 2 or 3, since case 1 fixes it. The
                ' checks go in order: blank, then bad characters, then duplicate.
                txtItemCode.BackColor = System.Drawing.Color.Red
                strMsg = strMsg & "ITEM CODE is not entered." & vbCrLf

            ElseIf Not clsEC.ValidStringCheck(txtItemCode.Text) Then
                txtItemCode.BackColor = System.Drawing.Color.Red
                strMsg = strMsg & "ITEM CODE includes prohibited characters. Value: [" & txtItemCode.Text & "]" & vbCrLf

                '重複チェック
            ElseIf strItemCD.Contains(gCheckNull(cmbProductID.Text) & gCheckNull(txtItemCode.Text)) Then
                ' Uses the same product ID plus code key format as ItemCD.
                txtItemCode.BackColor = System.Drawing.Color.Red
                strMsg = strMsg & "The selected item already exists. Value:[" & txtItemCode.Text & "]" & vbCrLf


            End If
        End If
        'ITEM NAME
        'BLANKチェック
        If txtItemName.Text = String.Empty Then
            ' A blank name is reported, and only a non-blank name is checked for bad characters.
            txtItemName.BackColor = System.Drawing.Color.Red
            strMsg += "ITEM NAME is not entered." & vbCrLf

        ElseIf Not clsEC.ValidStringCheck(txtItemName.Text) Then
            txtItemName.BackColor = System.Drawing.Color.Red
            strMsg = strMsg & "ITEM NAME includes prohibited characters. Value: [" & txtItemName.Text & "]" & vbCrLf

        End If

        'ITEM VALUE
        'Not Null, Not 0チェック
        If Val(txtItemValue.Text) <> 0 Then
            'NumericCheck
            If Not clsEC.IsNumberCheck(txtItemValue.Text.Replace(".", "")) Then
                ' Val reads only a leading numeric prefix, so "abc" gives 0 and falls to the "is
                ' 0" branch, and the "0.00" set on leave is also reported as 0. Dots are removed
                ' before the digit test, so "12.50" is tested as "1250".
                txtItemValue.BackColor = System.Drawing.Color.Red
                strMsg = strMsg & "ITEM VALUE is not entered by numbers. Value: [" & txtItemValue.Text & "]" & vbCrLf
            ElseIf Not clsEC.ValidDecimalCheck(txtItemValue.Text, 10, 2) Then
                ' Checked with the same 10 and 2 limits that txtItemValue_Leave passes to
                ' SetValueFormat.
                txtItemValue.BackColor = System.Drawing.Color.Red
                strMsg = strMsg & "ITEM VALUE is not entered correctly. Value: [" & txtItemValue.Text & "]" & vbCrLf
            End If
        Else
            txtItemValue.BackColor = System.Drawing.Color.Red
            strMsg = strMsg & "ITEM VALUE is 0." & vbCrLf
        End If

        'UNIT MEASURE
        'Null Check
        If txtUtMeasure.Text <> String.Empty Then
            'MaxLengthAvailableCheck
            If Not clsEC.DigitsCheck("UNIT MEASURE", txtUtMeasure.Text) Then
                ' DigitsCheck looks up the length rule by the field label, and the character check
                ' runs only when the length passes.
                txtUtMeasure.BackColor = System.Drawing.Color.Red
                strMsg = strMsg & "UNIT MEASURE is exceeding the digits. Value: [" & txtUtMeasure.Text & "]" & vbCrLf
            ElseIf Not clsEC.ValidStringCheck(txtUtMeasure.Text) Then
                txtUtMeasure.BackColor = System.Drawing.Color.Red
                strMsg = strMsg & "UNIT MEASURE includes prohibited characters. Value: [" & txtUtMeasure.Text & "]" & vbCrLf
            End If
        Else
            txtUtMeasure.BackColor = System.Drawing.Color.Red
            strMsg = strMsg & "UNIT MEASURE is not entered." & vbCrLf
        End If

        'PCS
        If Val(txtPcs.Text) <> 0 Then
            'NumericCheck
            If Not clsEC.IsNumberCheck(txtPcs.Text.Replace(".", "")) Then
                ' Same pattern as the value check, with limits 4 and 0 on the second check, which
                ' its message reports as a 4-digit maximum.
                txtPcs.BackColor = System.Drawing.Color.Red
                strMsg = strMsg & "PCS is not entered by numbers. Value: [" & txtPcs.Text & "]" & vbCrLf
            ElseIf Not clsEC.ValidDecimalCheck(txtPcs.Text, 4, 0) Then
                txtPcs.BackColor = System.Drawing.Color.Red
                strMsg = strMsg & "PCSOver maximum digits. (Maximum digits: 4)[" & txtPcs.Text & "]" & vbCrLf
            End If
        Else
            ' Zero, blank or non-numeric text all land here, and the message always shows [0]
            ' whatever was typed.
            txtPcs.BackColor = System.Drawing.Color.Red
            strMsg = strMsg & "For PCS please enter greater than 1. Value: [0]" & vbCrLf
        End If


        'ORIGIN NAME
        'BLANKチェック
        If txtOrigin.Text <> String.Empty Then
            '2020/02/01 修正 Sta
            Try
                ' The connection opens only for a non-blank origin, because ValidOrignCheck is
                ' given the open connection cDB.
                objYSHIPDB.ConnectLocalDB()
                '2020/02/01 修正 End

                'ValidOrigin
                If Not clsEC.ValidOrignCheck(txtOrigin.Text, objYSHIPDB.cDB) Then
                    txtOrigin.BackColor = System.Drawing.Color.Red
                    strMsg = strMsg & "ORIGIN is not entered correctly. Value: [" & txtOrigin.Text & "]" & vbCrLf
                End If
                '2020/02/01 修正 Sta
            Catch ex As Exception
                ' A database error is shown and logged and added to strMsg, so the form stays
                ' open.
                MsgBox(ex.Message)
                ' A database failure marks the origin red and adds a message, so OK does not close
                ' the form on an unchecked origin.
                txtOrigin.BackColor = System.Drawing.Color.Red
                strMsg = strMsg & "ORIGIN could not be checked. Value: [" & txtOrigin.Text & "]" & vbCrLf
                ' The log call receives objYSHIPDB before Finally disconnects it.
                Call WriteErrorLog("frmItemEntry", "btnOK_Click", 2, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strTempWS, objYSHIPDB)
            Finally
                ' Disconnects whether or not the check succeeded; with a blank origin the object
                ' is never connected and this block does not run.
                If objYSHIPDB IsNot Nothing Then
                    objYSHIPDB.Disconnect()
                End If
                objYSHIPDB = Nothing
            End Try
            '2020/02/01 修正 End
        Else
            txtOrigin.BackColor = System.Drawing.Color.Red
            strMsg += "ORIGIN is not entered." & vbCrLf
        End If

        ' Any message at all keeps the form open.
        If strMsg <> "" Then
            MessageBox.Show(strMsg, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' The OK result is set before Close, and then the shipment input form is shown.
            btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
            frmShipmentInput.Show()
        End If

    End Sub

    Private Sub txtItemValue_Leave(sender As Object, e As EventArgs) Handles txtItemValue.Leave
        ' Blank or zero input becomes "0.00" and the total is left as it was.
        If Trim(txtItemValue.Text.ToString()) = "" Then
            txtItemValue.Text = "0.00"
        ElseIf CDbl(DBCONN.gCheckNullNumeric(txtItemValue.Text.ToString())) = 0 Then
            txtItemValue.Text = "0.00"
        Else

            ' The package entry form is created only to reach SetValueFormat and is never shown
            ' here.
            Dim objPE As New frmPackageEntry
            Dim bolIsOver As Boolean = False

            objPE.SetValueFormat(txtItemValue.Text, 10, 2, "txtItemValue", bolIsOver)
            ' bolIsOver is read after the call; when it is true the box turns red, keeps focus and
            ' the total drops to "0.00".
            If bolIsOver = True Then
                txtItemValue.BackColor = Color.Red
                txtItemValue.Focus()
                txtTotalValue.Text = "0.00"
            Else
                txtItemValue.BackColor = Color.White
                ' Pieces go through CInt, so a fractional count is rounded to even before
                ' multiplying; for example value 12.5 with pieces 3 gives "37.50", and pieces 2.5
                ' becomes 2, giving "25.00".
                txtTotalValue.Text = (CDbl(txtItemValue.Text) * CInt(DBCONN.gCheckNullNumeric(txtPcs.Text))).ToString("0.00")
            End If
        End If
    End Sub

    Private Sub txtPcs_Leave(sender As Object, e As EventArgs) Handles txtPcs.Leave
        ' Uses the same formula as the value leave handler, so the total follows whichever of the
        ' two boxes was left last.
        txtTotalValue.Text = (CDbl(DBCONN.gCheckNullNumeric(txtItemValue.Text)) * CInt(DBCONN.gCheckNullNumeric(txtPcs.Text))).ToString("0.00")
    End Sub

    ''' <summary>
    ''' Opens the item picker modally. On OK it copies cells 2 to 6 of the current row into code,
    ''' name, origin, value and unit, then moves focus to pieces, the one field the picker does not
    ''' fill.
    ''' </summary>
    Private Sub btnSearchItem_Click(sender As Object, e As EventArgs) Handles btnSearchItem.Click
        Dim objItemMasterSelect As frmItemMasterSelect = New frmItemMasterSelect
        Dim result As DialogResult = objItemMasterSelect.ShowDialog(Me)

        If objItemMasterSelect.DialogResult = DialogResult.OK Then
            ' strSearchWord is not updated here, so leaving the code box later runs the ItemT
            ' lookup again.
            txtItemCode.Text = objItemMasterSelect.dgvResult.CurrentRow.Cells(2).Value
            txtItemName.Text = objItemMasterSelect.dgvResult.CurrentRow.Cells(3).Value
            txtOrigin.Text = objItemMasterSelect.dgvResult.CurrentRow.Cells(4).Value
            txtItemValue.Text = objItemMasterSelect.dgvResult.CurrentRow.Cells(5).Value
            txtUtMeasure.Text = objItemMasterSelect.dgvResult.CurrentRow.Cells(6).Value

            txtItemCode.BackColor = Color.White
            txtItemName.BackColor = Color.White
            txtOrigin.BackColor = Color.White
            txtItemValue.BackColor = Color.White
            txtUtMeasure.BackColor = Color.White

            txtPcs.Focus()

        End If
    End Sub

    ''' <summary>
    ''' The origin picker is modal, and on OK cell 1 of the selected row becomes the origin.
    ''' </summary>
    Private Sub btnSearchOrigin_Click(sender As Object, e As EventArgs) Handles btnSearchOrigin.Click
        Dim objOriginMasterSelect As frmOriginMasterSelect = New frmOriginMasterSelect
        Dim result As DialogResult = objOriginMasterSelect.ShowDialog(Me)

        If objOriginMasterSelect.DialogResult = DialogResult.OK Then
            txtOrigin.Text = objOriginMasterSelect.dgvResult.CurrentRow.Cells(1).Value
            btnOK.Focus()
        End If
    End Sub

    '2020/01/09 追加 Sta
    Private Sub txtItemCode_Leave(sender As Object, e As EventArgs) Handles txtItemCode.Leave
        ' A blank code opens the item picker automatically.
        If DBCONN.gCheckNull(txtItemCode.Text) = "" Then
            btnSearchItem_Click(sender, e)
        ElseIf strSearchWord <> txtItemCode.Text Then
            Dim objYSHIPDB As YSHIPDB_Common.YSHIPDB
            objYSHIPDB = New YSHIPDB_Common.YSHIPDB(True)
            Dim rs As ADODB.Recordset = Nothing

            Try
                Dim strSQL As String

                objYSHIPDB.ConnectLocalDB()

                strSQL = " Select ItemNameCH, OriginOfCountryCH, UnitPriceFL, UnitOfMeasureCH  "
                strSQL &= " From ItemT "
                ' The shipper ID is joined into the SQL text, while the item code is bound to the
                ' ? placeholder.
                strSQL = strSQL & " Where ItemCH = ? And ShipperID = " & clsSystemYSHIP.ShipperID

                Dim strItemCode As String = gCheckNull(txtItemCode.Text)
                Dim cmd As New ADODB.Command
                cmd.ActiveConnection = objYSHIPDB.cDB
                cmd.CommandText = strSQL
                cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
                ' The size is the code length, with a floor of 1, since a variable-length ADO
                ' parameter needs a positive size.
                cmd.Parameters.Append(cmd.CreateParameter("ItemCH", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, strItemCode.Length), strItemCode))

                rs = New ADODB.Recordset
                ' A client-side static read-only cursor is enough for reading at most the first
                ' row.
                rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                rs.Open(cmd, Type.Missing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                If rs.State = ADODB.ObjectStateEnum.adStateOpen Then
                    With rs

                        ' When BOF and EOF are both true there is no matching row, so the fields
                        ' and strSearchWord stay unchanged.
                        If Not (.BOF And .EOF) Then
                            .MoveFirst()


                            txtItemName.Text = gCheckNull(.Fields("ItemNameCH"))
                            txtOrigin.Text = gCheckNull(.Fields("OriginOfCountryCH"))
                            txtItemValue.Text = gCheckNullDouble(.Fields("UnitPriceFL"))
                            txtUtMeasure.Text = gCheckNull(.Fields("UnitOfMeasureCH"))

                            Me.txtItemName.BackColor = Color.White
                            Me.txtOrigin.BackColor = Color.White
                            Me.txtItemValue.BackColor = Color.White
                            Me.txtUtMeasure.BackColor = Color.White
                            ' Pieces is also cleared of red here, even though the lookup does not
                            ' fill it.
                            Me.txtPcs.BackColor = Color.White

                            txtPcs.Focus()

                            ' Remembers the matched code so that leaving the box again without a
                            ' change skips the query.
                            strSearchWord = txtItemCode.Text

                        End If
                        .Close()
                    End With


                End If

            Catch ex As Exception
                ' Errors reach the caller as a new Exception that carries only the message, and
                ' Finally still disconnects.
                Throw New Exception(ex.Message)
            Finally
                If objYSHIPDB IsNot Nothing Then
                    objYSHIPDB.Disconnect()
                End If
                objYSHIPDB = Nothing
            End Try
        End If
    End Sub

    Private Sub txtOrigin_Leave(sender As Object, e As EventArgs) Handles txtOrigin.Leave
        ' A blank origin opens the origin picker automatically.
        If DBCONN.gCheckNull(txtOrigin.Text) = "" Then
            btnSearchOrigin_Click(sender, e)
        End If
    End Sub


    '2020/01/09 追加 End

    Private Sub txtItemCode_TextChanged(sender As Object, e As EventArgs) Handles txtItemCode.TextChanged

    End Sub

    ''' <summary>
    ''' PackageテーブルからPackage IDを取得してコンボボックスに追加する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub loadComboBox()

        'Package Dataの検索

        Dim flgRet As Boolean = False
        Dim dicPackageMAll As Dictionary(Of String, String)
        Dim dicPackageM As Dictionary(Of String, String)
        Dim dicProductID As Dictionary(Of String, String)
        Dim intCount As Integer = 0

        Dim strTempWS As String = ""

        dicPackageM = New Dictionary(Of String, String)
        dicPackageMAll = New Dictionary(Of String, String)
        dicProductID = New Dictionary(Of String, String)

        Try
            ' Adds the value in cell 1 of each shipment package row to the product combo box, one
            ' entry per row, so a repeated ID appears more than once. An empty cell makes ToString
            ' throw.
            For Each dr As DataGridViewRow In frmShipmentInput.dgvPackage.Rows
                cmbProductID.Items.Add(dr.Cells(1).Value.ToString)

            Next

        Catch ex As Exception
            ' Logs the error with level 1 and no database object, and then the bare Throw rethrows
            ' the original exception.
            Call WriteErrorLog("frmItemEntry", "loadComboBox", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
            Throw
        End Try
    End Sub
End Class

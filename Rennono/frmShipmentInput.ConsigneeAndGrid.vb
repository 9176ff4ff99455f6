' Fills the consignee fields of the shipment input form from the local database and filters the
' package item grid. When the consignee name box loses focus, the code counts non-deleted
' consignees with that exact name. One match fills the phone, postal, address, email and
' notify-type controls from the joined address row. Several matches pass the typed name to the
' search handler through strSearchConsigneeName, and a blank name opens the search straight away.
' Choosing a payment term starting with "7" or "C" turns txtRemark2 into a 12-character field
' tagged "0". The package grid and the show-all checkbox both call dispItem, which hides item rows
' belonging to other packages.
Imports System.Configuration.ConfigurationManager
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports
Imports System.IO.Compression
Imports YshipLabel
Imports TrkApiManager
Imports GrapeCity.ActiveReports.Export.Text.Section
Imports YSHIPDB_Common
Imports TRKAPI_Common
Imports System.Runtime.CompilerServices
Imports GrapeCity.ActiveReports.Printing
Imports GrapeCity.ActiveReports.Export.Excel

Partial Public Class frmShipmentInput
    Inherits System.Windows.Forms.Form

    Private Sub txtConsigneeName_Leave(sender As System.Object, e As System.EventArgs) Handles txtConsigneeName.Leave

        '保存名称がNullの場合検索画面を表示
        If DBCONN.gCheckNull(txtConsigneeName.Text) = "" Then
            ' A blank name skips the database lookup and goes straight to the search screen.
            Call btnSearch_Click(sender, e)
            Exit Sub
        End If

        ' Stays 0 when the count query fails or returns no row, which falls through both branches
        ' below and leaves every field unchanged.
        Dim lngCnt As Integer = 0
        Dim cYSHIPDB As YSHIPDB = New YSHIPDB(True)
        Dim rsADO As ADODB.Recordset = Nothing
        Dim strSQL As String = ""
        Try
            ' Cleared on each lookup so the search screen only receives a name when the current
            ' name has more than one match.
            strSearchConsigneeName = ""
            cYSHIPDB.ConnectLocalDB()
            strSQL = ""
            strSQL = "Select count(*) as AllCnt"
            strSQL = strSQL & " FROM ConsigneeT"
            strSQL = strSQL & " WHERE ConsigneeT.ConsigneeNameCH = "
            ' Only the fixed SQL text goes through gCheckSQL; the user's name is appended
            ' afterwards, escaped only by QuoteSqlText.
            strSQL = DBCONN.gCheckSQL(strSQL)
            strSQL = strSQL & QuoteSqlText(DBCONN.gCheckNull(txtConsigneeName.Text))
            strSQL = strSQL & DBCONN.gCheckSQL(" AND ConsigneeT.DeletionTimeCH = ^^^^ ")
            If DBCONN.gADOMakeRecordset(cYSHIPDB.cDB, rsADO, strSQL, False, False) = True Then
                With rsADO
                    If .BOF = False And .EOF = False Then
                        .MoveFirst()
                        lngCnt = DBCONN.gCheckNullNumeric(.Fields("AllCnt"))
                    End If
                    .Close()
                End With
            End If
            ' For example, a count of 1 fills the fields, a count of 3 opens the search with the
            ' typed name, and a count of 0 does nothing.
            If lngCnt = 1 Then
                strSQL = ""
                strSQL = "Select "
                ' The fixed-length nchar casts set the width of the name and address values read
                ' back below.
                strSQL = strSQL & " Convert(nchar(60),ConsigneeT.ConsigneeNameCH) as ConsigneeNameCH"
                strSQL = strSQL & ",Convert(nchar(60),ConsigneeT.ConsigneeKanaNameCH) as ConsigneeKanaNameCH"
                strSQL = strSQL & ",ConsigneeT.LanguageTypeCH"
                strSQL = strSQL & ",ConsigneeT.EmailTypeCH"
                strSQL = strSQL & ",ConsigneeT.LogNameCH"
                strSQL = strSQL & ",AddressT.AttentionCH"
                strSQL = strSQL & ",Convert(nchar(35),AddressT.Address1CH) as Address1CH"
                strSQL = strSQL & ",Convert(nchar(35),AddressT.Address2CH) as Address2CH"
                strSQL = strSQL & ",Convert(nchar(35),AddressT.Address3CH) as Address3CH"
                strSQL = strSQL & ",Convert(nchar(35),AddressT.Address4CH) as Address4CH"
                strSQL = strSQL & ",AddressT.PostalNumberCH"
                strSQL = strSQL & ",ConsigneeT.EmailTypeCH"
                strSQL = strSQL & ",AddressT.EMailCH"
                strSQL = strSQL & ",AddressT.TelephoneCH"
                strSQL = strSQL & " FROM ConsigneeT"
                strSQL = strSQL & " INNER JOIN AddressT"
                strSQL = strSQL & " ON ConsigneeT.AddressID = AddressT.AddressID"
                strSQL = strSQL & " WHERE ConsigneeT.ConsigneeNameCH = N"
                strSQL = DBCONN.gCheckSQL(strSQL)
                strSQL = strSQL & QuoteSqlText(DBCONN.gCheckNull(txtConsigneeName.Text))
                strSQL = strSQL & DBCONN.gCheckSQL(" AND ConsigneeT.DeletionTimeCH = ^^^^ ")
                If DBCONN.gADOMakeRecordset(cYSHIPDB.cDB, rsADO, strSQL, False, False) = True Then
                    With rsADO
                        If .BOF = False And .EOF = False Then
                            .MoveFirst()
                            ' The name box is overwritten with the stored name, not left as typed.
                            txtConsigneeName.Text = DBCONN.gCheckNull(.Fields("ConsigneeNameCH"))
                            txtConsigneePhone.Text = DBCONN.gCheckNull(.Fields("TelephoneCH"))
                            txtConsigneeZip.Text = DBCONN.gCheckNull(.Fields("PostalNumberCH"))
                            txtConsigneeAdd1.Text = DBCONN.gCheckNull(.Fields("Address1CH"))
                            txtConsigneeAdd2.Text = DBCONN.gCheckNull(.Fields("Address2CH"))
                            txtConsigneeAdd3.Text = DBCONN.gCheckNull(.Fields("Address3CH"))
                            txtConsigneeAdd4.Text = DBCONN.gCheckNull(.Fields("Address4CH"))
                            txtConsigneeEmail.Text = DBCONN.gCheckNull(.Fields("EMailCH"))
                            ' The notify type is only changed when email notification is set to
                            ' "1: Necessary": EmailTypeCH "1" selects PC, "2" selects Mobile, and
                            ' any other value uses FindString("").
                            If cmbEmail.SelectedIndex = cmbEmail.FindString("1: Necessary") Then
                                Select Case DBCONN.gCheckNull(.Fields("EmailTypeCH"))
                                    Case "1"
                                        cmbNotifyType.SelectedIndex = cmbNotifyType.FindString("PC")
                                    Case "2"
                                        cmbNotifyType.SelectedIndex = cmbNotifyType.FindString("Mobile")
                                    Case Else
                                        cmbNotifyType.SelectedIndex = cmbNotifyType.FindString("")
                                End Select
                            End If
                            '入力が日本語の場合カナ取得
                            If clsSystemYSHIP.ShipperUseJPN = True Then
                                txtConsigneeKanaName.Text = DBCONN.gCheckNull(.Fields("ConsigneeKanaNameCH"))
                            End If
                            '背景色を白
                            txtConsigneeName.BackColor = Color.White
                            ' Runs only when the detail row was found, so a failed second query
                            ' leaves the background colours as they were.
                            txtConsigneePhone.BackColor = Color.White
                            txtConsigneeZip.BackColor = Color.White
                            txtConsigneeAdd1.BackColor = Color.White
                            txtConsigneeAdd2.BackColor = Color.White
                            txtConsigneeAdd3.BackColor = Color.White
                            txtConsigneeAdd4.BackColor = Color.White
                            txtConsigneeEmail.BackColor = Color.White
                            txtConsigneeKanaName.BackColor = Color.White

                        End If
                        .Close()
                    End With
                End If
            ElseIf lngCnt > 1 Then
                ' Saved before the call so the search handler can use the ambiguous name.
                Me.strSearchConsigneeName = Me.txtConsigneeName.Text
                Call btnSearch_Click(sender, e)
            End If

            Exit Sub
        Catch ex As System.Exception
            ' Only the message is kept in the rethrown exception.
            Throw New System.Exception(ex.Message)
        Finally
            ' Finally also runs after the Exit Sub above, so the connection is released on every
            ' path.
            If Not cYSHIPDB Is Nothing Then cYSHIPDB.Disconnect()
            cYSHIPDB = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Doubles embedded single quotes and wraps the value in quotes, so O'Hara becomes 'O''Hara'
    ''' and Nothing becomes ''.
    ''' </summary>
    Private Shared Function QuoteSqlText(ByVal value As String) As String
        If value Is Nothing Then value = ""
        Return "'" & value.Replace("'", "''") & "'"
    End Function

    Private Sub cmbPayTerm_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbPayTerm.SelectedIndexChanged

        Dim strWork As String
        '一度、全てのRemark2を文字列にする
        Me.txtRemark2.Tag = "C"
        Me.txtRemark2.TextAlign = HorizontalAlignment.Left
        Me.txtRemark2.MaxLength = 35
        ' Re-run after each Tag change so the class sees the current field type.
        Call basStandard.gAssignTxtBoxToClass(Me)
        If cmbPayTerm.Text <> "" Then
            ' The first character of the term text is its code, so "7: ..." gives "7".
            strWork = cmbPayTerm.Text.Substring(0, 1)
            If strWork = "7" Or strWork = "C" Then
                '「7」「C」が選択された場合、数字が入力されていたら、クリアするか聞く
                If IsNumeric(Me.txtRemark2.Text) Then
                    If MsgBox("Would you like to clear the Collect Amount?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Collect Amount") = MsgBoxResult.Yes Then
                        Me.txtRemark2.Text = ""
                    End If
                Else
                    Me.txtRemark2.Text = ""
                End If
                ' The limit is only set after the clearing step, so the question sees the full old
                ' value.
                Me.txtRemark2.MaxLength = 12

                Me.txtRemark2.Tag = "0"
                ' Run again so the class picks up the "0" tag set just above.
                Call basStandard.gAssignTxtBoxToClass(Me)
            End If
        End If
    End Sub
    Private Sub dgvPackage_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPackage.CellClick

        ' Filtering only applies while the show-all checkbox is off; otherwise every item row
        ' stays visible.
        If chkDspItm.Checked = False Then
            '個数が選択された場合に、選択された個数の明細のみ表示する
            Call dispItem(False)
        End If

    End Sub
    Private Sub chkDspItm_CheckedChanged(sender As Object, e As EventArgs) Handles chkDspItm.CheckedChanged
        '個数が選択された場合に、選択された個数の明細のみ表示する
        If Me.chkDspItm.Checked = True Then
            '全ての明細を表示する
            Call dispItem(True)
        Else
            ' Unchecking the box filters the items down to the currently selected package.
            Call dispItem(False)
        End If
    End Sub
    '個数が選択された場合に、選択された個数の明細のみ表示する
    Public Sub dispItem(ByVal ablnDspFlg As Boolean)
        Dim strPackageNo As String = ""
        Dim drvttmp As DataGridViewRow

        ' With no package rows the package number stays "", so only item rows whose column 9
        ' compares equal to an empty value remain visible.
        If dgvPackage.RowCount > 0 Then
            '現在選択されている個数の明細を表示する
            '選択行が無い場合は、表示なし
            strPackageNo = dgvPackage.CurrentRow.Cells(1).Value
        End If

        For Each drvttmp In dgvItem.Rows
            If ablnDspFlg = True Then
                '明細を全て表示する
                drvttmp.Visible = True
            Else
                ' Column 1 of the package grid and column 9 of the item grid hold the linking
                ' package number. For example, selecting package "2" shows only item rows whose
                ' column 9 is "2".
                If strPackageNo <> drvttmp.Cells(9).Value Then
                    drvttmp.Visible = False
                Else
                    drvttmp.Visible = True
                End If
            End If
        Next

    End Sub
End Class

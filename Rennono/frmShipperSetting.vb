' Shows the current shipper's settings in read-only form. On load it opens the local database and
' reads the joined shipper and address row for the configured shipper code. It fills the text
' boxes and turns stored codes into readable labels. Errors during the query are written to the
' error log, not shown to the user. However the form closes, the menu form is shown again.
Imports YSHIPDB_Common
Public Class frmShipperSetting
    Private Sub frmShipperSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cDB As YSHIPDB = Nothing
        Dim RS As ADODB.Recordset = Nothing
        Dim cSQL As String = ""

        lblShipper.Text = clsSystemYSHIP.ShipperInfo
        Me.Icon = frmMenu.Icon
        cDB = New YSHIPDB(True)

        cDB.ConnectLocalDB()

        Try
            cSQL = "SELECT ShipperT.ShipperCH, ShipperT.ShipperNameCH, ShipperT.BizTypeCH, ShipperT.DefaultWeightUnitCH, "
            cSQL = cSQL & "ShipperT.DefaultCurrencyCH, ShipperT.PackageIDCH, ShipperT.KT_LabelTypeCH, ShipperT.PortOfLoadingCH, ShipperT.Area1CH, "
            ' Each address line is right-trimmed and then converted to nchar(35), so the boxes
            ' receive values padded or cut to 35 characters.
            cSQL = cSQL & "Convert(nchar(35),RTrim(AddressT.Address1CH)) AS Address1CH, Convert(nchar(35),RTrim(AddressT.Address2CH)) AS Address2CH, "
            cSQL = cSQL & "Convert(nchar(35),RTrim(AddressT.Address3CH)) AS Address3CH, Convert(nchar(35),RTrim(AddressT.Address4CH)) AS Address4CH, "
            cSQL = cSQL & "AddressT.TelephoneCH, AddressT.PostalNumberCH, AddressT.EMailCH "
            cSQL = cSQL & "FROM ShipperT "
            cSQL = cSQL & "INNER JOIN AddressT ON ShipperT.AddressID = AddressT.AddressID "
            ' Doubling any apostrophe in the shipper code keeps it inside the SQL string literal.
            cSQL = cSQL & "WHERE ShipperT.ShipperCH = '" & Replace(clsSystemYSHIP.ShipperCode, "'", "''") & "' "

            ' If the recordset cannot be built, every field stays empty and no error is logged
            ' here.
            If gADOMakeRecordset(cDB.cDB, RS, cSQL, False, False) Then
                With RS
                    ' BOF and EOF both true means no shipper matched, so the form stays blank.
                    ' When there is a match, only the first row is used.
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        txtShipperCode.Text = gCheckNull(.Fields("ShipperCH"))
                        txtName.Text = gCheckNull(.Fields("ShipperNameCH"))
                        txtAddress1.Text = gCheckNull(.Fields("Address1CH"))
                        txtAddress2.Text = gCheckNull(.Fields("Address2CH"))
                        txtAddress3.Text = gCheckNull(.Fields("Address3CH"))
                        txtAddress4.Text = gCheckNull(.Fields("Address4CH"))
                        txtPhone.Text = gCheckNull(.Fields("TelephoneCH"))
                        txtPostalCode.Text = gCheckNull(.Fields("PostalNumberCH"))
                        txtEmail.Text = gCheckNull(.Fields("EMailCH"))
                        txtLoadingPort.Text = gCheckNull(.Fields("PortOfLoadingCH"))

                        ' BizTypeCH holds "0" for B to C and "1" for B to B. Any other value shows
                        ' an empty box.
                        Dim field As String = gCheckNull(.Fields("BizTypeCH"))
                        If field = "0" Then
                            txtType.Text = "B to C"
                        ElseIf field = "1" Then
                            txtType.Text = "B to B"
                        Else
                            txtType.Text = ""
                        End If
                        txtWeightUnit.Text = gCheckNull(.Fields("DefaultWeightUnitCH"))
                        txtCurrency.Text = gCheckNull(.Fields("DefaultCurrencyCH"))
                        Dim fieldPackageId As String = gCheckNull(.Fields("PackageIDCH"))
                        ' Only the exact value "1" ticks the box. Any other value clears it.
                        If fieldPackageId = "1" Then
                            chkPackageID.Checked = True
                        Else
                            chkPackageID.Checked = False
                        End If
                        Dim fieldService As String = gCheckNull(.Fields("KT_LabelTypeCH"))
                        ' KT_LabelTypeCH is a single letter: K, M or H. An unrecognised letter
                        ' leaves the service box empty.
                        If fieldService = "K" Then
                            txtService.Text = "Takkyubin"
                        ElseIf fieldService = "M" Then
                            txtService.Text = "Mail-bin"
                        ElseIf fieldService = "H" Then
                            txtService.Text = "Over Size"
                        Else
                            txtService.Text = ""
                        End If

                        ' Area1CH holds the payment-term code. Unlike the mappings above, an
                        ' unrecognised value does not blank the box but falls back to "3: All
                        ' Prepaid". For example, "C" shows "C: Item Duties Collect", while "9"
                        ' shows "3: All Prepaid".
                        Dim fieldPayTerm As String = gCheckNull(.Fields("Area1CH"))
                        If fieldPayTerm = "1" Then
                            txtPayTerm.Text = "1: All Collect"
                        ElseIf fieldPayTerm = "2" Then
                            txtPayTerm.Text = "2: Duties Collect"
                        ElseIf fieldPayTerm = "3" Then
                            txtPayTerm.Text = "3: All Prepaid"
                        ElseIf fieldPayTerm = "4" Then
                            txtPayTerm.Text = "4: Item Prepaid"
                        ElseIf fieldPayTerm = "5" Then
                            txtPayTerm.Text = "5: Freight Collect"
                        ElseIf fieldPayTerm = "6" Then
                            txtPayTerm.Text = "6: Third Party Billing"
                        ElseIf fieldPayTerm = "7" Then
                            txtPayTerm.Text = "7: Item Collect"
                        ElseIf fieldPayTerm = "C" Then
                            txtPayTerm.Text = "C: Item Duties Collect"
                        Else
                            txtPayTerm.Text = "3: All Prepaid"
                        End If
                    End If
                    ' The recordset is closed only on the path where gADOMakeRecordset succeeded.
                    ' That is the only path where it was opened here.
                    .Close()
                End With
            End If
        Catch ex As Exception
            ' The log entry records this form, this method and the workstation ID. Fields filled
            ' before the failure stay on screen.
            WriteErrorLog("frmShipperSetting", "frmShipperSetting_Load", 0, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
        Finally
            ' This runs after success or failure of the query, so the database connection is
            ' always released once the Try block is entered.
            If cDB IsNot Nothing Then
                cDB.Disconnect()
                cDB = Nothing
            End If
        End Try

    End Sub

    Private Sub llbMenuLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbMenuLink.LinkClicked
        ' Closing the form here raises FormClosing, and that handler brings the menu back.
        Me.Close()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

    Private Sub frmShipperSetting_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This handler runs on every close path, including the window's own close box, so the menu
        ' is always shown again.
        frmMenu.Show()
    End Sub

End Class

' Edits one consignee record in a Windows Forms dialog, either creating it (entry mode NEW) or
' updating it (EDIT), with the caller setting the entry mode and ID through public fields before
' the form loads. Load fills the country and language combos from the local database. It then
' either clears the clsConsignee object or reads the record into the controls, and finally sets
' the visible fields and validation tags for the selected language. Save runs ValidateData, copies
' the controls into the object with LetProperties, and inserts or updates inside a transaction
' that is committed only when the object reports it saved. Each database step opens and
' disconnects its own YSHIPDB connection, and changing the language rebuilds every control and
' reruns Load, with mstrSelLang carrying the choice across the rebuild.
Imports YSHIPDB_Common

Public Class frmConsigneeMasterEdit

    Public mstrMode As String = ""
    ''' <summary>
    ''' Read by Load, EditStart and LetProperties, so the caller must set it before the form is
    ''' shown.
    ''' </summary>
    Public mlngConsigneeID As Long
    ''' <summary>
    ''' Expected to be "NEW" or "EDIT"; any other value makes Load neither clear nor read the
    ''' record, and makes Save do nothing.
    ''' </summary>
    Public mstrEntryMode As String

    ''' <summary>
    ''' Shared by loading, display and saving: Load creates it, EditStart fills it from the
    ''' database, LetProperties overwrites its properties from the controls, and NewEnd or EditEnd
    ''' attach a fresh connection before each insert or update.
    ''' </summary>
    Private mobjCon As clsConsignee
    ''' <summary>
    ''' Language code chosen by the user. It survives the control rebuild in
    ''' cmbLanguage_SelectedIndexChanged and is reapplied to the language combo near the end of
    ''' Load, taking priority over the language read from the record.
    ''' </summary>
    Public mstrSelLang As String
    ''' <summary>
    ''' Set to "LOAD" for the duration of Load, so SelectedIndexChanged events raised while the
    ''' combos are bound and set are ignored instead of starting another rebuild.
    ''' </summary>
    Dim mstrLoad As String = ""
    ''' <summary>
    ''' Tag values given to the text boxes before gAssignTxtBoxToClass: "CM"/"C" for non-Japanese
    ''' and "JM"/"J" for Japanese. txtZip_Leave also reads mstrTagM to choose between Japanese and
    ''' Latin address columns.
    ''' </summary>
    Dim mstrTagM As String = "CM"
    Dim mstrTag As String = "C"
    Dim comFunc As New clsCommonFuntions
    ''' <summary>
    ''' Used by txtZip_Leave; ValidateData declares its own local instance with the same name.
    ''' </summary>
    Dim clsEC As New clsErrorCheck

    Private Sub frmConsigneeMasterEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '**  Set the form icon
        Me.Icon = frmMenu.Icon

        ' These character limits apply while typing. For Japanese entries, ValidateData and the
        ' Leave handlers also check LenB against 60 and 35, limits their messages call bytes.
        txtName.MaxLength = 60
        txtKatakana.MaxLength = 60
        txtAddress1.MaxLength = 35
        txtAddress2.MaxLength = 35
        txtAddress3.MaxLength = 35
        txtAddress4.MaxLength = 35
        txtPhone.MaxLength = 20
        txtZip.MaxLength = 10
        txtEmail.MaxLength = 60

        mstrLoad = "LOAD" 'comboload

        ' The combos must be bound before DisplayFields or mstrSelLang can select values in them.
        LoadCombo()

        '****************************
        '** Create a new instance of the ConsigneeT object
        mobjCon = New clsConsignee
        ' ID and mode are copied in before NewStart or EditStart, so the object knows which record
        ' and action it serves.
        mobjCon.ConsigneeID = mlngConsigneeID
        mobjCon.EntryMode = mstrEntryMode

        '/* Mode Check
        Select Case mstrEntryMode
            Case "NEW"
                NewStart()
            Case "EDIT"
                EditStart()
        End Select

        ' A language picked before a rebuild overrides the one DisplayFields took from the record.
        If mstrSelLang IsNot Nothing Then
            comFunc.SetComboxByValue(cmbLanguage, mstrSelLang)
        End If

        '地域に応じてコントロール制御  Control according to the area

        If cmbLanguage.SelectedValue <> "JPN" Then
            ' Non-Japanese layout: the katakana field is hidden and the C tags are used;
            ' LetProperties also blanks the kana name in this case.
            txtKatakana.Visible = False
            lblKatakana.Visible = False
            mstrTagM = "CM"
            mstrTag = "C"
        Else
            txtKatakana.Visible = True
            lblKatakana.Visible = True
            mstrTagM = "JM"
            mstrTag = "J"
        End If

        txtName.Tag = mstrTagM
        txtAddress1.Tag = mstrTagM
        txtAddress2.Tag = mstrTagM
        txtAddress3.Tag = mstrTag
        txtAddress4.Tag = mstrTag

        'チェック処理のためタグのセットが必要  Necessary to set the tag for the check process
        gAssignTxtBoxToClass(Me)

        ' Cleared only at the end, so combo events raised anywhere above, including inside
        ' LoadCombo and ComboLang, are ignored.
        mstrLoad = ""

    End Sub

    ''' <summary>
    ''' For NEW there is no database read: the object is blanked, and the freshly initialised
    ''' controls stay empty.
    ''' </summary>
    Private Sub NewStart()

        '** Set properties to blank
        mobjCon.ClearProperties()

    End Sub

    ''' <summary>
    ''' Reads the record for mlngConsigneeID and shows it. When the connection fails or no record is
    ''' found, Save is disabled, so an edit can only be saved for a record that exists. The
    ''' connection is released in Finally, and the save routines attach a new one.
    ''' </summary>
    Private Sub EditStart()

        '/* Instance the YSHIPDB object
        Dim lobjYSHIPDB As New YSHIPDB(True)

        Try

            '** Connect to PostgreSQL
            If lobjYSHIPDB.ConnectLocalDB Then
                mobjCon.ADOConnection = lobjYSHIPDB.cDB
                '*  CheckBox column value storage
                mobjCon.ConsigneeID = mlngConsigneeID

                '//------------------------------------------------------------------
                '// Select record
                '//------------------------------------------------------------------
                mobjCon.SelectRecord()

                '////////////////////////////////////////////////////////////////////////
                '/* Have we got a record?
                '////////////////////////////////////////////////////////////////////////
                If Not mobjCon.IsFound Then
                    ' DisplayFields still runs for a missing record and shows whatever the object
                    ' holds after SelectRecord.
                    btnSave.Enabled = False
                End If

                '//------------------------------------------------------------------
                '// Display the retrieved data
                '//------------------------------------------------------------------
                DisplayFields()

            Else
                btnSave.Enabled = False
            End If

        Catch ex As Exception
            ' Logged, then rethrown as a new exception carrying only the message, which drops the
            ' original stack trace; Load does not catch it.
            Call WriteErrorLog("frmConsigneeMasterEdit", "EditStart", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
            Throw New Exception(ex.Message)

        Finally
            '/* Destroy the YSHIPDB object
            If Not lobjYSHIPDB Is Nothing Then
                lobjYSHIPDB.Disconnect()
            End If
            lobjYSHIPDB = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Dispatches by entry mode. The save routines log and rethrow their errors, and this is where
    ''' those messages reach the user.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Select Case mstrEntryMode
                Case "NEW"
                    NewEnd()
                Case "EDIT"
                    EditEnd()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Validates, copies the controls into the object and inserts inside a transaction. A
    ''' validation failure, a failed connection or an empty name ends without closing the form. Only
    ''' a save the object confirms commits and returns DialogResult.OK to the caller.
    ''' </summary>
    Private Sub NewEnd()

        '/* Instance the YSHIPDB object
        Dim lobjYSHIPDB As New YSHIPDB(True)

        Try

            '//------------------------------------------------------------------
            '// Validate Data
            '//------------------------------------------------------------------
            If ValidateData() Then

                '//------------------------------------------------------------------
                '// Let the properties
                '//------------------------------------------------------------------
                LetProperties()

                '** Connect to PostgreSQL
                If lobjYSHIPDB.ConnectLocalDB Then
                    mobjCon.ADOConnection = lobjYSHIPDB.cDB

                    '//------------------------------------------------------------------
                    '// Begin Transaction
                    '//------------------------------------------------------------------
                    lobjYSHIPDB.cDB.BeginTrans()

                    ' An empty name skips the insert and rolls back the transaction that was just
                    ' opened.
                    If Len(mobjCon.ConsigneeName) > 0 Then

                        '//------------------------------------------------------------------
                        '// Insert Record
                        '//------------------------------------------------------------------
                        mobjCon.InsertRecord()

                        '////////////////////////////////////////////////////////////////////////
                        '/* Have we got a record?
                        '////////////////////////////////////////////////////////////////////////
                        If Not mobjCon.IsFound Then

                            '////////////////////////////////////////////////////////////////////////
                            '/* Save Data
                            '////////////////////////////////////////////////////////////////////////
                            If mobjCon.IsSaved Then
                                '//------------------------------------------------------------------
                                '// Commit Transaction
                                '//------------------------------------------------------------------
                                lobjYSHIPDB.cDB.CommitTrans()

                                ' A caller using ShowDialog sees OK only on this path, after a
                                ' committed write.
                                Me.DialogResult = Windows.Forms.DialogResult.OK
                                '** Close form
                                Me.Close()
                            Else
                                ' The insert ran but the object did not report it saved, so
                                ' nothing is kept and the form stays open for another attempt.
                                lobjYSHIPDB.cDB.RollbackTrans()
                            End If
                        Else
                            ' Reached when IsFound is set after InsertRecord: the insert is
                            ' discarded and the cursor goes back to the name so the user can
                            ' change it.
                            lobjYSHIPDB.cDB.RollbackTrans()
                            txtName.Focus()
                        End If
                    Else
                        '//------------------------------------------------------------------
                        '// Rollback Transaction
                        '//------------------------------------------------------------------
                        lobjYSHIPDB.cDB.RollbackTrans()
                    End If

                End If
            End If

        Catch ex As Exception
            ' Same log-and-rethrow pattern as EditStart; btnSave_Click shows the message.
            Call WriteErrorLog("frmConsigneeMasterEdit", "NewEnd", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
            Throw New Exception(ex.Message)

        Finally
            '/* Destroy the YSHIPDB object
            If Not lobjYSHIPDB Is Nothing Then
                lobjYSHIPDB.Disconnect()
            End If
            lobjYSHIPDB = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Update counterpart of NewEnd, with one difference. When the object reports no record after
    ''' UpdateRecord, the transaction is rolled back and the form closes without DialogResult.OK. A
    ''' save the object does not confirm keeps the form open.
    ''' </summary>
    Private Sub EditEnd()

        '/* Instance the YSHIPDB object
        Dim lobjYSHIPDB As New YSHIPDB(True)

        Try

            '//------------------------------------------------------------------
            '// Validate Data
            '//------------------------------------------------------------------
            If ValidateData() Then

                '//------------------------------------------------------------------
                '// Let the properties
                '//------------------------------------------------------------------
                Call LetProperties()

                '** Connect to PostgreSQL
                If lobjYSHIPDB.ConnectLocalDB Then
                    mobjCon.ADOConnection = lobjYSHIPDB.cDB

                    '//------------------------------------------------------------------
                    '// Begin Transaction
                    '//------------------------------------------------------------------
                    lobjYSHIPDB.cDB.BeginTrans()

                    '//------------------------------------------------------------------
                    '// Update record
                    '//------------------------------------------------------------------
                    mobjCon.UpdateRecord()

                    '////////////////////////////////////////////////////////////////////////
                    '/* Have we got a record?
                    '////////////////////////////////////////////////////////////////////////
                    If mobjCon.IsFound Then

                        '////////////////////////////////////////////////////////////////////////
                        '/* Save Data
                        '////////////////////////////////////////////////////////////////////////
                        If mobjCon.IsSaved Then
                            '*  Close self if record saved
                            '//------------------------------------------------------------------
                            '// Commit Transaction
                            '//------------------------------------------------------------------
                            lobjYSHIPDB.cDB.CommitTrans()

                            Me.DialogResult = Windows.Forms.DialogResult.OK
                            '*  Close form
                            Me.Close()
                        Else
                            lobjYSHIPDB.cDB.RollbackTrans()
                        End If
                    Else
                        '//------------------------------------------------------------------
                        '// Rollback Transaction
                        '//------------------------------------------------------------------
                        lobjYSHIPDB.cDB.RollbackTrans()
                        ' This code leaves DialogResult unset here, so a caller checking for OK
                        ' treats the edit as not saved.
                        Me.Close()

                    End If

                End If
            End If

        Catch ex As Exception
            ' Unlike NewEnd and EditStart, the connection object is passed to the error log.
            Call WriteErrorLog("frmConsigneeMasterEdit", "EditEnd", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", lobjYSHIPDB)
            Throw New Exception(ex.Message)

        Finally
            '/* Destroy the YSHIPDB object
            If Not lobjYSHIPDB Is Nothing Then
                lobjYSHIPDB.Disconnect()
            End If
            lobjYSHIPDB = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Copies the object's properties into the controls. Country and language are selected by value
    ''' through SetComboxByValue, so they show only if the combos were bound with a matching key.
    ''' EmailType "1" checks the PC button and "2" the mobile button. Any other value, including the
    ''' empty string LetProperties stores when there is no e-mail, leaves the radio buttons as the
    ''' designer set them.
    ''' </summary>
    Private Sub DisplayFields()

        Dim clsCom As New clsCommonFuntions
        Dim clsCon As clsConsignee

        clsCon = mobjCon

        txtName.Text = clsCon.ConsigneeName
        clsCom.SetComboxByValue(cmbCountry, clsCon.Country)
        clsCom.SetComboxByValue(cmbLanguage, clsCon.LanguageType)
        txtKatakana.Text = clsCon.ConsigneeKanaName
        txtAddress1.Text = clsCon.Address1
        txtAddress2.Text = clsCon.Address2
        txtAddress3.Text = clsCon.Address3
        txtAddress4.Text = clsCon.Address4
        txtPhone.Text = clsCon.Telephone
        txtEmail.Text = clsCon.EMail
        If clsCon.EmailType = "1" Then
            rdoPC.Checked = True
        ElseIf clsCon.EmailType = "2" Then
            rdoMobile.Checked = True
        End If

        txtZip.Text = clsCon.PostalNumber

        clsCon = Nothing

    End Sub

    ''' <summary>
    ''' Inverse of DisplayFields: writes every control value into mobjCon before InsertRecord or
    ''' UpdateRecord, and sets ConsigneeID again from mlngConsigneeID each time.
    ''' </summary>
    Private Sub LetProperties()

        Dim clsCon As clsConsignee

        clsCon = mobjCon

        With clsCon
            .ConsigneeName = txtName.Text
            .ConsigneeID = mlngConsigneeID
            .Country = cmbCountry.SelectedValue
            .LanguageType = cmbLanguage.SelectedValue
            'Handle : 英語圏は全角カナのフィールドがないので、入力されても無視する
            '         In the English-speaking countries there is no field of Zenkaku Kana so ignore entered data
            If cmbLanguage.SelectedValue = "JPN" Then
                ' The kana name is stored only for Japanese; for any other language it is forced
                ' to empty, even if text was typed before the language changed.
                .ConsigneeKanaName = txtKatakana.Text
            Else
                .ConsigneeKanaName = ""
            End If

            .Address1 = txtAddress1.Text
            .Address2 = txtAddress2.Text
            .Address3 = txtAddress3.Text
            .Address4 = txtAddress4.Text
            .Telephone = txtPhone.Text
            .PostalNumber = txtZip.Text
            .EMail = txtEmail.Text
            ' E-mail type encoding: no address gives "". Otherwise the value is "1" when the PC
            ' button is checked and "2" in every other case, including when neither button is
            ' checked.
            If txtEmail.Text = "" Then
                .EmailType = ""
            Else
                If rdoPC.Checked = True Then
                    .EmailType = "1"
                Else
                    .EmailType = "2"
                End If
            End If

        End With

        ' Clears only this local alias; mobjCon still holds the populated object.
        clsCon = Nothing

    End Sub


    ''' <summary>
    ''' Checks all fields in one pass, turning each failing box red and adding a line to a single
    ''' message, then shows the combined message and returns False if any line was added. Colours
    ''' are reset to white first, so fields fixed since the last attempt lose their red. Japanese
    ''' entries are checked against byte limits and katakana rules, other languages against
    ''' ValidStringCheck. It can also rewrite the katakana and postal code boxes, so a failed save
    ''' may leave the form changed.
    ''' </summary>
    Private Function ValidateData() As Boolean

        Dim blnRtn As Boolean = False
        Dim strMessage As String = ""

        '/* Instance the clsErrorCheck class
        Dim clsEC As New clsErrorCheck

        '/* Instance the YSHIPDB object
        Dim lobjYSHIPDB As New YSHIPDB(True)

        Try
            txtName.BackColor = Color.White
            txtKatakana.BackColor = Color.White
            txtAddress1.BackColor = Color.White
            txtAddress2.BackColor = Color.White
            txtAddress3.BackColor = Color.White
            txtAddress4.BackColor = Color.White
            txtPhone.BackColor = Color.White
            txtZip.BackColor = Color.White
            txtEmail.BackColor = Color.White

            '//------------------------------------------------------------------
            '// Check for empty data
            '//------------------------------------------------------------------

            If Len(txtName.Text.Trim) = 0 Then
                ' Trimmed length is used, so a name made only of spaces counts as missing.
                strMessage += "CONSIGNEE NAME is not entered." & vbCrLf
                txtName.BackColor = Color.Red
            End If

            'Handle 空白を許可
            'Allow text(ASCII) and space(Katakana only)
            If cmbLanguage.SelectedValue = "JPN" Then

                ' Checked in addition to the 60-character MaxLength, against a limit the message
                ' gives in bytes.
                If comFunc.LenB(txtName.Text) > 60 Then
                    strMessage += "Over maximum string. Please input within 60 Bytes." & vbCrLf
                    txtName.BackColor = Color.Red
                End If

                If Len(txtKatakana.Text.Trim) = 0 Then
                    strMessage += "KATAKANA is not entered." & vbCrLf
                    txtKatakana.BackColor = Color.Red
                End If

                If comFunc.LenB(txtKatakana.Text) > 60 Then
                    strMessage += "Over maximum string. Please input within 60 Bytes." & vbCrLf
                    txtKatakana.BackColor = Color.Red
                End If

                ' Full-width spaces are converted to ASCII spaces in the box itself before the
                ' character and space checks, so the change stays visible even when validation
                ' fails.
                txtKatakana.Text = Replace(txtKatakana.Text, "　", " ")
                ' Allow only "ZENKAKU KATAKANA" &  "HANKAKU SPACE". 
                If txtKatakana.Text Like "*[!ァ-ー, ]*" Then
                    ' The Like pattern flags any character outside the range ァ to ー, the comma and
                    ' the space; for example, a Latin letter in the text adds this message. The
                    ' box is not turned red for this error.
                    strMessage += "Please enter consignee KATAKANA only ""ZENKAKU KATAKANA"" &  ""HANKAKU SPACE""." & vbCrLf
                End If
                ' Full name enter a madatory.
                If txtKatakana.Text.IndexOf(" ") <= 0 Then
                    ' IndexOf returns -1 when there is no space and 0 when the text starts with
                    ' one, so both fail. For example, "ヤマダ タロウ" has its space at index 3 and
                    ' passes, while "ヤマダタロウ" and " タロウ" are rejected.
                    strMessage += "Please enter consignee KATAKANA one more space." & vbCrLf
                End If

            Else
                ' Non-Japanese names go through ValidStringCheck instead of a byte check;
                ' MaxLength still caps them at 60 characters.
                If Not clsEC.ValidStringCheck(txtName.Text) Then
                    strMessage &= "NAME includes prohibited characters. Value：[" & txtName.Text & "]." & vbCrLf
                    txtName.BackColor = Color.Red
                End If

            End If


            If Len(txtAddress1.Text.Trim) = 0 Then
                strMessage += "ADDRESS1 is not entered." & vbCrLf
                txtAddress1.BackColor = Color.Red
            End If

            If Len(txtAddress2.Text.Trim) = 0 Then
                strMessage += "ADDRESS2 is not entered." & vbCrLf
                txtAddress2.BackColor = Color.Red
            End If

            If cmbLanguage.SelectedValue = "JPN" Then

                If comFunc.LenB(txtAddress1.Text) > 35 Then
                    strMessage += "Over maximum string. Please input within 35 Bytes." & vbCrLf
                    txtAddress1.BackColor = Color.Red
                End If

                If comFunc.LenB(txtAddress2.Text) > 35 Then
                    strMessage += "Over maximum string. Please input within 35 Bytes." & vbCrLf
                    txtAddress2.BackColor = Color.Red
                End If

                If comFunc.LenB(txtAddress3.Text) > 35 Then
                    strMessage += "Over maximum string. Please input within 35 Bytes." & vbCrLf
                    txtAddress3.BackColor = Color.Red
                End If

                If comFunc.LenB(txtAddress4.Text) > 35 Then
                    strMessage += "Over maximum string. Please input within 35 Bytes." & vbCrLf
                    txtAddress4.BackColor = Color.Red
                End If
            Else
                ' Each of the four address lines, including empty ones, is passed to
                ' ValidStringCheck for non-Japanese entries.
                If Not clsEC.ValidStringCheck(txtAddress1.Text) Then
                    strMessage &= "Address1 includes prohibited characters. Value：[" & txtAddress1.Text & "]." & vbCrLf
                    txtAddress1.BackColor = Color.Red
                End If
                If Not clsEC.ValidStringCheck(txtAddress2.Text) Then
                    strMessage &= "Address2 includes prohibited characters. Value：[" & txtAddress2.Text & "]." & vbCrLf
                    txtAddress2.BackColor = Color.Red
                End If
                If Not clsEC.ValidStringCheck(txtAddress3.Text) Then
                    strMessage &= "Address3 includes prohibited characters. Value：[" & txtAddress3.Text & "]." & vbCrLf
                    txtAddress3.BackColor = Color.Red
                End If
                If Not clsEC.ValidStringCheck(txtAddress4.Text) Then
                    strMessage &= "Address4 includes prohibited characters. Value：[" & txtAddress4.Text & "]." & vbCrLf
                    txtAddress4.BackColor = Color.Red
                End If
            End If

            ' Phone is only checked for presence; its content is not validated.
            If Len(txtPhone.Text.Trim) = 0 Then
                strMessage += "PHONE is not entered." & vbCrLf
                txtPhone.BackColor = Color.Red
            End If


            If Len(txtZip.Text.Trim) = 0 Then
                strMessage += "POSTAL CODE is not entered." & vbCrLf

                txtZip.BackColor = Color.Red

            Else
                ' Only consignees with country JP get a database lookup; other countries accept
                ' any non-empty postal code.
                If cmbCountry.SelectedValue = "JP" Then
                    lobjYSHIPDB.ConnectLocalDB()
                    ' And does not short-circuit, so ValidZipCodeCheck runs even when the text is
                    ' already 9999999.
                    If Not clsEC.ValidZipCodeCheck(txtZip.Text, lobjYSHIPDB.cDB) And Not txtZip.Text = "9999999" Then
                        ' Adding the message makes this save fail even though the code is
                        ' replaced. For example, an unknown 1234567 becomes 9999999, and on the
                        ' next Save the placeholder is exempt, so only the other fields decide the
                        ' result.
                        strMessage += "The input POSTAL CODE is not correct. It converts it into 9999999." & vbCrLf
                        txtZip.Text = "9999999"
                    End If

                End If

            End If

            '/* Check whether to have entered any error messages
            If strMessage.Length > 0 Then
                MsgBox(strMessage, MsgBoxStyle.Critical)
                blnRtn = False

            Else
                blnRtn = True

            End If


        Catch ex As Exception
            Call WriteErrorLog("frmConsigneeMasterEdit", "ValidateData", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", lobjYSHIPDB)
            ' Rethrown with Throw, which keeps the stack trace, unlike the save routines.
            Throw

        Finally
            '/* Destroy the YSHIPDB object
            If Not lobjYSHIPDB Is Nothing Then
                lobjYSHIPDB.Disconnect()
            End If
            lobjYSHIPDB = Nothing


        End Try

        Return blnRtn

    End Function

    ''' <summary>
    ''' Binds the country combo to a code-to-description dictionary read from the database, then has
    ''' ComboLang fill the language combo; each uses its own connection. Called from Load while
    ''' mstrLoad is "LOAD".
    ''' </summary>
    Private Sub LoadCombo()

        Dim blnDBOpen As Boolean = False

        Dim dicCountry As Dictionary(Of String, String)
        Dim dicLang As Dictionary(Of String, String)
        Dim dicMst As Dictionary(Of String, String)

        Dim rcdTmp As ADODB.Recordset = Nothing
        Dim strKey As String = ""
        Dim strVal As String = ""

        Dim lobjYSHIPDB As New YSHIPDB(True)
        Dim strSQL As String = ""

        dicCountry = New Dictionary(Of String, String)
        dicMst = New Dictionary(Of String, String)
        dicLang = New Dictionary(Of String, String)
        Dim part As Integer = 0
        Dim count As Integer = 0

        Try

            blnDBOpen = lobjYSHIPDB.ConnectLocalDB

            '/*------------------------------------------------
            '/* country combobox
            '/*-------------------------------------------

            strSQL = " select dst.CountryCodeCH, cty.Description  "
            ' Lists countries that have a destination office and are the destination of at least
            ' one shipper linked to the current workstation ID. The ^^ markers around the ID are
            ' passed through DBCONN.gCheckSQL before the query runs.
            strSQL &= " from DestinationOfficeT dst inner join CountryT cty on dst.CountryCodeCH = cty.CountryCode "
            strSQL &= " where dst.CountryCodeCH IN "
            strSQL &= " (select distinct shp.DestinationCountryCH from ShipperT shp inner join WSShipperT ws on shp.ShipperCH=ws.ShipperCH Where ws.WSIDCH=^^" & clsSystemYSHIP.WSIDCH & "^^ ) "

            strSQL = DBCONN.gCheckSQL(strSQL)
            If DBCONN.gADOMakeRecordset(lobjYSHIPDB.cDB, rcdTmp, strSQL, False, False) Then
                With rcdTmp
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        Do While Not .EOF
                            count = count + 1
                            strKey = DBCONN.gCheckNull(.Fields("CountryCodeCH"))
                            strVal = DBCONN.gCheckNull(.Fields("Description"))
                            ' Dictionary.Add throws on a repeated key, so a country code returned
                            ' on two rows of the join would end the load through the Catch below.
                            dicCountry.Add(strKey, strVal)
                            .MoveNext()
                        Loop
                        ' A BindingSource over the dictionary exposes KeyValuePair items, so Key
                        ' is the country code used as SelectedValue and Value is the description
                        ' shown.
                        Me.cmbCountry.DisplayMember = "Value"
                        Me.cmbCountry.ValueMember = "Key"
                        Me.cmbCountry.DataSource = New BindingSource(dicCountry, Nothing)
                        ' Japan is preselected; in EDIT mode DisplayFields later replaces it with
                        ' the record's country.
                        Me.cmbCountry.SelectedValue = "JP"
                    End If
                    .Close()

                End With

            End If

            '/*------------------------------------------------
            '/* language combobox
            '/*-------------------------------------------

            Call ComboLang()

            ' Exit Sub inside Try still runs Finally, so the connection is released on every path.
            Exit Sub

        Catch ex As Exception
            Call WriteErrorLog("frmConsigneeMasterEdit", "LoadCombo", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", lobjYSHIPDB)
            Throw

        Finally
            '/* Destroy the YSHIPDB object
            If Not lobjYSHIPDB Is Nothing Then
                lobjYSHIPDB.Disconnect()
            End If
            lobjYSHIPDB = Nothing

        End Try

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Close()
    End Sub

    ''' <summary>
    ''' Fills the language combo with ENG plus each language from LanguageByShipperT whose shipper
    ''' pattern matches at least one shipper linked to the current workstation. One count query runs
    ''' per LanguageByShipperT row.
    ''' </summary>
    Private Sub ComboLang()

        Dim dicLange As Dictionary(Of String, String)
        Dim dicShipId As Dictionary(Of String, String)
        Dim dicMst As Dictionary(Of String, String)
        Dim strSql As String = ""
        Dim blnDBOpen As Boolean = False
        Dim lobjYSHIPDB As New YSHIPDB(True)

        Dim cnt As Integer = 0

        Dim rcdMst As ADODB.Recordset = Nothing
        Dim rcdWSShp As ADODB.Recordset = Nothing
        Dim strWSShp As String = ""
        Dim blnFound As Boolean = False
        dicLange = New Dictionary(Of String, String)
        dicShipId = New Dictionary(Of String, String)
        dicMst = New Dictionary(Of String, String)

        Try
            blnDBOpen = lobjYSHIPDB.ConnectLocalDB

            ' A failed connection is only reported and the routine continues; errors from the
            ' queries that follow go to the Catch.
            If Not blnDBOpen Then
                MessageBox.Show("DB connection had failed.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' ENG is added before any query, so the combo is never empty even when no
            ' shipper-specific language matches.
            dicLange.Add("ENG", "ENG")

            strSql = "SELECT * FROM LanguageByShipperT"
            '/* ******************************************
            '/* データ検索
            '/* ******************************************
            If DBCONN.gADOMakeRecordset(lobjYSHIPDB.cDB, rcdMst, strSql, False, False) Then
                With rcdMst

                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        Do While Not .EOF
                            Dim ShipperId = DBCONN.gCheckNull(.Fields("ShipperCH"))
                            Dim mTypeId = DBCONN.gCheckNull(.Fields("MatchTypeCH"))
                            Dim langId = DBCONN.gCheckNull(.Fields("LanguageCH"))
                            'ID one corresponds to the order and the name, or match any
                            strWSShp = "SELECT count(*) as cnt FROM ShipperT shp INNER JOIN WSShipperT ws on shp.ShipperCH = ws.ShipperCH Where ws.WSIDCH=^^" & clsSystemYSHIP.WSIDCH & "^^ AND shp.ShipperCH "

                            ' MatchTypeCH sets how ShipperCH is compared: "0" equals, "1"
                            ' contains, "2" ends with, "3" starts with. For example, ShipperId AB
                            ' with type 3 builds like ^^AB%^^, matching codes such as AB12.
                            Select Case mTypeId
                                Case "0"
                                    strWSShp &= "= ^^" & ShipperId & "^^"
                                Case "1"
                                    strWSShp &= "like ^^%" & ShipperId & "%^^"
                                Case "2"
                                    strWSShp &= "like ^^%" & ShipperId & "^^"
                                Case "3"
                                    strWSShp &= "like ^^" & ShipperId & "%^^"
                            End Select
                            cnt = 0
                            strWSShp = DBCONN.gCheckSQL(strWSShp)
                            If DBCONN.gADOMakeRecordset(lobjYSHIPDB.cDB, rcdWSShp, strWSShp, False, False) Then
                                If Not (rcdWSShp.BOF And rcdWSShp.EOF) Then
                                    ' count(*) returns a single row, so cnt is the number of
                                    ' workstation shippers matching the pattern.
                                    cnt = DBCONN.gCheckNullNumeric(rcdWSShp.Fields("cnt"))
                                End If
                                rcdWSShp.Close()

                                If cnt > 0 Then
                                    ' Several rows can name the same language; ContainsKey keeps
                                    ' one entry per code.
                                    If Not dicLange.ContainsKey(langId) Then
                                        dicLange.Add(langId, langId)
                                    End If
                                End If

                            End If
                            .MoveNext()
                        Loop
                    End If

                    '/* *************************************************
                    '/* レコードセットオブジェクトを閉じる
                    '/* *************************************************
                    .Close()

                End With
            End If

            Me.cmbLanguage.DisplayMember = "Value"
            Me.cmbLanguage.ValueMember = "Key"
            ' Binding here can raise SelectedIndexChanged, which the mstrLoad guard ignores during
            ' Load.
            Me.cmbLanguage.DataSource = New BindingSource(dicLange, Nothing)

        Catch ex As Exception
            Call WriteErrorLog("frmConsigneeMasterEdit", "ComboLang", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", lobjYSHIPDB)
            Throw

        Finally
            '/* Destroy the YSHIPDB object
            If Not lobjYSHIPDB Is Nothing Then
                lobjYSHIPDB.Disconnect()
            End If
            lobjYSHIPDB = Nothing

        End Try


    End Sub

    ''' <summary>
    ''' Rebuilds the whole form when the user picks a different language, because visible fields,
    ''' tags and validation all depend on it.
    ''' </summary>
    Private Sub cmbLanguage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLanguage.SelectedIndexChanged
        Dim strMsg As String = ""

        If mstrLoad = "LOAD" Then
            Exit Sub
        End If

        ' A value equal to the remembered language causes no rebuild, for example when the same
        ' entry is picked again.
        If mstrSelLang = comFunc.GetComboxValue(cmbLanguage) And mstrSelLang IsNot Nothing Then
            mstrSelLang = comFunc.GetComboxValue(cmbLanguage)
            Exit Sub
        End If
        mstrSelLang = comFunc.GetComboxValue(cmbLanguage)

        ' Load decides these tags again from the combo, so they are overwritten during the
        ' rebuild.
        If mstrSelLang = "JPN" Then
            mstrTagM = "JM"
            mstrTag = "J"
        Else
            mstrTagM = "CM"
            mstrTag = "C"
        End If

        ' The old controls are copied out and removed before InitializeComponent adds a fresh set.
        ' Disposal is queued with BeginInvoke so it runs after this handler returns, because
        ' cmbLanguage, the control raising this event, is among them.
        Dim ctls(Me.Controls.Count - 1) As Control
        Me.Controls.CopyTo(ctls, 0)
        Me.Controls.Clear()
        Me.BeginInvoke(New Action(Of Control())(AddressOf DisposeControls), New Object() {ctls})

        InitializeComponent()

        ' Running Load again rebinds the combos, rereads the record in EDIT mode and applies
        ' mstrSelLang, so typed but unsaved input is replaced by the stored or empty values.
        frmConsigneeMasterEdit_Load(sender, e)

    End Sub

    ''' <summary>
    ''' Runs after the rebuild through BeginInvoke and disposes the controls that were detached from
    ''' the form.
    ''' </summary>
    Private Sub DisposeControls(ByVal ctls As Control())
        For Each ctl As Control In ctls
            ctl.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Gives immediate feedback on the byte limit ValidateData checks for Japanese entries, but
    ''' runs for every language. Focus keeps the user in the box while the text is too long.
    ''' </summary>
    Private Sub txtName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.Leave
        'Handle 空白を許可
        'Allow text(ASCII) and space(Katakana only)

        If comFunc.LenB(txtName.Text) > 60 Then
            MsgBox("Over maximum string. Please input within 60 Bytes.", MsgBoxStyle.Critical)
            txtName.BackColor = Color.Red
            txtName.Focus()
        Else
            txtName.BackColor = Color.White
        End If

    End Sub

    ''' <summary>
    ''' Same check as txtName_Leave with the 60 limit, applied even while the katakana box is
    ''' hidden.
    ''' </summary>
    Private Sub txtKatakana_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKatakana.Leave
        'Handle 空白を許可
        'Allow text(ASCII) and space(Katakana only)

        If comFunc.LenB(txtKatakana.Text) > 60 Then
            MsgBox("Over maximum string. Please input within 60 Bytes.", MsgBoxStyle.Critical)
            txtKatakana.BackColor = Color.Red
            txtKatakana.Focus()
        Else
            txtKatakana.BackColor = Color.White
        End If

    End Sub

    ''' <summary>
    ''' Address lines use the 35 limit from ValidateData's Japanese branch; the other three address
    ''' handlers repeat this pattern.
    ''' </summary>
    Private Sub txtAddress1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddress1.Leave

        If comFunc.LenB(txtAddress1.Text) > 35 Then
            MsgBox("Over maximum string. Please input within 35 Bytes.", MsgBoxStyle.Critical)
            txtAddress1.BackColor = Color.Red
            txtAddress1.Focus()
        Else
            txtAddress1.BackColor = Color.White
        End If
    End Sub

    Private Sub txtAddress2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddress2.Leave

        If comFunc.LenB(txtAddress2.Text) > 35 Then
            MsgBox("Over maximum string. Please input within 35 Bytes.", MsgBoxStyle.Critical)
            txtAddress2.BackColor = Color.Red
            txtAddress2.Focus()
        Else
            txtAddress2.BackColor = Color.White
        End If
    End Sub

    Private Sub txtAddress3_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddress3.Leave

        If comFunc.LenB(txtAddress3.Text) > 35 Then
            MsgBox("Over maximum string. Please input within 35 Bytes.", MsgBoxStyle.Critical)
            txtAddress3.BackColor = Color.Red
            txtAddress3.Focus()
        Else
            txtAddress3.BackColor = Color.White
        End If


    End Sub

    Private Sub txtAddress4_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddress4.Leave

        If comFunc.LenB(txtAddress4.Text) > 35 Then
            MsgBox("Over maximum string. Please input within 35 Bytes.", MsgBoxStyle.Critical)
            txtAddress4.BackColor = Color.Red
            txtAddress4.Focus()
        Else
            txtAddress4.BackColor = Color.White
        End If

    End Sub

    ''' <summary>
    ''' For Japan, normalises the postal code as soon as the box is left and may fill in the
    ''' address. Anything that is not seven digits becomes 9999999; for example, 123-4567 has eight
    ''' characters and is replaced. A seven-digit code is looked up in ZipCodeT, and if it is not
    ''' found it is also replaced with 9999999.
    ''' </summary>
    Private Sub txtZip_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZip.Leave

        If cmbCountry.SelectedValue = "JP" Then
            If txtZip.Text.Length <> 7 Then
                MessageBox.Show("The input POSTAL CODE is not correct. It converts it into 9999999.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtZip.Text = "9999999"
            ElseIf Not clsEC.IsNumberCheck(txtZip.Text) Then
                MessageBox.Show("The input POSTAL CODE is not correct. It converts it into 9999999.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtZip.Text = "9999999"
            End If

            ' The placeholder is never looked up.
            If Not txtZip.Text = "9999999" Then
                Dim lobjYSHIPDB As New YSHIPDB(True)
                Dim rcdMst As ADODB.Recordset = Nothing
                Dim blnFound As Boolean = False
                Dim strSql As String = ""
                Dim addr1 As String = ""
                Dim addr2 As String = ""
                Dim addr3 As String = ""

                Try
                    If lobjYSHIPDB.ConnectLocalDB Then
                        strSql = "SELECT * FROM ZipCodeT WHERE ZipCode = ^^" & txtZip.Text & "^^"
                        strSql = DBCONN.gCheckSQL(strSql)

                        If DBCONN.gADOMakeRecordset(lobjYSHIPDB.cDB, rcdMst, strSql, False, False) Then
                            With rcdMst
                                If Not (.BOF And .EOF) Then

                                    .MoveFirst()
                                    blnFound = True

                                    ' mstrTagM is "JM" only when Japanese was active at the last
                                    ' Load or language change, which selects the Japanese address
                                    ' columns.
                                    If mstrTagM = "JM" Then
                                        addr1 = DBCONN.gCheckNull(.Fields("Add1JPN"))
                                        addr2 = DBCONN.gCheckNull(.Fields("Add2JPN"))
                                        addr3 = DBCONN.gCheckNull(.Fields("Add3JPN"))
                                    Else

                                        addr1 = DBCONN.gCheckNull(.Fields("Add1"))
                                        addr2 = DBCONN.gCheckNull(.Fields("Add2"))
                                        addr3 = DBCONN.gCheckNull(.Fields("Add3"))

                                    End If

                                End If
                                .Close()

                            End With
                        End If

                    End If

                Catch ex As Exception
                    ' Logged and shown without rethrowing, so leaving the box never raises an
                    ' error to the form.
                    Call WriteErrorLog(Me.Name, "txtZip_Leave", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)

                    MsgBox(ex.Message)

                Finally
                    If Not lobjYSHIPDB Is Nothing Then
                        lobjYSHIPDB.Disconnect()
                    End If
                    lobjYSHIPDB = Nothing

                End Try

                If blnFound Then
                    If txtAddress1.Text = "" And txtAddress2.Text = "" And txtAddress3.Text = "" Then
                        txtAddress1.Text = addr1
                        txtAddress2.Text = addr2
                        txtAddress3.Text = addr3
                    End If
                Else
                    MessageBox.Show("The input POSTAL CODE is not correct. It converts it into 9999999.", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtZip.Text = "9999999"
                End If

            End If

        End If


    End Sub

    Private Sub txtZip_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZip.TextChanged

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged

    End Sub

    Private Sub txtEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged

    End Sub
End Class

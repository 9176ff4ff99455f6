' Provides a Windows Forms dialog that creates or edits one item master record for a shipper, with
' the record held in a clsItem object. On load it fills the shipper, weight-unit and currency
' combos from the local database. It then either clears the item (NEW) or reads the item and shows
' its fields (EDIT), driven by public fields the caller sets before showing the form. Save
' validates the inputs, copies them into the item, and runs the insert or update inside a
' transaction. The transaction is committed only when the item reports it was saved, and the form
' then returns DialogResult.OK. Every database step creates its own YSHIPDB object and disconnects
' it in a Finally block.
Imports YSHIPDB_Common
Imports YSHIPDB_Common.DBCONN

Public Class frmItemMasterEdit
    '//変数の定義
    Public mstrMode As String = ""              '//モード
    ''' <summary>
    ''' Caller's shipper. LoadCombo queries only this ShipperID, so the shipper combo holds a blank
    ''' entry plus at most this one row.
    ''' </summary>
    Public mlngShipperID As Long                '//渡ってきたShipperID値
    Public mstrItemCode As String               '//渡ってきたItemCode値
    ''' <summary>
    ''' Load and Save act only on "NEW" or "EDIT". With any other value the item is never loaded,
    ''' and Save does nothing.
    ''' </summary>
    Public mstrEntryMode As String              '//渡ってきた処理モード（NEW:新規作成, EDIT:編集）
    ''' <summary>
    ''' Item object shared by loading, display, LetProperties and saving. Each database step
    ''' attaches its own fresh connection to it before use.
    ''' </summary>
    Private mobjItem As clsItem                 '//Itemオブジェクト

    Private Sub frmItemMasterEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '//FormのMaxBoxプロパティをFalse設定
        Me.MaximizeBox = False
        Me.Icon = My.Forms.frmMenu.Icon
        ' The combos must be bound before EditStart runs. DisplayFields selects currency and
        ' weight unit by value, which needs the lists in place.
        Call LoadCombo()

        ' The caller's values are copied into the item before the NEW/EDIT branch, so SelectRecord
        ' in EditStart works on what was passed in.
        Me.mobjItem = New clsItem
        mobjItem.Item = mstrItemCode
        mobjItem.EntryMode = mstrEntryMode
        mobjItem.ShipperID = mlngShipperID

        Select Case mstrEntryMode
            Case "NEW"      '//新規作成
                Call NewStart()

            Case "EDIT"     '//編集
                Call EditStart()

        End Select

        basStandard.gAssignTxtBoxToClass(Me)
        ' These lengths only cap typing. The numeric ranges are checked separately in ValidateData
        ' and in the Leave handlers.
        txtItemCode.MaxLength = 16
        txtItemName.MaxLength = 40
        txtOrigin.MaxLength = 3
        txtGrossWeight.MaxLength = 6
        txtUnitPrice.MaxLength = 13
        txtUnitMeasure.MaxLength = 3
    End Sub

    Private Sub NewStart()

        mobjItem.ClearProperties()

    End Sub

    Private Sub EditStart()
        Dim objYSHIPDB As YSHIPDB_Common.YSHIPDB
        objYSHIPDB = New YSHIPDB_Common.YSHIPDB(True)

        Try

            ' In EDIT mode the item code is locked, so the code saved stays the one that was
            ' loaded.
            txtItemCode.Enabled = False

            If objYSHIPDB.ConnectLocalDB = True Then
                Me.mobjItem.ADOConnection = objYSHIPDB.cDB

                Me.mobjItem.SelectRecord()

                ' When the record is not found, Save is disabled but DisplayFields still runs with
                ' whatever the item holds.
                If Me.mobjItem.IsFound = False Then
                    btnSave.Enabled = False
                End If

                Call DisplayFields()
            Else
                ' With no connection Save is disabled, leaving only Back.
                btnSave.Enabled = False
            End If

        Catch ex As System.Exception
            Throw New System.Exception(ex.Message)

        Finally
            If objYSHIPDB IsNot Nothing Then objYSHIPDB.Disconnect()
            objYSHIPDB = Nothing

        End Try

    End Sub
    ''' <summary>
    ''' NewEnd and EditEnd log their own errors and rethrow. Here the message is shown, and the form
    ''' stays open.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try

            Select Case mstrEntryMode
                Case "NEW"
                    Call NewEnd()

                Case "EDIT"
                    Call EditEnd()

            End Select

        Catch ex As System.Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub NewEnd()
        Dim objYSHIPDB As YSHIPDB_Common.YSHIPDB
        objYSHIPDB = New YSHIPDB_Common.YSHIPDB(True)

        Try


            ' Validation runs before any connection is opened. On failure ValidateData has already
            ' shown its message, and Finally still disconnects.
            If Not Me.ValidateData Then
                Exit Sub
            End If


            Call Me.LetProperties()

            If objYSHIPDB.ConnectLocalDB() = True Then
                Me.mobjItem.ADOConnection = objYSHIPDB.cDB
                ' The transaction wraps the insert. Every branch below either commits or rolls
                ' back.
                objYSHIPDB.cDB.BeginTrans()

                ' ValidateData already requires an item code, so this rollback branch runs only if
                ' Item is empty after LetProperties.
                If Len(Me.mobjItem.Item) > 0 Then
                    Me.mobjItem.InsertRecord()

                    ' A commit needs IsFound False and IsSaved True after InsertRecord. If IsFound
                    ' is True, the insert is rolled back and focus returns to the item code so the
                    ' user can change it.
                    If Me.mobjItem.IsFound = False Then
                        If Me.mobjItem.IsSaved = True Then
                            objYSHIPDB.cDB.CommitTrans()
                            ' Setting OK tells the caller that a record was written before the
                            ' form closes.
                            Me.DialogResult = System.Windows.Forms.DialogResult.OK
                            Call Me.Close()
                        Else
                            objYSHIPDB.cDB.RollbackTrans()
                        End If
                    Else
                        objYSHIPDB.cDB.RollbackTrans()

                        Call Me.txtItemCode.Focus()
                    End If
                Else
                    objYSHIPDB.cDB.RollbackTrans()

                End If

            Else
                ' NOP

            End If

        Catch ex As System.Exception
            ' The error is logged with form and method names, then rethrown to btnSave_Click,
            ' which shows the message.
            Call WriteErrorLog("frmItemMasterEdit", "NewEnd", 1,
                                           ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", objYSHIPDB)
            Throw New System.Exception(ex.Message)

        Finally
            If objYSHIPDB IsNot Nothing Then objYSHIPDB.Disconnect()
            objYSHIPDB = Nothing

        End Try
    End Sub

    Private Sub EditEnd()
        Dim objYSHIPDB As YSHIPDB_Common.YSHIPDB
        objYSHIPDB = New YSHIPDB_Common.YSHIPDB(True)

        Try


            If Not Me.ValidateData Then
                Exit Sub
            End If
            Call Me.LetProperties()

            If objYSHIPDB.ConnectLocalDB() = True Then
                Me.mobjItem.ADOConnection = objYSHIPDB.cDB
                objYSHIPDB.cDB.BeginTrans()

                ' Unlike NewEnd, a commit here needs IsFound to be True after UpdateRecord.
                Me.mobjItem.UpdateRecord()

                If Me.mobjItem.IsFound = True Then

                    If Me.mobjItem.IsSaved = True Then
                        objYSHIPDB.cDB.CommitTrans()
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Call Me.Close()
                    Else
                        objYSHIPDB.cDB.RollbackTrans()
                    End If

                Else
                    objYSHIPDB.cDB.RollbackTrans()
                    ' When the record is not found, the update is rolled back and the form closes
                    ' without setting OK.
                    Call Me.Close()
                End If

            Else
                ' NOP

            End If

        Catch ex As System.Exception
            Call WriteErrorLog("frmItemMasterEdit", "EditEnd", 1,
                                           ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", objYSHIPDB)
            Throw New System.Exception(ex.Message)

        Finally
            If objYSHIPDB IsNot Nothing Then objYSHIPDB.Disconnect()
            objYSHIPDB = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' Fills the controls from the item after SelectRecord. The combos are positioned by value
    ''' through SetComboxByValue, using the keys bound in LoadCombo.
    ''' </summary>
    Private Sub DisplayFields()
        Dim objCommonFuntion As New clsCommonFuntions
        With Me.mobjItem
            Me.txtItemCode.Text = .Item
            Me.txtItemName.Text = .ItemName
            Me.txtGrossWeight.Text = .GrossWeight
            Me.txtOrigin.Text = .OriginOfCountry
            Me.txtUnitPrice.Text = .UnitPrice
            Me.txtUnitMeasure.Text = .UnitOfMeasure

            Call objCommonFuntion.SetComboxByValue(Me.cmbCurrency, .ItemCurrency)
            Call objCommonFuntion.SetComboxByValue(Me.cmbWeightUnit, .WeightUnit)

        End With
    End Sub
    ''' <summary>
    ''' Copies the controls into the item. Shipper, weight unit and currency come from
    ''' SelectedValue, which returns the dictionary keys built in LoadCombo.
    ''' </summary>
    Private Sub LetProperties()
        With Me.mobjItem
            .Item = Me.txtItemCode.Text
            .ShipperID = Me.cmbShipper.SelectedValue
            .ItemName = Me.txtItemName.Text
            .GrossWeight = Me.txtGrossWeight.Text
            .WeightUnit = Me.cmbWeightUnit.SelectedValue
            .OriginOfCountry = Me.txtOrigin.Text
            .UnitPrice = Me.txtUnitPrice.Text
            .ItemCurrency = Me.cmbCurrency.SelectedValue
            .UnitOfMeasure = Me.txtUnitMeasure.Text
        End With

    End Sub

    ''' <summary>
    ''' Runs every check rather than stopping at the first failure. Messages are collected into one
    ''' box, and each failing control is turned red.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Dim bolValidateData As Boolean = False
        Dim strErrMessage As String = ""

        ' All controls are reset to white first, so red marks from an earlier failed save do not
        ' linger.
        Me.cmbShipper.BackColor = Color.White
        Me.txtItemCode.BackColor = Color.White
        Me.txtItemName.BackColor = Color.White
        Me.txtGrossWeight.BackColor = Color.White
        Me.cmbWeightUnit.BackColor = Color.White
        Me.txtOrigin.BackColor = Color.White
        Me.txtUnitPrice.BackColor = Color.White
        Me.txtUnitMeasure.BackColor = Color.White
        Me.cmbCurrency.BackColor = Color.White


        ' The shipper is checked only for SelectedIndex < 0. Its blank first entry at index 0
        ' therefore passes, unlike weight unit and currency.
        If Me.cmbShipper.SelectedIndex < 0 Then
            strErrMessage = strErrMessage & "SHIPPER is not entered." & vbCrLf
            Me.cmbShipper.BackColor = Color.Red
        End If

        If Len(Me.txtItemCode.Text) = 0 Then
            strErrMessage = strErrMessage & "ITEM CODE is not entered." & vbCrLf
            Me.txtItemCode.BackColor = Color.Red
        End If

        If Len(Me.txtItemName.Text) = 0 Then
            strErrMessage = strErrMessage & "ITEM NAME is not entered." & vbCrLf
            Me.txtItemName.BackColor = Color.Red
        End If

        ' A value that yields 0 or less fails, for example "0" or "-5"; "12.5" passes.
        If 0 >= (DBCONN.gCheckNullDouble(Me.txtGrossWeight.Text)) Then
            strErrMessage = strErrMessage & "You cannot enter less than 0 in GROSS WEIGHT. Value" & "[" & Me.txtGrossWeight.Text & "]" & vbCrLf
            Me.txtGrossWeight.BackColor = Color.Red
        End If

        ' Upper bound: 9999 passes and 10000 fails. The same rule is applied on leaving the field.
        If 10000 <= DBCONN.gCheckNullNumeric(Me.txtGrossWeight.Text) Then
            strErrMessage = strErrMessage & "Over maximum digits.(Maximum digits: 4)" & vbCrLf
            Me.txtGrossWeight.BackColor = Color.Red
        End If


        ' Index 0 is the blank entry LoadCombo adds first, so it counts as not chosen.
        If Me.cmbWeightUnit.SelectedIndex = 0 Then
            strErrMessage = strErrMessage & "WT UNIT is not entered." & vbCrLf
            Me.cmbWeightUnit.BackColor = Color.Red
        End If


        If Len(Me.txtOrigin.Text) = 0 Then
            strErrMessage = strErrMessage & "ORIGIN is not entered." & vbCrLf
            Me.txtOrigin.BackColor = Color.Red
        ElseIf extistCountry() = False Then
            strErrMessage = strErrMessage & "ORIGIN is not entered correctly. Value: [" & Me.txtOrigin.Text & "]" & vbCrLf
            Me.txtOrigin.BackColor = Color.Red
        End If

        ' Only a value that yields exactly 0 is rejected here.
        If DBCONN.gCheckNullDouble(Me.txtUnitPrice.Text) = 0 Then
            strErrMessage = strErrMessage & "ITEM VALUE is 0." & vbCrLf
            Me.txtUnitPrice.BackColor = Color.Red
        End If

        ' The comparison is strictly greater, so 10000000000 passes and 10000000001 fails.
        If DBCONN.gCheckNullNumeric(Me.txtUnitPrice.Text) > 10000000000 Then
            strErrMessage = strErrMessage & "Over maximum digits.(Maximum digits: 10)" & vbCrLf
            Me.txtUnitPrice.BackColor = Color.Red
        End If

        If Len(Me.txtUnitMeasure.Text) = 0 Then
            strErrMessage = strErrMessage & "UNIT MEASURE is not entered." & vbCrLf
            Me.txtUnitMeasure.BackColor = Color.Red
        End If

        ' As with weight unit, index 0 is the blank entry added in LoadCombo.
        If Me.cmbCurrency.SelectedIndex = 0 Then
            strErrMessage = strErrMessage & "CURRENCY is not entered." & vbCrLf
            Me.cmbCurrency.BackColor = Color.Red
        End If

        If strErrMessage.Length > 0 Then
            MsgBox(strErrMessage, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
            bolValidateData = False
        Else
            bolValidateData = True
        End If
        Return bolValidateData
    End Function

    ''' <summary>
    ''' Builds three key/value dictionaries and binds each through a BindingSource. DisplayMember
    ''' "Value" shows the text, and ValueMember "Key" supplies the code that LetProperties reads.
    ''' </summary>
    Private Sub LoadCombo()
        Dim bolSqlRet As Boolean = False
        Dim objYSHIPDB As YSHIPDB_Common.YSHIPDB
        objYSHIPDB = New YSHIPDB_Common.YSHIPDB(True)

        Dim rsTmp As ADODB.Recordset = Nothing
        Dim strSQL As String
        Dim strDescription As String
        Dim intShipperID As Integer
        Dim objDictionary As Dictionary(Of String, String)
        Dim objDictionaryWeight As Dictionary(Of String, String)
        Dim objDictionaryCurrency As Dictionary(Of String, String)
        Dim selectIndex As Integer = 0
        Dim count As Integer = 0
        strDescription = ""
        objDictionary = New Dictionary(Of String, String)
        objDictionaryWeight = New Dictionary(Of String, String)
        objDictionaryCurrency = New Dictionary(Of String, String)

        Try

            '//DBに接続する
            bolSqlRet = objYSHIPDB.ConnectLocalDB()

            ' The shipper ID is appended as a number, so at most the caller's shipper is returned.
            strSQL = "select ShipperID, ShipperCH, ShipperNameCH, DestinationCountryCH from ShipperT " &
                     "where ShipperID =" & mlngShipperID

            bolSqlRet = DBCONN.gADOMakeRecordset(objYSHIPDB.cDB, rsTmp, strSQL, False, False)
            If bolSqlRet Then
                With rsTmp
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        ' A blank entry goes in first, which puts the matched shipper at index 1.
                        objDictionary.Add(0, "")

                        Do Until .EOF
                            count += 1
                            intShipperID = DBCONN.gCheckNullNumeric(.Fields("ShipperID"))
                            strDescription = DBCONN.gCheckNull(.Fields("ShipperCH")) & _
                                             " / " & _
                                             DBCONN.gCheckNull(.Fields("ShipperNameCH")) & _
                                             " - " & _
                                             DBCONN.gCheckNull(.Fields("DestinationCountryCH"))

                            objDictionary.Add(intShipperID.ToString, strDescription)
                            If (mlngShipperID = intShipperID) Then
                                ' count is the row's 1-based position after the blank entry; for
                                ' example, the first row read gives selectIndex 1.
                                selectIndex = count
                            End If
                            .MoveNext()
                        Loop
                        Me.cmbShipper.DataSource = New BindingSource(objDictionary, Nothing)
                        Me.cmbShipper.DisplayMember = "Value"
                        Me.cmbShipper.ValueMember = "Key"
                        ' Preselects the caller's shipper. When no row comes back, the combo is
                        ' not bound at all and ValidateData sees SelectedIndex below 0.
                        Me.cmbShipper.SelectedIndex = selectIndex
                    End If
                    .Close()
                End With
            End If

            '//Weight unit Bind to Combo Box
            strSQL = "select UnitOfWeight, Description from WeightUnitT " &
                     "Where DeletedTimestamp is NULL" &
                     " Order By UnitOfWeight"

            bolSqlRet = DBCONN.gADOMakeRecordset(objYSHIPDB.cDB, rsTmp, strSQL, False, False)
            If bolSqlRet Then
                With rsTmp
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        objDictionaryWeight.Clear()
                        ' A blank "" key at index 0 lets the list start empty; ValidateData treats
                        ' index 0 as not entered.
                        objDictionaryWeight.Add("", "")

                        '//コンボボックスのアイテムを移していく
                        Do Until .EOF
                            objDictionaryWeight.Add(DBCONN.gCheckNull(.Fields("UnitOfWeight")), DBCONN.gCheckNull(.Fields("Description")))
                            .MoveNext()
                        Loop

                        Me.cmbWeightUnit.DataSource = New BindingSource(objDictionaryWeight, Nothing)

                        Me.cmbWeightUnit.DisplayMember = "Value"
                        Me.cmbWeightUnit.ValueMember = "Key"
                    End If
                    .Close()
                End With

            End If

            '//Currency Code Bind to Combo Box
            strSQL = "select CurrencyCode, Description from CurrencyT " &
                     "Where DeletedTimestamp is NULL" &
                     " Order By CurrencyCode"

            bolSqlRet = DBCONN.gADOMakeRecordset(objYSHIPDB.cDB, rsTmp, strSQL, False, False)
            If bolSqlRet Then

                With rsTmp
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        objDictionaryCurrency.Clear()
                        objDictionaryCurrency.Add("", "")

                        '//コンボボックスのアイテムを移していく
                        Do Until .EOF
                            ' Both key and display text are CurrencyCode, so the list shows codes
                            ' and the Description column is not displayed.
                            objDictionaryCurrency.Add(DBCONN.gCheckNull(.Fields("CurrencyCode")), DBCONN.gCheckNull(.Fields("CurrencyCode")))
                            .MoveNext()
                        Loop

                        Me.cmbCurrency.DataSource = New BindingSource(objDictionaryCurrency, Nothing)

                        Me.cmbCurrency.DisplayMember = "Value"
                        Me.cmbCurrency.ValueMember = "Key"

                    End If
                    .Close()
                End With
            End If

        Catch ex As Exception
            Call WriteErrorLog("frmItemMasterEdit", "LoadCombo", 1,
                               ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", objYSHIPDB)
            ' A bare Throw passes the original exception on after logging.
            Throw

        Finally
            '//DB接続を閉じる
            If objYSHIPDB IsNot Nothing Then objYSHIPDB.Disconnect()
            objYSHIPDB = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' The picked country code replaces the origin text only when the selection dialog returns OK.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim frmOrigin As New frmOriginMasterSelect
        Dim respSearch As System.Windows.Forms.DialogResult

        respSearch = frmOrigin.ShowDialog()

        If respSearch = Windows.Forms.DialogResult.OK Then
            Me.txtOrigin.Text = frmOrigin.clsOriginObj.CountryCode
        End If
        frmOrigin.Dispose()
        frmOrigin = Nothing

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Call Me.Close()

    End Sub

    ''' <summary>
    ''' Applies the same 10000 limit as ValidateData when the user leaves the field. Focus is pulled
    ''' back so the value can be corrected at once.
    ''' </summary>
    Private Sub txtGrossWeight_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGrossWeight.Leave
        If 10000 <= DBCONN.gCheckNullNumeric(Me.txtGrossWeight.Text) Then
            MsgBox("Over maximum digits.(Maximum digits: 4)")
            Me.txtGrossWeight.BackColor = Color.Red
            Me.txtGrossWeight.Focus()
        Else
            Me.txtGrossWeight.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Same immediate check for price, with the same strictly-greater limit as ValidateData.
    ''' </summary>
    Private Sub txtUnitPrice_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUnitPrice.Leave
        If DBCONN.gCheckNullNumeric(Me.txtUnitPrice.Text) > 10000000000 Then
            MsgBox("Over maximum digits.(Maximum digits: 10)")
            Me.txtUnitPrice.BackColor = Color.Red
            Me.txtUnitPrice.Focus()
        Else
            Me.txtUnitPrice.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Counts CountryT rows whose code equals the origin text. Any count above zero returns True.
    ''' </summary>
    Private Function extistCountry() As Boolean
        Dim retCheck As Boolean = False
        Dim objConnection As YSHIPDB_Common.YSHIPDB
        Dim strSQL As String = ""
        Dim rsTmp As ADODB.Recordset = Nothing
        Dim intCount As Integer = 0
        Dim strSCondition As String = ""
        Dim strOrderby As String = ""

        objConnection = New YSHIPDB_Common.YSHIPDB(True)

        Try

            Call objConnection.ConnectLocalDB()

            strSQL = "Select Count(*) as cnt From CountryT" & _
                     " Where CountryCode = ?"
            Dim cmdCountry As New ADODB.Command
            cmdCountry.ActiveConnection = objConnection.cDB
            cmdCountry.CommandType = ADODB.CommandTypeEnum.adCmdText
            cmdCountry.CommandText = strSQL
            ' The origin text is passed as a parameter instead of being concatenated into the SQL.
            ' The declared size is kept at least 1 when the text is empty.
            cmdCountry.Parameters.Append(cmdCountry.CreateParameter("CountryCode", ADODB.DataTypeEnum.adVarWChar, _
                                         ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(txtOrigin.Text)), txtOrigin.Text))
            rsTmp = cmdCountry.Execute()
            If rsTmp IsNot Nothing Then
                With rsTmp
                    If Not (.BOF And .EOF) Then
                        intCount = DBCONN.gCheckNullNumeric(.Fields("cnt"))
                    End If
                    .Close()
                End With
            End If

            If intCount <= 0 Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Call WriteErrorLog("frmItemMasterEdit", "LoadCombo", 1, _
                               ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", objConnection)
            Throw New System.Exception(ex.Message)
        Finally
            '//DB接続を閉じる
            If objConnection IsNot Nothing Then objConnection.Disconnect()
            objConnection = Nothing

        End Try
    End Function

    Private Sub txtOrigin_Leave(sender As Object, e As EventArgs) Handles txtOrigin.Leave
        ' Leaving the origin empty opens the country picker automatically. If it is cancelled, the
        ' field stays empty and ValidateData reports it on save.
        If DBCONN.gCheckNull(txtOrigin.Text) = "" Then
            Dim frmOrigin As New frmOriginMasterSelect
            Dim respSearch As System.Windows.Forms.DialogResult

            respSearch = frmOrigin.ShowDialog()

            If respSearch = Windows.Forms.DialogResult.OK Then
                Me.txtOrigin.Text = frmOrigin.clsOriginObj.CountryCode
            End If
            frmOrigin.Dispose()
            frmOrigin = Nothing
        End If

    End Sub

    Private Sub txtOrigin_TextChanged(sender As Object, e As EventArgs) Handles txtOrigin.TextChanged

    End Sub

    Private Sub txtGrossWeight_TextChanged(sender As Object, e As EventArgs) Handles txtGrossWeight.TextChanged

    End Sub
End Class

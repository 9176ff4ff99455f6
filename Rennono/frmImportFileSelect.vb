Imports System.Text.RegularExpressions
Imports System.IO
Imports GrapeCity.ActiveReports
Imports YSHIPDB_Common
Imports ADODB

Public Class frmImportFileSelect

    ''' <summary>
    ''' Selects the import path and the branch every row check takes: "ITEM DATA", "CONSIGNEE DATA"
    ''' or "PATTERN DATA". The caller must set it before the form loads, because Load copies it to
    ''' lblTarget. In checkMinnor, ProhibitedCheck and RequiredCheck, any value other than ITEM DATA
    ''' and PATTERN DATA takes the consignee branch.
    ''' </summary>
    Public mstrType As String = ""
    ''' <summary>
    ''' Shipper whose defaults Load reads from ShipperT. It is also written into every error row,
    ''' item and consignee insert, and it limits both checkDuplicate and the error report query to
    ''' this shipper.
    ''' </summary>
    Public mlngShipperID As Long = 0
    ''' <summary>
    ''' Filled from ShipperT.PortOfLoadingCH in Load and cut to two characters there. checkMinnor
    ''' writes it into a blank item ORIGIN.
    ''' </summary>
    Public mstrPortOfLoading As String = ""
    ''' <summary>
    ''' Filled from ShipperT in Load. checkMinnor writes it into a blank item CURRENCY.
    ''' </summary>
    Public mstrDefaultCurrency As String = ""
    ''' <summary>
    ''' Filled from ShipperT in Load. checkMinnor writes it into a blank item WT UNIT.
    ''' </summary>
    Public mstrDefaultWeightUnit As String = ""
    ''' <summary>
    ''' Languages accepted in the consignee LANGUAGE column: the list from comFunc.CheckLang with
    ''' "ENG" appended in Load, so ENG always passes ValidCheck.
    ''' </summary>
    Private maryLang As List(Of String)
    Private comFunc As New clsCommonFuntions
    Private comErr As New clsErrorCheck
    ''' <summary>
    ''' True when maryLang contains "JPN". It switches checkValidString to its looser JPN rule for
    ''' consignee NAME and ADDRESS1-4, but only on rows whose own LANGUAGE column is JPN.
    ''' </summary>
    Private mblnJPN As Boolean

#Region "button click"

    ''' <summary>
    ''' Closes without setting DialogResult to OK, so the caller does not see a successful import.
    ''' </summary>
    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        Close()
    End Sub

    ''' <summary>
    ''' The picker opens in the folder from the importfile_folder config entry and offers a filter
    ''' chosen by the format radio buttons. Picking a file only records the path and enables OK; the
    ''' file is opened later by ImportFlatFile or ImportExcelFile.
    ''' </summary>
    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        Dim openfile1 As New OpenFileDialog()

        openfile1.InitialDirectory = basRennoNo.GetConfigValue("folder", "importfile_folder", "value")
        ' Index 1 is the format-specific filter; the All Files entry is the second choice in each
        ' filter string.
        openfile1.FilterIndex = 1
        openfile1.RestoreDirectory = True
        openfile1.Multiselect = False

        ' When neither CSV nor TSV is checked, the Excel filter is offered, matching the Else
        ' branch that btnOK_Click uses to choose ImportExcelFile.
        If rdoCSV.Checked = True Then
            openfile1.Filter = "CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
        ElseIf rdoTsv.Checked = True Then
            openfile1.Filter = "TSV Files (*.tsv)|*.tsv|All Files (*.*)|*.*"
        Else
            openfile1.Filter = "EXCEL Files (*.xls,*.xlsx)|*.xls;*.xlsx|All Files (*.*)|*.*"
        End If

        ' Only a confirmed choice updates the path; cancelling keeps the previous path and the
        ' current state of the OK button.
        If (openfile1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            Try
                Me.txtImportFile.Text = openfile1.FileName
                Me.btnOK.Enabled = True
            Catch ex As System.Exception
                System.Windows.Forms.MessageBox.Show("Cannot read file from disk. Original error: " & ex.Message)
                Me.Refresh()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the shipper's default currency, weight unit and port of loading, shortens the port to
    ''' two characters, builds the language list and leaves OK disabled until a file is picked. It
    ''' reads mlngShipperID and mstrType, so the caller must set both before the form is shown.
    ''' </summary>
    Private Sub frmImportFileSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cAR As YSHIPDB
        Dim rsData As ADODB.Recordset
        Dim strSQL As String = ""

        ' This connection is only for the ShipperT lookup and is closed below; each import opens
        ' its own YSHIPDB connection.
        cAR = New YSHIPDB(True)
        rsData = Nothing

        MaximizeBox = False
        Icon = My.Forms.frmMenu.Icon

        cAR.ConnectLocalDB()

        ' The shipper id is a Long appended as a number. If no row matches, the three defaults
        ' keep whatever values they already held.
        strSQL = "SELECT [DefaultCurrencyCH], [DefaultWeightUnitCH], [PortOfLoadingCH] FROM ShipperT Where ShipperID =" & mlngShipperID

        If DBCONN.gADOMakeRecordset(cAR.cDB, rsData, strSQL, False, False) Then
            With rsData
                ' BOF and EOF both True means an empty recordset; the defaults are only read when
                ' a row came back.
                If Not (.BOF And .EOF) Then
                    mstrDefaultCurrency = DBCONN.gCheckNull(.Fields("DefaultCurrencyCH"))
                    mstrDefaultWeightUnit = DBCONN.gCheckNull(.Fields("DefaultWeightUnitCH"))
                    mstrPortOfLoading = DBCONN.gCheckNull(.Fields("PortOfLoadingCH"))
                End If
                .Close()
            End With
        End If

        cAR.Disconnect()

        ' Only the first two characters are kept, e.g. "ABCDE" becomes "AB". Shorter values,
        ' including an empty one, pass through unchanged.
        If mstrPortOfLoading.Length > 2 Then
            mstrPortOfLoading = mstrPortOfLoading.Substring(0, 2)
        End If

        ' "ENG" is appended after CheckLang, so a consignee LANGUAGE of ENG is always accepted;
        ' JPN must come from CheckLang for mblnJPN to be set.
        maryLang = comFunc.CheckLang()
        maryLang.Add("ENG")
        If maryLang.IndexOf("JPN") >= 0 Then
            mblnJPN = True
        End If

        ' OK stays disabled until btnSelect_Click records a file.
        btnOK.Enabled = False
        lblTarget.Text = mstrType

        gAssignTxtBoxToClass(Me)
    End Sub

    ''' <summary>
    ''' Runs the import after the file and pattern-name checks pass. The form is disabled for the
    ''' whole import so OK cannot be pressed again while the transaction is open, and every early
    ''' exit re-enables it.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim blnRet As Boolean = False

        Me.Enabled = False

        ' The text box can be edited after the file was picked, so the path is checked again here
        ' before any import starts.
        If System.IO.File.Exists(Me.txtImportFile.Text) = False Then
            System.Windows.Forms.MessageBox.Show("File[" + txtImportFile.Text + "] does not exist.",
                "", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Me.Enabled = True
            Exit Sub
        End If

        ' Pattern imports need a name, which MappingHeaderSave stores as MappingHeaderNameCH.
        ' DuplicatePatternCheck uses its own connection and returns True when that name already
        ' exists in MappingHeaderT.
        If mstrType = "PATTERN DATA" Then
            If Me.txtPatternName.Text = String.Empty Then
                System.Windows.Forms.MessageBox.Show("INPUT PATTERN is not entered.",
                    "", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Me.Enabled = True
                Exit Sub
            Else
                If DuplicatePatternCheck() Then
                    System.Windows.Forms.MessageBox.Show("Patterns are duplicated. Please input the other pattern name.",
                        "", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
        End If

        ' CSV and TSV both go through ImportFlatFile, which picks the delimiter from the same
        ' radio buttons; anything else is read as Excel.
        If rdoCSV.Checked = True Or rdoTsv.Checked Then
            blnRet = ImportFlatFile()
        Else
            blnRet = ImportExcelFile()
        End If

        ' Only a successful import sets DialogResult to OK. A refused or failed import returns
        ' False and leaves it unset before Close.
        If blnRet = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
        ' Mono ignores Close on a disabled form, which would leave a failed import's dialog open.
        Me.Enabled = True
        Me.Close()
    End Sub

#End Region

#Region "functions"

    ''' <summary>
    ''' Reads the delimited file twice. The first pass only counts data rows and checks the header's
    ''' column count. The second pass validates and saves each row inside one transaction, and the
    ''' row checks write their error rows to tmpImportMasterErrorT in that same transaction. At the
    ''' end the batch is committed, shown in the error report first, or rolled back.
    ''' </summary>
    Private Function ImportFlatFile() As Boolean
        Dim stropenFile As String = Me.txtImportFile.Text
        ' The file is decoded as Shift-JIS.
        Dim parser As Microsoft.VisualBasic.FileIO.TextFieldParser = New Microsoft.VisualBasic.FileIO.TextFieldParser(stropenFile, System.Text.Encoding.GetEncoding("SJIS"))
        Dim delimiters As String()
        Dim strHeaderFields As String()
        Dim strFields As String()
        Dim intFieldCount As Integer
        Dim strSQL As String
        Dim intRowCount As Long = 0
        Dim intColCounter As Integer = 0
        Dim comFunc As New clsCommonFuntions
        Dim strErrSQL As String = ""
        Dim cAR As New YSHIPDB(True)
        Dim intlineNo As Integer = 0
        Dim blnFataleError As Boolean = False
        Dim blnMinorError As Boolean = False
        Dim lngMaxCount As Long = 0
        Dim blnTrans As Boolean = False

        Try

            ' If neither radio is checked, delimiters stays Nothing; btnOK_Click only calls this
            ' method when one of them is.
            If rdoCSV.Checked Then
                delimiters = New String(0) {","}
            ElseIf rdoTsv.Checked Then
                delimiters = New String(0) {vbTab}
            End If

            ' Minimum column count per type, checked against the header. Items use fields 0-7,
            ' consignees use 0-9 (10 and 11 are optional and each use is guarded by a length
            ' test), and patterns use 0-6.
            If mstrType = "ITEM DATA" Then
                intColCounter = 8
            ElseIf mstrType = "CONSIGNEE DATA" Then
                intColCounter = 10
            ElseIf mstrType = "PATTERN DATA" Then
                intColCounter = 7
            End If

            parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            ' Quoted fields may contain the delimiter. TrimWhiteSpace strips spaces around each
            ' field, so a field of only spaces arrives as "" and the checks treat it as blank.
            parser.HasFieldsEnclosedInQuotes = True
            parser.TrimWhiteSpace = True
            parser.Delimiters = delimiters

            ' In the first pass, the first iteration consumes the header line and compares its
            ' field count with intColCounter. Each later ReadFields that returns data counts one
            ' row, so the header is never counted. A header plus three data lines gives 3; a
            ' header-only file gives 0 and is refused below.
            Do While Not parser.EndOfData
                If intRowCount = 0 Then
                    intFieldCount = parser.ReadFields().Length
                    ' A header with too few fields ends the import before any database work.
                    If intColCounter > intFieldCount Then
                        parser.Close()
                        System.Windows.Forms.MessageBox.Show("Unable to load data. Please check the selected file.(Over columns)", "",
                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                        Return False
                    End If
                End If
                strFields = parser.ReadFields()
                If strFields IsNot Nothing Then
                    intRowCount += 1
                End If
            Loop

            parser.Close()

            ' The row limit comes from the max_count entry under import in the config. It is
            ' compared with data rows only, not the header.
            lngMaxCount = comFunc.GetConfigValue("max_count", "import", "value")

            If intRowCount > lngMaxCount Then
                System.Windows.Forms.MessageBox.Show("Unable to load data. There are over " & lngMaxCount & " records in your file.(Max line is " & intRowCount & ")", "",
                    System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Return False
            End If

            If intRowCount = 0 Then
                System.Windows.Forms.MessageBox.Show("Unable to load data. Please check the selected file.", "",
                    System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Return False
            End If

            ' The connection is opened only after the file passed the count checks, so a refused
            ' file never reaches the database.
            cAR.ConnectLocalDB()

            ' One transaction covers the error-table cleanup, every error row and every insert. A
            ' rollback therefore leaves the target tables as they were and also brings back the
            ' error rows that DeleteErroData removed.
            cAR.cDB.BeginTrans()  'トランザクション開始
            blnTrans = True

            ' Removes error rows that earlier runs from this workstation left in
            ' tmpImportMasterErrorT, before this run adds its own.
            DeleteErroData(cAR.cDB)

            ' The first parser was closed after counting, so a new one with the same settings
            ' starts again at the header.
            parser = New Microsoft.VisualBasic.FileIO.TextFieldParser(stropenFile, System.Text.Encoding.GetEncoding("SJIS"))
            parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            parser.HasFieldsEnclosedInQuotes = True
            parser.TrimWhiteSpace = True
            parser.Delimiters = delimiters

            If mstrType = "ITEM DATA" Then

                Do While Not parser.EndOfData
                    If intlineNo = 0 Then
                        intFieldCount = parser.ReadFields().Length
                    End If
                    intlineNo += 1
                    strFields = parser.ReadFields()
                    ' The two flags are shared across rows and are never reset. After the first
                    ' row with a fatal error, no later row is inserted, but every later row is
                    ' still checked and its errors are logged.
                    CheckItem(cAR.cDB, strFields, intlineNo + 1, blnFataleError, blnMinorError)
                Loop

            ElseIf mstrType = "PATTERN DATA" Then
                ' The first data row serves as both the mapping header (file type in field 0, data
                ' start line in field 1) and the first detail row. Later rows are only details,
                ' linked through intMappingID.
                Dim intMappingID As Integer = 0
                Do While Not parser.EndOfData
                    If intlineNo = 0 Then
                        intFieldCount = parser.ReadFields().Length
                    End If
                    intlineNo += 1
                    strFields = parser.ReadFields()
                    If intlineNo = 1 Then
                        intMappingID = CheckPatternHeader(cAR.cDB, strFields, intlineNo + 1, blnFataleError, blnMinorError)
                        ' A zero id means either a header check set the fatal flag or no identity
                        ' was read back. The loop stops so no detail rows are written without a
                        ' header.
                        If intMappingID = 0 Then
                            Exit Do
                        End If
                    End If

                    CheckPatternDetail(cAR.cDB, strFields, intlineNo + 1, intMappingID, blnFataleError, blnMinorError)
                Loop
            Else

                Do While Not parser.EndOfData
                    If intlineNo = 0 Then
                        intFieldCount = parser.ReadFields().Length
                    End If
                    intlineNo += 1
                    strFields = parser.ReadFields()
                    CheckConsignee(cAR.cDB, strFields, intlineNo + 1, blnFataleError, blnMinorError)
                Loop
            End If

            ' With no errors at all, every row has been inserted, so the batch is committed and
            ' the row count is shown.
            If blnFataleError = False And blnMinorError = False Then

                cAR.cDB.CommitTrans()  'トランザクション実行
                MsgBox(intlineNo & " data was taken.")

                Return True

            Else
                ' OutputErrorReport returns True only when every error was minor and the user
                ' chose to continue. The repaired rows are then committed together with the error
                ' rows.
                If OutputErrorReport(blnFataleError, blnMinorError) Then
                    cAR.cDB.CommitTrans()  'トランザクション実行
                    MsgBox(intlineNo & " data was taken.")
                    Return True
                Else
                    ' Discards every insert and error row of this run and restores the rows that
                    ' DeleteErroData removed.
                    cAR.cDB.RollbackTrans()  'トランザクションロールバック
                    Return False
                End If

            End If

        Catch ex As Exception
            ' blnTrans is only set once BeginTrans has run, so failures while reading or counting
            ' do not try to roll back. The Check methods log their own exceptions and rethrow, so
            ' a database failure on any row ends here and undoes the whole import.
            If blnTrans Then
                cAR.cDB.RollbackTrans()  'トランザクションロールバック
            End If

            WriteErrorLog("frmImportFileSelect", "ImportFlatFile", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", cAR)

            Return False
        Finally
            ' Runs on every path, including the early returns after counting, so the parser and
            ' connection are always released.
            parser.Close()
            If Not cAR Is Nothing Then
                Call cAR.Disconnect()
            End If
            cAR = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Follows the same flow as ImportFlatFile, but reads the whole sheet into a DataTable through
    ''' comFunc.ReadExcel, whose row 0 is the column-name row. Only ITEM DATA has its own branch;
    ''' every other type is checked and saved as consignee rows.
    ''' </summary>
    Private Function ImportExcelFile() As Boolean
        Dim strExcelFileName As String = Me.txtImportFile.Text
        Dim allDataSet As New DataTable
        Dim intRowCount As Long = 0
        Dim intColCounter As Integer = 0
        Dim comFunc As New clsCommonFuntions
        Dim strErrSQL As String = ""
        Dim cAR As New YSHIPDB(True)
        Dim intlineNo As Integer = 0
        Dim blnFataleError As Boolean = False
        Dim blnMinorError As Boolean = False
        Dim blnTrans As Boolean = False

        Dim numerator As Integer = 0

        Try

            If mstrType = "ITEM DATA" Then
                intColCounter = 8
            ElseIf mstrType = "CONSIGNEE DATA" Then
                intColCounter = 10
            End If

            Try
                ' Any failure opening or reading the workbook is shown as an unreadable file and
                ' logged; nothing has touched the database at this point.
                allDataSet = comFunc.ReadExcel(strExcelFileName, 1)

            Catch ex As Exception
                MessageBox.Show(
                "Unable to load data. Please check the selected file.", "",
                Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                WriteErrorLog("frmImportFileSelect", "ImportExcelFile", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", cAR)
                Return False
            End Try

            ' Rows.Count includes the column-name row, unlike the flat-file count, so a sheet with
            ' a header plus N rows is compared with the limit as N + 1.
            intRowCount = allDataSet.Rows.Count

            If intRowCount > comFunc.GetConfigValue("max_count", "import", "value") Then
                System.Windows.Forms.MessageBox.Show("Unable to load data. There are over 10000 records in your file.(Max line is 10000)", "",
                    System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Return False
            End If

            If intRowCount = 0 Then
                System.Windows.Forms.MessageBox.Show("Unable to load data. Please check the selected file.", "",
                    System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Return False
            End If

            ' Unlike ImportFlatFile, the column count is checked after the row counts here.
            If intColCounter > allDataSet.Columns.Count Then
                System.Windows.Forms.MessageBox.Show("Unable to load data. Please check the selected file.(Over columns)", "",
                    System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                Return False
            End If

            cAR.ConnectLocalDB()

            cAR.cDB.BeginTrans()  'トランザクション開始
            blnTrans = True

            ' Clears this workstation's earlier error rows inside the transaction, as in
            ' ImportFlatFile.
            DeleteErroData(cAR.cDB)

            If mstrType = "ITEM DATA" Then

                While numerator < allDataSet.Rows.Count
                    If numerator = 0 Then       'remove field name line
                        numerator += 1
                    End If
                    ' Each cell is cast to String so the array has the same field positions the
                    ' flat-file path gives the checks.
                    Dim fields As String() = allDataSet.Rows(numerator).ItemArray.Cast(Of String)().ToArray()
                    CheckItem(cAR.cDB, fields, numerator + 1, blnFataleError, blnMinorError)

                    numerator += 1
                End While

            Else

                While numerator < allDataSet.Rows.Count
                    If numerator = 0 Then       'remove field name line
                        numerator += 1
                    End If
                    Dim fields As String() = allDataSet.Rows(numerator).ItemArray.Cast(Of String)().ToArray()

                    CheckConsignee(cAR.cDB, fields, numerator + 1, blnFataleError, blnMinorError)

                    numerator += 1
                End While

            End If

            If blnFataleError = False And blnMinorError = False Then

                cAR.cDB.CommitTrans()  'トランザクション実行
                ' After the loop numerator equals Rows.Count, so numerator - 1 is the number of
                ' data rows: a header plus 3 rows shows 3.
                MsgBox(numerator - 1 & " data was taken.")

                Return True

            Else
                If OutputErrorReport(blnFataleError, blnMinorError) Then
                    cAR.cDB.CommitTrans()  'トランザクション実行
                    MsgBox(numerator - 1 & " data was taken.")
                    Return True
                Else
                    cAR.cDB.RollbackTrans()  'トランザクションロールバック
                    Return False
                End If

            End If

        Catch ex As Exception
            ' Rolls back only if BeginTrans has run, then logs the exception; unlike
            ' ImportFlatFile, the exception message is also shown to the user.
            If blnTrans Then
                cAR.cDB.RollbackTrans()  'トランザクションロールバック
            End If

            WriteErrorLog("frmImportFileSelect", "ImportExcelFile", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", cAR)

            MsgBox(ex.Message)
            Return False
        Finally
            If Not cAR Is Nothing Then
                Call cAR.Disconnect()
            End If
            cAR = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs every item check on one row in a fixed order, each logging its own error rows, then
    ''' inserts the row if no fatal error is flagged. The fatal checks see the raw values;
    ''' checkMinnor runs last and fills blanks and trims ITEM NAME in the same array that getItemSQL
    ''' reads. Defaulted values are therefore never validated: a blank ORIGIN passes ExistsCheck,
    ''' which skips blanks, and is then set to mstrPortOfLoading.
    ''' </summary>
    Private Sub CheckItem(ByVal acDB As ADODB.Connection, fields As String(), intlineNo As Integer, ByRef blnFataleError As Boolean, ByRef blnMinorError As Boolean)

        Dim strItemSQL As String = ""
        Try

            ' Looks for the item code in ItemT for this shipper. Rows inserted earlier in this run
            ' share the connection and transaction, so a code repeated in the file is also caught
            ' once its first row was inserted.
            If checkDuplicate(acDB, "ItemT", "ItemCH", fields(0), intlineNo, "ITEM CODE") = False Then
                blnFataleError = True
            End If

            If RequiredCheck(acDB, fields, intlineNo) = False Then
                blnFataleError = True
            End If

            If ExistsCheck(acDB, "CountryT", "CountryCode", fields(2), intlineNo, "ORIGIN") = False Then
                blnFataleError = True
            End If

            If ExistsCheck(acDB, "CurrencyT", "CurrencyCode", fields(5), intlineNo, "CURRENCY") = False Then
                blnFataleError = True
            End If
            If ValidCheck(acDB, fields, intlineNo) = False Then
                blnFataleError = True
            End If
            If ProhibitedCheck(acDB, fields, intlineNo) = False Then
                blnFataleError = True
            End If
            If checkMinnor(acDB, fields, intlineNo) = False Then
                blnMinorError = True
            End If

            ' blnFataleError carries over from earlier rows, so the insert is also skipped when
            ' any earlier row had a fatal error.
            If blnFataleError = False Then

                strItemSQL = getItemSQL(fields)
                acDB.Execute(strItemSQL)

            End If

        Catch ex As Exception
            ' Logs the failure, then rethrows it as a new exception carrying only the message,
            ' which the calling import turns into a rollback.
            WriteErrorLog("frmImportFileSelect", "CheckItem", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)

            Throw New System.Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same order as CheckItem: fatal checks on raw values, checkMinnor repairs last, then the
    ''' save. Unlike CheckItem, it runs no duplicate check.
    ''' </summary>
    Private Sub CheckConsignee(ByVal acDB As ADODB.Connection, fields As String(), intlineNo As Integer, ByRef blnFataleError As Boolean, ByRef blnMinorError As Boolean)
        Dim strItemSQL As String = ""
        Try

            If RequiredCheck(acDB, fields, intlineNo) = False Then
                blnFataleError = True
            End If

            ' COUNTRY is field 2. A blank value is skipped here and set to JP by checkMinnor.
            If ExistsCheck(acDB, "CountryT", "CountryCode", fields(2), intlineNo, "COUNTRY") = False Then
                blnFataleError = True
            End If

            If ValidCheck(acDB, fields, intlineNo) = False Then
                blnFataleError = True
            End If
            If ProhibitedCheck(acDB, fields, intlineNo) = False Then
                blnFataleError = True
            End If
            If checkMinnor(acDB, fields, intlineNo) = False Then
                blnMinorError = True
            End If

            If blnFataleError = False Then
                ' ConsigneeSave writes AddressT and then ConsigneeT from the fields as checkMinnor
                ' left them.
                ConsigneeSave(acDB, fields)
            End If

        Catch ex As Exception
            WriteErrorLog("frmImportFileSelect", "CheckConsignee", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)

            Throw New System.Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the pattern header fields, saves the header through MappingHeaderSave, and returns
    ''' the new MappingHeaderID, or 0 when a check failed or no id was read back. Both failures are
    ''' logged as fatal error rows.
    ''' </summary>
    Private Function CheckPatternHeader(ByVal acDB As ADODB.Connection, fields As String(), intlineNo As Integer, ByRef blnFataleError As Boolean, ByRef blnMinorError As Boolean) As Integer
        Dim strErrSQL As String = ""
        Dim intMappingID As Integer = 0

        Try
            If DBCONN.gCheckNull(fields(0)) = "" Then
                strErrSQL = AddImportError(intlineNo, "File Type", "File Type was not entered.", "0")
                acDB.Execute(strErrSQL)
                blnFataleError = True
            Else
                ' File type must be exactly "0", "1" or "2" after gCheckNull; any other text, such
                ' as " 1" or "3", is fatal.
                If DBCONN.gCheckNull(fields(0)) <> "0" And DBCONN.gCheckNull(fields(0)) <> "1" And DBCONN.gCheckNull(fields(0)) <> "2" Then
                    strErrSQL = AddImportError(intlineNo, "File Type", "File Type is not entered correctly.", "0")
                    acDB.Execute(strErrSQL)
                    blnFataleError = True
                End If
            End If

            If DBCONN.gCheckNull(fields(1)) = "" Then
                strErrSQL = AddImportError(intlineNo, "Data Start Line", "Data Start Line was not entered.", "0")
                acDB.Execute(strErrSQL)
                blnFataleError = True
            Else
                If comErr.IsNumberCheck(fields(1)) = False Then
                    strErrSQL = AddImportError(intlineNo, "Data Start Line", "Data Start Line was not number.", "0")
                    acDB.Execute(strErrSQL)
                    blnFataleError = True
                End If
            End If

            ' This row is the first data row, so only its own checks can have set the flag before
            ' this test.
            If blnFataleError = False Then
                intMappingID = MappingHeaderSave(acDB, fields)
            End If

            CheckPatternHeader = intMappingID
        Catch ex As Exception
            WriteErrorLog("frmImportFileSelect", "CheckPatternHeader", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)
            Throw New System.Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Validates one mapping detail row and inserts it under intMappingID when no fatal error has
    ''' been flagged. Fields 2-4 must be numeric, field 3 must be a StructureKE1T id, and field 6
    ''' may be trimmed by checkMinnor before getMappingBodySQL reads it.
    ''' </summary>
    Private Sub CheckPatternDetail(ByVal acDB As ADODB.Connection, fields As String(), intlineNo As Integer, intMappingID As Integer, ByRef blnFataleError As Boolean, ByRef blnMinorError As Boolean)
        Dim strItemSQL As String = ""
        Try

            If RequiredCheck(acDB, fields, intlineNo) = False Then
                blnFataleError = True
            End If

            ' A blank StructureKE1 id passes this check but has already been logged as fatal by
            ' RequiredCheck.
            If ExistsCheck(acDB, "StructureKE1T", "StructureKE1ID", fields(3), intlineNo, "StructureKE1") = False Then
                blnFataleError = True
            End If

            If ProhibitedCheck(acDB, fields, intlineNo) = False Then
                blnFataleError = True
            End If

            If checkMinnor(acDB, fields, intlineNo) = False Then
                blnMinorError = True
            End If

            If blnFataleError = False Then

                strItemSQL = getMappingBodySQL(fields, intMappingID)
                acDB.Execute(strItemSQL)

            End If

        Catch ex As Exception
            WriteErrorLog("frmImportFileSelect", "CheckPattern", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)

            Throw New System.Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the text contains no forbidden characters; an empty string always passes.
    ''' The JPN rule applies only when both ablnJPN is set and astrLang is "JPN". Otherwise a
    ''' whitelist applies, even in a JPN-enabled install, so an ENG consignee must use the
    ''' whitelisted characters.
    ''' </summary>
    Private Function checkValidString(ByVal astrString As String, Optional ByVal ablnJPN As Boolean = False _
                            , Optional ByVal astrLang As String = "") As Boolean

        If astrString.Length = 0 Then
            Return True

        End If

        If ablnJPN = True And astrLang = "JPN" Then
            ' JPN rule: only $, backslash, [, ], ^ and tab are rejected, so "東京都" passes and "A$B"
            ' fails.
            Dim regex As Regex = New Regex("[\$\\\[\]\^\t]")

            If regex.IsMatch(astrString) Then
                Return False
            End If

        Else
            ' Whitelist rule: every character must be an ASCII digit or letter, space, or one of !
            ' @ # % & * ( ) + : " - ; ' , . / _. So "O'Hara, 3-2" passes, while "Café" and "A$B"
            ' fail.
            Dim regex As Regex = New Regex("^[0-9A-Za-z!@#%&*()+:""\-;',.\/_ ]+$")

            If regex.IsMatch(astrString) = False Then
                Return False
            End If

        End If

        Return True
    End Function

    ''' <summary>
    ''' Shows the errors logged for this shipper in a modal report, then decides whether the import
    ''' may be committed. It returns True only when there were minor errors alone and the user
    ''' answers OK. The callers only call it when at least one flag is set.
    ''' </summary>
    Private Function OutputErrorReport(blnFatalError As Boolean, blnMinorError As Boolean) As Boolean

        Dim rpt As New GrapeCity.ActiveReports.SectionReport
        Dim xmlreader As New Xml.XmlTextReader("Rpt\rptMasterErrorReport.rpx")
        Dim cDB As New YSHIPDB(True)
        Dim strSQL As String

        strSQL = "SELECT LineNoIN, ColNameCH, ErrorMessageCH, "
        ' Type '0' is shown as Fatal Error; minor rows ('1') show a blank type.
        strSQL += "CASE WHEN err.ErrorTypeCH ='0' THEN 'Fatal Error' "
        strSQL += "ELSE '' END AS ErrorTypeCH  "
        ' The report reads through its own connection while the import transaction that wrote
        ' these rows is still open, so the NOLOCK hint lets it read those uncommitted rows instead
        ' of waiting on the transaction's locks.
        strSQL += "FROM tmpImportMasterErrorT err with(nolock) "
        strSQL += "WHERE ShipperID = '" & mlngShipperID & "' "
        strSQL += "Order BY ErrorTypeCH desc, LineNoIN, ColNameCH, ErrorMessageCH"

        Dim ds As New GrapeCity.ActiveReports.Data.SqlDBDataSource
        ' The data source uses a connection string from a new YSHIPDB, not the import's
        ' connection, so the report is read outside the import transaction.
        ds.ConnectionString = cDB.ConnectionStringForAR()
        ds.SQL = strSQL

        ' The layout file is opened through a relative path and closed as soon as the layout is
        ' loaded.
        rpt.LoadLayout(xmlreader)
        xmlreader.Close()
        rpt.DataSource = ds
        rpt.Run()

        Dim rptViewer As New frmErrorReportViewer

        rptViewer.Viewer1.LoadDocument(rpt)
        ' The viewer is modal; the code below runs after the user closes it.
        rptViewer.ShowDialog()

        ' Any fatal error refuses the import with no question asked; the continue prompt is only
        ' reached when every error was minor.
        If blnFatalError = False Then
            If blnMinorError = True Then
                Dim result As System.Windows.Forms.DialogResult = MessageBox.Show("Countinue?", "",
                MessageBoxButtons.OKCancel,
                MessageBoxIcon.Question)

                If result = Windows.Forms.DialogResult.OK Then
                    rptViewer.Close()
                    Return True
                Else
                    rptViewer.Close()
                    Return False
                End If
            End If
        Else
            MessageBox.Show("Please correct the error, and try again.", "",
                MessageBoxButtons.OK,
                MessageBoxIcon.Information)
            rptViewer.Close()
            Return False
        End If


    End Function

#End Region

#Region "validation check"

    ''' <summary>
    ''' Repairs a row in place according to mstrType and logs each repair as a minor error (type
    ''' "1"). It returns False when anything was changed. Arrays are references, so the caller's
    ''' insert sees the repaired values.
    ''' </summary>
    Private Function checkMinnor(ByVal acDB As ADODB.Connection, ByRef astrFields() As String, ByVal aintLine As Integer) As Boolean
        Dim blnRtn As Boolean = True
        Dim strMinor As String = ""
        Dim blnNumeric As Boolean
        Try

            If mstrType = "ITEM DATA" Then
                ' ITEM NAME is cut to 40 characters; a 45-character name keeps its first 40, and
                ' the original is logged.
                If DBCONN.gCheckNull(astrFields(1)).Length > 40 Then
                    strMinor = AddImportError(aintLine, "ITEM NAME", "The character was rounded down. [" & astrFields(1) & "]", "1")
                    acDB.Execute(strMinor)
                    astrFields(1) = DBCONN.gCheckNull(astrFields(1)).Substring(0, 40)
                    blnRtn = False
                End If

                ' Blank item fields get defaults: ORIGIN gets the shipper's port of loading, ITEM
                ' VALUE and GROSS WEIGHT get 0, UNIT MEASURE gets EA, and CURRENCY and WT UNIT get
                ' the shipper defaults. RequiredCheck has already run and skips blanks, so a blank
                ' value is stored as 0 while an explicit "0" was rejected as fatal.
                If DBCONN.gCheckNull(astrFields(2)) = "" Then
                    strMinor = AddImportError(aintLine, "ORIGIN", "[" & mstrPortOfLoading & "]  was set as a default value.", "1")
                    acDB.Execute(strMinor)
                    astrFields(2) = mstrPortOfLoading
                    blnRtn = False
                End If

                If DBCONN.gCheckNull(astrFields(3)) = "" Then
                    strMinor = AddImportError(aintLine, "ITEM VALUE", "[0]  was set as a default value.", "1")
                    acDB.Execute(strMinor)
                    astrFields(3) = "0"
                    blnRtn = False
                End If

                If DBCONN.gCheckNull(astrFields(4)) = "" Then
                    strMinor = AddImportError(aintLine, "UNIT MEASURE", "[EA]  was set as a default value.", "1")
                    acDB.Execute(strMinor)
                    astrFields(4) = "EA"
                    blnRtn = False
                End If

                If DBCONN.gCheckNull(astrFields(5)) = "" Then
                    strMinor = AddImportError(aintLine, "CURRENCY", "[" & mstrDefaultCurrency & "]  was set as a default value.", "1")
                    acDB.Execute(strMinor)
                    astrFields(5) = mstrDefaultCurrency
                    blnRtn = False
                End If

                If DBCONN.gCheckNull(astrFields(6)) = "" Then
                    strMinor = AddImportError(aintLine, "WT UNIT", "[" & mstrDefaultWeightUnit & "]  was set as a default value.", "1")
                    acDB.Execute(strMinor)
                    astrFields(6) = mstrDefaultWeightUnit
                    blnRtn = False
                End If

                If DBCONN.gCheckNull(astrFields(7)) = "" Then
                    strMinor = AddImportError(aintLine, "GROSS WEIGHT", "[0]  was set as a default value.", "1")
                    acDB.Execute(strMinor)
                    astrFields(7) = "0"
                    blnRtn = False
                End If
            ElseIf mstrType = "PATTERN DATA" Then
                ' Fixed Value is measured with comFunc.LenB and cut with comFunc.MidB to 255 when
                ' it is longer.
                If comFunc.LenB(DBCONN.gCheckNull(astrFields(6))) > 255 Then
                    strMinor = AddImportError(aintLine, "Fixed Value", "The character was rounded down. [" & astrFields(6) & "]", "1")
                    acDB.Execute(strMinor)
                    astrFields(6) = comFunc.MidB(DBCONN.gCheckNull(astrFields(6)), 1, 255)
                    blnRtn = False
                End If

            Else

                ' A blank country becomes JP before the postal code checks below, so such a row
                ' also gets JP postal code handling.
                If DBCONN.gCheckNull(astrFields(2)) = "" Then
                    strMinor = AddImportError(aintLine, "COUNTRY", "[JP]  was set as a default value.", "1")
                    acDB.Execute(strMinor)
                    astrFields(2) = "JP"
                    blnRtn = False
                End If

                ' LANGUAGE is field 10 and only exists on rows with more than 10 fields; a blank
                ' value becomes ENG.
                If astrFields.Length > 10 Then
                    If DBCONN.gCheckNull(astrFields(10)) = "" Then
                        strMinor = AddImportError(aintLine, "LANGUAGE", "[ENG]  was set as a default value.", "1")
                        acDB.Execute(strMinor)
                        astrFields(10) = "ENG"
                        blnRtn = False
                    End If
                End If

                'POSTAL CODE Check start
                If DBCONN.gCheckNull(astrFields(2)) = "JP" And
                        DBCONN.gCheckNull(astrFields(7)).IndexOf("-") > 0 Then
                    ' For JP rows, hyphens are removed when the first one is past the first
                    ' character, e.g. "123-4567" becomes "1234567". The message shows the value
                    ' before the change.
                    strMinor = AddImportError(aintLine, "POSTAL CODE", "[" & astrFields(7) & "] was converted into [" & DBCONN.gCheckNull(astrFields(7)).Replace("-", "") & "].", "1")
                    acDB.Execute(strMinor)
                    astrFields(7) = DBCONN.gCheckNull(astrFields(7)).Replace("-", "")
                    blnRtn = False
                End If

                ' The ElseIf chain stops at the first failed test, so comErr.ValidZipCodeCheck
                ' only queries 7-character numeric codes. Any failure for a JP row replaces the
                ' code with "9999999"; postal codes of non-JP rows are not touched.
                Dim flg As Boolean = True
                If DBCONN.gCheckNull(astrFields(2)) = "JP" And Not DBCONN.gCheckNull(astrFields(7)).Length = 7 Then
                    flg = False
                ElseIf DBCONN.gCheckNull(astrFields(2)) = "JP" And Not IsNumeric(DBCONN.gCheckNull(astrFields(7))) Then
                    flg = False
                ElseIf DBCONN.gCheckNull(astrFields(2)) = "JP" And Not comErr.ValidZipCodeCheck(DBCONN.gCheckNull(astrFields(7)), acDB) Then
                    flg = False
                End If

                If flg = False Then
                    strMinor = AddImportError(aintLine, "POSTAL CODE", "[" & astrFields(7) & "] was converted into [9999999].", "1")
                    acDB.Execute(strMinor)
                    astrFields(7) = "9999999"
                    blnRtn = False
                End If
                'POSTAL CODE Check end

                If DBCONN.gCheckNull(astrFields(8)).Length > 0 And
                    DBCONN.gCheckNull(astrFields(9)).Length = 0 Then
                    strMinor = AddImportError(aintLine, "EMAIL TYPE", "[1]  was set as a default value.", "1")
                    acDB.Execute(strMinor)
                    astrFields(9) = "1"
                    blnRtn = False
                End If

                If DBCONN.gCheckNull(astrFields(8)).Length = 0 And
                       DBCONN.gCheckNull(astrFields(9)).Length > 0 Then
                    strMinor = AddImportError(aintLine, "EMAIL TYPE", "Set <E-MAIL TYPE> as blank.", "1")
                    acDB.Execute(strMinor)
                    astrFields(9) = ""
                    blnRtn = False
                End If

                ' ADDRESS1-4 are measured with comFunc.LenB and cut to 35 with comFunc.MidB.
                ' ValidCheck sets no address limit, so overlong addresses are only minor errors.
                If comFunc.LenB(DBCONN.gCheckNull(astrFields(3))) > 35 Then
                    strMinor = AddImportError(aintLine, "Address1", "The character was rounded down. [" & astrFields(3) & "]", "1")
                    acDB.Execute(strMinor)
                    astrFields(3) = comFunc.MidB(DBCONN.gCheckNull(astrFields(3)), 1, 35)
                    blnRtn = False
                End If


                If comFunc.LenB(DBCONN.gCheckNull(astrFields(4))) > 35 Then
                    strMinor = AddImportError(aintLine, "Address2", "The character was rounded down. [" & astrFields(4) & "]", "1")
                    acDB.Execute(strMinor)
                    astrFields(4) = comFunc.MidB(DBCONN.gCheckNull(astrFields(4)), 1, 35)
                    blnRtn = False
                End If

                If comFunc.LenB(DBCONN.gCheckNull(astrFields(5))) > 35 Then
                    strMinor = AddImportError(aintLine, "Address3", "The character was rounded down. [" & astrFields(5) & "]", "1")
                    acDB.Execute(strMinor)
                    astrFields(5) = comFunc.MidB(DBCONN.gCheckNull(astrFields(5)), 1, 35)
                    blnRtn = False
                End If

                If comFunc.LenB(DBCONN.gCheckNull(astrFields(6))) > 35 Then
                    strMinor = AddImportError(aintLine, "Address4", "The character was rounded down. [" & astrFields(6) & "]", "1")
                    acDB.Execute(strMinor)
                    astrFields(6) = comFunc.MidB(DBCONN.gCheckNull(astrFields(6)), 1, 35)
                    blnRtn = False
                End If
            End If
            Return blnRtn

        Catch ex As Exception
            WriteErrorLog("frmImportFileSelect", "checkMinnor", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)

            Throw New System.Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Runs the listed fields through checkValidString and logs each failure as fatal. Items check
    ''' code, name and unit measure; patterns check the fixed value. Consignees check NAME and
    ''' ADDRESS1-4 under the row's language, PHONE and EMAIL always under the whitelist, plus the
    ''' KATAKANA column.
    ''' </summary>
    Private Function ProhibitedCheck(ByVal acDB As ADODB.Connection, astrFields() As String, aintLine As Integer) As Boolean

        Dim blnRtn As Boolean = True
        Dim strProhibited As String = ""
        Dim rsData As ADODB.Recordset = Nothing
        Dim intLineNo As Integer = 0
        Dim strSQL As String = ""
        Dim strChar As String = ""
        Dim strLanguage As String = ""
        Try

            If mstrType = "ITEM DATA" Then
                If checkValidString(DBCONN.gCheckNull(astrFields(0))) = False Then
                    strProhibited = AddImportError(aintLine, "ITEM CODE", "ITEM CODE includes prohibited characters. Value：[" & astrFields(0) & "]", "0")
                    acDB.Execute(strProhibited)
                    blnRtn = False
                End If

                If checkValidString(DBCONN.gCheckNull(astrFields(1))) = False Then
                    strProhibited = AddImportError(aintLine, "ITEM NAME", "ITEM NAME includes prohibited characters. Value：[" & astrFields(1) & "]", "0")
                    acDB.Execute(strProhibited)
                    blnRtn = False
                End If

                If checkValidString(DBCONN.gCheckNull(astrFields(4))) = False Then
                    strProhibited = AddImportError(aintLine, "UNIT MEASURE", "UNIT MEASURE includes prohibited characters. Value：[" & astrFields(4) & "]", "0")
                    acDB.Execute(strProhibited)
                    blnRtn = False
                End If
            ElseIf mstrType = "PATTERN DATA" Then
                If checkValidString(DBCONN.gCheckNull(astrFields(6))) = False Then
                    strProhibited = AddImportError(aintLine, "Fixed Value", "Fixed Value includes prohibited characters. Value：[" & astrFields(6) & "]", "0")
                    acDB.Execute(strProhibited)
                    blnRtn = False
                End If

            Else

                ' The row's language comes from field 10 when present; otherwise it stays "" and
                ' the JPN rule never applies.
                If astrFields.Length > 10 Then
                    strLanguage = DBCONN.gCheckNull(astrFields(10))
                End If

                If checkValidString(DBCONN.gCheckNull(astrFields(0)), mblnJPN, strLanguage) = False Then
                    strProhibited = AddImportError(aintLine, "NAME", "NAME includes prohibited characters. Value：[" & astrFields(0) & "]", "0")
                    acDB.Execute(strProhibited)
                    blnRtn = False
                End If

                If checkValidString(DBCONN.gCheckNull(astrFields(1))) = False Then
                    strProhibited = AddImportError(aintLine, "PHONE", "PHONE includes prohibited characters. Value：[" & astrFields(1) & "]", "0")
                    acDB.Execute(strProhibited)
                    blnRtn = False
                End If

                If checkValidString(DBCONN.gCheckNull(astrFields(3)), mblnJPN, strLanguage) = False Then
                    strProhibited = AddImportError(aintLine, "ADDRESS1", "ADDRESS1 includes prohibited characters. Value：[" & astrFields(3) & "]", "0")
                    acDB.Execute(strProhibited)
                    blnRtn = False
                End If

                If checkValidString(DBCONN.gCheckNull(astrFields(4)), mblnJPN, strLanguage) = False Then
                    strProhibited = AddImportError(aintLine, "ADDRESS2", "ADDRESS2 includes prohibited characters. Value：[" & astrFields(4) & "]", "0")
                    acDB.Execute(strProhibited)
                    blnRtn = False
                End If

                If checkValidString(DBCONN.gCheckNull(astrFields(5)), mblnJPN, strLanguage) = False Then
                    strProhibited = AddImportError(aintLine, "ADDRESS3", "ADDRESS3 includes prohibited characters. Value：[" & astrFields(5) & "]", "0")
                    acDB.Execute(strProhibited)
                    blnRtn = False
                End If

                If checkValidString(DBCONN.gCheckNull(astrFields(6)), mblnJPN, strLanguage) = False Then
                    strProhibited = AddImportError(aintLine, "ADDRESS4", "ADDRESS4 includes prohibited characters. Value：[" & astrFields(6) & "]", "0")
                    acDB.Execute(strProhibited)
                    blnRtn = False
                End If

                If checkValidString(DBCONN.gCheckNull(astrFields(8))) = False Then
                    strProhibited = AddImportError(aintLine, "EMAIL", "EMAIL includes prohibited characters. Value：[" & astrFields(8) & "]", "0")
                    acDB.Execute(strProhibited)
                    blnRtn = False
                End If

                If astrFields.Length > 11 Then
                    astrFields(11) = Replace(DBCONN.gCheckNull(astrFields(11)), "　", " ")
                    If astrFields(11) Like "*[!ァ-ー, ]*" Then
                        strProhibited = AddImportError(aintLine, "KATAKANA", "KATAKANA is not entered by Zenkaku Katakana.  Value：[" & astrFields(11) & "]", "0")
                        acDB.Execute(strProhibited)
                        blnRtn = False
                    End If
                End If
            End If

            Return blnRtn
        Catch ex As Exception
            WriteErrorLog("frmImportFileSelect", "ProhibitedCheck", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)

            Throw New System.Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Checks formats and length limits and logs each failure as fatal. Only CheckItem and
    ''' CheckConsignee call it, so the Else branch handles consignee rows. Blank optional values
    ''' pass here and are defaulted later by checkMinnor.
    ''' </summary>
    Private Function ValidCheck(ByVal acDB As ADODB.Connection, astrFields() As String, aintLine As Integer) As Boolean

        Dim blnRtn As Boolean = True
        Dim strValidError As String = ""
        Dim rsData As ADODB.Recordset = Nothing
        Dim intLineNo As Integer = 0
        Dim strSQL As String = ""
        Dim strChar As String = ""
        Try

            If mstrType = "ITEM DATA" Then
                ' ITEM CODE may have at most 16 characters; a 17-character code is fatal.
                If DBCONN.gCheckNull(astrFields(0)).Length > 16 Then
                    strValidError = AddImportError(aintLine, "ITEM CODE", "ITEM CODE is exceeding the digits. Value:[" & astrFields(0) & "]", "0")
                    acDB.Execute(strValidError)
                    blnRtn = False
                End If

                ' ITEM VALUE is only checked when not blank: it must be numeric and not above
                ' 9999999999.9.
                If DBCONN.gCheckNull(astrFields(3)) <> "" Then

                    If IsNumeric(astrFields(3)) = False Then
                        strValidError = AddImportError(aintLine, "ITEM VALUE", "ITME VALUE is not entered by numbers.  Value:[" & astrFields(3) & "]", "0")
                        acDB.Execute(strValidError)
                        blnRtn = False
                    End If

                    If IsNumeric(astrFields(3)) = True Then
                        If DBCONN.gCheckNullDouble(astrFields(3)) > 9999999999.9 Then
                            strValidError = AddImportError(aintLine, "ITEM VALUE", "ITME VALUE is not entered correctly.  Value:[" & astrFields(3) & "]", "0")
                            acDB.Execute(strValidError)
                            blnRtn = False
                        End If
                    End If

                End If

                ' UNIT MEASURE allows at most 3 characters, so "PCS" passes and "PIECE" fails.
                If DBCONN.gCheckNull(astrFields(4)).Length > 3 Then
                    strValidError = AddImportError(aintLine, "UNIT MEASURE", "UNIT MEASURE is exceeding the digits. Value:[" & astrFields(4) & "]", "0")
                    acDB.Execute(strValidError)
                    blnRtn = False
                End If

                ' WT UNIT must be blank, LBS or KGM; a blank is later set to the shipper's default
                ' weight unit.
                If DBCONN.gCheckNull(astrFields(6)) _
                <> "" And DBCONN.gCheckNull(astrFields(6)) <> "LBS" And DBCONN.gCheckNull(astrFields(6)) <> "KGM" Then

                    strValidError = AddImportError(aintLine, "WT UNIT", "WT UNIT is not entered correctly.  Value:[" & astrFields(6) & "]", "0")
                    acDB.Execute(strValidError)
                    blnRtn = False
                End If

                If DBCONN.gCheckNull(astrFields(7)) <> "" Then
                    If IsNumeric(astrFields(7)) = False Then
                        strValidError = AddImportError(aintLine, "GROSS WEIGHT", "GROSS WEIGHT is not entered by numbers.  Value:[" & astrFields(7) & "]", "0")
                        acDB.Execute(strValidError)
                        blnRtn = False
                    End If

                    If IsNumeric(astrFields(7)) = True Then
                        ' GROSS WEIGHT may not exceed 9999.9, e.g. 10000 is fatal.
                        If DBCONN.gCheckNullDouble(astrFields(7)) > 9999.9 Then
                            strValidError = AddImportError(aintLine, "GROSS WEIGHT", "GROSS WEIGHT is not entered correctly.  Value:[" & astrFields(7) & "]", "0")
                            acDB.Execute(strValidError)
                            blnRtn = False
                        End If
                    End If
                End If

            Else

                ' EMAIL TYPE may be blank, 1 or 2; checkMinnor later fixes its relation to the
                ' EMAIL column.
                If DBCONN.gCheckNull(astrFields(9)) <> "" And
                DBCONN.gCheckNull(astrFields(9)) <> "1" And
                DBCONN.gCheckNull(astrFields(9)) <> "2" Then
                    strValidError = AddImportError(aintLine, "EMAIL TYPE", "EMAIL TYPE is not entered correctly.  Value:[" & astrFields(9) & "]", "0")
                    acDB.Execute(strValidError)
                    blnRtn = False
                End If

                If astrFields.Length > 10 Then
                    ' LANGUAGE must appear in maryLang, so ENG always passes and JPN passes only
                    ' when CheckLang returned it.
                    If DBCONN.gCheckNull(astrFields(10)) <> "" And maryLang.IndexOf(DBCONN.gCheckNull(astrFields(10))) < 0 Then
                        strValidError = AddImportError(aintLine, "LANGUAGE", " LANGUAGE  is not entered correctly. Please set as [JPN] or [ENG]. Value：[" & astrFields(10) & "]", "0")
                        acDB.Execute(strValidError)
                        blnRtn = False
                    End If
                End If

                ' NAME is measured with comFunc.LenB, while PHONE and EMAIL below use
                ' String.Length.
                If comFunc.LenB(DBCONN.gCheckNull(astrFields(0))) > 60 Then
                    strValidError = AddImportError(aintLine, "NAME", "NAME is exceeding the digits. Value:[" & astrFields(0) & "]", "0")
                    acDB.Execute(strValidError)
                    blnRtn = False
                End If

                If DBCONN.gCheckNull(astrFields(1)).Length > 14 Then
                    strValidError = AddImportError(aintLine, "PHONE", "PHONE is exceeding the digits. Value:[" & astrFields(1) & "]", "0")
                    acDB.Execute(strValidError)
                    blnRtn = False
                End If

                If DBCONN.gCheckNull(astrFields(8)).Length > 60 Then
                    strValidError = AddImportError(aintLine, "EMAIL", "EMAIL is exceeding the digits. Value:[" & astrFields(8) & "]", "0")
                    acDB.Execute(strValidError)
                    blnRtn = False
                End If

                If astrFields.Length > 11 Then
                    If comFunc.LenB(DBCONN.gCheckNull(astrFields(11))) > 60 Then
                        strValidError = AddImportError(aintLine, "KATAKANA", "KATAKANA is exceeding the digits. Value:[" & astrFields(11) & "]", "0")
                        acDB.Execute(strValidError)
                        blnRtn = False
                    End If
                End If
            End If

            Return blnRtn
        Catch ex As Exception
            WriteErrorLog("frmImportFileSelect", "ValidCheck", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)

            Throw New System.Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the value exists in the given table column, and logs a fatal error naming
    ''' astrDspColNm when it does not. A blank value returns True without a query, so blank optional
    ''' columns can be defaulted later. The value is quoted through SqlText; table and column names
    ''' are used as the callers pass them.
    ''' </summary>
    Private Function ExistsCheck(ByVal acDB As ADODB.Connection, _
                                   ByVal astrTableName As String, _
                                   ByVal astrKeyCol As String, _
                                   ByVal astrValue As String, _
                                   ByVal aintLine As Integer, _
                                   ByVal astrDspColNm As String) As Boolean
        Dim blnRtn As Boolean = True
        Dim strError As String = ""
        Dim rsData As ADODB.Recordset = Nothing
        Dim intCnt As Integer = 0
        Dim strSQL As String = ""
        Dim strChar As String = ""

        Try
            If astrValue = "" Then
                Return True
            End If

            strSQL = "Select Count(*) as cnt From " & astrTableName
            strSQL = strSQL & " Where " & astrKeyCol & " = " & SqlText(astrValue)
            If DBCONN.gADOMakeRecordset(acDB, rsData, strSQL, False, False) Then
                With rsData
                    ' If the recordset could not be opened, intCnt stays 0 and the value is
                    ' reported as not found.
                    intCnt = DBCONN.gCheckNullNumeric(.Fields("cnt"))
                    .Close()
                End With
            End If

            If intCnt <= 0 Then
                strError = AddImportError(aintLine, astrDspColNm, astrDspColNm & " is not entered correctly. Value[" & astrValue & "]", "0")
                acDB.Execute(strError)
                blnRtn = False
            Else
                blnRtn = True
            End If

        Catch ex As Exception
            WriteErrorLog("frmImportFileSelect", "ExistsCheck", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)

            Throw New System.Exception(ex.Message)
        End Try

        Return blnRtn
    End Function

    ''' <summary>
    ''' Logs a fatal error for each required field that is missing, according to mstrType. Items
    ''' also reject a numeric ITEM VALUE or GROSS WEIGHT that is zero or below, patterns need
    ''' numeric fields 2-4, and consignees need NAME, PHONE and ADDRESS1-2.
    ''' </summary>
    Private Function RequiredCheck(ByVal acDB As ADODB.Connection, astrFields() As String, aintLine As Integer) As Boolean
        Dim blnRtn As Boolean = True
        Dim strError As String = ""
        Dim rsData As ADODB.Recordset = Nothing
        Dim intCnt As Integer = 0
        Dim strSQL As String = ""
        Dim strChar As String = ""

        Try
            If mstrType = "ITEM DATA" Then

                If DBCONN.gCheckNull(astrFields(0)) = "" Then
                    strError = AddImportError(aintLine, "ITEM CODE", "ITEM CODE was not entered.", "0")
                    acDB.Execute(strError)
                    blnRtn = False
                End If


                If DBCONN.gCheckNull(astrFields(1)) = "" Then
                    strError = AddImportError(aintLine, "ITEM NAME", "ITEM NAME was not entered.", "0")
                    acDB.Execute(strError)
                    blnRtn = False
                End If

                ' Only numeric values are tested here. A non-numeric value is reported by
                ' ValidCheck, and a blank one is set to 0 by checkMinnor, which runs after this
                ' check.
                If IsNumeric(astrFields(3)) = True Then
                    If DBCONN.gCheckNullDouble(astrFields(3)) <= 0 Then
                        strError = AddImportError(aintLine, "ITEM VALUE", "You cannot enter less than 0 in ITEM VALUE. Value: [" & DBCONN.gCheckNullDouble(astrFields(3)).ToString("0.00") & "]", "0")
                        acDB.Execute(strError)
                        blnRtn = False
                    End If
                End If

                If IsNumeric(astrFields(7)) = True Then
                    If DBCONN.gCheckNullDouble(astrFields(7)) <= 0 Then
                        strError = AddImportError(aintLine, "GROSS WEIGHT", "You cannot enter less than 0 in GROSS WEIGHT. Value: [" & DBCONN.gCheckNullDouble(astrFields(7)).ToString("0.0") & "]", "0")
                        acDB.Execute(strError)
                        blnRtn = False
                    End If
                End If


            ElseIf mstrType = "PATTERN DATA" Then
                ' The three pattern columns must be present and pass comErr.IsNumberCheck; each
                ' blank or non-numeric one is logged separately.
                If DBCONN.gCheckNull(astrFields(2)) = "" Then
                    strError = AddImportError(aintLine, "Detail Col Line", "Data Col Line was not entered.", "0")
                    acDB.Execute(strError)
                    blnRtn = False
                Else
                    If comErr.IsNumberCheck(astrFields(2)) = False Then
                        strError = AddImportError(aintLine, "Data Start Line", "Data Col Line was not number.", "0")
                        acDB.Execute(strError)
                        blnRtn = False
                    End If
                End If

                If DBCONN.gCheckNull(astrFields(3)) = "" Then
                    strError = AddImportError(aintLine, "Structure KE1", "Structure KE1 was not entered.", "0")
                    acDB.Execute(strError)
                    blnRtn = False
                Else
                    If comErr.IsNumberCheck(astrFields(3)) = False Then
                        strError = AddImportError(aintLine, "Structure KE1", "Structure KE1 was not number.", "0")
                        acDB.Execute(strError)
                        blnRtn = False
                    End If
                End If

                If DBCONN.gCheckNull(astrFields(4)) = "" Then
                    strError = AddImportError(aintLine, "Import Order", "Import Order was not entered.", "0")
                    acDB.Execute(strError)
                    blnRtn = False
                Else
                    If comErr.IsNumberCheck(astrFields(4)) = False Then
                        strError = AddImportError(aintLine, "Import Order", "Import Order was not number.", "0")
                        acDB.Execute(strError)
                        blnRtn = False
                    End If
                End If

            Else

                If DBCONN.gCheckNull(astrFields(0)) = "" Then
                    strError = AddImportError(aintLine, "NAME", "NAME was not entered.", "0")
                    acDB.Execute(strError)
                    blnRtn = False
                End If

                If DBCONN.gCheckNull(astrFields(1)) = "" Then
                    strError = AddImportError(aintLine, "PHONE", "PHONE was not entered.", "0")
                    acDB.Execute(strError)
                    blnRtn = False
                End If

                If DBCONN.gCheckNull(astrFields(3)) = "" Then
                    strError = AddImportError(aintLine, "ADDRESS1", "ADDRESS1 was not entered.", "0")
                    acDB.Execute(strError)
                    blnRtn = False
                End If

                If DBCONN.gCheckNull(astrFields(4)) = "" Then
                    strError = AddImportError(aintLine, "ADDRESS2", "ADDRESS2 was not entered.", "0")
                    acDB.Execute(strError)
                    blnRtn = False
                End If

                ' KATAKANA is required only when the row has more than 11 fields and its LANGUAGE
                ' is JPN.
                If astrFields.Length > 11 Then
                    If DBCONN.gCheckNull(astrFields(10)) = "JPN" Then
                        If DBCONN.gCheckNull(astrFields(11)) = "" Then
                            strError = AddImportError(aintLine, "KATAKANA", "KATAKANA was not entered.", "0")
                            acDB.Execute(strError)
                            blnRtn = False
                        End If
                    End If
                End If
            End If
            Return blnRtn
        Catch ex As Exception
            WriteErrorLog("frmImportFileSelect", "RequiredCheck", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)

            Throw New System.Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns False and logs a fatal "is duplicated" error when this shipper already has a row
    ''' with the value. The query runs on the import connection inside its transaction, so rows
    ''' saved earlier in the same run are counted.
    ''' </summary>
    Private Function checkDuplicate(ByVal acDB As ADODB.Connection, _
                                   ByVal astrTableName As String, _
                                   ByVal astrKeyCol As String, _
                                   ByVal astrValue As String, _
                                   ByVal aintLine As Integer, _
                                   ByVal astrDspColNm As String) As Boolean
        Dim blnRtn As Boolean = True
        Dim strError As String = ""
        Dim rsData As ADODB.Recordset = Nothing
        Dim intCnt As Integer = 0
        Dim strSQL As String = ""
        Dim strChar As String = ""

        Try
            strSQL = "Select Count(*) as cnt From " & astrTableName
            strSQL = strSQL & " Where " & astrKeyCol & " = " & SqlText(astrValue) & " and ShipperID = '" & mlngShipperID & "'"
            If DBCONN.gADOMakeRecordset(acDB, rsData, strSQL, False, False) Then
                With rsData
                    intCnt = DBCONN.gCheckNullNumeric(.Fields("cnt"))
                    .Close()
                End With
            End If

            If intCnt > 0 Then
                strError = AddImportError(aintLine, astrDspColNm, astrDspColNm & " is duplicated.", "0")
                acDB.Execute(strError)
                blnRtn = False
            Else
                blnRtn = True
            End If

        Catch ex As Exception
            WriteErrorLog("frmImportFileSelect", "checkDuplicate", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)

            Throw New System.Exception(ex.Message)
        End Try

        Return blnRtn
    End Function

#End Region

#Region "SAVE"

    ''' <summary>
    ''' Wraps a value as an SQL string literal, doubling each single quote; a Unicode literal gets
    ''' the N prefix. "O'Hara" becomes 'O''Hara', or N'O''Hara' with ablnUnicode, and Nothing
    ''' becomes ''.
    ''' </summary>
    Private Shared Function SqlText(ByVal astrValue As String, Optional ByVal ablnUnicode As Boolean = False) As String
        Return If(ablnUnicode, "N'", "'") & If(astrValue, String.Empty).Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Only builds the INSERT for one error row; each caller executes it on the import connection.
    ''' Values are positional: shipper, line, column name, message, type ("0" fatal, "1" minor) and
    ''' workstation id.
    ''' </summary>
    Private Function AddImportError(ByVal aintLine As Integer, aColName As String, astrError As String, astrType As String) As String
        Dim rtnSQL As String = ""

        rtnSQL = "INSERT INTO tmpImportMasterErrorT values ("
        rtnSQL = rtnSQL & " '" & DBCONN.gCheckNullNumeric(mlngShipperID) & "'"
        rtnSQL = rtnSQL & ",'" & DBCONN.gCheckNullNumeric(aintLine) & "'"
        rtnSQL = rtnSQL & ",UPPER(" & SqlText(DBCONN.gCheckNull(aColName)) & ")"
        rtnSQL = rtnSQL & "," & SqlText(DBCONN.gCheckNull(astrError))
        rtnSQL = rtnSQL & ",UPPER(" & SqlText(DBCONN.gCheckNull(astrType)) & ")"
        rtnSQL = rtnSQL & "," & SqlText(DBCONN.gCheckNull(clsSystemYSHIP.WSIDCH))
        rtnSQL = rtnSQL & " )"
        Return rtnSQL
    End Function

    ''' <summary>
    ''' The delete runs inside the import transaction, so a rollback restores the deleted rows.
    ''' </summary>
    Private Sub DeleteErroData(ByVal acDB As ADODB.Connection)
        Dim strSQL As String = ""

        strSQL = "Delete from tmpImportMasterErrorT Where LogNameCH =^^" & clsSystemYSHIP.WSIDCH & "^^"
        strSQL = DBCONN.gCheckSQL(strSQL)
        acDB.Execute(strSQL)
    End Sub

    ''' <summary>
    ''' Builds the ItemT insert. Field positions map as follows: 0 code, 1 name, 7 gross weight, 6
    ''' weight unit, 2 origin, 3 unit price, 5 currency and 4 unit of measure, with text values
    ''' upper-cased by SQL.
    ''' </summary>
    Private Function getItemSQL(ByVal astrFields() As String) As String
        Dim strSQL As String = ""

        strSQL = "INSERT INTO ItemT ("
        strSQL = strSQL & " ItemCH, ShipperID, ItemNameCH, GrossWeightFL, WeightUnitCH, OriginOfCountryCH, UnitPriceFL, ItemCurrencyCH, UnitOfMeasureCH,  "
        strSQL = strSQL & " CreatorNameCH, CreatedDT, DeletionTimeCH, LogNameCH, LastUpdateDT ) Values ("
        strSQL = strSQL & " UPPER(" & SqlText(DBCONN.gCheckNull(astrFields(0))) & ")"
        strSQL = strSQL & ",'" & DBCONN.gCheckNullNumeric(mlngShipperID) & "'"
        strSQL = strSQL & ",UPPER(" & SqlText(DBCONN.gCheckNull(astrFields(1))) & ")"
        strSQL = strSQL & ",'" & DBCONN.gCheckNullDouble(astrFields(7)) & "'"
        strSQL = strSQL & ",UPPER(" & SqlText(DBCONN.gCheckNull(astrFields(6))) & ")"
        strSQL = strSQL & ",UPPER(" & SqlText(DBCONN.gCheckNull(astrFields(2))) & ")"
        strSQL = strSQL & ",'" & DBCONN.gCheckNullDouble(astrFields(3)) & "'"
        strSQL = strSQL & ",UPPER(" & SqlText(DBCONN.gCheckNull(astrFields(5))) & ")"
        strSQL = strSQL & ",UPPER(" & SqlText(DBCONN.gCheckNull(astrFields(4))) & ")"
        strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(clsSystemYSHIP.WSIDCH))
        ' Now is formatted by the current culture into a string literal, so SQL Server must accept
        ' that format; ConsigneeSave uses GETDATE() instead.
        strSQL = strSQL & ",'" & Now & "'"
        strSQL = strSQL & ",''"
        strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(clsSystemYSHIP.WSIDCH))
        strSQL = strSQL & ",'" & Now & "'"
        strSQL = strSQL & " )"

        Return strSQL
    End Function

    ''' <summary>
    ''' Inserts the address first, reads its new id, then inserts the consignee row that points to
    ''' it. Address and name text is sent as Unicode literals and upper-cased. Both statements run
    ''' on the import connection, so they commit or roll back with the rest of the import.
    ''' </summary>
    Private Sub ConsigneeSave(ByVal acDB As ADODB.Connection, ByVal astrFields() As String)

        Dim strSQL As String = ""
        Dim lngAddressID As Long = 0
        Dim rdoData As ADODB.Recordset = Nothing

        Try

            strSQL = ""
            strSQL = strSQL & " INSERT INTO AddressT"
            strSQL = strSQL & " (PostalNumberCH "
            strSQL = strSQL & ",AttentionCH "
            strSQL = strSQL & ",Address1CH"
            strSQL = strSQL & ",Address2CH"
            strSQL = strSQL & ",Address3CH"
            strSQL = strSQL & ",Address4CH"
            strSQL = strSQL & ",TelephoneCH"
            strSQL = strSQL & ",FaxCH"
            strSQL = strSQL & ",MobileCH"
            strSQL = strSQL & ",EMailCH"
            strSQL = strSQL & ",HomepageCH"
            strSQL = strSQL & ",CountryCH"
            strSQL = strSQL & ",CreatorNameCH"
            strSQL = strSQL & ",CreatedDT"
            strSQL = strSQL & ",DeletionTimeCH"
            strSQL = strSQL & ",LogNameCH)"
            strSQL = strSQL & " VALUES"
            strSQL = strSQL & " (" & SqlText(astrFields(7))
            strSQL = strSQL & ",''"
            strSQL = strSQL & ",UPPER(" & SqlText(astrFields(3), True) & ")"
            strSQL = strSQL & ",UPPER(" & SqlText(astrFields(4), True) & ")"
            strSQL = strSQL & ",UPPER(" & SqlText(astrFields(5), True) & ")"
            strSQL = strSQL & ",UPPER(" & SqlText(astrFields(6), True) & ")"
            strSQL = strSQL & "," & SqlText(astrFields(1))
            strSQL = strSQL & ",''"
            strSQL = strSQL & ",''"
            strSQL = strSQL & "," & SqlText(astrFields(8))
            strSQL = strSQL & ",''"
            strSQL = strSQL & "," & SqlText(astrFields(2))
            strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(clsSystemYSHIP.WSIDCH)) & " "
            strSQL = strSQL & ",GETDATE() "
            strSQL = strSQL & ",'' "
            strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(clsSystemYSHIP.WSIDCH)) & " ) "
            acDB.Execute(strSQL)

            ' @@IDENTITY is read on the same connection right after the AddressT insert; it
            ' returns the last identity value the session created.
            strSQL = ""
            strSQL = "SELECT "
            strSQL = strSQL & " @@IDENTITY AS LastInsertID "
            strSQL = DBCONN.gCheckSQL(strSQL)
            If DBCONN.gADOMakeRecordset(acDB, rdoData, strSQL, False, False) Then
                If (Not (rdoData.BOF And rdoData.EOF)) Then
                    lngAddressID = CInt(DBCONN.gCheckNullNumeric(rdoData.Fields("LastInsertID")))
                Else
                    ' When no row comes back, lngAddressID stays 0 and the ConsigneeT insert below
                    ' still runs with it.
                    MsgBox("AdressID not found!", vbCritical, "Error")
                End If
                rdoData.Close()
                rdoData = Nothing
            End If

            strSQL = ""
            strSQL = strSQL & " INSERT INTO ConsigneeT"
            strSQL = strSQL & " (AddressID"
            strSQL = strSQL & ",ShipperID"
            strSQL = strSQL & ",ConsigneeNameCH"
            strSQL = strSQL & ",ConsigneeKanaNameCH"
            strSQL = strSQL & ",LanguageTypeCH"
            strSQL = strSQL & ",EmailTypeCH"
            strSQL = strSQL & ",CreatorNameCH"
            strSQL = strSQL & ",CreatedDT"
            strSQL = strSQL & ",DeletionTimeCH"
            strSQL = strSQL & ",LogNameCH)"
            strSQL = strSQL & " VALUES "
            strSQL = strSQL & " (" & lngAddressID
            strSQL = strSQL & "," & mlngShipperID
            strSQL = strSQL & ",UPPER(" & SqlText(astrFields(0), True) & ") "

            ' KATAKANA (field 11) and LANGUAGE (field 10) are optional; missing columns give ''
            ' and 'ENG'.
            If astrFields.Length > 11 Then
                strSQL = strSQL & "," & SqlText(astrFields(11), True) & " "
            Else
                strSQL = strSQL & ",'' "
            End If
            If astrFields.Length > 10 Then
                strSQL = strSQL & "," & SqlText(astrFields(10)) & " "
            Else
                strSQL = strSQL & ",'ENG' "
            End If
            strSQL = strSQL & "," & SqlText(astrFields(9)) & " "
            strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(clsSystemYSHIP.WSIDCH)) & " "
            strSQL = strSQL & ",GETDATE()"
            strSQL = strSQL & ",'' "
            strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(clsSystemYSHIP.WSIDCH)) & " ) "
            acDB.Execute(strSQL)

        Catch ex As Exception
            WriteErrorLog("frmImportFileSelect", "ConsigneeSave", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)

            Throw New System.Exception(ex.Message)
        End Try
    End Sub

#End Region

#Region "upload SAVE"

    ''' <summary>
    ''' Returns True when a MappingHeaderT row already uses the entered pattern name. It uses its
    ''' own connection, outside any import transaction. If the query cannot be opened, the result
    ''' stays True, so btnOK_Click refuses the import; exceptions are logged and rethrown.
    ''' </summary>
    Private Function DuplicatePatternCheck() As Boolean
        Dim blnRtn As Boolean = True
        Dim blnRet As Boolean = False
        Dim strSql As String

        Dim cAR As YSHIPDB
        Dim rsData As ADODB.Recordset = Nothing

        cAR = New YSHIPDB(True)
        Try
            blnRet = cAR.ConnectLocalDB()

            strSql = "SELECT MappingHeaderID from MappingHeaderT Where MappingHeaderNameCH = " & SqlText(DBCONN.gCheckNull(Me.txtPatternName.Text))

            If DBCONN.gADOMakeRecordset(cAR.cDB, rsData, strSql, False, False) Then
                With rsData
                    If .BOF And .EOF Then
                        blnRtn = False
                    End If
                    .Close()
                End With

            End If
        Catch ex As Exception
            WriteErrorLog("frmImportFileSelect", "DuplicatePatternCheck", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)

            Throw
        Finally
            If Not cAR Is Nothing Then
                Call cAR.Disconnect()
            End If
            cAR = Nothing
        End Try


        Return blnRtn


    End Function

    Private Function MappingHeaderSave(ByVal acDB As ADODB.Connection, ByVal astrFields() As String) As Integer

        Dim strSQL As String = ""
        Dim lngMappingID As Long = 0
        Dim rdoData As ADODB.Recordset = Nothing

        Try

            strSQL = ""
            strSQL = strSQL & " INSERT INTO MappingHeaderT"
            strSQL = strSQL & " (MappingHeaderCH "
            strSQL = strSQL & ",MappingHeaderNameCH "
            strSQL = strSQL & ",BranchID"
            strSQL = strSQL & ",CategoryCH"
            strSQL = strSQL & ",FileTypeCH"
            strSQL = strSQL & ",ProvinceCH"
            strSQL = strSQL & ",DataStartLineIN"
            strSQL = strSQL & ",CreatorNameCH"
            strSQL = strSQL & ",CreatedDT"
            strSQL = strSQL & ",DeletionTimeCH"
            strSQL = strSQL & ",LogNameCH"
            strSQL = strSQL & ",LastUpdateDT)"
            strSQL = strSQL & " VALUES"
            strSQL = strSQL & " (''"
            strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(Me.txtPatternName.Text))
            strSQL = strSQL & ",'" & "9999" & "'"
            strSQL = strSQL & ",'" & "0" & "'"
            strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(astrFields(0)))
            strSQL = strSQL & ",'" & "0" & "'"
            strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(astrFields(1)))
            strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(clsSystemYSHIP.WSIDCH)) & " "
            strSQL = strSQL & ",GETDATE() "
            strSQL = strSQL & ",''"
            strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(clsSystemYSHIP.WSIDCH)) & " "
            strSQL = strSQL & ",GETDATE() ) "
            acDB.Execute(strSQL)

            strSQL = ""
            strSQL = "SELECT "
            strSQL = strSQL & " @@IDENTITY AS LastInsertID "
            strSQL = DBCONN.gCheckSQL(strSQL)
            If DBCONN.gADOMakeRecordset(acDB, rdoData, strSQL, False, False) Then
                If (Not (rdoData.BOF And rdoData.EOF)) Then
                    lngMappingID = CInt(DBCONN.gCheckNullNumeric(rdoData.Fields("LastInsertID")))
                Else
                    MsgBox("MappingHeaderID not found!", vbCritical, "Error")
                End If
                rdoData.Close()
                rdoData = Nothing
            End If

            MappingHeaderSave = lngMappingID
        Catch ex As Exception
            WriteErrorLog("frmImportFileSelect", "MappingHeaderSave", 1, ex.Message, DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, "", Nothing)

            Throw New System.Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Builds the MappingBodyT insert for one detail row under the given header id. It maps fields
    ''' 2-6 to DetailColLineIN, StructureKE1ID, ImportOrder, SeparatorCH and FixedValueVC, with the
    ''' fixed value upper-cased.
    ''' </summary>
    Private Function getMappingBodySQL(ByVal astrFields() As String, ByVal aintMappingID As Integer) As String
        Dim strSQL As String = ""

        strSQL = "INSERT INTO MappingBodyT ("
        strSQL = strSQL & " MappingHeaderID, DetailColLineIN, StructureKE1ID, ImportOrder, SeparatorCH, FixedValueVC,   "
        strSQL = strSQL & " CreatorNameCH, CreatedDT, DeletionTimeCH, LogNameCH ) Values ("
        strSQL = strSQL & " " & SqlText(DBCONN.gCheckNull(aintMappingID))
        strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(astrFields(2)))
        strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(astrFields(3)))
        strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(astrFields(4)))
        strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(astrFields(5)))
        strSQL = strSQL & ",UPPER(" & SqlText(DBCONN.gCheckNull(astrFields(6))) & ")"
        strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(clsSystemYSHIP.WSIDCH))
        strSQL = strSQL & ",'" & Now & "'"
        strSQL = strSQL & ",''"
        strSQL = strSQL & "," & SqlText(DBCONN.gCheckNull(clsSystemYSHIP.WSIDCH))
        strSQL = strSQL & " )"

        Return strSQL
    End Function

#End Region

End Class

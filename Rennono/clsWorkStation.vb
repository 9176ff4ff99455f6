' Keeps one WorkStationT row in private fields and moves it to and from the database through an
' ADODB connection that the caller supplies. The caller sets ADOConnection and a key before
' calling any method: WorkStationID for the numeric WSID column, or WSID for the WSIDCH code.
' Every write first runs a lookup (SelectCode or SelectID) that sets the shared found flag, and
' the write goes ahead only on the outcome that lookup reports. SQL is built as text, with
' literals between ^^ markers and ? placeholders, and passed through DBCONN.gCheckSQL. It then
' runs either directly on the connection or through CreateCommand, which binds string values in
' order. Outcomes are reported through IsFound and IsSaved, and failures are logged with
' WriteErrorLog and rethrown as a new exception that carries only the message.
Imports System.Collections.Generic
Imports YSHIPDB_Common

''' <summary>
''' An instance keeps its field values between calls. A lookup, write or clear changes the state
''' that later calls read, so one object can be loaded with SelectRecord, edited through its
''' properties and then saved with an update method.
''' </summary>
Public Class clsWorkStation

    '------------------------------------------------------------------------------------------------------------------------
    Private mstrEntryMode As String                         'A:Add, M:Modify, D:Delete, B:Display
    '------------------------------------------------------------------------------------------------------------------------
    '変数定義
    '------------------------------------------------------------------------------------------------------------------------
    Private mlngWorkStationID As Long                       'WorkStationT.WSID
    ''' <summary>
    ''' The text code matched against WSIDCH by SelectCode, GetWSIDSeq, UpdateRecordByCode,
    ''' UpdateOSInfo and DeletePhysicalRecord. When SelectCode finds a row, it overwrites this field
    ''' with the stored value.
    ''' </summary>
    Private mstrWSID As String                            'WorkStationT.WSIDCH
    Private mstrDateFormat As String                        'WorkStationT.DateFormatCH
    Private mstrInstallStatus As String                     'WorkStationT.InstallStatusCH
    Private mstrLabelType As String                         'WorkStationT.LabelTypeCH
    ''' <summary>
    ''' Unlike most values, the model ID is concatenated into the SQL text as a number, not bound as
    ''' a ? parameter, in the insert and in every update.
    ''' </summary>
    Private mlngModel As Long                               'WorkStationT.ModelID
    Private mstrLThermalDriver As String                    'WorkStationT.LThermalDriverCH
    Private mstrLLaserDriver As String                      'WorkStationT.LLaserDriverCH
    Private mstrLLaserPaperSize As String                    'WorkStationT.LLaserPaperSizeCH
    Private mstrRLaserDriver As String                      'WorkStationT.RLaserDriverCH
    Private mstrRLaserPaperSize As String                    'WorkStationT.RLaserPaperSizeCH
    Private mstrLanguage As String                          'WorkStationT.LanguageCH
    Private mstrLoginSkipFlg As String                       'WorkStationT.LoginSkipFlgCH
    Private mstrRIssuedType As String                       'WorkStationT.RIssuedTypeCH
    ''' <summary>
    ''' Both period fields are written into the SQL text between ^^ markers by the updates and by
    ''' InsertRecord when DatabaseChange is True. InsertRecord uses a literal 90 for each of them
    ''' when DatabaseChange is False.
    ''' </summary>
    Private mlngRIssudedPeriod As Long                      'WorkStationT.RIssudedPeriodIN
    Private mstrRUnissuedType As String                     'WorkStationT.RUnissuedTypeCH
    Private mlngRUnissudedPeriod As Long                    'WorkStationT.RUnissudedPeriodIN
    Private mstrUpdateFlag As String                        'WorkStationT.UpdateFlagCH
    ''' <summary>
    ''' InsertRecord takes the flag values from these fields only when DatabaseChange is True.
    ''' Otherwise it writes literal defaults: 0 for UpdateFlagCH and both import flags, 1 for both
    ''' manual flags.
    ''' </summary>
    Private mstrImportConsigneeFlag As String               'WorkStationT.ImportConsigneeFlagCH
    Private mstrImportItemFlag As String                    'WorkStationT.ImportItemFlagCH
    Private mstrManualConsigneeFlag As String               'WorkStationT.ManualConsigneeFlagCH
    Private mstrManulItemFlag As String                     'WorkStationT.ManulItemFlagCH
    ''' <summary>
    ''' InsertRecord writes the literal text localhost here when DatabaseChange is False. Both full
    ''' updates always bind this field's value.
    ''' </summary>
    Private mstrDatabaseInfo As String                      'WorkStationT.DatabaseInfoCH
    ''' <summary>
    ''' Bound to MultiAccountFlgCH only by UpdateRecord and UpdateRecordByCode. InsertRecord writes
    ''' a literal 0 in both of its branches instead.
    ''' </summary>
    Private mstrMultiUser As String                         'WorkStationT.MultiAccountFlgCH
    ''' <summary>
    ''' Bound as a parameter only by InsertRecord and read back only by SelectRecord. No update
    ''' method writes PasswordCH.
    ''' </summary>
    Private mstrPassword As String                          'WorkStationT.PasswordCH
    ''' <summary>
    ''' The company and person names are written only by InsertRecord. SelectRecord does not load
    ''' them and ClearProperties does not reset them, so they keep whatever the caller last set.
    ''' </summary>
    Private mstrCompanyName As String                       'WorkStationT.CompanyNameCH
    Private mstrFirstName As String                         'WorkStationT.FirstNameCH
    Private mstrLastName As String                          'WorkStationT.LastNameCH
    ''' <summary>
    ''' Filled inside InsertRecord from the address row it creates just before the workstation row.
    ''' It keeps its earlier value if that read-back returns no row.
    ''' </summary>
    Private mlngAddressID As Long                           'WorkStationT.AddressID
    ''' <summary>
    ''' The OS and .NET fields are written by InsertRecord and UpdateOSInfo only. SelectRecord does
    ''' not load them and ClearProperties does not reset them.
    ''' </summary>
    Private mstrOS As String                                'WorkStationT.OSCH
    Private mstrOSVersion As String                         'WorkStationT.OSVERSIONCH
    Private mstrOSBuild As String                           'WorkStationT.OSBUILDCH
    Private mstrOSSP As String                              'WorkStationT.OSSERVICEPACKCH
    ''' <summary>
    ''' Written by InsertRecord and loaded by SelectRecord. No update method writes
    ''' ProgramVersionCH.
    ''' </summary>
    Private mstrProgramV As String                          'WorkStationT.ProgramVersionCH
    Private mstrDotNetV As String                           'WorkStationT.DotNetVersionCH
    Private mstrCreatorName As String                       'WorkStationT.CreatorNameCH
    ''' <summary>
    ''' Holds CreatedDT formatted as a 14-digit yyyyMMddHHmmss string after SelectRecord. Inserts
    ''' take the creation time from GETDATE() on the server, not from this field.
    ''' </summary>
    Private mstrCreated As String                           'WorkStationT.CreatedDT
    ''' <summary>
    ''' Every lookup in this class matches only rows whose DeletionTimeCH equals the ^^^^ marker
    ''' value. A row that DeleteRecord has stamped with a timestamp is therefore no longer found by
    ''' SelectRecord, SelectID, SelectCode or GetWSIDSeq.
    ''' </summary>
    Private mstrDeletionTime As String                      'WorkStationT.DeletionTimeCH
    ''' <summary>
    ''' Loaded by SelectRecord and reset by ClearProperties. The saves do not write this field: they
    ''' write LogNameCH from clsSystemYSHIP.WSIDCH (the insert and both full updates), from mstrWSID
    ''' (UpdateOSInfo) or from clsSystemYSHIP.WSID (DeleteRecord).
    ''' </summary>
    Private mstrLogName As String                           'WorkStationT.LogNameCH

    '変数宣言 
    '------------------------------------------------------------------------------------------------------------------------
    'ADODB接続
    '------------------------------------------------------------------------------------------------------------------------
    Dim mobjADOConnection As ADODB.Connection

    '------------------------------------------------------------------------------------------------------------------------
    'DB操作結果　(True:正常終了/False:異常終了)
    '------------------------------------------------------------------------------------------------------------------------
    Private mblnIsSaved As Boolean
    ''' <summary>
    ''' Reset to False at the start of each lookup and set to True only when the lookup returns a
    ''' row. The write methods branch on it immediately after their lookup, so nothing may change it
    ''' between the two steps.
    ''' </summary>
    Private mblnIsFound As Boolean
    ''' <summary>
    ''' Chooses how InsertRecord fills the settings columns. False writes fixed defaults, and True
    ''' takes the values from this object's properties.
    ''' </summary>
    Private mblnDatabaseChange As Boolean = False

    '------------------------------------------------------------------------------------------------------------------------
    '登録時処理
    '------------------------------------------------------------------------------------------------------------------------
    Public Sub InsertRecord()

        '------------------------------------------------------------------------------------------------------------------------
        'オブジェクト定義
        '------------------------------------------------------------------------------------------------------------------------
        Dim clsAddress As New Address

        '------------------------------------------------------------------------------------------------------------------------
        '初期化
        '------------------------------------------------------------------------------------------------------------------------
        mblnIsFound = False : mblnIsSaved = False

        '------------------------------------------------------------------------------------------------------------------------
        '存在判定
        '------------------------------------------------------------------------------------------------------------------------
        SelectCode()

        ' SelectCode checks for a non-deleted row with the same WSIDCH. The insert runs only when
        ' none exists; a duplicate code goes to the warning branch at the end and throws.
        If mblnIsFound = False Then

            '------------------------------------------------------------------------------------------------------------------------
            'アドレス登録処理
            '------------------------------------------------------------------------------------------------------------------------
            clsAddress.PostalNumberCH = "9999999999"
            clsAddress.Address1CH = ""

            '------------------------------------------------------------------------------------------------------------------------
            '登録用SQLの作成
            '------------------------------------------------------------------------------------------------------------------------
            Dim strSQL As String = clsAddress.CreateAdrsInsertSql()

            ' The address insert is run directly on the connection and lies outside the Try below.
            ' An error here therefore reaches the caller without a WriteErrorLog entry, and no
            ' workstation row is written.
            strSQL = DBCONN.gCheckSQL(strSQL)

            '------------------------------------------------------------------------------------------------------------------------
            '登録処理
            '------------------------------------------------------------------------------------------------------------------------
            mobjADOConnection.Execute(strSQL)

            '------------------------------------------------------------------------------------------------------------------------
            'アドレスID取得用SQLの作成
            '------------------------------------------------------------------------------------------------------------------------
            strSQL = clsAddress.GetNewAddressID()

            ' The text from GetNewAddressID is treated as a query that returns an AddressID
            ' column. Its first row supplies the ID of the address just inserted.
            strSQL = DBCONN.gCheckSQL(strSQL)

            '------------------------------------------------------------------------------------------------------------------------
            'レコードセット使用
            '------------------------------------------------------------------------------------------------------------------------
            Dim rcdSet As ADODB.Recordset
            ' rcdSet is used only inside the branch where gADOMakeRecordset returns True. The code
            ' then reads BOF, EOF and Fields from it, so a False return leaves mlngAddressID
            ' unchanged.
            rcdSet = Nothing

            '------------------------------------------------------------------------------------------------------------------------
            'レコードセットの取得
            '------------------------------------------------------------------------------------------------------------------------
            If DBCONN.gADOMakeRecordset(mobjADOConnection, rcdSet, strSQL, False) Then
                ' BOF and EOF are both True only for an empty result. In that case mlngAddressID
                ' also keeps its previous value, and that value is concatenated into the VALUES
                ' list below.
                If Not (rcdSet.BOF And rcdSet.EOF) Then
                    With rcdSet

                        ' gCheckNullNumeric turns the field into a number for the Long field. A
                        ' database null is handled by that helper, not by this class.
                        mlngAddressID = DBCONN.gCheckNullNumeric(.Fields("AddressID"))
                    End With
                End If

                ' The recordset is closed before the workstation insert is built, so it does not
                ' stay open on the shared connection during that insert.
                rcdSet.Close()
                rcdSet = Nothing
            End If

            '------------------------------------------------------------------------------------------------------------------------
            '変数定義
            '------------------------------------------------------------------------------------------------------------------------
            Dim strSQL2 As String = ""

            '------------------------------------------------------------------------------------------------------------------------
            'SQL文作成
            '登録処理用
            '------------------------------------------------------------------------------------------------------------------------
            strSQL2 = ""
            ' The column list names 38 columns, and the VALUES list built below must supply
            ' exactly 38 items in the same order. A column added here needs a matching value at
            ' the same position, in both the DatabaseChange branches.
            strSQL2 = strSQL2 + " INSERT INTO WorkStationT"
            strSQL2 = strSQL2 + " (WSIDCH"             'WorkStationT.WSIDCH
            strSQL2 = strSQL2 + ",PasswordCH"
            strSQL2 = strSQL2 + ",CompanyNameCH"
            strSQL2 = strSQL2 + ",FirstNameCH"
            strSQL2 = strSQL2 + ",LastNameCH"
            strSQL2 = strSQL2 + ",AddressID"
            strSQL2 = strSQL2 + ",InstallStatusCH"    'WorkStationT.InstallStatusCH
            strSQL2 = strSQL2 + ",LabelTypeCH"        'WorkStationT.LabelTypeCH
            strSQL2 = strSQL2 + ",ModelID"            'WorkStationT.ModelID
            strSQL2 = strSQL2 + ",LThermalDriverCH"     'WorkStationT.LThermalDriverCH
            strSQL2 = strSQL2 + ",LLaserDriverCH"     'WorkStationT.LLaserDriverCH
            strSQL2 = strSQL2 + ",LLaserPaperSizeCH"      'WorkStationT.LLaserPaperSizeCH
            strSQL2 = strSQL2 + ",RLaserDriverCH"     'WorkStationT.RLaserDriverCH
            strSQL2 = strSQL2 + ",RLaserPaperSizeCH"      'WorkStationT.RLaserPaperSizeCH
            strSQL2 = strSQL2 + ",OSCH"             'WorkStationT.OSCH
            strSQL2 = strSQL2 + ",OSVERSIONCH"             'WorkStationT.OSVERSIONCH
            strSQL2 = strSQL2 + ",OSBUILDCH" 	   'WorkStationT.OSBUILDCH
            strSQL2 = strSQL2 + ",OSSERVICEPACKCH"          'WorkStationT.OSSERVICEPACKCH
            strSQL2 = strSQL2 + ",ProgramVersionCH"         'WorkStationT.ProgramVersionCH
            strSQL2 = strSQL2 + ",DotNetVersionCH" 	   'WorkStationT.DotNetVersionCH
            strSQL2 = strSQL2 + ",DateFormatCH"       'WorkStationT.DateFormatCH
            strSQL2 = strSQL2 + ",LanguageCH"         'WorkStationT.LanguageCH
            strSQL2 = strSQL2 + ",LoginSkipFlgCH"     'WorkStationT.LoginSkipFlgCH
            strSQL2 = strSQL2 + ",RIssuedTypeCH"      'WorkStationT.RIssuedTypeCH
            strSQL2 = strSQL2 + ",RIssudedPeriodIN"     'WorkStationT.RIssudedPeriodIN
            strSQL2 = strSQL2 + ",RUnissuedTypeCH"    'WorkStationT.RUnissuedTypeCH
            strSQL2 = strSQL2 + ",RUnissudedPeriodIN"   'WorkStationT.RUnissudedPeriodIN
            strSQL2 = strSQL2 + ",UpdateFlagCH"       'WorkStationT.UpdateFlagCH
            strSQL2 = strSQL2 + ",ImportConsigneeFlagCH"    'WorkStationT.ImportConsigneeFlagCH
            strSQL2 = strSQL2 + ",ImportItemFlagCH"   'WorkStationT.ImportItemFlagCH
            strSQL2 = strSQL2 + ",ManualConsigneeFlagCH"    'WorkStationT.ManualConsigneeFlagCH
            strSQL2 = strSQL2 + ",ManulItemFlagCH"    'WorkStationT.ManulItemFlagCH
            strSQL2 = strSQL2 + ",DatabaseInfoCH"     'WorkStationT.DatabaseInfoCH
            strSQL2 = strSQL2 + ",MultiAccountFlgCH"         'WorkStationT.MultiAccountFlgCH
            strSQL2 = strSQL2 + ",CreatorNameCH"        'WorkStationT.CreatorNameCH
            strSQL2 = strSQL2 + ",CreatedDT"      'WorkStationT.CreatedDT
            strSQL2 = strSQL2 + ",DeletionTimeCH"       'WorkStationT.DeletionTimeCH
            ' LogNameCH closes the column list with the parenthesis. Its value is the last item
            ' appended to the VALUES list.
            strSQL2 = strSQL2 + ",LogNameCH)"       'WorkStationT.LogNameCH

            ' Collects the bound values in the order their ? marks appear in the text.
            ' CreateCommand appends parameters in list order, and ADO binds them by position, so
            ' each Add must stay on the same line as its ? to keep the pairs aligned.
            Dim lstValues As New List(Of String)

            ' Three kinds of value follow: ? marks bound from lstValues, numbers concatenated as
            ' bare text, and literals wrapped in ^^ markers for gCheckSQL to process.
            strSQL2 = strSQL2 + " VALUES "
            strSQL2 = strSQL2 + " (? " : lstValues.Add(mstrWSID)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrPassword)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrCompanyName)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrFirstName)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrLastName)
            ' AddressID is concatenated as a bare number. For example, an ID of 42 adds ",42 " to
            ' the text and no item to lstValues, so the value count stays one behind the column
            ' count at this point.
            strSQL2 = strSQL2 + "," & mlngAddressID & " "
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrInstallStatus)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrLabelType)
            ' ModelID is written as a literal between ^^ markers. For example, a model of 3 gives
            ' ",^^3^^ ", with no parameter added.
            strSQL2 = strSQL2 + ",^^" & mlngModel & "^^ "
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrLThermalDriver)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrLLaserDriver)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrLLaserPaperSize)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrRLaserDriver)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrRLaserPaperSize)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrOS)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrOSVersion)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrOSBuild)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrOSSP)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrProgramV)
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrDotNetV)

            ' Only positions 21 to 34 differ between the branches: DateFormatCH through
            ' MultiAccountFlgCH. Both branches add exactly 14 values, so the closing four values
            ' line up in either case.
            If mblnDatabaseChange = False Then

                ' In the default branch, DateFormatCH is the fixed pattern MM/dd/yyyy and
                ' LanguageCH is ENG. LanguageCH is ENG in the other branch too, so mstrLanguage is
                ' never used by the insert.
                strSQL2 = strSQL2 + ",^^" & "MM/dd/yyyy" & "^^ "
                strSQL2 = strSQL2 + ",^^" & "ENG" & "^^ "
                ' LoginSkipFlgCH is bound from the property in both branches. It is the only
                ' setting in the default branch that comes from the caller.
                strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrLoginSkipFlg)
                ' These four literals fill, in order, RIssuedTypeCH with 0, RIssudedPeriodIN with
                ' 90, RUnissuedTypeCH with 0 and RUnissudedPeriodIN with 90.
                strSQL2 = strSQL2 + ",^^0^^ "
                strSQL2 = strSQL2 + ",^^90^^ "
                strSQL2 = strSQL2 + ",^^0^^ "
                strSQL2 = strSQL2 + ",^^90^^ "
                ' These five literals fill, in order, UpdateFlagCH, ImportConsigneeFlagCH and
                ' ImportItemFlagCH with 0, then ManualConsigneeFlagCH and ManulItemFlagCH with 1.
                strSQL2 = strSQL2 + ",^^0^^ "
                strSQL2 = strSQL2 + ",^^0^^ "
                strSQL2 = strSQL2 + ",^^0^^ "
                strSQL2 = strSQL2 + ",^^1^^ "
                strSQL2 = strSQL2 + ",^^1^^ "
                ' DatabaseInfoCH gets the literal localhost. The missing trailing space does not
                ' matter, because the next fragment begins with a comma.
                strSQL2 = strSQL2 + ",^^localhost^^"

                ' MultiAccountFlgCH is written as 0 here and in the other branch.
                strSQL2 = strSQL2 + ",^^0^^ "
            Else
                ' When DatabaseChange is True, the same fourteen positions take the caller's
                ' values. The exceptions are LanguageCH, which stays ENG, and MultiAccountFlgCH,
                ' which stays 0.
                strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrDateFormat)
                strSQL2 = strSQL2 + ",^^" & "ENG" & "^^ "
                strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrLoginSkipFlg)
                strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrRIssuedType)
                ' The Long period is concatenated as text between ^^ markers. For example, 30
                ' gives ",^^30^^ ".
                strSQL2 = strSQL2 + ",^^" & mlngRIssudedPeriod & "^^ "
                strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrRUnissuedType)
                strSQL2 = strSQL2 + ",^^" & mlngRUnissudedPeriod & "^^ "
                strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrUpdateFlag)
                strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrImportConsigneeFlag)
                strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrImportItemFlag)
                strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrManualConsigneeFlag)
                strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrManulItemFlag)
                ' This fragment has no trailing space, but the next fragment starts with a comma,
                ' so the SQL still parses.
                strSQL2 = strSQL2 + ",?" : lstValues.Add(mstrDatabaseInfo)
                strSQL2 = strSQL2 + ",^^0^^ "
            End If

            ' CreatorNameCH is bound to clsSystemYSHIP.WSIDCH, not to mstrCreatorName. The
            ' CreatorName property therefore has no effect on an inserted row.
            strSQL2 = strSQL2 + ",? " : lstValues.Add(clsSystemYSHIP.WSIDCH)
            ' CreatedDT is set by the database server's clock at insert time, with no value from
            ' lstValues.
            strSQL2 = strSQL2 + ",GETDATE() "
            ' DeletionTimeCH takes whatever DeletionTime currently holds. The lookups here only
            ' see rows whose DeletionTimeCH equals the ^^^^ marker value, so this field decides
            ' whether later lookups find the new row.
            strSQL2 = strSQL2 + ",? " : lstValues.Add(mstrDeletionTime)
            ' LogNameCH is also bound to clsSystemYSHIP.WSIDCH. This fragment closes the VALUES
            ' list, giving 38 value positions against 38 columns.
            strSQL2 = strSQL2 + ",? ) " : lstValues.Add(clsSystemYSHIP.WSIDCH)

            ' gCheckSQL runs once on the finished text, after all the ^^ literals and ? marks are
            ' in place.
            strSQL2 = DBCONN.gCheckSQL(strSQL2)

            Try

                'ログ作成（パスワードは伏せる）
                Dim strLogSQL As String = strSQL2
                ' Only the copy sent to the log is changed: every occurrence of the password text
                ' becomes eight asterisks. The password is bound as a parameter, so strSQL2 and
                ' lstValues are left as they are.
                If Not String.IsNullOrEmpty(mstrPassword) Then strLogSQL = strLogSQL.Replace(mstrPassword, "********")
                ' The statement text is written to the log before it runs. This entry uses this
                ' object's WSID, while the catch blocks in the other methods pass
                ' clsSystemYSHIP.WSIDCH.
                WriteErrorLog("clsWorkStation", "InsertRecord", 1, strLogSQL, "", WSID, "")

                '登録処理
                CreateCommand(strSQL2, lstValues.ToArray()).Execute()

                '------------------------------------------------------------------------------------------------------------------------
                '処理結果セット
                '------------------------------------------------------------------------------------------------------------------------
                mblnIsSaved = True

            Catch objException As Exception

                'エラーログ書き込み
                WriteErrorLog("clsWorkStation", "InsertRecord", 1, DBCONN.gCheckSQL(objException.Message), DBCONN.gCheckNull(objException.StackTrace), WSID, "")

                '上位の呼び元へスロー
                Throw New Exception(objException.Message)
            End Try

        Else
            ' A duplicate code shows a message box and then throws. The message has the code
            ' appended with no separator: for WSID "WS01" the message reads "WorkStation Already
            ' Exist!WS01". IsSaved stays False.
            MsgBox("WorkStation Already Exist!", MsgBoxStyle.Exclamation, "Warning")
            Throw New Exception("WorkStation Already Exist!" & WSID)
        End If

    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    '更新処理
    '------------------------------------------------------------------------------------------------------------------------
    Public Sub UpdateRecord()

        '------------------------------------------------------------------------------------------------------------------------
        '初期化
        '------------------------------------------------------------------------------------------------------------------------
        mblnIsFound = False : mblnIsSaved = False

        '------------------------------------------------------------------------------------------------------------------------
        '存在判定
        '------------------------------------------------------------------------------------------------------------------------
        SelectID()

        ' SelectID matches the numeric WSID among non-deleted rows and shows its own message box
        ' when there is no match. A miss clears the fields through ClearProperties and returns
        ' without throwing, leaving IsSaved False.
        If mblnIsFound Then

            '------------------------------------------------------------------------------------------------------------------------
            '変数定義
            '------------------------------------------------------------------------------------------------------------------------
            Dim strSQL As String = ""

            '------------------------------------------------------------------------------------------------------------------------
            'SQL文作成
            '更新処理用
            '------------------------------------------------------------------------------------------------------------------------
            strSQL = ""
            ' The update rewrites the settings columns only. It leaves out PasswordCH, the name
            ' columns, AddressID, InstallStatusCH, the OS columns and ProgramVersionCH.
            strSQL += " UPDATE WorkStationT "

            ' The SET list has 21 ? marks, bound in order from strValues below. Reordering a line
            ' here needs the same move in that array.
            strSQL += " SET LabelTypeCH = ?"
            ' ModelID and the two period columns are literals in the text, not entries in
            ' strValues.
            strSQL += ",ModelID = ^^" & mlngModel & "^^"
            strSQL += ",LThermalDriverCH = ?"
            strSQL += ",LLaserDriverCH = ?"
            strSQL += ",LLaserPaperSizeCH = ?"
            strSQL += ",RLaserDriverCH = ?"
            strSQL += ",RLaserPaperSizeCH = ?"
            strSQL += ",DateFormatCH = ?"
            strSQL += ",LanguageCH = ?"
            strSQL += ",LoginSkipFlgCH = ?"
            strSQL += ",RIssuedTypeCH = ?"
            strSQL += ",RIssudedPeriodIN = ^^" & mlngRIssudedPeriod & "^^"
            strSQL += ",RUnissuedTypeCH = ?"
            strSQL += ",RUnissudedPeriodIN = ^^" & mlngRUnissudedPeriod & "^^"
            strSQL += ",UpdateFlagCH = ?"
            strSQL += ",ImportConsigneeFlagCH = ?"
            strSQL += ",ImportItemFlagCH = ?"
            strSQL += ",ManualConsigneeFlagCH = ?"
            strSQL += ",ManulItemFlagCH = ?"
            strSQL += ",DatabaseInfoCH = ?"
            ' MultiAccountFlgCH is bound from mstrMultiUser, the MultiUser property.
            strSQL += ",MultiAccountFlgCH = ?"
            strSQL += ",CreatorNameCH = ?"
            strSQL += ",DeletionTimeCH = ?"
            ' LogNameCH is the 21st placeholder and is bound to clsSystemYSHIP.WSIDCH, not to
            ' mstrLogName.
            strSQL += ",LogNameCH = ?"

            ' The row is chosen by the numeric key concatenated into the text. No placeholder is
            ' used for it, so strValues ends with the LogNameCH value.
            strSQL += " WHERE WSID = " & mlngWorkStationID

            strSQL = DBCONN.gCheckSQL(strSQL)

            ' The 21 values follow the ? order above exactly. For example, the 7th value,
            ' mstrDateFormat, fills DateFormatCH, the 7th ? mark.
            Dim strValues() As String = {mstrLabelType, mstrLThermalDriver, mstrLLaserDriver, mstrLLaserPaperSize, _
                mstrRLaserDriver, mstrRLaserPaperSize, mstrDateFormat, mstrLanguage, mstrLoginSkipFlg, mstrRIssuedType, _
                mstrRUnissuedType, mstrUpdateFlag, mstrImportConsigneeFlag, mstrImportItemFlag, mstrManualConsigneeFlag, _
                mstrManulItemFlag, mstrDatabaseInfo, mstrMultiUser, mstrCreatorName, mstrDeletionTime, clsSystemYSHIP.WSIDCH}

            ' Only the command execution is inside the Try. A failure is logged and rethrown as a
            ' new exception with the same message, so callers lose the original exception type and
            ' stack trace.
            Try

                '更新処理
                CreateCommand(strSQL, strValues).Execute()

                '------------------------------------------------------------------------------------------------------------------------
                '処理結果セット
                '------------------------------------------------------------------------------------------------------------------------
                mblnIsSaved = True

            Catch objException As Exception

                'エラーログ書き込み
                WriteErrorLog("clsWorkStation", "UpdateRecord", 1, DBCONN.gCheckNull(objException.Message), DBCONN.gCheckNull(objException.StackTrace), clsSystemYSHIP.WSIDCH, "")

                '上位の呼び元へスロー
                Throw New Exception(objException.Message)
            End Try

        Else
            '処理結果クリア
            Call ClearProperties()
        End If

    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    '更新処理
    '------------------------------------------------------------------------------------------------------------------------
    Public Sub UpdateRecordByCode()

        '------------------------------------------------------------------------------------------------------------------------
        '初期化
        '------------------------------------------------------------------------------------------------------------------------
        mblnIsFound = False : mblnIsSaved = False

        '------------------------------------------------------------------------------------------------------------------------
        '存在判定
        '------------------------------------------------------------------------------------------------------------------------
        SelectCode()

        ' The row is found by the text code through SelectCode, which shows no message box on a
        ' miss. A miss clears the fields and returns without an exception.
        If mblnIsFound Then

            '------------------------------------------------------------------------------------------------------------------------
            '変数定義
            '------------------------------------------------------------------------------------------------------------------------
            Dim strSQL As String = ""

            '------------------------------------------------------------------------------------------------------------------------
            'SQL文作成
            '更新処理用
            '------------------------------------------------------------------------------------------------------------------------
            strSQL = ""
            ' The SET list matches UpdateRecord's, placeholder for placeholder. Only the WHERE
            ' clause differs, so a column change is needed in both methods.
            strSQL += " UPDATE WorkStationT "

            strSQL += " SET LabelTypeCH = ?"
            strSQL += ",ModelID = ^^" & mlngModel & "^^"
            strSQL += ",LThermalDriverCH = ?"
            strSQL += ",LLaserDriverCH = ?"
            strSQL += ",LLaserPaperSizeCH = ?"
            strSQL += ",RLaserDriverCH = ?"
            strSQL += ",RLaserPaperSizeCH = ?"
            strSQL += ",DateFormatCH = ?"
            strSQL += ",LanguageCH = ?"
            strSQL += ",LoginSkipFlgCH = ?"
            strSQL += ",RIssuedTypeCH = ?"
            strSQL += ",RIssudedPeriodIN = ^^" & mlngRIssudedPeriod & "^^"
            strSQL += ",RUnissuedTypeCH = ?"
            strSQL += ",RUnissudedPeriodIN = ^^" & mlngRUnissudedPeriod & "^^"
            strSQL += ",UpdateFlagCH = ?"
            strSQL += ",ImportConsigneeFlagCH = ?"
            strSQL += ",ImportItemFlagCH = ?"
            strSQL += ",ManualConsigneeFlagCH = ?"
            strSQL += ",ManulItemFlagCH = ?"
            strSQL += ",DatabaseInfoCH = ?"
            strSQL += ",MultiAccountFlgCH = ?"
            strSQL += ",CreatorNameCH = ?"
            strSQL += ",DeletionTimeCH = ?"
            strSQL += ",LogNameCH = ?"

            ' The code is bound as the 22nd placeholder. Its value is therefore the last entry of
            ' strValues.
            strSQL += " WHERE WSIDCH = ?"

            strSQL = DBCONN.gCheckSQL(strSQL)

            ' The values are the same 21 as in UpdateRecord, followed by mstrWSID for the WHERE
            ' placeholder.
            Dim strValues() As String = {mstrLabelType, mstrLThermalDriver, mstrLLaserDriver, mstrLLaserPaperSize, _
                mstrRLaserDriver, mstrRLaserPaperSize, mstrDateFormat, mstrLanguage, mstrLoginSkipFlg, mstrRIssuedType, _
                mstrRUnissuedType, mstrUpdateFlag, mstrImportConsigneeFlag, mstrImportItemFlag, mstrManualConsigneeFlag, _
                mstrManulItemFlag, mstrDatabaseInfo, mstrMultiUser, mstrCreatorName, mstrDeletionTime, clsSystemYSHIP.WSIDCH, _
                mstrWSID}

            ' Failures here are logged under the method name UpdateRecord, the same name the
            ' numeric-key update uses.
            Try

                '更新処理
                CreateCommand(strSQL, strValues).Execute()

                '------------------------------------------------------------------------------------------------------------------------
                '処理結果セット
                '------------------------------------------------------------------------------------------------------------------------
                mblnIsSaved = True

            Catch objException As Exception

                'エラーログ書き込み
                WriteErrorLog("clsWorkStation", "UpdateRecord", 1, DBCONN.gCheckNull(objException.Message), DBCONN.gCheckNull(objException.StackTrace), clsSystemYSHIP.WSIDCH, "")

                '上位の呼び元へスロー
                Throw New Exception(objException.Message)
            End Try

        Else
            '処理結果クリア
            Call ClearProperties()
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the OS, .NET, model and printer driver columns of the row whose WSIDCH equals
    ''' WSID, and stamps LastUpdateDT with the server time. The row must first be found by
    ''' SelectCode; if it is not found, the fields are cleared and no exception is raised.
    ''' </summary>
    Public Sub UpdateOSInfo()

        '------------------------------------------------------------------------------------------------------------------------
        '初期化
        '------------------------------------------------------------------------------------------------------------------------
        mblnIsFound = False : mblnIsSaved = False

        '------------------------------------------------------------------------------------------------------------------------
        '存在判定
        '------------------------------------------------------------------------------------------------------------------------
        SelectCode()

        If mblnIsFound Then

            '------------------------------------------------------------------------------------------------------------------------
            '変数定義
            '------------------------------------------------------------------------------------------------------------------------
            Dim strSQL As String = ""

            '------------------------------------------------------------------------------------------------------------------------
            'SQL文作成
            '更新処理用
            '------------------------------------------------------------------------------------------------------------------------
            strSQL = ""

            ' LastUpdateDT is set only by this method; InsertRecord and the other updates do not
            ' touch it.
            strSQL += " UPDATE WorkStationT "
            strSQL += " SET "
            strSQL += " OSCH = ?"
            strSQL += ",OSVERSIONCH = ?"
            strSQL += ",OSBUILDCH = ?"
            strSQL += ",OSSERVICEPACKCH = ?"
            strSQL += ",DotNetVersionCH = ?"
            ' ModelID is concatenated here as a bare number, without ^^ markers. For example, 5
            ' gives ",ModelID = 5".
            strSQL += ",ModelID = " & mlngModel
            strSQL += ",LThermalDriverCH = ?"
            strSQL += ",LLaserDriverCH = ?"
            strSQL += ",LLaserPaperSizeCH = ?"
            strSQL += ",RLaserDriverCH = ?"
            strSQL += ",RLaserPaperSizeCH = ?"
            ' LogNameCH is bound to this object's WSID, not to the global station ID used by the
            ' other writes.
            strSQL += ",LogNameCH = ?"
            strSQL += ",LastUpdateDT = GETDATE()"
            strSQL += " WHERE WSIDCH = ?"

            strSQL = DBCONN.gCheckSQL(strSQL)

            ' There are 12 values for 12 ? marks. mstrWSID appears twice: once for LogNameCH and
            ' once for the WHERE clause.
            Dim strValues() As String = {mstrOS, mstrOSVersion, mstrOSBuild, mstrOSSP, mstrDotNetV, _
                mstrLThermalDriver, mstrLLaserDriver, mstrLLaserPaperSize, mstrRLaserDriver, mstrRLaserPaperSize, _
                mstrWSID, mstrWSID}

            ' Logged under UpdateOSInfo and rethrown with the message only, as in the other
            ' writes.
            Try

                '更新処理
                CreateCommand(strSQL, strValues).Execute()

                '------------------------------------------------------------------------------------------------------------------------
                '処理結果セット
                '------------------------------------------------------------------------------------------------------------------------
                mblnIsSaved = True

            Catch objException As Exception

                'エラーログ書き込み
                WriteErrorLog("clsWorkStation", "UpdateOSInfo", 1, DBCONN.gCheckNull(objException.Message), DBCONN.gCheckNull(objException.StackTrace), clsSystemYSHIP.WSIDCH, "")

                '上位の呼び元へスロー
                Throw New Exception(objException.Message)
            End Try
        Else
            '処理結果クリア
            Call ClearProperties()
        End If

    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    'WorkStationIDを条件にレコード取得
    '------------------------------------------------------------------------------------------------------------------------
    Public Sub SelectRecord()

        ' The recordset reference is released after use. Each call starts from Nothing.
        Dim rcdSet As ADODB.Recordset = Nothing

        ' IsFound is reset first, so an exception or a failed query leaves it False.
        mblnIsFound = False

        Dim strSQL As String = ""

        '------------------------------------------------------------------------------------------------------------------------
        'IDを条件に取得
        '------------------------------------------------------------------------------------------------------------------------
        strSQL = "Select *"
        ' All columns of the row with the numeric key are read. The key is concatenated into the
        ' text, so it must be set through WorkStationID beforehand.
        strSQL += " FROM WorkStationT"
        strSQL += " WHERE WSID = " & mlngWorkStationID
        ' Logically deleted rows are excluded. A row stamped by DeleteRecord is reported as not
        ' found here.
        strSQL += " AND DeletionTimeCH = ^^^^ "

        strSQL = DBCONN.gCheckSQL(strSQL)

        Try

            ' A False return from gADOMakeRecordset clears the fields without any message. An
            ' empty result clears them and also shows a message box.
            If DBCONN.gADOMakeRecordset(mobjADOConnection, rcdSet, strSQL, False) Then
                If Not (rcdSet.BOF And rcdSet.EOF) Then
                    mblnIsFound = True

                    With rcdSet
                        ' The stored WSID overwrites the key that was used for the query. Only the
                        ' first row of the result is read.
                        mlngWorkStationID = DBCONN.gCheckNullNumeric(.Fields("WSID"))
                        ' Each text column goes through gCheckNull and each number through
                        ' gCheckNullNumeric, so the fields get the helpers' values when a column
                        ' is null.
                        mstrWSID = DBCONN.gCheckNull(.Fields("WSIDCH"))
                        mstrPassword = DBCONN.gCheckNull(.Fields("PasswordCH"))
                        mstrInstallStatus = DBCONN.gCheckNull(.Fields("InstallStatusCH"))
                        mstrLabelType = DBCONN.gCheckNull(.Fields("LabelTypeCH"))
                        mlngModel = DBCONN.gCheckNullNumeric(.Fields("ModelID"))
                        mstrLThermalDriver = DBCONN.gCheckNull(.Fields("LThermalDriverCH"))
                        mstrLLaserDriver = DBCONN.gCheckNull(.Fields("LLaserDriverCH"))
                        mstrLLaserPaperSize = DBCONN.gCheckNull(.Fields("LLaserPaperSizeCH"))
                        mstrRLaserDriver = DBCONN.gCheckNull(.Fields("RLaserDriverCH"))
                        mstrRLaserPaperSize = DBCONN.gCheckNull(.Fields("RLaserPaperSizeCH"))
                        mstrDateFormat = DBCONN.gCheckNull(.Fields("DateFormatCH"))
                        mstrLanguage = DBCONN.gCheckNull(.Fields("LanguageCH"))
                        ' ProgramVersionCH is loaded, but the OS, .NET, name and address columns
                        ' are not. Those fields keep whatever they held before this call.
                        mstrProgramV = DBCONN.gCheckNull(.Fields("ProgramVersionCH"))
                        mstrLoginSkipFlg = DBCONN.gCheckNull(.Fields("LoginSkipFlgCH"))
                        mstrRIssuedType = DBCONN.gCheckNull(.Fields("RIssuedTypeCH"))
                        mlngRIssudedPeriod = DBCONN.gCheckNullNumeric(.Fields("RIssudedPeriodIN"))
                        mstrRUnissuedType = DBCONN.gCheckNull(.Fields("RUnissuedTypeCH"))
                        mlngRUnissudedPeriod = DBCONN.gCheckNullNumeric(.Fields("RUnissudedPeriodIN"))
                        mstrUpdateFlag = DBCONN.gCheckNull(.Fields("UpdateFlagCH"))
                        mstrImportConsigneeFlag = DBCONN.gCheckNull(.Fields("ImportConsigneeFlagCH"))
                        mstrImportItemFlag = DBCONN.gCheckNull(.Fields("ImportItemFlagCH"))
                        mstrManualConsigneeFlag = DBCONN.gCheckNull(.Fields("ManualConsigneeFlagCH"))
                        mstrManulItemFlag = DBCONN.gCheckNull(.Fields("ManulItemFlagCH"))
                        mstrDatabaseInfo = DBCONN.gCheckNull(.Fields("DatabaseInfoCH"))
                        mstrMultiUser = DBCONN.gCheckNull(.Fields("MultiAccountFlgCH"))
                        mstrCreatorName = DBCONN.gCheckNull(.Fields("CreatorNameCH"))
                        ' CreatedDT is kept as a 14-digit yyyyMMddHHmmss string, so Created
                        ' returns text such as 20 followed by twelve more digits, not a date.
                        mstrCreated = Format(DBCONN.gCheckNullDate(.Fields("CreatedDT")), "yyyyMMddHHmmss")
                        mstrDeletionTime = DBCONN.gCheckNull(.Fields("DeletionTimeCH"))
                        mstrLogName = DBCONN.gCheckNull(.Fields("LogNameCH"))

                    End With
                Else
                    ' The fields are cleared before the message box, so a caller that ignores
                    ' IsFound sees empty values, not those of a previous record.
                    Call ClearProperties()
                    MsgBox("WorkStation Record not found!", MsgBoxStyle.Critical, "Error")
                End If

                ' Close runs only in the branch where the recordset was made. An exception before
                ' this point goes to the catch below.
                rcdSet.Close()
                rcdSet = Nothing
            Else
                ' A recordset that could not be made clears the fields the same way an empty
                ' result does, but without showing a message.
                Call ClearProperties()
            End If

        Catch objException As Exception

            'エラーログ書き込み
            WriteErrorLog("clsWorkStation", "SelectRecord", 1, DBCONN.gCheckNull(objException.Message), DBCONN.gCheckNull(objException.StackTrace), clsSystemYSHIP.WSIDCH, "")

            '上位の呼び元へスロー
            Throw New Exception(objException.Message)
        End Try

    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    '論理削除
    '------------------------------------------------------------------------------------------------------------------------
    Public Sub DeleteRecord()

        ' Both flags are reset before SelectID. A miss therefore leaves IsSaved False, and the
        ' message box shown by SelectID is the only visible signal.
        mblnIsFound = False : mblnIsSaved = False

        '------------------------------------------------------------------------------------------------------------------------
        '存在判定
        '------------------------------------------------------------------------------------------------------------------------

        SelectID()

        '------------------------------------------------------------------------------------------------------------------------
        'WorkStationID%を条件にDeletionTimeCHを更新
        '------------------------------------------------------------------------------------------------------------------------
        Try

            ' The row is kept and only marked. Later lookups skip it because of the DeletionTimeCH
            ' filter they all share.
            If mblnIsFound Then
                Dim strSQL As String = ""

                strSQL += " UPDATE WorkStationT "
                ' The mark is the local clock formatted as 14 digits, yyyyMMddHHmmss, wrapped in
                ' ^^ markers. Any value written here other than the ^^^^ marker value hides the
                ' row from lookups.
                strSQL += " SET DeletionTimeCH = ^^" & Format(Now(), "yyyyMMddHHmmss") & "^^ "
                ' LogNameCH records clsSystemYSHIP.WSID here, while the inserts and updates write
                ' clsSystemYSHIP.WSIDCH.
                strSQL += ",LogNameCH = ^^" & clsSystemYSHIP.WSID & "^^ "
                ' The row is chosen by the numeric key, the same key SelectID has just confirmed.
                strSQL += "WHERE WSID = " & mlngWorkStationID

                ' Unlike the other writes, this statement has no parameters, so it runs directly
                ' on the connection instead of through CreateCommand.
                strSQL = DBCONN.gCheckSQL(strSQL)

                '更新処理
                mobjADOConnection.Execute(strSQL)

                'メンバー変数に代入
                mblnIsSaved = True
            Else
                ' A miss clears the fields and returns with no exception. IsSaved stays False.
                Call ClearProperties()
            End If

        Catch objException As Exception

            'エラーログ書き込み
            WriteErrorLog("clsWorkStation", "DeleteRecord", 1, DBCONN.gCheckNull(objException.Message), DBCONN.gCheckNull(objException.StackTrace), clsSystemYSHIP.WSIDCH, "")

            '上位の呼び元へスロー
            Throw New Exception(objException.Message)
        End Try
        '------------------------------------------------------------------------------------------------------------------------
    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    '物理削除
    '------------------------------------------------------------------------------------------------------------------------
    Public Sub DeletePhysicalRecord()

        ' No lookup runs first, and IsSaved is not set afterwards. Only an exception tells the
        ' caller that the delete failed.
        mblnIsFound = False : mblnIsSaved = False

        '------------------------------------------------------------------------------------------------------------------------
        'WorkStationCodeを条件に物理削除
        '------------------------------------------------------------------------------------------------------------------------
        Try

            Dim strSQL As String = ""

            ' The row with the text code is removed outright, whatever its DeletionTimeCH holds.
            ' This includes rows already marked by DeleteRecord.
            strSQL += " Delete From WorkStationT "
            strSQL += "WHERE WSIDCH = ?"

            ' The single value is passed through CreateCommand's ParamArray, so one parameter is
            ' bound for the one ? mark.
            strSQL = DBCONN.gCheckSQL(strSQL)

            '更新処理
            CreateCommand(strSQL, mstrWSID).Execute()

        Catch objException As Exception

            'エラーログ書き込み
            WriteErrorLog("clsWorkStation", "DeletePhysicalRecord", 1, DBCONN.gCheckNull(objException.Message), DBCONN.gCheckNull(objException.StackTrace), clsSystemYSHIP.WSIDCH, "")

            '上位の呼び元へスロー
            Throw New Exception(objException.Message)
        End Try
        '------------------------------------------------------------------------------------------------------------------------
    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    'WorkStationIDを条件に取得 
    '------------------------------------------------------------------------------------------------------------------------
    Public Sub SelectID()

        ' Only checks whether the row exists; no column values are copied into the fields.
        Dim rcdSet As ADODB.Recordset = Nothing

        mblnIsFound = False

        Dim strSQL As String = ""

        '------------------------------------------------------------------------------------------------------------------------
        'WorkStationIDを条件に取得
        '------------------------------------------------------------------------------------------------------------------------
        strSQL += " SELECT "
        ' Only the key column is selected. The caller needs just the existence test, not the data.
        strSQL += " WSID"
        strSQL += " FROM WorkStationT"
        strSQL += " WHERE WSID = " & mlngWorkStationID
        ' The same deletion filter as SelectRecord, so a logically deleted row counts as missing.
        strSQL += " AND DeletionTimeCH = ^^^^ "

        strSQL = DBCONN.gCheckSQL(strSQL)

        Try

            ' When the recordset cannot be made, IsFound stays False and no message is shown. The
            ' caller then treats the row as missing.
            If DBCONN.gADOMakeRecordset(mobjADOConnection, rcdSet, strSQL, False) Then
                If Not (rcdSet.BOF And rcdSet.EOF) Then
                    mblnIsFound = True

                Else
                    ' The message box appears during the existence check itself. UpdateRecord and
                    ' DeleteRecord show no message of their own on a miss.
                    MsgBox("Record not found!", MsgBoxStyle.Critical, "Error")

                End If

                ' The recordset is closed whether or not a row was found.
                rcdSet.Close()
                rcdSet = Nothing

            End If

        Catch objException As Exception

            'エラーログ書き込み
            WriteErrorLog("clsWorkStation", "SelectCode", 1, DBCONN.gCheckNull(objException.Message), DBCONN.gCheckNull(objException.StackTrace), clsSystemYSHIP.WSIDCH, "")

            '上位の呼び元へスロー
            Throw New Exception(objException.Message)
        End Try
        '------------------------------------------------------------------------------------------------------------------------
    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    'WorkStationCodeを条件に取得 
    '------------------------------------------------------------------------------------------------------------------------
    Public Sub SelectCode()

        ' Checks that the text code exists among non-deleted rows. InsertRecord,
        ' UpdateRecordByCode and UpdateOSInfo use it before writing.
        Dim rcdSet As ADODB.Recordset = Nothing

        mblnIsFound = False

        Dim strSQL As String = ""

        '------------------------------------------------------------------------------------------------------------------------
        'WorkStationCodeを条件に取得
        strSQL += " SELECT "
        strSQL += " WSIDCH"
        strSQL += " FROM WorkStationT"
        ' The code is bound as a parameter, not concatenated, so its text is passed to the
        ' database as a value.
        strSQL += " WHERE WSIDCH = ? "
        strSQL += " AND DeletionTimeCH = ^^^^ "

        strSQL = DBCONN.gCheckSQL(strSQL)

        Try

            ' Command.Execute returns the result rows as a recordset. The null test below guards
            ' the case where it returns nothing.
            rcdSet = CreateCommand(strSQL, mstrWSID).Execute()
            If rcdSet IsNot Nothing Then
                ' An empty result leaves IsFound False and shows no message. Callers decide what a
                ' miss means.
                If Not (rcdSet.BOF And rcdSet.EOF) Then
                    mblnIsFound = True

                    ' The stored code replaces the one the caller set. Later writes keyed on WSID
                    ' then use the database's value.
                    Me.mstrWSID = DBCONN.gCheckNull(rcdSet.Fields("WSIDCH").Value)
                End If

                ' The recordset is closed inside the not-Nothing branch only, since there is
                ' nothing to close otherwise.
                rcdSet.Close()
                rcdSet = Nothing

            End If

        Catch objException As Exception

            'エラーログ書き込み
            WriteErrorLog("clsWorkStation", "SelectCode", 1, DBCONN.gCheckNull(objException.Message), DBCONN.gCheckNull(objException.StackTrace), clsSystemYSHIP.WSIDCH, "")

            '上位の呼び元へスロー
            Throw New Exception(objException.Message)
        End Try

        '------------------------------------------------------------------------------------------------------------------------
    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    'WorkStationCodeを条件にWSIDを取得 
    '------------------------------------------------------------------------------------------------------------------------
    Public Function GetWSIDSeq() As String

        ' Starts as empty text, so a query that returns no row yields an empty string, not
        ' Nothing.
        Dim strWSIDSeq As String = ""

        Dim rcdSet As ADODB.Recordset = Nothing

        ' IsFound is reset here but never set to True by this function. After a call it reads
        ' False even when a number was returned.
        mblnIsFound = False

        Dim strSQL As String = ""

        '------------------------------------------------------------------------------------------------------------------------
        'WorkStationCodeを条件に取得
        strSQL += " SELECT "
        strSQL += " WSID"
        strSQL += " FROM WorkStationT"
        ' Reads the numeric WSID of the row whose WSIDCH equals this object's code, among
        ' non-deleted rows only.
        strSQL += " WHERE WSIDCH = ? "
        strSQL += " AND DeletionTimeCH = ^^^^ "

        strSQL = DBCONN.gCheckSQL(strSQL)

        Try

            ' Uses the same parameter binding as SelectCode, with WSID as the single value.
            rcdSet = CreateCommand(strSQL, mstrWSID).Execute()
            If rcdSet IsNot Nothing Then
                If Not (rcdSet.BOF And rcdSet.EOF) Then
                    ' The numeric key is returned as text through gCheckNull. For example, a
                    ' stored WSID of 17 comes back as "17".
                    strWSIDSeq = DBCONN.gCheckNull(rcdSet.Fields("WSID").Value)
                End If

                rcdSet.Close()
                rcdSet = Nothing

                ' The normal return is either the key as text or empty text when no row matched.
                Return strWSIDSeq
            End If

        Catch objException As Exception

            'エラーログ書き込み
            WriteErrorLog("clsWorkStation", "GetWSIDSeq", 1, DBCONN.gCheckNull(objException.Message), DBCONN.gCheckNull(objException.StackTrace), clsSystemYSHIP.WSIDCH, "")

            '上位の呼び元へスロー
            Throw New Exception(objException.Message)
        End Try

        ' Reached only when Execute returned no recordset. In that case the function returns
        ' Nothing, not empty text.
        Return Nothing
        '------------------------------------------------------------------------------------------------------------------------
    End Function

    '------------------------------------------------------------------------------------------------------------------------
    'インスタンス変数をクリア 
    '------------------------------------------------------------------------------------------------------------------------
    Public Sub ClearProperties()
        ' Resets the key, the settings, the flags, CreatorName, Created, DeletionTime and LogName.
        ' CompanyName, FirstName, LastName, AddressID, the OS and version fields, EntryMode,
        ' DatabaseChange and the connection are left untouched.
        mlngWorkStationID = 0
        mstrPassword = ""
        mstrWSID = ""
        mstrDateFormat = ""
        mstrInstallStatus = ""
        mstrLabelType = ""
        mlngModel = 0
        mstrLThermalDriver = ""
        mstrLLaserDriver = ""
        mstrLLaserPaperSize = ""
        mstrRLaserDriver = ""
        mstrRLaserPaperSize = ""
        mstrLanguage = ""
        mstrLoginSkipFlg = ""
        mstrRIssuedType = ""
        mlngRIssudedPeriod = 0
        mstrRUnissuedType = ""
        mlngRUnissudedPeriod = 0
        mstrUpdateFlag = ""
        mstrImportConsigneeFlag = ""
        mstrImportItemFlag = ""
        mstrManualConsigneeFlag = ""
        mstrManulItemFlag = ""
        mstrDatabaseInfo = ""
        mstrMultiUser = ""
        mstrCreatorName = ""
        mstrCreated = ""
        mstrDeletionTime = ""
        mstrLogName = ""
    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    '追加プロパティ 
    '------------------------------------------------------------------------------------------------------------------------
    ''' <summary>EntryMode </summary>
    Public Property EntryMode() As String
        Get
            ' EntryMode is only stored and returned; no method in this class reads it.
            Return mstrEntryMode
        End Get
        Set(ByVal Value As String)
            mstrEntryMode = Value
        End Set
    End Property

    ''' <summary>ADODB接続 </summary>
    Public Property ADOConnection() As ADODB.Connection
        Get
            ' Every query and command in this class uses this connection. It must be set and open
            ' before any other method is called.
            Return mobjADOConnection
        End Get
        Set(ByVal Value As ADODB.Connection)
            mobjADOConnection = Value
        End Set
    End Property

    ''' <summary>WorkStationID </summary>
    Public Property WorkStationID() As Long
        Get
            ' The numeric key used by SelectRecord, SelectID, UpdateRecord and DeleteRecord.
            Return mlngWorkStationID
        End Get
        Set(ByVal Value As Long)
            mlngWorkStationID = Value
        End Set
    End Property

    ''' <summary>WorkStationCode </summary>
    Public Property WSID() As String
        Get
            ' The text key used by the code-based methods. SelectCode and SelectRecord may
            ' overwrite it with the stored value.
            Return mstrWSID
        End Get
        Set(ByVal Value As String)
            mstrWSID = Value
        End Set
    End Property

    ''' <summary>Password </summary>
    Public Property Password() As String
        Get
            Return mstrPassword
        End Get
        Set(ByVal Value As String)
            mstrPassword = Value
        End Set
    End Property

    ''' <summary>CompanyName </summary>
    Public Property CompanyName() As String
        Get
            Return mstrCompanyName
        End Get
        Set(ByVal Value As String)
            mstrCompanyName = Value
        End Set
    End Property

    ''' <summary>FirstName </summary>
    Public Property FirstName() As String
        Get
            Return mstrFirstName
        End Get
        Set(ByVal Value As String)
            mstrFirstName = Value
        End Set
    End Property

    ''' <summary>LastName </summary>
    Public Property LastName() As String
        Get
            Return mstrLastName
        End Get
        Set(ByVal Value As String)
            mstrLastName = Value
        End Set
    End Property

    ''' <summary>AddressID </summary>
    Public Property AddressID() As Long
        Get
            Return mlngAddressID
        End Get
        Set(ByVal Value As Long)
            mlngAddressID = Value
        End Set
    End Property

    ''' <summary>InstallStatus </summary>
    Public Property InstallStatus() As String
        Get
            Return mstrInstallStatus
        End Get
        Set(ByVal Value As String)
            mstrInstallStatus = Value
        End Set
    End Property

    ''' <summary>LabelType </summary>
    Public Property LabelType() As String
        Get
            Return mstrLabelType
        End Get
        Set(ByVal Value As String)
            mstrLabelType = Value
        End Set
    End Property

    ''' <summary>Model </summary>
    Public Property Model() As Long
        Get
            Return mlngModel
        End Get
        Set(ByVal Value As Long)
            mlngModel = Value
        End Set
    End Property

    ''' <summary>LThermalDriver </summary>
    Public Property LThermalDriver() As String
        Get
            ' The five driver and paper-size values are written by InsertRecord, by both full
            ' updates and by UpdateOSInfo.
            Return mstrLThermalDriver
        End Get
        Set(ByVal Value As String)
            mstrLThermalDriver = Value
        End Set
    End Property

    ''' <summary>LLaserDriver </summary>
    Public Property LLaserDriver() As String
        Get
            Return mstrLLaserDriver
        End Get
        Set(ByVal Value As String)
            mstrLLaserDriver = Value
        End Set
    End Property

    ''' <summary>LLaserPaperSize </summary>
    Public Property LLaserPaperSize() As String
        Get
            Return mstrLLaserPaperSize
        End Get
        Set(ByVal Value As String)
            mstrLLaserPaperSize = Value
        End Set
    End Property

    ''' <summary>RLaserDriver </summary>
    Public Property RLaserDriver() As String
        Get
            Return mstrRLaserDriver
        End Get
        Set(ByVal Value As String)
            mstrRLaserDriver = Value
        End Set
    End Property

    ''' <summary>RLaserPaperSize </summary>
    Public Property RLaserPaperSize() As String
        Get
            Return mstrRLaserPaperSize
        End Get
        Set(ByVal Value As String)
            mstrRLaserPaperSize = Value
        End Set
    End Property

    ''' <summary>DateFormat </summary>
    Public Property DateFormat() As String
        Get
            ' Saved by both full updates, and by InsertRecord only when DatabaseChange is True.
            ' Otherwise InsertRecord writes MM/dd/yyyy.
            Return mstrDateFormat
        End Get
        Set(ByVal Value As String)
            mstrDateFormat = Value
        End Set
    End Property

    ''' <summary>Language </summary>
    Public Property Language() As String
        Get
            ' Saved by both full updates. InsertRecord always writes ENG, whatever this property
            ' holds.
            Return mstrLanguage
        End Get
        Set(ByVal Value As String)
            mstrLanguage = Value
        End Set
    End Property

    ''' <summary>LoginSkipFlg </summary>
    Public Property LoginSkipFlg() As String
        Get
            Return mstrLoginSkipFlg
        End Get
        Set(ByVal Value As String)
            mstrLoginSkipFlg = Value
        End Set
    End Property

    ''' <summary>RIssuedType </summary>
    Public Property RIssuedType() As String
        Get
            Return mstrRIssuedType
        End Get
        Set(ByVal Value As String)
            mstrRIssuedType = Value
        End Set
    End Property

    ''' <summary>RIssudedPeriod </summary>
    Public Property RIssudedPeriod() As Long
        Get
            Return mlngRIssudedPeriod
        End Get
        Set(ByVal Value As Long)
            mlngRIssudedPeriod = Value
        End Set
    End Property

    ''' <summary>RUnissuedType </summary>
    Public Property RUnissuedType() As String
        Get
            Return mstrRUnissuedType
        End Get
        Set(ByVal Value As String)
            mstrRUnissuedType = Value
        End Set
    End Property

    ''' <summary>RUnissudedPeriod </summary>
    Public Property RUnissudedPeriod() As Long
        Get
            Return mlngRUnissudedPeriod
        End Get
        Set(ByVal Value As Long)
            mlngRUnissudedPeriod = Value
        End Set
    End Property

    ''' <summary>OS </summary>
    Public Property OS() As String
        Get
            Return mstrOS
        End Get
        Set(ByVal Value As String)
            mstrOS = Value
        End Set
    End Property

    ''' <summary>OSVersion </summary>
    Public Property OSVersion() As String
        Get
            Return mstrOSVersion
        End Get
        Set(ByVal Value As String)
            mstrOSVersion = Value
        End Set
    End Property

    ''' <summary>OSBuild </summary>
    Public Property OSBUILD() As String
        Get
            Return mstrOSBuild
        End Get
        Set(ByVal Value As String)
            mstrOSBuild = Value
        End Set
    End Property

    ''' <summary>OSSP </summary>
    Public Property OSSP() As String
        Get
            Return mstrOSSP
        End Get
        Set(ByVal Value As String)
            mstrOSSP = Value
        End Set
    End Property

    ''' <summary>Rennono Version </summary>
    Public Property ProgramV() As String
        Get
            Return mstrProgramV
        End Get
        Set(ByVal Value As String)
            mstrProgramV = Value
        End Set
    End Property

    ''' <summary>.Net Version </summary>
    Public Property DotNetV() As String
        Get
            Return mstrDotNetV
        End Get
        Set(ByVal Value As String)
            mstrDotNetV = Value
        End Set
    End Property

    ''' <summary>UpdateFlag </summary>
    Public Property UpdateFlag() As String
        Get
            Return mstrUpdateFlag
        End Get
        Set(ByVal Value As String)
            mstrUpdateFlag = Value
        End Set
    End Property

    ''' <summary>ImportConsigneeFlag </summary>
    Public Property ImportConsigneeFlag() As String
        Get
            Return mstrImportConsigneeFlag
        End Get
        Set(ByVal Value As String)
            mstrImportConsigneeFlag = Value
        End Set
    End Property

    ''' <summary>ImportItemFlag </summary>
    Public Property ImportItemFlag() As String
        Get
            Return mstrImportItemFlag
        End Get
        Set(ByVal Value As String)
            mstrImportItemFlag = Value
        End Set
    End Property

    ''' <summary>ManualConsigneeFlag </summary>
    Public Property ManualConsigneeFlag() As String
        Get
            Return mstrManualConsigneeFlag
        End Get
        Set(ByVal Value As String)
            mstrManualConsigneeFlag = Value
        End Set
    End Property

    ''' <summary>ManulItemFlag </summary>
    Public Property ManulItemFlag() As String
        Get
            Return mstrManulItemFlag
        End Get
        Set(ByVal Value As String)
            mstrManulItemFlag = Value
        End Set
    End Property

    ''' <summary>DatabaseInfo </summary>
    Public Property DatabaseInfo() As String
        Get
            Return mstrDatabaseInfo
        End Get
        Set(ByVal Value As String)
            mstrDatabaseInfo = Value
        End Set
    End Property

    ''' <summary>MultiUser </summary>
    Public Property MultiUser() As String
        Get
            Return mstrMultiUser
        End Get
        Set(ByVal Value As String)
            mstrMultiUser = Value
        End Set
    End Property

    ''' <summary>mblnIsSaved </summary>
    Public Property IsSaved() As String
        Get
            ' The Boolean field is exposed as String, so Get returns "True" or "False". Set
            ' converts its text back to Boolean, and text that does not convert raises an
            ' InvalidCastException.
            Return mblnIsSaved
        End Get
        Set(ByVal Value As String)
            mblnIsSaved = Value
        End Set
    End Property

    ''' <summary>Parameter for AddEdit Form mode </summary>
    Public Property IsFound() As String
        Get
            ' Like IsSaved, this property converts between String and the Boolean field. It
            ' reports the result of the last lookup, or of the lookup inside the last write.
            Return mblnIsFound
        End Get
        Set(ByVal Value As String)
            mblnIsFound = Value
        End Set
    End Property

    ''' <summary>CreatorName </summary>
    Public Property CreatorName() As String
        Get
            ' Saved by both full updates. InsertRecord writes clsSystemYSHIP.WSIDCH to
            ' CreatorNameCH instead.
            Return mstrCreatorName
        End Get
        Set(ByVal Value As String)
            mstrCreatorName = Value
        End Set
    End Property

    ''' <summary>Created </summary>
    Public Property Created() As String
        Get
            Return mstrCreated
        End Get
        Set(ByVal Value As String)
            mstrCreated = Value
        End Set
    End Property

    ''' <summary>DeletionTime </summary>
    Public Property DeletionTime() As String
        Get
            Return mstrDeletionTime
        End Get
        Set(ByVal Value As String)
            mstrDeletionTime = Value
        End Set
    End Property

    ''' <summary>Logname </summary>
    Public Property LogName() As String
        Get
            Return mstrLogName
        End Get
        Set(ByVal Value As String)
            mstrLogName = Value
        End Set
    End Property

    Public Property DatabaseChange() As Boolean
        Get
            ' Read only by InsertRecord, where it decides between default settings and the
            ' property values.
            Return mblnDatabaseChange
        End Get
        Set(ByVal value As Boolean)
            mblnDatabaseChange = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a text command on the shared connection and appends one input parameter per value, in
    ''' the order given. ADO binds these parameters to the ? marks by position, so callers must pass
    ''' exactly as many values as the SQL has marks, in the same order.
    ''' </summary>
    Private Function CreateCommand(ByVal strSQL As String, ByVal ParamArray strValues() As String) As ADODB.Command
        Dim objCommand As New ADODB.Command
        objCommand.ActiveConnection = mobjADOConnection
        objCommand.CommandType = ADODB.CommandTypeEnum.adCmdText
        objCommand.CommandText = strSQL
        For Each strValue As String In strValues
            ' A Nothing value becomes empty text, so every bound parameter is a string.
            Dim strParam As String = If(strValue, "")
            ' Each value is sent as a wide variable-length string whose declared size is its
            ' length, but never below 1. For example, "LPT1" gets size 4, and Nothing, turned into
            ' empty text, gets size 1.
            objCommand.Parameters.Append(objCommand.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(strParam.Length, 1), strParam))
        Next
        ' The command is returned without being run. Callers call Execute on it, and queries read
        ' the returned recordset.
        Return objCommand
    End Function

    '------------------------------------------------------------------------------------------------------------------------
End Class

Imports YSHIPDB_Common

''' <summary>
''' Holds shared constants, text box colour handling and logging helpers; as a Module, its members
''' are reachable without qualification from the rest of the project.
''' </summary>
Module basStandard

#Region "Constants"
    '===============================================================
    '// CONFIG
    '===============================================================
    Public Const RENNONO_CONFIG As String = "Galdenex-ship.config"

    '===============================================================
    '// CHECKER
    '===============================================================
    Public Const C_LIMIT_LETTER_OR_NUM As String = "^[A-Za-z0-9]+$" '// Alphabet and numbers only

    '===============================================================
    '// ERROR MESSAGE
    '===============================================================
    '// Database operation process error
    Public Const ERRMSG_DB_CONNECTION_FAIL As String = "DB connection had failed."
    ''' <summary>
    ''' Each of these four ends with " : ", so any text appended after it reads as the detail of the
    ''' failure.
    ''' </summary>
    Public Const ERRMSG_DB_SELECT_FAIL As String = "Select SQL had failed : "
    Public Const ERRMSG_DB_INSERT_FAIL As String = "Insert SQL had failed : "
    Public Const ERRMSG_DB_UPDATE_FAIL As String = "Update SQL had failed : "
    Public Const ERRMSG_DB_DELETE_FAIL As String = "Delete SQL had failed : "

    '// Form login
    Public Const ERRMSG_LOGIN_ID_EMPTY As String = "Please enter your WSID."
    Public Const ERRMSG_LOGIN_ID_CHECK As String = "Please enter your WSID alphanumeric."
    Public Const ERRMSG_LOGIN_PW_EMPTY As String = "Please enter your PASSWORD."
    Public Const ERRMSG_LOGIN_FAIL As String = "The authentication had failed. Please check you ID and password."

    '// Cannot use
    Public Const ERRMSG_001 As String = "This value includes prohibited characters."
    '===============================================================
    '// MESSAGE
    '===============================================================
    '// Form login
    Public Const MSG_LOGIN_EXIT As String = "Quitting the Galdenex-ship application."

    '// Form menu
    Public Const MSG_MENU_EXIT_WITH_DATA As String = "There is data which is not trasmitted yet. Are you sure you want to quit?"
    Public Const MSG_MENU_EXIT As String = "Are you sure you want to exit?"
    Public Const MSG_MENU_NO_SHIPPERINFO_EXIT As String = "There is no Selectable shipper, pleaese contact Galdenex Transport U.S.A."

    '// Form PatternMaintenance
    Public Const MSG_INPUT_PATTERN_DEL As String = "Are you sure you want to remove the selected pattern?"

    '// Form DataImport
    Public Const MSG_IMPORT_PATTERN_DUPLICATEDED As String = "Patterns are duplicated. Do you want to overwrite?"

    Public Const ERRMSG_IMPORT_DATE As String = "The date was entered incorrectly."
    Public Const ERRMSG_IMPORT_LINE As String = "Unable to load data. Please check the selected file."
    ''' <summary>
    ''' The 10000-line limit appears only in the message text; nothing in this module enforces it.
    ''' </summary>
    Public Const ERRMSG_IMPORT_MAX As String = "Unable to load data. There are over 10000 records in your file.(Max line is 10000)"
    Public Const ERRMSG_IMPORT_REPEAT As String = "This item has already been selected."
    Public Const ERRMSG_IMPORT_ADD1 As String = "You can not add items that are not mapped."
    Public Const ERRMSG_IMPORT_ADD2 As String = "Not be added to the layout of non-text items."
    Public Const ERRMSG_IMPORT_ADD3 As String = "Can be mapped to he number is 10."
    Public Const ERRMSG_IMPORT_ADD4 As String = "Over maximum digits. (Maximum digits: 255)"
    Public Const ERRMSG_IMPORT_MUST As String = "There are some items which have not been mapped."

    '  // Form PatternRegister
    Public Const ERRMSG_INPUT_PATTER_EPT As String = "INPUT PATTERN is not entered."
    '  // Form  PatternImport
    Public Const ERRMSG_INPUT_KATAKANA As String = "Please enter by Zenkaku Katakana with one more space. "
    '// Form OutgoingEntry
    Public Const ERR_MSG_F_01 As String = "REFERENCE NO. is already registered."
    ''' <summary>
    ''' Messages that start with a space and end in "Value: " are fragments: a field label goes
    ''' before them and the offending value after. For example, "TRACKING NO." &amp; ERR_MSG_F_02
    ''' &amp; "1234567890123" reads "TRACKING NO. is exceeding the digits. Value: 1234567890123".
    ''' </summary>
    Public Const ERR_MSG_F_02 As String = " is exceeding the digits. Value: "
    Public Const ERR_MSG_F_03 As String = " includes prohibited characters. Value: "
    Public Const ERR_MSG_F_04 As String = "Please correct the error, and try again."
    ''' <summary>
    ''' Unlike the fragments above, this message starts with its own label and needs only the value
    ''' appended.
    ''' </summary>
    Public Const ERR_MSG_F_05 As String = "TRACKING NO. is not in 12 digits. Value: "

    '// Form OutgoingEntry Edited
    Public Const ERR_MSG_M_01 As String = " was set as a default value."
    Public Const ERR_MSG_M_02 As String = "The character was rounded down. "
    ''' <summary>
    ''' ERR_MSG_M_03 has spaces on both sides, so it reads correctly between an original value and
    ''' its converted form.
    ''' </summary>
    Public Const ERR_MSG_M_03 As String = " was converted into "
    Public Const ERR_MSG_M_04 As String = "The input POSTAL CODE is not correct. It converts it into 9999999."
    Public Const ERR_MSG_M_05 As String = "The input POSTAL CODE is not correct. (Maximum digits: 10)"


    '// Form OutgoingEntry Required
    Public Const ERR_MSG_E_01 As String = " is not entered correctly. Value: "
    ''' <summary>
    ''' This holds the same text as ERR_MSG_F_02, and ERR_MSG_E_04 matches ERR_MSG_F_03, so changing
    ''' the wording of one does not change its twin.
    ''' </summary>
    Public Const ERR_MSG_E_02 As String = " is exceeding the digits. Value: "
    Public Const ERR_MSG_E_03 As String = " is not entered."
    Public Const ERR_MSG_E_04 As String = " includes prohibited characters. Value: "
    Public Const ERR_MSG_E_05 As String = "For PCS please enter greater than 1. Value: [0]"
    Public Const ERR_MSG_E_06 As String = "ITEM VALUE is 0."
    Public Const ERR_MSG_E_07 As String = "Countinue?"
    Public Const ERR_MSG_E_08 As String = "A term of date is not correct."
    Public Const ERR_MSG_E_09 As String = " is not entered by Zenkaku. Value: "
    Public Const ERR_MSG_E_10 As String = " is not entered by numbers. Value: "
    Public Const ERR_MSG_E_11 As String = " is not entered by Zenkaku Katakana/Alphabet with one more space. Value: "
    Public Const ERR_MSG_E_12 As String = "SHIPPING DATE is not entered with accurate date. Value: "
    Public Const ERR_MSG_E_13 As String = "Please enter a date within 30 days from today for SHIPPING DATE. Value: "
    Public Const ERR_MSG_E_14 As String = "Please enter PACKAGE GWT or PACKAGE VWT."
    Public Const ERR_MSG_E_15 As String = "Please enter SHIP TO E-MAIL when ADVANCED NOTICE is ON."
    Public Const ERR_MSG_E_16 As String = " is not entered with accurate data."
    Public Const ERR_MSG_E_17 As String = " No item information. Please enter more than 1 lines of item information."
    Public Const ERR_MSG_E_18 As String = " No package information. Please enter more than 1 lines of package information."
    Public Const ERR_MSG_E_19 As String = "The selected package already exists. Value:"
    Public Const ERR_MSG_E_20 As String = "The selected item already exists. Value:"
    '// OutgoingEntryPkg
    Public Const MSG_DATA_DEL As String = "Are you sure you want to delete the selected line?"
    Public Const ERRMSG_WEIGHT As String = "Over maximum digits. Please input (Integer Part : 5  Fraction Part : 1)"
    Public Const ERRMSG_HC As String = "Over maximum digits. Please input (Integer Part : 10  Fraction Part : 2)"
    Public Const ERRMSG_PCS As String = "Over maximum digits. (Maximum digits: 4)"
    Public Const ERRMSG_SAME_PKG As String = "The selected package already exits. Value: "
    Public Const ERRMSG_SAME_ITEM As String = "The selected item already exits. Value: "

    '// OutgoingEntryItem
    Public Const MSG_RESEND_DATA As String = "This shipment information has already been transmitted. Do you want to save this information? " & vbCrLf _
                                            & "Please contact Galdenex Transport after you save it."

    '// OutgoingSendData
    Public Const MSG_NO_DATA As String = "There is no data."
    Public Const MSG_SEND_DATA As String = "Data transmission have been completed."

    '// Database error
    Public Const ERRMSG_DB_ERROR As String = "Database Error"
    Public Const ERRMSG_SYSTEM_ERROR As String = "System Error"

    '// Database backup / reload
    Public Const ERRMSG_DB_BACKUP_FAILED As String = "Database Backup Failed"
    Public Const ERRMSG_DB_BACKUP_FILENOTFOUND As String = "Backup File Not Found"
    Public Const ERRMSG_DB_BACKUP_SELECTATLEASTONE As String = "Please select at least one of backup logs."
    Public Const ERRMSG_DB_BACKUP_SELECTONLYONE As String = "Please select only one backup log."
    Public Const ERRMSG_DB_RELOAD_FAILED As String = "Database Reload Failed"
    Public Const ERRMSG_DB_DELETEBACKUP_FAILED As String = "Database Backup File Deletion Failed"
    Public Const MSG_DB_BACKUP_COMPLETED As String = "Database Backup Completed"
    Public Const MSG_DB_RELOAD_COMPLETED As String = "Database Reload Completed"
    Public Const MSG_DB_RELOAD_COMFIRM As String = "Are you sure to reload the selected backup log?"
    Public Const MSG_DB_DELETEBACKUP_COMFIRM As String = "Are you sure to delete the selected backup log?"

    '// Tracking
    Public Const ERRMSG_TRKAPI_ACQUSITION_FAILED As String = "Tracking Data Acquisition Failed"
    Public Const LABEL_TRKAPI_PHASE1 As String = "Shipped"
    Public Const LABEL_TRKAPI_PHASE2 As String = "Arrived at Destination Port"
    Public Const LABEL_TRKAPI_PHASE3 As String = "In Transit"
    Public Const LABEL_TRKAPI_PHASE4 As String = "Delivered"

    '// Report
    Public Const ERRMSG_REPORT_NOTSEARCHED As String = "Data Data Searched Yet"
    Public Const ERRMSG_REPORT_NODATA As String = "Data Not Found"
    Public Const ERRMSG_REPORT_FROMTOEMPTY As String = "Please enter both FROM and TO."
    Public Const ERRMSG_REPORT_INVALIDFROM As String = "Please enter a valid date in FROM."
    Public Const ERRMSG_REPORT_INVALIDTO As String = "Please enter a valid date in To."
    Public Const ERRMSG_REPORT_FROMEXCEEDTO As String = "Entered end date must be later than entered start date."
    Public Const ERRMSG_REPORT_LOCATIONEMPTY As String = "Please select an output location."

    '// Search
    Public Const ERRMSG_SEARCH_MAX As String = "Search results exceeds"

#End Region

#Region "Variables"
    ''' <summary>
    ''' These are OLE colour values, which ColorTranslator.FromOle reads as &amp;HBBGGRR with red in
    ''' the low byte. TEXT_BOX_MANDATORY_COLOR &amp;HC0C0FF is therefore red FF, green C0, blue C0.
    ''' </summary>
    Public Const TEXT_BOX_FOCUS_COLOR As Integer = &HC0FFFF
    Public Const TEXT_BOX_BACK_COLOR As Integer = &HFFFFFF
    Public Const TEXT_BOX_MANDATORY_COLOR As Integer = &HC0C0FF
    Public Const TEXT_BOX_WHITE_COLOR As Integer = &HFFFFFF
    Public Const TEXT_BOX_DISABLE_COLOR As Integer = &HE0E0E0

    ''' <summary>
    ''' The wrapper objects live in module-level arrays, so they stay referenced after
    ''' gAssignTxtBoxToClass returns; every form that calls it shares these arrays.
    ''' </summary>
    Private clsTxtStandard() As clsTextBoxStandard
    Private clsTxtJapanese() As clsTextBoxJapanese
    Private clsTxtNumeric() As clsTextBoxNumeric
    Private clsTxtFormatNumber() As clsTextBoxFormatNumber

#End Region

#Region "Common Functions"
    '================================================================
    '// Color mode
    '================================================================
    Public Sub gAssignTxtBoxToClass(ByRef frmCallingFormName As Form)

        Dim ctlControl As Control
        ' One counter indexes all four arrays and rises for every TextBox found, tagged or not, so
        ' each array holds Nothing wherever that position went to another kind. For tags C, 0, C,
        ' clsTxtStandard(0) and (2) are filled and (1) stays empty, while clsTxtNumeric(0) stays
        ' empty and (1) is filled. The counter restarts at 0 on each call, so a later call
        ' overwrites entries from index 0.
        Dim i As Short
        ' GetAllControls includes text boxes nested in panels or group boxes, not only those
        ' placed directly on the form.
        For Each ctlControl In GetAllControls(frmCallingFormName)
            If TypeOf ctlControl Is TextBox Then
                ' The first character of Tag picks the handling: C, J, digits and # attach a
                ' wrapper object, and D only limits length. Any other value, including a missing
                ' Tag, leaves the box untouched apart from using up an index.
                Select Case Left(ctlControl.Tag, 1)
                    Case "C"
                        ' ReDim Preserve to i + 1 keeps earlier entries and leaves one spare slot
                        ' past the one filled next; that slot stays Nothing until a later box
                        ' fills it.
                        ReDim Preserve clsTxtStandard(i + 1)
                        clsTxtStandard(i) = New clsTextBoxStandard
                        clsTxtStandard(i).TextBox = ctlControl
                        ' A second Tag character of M marks the box mandatory: it gets the
                        ' mandatory colour while empty and the normal background otherwise. So tag
                        ' "CM" on an empty box shows the mandatory colour.
                        If Mid(ctlControl.Tag, 2, 1) = "M" Then
                            If Len(ctlControl.Text) = 0 Then
                                ctlControl.BackColor = ColorTranslator.FromOle(TEXT_BOX_MANDATORY_COLOR)
                            Else
                                ctlControl.BackColor = ColorTranslator.FromOle(TEXT_BOX_BACK_COLOR)
                            End If
                        Else
                            ctlControl.BackColor = ColorTranslator.FromOle(TEXT_BOX_BACK_COLOR)
                        End If

                    Case "J"
                        ReDim Preserve clsTxtJapanese(i + 1)
                        clsTxtJapanese(i) = New clsTextBoxJapanese
                        clsTxtJapanese(i).TextBox = ctlControl
                        If Mid(ctlControl.Tag, 2, 1) = "M" Then
                            If Len(ctlControl.Text) = 0 Then
                                ctlControl.BackColor = ColorTranslator.FromOle(TEXT_BOX_MANDATORY_COLOR)
                            Else
                                ctlControl.BackColor = ColorTranslator.FromOle(TEXT_BOX_BACK_COLOR)
                            End If
                        Else
                            ctlControl.BackColor = ColorTranslator.FromOle(TEXT_BOX_BACK_COLOR)
                        End If

                    Case "D"
                        ' D boxes get only a 10-character limit, with no wrapper object and no
                        ' background colour set. The cast is valid because the TypeOf check above
                        ' passed.
                        CType(ctlControl, TextBox).MaxLength = 10
                    ' "0" To "9" is a string range, so for the single character returned by Left
                    ' it matches a first character of 0 through 9.
                    Case "0" To "9"
                        ReDim Preserve clsTxtNumeric(i + 1)
                        clsTxtNumeric(i) = New clsTextBoxNumeric
                        clsTxtNumeric(i).TextBox = ctlControl
                        If Mid(ctlControl.Tag, 2, 1) = "M" Then
                            ' Numeric boxes are tested for emptiness with Val, so "0", "0.00" and
                            ' non-numeric text such as "abc" all count as empty and get the
                            ' mandatory colour. The test runs on the text before it is reformatted
                            ' below.
                            If Val(ctlControl.Text) = 0 Then
                                ctlControl.BackColor = ColorTranslator.FromOle(TEXT_BOX_MANDATORY_COLOR)
                            Else
                                ctlControl.BackColor = ColorTranslator.FromOle(TEXT_BOX_BACK_COLOR)
                            End If
                        Else
                            ctlControl.BackColor = ColorTranslator.FromOle(TEXT_BOX_BACK_COLOR)
                        End If
                        CType(ctlControl, TextBox).TextAlign = HorizontalAlignment.Right
                        ' The digit in the tag is the number of decimal places shown: tag "2"
                        ' formats with "0.00", so a value of 3.14159 shows as 3.14 and 5 shows as
                        ' 5.00. The text is first passed through DBCONN.gCheckNullDouble.
                        Select Case Left(ctlControl.Tag, 1)
                            Case "0"
                                ctlControl.Text = DBCONN.gCheckNullDouble(ctlControl.Text).ToString("0")
                            Case "1"
                                ctlControl.Text = DBCONN.gCheckNullDouble(ctlControl.Text).ToString("0.0")
                            Case "2"
                                ctlControl.Text = DBCONN.gCheckNullDouble(ctlControl.Text).ToString("0.00")
                            Case "3"
                                ctlControl.Text = DBCONN.gCheckNullDouble(ctlControl.Text).ToString("0.000")
                            Case "4"
                                ctlControl.Text = DBCONN.gCheckNullDouble(ctlControl.Text).ToString("0.0000")
                            Case "5"
                                ctlControl.Text = DBCONN.gCheckNullDouble(ctlControl.Text).ToString("0.00000")
                            Case "6"
                                ctlControl.Text = DBCONN.gCheckNullDouble(ctlControl.Text).ToString("0.000000")
                            Case "7"
                                ctlControl.Text = DBCONN.gCheckNullDouble(ctlControl.Text).ToString("0.0000000")
                            Case "8"
                                ctlControl.Text = DBCONN.gCheckNullDouble(ctlControl.Text).ToString("0.00000000")
                            Case "9"
                                ctlControl.Text = DBCONN.gCheckNullDouble(ctlControl.Text).ToString("0.000000000")
                        End Select
                    ' # boxes get a wrapper and colour like C boxes, but no right alignment or
                    ' reformatting here.
                    Case "#"
                        ReDim Preserve clsTxtFormatNumber(i + 1)
                        clsTxtFormatNumber(i) = New clsTextBoxFormatNumber
                        clsTxtFormatNumber(i).TextBox = ctlControl
                        If Mid(ctlControl.Tag, 2, 1) = "M" Then
                            If Len(ctlControl.Text) = 0 Then
                                ctlControl.BackColor = ColorTranslator.FromOle(TEXT_BOX_MANDATORY_COLOR)
                            Else
                                ctlControl.BackColor = ColorTranslator.FromOle(TEXT_BOX_BACK_COLOR)
                            End If
                        Else
                            ctlControl.BackColor = ColorTranslator.FromOle(TEXT_BOX_BACK_COLOR)
                        End If
                End Select
                i += 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Resets values by tag across every control on the form, not only text boxes: C and D become
    ''' an empty string, and digit tags become 0, which turns into the text "0". J and # boxes and
    ''' untagged controls keep their contents, and background colours are not recalculated.
    ''' </summary>
    Public Sub gClearFields(ByRef frmCallingFormName As Form)
        Dim ctlControl As Control
        For Each ctlControl In GetAllControls(frmCallingFormName)

            Select Case Left(ctlControl.Tag, 1)
                Case "C", "D"
                    ctlControl.Text = ""
                Case "0" To "9"
                    ctlControl.Text = 0
            End Select
        Next
    End Sub

    ''' <summary>
    ''' This is a depth-first walk that returns each control before its own children, so a form
    ''' holding a Panel that contains a TextBox yields Panel, then TextBox. The starting control
    ''' itself is not included, and a control with no children contributes an empty array, which
    ''' ends the recursion.
    ''' </summary>
    Public Function GetAllControls(ByRef top As Control) As Control()
        Dim result As New ArrayList()
        For Each child As Control In top.Controls
            result.Add(child)
            result.AddRange(GetAllControls(child))
        Next child
        ' ToArray with GetType(Control) builds the typed array that the return type needs; a plain
        ' ToArray would give Object(), and the DirectCast would fail.
        Return DirectCast(result.ToArray(GetType(Control)), Control())
    End Function
#End Region

    '// Error level passed to WriteErrorLog as its error number
    Public Enum pErrorLvl
        ErrorLvl1 = 1
    End Enum

#Region "WriteErrorLog"
    '*********************
    '* WriteErrorLog 異常ログ出力機能
    '*********************
    Public Sub WriteErrorLog(ByVal sModuleName As String, ByVal sProcedureName As String, ByVal iErrorNumber As Integer, ByVal sErrorDescription As String, ByVal sErrorSource As String, ByVal sLogName As String, Optional ByRef sErrorMsg As String = "", Optional ByVal aobjDB As YSHIPDB_Common.YSHIPDB = Nothing)

        Dim sMsg As String = ""       '// 出力するメッセージ

        ' The logger is named after the type that declares this method, so every entry shares one
        ' logger name regardless of caller; the caller's module appears only in the message text.
        Dim logger As log4net.ILog =
            log4net.LogManager.GetLogger(Reflection.MethodBase.GetCurrentMethod().DeclaringType)

        ' Each part goes on its own line. iErrorNumber and sErrorMsg are not in this text and
        ' reach only the database write.
        sMsg = "Module Name: " & sModuleName & vbCrLf  '// モジュール名称
        sMsg = sMsg & "Procedure Name: " & sProcedureName & vbCrLf '// 関数名称
        sMsg = sMsg & "Error Message: " & sErrorDescription & vbCrLf  '// エラーメッセージ内容
        sMsg = sMsg & "Inner Exception: " & sErrorSource & vbCrLf   '// 詳細情報
        sMsg = sMsg & "User: " & sLogName & vbCrLf '// ユーザー名
        ' The log4net entry is written before any database work, so it is recorded even when the
        ' database write below fails.
        logger.Fatal(sMsg)

        ' With no connection supplied, the method opens and closes its own; with one supplied, it
        ' reuses that connection and leaves it open for the caller.
        If aobjDB Is Nothing Then
            Dim objDB As New YSHIPDB_Common.YSHIPDB(True)
            Try
                '// DB登録処理
                Call objDB.ConnectLocalDB()
                objDB.writeErrorLog(sModuleName, sProcedureName, iErrorNumber, sErrorDescription, sErrorSource, sLogName, sErrorMsg)
            Catch ex As Exception
                ' Throw rethrows with the original stack trace, so a failure to connect or write
                ' reaches the caller after Finally has disconnected.
                Throw
            Finally
                If Not objDB Is Nothing Then
                    objDB.Disconnect()
                End If
                objDB = Nothing
            End Try
        Else

            Try
                ' Any exception from a caller-supplied connection is discarded, unlike the path
                ' above, so the caller gets no sign that the database entry failed.
                aobjDB.writeErrorLog(sModuleName, sProcedureName, iErrorNumber, sErrorDescription, sErrorSource, sLogName, sErrorMsg)
            Catch ex As Exception
            End Try
        End If

    End Sub
#End Region

#Region "WriteLog"

    ''' <summary>
    ''' Uses the same message layout as WriteErrorLog without the error source line, logged at Info
    ''' level and only to log4net, with no database write.
    ''' </summary>
    Public Sub WriteLog(ByVal sModuleName As String, ByVal sProcedureName As String, ByVal sErrorDescription As String, ByVal sLogName As String)

        Dim sMsg As String = ""       '// 出力するメッセージ

        Dim logger As log4net.ILog =
            log4net.LogManager.GetLogger(Reflection.MethodBase.GetCurrentMethod().DeclaringType)

        sMsg = "Module Name: " & sModuleName & vbCrLf  '// モジュール名称
        sMsg = sMsg & "Procedure Name: " & sProcedureName & vbCrLf  '// 関数名称
        sMsg = sMsg & "Message: " & sErrorDescription & vbCrLf   '// 詳細情報
        sMsg = sMsg & "User: " & sLogName & vbCrLf '// ユーザー名
        logger.Info(sMsg)

    End Sub
#End Region

End Module

' Exports the shipper's scanned but not yet sent packages to the upload server and then marks them
' as sent. On load, the form shows how many orders and packages can be sent. The Send button calls
' SendingData, which queries the local database, writes an order TSV and a detail TSV, zips them
' and passes the zip to UploadToServer. UploadToServer posts the file and reads a result code from
' the returned HTML with checkResponse. Only when the upload succeeds are rows written to
' SendLogT, so the next run skips those packages. The two Boolean fields decide the DialogResult
' that FormClosing sets for the caller.
Imports System.Configuration
Imports System.IO
Imports ADODB.CursorTypeEnum
Imports ADODB.LockTypeEnum
Imports Microsoft.VisualBasic
Imports System.Environment
Imports YSHIPDB_Common

Public Class frmSendData
    ' ''--------------------------------------------------------------------------------
    ' ''   SYSTEM NAME     : GALDENEX-YSHIP
    ' ''   SUBSYSTEM NAME  : Desktop WinForm Application
    ' ''   PROGRAM NAME   ： Send data
    ' ''
    ' ''   CREATE DATE     : 2019/05/27
    ' ''--------------------------------------------------------------------------------
    Private blnFinishedSending As Boolean = False
    ''' <summary>
    ''' Set by SendingData when its order query finds no rows; btnSend_Click then treats the run as
    ''' finished rather than failed.
    ''' </summary>
    Private blnNoData As Boolean = False

#Region "FORM EVENTS"
    ''' <summary>
    ''' Fills the four counters from clsSystemYSHIP and disables Send when nothing can be sent, so
    ''' SendingData can only run after a non-zero count has been shown.
    ''' </summary>
    Private Sub frmSendData_Load(sender As Object, e As EventArgs) _
    Handles MyBase.Load
        ' ''--------------------------------------------------------------------------------
        ' ''    FUNCTION NAME   : frmSendData_Load()
        ' ''
        ' ''    INPUT PARAMS    : sender , e
        ' ''
        ' ''    CREATE DATE     : 2019/05/27
        ' ''
        ' ''    COMMENT         : 1.set icon
        ' ''--------------------------------------------------------------------------------
        Me.Icon = frmMenu.Icon

        lblRemark3.Visible = False
        lblRemark4.Visible = False

        ' The imported counts are the untransmitted totals; the send counts below leave out what
        ' is still unprinted.
        lblImportedOrdNum.Text = clsSystemYSHIP.OrdNotTransmitted
        lblImportedPkgNum.Text = clsSystemYSHIP.PkgNotTransmitted
        ' For example, 10 untransmitted orders with 3 unprinted show 7 orders to send; CInt throws
        ' if either value is not numeric.
        lblSendOrdNum.Text = (CInt(clsSystemYSHIP.OrdNotTransmitted) - CInt(clsSystemYSHIP.OrdNotPrinted)).ToString
        lblSendPkgNum.Text = (CInt(clsSystemYSHIP.PkgNotTransmitted) - CInt(clsSystemYSHIP.PkgNotPrinted)).ToString
        ' Only the order count is tested; when it reads "0" the package count is forced to "0" as
        ' well, so the two labels agree.
        If lblSendOrdNum.Text = "0" Then
            btnSend.Enabled = False
            lblSendPkgNum.Text = "0"
            MessageBox.Show("There is no data.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) _
    Handles btnSend.Click
        ' ''--------------------------------------------------------------------------------
        ' ''    FUNCTION NAME   : Sub btnSend_Click()
        ' ''    FUNCTION        : Handle Send button event
        ' ''    INPUT PARAMS    : None
        ' ''    RETURN VALUES   : None
        ' ''
        ' ''    CREATE DATE     : 2019/05/27
        ' ''--------------------------------------------------------------------------------
        ' -- Show remark text.
        lblRemark3.Visible = True
        lblRemark4.Visible = True

        ' When the net/NetworkUsae setting reads "0", nothing is queried or uploaded, and the form
        ' closes with blnFinishedSending still False, so the caller gets Cancel.
        If basRennoNo.GetConfigValue("net", "NetworkUsae", "value") = "0" Then
            MsgBox("Unabele to send data now, please try later.")
            Me.Close()
            Exit Sub
        End If

        ' ''-- Send data to server.
        If Not SendingData() Then
            ' SendingData has already shown and logged its own error, so this message only adds a
            ' generic retry notice before closing as Cancel.
            MsgBox("Unabele to send data now, please try later.")
            Me.Close()
            Exit Sub
        End If

        ' No unsent rows is not treated as a failure: blnFinishedSending is set before Close so
        ' that FormClosing reports OK.
        If blnNoData Then
            blnFinishedSending = True
            MsgBox("There is no data.")
            Me.Close()
            Exit Sub

        Else
            MessageBox.Show("Data transmission have been completed.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' The counters are reduced in place instead of being reread, e.g. 10 imported minus 7
            ' sent leaves 3 (the unprinted ones), and Send is disabled so the same batch cannot be
            ' sent twice.
            lblImportedOrdNum.Text = (CInt(lblImportedOrdNum.Text) - CInt(lblSendOrdNum.Text)).ToString
            lblImportedPkgNum.Text = (CInt(lblImportedPkgNum.Text) - CInt(lblSendPkgNum.Text)).ToString
            lblSendOrdNum.Text = "0"
            lblSendPkgNum.Text = "0"
            btnSend.Enabled = False
        End If


        ' -- Hide remark text.
        lblRemark3.Visible = False
        lblRemark4.Visible = False
        ' Set last so the later Back button or window close returns OK to the caller.
        blnFinishedSending = True
    End Sub

    Private Sub btnBack_Click _
    (ByVal sender As Object, ByVal e As EventArgs) _
    Handles btnBack.Click
        ' ''--------------------------------------------------------------------------------
        ' ''    FUNCTION NAME   : Private Sub btnBack_Click()
        ' ''    FUNCTION        : Handle Back button event
        ' ''    INPUT PARAMS    : None
        ' ''    RETURN VALUES   : None
        ' ''
        ' ''    CREATE DATE     : 2019/05/27
        ' ''--------------------------------------------------------------------------------
        Me.Close()
    End Sub

    ''' <summary>
    ''' The caller reads the DialogResult chosen here: OK after a completed or empty send, Cancel in
    ''' every other case, including a plain Back.
    ''' </summary>
    Private Sub frmSendData_FormClosing _
    (ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
    Handles Me.FormClosing
        ' ''--------------------------------------------------------------------------------
        ' ''    FUNCTION NAME   : Private Sub frmSendData_FormClosing()
        ' ''    FUNCTION        : Handle FormClosing event
        ' ''
        ' ''    CREATE DATE     : 2019/05/27
        ' ''
        ' ''    COMMENT         : 1. Set DialogResult Ok if data transferred, else set to cancel.
        ' ''--------------------------------------------------------------------------------
        If blnFinishedSending Then
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub
#End Region

#Region "Sending data to server"
    ''' <summary>
    ''' Returns False only on a query, upload or unexpected error, and True when the export
    ''' completed or when there was nothing to send (blnNoData). The order of steps matters: both
    ''' files must exist in TMP\SEND before zipping, and SendLogT is written only after the server
    ''' confirms, so a failed upload leaves every package eligible for the next attempt.
    ''' </summary>
    Private Function SendingData() As Boolean
        ' ''--------------------------------------------------------------------------------
        ' ''    FUNCTION NAME   : Sub SendingData()
        ' ''    FUNCTION        : Create files and send to server
        ' ''    INPUT PARAMS    : Nothing
        ' ''    RETURN VALUES   : Boolean
        ' ''
        ' ''    CREATE DATE     : 2019/05/27
        ' ''--------------------------------------------------------------------------------
        Dim blnCheck As Boolean = False
        Dim strSQL As String = ""
        Dim strErrMsg As String = ""
        Dim lngRecordCount As Integer = 0
        Dim lngFieldCount As Integer = 0
        Dim tmpSQL As String = ""
        Dim strOrderFile As String, strArchiveFileName As String
        Dim strDetailFile As String
        Dim strTempSendDir As String = ""
        Dim tmpDateTime As Date
        Dim strBranchCode As String
        ' Starts as an empty two-dimensional array and is replaced by the rows and columns that
        ' DbSelect returns for each query in turn.
        Dim ArrData(,) As String = New String(-1, -1) {}
        Dim strLogMsg As String = ""

        ' One connection serves both selects and the SendLogT insert; GetBranchCode and
        ' UploadToServer run against it, with GetBranchCode opening its own.
        Dim objDB As YSHIPDB = New YSHIPDB(True)
        Dim rsData As ADODB.Recordset = Nothing
        Dim strTmp As String = ""
        Dim strOrderFullPathFileName As String = ""
        Dim strDetailFullPathFileName As String = ""
        Dim strYear As String = ""
        Dim strMonth As String = ""
        Dim strDay As String = ""


        Try
            objDB.ConnectLocalDB()

            '   SELECT Order
            strSQL = "SELECT ShipmentT.ShipmentCH, ShipmentT.ReferenceNumberCH, ShipmentT.ShipDateCH, ShipmentT.ShipperCH, ShipmentT.ShipmentTypeCH, "
            strSQL &= "ShipmentT.HandlingTypeCH,  Convert(nchar(60), RTrim(ShipmentT.ConsigneeNameCH)) AS ConsigneeNameCH, Convert(nchar(60), RTrim(ShipmentT.ConsigneeKanaNameCH)) AS ConsigneeKanaNameCH,"

            ' Converting to nchar(35) cuts each address line to 35 characters; the padding this
            ' adds is removed again by the Trim in CreatTSV, so the net effect is truncation.
            ' Names are cut to 60 characters in the same way.
            If clsSystemYSHIP.ShipperUseJPN Then
                strSQL &= "Convert(nchar(35), RTrim(ShipmentT.ConsigneeAddress1CH)) AS ConsigneeAddress1CH, "
                strSQL &= "Convert(nchar(35), RTrim(ShipmentT.ConsigneeAddress2CH)) AS ConsigneeAddress2CH, "
                strSQL &= "Convert(nchar(35), RTrim(ShipmentT.ConsigneeAddress3CH)) AS ConsigneeAddress3CH, "
                strSQL &= "Convert(nchar(35), RTrim(ShipmentT.ConsigneeAddress4CH)) AS ConsigneeAddress4CH, "
            Else
                strSQL &= "ShipmentT.ConsigneeAddress1CH, ShipmentT.ConsigneeAddress2CH, ShipmentT.ConsigneeAddress3CH, ShipmentT.ConsigneeAddress4CH, "
            End If

            strSQL &= "ShipmentT.ConsigneePhoneCH, ShipmentT.ConsigneePostalCodeCH, ShipmentT.WeightUnitCH, ShipmentT.InvoiceCurrencyCH, ShipmentT.PaymentTermCH, "
            strSQL &= "ShipmentT.AdvanceNoticeCH, ShipmentT.ConsigneeEmailCH, ShipmentT.NotifyTypeCH, ShipmentT.Remarks1CH, ShipmentT.Remarks2CH, "

            ' The label type comes from the shipper record, so every row carries the same value.
            strSQL &= "ShipmentT.DeliveryTimeCH, (Select KT_LabelTypeCH from ShipperT where ShipperID = '" & Replace(clsSystemYSHIP.ShipperID, "'", "''") & "' ) as KT_LabelTypeCH, "

            strSQL &= "ShipmentT.DestinationCountryCH, ShipmentT.DestinationOfficeCH, "
            ' PieceCount counts every package of the shipment, whether or not that package passes
            ' the scan and send filters below.
            strSQL &= "(SELECT COUNT(*) FROM PackageT WHERE ShipmentID = ShipmentT.ShipmentID) AS PieceCount, "
            strSQL &= "PackageT.PackageNumberCH, PackageT.TrackingNumberCH, PackageT.GrossWeightFL, "
            strSQL &= "PackageT.VolumeWeightFL, PackageT.HandlingChargeFL "

            ' The result has one row per package, with shipment columns repeated. UPDLOCK is
            ' applied to the ShipmentT rows read here.
            strSQL &= "FROM ShipmentT WITH (UPDLOCK) "
            strSQL &= "INNER JOIN PackageT ON ShipmentT.ShipmentID  = PackageT.ShipmentID "

            strSQL &= "WHERE PackageT.ShipmentID "
            strSQL &= "IN (SELECT ShipmentID FROM ShipmentT WHERE ShipperID = '" & Replace(clsSystemYSHIP.ShipperID, "'", "''") & "') "
            ' A package qualifies when it appears in ScanLogT and not in SendLogT; the detail
            ' query and the final insert repeat exactly this filter.
            strSQL &= "AND PackageT.PackageID IN (SELECT PackageID FROM ScanLogT) "
            strSQL &= "AND PackageT.PackageID NOT IN (SELECT PackageID FROM SendLogT) "

            ' Sorting by shipment and tracking number keeps the order file aligned with the detail
            ' file, which uses the same leading sort keys.
            strSQL &= "Order By ShipmentT.ShipmentCH, PackageT.TrackingNumberCH "

            ArrData = objDB.DbSelect(strSQL, lngRecordCount, lngFieldCount, strErrMsg)

            ' objDB is set to Nothing before returning so that the Finally block does not
            ' disconnect it a second time.
            If strErrMsg <> "" Then
                MsgBox("Select SQL had failed : " & strErrMsg)
                Call WriteErrorLog("frmSendData", "SendingData", 1, strErrMsg, "ADODB", clsSystemYSHIP.WSIDCH, strLogMsg, objDB)
                objDB.Disconnect()
                objDB = Nothing
                Return False
            End If

            ' No rows means no files and no upload; Finally still closes the connection.
            If lngRecordCount = 0 Then
                blnNoData = True
                Return True
            End If

            strBranchCode = GetBranchCode()
            strTempSendDir = Application.StartupPath & "\TMP\SEND"
            ' One timestamp is captured so that the order and detail files share the same name
            ' stem.
            tmpDateTime = Now
            ' Names follow <branch>_<shipper code>_yyyyMMdd-HHmmss_Order_Yship.tsv inside
            ' StartupPath\TMP\SEND.
            strOrderFile = strTempSendDir & "\" & strBranchCode & "_" &
                           clsSystemYSHIP.ShipperCode & "_" & tmpDateTime.ToString("yyyyMMdd-HHmmss") & "_Order_Yship.tsv"
            If Not Directory.Exists(strTempSendDir) Then
                Directory.CreateDirectory(strTempSendDir)
            End If

            CreatTSV(strOrderFile, ArrData)


            '--Select Detail
            strSQL = "SELECT ShipmentT.ShipmentCH, PackageT.TrackingNumberCH, DetailT.ItemCH, DetailT.ItemNameCH, "
            strSQL &= "DetailT.CountryOfOriginCH, DetailT.QuantityShippedIN, DetailT.UnitOfMeasureCH, DetailT.UnitPriceFL "
            strSQL &= "FROM DetailT WITH (UPDLOCK) "
            strSQL &= "INNER JOIN PackageT ON DetailT.PackageID  = PackageT.PackageID "
            strSQL &= "INNER JOIN ShipmentT ON DetailT.ShipmentID = ShipmentT.ShipmentID "
            strSQL &= "WHERE PackageT.ShipmentID "
            strSQL &= "IN (SELECT ShipmentID FROM ShipmentT WHERE ShipperID = '" & Replace(clsSystemYSHIP.ShipperID, "'", "''") & "') "
            strSQL &= "AND PackageT.PackageID IN (SELECT PackageID FROM ScanLogT) "
            strSQL &= "AND PackageT.PackageID NOT IN (SELECT PackageID FROM SendLogT) "
            strSQL &= "Order By ShipmentT.ShipmentCH, PackageT.TrackingNumberCH, DetailT.ItemCH "

            ' The detail query reuses strErrMsg and lngRecordCount; a zero count is not checked
            ' here, so the detail file is still written from whatever DbSelect returns.
            ArrData = objDB.DbSelect(strSQL, lngRecordCount, lngFieldCount, strErrMsg)

            If strErrMsg <> "" Then
                MsgBox("Select SQL had failed : " & strErrMsg)
                Call WriteErrorLog("frmSendData", "SendingData", 2, strErrMsg, "ADODB", clsSystemYSHIP.WSIDCH, strLogMsg, objDB)
                objDB.Disconnect()
                objDB = Nothing
                Return False
            End If

            strDetailFile = strTempSendDir & "\" & strBranchCode & "_" &
                            clsSystemYSHIP.ShipperCode & "_" & tmpDateTime.ToString("yyyyMMdd-HHmmss") & "_Detail_Yship.tsv"

            CreatTSV(strDetailFile, ArrData)

            strArchiveFileName = Application.StartupPath & "\TMP\SendData.zip"
            ' ZipFile.CreateFromDirectory throws if the target already exists, so any zip left
            ' from an earlier run is removed first.
            If File.Exists(strArchiveFileName) Then
                File.Delete(strArchiveFileName)
            End If

            ' Every file in TMP\SEND goes into the archive, not only the two written in this run.
            System.IO.Compression.ZipFile.CreateFromDirectory(strTempSendDir, strArchiveFileName)
            ' UploadToServer catches its own exceptions and reports failure only through
            ' strErrMsg, which is tested after cleanup.
            UploadToServer(objDB, strArchiveFileName, strErrMsg)

            ' The temporary folder and zip are deleted whether or not the upload succeeded, so a
            ' retry always rebuilds them from the database.
            If Directory.Exists(strTempSendDir) Then
                Directory.Delete(strTempSendDir, True)
            End If

            If File.Exists(strArchiveFileName) Then
                File.Delete(strArchiveFileName)
            End If

            If strErrMsg = "" Then
                ' Records every package that passes the same scanned-and-not-sent filter, with a
                ' send time, the workstation ID as client and log name, and the server time.
                strSQL = "INSERT INTO SendLogT (PackageID, SendTimeCH,ClientNameCH,LogNameCH,LastUpdateDT) "

                strSQL &= "SELECT PackageT.PackageID, ^^" & Date.Now.ToString("yyyyMMddHHmmss") & "^^ ,^^" & clsSystemYSHIP.WSIDCH & "^^,^^" & clsSystemYSHIP.WSIDCH & "^^, getDate() "
                strSQL &= " FROM PackageT WITH (NOLOCK)  "
                strSQL &= " INNER JOIN ShipmentT ON PackageT.ShipmentID = ShipmentT.ShipmentID   "
                strSQL &= "WHERE PackageT.ShipmentID "
                strSQL &= "IN (SELECT ShipmentID FROM ShipmentT WHERE ShipperID = ^^" & clsSystemYSHIP.ShipperID & "^^) "
                strSQL &= "AND PackageT.PackageID IN (SELECT PackageID FROM ScanLogT) "
                strSQL &= "AND PackageT.PackageID NOT IN (SELECT PackageID FROM SendLogT) "

                ' String literals in this statement are delimited with ^^, and the text goes
                ' through DBCONN.gCheckSQL before it is executed.
                strSQL = DBCONN.gCheckSQL(strSQL)
                objDB.cDB.Execute(strSQL)
            Else
                MsgBox(strErrMsg)
                Call WriteErrorLog("frmSendData", "SendingData", 1, strErrMsg, "ADODB", clsSystemYSHIP.WSIDCH, strLogMsg, objDB)
                objDB.Disconnect()
                objDB = Nothing
                Return False
            End If

        Catch ex As Exception
            ' Exceptions from file I/O, zipping or the insert end here; the connection is closed
            ' by Finally.
            MsgBox(ex.Message)
            Call WriteErrorLog("frmSendData", "SendingData", 0,
                              strTmp, ex.StackTrace, clsSystemYSHIP.WSIDCH, strLogMsg, objDB)
            Return False
        Finally
            If objDB IsNot Nothing Then
                objDB.Disconnect()
            End If
            objDB = Nothing
        End Try

        ' Reached only after a successful upload and insert.
        Return True
    End Function


    ''' <summary>
    ''' Reads the workstation password from WorkStationT, posts the zip and maps the server's result
    ''' code to strErrMsg. The code "0" clears it. The codes "1" and "2" carry the server's message,
    ''' and any other code gives "Unexpected server response.".
    ''' </summary>
    Private Sub UploadToServer(ByVal objDB As YSHIPDB, _
                               ByVal strFileName As String, _
                               ByRef strErrMsg As String)
        ' ''--------------------------------------------------------------------------------
        ' ''    FUNCTION NAME   : Private Sub UploadToServer()
        ' ''    INPUT PARAMS    : objDB, strFileName, strErrMsg
        ' ''    RETURN VALUES   : None
        ' ''
        ' ''    CREATE DATE     : 2019/05/27
        ' ''--------------------------------------------------------------------------------
        Dim strURI As String = ""
        Dim strServerSendPass As String = ""
        Dim wClient As New System.Net.WebClient()
        Dim rqParams As New System.Collections.Specialized.NameValueCollection()
        Dim strSQL As String = ""
        Dim rsData As ADODB.Recordset = Nothing
        Dim strErrorMsg As String = ""
        Dim arrData() As String = Nothing
        Dim strResponseRawData As String = ""
        Dim strResponseData As String = ""

        Try
            ' If the workstation row or the query is missing, the password stays at its initial
            ' value and the upload is still attempted.
            strSQL = "SELECT rTrim(PasswordCH) as PasswordCH FROM WorkStationT WHERE WSIDCH = '" & Replace(clsSystemYSHIP.WSIDCH, "'", "''") & "'"

            If DBCONN.gADOMakeRecordset(objDB.cDB, rsData, strSQL, False, False) Then
                With rsData
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        strServerSendPass = DBCONN.gCheckNull(.Fields("PasswordCH"))
                    End If
                    .Close()
                End With
            End If
            ' Only the password is URL-encoded; the base URL comes from the UPLOAD_URL app
            ' setting.
            strURI = ConfigurationManager.AppSettings("UPLOAD_URL") & "?wsid=" & clsSystemYSHIP.WSIDCH & "&pass=" & System.Net.WebUtility.UrlEncode(strServerSendPass)

            ' WebClient.UploadFile posts the file and returns the response body as bytes, which
            ' are decoded as UTF-8.
            Dim rsResponse() As Byte = wClient.UploadFile(strURI, strFileName)
            wClient.Dispose()

            strResponseRawData = System.Text.Encoding.UTF8.GetString(rsResponse)

            ' The response is HTML-decoded before parsing, so entity-encoded characters in the
            ' message read as plain text.
            arrData = checkResponse(System.Net.WebUtility.HtmlDecode(strResponseRawData))

            Dim strErrorCode As String = arrData(0)

            ' When checkResponse finds no result marker, arrData(0) is Nothing, which matches
            ' neither "0", "1" nor "2" and falls to Case Else.
            Select Case strErrorCode
                Case "0"
                    strErrMsg = ""
                Case "1"
                    Throw New Exception(arrData(1))
                Case "2"
                    Throw New Exception(arrData(1))
                Case Else
                    Throw New Exception("Unexpected server response.")
            End Select

        Catch ex As Exception
            ' The logged URL leaves out the password; ex.Message is then handed back to
            ' SendingData through strErrMsg.
            Call WriteErrorLog("frmSendData", "UploadToServer", 0, ConfigurationManager.AppSettings("UPLOAD_URL") & "?wsid=" & clsSystemYSHIP.WSIDCH & vbLf & ex.Message, ex.StackTrace, clsSystemYSHIP.WSIDCH, "", Nothing)
            strErrMsg = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Pulls the values of two hidden fields out of the server's HTML page: element 0 is the
    ''' one-character result code and element 1 is the message text.
    ''' </summary>
    Function checkResponse(ByVal strResponse As String) As String()
        Dim intStartIdx As Integer
        Dim intStartErrIdx As Integer

        ' The offsets 39 and 40 used below are the lengths of these two search strings, so each
        ' Substring starts at the first character after value=".
        intStartIdx = strResponse.IndexOf("id=""ctl00_cphContent_hdnResult"" value=""")
        intStartErrIdx = strResponse.IndexOf("id=""ctl00_cphContent_hdnMessage"" value=""")

        Dim arrResponse(1) As String
        ' Without the result marker both elements stay Nothing, which the caller treats as an
        ' unexpected response.
        If intStartIdx < 0 Then Return arrResponse
        '' Extracted result code
        arrResponse(0) = strResponse.Substring(intStartIdx + 39, 1)
        '' Extracted error message code
        arrResponse(1) = strResponse.Substring(intStartErrIdx + 40, strResponse.IndexOf("""", intStartErrIdx + 40) - (intStartErrIdx + 40))

        Return arrResponse

    End Function

    ''' <summary>
    ''' Opens a separate connection and returns the BranchCH of the current shipper's branch. When
    ''' no row is found or an error occurs, it returns an empty string after showing and logging the
    ''' error; the caller still uses that value in the file names.
    ''' </summary>
    Private Function GetBranchCode() As String
        ' ''--------------------------------------------------------------------------------
        ' ''    FUNCTION NAME   : Private Function GetBranchCode()
        ' ''    INPUT PARAMS    : None
        ' ''    RETURN VALUES   : String
        ' ''
        ' ''    CREATE DATE     : 2019/05/27
        ' ''--------------------------------------------------------------------------------
        Dim strSQL As String = ""
        Dim strLogMsg As String = ""
        Dim objDB As YSHIPDB = New YSHIPDB(True)
        Dim rsData As ADODB.Recordset = Nothing
        Dim strBranchCH As String = ""
        Dim strTmp As String = ""

        '-- Get Branch code data.
        Try
            objDB.ConnectLocalDB()

            strSQL = "SELECT BranchCH FROM BranchT WHERE BranchID IN "
            strSQL &= "(SELECT BranchID FROM ShipperT WHERE ShipperID = '" & Replace(clsSystemYSHIP.ShipperID, "'", "''") & "') "
            ' Only the first matching row is read.
            If DBCONN.gADOMakeRecordset(objDB.cDB, rsData, strSQL, False, False) Then
                With rsData
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        strBranchCH = DBCONN.gCheckNull(.Fields("BranchCH"))
                    End If
                    .Close()
                End With
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Call WriteErrorLog("frmSendData", "GetBranchCode", 0, ex.Message, ex.StackTrace, clsSystemYSHIP.WSIDCH, strLogMsg, objDB)
        Finally
            If objDB IsNot Nothing Then
                objDB.Disconnect()
            End If
            objDB = Nothing
        End Try

        Return strBranchCH
    End Function

    ''' <summary>
    ''' Writes a two-dimensional array as a TSV: each value is trimmed and wrapped in double quotes,
    ''' fields are joined by tabs and rows end with vbNewLine.
    ''' </summary>
    Private Sub CreatTSV(ByVal strFile As String, _
                         ByVal sData As String(,))
        ' ''--------------------------------------------------------------------------------
        ' ''    FUNCTION NAME   : Private Sub CreatTSV()
        ' ''    INPUT PARAMS    : strFile, sData
        ' ''    RETURN VALUES   : None
        ' ''
        ' ''    CREATE DATE     : 2019/05/27
        ' ''--------------------------------------------------------------------------------
        Dim written As Long
        Dim index1 As Integer
        Dim index2 As Integer
        Dim iRowSize As Integer
        Dim iColSize As Integer
        Dim strData As String
        Dim writeString As String

        ' Passing False for append overwrites an existing file; the text is encoded as Shift-JIS.
        Dim grfStream As StreamWriter = New StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("SJIS"))

        writeString = String.Empty
        written = 0
        iRowSize = sData.GetLength(0)
        iColSize = sData.GetLength(1)
        strData = ""

        ' For example, a row holding "A1" and " 12 " becomes "A1"<tab>"12" followed by a line
        ' break.
        For index1 = 0 To iRowSize - 1
            strData = ""
            For index2 = 0 To iColSize - 1
                If index2 > 0 Then strData = strData & vbTab
                strData = strData & StrConv("""", vbNarrow) & Trim(sData(index1, index2)) & StrConv("""", vbNarrow)
            Next index2
            writeString = writeString & "" & strData & "" & vbNewLine
        Next index1
        ' The whole file is built in memory and written in one call, then the stream is closed.
        grfStream.Write(writeString)

        grfStream.Close()

    End Sub
#End Region
End Class

Imports System.Text.RegularExpressions
Imports YSHIPDB_Common
Imports Rennono.clsSystemYSHIP
''' <summary>
''' Each public Check method validates one field of one imported line. It reports problems by
''' appending INSERT statements for tmpImportErrorT to the ByRef strSqlErr buffer; nothing is
''' executed here. Methods that take the value ByRef may also replace it with a default, a
''' normalized form or a truncated form. Defaults and conversions are reported with ErrorTypeCH 1,
''' and rejections use 0 or 2. The helper functions at the end supply the shared length,
''' character-set and decimal rules. Every row carries clsSystemYSHIP.ShipperID and WSIDCH, so those
''' must hold the current shipper and workstation before any check runs.
''' </summary>
Public Class clsErrorCheck
    ''' <summary>
    ''' Shared helper instance. CheckDate uses it to reformat dates, and the address and item name
    ''' checks use its MidB to truncate over-long text.
    ''' </summary>
    Private comFun As New clsCommonFuntions

    ''' <summary>
    ''' Checks run in a fixed order: empty, then already registered, then length and character set.
    ''' An empty value or an already registered number ends the method after one row. Otherwise the
    ''' length and character-set checks run independently and can add a row each. strShpDate narrows
    ''' the duplicate search to the same ship date and is copied into each row's ShipDateCH column.
    ''' </summary>
    Public Sub CheckReferenceNo(ByVal strRefNo As String, ByVal intLineNoIN As Integer, ByVal strKE1ID As String,
                                       ByRef strSqlErr As String, ByVal cDB As ADODB.Connection, strShpDate As String)
        Dim strSql As String = ""
        Dim rs As ADODB.Recordset = Nothing
        ' Set when either the ShipmentT lookup or the multi-user staging lookup finds this number.
        Dim blnReferenceNo As Boolean = False

        Try
            ' An empty reference number cannot be looked up, so one row is written and nothing
            ' else is checked. The message text begins right after the empty value, which is why
            ' it starts with " is not entered".
            If strRefNo = "" Then
                ' Missing Reference No
                strSqlErr = strSqlErr & "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                ' Every statement in this class uses the column order ShipperID, LineNoIN,
                ' ReferenceNumberCH, ShipDateCH, StructureKE1ID, ErrorMessageCH, ErrorTypeCH,
                ' LogNameCH. Each value is wrapped in ^^ and each statement ends with a semicolon,
                ' so the buffer grows into one multi-statement batch.
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^ is not entered. LineNo [" & intLineNoIN & "]^^,^^0^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"

                ' Leaving here skips the database lookups entirely; no query is built with an
                ' empty number.
                Exit Sub
            End If

            ' Check Exist Reference No
            strSql = "SELECT * FROM ShipmentT WHERE ReferenceNumberCH = ^^" & strRefNo & "^^"
            ' Duplicates are searched only among the current shipper's shipments. The ship date
            ' filter is added only when a date is known, so with an empty date any registered
            ' shipment with this number counts.
            strSql &= " AND ShipperID  =^^" & clsSystemYSHIP.ShipperID & "^^ "
            '--Add shipdate 20180523.start
            If strShpDate <> "" Then
                strSql &= " AND ShipDateCH = ^^" & strShpDate & "^^ "
            End If
            '--Add shipdate 20180523.end
            strSql = DBCONN.gCheckSQL(strSql)

            ' Only the first returned row is inspected. Its ReferenceNumberCH, passed through
            ' gCheckNull, must also equal strRefNo under VB's own string comparison, so the flag
            ' depends on both the database match and that second comparison.
            If DBCONN.gADOMakeRecordset(cDB, rs, strSql) = True Then
                With rs
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        If strRefNo = DBCONN.gCheckNull(.Fields("ReferenceNumberCH")) Then
                            blnReferenceNo = True
                        End If
                    End If
                    .Close()
                End With
            End If

            ' This search runs only when the number is not already in ShipmentT and MultiUser is
            ' "1". It looks in the staging table tmpShipmentT, but only at rows from other
            ' workstations (LogNameCH differs from WSIDCH), so this workstation's own pending rows
            ' never count as duplicates.
            If blnReferenceNo = False And MultiUser = "1" Then
                ' Unlike the ShipmentT query, this one always adds the ship date condition, even
                ' when strShpDate is empty.
                strSql = "SELECT * FROM tmpShipmentT WHERE ReferenceNumberCH = ^^" & strRefNo & "^^ And LogNameCH <> ^^" & WSIDCH & "^^"
                '--Add shipdate 20180523.start
                strSql &= " AND ShipDateCH = ^^" & strShpDate & "^^ "
                '--Add shipdate 20180523.end
                strSql = DBCONN.gCheckSQL(strSql)

                ' Same first-row confirmation as the ShipmentT lookup above.
                If DBCONN.gADOMakeRecordset(cDB, rs, strSql) = True Then
                    With rs
                        If Not (.BOF And .EOF) Then
                            .MoveFirst()
                            If strRefNo = DBCONN.gCheckNull(.Fields("ReferenceNumberCH")) Then
                                blnReferenceNo = True
                            End If
                        End If
                        .Close()
                    End With
                End If
            End If
        Catch ex As Exception
            ' Any failure in the lookups surfaces as a new Exception carrying only the original
            ' message, and no error row is written for it.
            Throw New Exception(ex.Message)
        End Try

        ' A registered number stops further checks. A duplicate that is also too long or contains
        ' bad characters therefore yields only this one row.
        If blnReferenceNo = True Then
            ' This Reference No. is already registered.
            strSqlErr = strSqlErr & "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^REFERENCE NO. is already registered.[" & strRefNo & "]^^,^^0^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            Exit Sub
        End If

        ' Check Reference No. Max. 36 digits
        If Not DigitsCheck("REFERENCE NO.", strRefNo) Then
            ' Reference No. exceeding the digits.
            strSqlErr = strSqlErr & "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            ' The limit is DigitsCheck's REFERENCE NO. rule, fewer than 37 characters. A
            ' 40-character number gets this row and still goes on to the character check below.
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^REFERENCE NO. is exceeding the digits. Value: [" & strRefNo & "]^^,^^0^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If

        '20171026:not check in Sprintsocket
        If Not ValidStringCheck(strRefNo) Then
            ' ReferenceNo includes prohibited characters.
            strSqlErr = strSqlErr & "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            ' ValidStringCheck allows only ASCII letters, digits, space and a fixed punctuation
            ' set. A number containing a hyphen or slash passes, while one with a dollar sign or
            ' any full-width character gets this row.
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^REFERENCE NO. includes prohibited characters. Value: [" & strRefNo & "]^^,^^0^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If
    End Sub

    ''' <summary>
    ''' strDate is ByRef. On success it comes back as yyyyMMdd from comFun.convertDateString, read
    ''' in the DateFormat order. On a character or slash-count failure it is cleared, and on a
    ''' conversion failure it takes the empty conversion result. Every row here uses ErrorTypeCH 2.
    ''' </summary>
    Public Sub CheckDate(ByRef strDate As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer, ByVal strKE1ID As String,
                             ByRef strSqlErr As String)
        ' An empty date ends checking with one row, and strDate stays empty. VB's = treats Nothing
        ' like an empty string, so a Nothing date also takes this path.
        If strDate = String.Empty Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            ' The ShipDateCH column is written empty because there is no usable date yet; the same
            ' applies to the next two failures.
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^SHIPPING DATE is not entered.^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            Exit Sub
        End If


        ' Slashes are removed before the digit test, so only digits and slashes are allowed. A
        ' value using hyphens or dots as separators fails here, before any conversion is tried.
        If Not IsNumberCheck(strDate.Replace("/", "")) Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^SHIPPING DATE includes prohibited characters. Value: [" & strDate & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strDate = ""
            Exit Sub
        End If
        ' Exactly two slashes are required, giving three parts. A run of digits with no slash
        ' passes the digit test above but fails here with one part, and so does a value with three
        ' slashes (four parts).
        Dim StrArr() As String = Split(strDate.ToString(), "/")
        If StrArr.Length <> 3 Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^SHIPPING DATE is not entered with accurate date. Value: [" & strDate & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strDate = ""
            Exit Sub
        End If
        ' The code treats an empty result from convertDateString as the sign that the value does
        ' not form a date in the DateFormat order.
        Dim strd As String = comFun.convertDateString(strDate, DateFormat, "yyyyMMdd")
        If strd = String.Empty Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strd & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^SHIPPING DATE is not entered with accurate date. Value: [" & strDate & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            ' strd is empty at this point, so the caller's date is cleared here as well.
            strDate = strd
            Exit Sub
        End If
        ' Fixed-width yyyyMMdd strings sort in the same order as the dates they spell. A plain
        ' string comparison against today plus 30 days therefore finds dates too far ahead. Past
        ' dates are not limited here.
        If strd > Now.Date.AddDays(30).ToString("yyyyMMdd") Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strd & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^Please enter a date within 30 days from today for SHIPPING DATE. Value: [" & strDate & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            ' A date that is too far ahead is still returned in converted form, so the caller
            ' keeps the converted value alongside the error row.
            strDate = strd
        End If
        strDate = strd
    End Sub

    ''' <summary>
    ''' An empty D/N defaults to N with a type 1 row. Any other value must be exactly N or D, and it
    ''' is left unchanged when it is not.
    ''' </summary>
    Public Sub CheckShipmentType(ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                                 ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)
        If strVal = String.Empty Then
            ' D/N is not entered.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^[N] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = "N"
            Exit Sub
        End If

        ' The comparison is against the exact strings N and D, with no trimming; a value with
        ' surrounding spaces is reported.
        If strVal <> "N" And strVal <> "D" Then
            ' D/N is not entered correctly.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^D/N is not entered correctly. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If
    End Sub

    ''' <summary>
    ''' The default handling type follows clsSystemYSHIP.BizType. A BizType of "0" gives 1, and any
    ''' other BizType, empty included, gives 2.
    ''' </summary>
    Public Sub CheckHandlingType(ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                                 ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)
        ' HANDLING TYPE should be '1' if biztype = 0 OR HANDLING TYPE should be '2' if biztype is 1
        If strVal = String.Empty Then
            Dim strDef As String = ""
            If clsSystemYSHIP.BizType = "0" Then
                strDef = "1"
            Else
                strDef = "2"
            End If

            ' The row quotes the default chosen above, so the message matches the value handed
            ' back through strVal.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^[" & strDef & "] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = strDef
            Exit Sub
        End If

        ' A non-empty value other than 1 or 2 is reported with type 2 but is not replaced, so the
        ' caller keeps the bad value.
        If strVal <> "1" And strVal <> "2" Then
            ' Handling type is not entered correctly.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^HANDLING TYPE is not entered correctly. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If

    End Sub

    ''' <summary>
    ''' The name limit is 60 characters (DigitsCheck's rule is fewer than 61), counted in characters
    ''' even for Japanese shippers. An empty name passes every check here, because both character
    ''' rules accept an empty string.
    ''' </summary>
    Public Sub CheckConsigneeName(ByVal strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                                  ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)

        If Not DigitsCheck("SHIP TO NAME", strVal) Then
            ' NAME exceeding the digits.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^SHIP TO NAME is exceeding the digits. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If


        ' ShipperUseJPN chooses the character rule. When it is off, the name is held to
        ' ValidStringCheck's ASCII set. When it is on, any character is allowed except those
        ' IsZenkakuCheck rejects. A Japanese shipper's name is never tested against the ASCII set.
        If clsSystemYSHIP.ShipperUseJPN = False Then
            If Not ValidStringCheck(strVal) Then
                ' NAME includes prohibited characters.
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^SHIP TO NAME includes prohibited characters. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            End If
        Else
            ' IsZenkakuCheck fails only for $, backslash, square brackets, ^ or a tab. Mixed
            ' Japanese and ASCII text therefore passes.
            If Not IsZenkakuCheck(strVal) Then
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^SHIP TO NAME is not entered by Zenkaku. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            End If
        End If

    End Sub

    ''' <summary>
    ''' strName selects the DigitsCheck limit and appears in messages. It must be one of SHIP TO
    ''' ADDRESS1 to SHIP TO ADDRESS4, because any other name fails DigitsCheck every time. strVal is
    ''' ByRef because an over-long address is trimmed and handed back.
    ''' </summary>
    Public Sub CheckConsigneeAdd(ByVal strName As String, ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                                 ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)

        ' ADDRESS3 and ADDRESS4 are optional and skip all checks when empty. ADDRESS1 and ADDRESS2
        ' have no empty check, and an empty value passes the checks below.
        If strName = "SHIP TO ADDRESS3" And strVal = String.Empty Then Exit Sub
        If strName = "SHIP TO ADDRESS4" And strVal = String.Empty Then Exit Sub

        ' An over-long address is not rejected. A type 1 row records the original text, and strVal
        ' is cut with comFun.MidB to 35, matching DigitsCheck's limit of fewer than 36. Japanese
        ' shippers are measured in Shift_JIS bytes, so 20 full-width characters (40 bytes) trigger
        ' the cut while 20 ASCII characters do not.
        If Not DigitsCheck(strName, strVal) Then
            ' ADDRESS exceeding the digits.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^The character was rounded down. [" & strVal & "]^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            Dim cComm As New clsCommonFuntions()
            ' The character check below runs on this trimmed value, not on the original.
            strVal = comFun.MidB(DBCONN.gCheckNull(strVal), 1, 35)
        End If

        ' This is the same ShipperUseJPN split as in CheckConsigneeName: the ASCII set when off,
        ' IsZenkakuCheck's exclusion list when on.
        If clsSystemYSHIP.ShipperUseJPN = False Then
            If Not ValidStringCheck(strVal) Then
                ' ADDRESS includes prohibited characters.
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^" & strName & " includes prohibited characters. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            End If
        Else
            If Not IsZenkakuCheck(strVal) Then
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^" & strName & " is not entered by Zenkaku. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            End If
        End If

    End Sub


    ''' <summary>
    ''' The phone number is checked for length (at most 14 characters) and for ValidStringCheck's
    ''' ASCII set. Both checks can report in the same call, and the phone number is never replaced.
    ''' </summary>
    Public Sub CheckConsigneePhone(ByVal strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                                   ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)
        ' Hyphens are removed only from the local copy; the parameter is ByVal, so the caller's
        ' phone keeps its hyphens. For example, 12-3456-7890 is checked as 1234567890, 10
        ' characters, and passes. Hyphens never count toward the length.
        strVal = strVal.Replace("-", "")
        If Not DigitsCheck("SHIP TO PHONE", strVal) Then
            'PHONE exceeding the digits.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^SHIP TO PHONE is exceeding the digits. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If
        If Not ValidStringCheck(strVal) Then
            ' PHONE includes prohibited characters.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^SHIP TO PHONE includes prohibited characters. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If
    End Sub

    ''' <summary>
    ''' For destination JP, the code is normalized in place: hyphens are removed, and anything that
    ''' is not exactly seven digits listed in strList is replaced by 9999999 with a type 1 row. For
    ''' other destinations, only emptiness and a 10-character limit are checked, with type 2 rows
    ''' and no replacement.
    ''' </summary>
    Public Sub CheckConsigneePostalCode(ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                         ByVal strKE1ID As String, ByRef strSqlErr As String, ByVal cDB As ADODB.Connection, ByVal strList As List(Of String), strShpDate As String)
        '20170908 zip code list
        Dim strZipNoHyphen As String = ""


        ' DestinationCountry is not a parameter, so it must already hold the current line's
        ' destination when this runs.
        If DestinationCountry = "JP" Then
            ' strVal is ByRef, so the caller receives the hyphen-free form. For example, 123-4567
            ' becomes 1234567, and it is kept as that if strList contains 1234567.
            strVal = strVal.Replace("-", "")
            ' If DestinationCountry is JP and POSTAL CODE is shorter than 7 digits, 9999999 is set as a default value.
            If strVal.Length < 7 Then
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^The input POSTAL CODE is not correct. It converts it into 9999999.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                strVal = "9999999"
                Exit Sub
            End If
            ' A seven-character code must be all ASCII digits and present in strList. The lookup
            ' is List.IndexOf, an exact string match, so the caller's list must hold hyphen-free
            ' seven-digit strings.
            If strVal.Length = 7 Then
                If Not IsNumberCheck(strVal) Then
                    strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                    strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                    strSqlErr += strKE1ID & "^^,^^The input POSTAL CODE is not correct. It converts it into 9999999.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                    strVal = "9999999"
                    Exit Sub
                Else
                    ' A code that passes both tests is left as the hyphen-free value, and the
                    ' method ends without a row.
                    If strList.IndexOf(strVal) < 0 Then
                        strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                        strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                        strSqlErr += strKE1ID & "^^,^^The input POSTAL CODE is not correct. It converts it into 9999999.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                        strVal = "9999999"
                        Exit Sub
                    End If
                End If
            End If
            ' If DestinationCountry is JP and POSTAL CODE is exceeding 7 digits and convert with removing hyphen. 
            If strVal.Length > 7 Then
                strZipNoHyphen = strVal.Replace("-", "")
                If strZipNoHyphen.Length < strVal.Length Then
                    strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                    strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                    strSqlErr += strKE1ID & "^^,^^[" & strVal & "] was converted into [" & strZipNoHyphen & "]^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                End If
                ' If POSTAL CODE is not 7 digits after removing hyphen, 9999999 is set as a default value. 
                If strZipNoHyphen.Length = 7 Then
                    If Not IsNumberCheck(strZipNoHyphen) Then
                        strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                        strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                        strSqlErr += strKE1ID & "^^,^^The input POSTAL CODE is not correct. It converts it into 9999999.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                        strVal = "9999999"
                        Exit Sub
                    Else
                        If strList.IndexOf(strVal) < 0 Then
                            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                            strSqlErr += strKE1ID & "^^,^^The input POSTAL CODE is not correct. It converts it into 9999999.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                            strVal = "9999999"
                            Exit Sub
                        Else
                            strVal = strZipNoHyphen
                        End If
                    End If
                Else
                    ' A code still longer than seven characters after hyphen removal, such as
                    ' 12345678, is replaced by 9999999.
                    strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                    strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                    strSqlErr += strKE1ID & "^^,^^The input POSTAL CODE is not correct. It converts it into 9999999.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                    strVal = "9999999"
                    Exit Sub
                End If
            End If
        Else
            ' Outside JP, an empty postal code is reported but left empty, and the method stops.
            If strVal = String.Empty Then
                ' PostalCode is not entered.
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^POSTAL CODE is not entered.^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                Exit Sub
            End If
            ' The non-JP limit is 10 characters (fewer than 11). Longer codes are reported, not
            ' truncated. No character check is applied to non-JP codes.
            If Not DigitsCheck("POSTAL CODE", strVal) Then
                ' PostalCode exceeding the digits.
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^POSTAL CODE is exceeding the digits. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            End If
        End If

    End Sub

    ''' <summary>
    ''' KATAKANA must be present, fit in 60 Shift_JIS bytes, and match IsZenkakuKatakanaCheck. The
    ''' length check and the pattern check are independent, and each can add a row.
    ''' </summary>
    Public Sub CheckConsigneeKanaName(ByVal strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                               ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)

        If strVal = String.Empty Then
            ' Katakana is not entered.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^KATAKANA is not entered.^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            Exit Sub
        End If

        ' Full-width katakana take two bytes each in Shift_JIS, so the limit allows 30 such
        ' characters. Half-width letters and spaces take one byte each.
        If Not DigitsCheck("KATAKANA", strVal) Then
            ' Katakana exceeding the digits.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^KATAKANA is exceeding the digits. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If

        ' The pattern also requires a half-width space somewhere after the first character. A
        ' single word without such a space is reported even when every character is allowed.
        If Not IsZenkakuKatakanaCheck(strVal) Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^KATAKANA is not entered by Zenkaku Katakana/Alphabet with one more space. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If

    End Sub

    ''' <summary>
    ''' An empty unit takes strDefVal from the caller, and the row quotes the value just assigned.
    ''' The default itself is not checked against LBS and KGM.
    ''' </summary>
    Public Sub CheckWeightUnit(ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                               ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String, strDefVal As String)

        If strVal = String.Empty Then
            ' WT UNIT is not entered.
            strVal = strDefVal
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^[" & strVal & "] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            Exit Sub
        End If
        ' A given value other than exactly LBS or KGM is reported with type 2 and left as it is.
        If strVal <> "LBS" And strVal <> "KGM" Then
            ' WT UNIT is not entered correctly.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^WT UNIT is not entered correctly. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If

    End Sub

    ''' <summary>
    ''' This follows the same pattern as CheckWeightUnit, but with membership in the caller's
    ''' strList instead of a fixed pair. The default strDefVal is not looked up in strList.
    ''' </summary>
    Public Sub CheckCurrency(ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer, ByVal strKE1ID As String,
                                          ByRef strSqlErr As String, strList As List(Of String), strShpDate As String, strDefVal As String)

        If strVal = String.Empty Then
            ' CURRENCY is not entered.
            strVal = strDefVal
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^[" & strVal & "] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            Exit Sub
        End If
        ' List.IndexOf is an exact, ordinal match, so case or surrounding spaces that differ from
        ' the list entries cause a row.
        If strList.IndexOf(strVal) < 0 Then
            ' CURRENCY is not correct.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^CURRENCY is not entered correctly. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If
    End Sub


    ''' <summary>
    ''' Allowed pay terms are 1 to 7 and C. There is no default, so an empty value fails the
    ''' Contains test and is reported like any other invalid term.
    ''' </summary>
    Public Sub CheckPayTerm(ByVal strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                            ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)

        Dim isTerms() As String = {"1", "2", "3", "4", "5", "6", "7", "C"}

        If isTerms.Contains(strVal) = False Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^PAY TERM is not entered correctly. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If

    End Sub

    Public Sub CheckAdvanceNotice(ByVal strNotice As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                                  ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)

        ' An empty notice is accepted here; CheckConsigneeEmail is where an empty notice receives
        ' its default. A non-empty notice must be exactly 1 or 0.
        If strNotice <> String.Empty AndAlso strNotice <> "1" And strNotice <> "0" Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^ADVANCED NOTICE is not entered correctly. Value: [" & strNotice & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If

    End Sub

    ''' <summary>
    ''' The e-mail and the advance notice are checked together. The notice default follows the
    ''' e-mail: no e-mail gives 0, and an e-mail gives 1. The notice's default row is tagged with
    ''' strNoticeKE1ID rather than the e-mail's own ID. Any path that assigns a default exits before
    ''' the e-mail's length and character checks.
    ''' </summary>
    Public Sub CheckConsigneeEmail(ByVal strEmail As String, ByRef strNotice As String, ByVal strNoticeKE1ID As String,
                                   ByVal strRefNo As String, ByVal intLineNoIN As Integer, ByVal strKE1ID As String,
                                   ByRef strSqlErr As String, strShpDate As String)


        ' With no e-mail, an empty notice becomes 0 and the method stops, and a notice of 1 is an
        ' error and the method stops. A notice of 0 or anything else falls through, and the empty
        ' e-mail then passes both checks below without a row.
        If strEmail = String.Empty Then
            If strNotice = String.Empty Then
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strNoticeKE1ID & "^^,^^[0] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                strNotice = "0"
                Exit Sub
            Else
                If strNotice = "1" Then
                    strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                    strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                    strSqlErr += strKE1ID & "^^,^^Please enter SHIP TO E-MAIL when ADVANCED NOTICE is ON.^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                    Exit Sub
                End If
            End If
        Else
            ' With an e-mail and no notice, the notice becomes 1 and the method stops, so the
            ' e-mail's length and characters are not checked on this path.
            If strNotice = String.Empty Then
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strNoticeKE1ID & "^^,^^[1] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                strNotice = "1"
                Exit Sub
            End If
        End If

        ' The limit is 60 characters, shared with SHIP TO NAME. ValidStringCheck's set includes @,
        ' period, hyphen, underscore and plus, so ordinary addresses pass, while characters such
        ' as = or ~ are reported.
        If Not DigitsCheck("SHIP TO EMAIL", strEmail) Then
            'EMAIL exceeding the digits.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^SHIP TO EMAIL is exceeding the digits. Value: [" & strEmail & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If
        If Not ValidStringCheck(strEmail) Then
            ' EMAIL includes prohibited characters.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^SHIP TO EMAIL includes prohibited characters. Value: [" & strEmail & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If


    End Sub


    ''' <summary>
    ''' An empty notify type gets the default 1 only when an e-mail is present. With no e-mail it
    ''' stays empty and no row is written.
    ''' </summary>
    Public Sub CheckNotifyType(ByRef strVal As String, ByVal strEmail As String, ByVal strRefNo As String,
                               ByVal intLineNoIN As Integer, ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)
        If strVal = String.Empty Then
            If strEmail <> String.Empty Then
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^[1] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                strVal = "1"
            End If
        Else
            ' A given notify type must be exactly 1 or 2; a wrong value is reported with type 2
            ' and not replaced.
            If strVal <> "1" And strVal <> "2" Then
                ' Advanced type is not entered correctly.
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^ADVANCED TYPE is not entered correctly. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            End If
        End If

    End Sub

    ''' <summary>
    ''' The delivery time is optional and is never rejected. 20 is converted to 19, and any other
    ''' value outside AM, 14, 16, 18 and 19 is replaced, each with a type 1 row. For example, 12
    ''' becomes a single space.
    ''' </summary>
    Public Sub CheckDeliveryTime(ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                                 ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)
        ' An empty value returns at once, so the empty entry in the list below is never what makes
        ' a value pass.
        If strVal = String.Empty Then Exit Sub
        Dim isDeliveryTimes() As String = {"", "AM", "14", "16", "18", "19"}

        If strVal = "20" Then
            ' Delivery time 20 is converted into 19.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^[" & strVal & "] was converted into [19]^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = "19"
        Else
            If isDeliveryTimes.Contains(strVal) = False Then
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^[" & strVal & "] was converted into [ ]^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                ' A single space, not an empty string, is handed back, so the caller receives a
                ' non-empty value after the conversion.
                strVal = " "
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only REMARK1 and REMARK2 have a DigitsCheck rule (35 characters), so any other strName
    ''' always fails the length test. Empty remarks are skipped entirely, and a non-empty remark can
    ''' receive both a length row and a character row.
    ''' </summary>
    Public Sub CheckRemarks(ByVal strName As String, ByVal strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                                  ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)
        If strVal = String.Empty Then Exit Sub
        If Not DigitsCheck(strName, strVal) Then
            ' Remarks exceeding the digits.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^" & strName & " is exceeding the digits. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If
        If Not ValidStringCheck(strVal) Then
            ' Remarks include prohibited characters.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^" & strName & " includes prohibited characters. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If

    End Sub

    ''' <summary>
    ''' Pay terms 7 and C require a numeric amount of at least 1 in this field. A missing or
    ''' non-numeric amount is reported and replaced by 0. A numeric amount below 1 is reported but
    ''' kept. The remark checks then run on whatever value remains.
    ''' </summary>
    Public Sub CheckRemarks2(ByVal strName As String, ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                             ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String, strPayTerm As String)

        If strPayTerm = "7" Or strPayTerm = "C" Then
            If strVal = "" Then
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^Please enter required correct amount in JPY. <Collect Amount(YEN)>^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                strVal = "0"
            Else
                ' IsNumeric accepts decimals, so 0.5 passes here and is then reported by the
                ' under-1 test, where Val reads it as 0.5.
                If Not IsNumeric(strVal) Then
                    strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                    strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                    strSqlErr += strKE1ID & "^^,^^Please enter required correct amount in JPY. <Collect Amount(YEN)>[" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                    strVal = "0"
                Else
                    If Val(strVal) < 1 Then
                        strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                        strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                        strSqlErr += strKE1ID & "^^,^^Collect Amount(YEN) must be be more than 1 Yen. <Collect Amount(YEN)>[" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                    End If
                End If
            End If
        End If

        ' After the pay-term block, a replaced 0 passes both checks. An original amount is still
        ' held to the remark length and character rules, so strName must be one DigitsCheck knows.
        If strVal <> String.Empty Then
            If Not DigitsCheck(strName, strVal) Then
                ' Remarks exceeding the digits.
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^" & strName & " is exceeding the digits. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            End If
            If Not ValidStringCheck(strVal) Then
                ' Remarks include prohibited characters.
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^" & strName & " includes prohibited characters. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            End If
        End If

    End Sub

    ''' <summary>
    ''' An empty package ID is generated from rows already staged in tmpPackageT for the same
    ''' reference number, ship date and workstation. Earlier packages of the shipment must therefore
    ''' be staged before later ones are checked. A given ID is limited to 20 characters and the
    ''' ASCII set; it is reported with type 0 and never replaced.
    ''' </summary>
    Public Sub CheckPackage(ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                                 ByVal strKE1ID As String, ByRef strSqlErr As String, ByVal cDB As ADODB.Connection, blnPkgMgFlg As Boolean, strShpDate As String)
        If strVal = String.Empty Then
            Dim strSql As String = ""
            Dim strPackage As String = ""
            Dim rs As ADODB.Recordset = Nothing
            Dim blnFlg As Boolean = False
            Try
                Dim intCnt As Integer = 0
                Dim intExist As Integer = 0
                ' With blnPkgMgFlg set, the next ID continues the YTC series: one more than the
                ' count of staged packages whose number starts with YTC. For example, two existing
                ' YTC packages give YTC3. Package numbers with other prefixes do not affect the
                ' count.
                If blnPkgMgFlg Then
                    strSql = "SELECT Count(*) as PackageCount FROM tmpPackageT T1 INNER JOIN tmpShipmentT T2 ON T1.ShipmentID = T2.ShipmentID "
                    strSql += "WHERE T1.PackageNumberCH LIKE ^^YTC%^^ AND T2.ReferenceNumberCH = ^^" & strRefNo & "^^"
                    '--Add shipdate 20180523.start
                    strSql += " AND T2.ShipDateCH = ^^" & strShpDate & "^^"
                    '--Add shipdate 20180523.end
                    strSql += " AND T2.LogNameCH = ^^" & WSIDCH & "^^"
                    strSql = DBCONN.gCheckSQL(strSql)

                    If DBCONN.gADOMakeRecordset(cDB, rs, strSql) = True Then
                        With rs
                            If Not (.BOF And .EOF) Then
                                .MoveFirst()
                                intCnt = CInt(DBCONN.gCheckNullNumeric(.Fields("PackageCount")))
                                intExist = intCnt
                            End If
                            .Close()
                        End With
                    End If

                    ' If the count query fails or returns no row, intCnt stays 0 and the ID
                    ' becomes YTC1.
                    strVal = "YTC" & (intCnt + 1).ToString
                Else

                    ' Without blnPkgMgFlg, the query returns the staged package count plus one,
                    ' and that number becomes the ID. For a shipment with no staged package, the
                    ' ID is 1.
                    strSql = "SELECT ISNULL(Count(*),0)+1 As PkgCount " & _
                    " FROM tmpPackageT T1 INNER JOIN tmpShipmentT T2 ON T1.ShipmentID = T2.ShipmentID " & _
                    "WHERE T2.ReferenceNumberCH = ^^" & strRefNo & "^^"
                    '--Add shipdate 20180523.start
                    strSql += " AND T2.ShipDateCH = ^^" & strShpDate & "^^"
                    '--Add shipdate 20180523.end
                    strSql += " AND T2.LogNameCH = ^^" & WSIDCH & "^^"
                    strSql = DBCONN.gCheckSQL(strSql)

                    If DBCONN.gADOMakeRecordset(cDB, rs, strSql) = True Then
                        With rs
                            If Not (.BOF And .EOF) Then
                                .MoveFirst()
                                strVal = DBCONN.gCheckNull(.Fields("PkgCount"))
                                ' intExist recovers the number of packages already staged for this
                                ' shipment.
                                intExist = CInt(strVal) - 1
                            End If
                            .Close()
                        End With
                    End If

                    ' One or more staged packages means this shipment already has a package.
                    ' Instead of generating another ID, a type 0 row asks for a mapped Package ID.
                    ' strVal keeps the count-based number and no default row follows.
                    If intExist >= 1 Then
                        'Please set mapping for Package ID because this shipment has more then one item.
                        strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                        strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                        strSqlErr += strKE1ID & "^^,^^Please set mapping for Package ID because this shipment has more then one item.^^,^^0^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                        Exit Sub
                    End If

                End If
                ' This is reached for every generated ID except the multi-package stop above, and
                ' the row quotes the ID just produced.
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^[" & strVal & "] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"

            Catch ex As Exception
                ' Database failures are rethrown as a new Exception carrying the original message.
                Throw New Exception(ex.Message)
            End Try
        Else
            ' Given IDs must be fewer than 21 characters; longer ones are reported and kept.
            If Not DigitsCheck("PACKAGE ID", strVal) Then
                ' PACKAGE ID exceeding the digits.
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^PACKAGE ID is exceeding the digits. Value: [" & strVal & "]^^,^^0^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            End If
            If Not ValidStringCheck(strVal) Then
                ' PACKAGE ID includes prohibited characters.
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^PACKAGE ID includes prohibited characters. Value: [" & strVal & "]^^,^^0^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            End If
        End If

    End Sub

    ''' <summary>
    ''' An empty tracking number is allowed. A given one must be exactly 12 characters and then all
    ''' ASCII digits. The first failure stops the method, so a 10-character value with letters gets
    ''' only the length row.
    ''' </summary>
    Public Sub CheckTrackingNumber(ByVal strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                             ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)
        If strVal = String.Empty Then Exit Sub
        ' Check TrackingNumber

        If Not DigitsCheck("TRACKING NUMBER", strVal) Then
            ' DigitsCheck's TRACKING NUMBER rule tests for a length of exactly 12, so shorter and
            ' longer values both land here.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^TRACKING NO. is not in 12 digits. Value: [" & strVal & "]^^,^^0^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            Exit Sub
        End If

        If Not IsNumberCheck(strVal) Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^TRACKING NO. is not entered by numbers. Value: [" & strVal & "]^^,^^0^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' The GWT value (strGWT) and the VWT value (strVal) are checked as a pair. Empty, 0 and 0.0
    ''' all count as missing. Otherwise each present weight is checked on its own, and a missing one
    ''' is left as it was, for example an empty GWT stays empty when VWT is given.
    ''' </summary>
    Public Sub CheckWeight(ByRef strGWT As String, ByVal strGWTKE1ID As String, ByRef strVal As String, ByVal strRefNo As String,
                                ByVal intLineNoIN As Integer, ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)
        Dim blnGWT As Boolean = False
        Dim blnVWT As Boolean = False

        If strGWT = String.Empty Or strGWT = "0" Or strGWT = "0.0" Then
            blnGWT = True
        End If

        If strVal = String.Empty Or strVal = "0" Or strVal = "0.0" Then
            blnVWT = True
        End If
        ' When both are missing, both become 0 with a default row each. One error row, tagged with
        ' the GWT's ID, asks for either weight, so three rows are written.
        If blnGWT = True And blnVWT = True Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strGWTKE1ID & "^^,^^[0] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strGWT = "0"
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strGWTKE1ID & "^^,^^Please enter PACKAGE GWT or PACKAGE VWT.^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"

            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^[0] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = "0"

            Exit Sub
        End If

        If blnGWT = False Then
            ' Periods are removed before the digit test, so 2.5 passes, while negative numbers,
            ' commas and exponents are reported with type 2. A reported value is not replaced.
            If Not IsNumberCheck(strGWT.Replace(".", "")) Then
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strGWTKE1ID & "^^,^^PACKAGE GWT is not entered by numbers. Value: [" & strGWT & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            Else

                '2018/01/30 round up to one decimal place
                If Not ValidDecimalCheck(strGWT, 5, 1) Then
                    ' Present weights keep at most one decimal place by rounding up. For example,
                    ' 2.34 becomes 2.4 because the ceiling of 23.4 is 24, and 0.00 becomes 0. The
                    ' Double result is stored back into the ByRef string.
                    strGWT = Math.Ceiling(CDbl(strGWT) * 10) / 10
                End If
            End If
        End If

        If blnVWT = False Then
            If Not IsNumberCheck(strVal.Replace(".", "")) Then
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^PACKAGE VWT is not entered by numbers. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            Else
                '2018/01/30 round up to one decimal place
                If Not ValidDecimalCheck(strVal, 5, 1) Then
                    ' This is the same one-decimal round-up, applied to VWT.
                    strVal = Math.Ceiling(CDbl(strVal) * 10) / 10
                End If

            End If


        End If

    End Sub

    ''' <summary>
    ''' An empty handling charge becomes 0 with a type 1 row. Otherwise the value must be digits
    ''' with periods only. ValidDecimalCheck(10, 2) then caps it at 10 integer characters and 2
    ''' decimals.
    ''' </summary>
    Public Sub CheckHandlingCharge(ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                            ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)
        If strVal = String.Empty Then
            'H/C is not entered.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^[0] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = "0"
            Exit Sub
        End If

        If Not IsNumberCheck(strVal.Replace(".", "")) Then
            'ERROR : H/C is not entered by numbers.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^H/C is not entered by numbers. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        Else
            ' Unlike item values, an extra decimal here is reported rather than rounded, so 12.345
            ' gets a row and stays unchanged.
            If Not ValidDecimalCheck(strVal, 10, 2) Then
                'ERROR : H/C is not entered correctly.
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^H/C is not entered correctly. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            End If
        End If


    End Sub

    ''' <summary>
    ''' An empty item code gets the fixed default shown, with a type 1 row. A given code is limited
    ''' to 16 characters and the ASCII set; failures are reported with type 0 and the code is not
    ''' replaced.
    ''' </summary>
    Public Sub CheckItem(ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                             ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)
        If strVal = String.Empty Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^[YPE_OT] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = "YPE_OT"
            Exit Sub
        End If

        ' Check ITEM CODE
        If Not DigitsCheck("ITEM CODE", strVal) Then
            ' ITEM CODE exceeding the digits.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^ITEM CODE is exceeding the digits. Value: [" & strVal & "]^^,^^0^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If

        '20171026:not check in Sprintsocket
        If Not ValidStringCheck(strVal) Then
            ' ITEM CODE includes prohibited characters.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^ITEM CODE includes prohibited characters. Value: [" & strVal & "]^^,^^0^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If

    End Sub


    ''' <summary>
    ''' Tabs are turned into spaces before anything else, and the caller receives that change
    ''' through ByRef. A value made only of tabs therefore becomes spaces, is not empty, and does
    ''' not get the period default.
    ''' </summary>
    Public Sub CheckItemName(ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                       ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)
        If strVal.IndexOf(vbTab) >= 0 Then
            strVal = strVal.Replace(vbTab, " ")
        End If
        If strVal = String.Empty Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^[.] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = "."
            Exit Sub
        End If


        ' Over-long item names are cut rather than rejected. The type 1 row records the original
        ' text, and comFun.MidB trims the value to 40, matching DigitsCheck's limit of fewer than
        ' 41.
        If Not DigitsCheck("ITEM NAME", strVal) Then
            ' ITEM NAME exceeding the digits.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^The character was rounded down. [" & strVal & "]^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            Dim cComm As New clsCommonFuntions()
            strVal = comFun.MidB(DBCONN.gCheckNull(strVal), 1, 40)
        End If

        ' The character check runs on the trimmed value, so characters removed by the trim are
        ' never reported.
        If Not ValidStringCheck(strVal) Then
            ' ITEM NAME includes prohibited characters.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^ITEM NAME includes prohibited characters. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If

    End Sub

    ''' <summary>
    ''' An empty origin defaults to JP without any list lookup. Otherwise the value must be in the
    ''' caller's strList (exact match) and is left unchanged when it is not.
    ''' </summary>
    Public Sub CheckOrigin(ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                                 ByVal strKE1ID As String, ByRef strSqlErr As String, ByVal cDB As ADODB.Connection, ByVal strList As List(Of String), strShpDate As String)

        If strVal = String.Empty Then
            'ORIGN is not entered.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^[JP] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = "JP"
            Exit Sub
        End If

        If strList.IndexOf(strVal) < 0 Then
            ' ORIGN is not entered correctly.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^ORIGN is not entered correctly. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If
    End Sub

    ''' <summary>
    ''' PCS becomes a whole number of at most four characters, or 0 on any error. An empty value is
    ''' first set to 0 and then also gets the greater-than-1 error, giving two rows.
    ''' </summary>
    Public Sub CheckPCS(ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                             ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)
        If strVal = String.Empty Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^[0] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = "0"
        End If

        ' Only the exact string 0 is caught here; values such as 0.0 continue to the later checks.
        If strVal = "0" Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^For PCS please enter greater than 1. Value: [0]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            Exit Sub
        End If

        ' Periods are removed only for the digit test, so 3.5 passes it. Negative or
        ' comma-separated values are reported and become 0.
        If Not IsNumberCheck(strVal.Replace(".", "")) Then
            'ERROR : PCS is not entered by numbers.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^PCS is not entered by numbers. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = "0"
            Exit Sub
        End If

        ' The value is split on periods. More than one period is an error, and otherwise the
        ' integer part must be at most four characters.
        Dim StrArr() As String = Split(strVal.ToString(), ".")
        If StrArr.Length > 2 Then
            'ERROR : PCS is not entered correctly.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^PCS is not entered correctly. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = "0"
            Exit Sub
        Else
            If Not ValidDecimalCheck(StrArr(0), 4, 0) Then
                'ERROR : PCS is not entered correctly.
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^PCS is not entered correctly. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                strVal = "0"
            ElseIf StrArr.Length = 2 And Val(StrArr(0)) = 0 Then
                strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
                strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
                strSqlErr += strKE1ID & "^^,^^PCS is not entered correctly. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
                strVal = "0"
            Else
                ' The fraction is dropped without a row, so 3.7 becomes 3. A value without a
                ' period is kept as it is, and 12345 never gets here because its length is
                ' reported above.
                strVal = StrArr(0)
            End If
        End If


    End Sub

    Public Sub CheckUnitOfMeasure(ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                             ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)
        If strVal = String.Empty Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^[EA] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = "EA"
            Exit Sub
        End If

        ' Check UNIT MEASURE
        If Not DigitsCheck("UNIT MEASURE", strVal) Then
            ' UNIT MEASURE exceeding the digits.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^UNIT MEASURE is exceeding the digits. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If

        '20171026:not check in Sprintsocket
        If Not ValidStringCheck(strVal) Then
            ' UNIT MEASURE includes prohibited characters.
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^UNIT MEASURE includes prohibited characters. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
        End If


    End Sub

    ''' <summary>
    ''' An empty item value gets a default-0 row and then the ITEM VALUE is 0 error, so two rows.
    ''' Values must be digits with at most one period, and every error path resets the value to 0
    ''' except the zero case itself.
    ''' </summary>
    Public Sub CheckItemValue(ByRef strVal As String, ByVal strRefNo As String, ByVal intLineNoIN As Integer,
                          ByVal strKE1ID As String, ByRef strSqlErr As String, strShpDate As String)
        If strVal = String.Empty Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^[0] was set as a default value.^^,^^1^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = "0"
        End If

        If strVal = "0" Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^ITEM VALUE is 0.^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            Exit Sub
        End If

        ' Periods are removed for this test only, so a sign or a comma is reported here, while a
        ' value with several periods passes and is caught by the split below.
        If Not IsNumberCheck(strVal.Replace(".", "")) Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^ITEM VALUE is not entered by numbers. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = "0"
            Exit Sub
        End If

        Dim StrArr() As String = Split(strVal.ToString(), ".")
        If StrArr.Length > 2 Then
            strSqlErr = strSqlErr + "INSERT INTO tmpImportErrorT (ShipperID,LineNoIN,ReferenceNumberCH, ShipDateCH, StructureKE1ID,ErrorMessageCH,ErrorTypeCH,LogNameCH) "
            strSqlErr += "VALUES (^^" & clsSystemYSHIP.ShipperID & "^^,^^" & intLineNoIN & "^^,N^^" & strRefNo & "^^,^^" & strShpDate & "^^,^^"
            strSqlErr += strKE1ID & "^^,^^ITEM VALUE is not entered by numbers. Value: [" & strVal & "]^^,^^2^^,^^" & clsSystemYSHIP.WSIDCH & "^^);"
            strVal = "0"
            Exit Sub
        End If

        ' More than two decimals, or more than 10 integer characters, triggers rounding. The value
        ' is first cut at three decimals and then rounded up to two: 12.3456 becomes 12.345, then
        ' 12.35. The Double result is written back into the ByRef string.
        If Not ValidDecimalCheck(strVal, 10, 2) Then
            ' Rounds up
            strVal = Math.Ceiling(Math.Floor(CDbl(strVal) * 1000) / 1000 * 100) / 100
        End If

    End Sub

    ''' <summary>
    ''' Returns True when strValue fits the limit for strItemName. Limits use strict less-than, so
    ''' each allowed maximum is one below the number in the code. The maximums are: REFERENCE NO.
    ''' 36, PACKAGE ID 20, names and e-mail 60, addresses and remarks 35, phone 14, postal code 10,
    ''' item code 16, item name 40, unit measure 3. TRACKING NUMBER requires exactly 12.
    ''' </summary>
    Public Function DigitsCheck(ByVal strItemName As String, ByVal strValue As String) As Boolean
        Dim blnResult As Boolean = False
        ' Names are matched exactly. An unlisted name leaves blnResult False, so a caller passing
        ' any other name always gets a failure.
        Select Case strItemName
            Case "REFERENCE NO."
                If strValue.Length < 37 Then
                    blnResult = True
                End If

            Case "PACKAGE ID"
                If strValue.Length < 21 Then
                    blnResult = True
                End If

            Case "SHIP TO NAME", "SHIP TO EMAIL"
                If strValue.Length < 61 Then
                    blnResult = True
                End If

            Case "KATAKANA"
                ' Encoding.GetEncoding("Shift_JIS") turns the text into bytes, so half-width
                ' characters count one and full-width characters count two. An empty string has
                ' zero bytes and passes.
                Dim byt() As Byte
                Dim intLeng As Integer

                '--　バイト数取得
                byt = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strValue)
                intLeng = byt.Length
                If intLeng < 61 Then
                    blnResult = True
                End If

            Case "SHIP TO ADDRESS1", "SHIP TO ADDRESS2", "SHIP TO ADDRESS3", "SHIP TO ADDRESS4"
                ' Addresses are measured in bytes only when clsSystemYSHIP.ShipperUseJPN is on;
                ' otherwise they count characters. For example, 35 full-width characters pass for
                ' a non-Japanese shipper but fail for a Japanese one (70 bytes).
                If clsSystemYSHIP.ShipperUseJPN Then
                    Dim byt() As Byte
                    Dim intLeng As Integer

                    '--　バイト数取得
                    byt = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strValue)
                    intLeng = byt.Length
                    ' The byte limit is fewer than 36, the same number CheckConsigneeAdd passes to
                    ' MidB when trimming.
                    If intLeng < 36 Then
                        blnResult = True
                    End If
                Else
                    If strValue.Length < 36 Then
                        blnResult = True
                    End If
                End If

            Case "REMARK1", "REMARK2"
                If strValue.Length < 36 Then
                    blnResult = True
                End If
            Case "SHIP TO PHONE"
                If strValue.Length < 15 Then
                    blnResult = True
                End If
            Case "POSTAL CODE"
                If strValue.Length < 11 Then
                    blnResult = True
                End If
            Case "TRACKING NUMBER"
                If strValue.Length = 12 Then
                    blnResult = True
                End If
            Case "ITEM CODE"
                If strValue.Length < 17 Then
                    blnResult = True
                End If
            Case "ITEM NAME"
                If strValue.Length < 41 Then
                    blnResult = True
                End If
            Case "UNIT MEASURE"
                If strValue.Length < 4 Then
                    blnResult = True
                End If

        End Select
        Return blnResult
    End Function

    ''' <summary>
    ''' An empty value (after gCheckNull) counts as valid, so optional fields never fail this check.
    ''' </summary>
    Public Function ValidStringCheck(ByVal strVal As String) As Boolean
        '--20180123 upd for JP support - check isZenkaku in CheckConsigneeName etc.
        If DBCONN.gCheckNull(strVal) = "" Then
            Return True
        End If

        Dim blnRet As Boolean = False
        ' The allowed set is ASCII digits and letters, space, and ! @ # % & * ( ) + : " - ; ' , .
        ' / _ ; the doubled quote is VB's escape for one double quote. Any other character,
        ' including tabs, $ and every non-ASCII character, makes the whole value fail.
        If Regex.IsMatch(strVal, "^[0-9A-Za-z!@#%&*()+:""\-;',.\/_ ]+$") Then
            blnRet = True
        Else
            blnRet = False
        End If
        Return blnRet

    End Function

    Public Function IsNumberCheck(ByVal strVal As String) As Boolean
        Dim blnRet As Boolean = False

        ' The value must be one or more ASCII digits. An empty string fails, and so does a sign or
        ' a decimal point, which is why callers remove periods or slashes first.
        If Regex.IsMatch(strVal, "^[0-9]+$") Then
            blnRet = True
        Else
            blnRet = False
        End If

        Return blnRet

    End Function

    Public Function IsAlphaNumCheck(ByVal strVal As String) As Boolean
        Dim blnRet As Boolean = False

        ' This has the same shape as IsNumberCheck, with ASCII letters added.
        If Regex.IsMatch(strVal, "^[a-zA-Z0-9]+$") Then
            blnRet = True
        Else
            blnRet = False
        End If

        Return blnRet

    End Function

    Public Function IsZenkakuKatakanaCheck(ByVal strVal As String) As Boolean
        Dim blnRet As Boolean = False
        ' The allowed characters are those in the Unicode range from ァ to ー, ASCII letters,
        ' full-width Latin letters, comma, half-width space and full-width space. An empty string
        ' fails the + quantifier.
        If Regex.IsMatch(strVal, "^[ァ-ーa-zA-Zａ-ｚＡ-Ｚ, 　]+$") Then
            ' IndexOf(" ") returns -1 when there is no half-width space and 0 when the value
            ' starts with one, and both fail. The value needs a half-width space after its first
            ' character. Two words joined by a half-width space pass; the same words joined only
            ' by a full-width space fail.
            If strVal.IndexOf(" ") <= 0 Then
                blnRet = False
            Else
                blnRet = True
            End If
        Else
            blnRet = False
        End If
        Return blnRet

    End Function

    Public Function IsZenkakuCheck(ByVal strVal As String) As Boolean
        Dim returnVal As Boolean
        ' This is an exclusion test: the value fails only if it contains $, backslash, [, ], ^ or
        ' a tab. Every other character passes, Japanese or not, and an empty string passes.
        Dim objRegex As Regex = New Regex("[\$\\\[\]\^\t]")

        If objRegex.IsMatch(strVal) Then
            returnVal = False
        Else
            returnVal = True
        End If
        Return returnVal
    End Function

    ''' <summary>
    ''' Returns True only when ZipCodeT returns a row whose first ZipCode equals strVal. No row, or
    ''' a row that does not match, gives False. Query failures are rethrown with their message.
    ''' </summary>
    Public Function ValidZipCodeCheck(ByVal strVal As String, ByVal cDB As ADODB.Connection) As Boolean
        Dim strSql As String = ""
        Dim rs As ADODB.Recordset = Nothing
        Dim blnFlg As Boolean = False

        Try
            strSql = "SELECT * FROM ZipCodeT WHERE ZipCode = ^^" & strVal & "^^"
            strSql = DBCONN.gCheckSQL(strSql)

            If DBCONN.gADOMakeRecordset(cDB, rs, strSql) = True Then
                With rs
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        ' The returned ZipCode must equal strVal again in VB after gCheckNull.
                        If strVal = DBCONN.gCheckNull(.Fields("ZipCode")) Then
                            blnFlg = True
                        End If
                    End If
                    .Close()
                End With
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

        Return blnFlg
    End Function

    ''' <summary>
    ''' This is the same lookup pattern as ValidZipCodeCheck, run against CountryT.CountryCode.
    ''' </summary>
    Public Function ValidOrignCheck(ByVal strVal As String, ByVal cDB As ADODB.Connection) As Boolean
        Dim strSql As String = ""
        Dim rs As ADODB.Recordset = Nothing
        Dim blnFlg As Boolean = False

        Try
            strSql = "SELECT * FROM CountryT WHERE CountryCode = ^^" & strVal & "^^"
            strSql = DBCONN.gCheckSQL(strSql)

            If DBCONN.gADOMakeRecordset(cDB, rs, strSql) = True Then
                With rs
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        ' The first returned CountryCode must equal strVal again after gCheckNull.
                        If strVal = DBCONN.gCheckNull(.Fields("CountryCode")) Then
                            blnFlg = True
                        End If
                    End If
                    .Close()
                End With
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

        Return blnFlg
    End Function

    ''' <summary>
    ''' Counts the characters on each side of the first period. Returns True when the integer part
    ''' has at most intInteger characters and the fraction at most intDecimal. Characters are
    ''' counted, not validated: 12 with (4, 0) passes, while a leading period, as in .5, counts an
    ''' integer part of 0.
    ''' </summary>
    Public Function ValidDecimalCheck(ByVal strVal As String, ByVal intInteger As Integer, ByVal intDecimal As Integer) As Boolean
        Dim blnRet As Boolean = False
        Dim intIndex As Integer
        Dim intDeciLen As Integer
        Dim intIntegerLen As Integer

        intIndex = strVal.IndexOf(".")

        If intIndex <> -1 Then
            '小数点があったとき
            intDeciLen = strVal.Substring(intIndex + 1).Length()
            ' For 123.45, intIndex is 3 and the fraction 45 has length 2, so the integer length is
            ' 6 - 2 - 1 = 3. With (5, 1) the fraction is too long and the result is False.
            intIntegerLen = strVal.Length() - intDeciLen - 1
        Else
            '小数点がなかったとき
            intDeciLen = 0
            intIntegerLen = strVal.Length()
        End If

        If intIntegerLen <= intInteger And intDeciLen <= intDecimal Then
            blnRet = True
        End If

        Return blnRet
    End Function

    '--Add shipdate 20180523.start
    Public Function GetShipDateForCheckRef(ByVal intLineNoIN As Integer, ByVal cDB As ADODB.Connection) As String
        Dim strSql As String = ""
        Dim rs As ADODB.Recordset = Nothing
        Dim blnFlg As Boolean = False
        Dim strDate As String = ""

        Try

            ' Reads the ship date value stored for line intLineNoIN by this workstation. It joins
            ' tmpImportDataT to StructureKE1T to find the field whose FieldNameCH is ShipDateCH.
            ' Only the first row is used. With no row or a failed recordset, the result is an
            ' empty string, which CheckReferenceNo treats as having no ship date filter for
            ' ShipmentT.
            strSql = "SELECT tmpImp.FieldValueVC "
            strSql &= "FROM tmpImportDataT tmpImp INNER JOIN StructureKE1T ke1 on tmpImp.StructureKE1ID = ke1.StructureKE1ID "
            strSql &= "WHERE tmpImp.LineNoIN = ^^" & intLineNoIN & "^^ AND tmpImp.LogNameCH = ^^" & WSIDCH & "^^"
            strSql &= "AND ke1.FieldNameCH = ^^ShipDateCH^^"
            strSql = DBCONN.gCheckSQL(strSql)

            If DBCONN.gADOMakeRecordset(cDB, rs, strSql) = True Then
                With rs
                    If Not (.BOF And .EOF) Then
                        .MoveFirst()
                        strDate = DBCONN.gCheckNull(.Fields("FieldValueVC"))
                    End If
                    .Close()
                End With
            End If
        Catch ex As Exception
            ' Failures are rethrown as a new Exception with the original message, so callers never
            ' receive a partial date.
            Throw New Exception(ex.Message)
        End Try

        Return strDate

    End Function
    '--Add shipdate 20180523. end
End Class

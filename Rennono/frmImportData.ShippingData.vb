' Validates the staged import rows for each input line through clsErrChk and writes each line into
' temporary shipment, package and detail tables. SetTmpShippingData first loads some reference
' data once: currency codes, the shipper's settings, zip codes and country codes. It then walks
' line numbers 1 to totalStep and fills the shared mobjShipment, mobjPackage and mobjDetail
' objects field by field, and after each line it runs the error SQL that the checks built up. A
' line whose reference number and ship date match an earlier line is merged into that shipment,
' into its package with the same number, and into that package's detail with the same item by
' adding quantities. The order in which field rows are read matters, because several checks take
' values set by earlier fields of the same line.
Imports ADODB
Imports YSHIPDB_Common
Partial Public Class frmImportData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects the file's values to be staged already in tmpImportDataT under this workstation's
    ''' LogNameCH, numbered by LineNoIN from 1. It advances pbProgress by up to 7500 in total, and
    ''' it logs and rethrows any exception raised while processing lines.
    ''' </summary>
    Public Sub SetTmpShippingData()

        Dim strSQL As String
        Dim strComment As String = ""
        Dim SQLQuery As String = ""
        Dim strErr As String = ""
        ' DbSelect fills this as rows by columns: arrDates(r, c) is column c of result row r, in
        ' the order of the SELECT list.
        Dim arrDates(,) As String = New String(-1, -1) {}
        ' Row count of the last DbSelect, used as the bound of the loops over arrDates.
        Dim lngTotal As Integer = 0
        Dim lngPage As Integer = 0
        Dim oQueryErr As String = ""

        Dim YSHIPDB As New YSHIPDB(True)
        Dim strAdvanceNotice As String = ""
        Dim strConsigneeEmail As String = ""
        ' Holds the StructureKE1ID of the AdvanceNoticeCH field so the later e-mail check can
        ' refer to it. Like strAdvanceNotice, it is declared outside the line loop, so it keeps
        ' its value into the next line until another AdvanceNoticeCH row replaces it.
        Dim strFLG As String = ""
        Dim rs As Recordset
        Dim currList As List(Of String)
        Dim withPackageName As Boolean
        Dim defaultCurrency As String = ""
        Dim defaultWeightUnit As String = ""
        Dim zipcodeList As List(Of String)
        Dim countryCodeList As List(Of String)
        Dim detailCheckList As New List(Of String)
        Dim shipmentCheckList As New List(Of String)
        ' These match flags serve the package and item searches below, and each search that finds
        ' rows sets them again.
        Dim shipFlg As Boolean = False
        Dim detailFlg As Boolean = False
        Dim packageFlg As Boolean = False
        Dim shipDate As String = ""

        Dim strFieldValue As String = ""
        Dim itemValue As Short
        ' The last DetailLine number given out, reset to 1 when a new shipment is inserted and
        ' raised by one for each further detail row.
        Dim detailLine As Integer = 0
        ' The gross weight is held here until the VolumeWeightFL field arrives, because
        ' CheckWeight validates both weights together.
        Dim strGrossWeight As String = ""
        Dim strGrossWeightLine As String = ""
        Dim totalStep As Integer
        totalStep = intInputFileLineCount - nudStartLine.Value + 1

        ' A single local connection, YSHIPDB.cDB, is shared by every query, insert and check
        ' below.
        YSHIPDB.ConnectLocalDB()
        rs = Nothing
        'Add Check CurrencyCode
        currList = New List(Of String)
        strSQL = "SELECT CurrencyCode from CurrencyT Order By CurrencyCode"
        ' rs is reused for every lookup, and each block closes it before the next query assigns it
        ' again.
        If DBCONN.gADOMakeRecordset(YSHIPDB.cDB, rs, strSQL) Then
            With rs
                ' When BOF and EOF are both true the query returned no rows, and the list stays
                ' empty.
                If Not (.BOF And .EOF) Then
                    .MoveFirst()
                    While Not .EOF
                        currList.Add(DBCONN.gCheckNull(.Fields("CurrencyCode")))
                        .MoveNext()
                    End While
                End If
                .Close()
            End With
        End If
        'Get Package ID Required
        withPackageName = False
        ' Quotes in the shipper ID are doubled so the value stays inside the SQL string literal.
        strSQL = "SELECT * FROM ShipperT WHERE ShipperID = '" & Replace(clsSystemYSHIP.ShipperID, "'", "''") & "'"
        If DBCONN.gADOMakeRecordset(YSHIPDB.cDB, rs, strSQL) Then
            With rs
                If Not (.BOF And .EOF) Then
                    .MoveFirst()
                    ' A PackageIDCH of "1" turns withPackageName on for CheckPackage. Any other
                    ' value, or no shipper row at all, leaves it False.
                    If DBCONN.gCheckNull(.Fields("PackageIDCH")) = "1" Then
                        withPackageName = True
                    End If
                    ' The shipper's default currency and weight unit are passed to CheckCurrency
                    ' and CheckWeightUnit. They stay empty if no shipper row is found.
                    defaultCurrency = DBCONN.gCheckNull(.Fields("DefaultCurrencyCH"))
                    defaultWeightUnit = DBCONN.gCheckNull(.Fields("DefaultWeightUnitCH"))
                End If
                .Close()
            End With
        End If
        'Get Zipcode check list
        zipcodeList = New List(Of String)
        strSQL = "SELECT ZipCode FROM ZipCodeT"
        If DBCONN.gADOMakeRecordset(YSHIPDB.cDB, rs, strSQL) Then
            With rs
                If Not (.BOF And .EOF) Then
                    .MoveFirst()
                    While Not .EOF
                        zipcodeList.Add(DBCONN.gCheckNull(.Fields("ZipCode")))
                        .MoveNext()
                    End While
                End If
                .Close()
            End With
        End If

        'Get CountryCode check list
        countryCodeList = New List(Of String)
        strSQL = "SELECT CountryCode FROM CountryT"
        If DBCONN.gADOMakeRecordset(YSHIPDB.cDB, rs, strSQL) Then
            With rs
                If Not (.BOF And .EOF) Then
                    .MoveFirst()
                    While Not .EOF
                        countryCodeList.Add(DBCONN.gCheckNull(.Fields("CountryCode")))
                        .MoveNext()
                    End While
                End If
                .Close()
            End With
        End If

        Try
            ' The line numbers queried run from 1 to totalStep, whatever value nudStartLine holds.
            For intPorcess As Integer = 1 To totalStep
                ' Each line adds 7500 / totalStep, converted to the Integer Value. With 3 lines
                ' each step adds 2500. With 7 lines about 1071.4 becomes 1071, so the total can
                ' end a little short of 7500.
                pbProgress.Value += 7500 / totalStep
                ' Lets the form repaint the progress bar and handle events during a long import.
                Application.DoEvents()

                rs = Nothing
                ' Returns every staged field of this line with its field name. Rows are sorted by
                ' ImportOrderIN descending, then by FieldOrderCH as a number. The Select Case
                ' below depends on this order: ReferenceNumberCH should come before the fields
                ' whose checks take mobjShipment.ReferenceNumber, GrossWeightFL before
                ' VolumeWeightFL, AdvanceNoticeCH before ConsigneeEmailCH and NotifyTypeCH, and
                ' PaymentTermCH before Remarks2CH.
                strSQL = "SELECT tmpImp.FieldValueVC, ke1.FieldNameCH, tmpImp.StructureKE1ID, "
                ' This correlated subquery attaches the line's own reference number to every row,
                ' so the ship date check can name it even when the ship date row is read before
                ' ReferenceNumberCH.
                strSQL &= " (select Top 1 FieldValueVC "
                strSQL &= "  FROM tmpImportDataT tmpImp2 INNER JOIN StructureKE1T ke12 on tmpImp2.StructureKE1ID = ke12.StructureKE1ID  "
                strSQL &= "  LEFT join ImportOrderT ord on ke12.FieldNameCH = ord.FieldNameCH  "
                strSQL &= "  WHERE LineNoIN = '" & intPorcess & "' AND LogNameCH = '" & Replace(clsSystemYSHIP.WSIDCH, "'", "''") & "' And ke12.FieldNameCH='ReferenceNumberCH') AS ReferenceNumberCH "
                strSQL &= "FROM tmpImportDataT tmpImp INNER JOIN StructureKE1T ke1 on tmpImp.StructureKE1ID = ke1.StructureKE1ID "
                strSQL &= "LEFT join ImportOrderT ord on ke1.FieldNameCH = ord.FieldNameCH "
                strSQL &= "WHERE LineNoIN = '" & intPorcess & "' AND LogNameCH = '" & Replace(clsSystemYSHIP.WSIDCH, "'", "''") & "'"
                ' FieldOrderCH is converted to int so that 10 sorts after 9 rather than after 1.
                ' Fields without an ImportOrderT row get a null ImportOrderIN, which SQL Server
                ' places last in a descending sort.
                strSQL &= " Order By ord.ImportOrderIN desc, Convert(int,FieldOrderCH)"
                If DBCONN.gADOMakeRecordset(YSHIPDB.cDB, rs, strSQL) Then
                    With rs
                        If Not (.BOF And .EOF) Then
                            .MoveFirst()
                            ' Each row is one field of the line. The checks receive strErr and add
                            ' to it, and it is run as SQL only after the whole line is read.
                            While Not .EOF

                                'Change Rule, NOT CHECK FOR HEADER, only detail, Input as it is the data
                                Select Case DBCONN.gCheckNull(.Fields("FieldNameCH"))
                                    Case "ReferenceNumberCH"
                                        ' Values are upper-cased before they are checked and
                                        ' stored. ConsigneeEmailCH is the only field read without
                                        ' ToUpper.
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        ' The ship date given to the reference check is the date
                                        ' picker's value converted from the system date format to
                                        ' yyyyMMdd when the picker is filled. Otherwise it is
                                        ' whatever mobjShipment.ShipDate holds at this point.
                                        If Trim(dtpShippingDate.Text) = String.Empty Then
                                            shipDate = mobjShipment.ShipDate
                                        Else
                                            shipDate = comFun.convertDateString(dtpShippingDate.Text, clsSystemYSHIP.DateFormat, "yyyyMMdd")
                                        End If

                                        ' CheckReferenceNo also gets the connection and that ship
                                        ' date. The upper-cased value then becomes the reference
                                        ' that every later check on this line is given.
                                        clsErrChk.CheckReferenceNo(strFieldValue, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")), strErr, YSHIPDB.cDB, shipDate)
                                        mobjShipment.ReferenceNumber = strFieldValue
                                    Case "ShipDateCH"
                                        ' A filled date picker overrides the file's ship date on
                                        ' every line, and the file value is then neither read nor
                                        ' checked.
                                        If Trim(dtpShippingDate.Text) = String.Empty Then
                                            strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                            ' This uses the subquery's ReferenceNumberCH rather
                                            ' than mobjShipment.ReferenceNumber, which may still
                                            ' hold the previous line's value if this row sorts
                                            ' first.
                                            clsErrChk.CheckDate(strFieldValue, DBCONN.gCheckNull(.Fields("ReferenceNumberCH")), intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                                strErr)
                                            mobjShipment.ShipDate = strFieldValue
                                        Else
                                            mobjShipment.ShipDate = comFun.convertDateString(dtpShippingDate.Text, clsSystemYSHIP.DateFormat, "yyyyMMdd")
                                        End If
                                    Case "ShipmentTypeCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        ' From here on each check gets the current reference
                                        ' number and ship date, along with the input line number
                                        ' and the field's StructureKE1ID.
                                        clsErrChk.CheckShipmentType(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")), strErr, mobjShipment.ShipDate)
                                        mobjShipment.ShipmentType = strFieldValue
                                    Case "HandlingTypeCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckHandlingType(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")), strErr, mobjShipment.ShipDate)
                                        mobjShipment.HandlingType = strFieldValue

                                    Case "ConsigneeNameCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckConsigneeName(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")), strErr, mobjShipment.ShipDate)
                                        mobjShipment.ConsigneeName = strFieldValue
                                    Case "ConsigneeAddress1CH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckConsigneeAdd("SHIP TO ADDRESS1", strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjShipment.ConsigneeAddress1 = strFieldValue
                                    Case "ConsigneeAddress2CH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckConsigneeAdd("SHIP TO ADDRESS2", strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjShipment.ConsigneeAddress2 = strFieldValue
                                    Case "ConsigneeAddress3CH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckConsigneeAdd("SHIP TO ADDRESS3", strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjShipment.ConsigneeAddress3 = strFieldValue
                                    Case "ConsigneeAddress4CH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckConsigneeAdd("SHIP TO ADDRESS4", strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjShipment.ConsigneeAddress4 = strFieldValue
                                    Case "ConsigneePhoneCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckConsigneePhone(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjShipment.ConsigneePhone = strFieldValue
                                    Case "ConsigneePostalCodeCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        ' The postal code check is given the connection and
                                        ' zipcodeList, which was loaded before the loop.
                                        clsErrChk.CheckConsigneePostalCode(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, YSHIPDB.cDB, zipcodeList, mobjShipment.ShipDate)
                                        mobjShipment.ConsigneePostalCode = strFieldValue
                                    Case "ConsigneeKanaNameCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        ' ChrW(12288) is the full-width ideographic space, and it
                                        ' is turned into an ordinary space before the kana name is
                                        ' checked.
                                        strFieldValue = strFieldValue.Replace(ChrW(12288), " ")
                                        clsErrChk.CheckConsigneeKanaName(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjShipment.ConsigneeKanaName = strFieldValue
                                    Case "WeightUnitCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckWeightUnit(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate, defaultWeightUnit)
                                        mobjShipment.WeightUnit = strFieldValue
                                    Case "InvoiceCurrencyCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        ' The currency is checked against the CurrencyT list and
                                        ' the shipper's default currency.
                                        clsErrChk.CheckCurrency(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, currList, mobjShipment.ShipDate, defaultCurrency)
                                        mobjShipment.InvoiceCurrency = strFieldValue
                                    Case "PaymentTermCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckPayTerm(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjShipment.PaymentTerm = strFieldValue
                                    Case "AdvanceNoticeCH"
                                        ' The notice is kept in strAdvanceNotice, with its
                                        ' StructureKE1ID in strFLG, so the ConsigneeEmailCH check
                                        ' later on the same line can judge the e-mail against the
                                        ' notice setting.
                                        strAdvanceNotice = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        strFLG = DBCONN.gCheckNull(.Fields("StructureKE1ID"))
                                        clsErrChk.CheckAdvanceNotice(strAdvanceNotice, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                         strErr, mobjShipment.ShipDate)
                                        mobjShipment.AdvanceNotice = strAdvanceNotice
                                    Case "ConsigneeEmailCH"
                                        strConsigneeEmail = DBCONN.gCheckNull(.Fields("FieldValueVC"))
                                        ' strAdvanceNotice is passed in and written back to the
                                        ' shipment after the call, so the shipment keeps whatever
                                        ' value it holds once CheckConsigneeEmail returns.
                                        clsErrChk.CheckConsigneeEmail(strConsigneeEmail, strAdvanceNotice, strFLG, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")), strErr, mobjShipment.ShipDate)
                                        mobjShipment.AdvanceNotice = strAdvanceNotice
                                        mobjShipment.ConsigneeEmail = strConsigneeEmail
                                    Case "NotifyTypeCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        ' NotifyType is checked against the e-mail that was read
                                        ' earlier and held in strConsigneeEmail.
                                        clsErrChk.CheckNotifyType(strFieldValue, strConsigneeEmail, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjShipment.NotifyType = strFieldValue
                                    Case "DeliveryTimeCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckDeliveryTime(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjShipment.DeliveryTime = strFieldValue

                                    Case "Remarks1CH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckRemarks("REMARK1", strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjShipment.Remarks1 = strFieldValue
                                    Case "Remarks2CH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        ' Remarks2 is checked together with the payment term, so
                                        ' PaymentTermCH has to be read earlier on the line.
                                        clsErrChk.CheckRemarks2("REMARK2", strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate, mobjShipment.PaymentTerm)
                                        mobjShipment.Remarks2 = strFieldValue
                                    Case "PackageNumberCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        ' withPackageName, taken from the shipper settings, goes
                                        ' to the package check along with the connection.
                                        clsErrChk.CheckPackage(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, YSHIPDB.cDB, withPackageName, mobjShipment.ShipDate)
                                        ' Package and tracking values go to mobjPackage and item
                                        ' values go to mobjDetail. The fields above go to
                                        ' mobjShipment.
                                        mobjPackage.PackageNumber = strFieldValue
                                    Case "TrackingNumberCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckTrackingNumber(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjPackage.TrackingNumber = strFieldValue

                                    Case "GrossWeightFL"
                                        ' The value is only held here. It reaches mobjPackage when
                                        ' VolumeWeightFL is processed.
                                        strGrossWeight = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        strGrossWeightLine = DBCONN.gCheckNull(.Fields("StructureKE1ID"))
                                    Case "VolumeWeightFL"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        ' Both weights and the gross weight's StructureKE1ID are
                                        ' passed, so CheckWeight can report an error against
                                        ' either field.
                                        clsErrChk.CheckWeight(strGrossWeight, strGrossWeightLine, strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjPackage.StrGrossWeight = strGrossWeight
                                        mobjPackage.StrVolumeWeight = strFieldValue
                                    Case "HandlingChargeFL"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckHandlingCharge(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjPackage.StrHandlingCharge = strFieldValue
                                    Case "ItemCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckItem(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjDetail.Item = strFieldValue
                                    Case "ItemNameCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckItemName(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjDetail.ItemName = strFieldValue
                                    Case "CountryOfOriginCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        ' The origin is checked against countryCodeList, which was
                                        ' loaded before the loop.
                                        clsErrChk.CheckOrigin(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, YSHIPDB.cDB, countryCodeList, mobjShipment.ShipDate)
                                        mobjDetail.CountryOfOrigin = strFieldValue
                                    Case "QuantityShippedIN"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckPCS(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        ' The check logs a value it rejects and turns it into "0",
                                        ' and cuts a fraction off, so CShort gets at most four
                                        ' digits.
                                        mobjDetail.QuantityShipped = CShort(strFieldValue)
                                    Case "UnitOfMeasureCH"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckUnitOfMeasure(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        mobjDetail.UnitOfMeasure = strFieldValue
                                    Case "UnitPriceFL"
                                        strFieldValue = DBCONN.gCheckNull(.Fields("FieldValueVC")).ToUpper()
                                        clsErrChk.CheckItemValue(strFieldValue, mobjShipment.ReferenceNumber, intPorcess, DBCONN.gCheckNull(.Fields("StructureKE1ID")),
                                        strErr, mobjShipment.ShipDate)
                                        ' As above, an empty or non-numeric value comes back as
                                        ' "0".
                                        mobjDetail.UnitPrice = CDbl(strFieldValue)
                                End Select
                                .MoveNext()
                            End While
                        End If
                        .Close()
                    End With
                End If

                ' Once every field of the line is checked, the accumulated error SQL goes through
                ' gCheckSQL and runs as one batch. strErr is then cleared so the next line starts
                ' empty.
                strErr = DBCONN.gCheckSQL(strErr)
                If strErr <> "" Then
                    YSHIPDB.cDB.Execute(strErr)
                    strErr = ""
                End If

                'insert data
                If shipmentCheckList.Contains(mobjShipment.ReferenceNumber & mobjShipment.ShipDate) = False Then
                    shipmentCheckList.Add(mobjShipment.ReferenceNumber & mobjShipment.ShipDate)
                    mobjShipment.ShipperID = clsSystemYSHIP.ShipperID
                    mobjShipment.ADOConnection = YSHIPDB.cDB
                    ' The shipment is inserted first because its ShipmentID is then copied to the
                    ' package and detail. The package insert in turn supplies the PackageID for
                    ' the detail.
                    mobjShipment.InsertTmpRecord()

                    mobjPackage.ADOConnection = YSHIPDB.cDB
                    mobjPackage.LineNoIN = intPorcess
                    mobjPackage.ShipmentID = mobjShipment.ShipmentID
                    mobjPackage.InsertTmpRecord()
                    mobjDetail.ADOConnection = YSHIPDB.cDB
                    mobjDetail.ShipmentID = mobjShipment.ShipmentID
                    mobjDetail.PackageID = mobjPackage.PackageID
                    mobjDetail.DetailLine = 1
                    mobjDetail.LineNoIN = intPorcess
                    mobjDetail.InsertTmpRecord()
                    ' A new shipment restarts its detail numbering at 1.
                    detailLine = 1
                Else
                    ' For a repeat of a known shipment, this fetches its packages with the newest
                    ' PackageID first. Column 0 is the package number, column 1 the ShipmentID and
                    ' column 2 the PackageID.
                    SQLQuery = "Select PackageNumberCH, ShipmentID, PackageID FROM tmpPackageT WHERE ShipmentID = "

                    SQLQuery &= "(SELECT Top 1 ShipmentID FROM tmpShipmentT WHERE ReferenceNumberCH = '" & Replace(mobjShipment.ReferenceNumber, "'", "''")
                    SQLQuery &= "' And LogNameCH = '" & Replace(clsSystemYSHIP.WSIDCH, "'", "''") & "' And ShipDateCH = '" & Replace(mobjShipment.ShipDate, "'", "''") & "')"
                    SQLQuery &= " Order By PackageID DESC"
                    arrDates = YSHIPDB.DbSelect(SQLQuery, lngTotal, lngPage, oQueryErr)
                    ' Every row carries the same ShipmentID, so the first row's value serves both
                    ' the package and the detail.
                    mobjPackage.ShipmentID = arrDates(0, 1)
                    mobjDetail.ShipmentID = arrDates(0, 1)

                    ' Looks for a package with this line's package number. packageFlg ends True,
                    ' with the matching PackageID set on the detail, or False after the last row
                    ' that does not match.
                    For intCounter As Integer = 0 To lngTotal - 1

                        If mobjPackage.PackageNumber = Trim(arrDates(intCounter, 0)) Then

                            packageFlg = True
                            mobjDetail.PackageID = arrDates(intCounter, 2)
                            Exit For
                        Else
                            packageFlg = False
                        End If
                    Next

                    If packageFlg Then
                        ' The ^^ marks stand around the values, and the statement passes through
                        ' gCheckSQL before it runs, as the error SQL does. Column 0 is the item,
                        ' column 1 the quantity and column 2 the DetailID.
                        SQLQuery = "SELECT ItemCH, QuantityShippedIN ,DetailID FROM tmpDetailT WHERE ShipmentID = ^^" & mobjDetail.ShipmentID & "^^ And PackageID = ^^" & mobjDetail.PackageID & "^^"
                        SQLQuery = DBCONN.gCheckSQL(SQLQuery)
                        arrDates = YSHIPDB.DbSelect(SQLQuery, lngTotal, lngPage, oQueryErr)

                        For intCounter As Integer = 0 To lngTotal - 1

                            ' For the same package and item, the new quantity is added to the
                            ' stored one instead of adding a row. For example, a stored 5 and this
                            ' line's 3 gives an update to 8. itemValue is a Short, so a sum above
                            ' 32767 raises an overflow exception, which the Catch logs and
                            ' rethrows.
                            If mobjDetail.Item = Trim(arrDates(intCounter, 0)) Then
                                detailFlg = True
                                itemValue = DBCONN.gCheckNullNumeric(Trim(arrDates(intCounter, 1)))
                                itemValue = itemValue + mobjDetail.QuantityShipped
                                SQLQuery = "UPDATE tmpDetailT SET QuantityShippedIN = ^^" & itemValue & "^^ WHERE DetailID = ^^" & Trim(arrDates(intCounter, 2)) & "^^"
                                SQLQuery = DBCONN.gCheckSQL(SQLQuery)
                                YSHIPDB.cDB.Execute(SQLQuery)
                                Exit For

                            Else
                                detailFlg = False
                            End If

                        Next

                        ' With no matching item in this package, a new detail is added with the
                        ' next DetailLine. Its ShipmentID and PackageID were already set above.
                        If detailFlg = False Then
                            mobjDetail.ADOConnection = YSHIPDB.cDB
                            detailLine = detailLine + 1
                            mobjDetail.DetailLine = detailLine
                            mobjDetail.LineNoIN = intPorcess

                            mobjDetail.InsertTmpRecord()

                        End If
                    Else
                        ' With no package of this number yet, a new package is inserted under the
                        ' existing shipment, whose ShipmentID was set above, along with a detail
                        ' for it. That detail continues the shipment's DetailLine count.
                        mobjPackage.ADOConnection = YSHIPDB.cDB
                        mobjPackage.LineNoIN = intPorcess
                        mobjPackage.InsertTmpRecord()
                        mobjDetail.ADOConnection = YSHIPDB.cDB
                        mobjDetail.PackageID = mobjPackage.PackageID
                        detailLine = detailLine + 1
                        mobjDetail.DetailLine = detailLine
                        mobjDetail.LineNoIN = intPorcess
                        mobjDetail.InsertTmpRecord()
                    End If

                End If
            Next



        Catch ex As Exception
            ' Logs the message and stack trace with the workstation ID, then throws a new
            ' exception carrying only the message. Callers see the text but not the original
            ' exception type or trace.
            Call basStandard.WriteErrorLog("frmImportData", "SetTmpShippingData",
            0, DBCONN.gCheckNull(ex.Message), DBCONN.gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strComment, YSHIPDB)
            Throw New Exception(ex.Message)
        End Try

        ' Reached only when the loop finishes without an exception, because the Catch always
        ' rethrows.
        If Not YSHIPDB Is Nothing Then
            YSHIPDB.Disconnect()
        End If
        YSHIPDB = Nothing
    End Sub


End Class

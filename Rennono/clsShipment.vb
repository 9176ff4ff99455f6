' Maps one shipment row onto private fields with pass-through properties, and moves it between
' those fields and the ShipmentT table, or its staging copy tmpShipmentT, over an ADODB connection
' that the caller supplies through ADOConnection. A caller sets properties and then calls one of
' the public database methods. InsertRecord first checks for a duplicate through SelectCode;
' UpdateRecord and DeleteRecord first check that the row exists through SelectID. The outcome is
' left in the IsFound and IsSaved flags for the caller to read. Most values become "?"
' placeholders: BindValue collects them in order, and ExecuteCommand binds them as wide-string
' parameters. Database errors are written with WriteErrorLog and rethrown as a new Exception,
' while not-found cases show a message box instead.
Imports System.Collections.Generic
Imports YSHIPDB_Common.DBCONN
Imports ADODB

''' <summary>
''' Holds a single shipment between calls, so it is stateful: the ShipmentID and flags left by one
''' method decide which row, and which branch, the next method uses.
''' </summary>
Class clsShipment
    Private mstrEntryMode As String
    Private mlngShipmentID As Integer
    ''' <summary>
    ''' InsertRecord inserts this caller-supplied value and then overwrites ShipmentCH in the
    ''' database with a generated code. The field itself keeps the value it had before the insert
    ''' until SelectRecord reloads the row.
    ''' </summary>
    Private mstrShipment As String
    ''' <summary>
    ''' One of the five columns SelectCode matches on to detect a duplicate. It is also the main
    ''' filter InsertTmpRecord uses to find its staging row, and it is copied into
    ''' ShipmentDeleteLogT by DeleteRecord.
    ''' </summary>
    Private mstrReferenceNumber As String
    ''' <summary>
    ''' Kept as a string with no format check in this class. It is part of the SelectCode duplicate
    ''' key, and InsertTmpRecord adds it to its lookup only when it is not empty.
    ''' </summary>
    Private mstrShipDate As String
    ''' <summary>
    ''' Pasted as integer text into the SelectCode WHERE clause and the InsertRecord VALUES list,
    ''' and bound as a parameter by InsertTmpRecord.
    ''' </summary>
    Private mlngBranchID As Integer
    Private mlngShipperID As Integer
    Private mlngMiscShipperID As Integer
    Private mstrShipmentType As String
    Private mstrHandlingType As String
    Private mstrDestinationCountry As String
    Private mstrDestinationOffice As String
    ''' <summary>
    ''' MiscShipper and Shipper both belong to the SelectCode duplicate key and are compared with
    ''' "=". A value of Nothing is bound as an empty string, so it matches stored empty strings but
    ''' not NULL columns.
    ''' </summary>
    Private mstrMiscShipper As String
    Private mstrShipper As String
    Private mstrShipperName As String
    Private mstrShipperAddress1 As String
    Private mstrShipperAddress2 As String
    Private mstrShipperAddress3 As String
    Private mstrShipperAddress4 As String
    Private mstrShipperPhone As String
    Private mstrShipperPostalCode As String
    Private mstrShipperEmail As String
    Private mstrConsigneeName As String
    Private mstrConsigneeAddress1 As String
    Private mstrConsigneeAddress2 As String
    Private mstrConsigneeAddress3 As String
    Private mstrConsigneeAddress4 As String
    Private mstrConsigneePhone As String
    Private mstrConsigneePostalCode As String
    Private mstrConsigneeKanaName As String
    Private mstrBillToName As String
    Private mstrBillToAddress1 As String
    Private mstrBillToAddress2 As String
    Private mstrBillToAddress3 As String
    Private mstrBillToAddress4 As String
    Private mstrBillToPhone As String
    Private mstrBillToPostalCode As String
    ''' <summary>
    ''' Integer written unquoted by InsertRecord and bound by InsertTmpRecord. SelectRecord reads it
    ''' with gCheckNullNumeric.
    ''' </summary>
    Private mlngHAWBID As Integer
    Private mstrInvoiceCurrency As String
    Private mstrFreightCurrency As String
    Private mstrWeightUnit As String
    ''' <summary>
    ''' The duty and charge amounts are concatenated into InsertRecord's SQL as text through Visual
    ''' Basic string conversion, but bound as parameters in InsertTmpRecord.
    ''' </summary>
    Private mdblDuty As Double
    Private mdblPrepaidDuty As Double
    Private mdblInsurance As Double
    Private mdblPickup As Double
    Private mdblOtherCharge As Double
    Private mstrCustomsClearanceDate As String
    Private mstrPaymentTerm As String
    Private mstrAdvanceNotice As String
    Private mstrConsigneeEmail As String
    Private mstrEmail1 As String
    Private mstrEmail2 As String
    Private mstrNotifyType As String
    Private mstrDeliveryDate As String
    Private mstrDeliveryTime As String
    Private mstrSpecialInformation As String
    Private mstrRemarks1 As String
    Private mstrRemarks2 As String
    Private mstrCoolType As String
    Private mstrKT_LabelType As String
    Private mstrKT_ServiceType As String
    Private mstrService As String
    Private mstrInvoiceNumberSHP As String
    Private mstrInvoiceNumberJPN As String
    Private mstrClosedTime As String
    ''' <summary>
    ''' Bound as a parameter in both insert methods, unlike the other Double fields in InsertRecord,
    ''' so it reaches the provider as a wide string that the database must convert.
    ''' </summary>
    Private mdblDutyJP As Double
    ''' <summary>
    ''' Filled by SelectRecord from LogNameCH. The insert and staging-update methods write
    ''' clsSystemYSHIP.WSIDCH into that column, not this field.
    ''' </summary>
    Private mstrLogName As String
    ''' <summary>
    ''' Sent as LastUpdateDT by InsertRecord and UpdateRecord. SelectRecord does not load it, so the
    ''' caller sets it before each of those writes.
    ''' </summary>
    Private mdtLastUpdate As Date
    Private mobjADOConnection As ADODB.Connection
    ''' <summary>
    ''' True only after a write method completes its statements; every write method except
    ''' UpdateTmpRecord resets it to False at its start.
    ''' </summary>
    Private mblnIsSaved As Boolean
    ''' <summary>
    ''' Set by SelectID, SelectCode and SelectRecord. The write methods act on it right after
    ''' calling those lookups.
    ''' </summary>
    Private mblnIsFound As Boolean

    Public Property EntryMode() As String
        Get
            Return mstrEntryMode
        End Get
        Set(ByVal Value As String)
            mstrEntryMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Write-only, so callers cannot read the connection back from the object. It must be set
    ''' before calling any method that touches the database.
    ''' </summary>
    Public WriteOnly Property ADOConnection() As ADODB.Connection
        Set(ByVal Value As ADODB.Connection)
            mobjADOConnection = Value
        End Set
    End Property

    ''' <summary>
    ''' Read after InsertRecord, UpdateRecord, DeleteRecord or InsertTmpRecord. When a duplicate or
    ''' a missing row stops the work, it stays False and no exception is raised.
    ''' </summary>
    Public ReadOnly Property IsSaved() As Boolean
        Get
            Return mblnIsSaved
        End Get
    End Property

    ''' <summary>
    ''' After InsertRecord this means a duplicate was found. After UpdateRecord, DeleteRecord or
    ''' SelectRecord it means the ShipmentID row exists.
    ''' </summary>
    Public ReadOnly Property IsFound() As Boolean
        Get
            Return mblnIsFound
        End Get
    End Property

    ''' <summary>
    ''' Set this before SelectRecord, UpdateRecord or DeleteRecord to choose the row. The lookups
    ''' and inserts can overwrite it.
    ''' </summary>
    Public Property ShipmentID() As Integer
        Get
            Return mlngShipmentID
        End Get
        Set(ByVal Value As Integer)
            mlngShipmentID = Value
        End Set
    End Property

    ''' <summary>
    ''' After InsertRecord, the database holds the generated shipment code while this property still
    ''' returns the earlier value; call SelectRecord to get the stored code.
    ''' </summary>
    Public Property Shipment() As String
        Get
            Return mstrShipment
        End Get
        Set(ByVal Value As String)
            mstrShipment = Value
        End Set
    End Property

    Public Property ReferenceNumber() As String
        Get
            Return mstrReferenceNumber
        End Get
        Set(ByVal Value As String)
            mstrReferenceNumber = Value
        End Set
    End Property

    Public Property BranchID() As Integer
        Get
            Return mlngBranchID
        End Get
        Set(ByVal Value As Integer)
            mlngBranchID = Value
        End Set
    End Property

    Public Property ShipperID() As Integer
        Get
            Return mlngShipperID
        End Get
        Set(ByVal Value As Integer)
            mlngShipperID = Value
        End Set
    End Property

    Public Property MiscShipperID() As Integer
        Get
            Return mlngMiscShipperID
        End Get
        Set(ByVal Value As Integer)
            mlngMiscShipperID = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain text with no parsing here. An empty value turns off the ship-date filter in
    ''' InsertTmpRecord's read-back query.
    ''' </summary>
    Public Property ShipDate() As String
        Get
            Return mstrShipDate
        End Get
        Set(ByVal Value As String)
            mstrShipDate = Value
        End Set
    End Property

    Public Property ShipmentType() As String
        Get
            Return mstrShipmentType
        End Get
        Set(ByVal Value As String)
            mstrShipmentType = Value
        End Set
    End Property

    Public Property HandlingType() As String
        Get
            Return mstrHandlingType
        End Get
        Set(ByVal Value As String)
            mstrHandlingType = Value
        End Set
    End Property

    Public Property DestinationCountry() As String
        Get
            Return mstrDestinationCountry
        End Get
        Set(ByVal Value As String)
            mstrDestinationCountry = Value
        End Set
    End Property

    Public Property DestinationOffice() As String
        Get
            Return mstrDestinationOffice
        End Get
        Set(ByVal Value As String)
            mstrDestinationOffice = Value
        End Set
    End Property

    Public Property MiscShipper() As String
        Get
            Return mstrMiscShipper
        End Get
        Set(ByVal Value As String)
            mstrMiscShipper = Value
        End Set
    End Property

    Public Property Shipper() As String
        Get
            Return mstrShipper
        End Get
        Set(ByVal Value As String)
            mstrShipper = Value
        End Set
    End Property

    Public Property ShipperName() As String
        Get
            Return mstrShipperName
        End Get
        Set(ByVal Value As String)
            mstrShipperName = Value
        End Set
    End Property

    Public Property ShipperAddress1() As String
        Get
            Return mstrShipperAddress1
        End Get
        Set(ByVal Value As String)
            mstrShipperAddress1 = Value
        End Set
    End Property

    Public Property ShipperAddress2() As String
        Get
            Return mstrShipperAddress2
        End Get
        Set(ByVal Value As String)
            mstrShipperAddress2 = Value
        End Set
    End Property

    Public Property ShipperAddress3() As String
        Get
            Return mstrShipperAddress3
        End Get
        Set(ByVal Value As String)
            mstrShipperAddress3 = Value
        End Set
    End Property

    Public Property ShipperAddress4() As String
        Get
            Return mstrShipperAddress4
        End Get
        Set(ByVal Value As String)
            mstrShipperAddress4 = Value
        End Set
    End Property

    Public Property ShipperPhone() As String
        Get
            Return mstrShipperPhone
        End Get
        Set(ByVal Value As String)
            mstrShipperPhone = Value
        End Set
    End Property

    Public Property ShipperPostalCode() As String
        Get
            Return mstrShipperPostalCode
        End Get
        Set(ByVal Value As String)
            mstrShipperPostalCode = Value
        End Set
    End Property

    Public Property ShipperEmail() As String
        Get
            Return mstrShipperEmail
        End Get
        Set(ByVal Value As String)
            mstrShipperEmail = Value
        End Set
    End Property

    Public Property ConsigneeName() As String
        Get
            Return mstrConsigneeName
        End Get
        Set(ByVal Value As String)
            mstrConsigneeName = Value
        End Set
    End Property

    Public Property ConsigneeAddress1() As String
        Get
            Return mstrConsigneeAddress1
        End Get
        Set(ByVal Value As String)
            mstrConsigneeAddress1 = Value
        End Set
    End Property

    Public Property ConsigneeAddress2() As String
        Get
            Return mstrConsigneeAddress2
        End Get
        Set(ByVal Value As String)
            mstrConsigneeAddress2 = Value
        End Set
    End Property

    Public Property ConsigneeAddress3() As String
        Get
            Return mstrConsigneeAddress3
        End Get
        Set(ByVal Value As String)
            mstrConsigneeAddress3 = Value
        End Set
    End Property

    Public Property ConsigneeAddress4() As String
        Get
            Return mstrConsigneeAddress4
        End Get
        Set(ByVal Value As String)
            mstrConsigneeAddress4 = Value
        End Set
    End Property

    Public Property ConsigneePhone() As String
        Get
            Return mstrConsigneePhone
        End Get
        Set(ByVal Value As String)
            mstrConsigneePhone = Value
        End Set
    End Property

    Public Property ConsigneePostalCode() As String
        Get
            Return mstrConsigneePostalCode
        End Get
        Set(ByVal Value As String)
            mstrConsigneePostalCode = Value
        End Set
    End Property

    Public Property ConsigneeKanaName() As String
        Get
            Return mstrConsigneeKanaName
        End Get
        Set(ByVal Value As String)
            mstrConsigneeKanaName = Value
        End Set
    End Property

    Public Property BillToName() As String
        Get
            Return mstrBillToName
        End Get
        Set(ByVal Value As String)
            mstrBillToName = Value
        End Set
    End Property

    Public Property BillToAddress1() As String
        Get
            Return mstrBillToAddress1
        End Get
        Set(ByVal Value As String)
            mstrBillToAddress1 = Value
        End Set
    End Property

    Public Property BillToAddress2() As String
        Get
            Return mstrBillToAddress2
        End Get
        Set(ByVal Value As String)
            mstrBillToAddress2 = Value
        End Set
    End Property

    Public Property BillToAddress3() As String
        Get
            Return mstrBillToAddress3
        End Get
        Set(ByVal Value As String)
            mstrBillToAddress3 = Value
        End Set
    End Property

    Public Property BillToAddress4() As String
        Get
            Return mstrBillToAddress4
        End Get
        Set(ByVal Value As String)
            mstrBillToAddress4 = Value
        End Set
    End Property

    Public Property BillToPhone() As String
        Get
            Return mstrBillToPhone
        End Get
        Set(ByVal Value As String)
            mstrBillToPhone = Value
        End Set
    End Property

    Public Property BillToPostalCode() As String
        Get
            Return mstrBillToPostalCode
        End Get
        Set(ByVal Value As String)
            mstrBillToPostalCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Integer link kept on the shipment row; it is written and read like the other integer IDs.
    ''' </summary>
    Public Property HAWBID() As Integer
        Get
            Return mlngHAWBID
        End Get
        Set(ByVal Value As Integer)
            mlngHAWBID = Value
        End Set
    End Property

    Public Property InvoiceCurrency() As String
        Get
            Return mstrInvoiceCurrency
        End Get
        Set(ByVal Value As String)
            mstrInvoiceCurrency = Value
        End Set
    End Property

    Public Property FreightCurrency() As String
        Get
            Return mstrFreightCurrency
        End Get
        Set(ByVal Value As String)
            mstrFreightCurrency = Value
        End Set
    End Property

    Public Property WeightUnit() As String
        Get
            Return mstrWeightUnit
        End Get
        Set(ByVal Value As String)
            mstrWeightUnit = Value
        End Set
    End Property

    Public Property Duty() As Double
        Get
            Return mdblDuty
        End Get
        Set(ByVal Value As Double)
            mdblDuty = Value
        End Set
    End Property

    Public Property Insurance() As Double
        Get
            Return mdblInsurance
        End Get
        Set(ByVal Value As Double)
            mdblInsurance = Value
        End Set
    End Property

    Public Property Pickup() As Double
        Get
            Return mdblPickup
        End Get
        Set(ByVal Value As Double)
            mdblPickup = Value
        End Set
    End Property

    Public Property OtherCharge() As Double
        Get
            Return mdblOtherCharge
        End Get
        Set(ByVal Value As Double)
            mdblOtherCharge = Value
        End Set
    End Property

    Public Property PrepaidDuty() As Double
        Get
            Return mdblPrepaidDuty
        End Get
        Set(ByVal Value As Double)
            mdblPrepaidDuty = Value
        End Set
    End Property

    Public Property CustomsClearanceDate() As String
        Get
            Return mstrCustomsClearanceDate
        End Get
        Set(ByVal Value As String)
            mstrCustomsClearanceDate = Value
        End Set
    End Property

    Public Property PaymentTerm() As String
        Get
            Return mstrPaymentTerm
        End Get
        Set(ByVal Value As String)
            mstrPaymentTerm = Value
        End Set
    End Property

    Public Property AdvanceNotice() As String
        Get
            Return mstrAdvanceNotice
        End Get
        Set(ByVal Value As String)
            mstrAdvanceNotice = Value
        End Set
    End Property

    Public Property ConsigneeEmail() As String
        Get
            Return mstrConsigneeEmail
        End Get
        Set(ByVal Value As String)
            mstrConsigneeEmail = Value
        End Set
    End Property

    Public Property Email1() As String
        Get
            Return mstrEmail1
        End Get
        Set(ByVal Value As String)
            mstrEmail1 = Value
        End Set
    End Property

    Public Property Email2() As String
        Get
            Return mstrEmail2
        End Get
        Set(ByVal Value As String)
            mstrEmail2 = Value
        End Set
    End Property

    Public Property NotifyType() As String
        Get
            Return mstrNotifyType
        End Get
        Set(ByVal Value As String)
            mstrNotifyType = Value
        End Set
    End Property

    Public Property DeliveryDate() As String
        Get
            Return mstrDeliveryDate
        End Get
        Set(ByVal Value As String)
            mstrDeliveryDate = Value
        End Set
    End Property

    Public Property DeliveryTime() As String
        Get
            Return mstrDeliveryTime
        End Get
        Set(ByVal Value As String)
            mstrDeliveryTime = Value
        End Set
    End Property

    Public Property SpecialInformation() As String
        Get
            Return mstrSpecialInformation
        End Get
        Set(ByVal Value As String)
            mstrSpecialInformation = Value
        End Set
    End Property

    Public Property Remarks1() As String
        Get
            Return mstrRemarks1
        End Get
        Set(ByVal Value As String)
            mstrRemarks1 = Value
        End Set
    End Property

    Public Property Remarks2() As String
        Get
            Return mstrRemarks2
        End Get
        Set(ByVal Value As String)
            mstrRemarks2 = Value
        End Set
    End Property

    Public Property CoolType() As String
        Get
            Return mstrCoolType
        End Get
        Set(ByVal Value As String)
            mstrCoolType = Value
        End Set
    End Property

    Public Property KT_LabelType() As String
        Get
            Return mstrKT_LabelType
        End Get
        Set(ByVal Value As String)
            mstrKT_LabelType = Value
        End Set
    End Property

    Public Property KT_ServiceType() As String
        Get
            Return mstrKT_ServiceType
        End Get
        Set(ByVal Value As String)
            mstrKT_ServiceType = Value
        End Set
    End Property

    Public Property Service() As String
        Get
            Return mstrService
        End Get
        Set(ByVal Value As String)
            mstrService = Value
        End Set
    End Property

    Public Property InvoiceNumberSHP() As String
        Get
            Return mstrInvoiceNumberSHP
        End Get
        Set(ByVal Value As String)
            mstrInvoiceNumberSHP = Value
        End Set
    End Property

    Public Property InvoiceNumberJPN() As String
        Get
            Return mstrInvoiceNumberJPN
        End Get
        Set(ByVal Value As String)
            mstrInvoiceNumberJPN = Value
        End Set
    End Property

    Public Property ClosedTime() As String
        Get
            Return mstrClosedTime
        End Get
        Set(ByVal Value As String)
            mstrClosedTime = Value
        End Set
    End Property

    Public Property DutyJP() As Double
        Get
            Return mdblDutyJP
        End Get
        Set(ByVal Value As Double)
            mdblDutyJP = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this has no effect on what the write methods store in LogNameCH; they always use
    ''' clsSystemYSHIP.WSIDCH.
    ''' </summary>
    Public Property LogName() As String
        Get
            Return mstrLogName
        End Get
        Set(ByVal Value As String)
            mstrLogName = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set by the caller before InsertRecord or UpdateRecord, because SelectRecord never
    ''' loads it.
    ''' </summary>
    Public Property LastUpdate() As Date
        Get
            Return mdtLastUpdate
        End Get
        Set(ByVal Value As Date)
            mdtLastUpdate = Value
        End Set
    End Property

    '-----------------------------------------------------------------------------
    '   Function/Subroutine  :  Class_Initialize()
    '   Purpose              :  Initialize, Called when class is instantiated.
    '-----------------------------------------------------------------------------
    Private Sub Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Runs the empty initializer, so fields keep Visual Basic defaults: strings start as Nothing,
    ''' numbers as 0 and flags as False. A Nothing string is later bound as an empty parameter of
    ''' size 1.
    ''' </summary>
    Public Sub New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Adds a new ShipmentT row unless SelectCode finds one with the same branch, shipper, misc
    ''' shipper, ship date and reference number. It then reads the new identity and rewrites
    ''' ShipmentCH into a generated code built from that ID. Duplicates and a missing identity
    ''' produce message boxes, while SQL errors are logged and rethrown.
    ''' </summary>
    Public Sub InsertRecord()
        '-----------------------------------------------------------------------------
        '   Function/Subroutine  : InsertRecord()
        '   Purpose              : Insert Record in table
        '-----------------------------------------------------------------------------
        Dim rsTemp As ADODB.Recordset   ' ADODB Recordset
        Dim strCommand As String        ' SQL command
        ' Receives one value for each "?" that BindValue writes, in the same order. Values pasted
        ' directly into the SQL do not appear in this list.
        Dim lstValues As New List(Of Object)
        mblnIsFound = False
        ' Both flags are cleared first so that stale results from an earlier call cannot leak into
        ' this one. The SelectCode call that follows sets IsFound and, when it finds a match, also
        ' overwrites mlngShipmentID with the existing row's ID.
        mblnIsSaved = False

        ' check the if record already exist
        Call SelectCode()

        ' if not exist
        If mblnIsFound = False Then

            ' SQL command
            strCommand = ""
            ' The order of this column list must match the order of the VALUES entries below one
            ' for one. Adding a column means adding its value at the same position.
            strCommand = strCommand + " INSERT INTO ShipmentT"
            strCommand = strCommand + " (ShipmentCH,"
            strCommand = strCommand + " ReferenceNumberCH,"
            strCommand = strCommand + " ShipDateCH,"
            strCommand = strCommand + " BranchID,"
            strCommand = strCommand + " ShipperID,"
            strCommand = strCommand + " MiscShipperID,"
            strCommand = strCommand + " ShipmentTypeCH,"
            strCommand = strCommand + " HandlingTypeCH,"
            strCommand = strCommand + " DestinationCountryCH,"
            strCommand = strCommand + " DestinationOfficeCH,"
            strCommand = strCommand + " MiscShipperCH,"
            strCommand = strCommand + " ShipperCH,"
            strCommand = strCommand + " ShipperNameCH,"
            strCommand = strCommand + " ShipperAddress1CH,"
            strCommand = strCommand + " ShipperAddress2CH,"
            strCommand = strCommand + " ShipperAddress3CH,"
            strCommand = strCommand + " ShipperAddress4CH,"
            strCommand = strCommand + " ShipperPhoneCH,"
            strCommand = strCommand + " ShipperPostalCodeCH,"
            strCommand = strCommand + " ShipperEmailCH,"
            strCommand = strCommand + " ConsigneeNameCH,"
            strCommand = strCommand + " ConsigneeAddress1CH,"
            strCommand = strCommand + " ConsigneeAddress2CH,"
            strCommand = strCommand + " ConsigneeAddress3CH,"
            strCommand = strCommand + " ConsigneeAddress4CH,"
            strCommand = strCommand + " ConsigneePhoneCH,"
            strCommand = strCommand + " ConsigneePostalCodeCH,"
            strCommand = strCommand + " ConsigneeKanaNameCH,"
            strCommand = strCommand + " BillToNameCH,"
            strCommand = strCommand + " BillToAddress1CH,"
            strCommand = strCommand + " BillToAddress2CH,"
            strCommand = strCommand + " BillToAddress3CH,"
            strCommand = strCommand + " BillToAddress4CH,"
            strCommand = strCommand + " BillToPhoneCH,"
            strCommand = strCommand + " BillToPostalCodeCH,"
            strCommand = strCommand + " HAWBID,"
            strCommand = strCommand + " InvoiceCurrencyCH,"
            strCommand = strCommand + " FreightCurrencyCH,"
            strCommand = strCommand + " WeightUnitCH,"
            strCommand = strCommand + " DutyFL,"
            strCommand = strCommand + " PrepaidDutyFL,"
            strCommand = strCommand + " InsuranceFL,"
            strCommand = strCommand + " PickupFL,"
            strCommand = strCommand + " OtherChargeFL,"
            strCommand = strCommand + " CustomsClearanceDateCH,"
            strCommand = strCommand + " PaymentTermCH,"
            strCommand = strCommand + " AdvanceNoticeCH,"
            strCommand = strCommand + " ConsigneeEmailCH,"
            strCommand = strCommand + " Email1CH,"
            strCommand = strCommand + " Email2CH,"
            strCommand = strCommand + " NotifyTypeCH,"
            strCommand = strCommand + " DeliveryDateCH,"
            strCommand = strCommand + " DeliveryTimeCH,"
            strCommand = strCommand + " SpecialInformationCH,"
            strCommand = strCommand + " Remarks1CH,"
            strCommand = strCommand + " Remarks2CH,"
            strCommand = strCommand + " CoolTypeCH,"
            strCommand = strCommand + " KT_LabelTypeCH,"
            strCommand = strCommand + " KT_ServiceTypeCH,"
            strCommand = strCommand + " ServiceCH,"
            strCommand = strCommand + " InvoiceNumberSHPCH,"
            strCommand = strCommand + " InvoiceNumberJPNCH,"
            strCommand = strCommand + " ClosedTimeCH,"
            strCommand = strCommand + " DutyJPFL,"
            strCommand = strCommand + " LogNameCH,"
            strCommand = strCommand + " LastUpdateDT)"
            strCommand = strCommand + " VALUES "
            ' Each BindValue call adds a "?" to the SQL text and appends its value to lstValues,
            ' so the placeholder count always equals the list length.
            strCommand = strCommand & " (" & BindValue(lstValues, mstrShipment) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrReferenceNumber) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipDate) & " "
            ' The three integer IDs are concatenated as digits rather than bound, so they add no
            ' entry to lstValues and do not shift the placeholder order.
            strCommand = strCommand + "," & mlngBranchID
            strCommand = strCommand + "," & mlngShipperID
            strCommand = strCommand + "," & mlngMiscShipperID
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipmentType) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrHandlingType) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrDestinationCountry) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrDestinationOffice) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrMiscShipper) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipper) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperName) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperAddress1) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperAddress2) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperAddress3) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperAddress4) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperPhone) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperPostalCode) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperEmail) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneeName) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneeAddress1) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneeAddress2) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneeAddress3) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneeAddress4) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneePhone) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneePostalCode) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneeKanaName) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrBillToName) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrBillToAddress1) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrBillToAddress2) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrBillToAddress3) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrBillToAddress4) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrBillToPhone) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrBillToPostalCode) & " "
            ' HAWBID is also pasted as integer text, with no placeholder.
            strCommand = strCommand + "," & mlngHAWBID
            strCommand = strCommand + "," & BindValue(lstValues, mstrInvoiceCurrency) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrFreightCurrency) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrWeightUnit) & " "
            ' The five charge amounts are turned into text by the & operator and placed directly
            ' in the SQL rather than bound.
            strCommand = strCommand + "," & mdblDuty
            strCommand = strCommand + "," & mdblPrepaidDuty
            strCommand = strCommand + "," & mdblInsurance
            strCommand = strCommand + "," & mdblPickup
            strCommand = strCommand + "," & mdblOtherCharge
            strCommand = strCommand + "," & BindValue(lstValues, mstrCustomsClearanceDate) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrPaymentTerm) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrAdvanceNotice) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneeEmail) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrEmail1) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrEmail2) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrNotifyType) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrDeliveryDate) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrDeliveryTime) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrSpecialInformation) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrRemarks1) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrRemarks2) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrCoolType) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrKT_LabelType) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrKT_ServiceType) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrService) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrInvoiceNumberSHP) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrInvoiceNumberJPN) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrClosedTime) & " "
            ' DutyJP goes through BindValue, so ExecuteCommand passes it as a CStr string that the
            ' database converts to the column type.
            strCommand = strCommand + "," & BindValue(lstValues, mdblDutyJP) & " "
            ' LogNameCH is filled from clsSystemYSHIP.WSIDCH, not from mstrLogName.
            ' InsertTmpRecord later filters on the same value.
            strCommand = strCommand + "," & BindValue(lstValues, clsSystemYSHIP.WSIDCH) & " "
            ' The Date is bound through CStr, so its text follows the current culture's date
            ' format before the database parses it.
            strCommand = strCommand + "," & BindValue(lstValues, mdtLastUpdate) & " ) "

            ' Execute INSERT SQL
            Try
                ' Runs the parameterized INSERT. The recordset it returns is not used here.
                ExecuteCommand(strCommand, lstValues)
            Catch ex As Exception
                Dim strErrorLogPath = ""
                ' The error goes to WriteErrorLog with the class and method names and the stack
                ' trace. It is then rethrown, so callers see only the message text.
                Call WriteErrorLog("clsShipment", "InsertRecord", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorLogPath, Nothing)
                Throw New Exception(ex.Message)
            End Try

            ' Template SQL
            strCommand = ""
            strCommand = "Select "
            ' @@IDENTITY returns the last identity value created on this connection, so this query
            ' must run on mobjADOConnection with no other insert in between.
            strCommand = strCommand + " @@IDENTITY AS LastInsertID "

            ' generate a record set for the inserted record
            If gADOMakeRecordset(mobjADOConnection, rsTemp, strCommand, False, False) Then
                ' check if record exist

                If Not (rsTemp.BOF And rsTemp.EOF) Then

                    ' IsSaved becomes True as soon as the identity row comes back, before the code
                    ' update runs. If that update then throws, the flag stays True while the
                    ' exception propagates.
                    mblnIsSaved = True

                    ' Assign the value of the Shipment ID
                    mlngShipmentID = gCheckNull(rsTemp.Fields("LastInsertID"))

                    ' Create Update Command
                    strCommand = ""
                    ' Replaces the inserted ShipmentCH with a generated code, so whatever the
                    ' caller put in Shipment is only a placeholder in the database.
                    strCommand = strCommand & "UPDATE ShipmentT"
                    ' The code is WSIDCH, then an eight-digit yyMMddHH stamp of the current hour,
                    ' then the ID padded to five digits. For example, ID 42 gives "00042", while
                    ' ID 1234567 gives "34567" because Right keeps only the last five characters.
                    ' The value is wrapped in ^^ markers and passed through gCheckSQL before
                    ' execution.
                    strCommand = strCommand & " SET ShipmentCH = ^^" & clsSystemYSHIP.WSIDCH & DateTime.Now.ToString("yyMMddHH") & Right("00000" & mlngShipmentID, 5) & "^^"
                    ' The ID is pasted as integer text, which is why gCheckSQL is the only
                    ' processing this statement receives.
                    strCommand = strCommand & " WHERE ShipmentID = " & mlngShipmentID
                    ' Check the SQL quote entries
                    strCommand = gCheckSQL(strCommand)

                    ' TEMPLATE SQL Execution
                    Try
                        ' Executed straight on the connection rather than through ExecuteCommand,
                        ' because this statement carries its value in the SQL text and has no
                        ' bound parameters.
                        mobjADOConnection.Execute(strCommand)
                    Catch ex As Exception
                        Dim strErrorLogPath = ""
                        Call WriteErrorLog("clsShipment", "InsertRecord", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorLogPath, Nothing)
                        Throw New Exception(ex.Message)
                    End Try
                Else
                    ' Reached when the identity query returns no row. IsSaved stays False and the
                    ' inserted row keeps the caller's ShipmentCH.
                    MsgBox("ShipmentID not found!", MsgBoxStyle.Critical, "Error")
                End If

                '************Close recordset
                rsTemp.Close()
                ' The recordset is closed only when gADOMakeRecordset succeeded. If it failed, no
                ' recordset was opened and IsSaved stays False without a message.
                rsTemp = Nothing
            End If

        Else
            ' A duplicate was found. IsFound is True, IsSaved is False, and mlngShipmentID now
            ' points at the existing row that SelectCode found.
            MsgBox("Shipment Already Exist!", MsgBoxStyle.Exclamation, "Warning")
        End If
    End Sub

    ''' <summary>
    ''' Changes an existing ShipmentT row chosen by mlngShipmentID. Only the columns listed below
    ''' are overwritten, so shipper, bill-to, reference, charge and code columns keep their stored
    ''' values. If the row is missing, the object is cleared instead.
    ''' </summary>
    Public Sub UpdateRecord()
        '-----------------------------------------------------------------------------
        '   Function/Subroutine  : UpdateRecord()
        '   Purpose              : Update Record in table
        '-----------------------------------------------------------------------------
        Dim strCommand As String        ' SQL Command
        ' Fresh list for this statement's placeholders, bound in the order of the SET clause.
        Dim lstValues As New List(Of Object)

        ' initialized
        mblnIsFound = False
        mblnIsSaved = False
        ' SelectID confirms the row exists and shows its own message box when it does not. It
        ' leaves the fields untouched.
        Call SelectID()

        ' test if recordset exist
        If mblnIsFound = True Then

            ' TEMPLATE UPDATE SQL
            strCommand = ""
            ' Each SET item binds one field. Adding a column here needs no change to
            ' ExecuteCommand, because binding is positional.
            strCommand = strCommand + " UPDATE ShipmentT "
            strCommand = strCommand + "  SET ShipDateCH = " & BindValue(lstValues, mstrShipDate)
            strCommand = strCommand + " ,ShipmentTypeCH = " & BindValue(lstValues, mstrShipmentType)
            strCommand = strCommand + " ,HandlingTypeCH = " & BindValue(lstValues, mstrHandlingType)
            strCommand = strCommand + " ,ConsigneeNameCH = " & BindValue(lstValues, mstrConsigneeName)
            strCommand = strCommand + " ,ConsigneeAddress1CH = " & BindValue(lstValues, mstrConsigneeAddress1)
            strCommand = strCommand + " ,ConsigneeAddress2CH = " & BindValue(lstValues, mstrConsigneeAddress2)
            strCommand = strCommand + " ,ConsigneeAddress3CH = " & BindValue(lstValues, mstrConsigneeAddress3)
            strCommand = strCommand + " ,ConsigneeAddress4CH = " & BindValue(lstValues, mstrConsigneeAddress4)
            strCommand = strCommand + " ,ConsigneePhoneCH = " & BindValue(lstValues, mstrConsigneePhone)
            strCommand = strCommand + " ,ConsigneePostalCodeCH = " & BindValue(lstValues, mstrConsigneePostalCode)
            strCommand = strCommand + " ,ConsigneeKanaNameCH = " & BindValue(lstValues, mstrConsigneeKanaName)
            strCommand = strCommand + " ,InvoiceCurrencyCH = " & BindValue(lstValues, mstrInvoiceCurrency)
            strCommand = strCommand + " ,WeightUnitCH = " & BindValue(lstValues, mstrWeightUnit)
            strCommand = strCommand + " ,PaymentTermCH = " & BindValue(lstValues, mstrPaymentTerm)
            strCommand = strCommand + " ,AdvanceNoticeCH = " & BindValue(lstValues, mstrAdvanceNotice)
            strCommand = strCommand + " ,ConsigneeEmailCH = " & BindValue(lstValues, mstrConsigneeEmail)
            strCommand = strCommand + " ,NotifyTypeCH = " & BindValue(lstValues, mstrNotifyType)
            strCommand = strCommand + " ,DeliveryTimeCH = " & BindValue(lstValues, mstrDeliveryTime)
            strCommand = strCommand + " ,Remarks1CH = " & BindValue(lstValues, mstrRemarks1)
            strCommand = strCommand + " ,Remarks2CH = " & BindValue(lstValues, mstrRemarks2)
            ' LastUpdateDT takes the caller's mdtLastUpdate rather than the current time.
            strCommand = strCommand + " ,LastUpdateDT = " & BindValue(lstValues, mdtLastUpdate)
            ' The key is pasted as integer text after the bound values, so it adds no parameter.
            strCommand = strCommand + " WHERE ShipmentID = " & mlngShipmentID

            ' TEMPLATE SQL Execution
            Try
                ' Runs the parameterized UPDATE on the shared connection. Errors are logged and
                ' rethrown with only the message.
                ExecuteCommand(strCommand, lstValues)
            Catch ex As Exception
                Dim strErrorLogPath = ""
                Call WriteErrorLog("clsShipment", "UpdateRecord", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorLogPath, Nothing)
                Throw New Exception(ex.Message)
            End Try

            ' Set once the statement runs without an exception. The number of affected rows is not
            ' checked.
            mblnIsSaved = True

        Else
            ' The row was not found, so ClearProperties wipes the caller's values, ShipmentID
            ' included. Callers must set them again before retrying.
            Call ClearProperties()
        End If

    End Sub

    ''' <summary>
    ''' Loads the row identified by mlngShipmentID into the fields and sets IsFound. It clears the
    ''' fields when the row is missing or the recordset cannot be opened. Only the first row of the
    ''' result is read.
    ''' </summary>
    Public Sub SelectRecord()
        '-----------------------------------------------------------------------------
        '   Function/Subroutine  : SelectRecord()
        '   Purpose              : Fill property values based on standard code
        '-----------------------------------------------------------------------------
        Dim rsTemp As ADODB.Recordset   ' ADODB Recordset
        Dim strCommand As String        ' SQL Command

        ' Reset before the query so that a failed lookup always reports not found.
        mblnIsFound = False

        ' SQL command
        strCommand = ""
        ' Selects the columns one by one rather than using *, so the field assignments below only
        ' read columns named in this list.
        strCommand = "SELECT "
        strCommand = strCommand + " ShipmentID,"
        strCommand = strCommand + " ShipmentCH,"
        strCommand = strCommand + " ReferenceNumberCH,"
        strCommand = strCommand + " ShipDateCH,"
        strCommand = strCommand + " BranchID,"
        strCommand = strCommand + " ShipperID,"
        strCommand = strCommand + " MiscShipperID,"
        strCommand = strCommand + " ShipmentTypeCH,"
        strCommand = strCommand + " HandlingTypeCH,"
        strCommand = strCommand + " DestinationCountryCH,"
        strCommand = strCommand + " DestinationOfficeCH,"
        strCommand = strCommand + " MiscShipperCH,"
        strCommand = strCommand + " ShipperCH,"
        strCommand = strCommand + " ShipperNameCH,"
        strCommand = strCommand + " ShipperAddress1CH,"
        strCommand = strCommand + " ShipperAddress2CH,"
        strCommand = strCommand + " ShipperAddress3CH,"
        strCommand = strCommand + " ShipperAddress4CH,"
        strCommand = strCommand + " ShipperPhoneCH,"
        strCommand = strCommand + " ShipperPostalCodeCH,"
        strCommand = strCommand + " ShipperEmailCH,"
        strCommand = strCommand + " ConsigneeNameCH,"
        strCommand = strCommand + " ConsigneeAddress1CH,"
        strCommand = strCommand + " ConsigneeAddress2CH,"
        strCommand = strCommand + " ConsigneeAddress3CH,"
        strCommand = strCommand + " ConsigneeAddress4CH,"
        strCommand = strCommand + " ConsigneePhoneCH,"
        strCommand = strCommand + " ConsigneePostalCodeCH,"
        strCommand = strCommand + " ConsigneeKanaNameCH,"
        strCommand = strCommand + " BillToNameCH,"
        strCommand = strCommand + " BillToAddress1CH,"
        strCommand = strCommand + " BillToAddress2CH,"
        strCommand = strCommand + " BillToAddress3CH,"
        strCommand = strCommand + " BillToAddress4CH,"
        strCommand = strCommand + " BillToPhoneCH,"
        strCommand = strCommand + " BillToPostalCodeCH,"
        strCommand = strCommand + " HAWBID,"
        strCommand = strCommand + " InvoiceCurrencyCH,"
        strCommand = strCommand + " WeightUnitCH,"
        strCommand = strCommand + " DutyFL,"
        strCommand = strCommand + " PrepaidDutyFL,"
        strCommand = strCommand + " InsuranceFL,"
        strCommand = strCommand + " PickupFL,"
        strCommand = strCommand + " OtherChargeFL,"
        strCommand = strCommand + " CustomsClearanceDateCH,"
        strCommand = strCommand + " PaymentTermCH,"
        strCommand = strCommand + " AdvanceNoticeCH,"
        strCommand = strCommand + " ConsigneeEmailCH,"
        strCommand = strCommand + " Email1CH,"
        strCommand = strCommand + " Email2CH,"
        strCommand = strCommand + " NotifyTypeCH,"
        strCommand = strCommand + " DeliveryDateCH,"
        strCommand = strCommand + " DeliveryTimeCH,"
        strCommand = strCommand + " SpecialInformationCH,"
        strCommand = strCommand + " Remarks1CH,"
        strCommand = strCommand + " Remarks2CH,"
        strCommand = strCommand + " CoolTypeCH,"
        strCommand = strCommand + " KT_LabelTypeCH,"
        strCommand = strCommand + " KT_ServiceTypeCH,"
        strCommand = strCommand + " ServiceCH,"
        strCommand = strCommand + " InvoiceNumberSHPCH,"
        strCommand = strCommand + " InvoiceNumberJPNCH,"
        strCommand = strCommand + " ClosedTimeCH,"
        strCommand = strCommand + " DutyJPFL,"
        strCommand = strCommand + " LogNameCH"
        strCommand = strCommand + " FROM ShipmentT"
        ' The ID is pasted as integer text, and the finished string passes through gCheckSQL
        ' before gADOMakeRecordset opens it.
        strCommand = strCommand + " WHERE ShipmentT.ShipmentID = " & mlngShipmentID

        ' Check the SQL quote entries
        strCommand = gCheckSQL(strCommand)

        ' generate a record set
        If gADOMakeRecordset(mobjADOConnection, rsTemp, strCommand, False, False) Then

            ' check if record exist
            If Not (rsTemp.BOF And rsTemp.EOF) Then

                ' Set before reading the fields. If a field read throws, IsFound is already True.
                mblnIsFound = True

                With rsTemp

                    ' Numeric columns go through gCheckNullNumeric and text columns through
                    ' gCheckNull, so how NULLs become defaults depends on those helpers.
                    mlngShipmentID = gCheckNullNumeric(.Fields("ShipmentID"))
                    mstrShipment = gCheckNull(.Fields("ShipmentCH"))
                    mstrReferenceNumber = gCheckNull(.Fields("ReferenceNumberCH"))
                    mstrShipDate = gCheckNull(.Fields("ShipDateCH"))
                    mlngBranchID = gCheckNullNumeric(.Fields("BranchID"))
                    mlngShipperID = gCheckNullNumeric(.Fields("ShipperID"))
                    mlngMiscShipperID = gCheckNullNumeric(.Fields("MiscShipperID"))
                    mstrShipmentType = gCheckNull(.Fields("ShipmentTypeCH"))
                    mstrHandlingType = gCheckNull(.Fields("HandlingTypeCH"))
                    mstrDestinationCountry = gCheckNull(.Fields("DestinationCountryCH"))
                    mstrDestinationOffice = gCheckNull(.Fields("DestinationOfficeCH"))
                    mstrMiscShipper = gCheckNull(.Fields("MiscShipperCH"))
                    mstrShipper = gCheckNull(.Fields("ShipperCH"))
                    mstrShipperName = gCheckNull(.Fields("ShipperNameCH"))
                    mstrShipperAddress1 = gCheckNull(.Fields("ShipperAddress1CH"))
                    mstrShipperAddress2 = gCheckNull(.Fields("ShipperAddress2CH"))
                    mstrShipperAddress3 = gCheckNull(.Fields("ShipperAddress3CH"))
                    mstrShipperAddress4 = gCheckNull(.Fields("ShipperAddress4CH"))
                    mstrShipperPhone = gCheckNull(.Fields("ShipperPhoneCH"))
                    mstrShipperPostalCode = gCheckNull(.Fields("ShipperPostalCodeCH"))
                    mstrShipperEmail = gCheckNull(.Fields("ShipperEmailCH"))
                    mstrConsigneeName = gCheckNull(.Fields("ConsigneeNameCH"))
                    mstrConsigneeAddress1 = gCheckNull(.Fields("ConsigneeAddress1CH"))
                    mstrConsigneeAddress2 = gCheckNull(.Fields("ConsigneeAddress2CH"))
                    mstrConsigneeAddress3 = gCheckNull(.Fields("ConsigneeAddress3CH"))
                    mstrConsigneeAddress4 = gCheckNull(.Fields("ConsigneeAddress4CH"))
                    mstrConsigneePhone = gCheckNull(.Fields("ConsigneePhoneCH"))
                    mstrConsigneePostalCode = gCheckNull(.Fields("ConsigneePostalCodeCH"))
                    ' Value.ToString() runs before gCheckNull, so a NULL column becomes an empty
                    ' string through DBNull's ToString. Full-width spaces are then turned into
                    ' ordinary spaces.
                    mstrConsigneeKanaName = gCheckNull(Replace(.Fields("ConsigneeKanaNameCH").Value.ToString(), "　", " "))
                    mstrBillToName = gCheckNull(.Fields("BillToNameCH"))
                    mstrBillToAddress1 = gCheckNull(.Fields("BillToAddress1CH"))
                    mstrBillToAddress2 = gCheckNull(.Fields("BillToAddress2CH"))
                    mstrBillToAddress3 = gCheckNull(.Fields("BillToAddress3CH"))
                    mstrBillToAddress4 = gCheckNull(.Fields("BillToAddress4CH"))
                    mstrBillToPhone = gCheckNull(.Fields("BillToPhoneCH"))
                    mstrBillToPostalCode = gCheckNull(.Fields("BillToPostalCodeCH"))
                    mlngHAWBID = gCheckNullNumeric(.Fields("HAWBID"))
                    mstrInvoiceCurrency = gCheckNull(.Fields("InvoiceCurrencyCH"))
                    mstrWeightUnit = gCheckNull(.Fields("WeightUnitCH"))
                    mdblDuty = gCheckNullNumeric(.Fields("DutyFL"))
                    mdblPrepaidDuty = gCheckNullNumeric(.Fields("PrepaidDutyFL"))
                    mdblInsurance = gCheckNullNumeric(.Fields("InsuranceFL"))
                    mdblPickup = gCheckNullNumeric(.Fields("PickupFL"))
                    mdblOtherCharge = gCheckNullNumeric(.Fields("OtherChargeFL"))
                    mstrCustomsClearanceDate = gCheckNull(.Fields("CustomsClearanceDateCH"))
                    mstrPaymentTerm = gCheckNull(.Fields("PaymentTermCH"))
                    mstrAdvanceNotice = gCheckNull(.Fields("AdvanceNoticeCH"))
                    mstrConsigneeEmail = gCheckNull(.Fields("ConsigneeEmailCH"))
                    mstrEmail1 = gCheckNull(.Fields("Email1CH"))
                    mstrEmail2 = gCheckNull(.Fields("Email2CH"))
                    mstrNotifyType = gCheckNull(.Fields("NotifyTypeCH"))
                    mstrDeliveryDate = gCheckNull(.Fields("DeliveryDateCH"))
                    mstrDeliveryTime = gCheckNull(.Fields("DeliveryTimeCH"))
                    mstrSpecialInformation = gCheckNull(.Fields("SpecialInformationCH"))
                    mstrRemarks1 = gCheckNull(.Fields("Remarks1CH"))
                    mstrRemarks2 = gCheckNull(.Fields("Remarks2CH"))
                    mstrCoolType = gCheckNull(.Fields("CoolTypeCH"))
                    mstrKT_LabelType = gCheckNull(.Fields("KT_LabelTypeCH"))
                    mstrKT_ServiceType = gCheckNull(.Fields("KT_ServiceTypeCH"))
                    mstrService = gCheckNull(.Fields("ServiceCH"))
                    mstrInvoiceNumberSHP = gCheckNull(.Fields("InvoiceNumberSHPCH"))
                    mstrInvoiceNumberJPN = gCheckNull(.Fields("InvoiceNumberJPNCH"))
                    mstrClosedTime = gCheckNull(.Fields("ClosedTimeCH"))
                    mdblDutyJP = gCheckNullNumeric(.Fields("DutyJPFL"))
                    ' LogNameCH is loaded here, but the write methods ignore this field and use
                    ' WSIDCH.
                    mstrLogName = gCheckNull(.Fields("LogNameCH"))

                End With

            Else
                ' The query ran but returned no row. Fields are cleared first and then the user is
                ' told, and IsFound stays False.
                Call ClearProperties()
                MsgBox("ShipmentT Record not found!", MsgBoxStyle.Critical, "Error")
            End If

            '************Close recordset
            rsTemp.Close()
            ' Closed only on the branch where a recordset was opened.
            rsTemp = Nothing
        Else
            ' gADOMakeRecordset failed, so the fields are cleared without a message box.
            Call ClearProperties()
        End If

    End Sub

    ''' <summary>
    ''' Deletes the ShipmentT row chosen by mlngShipmentID, then records the deletion in
    ''' ShipmentDeleteLogT. The two statements run one after the other on the connection, each with
    ''' its own error handling. IsSaved becomes True only after both succeed.
    ''' </summary>
    Public Sub DeleteRecord()
        Dim strCommand As String        ' SQL Command
        ' Holds the bound values for the log INSERT only; the DELETE itself has no placeholders.
        Dim lstValues As New List(Of Object)

        ' initialized values
        mblnIsFound = False
        mblnIsSaved = False

        ' SelectID only confirms the row exists and loads nothing. The log row below therefore
        ' takes ShipperID, ShipDate and ReferenceNumber from the fields as the caller left them.
        Call SelectID()

        ' test if recordset exist
        If mblnIsFound = True Then

            ' Template DELETE SQL
            strCommand = ""
            strCommand = strCommand + "DELETE FROM ShipmentT "
            ' The key is pasted as integer text before gCheckSQL runs on the statement.
            strCommand = strCommand + " WHERE ShipmentID = " & mlngShipmentID

            ' Check the SQL quote entries
            strCommand = gCheckSQL(strCommand)

            ' Execute DELETE SQL
            Try
                ' Executed directly on the connection. If it throws, the exception is logged and
                ' rethrown before the log insert is built.
                mobjADOConnection.Execute(strCommand)
            Catch ex As Exception
                Dim strErrorLogPath = ""
                Call WriteErrorLog("clsShipment", "DeleteRecord", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorLogPath, Nothing)
                Throw New Exception(ex.Message)
            End Try

            ' insert delete record
            strCommand = ""
            ' The log row stores the ID, shipper, ship date and reference number as held in this
            ' object, along with the deletion time and WSIDCH.
            strCommand = strCommand + "INSERT INTO ShipmentDeleteLogT"
            strCommand = strCommand + " (ShipmentID"
            strCommand = strCommand + ",ShipperID"
            strCommand = strCommand + ",ShipDateCH"
            strCommand = strCommand + ",ReferenceNumberCH"
            strCommand = strCommand + ",DeletionTimeCH"
            strCommand = strCommand + ",LogNameCH)"
            strCommand = strCommand + " VALUES"
            ' ShipmentID and ShipperID are pasted as integers, while the remaining four values are
            ' bound in column order.
            strCommand = strCommand + " (" & mlngShipmentID
            strCommand = strCommand + "," & mlngShipperID
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipDate)
            strCommand = strCommand + "," & BindValue(lstValues, mstrReferenceNumber)
            ' The deletion time is formatted as yyyyMMddHHmmss, a fixed 14-character string of
            ' digits, and bound as text.
            strCommand = strCommand + "," & BindValue(lstValues, Format(Now, "yyyyMMddHHmmss"))
            strCommand = strCommand + "," & BindValue(lstValues, clsSystemYSHIP.WSIDCH) & ")"

            ' Execute INSERT SQL
            Try
                ' By the time this runs, the shipment row has already been deleted. If this insert
                ' throws, the error is logged and rethrown with IsSaved still False.
                ExecuteCommand(strCommand, lstValues)
                mblnIsSaved = True
            Catch ex As Exception
                Dim strErrorLogPath = ""
                Call WriteErrorLog("clsShipment", "DeleteRecord", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorLogPath, Nothing)
                Throw New Exception(ex.Message)
            End Try

        Else
            ' The row was missing, so the object is cleared after SelectID has already shown its
            ' message box.
            Call ClearProperties()
        End If
    End Sub

    ''' <summary>
    ''' Existence check by mlngShipmentID that sets IsFound and nothing else. It shows a message box
    ''' when the query returns no row. If the recordset cannot be opened, IsFound stays False
    ''' silently.
    ''' </summary>
    Public Sub SelectID()
        '-----------------------------------------------------------------------------
        '   Function/Subroutine  : SelectID()
        '   Purpose              : Function to check if record exist
        '-----------------------------------------------------------------------------
        Dim rsTemp As ADODB.Recordset   ' ADODB Recordset
        Dim strCommand As String        ' SQL command

        ' Reset first so that every path that leaves without a match reports not found.
        mblnIsFound = False

        ' SQL command
        strCommand = ""
        ' Selecting only the key column is enough, since the caller needs nothing but existence.
        strCommand = strCommand + " SELECT "
        strCommand = strCommand + " ShipmentT.ShipmentID"
        strCommand = strCommand + " FROM ShipmentT"
        strCommand = strCommand + " WHERE ShipmentT.ShipmentID = " & mlngShipmentID

        ' gCheckSQL is applied before the statement reaches gADOMakeRecordset, as in the other
        ' queries built as plain text.
        strCommand = gCheckSQL(strCommand)

        ' generate a record set
        If gADOMakeRecordset(mobjADOConnection, rsTemp, strCommand, False, False) Then

            ' check if record exist
            If Not (rsTemp.BOF And rsTemp.EOF) Then
                ' Only the flag changes; no field is read from the recordset.
                mblnIsFound = True

            Else
                ' This message appears inside UpdateRecord and DeleteRecord whenever their target
                ' row is missing.
                MsgBox("ShipmentID Record not found!", MsgBoxStyle.Critical, "Error")
            End If

            ' Close recordset
            rsTemp.Close()
            rsTemp = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Looks for an existing shipment with the same branch, shipper, misc shipper, ship date and
    ''' reference number. On a match it sets IsFound and copies that row's ID into mlngShipmentID.
    ''' InsertRecord uses it as its duplicate guard.
    ''' </summary>
    Public Sub SelectCode()
        '-----------------------------------------------------------------------------
        '   Function/Subroutine  : SelectCode()
        '   Purpose              : Function to check if record exist
        '-----------------------------------------------------------------------------
        Dim rstTemp As ADODB.Recordset  'ADODB Recordset to use
        Dim strCommand As String        'SQL command
        Dim strErrorLogPath As String
        ' Receives the four bound key values; BranchID is pasted as integer text instead.
        Dim lstValues As New List(Of Object)

        ' Cleared first so that a query with no rows reports not found. The query itself shows no
        ' message.
        mblnIsFound = False

        ' create command
        strCommand = ""
        strCommand = strCommand + " SELECT "
        strCommand = strCommand + " ShipmentT.ShipmentID"
        strCommand = strCommand + " FROM ShipmentT"
        ' All five conditions must match. A field left as Nothing is bound as an empty string and
        ' will not match a NULL column.
        strCommand = strCommand + " WHERE ShipmentT.BranchID = " & mlngBranchID
        strCommand = strCommand + "   AND ShipmentT.ShipperCH = " & BindValue(lstValues, mstrShipper)
        strCommand = strCommand + "   AND ShipmentT.MiscShipperCH = " & BindValue(lstValues, mstrMiscShipper)
        strCommand = strCommand + "   AND ShipmentT.ShipDateCH = " & BindValue(lstValues, mstrShipDate)
        strCommand = strCommand + "   AND ShipmentT.ReferenceNumberCH = " & BindValue(lstValues, mstrReferenceNumber)

        ' generate a record set
        Try
            ' The parameterized query returns its recordset through ExecuteCommand. Any error is
            ' caught below, logged and rethrown.
            rstTemp = ExecuteCommand(strCommand, lstValues)
            If rstTemp IsNot Nothing Then

                ' check if there's Record and return the recordset
                If Not (rstTemp.BOF And rstTemp.EOF) Then    ' if record exist

                    ' If several rows share the key, only the first row's ID is taken, and that ID
                    ' replaces the caller's mlngShipmentID.
                    mblnIsFound = True
                    mlngShipmentID = gCheckNull(rstTemp.Fields("ShipmentID"))

                End If

                ' Closed inside the Try, so an exception raised earlier leaves closing to the
                ' runtime.
                rstTemp.Close()
                rstTemp = Nothing
            End If

        Catch ex As Exception
            strErrorLogPath = ""
            ' Logged under the name SelectCode, so the log shows which lookup failed even when
            ' InsertRecord was the caller.
            Call WriteErrorLog("clsShipment", "SelectCode", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorLogPath, Nothing)
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the listed fields to empty strings or zero. It leaves IsFound, IsSaved, the
    ''' connection and any field not assigned here untouched. SelectRecord, UpdateRecord and
    ''' DeleteRecord call it when their row is missing.
    ''' </summary>
    Public Sub ClearProperties()

        ' clear properties
        mlngShipmentID = 0
        mstrShipment = ""
        mstrReferenceNumber = ""
        mstrShipDate = ""
        mlngBranchID = 0
        mlngShipperID = 0
        mstrShipmentType = ""
        mstrHandlingType = ""
        mstrDestinationCountry = ""
        mstrDestinationOffice = ""
        mstrMiscShipper = ""
        mstrShipper = ""
        mstrShipperName = ""
        mstrShipperAddress1 = ""
        mstrShipperAddress2 = ""
        mstrShipperAddress3 = ""
        mstrShipperAddress4 = ""
        mstrShipperPhone = ""
        mstrShipperPostalCode = ""
        mstrShipperEmail = ""
        mstrConsigneeName = ""
        mstrConsigneeAddress1 = ""
        mstrConsigneeAddress2 = ""
        mstrConsigneeAddress3 = ""
        mstrConsigneeAddress4 = ""
        mstrConsigneePhone = ""
        mstrConsigneePostalCode = ""
        mstrConsigneeKanaName = ""
        mstrBillToName = ""
        mstrBillToAddress1 = ""
        mstrBillToAddress2 = ""
        mstrBillToAddress3 = ""
        mstrBillToAddress4 = ""
        mstrBillToPhone = ""
        mstrBillToPostalCode = ""
        mlngHAWBID = 0
        mstrInvoiceCurrency = ""
        mstrWeightUnit = ""
        mdblDuty = 0
        mdblPrepaidDuty = 0
        mdblInsurance = 0
        mdblPickup = 0
        mdblOtherCharge = 0
        mstrCustomsClearanceDate = ""
        mstrPaymentTerm = ""
        mstrAdvanceNotice = ""
        mstrConsigneeEmail = ""
        mstrEmail1 = ""
        mstrEmail2 = ""
        mstrNotifyType = ""
        mstrDeliveryDate = ""
        mstrDeliveryTime = ""
        mstrSpecialInformation = ""
        mstrRemarks1 = ""
        mstrRemarks2 = ""
        mstrCoolType = ""
        mstrKT_LabelType = ""
        mstrKT_ServiceType = ""
        mstrService = ""
        mstrInvoiceNumberSHP = ""
        mstrInvoiceNumberJPN = ""
        mstrClosedTime = ""
        mdblDutyJP = 0
        mstrLogName = ""

    End Sub

    ''' <summary>
    ''' Writes the object into the staging table tmpShipmentT with no duplicate check, then reads
    ''' the row back to learn its ShipmentID. Unlike InsertRecord, every value is bound, including
    ''' integers and amounts. No LastUpdateDT or generated code is written.
    ''' </summary>
    Public Sub InsertTmpRecord()
        '-----------------------------------------------------------------------------
        '   Function/Subroutine  : InsertTmpRecord()
        '   Purpose              : Insert Record in table
        '-----------------------------------------------------------------------------
        Dim rsTemp As ADODB.Recordset   ' ADODB Recordset
        Dim strCommand As String        ' SQL command
        Dim lstValues As New List(Of Object)
        ' Both flags are cleared first; IsSaved becomes True only if the staging row is found
        ' after the insert.
        mblnIsFound = False
        mblnIsSaved = False

        ' if not exist
        If mblnIsFound = False Then

            ' SQL command
            strCommand = ""
            ' This column list follows the order of the VALUES list below, with DutyJPFL placed
            ' before the invoice numbers rather than after ClosedTime as in InsertRecord.
            strCommand = strCommand + " INSERT INTO tmpShipmentT"
            strCommand = strCommand + " (ShipmentCH,"
            strCommand = strCommand + " ReferenceNumberCH,"
            strCommand = strCommand + " ShipDateCH,"
            strCommand = strCommand + " BranchID,"
            strCommand = strCommand + " ShipperID,"
            strCommand = strCommand + " MiscShipperID,"
            strCommand = strCommand + " ShipmentTypeCH,"
            strCommand = strCommand + " HandlingTypeCH,"
            strCommand = strCommand + " DestinationCountryCH,"
            strCommand = strCommand + " DestinationOfficeCH,"
            strCommand = strCommand + " MiscShipperCH,"
            strCommand = strCommand + " ShipperCH,"
            strCommand = strCommand + " ShipperNameCH,"
            strCommand = strCommand + " ShipperAddress1CH,"
            strCommand = strCommand + " ShipperAddress2CH,"
            strCommand = strCommand + " ShipperAddress3CH,"
            strCommand = strCommand + " ShipperAddress4CH,"
            strCommand = strCommand + " ShipperPhoneCH,"
            strCommand = strCommand + " ShipperPostalCodeCH,"
            strCommand = strCommand + " ShipperEmailCH,"
            strCommand = strCommand + " ConsigneeNameCH,"
            strCommand = strCommand + " ConsigneeAddress1CH,"
            strCommand = strCommand + " ConsigneeAddress2CH,"
            strCommand = strCommand + " ConsigneeAddress3CH,"
            strCommand = strCommand + " ConsigneeAddress4CH,"
            strCommand = strCommand + " ConsigneePhoneCH,"
            strCommand = strCommand + " ConsigneePostalCodeCH,"
            strCommand = strCommand + " ConsigneeKanaNameCH,"
            strCommand = strCommand + " BillToNameCH,"
            strCommand = strCommand + " BillToAddress1CH,"
            strCommand = strCommand + " BillToAddress2CH,"
            strCommand = strCommand + " BillToAddress3CH,"
            strCommand = strCommand + " BillToAddress4CH,"
            strCommand = strCommand + " BillToPhoneCH,"
            strCommand = strCommand + " BillToPostalCodeCH,"
            strCommand = strCommand + " HAWBID,"
            strCommand = strCommand + " InvoiceCurrencyCH,"
            strCommand = strCommand + " FreightCurrencyCH,"
            strCommand = strCommand + " WeightUnitCH,"
            strCommand = strCommand + " DutyFL,"
            strCommand = strCommand + " PrepaidDutyFL,"
            strCommand = strCommand + " InsuranceFL,"
            strCommand = strCommand + " PickupFL,"
            strCommand = strCommand + " OtherChargeFL,"
            strCommand = strCommand + " CustomsClearanceDateCH,"
            strCommand = strCommand + " PaymentTermCH,"
            strCommand = strCommand + " AdvanceNoticeCH,"
            strCommand = strCommand + " ConsigneeEmailCH,"
            strCommand = strCommand + " Email1CH,"
            strCommand = strCommand + " Email2CH,"
            strCommand = strCommand + " NotifyTypeCH,"
            strCommand = strCommand + " DeliveryDateCH,"
            strCommand = strCommand + " DeliveryTimeCH,"
            strCommand = strCommand + " SpecialInformationCH,"
            strCommand = strCommand + " Remarks1CH,"
            strCommand = strCommand + " Remarks2CH,"
            strCommand = strCommand + " CoolTypeCH,"
            strCommand = strCommand + " KT_LabelTypeCH,"
            strCommand = strCommand + " KT_ServiceTypeCH,"
            strCommand = strCommand + " ServiceCH,"
            strCommand = strCommand + " DutyJPFL,"
            strCommand = strCommand + " InvoiceNumberSHPCH,"
            strCommand = strCommand + " InvoiceNumberJPNCH,"
            strCommand = strCommand + " ClosedTimeCH,"
            ' The column list ends at LogNameCH, so LastUpdateDT is not written to the staging
            ' table.
            strCommand = strCommand + " LogNameCH)"
            strCommand = strCommand + " VALUES "
            strCommand = strCommand & " (" & BindValue(lstValues, mstrShipment) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrReferenceNumber) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipDate) & " "
            ' The integer IDs are bound here, so each one adds an entry to lstValues. This keeps
            ' the placeholder count equal to the column count.
            strCommand = strCommand + "," & BindValue(lstValues, mlngBranchID) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mlngShipperID) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mlngMiscShipperID) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipmentType) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrHandlingType) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrDestinationCountry) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrDestinationOffice) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrMiscShipper) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipper) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperName) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperAddress1) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperAddress2) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperAddress3) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperAddress4) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperPhone) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperPostalCode) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrShipperEmail) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneeName) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneeAddress1) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneeAddress2) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneeAddress3) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneeAddress4) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneePhone) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneePostalCode) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneeKanaName) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrBillToName) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrBillToAddress1) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrBillToAddress2) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrBillToAddress3) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrBillToAddress4) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrBillToPhone) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrBillToPostalCode) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mlngHAWBID) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrInvoiceCurrency) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrFreightCurrency) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrWeightUnit) & " "
            ' The amounts are bound as parameters too, and ExecuteCommand turns each one into text
            ' with CStr.
            strCommand = strCommand + "," & BindValue(lstValues, mdblDuty) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mdblPrepaidDuty) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mdblInsurance) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mdblPickup) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mdblOtherCharge) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrCustomsClearanceDate) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrPaymentTerm) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrAdvanceNotice) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrConsigneeEmail) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrEmail1) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrEmail2) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrNotifyType) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrDeliveryDate) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrDeliveryTime) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrSpecialInformation) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrRemarks1) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrRemarks2) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrCoolType) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrKT_LabelType) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrKT_ServiceType) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrService) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mdblDutyJP) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrInvoiceNumberSHP) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrInvoiceNumberJPN) & " "
            strCommand = strCommand + "," & BindValue(lstValues, mstrClosedTime) & " "
            ' LogNameCH receives clsSystemYSHIP.WSIDCH, which the read-back query below filters
            ' on.
            strCommand = strCommand + "," & BindValue(lstValues, clsSystemYSHIP.WSIDCH) & " ) "

            ' Execute INSERT SQL
            Try
                ' Errors are logged under InsertTmpRecord and rethrown. The read-back query is
                ' never reached on failure.
                ExecuteCommand(strCommand, lstValues)
            Catch ex As Exception
                Dim strErrorLogPath = ""
                Call WriteErrorLog("clsShipment", "InsertTmpRecord", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorLogPath, Nothing)
                Throw New Exception(ex.Message)
            End Try

            ' Template SQL
            lstValues = New List(Of Object)
            strCommand = ""
            ' The staging row is found again by reference number and WSIDCH rather than by an
            ' identity value. SELECT * is used, though only ShipmentID is read.
            strCommand = "SELECT * FROM tmpShipmentT WHERE ReferenceNumberCH = "
            strCommand = strCommand & BindValue(lstValues, mstrReferenceNumber)
            ' The ship-date filter is added only when mstrShipDate is not empty. A Nothing value
            ' compares equal to "" in Visual Basic, so it is also skipped.
            strCommand = strCommand & " AND LogNameCH = " & BindValue(lstValues, clsSystemYSHIP.WSIDCH)

            ' If shipment date is enter
            If mstrShipDate <> "" Then strCommand = strCommand & " AND ShipDateCH = " & BindValue(lstValues, mstrShipDate)

            ' generate a record set for the inserted record
            rsTemp = ExecuteCommand(strCommand, lstValues)
            ' ExecuteCommand returned a recordset, so emptiness is checked before reading a field.
            If rsTemp IsNot Nothing Then
                ' check if record exist

                If Not (rsTemp.BOF And rsTemp.EOF) Then

                    ' If several staging rows match, the first one returned is used, and no ORDER
                    ' BY fixes which row that is.
                    mblnIsSaved = True

                    ' Assign the value of the Shipment ID
                    mlngShipmentID = gCheckNull(rsTemp.Fields("ShipmentID").Value)
                Else
                    ' No staging row matched the filters, so IsSaved stays False and
                    ' mlngShipmentID is left unchanged.
                    MsgBox("ShipmentID not found!", MsgBoxStyle.Critical, "Error")
                End If

                '************Close recordset
                rsTemp.Close()
                ' Closed on both branches once the recordset exists.
                rsTemp = Nothing
            End If

        Else
            MsgBox("Shipment Already Exist!", MsgBoxStyle.Exclamation, "Warning")
        End If
    End Sub

    ''' <summary>
    ''' Updates the tmpShipmentT row whose ID is passed in, not mlngShipmentID. It makes no
    ''' existence check and does not change IsFound or IsSaved, so errors are its only signal.
    ''' </summary>
    Public Sub UpdateTmpRecord(ByVal intShipmentID As Integer)
        '-----------------------------------------------------------------------------
        '   Function/Subroutine  : UpdateTmpRecord()
        '   Purpose              : Update Record in table
        '-----------------------------------------------------------------------------
        Dim strCommand As String        ' SQL Command
        ' Collects the SET values in order; the passed ID is pasted at the end and adds no entry.
        Dim lstValues As New List(Of Object)

        ' TEMPLATE UPDATE SQL
        strCommand = ""
        ' The SET list matches UpdateRecord's except that it omits DeliveryTime and LastUpdateDT
        ' and adds LogNameCH.
        strCommand = strCommand + " UPDATE tmpShipmentT "
        strCommand = strCommand + " Set ShipDateCH = " & BindValue(lstValues, mstrShipDate)
        strCommand = strCommand + " ,ShipmentTypeCH = " & BindValue(lstValues, mstrShipmentType)
        strCommand = strCommand + " ,HandlingTypeCH = " & BindValue(lstValues, mstrHandlingType)
        strCommand = strCommand + " ,ConsigneeNameCH = " & BindValue(lstValues, mstrConsigneeName)
        strCommand = strCommand + " ,ConsigneeAddress1CH = " & BindValue(lstValues, mstrConsigneeAddress1)
        strCommand = strCommand + " ,ConsigneeAddress2CH = " & BindValue(lstValues, mstrConsigneeAddress2)
        strCommand = strCommand + " ,ConsigneeAddress3CH = " & BindValue(lstValues, mstrConsigneeAddress3)
        strCommand = strCommand + " ,ConsigneeAddress4CH = " & BindValue(lstValues, mstrConsigneeAddress4)
        strCommand = strCommand + " ,ConsigneePhoneCH = " & BindValue(lstValues, mstrConsigneePhone)
        strCommand = strCommand + " ,ConsigneePostalCodeCH = " & BindValue(lstValues, mstrConsigneePostalCode)
        strCommand = strCommand + " ,ConsigneeKanaNameCH = " & BindValue(lstValues, mstrConsigneeKanaName)
        strCommand = strCommand + " ,InvoiceCurrencyCH = " & BindValue(lstValues, mstrInvoiceCurrency)
        strCommand = strCommand + " ,WeightUnitCH = " & BindValue(lstValues, mstrWeightUnit)
        strCommand = strCommand + " ,PaymentTermCH = " & BindValue(lstValues, mstrPaymentTerm)
        strCommand = strCommand + " ,AdvanceNoticeCH = " & BindValue(lstValues, mstrAdvanceNotice)
        strCommand = strCommand + " ,ConsigneeEmailCH = " & BindValue(lstValues, mstrConsigneeEmail)
        strCommand = strCommand + " ,NotifyTypeCH = " & BindValue(lstValues, mstrNotifyType)
        strCommand = strCommand + " ,Remarks1CH = " & BindValue(lstValues, mstrRemarks1)
        strCommand = strCommand + " ,Remarks2CH = " & BindValue(lstValues, mstrRemarks2)
        ' Rewrites LogNameCH with WSIDCH, the same value InsertTmpRecord's lookup filters on.
        strCommand = strCommand + " ,LogNameCH = " & BindValue(lstValues, clsSystemYSHIP.WSIDCH)
        ' An intShipmentID with no matching row updates nothing, and no error is raised.
        strCommand = strCommand + " WHERE ShipmentID = " & intShipmentID

        ' TEMPLATE SQL Execution
        Try
            ExecuteCommand(strCommand, lstValues)
        Catch ex As Exception
            Dim strErrorLogPath = ""
            ' Logged under UpdateTmpRecord and rethrown with only the message.
            Call WriteErrorLog("clsShipment", "UpdateTmpRecord", 1, gCheckNull(ex.Message), gCheckNull(ex.StackTrace), clsSystemYSHIP.WSIDCH, strErrorLogPath, Nothing)
            Throw New Exception(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Records a value for positional binding and returns the "?" marker to splice into the SQL.
    ''' For example, three calls with "A", 5 and Nothing add the text "?", "?" and "?" and leave the
    ''' list holding "A", 5 and Nothing in that order.
    ''' </summary>
    Private Function BindValue(ByVal lstValues As List(Of Object), ByVal objValue As Object) As String
        ' The list is shared with the caller, which later hands the same list to ExecuteCommand.
        lstValues.Add(objValue)
        Return "?"
    End Function

    ''' <summary>
    ''' Builds an ADODB.Command on mobjADOConnection with the given text. It appends one input
    ''' parameter per list entry, in list order, to fill the "?" markers. It then executes the
    ''' command and returns the resulting recordset, which callers read for queries.
    ''' </summary>
    Private Function ExecuteCommand(ByVal strCommand As String, ByVal lstValues As List(Of Object)) As ADODB.Recordset
        Dim cmdTemp As New ADODB.Command
        Dim strValue As String

        ' Uses the shared connection, so these commands run on the same connection as the
        ' statements executed directly and as gADOMakeRecordset.
        cmdTemp.ActiveConnection = mobjADOConnection
        ' adCmdText tells ADO to send the SQL as plain text with positional "?" parameters rather
        ' than treating it as a table or procedure name.
        cmdTemp.CommandType = ADODB.CommandTypeEnum.adCmdText
        cmdTemp.CommandText = strCommand
        For Each objValue As Object In lstValues
            ' Nothing becomes an empty string, and every other value is converted with CStr.
            ' Integers, Doubles and Dates therefore arrive as culture-formatted text.
            strValue = If(objValue Is Nothing, "", CStr(objValue))
            ' Every parameter is typed adVarWChar, whatever the column type. The size is the text
            ' length but never below 1, because ADO rejects a zero size for variable-length
            ' parameters: "" gets size 1 and "ABCDE" gets size 5.
            cmdTemp.Parameters.Append(cmdTemp.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(strValue.Length, 1), strValue))
        Next
        ' Statements that return no rows still yield a Recordset object here. Callers that run
        ' INSERT or UPDATE ignore it.
        Return cmdTemp.Execute()
    End Function
End Class

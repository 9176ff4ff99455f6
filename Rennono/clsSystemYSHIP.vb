' Holds the application's settings and session values in a VB Module, so every member is shared
' and lives for the whole run. Each property is a plain getter and setter over a private field
' that starts as an empty string, False or 0. No property validates, converts or raises events, so
' whatever one form assigns is exactly what another form later reads, and a read before any
' assignment returns those starting values. By name the values fall into groups: workstation and
' branch identity, shipper details, print and transmission status, label and printer setup, the
' current shipment, and the last search criteria.
Option Strict Off
Option Explicit On

Imports YSHIPDB_Common

''' <summary>
''' Being a Module, its members can be reached without a qualifier from anywhere in the project
''' (WSID rather than clsSystemYSHIP.WSID) where no other member shares the name, despite the cls
''' prefix.
''' </summary>
Module clsSystemYSHIP
	
	
	'Parameter for System setting
	
	Private mstrWSID As String = ""
	''' <summary>
	''' Each getter returns by assigning to the property's own name, which sets the return value in
	''' VB. Each setter stores the value unchanged, so after Nothing is assigned the getter returns
	''' Nothing rather than the starting empty string.
	''' </summary>
	Public Property WSID() As String
		Get
			WSID = mstrWSID
		End Get
		Set(ByVal Value As String)
			mstrWSID = Value
		End Set
	End Property
	
	Private mstrWSIDCH As String = ""
	Public Property WSIDCH() As String
		Get
			WSIDCH = mstrWSIDCH
		End Get
		Set(ByVal Value As String)
			mstrWSIDCH = Value
		End Set
	End Property
	
	Private mstrBranchID As String = ""
	Public Property BranchID() As String
		Get
			BranchID = mstrBranchID
		End Get
		Set(ByVal Value As String)
			mstrBranchID = Value
		End Set
	End Property
	
	Private mstrBranchCH As String = ""
	Public Property BranchCH() As String
		Get
			BranchCH = mstrBranchCH
		End Get
		Set(ByVal Value As String)
			mstrBranchCH = Value
		End Set
	End Property
	
	''' <summary>
	''' DateFormat is only stored here; nothing in this module applies it to ShippingDate or the
	''' search dates, which are kept as plain strings with no parsing.
	''' </summary>
	Private mstrDateFormat As String = ""
	Public Property DateFormat() As String
		Get
			DateFormat = mstrDateFormat
		End Get
		Set(ByVal Value As String)
			mstrDateFormat = Value
		End Set
	End Property
	
	Private mstrShipperID As String = ""
	Public Property ShipperID() As String
		Get
			ShipperID = mstrShipperID
		End Get
		Set(ByVal Value As String)
			mstrShipperID = Value
		End Set
	End Property
	
	Private mstrShipperInfo As String = ""
	Public Property ShipperInfo() As String
		Get
			ShipperInfo = mstrShipperInfo
		End Get
		Set(ByVal Value As String)
			mstrShipperInfo = Value
		End Set
	End Property
	
	Private mstrShipperCode As String = ""
	Public Property ShipperCode() As String
		Get
			ShipperCode = mstrShipperCode
		End Get
		Set(ByVal Value As String)
			mstrShipperCode = Value
		End Set
	End Property
	
	''' <summary>
	''' This is the only Boolean setting and it starts False.
	''' </summary>
	Private mblnShipperUseJPN As Boolean = False
	Public Property ShipperUseJPN() As Boolean
		Get
			ShipperUseJPN = mblnShipperUseJPN
		End Get
		Set(ByVal Value As Boolean)
			mblnShipperUseJPN = Value
		End Set
	End Property
	
	''' <summary>
	''' The backing field holds a String despite its prefix. ShipperLang is set separately from
	''' ShipperUseJPN and is not derived from it, so the two can disagree.
	''' </summary>
	Private mblnShipperLang As String = ""
	Public Property ShipperLang() As String
		Get
			ShipperLang = mblnShipperLang
		End Get
		Set(ByVal Value As String)
			mblnShipperLang = Value
		End Set
	End Property
	
	''' <summary>
	''' The print and transmission status values are free strings. This module keeps no counts or
	''' flags of its own, so any meaning of their content rests with the callers that set them.
	''' </summary>
	Private mstrOrdNotPrinted As String = ""
	Public Property OrdNotPrinted() As String
		Get
			OrdNotPrinted = mstrOrdNotPrinted
		End Get
		Set(ByVal Value As String)
			mstrOrdNotPrinted = Value
		End Set
	End Property
	
	Private mstrPkgNotPrinted As String = ""
	Public Property PkgNotPrinted() As String
		Get
			PkgNotPrinted = mstrPkgNotPrinted
		End Get
		Set(ByVal Value As String)
			mstrPkgNotPrinted = Value
		End Set
	End Property
	
	Private mstrOrdNotTransmitted As String = ""
	Public Property OrdNotTransmitted() As String
		Get
			OrdNotTransmitted = mstrOrdNotTransmitted
		End Get
		Set(ByVal Value As String)
			mstrOrdNotTransmitted = Value
		End Set
	End Property
	
	Private mstrPkgNotTransmitted As String = ""
	Public Property PkgNotTransmitted() As String
		Get
			PkgNotTransmitted = mstrPkgNotTransmitted
		End Get
		Set(ByVal Value As String)
			mstrPkgNotTransmitted = Value
		End Set
	End Property
	
	''' <summary>
	''' The label and printer values are stored exactly as given; none is checked here against
	''' installed drivers or paper sizes.
	''' </summary>
	Private mstrLabelType As String = ""
	Public Property LabelType() As String
		Get
			LabelType = mstrLabelType
		End Get
		Set(ByVal Value As String)
			mstrLabelType = Value
		End Set
	End Property
	
	Private mstrThermalModel As String = ""
	Public Property ThermalModel() As String
		Get
			ThermalModel = mstrThermalModel
		End Get
		Set(ByVal Value As String)
			mstrThermalModel = Value
		End Set
	End Property
	
	Private mstrLThermalDriver As String = ""
	Public Property LThermalDriver() As String
		Get
			LThermalDriver = mstrLThermalDriver
		End Get
		Set(ByVal Value As String)
			mstrLThermalDriver = Value
		End Set
	End Property
	
	Private mstrLLeaserDriver As String = ""
	Public Property LLeaserDriver() As String
		Get
			LLeaserDriver = mstrLLeaserDriver
		End Get
		Set(ByVal Value As String)
			mstrLLeaserDriver = Value
		End Set
	End Property
	
	Private mstrLLeaserPaperSize As String = ""
	Public Property LLeaserPaperSize() As String
		Get
			LLeaserPaperSize = mstrLLeaserPaperSize
		End Get
		Set(ByVal Value As String)
			mstrLLeaserPaperSize = Value
		End Set
	End Property
	
	Private mstrRLeaserDriver As String = ""
	Public Property RLeaserDriver() As String
		Get
			RLeaserDriver = mstrRLeaserDriver
		End Get
		Set(ByVal Value As String)
			mstrRLeaserDriver = Value
		End Set
	End Property
	
	Private mstrRLeaserPaperSize As String = ""
	Public Property RLeaserPaperSize() As String
		Get
			RLeaserPaperSize = mstrRLeaserPaperSize
		End Get
		Set(ByVal Value As String)
			mstrRLeaserPaperSize = Value
		End Set
	End Property
	
	''' <summary>
	''' ReferenceNo and ShippingDate keep the current shipment's values until they are overwritten,
	''' so a caller that does not reset them still sees the previous shipment's values.
	''' </summary>
	Private mstrReferenceNo As String = ""
	Public Property ReferenceNo() As String
		Get
			ReferenceNo = mstrReferenceNo
		End Get
		Set(ByVal Value As String)
			mstrReferenceNo = Value
		End Set
	End Property
	
	''' <summary>
	''' The field starts at 0, which equals neither scrShipmentSearch nor scrMenu, so a comparison
	''' against those constants matches neither until some caller sets FormerPage. The property
	''' accepts any Integer, not only the two constants.
	''' </summary>
	Private mintFormerPage As Integer = 0
	'FormerPage values that frmShipmentSearch reads: 5 returns to frmPrintLabel, 99 to frmMenu
	Public Const scrShipmentSearch As Integer = 5
	Public Const scrMenu As Integer = 99
	Public Property FormerPage() As Integer
		Get
			FormerPage = mintFormerPage
		End Get
		Set(ByVal Value As Integer)
			mintFormerPage = Value
		End Set
	End Property
	
	Private mstrShippingDate As String = ""
	Public Property ShippingDate() As String
		Get
			ShippingDate = mstrShippingDate
		End Get
		Set(ByVal Value As String)
			mstrShippingDate = Value
		End Set
	End Property
	
	Private mstrNetworkUsage As String = ""
	Public Property NetworkUsage() As String
		Get
			NetworkUsage = mstrNetworkUsage
		End Get
		Set(ByVal Value As String)
			mstrNetworkUsage = Value
		End Set
	End Property
	
	Private mstrInputPattern As String = ""
	Public Property InputPattern() As String
		Get
			InputPattern = mstrInputPattern
		End Get
		Set(ByVal Value As String)
			mstrInputPattern = Value
		End Set
	End Property
	
	Private mstrInputType As String = ""
	Public Property InputType() As String
		Get
			InputType = mstrInputType
		End Get
		Set(ByVal Value As String)
			mstrInputType = Value
		End Set
	End Property
	
	Private mstrDestinationCountry As String = ""
	Public Property DestinationCountry() As String
		Get
			DestinationCountry = mstrDestinationCountry
		End Get
		Set(ByVal Value As String)
			mstrDestinationCountry = Value
		End Set
	End Property
	
	''' <summary>
	''' MultiUser and NetworkUsage are strings, not Booleans, so callers must agree on the text they
	''' compare against; no conversion happens here.
	''' </summary>
	Private mstrMultiUser As String = ""
	Public Property MultiUser() As String
		Get
			MultiUser = mstrMultiUser
		End Get
		Set(ByVal Value As String)
			mstrMultiUser = Value
		End Set
	End Property
	
	Private mstrBizType As String = ""
	Public Property BizType() As String
		Get
			BizType = mstrBizType
		End Get
		Set(ByVal Value As String)
			mstrBizType = Value
		End Set
	End Property
	
	Private mstrPayTerm As String = ""
	Public Property PayTerm() As String
		Get
			PayTerm = mstrPayTerm
		End Get
		Set(ByVal Value As String)
			mstrPayTerm = Value
		End Set
	End Property
	
	
	''' <summary>
	''' The Search values keep the last search criteria for the whole run, so they are still present
	''' when a screen is opened again. Only an explicit assignment clears them.
	''' </summary>
	Private mstrSearchPrintStts As String = ""
	Public Property SearchPrintStts() As String
		Get
			SearchPrintStts = mstrSearchPrintStts
		End Get
		Set(ByVal Value As String)
			mstrSearchPrintStts = Value
		End Set
	End Property
	Private mstrSearchTrnsStts As String = ""
	Public Property SearchTrnsStts() As String
		Get
			SearchTrnsStts = mstrSearchTrnsStts
		End Get
		Set(ByVal Value As String)
			mstrSearchTrnsStts = Value
		End Set
	End Property
	
	
	''' <summary>
	''' SearchFromDate and SearchToDate are independent strings; nothing here checks that the range
	''' is in order or that either one is a valid date.
	''' </summary>
	Private mstrSearchFromDate As String = ""
	Public Property SearchFromDate() As String
		Get
			SearchFromDate = mstrSearchFromDate
		End Get
		Set(ByVal Value As String)
			mstrSearchFromDate = Value
		End Set
	End Property
	
	Private mstrSearchToDate As String = ""
	Public Property SearchToDate() As String
		Get
			SearchToDate = mstrSearchToDate
		End Get
		Set(ByVal Value As String)
			mstrSearchToDate = Value
		End Set
	End Property
	
	Private mstrSearchRefNo As String = ""
	Public Property SearchRefNo() As String
		Get
			SearchRefNo = mstrSearchRefNo
		End Get
		Set(ByVal Value As String)
			mstrSearchRefNo = Value
		End Set
	End Property
	
	Private mstrSearchTrkNo As String = ""
	Public Property SearchTrkNo() As String
		Get
			SearchTrkNo = mstrSearchTrkNo
		End Get
		Set(ByVal Value As String)
			mstrSearchTrkNo = Value
		End Set
	End Property
	
	Private mstrSearchShipID As String = ""
	Public Property SearchShipID() As String
		Get
			SearchShipID = mstrSearchShipID
		End Get
		Set(ByVal Value As String)
			mstrSearchShipID = Value
		End Set
	End Property
	
	Private mstrSearchPkgID As String = ""
	Public Property SearchPkgID() As String
		Get
			SearchPkgID = mstrSearchPkgID
		End Get
		Set(ByVal Value As String)
			mstrSearchPkgID = Value
		End Set
	End Property
	
	
	Private mstrSearchCnsNm As String = ""
	Public Property SearchCnsNm() As String
		Get
			SearchCnsNm = mstrSearchCnsNm
		End Get
		Set(ByVal Value As String)
			mstrSearchCnsNm = Value
		End Set
	End Property
	
	Private mstrCompanyName As String = ""
	Public Property CompanyName() As String
		Get
			CompanyName = mstrCompanyName
		End Get
		Set(ByVal Value As String)
			mstrCompanyName = Value
		End Set
	End Property
	
End Module

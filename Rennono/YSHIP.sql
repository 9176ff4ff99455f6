-- Schema and reference data of the program's database (DB_NAME YSHIP; DB_NAME_MASTER master), run by the SQL Server stand-in at start.
IF DB_ID('master') IS NULL CREATE DATABASE master
GO
DROP DATABASE IF EXISTS YSHIP
GO
CREATE DATABASE YSHIP
GO
USE YSHIP
GO

CREATE TABLE [dbo].[AddressT] (
    AddressID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PostalNumberCH NVARCHAR(20) NULL,
    AttentionCH NVARCHAR(100) NULL,
    Address1CH NVARCHAR(100) NULL,
    Address2CH NVARCHAR(100) NULL,
    Address3CH NVARCHAR(100) NULL,
    Address4CH NVARCHAR(100) NULL,
    TelephoneCH NVARCHAR(30) NULL,
    FaxCH NVARCHAR(30) NULL,
    MobileCH NVARCHAR(30) NULL,
    EMailCH NVARCHAR(100) NULL,
    HomepageCH NVARCHAR(100) NULL,
    CountryCH NVARCHAR(10) NULL,
    CreatorNameCH NVARCHAR(50) NULL,
    CreatedDT DATETIME NULL,
    DeletionTimeCH NVARCHAR(14) NOT NULL DEFAULT '',
    LogNameCH NVARCHAR(50) NULL
)

CREATE TABLE [dbo].[BranchT] (
    BranchID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BranchCH NVARCHAR(10) NULL,
    BranchNameCH NVARCHAR(100) NULL,
    DefaultDepartureCH NVARCHAR(10) NULL,
    LabelString1CH NVARCHAR(100) NULL,
    LabelString2CH NVARCHAR(100) NULL,
    LabelString3CH NVARCHAR(100) NULL
)

CREATE TABLE [dbo].[ShipperT] (
    ShipperID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ShipperCH NVARCHAR(20) NULL,
    ShipperNameCH NVARCHAR(100) NULL,
    BranchID INT NULL,
    AddressID INT NULL,
    DestinationCountryCH NVARCHAR(10) NULL,
    BizTypeCH NVARCHAR(10) NULL,
    Area1CH NVARCHAR(10) NULL,
    PackageIDCH NVARCHAR(10) NULL,
    DefaultCurrencyCH NVARCHAR(10) NULL,
    DefaultWeightUnitCH NVARCHAR(10) NULL,
    PortOfLoadingCH NVARCHAR(10) NULL,
    KT_LabelTypeCH NVARCHAR(10) NULL,
    EmailDisplayFlagCH NVARCHAR(10) NULL,
    DeletionTimeCH NVARCHAR(14) NOT NULL DEFAULT ''
)

CREATE TABLE [dbo].[WSShipperT] (
    WSIDCH NVARCHAR(20) NOT NULL,
    ShipperCH NVARCHAR(20) NOT NULL
)

CREATE TABLE [dbo].[WorkStationT] (
    WSID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    WSIDCH NVARCHAR(20) NULL,
    PasswordCH NVARCHAR(50) NULL,
    CompanyNameCH NVARCHAR(100) NULL,
    FirstNameCH NVARCHAR(50) NULL,
    LastNameCH NVARCHAR(50) NULL,
    AddressID INT NULL,
    InstallStatusCH NVARCHAR(10) NULL,
    LabelTypeCH NVARCHAR(10) NULL,
    ModelID INT NULL,
    LThermalDriverCH NVARCHAR(255) NULL,
    LLaserDriverCH NVARCHAR(255) NULL,
    LLaserPaperSizeCH NVARCHAR(50) NULL,
    RLaserDriverCH NVARCHAR(255) NULL,
    RLaserPaperSizeCH NVARCHAR(50) NULL,
    OSCH NVARCHAR(100) NULL,
    OSVERSIONCH NVARCHAR(50) NULL,
    OSBUILDCH NVARCHAR(50) NULL,
    OSSERVICEPACKCH NVARCHAR(100) NULL,
    ProgramVersionCH NVARCHAR(50) NULL,
    DotNetVersionCH NVARCHAR(50) NULL,
    DateFormatCH NVARCHAR(20) NULL,
    LanguageCH NVARCHAR(10) NULL,
    LoginSkipFlgCH NVARCHAR(10) NULL,
    RIssuedTypeCH NVARCHAR(10) NULL,
    RIssudedPeriodIN INT NULL,
    RUnissuedTypeCH NVARCHAR(10) NULL,
    RUnissudedPeriodIN INT NULL,
    UpdateFlagCH NVARCHAR(10) NULL,
    ImportConsigneeFlagCH NVARCHAR(10) NULL,
    ImportItemFlagCH NVARCHAR(10) NULL,
    ManualConsigneeFlagCH NVARCHAR(10) NULL,
    ManulItemFlagCH NVARCHAR(10) NULL,
    DatabaseInfoCH NVARCHAR(100) NULL,
    MultiAccountFlgCH NVARCHAR(10) NULL,
    CreatorNameCH NVARCHAR(50) NULL,
    CreatedDT DATETIME NULL,
    DeletionTimeCH NVARCHAR(14) NOT NULL DEFAULT '',
    LogNameCH NVARCHAR(50) NULL,
    LastUpdateDT DATETIME NULL
)

CREATE TABLE [dbo].[ShipmentT] (
    ShipmentID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ShipmentCH NVARCHAR(30) NULL,
    ReferenceNumberCH NVARCHAR(50) NULL,
    ShipDateCH NVARCHAR(14) NULL,
    BranchID INT NULL,
    ShipperID INT NULL,
    MiscShipperID INT NULL,
    ShipperCH NVARCHAR(20) NULL,
    MiscShipperCH NVARCHAR(20) NULL,
    ShipperNameCH NVARCHAR(100) NULL,
    ShipperAddress1CH NVARCHAR(100) NULL,
    ShipperAddress2CH NVARCHAR(100) NULL,
    ShipperAddress3CH NVARCHAR(100) NULL,
    ShipperAddress4CH NVARCHAR(100) NULL,
    ShipperPhoneCH NVARCHAR(30) NULL,
    ShipperPostalCodeCH NVARCHAR(20) NULL,
    ShipperEmailCH NVARCHAR(100) NULL,
    ShipmentTypeCH NVARCHAR(10) NULL,
    HandlingTypeCH NVARCHAR(10) NULL,
    DestinationCountryCH NVARCHAR(10) NULL,
    DestinationOfficeCH NVARCHAR(10) NULL,
    ConsigneeNameCH NVARCHAR(100) NULL,
    ConsigneeKanaNameCH NVARCHAR(100) NULL,
    ConsigneeAddress1CH NVARCHAR(100) NULL,
    ConsigneeAddress2CH NVARCHAR(100) NULL,
    ConsigneeAddress3CH NVARCHAR(100) NULL,
    ConsigneeAddress4CH NVARCHAR(100) NULL,
    ConsigneePhoneCH NVARCHAR(30) NULL,
    ConsigneePostalCodeCH NVARCHAR(20) NULL,
    OtherNameCH NVARCHAR(100) NULL,
    OtherNameAddress1CH NVARCHAR(100) NULL,
    OtherNameAddress2CH NVARCHAR(100) NULL,
    OtherNameAddress3CH NVARCHAR(100) NULL,
    OtherNameAddress4CH NVARCHAR(100) NULL,
    OtherNamePhoneCH NVARCHAR(30) NULL,
    OtherNamePostalCodeCH NVARCHAR(20) NULL,
    BillToNameCH NVARCHAR(100) NULL,
    BillToAddress1CH NVARCHAR(100) NULL,
    BillToAddress2CH NVARCHAR(100) NULL,
    BillToAddress3CH NVARCHAR(100) NULL,
    BillToAddress4CH NVARCHAR(100) NULL,
    BillToPhoneCH NVARCHAR(30) NULL,
    BillToPostalCodeCH NVARCHAR(20) NULL,
    HAWBID INT NULL,
    InvoiceCurrencyCH NVARCHAR(10) NULL,
    FreightCurrencyCH NVARCHAR(10) NULL,
    IExchangeRateFL FLOAT NULL,
    FExchangeRateFL FLOAT NULL,
    WeightUnitCH NVARCHAR(10) NULL,
    DutyFL FLOAT NULL,
    PrepaidDutyFL FLOAT NULL,
    InsuranceFL FLOAT NULL,
    PickupFL FLOAT NULL,
    OtherChargeFL FLOAT NULL,
    CustomsClearanceDateCH NVARCHAR(14) NULL,
    PaymentTermCH NVARCHAR(10) NULL,
    AdvanceNoticeCH NVARCHAR(10) NULL,
    ConsigneeEmailCH NVARCHAR(100) NULL,
    Email1CH NVARCHAR(100) NULL,
    Email2CH NVARCHAR(100) NULL,
    NotifyTypeCH NVARCHAR(10) NULL,
    DeliveryDateCH NVARCHAR(14) NULL,
    DeliveryTimeCH NVARCHAR(10) NULL,
    YtcSortCodeCH NVARCHAR(20) NULL,
    SpecialInformationCH NVARCHAR(255) NULL,
    Remarks1CH NVARCHAR(100) NULL,
    Remarks2CH NVARCHAR(100) NULL,
    CoolTypeCH NVARCHAR(10) NULL,
    KT_LabelTypeCH NVARCHAR(10) NULL,
    KT_ServiceTypeCH NVARCHAR(10) NULL,
    ServiceCH NVARCHAR(10) NULL,
    DutyJPFL FLOAT NULL,
    InvoiceNumberSHPCH NVARCHAR(50) NULL,
    InvoiceNumberJPNCH NVARCHAR(50) NULL,
    ClosedTimeCH NVARCHAR(14) NULL,
    Filler1CH NVARCHAR(50) NULL,
    Filler2CH NVARCHAR(50) NULL,
    Filler3CH NVARCHAR(50) NULL,
    Filler4CH NVARCHAR(50) NULL,
    Filler5CH NVARCHAR(50) NULL,
    LogNameCH NVARCHAR(50) NULL,
    LastUpdateDT DATETIME NULL
)

CREATE TABLE [dbo].[PackageT] (
    PackageID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ShipmentID INT NULL,
    PackageNumberCH NVARCHAR(50) NULL,
    TrackingNumberCH NVARCHAR(20) NOT NULL DEFAULT '',
    TakkyubinNumberCH NVARCHAR(20) NULL,
    DetailLineIN INT NULL,
    GrossWeightFL FLOAT NULL,
    VolumeWeightFL FLOAT NULL,
    HeightFL FLOAT NULL,
    LengthFL FLOAT NULL,
    WidthFL FLOAT NULL,
    LengthUnitCH NVARCHAR(10) NULL,
    FreightChargeFL FLOAT NULL,
    SurchargeFL FLOAT NULL,
    HandlingChargeFL FLOAT NULL,
    CODHandlingFL FLOAT NULL,
    CODHandlingJPFL FLOAT NULL,
    KDCReceivingTimeCH NVARCHAR(20) NULL,
    DestinationChargeFL FLOAT NULL,
    DestinationChargeJPFL FLOAT NULL,
    DeliveryDateCH NVARCHAR(14) NULL,
    LogNameCH NVARCHAR(50) NULL,
    LastUpdateDT DATETIME NULL
)

CREATE TABLE [dbo].[DetailT] (
    DetailID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ShipmentID INT NULL,
    PackageID INT NULL,
    DetailLineIN INT NULL,
    ItemCH NVARCHAR(50) NULL,
    ItemNameCH NVARCHAR(100) NULL,
    CountryOfOriginCH NVARCHAR(10) NULL,
    QuantityShippedIN INT NULL,
    UnitOfMeasureCH NVARCHAR(10) NULL,
    UnitPriceFL FLOAT NULL,
    HSCodeCH NVARCHAR(20) NULL,
    LogNameCH NVARCHAR(50) NULL
)

CREATE TABLE [dbo].[ScanLogT] (
    ScanLogID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PackageID INT NOT NULL,
    ScanTimeCH NVARCHAR(14) NULL,
    ClientNameCH NVARCHAR(50) NULL,
    LogNameCH NVARCHAR(50) NULL,
    LastUpdateDT DATETIME NULL
)

CREATE TABLE [dbo].[SendLogT] (
    SendLogID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PackageID INT NOT NULL,
    SendTimeCH NVARCHAR(14) NULL,
    ClientNameCH NVARCHAR(50) NULL,
    LogNameCH NVARCHAR(50) NULL,
    LastUpdateDT DATETIME NULL
)

CREATE TABLE [dbo].[ShipmentDeleteLogT] (
    ShipmentID INT NULL,
    ShipperID INT NULL,
    ShipDateCH NVARCHAR(14) NULL,
    ReferenceNumberCH NVARCHAR(50) NULL,
    DeletionTimeCH NVARCHAR(14) NOT NULL DEFAULT '',
    LogNameCH NVARCHAR(50) NULL
)

CREATE TABLE [dbo].[ConsigneeT] (
    ConsigneeID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AddressID INT NULL,
    ShipperID INT NULL,
    ConsigneeNameCH NVARCHAR(100) NULL,
    ConsigneeKanaNameCH NVARCHAR(100) NULL,
    LanguageTypeCH NVARCHAR(10) NULL,
    EmailTypeCH NVARCHAR(10) NULL,
    CreatorNameCH NVARCHAR(50) NULL,
    CreatedDT DATETIME NULL,
    DeletionTimeCH NVARCHAR(14) NOT NULL DEFAULT '',
    LogNameCH NVARCHAR(50) NULL
)

CREATE TABLE [dbo].[ItemT] (
    ItemID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ItemCH NVARCHAR(50) NULL,
    ShipperID INT NULL,
    ItemNameCH NVARCHAR(100) NULL,
    GrossWeightFL FLOAT NULL,
    WeightUnitCH NVARCHAR(10) NULL,
    OriginOfCountryCH NVARCHAR(10) NULL,
    UnitPriceFL FLOAT NULL,
    ItemCurrencyCH NVARCHAR(10) NULL,
    UnitOfMeasureCH NVARCHAR(10) NULL,
    CreatorNameCH NVARCHAR(50) NULL,
    CreatedDT DATETIME NULL,
    DeletionTimeCH NVARCHAR(14) NOT NULL DEFAULT '',
    LogNameCH NVARCHAR(50) NULL,
    LastUpdateDT DATETIME NULL
)

CREATE TABLE [dbo].[MappingHeaderT] (
    MappingHeaderID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    MappingHeaderCH NVARCHAR(20) NULL,
    MappingHeaderNameCH NVARCHAR(100) NULL,
    BranchID INT NULL,
    CategoryCH NVARCHAR(10) NULL,
    FileTypeCH NVARCHAR(10) NULL,
    ProvinceCH NVARCHAR(10) NULL,
    DataStartLineIN INT NULL,
    CreatorNameCH NVARCHAR(50) NULL,
    CreatedDT DATETIME NULL,
    DeletionTimeCH NVARCHAR(14) NOT NULL DEFAULT '',
    LogNameCH NVARCHAR(50) NULL,
    LastUpdateDT DATETIME NULL
)

CREATE TABLE [dbo].[MappingBodyT] (
    MappingBodyID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    MappingHeaderID INT NULL,
    DetailColLineIN INT NULL,
    StructureKE1ID INT NULL,
    ImportOrder INT NULL,
    SeparatorCH NVARCHAR(10) NULL,
    FixedValueVC NVARCHAR(500) NULL,
    CreatorNameCH NVARCHAR(50) NULL,
    CreatedDT DATETIME NULL,
    DeletionTimeCH NVARCHAR(14) NOT NULL DEFAULT '',
    LogNameCH NVARCHAR(50) NULL
)

CREATE TABLE [dbo].[ErrorLogT] (
    ErrorLogID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ErrorTimeCH NVARCHAR(14) NULL,
    ModuleNameCH NVARCHAR(100) NULL,
    ProcedureNameCH NVARCHAR(100) NULL,
    ErrorNumberIN INT NULL,
    ErrorDescriptionCH NVARCHAR(MAX) NULL,
    ErrorSourceCH NVARCHAR(MAX) NULL,
    LogNameCH NVARCHAR(255) NULL
)

CREATE TABLE [dbo].[BackupLogT] (
    BackupDT DATETIME NULL,
    FileNameCH NVARCHAR(255) NULL,
    FileSizeCH NVARCHAR(20) NULL,
    FilePathCH NVARCHAR(260) NULL,
    CreatorNameCH NVARCHAR(50) NULL,
    CreatedDT DATETIME NULL
)

CREATE TABLE [dbo].[tmpImportDataT] (
    ShipperID INT NULL,
    LineNoIN INT NULL,
    StructureKE1ID INT NULL,
    FieldValueVC NVARCHAR(500) NULL,
    LogNameCH NVARCHAR(50) NULL
)

CREATE TABLE [dbo].[tmpImportErrorT] (
    ShipperID INT NULL,
    LineNoIN INT NULL,
    ReferenceNumberCH NVARCHAR(500) NULL,
    ShipDateCH NVARCHAR(50) NULL,
    StructureKE1ID INT NULL,
    ErrorMessageCH NVARCHAR(1000) NULL,
    ErrorTypeCH NVARCHAR(1) NULL,
    LogNameCH NVARCHAR(50) NULL
)

CREATE TABLE [dbo].[tmpImportMasterErrorT] (
    ShipperID INT NULL,
    LineNoIN INT NULL,
    ColNameCH NVARCHAR(50) NULL,
    ErrorMessageCH NVARCHAR(1000) NULL,
    ErrorTypeCH NVARCHAR(1) NULL,
    LogNameCH NVARCHAR(50) NULL
)

CREATE TABLE [dbo].[tmpMappingBodyT] (
    ID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    DetailColLineIN INT NULL,
    StructureKE1ID INT NULL,
    ImportOrder INT NULL,
    SeparatorCH NVARCHAR(10) NULL,
    FixedValueVC NVARCHAR(500) NULL,
    LogNameCH NVARCHAR(50) NULL
)

CREATE TABLE [dbo].[tmpShipmentT] (
    ShipmentID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ShipmentCH NVARCHAR(30) NULL,
    ReferenceNumberCH NVARCHAR(255) NULL,
    ShipDateCH NVARCHAR(50) NULL,
    BranchID INT NULL,
    ShipperID INT NULL,
    MiscShipperID INT NULL,
    ShipmentTypeCH NVARCHAR(255) NULL,
    HandlingTypeCH NVARCHAR(255) NULL,
    DestinationCountryCH NVARCHAR(10) NULL,
    DestinationOfficeCH NVARCHAR(10) NULL,
    MiscShipperCH NVARCHAR(20) NULL,
    ShipperCH NVARCHAR(20) NULL,
    ShipperNameCH NVARCHAR(100) NULL,
    ShipperAddress1CH NVARCHAR(100) NULL,
    ShipperAddress2CH NVARCHAR(100) NULL,
    ShipperAddress3CH NVARCHAR(100) NULL,
    ShipperAddress4CH NVARCHAR(100) NULL,
    ShipperPhoneCH NVARCHAR(30) NULL,
    ShipperPostalCodeCH NVARCHAR(20) NULL,
    ShipperEmailCH NVARCHAR(100) NULL,
    ConsigneeNameCH NVARCHAR(255) NULL,
    ConsigneeAddress1CH NVARCHAR(255) NULL,
    ConsigneeAddress2CH NVARCHAR(255) NULL,
    ConsigneeAddress3CH NVARCHAR(255) NULL,
    ConsigneeAddress4CH NVARCHAR(255) NULL,
    ConsigneePhoneCH NVARCHAR(255) NULL,
    ConsigneePostalCodeCH NVARCHAR(255) NULL,
    ConsigneeKanaNameCH NVARCHAR(255) NULL,
    BillToNameCH NVARCHAR(100) NULL,
    BillToAddress1CH NVARCHAR(100) NULL,
    BillToAddress2CH NVARCHAR(100) NULL,
    BillToAddress3CH NVARCHAR(100) NULL,
    BillToAddress4CH NVARCHAR(100) NULL,
    BillToPhoneCH NVARCHAR(30) NULL,
    BillToPostalCodeCH NVARCHAR(20) NULL,
    HAWBID INT NULL,
    InvoiceCurrencyCH NVARCHAR(255) NULL,
    FreightCurrencyCH NVARCHAR(10) NULL,
    WeightUnitCH NVARCHAR(255) NULL,
    DutyFL FLOAT NULL,
    PrepaidDutyFL FLOAT NULL,
    InsuranceFL FLOAT NULL,
    PickupFL FLOAT NULL,
    OtherChargeFL FLOAT NULL,
    CustomsClearanceDateCH NVARCHAR(14) NULL,
    PaymentTermCH NVARCHAR(255) NULL,
    AdvanceNoticeCH NVARCHAR(255) NULL,
    ConsigneeEmailCH NVARCHAR(255) NULL,
    Email1CH NVARCHAR(100) NULL,
    Email2CH NVARCHAR(100) NULL,
    NotifyTypeCH NVARCHAR(255) NULL,
    DeliveryDateCH NVARCHAR(14) NULL,
    DeliveryTimeCH NVARCHAR(255) NULL,
    SpecialInformationCH NVARCHAR(255) NULL,
    Remarks1CH NVARCHAR(255) NULL,
    Remarks2CH NVARCHAR(255) NULL,
    CoolTypeCH NVARCHAR(10) NULL,
    KT_LabelTypeCH NVARCHAR(10) NULL,
    KT_ServiceTypeCH NVARCHAR(10) NULL,
    ServiceCH NVARCHAR(10) NULL,
    DutyJPFL FLOAT NULL,
    InvoiceNumberSHPCH NVARCHAR(50) NULL,
    InvoiceNumberJPNCH NVARCHAR(50) NULL,
    ClosedTimeCH NVARCHAR(14) NULL,
    LogNameCH NVARCHAR(50) NULL
)

CREATE TABLE [dbo].[tmpPackageT] (
    PackageID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    LineNoIN INT NULL,
    ShipmentID INT NULL,
    PackageNumberCH NVARCHAR(255) NULL,
    TrackingNumberCH NVARCHAR(255) NOT NULL DEFAULT '',
    TakkyubinNumberCH NVARCHAR(20) NULL,
    DetailLineIN INT NULL,
    GrossWeightFL FLOAT NULL,
    VolumeWeightFL FLOAT NULL,
    HeightFL FLOAT NULL,
    LengthFL FLOAT NULL,
    WidthFL FLOAT NULL,
    LengthUnitCH NVARCHAR(10) NULL,
    FreightChargeFL FLOAT NULL,
    SurchargeFL FLOAT NULL,
    HandlingChargeFL FLOAT NULL,
    CODHandlingFL FLOAT NULL,
    CODHandlingJPFL FLOAT NULL,
    KDCReceivingTimeCH NVARCHAR(20) NULL,
    DestinationChargeFL FLOAT NULL,
    DestinationChargeJPFL FLOAT NULL,
    DeliveryDateCH NVARCHAR(14) NULL,
    LogNameCH NVARCHAR(50) NULL
)

CREATE TABLE [dbo].[tmpDetailT] (
    DetailID INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    LineNoIN INT NULL,
    ShipmentID INT NULL,
    PackageID INT NULL,
    DetailLineIN INT NULL,
    ItemCH NVARCHAR(255) NULL,
    ItemNameCH NVARCHAR(255) NULL,
    CountryOfOriginCH NVARCHAR(255) NULL,
    QuantityShippedIN INT NULL,
    UnitOfMeasureCH NVARCHAR(255) NULL,
    UnitPriceFL FLOAT NULL,
    HSCodeCH NVARCHAR(20) NULL,
    LogNameCH NVARCHAR(50) NULL
)

CREATE TABLE [dbo].[StructureKE1T] (
    StructureKE1ID INT NOT NULL PRIMARY KEY,
    FieldNameCH NVARCHAR(50) NULL,
    FieldDescriptionCH NVARCHAR(100) NULL,
    FieldOrderCH NVARCHAR(10) NULL,
    MandantoryFLGCH NVARCHAR(1) NULL,
    TypeCH NVARCHAR(10) NULL,
    LanguageCH NVARCHAR(10) NULL
)

CREATE TABLE [dbo].[ImportOrderT] (
    FieldNameCH NVARCHAR(50) NOT NULL PRIMARY KEY,
    ImportOrderIN INT NULL
)

CREATE TABLE [dbo].[CountryT] (
    CountryCode NVARCHAR(2) NOT NULL PRIMARY KEY,
    Description NVARCHAR(100) NULL
)

CREATE TABLE [dbo].[CurrencyT] (
    CurrencyCode NVARCHAR(3) NOT NULL PRIMARY KEY,
    Description NVARCHAR(100) NULL,
    DeletedTimestamp DATETIME NULL
)

CREATE TABLE [dbo].[WeightUnitT] (
    UnitOfWeight NVARCHAR(3) NOT NULL PRIMARY KEY,
    Description NVARCHAR(50) NULL,
    DeletedTimestamp DATETIME NULL
)

CREATE TABLE [dbo].[ThermalModelT] (
    ThermalModelID INT NOT NULL PRIMARY KEY,
    ThermalModelNameCH NVARCHAR(100) NULL
)

CREATE TABLE [dbo].[DestinationOfficeT] (
    CountryCodeCH NVARCHAR(2) NOT NULL PRIMARY KEY,
    OfficeCH NVARCHAR(10) NULL
)

CREATE TABLE [dbo].[LanguageByShipperT] (
    ShipperCH NVARCHAR(20) NOT NULL,
    MatchTypeCH NVARCHAR(1) NOT NULL,
    LanguageCH NVARCHAR(10) NOT NULL
)

CREATE TABLE [dbo].[ZipCodeT] (
    ZipCode NVARCHAR(10) NOT NULL PRIMARY KEY,
    Add1JPN NVARCHAR(100) NULL,
    Add2JPN NVARCHAR(100) NULL,
    Add3JPN NVARCHAR(100) NULL,
    Add1 NVARCHAR(100) NULL,
    Add2 NVARCHAR(100) NULL,
    Add3 NVARCHAR(100) NULL
)
GO

-- The import layout. Rows 0, 4, 5, 6, 9, 10 and 13 (14 with the JPN row) of the ENG layout are the ones
-- frmImportData checks as mapped; the field order keeps the reads clsErrorCheck depends on in order.
INSERT INTO StructureKE1T (StructureKE1ID, FieldNameCH, FieldDescriptionCH, FieldOrderCH, MandantoryFLGCH, TypeCH, LanguageCH) VALUES
(1, 'ReferenceNumberCH', 'REFERENCE NO.', '1', '1', 'C', 'ENG'),
(2, 'ShipDateCH', 'SHIPPING DATE', '2', '0', 'D', 'ENG'),
(3, 'ShipmentTypeCH', 'SHIPMENT DIV', '3', '0', 'C', 'ENG'),
(4, 'HandlingTypeCH', 'HANDLING TYPE', '4', '0', 'C', 'ENG'),
(5, 'ConsigneeNameCH', 'SHIP TO NAME', '5', '1', 'C', 'ENG'),
(6, 'ConsigneeAddress1CH', 'SHIP TO ADDRESS1', '6', '1', 'C', 'ENG'),
(7, 'ConsigneeAddress2CH', 'SHIP TO ADDRESS2', '7', '1', 'C', 'ENG'),
(8, 'ConsigneeAddress3CH', 'SHIP TO ADDRESS3', '8', '0', 'C', 'ENG'),
(9, 'ConsigneeAddress4CH', 'SHIP TO ADDRESS4', '9', '0', 'C', 'ENG'),
(10, 'ConsigneePhoneCH', 'SHIP TO PHONE', '10', '1', 'C', 'ENG'),
(11, 'ConsigneePostalCodeCH', 'SHIP TO POSTAL CODE', '11', '1', 'C', 'ENG'),
(12, 'ConsigneeKanaNameCH', 'KATAKANA', '12', '1', 'C', 'JPN'),
(13, 'WeightUnitCH', 'WT UNIT', '13', '0', 'C', 'ENG'),
(14, 'InvoiceCurrencyCH', 'CURRENCY', '14', '0', 'C', 'ENG'),
(15, 'PaymentTermCH', 'PAY TERM', '15', '1', 'C', 'ENG'),
(16, 'AdvanceNoticeCH', 'ADVANCED NOTICE', '16', '0', 'C', 'ENG'),
(17, 'ConsigneeEmailCH', 'SHIP TO E-MAIL', '17', '0', 'C', 'ENG'),
(18, 'NotifyTypeCH', 'ADVANCED TYPE', '18', '0', 'C', 'ENG'),
(19, 'DeliveryTimeCH', 'E.D.T', '19', '0', 'C', 'ENG'),
(20, 'Remarks1CH', 'REMARK1', '20', '0', 'C', 'ENG'),
(21, 'Remarks2CH', 'REMARK2', '21', '0', 'C', 'ENG'),
(22, 'PackageNumberCH', 'PACKAGE ID', '22', '0', 'C', 'ENG'),
(23, 'TrackingNumberCH', 'TRACKING NO.', '23', '0', 'C', 'ENG'),
(24, 'GrossWeightFL', 'PACKAGE GWT', '24', '0', '1', 'ENG'),
(25, 'VolumeWeightFL', 'PACKAGE VWT', '25', '0', '1', 'ENG'),
(26, 'HandlingChargeFL', 'HANDLING CHARGE', '26', '0', '2', 'ENG'),
(27, 'ItemCH', 'ITEM CODE', '27', '0', 'C', 'ENG'),
(28, 'ItemNameCH', 'ITEM NAME', '28', '0', 'C', 'ENG'),
(29, 'CountryOfOriginCH', 'ORIGIN', '29', '0', 'C', 'ENG'),
(30, 'QuantityShippedIN', 'PCS', '30', '0', '0', 'ENG'),
(31, 'UnitOfMeasureCH', 'UNIT MEASURE', '31', '0', 'C', 'ENG'),
(32, 'UnitPriceFL', 'ITEM VALUE', '32', '0', '2', 'ENG')

-- Read first, before every other field of an import line: the ship date, then the reference number.
INSERT INTO ImportOrderT (FieldNameCH, ImportOrderIN) VALUES ('ShipDateCH', 2), ('ReferenceNumberCH', 1)

INSERT INTO CountryT (CountryCode, Description) VALUES
('AU', 'AUSTRALIA'), ('BR', 'BRAZIL'), ('CA', 'CANADA'), ('CH', 'SWITZERLAND'), ('CN', 'CHINA'),
('DE', 'GERMANY'), ('ES', 'SPAIN'), ('FR', 'FRANCE'), ('GB', 'UNITED KINGDOM'), ('HK', 'HONG KONG'),
('ID', 'INDONESIA'), ('IN', 'INDIA'), ('IT', 'ITALY'), ('JP', 'JAPAN'), ('KR', 'KOREA, REPUBLIC OF'),
('MX', 'MEXICO'), ('MY', 'MALAYSIA'), ('NL', 'NETHERLANDS'), ('NZ', 'NEW ZEALAND'), ('PH', 'PHILIPPINES'),
('SG', 'SINGAPORE'), ('TH', 'THAILAND'), ('TW', 'TAIWAN'), ('US', 'UNITED STATES'), ('VN', 'VIET NAM')

INSERT INTO CurrencyT (CurrencyCode, Description) VALUES
('AUD', 'AUSTRALIAN DOLLAR'), ('CAD', 'CANADIAN DOLLAR'), ('CNY', 'YUAN RENMINBI'), ('EUR', 'EURO'),
('GBP', 'POUND STERLING'), ('HKD', 'HONG KONG DOLLAR'), ('JPY', 'YEN'), ('KRW', 'WON'),
('SGD', 'SINGAPORE DOLLAR'), ('THB', 'BAHT'), ('TWD', 'NEW TAIWAN DOLLAR'), ('USD', 'US DOLLAR')

INSERT INTO WeightUnitT (UnitOfWeight, Description) VALUES ('KGM', 'KILOGRAM'), ('LBS', 'POUND')

INSERT INTO ThermalModelT (ThermalModelID, ThermalModelNameCH) VALUES
(1, 'ZEBRA GK420t'), (2, 'ZEBRA ZD420'), (3, 'ZEBRA ZT230')

INSERT INTO DestinationOfficeT (CountryCodeCH, OfficeCH) VALUES
('JP', 'TYO'), ('US', 'LAX'), ('CN', 'SHA'), ('KR', 'SEL'), ('TW', 'TPE'), ('HK', 'HKG')

-- MatchTypeCH 1 (contains) reads the same in frmMenu and in the SQL of clsCommonFuntions/frmConsigneeMasterEdit.
INSERT INTO LanguageByShipperT (ShipperCH, MatchTypeCH, LanguageCH) VALUES ('JP', '1', 'JPN')

INSERT INTO ZipCodeT (ZipCode, Add1JPN, Add2JPN, Add3JPN, Add1, Add2, Add3) VALUES
('0600001', N'北海道', N'札幌市中央区', N'北一条西', 'HOKKAIDO', 'SAPPORO-SHI CHUO-KU', 'KITA1-JONISHI'),
('1000005', N'東京都', N'千代田区', N'丸の内', 'TOKYO', 'CHIYODA-KU', 'MARUNOUCHI'),
('1500002', N'東京都', N'渋谷区', N'渋谷', 'TOKYO', 'SHIBUYA-KU', 'SHIBUYA'),
('2310023', N'神奈川県', N'横浜市中区', N'山下町', 'KANAGAWA', 'YOKOHAMA-SHI NAKA-KU', 'YAMASHITACHO'),
('4600008', N'愛知県', N'名古屋市中区', N'栄', 'AICHI', 'NAGOYA-SHI NAKA-KU', 'SAKAE'),
('5300001', N'大阪府', N'大阪市北区', N'梅田', 'OSAKA', 'OSAKA-SHI KITA-KU', 'UMEDA'),
('8120011', N'福岡県', N'福岡市博多区', N'博多駅前', 'FUKUOKA', 'FUKUOKA-SHI HAKATA-KU', 'HAKATAEKIMAE')
GO

-- The carrier's provisioning stand-in: one branch and one shipper with its address, linked to workstation code WS0001 (typed at the first start).
USE YSHIP
GO
INSERT INTO BranchT (BranchCH, BranchNameCH, DefaultDepartureCH, LabelString1CH, LabelString2CH, LabelString3CH)
VALUES ('LAX', 'LOS ANGELES BRANCH', 'LAX', 'LOS ANGELES BRANCH', '5600 W CENTURY BLVD, LOS ANGELES CA 90045', 'TEL 310-555-0100')

INSERT INTO AddressT (PostalNumberCH, AttentionCH, Address1CH, Address2CH, Address3CH, Address4CH, TelephoneCH, FaxCH, MobileCH,
    EMailCH, HomepageCH, CountryCH, CreatorNameCH, CreatedDT, DeletionTimeCH, LogNameCH)
VALUES ('90245', '', '1200 E GRAND AVE', 'EL SEGUNDO CA', '', '', '310-555-0123', '', '',
    'shipping@example.com', '', 'US', 'PROVISION', GETDATE(), '', 'PROVISION')

INSERT INTO ShipperT (ShipperCH, ShipperNameCH, BranchID, AddressID, DestinationCountryCH, BizTypeCH, Area1CH, PackageIDCH,
    DefaultCurrencyCH, DefaultWeightUnitCH, PortOfLoadingCH, KT_LabelTypeCH, EmailDisplayFlagCH, DeletionTimeCH)
SELECT 'US0001', 'WEST COAST TRADING INC', (SELECT MAX(BranchID) FROM BranchT WHERE BranchCH = 'LAX'), MAX(AddressID), 'JP', '0', '3', '0',
    'USD', 'LBS', 'USLAX', 'K', '1', ''
FROM AddressT

INSERT INTO WSShipperT (WSIDCH, ShipperCH) VALUES ('WS0001', 'US0001')
GO

-- Master data for entering and uploading sales orders, two users, and the program's messages.
SET search_path TO dbo, public;

INSERT INTO SYS_User (UserID, FullName, LocationCode) VALUES
    ('SALES01', 'Rina Wijaya', 'JKT'),
    ('SALES02', 'Agus Salim', 'SBY');

-- A closed half year in the past; today stays open. No freeze period is running.
INSERT INTO SYS_Secure_Date (ProgramID, StartDate, EndDate) VALUES ('SL01SlsOrd', '2025-01-01', '2025-06-30');
INSERT INTO SYS_Freeze_Period (StartTimestamp, EndTimestamp) VALUES ('2026-01-01 00:00', '2026-01-02 00:00');

INSERT INTO MST_Handling_Class (HandlingClassCode, HandlingClassName) VALUES
    ('O', 'Open product'),
    ('C', 'Customer product'),
    ('S', 'Special order');

INSERT INTO MST_Employee (EmployeeCode, EmployeeName) VALUES
    ('E0001', 'Andi Pratama'),
    ('E0002', 'Siti Rahma'),
    ('E0003', 'Joko Susilo');

INSERT INTO MST_Tax (TaxCode, TaxName) VALUES
    ('T1', 'VAT 11%'),
    ('T0', 'No VAT');

INSERT INTO MST_Facility (FacilityCode, FacilityName, TaxCode) VALUES
    ('F01', 'Regular', 'T1'),
    ('F02', 'Bonded zone', 'T0'),
    ('F03', 'Export', 'T0');

INSERT INTO MST_Settlement_Condition (SettleTermCode, SettleTermName) VALUES
    ('N30', 'Net 30 days'),
    ('N60', 'Net 60 days'),
    ('CBD', 'Cash before delivery');

INSERT INTO MST_Currency (CurrencyCode, CurrencyName, DecimalPointPrice, DecimalPointAmount) VALUES
    ('IDR', 'Rupiah', 2, 2),
    ('USD', 'US Dollar', 4, 2),
    ('JPY', 'Yen', 2, 0);

INSERT INTO MST_Customer (CustomerCode, CustomerName, Contact, SettleTermCode, CurrencyCode, CreditLimit) VALUES
    ('C001', 'PT Astra Otoparts', 'Budi Hartono', 'N30', 'IDR', 500000000),
    ('C002', 'PT Denso Indonesia', 'Yuki Tanaka', 'N60', 'USD', 100000),
    ('C003', 'PT Sinar Baja', 'Hendra', 'CBD', 'IDR', 0);

INSERT INTO MST_Ship_To_Location (ShipToLocationCode, ShipToLocationName, CustomerCode) VALUES
    ('CKR1', 'Cikarang plant', 'C001'),
    ('SNT1', 'Sunter plant', 'C001'),
    ('BKS1', 'Bekasi plant', 'C002'),
    ('SBY1', 'Surabaya warehouse', 'C003');

INSERT INTO MST_Location (LocationCode, LocationName) VALUES
    ('JKT', 'Jakarta'),
    ('SBY', 'Surabaya');

INSERT INTO MST_Plant (PlantCode, PlantName, LocationCode) VALUES
    ('JKT1', 'Pulogadung', 'JKT'),
    ('JKT2', 'Cikarang', 'JKT'),
    ('SBY1', 'Rungkut', 'SBY');

INSERT INTO MST_Maker (MakerCode, MakerName) VALUES
    ('KS', 'Krakatau Steel'),
    ('NS', 'Nippon Steel');

INSERT INTO MST_Mill (MillCode, MillName, MakerCode) VALUES
    ('K1', 'Cilegon', 'KS'),
    ('N1', 'Kimitsu', 'NS'),
    ('N2', 'Nagoya', 'NS');

INSERT INTO MST_Commodity (CommodityCode, CommodityName) VALUES
    ('CR', 'Cold rolled'),
    ('HR', 'Hot rolled'),
    ('GI', 'Galvanized');

INSERT INTO MST_Specification (SpecificationCode, SpecificationName, CommodityCode) VALUES
    ('SPCC', 'Cold rolled commercial', 'CR'),
    ('SPHC', 'Hot rolled commercial', 'HR'),
    ('SGCC', 'Galvanized commercial', 'GI');

INSERT INTO MST_Coating (CoatingCode, CoatingName, SpecificationCode) VALUES
    ('Z12', 'Zinc 120 g/m2', 'SGCC'),
    ('Z18', 'Zinc 180 g/m2', 'SGCC');

INSERT INTO MST_Lookup_Detail (TableID, Code, Name) VALUES
    ('MST_UOM', 'KG', 'Kilogram'),
    ('MST_UOM', 'MT', 'Metric ton'),
    ('MST_UOM', 'PK', 'Pack'),
    ('MST_UOM', 'SH', 'Sheet');

INSERT INTO MST_Product (ProductNo, HandlingClassCode, CustomerCode, TaxCode, FacilityCode, MakerCode, MillCode,
        CommodityCode, SpecificationCode, CoatingCode, Oiling, Thick, Width, Length1, Length2, PartNo, PartName,
        WeightPerSheet, QtyPerPack, Model, UOM) VALUES
    ('100001', 'C', 'C001', 'T1', 'F01', 'KS', 'K1', 'CR', 'SPCC', NULL, 'O', 0.8, 1219, 2438, NULL,
        'AOP-BRK-01', 'Bracket sheet', 18.686, 50, 'Avanza', 'SH'),
    ('100002', 'C', 'C001', 'T1', 'F01', 'NS', 'N1', 'HR', 'SPHC', NULL, 'D', 2.0, 1219, 0, NULL,
        'AOP-CHS-02', 'Chassis coil', NULL, NULL, 'Xenia', 'KG'),
    ('100003', 'O', NULL, 'T1', 'F01', 'NS', 'N2', 'GI', 'SGCC', 'Z12', 'O', 0.6, 914, 1829, NULL,
        'GEN-GI-06', 'Galvanized sheet', 7.871, 100, 'General', 'PK'),
    ('100004', 'C', 'C002', 'T0', 'F02', 'NS', 'N1', 'CR', 'SPCC', NULL, 'O', 1.2, 1000, 2000, 1000,
        'DNS-PLT-12', 'Radiator plate', 18.840, 20, 'Radiator', 'MT');

INSERT INTO MST_Sales_Price_Detail (ProductNo, CurrencyCode, UOM, StartDate, SalesPrice) VALUES
    ('100001', 'IDR', 'SH', '2025-01-01', 250000),
    ('100001', 'IDR', 'SH', '2026-07-01', 265000),
    ('100001', 'IDR', 'KG', '2026-07-01', 14500),
    ('100002', 'IDR', 'KG', '2026-01-01', 12800),
    ('100002', 'IDR', 'MT', '2026-01-01', 12500000),
    ('100003', 'IDR', 'PK', '2026-01-01', 9500000),
    ('100003', 'IDR', 'SH', '2026-01-01', 98000),
    ('100003', 'USD', 'PK', '2026-01-01', 610),
    ('100004', 'USD', 'MT', '2026-01-01', 980),
    ('100004', 'USD', 'KG', '2026-01-01', 1.02);

-- XX takes the first text a caller passes; YY, always the last two characters, takes the second.
INSERT INTO SYS_Message (messageCode2, Messagecode, Description, Messagetype) VALUES
    ('NOTEXIST', 'SLS001', 'XX not found!YY', 'WARNING'),
    ('MANDATORY', 'SLS002', 'XX can''t be null.YY', 'WARNING'),
    ('INVALIDDATE', 'SLS003', 'XX: Input date wrongYY', 'WARNING'),
    ('BACKDATE', 'SLS004', 'XX cannot input back dateYY', 'WARNING'),
    ('SECUREDATE', 'SLS005', 'Date cannot used during secure date period!', 'WARNING'),
    ('NUMERIC', 'SLS006', 'Please input numeric XXYY', 'WARNING'),
    ('COMMONMSG', 'SLS007', 'XX, YY', 'WARNING'),
    ('CANCELEDIT', 'SLS008', 'Please Save or Cancel first!', 'WARNING'),
    ('NOTFOUND', 'SLS009', 'Data Not found.', 'INFORMATION'),
    ('ADDED', 'SLS010', 'Data has been added.', 'INFORMATION'),
    ('UPDATED', 'SLS011', 'Data has been updated.', 'INFORMATION'),
    ('DELETED', 'SLS012', 'Data has been deleted', 'INFORMATION'),
    ('MULTIUSER', 'SLS013', 'The data has been changed by another user', 'WARNING'),
    ('FREEZE', 'SLS014', 'Data cannot be changed during the freeze period!', 'WARNING'),
    ('NORECORD', 'SLS015', 'No Record deleted .', 'WARNING'),
    ('ALREADYNEXT', 'SLS016', 'XX already YY', 'WARNING'),
    ('ALREADYNEXTDETAIL', 'SLS017', 'This line of XX is already YY', 'WARNING'),
    ('NOBALANCE', 'SLS018', 'Customer doesn''t have balanced! Please finish any outstanding invoice first!', 'WARNING'),
    ('NOCREDITLIMIT', 'SLS019', 'Customer credit limit not found!', 'WARNING'),
    ('BALANCELIMIT', 'SLS020', 'Customer balanced credit limit is below 20%!', 'WARNING'),
    ('WRONGLOCATION', 'SLS021', 'The lines of this Sales Order are not at your location!', 'WARNING'),
    ('INVALIDLOG', 'SLS022', 'User does not exist in the system.', 'ERROR'),
    ('YESNODEL', 'SLS023', 'Are you sure want to delete this record ?', 'QUESTION');

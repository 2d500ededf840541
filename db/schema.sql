-- The sales-order program's database, written for the PostgreSQL behind the SQL Server stand-in
-- (stubs/SqlServer). Names are unquoted, so PostgreSQL folds them to lower case; the stand-in gives
-- result columns back with the spelling used here.
CREATE SCHEMA IF NOT EXISTS dbo;
SET search_path TO dbo, public;

-- ---------------------------------------------------------------- system tables
CREATE TABLE SYS_User (
    UserID varchar(20) PRIMARY KEY,
    FullName varchar(100) NOT NULL,
    LocationCode varchar(6),
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE SYS_LogUser_Detail (
    UserID varchar(20) NOT NULL,
    ProgramID varchar(50) NOT NULL,
    LoginTimestamp timestamp NOT NULL,
    ExitTimestamp timestamp
);

CREATE TABLE SYS_Message (
    messageCode2 varchar(30) PRIMARY KEY,
    Messagecode varchar(10) NOT NULL,
    Description varchar(500) NOT NULL,
    Messagetype varchar(20) NOT NULL
);

CREATE TABLE SYS_Image (
    ProgramID varchar(50) NOT NULL,
    UploadPath varchar(260) NOT NULL,
    Image bytea,
    EntTimestamp timestamp NOT NULL DEFAULT localtimestamp
);

-- Periods closed for entry, per program: dates inside them are refused.
CREATE TABLE SYS_Secure_Date (
    ProgramID varchar(50) NOT NULL,
    StartDate date NOT NULL,
    EndDate date NOT NULL
);

-- Freeze periods: while one is running, orders can't be saved or deleted.
CREATE TABLE SYS_Freeze_Period (
    StartTimestamp timestamp NOT NULL,
    EndTimestamp timestamp NOT NULL
);

-- ---------------------------------------------------------------- masters
CREATE TABLE MST_Handling_Class (
    HandlingClassCode varchar(1) PRIMARY KEY,
    HandlingClassName varchar(50) NOT NULL,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Employee (
    EmployeeCode varchar(8) PRIMARY KEY,
    EmployeeName varchar(100) NOT NULL,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Tax (
    TaxCode varchar(2) PRIMARY KEY,
    TaxName varchar(50) NOT NULL,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Facility (
    FacilityCode varchar(3) PRIMARY KEY,
    FacilityName varchar(50) NOT NULL,
    TaxCode varchar(2) NOT NULL REFERENCES MST_Tax,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Settlement_Condition (
    SettleTermCode varchar(4) PRIMARY KEY,
    SettleTermName varchar(50) NOT NULL,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Currency (
    CurrencyCode varchar(3) PRIMARY KEY,
    CurrencyName varchar(50) NOT NULL,
    DecimalPointPrice int NOT NULL,
    DecimalPointAmount int NOT NULL,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Customer (
    CustomerCode varchar(12) PRIMARY KEY,
    CustomerName varchar(100) NOT NULL,
    Contact varchar(100),
    SettleTermCode varchar(4) REFERENCES MST_Settlement_Condition,
    CurrencyCode varchar(3) REFERENCES MST_Currency,
    CreditLimit numeric(18,2),
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Ship_To_Location (
    ShipToLocationCode varchar(10) PRIMARY KEY,
    ShipToLocationName varchar(100) NOT NULL,
    CustomerCode varchar(12) NOT NULL REFERENCES MST_Customer,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Location (
    LocationCode varchar(6) PRIMARY KEY,
    LocationName varchar(50) NOT NULL,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Plant (
    PlantCode varchar(6) PRIMARY KEY,
    PlantName varchar(50) NOT NULL,
    LocationCode varchar(6) NOT NULL REFERENCES MST_Location,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Maker (
    MakerCode varchar(2) PRIMARY KEY,
    MakerName varchar(50) NOT NULL,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Mill (
    MillCode varchar(2) PRIMARY KEY,
    MillName varchar(50) NOT NULL,
    MakerCode varchar(2) NOT NULL REFERENCES MST_Maker,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Commodity (
    CommodityCode varchar(2) PRIMARY KEY,
    CommodityName varchar(50) NOT NULL,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Specification (
    SpecificationCode varchar(30) PRIMARY KEY,
    SpecificationName varchar(100) NOT NULL,
    CommodityCode varchar(2) NOT NULL REFERENCES MST_Commodity,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Coating (
    CoatingCode varchar(10) PRIMARY KEY,
    CoatingName varchar(50) NOT NULL,
    SpecificationCode varchar(30) NOT NULL REFERENCES MST_Specification,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Lookup_Detail (
    TableID varchar(30) NOT NULL,
    Code varchar(10) NOT NULL,
    Name varchar(50) NOT NULL,
    Status char(1) NOT NULL DEFAULT 'Y',
    PRIMARY KEY (TableID, Code)
);

CREATE TABLE MST_Product (
    ProductNo varchar(20) PRIMARY KEY,
    HandlingClassCode varchar(1) NOT NULL REFERENCES MST_Handling_Class,
    CustomerCode varchar(12) REFERENCES MST_Customer,
    TaxCode varchar(2) NOT NULL REFERENCES MST_Tax,
    FacilityCode varchar(3) NOT NULL REFERENCES MST_Facility,
    MakerCode varchar(2) NOT NULL REFERENCES MST_Maker,
    MillCode varchar(2) NOT NULL REFERENCES MST_Mill,
    CommodityCode varchar(2) NOT NULL REFERENCES MST_Commodity,
    SpecificationCode varchar(30) NOT NULL REFERENCES MST_Specification,
    CoatingCode varchar(10) REFERENCES MST_Coating,
    Oiling varchar(10) NOT NULL,
    Thick numeric(8,3) NOT NULL,
    Width numeric(6,1) NOT NULL,
    Length1 numeric(7,1) NOT NULL,
    Length2 numeric(7,1),
    PartNo varchar(50),
    PartName varchar(100),
    WeightPerSheet numeric(18,3),
    QtyPerPack numeric(18,3),
    Model varchar(50),
    UOM varchar(10) NOT NULL,
    Status char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE MST_Sales_Price_Detail (
    ProductNo varchar(20) NOT NULL REFERENCES MST_Product,
    CurrencyCode varchar(3) NOT NULL REFERENCES MST_Currency,
    UOM varchar(10) NOT NULL,
    StartDate date NOT NULL,
    SalesPrice numeric(18,7) NOT NULL,
    PRIMARY KEY (ProductNo, CurrencyCode, UOM, StartDate)
);

-- ---------------------------------------------------------------- sales orders
-- Timestamp plays SQL Server's rowversion: 8 bytes, new on every insert and update (trigger below).
CREATE TABLE SLS_Order (
    SONo varchar(11) PRIMARY KEY,
    CommercialFlag char(1) NOT NULL,
    KanbanFlag char(1) NOT NULL,
    SODate date NOT NULL,
    SOStatus char(1) NOT NULL,
    HandlingClassCode varchar(1) NOT NULL,
    SalesPIC varchar(8) NOT NULL,
    TaxCode varchar(2),
    FacilityCode varchar(3),
    CustomerCode varchar(12) NOT NULL,
    SettleTermCode varchar(4) NOT NULL,
    CurrencyCode varchar(3) NOT NULL,
    CustPONo varchar(50),
    DeliveryTolerance numeric(6,3),
    CreditLimit numeric(18,2),
    BalanceCL numeric(18,2),
    BalanceCLPercent numeric(18,3),
    TotalQty numeric(18,3),
    TotalWeight numeric(18,3),
    TotalAmount numeric(18,2),
    Note varchar(150),
    UploadFile varchar(260),
    Status char(1) NOT NULL,
    Timestamp bytea NOT NULL,
    EntUserID varchar(20) NOT NULL,
    EntPCID varchar(50),
    EntPrgID varchar(50),
    EntTimestamp timestamp NOT NULL DEFAULT localtimestamp,
    ModUserID varchar(20),
    ModPCID varchar(50),
    ModPrgID varchar(50),
    ModTimestamp timestamp
);

CREATE SEQUENCE rowversion_seq;

CREATE FUNCTION next_rowversion() RETURNS trigger LANGUAGE plpgsql AS $$
BEGIN
    NEW.Timestamp := int8send(nextval('dbo.rowversion_seq'));
    RETURN NEW;
END $$;

CREATE TRIGGER SLS_Order_rowversion BEFORE INSERT OR UPDATE ON SLS_Order
    FOR EACH ROW EXECUTE FUNCTION next_rowversion();

CREATE TABLE SLS_Order_Detail (
    SONo varchar(11) NOT NULL,
    SOSeqNo int NOT NULL,
    ProductNo varchar(20) NOT NULL,
    DeliveryDate date,
    DeliveryTime varchar(5),
    DeliveryPlace varchar(10),
    LocationCode varchar(6) NOT NULL,
    PlantCode varchar(6) NOT NULL,
    PartNo varchar(50),
    PartName varchar(100),
    Model varchar(50),
    MakerCode varchar(2),
    MillCode varchar(2),
    CommodityCode varchar(2),
    SpecificationCode varchar(30),
    CoatingCode varchar(10),
    Oiling varchar(10),
    Thick numeric(8,3),
    Width numeric(6,1),
    Length1 numeric(7,1),
    Length2 numeric(7,1),
    Qty numeric(11,3),
    QtyPerPack numeric(18,3),
    Weight numeric(11,3),
    WeightPerSheet numeric(18,3),
    UOMCode varchar(10),
    CurrencyCode varchar(3),
    Price numeric(18,7),
    Amount numeric(18,2),
    Remark varchar(50),
    InspDrawing varchar(260),
    SOStatus char(1) NOT NULL,
    Status char(1) NOT NULL,
    NextProcess varchar(50),
    NextDocNo varchar(20),
    EntUserID varchar(20) NOT NULL,
    EntPCID varchar(50),
    EntPrgID varchar(50),
    EntTimestamp timestamp NOT NULL DEFAULT localtimestamp,
    ModUserID varchar(20),
    ModPCID varchar(50),
    ModPrgID varchar(50),
    ModTimestamp timestamp,
    PRIMARY KEY (SONo, SOSeqNo)
);

-- Scrap orders use up the same customer credit.
CREATE TABLE SLS_Scrap (
    SONo varchar(11) PRIMARY KEY,
    CustomerCode varchar(12) NOT NULL,
    TotalAmount numeric(18,2),
    Status char(1) NOT NULL
);

CREATE TABLE SLS_Scrap_Detail (
    SONo varchar(11) NOT NULL REFERENCES SLS_Scrap,
    SeqNo int NOT NULL,
    CustomerCode varchar(12) NOT NULL,
    Amount numeric(18,2),
    Status char(1) NOT NULL,
    PRIMARY KEY (SONo, SeqNo)
);

-- The processes after an order: delivery schedules, production (work order) stock, loading requests.
CREATE TABLE SLS_Schedule_Detail (
    DSNo varchar(20) NOT NULL,
    DSSeqNo int NOT NULL,
    SONo varchar(11) NOT NULL,
    SOSeqNo int NOT NULL,
    Status char(1) NOT NULL,
    PRIMARY KEY (DSNo, DSSeqNo)
);

CREATE TABLE SLS_Schedule_Product (
    DSNo varchar(20) NOT NULL,
    DSSeqNo int NOT NULL,
    PackingNo varchar(20) NOT NULL
);

CREATE TABLE INV_Product_Stock (
    PackingNo varchar(20) PRIMARY KEY,
    WOSNo varchar(20)
);

CREATE TABLE DLV_LR_Detail (
    LRNo varchar(20) NOT NULL,
    LRSeqNo int NOT NULL,
    SONo varchar(11) NOT NULL,
    SOSeqNo int NOT NULL,
    Status char(1) NOT NULL,
    PRIMARY KEY (LRNo, LRSeqNo)
);

-- ---------------------------------------------------------------- functions and procedures
-- 'Y' when the date may be used by the program, 'N' inside one of its secured periods.
CREATE FUNCTION fsecuredate(ProgramID varchar, SecureDate date) RETURNS char(1) LANGUAGE sql STABLE AS $$
    SELECT CASE WHEN EXISTS (SELECT 1 FROM dbo.SYS_Secure_Date s
                             WHERE s.ProgramID = $1 AND $2 BETWEEN s.StartDate AND s.EndDate)
                THEN 'N' ELSE 'Y' END::char(1)
$$;

-- 'Y' when no freeze period is running (changes allowed), 'N' during one.
CREATE FUNCTION FUnfreeze() RETURNS char(1) LANGUAGE sql STABLE AS $$
    SELECT CASE WHEN EXISTS (SELECT 1 FROM dbo.SYS_Freeze_Period f
                             WHERE localtimestamp BETWEEN f.StartTimestamp AND f.EndTimestamp)
                THEN 'N' ELSE 'Y' END::char(1)
$$;

-- Stores an uploaded file's bytes under its program and path.
CREATE PROCEDURE spUploadImage1(ProgramID varchar, UploadPath varchar, Image bytea) LANGUAGE sql AS $$
    INSERT INTO dbo.SYS_Image (ProgramID, UploadPath, Image) VALUES ($1, $2, $3);
$$;

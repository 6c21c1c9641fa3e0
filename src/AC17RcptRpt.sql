-- AC17RcptRpt: the tables and procedure the program uses, for MariaDB.
-- Load into an empty database: mariadb pcs < AC17RcptRpt.sql

CREATE TABLE MST_User (
  UserID VARCHAR(20) NOT NULL PRIMARY KEY,
  FullName VARCHAR(100) NOT NULL
);

CREATE TABLE MST_Customer (
  CustomerCode VARCHAR(12) NOT NULL PRIMARY KEY,
  CustomerName VARCHAR(100) NOT NULL,
  Status CHAR(1) NOT NULL DEFAULT 'Y'
);

-- The receipt approver: TableID 'MST_Approver', Name 'APPROVED BY', Dummy2 'RECEIPT', Dummy1 the name.
CREATE TABLE MST_Lookup_Detail (
  TableID VARCHAR(30) NOT NULL,
  Name VARCHAR(50) NOT NULL,
  Dummy1 VARCHAR(100),
  Dummy2 VARCHAR(100),
  Status CHAR(1) NOT NULL DEFAULT 'Y',
  PRIMARY KEY (TableID, Name)
);

-- One row per user and program: login time at each start, logout time and PC at each close.
CREATE TABLE SYS_LogUserDetail (
  UserID VARCHAR(20) NOT NULL,
  ProgramID VARCHAR(50) NOT NULL,
  LoginTime DATETIME,
  LogoutTime DATETIME,
  LoginPCID VARCHAR(50),
  PRIMARY KEY (UserID, ProgramID)
);

CREATE TABLE ACT_Receipt (
  ReceiptNo VARCHAR(10) NOT NULL PRIMARY KEY,
  ReceiptDate DATE NOT NULL,
  CustomerCode VARCHAR(12) NOT NULL,
  LocationCode VARCHAR(10) NOT NULL,
  LocationName VARCHAR(50) NOT NULL,
  PlantCode VARCHAR(10) NOT NULL,
  PlantName VARCHAR(50) NOT NULL,
  PostPer VARCHAR(7),
  CurrencyCode VARCHAR(3) NOT NULL,
  ExchangeRate DECIMAL(18,2) NOT NULL DEFAULT 1,
  TaxRate DECIMAL(5,2) NOT NULL DEFAULT 0,
  CustPONo VARCHAR(30),
  PrintedCount INT,
  PrintedBy VARCHAR(20),
  PrintedDate DATETIME
);

-- One row per invoiced line of a receipt.
CREATE TABLE ACT_Receipt_Detail (
  ReceiptNo VARCHAR(10) NOT NULL,
  SeqNo INT NOT NULL,
  InvoiceNo VARCHAR(20) NOT NULL,
  InvoiceDate DATE,
  InvoiceAmount DECIMAL(18,2) NOT NULL,
  InvoiceTax DECIMAL(18,2) NOT NULL,
  Amountperpack DECIMAL(18,2) NOT NULL,
  DONo VARCHAR(20) NOT NULL,
  DODate DATE,
  LRNo VARCHAR(20),
  PackingNo VARCHAR(20),
  ProductNo VARCHAR(20) NOT NULL,
  PartNo VARCHAR(30),
  PartName VARCHAR(100),
  Model VARCHAR(30),
  CommodityCode VARCHAR(10),
  CommodityName VARCHAR(50),
  SpecificationCode VARCHAR(10),
  SpecificationName VARCHAR(50),
  CoatingCode VARCHAR(10),
  CoatingName VARCHAR(50),
  Oiling VARCHAR(10),
  Thick DECIMAL(10,3),
  Width DECIMAL(10,3),
  Length1 DECIMAL(10,3),
  Length2 DECIMAL(10,3),
  Qty DECIMAL(18,3),
  `Case` INT,
  Weight DECIMAL(18,3),
  PRIMARY KEY (ReceiptNo, SeqNo)
);

-- Delivery checks and their prices, read by the export.
CREATE TABLE ACT_DC (
  DCNo VARCHAR(20) NOT NULL PRIMARY KEY,
  DONo VARCHAR(20) NOT NULL
);

CREATE TABLE ACT_DC_Detail (
  DCNo VARCHAR(20) NOT NULL,
  ProductNo VARCHAR(20) NOT NULL,
  CurrencyCode VARCHAR(3) NOT NULL,
  Price DECIMAL(18,2) NOT NULL,
  PRIMARY KEY (DCNo, ProductNo, CurrencyCode)
);

-- Records the end of a session: logout time and the PC it ran on.
DELIMITER //
CREATE PROCEDURE spUpd_HM02Home_1(IN UserID_ VARCHAR(20), IN ProgramID_ VARCHAR(50), IN LoginPCID_ VARCHAR(50))
BEGIN
  UPDATE SYS_LogUserDetail SET LogoutTime = NOW(), LoginPCID = LoginPCID_
  WHERE UserID = UserID_ AND ProgramID = ProgramID_;
END //
DELIMITER ;

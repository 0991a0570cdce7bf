-- SQLite schema of the 40 tables the data layer's SQL names (SQLite stands in for SQL Server).
-- Types are those the adapters bind and read; INTEGER PRIMARY KEY is the identity an insert reads back
-- with SCOPE_IDENTITY(). NOT NULL follows the typed DataSet's AllowDBNull; tables with no DataSet get it
-- on keys and on foreign keys checked before the write. Each FOREIGN KEY is one an adapter's integrity
-- or delete check tests (run with PRAGMA foreign_keys=ON). A detail table's link to its own header
-- (OrdersDetails to Orders, ...) has no check and no FOREIGN KEY.
CREATE TABLE CompanyStatus (
  CompanyStatusID INTEGER PRIMARY KEY, CompanyStatusDescription VARCHAR(200), CompanyStatusActive BIT
);
-- CompanyTypeID is read as Int16 but is the identity the insert returns.
CREATE TABLE CompanyType (
  CompanyTypeID INTEGER PRIMARY KEY, CompanyTypeInactive BIT NOT NULL, CompanyTypeDesc VARCHAR(50) NOT NULL
);
CREATE TABLE Config (
  fldConfigKey VARCHAR(50) NOT NULL PRIMARY KEY, fldConfigValue VARCHAR(500) NOT NULL
);
CREATE TABLE CreditReason (
  CreditReasonID INTEGER PRIMARY KEY, CreditReasonDescription VARCHAR(50) NOT NULL, CreditReasonActive BIT NOT NULL
);
CREATE TABLE Cypher (
  CyhperType VARCHAR(20) NOT NULL PRIMARY KEY
);
CREATE TABLE EmployeePosition (
  EmployeePositionID INTEGER PRIMARY KEY, EmployeePosition VARCHAR(50) NOT NULL
);
CREATE TABLE FreightCompany (
  FreightCompanyID INTEGER PRIMARY KEY, FreightCompanyDescription VARCHAR(50), FreightCompanyActive BIT
);
CREATE TABLE [Group] (
  GroupID INTEGER PRIMARY KEY, GroupName VARCHAR(100) NOT NULL, GroupActive BIT NOT NULL
);
CREATE TABLE LogType (
  fldLogTypeID INTEGER PRIMARY KEY, fldLogTypeDescription VARCHAR(50) NOT NULL, fldLogTypeActive BIT NOT NULL
);
CREATE TABLE OrdersLocation (
  OrdersLocationID INTEGER PRIMARY KEY, OrdersLocationDescription VARCHAR(50), OrdersLocationActive BIT
);
CREATE TABLE ProductArea (
  ProductAreaID INTEGER PRIMARY KEY, ProductAreaDescription VARCHAR(50), ProductAreaSortOrder INTEGER,
  ProductAreaActive BIT
);
CREATE TABLE ProductGroup (
  ProductGroupID INTEGER PRIMARY KEY, ProductGroupDescription VARCHAR(200) NOT NULL, ProductGroupActive BIT NOT NULL
);
CREATE TABLE ProductLocation (
  ProductLocationID INTEGER PRIMARY KEY, ProductLocationDescription VARCHAR(100) NOT NULL,
  ProductLocationActive BIT NOT NULL
);
CREATE TABLE ProductPackaging (
  ProductPackagingID INTEGER PRIMARY KEY, ProductPackaging VARCHAR(50)
);
CREATE TABLE ProductType (
  ProductTypeID INTEGER PRIMARY KEY, ProductType VARCHAR(50) NOT NULL
);
CREATE TABLE SecurityLevel (
  SecurityLevelID INTEGER PRIMARY KEY, SecurityLevelDescription VARCHAR(50), SecurityLevelActive BIT
);
-- Employee, Orders, Credits, Product, CreditsLines and Delivery: the adapters read a NULL key as 0 and write 0 back
-- (0 = none), as for Company.
CREATE TABLE Employee (
  EmployeeID INTEGER PRIMARY KEY, EmployeeMaster BIT, EmployeeCode INTEGER, EmployeePassword VARCHAR(10),
  EmployeeFirstName VARCHAR(50), EmployeeLastName VARCHAR(50), EmployeePhone VARCHAR(15), EmployeeNote VARCHAR(500),
  EmployeeDomainUser VARCHAR(50), EmployeeInactive BIT, EmployeePositionID INTEGER NOT NULL, SecurityLevelID INTEGER,
  SecurityLevelIDRef AS (NULLIF(SecurityLevelID, 0)),
  FOREIGN KEY (EmployeePositionID) REFERENCES EmployeePosition (EmployeePositionID),
  FOREIGN KEY (SecurityLevelIDRef) REFERENCES SecurityLevel (SecurityLevelID)
);
-- fldLogID is read as Int64; an SQLite rowid is 64-bit.
CREATE TABLE Log (
  fldLogID INTEGER PRIMARY KEY, fldLogDateTime DATETIME NOT NULL, fldLogDescription VARCHAR(1000) NOT NULL,
  fldLogTypeID INTEGER NOT NULL, EmployeeID INTEGER NOT NULL,
  FOREIGN KEY (fldLogTypeID) REFERENCES LogType (fldLogTypeID),
  FOREIGN KEY (EmployeeID) REFERENCES Employee (EmployeeID)
);
-- The key is all three columns: the adapter locks and deletes a line by all three and never updates one.
CREATE TABLE SecurityLevelDetails (
  SecurityLevelID INTEGER NOT NULL, SecurityLevelForm VARCHAR(50) NOT NULL,
  SecurityLevelFieldsEnabled VARCHAR(500) NOT NULL,
  PRIMARY KEY (SecurityLevelID, SecurityLevelForm, SecurityLevelFieldsEnabled)
);
CREATE TABLE Specials (
  SpecialID INTEGER PRIMARY KEY, SpecialDescription VARCHAR(50) NOT NULL, SpecialStartDate DATETIME NOT NULL,
  SpecialEndDate DATETIME NOT NULL, SpecialAllLevels BIT NOT NULL, SpecialActive BIT NOT NULL
);
-- SpecieCode is read as Int16 but is the identity the insert returns.
CREATE TABLE Specie (
  SpecieCode INTEGER PRIMARY KEY, SpecieDescription VARCHAR(50), SpecieActive BIT
);
CREATE TABLE State (
  StateID INTEGER PRIMARY KEY, StateName VARCHAR(50) NOT NULL
);
CREATE TABLE Suburb (
  SuburbID INTEGER PRIMARY KEY, SuburbName VARCHAR(50), SuburbPostcode VARCHAR(10), SuburbState VARCHAR(50)
);
-- The adapter reads a NULL CompanyTypeID or GroupID as 0, writes 0 back and lets 0 pass its check
-- (0 = none; GroupID defaults to 0 in the DataSet), so the foreign keys go through NULLIF(…, 0).
CREATE TABLE Company (
  CompanyID INTEGER PRIMARY KEY, CompanyTruckRunNo INTEGER NOT NULL, CompanyDeliveryPriority INTEGER NOT NULL,
  CompanyTerminalNo SMALLINT NOT NULL, CompanyPricingLevel SMALLINT NOT NULL, CompanyInactive BIT NOT NULL,
  CompanyCreditDays VARCHAR(50), CompanyEntity VARCHAR(100), CompanyAddress VARCHAR(200) NOT NULL,
  CompanyPostalAddress VARCHAR(200), CompanyWebsite VARCHAR(80) NOT NULL, CompanyTel VARCHAR(50),
  CompanyFax VARCHAR(50), CompanyEmailAddress VARCHAR(250), CompanyCode VARCHAR(20) NOT NULL,
  CompanyReferenceCode VARCHAR(20), CompanyNote VARCHAR(200), CompanyOrderNote VARCHAR(200),
  CompanySalesNote VARCHAR(500), CompanyStandingOrderNo VARCHAR(20), CompanyCustomText1 VARCHAR(200),
  CompanyCustomText2 VARCHAR(200), CompanyCustomText3 VARCHAR(200), CompanyCustomText4 VARCHAR(200),
  CompanyCustomText5 VARCHAR(200), CompanyRebate DECIMAL, CompanyDiscount DECIMAL, CompanyStatus SMALLINT,
  HooksOnLoan INTEGER, CompanyRequiresOrderNo BIT, CompanyName VARCHAR(50) NOT NULL, CompanyPostcode VARCHAR(10),
  CompanyContact VARCHAR(50), CompanyEditDate DATETIME, CompanyStandingOrderNoDate DATETIME,
  SuburbID INTEGER NOT NULL, CompanyTypeID SMALLINT, GroupID INTEGER, StateID INTEGER NOT NULL,
  CompanyTypeRef AS (NULLIF(CompanyTypeID, 0)), GroupRef AS (NULLIF(GroupID, 0)),
  FOREIGN KEY (SuburbID) REFERENCES Suburb (SuburbID), FOREIGN KEY (StateID) REFERENCES State (StateID),
  FOREIGN KEY (CompanyTypeRef) REFERENCES CompanyType (CompanyTypeID),
  FOREIGN KEY (GroupRef) REFERENCES [Group] (GroupID)
);
CREATE TABLE CompanyContact (
  CompanyContactID INTEGER PRIMARY KEY, CompanyContactSunday BIT NOT NULL, CompanyContactMonday BIT NOT NULL,
  CompanyContactTuesday BIT NOT NULL, CompanyContactWednesday BIT NOT NULL, CompanyContactThursday BIT NOT NULL,
  CompanyContactFriday BIT NOT NULL, CompanyContactSaturday BIT NOT NULL, CompanyContactCompleted BIT NOT NULL,
  CompanyContactInactive BIT NOT NULL, CompanyContactFirstName VARCHAR(50) NOT NULL,
  CompanyContactLastName VARCHAR(50) NOT NULL, CompanyContactNo VARCHAR(15) NOT NULL,
  CompanyFaxNo VARCHAR(15) NOT NULL, CompanyContactMobile VARCHAR(15), CompanyEmail VARCHAR(50) NOT NULL,
  CompanyContactCallTime VARCHAR(10) NOT NULL, CompanyContactAnotherCallDateTime DATETIME,
  CompanyID INTEGER NOT NULL, FOREIGN KEY (CompanyID) REFERENCES Company (CompanyID)
);
CREATE TABLE CallTransaction (
  CallTransactionID INTEGER PRIMARY KEY, CallDate DATETIME NOT NULL, CallNote VARCHAR(500) NOT NULL,
  CallOrder BIT NOT NULL, CallCompleted BIT NOT NULL, EmployeeID INTEGER NOT NULL, CompanyContactID INTEGER NOT NULL,
  FOREIGN KEY (EmployeeID) REFERENCES Employee (EmployeeID),
  FOREIGN KEY (CompanyContactID) REFERENCES CompanyContact (CompanyContactID)
);
CREATE TABLE OrderTemplates (
  OrderTemplateID INTEGER PRIMARY KEY, OrderTemplateDescription VARCHAR(50), OrderTemplateActive BIT,
  CompanyID INTEGER NOT NULL, FOREIGN KEY (CompanyID) REFERENCES Company (CompanyID)
);
CREATE TABLE Orders (
  OrderID INTEGER PRIMARY KEY, OrderDiscount DECIMAL, OrderNote VARCHAR(500) NOT NULL, OrderDelivery BIT NOT NULL,
  OrderExported BIT, OrderReady BIT, OrderPrinted BIT, OrderSlip BIT, OrderLocked BIT,
  OrderHalfPackaged BIT NOT NULL, OrderPackaged BIT NOT NULL, OrderPickup BIT NOT NULL, CreditInvoiceNum VARCHAR(20),
  CreditNote VARCHAR(500), OrderNo VARCHAR(24) NOT NULL, OrderedDate DATETIME NOT NULL,
  OrderInstructions VARCHAR(500) NOT NULL, OrderCartonCount INTEGER, OrderHookCount INTEGER,
  OrderCheckoutDate DATETIME NOT NULL, OrderAccountID VARCHAR(50), OrderInactive BIT NOT NULL,
  OrderLockDateTime DATETIME, EmployeeID INTEGER NOT NULL, SalesRepID INTEGER, CompanyID INTEGER,
  OrdersLocationID INTEGER, CreditReasonID INTEGER, FreightCompanyID INTEGER,
  CompanyIDRef AS (NULLIF(CompanyID, 0)), FreightCompanyIDRef AS (NULLIF(FreightCompanyID, 0)), OrdersLocationIDRef AS (NULLIF(OrdersLocationID, 0)), CreditReasonIDRef AS (NULLIF(CreditReasonID, 0)), SalesRepIDRef AS (NULLIF(SalesRepID, 0)),
  FOREIGN KEY (CompanyIDRef) REFERENCES Company (CompanyID),
  FOREIGN KEY (FreightCompanyIDRef) REFERENCES FreightCompany (FreightCompanyID),
  FOREIGN KEY (OrdersLocationIDRef) REFERENCES OrdersLocation (OrdersLocationID),
  FOREIGN KEY (CreditReasonIDRef) REFERENCES CreditReason (CreditReasonID),
  FOREIGN KEY (EmployeeID) REFERENCES Employee (EmployeeID),
  FOREIGN KEY (SalesRepIDRef) REFERENCES Employee (EmployeeID)
);
CREATE TABLE Credits (
  CreditID INTEGER PRIMARY KEY, RequestedDate DATETIME, CustomerReference VARCHAR(20), Imported BIT,
  Comment VARCHAR(500), CreditApproved BIT, OrderID INTEGER NOT NULL, ApprovedByID INTEGER,
  ApprovedByIDRef AS (NULLIF(ApprovedByID, 0)),
  FOREIGN KEY (OrderID) REFERENCES Orders (OrderID), FOREIGN KEY (ApprovedByIDRef) REFERENCES Employee (EmployeeID)
);
CREATE TABLE DeliveryDetails (
  DeliveryID INTEGER NOT NULL, DeliveryPriority SMALLINT, DeliveryInstructions VARCHAR(500),
  OrderID INTEGER NOT NULL, PRIMARY KEY (DeliveryID, OrderID), FOREIGN KEY (OrderID) REFERENCES Orders (OrderID)
);
CREATE TABLE ProductException (
  ProductID INTEGER NOT NULL, ExceptionPrice DECIMAL, ExceptionStartDate DATETIME, ExceptionEndDate DATETIME,
  ExceptionDateRequired BIT, ExceptionActive BIT, CompanyID INTEGER NOT NULL, PRIMARY KEY (ProductID, CompanyID),
  FOREIGN KEY (CompanyID) REFERENCES Company (CompanyID)
);
CREATE TABLE SpecialsCompany (
  SpecialID INTEGER NOT NULL, CompanyID INTEGER NOT NULL, PRIMARY KEY (SpecialID, CompanyID),
  FOREIGN KEY (CompanyID) REFERENCES Company (CompanyID)
);
CREATE TABLE UnitOfMeasure (
  UnitOfMeasureID INTEGER PRIMARY KEY, UnitOfMeasureDescription VARCHAR(50), UnitOfMeasureActive BIT
);
CREATE TABLE Product (
  ProductID INTEGER PRIMARY KEY, ProductTax BIT, ProductInactive BIT NOT NULL, ProductWeightBased BIT NOT NULL,
  ProductWeight DECIMAL, PriceLvl1 DECIMAL NOT NULL, PriceLvl2 DECIMAL NOT NULL, PriceLvl3 DECIMAL NOT NULL,
  PriceLvl4 DECIMAL NOT NULL, PriceLvl5 DECIMAL NOT NULL, PriceLvl6 DECIMAL NOT NULL, PriceLvl7 DECIMAL NOT NULL,
  PriceLvl8 DECIMAL NOT NULL, PriceLvl9 DECIMAL NOT NULL, PriceLvl10 DECIMAL NOT NULL, PriceLvl11 DECIMAL NOT NULL,
  PriceLvl12 DECIMAL NOT NULL, PriceLvl13 DECIMAL NOT NULL, PriceLvl14 DECIMAL NOT NULL, PriceLvl15 DECIMAL NOT NULL,
  PriceLvl16 DECIMAL NOT NULL, PriceLvl17 DECIMAL NOT NULL, PriceLvl18 DECIMAL NOT NULL, PriceLvl19 DECIMAL NOT NULL,
  PriceLvl20 DECIMAL NOT NULL, PriceLvl21 DECIMAL, PriceLvl22 DECIMAL, PriceLvl23 DECIMAL, PriceLvl24 DECIMAL,
  PriceLvl25 DECIMAL, PriceLvl26 DECIMAL, PriceLvl27 DECIMAL, PriceLvl28 DECIMAL, PriceLvl29 DECIMAL,
  PriceLvl30 DECIMAL, ProductPLUCode VARCHAR(16) NOT NULL, ProductEANBarcode BIGINT NOT NULL,
  ProductAccountingCode VARCHAR(20) NOT NULL, ProductCustomerCode VARCHAR(20),
  ProductDescription VARCHAR(500) NOT NULL, ProductBrandName VARCHAR(50), ProductTypeOrder VARCHAR(50),
  ProductCost DECIMAL, ProductPrice DECIMAL NOT NULL, ProductOrderWarn BIT, ProductCustomText1 VARCHAR(20),
  ProductCustomText2 VARCHAR(500), ProductCustomText3 VARCHAR(50), ProductCustomText4 VARCHAR(50),
  ProductCustomText5 VARCHAR(50), ProductReplacementCode1 VARCHAR(16), ProductReplacementCode2 VARCHAR(16),
  ProductCurrentQTY DECIMAL, ProductCurrentWeight DECIMAL, ProductTypeID INTEGER NOT NULL,
  ProductPackagingID INTEGER NOT NULL, CompanyTypeID SMALLINT, CyhperType VARCHAR(20) NOT NULL,
  ProductLocationID INTEGER, ProductAreaID INTEGER, SpecieCode SMALLINT, ProductGroupID INTEGER,
  UnitOfMeasureID INTEGER, CompanyTypeIDRef AS (NULLIF(CompanyTypeID, 0)), ProductLocationIDRef AS (NULLIF(ProductLocationID, 0)), ProductAreaIDRef AS (NULLIF(ProductAreaID, 0)), SpecieCodeRef AS (NULLIF(SpecieCode, 0)), ProductGroupIDRef AS (NULLIF(ProductGroupID, 0)), UnitOfMeasureIDRef AS (NULLIF(UnitOfMeasureID, 0)),
  FOREIGN KEY (ProductTypeID) REFERENCES ProductType (ProductTypeID),
  FOREIGN KEY (ProductPackagingID) REFERENCES ProductPackaging (ProductPackagingID),
  FOREIGN KEY (CompanyTypeIDRef) REFERENCES CompanyType (CompanyTypeID),
  FOREIGN KEY (CyhperType) REFERENCES Cypher (CyhperType),
  FOREIGN KEY (ProductLocationIDRef) REFERENCES ProductLocation (ProductLocationID),
  FOREIGN KEY (ProductAreaIDRef) REFERENCES ProductArea (ProductAreaID),
  FOREIGN KEY (SpecieCodeRef) REFERENCES Specie (SpecieCode),
  FOREIGN KEY (ProductGroupIDRef) REFERENCES ProductGroup (ProductGroupID),
  FOREIGN KEY (UnitOfMeasureIDRef) REFERENCES UnitOfMeasure (UnitOfMeasureID)
);
CREATE TABLE CreditsLines (
  CreditID INTEGER NOT NULL, CreditLineID INTEGER NOT NULL, RequestedQuantity DECIMAL, RequestedItemPrice DECIMAL,
  AcceptedQuantity DECIMAL, AcceptedItemPrice DECIMAL, Notes VARCHAR(200), CreditLineApproved BIT, ProductID INTEGER,
  ProductIDRef AS (NULLIF(ProductID, 0)),
  PRIMARY KEY (CreditID, CreditLineID), FOREIGN KEY (ProductIDRef) REFERENCES Product (ProductID)
);
CREATE TABLE OrderTemplatesDetails (
  OrderTemplateID INTEGER NOT NULL, OrderTemplateQty DECIMAL, OrderTemplatePrice DECIMAL,
  OrderTemplateItemType VARCHAR(50), OrderTemplateNote VARCHAR(2000), ProductID INTEGER NOT NULL,
  PRIMARY KEY (OrderTemplateID, ProductID), FOREIGN KEY (ProductID) REFERENCES Product (ProductID)
);
-- OrderDetailsID is written by the adapter, not generated; the key is (OrderID, ProductID).
CREATE TABLE OrdersDetails (
  OrderID INTEGER NOT NULL, OrderItemWeight DECIMAL, InPickingList BIT NOT NULL, OrderItemWeightBased BIT NOT NULL,
  OrderItemType VARCHAR(50) NOT NULL, ItemUnitPrice DECIMAL NOT NULL, ItemQuantity DECIMAL NOT NULL,
  OrderItemQuantity DECIMAL, ProductPick BIT NOT NULL, PriceChangeReason VARCHAR(500) NOT NULL,
  OrderItemNote VARCHAR(2000) NOT NULL, OrderDetailsID INTEGER, OrderItemPickInfo VARCHAR(50),
  OrderItemStatusCode VARCHAR(3), OrderItemReady BIT, ProductID INTEGER NOT NULL, PRIMARY KEY (OrderID, ProductID),
  FOREIGN KEY (ProductID) REFERENCES Product (ProductID)
);
CREATE TABLE SpecialsProducts (
  SpecialID INTEGER NOT NULL, SpecialPrice DECIMAL NOT NULL, ProductID INTEGER NOT NULL,
  PRIMARY KEY (SpecialID, ProductID), FOREIGN KEY (ProductID) REFERENCES Product (ProductID)
);
CREATE TABLE Vehicle (
  VehicleID INTEGER PRIMARY KEY, CarPlate VARCHAR(50), VehicleModel VARCHAR(50), VehicleNote VARCHAR(500),
  VehicleCapacity INTEGER, VehicleInactive BIT
);
CREATE TABLE Delivery (
  DeliveryID INTEGER PRIMARY KEY, DeliveryInactive BIT, DeliveryDate DATETIME, VehicleID INTEGER, EmployeeID INTEGER,
  VehicleIDRef AS (NULLIF(VehicleID, 0)), EmployeeIDRef AS (NULLIF(EmployeeID, 0)),
  FOREIGN KEY (VehicleIDRef) REFERENCES Vehicle (VehicleID), FOREIGN KEY (EmployeeIDRef) REFERENCES Employee (EmployeeID)
);

-- G7 tables read and written by GData, with the company and the cashiers that signing in needs.
-- Cashier passwords are stored as SHA-256 in lower-case hexadecimal.
CREATE TABLE Company (Code VARCHAR(6) NOT NULL PRIMARY KEY, Name VARCHAR(50), WithDongle BIT NOT NULL DEFAULT 0,
  PriceGroup_CompanyCode VARCHAR(6), PriceGroup_Code VARCHAR(10), B2BOrderBy INT NOT NULL DEFAULT 0);
CREATE TABLE ConfigSupplier (CompanyCode VARCHAR(6) NOT NULL, Supplier_CompanyCode VARCHAR(6) NOT NULL,
  PRIMARY KEY (CompanyCode, Supplier_CompanyCode));
CREATE TABLE Cashier (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(5) NOT NULL, Name VARCHAR(50), Surname VARCHAR(50),
  Password VARCHAR(64), Admin BIT NOT NULL DEFAULT 0, Connected BIT NOT NULL DEFAULT 0, PRIMARY KEY (CompanyCode, Code));
CREATE TABLE CashierRight (CompanyCode VARCHAR(6) NOT NULL, Cashier_Code VARCHAR(5) NOT NULL, RightName VARCHAR(50) NOT NULL,
  PRIMARY KEY (CompanyCode, Cashier_Code, RightName));
CREATE TABLE CashDesk (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(10) NOT NULL, Label VARCHAR(50), LockKey VARCHAR(50),
  PRIMARY KEY (CompanyCode, Code));
CREATE TABLE Currency (Code VARCHAR(3) NOT NULL PRIMARY KEY, CodeAlpha VARCHAR(3), CFormat VARCHAR(20), Main BIT NOT NULL DEFAULT 0);
CREATE TABLE Unit (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(10) NOT NULL, Label VARCHAR(50), RefUnit INT, NumberOfRefUnit INT,
  PRIMARY KEY (CompanyCode, Code));
CREATE TABLE ProductType (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(10) NOT NULL, Label VARCHAR(50), PRIMARY KEY (CompanyCode, Code));
CREATE TABLE CustomerType (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(10) NOT NULL, Label VARCHAR(50), PRIMARY KEY (CompanyCode, Code));
CREATE TABLE PriceGroup (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(10) NOT NULL, Label VARCHAR(50), PRIMARY KEY (CompanyCode, Code));
CREATE TABLE Ticket (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(10) NOT NULL, Label VARCHAR(50),
  Unit_CompanyCode VARCHAR(6), Unit_Code VARCHAR(10), MinUnit SMALLINT, MaxUnit SMALLINT,
  ProductType_CompanyCode VARCHAR(6), ProductType_Code VARCHAR(10), CustomerType_CompanyCode VARCHAR(6), CustomerType_Code VARCHAR(10),
  PRIMARY KEY (CompanyCode, Code));
CREATE TABLE Price (PriceGroup_CompanyCode VARCHAR(6) NOT NULL, PriceGroup_Code VARCHAR(10) NOT NULL,
  Ticket_CompanyCode VARCHAR(6) NOT NULL, Ticket_Code VARCHAR(10) NOT NULL, TicketType SMALLINT NOT NULL,
  Currency_Code VARCHAR(3) NOT NULL, StartDate DATETIME NOT NULL, Price FLOAT, UnitPrice BIT NOT NULL DEFAULT 0,
  PRIMARY KEY (PriceGroup_CompanyCode, PriceGroup_Code, Ticket_CompanyCode, Ticket_Code, TicketType, Currency_Code, StartDate));
CREATE TABLE ContractCustomer (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(10) NOT NULL, Name VARCHAR(50), ExternalRef VARCHAR(50),
  PRIMARY KEY (CompanyCode, Code));
CREATE TABLE MoreInfo (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(10) NOT NULL, Label VARCHAR(50), MIType INT,
  InfoListCode VARCHAR(10), PRIMARY KEY (CompanyCode, Code));
CREATE TABLE InfoList (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(10) NOT NULL, Label VARCHAR(50), SystemType INT,
  PRIMARY KEY (CompanyCode, Code));
CREATE TABLE InfoListItem (CompanyCode VARCHAR(6) NOT NULL, InfoList_Code VARCHAR(10) NOT NULL, Code VARCHAR(10) NOT NULL,
  Label VARCHAR(50), PRIMARY KEY (CompanyCode, InfoList_Code, Code));
CREATE TABLE Support (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(10) NOT NULL, Label VARCHAR(50), MediaKind INT,
  PRIMARY KEY (CompanyCode, Code));
CREATE TABLE Paper (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(10) NOT NULL, Label VARCHAR(50), PRIMARY KEY (CompanyCode, Code));
CREATE TABLE PaymentType (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(10) NOT NULL, Label VARCHAR(50), PRIMARY KEY (CompanyCode, Code));

-- The company (licensed: its non-administrators need the dongle), its administrator
-- ADMIN / 1234 and an ordinary cashier USER / 1111 without rights, and the main currency.
INSERT INTO Company (Code, Name, WithDongle) VALUES ('01', 'Ski resort', 1);
INSERT INTO Cashier (CompanyCode, Code, Name, Surname, Password, Admin) VALUES ('01', 'ADMIN', 'Administrator', '',
  '03ac674216f3e15c761ee1a5e255f067953623c8b388b4459e13f978d7c846f4', 1);
INSERT INTO Cashier (CompanyCode, Code, Name, Surname, Password, Admin) VALUES ('01', 'USER', 'User', '',
  '0ffe1abd1a08215353c233d6e009613e95eec4253832a761af28ff37ac5a150c', 0);
INSERT INTO Currency (Code, CodeAlpha, CFormat, Main) VALUES ('978', 'EUR', '###,##0.00', 1);

-- GGCLient's tables in the G7 database (after GData's G7.sql): clients, their badges, miles,
-- families, orders, payments and operations, the company configuration and the label tables of
-- the clients view. Only the columns that GGCLient's SQL uses.
CREATE TABLE Client (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(20) NOT NULL, Name VARCHAR(50), SurName VARCHAR(50),
  Sex VARCHAR(1), BirthDate DATETIME, Mailing BIT, CommercialMailing BIT, ThirdPartMailing BIT, Address1 VARCHAR(50),
  Address2 VARCHAR(50), Address3 VARCHAR(50), Address4 VARCHAR(50), PostCode VARCHAR(10), Town VARCHAR(50),
  Country_ListCode VARCHAR(10), Nationality_ListCode VARCHAR(10), TelephonNumber VARCHAR(20), MobilNumber VARCHAR(20),
  FaxNumber VARCHAR(20), Mail VARCHAR(100), Identity_ListCode VARCHAR(10), IdentityNum VARCHAR(30), Comment VARCHAR(255),
  Heading_ListCode VARCHAR(10), ContractCustomer_CompanyCode VARCHAR(6), ContractCustomer_Code VARCHAR(10), Valid BIT,
  NPAI BIT, InsertDate DATETIME, UpdateDate DATETIME, ClientType VARCHAR(10), CExternalRef VARCHAR(50), CardQuantity INT,
  Photo IMAGE, PRIMARY KEY (CompanyCode, Code));
CREATE TABLE BadgeHisto (CompanyCode VARCHAR(6) NOT NULL, InternalRef FLOAT NOT NULL, Client_Code VARCHAR(20),
  NumBadge VARCHAR(30), CreationDate DATETIME, DeliveryDate DATETIME, EndValidityDate DATETIME, Valid BIT, CauseDate DATETIME,
  Cause_ListCode VARCHAR(50), CashState_InternalRef FLOAT, Manual BIT, Main_NumBadge VARCHAR(30), CardSystemCode INT,
  CardType INT, ContractCode VARCHAR(10), UnpaidCard BIT, Favourite BIT, MilesOwner_CompanyCode VARCHAR(6),
  MilesOwner_Code VARCHAR(20), PRIMARY KEY (CompanyCode, InternalRef));
CREATE TABLE MileHisto (CompanyCode VARCHAR(6) NOT NULL, ClientCode VARCHAR(20) NOT NULL, InternalRef FLOAT NOT NULL,
  CashDeskRef VARCHAR(20), UserCompanyCode VARCHAR(6), UserCode VARCHAR(5), CashDeskCompanyCode VARCHAR(6),
  CashDeskCode VARCHAR(10), CashDeskModelCompanyCode VARCHAR(6), CashDeskModelCode VARCHAR(10), TransactionCode INT,
  SaleRef FLOAT, OperationDate DATETIME, OperationType INT, Label VARCHAR(50), Quantity INT, InsertDate DATETIME,
  PRIMARY KEY (CompanyCode, InternalRef));
CREATE TABLE Family (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(20) NOT NULL, Label VARCHAR(50), Empty BIT,
  PRIMARY KEY (CompanyCode, Code));
CREATE TABLE Member (CompanyCode VARCHAR(6) NOT NULL, Client_Code VARCHAR(20) NOT NULL, Family_Code VARCHAR(20) NOT NULL,
  PRIMARY KEY (CompanyCode, Client_Code, Family_Code));
CREATE TABLE Config (CompanyCode VARCHAR(6) NOT NULL PRIMARY KEY, InfoListCountry VARCHAR(10), ILCountry_CompanyCode VARCHAR(6),
  InfoListNationality VARCHAR(10), ILNationality_CompanyCode VARCHAR(6), InfoListIdentity VARCHAR(10),
  ILIdentity_CompanyCode VARCHAR(6), InfoListCause VARCHAR(10), ILCause_CompanyCode VARCHAR(6), InfoListHeading VARCHAR(10),
  ILHeading_CompanyCode VARCHAR(6), CardSystemCode VARCHAR(10), SaleHisto BIT, IdClient INT, CardQuantity INT,
  NVCClientSelection BIT, WarnIfNotValid BIT, OrderEndPaymentType VARCHAR(10), OEndPayment_CompanyCode VARCHAR(6),
  OrderCreditPaymentType VARCHAR(10), OCreditPayment_CompanyCode VARCHAR(6), OrderCancelReasonList VARCHAR(10),
  OCancelReason_CompanyCode VARCHAR(6), OrderNbDaysBeforeSale INT, OrderNbDaysBeforeSending INT, OrderSourceList VARCHAR(10),
  OSource_CompanyCode VARCHAR(6), OSourceForQueue VARCHAR(10), OrderStatusList VARCHAR(10), OStatus_CompanyCode VARCHAR(6),
  OrderPrintingSupport VARCHAR(10), OPrintSupport_CompanyCode VARCHAR(6), SmallOrderInvoice INT, BigOrderInvoice INT,
  OrderInvoiceCopyQuantity INT, OrderInvoiceTitle VARCHAR(100), FamilyTypeList VARCHAR(10), FamilyType_CompanyCode VARCHAR(6),
  FamilyLinkList VARCHAR(10), FamilyLink_CompanyCode VARCHAR(6), MandatoryFields INT, QuoteInvoiceTitle VARCHAR(100),
  QuoteBodyText VARCHAR(255), OrderBodyText VARCHAR(255), QuoteValidityNumberOfRU INT, QuoteValidityRefUnit INT);
CREATE TABLE CurrentOrder (CompanyCode VARCHAR(6) NOT NULL, Order_Code VARCHAR(20) NOT NULL, Client_Code VARCHAR(20), ArchiveDate DATETIME);
CREATE TABLE CancelOrder (CompanyCode VARCHAR(6) NOT NULL, Order_Code VARCHAR(20) NOT NULL, Client_Code VARCHAR(20), ArchiveDate DATETIME);
CREATE TABLE EditOrder (CompanyCode VARCHAR(6) NOT NULL, Order_Code VARCHAR(20) NOT NULL, Client_Code VARCHAR(20), ArchiveDate DATETIME);
CREATE TABLE ArchiveOrder (CompanyCode VARCHAR(6) NOT NULL, Order_Code VARCHAR(20) NOT NULL, Client_Code VARCHAR(20), ArchiveDate DATETIME);
CREATE TABLE SMICurrentOrder (CompanyCode VARCHAR(6) NOT NULL, Order_Code VARCHAR(20) NOT NULL);
CREATE TABLE SMICancelOrder (CompanyCode VARCHAR(6) NOT NULL, Order_Code VARCHAR(20) NOT NULL);
CREATE TABLE SMIEditOrder (CompanyCode VARCHAR(6) NOT NULL, Order_Code VARCHAR(20) NOT NULL);
CREATE TABLE SMIArchiveOrder (CompanyCode VARCHAR(6) NOT NULL, Order_Code VARCHAR(20) NOT NULL);
CREATE TABLE SOCurrentOrder (CompanyCode VARCHAR(6) NOT NULL, Order_Code VARCHAR(20) NOT NULL, Client_Code VARCHAR(20));
CREATE TABLE SOCancelOrder (CompanyCode VARCHAR(6) NOT NULL, Order_Code VARCHAR(20) NOT NULL, Client_Code VARCHAR(20));
CREATE TABLE SOEditOrder (CompanyCode VARCHAR(6) NOT NULL, Order_Code VARCHAR(20) NOT NULL, Client_Code VARCHAR(20));
CREATE TABLE SOArchiveOrder (CompanyCode VARCHAR(6) NOT NULL, Order_Code VARCHAR(20) NOT NULL, Client_Code VARCHAR(20));
CREATE TABLE CurrentPaymentOrder (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(20) NOT NULL, Client_Code VARCHAR(20), ArchiveDate DATETIME);
CREATE TABLE CancelPaymentOrder (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(20) NOT NULL, Client_Code VARCHAR(20), ArchiveDate DATETIME);
CREATE TABLE EncashPaymentOrder (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(20) NOT NULL, Client_Code VARCHAR(20), ArchiveDate DATETIME);
CREATE TABLE ArchivePaymentOrder (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(20) NOT NULL, Client_Code VARCHAR(20), ArchiveDate DATETIME);
CREATE TABLE PMICurrent (CompanyCode VARCHAR(6) NOT NULL, Payment_Code VARCHAR(20) NOT NULL);
CREATE TABLE PMICancel (CompanyCode VARCHAR(6) NOT NULL, Payment_Code VARCHAR(20) NOT NULL);
CREATE TABLE PMIEncash (CompanyCode VARCHAR(6) NOT NULL, Payment_Code VARCHAR(20) NOT NULL);
CREATE TABLE PMIArchive (CompanyCode VARCHAR(6) NOT NULL, Payment_Code VARCHAR(20) NOT NULL);
CREATE TABLE ClientPaymentOperation (CompanyCode VARCHAR(6) NOT NULL, CashState_InternalRef FLOAT NOT NULL,
  InternalRef FLOAT NOT NULL, ClientCompanyCode VARCHAR(6), ClientCode VARCHAR(20));
CREATE TABLE ClientPaymentMoreInfo (ClientPaymentOperation_CompanyCode VARCHAR(6) NOT NULL,
  ClientPaymentOperation_CashStateRef FLOAT NOT NULL, ClientPaymentOperation_InternalRef FLOAT NOT NULL);
CREATE TABLE ClientSaleOperation (CompanyCode VARCHAR(6) NOT NULL, CashState_InternalRef FLOAT NOT NULL,
  InternalRef FLOAT NOT NULL, ClientCompanyCode VARCHAR(6), ClientCode VARCHAR(20));
CREATE TABLE ClientSaleMoreInfo (ClientSaleOperation_CompanyCode VARCHAR(6) NOT NULL,
  ClientSaleOperation_CashStateRef FLOAT NOT NULL, ClientSaleOperation_InternalRef FLOAT NOT NULL);
CREATE TABLE tmpInfoLabel (CompanyCode VARCHAR(6) NOT NULL, InfoList_Code VARCHAR(10) NOT NULL, InfoType INT NOT NULL,
  Code VARCHAR(10) NOT NULL, Label VARCHAR(50));
CREATE TABLE tmpCodeLabel (CompanyCode VARCHAR(6) NOT NULL, Code VARCHAR(10) NOT NULL, Label VARCHAR(50));
CREATE TABLE PendingQuery (InternalRef FLOAT NOT NULL PRIMARY KEY, DSN VARCHAR(50), Query TEXT);
-- The blank label row that the clients view pairs with clients without a contract customer.
INSERT INTO tmpCodeLabel (CompanyCode, Code, Label) VALUES ('', '', '');

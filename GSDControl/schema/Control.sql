-- Control database of GSDControl: the local copy of the access-control data (domains, period groups,
-- sections, customer types, validities with their credits, tickets with their code parameters), the
-- links to G7, and the access-control settings, with the settings row and the company's access-control
-- server that connected mode needs.
CREATE TABLE ACSkiConfig (UseBarCode BIT NOT NULL, ReadOnlyModeForCoder BIT NOT NULL, HandshakeFlags INT NOT NULL,
  SecureMode INT NOT NULL, BlockingDAZ INT NOT NULL, SqlLogin VARCHAR(50), SqlPassword VARCHAR(50), SD370ApplicationId SMALLINT NOT NULL,
  UseOcc BIT NOT NULL, RegionId SMALLINT NOT NULL, OccSeasonAuto BIT NOT NULL, OccSeasonUnique INT NOT NULL,
  AccessControlType INT NOT NULL, OpenBitmapsV3 BIT NOT NULL DEFAULT 0, QRCodePF4 BIT NOT NULL DEFAULT 0);
CREATE TABLE ACSkiCompany (GCompanyCode VARCHAR(6) NOT NULL PRIMARY KEY, SDCompanyCode SMALLINT NOT NULL,
  MoreInfoPhotoControl_Code VARCHAR(10), MoreInfoPhotoControl_CompanyCode VARCHAR(6), WebServerName VARCHAR(50),
  DAZServer VARCHAR(50), DAZDatabase VARCHAR(50));
CREATE TABLE ACSkiPool (CompanyCode VARCHAR(6) NOT NULL, SDDomainEmit SMALLINT NOT NULL, SDDomainOrg SMALLINT NOT NULL);
CREATE TABLE ACSkiBarCode (GPrinterType INT NOT NULL, GPaperSource INT NOT NULL, GXPos SMALLINT, GYPos SMALLINT, GXDim SMALLINT,
  GYDim SMALLINT, GWritingDirection INT, GStyle INT);
CREATE TABLE ACSkiDomain (SDDomainCode SMALLINT NOT NULL PRIMARY KEY, SDLabel VARCHAR(50), SDCompanyID INT NOT NULL,
  RegionId INT, UsageDomain INT);
CREATE TABLE ACSkiDomainLinks (SDDomainCodeParent SMALLINT NOT NULL, SDDomainCodeChild SMALLINT NOT NULL);
CREATE TABLE ACSkiPeriodGroup (SDInternalRef INT NOT NULL PRIMARY KEY, SDDomainCode SMALLINT NOT NULL, SDLabel VARCHAR(50));
CREATE TABLE ACSkiSection (SDCode INT NOT NULL PRIMARY KEY, SDLabel VARCHAR(50));
CREATE TABLE ACSkiCustomerType (SDInternalRef INT NOT NULL PRIMARY KEY, SDDomainCode SMALLINT NOT NULL, SDCode VARCHAR(6),
  SDRightCode INT NOT NULL, SDLabel VARCHAR(40), UserType INT);
CREATE TABLE ACSkiValidity (SDInternalRef INT NOT NULL PRIMARY KEY, SDDomainCode SMALLINT NOT NULL, SDCode VARCHAR(6),
  SDCodeBis VARCHAR(6), SDLeftCode INT NOT NULL, SDLabel VARCHAR(40), SDLawControl INT NOT NULL, SDHourPeriod INT NOT NULL,
  SDDeposit INT NOT NULL, SDTempo INT NOT NULL);
CREATE TABLE ACSkiTimeCredit (ACSkiValidity_SDInternalRef INT NOT NULL PRIMARY KEY, SDNumberOfUnit INT, SDRefUnit INT,
  GDailyInvoicingRate FLOAT);
CREATE TABLE ACSkiNoConsTimeCredit (ACSkiValidity_SDInternalRef INT NOT NULL PRIMARY KEY, SDNumberOfUnit INT, SDRefUnit INT,
  SDTotalNumberOfUnit INT, SDHourByDay INT, SDEndValidity SMALLINT, GDailyInvoicingRate FLOAT);
CREATE TABLE ACSkiPointCredit (ACSkiValidity_SDInternalRef INT NOT NULL PRIMARY KEY, SDNumberOfUnit INT, SDRefUnit INT,
  SDNumberOfPoint INT, SDEndValidity SMALLINT, SDOverhaul INT);
CREATE TABLE ACSkiSectionCredit (ACSkiValidity_SDInternalRef INT NOT NULL PRIMARY KEY, SDNumberOfUnit INT, SDRefUnit INT,
  SDEndValidity SMALLINT, SDUntilValidity SMALLINT, SDSection1 SMALLINT, SDSection2 SMALLINT, SDSection3 SMALLINT,
  SDSection4 SMALLINT, SDSection5 SMALLINT, SDSection6 SMALLINT, SDSection7 SMALLINT, SDNumSection1 INT, SDNumSection2 INT,
  SDNumSection3 INT, SDNumSection4 INT, SDNumSection5 INT, SDNumSection6 INT, SDNumSection7 INT);
CREATE TABLE ACSkiMultiCredit (ACSkiValidity_SDInternalRef INT NOT NULL PRIMARY KEY, SDNumberOfUnit INT, SDRefUnit INT,
  SDEndValidity SMALLINT, SDUntilValidity SMALLINT, SDNumZoneExtension INT, SDPool1 INT, SDPool2 INT, SDPool3 INT, SDPool4 INT,
  SDPool5 INT, SDDays1 INT, SDDays2 INT, SDDays3 INT, SDDays4 INT, SDDays5 INT, SDInitDays1 INT, SDInitDays2 INT,
  SDInitDays3 INT, SDInitDays4 INT, SDInitDays5 INT, SDLen1 INT, SDLen2 INT, SDLen3 INT, SDLen4 INT, SDLen5 INT,
  GDailyInvoicingRate FLOAT);
CREATE TABLE ACSkiHourCredit (ACSkiValidity_SDInternalRef INT NOT NULL PRIMARY KEY, SDNumberOfUnit INT, SDRefUnit INT,
  SDNumberOfHour INT);
CREATE TABLE ACSkiFreeTimeCredit (ACSkiValidity_SDInternalRef INT NOT NULL PRIMARY KEY, SDNumberOfUnit INT, SDRefUnit INT,
  SDEndValidity SMALLINT, SDOverhaul INT, SDWithInsurance INT, SDInsuranceCredit INT);
CREATE TABLE ACSkiTicket (SDInternalRef INT NOT NULL PRIMARY KEY, SDEmiterDomain SMALLINT NOT NULL,
  ACSkiCustomerType_SDInternalRef INT NOT NULL, ACSkiValidity_SDInternalRef INT NOT NULL, ACSkiPeriodGroup_SDInternalRef INT,
  GCodeType INT NOT NULL, TicketId INT, RestrictionId INT, DepotTicketId INT);
CREATE TABLE ACSkiTicketCodeFreetime (SDInternalRef INT NOT NULL PRIMARY KEY, SDPointCredit INT);
CREATE TABLE ACSkiTicketCodeTemposki (SDInternalRef INT NOT NULL PRIMARY KEY, GHourValue FLOAT, GMinAmount FLOAT);
CREATE TABLE ACSkiTicketCodeStandard (SDInternalRef INT NOT NULL PRIMARY KEY, CodeType INT, NoExpandable BIT,
  CheckCustomerCategory BIT, CheckValidity BIT, CheckNotValidTicket BIT, KeepOriginalTicketCode BIT, EndValidity INT,
  CreditType INT, CreditRatio FLOAT, DeleteIfEmpty BIT);
CREATE TABLE ACSkiCustomerTypeLink (InternalRef INT NOT NULL PRIMARY KEY, ACSkiCustomerType_SDInternalRef INT NOT NULL,
  GContractCustomer_Code VARCHAR(10), GContractCustomer_CompanyCode VARCHAR(6), GPriceGroup_Code VARCHAR(10),
  GPriceGroup_CompanyCode VARCHAR(6), GProductType_Code VARCHAR(10), GProductType_CompanyCode VARCHAR(6),
  GCustomerType_Code VARCHAR(10), GCustomerType_CompanyCode VARCHAR(6), GMoreInfo_Code VARCHAR(10),
  GMoreInfo_CompanyCode VARCHAR(6), GMoreInfo_Value VARCHAR(50));
CREATE TABLE ACSkiValidityLink (InternalRef INT NOT NULL PRIMARY KEY, ACSkiValidity_SDInternalRef INT NOT NULL,
  GUnit_Code VARCHAR(10), GUnit_CompanyCode VARCHAR(6), GUsage SMALLINT, GProductType_Code VARCHAR(10),
  GProductType_CompanyCode VARCHAR(6));
CREATE TABLE ACHS2G7Config (G7CompanyCode VARCHAR(6) NOT NULL PRIMARY KEY, DayChange DATETIME, HS2ApplicationID INT,
  HS2CompanyID INT, HS2IssuerID BIGINT, HS2ReceiverID BIGINT, HS2Directory VARCHAR(255), HS2ServerName VARCHAR(50),
  HS2ServerPort INT, HS2TransmitType INT);
CREATE TABLE ACHS2G7Data (G7CompanyCode VARCHAR(6) NOT NULL, Category VARCHAR(50) NOT NULL, Code VARCHAR(50) NOT NULL,
  G7Label VARCHAR(100), PRIMARY KEY (G7CompanyCode, Category, Code));
CREATE TABLE ACSkiSupportedChipType (CompanyCode VARCHAR(6) NOT NULL, ChipType INT NOT NULL);
CREATE TABLE ACSkiOccCashDesk (WorkstationId INT NOT NULL PRIMARY KEY, G7CompanyCode VARCHAR(6), G7CashDeskCode VARCHAR(10));
CREATE TABLE ACSkiOccKey (RegionId SMALLINT NOT NULL, WorkstationId INT NOT NULL, KeyType INT NOT NULL, KeyValue VARCHAR(1000));

-- The site uses the ski access control (AccessControlType 1); company 01 emits in domain 1 and reaches
-- its access-control server's database SD370 (where DSN.ini [SD370] points).
INSERT INTO ACSkiConfig (UseBarCode, ReadOnlyModeForCoder, HandshakeFlags, SecureMode, BlockingDAZ, SqlLogin, SqlPassword,
  SD370ApplicationId, UseOcc, RegionId, OccSeasonAuto, OccSeasonUnique, AccessControlType)
  VALUES (0, 0, 0, 0, 0, 'sa', '', 1, 0, 0, 1, 0, 1);
INSERT INTO ACSkiCompany (GCompanyCode, SDCompanyCode, WebServerName, DAZServer, DAZDatabase) VALUES ('01', 1, '', 'localhost', 'SD370');

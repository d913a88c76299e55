-- Stands in for the access-control server's database (SD370): the tables GSDControl reads and writes,
-- under the columns GSDControl names, with a small ski area (one domain, a period group, two sections,
-- two customer types, two validities with their credits, two tickets, an OCC cash desk and its keys).
CREATE TABLE Domain (SDDomainCode SMALLINT NOT NULL PRIMARY KEY, SDLabel VARCHAR(50), SDCompanyID INT NOT NULL,
  RegionId INT, UsageDomain INT);
CREATE TABLE DomainLinks (SDDomainCodeParent SMALLINT NOT NULL, SDDomainCodeChild SMALLINT NOT NULL);
CREATE TABLE PeriodGroup (SDInternalRef INT NOT NULL PRIMARY KEY, SDDomainCode SMALLINT NOT NULL, SDLabel VARCHAR(50));
CREATE TABLE Section (SDCode INT NOT NULL PRIMARY KEY, SDLabel VARCHAR(50));
CREATE TABLE CustomerType (SDInternalRef INT NOT NULL PRIMARY KEY, SDDomainCode SMALLINT NOT NULL, SDCode VARCHAR(6),
  SDRightCode INT NOT NULL, SDLabel VARCHAR(40), UserType INT);
CREATE TABLE Validity (SDInternalRef INT NOT NULL PRIMARY KEY, SDDomainCode SMALLINT NOT NULL, SDCode VARCHAR(6),
  SDCodeBis VARCHAR(6), SDLeftCode INT NOT NULL, SDLabel VARCHAR(40), SDLawControl INT NOT NULL, SDHourPeriod INT NOT NULL,
  SDDeposit INT NOT NULL, SDTempo INT NOT NULL);
CREATE TABLE TimeCredit (ACSkiValidity_SDInternalRef INT NOT NULL PRIMARY KEY, SDNumberOfUnit INT, SDRefUnit INT,
  GDailyInvoicingRate FLOAT);
CREATE TABLE NoConsTimeCredit (ACSkiValidity_SDInternalRef INT NOT NULL PRIMARY KEY, SDNumberOfUnit INT, SDRefUnit INT,
  SDTotalNumberOfUnit INT, SDHourByDay INT, SDEndValidity SMALLINT, GDailyInvoicingRate FLOAT);
CREATE TABLE PointCredit (ACSkiValidity_SDInternalRef INT NOT NULL PRIMARY KEY, SDNumberOfUnit INT, SDRefUnit INT,
  SDNumberOfPoint INT, SDEndValidity SMALLINT, SDOverhaul INT);
CREATE TABLE SectionCredit (ACSkiValidity_SDInternalRef INT NOT NULL PRIMARY KEY, SDNumberOfUnit INT, SDRefUnit INT,
  SDEndValidity SMALLINT, SDUntilValidity SMALLINT, SDSection1 SMALLINT, SDSection2 SMALLINT, SDSection3 SMALLINT,
  SDSection4 SMALLINT, SDSection5 SMALLINT, SDSection6 SMALLINT, SDSection7 SMALLINT, SDNumSection1 INT, SDNumSection2 INT,
  SDNumSection3 INT, SDNumSection4 INT, SDNumSection5 INT, SDNumSection6 INT, SDNumSection7 INT);
CREATE TABLE MultiCredit (ACSkiValidity_SDInternalRef INT NOT NULL PRIMARY KEY, SDNumberOfUnit INT, SDRefUnit INT,
  SDEndValidity SMALLINT, SDUntilValidity SMALLINT, SDNumZoneExtension INT, SDPool1 INT, SDPool2 INT, SDPool3 INT, SDPool4 INT,
  SDPool5 INT, SDDays1 INT, SDDays2 INT, SDDays3 INT, SDDays4 INT, SDDays5 INT, SDInitDays1 INT, SDInitDays2 INT,
  SDInitDays3 INT, SDInitDays4 INT, SDInitDays5 INT, SDLen1 INT, SDLen2 INT, SDLen3 INT, SDLen4 INT, SDLen5 INT,
  GDailyInvoicingRate FLOAT);
CREATE TABLE HourCredit (ACSkiValidity_SDInternalRef INT NOT NULL PRIMARY KEY, SDNumberOfUnit INT, SDRefUnit INT,
  SDNumberOfHour INT);
CREATE TABLE FreeTimeCredit (ACSkiValidity_SDInternalRef INT NOT NULL PRIMARY KEY, SDNumberOfUnit INT, SDRefUnit INT,
  SDEndValidity SMALLINT, SDOverhaul INT, SDWithInsurance INT, SDInsuranceCredit INT);
CREATE TABLE Ticket (SDInternalRef INT NOT NULL PRIMARY KEY, SDEmiterDomain SMALLINT NOT NULL,
  ACSkiCustomerType_SDInternalRef INT NOT NULL, ACSkiValidity_SDInternalRef INT NOT NULL, ACSkiPeriodGroup_SDInternalRef INT,
  GCodeType INT NOT NULL, TicketId INT, RestrictionId INT, DepotTicketId INT, SDPointCredit INT);
CREATE TABLE CashDesk (grnr INT NOT NULL PRIMARY KEY, WorkstationId INT NOT NULL, CashDeskNumber INT, CashDeskType INT,
  Label VARCHAR(50), SDDomain SMALLINT, RegionId SMALLINT);
CREATE TABLE OccKey (RegionId SMALLINT NOT NULL, WorkstationId INT NOT NULL, KeyType INT NOT NULL, KeyValue VARCHAR(1000));

INSERT INTO Domain (SDDomainCode, SDLabel, SDCompanyID, RegionId, UsageDomain) VALUES (1, 'Ski area', 1, 1, 1);
INSERT INTO PeriodGroup (SDInternalRef, SDDomainCode, SDLabel) VALUES (10001, 1, 'Whole day');
INSERT INTO Section (SDCode, SDLabel) VALUES (1, 'Valley');
INSERT INTO Section (SDCode, SDLabel) VALUES (2, 'Glacier');
INSERT INTO CustomerType (SDInternalRef, SDDomainCode, SDCode, SDRightCode, SDLabel) VALUES (10002, 1, 'AD', 1, 'Adult');
INSERT INTO CustomerType (SDInternalRef, SDDomainCode, SDCode, SDRightCode, SDLabel) VALUES (10003, 1, 'CH', 2, 'Child');
-- A day pass (time credit, law control 50) and a 10-point card (point credit, law control 52).
INSERT INTO Validity (SDInternalRef, SDDomainCode, SDCode, SDCodeBis, SDLeftCode, SDLabel, SDLawControl, SDHourPeriod, SDDeposit, SDTempo)
  VALUES (10004, 1, 'J1', 'J1', 1, 'One day', 50, 7, 0, -1);
INSERT INTO Validity (SDInternalRef, SDDomainCode, SDCode, SDCodeBis, SDLeftCode, SDLabel, SDLawControl, SDHourPeriod, SDDeposit, SDTempo)
  VALUES (10005, 1, 'P10', 'P10', 2, 'Ten points', 52, 7, 0, -1);
INSERT INTO TimeCredit (ACSkiValidity_SDInternalRef, SDNumberOfUnit, SDRefUnit) VALUES (10004, 1, 1);
INSERT INTO PointCredit (ACSkiValidity_SDInternalRef, SDNumberOfUnit, SDRefUnit, SDNumberOfPoint, SDEndValidity, SDOverhaul)
  VALUES (10005, 1, 3, 10, 1, 0);
INSERT INTO Ticket (SDInternalRef, SDEmiterDomain, ACSkiCustomerType_SDInternalRef, ACSkiValidity_SDInternalRef,
  ACSkiPeriodGroup_SDInternalRef, GCodeType) VALUES (10006, 1, 10002, 10004, 10001, 1);
INSERT INTO Ticket (SDInternalRef, SDEmiterDomain, ACSkiCustomerType_SDInternalRef, ACSkiValidity_SDInternalRef,
  ACSkiPeriodGroup_SDInternalRef, GCodeType) VALUES (10007, 1, 10003, 10005, 10001, 1);
INSERT INTO CashDesk (grnr, WorkstationId, CashDeskNumber, CashDeskType, Label, SDDomain, RegionId) VALUES (1, 11, 1, 1, 'OCC desk', 1, 1);
INSERT INTO OccKey (RegionId, WorkstationId, KeyType, KeyValue) VALUES (1, 11, 1, 'PUBLIC-KEY-11');
INSERT INTO OccKey (RegionId, WorkstationId, KeyType, KeyValue) VALUES (1, 11, 2, 'PRIVATE-KEY-11');

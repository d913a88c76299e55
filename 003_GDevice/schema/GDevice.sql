-- GDevice tables: the last ticket number of each cash desk of a company.
CREATE TABLE LastTicketNumber (CompanyCode VARCHAR(6) NOT NULL, CashDeskCode VARCHAR(10) NOT NULL, TicketNumber INT NOT NULL,
  FirstDate DATETIME NULL, LastDate DATETIME NULL, PRIMARY KEY (CompanyCode, CashDeskCode));

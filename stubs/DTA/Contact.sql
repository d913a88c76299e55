-- Stands in for the DTA Contact database: the B2B contacts that GDTAImport's export writes (one per G7 contract customer).
CREATE TABLE Contact (ContactId INT NOT NULL PRIMARY KEY, CompanyCode VARCHAR(6), Code VARCHAR(10), Name VARCHAR(50));

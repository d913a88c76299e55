-- Stands in for the DTA Inventory database: the contractor file (its version) and its contractors, read by GDTAImport's import.
CREATE TABLE ContractorFile (Version INT NOT NULL);
CREATE TABLE Contractor (ContractorId INT NOT NULL PRIMARY KEY, Code VARCHAR(10), Name VARCHAR(50));
INSERT INTO ContractorFile (Version) VALUES (1);
INSERT INTO Contractor (ContractorId, Code, Name) VALUES (101, 'TOUROP', 'Alpine Tour Operator');
INSERT INTO Contractor (ContractorId, Code, Name) VALUES (102, 'SKISCH', 'Ski School Valley');
INSERT INTO Contractor (ContractorId, Code, Name) VALUES (103, 'HOTEL1', 'Hotel Edelweiss');

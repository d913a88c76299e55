-- DTA settings of the site (one row), read and written by GACDTA's GCConfig; the server root is the
-- DTA server stand-in (stubs/DTAServer) on 127.0.0.1.
CREATE TABLE DTAConfig (ShortName VARCHAR(50), UserName VARCHAR(50), Password VARCHAR(50), PointOfSaleName VARCHAR(50),
  WorkingClient VARCHAR(50), BaseServiceURL VARCHAR(255), EncodingMode INT NOT NULL DEFAULT 1, UseOCC BIT NOT NULL DEFAULT 1,
  ContractorVersion INT NOT NULL DEFAULT 0);
INSERT INTO DTAConfig (ShortName, UserName, Password, PointOfSaleName, WorkingClient, BaseServiceURL)
  VALUES ('SKI', 'dta', 'dta', 'Main desk', '', 'http://127.0.0.1:8095/');

-- Master report database (Report.db), schema at the version the migrations end at (user_version 6).
-- The program copies Report.db from its folder to the documents folder on first use.
-- Columns follow the order of the code's INSERT ... VALUES(?, ...), which has no column list.
-- Make the file: rm -f Report.db && sqlite3 Report.db < Report.sql
PRAGMA page_size = 1024;
PRAGMA user_version = 6;

CREATE TABLE Report (No INTEGER, SystemType INTEGER, VersionNo INTEGER, PowerUnit INTEGER, WeightUnit INTEGER, PRIMARY KEY(No));
CREATE TABLE Project (ReportNo INTEGER, Name TEXT, System TEXT, Customer TEXT, TestStartDate INTEGER, TestFinalDate INTEGER, FilePath TEXT, ClientID INTEGER, TesterID INTEGER, Comment TEXT, Proposal TEXT, PRIMARY KEY(ReportNo));
CREATE TABLE Client (ID INTEGER, Company TEXT, Section TEXT, ContactName TEXT, MailAddress TEXT, TelephoneNo TEXT, FacsimileNo TEXT, PostCode TEXT, Address1 TEXT, Address2 TEXT, Address3 TEXT, PRIMARY KEY(ID));
CREATE TABLE Tester (ID INTEGER, Company TEXT, Section TEXT, ContactName TEXT, MailAddress TEXT, TelephoneNo TEXT, FacsimileNo TEXT, PostCode TEXT, Address1 TEXT, Address2 TEXT, Address3 TEXT, PRIMARY KEY(ID));
CREATE TABLE Version (No INTEGER, SystemType INTEGER, Name TEXT, BackupFile TEXT, Updated INTEGER, DeleteFlag INTEGER, PRIMARY KEY(No, SystemType));
CREATE TABLE IndoorInformation (ReportNo INTEGER, Quantity INTEGER, TestType INTEGER, RefrigerantName TEXT, TestDate INTEGER, Tester TEXT, BreakerType INTEGER, BreakerResult REAL, VoltageResult1 REAL, VoltageResult2 REAL, VoltageResult3 REAL, Insulation TEXT, PRIMARY KEY(ReportNo));
CREATE TABLE OutdoorInformation (ReportNo INTEGER, Quantity INTEGER, InstallPlace TEXT, BreakerPlace TEXT, PipeLength REAL, AdditionalRefrigerant REAL, PRIMARY KEY(ReportNo));
CREATE TABLE IceInformation (ReportNo INTEGER, Quantity INTEGER, InstallPlace TEXT, BreakerPlace TEXT, PRIMARY KEY(ReportNo));
CREATE TABLE IndoorModel (ReportNo INTEGER, UnitNo INTEGER, InstallPlace TEXT, ModelName TEXT, SerialNo TEXT, PRIMARY KEY(ReportNo, UnitNo));
CREATE TABLE OutdoorModel (ReportNo INTEGER, UnitNo INTEGER, ModelName TEXT, SerialNo TEXT, Horsepower REAL, GroupNo INTEGER DEFAULT 0, PRIMARY KEY(ReportNo, UnitNo));
CREATE TABLE IceModel (ReportNo INTEGER, UnitNo INTEGER, ModelName TEXT, SerialNo TEXT, PRIMARY KEY(ReportNo, UnitNo));
CREATE TABLE IndoorResult (ReportNo INTEGER, UnitNo INTEGER, ItemNo INTEGER, Result TEXT, PRIMARY KEY(ReportNo, UnitNo, ItemNo));
CREATE TABLE OutdoorResult (ReportNo INTEGER, UnitNo INTEGER, ItemNo INTEGER, Result TEXT, PRIMARY KEY(ReportNo, UnitNo, ItemNo));
CREATE TABLE IceResult (ReportNo INTEGER, UnitNo INTEGER, ItemNo INTEGER, Result TEXT, PRIMARY KEY(ReportNo, UnitNo, ItemNo));
CREATE TABLE PipeInformation (ReportNo INTEGER, Size REAL, Length REAL, PRIMARY KEY(ReportNo, Size));
CREATE TABLE DisplayImport (ReportNo INTEGER, DisplayType INTEGER, DataIndex INTEGER, PRIMARY KEY(ReportNo, DisplayType));
CREATE TABLE GraphImport (ReportNo INTEGER, DisplayType INTEGER, GraphSection TEXT, GraphItemNo INTEGER, PRIMARY KEY(ReportNo, DisplayType, GraphSection));
CREATE TABLE IndoorRefrigerant (ReportNo INTEGER, Kind INTEGER, Quantity INTEGER, PRIMARY KEY(ReportNo, Kind));
CREATE TABLE IndoorCapacity (ReportNo INTEGER, Kind INTEGER, Rank INTEGER, Quantity INTEGER, PRIMARY KEY(ReportNo, Kind, Rank));
CREATE TABLE OutdoorCapacity (ReportNo INTEGER, CapacityNo INTEGER, Kind INTEGER DEFAULT 0, IndoorSelectionMode INTEGER DEFAULT 0, AddtionalRefrigerantType TEXT, AddtionalRefrigerantPower REAL DEFAULT 0.0, PRIMARY KEY(ReportNo));

-- The report list (ReportInformationAccess) reads these columns by name; Type is the equipment No.
CREATE VIEW ReportInformation AS
SELECT Report.No AS No, Report.SystemType AS Type, Project.System AS System, Project.Name AS Project, Project.Customer AS Customer,
       Project.TestStartDate AS TestStartDate, Project.TestFinalDate AS TestFinalDate, Project.FilePath AS FilePath, Report.VersionNo AS VersionNo,
       IFNULL(OutdoorInformation.Quantity, 0) AS OutdoorQuantity, IFNULL(IndoorInformation.Quantity, 0) AS IndoorQuantity
FROM Report
     INNER JOIN Project ON Project.ReportNo = Report.No
     LEFT JOIN OutdoorInformation ON OutdoorInformation.ReportNo = Report.No
     LEFT JOIN IndoorInformation ON IndoorInformation.ReportNo = Report.No;

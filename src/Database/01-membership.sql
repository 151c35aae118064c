-- MEMBERSHIP: the central database (conReg, conCompany).
-- Registry, FinancialYear, Users and SystemSettings, with the rows the program reads or
-- UPDATEs (setRegistry only updates, so every key it writes needs a row here).
-- SMS_OPTION_IN_MEMBERSHIP and SMS_ADMINISTRATOR_PASSWORD are not seeded here: Utilities >
-- Patch inserts them.

CREATE DATABASE MEMBERSHIP
GO
USE MEMBERSHIP
GO

CREATE TABLE Registry(
    VariableName varchar(50) NOT NULL,
    Value varchar(250) NOT NULL,
    Description varchar(100) NULL,
    UserType char(1) NULL,
    CONSTRAINT PK_Registry PRIMARY KEY CLUSTERED (VariableName ASC))
GO

-- One row per yearly database; DatabaseName is the Initial Catalog of conMember.
CREATE TABLE FinancialYear(
    FinancialYearId int NOT NULL,
    FinancialYear varchar(20) NOT NULL,
    DatabaseName varchar(128) NOT NULL,
    CONSTRAINT PK_FinancialYear PRIMARY KEY CLUSTERED (FinancialYearId ASC))
GO

-- UserGroupId 1 = administrator (may delete bills); 99 = programmer (the start sets
-- gIsProgrammer for this group). Password is kept plain; the login compares it.
-- Name is at most 20 characters: FeesCollectionDelete.CreateUserName keeps it.
CREATE TABLE Users(
    UserId int NOT NULL,
    Name varchar(20) NOT NULL,
    Password varchar(50) NOT NULL,
    UserGroupId int NOT NULL,
    CONSTRAINT PK_Users PRIMARY KEY CLUSTERED (UserId ASC),
    CONSTRAINT UQ_Users_Name UNIQUE (Name))
GO

CREATE TABLE SystemSettings(
    APPName varchar(50) NOT NULL,
    FormName varchar(100) NOT NULL,
    Settings varchar(100) NOT NULL,
    SValue varchar(250) NULL,
    CONSTRAINT PK_SystemSettings PRIMARY KEY CLUSTERED (APPName ASC, FormName ASC, Settings ASC))
GO

INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('COMPANYNAME', 'MEMBERS ASSOCIATION', 'Name of the Organisation', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('ADDRESS', 'Main Road', 'Address Line 1', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('ADDRESS2', '', 'Address Line 2', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('ADDRESS3', '', 'Address Line 3', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('ADDRESS4', '', 'Address Line 4', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('PLACE', 'Town', 'Place', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('PHONE', '', 'Phone Number', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('INFORMATION1CAPTION', 'Information 1', 'Caption of Information 1', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('INFORMATION2CAPTION', 'Information 2', 'Caption of Information 2', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('INFORMATION3CAPTION', 'Information 3', 'Caption of Information 3', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('INFORMATION4CAPTION', 'Information 4', 'Caption of Information 4', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('INFORMATION5CAPTION', 'Information 5', 'Caption of Information 5', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('INFORMATION6CAPTION', 'Information 6', 'Caption of Information 6', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('INFORMATION7CAPTION', 'Information 7', 'Caption of Information 7', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('INFORMATION8CAPTION', 'Information 8', 'Caption of Information 8', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('INFORMATION9CAPTION', 'Information 9', 'Caption of Information 9', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('SHOW_INFO4_IN_SELECTWINDOW', 'TRUE', 'Show Information 4 in Select Window', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('SHOW_INFO5_IN_SELECTWINDOW', 'FALSE', 'Show Information 5 in Select Window', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('SHOW_INFO6_IN_SELECTWINDOW', 'FALSE', 'Show Information 6 in Select Window', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('COUNTRY_CODE', '91', 'Default Country Code of Mobile Numbers', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('SERVERCOMPUTERNAME', '', 'Database Server Computer Name', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('SERVERBACKUPDRIVE', '', 'Temporary Backup Drive in Server', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('BACKUP_PATH', '', 'Last Backup Folder', 'U')
INSERT INTO Registry(VariableName, Value, Description, UserType) VALUES('WHOAMI', 'MEMBERSHIP', 'Product', 'P')
GO

INSERT INTO FinancialYear(FinancialYearId, FinancialYear, DatabaseName) VALUES(1, '2026-2027', 'MEMBERSHIP2026')
GO

INSERT INTO Users(UserId, Name, Password, UserGroupId) VALUES(1, 'admin', 'admin', 1)
INSERT INTO Users(UserId, Name, Password, UserGroupId) VALUES(2, 'programmer', 'programmer', 99)
GO

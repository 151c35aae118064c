-- MEMBERSHIP2026: the yearly database named in MEMBERSHIP..FinancialYear (conMember).
-- This is the base schema Utilities > Patch upgrades: Patch creates CertificateMaster,
-- MemberCertificate(Det), SMSProvideMaster, SMSPackUserDetails, CustomFormat(Det),
-- MembershipCertificate, MemberOpeningAmount, RelationshipMaster, MemberContacts, FeesRefund(Det),
-- FeesCollectionDelete, FeesCollectionDetDelete, SP_MEMBERWISE_DCB and SP_MEMBER_FEES_AVOID_ALL,
-- adds Member.FatherName .. NomineePhone, TypeOfMember, StrengthMale/Female and
-- CollectedBankId/UpiRemarks, and inserts salutations 4 and 5 and its Params rows. So none of
-- those are here. Ids 1 to 100 of the masters are reserved for rows made here.

CREATE DATABASE MEMBERSHIP2026
GO
USE MEMBERSHIP2026
GO

------------------------------------------------------------------------------------------------
-- Settings
------------------------------------------------------------------------------------------------
CREATE TABLE Params(
    SKey varchar(50) NOT NULL,
    SValue varchar(250) NULL,
    Description varchar(100) NULL,
    SAccess char(1) NULL,
    CONSTRAINT PK_Params PRIMARY KEY CLUSTERED (SKey ASC))
GO

-- Exactly one row: the "All" entry of the combo boxes (mdlCombo).
CREATE TABLE Alls(
    Id int NOT NULL,
    Description varchar(50) NOT NULL,
    CONSTRAINT PK_Alls PRIMARY KEY CLUSTERED (Id ASC))
GO

CREATE TABLE DosPrintSettings(
    ComputerName varchar(50) NOT NULL,
    PrinterConnectedComputerName varchar(50) NOT NULL,
    PrinterShareName varchar(50) NOT NULL,
    CONSTRAINT PK_DosPrintSettings PRIMARY KEY CLUSTERED (ComputerName ASC))
GO

------------------------------------------------------------------------------------------------
-- Masters: <X>Id and <X>
------------------------------------------------------------------------------------------------
CREATE TABLE SalutationMaster(
    SalutationId int NOT NULL,
    Salutation varchar(50) NOT NULL,
    CONSTRAINT PK_SalutationMaster PRIMARY KEY CLUSTERED (SalutationId ASC))
GO
CREATE TABLE AreaMaster(
    AreaId int NOT NULL,
    Area varchar(50) NOT NULL,
    CONSTRAINT PK_AreaMaster PRIMARY KEY CLUSTERED (AreaId ASC))
GO
CREATE TABLE DistrictMaster(
    DistrictId int NOT NULL,
    District varchar(50) NOT NULL,
    CONSTRAINT PK_DistrictMaster PRIMARY KEY CLUSTERED (DistrictId ASC))
GO
CREATE TABLE BloodGroupMaster(
    BloodGroupId int NOT NULL,
    BloodGroup varchar(50) NOT NULL,
    CONSTRAINT PK_BloodGroupMaster PRIMARY KEY CLUSTERED (BloodGroupId ASC))
GO
CREATE TABLE MaritalStatusMaster(
    MaritalStatusId int NOT NULL,
    MaritalStatus varchar(50) NOT NULL,
    CONSTRAINT PK_MaritalStatusMaster PRIMARY KEY CLUSTERED (MaritalStatusId ASC))
GO
CREATE TABLE ReligionMaster(
    ReligionId int NOT NULL,
    Religion varchar(50) NOT NULL,
    CONSTRAINT PK_ReligionMaster PRIMARY KEY CLUSTERED (ReligionId ASC))
GO
CREATE TABLE CasteMaster(
    CasteId int NOT NULL,
    Caste varchar(50) NOT NULL,
    ReligionId int NULL,
    CONSTRAINT PK_CasteMaster PRIMARY KEY CLUSTERED (CasteId ASC),
    CONSTRAINT FK_ReligionMaster_CasteMaster_ReligionId FOREIGN KEY (ReligionId) REFERENCES ReligionMaster(ReligionId))
GO
CREATE TABLE DesignationMaster(
    DesignationId int NOT NULL,
    Designation varchar(50) NOT NULL,
    CONSTRAINT PK_DesignationMaster PRIMARY KEY CLUSTERED (DesignationId ASC))
GO
CREATE TABLE QualificationMaster(
    QualificationId int NOT NULL,
    Qualification varchar(50) NOT NULL,
    CONSTRAINT PK_QualificationMaster PRIMARY KEY CLUSTERED (QualificationId ASC))
GO
CREATE TABLE OccupationMaster(
    OccupationId int NOT NULL,
    Occupation varchar(50) NOT NULL,
    CONSTRAINT PK_OccupationMaster PRIMARY KEY CLUSTERED (OccupationId ASC))
GO
CREATE TABLE MemberTypeMaster(
    MemberTypeId int NOT NULL,
    MemberType varchar(50) NOT NULL,
    CONSTRAINT PK_MemberTypeMaster PRIMARY KEY CLUSTERED (MemberTypeId ASC))
GO
CREATE TABLE ResponsibilityMaster(
    ResponsibilityId int NOT NULL,
    Responsibility varchar(50) NOT NULL,
    CONSTRAINT PK_ResponsibilityMaster PRIMARY KEY CLUSTERED (ResponsibilityId ASC))
GO
CREATE TABLE ReleavingReasonMaster(
    ReleavingReasonId int NOT NULL,
    ReleavingReason varchar(50) NOT NULL,
    CONSTRAINT PK_ReleavingReasonMaster PRIMARY KEY CLUSTERED (ReleavingReasonId ASC))
GO
CREATE TABLE Information1Master(
    Information1Id int NOT NULL,
    Information1 varchar(50) NOT NULL,
    CONSTRAINT PK_Information1Master PRIMARY KEY CLUSTERED (Information1Id ASC))
GO
CREATE TABLE Information2Master(
    Information2Id int NOT NULL,
    Information2 varchar(50) NOT NULL,
    CONSTRAINT PK_Information2Master PRIMARY KEY CLUSTERED (Information2Id ASC))
GO
CREATE TABLE Information3Master(
    Information3Id int NOT NULL,
    Information3 varchar(50) NOT NULL,
    CONSTRAINT PK_Information3Master PRIMARY KEY CLUSTERED (Information3Id ASC))
GO
-- Category 1 is the one a new member gets (generalFeeCategoryId).
CREATE TABLE FeesCategoryMaster(
    FeesCategoryId int NOT NULL,
    FeesCategory varchar(50) NOT NULL,
    CONSTRAINT PK_FeesCategoryMaster PRIMARY KEY CLUSTERED (FeesCategoryId ASC))
GO
CREATE TABLE MonthMaster(
    MonthId int NOT NULL,
    Description varchar(20) NOT NULL,
    CONSTRAINT PK_MonthMaster PRIMARY KEY CLUSTERED (MonthId ASC))
GO

------------------------------------------------------------------------------------------------
-- Members
------------------------------------------------------------------------------------------------
-- SerialNo is the "Membership No." box: two members may not share one ("Membership No. Already
-- Exists"); members saved without a number leave it NULL.
CREATE TABLE Member(
    MemberId int NOT NULL,
    MembershipNo varchar(20) NULL,
    SerialPrefix varchar(5) NULL,
    SerialNo int NULL,
    SerialSuffix varchar(5) NULL,
    SalutationId int NULL,
    MemberName varchar(100) NOT NULL,
    PermanentAdress varchar(250) NULL,
    PresentAddress varchar(250) NULL,
    AreaId int NULL,
    DistrictId int NULL,
    ResPhone varchar(30) NULL,
    DOB datetime NULL,
    Gender char(1) NULL,
    BloodGroupId int NULL,
    ReligionId int NULL,
    CasteId int NULL,
    MaritalStatusId int NULL,
    OfficeAddress varchar(250) NULL,
    OfficePhone varchar(30) NULL,
    DesignationId int NULL,
    MemberTypeId int NULL,
    DOJ datetime NULL,
    ResponsibilityId int NULL,
    FeesCategoryId int NOT NULL,
    Information1Id int NULL,
    Information2Id int NULL,
    Information3Id int NULL,
    Information4 varchar(50) NULL,
    Information5 varchar(50) NULL,
    Information6 varchar(50) NULL,
    Information7 datetime NULL,
    Information8 datetime NULL,
    Information9 datetime NULL,
    DOR datetime NULL,
    ReleavingReasonId int NULL,
    Remarks varchar(250) NULL,
    QualificationId int NULL,
    UID decimal(20, 0) NULL,
    PanCardNo varchar(10) NULL,
    OccupationId int NULL,
    CONSTRAINT PK_Member PRIMARY KEY CLUSTERED (MemberId ASC),
    CONSTRAINT FK_SalutationMaster_Member_SalutationId FOREIGN KEY (SalutationId) REFERENCES SalutationMaster(SalutationId),
    CONSTRAINT FK_AreaMaster_Member_AreaId FOREIGN KEY (AreaId) REFERENCES AreaMaster(AreaId),
    CONSTRAINT FK_DistrictMaster_Member_DistrictId FOREIGN KEY (DistrictId) REFERENCES DistrictMaster(DistrictId),
    CONSTRAINT FK_BloodGroupMaster_Member_BloodGroupId FOREIGN KEY (BloodGroupId) REFERENCES BloodGroupMaster(BloodGroupId),
    CONSTRAINT FK_ReligionMaster_Member_ReligionId FOREIGN KEY (ReligionId) REFERENCES ReligionMaster(ReligionId),
    CONSTRAINT FK_CasteMaster_Member_CasteId FOREIGN KEY (CasteId) REFERENCES CasteMaster(CasteId),
    CONSTRAINT FK_MaritalStatusMaster_Member_MaritalStatusId FOREIGN KEY (MaritalStatusId) REFERENCES MaritalStatusMaster(MaritalStatusId),
    CONSTRAINT FK_DesignationMaster_Member_DesignationId FOREIGN KEY (DesignationId) REFERENCES DesignationMaster(DesignationId),
    CONSTRAINT FK_MemberTypeMaster_Member_MemberTypeId FOREIGN KEY (MemberTypeId) REFERENCES MemberTypeMaster(MemberTypeId),
    CONSTRAINT FK_ResponsibilityMaster_Member_ResponsibilityId FOREIGN KEY (ResponsibilityId) REFERENCES ResponsibilityMaster(ResponsibilityId),
    CONSTRAINT FK_FeesCategoryMaster_Member_FeesCategoryId FOREIGN KEY (FeesCategoryId) REFERENCES FeesCategoryMaster(FeesCategoryId),
    CONSTRAINT FK_Information1Master_Member_Information1Id FOREIGN KEY (Information1Id) REFERENCES Information1Master(Information1Id),
    CONSTRAINT FK_Information2Master_Member_Information2Id FOREIGN KEY (Information2Id) REFERENCES Information2Master(Information2Id),
    CONSTRAINT FK_Information3Master_Member_Information3Id FOREIGN KEY (Information3Id) REFERENCES Information3Master(Information3Id),
    CONSTRAINT FK_ReleavingReasonMaster_Member_ReleavingReasonId FOREIGN KEY (ReleavingReasonId) REFERENCES ReleavingReasonMaster(ReleavingReasonId),
    CONSTRAINT FK_QualificationMaster_Member_QualificationId FOREIGN KEY (QualificationId) REFERENCES QualificationMaster(QualificationId),
    CONSTRAINT FK_OccupationMaster_Member_OccupationId FOREIGN KEY (OccupationId) REFERENCES OccupationMaster(OccupationId))
GO
CREATE UNIQUE INDEX IX_Member_SerialNo ON Member (SerialNo) WHERE SerialNo IS NOT NULL
GO

CREATE TABLE MemberMob(
    MemberId int NOT NULL,
    SlNo int NOT NULL,
    CountryCode varchar(5) NULL,
    MobNo varchar(15) NOT NULL,
    PrefredMob char(1) NOT NULL,
    CONSTRAINT FK_Member_MemberMob_MemberId FOREIGN KEY (MemberId) REFERENCES Member(MemberId))
GO
CREATE TABLE MemberEmail(
    MemberId int NOT NULL,
    SlNo int NOT NULL,
    EmailId varchar(100) NOT NULL,
    PrefredId char(1) NOT NULL,
    CONSTRAINT FK_Member_MemberEmail_MemberId FOREIGN KEY (MemberId) REFERENCES Member(MemberId))
GO

------------------------------------------------------------------------------------------------
-- Accounts (ids 1 to 12 are the fixed accounts of mdlAccount; CmpID 1 is the company)
------------------------------------------------------------------------------------------------
CREATE TABLE Acs(
    AcID int NOT NULL,
    Name varchar(100) NOT NULL,
    AcGroupID int NOT NULL,
    CONSTRAINT PK_Acs PRIMARY KEY CLUSTERED (AcID ASC))
GO
CREATE TABLE CompanyAcs(
    CmpAcID int NOT NULL,
    CmpID int NOT NULL,
    AcID int NOT NULL,
    OpeningBalance decimal(18, 2) NOT NULL DEFAULT 0,
    CONSTRAINT PK_CompanyAcs PRIMARY KEY CLUSTERED (CmpAcID ASC),
    CONSTRAINT FK_Acs_CompanyAcs_AcID FOREIGN KEY (AcID) REFERENCES Acs(AcID))
GO
-- JrnlDet.Amt is signed: positive debit, negative credit.
CREATE TABLE Jrnl(
    JoID int NOT NULL,
    JoDate smalldatetime NOT NULL,
    Narration varchar(500) NULL,
    CONSTRAINT PK_Jrnl PRIMARY KEY CLUSTERED (JoID ASC))
GO
CREATE TABLE JrnlDet(
    JoID int NOT NULL,
    cmpAcID int NOT NULL,
    Amt decimal(18, 2) NOT NULL,
    CONSTRAINT FK_Jrnl_JrnlDet_JoID FOREIGN KEY (JoID) REFERENCES Jrnl(JoID),
    CONSTRAINT FK_CompanyAcs_JrnlDet_CmpAcID FOREIGN KEY (cmpAcID) REFERENCES CompanyAcs(CmpAcID))
GO
-- IsDefault: the bank the collection screens preselect.
CREATE TABLE BankMaster(
    BankId int NOT NULL,
    BankName varchar(100) NOT NULL,
    cmpAcId int NOT NULL,
    IsDefault bit NOT NULL DEFAULT 0,
    CONSTRAINT PK_BankMaster PRIMARY KEY CLUSTERED (BankId ASC),
    CONSTRAINT FK_CompanyAcs_BankMaster_CmpAcID FOREIGN KEY (cmpAcId) REFERENCES CompanyAcs(CmpAcID))
GO

------------------------------------------------------------------------------------------------
-- Fee setup
------------------------------------------------------------------------------------------------
-- FeesType 'G' general, 'M' miscellaneous; Refundable 'Y'/'N'.
CREATE TABLE Fees(
    FeesId int NOT NULL,
    FeesName varchar(30) NOT NULL,
    FeesType char(1) NOT NULL,
    SlNo int NOT NULL,
    Refundable char(1) NOT NULL,
    CmpAcId int NOT NULL,
    CONSTRAINT PK_Fees PRIMARY KEY CLUSTERED (FeesId ASC),
    CONSTRAINT FK_CompanyAcs_Fees_CmpAcID FOREIGN KEY (CmpAcId) REFERENCES CompanyAcs(CmpAcID))
GO
CREATE TABLE Installment(
    InstallmentId int NOT NULL,
    InstallmentName varchar(30) NOT NULL,
    SlNo int NOT NULL,
    ColMonthId int NULL,
    CONSTRAINT PK_Installment PRIMARY KEY CLUSTERED (InstallmentId ASC),
    CONSTRAINT FK_MonthMaster_Installment_MonthId FOREIGN KEY (ColMonthId) REFERENCES MonthMaster(MonthId))
GO
CREATE TABLE FeesAmountSetting(
    SettingId int NOT NULL,
    FeesId int NOT NULL,
    FeesCategoryId int NOT NULL,
    Amount decimal(18, 2) NOT NULL,
    CONSTRAINT PK_FeesAmountSetting PRIMARY KEY CLUSTERED (SettingId ASC),
    CONSTRAINT UQ_FeesAmountSetting UNIQUE (FeesCategoryId, FeesId),
    CONSTRAINT FK_Fees_FeesAmountSetting_FeesId FOREIGN KEY (FeesId) REFERENCES Fees(FeesId),
    CONSTRAINT FK_FeesCategoryMaster_FeesAmountSetting_FeesCategoryId FOREIGN KEY (FeesCategoryId) REFERENCES FeesCategoryMaster(FeesCategoryId))
GO
CREATE TABLE FeesSchedule(
    ScheduleId int NOT NULL,
    FeesId int NOT NULL,
    InstallmentId int NOT NULL,
    FeesCategoryId int NOT NULL,
    Amount decimal(18, 2) NOT NULL,
    CONSTRAINT PK_FeesSchedule PRIMARY KEY CLUSTERED (ScheduleId ASC),
    CONSTRAINT UQ_FeesSchedule UNIQUE (FeesCategoryId, InstallmentId, FeesId),
    CONSTRAINT FK_Fees_FeesSchedule_FeesId FOREIGN KEY (FeesId) REFERENCES Fees(FeesId),
    CONSTRAINT FK_Installment_FeesSchedule_InstallmentId FOREIGN KEY (InstallmentId) REFERENCES Installment(InstallmentId),
    CONSTRAINT FK_FeesCategoryMaster_FeesSchedule_FeesCategoryId FOREIGN KEY (FeesCategoryId) REFERENCES FeesCategoryMaster(FeesCategoryId))
GO
-- Extra fees for one member (fees not in the schedule of that installment).
CREATE TABLE MemberFeesAdditional(
    MemberId int NOT NULL,
    InstallmentId int NOT NULL,
    FeesId int NOT NULL,
    Amount decimal(18, 2) NOT NULL,
    CONSTRAINT PK_MemberFeesAdditional PRIMARY KEY CLUSTERED (MemberId ASC, InstallmentId ASC, FeesId ASC),
    CONSTRAINT FK_Member_MemberFeesAdditional_MemberId FOREIGN KEY (MemberId) REFERENCES Member(MemberId),
    CONSTRAINT FK_Installment_MemberFeesAdditional_InstallmentId FOREIGN KEY (InstallmentId) REFERENCES Installment(InstallmentId),
    CONSTRAINT FK_Fees_MemberFeesAdditional_FeesId FOREIGN KEY (FeesId) REFERENCES Fees(FeesId))
GO
-- A member's change to a scheduled fee: AmountPer (a signed percentage) wins over Amount (a
-- signed flat sum); one row per member, installment and fee.
CREATE TABLE MemberFeesAddorLess(
    MemberId int NOT NULL,
    InstallmentId int NOT NULL,
    FeesId int NOT NULL,
    AmountPer decimal(18, 2) NULL,
    Amount decimal(18, 2) NULL,
    CONSTRAINT PK_MemberFeesAddorLess PRIMARY KEY CLUSTERED (MemberId ASC, InstallmentId ASC, FeesId ASC),
    CONSTRAINT FK_Member_MemberFeesAddorLess_MemberId FOREIGN KEY (MemberId) REFERENCES Member(MemberId),
    CONSTRAINT FK_Installment_MemberFeesAddorLess_InstallmentId FOREIGN KEY (InstallmentId) REFERENCES Installment(InstallmentId),
    CONSTRAINT FK_Fees_MemberFeesAddorLess_FeesId FOREIGN KEY (FeesId) REFERENCES Fees(FeesId))
GO

------------------------------------------------------------------------------------------------
-- Cheques
------------------------------------------------------------------------------------------------
-- Cheques received with receipts; JoId is set when the cheque is collected, Bounds 'Y' when it
-- bounced.
CREATE TABLE ReceivedCheques(
    SerNo int NOT NULL,
    BankId int NULL,
    ReceiptDate smalldatetime NOT NULL,
    ChequeNo varchar(30) NOT NULL,
    ChequeBank varchar(50) NULL,
    ChequeDate smalldatetime NULL,
    ChequeAmt decimal(18, 2) NOT NULL,
    Narration varchar(500) NULL,
    Bounds char(1) NOT NULL DEFAULT 'N',
    ReceiptNo int NOT NULL,
    JoId int NULL,
    CONSTRAINT PK_ReceivedCheques PRIMARY KEY CLUSTERED (SerNo ASC))
GO
CREATE TABLE ReceivedChequeDetails(
    SerNo int NOT NULL,
    CmpAcId int NOT NULL,
    Amount decimal(18, 2) NOT NULL,
    CONSTRAINT FK_ReceivedCheques_ReceivedChequeDetails_SerNo FOREIGN KEY (SerNo) REFERENCES ReceivedCheques(SerNo))
GO
-- Cheques issued with refunds.
CREATE TABLE ChequeIssueRegister(
    IssueChequeId int NOT NULL,
    ChequeSerNo int NOT NULL,
    BankId int NULL,
    ChequeNo varchar(30) NOT NULL,
    ChequeDate smalldatetime NULL,
    IssueDate smalldatetime NULL,
    ChequeAmount decimal(18, 2) NOT NULL,
    Narration varchar(500) NULL,
    JoId int NULL,
    AccountingDate smalldatetime NULL,
    DocNo int NULL,
    GP char(1) NULL,
    CONSTRAINT PK_ChequeIssueRegister PRIMARY KEY CLUSTERED (IssueChequeId ASC))
GO
CREATE TABLE ChequeIssueRegisterDetails(
    IssueChequeId int NOT NULL,
    ChequeSerNo int NULL,
    CmpAcId int NOT NULL,
    Amount decimal(18, 2) NOT NULL,
    CONSTRAINT FK_ChequeIssueRegister_ChequeIssueRegisterDetails_IssueChequeId FOREIGN KEY (IssueChequeId) REFERENCES ChequeIssueRegister(IssueChequeId))
GO

------------------------------------------------------------------------------------------------
-- Collections
------------------------------------------------------------------------------------------------
-- PaymentMode C cash, Q cheque (SerNo), B bank, U UPI; CancelStatus 'N'/'Y'; the C* columns keep
-- a cancelled cheque.
CREATE TABLE FeesCollection(
    BillNoId int NOT NULL,
    BillNo varchar(20) NOT NULL,
    BillSerialNo int NOT NULL,
    BillDate smalldatetime NOT NULL,
    BillTime varchar(20) NOT NULL,
    MemberId int NOT NULL,
    TotalAmount decimal(18, 2) NOT NULL,
    Fine decimal(10, 2) NULL,
    Discount decimal(10, 2) NULL,
    BillAmount decimal(18, 2) NOT NULL,
    PaymentMode char(1) NOT NULL,
    AmtPaid decimal(18, 2) NULL,
    Balance decimal(18, 2) NULL,
    JoId int NULL,
    SerNo int NULL,
    Remarks varchar(500) NULL,
    CancelStatus char(1) NOT NULL,
    CreateUserId int NOT NULL,
    CreateDateTime smalldatetime NOT NULL,
    UpdateUserId int NULL,
    UpdateDateTime smalldatetime NULL,
    CancelJoId int NULL,
    CancelUserId int NULL,
    CancelDateTime smalldatetime NULL,
    CChequeNo varchar(30) NULL,
    CChequeDate smalldatetime NULL,
    CChequeBank varchar(50) NULL,
    CBankId int NULL,
    CONSTRAINT PK_FeesCollection PRIMARY KEY CLUSTERED (BillNoId ASC),
    CONSTRAINT FK_Member_FeesCollection_MemberId FOREIGN KEY (MemberId) REFERENCES Member(MemberId))
GO
CREATE TABLE FeesCollectionDet(
    BillNoId int NOT NULL,
    InstallmentId int NOT NULL,
    FeesId int NOT NULL,
    Amount decimal(18, 2) NOT NULL,
    CONSTRAINT FK_FeesCollection_FeesCollectionDet_BillNoId FOREIGN KEY (BillNoId) REFERENCES FeesCollection(BillNoId),
    CONSTRAINT FK_Installment_FeesCollectionDet_InstallmentId FOREIGN KEY (InstallmentId) REFERENCES Installment(InstallmentId),
    CONSTRAINT FK_Fees_FeesCollectionDet_FeesId FOREIGN KEY (FeesId) REFERENCES Fees(FeesId))
GO
-- Miscellaneous receipts: MemberId is NULL when only a name was typed.
CREATE TABLE MiscFeesCollection(
    BillNoId int NOT NULL,
    BillNo varchar(20) NOT NULL,
    BillSerialNo int NOT NULL,
    BillDate smalldatetime NOT NULL,
    BillTime varchar(20) NOT NULL,
    MemberId int NULL,
    Name varchar(100) NOT NULL,
    TotalAmount decimal(18, 2) NOT NULL,
    BillAmount decimal(18, 2) NOT NULL,
    PaymentMode char(1) NOT NULL,
    AmtPaid decimal(18, 2) NULL,
    Balance decimal(18, 2) NULL,
    JoId int NULL,
    SerNo int NULL,
    Remarks varchar(500) NULL,
    CancelStatus char(1) NOT NULL,
    CreateUserId int NOT NULL,
    CreateDateTime smalldatetime NOT NULL,
    UpdateUserId int NULL,
    UpdateDateTime smalldatetime NULL,
    CancelJoId int NULL,
    CancelUserId int NULL,
    CancelDateTime smalldatetime NULL,
    CChequeNo varchar(30) NULL,
    CChequeDate smalldatetime NULL,
    CChequeBank varchar(50) NULL,
    CBankId int NULL,
    CONSTRAINT PK_MiscFeesCollection PRIMARY KEY CLUSTERED (BillNoId ASC),
    CONSTRAINT FK_Member_MiscFeesCollection_MemberId FOREIGN KEY (MemberId) REFERENCES Member(MemberId))
GO
CREATE TABLE MiscFeesCollectionDet(
    BillNoId int NOT NULL,
    SlNo int NOT NULL,
    FeesId int NOT NULL,
    Amount decimal(18, 2) NOT NULL,
    CONSTRAINT FK_MiscFeesCollection_MiscFeesCollectionDet_BillNoId FOREIGN KEY (BillNoId) REFERENCES MiscFeesCollection(BillNoId),
    CONSTRAINT FK_Fees_MiscFeesCollectionDet_FeesId FOREIGN KEY (FeesId) REFERENCES Fees(FeesId))
GO

------------------------------------------------------------------------------------------------
-- Reserved rows
------------------------------------------------------------------------------------------------
INSERT INTO Alls(Id, Description) VALUES(-9999, 'All')
GO

-- Salutations 1 to 3 are for individuals; Patch adds 4 'NA' and 5 'M/S' for organisations.
INSERT INTO SalutationMaster(SalutationId, Salutation) VALUES(1, 'Mr.')
INSERT INTO SalutationMaster(SalutationId, Salutation) VALUES(2, 'Mrs.')
INSERT INTO SalutationMaster(SalutationId, Salutation) VALUES(3, 'Ms.')
GO

-- No screen keeps marital statuses, so the list is fixed here.
INSERT INTO MaritalStatusMaster(MaritalStatusId, MaritalStatus) VALUES(1, 'Single')
INSERT INTO MaritalStatusMaster(MaritalStatusId, MaritalStatus) VALUES(2, 'Married')
INSERT INTO MaritalStatusMaster(MaritalStatusId, MaritalStatus) VALUES(3, 'Widowed')
INSERT INTO MaritalStatusMaster(MaritalStatusId, MaritalStatus) VALUES(4, 'Divorced')
GO

INSERT INTO FeesCategoryMaster(FeesCategoryId, FeesCategory) VALUES(1, 'General')
GO

INSERT INTO MonthMaster(MonthId, Description) VALUES(1, 'January')
INSERT INTO MonthMaster(MonthId, Description) VALUES(2, 'February')
INSERT INTO MonthMaster(MonthId, Description) VALUES(3, 'March')
INSERT INTO MonthMaster(MonthId, Description) VALUES(4, 'April')
INSERT INTO MonthMaster(MonthId, Description) VALUES(5, 'May')
INSERT INTO MonthMaster(MonthId, Description) VALUES(6, 'June')
INSERT INTO MonthMaster(MonthId, Description) VALUES(7, 'July')
INSERT INTO MonthMaster(MonthId, Description) VALUES(8, 'August')
INSERT INTO MonthMaster(MonthId, Description) VALUES(9, 'September')
INSERT INTO MonthMaster(MonthId, Description) VALUES(10, 'October')
INSERT INTO MonthMaster(MonthId, Description) VALUES(11, 'November')
INSERT INTO MonthMaster(MonthId, Description) VALUES(12, 'December')
GO

-- The fixed accounts of mdlAccount (gCnstCashAcId = 1 ... gcnstFineAcId = 12) and the default
-- bank's account 13. AcGroupID: 2 asset, 3 liability, 4 income, 5 expense, 6 trading.
INSERT INTO Acs(AcID, Name, AcGroupID) VALUES(1, 'Cash', 2)
INSERT INTO Acs(AcID, Name, AcGroupID) VALUES(2, 'Bank Charges', 5)
INSERT INTO Acs(AcID, Name, AcGroupID) VALUES(3, 'Sales', 6)
INSERT INTO Acs(AcID, Name, AcGroupID) VALUES(4, 'Purchase', 6)
INSERT INTO Acs(AcID, Name, AcGroupID) VALUES(5, 'Purchase Return', 6)
INSERT INTO Acs(AcID, Name, AcGroupID) VALUES(6, 'Round Off', 5)
INSERT INTO Acs(AcID, Name, AcGroupID) VALUES(7, 'Discount Received', 4)
INSERT INTO Acs(AcID, Name, AcGroupID) VALUES(8, 'Discount Given', 5)
INSERT INTO Acs(AcID, Name, AcGroupID) VALUES(9, 'Parcel Charges', 5)
INSERT INTO Acs(AcID, Name, AcGroupID) VALUES(10, 'Other Charges', 5)
INSERT INTO Acs(AcID, Name, AcGroupID) VALUES(11, 'Advance Received', 3)
INSERT INTO Acs(AcID, Name, AcGroupID) VALUES(12, 'Fine', 4)
INSERT INTO Acs(AcID, Name, AcGroupID) VALUES(13, 'Bank Account', 2)
GO
INSERT INTO CompanyAcs(CmpAcID, CmpID, AcID, OpeningBalance) VALUES(1, 1, 1, 0)
INSERT INTO CompanyAcs(CmpAcID, CmpID, AcID, OpeningBalance) VALUES(2, 1, 2, 0)
INSERT INTO CompanyAcs(CmpAcID, CmpID, AcID, OpeningBalance) VALUES(3, 1, 3, 0)
INSERT INTO CompanyAcs(CmpAcID, CmpID, AcID, OpeningBalance) VALUES(4, 1, 4, 0)
INSERT INTO CompanyAcs(CmpAcID, CmpID, AcID, OpeningBalance) VALUES(5, 1, 5, 0)
INSERT INTO CompanyAcs(CmpAcID, CmpID, AcID, OpeningBalance) VALUES(6, 1, 6, 0)
INSERT INTO CompanyAcs(CmpAcID, CmpID, AcID, OpeningBalance) VALUES(7, 1, 7, 0)
INSERT INTO CompanyAcs(CmpAcID, CmpID, AcID, OpeningBalance) VALUES(8, 1, 8, 0)
INSERT INTO CompanyAcs(CmpAcID, CmpID, AcID, OpeningBalance) VALUES(9, 1, 9, 0)
INSERT INTO CompanyAcs(CmpAcID, CmpID, AcID, OpeningBalance) VALUES(10, 1, 10, 0)
INSERT INTO CompanyAcs(CmpAcID, CmpID, AcID, OpeningBalance) VALUES(11, 1, 11, 0)
INSERT INTO CompanyAcs(CmpAcID, CmpID, AcID, OpeningBalance) VALUES(12, 1, 12, 0)
INSERT INTO CompanyAcs(CmpAcID, CmpID, AcID, OpeningBalance) VALUES(13, 1, 13, 0)
GO
INSERT INTO BankMaster(BankId, BankName, cmpAcId, IsDefault) VALUES(1, 'Bank Account', 13, 1)
GO

-- Params that Patch does not insert (setParams only updates). MEMBERSHIP_SERIALNO holds the last
-- serial given; the next proposed is dbo.FN_Mmgt_GETPIECECODE of it.
INSERT INTO Params(SKey, SValue, Description, SAccess) VALUES('MEMBERSHIP_PREFIX', '', 'Membership No. Prefix', 'U')
INSERT INTO Params(SKey, SValue, Description, SAccess) VALUES('MEMBERSHIP_SERIALNO', '0', 'Last Membership Serial No.', 'U')
INSERT INTO Params(SKey, SValue, Description, SAccess) VALUES('MEMBERSHIP_SUFFIX', '', 'Membership No. Suffix', 'U')
INSERT INTO Params(SKey, SValue, Description, SAccess) VALUES('POST_CANCEL_SAME_DATE', 'False', 'Post Cancellation on Bill Date', 'P')
GO

------------------------------------------------------------------------------------------------
-- Functions and procedures
------------------------------------------------------------------------------------------------
-- The serial code after the one given, keeping its width: '41' gives '42', '0041' gives '0042',
-- an empty or NULL code gives '1'; a code that is not all digits gives NULL (nothing proposed).
CREATE FUNCTION [dbo].[FN_Mmgt_GETPIECECODE] (@PieceCode VARCHAR(20))
RETURNS VARCHAR(20)
AS
BEGIN
    DECLARE @Code VARCHAR(20)
    DECLARE @NextCode VARCHAR(20)
    SET @Code = LTRIM(RTRIM(ISNULL(@PieceCode, '')))
    IF @Code = ''
        RETURN '1'
    IF LEN(@Code) > 18 OR REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(
        @Code, '0', ''), '1', ''), '2', ''), '3', ''), '4', ''), '5', ''), '6', ''), '7', ''), '8', ''), '9', '') <> ''
        RETURN NULL
    SET @NextCode = CONVERT(VARCHAR(20), CONVERT(BIGINT, @Code) + 1)
    IF LEN(@NextCode) < LEN(@Code)
        SET @NextCode = REPLICATE('0', LEN(@Code) - LEN(@NextCode)) + @NextCode
    RETURN @NextCode
END
GO

-- What one member still owes, per installment and fee: the schedule of the member's category
-- changed by MemberFeesAddorLess (a percentage before a flat amount), plus the member's
-- MemberFeesAdditional, less what the member's non-cancelled bills paid. Fees with nothing left
-- are left out; overpaid ones come out negative. Rows come in installment order, then fee order.
-- A changed amount is rounded to two decimals. Example: 1000 scheduled, +10% gives 1100; with 800 paid, 300 remains.
CREATE PROCEDURE [dbo].[SP_FEES_MEMBERFEES]
@memberId AS INT,
@FeesCategoryId AS INT
AS
BEGIN
SELECT AmtToPay.InstallmentId, AmtToPay.InstallmentName, AmtToPay.InstOrder,
    AmtToPay.FeesId, AmtToPay.FeesName, AmtToPay.FeeOrder, AmtToPay.CmpAcId, AmtToPay.Amt AS Amount
FROM (
    SELECT Demand.InstallmentId, Installment.InstallmentName, Installment.SlNo AS InstOrder,
        Demand.FeesId, Fees.FeesName, Fees.SlNo AS FeeOrder, Fees.CmpAcId,
        Demand.Amount - ISNULL(PaidFees.PAmount, 0) AS Amt
    FROM (
        SELECT Q1.InstallmentId, Q1.FeesId, SUM(Q1.Amount) AS Amount
        FROM (
            --------FEES SCHEDULE WITH ADD OR LESS
            SELECT FeesSchedule.InstallmentId, FeesSchedule.FeesId,
                CONVERT(DECIMAL(18, 2), CASE WHEN MemberFeesAddorLess.AmountPer IS NULL THEN
                    CASE WHEN MemberFeesAddorLess.Amount IS NULL THEN FeesSchedule.Amount
                    ELSE FeesSchedule.Amount + MemberFeesAddorLess.Amount END
                ELSE FeesSchedule.Amount + (FeesSchedule.Amount * MemberFeesAddorLess.AmountPer / 100)
                END) AS Amount
            FROM FeesSchedule LEFT OUTER JOIN
                MemberFeesAddorLess ON MemberFeesAddorLess.MemberId = @memberId
                AND FeesSchedule.InstallmentId = MemberFeesAddorLess.InstallmentId
                AND FeesSchedule.FeesId = MemberFeesAddorLess.FeesId
            WHERE FeesSchedule.FeesCategoryId = @FeesCategoryId
            UNION ALL
            --------ADDITIONAL FEES OF THE MEMBER
            SELECT MemberFeesAdditional.InstallmentId, MemberFeesAdditional.FeesId, MemberFeesAdditional.Amount
            FROM MemberFeesAdditional
            WHERE MemberFeesAdditional.MemberId = @memberId
        ) AS Q1
        GROUP BY Q1.InstallmentId, Q1.FeesId
    ) AS Demand INNER JOIN
        Installment ON Demand.InstallmentId = Installment.InstallmentId INNER JOIN
        Fees ON Demand.FeesId = Fees.FeesId LEFT OUTER JOIN
        --------PAID FEES
        (SELECT FeesCollectionDet.InstallmentId, FeesCollectionDet.FeesId, SUM(FeesCollectionDet.Amount) AS PAmount
        FROM FeesCollection INNER JOIN
            FeesCollectionDet ON FeesCollection.BillNoId = FeesCollectionDet.BillNoId
        WHERE FeesCollection.MemberId = @memberId AND FeesCollection.CancelStatus = 'N'
        GROUP BY FeesCollectionDet.InstallmentId, FeesCollectionDet.FeesId) AS PaidFees
        ON Demand.InstallmentId = PaidFees.InstallmentId AND Demand.FeesId = PaidFees.FeesId
) AS AmtToPay
WHERE AmtToPay.Amt <> 0
ORDER BY AmtToPay.InstOrder, AmtToPay.InstallmentId, AmtToPay.FeeOrder, AmtToPay.FeesId
END
GO

-- One member's dues per installment and fee: Amount (the same demand as SP_FEES_MEMBERFEES),
-- Paid (non-cancelled bills) and Balance = Amount - Paid, none of them NULL. Fees already paid in
-- full stay in the list with Balance 0. Rows come in installment order, then fee order.
CREATE PROCEDURE [dbo].[SP_MEMBER_DUELIST]
@memberId AS INT,
@FeesCategoryId AS INT
AS
BEGIN
SELECT Demand.InstallmentId, Installment.InstallmentName, Fees.FeesName,
    Demand.Amount, ISNULL(PaidFees.PAmount, 0) AS Paid,
    Demand.Amount - ISNULL(PaidFees.PAmount, 0) AS Balance
FROM (
    SELECT Q1.InstallmentId, Q1.FeesId, SUM(Q1.Amount) AS Amount
    FROM (
        --------FEES SCHEDULE WITH ADD OR LESS
        SELECT FeesSchedule.InstallmentId, FeesSchedule.FeesId,
            CONVERT(DECIMAL(18, 2), CASE WHEN MemberFeesAddorLess.AmountPer IS NULL THEN
                CASE WHEN MemberFeesAddorLess.Amount IS NULL THEN FeesSchedule.Amount
                ELSE FeesSchedule.Amount + MemberFeesAddorLess.Amount END
            ELSE FeesSchedule.Amount + (FeesSchedule.Amount * MemberFeesAddorLess.AmountPer / 100)
            END) AS Amount
        FROM FeesSchedule LEFT OUTER JOIN
            MemberFeesAddorLess ON MemberFeesAddorLess.MemberId = @memberId
            AND FeesSchedule.InstallmentId = MemberFeesAddorLess.InstallmentId
            AND FeesSchedule.FeesId = MemberFeesAddorLess.FeesId
        WHERE FeesSchedule.FeesCategoryId = @FeesCategoryId
        UNION ALL
        --------ADDITIONAL FEES OF THE MEMBER
        SELECT MemberFeesAdditional.InstallmentId, MemberFeesAdditional.FeesId, MemberFeesAdditional.Amount
        FROM MemberFeesAdditional
        WHERE MemberFeesAdditional.MemberId = @memberId
    ) AS Q1
    GROUP BY Q1.InstallmentId, Q1.FeesId
) AS Demand INNER JOIN
    Installment ON Demand.InstallmentId = Installment.InstallmentId INNER JOIN
    Fees ON Demand.FeesId = Fees.FeesId LEFT OUTER JOIN
    --------PAID FEES
    (SELECT FeesCollectionDet.InstallmentId, FeesCollectionDet.FeesId, SUM(FeesCollectionDet.Amount) AS PAmount
    FROM FeesCollection INNER JOIN
        FeesCollectionDet ON FeesCollection.BillNoId = FeesCollectionDet.BillNoId
    WHERE FeesCollection.MemberId = @memberId AND FeesCollection.CancelStatus = 'N'
    GROUP BY FeesCollectionDet.InstallmentId, FeesCollectionDet.FeesId) AS PaidFees
    ON Demand.InstallmentId = PaidFees.InstallmentId AND Demand.FeesId = PaidFees.FeesId
WHERE Demand.Amount <> 0 OR PaidFees.PAmount IS NOT NULL
ORDER BY Installment.SlNo, Demand.InstallmentId, Fees.SlNo, Demand.FeesId
END
GO

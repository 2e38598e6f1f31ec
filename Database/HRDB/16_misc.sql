-- Loans (016 LoanReport, SpineHREss.EmpLoan).
CREATE TABLE LoanMast (
    LoanNo int NOT NULL PRIMARY KEY,
    emp_code int NOT NULL,
    LoanName nvarchar(50) NULL,
    LoanType nvarchar(30) NULL,
    LoanDate datetime NULL,
    LoanAmt decimal(12,2) NULL,
    BalAmt decimal(12,2) NULL,
    InstallAmt decimal(12,2) NULL,
    InterestRate decimal(5,2) NULL
)
GO
CREATE TABLE LoanLedger (
    LoanNo int NOT NULL,
    TranDate datetime NULL,
    DeductionType nvarchar(30) NULL,
    Narration nvarchar(100) NULL,
    LoanGiven decimal(12,2) NULL,
    InterestAdj decimal(12,2) NULL,
    Repaid decimal(12,2) NULL,
    Balance decimal(12,2) NULL,
    IntProvided decimal(12,2) NULL,
    ClosingBal decimal(12,2) NULL
)
GO
INSERT INTO LoanMast VALUES (501, 1001, 'Vehicle Loan', 'Interest', '2025-04-01', 60000, 50000, 5000, 7.5)
GO
INSERT INTO LoanLedger VALUES (501, '2025-04-01', 'Disbursal', 'Loan given', 60000, 0, 0, 60000, 0, 60000)
GO
INSERT INTO LoanLedger VALUES (501, '2025-05-31', 'Salary', 'May instalment', 0, 0, 5000, 55000, 0, 55000)
GO
INSERT INTO LoanLedger VALUES (501, '2025-06-30', 'Salary', 'June instalment', 0, 0, 5000, 50000, 0, 50000)
GO
-- Virtual ID card (082): company address and contact, office phone, and which items the card shows.
ALTER TABLE user_info ADD add1 nvarchar(100) NULL
GO
ALTER TABLE user_info ADD add2 nvarchar(100) NULL
GO
ALTER TABLE user_info ADD add3 nvarchar(100) NULL
GO
ALTER TABLE user_info ADD City nvarchar(50) NULL
GO
ALTER TABLE user_info ADD Pin_code nvarchar(10) NULL
GO
ALTER TABLE user_info ADD Email nvarchar(100) NULL
GO
ALTER TABLE user_info ADD Phone nvarchar(20) NULL
GO
ALTER TABLE empinfo ADD off_tel nvarchar(20) NULL
GO
UPDATE user_info SET add1 = '12 Park Street', add2 = 'Fort', add3 = '', City = 'Mumbai', Pin_code = '400001', Email = 'info@acme.example', Phone = '022-5550100'
GO
UPDATE empinfo SET off_tel = '022-5550111', sex = 'M', bloodgroup = 'B+' WHERE emp_code = 1001
GO
ALTER TABLE WebUserSetup ADD VirtualCompanyLogo char(1) NULL
GO
ALTER TABLE WebUserSetup ADD VirtualCompanyName char(1) NULL
GO
ALTER TABLE WebUserSetup ADD VirtualEmployeePhoto char(1) NULL
GO
ALTER TABLE WebUserSetup ADD VirtualEmpCodeAndName char(1) NULL
GO
ALTER TABLE WebUserSetup ADD VirtualEmployeeGender char(1) NULL
GO
ALTER TABLE WebUserSetup ADD VirtualEmployeeBloodGroup char(1) NULL
GO
ALTER TABLE WebUserSetup ADD VirtualEmployeeDepartment char(1) NULL
GO
ALTER TABLE WebUserSetup ADD VirtualEmployeeDesignation char(1) NULL
GO
ALTER TABLE WebUserSetup ADD VirtualEmployeeBranch char(1) NULL
GO
ALTER TABLE WebUserSetup ADD VirtualEmpOfficeNo char(1) NULL
GO
ALTER TABLE WebUserSetup ADD VirtualJoiningDate char(1) NULL
GO
ALTER TABLE WebUserSetup ADD VirtualCompanyAddress char(1) NULL
GO
ALTER TABLE WebUserSetup ADD VirtualCompContactNoAndEmail char(1) NULL
GO
ALTER TABLE WebUserSetup ADD GenerateQRCode char(1) NULL
GO
ALTER TABLE WebUserSetup ADD GenerateQRCodeFor nvarchar(10) NULL
GO
UPDATE WebUserSetup SET VirtualCompanyLogo = 'Y', VirtualCompanyName = 'Y', VirtualEmployeePhoto = 'Y', VirtualEmpCodeAndName = 'Y', VirtualEmployeeGender = 'Y', VirtualEmployeeBloodGroup = 'Y',
    VirtualEmployeeDepartment = 'Y', VirtualEmployeeDesignation = 'Y', VirtualEmployeeBranch = 'Y', VirtualEmpOfficeNo = 'Y', VirtualJoiningDate = 'Y', VirtualCompanyAddress = 'Y',
    VirtualCompContactNoAndEmail = 'Y', GenerateQRCode = 'Y', GenerateQRCodeFor = 'EmpCode'
GO
-- The confirmation date TeamMemberAppr (013) shows.
ALTER TABLE empinfo ADD confirmdate datetime NULL
GO

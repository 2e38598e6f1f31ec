-- Self-service documents: approver display options and levels (SpineWorkFlow.ApproverWorkFlow), the document checklist and HR letters (My Documents),
-- pay periods and CTC years of the payslip/tax/CTC PDFs under UserData (SpineHREss.Payslip), policy documents and their acceptance (Corporate Guidelines), insurance policies.
ALTER TABLE WebSetUp ADD ShowAllPrimaryAppr char(1) NULL, ShowAllSecondaryAppr char(1) NULL
GO
UPDATE WebSetUp SET ShowAllPrimaryAppr = 'Y', ShowAllSecondaryAppr = 'Y'
GO
ALTER TABLE WebUserSetup ADD UploadZipFile char(1) NULL, ShowDigiSignedForm16B char(1) NULL
GO
UPDATE WebUserSetup SET UploadZipFile = 'N', ShowDigiSignedForm16B = 'N'
GO
ALTER TABLE WorkflowEmpinfo ADD Sec_Apr_Emp_Code int NULL
GO
-- Priya Nair (HR, 1003) stands in for Anita as Ravi's secondary approver.
UPDATE WorkflowEmpinfo SET Sec_Apr_Emp_Code = 1003 WHERE emp_code = 1001 AND apr_level_id = 1
GO
CREATE TABLE WorkFlow_AprLevel (
    Apr_level_Id int NOT NULL PRIMARY KEY,
    Apr_level_Name nvarchar(50) NOT NULL
)
GO
INSERT INTO WorkFlow_AprLevel (Apr_level_Id, Apr_level_Name) VALUES (1, 'Reporting Manager'), (2, 'Head of Department')
GO
CREATE TABLE MileStoneMast (
    MM_ID int NOT NULL PRIMARY KEY,
    MM_NAME nvarchar(100) NOT NULL,
    MM_DOCFLAG char(1) NOT NULL,
    ForOnboardMand int NOT NULL
)
GO
CREATE TABLE EmpMileStone (
    emp_code int NOT NULL,
    MM_ID int NOT NULL,
    ME_DOCNAME nvarchar(200) NULL,
    ME_COMPLETED char(1) NULL,
    ApproverRemark nvarchar(200) NULL
)
GO
CREATE TABLE EmpLetters (
    emp_code int NOT NULL,
    FileName nvarchar(200) NOT NULL,
    Category nvarchar(100) NULL,
    GeneratedDT datetime NULL,
    Remark nvarchar(200) NULL,
    LetterSourceType int NOT NULL
)
GO
INSERT INTO MileStoneMast (MM_ID, MM_NAME, MM_DOCFLAG, ForOnboardMand) VALUES (1, 'PAN Card', 'Y', 1), (2, 'Passport', 'Y', 0), (3, 'Degree Certificate', 'Y', 1)
GO
-- Ravi's PAN card (UserData/EmpDoc/ACME_EMP1001_pan.pdf) is authorised; his passport (UserData/EmpDoc/ACME_EMP1001_passport.pdf) awaits HR.
INSERT INTO EmpMileStone (emp_code, MM_ID, ME_DOCNAME, ME_COMPLETED, ApproverRemark) VALUES (1001, 1, 'pan.pdf', 'Y', 'Verified'), (1001, 2, 'passport.pdf', 'N', '')
GO
INSERT INTO EmpLetters (emp_code, FileName, Category, GeneratedDT, Remark, LetterSourceType) VALUES (1001, 'Confirmation_EMP1001.pdf', 'Confirmation', '2024-04-01 10:30', 'Confirmed in service', 1)
GO
CREATE TABLE PayProcess (
    emp_code int NOT NULL,
    PayPeriod nvarchar(6) NOT NULL
)
GO
-- Payslips of April 2024 are on disk (UserData/Payslip/202404); May's were not published.
INSERT INTO PayProcess (emp_code, PayPeriod) VALUES (1001, '202404'), (1001, '202405')
GO
CREATE TABLE CTCYears (
    CtcYear int NOT NULL
)
GO
INSERT INTO CTCYears (CtcYear) VALUES (2024)
GO
CREATE TABLE PolicyDocs (
    DocId int NOT NULL PRIMARY KEY,
    DocType char(1) NOT NULL,
    DocTitle nvarchar(100) NOT NULL,
    DocUrl nvarchar(200) NULL,
    DocDesc nvarchar(500) NULL,
    IsVisible int NOT NULL,
    IsEmpAccRequire int NOT NULL
)
GO
CREATE TABLE PolicyDocAcceptance (
    DocId int NOT NULL,
    emp_code int NOT NULL,
    AcceptanceDate datetime NOT NULL
)
GO
INSERT INTO PolicyDocs (DocId, DocType, DocTitle, DocUrl, DocDesc, IsVisible, IsEmpAccRequire) VALUES
(1, 'C', 'Code of Conduct', 'CodeOfConduct.pdf', 'How we work with each other and with customers.', 1, 1),
(2, 'C', 'Travel Policy', '', 'Book trips on the travel desk: http://travel.acme.example/book?empcode', 1, 0),
(3, 'C', 'Old Leave Policy', 'OldLeavePolicy.pdf', 'Withdrawn.', 0, 0)
GO
CREATE TABLE EmpPolicy (
    emp_code int NOT NULL,
    PolicyName nvarchar(100) NOT NULL,
    PolicyNo nvarchar(50) NULL,
    PlanName nvarchar(100) NULL,
    PlanNo nvarchar(50) NULL,
    PolicyTypeName nvarchar(50) NULL,
    CoName nvarchar(100) NULL,
    ForParents char(1) NULL,
    Amount decimal(18, 2) NULL,
    PremiumAmt decimal(18, 2) NULL,
    StDate datetime NULL,
    LastDate datetime NULL,
    PremiumMonths nvarchar(50) NULL
)
GO
INSERT INTO EmpPolicy (emp_code, PolicyName, PolicyNo, PlanName, PlanNo, PolicyTypeName, CoName, ForParents, Amount, PremiumAmt, StDate, LastDate, PremiumMonths) VALUES
(1001, 'Group Mediclaim', 'GM-2024-001', 'Family Floater', 'FF-10', 'Health', 'Star Health Insurance', 'Y', 500000, 12000.5, '2024-04-01', '2025-03-31', 'April')
GO

-- The profile pages' sections (SpineHREss.EmpInfo.Call_FillPageMob; contact fields in 55_profile_lists.sql): the empinfo fields each section shows, with their captions, in order.
CREATE TABLE ProfileFieldMast (
    ModelId int NOT NULL,
    ModelName nvarchar(50) NOT NULL,
    FieldName nvarchar(50) NOT NULL,
    DisplayName nvarchar(100) NOT NULL,
    SrNo int NOT NULL
)
GO
INSERT INTO ProfileFieldMast (ModelId, ModelName, FieldName, DisplayName, SrNo) VALUES
(1, 'Employment Info', 'emp_t_code', 'Employee Code', 1),
(1, 'Employment Info', 'dept', 'Department', 2),
(1, 'Employment Info', 'br_code', 'Location', 3),
(1, 'Employment Info', 'gr_code', 'Grade', 4),
(1, 'Employment Info', 'dojoin', 'Date Joined', 5),
(4, 'Contact Info Profile', 'email', 'E-Mail', 1),
(4, 'Contact Info Profile', 'AltEmailId', 'Alt.Email', 2),
(4, 'Contact Info Profile', 'mob_tel', 'Mobile Tel No.', 3),
(4, 'Contact Info Profile', 'loc_add1', 'Local Address 1', 4),
(4, 'Contact Info Profile', 'per_add1', 'Permanent Address 1', 5),
(4, 'Contact Info Profile', 'pincode', 'Local PIN', 6),
(4, 'Contact Info Profile', 'p_pin', 'Permanent PIN', 7),
(5, 'Personal Details Profile', 'do_birth', 'Date of Birth', 1),
(5, 'Personal Details Profile', 'sex', 'Gender', 2),
(5, 'Personal Details Profile', 'marital_status', 'Marital Status', 3),
(5, 'Personal Details Profile', 'father_name', 'Father''s Name', 4),
(5, 'Personal Details Profile', 'bloodgroup', 'Blood Group', 5),
(5, 'Personal Details Profile', 'nationality', 'Nationality', 6),
(6, 'Statutory Details', 'pan_no', 'PAN Number', 1),
(6, 'Statutory Details', 'pf_empcode', 'PF Number', 2),
(6, 'Statutory Details', 'esic_empcode_t', 'ESIC Number', 3),
(10, 'Passport Details', 'passportno', 'Passport Number', 1),
(10, 'Passport Details', 'issueddate', 'Passport Issue Date', 2),
(10, 'Passport Details', 'expirydate', 'Passport Expiry Date', 3),
(10, 'Passport Details', 'issueplace', 'Place of Issue', 4),
(12, 'Driving Licenses Details', 'drvlicenseno', 'License No.', 1),
(12, 'Driving Licenses Details', 'licissuedate', 'Issue Date', 2),
(12, 'Driving Licenses Details', 'licexpdate', 'Expiry Date', 3)
GO
UPDATE empinfo SET email = 'ravi.kumar@acme.example', mob_tel = '9800010001', loc_add1 = '12 Marine Drive, Mumbai', per_add1 = '4 Temple Road, Pune', do_birth = '1994-08-15', sex = 'M', marital_status = 'U',
    father_name = 'Suresh Kumar', bloodgroup = 'B+ve', nationality = 'Indian', passportno = 'P1234567', issueddate = '2019-05-10', expirydate = '2029-05-09',
    issueplace = 'Mumbai', drvlicenseno = 'MH01 20150012345', licissuedate = '2015-03-01', licexpdate = '2035-02-28', pan_no = 'ABCPK1234F',
    pf_empcode = 'MH/BAN/12345/1001', esic_empcode_t = '3100123456' WHERE emp_code = 1001
GO
UPDATE empinfo SET do_birth = '1985-02-20', sex = 'Female', pan_no = 'BCDPS5678G' WHERE emp_code = 1002
GO
-- Bank accounts (SpineHREss.EmpPersonalDetail.CallFill_BankDetail).
CREATE TABLE EmpBankDetails (
    emp_code int NOT NULL,
    SrNo int NOT NULL,
    Bank_Name nvarchar(100) NOT NULL,
    Account_Type nvarchar(30) NULL,
    Account_No nvarchar(30) NOT NULL,
    Branch_Name nvarchar(100) NULL,
    IFSCCode nvarchar(20) NULL
)
GO
INSERT INTO EmpBankDetails (emp_code, SrNo, Bank_Name, Account_Type, Account_No, Branch_Name, IFSCCode) VALUES
(1001, 1, 'State Bank of India', 'Salary', '30012345678', 'Nariman Point', 'SBIN0000300'),
(1001, 2, 'HDFC Bank', 'Savings', '50100123456789', 'Andheri East', 'HDFC0000123'),
(1002, 1, 'ICICI Bank', 'Salary', '000401234567', 'Bandra West', 'ICIC0000004')
GO
-- Social organisations and posts held, duration in years (CallFill_Social).
CREATE TABLE EmpSocialDetails (
    emp_code int NOT NULL,
    SrNo int NOT NULL,
    Organizations nvarchar(100) NOT NULL,
    Post nvarchar(50) NULL,
    Duration decimal(5, 1) NULL
)
GO
INSERT INTO EmpSocialDetails (emp_code, SrNo, Organizations, Post, Duration) VALUES
(1001, 1, 'Rotary Club of Mumbai', 'Secretary', 2.5),
(1001, 2, 'Blood Donors Forum', 'Member', 4)
GO
-- Company assets issued to employees; RecdDT when taken back (CallFill_Assets).
CREATE TABLE EmpAssets (
    emp_code int NOT NULL,
    AssetCode nvarchar(20) NOT NULL,
    AssetCost decimal(12, 2) NULL,
    ArticleName nvarchar(100) NULL,
    AssetSrNo nvarchar(50) NULL,
    AssetDesc nvarchar(200) NULL,
    IssueDt datetime NULL,
    Remarks nvarchar(200) NULL,
    RecdDT datetime NULL
)
GO
INSERT INTO EmpAssets (emp_code, AssetCode, AssetCost, ArticleName, AssetSrNo, AssetDesc, IssueDt, Remarks, RecdDT) VALUES
(1001, 'LT-0042', 65000, 'Laptop', 'SN5CG1234XYZ', '14 inch, 16 GB', '2020-06-01', 'For field sales', NULL),
(1001, 'MB-0107', 18500.5, 'Mobile Phone', 'IMEI356789012345678', NULL, '2021-01-15', NULL, '2023-12-31')
GO
-- Visas of the employee and family members (CallFill_VisaDetailsWithEmpCode).
CREATE TABLE EmpVisaDetails (
    emp_code int NOT NULL,
    Citizenship nvarchar(50) NULL,
    IssueDt datetime NULL,
    ExpDt datetime NULL,
    Remark nvarchar(200) NULL,
    ForMem nvarchar(100) NULL
)
GO
INSERT INTO EmpVisaDetails (emp_code, Citizenship, IssueDt, ExpDt, Remark, ForMem) VALUES
(1001, 'Singapore', '2023-02-01', '2025-01-31', 'Business visit', 'Self')
GO
-- Requests to edit a profile module (1 contact, 2 personal, ...): P pending, A approved, R rejected (SpineHREss.EmpInfoEdit).
CREATE TABLE EmpInfoEditReq (
    ReqId int IDENTITY(1,1) PRIMARY KEY,
    emp_code int NOT NULL,
    ModuleId int NOT NULL,
    ReqDate datetime NOT NULL,
    ApproveFlag char(1) NOT NULL
)
GO
-- Ravi's earlier contact and personal edits, approved.
INSERT INTO EmpInfoEditReq (emp_code, ModuleId, ReqDate, ApproveFlag) VALUES (1001, 1, '2024-11-05', 'A'), (1001, 2, '2024-11-20', 'A')
GO

-- The employee's profile lists (SpineHREss.EmpPersonalDetail, EmpInfoEdit.getPrev_Exp): languages, skills, family, PF nominees, previous employers.
-- Fluency R/W/S; Competency E/V/G/B/P.
CREATE TABLE EmpLanguages (emp_code int NOT NULL, Languages nvarchar(50) NOT NULL, Fluency char(1) NULL, Competency char(1) NULL)
GO
CREATE TABLE EmpSkills (emp_code int NOT NULL, Skill nvarchar(50) NOT NULL, Experience decimal(5,2) NULL, Competency char(1) NULL)
GO
-- Family members; Aadarno in the program's reversible encoding (GlobalFunctions.EnCodePwd, key 27).
CREATE TABLE EmpFamily (emp_code int NOT NULL, mem_id int NOT NULL, MemName nvarchar(100) NOT NULL, Relation nvarchar(30) NULL, Aadarno nvarchar(50) NULL)
GO
CREATE TABLE PFNominee (emp_code int NOT NULL, NomName nvarchar(100) NOT NULL, Relation nvarchar(30) NULL, PFPerc decimal(5,2) NULL, NomType nvarchar(30) NULL, NomSubType nvarchar(30) NULL)
GO
CREATE TABLE EmpPrevExp (emp_code int NOT NULL, co_name nvarchar(100) NOT NULL, co_add1 nvarchar(100) NULL, co_add2 nvarchar(100) NULL, co_add3 nvarchar(100) NULL,
    join_dt datetime NULL, left_dt datetime NULL, desig nvarchar(50) NULL)
GO
-- The sections the employee edits through a change request (SpineHREss.EmpInfoEdit): contact (module 1), personal (2), own passport (18) and
-- driving licence (19) on empinfo (more of its fields in 01_core.sql); tax eligibility (17) here with EmpUserLogin's tax regime of the year;
-- a family member's passport and licence (Mem_id of EmpFamily) in the _Family tables.
ALTER TABLE empinfo ADD loc_add2 nvarchar(40) NULL, pincode nvarchar(6) NULL, per_add2 nvarchar(40) NULL, p_pin nvarchar(6) NULL, tel_no nvarchar(20) NULL,
    mob_tel nvarchar(20) NULL, email nvarchar(80) NULL, pan_no_new nvarchar(50) NULL, aadharno_new nvarchar(50) NULL, uanno nvarchar(20) NULL,
    KneeName nvarchar(40) NULL, PlaceOfBirth nvarchar(20) NULL, Religion nvarchar(20) NULL, AnvDt datetime NULL, Handicappe char(1) NULL, HcNature nvarchar(40) NULL,
    HcPercentage decimal(5,2) NULL, DisabilityType char(1) NULL, Emigration nvarchar(30) NULL, PassportDoc nvarchar(100) NULL,
    VehicleDet nvarchar(40) NULL, TwoWheeler char(1) NULL, FourWheeler char(1) NULL
GO
CREATE TABLE EmpFlagSett (emp_code int NOT NULL PRIMARY KEY, add80d1 tinyint NULL, add80d tinyint NULL, add80dd tinyint NULL, add80dssr tinyint NULL,
    spousesrcitizen tinyint NULL, Child int NULL, ChildInHostel int NULL)
GO
CREATE TABLE PassportDetail_Family (emp_code int NOT NULL, ForMem tinyint NOT NULL DEFAULT 1, Mem_id int NOT NULL, PassportNo nvarchar(30) NULL,
    IssuedDate datetime NULL, ExpiryDate datetime NULL, IssuePlace nvarchar(20) NULL, Emigration nvarchar(30) NULL, PassportDoc nvarchar(100) NULL)
GO
CREATE TABLE DrivingLicDetail_Family (emp_code int NOT NULL, ForMem tinyint NOT NULL DEFAULT 1, Mem_id int NOT NULL, DrvLicenseNo nvarchar(20) NULL,
    LicIssueDate datetime NULL, LicExpDate datetime NULL, VehicleDet nvarchar(40) NULL, TwoWheeler char(1) NULL, FourWheeler char(1) NULL)
GO
-- The fields of each edit module in form order (ControlName: the column).
CREATE TABLE ControlMast (Moduleid int NOT NULL, SeqNo int NOT NULL, ControlName nvarchar(50) NOT NULL, DisplayName nvarchar(100) NULL)
GO
-- The changed fields of an edit request (EmpInfoEditReq, 91_profile.sql); fldValue 'NULL' clears one.
CREATE TABLE EmpInfoEditReqDtl (ReqId int NOT NULL, ControlName nvarchar(50) NOT NULL, fldValue nvarchar(255) NULL)
GO
INSERT INTO ControlMast (Moduleid, SeqNo, ControlName, DisplayName) VALUES
(1, 1, 'loc_add1', 'Local Address 1'), (1, 2, 'loc_add2', 'Local Address 2'), (1, 3, 'pincode', 'Local PIN'), (1, 4, 'per_add1', 'Permanent Address 1'),
(1, 5, 'per_add2', 'Permanent Address 2'), (1, 6, 'p_pin', 'Permanent PIN'), (1, 7, 'tel_no', 'Residence Tel No.'), (1, 8, 'mob_tel', 'Mobile Tel No.'),
(1, 9, 'email', 'E-Mail'), (1, 10, 'AltEmailID', 'Alt.Email'), (1, 11, 'marital_status', 'Marital Status'), (1, 12, 'father_name', 'Father''s Name'),
(1, 13, 'pan_no_new', 'PAN Number'), (1, 14, 'aadharno_new', 'Aadhaar Number'), (1, 15, 'uanno', 'UAN Number'),
(2, 1, 'KneeName', 'A K A Name'), (2, 2, 'PlaceOfBirth', 'Birth Place'), (2, 3, 'Nationality', 'Nationality'), (2, 4, 'Religion', 'Religion'),
(2, 5, 'AnvDt', 'Anniversary Date'), (2, 6, 'BloodGroup', 'Blood Group'), (2, 7, 'Handicappe', 'Handicapped'), (2, 8, 'HcNature', 'Handicapped Nature'),
(2, 9, 'HcPercentage', 'Handicapped Percentage'), (2, 10, 'DisabilityType', 'Disability Type'),
(17, 1, 'add80d1', NULL), (17, 2, 'add80d', NULL), (17, 3, 'add80dd', NULL), (17, 4, 'add80dssr', NULL), (17, 5, 'spousesrcitizen', NULL),
(17, 6, 'Child', 'Children (For CED)'), (17, 7, 'ChildInHostel', 'No of child in Hostel'), (17, 8, 'Taxregime_2526', NULL),
(18, 1, 'ForMem', 'For'), (18, 2, 'Mem_id', 'Family Member'), (18, 3, 'PassportNo', 'Passport Number'), (18, 4, 'IssuedDate', 'Passport Issue Date'),
(18, 5, 'ExpiryDate', 'Passport Expiry Date'), (18, 6, 'IssuePlace', 'Place of Issue'), (18, 7, 'Emigration', 'Immigration Status'), (18, 8, 'PassportDoc', 'Passport Document'),
(19, 1, 'ForMem', 'For'), (19, 2, 'Mem_id', 'Family Member'), (19, 3, 'DrvLicenseNo', 'License No.'), (19, 4, 'LicIssueDate', 'Issue Date'),
(19, 5, 'LicExpDate', 'Expiry Date'), (19, 6, 'VehicleDet', 'Vehicle Details'), (19, 7, 'TwoWheeler', 'Two Wheeler'), (19, 8, 'FourWheeler', 'Four Wheeler')
GO
INSERT INTO EmpLanguages (emp_code, Languages, Fluency, Competency) VALUES (1001, 'English', 'W', 'E'), (1001, 'Hindi', 'S', 'V'), (1001, 'Marathi', 'R', 'G'), (1002, 'Tamil', 'S', 'B')
GO
INSERT INTO EmpSkills (emp_code, Skill, Experience, Competency) VALUES (1001, 'Negotiation', 4.5, 'V'), (1001, 'Excel & Reports', 2, 'G'), (1002, 'Coaching', 8, 'E')
GO
-- Aadhaar numbers 234567890123 and 345678901234 (encoded).
INSERT INTO EmpFamily (emp_code, mem_id, MemName, Relation, Aadarno) VALUES (1001, 1, 'Meera Kumar', 'Spouse', 'MNOPQRSTKLMN'), (1001, 2, 'Arjun Kumar', 'Son', 'NOPQRSTKLMNO')
GO
INSERT INTO PFNominee (emp_code, NomName, Relation, PFPerc, NomType, NomSubType) VALUES (1001, 'Meera Kumar', 'Spouse', 60, 'PF', 'EPF'), (1001, 'Arjun Kumar', 'Son', 40, 'PF', 'EPS')
GO
INSERT INTO EmpPrevExp (emp_code, co_name, co_add1, co_add2, co_add3, join_dt, left_dt, desig) VALUES
(1001, 'Bright Traders', '12 Market Road', 'Andheri', 'Mumbai', '2016-07-01', '2020-05-15', 'Sales Trainee'), (1001, 'Coastal Foods', NULL, 'Pune', NULL, '2014-01-10', '2016-06-20', 'Intern')
GO
-- PAN ABCDE1234F (encoded); Aadhaar and UAN not yet given.
UPDATE empinfo SET loc_add2 = 'Near Churchgate', pincode = '400020', per_add2 = 'Shivaji Nagar', p_pin = '411005', tel_no = '0221234567', mob_tel = '9800010001', email = 'ravi.kumar@acme.example',
    pan_no_new = '\]^_`LMNOa', KneeName = 'Ravi', PlaceOfBirth = 'Pune', Religion = 'Hindu', Handicappe = 'N', HcPercentage = 0,
    Emigration = 'ECNR', VehicleDet = 'Hatchback', TwoWheeler = 'Y', FourWheeler = 'Y' WHERE emp_code = 1001
GO
INSERT INTO EmpFlagSett (emp_code, add80d1, add80d, add80dd, add80dssr, spousesrcitizen, Child, ChildInHostel) VALUES (1001, 0, 0, 0, 0, 0, 1, 0)
GO
-- A mobile number has at most 10 digits; the employee chooses the tax regime.
UPDATE WebSetUp SET AllowNoOfDigitforMobile = 10, NoRestrictPanAadhar = 'N'
GO
UPDATE WebUserSetup SET EmpTaxRegime = 'Y'
GO
-- The tax regime choice is the current financial year's column (GlobalFunctions.TaxRegime_Yr, April to March): the sample's 2025-26 column is copied to it.
DECLARE @fy int = YEAR(DATEADD(month, -3, GETDATE())) % 100
DECLARE @col nvarchar(20) = 'Taxregime_' + RIGHT('0' + CAST(@fy AS varchar(2)), 2) + RIGHT('0' + CAST((@fy + 1) % 100 AS varchar(2)), 2)
IF @col <> 'Taxregime_2526'
BEGIN
    EXEC('ALTER TABLE EmpUserLogin ADD ' + @col + ' tinyint NULL')
    EXEC('UPDATE EmpUserLogin SET ' + @col + ' = Taxregime_2526')
    UPDATE ControlMast SET ControlName = @col WHERE Moduleid = 17 AND ControlName = 'Taxregime_2526'
END
GO

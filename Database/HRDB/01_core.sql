-- Core tables read at sign-in: companies, employees, passwords, web settings; one sample company.
-- Passwords are kept in the program's own reversible encoding (SpineCommon.General.EncodeData).
CREATE TABLE CompanyList (
    CompanyId int NOT NULL PRIMARY KEY,
    CompanyCode nvarchar(10) NOT NULL,
    CompanyName nvarchar(100) NOT NULL,
    DBName nvarchar(50) NOT NULL
)
GO
-- The company database's own record: names, logos, versions.
CREATE TABLE user_info (
    CompanyId int NOT NULL,
    CompanyName nvarchar(100) NULL,
    Logo1 nvarchar(255) NULL,
    Logo2 nvarchar(255) NULL,
    WebVersion nvarchar(20) NULL,
    upgradeno int NULL,
    WebLastUpdate datetime NULL,
    PayLastUpdate datetime NULL,
    da_upgradeno int NULL,
    dar_upgradeno int NULL,
    eds_upgradeno int NULL,
    DbTypeId int NULL,
    IsWebPayroll bit NULL
)
GO
CREATE TABLE empinfo (
    emp_code int NOT NULL PRIMARY KEY,
    emp_t_code nvarchar(20) NOT NULL,
    emp_name nvarchar(100) NOT NULL,
    NickName nvarchar(50) NULL,
    EmailAdd nvarchar(100) NULL,
    AltEmailId nvarchar(100) NULL,
    Mobile nvarchar(20) NULL,
    gr_code nvarchar(10) NULL,
    br_code nvarchar(10) NULL,
    dept nvarchar(50) NULL,
    divisionid int NULL,
    Unitid int NULL,
    Categoryid int NULL,
    Groupid int NULL,
    designame nvarchar(50) NULL,
    dojoin datetime NULL,
    resigndate datetime NULL,
    apr_emp_code int NULL,
    webflag tinyint NULL,
    MobiFlag tinyint NULL,
    WebUserGroupIds nvarchar(50) NULL,
    NewEmployee bit NULL,
    MarkWebAtten tinyint NULL,
    IsMobileMarkInOut tinyint NULL,
    photo nvarchar(255) NULL,
    -- Profile fields (SpineHREss.EmpInfo.Call_FillPageMob, ProfileFieldMast in 91_profile.sql).
    loc_add1 nvarchar(100) NULL,
    per_add1 nvarchar(100) NULL,
    do_birth datetime NULL,
    sex nvarchar(10) NULL,
    marital_status nvarchar(20) NULL,
    father_name nvarchar(100) NULL,
    bloodgroup nvarchar(10) NULL,
    nationality nvarchar(50) NULL,
    passportno nvarchar(20) NULL,
    issueddate datetime NULL,
    expirydate datetime NULL,
    issueplace nvarchar(50) NULL,
    drvlicenseno nvarchar(30) NULL,
    licissuedate datetime NULL,
    licexpdate datetime NULL,
    pan_no nvarchar(20) NULL,
    pf_empcode nvarchar(30) NULL,
    esic_empcode_t nvarchar(30) NULL
)
GO
-- Sign-in of each employee: password, first-login flag, last change, current session.
CREATE TABLE EmpUserLogin (
    emp_code int NOT NULL PRIMARY KEY,
    UserPwd nvarchar(200) NULL,
    FirstLogin tinyint NULL,
    LastPwdDate datetime NULL,
    SessionId nvarchar(100) NULL,
    Taxregime_2526 tinyint NULL
)
GO
CREATE TABLE PasswordHistory (
    emp_code int NOT NULL,
    UserPwd nvarchar(200) NOT NULL,
    ChangeDate datetime NOT NULL
)
GO
CREATE TABLE PasswordPolicy (
    SetPassLength tinyint NULL,
    PassLengthFrom int NULL,
    PassLengthTo int NULL,
    PassExpiryDays int NULL,
    PastPasswordCount int NULL,
    SendNumericPwdToUser char(1) NULL,
    ResetPwdOnOTPBased char(1) NULL
)
GO
-- Roles' data rights: RightType 'A' allow / 'R' restrict, Field GR BR DEPT DIV GRP UNIT CAT, a value each row.
CREATE TABLE EmpRoleRights (
    emp_code int NOT NULL,
    RightType char(1) NOT NULL,
    Field nvarchar(10) NOT NULL,
    FieldValue nvarchar(50) NOT NULL
)
GO
-- One-time passwords of two-step sign-in.
CREATE TABLE AltLoginInfo (
    Id int IDENTITY(1,1) PRIMARY KEY,
    emp_code int NOT NULL,
    OTPKey nvarchar(50) NULL,
    MobileNo nvarchar(20) NULL,
    Email nvarchar(100) NULL,
    IPAdd nvarchar(50) NULL,
    IsCompleted int NOT NULL,
    Entries int NOT NULL,
    CreatedOn datetime NOT NULL
)
GO
-- Site-wide web settings (admin database).
CREATE TABLE WebSetUp (
    ApplicationTheme int NULL,
    ShowCompanyCodeList char(1) NULL,
    WebLoginTitle nvarchar(100) NULL,
    MobileLogo nvarchar(255) NULL,
    SetOTPAuthentication char(1) NULL,
    OTPEmail char(1) NULL,
    OTPMobile char(1) NULL,
    OTPEmailOption nvarchar(20) NULL,
    OTPMaxEntries int NULL,
    OTPTimeLimit int NULL,
    SMSForForgotPassword char(1) NULL,
    ShowMoodMeter char(1) NULL,
    AllowNoOfDigitforMobile int NULL,
    NoRestrictPanAadhar char(1) NULL
)
GO
CREATE TABLE RemovedKeys (
    ModuleKey nvarchar(200) NOT NULL
)
GO
-- The company's web user settings (mail, SMS, uploads, mobile).
CREATE TABLE WebUserSetup (
    MailUrl nvarchar(200) NULL,
    AdminEmailAdd nvarchar(100) NULL,
    SMSUrl nvarchar(255) NULL,
    SMSSender nvarchar(50) NULL,
    SMSUserId nvarchar(50) NULL,
    SMSPassword nvarchar(50) NULL,
    ClientLogo nvarchar(255) NULL,
    AllowUploadingFileUpToX int NULL,
    HideChangePasswordOption char(1) NULL,
    DoNotAllowToModifyCCAndUN char(1) NULL,
    MobDocPath nvarchar(255) NULL,
    AllowMarkInEmp char(1) NULL,
    AllowMarkOutEmp char(1) NULL,
    AllowMarkInMng char(1) NULL,
    AllowMarkOutMng char(1) NULL,
    AllowMarkInHr char(1) NULL,
    AllowMarkOutHr char(1) NULL,
    AllowEmpFenceNew char(1) NULL,
    NoConMarkInOut char(1) NULL,
    ShowFenceFor nvarchar(10) NULL,
    NomenclatureOT nvarchar(20) NULL,
    CheckUserGrade char(1) NULL,
    CheckUserBranch char(1) NULL,
    CheckUserEmpinfo char(1) NULL,
    EmpTaxRegime char(1) NULL,
    -- Leave settings (Y/N unless said): the approver may change the category, approve without one, must give a remark; DP in the muster stops approval;
    -- balance not shown on approving; virtual PL balance and its monthly increment variable; SL half mode (1), leave descriptions, user leave type names.
    HODCanChangeLeavecategory char(1) NULL,
    AppWithoutLeaveCategory char(1) NULL,
    ApprReasonForApproveOrReject char(1) NULL,
    RestrictleavemusterasmarkDP char(1) NULL,
    DontShowLeaveOnApproving char(1) NULL,
    ShowVirtualBalforPL char(1) NULL,
    MonthlyIncrVarforVirtualBal nvarchar(20) NULL,
    SLHalfMode char(1) NULL,
    ShowLeaveDesc char(1) NULL,
    ShowUserLeaveTypeInRegister char(1) NULL,
    -- Leave cancellation: auto-approve future ones (Y), OD only full days (Y), leaves (codes) without half days and for which half (B both), none in a processed salary month (Y).
    LeaveCancelAutoApprove char(1) NULL,
    RestrictODforHalfDay char(1) NULL,
    DisableHalfDayLeave nvarchar(50) NULL,
    DisableforTypeHalfDayLeave char(1) NULL,
    RestrictLeaveCnclForProcMnth char(1) NULL,
    -- Leave application (HRUserSetup.PayslipUserSetUp, EmpLeaveApp.aspx): substitute as first approver (per type IsSlv.. Y, Slv..Days), CO adjustment days, SL attachment days, notes.
    IsSlvPL char(1) NULL, IsSlvCl char(1) NULL, IsSlvSL char(1) NULL, IsSlvOl char(1) NULL, IsSlvLwp char(1) NULL, IsSlvCo char(1) NULL,
    IsSlvL1 char(1) NULL, IsSlvL2 char(1) NULL, IsSlvL3 char(1) NULL, IsSlvL4 char(1) NULL, IsSlvL5 char(1) NULL,
    SlvPLDays int NULL, SlvClDays int NULL, SlvSlDays int NULL, SlvOlDays int NULL, SlvLwpDays int NULL, SlvCoDays int NULL,
    SlvL1Days int NULL, SlvL2Days int NULL, SlvL3Days int NULL, SlvL4Days int NULL, SlvL5Days int NULL, SlvRestrictPastDays char(1) NULL,
    COAdjDays int NULL, SLAttachmentReqDays int NULL, RestrictLWP char(1) NULL, TeamMemberAsFirstLeaveAppr char(1) NULL, RestrictedMonthsForLeave nvarchar(40) NULL,
    HideLeaveBalance char(1) NULL, ShowApprLvCountMob char(1) NULL, InstanceCountonAttenPrd char(1) NULL,
    LeaveNote nvarchar(1000) NULL, ODNote nvarchar(1000) NULL, COPlusNote nvarchar(1000) NULL, COPlusHalfDay int NULL, strCOPlusAppType nvarchar(10) NULL
)
GO
CREATE TABLE AuthenticationConfig (
    GoogleClientId nvarchar(200) NULL,
    GoogleClientSecret nvarchar(200) NULL,
    GoogleRedirectUrlForMobile nvarchar(255) NULL,
    AzureADTenantId nvarchar(200) NULL,
    AzureADClientId nvarchar(200) NULL,
    AzureADClientSecret nvarchar(200) NULL,
    AzureADRedirectUrlForMobile nvarchar(255) NULL,
    AzureADRedirectLogoutUrlForMobile nvarchar(255) NULL
)
GO
CREATE TABLE MobileStdSetting (
    LocationKeyVendor nvarchar(50) NULL,
    GeoAPI nvarchar(200) NULL,
    LastModifiedDate datetime NULL
)
GO
CREATE TABLE ESSDataFilter (
    LeaveMnthYear int NULL
)
GO
-- Sign-in and page statistics.
CREATE TABLE WebStats (
    emp_code int NOT NULL,
    PageName nvarchar(100) NULL,
    ActionName nvarchar(50) NULL,
    Remark nvarchar(255) NULL,
    StatDate datetime NOT NULL
)
GO
-- Approval links sent by e-mail: Id is the emid of the link.
CREATE TABLE EmailApproveLog (
    Id int NOT NULL PRIMARY KEY,
    AppId int NOT NULL,
    WorkModule_id int NOT NULL,
    AprEmp_code int NOT NULL,
    IsClosed tinyint NOT NULL
)
GO
INSERT INTO CompanyList (CompanyId, CompanyCode, CompanyName, DBName) VALUES (1, 'ACME', 'Acme Industries Ltd', 'HRDB')
GO
-- The web version before 6.0.9: the first sign-in upgrades it.
INSERT INTO user_info (CompanyId, CompanyName, Logo1, Logo2, WebVersion, upgradeno, WebLastUpdate, PayLastUpdate, da_upgradeno, dar_upgradeno, eds_upgradeno, DbTypeId, IsWebPayroll)
VALUES (1, 'Acme Industries Ltd', 'logo1.png', 'logo1.png', '6.0.8', 6802, '2024-04-01', '2024-04-01', 6400, 6400, 6400, 1, 0)
GO
INSERT INTO empinfo (emp_code, emp_t_code, emp_name, NickName, EmailAdd, AltEmailId, Mobile, gr_code, br_code, dept, divisionid, Unitid, Categoryid, Groupid, designame, dojoin, resigndate, apr_emp_code, webflag, MobiFlag, WebUserGroupIds, NewEmployee, MarkWebAtten, IsMobileMarkInOut, photo)
VALUES (1001, 'EMP1001', 'Ravi Kumar', 'Ravi', 'ravi.kumar@acme.example', 'ravi@home.example', '9800010001', 'G1', 'MUM', 'Sales', 1, 1, 1, 1, 'Sales Executive', '2020-06-01', NULL, 1002, 1, 1, '1', 0, 1, 0, NULL)
GO
INSERT INTO empinfo (emp_code, emp_t_code, emp_name, NickName, EmailAdd, AltEmailId, Mobile, gr_code, br_code, dept, divisionid, Unitid, Categoryid, Groupid, designame, dojoin, resigndate, apr_emp_code, webflag, MobiFlag, WebUserGroupIds, NewEmployee, MarkWebAtten, IsMobileMarkInOut, photo)
VALUES (1002, 'MGR1002', 'Anita Sharma', 'Anita', 'anita.sharma@acme.example', NULL, '9800010002', 'G2', 'MUM', 'Sales', 1, 1, 1, 1, 'Sales Manager', '2015-01-05', NULL, 1003, 1, 1, '1', 0, 1, 0, NULL)
GO
INSERT INTO empinfo (emp_code, emp_t_code, emp_name, NickName, EmailAdd, AltEmailId, Mobile, gr_code, br_code, dept, divisionid, Unitid, Categoryid, Groupid, designame, dojoin, resigndate, apr_emp_code, webflag, MobiFlag, WebUserGroupIds, NewEmployee, MarkWebAtten, IsMobileMarkInOut, photo)
VALUES (1003, 'HR1003', 'Priya Nair', 'Priya', 'priya.nair@acme.example', NULL, '9800010003', 'G2', 'MUM', 'Human Resources', 1, 1, 1, 1, 'HR Manager', '2012-03-15', NULL, NULL, 1, 1, '1,2,3', 0, 1, 0, NULL)
GO
-- Password of all three: Pass@123 (EncodeData form).
INSERT INTO EmpUserLogin (emp_code, UserPwd, FirstLogin, LastPwdDate, SessionId, Taxregime_2526) VALUES (1001, 'UGFzc0AxMjM', 0, DATEADD(day, -60, CONVERT(date, GETDATE())), NULL, 1)
GO
INSERT INTO EmpUserLogin (emp_code, UserPwd, FirstLogin, LastPwdDate, SessionId, Taxregime_2526) VALUES (1002, 'UGFzc0AxMjM', 0, DATEADD(day, -60, CONVERT(date, GETDATE())), NULL, 1)
GO
INSERT INTO EmpUserLogin (emp_code, UserPwd, FirstLogin, LastPwdDate, SessionId, Taxregime_2526) VALUES (1003, 'UGFzc0AxMjM', 0, DATEADD(day, -60, CONVERT(date, GETDATE())), NULL, 1)
GO
INSERT INTO PasswordPolicy (SetPassLength, PassLengthFrom, PassLengthTo, PassExpiryDays, PastPasswordCount, SendNumericPwdToUser, ResetPwdOnOTPBased) VALUES (1, 8, 20, 3650, 3, 'N', 'N')
GO
INSERT INTO WebSetUp (ApplicationTheme, ShowCompanyCodeList, WebLoginTitle, MobileLogo, SetOTPAuthentication, OTPEmail, OTPMobile, OTPEmailOption, OTPMaxEntries, OTPTimeLimit, SMSForForgotPassword)
VALUES (1, 'Y', 'Acme HR Login', 'CompanyLogo\logo1.png', 'N', 'Y', 'N', 'email', 3, 10, 'Y')
GO
INSERT INTO WebUserSetup (MailUrl, AdminEmailAdd, SMSUrl, SMSSender, SMSUserId, SMSPassword, ClientLogo, AllowUploadingFileUpToX, HideChangePasswordOption, DoNotAllowToModifyCCAndUN, MobDocPath, AllowMarkInEmp, AllowMarkOutEmp, AllowMarkInMng, AllowMarkOutMng, AllowMarkInHr, AllowMarkOutHr, AllowEmpFenceNew, NoConMarkInOut, ShowFenceFor, NomenclatureOT, CheckUserGrade, CheckUserBranch, CheckUserEmpinfo)
VALUES ('http://127.0.0.1:@HTTP_PORT@/', 'hr@acme.example', 'http://127.0.0.1:@SMS_PORT@/sms', 'ACMEHR', 'acme', 'smspass', 'CompanyLogo\logo1.png', 2, 'N', 'N', 'UserData', 'Y', 'Y', 'Y', 'Y', 'Y', 'Y', 'Y', 'Y', 'All', 'OT', 'N', 'N', 'N')
GO
INSERT INTO AuthenticationConfig (GoogleClientId, GoogleClientSecret, GoogleRedirectUrlForMobile, AzureADTenantId, AzureADClientId, AzureADClientSecret, AzureADRedirectUrlForMobile, AzureADRedirectLogoutUrlForMobile)
VALUES ('', '', '', '', '', '', '', '')
GO
INSERT INTO ESSDataFilter (LeaveMnthYear) VALUES (0)
GO
INSERT INTO EmailApproveLog (Id, AppId, WorkModule_id, AprEmp_code, IsClosed) VALUES (1, 1, 1, 1002, 0)
GO
-- Web audit log (settings changes, upgrades).
CREATE TABLE UserWebLog (
    LogDesc nvarchar(500) NULL,
    TopMenuName nvarchar(100) NULL,
    ModuleName nvarchar(100) NULL,
    Emp_code int NULL,
    UserType int NULL,
    LogDate datetime NULL,
    ActionId int NULL,
    UserIP nvarchar(50) NULL
)
GO

-- Time sheets (SpineAttendance.TimeSheet; Atten/AddTimeSheet.aspx, AddTimeSheetDailyDetails.aspx, TimeSheetDailyDetailsList.aspx).
-- Settings (HRUserSetup.PayslipUserSetUp.GetTimeSheetSett): Y/N switches and the captions of the project and its group accounts.
CREATE TABLE TimeSheetSetup (
    TimesheetAutoApprove char(1) NULL, TSGrpCaption nvarchar(30) NULL, TSShowEffectiveDate char(1) NULL, TSShowFrmTimeToTime char(1) NULL, ShowDetailView char(1) NULL,
    ValidTimeTS char(1) NULL, ShowActiveProject char(1) NULL, TSSysTimeForFilling char(1) NULL, DayTypeWorking char(1) NULL, TSMandatoryRemark char(1) NULL,
    TSGrpAcc1Caption nvarchar(30) NULL, TSGrpAcc2Caption nvarchar(30) NULL, TSGrpAcc3Caption nvarchar(30) NULL, TSGrpAcc4Caption nvarchar(30) NULL, TSGrpAcc5Caption nvarchar(30) NULL
)
GO
INSERT INTO TimeSheetSetup VALUES ('N', 'Project', 'N', 'Y', 'Y', 'N', 'Y', 'N', 'N', 'N', 'Client', 'Phase', 'Task', 'Area', 'Item')
GO
-- The weeks (IsActive 2: deactivated).
CREATE TABLE TimeSheetDef (Sheet_id int NOT NULL PRIMARY KEY, SheetDesc nvarchar(50) NOT NULL, FromDt datetime NOT NULL, ToDt datetime NOT NULL, IsActive int NOT NULL)
GO
-- An employee's sheet of a week: AppStatus I in process, A approved; SubmitToHOD1 1 once submitted to the approvers.
CREATE TABLE TimeSheetMast (
    SheetMastId int NOT NULL PRIMARY KEY, Sheet_id int NOT NULL, emp_code int NOT NULL, FromDt datetime NOT NULL, ToDt datetime NOT NULL, AppDate datetime NULL, AppTime datetime NULL,
    AppStatus char(1) NOT NULL, IsEditable int NOT NULL, Remark nvarchar(100) NULL, SubmitToHOD1 int NOT NULL
)
GO
-- The daily entries of a sheet.
CREATE TABLE TimeSheetMastList (
    SrNo int NOT NULL PRIMARY KEY, SheetMastId int NOT NULL, emp_code int NOT NULL, ProjId int NOT NULL, EffectiveDt datetime NOT NULL, ActualDt datetime NOT NULL,
    FromTime datetime NULL, ToTime datetime NULL, workHrs decimal(6, 2) NOT NULL, TSRemark nvarchar(100) NULL, Invoiceable tinyint NOT NULL, ItemVal decimal(14, 2) NULL
)
GO
-- Projects (of a department, DeptId 0 for all) with their five group accounts, the group accounts' remarks, the projects each employee books on.
CREATE TABLE ProjectMaster (
    MasterId int NOT NULL PRIMARY KEY, MasterName nvarchar(100) NOT NULL, DeptId int NULL, IsActive char(1) NOT NULL,
    GroupAccNo1 nvarchar(30) NULL, GroupAccNo2 nvarchar(30) NULL, GroupAccNo3 nvarchar(30) NULL, GroupAccNo4 nvarchar(30) NULL, GroupAccNo5 nvarchar(30) NULL
)
GO
CREATE TABLE GroupAccMaster (GroupNo int NOT NULL, GroupAccNo nvarchar(30) NOT NULL, Remark nvarchar(100) NULL)
GO
CREATE TABLE TSEmpProject (emp_code int NOT NULL, MasterId int NOT NULL)
GO
CREATE TABLE DeptMaster (DeptId int NOT NULL PRIMARY KEY, DeptName nvarchar(50) NOT NULL)
GO
-- Sub groups of the employee groups (SpinePayMaster.EmpGroup).
CREATE TABLE EmpSubGroup (GroupId int NOT NULL, SubGroupName nvarchar(50) NOT NULL)
GO
INSERT INTO DeptMaster VALUES (1, 'Projects')
GO
INSERT INTO ProjectMaster VALUES (8101, 'Website Redesign', 1, 'Y', 'ACME', 'Build', NULL, NULL, NULL), (8102, 'Mobile App', 0, 'Y', 'ACME', 'Design', NULL, NULL, NULL),
    (8103, 'Data Migration', 0, 'N', 'GLOBEX', 'Build', NULL, NULL, NULL), (8104, 'Internal Tools', 2, 'Y', 'GLOBEX', 'Support', NULL, NULL, NULL)
GO
INSERT INTO GroupAccMaster VALUES (1, 'ACME', 'Acme Corp'), (1, 'GLOBEX', 'Globex Ltd'), (2, 'Build', 'Build phase'), (2, 'Design', 'Design phase'), (2, 'Support', 'Support desk')
GO
-- Neha Joshi (1081) books time on the projects; Arjun Mehta (1082) approves her time sheets (module 12).
INSERT INTO empinfo (emp_code, emp_t_code, emp_name, gr_code, br_code, dept, designame, dojoin, apr_emp_code, webflag, MobiFlag, WebUserGroupIds, EmailAdd)
VALUES (1081, 'EMP1081', 'Neha Joshi', 'G1', 'MUM', 'Projects', 'Consultant', '2021-04-01', 1082, 1, 1, '1', NULL),
    (1082, 'MGR1082', 'Arjun Mehta', 'G2', 'MUM', 'Projects', 'Project Manager', '2015-06-15', NULL, 1, 1, '1', 'arjun.mehta@acme.example')
GO
INSERT INTO TSEmpProject VALUES (1081, 8101), (1081, 8102), (1081, 8103), (1081, 8104)
GO
INSERT INTO WorkFlow_Module (WorkModule_ID, ModuleID, WorkModule_Name) VALUES (12, 'TIMESHEET', 'Time Sheet')
GO
INSERT INTO WorkFlow_Rule (WorkModule_ID, w_Stage, Apr_level_Id) VALUES (12, 1, 1)
GO
INSERT INTO WorkflowEmpinfo (emp_code, apr_level_id, Apr_Emp_Code) VALUES (1081, 1, 1082)
GO
-- Four weeks: two past, this one, a deactivated next one.
INSERT INTO TimeSheetDef VALUES (811, 'Week 1', DATEADD(day, -14, CONVERT(date, GETDATE())), DATEADD(day, -8, CONVERT(date, GETDATE())), 1),
    (812, 'Week 2', DATEADD(day, -7, CONVERT(date, GETDATE())), DATEADD(day, -1, CONVERT(date, GETDATE())), 1),
    (813, 'Week 3', CONVERT(date, GETDATE()), DATEADD(day, 6, CONVERT(date, GETDATE())), 1),
    (814, 'Week 4', DATEADD(day, 7, CONVERT(date, GETDATE())), DATEADD(day, 13, CONVERT(date, GETDATE())), 2)
GO
-- Neha's sheets of week 1 (six entries, 8.5 hours on its first day) and week 2 (none yet).
INSERT INTO TimeSheetMast VALUES (8101, 811, 1081, DATEADD(day, -14, CONVERT(date, GETDATE())), DATEADD(day, -8, CONVERT(date, GETDATE())), DATEADD(day, -14, CONVERT(date, GETDATE())), NULL, 'I', 1, '', 0),
    (8102, 812, 1081, DATEADD(day, -7, CONVERT(date, GETDATE())), DATEADD(day, -1, CONVERT(date, GETDATE())), DATEADD(day, -7, CONVERT(date, GETDATE())), NULL, 'I', 1, '', 0)
GO
INSERT INTO TimeSheetMastList VALUES
    (1, 8101, 1081, 8101, DATEADD(day, -14, CONVERT(date, GETDATE())), DATEADD(day, -14, CONVERT(date, GETDATE())), DATEADD(minute, 540, CAST(DATEADD(day, -14, CONVERT(date, GETDATE())) AS datetime)), DATEADD(minute, 780, CAST(DATEADD(day, -14, CONVERT(date, GETDATE())) AS datetime)), 4, 'Wireframes', 1, 0),
    (2, 8101, 1081, 8102, DATEADD(day, -14, CONVERT(date, GETDATE())), DATEADD(day, -14, CONVERT(date, GETDATE())), DATEADD(minute, 840, CAST(DATEADD(day, -14, CONVERT(date, GETDATE())) AS datetime)), DATEADD(minute, 1110, CAST(DATEADD(day, -14, CONVERT(date, GETDATE())) AS datetime)), 4.5, 'App screens', 0, 0),
    (3, 8101, 1081, 8101, DATEADD(day, -13, CONVERT(date, GETDATE())), DATEADD(day, -13, CONVERT(date, GETDATE())), DATEADD(minute, 540, CAST(DATEADD(day, -13, CONVERT(date, GETDATE())) AS datetime)), DATEADD(minute, 1020, CAST(DATEADD(day, -13, CONVERT(date, GETDATE())) AS datetime)), 8, 'Home page build', 1, 0),
    (4, 8101, 1081, 8104, DATEADD(day, -12, CONVERT(date, GETDATE())), DATEADD(day, -12, CONVERT(date, GETDATE())), DATEADD(minute, 600, CAST(DATEADD(day, -12, CONVERT(date, GETDATE())) AS datetime)), DATEADD(minute, 720, CAST(DATEADD(day, -12, CONVERT(date, GETDATE())) AS datetime)), 2, 'Tooling fixes', 0, 0),
    (5, 8101, 1081, 8102, DATEADD(day, -12, CONVERT(date, GETDATE())), DATEADD(day, -12, CONVERT(date, GETDATE())), DATEADD(minute, 780, CAST(DATEADD(day, -12, CONVERT(date, GETDATE())) AS datetime)), DATEADD(minute, 1080, CAST(DATEADD(day, -12, CONVERT(date, GETDATE())) AS datetime)), 5, 'Login flow', 1, 0),
    (6, 8101, 1081, 8101, DATEADD(day, -11, CONVERT(date, GETDATE())), DATEADD(day, -11, CONVERT(date, GETDATE())), DATEADD(minute, 540, CAST(DATEADD(day, -11, CONVERT(date, GETDATE())) AS datetime)), DATEADD(minute, 960, CAST(DATEADD(day, -11, CONVERT(date, GETDATE())) AS datetime)), 7, 'Checkout page', 1, 0)
GO
-- Neha's punches on week 1's first day: 8 hours attended.
INSERT INTO SwipeData (emp_code, Dt, Entry_Time, In_Out)
VALUES (1081, DATEADD(day, -14, CONVERT(date, GETDATE())), DATEADD(minute, 540, CAST(DATEADD(day, -14, CONVERT(date, GETDATE())) AS datetime)), 'In'),
    (1081, DATEADD(day, -14, CONVERT(date, GETDATE())), DATEADD(minute, 1020, CAST(DATEADD(day, -14, CONVERT(date, GETDATE())) AS datetime)), 'Out')
GO

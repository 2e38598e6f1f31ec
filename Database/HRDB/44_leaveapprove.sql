-- Attendance types (SpineAttendance.DailyAttendance): the program's type, the company's name of it, its description, whether it is a leave, order, colour;
-- the lists read the description at column 3 and the colour at column 6.
CREATE TABLE AttenTypeMaster (
    TypeId int NOT NULL PRIMARY KEY,
    SpineType nvarchar(5) NOT NULL,
    UserAttenType nvarchar(20) NOT NULL,
    TypeDesc nvarchar(50) NULL,
    IsLeave bit NOT NULL,
    DisplayOrder int NOT NULL,
    ColorName nvarchar(20) NULL
)
GO
INSERT INTO AttenTypeMaster VALUES (1, 'P', 'P', 'Present', 0, 1, 'Green'), (2, 'A', 'A', 'Absent', 0, 2, 'Red'), (3, 'DP', 'DP', 'Deputation', 0, 3, 'Gray'),
    (4, 'PL', 'EL', 'Earned Leave', 1, 4, 'Blue'), (5, 'CL', 'CL', 'Casual Leave', 1, 5, 'Teal'), (6, 'SL', 'SL', 'Sick Leave', 1, 6, 'Orange'),
    (7, 'OL', 'OL', 'Optional Leave', 1, 7, 'Purple'), (8, 'CO-', 'CO', 'Comp. Off Taken', 1, 8, 'Brown'), (9, 'CO+', 'COE', 'Comp. Off Earned', 1, 9, 'Olive'),
    (10, 'LWP', 'LWP', 'Leave Without Pay', 1, 10, 'Maroon'), (11, 'L1', 'ML', 'Marriage Leave', 1, 11, 'Navy'), (12, 'L2', 'BL', 'Bereavement Leave', 1, 12, 'Black'),
    (13, 'L3', 'L3', 'Leave 3', 1, 13, 'Black'), (14, 'L4', 'L4', 'Leave 4', 1, 14, 'Black'), (15, 'L5', 'L5', 'Leave 5', 1, 15, 'Black')
GO
-- Leave categories (GetLeaveReasonsList): Type L leave, O OD, C CO+.
ALTER TABLE LeaveReasons ADD Type char(1) NULL
GO
INSERT INTO LeaveReasons (ReasonId, Remark, Type) VALUES (2, 'Family function', 'L'), (3, 'Medical', 'L'), (4, 'Travel', 'L'),
    (3601, 'Customer site', 'O'), (3602, 'Holiday duty', 'C')
GO
-- Leave rules of a grade (HRUserSetup.WebSetUp.FillLeaveSetting): its leave calendar and the types open on the web (1).
CREATE TABLE Leave_Info (
    gr_code nvarchar(10) NOT NULL PRIMARY KEY,
    CalNo int NOT NULL,
    Web_PL int NOT NULL, Web_CL int NOT NULL, Web_SL int NOT NULL, Web_OL int NOT NULL, Web_CO int NOT NULL,
    Web_L1 int NOT NULL, Web_L2 int NOT NULL, Web_L3 int NOT NULL, Web_L4 int NOT NULL, Web_L5 int NOT NULL
)
GO
INSERT INTO Leave_Info VALUES ('G1', 1, 1, 1, 1, 0, 1, 0, 0, 0, 0, 0), ('G2', 1, 1, 1, 1, 1, 1, 0, 0, 0, 0, 0)
GO
-- Leave periods of a calendar (yyyyMM from and to): the current one, from the month six months back to the month five months on, and the one before it.
CREATE TABLE LeavePeriod (
    CalNo int NOT NULL,
    year1 int NOT NULL,
    year2 int NOT NULL
)
GO
INSERT INTO LeavePeriod VALUES (1, YEAR(DATEADD(month, -18, GETDATE())) * 100 + MONTH(DATEADD(month, -18, GETDATE())), YEAR(DATEADD(month, -7, GETDATE())) * 100 + MONTH(DATEADD(month, -7, GETDATE()))),
    (1, YEAR(DATEADD(month, -6, GETDATE())) * 100 + MONTH(DATEADD(month, -6, GETDATE())), YEAR(DATEADD(month, 5, GETDATE())) * 100 + MONTH(DATEADD(month, 5, GETDATE())))
GO
-- Opening balance of a leave type for a period (year1); CO holds CO+ earned less CO- taken.
CREATE TABLE LeaveOpening (
    emp_code int NOT NULL,
    year1 int NOT NULL,
    LeaveType nvarchar(5) NOT NULL,
    OpeningBal decimal(6, 2) NOT NULL
)
GO
-- The processed attendance: a day's type and its days (0.5 for a half day).
CREATE TABLE Muster (
    emp_code int NOT NULL,
    dt datetime NOT NULL,
    AttenType nvarchar(5) NOT NULL,
    Days decimal(3, 1) NOT NULL,
    Remark nvarchar(100) NULL
)
GO
-- Leave adjustments (A) and encashments (E) by HR: positive days are deducted, negative ones credited.
CREATE TABLE LeaveAdjustment (
    emp_code int NOT NULL,
    dt datetime NOT NULL,
    LeaveType nvarchar(5) NOT NULL,
    AdjType char(1) NOT NULL,
    Days decimal(5, 2) NOT NULL,
    Remark nvarchar(100) NULL
)
GO
-- Ravi Kumar's (1001) balances this period: PL 12 opening, 2 days taken, 1 encashed; CL 6 opening, half a day taken; SL 5; CO 1 opening, one day earned.
-- The muster's days hang on the Sunday three weeks back (T-27..T-21; DATEPART weekday 1 is Sunday), clear of his other days: the CO+ on that Sunday,
-- PL on the Monday and Tuesday, half a CL on the Thursday; the encashment a week after.
INSERT INTO LeaveOpening VALUES (1001, YEAR(DATEADD(month, -6, GETDATE())) * 100 + MONTH(DATEADD(month, -6, GETDATE())), 'PL', 12),
    (1001, YEAR(DATEADD(month, -6, GETDATE())) * 100 + MONTH(DATEADD(month, -6, GETDATE())), 'CL', 6), (1001, YEAR(DATEADD(month, -6, GETDATE())) * 100 + MONTH(DATEADD(month, -6, GETDATE())), 'SL', 5),
    (1001, YEAR(DATEADD(month, -6, GETDATE())) * 100 + MONTH(DATEADD(month, -6, GETDATE())), 'CO', 1)
GO
INSERT INTO Muster VALUES (1001, DATEADD(day, -19 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())), 'PL', 1, 'Personal work'), (1001, DATEADD(day, -18 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())), 'PL', 1, 'Personal work'),
    (1001, DATEADD(day, -16 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())), 'CL', 0.5, ''), (1001, DATEADD(day, -20 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())), 'CO+', 1, 'Sunday stock count')
GO
INSERT INTO LeaveAdjustment VALUES (1001, DATEADD(day, -13 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())), 'PL', 'E', 1, 'Encashed on request')
GO
-- Ravi's two leave applications awaiting Anita (29_hodreqhome.sql) get their details: a PL Monday and a CL Tuesday four weeks on (T+23..T+30), clear of his leave and holidays.
UPDATE LeaveApp SET LeaveType = '---', App_Date = DATEADD(day, -2, CONVERT(date, GETDATE())), From_Date = DATEADD(day, 30 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())),
    To_Date = DATEADD(day, 30 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())), App_Days = 1, Type1 = 'F', Type2 = 'F', AppType = 'PL', UserAppType = 'EL', PL = 1, AppStatus = 'I', IsEditable = 'N',
    Remarks = 'Personal work', ReasonId = 2 WHERE TransNo = 1
GO
UPDATE LeaveApp SET LeaveType = '---', App_Date = DATEADD(day, -2, CONVERT(date, GETDATE())), From_Date = DATEADD(day, 31 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())),
    To_Date = DATEADD(day, 31 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())), App_Days = 1, Type1 = 'F', Type2 = 'F', AppType = 'CL', UserAppType = 'CL', CL = 1, AppStatus = 'I', IsEditable = 'N',
    Remarks = 'Bank work', ReasonId = 4 WHERE TransNo = 2
GO
-- A second sample team (approval tests): Suresh Rao (1004) applies; Meera Iyer (1005) approves at stage 1, Vikram Das (1006) at stage 2.
INSERT INTO empinfo (emp_code, emp_t_code, emp_name, gr_code, br_code, dept, designame, dojoin, apr_emp_code, webflag, MobiFlag, WebUserGroupIds)
VALUES (1004, 'EMP1004', 'Suresh Rao', 'G1', 'MUM', 'Stores', 'Storekeeper', '2019-07-01', 1005, 1, 1, '1'),
    (1005, 'MGR1005', 'Meera Iyer', 'G2', 'MUM', 'Stores', 'Stores Manager', '2014-02-10', 1006, 1, 1, '1'),
    (1006, 'MGR1006', 'Vikram Das', 'G2', 'MUM', 'Operations', 'Operations Head', '2010-09-01', NULL, 1, 1, '1')
GO
INSERT INTO WorkFlow_Rule (WorkModule_ID, w_Stage, Apr_level_Id) VALUES (1, 2, 2)
GO
-- Leave goes through two stages (WorkFlow_Rule): Vikram is also Ravi's second approver.
INSERT INTO WorkflowEmpinfo (emp_code, apr_level_id, Apr_Emp_Code) VALUES (1004, 1, 1005), (1004, 2, 1006), (1001, 2, 1006)
GO
INSERT INTO LeaveOpening VALUES (1004, YEAR(DATEADD(month, -6, GETDATE())) * 100 + MONTH(DATEADD(month, -6, GETDATE())), 'PL', 10),
    (1004, YEAR(DATEADD(month, -6, GETDATE())) * 100 + MONTH(DATEADD(month, -6, GETDATE())), 'CL', 5)
GO
-- Suresh's applications in process at stage 1: 9002 PL, 9003 CL, a day each, on the Monday and Tuesday four weeks on (clear of his OD, tour and locked day).
INSERT INTO LeaveApp (TransNo, Emp_code, LeaveType, App_Date, From_Date, To_Date, App_Days, Type1, Type2, AppType, UserAppType, PL, CL, AppStatus, IsEditable, Remarks, ReasonId)
VALUES (9002, 1004, '---', DATEADD(day, -1, CONVERT(date, GETDATE())), DATEADD(day, 30 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())), DATEADD(day, 30 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())), 1, 'F', 'F', 'PL', 'EL', 1, NULL, 'I', 'N', 'Sister''s wedding', 2),
    (9003, 1004, '---', DATEADD(day, -1, CONVERT(date, GETDATE())), DATEADD(day, 31 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())), DATEADD(day, 31 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())), 1, 'F', 'F', 'CL', 'CL', NULL, 1, 'I', 'N', 'Bank work', 4)
GO
INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, Apr_Emp_Code, Apr_Emp_Code_Actual, AvlbApproverList)
VALUES (1, 9002, 1004, 1, 0, 1005, NULL, ',1005,'), (1, 9003, 1004, 1, 0, 1005, NULL, ',1005,')
GO
-- The approver may change an application's category; the balance register shows the company's leave names and descriptions.
UPDATE WebUserSetup SET HODCanChangeLeavecategory = 'Y', AppWithoutLeaveCategory = 'N', ApprReasonForApproveOrReject = 'N', ShowUserLeaveTypeInRegister = 'Y', ShowLeaveDesc = 'Y'
GO
-- Employees' pay variables (the virtual PL's monthly increment, EmpLeaveApp.GetIncrementValue).
CREATE TABLE EmpPayVariable (
    emp_code int NOT NULL,
    VarName nvarchar(20) NOT NULL,
    VarValue decimal(8, 2) NOT NULL
)
GO
-- Ravi's monthly PL increment, for the virtual PL balance the leave form shows when HR turns it on (ShowVirtualBalforPL, off in the sample).
INSERT INTO EmpPayVariable (emp_code, VarName, VarValue) VALUES (1001, 'PLIncr', 1.5)
GO
UPDATE WebUserSetup SET MonthlyIncrVarforVirtualBal = 'PLIncr'
GO

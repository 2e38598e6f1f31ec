-- The modules' applications, as the approver lists read them (HodReqHome.aspx); WorkFlow_Log, LeaveApp and Attendence are in 28_home.sql.
CREATE TABLE SwipeReq (TransNo int NOT NULL PRIMARY KEY, Emp_code int NOT NULL, FromDate datetime NOT NULL)
GO
CREATE TABLE ShiftChangeReq (TransNo int NOT NULL PRIMARY KEY, Emp_code int NOT NULL, FromDate datetime NOT NULL)
GO
CREATE TABLE ShortLeaveReq (TransNo int NOT NULL PRIMARY KEY, Emp_code int NOT NULL, WorkLogDate datetime NOT NULL)
GO
CREATE TABLE OTReq (ReqId int NOT NULL PRIMARY KEY, Emp_code int NOT NULL, dt datetime NOT NULL)
GO
-- Expense claims: vouchers, their lines' currencies, reasons, groups, travel types; WebDataFilter limits lists to a start date.
CREATE TABLE TravelExpenseMast (
    VouchNo int NOT NULL PRIMARY KEY,
    Emp_code int NOT NULL,
    AppDate datetime NOT NULL,
    ExpFromDate datetime NOT NULL,
    ExpToDate datetime NOT NULL,
    TotAppAmt decimal(12, 2) NOT NULL,
    TotApproveAmt decimal(12, 2) NULL,
    TotDissallowAmt decimal(12, 2) NULL,
    ReasonId int NOT NULL,
    GroupId int NULL,
    TravelReqId int NULL,
    traveltypeid int NULL,
    Narrration nvarchar(200) NULL
)
GO
CREATE TABLE TravelExpenseTrans (VouchNo int NOT NULL, CurrencyId int NOT NULL)
GO
CREATE TABLE CurrencyMast (CurrencyId int NOT NULL PRIMARY KEY, CurrAlias nvarchar(10) NOT NULL)
GO
CREATE TABLE LeaveReasons (ReasonId int NOT NULL PRIMARY KEY, Remark nvarchar(50) NOT NULL)
GO
CREATE TABLE EmpGroup (GroupId int NOT NULL PRIMARY KEY, GroupName nvarchar(50) NOT NULL)
GO
CREATE TABLE WebDataFilter (Section nvarchar(50) NOT NULL, KeyName nvarchar(50) NOT NULL, FromDate datetime NULL)
GO
-- Ravi Kumar's (1001) applications, for his approver Anita Sharma (1002).
-- Leave (module 1): 2 in process, 1 approved, 1 rejected, 1 lapsed; Anita is substitute on two (AltStatus 1 in process, 3 rejected).
-- Rows 1 and 2 get their details in 44_leaveapprove.sql; the others' days (90 to 130 days ago) are no other sample application's.
INSERT INTO LeaveApp (TransNo, Emp_code, AltEmp_code, AltStatus) VALUES (1, 1001, NULL, NULL), (2, 1001, 1002, 1)
GO
INSERT INTO LeaveApp (TransNo, Emp_code, AltEmp_code, AltStatus, LeaveType, App_Date, From_Date, To_Date, App_Days, Type1, Type2, AppType, UserAppType, PL, CL, SL, AppStatus, IsEditable, ApprovedDate, Remarks, AdminFeedback, ReasonId)
VALUES (3, 1001, 1002, 3, '---', DATEADD(day, -112, CONVERT(date, GETDATE())), DATEADD(day, -110, CONVERT(date, GETDATE())), DATEADD(day, -110, CONVERT(date, GETDATE())), 1, 'F', 'F', 'PL', 'EL', 1, NULL, NULL, 'A', 'N', DATEADD(day, -111, CONVERT(date, GETDATE())), 'Personal work', 'Approved', 2),
    (4, 1001, NULL, NULL, '---', DATEADD(day, -122, CONVERT(date, GETDATE())), DATEADD(day, -120, CONVERT(date, GETDATE())), DATEADD(day, -120, CONVERT(date, GETDATE())), 1, 'F', 'F', 'CL', 'CL', NULL, 1, NULL, 'R', 'N', NULL, 'Bank work', 'Audit week', 4),
    (5, 1001, NULL, NULL, '---', DATEADD(day, -132, CONVERT(date, GETDATE())), DATEADD(day, -130, CONVERT(date, GETDATE())), DATEADD(day, -130, CONVERT(date, GETDATE())), 1, 'F', 'F', 'SL', 'SL', NULL, NULL, 1, 'L', 'N', NULL, 'Fever', NULL, 3)
GO
-- OD (module 3): 1 in process, 1 approved; CO+ (module 4): 1 in process.
INSERT INTO LeaveApp (TransNo, Emp_code, LeaveType, App_Date, From_Date, To_Date, App_Days, Type1, Type2, AppType, UserAppType, COPlus, AppStatus, IsEditable, ApprovedDate, Remarks, AdminFeedback)
VALUES (6, 1001, 'O', DATEADD(day, -92, CONVERT(date, GETDATE())), DATEADD(day, -90, CONVERT(date, GETDATE())), DATEADD(day, -90, CONVERT(date, GETDATE())), 1, 'F', 'F', 'OD', 'OD', NULL, 'I', 'N', NULL, 'Client visit', NULL),
    (7, 1001, 'O', DATEADD(day, -97, CONVERT(date, GETDATE())), DATEADD(day, -95, CONVERT(date, GETDATE())), DATEADD(day, -95, CONVERT(date, GETDATE())), 1, 'F', 'F', 'OD', 'OD', NULL, 'A', 'N', DATEADD(day, -96, CONVERT(date, GETDATE())), 'Vendor meeting', 'Approved'),
    (8, 1001, 'O', DATEADD(day, -102, CONVERT(date, GETDATE())), DATEADD(day, -100, CONVERT(date, GETDATE())), DATEADD(day, -100, CONVERT(date, GETDATE())), 1, 'F', 'F', 'CO+', 'CO+', 1, 'I', 'N', NULL, 'Weekend stock count', NULL)
GO
INSERT INTO SwipeReq VALUES (1, 1001, DATEADD(day, -1, CONVERT(date, GETDATE()))), (2, 1001, DATEADD(day, -9, CONVERT(date, GETDATE())))
GO
INSERT INTO ShiftChangeReq VALUES (1, 1001, DATEADD(day, 7, CONVERT(date, GETDATE())))
GO
INSERT INTO ShortLeaveReq VALUES (1, 1001, CONVERT(date, GETDATE())), (2, 1001, DATEADD(day, -8, CONVERT(date, GETDATE())))
GO
INSERT INTO OTReq VALUES (1, 1001, DATEADD(day, -1, CONVERT(date, GETDATE())))
GO
INSERT INTO TravelReq (TravelReqId, Emp_code, TravelLocation) VALUES (1, 1001, 'Pune')
GO
-- Mobile marks of today, a week and two weeks ago in process; one more of a week ago already approved; one of today awaiting HR's Priya Nair (1003).
INSERT INTO Attendence (SrNo, Emp_code, Dt) VALUES (1, 1001, CONVERT(date, GETDATE())), (2, 1001, DATEADD(day, -7, CONVERT(date, GETDATE()))),
    (3, 1001, DATEADD(day, -14, CONVERT(date, GETDATE()))), (4, 1001, DATEADD(day, -7, CONVERT(date, GETDATE()))), (5, 1001, CONVERT(date, GETDATE()))
GO
INSERT INTO CurrencyMast VALUES (1, 'INR')
GO
INSERT INTO LeaveReasons VALUES (1, 'Client visit')
GO
INSERT INTO TravelExpenseMast VALUES (1, 1001, CONVERT(date, GETDATE()), DATEADD(day, -3, CONVERT(date, GETDATE())), DATEADD(day, -2, CONVERT(date, GETDATE())), 2500, NULL, NULL, 1, NULL, 1, NULL, 'Taxi and hotel'),
    (2, 1001, DATEADD(day, -40, CONVERT(date, GETDATE())), DATEADD(day, -45, CONVERT(date, GETDATE())), DATEADD(day, -44, CONVERT(date, GETDATE())), 800, 800, 0, 1, NULL, NULL, NULL, 'Train fare')
GO
INSERT INTO TravelExpenseTrans VALUES (1, 1), (2, 1)
GO
-- Workflow: module, application, applicant, stage, action, approver, acting approver, approvers who may act.
INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, Apr_Emp_Code, Apr_Emp_Code_Actual, AvlbApproverList)
VALUES (1, 1, 1001, 1, 0, 1002, NULL, ',1002,'), (1, 2, 1001, 1, 0, 1002, NULL, ',1002,'), (1, 3, 1001, 1, 2, 1002, 1002, ',1002,'),
    (1, 4, 1001, 1, 3, 1002, 1002, ',1002,'), (1, 5, 1001, 1, 4, 1002, NULL, ',1002,'),
    (3, 6, 1001, 1, 0, 1002, NULL, ',1002,'), (3, 7, 1001, 1, 2, 1002, 1002, ',1002,'), (4, 8, 1001, 1, 0, 1002, NULL, ',1002,'),
    (2, 1, 1001, 1, 0, 1002, NULL, ',1002,'), (2, 2, 1001, 1, 2, 1002, 1002, ',1002,'),
    (5, 1, 1001, 1, 0, 1002, NULL, ',1002,'), (5, 2, 1001, 1, 3, 1002, 1002, ',1002,'), (9, 1, 1001, 1, 0, 1002, NULL, ',1002,'),
    (8, 1, 1001, 1, 0, 1002, NULL, ',1002,'), (8, 2, 1001, 1, 2, 1002, 1002, ',1002,'), (10, 1, 1001, 1, 0, 1002, NULL, ',1002,'),
    (7, 1, 1001, 1, 0, 1002, NULL, ',1002,'), (6, 1, 1001, 1, 0, 1002, NULL, ',1002,'), (6, 2, 1001, 1, 2, 1002, 1002, ',1002,'),
    (11, 1, 1001, 1, 0, 1002, NULL, ',1002,'), (11, 2, 1001, 1, 0, 1002, NULL, ',1002,'), (11, 3, 1001, 1, 0, 1002, NULL, ',1002,'), (11, 4, 1001, 1, 2, 1002, 1002, ',1002,'), (11, 5, 1001, 1, 0, 1003, NULL, ',1003,')
GO

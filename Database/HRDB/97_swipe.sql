-- Swipe requests (SpineAttendance.SwipeRequest): ReqType 0 swipe, 1 regularization, 3 OD; InOutMode I, O, B (both); AppStatus I in process, A approved, R rejected;
-- UserAttenType the attendance type the category gives the day; AutoShiftId the shift chosen on a regularization.
ALTER TABLE SwipeReq ADD appDate datetime NULL, ReqType tinyint NULL, SwipeReqCatId int NULL, InOutMode char(1) NULL, InTime datetime NULL, OutTime datetime NULL,
    Remark nvarchar(255) NULL, AppStatus char(1) NULL, IsEditable char(1) NULL, UserAttenType nvarchar(20) NULL, DocName nvarchar(100) NULL, AutoShiftId int NULL,
    Appr_Date datetime NULL, Appr_Remark nvarchar(255) NULL, FinalApproverEmpCode int NULL
GO
-- Request categories: the modes each offers (1), the requests allowed a month (0 any), the attendance type they give.
CREATE TABLE SwipeReqCategory (
    SwipeReqCategoryId int NOT NULL PRIMARY KEY,
    SwipeReqCategoryName nvarchar(50) NOT NULL,
    ShowIn int NOT NULL, ShowOut int NOT NULL, ShowInOut int NOT NULL,
    MaxReqAllow int NULL,
    UserAttenType nvarchar(20) NULL
)
GO
INSERT INTO SwipeReqCategory VALUES (1, 'Forgot card', 1, 1, 1, 2, 'P'), (2, 'Client site', 0, 0, 1, 0, 'DP')
GO
-- Night shifts (Y) and a shift's alternate shift on some weekdays (1 Sunday .. 7).
ALTER TABLE ShiftMast ADD IsNightShift char(1) NULL, AltShiftId int NULL, AltShiftDays nvarchar(20) NULL
GO
UPDATE ShiftMast SET IsNightShift = CASE ShiftId WHEN 2 THEN 'Y' ELSE 'N' END
GO
-- Employees whose shift is assigned automatically (1).
ALTER TABLE empinfo ADD EmpAssignAutoShift tinyint NULL
GO
-- Attendance months (SpineHREss.EmpLeave.GetAttenMonthDates): yyyyMM, first and last day, lock status.
CREATE TABLE AttenMonth (MnthYear int NOT NULL, FromDate datetime NOT NULL, ToDate datetime NOT NULL, LockSt char(1) NULL)
GO
-- Swipe request settings (HRUserSetup.PayslipUserSetUp.GetAttenSett).
ALTER TABLE WebUserSetup ADD ShowTypeSwipe char(1) NULL, ShowTypeOD char(1) NULL, ShowTypeRegularized char(1) NULL, ShowSwipeModeIn char(1) NULL, ShowSwipeModeOut char(1) NULL,
    ShowSwipeModeBoth char(1) NULL, ShowInOutModeforSwipecategory char(1) NULL, AllowSwipeReqPunches char(1) NULL, SwipeNote nvarchar(1000) NULL, AllowShiftSelectForRegularization char(1) NULL,
    AttenCycleEmp char(1) NULL, AttenCycleSwipeCat char(1) NULL, AttachDocSwipe char(1) NULL, SwipeReqDays nvarchar(5) NULL, MaxDailySwipeReq int NULL, MaxMonthlySwipeReq int NULL,
    FutureDateSwipeReqAllow char(1) NULL, AllowMultipleSwipeReqInDay char(1) NULL
GO
UPDATE WebUserSetup SET ShowTypeSwipe = '1', ShowTypeOD = '1', ShowTypeRegularized = '1', ShowSwipeModeIn = '1', ShowSwipeModeOut = '1', ShowSwipeModeBoth = '1',
    ShowInOutModeforSwipecategory = 'N', AllowSwipeReqPunches = 'N', SwipeNote = '', AllowShiftSelectForRegularization = 'N', AttenCycleEmp = 'N', AttenCycleSwipeCat = 'N',
    AttachDocSwipe = 'Y', SwipeReqDays = '30', MaxDailySwipeReq = 2, MaxMonthlySwipeReq = 0, FutureDateSwipeReqAllow = 'N', AllowMultipleSwipeReqInDay = '0'
GO
-- Swipe requests (module 5) go to the first-level approver.
INSERT INTO WorkFlow_Rule (WorkModule_ID, w_Stage, Apr_level_Id) VALUES (5, 1, 1)
GO
-- Ravi's two requests (29_hodreqhome.sql) get their details: a missed in-punch in process, a missed out-punch rejected by Anita.
UPDATE SwipeReq SET appDate = FromDate, ReqType = 0, SwipeReqCatId = 1, InOutMode = 'I', InTime = DATEADD(minute, 570, FromDate), Remark = 'Forgot card', AppStatus = 'I', IsEditable = 'Y',
    UserAttenType = 'P' WHERE TransNo = 1
GO
UPDATE SwipeReq SET appDate = FromDate, ReqType = 0, SwipeReqCatId = 1, InOutMode = 'O', OutTime = DATEADD(minute, 1080, FromDate), Remark = 'Card not read', AppStatus = 'R', IsEditable = 'Y',
    UserAttenType = 'P', Appr_Remark = 'No gate record' WHERE TransNo = 2
GO
-- Suresh Rao's (1004) requests awaiting Meera Iyer (1005): a missed in-punch on the day he has punches (67_od.sql), a client-site day with a document; and his punch of two days ago.
INSERT INTO SwipeReq (TransNo, Emp_code, FromDate, appDate, ReqType, SwipeReqCatId, InOutMode, InTime, OutTime, Remark, AppStatus, IsEditable, UserAttenType, DocName)
VALUES (9701, 1004, DATEADD(day, -7, CONVERT(date, GETDATE())), DATEADD(day, -6, CONVERT(date, GETDATE())), 0, 1, 'I', DATEADD(minute, 540, CAST(DATEADD(day, -7, CONVERT(date, GETDATE())) AS datetime)), NULL,
        'Forgot card', 'I', 'Y', 'P', NULL),
    (9702, 1004, DATEADD(day, -5, CONVERT(date, GETDATE())), DATEADD(day, -5, CONVERT(date, GETDATE())), 3, 2, 'B', DATEADD(minute, 540, CAST(DATEADD(day, -5, CONVERT(date, GETDATE())) AS datetime)),
        DATEADD(minute, 1080, CAST(DATEADD(day, -5, CONVERT(date, GETDATE())) AS datetime)), 'At supplier', 'I', 'Y', 'DP', 'visit.pdf')
GO
INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, Apr_Emp_Code, Apr_Emp_Code_Actual, AvlbApproverList)
VALUES (5, 9701, 1004, 1, 0, 1005, NULL, ',1005,'), (5, 9702, 1004, 1, 0, 1005, NULL, ',1005,')
GO
INSERT INTO SwipeData (emp_code, Dt, Entry_Time, In_Out)
VALUES (1004, DATEADD(day, -2, CONVERT(date, GETDATE())), DATEADD(minute, 545, CAST(DATEADD(day, -2, CONVERT(date, GETDATE())) AS datetime)), 'In')
GO

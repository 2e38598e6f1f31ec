-- Leave lists and leave cancellation (Leave/EmpLeaveList.aspx, Leave/LeaveCancelList.aspx).
-- Weekly offs of an employee (SpineHREss.EmpInfo.wklyoff): weekday (1 Sunday .. 7) then week of the month; the sample's are every Sunday.
ALTER TABLE empinfo ADD wklyoff nvarchar(50) NULL
GO
UPDATE empinfo SET wklyoff = '11,12,13,14,15' WHERE emp_code IN (1001, 1002, 1003)
GO
-- Per leave of a grade (HRUserSetup.WebSetUp.FillLeaveSetting): 'WO/PH' when weekly offs and holidays between its days count as leave,
-- so that it may not start or end on one; the sample's PL (earned leave) counts them.
ALTER TABLE Leave_Info ADD priv_sand nvarchar(10) NULL, sk_sand nvarchar(10) NULL, cas_sand nvarchar(10) NULL, oth_sand nvarchar(10) NULL, com_sand nvarchar(10) NULL,
    L1_sand nvarchar(10) NULL, L2_sand nvarchar(10) NULL, L3_sand nvarchar(10) NULL, L4_sand nvarchar(10) NULL, L5_sand nvarchar(10) NULL
GO
UPDATE Leave_Info SET priv_sand = 'WO/PH'
GO
-- Attendance setup (HRUserSetup.PayslipUserSetUp.AttendanceSetup): weekly offs and holidays between leave days counted for all leaves (Y).
CREATE TABLE AttendanceSetup (Atten_BetweenWOPHtoAll char(1) NULL)
GO
INSERT INTO AttendanceSetup VALUES ('N')
GO
-- Salary months processed for an employee (HRLeave.EmpLeaveApp.MonthProcessed): the first day of the month.
CREATE TABLE MonthProcess (emp_code int NOT NULL, ProcMonth datetime NOT NULL)
GO
-- No cancellation in a processed salary month; cancellations are not approved by themselves.
UPDATE WebUserSetup SET LeaveCancelAutoApprove = 'N', RestrictLeaveCnclForProcMnth = 'Y'
GO
-- Ravi Kumar's (1001) leaves, decided before the sample's approvers (no approver on the workflow): approved ones of the last months, one older than 6 months,
-- one to come; one rejected; an approved cancellation of a day of 7703. Priya Nair (1003) stood in for 7701; 7701 has its tickets attached.
INSERT INTO LeaveApp (TransNo, Emp_code, AltEmp_code, AltStatus, RefTransNo, LeaveType, App_Date, From_Date, To_Date, App_Days, Type1, HalfType1, Type2, HalfType2, AppType, UserAppType,
    PL, CL, SL, OTH, AppStatus, IsEditable, ApprovedDate, Remarks, AdminFeedback, AppDocs)
VALUES (7701, 1001, 1003, 2, NULL, '---', DATEADD(day, -35, CONVERT(date, GETDATE())), DATEADD(day, -30, CONVERT(date, GETDATE())), DATEADD(day, -29, CONVERT(date, GETDATE())), 2, 'F', '', 'F', '', 'PL', 'EL',
        2, NULL, NULL, NULL, 'A', 'N', DATEADD(day, -34, CONVERT(date, GETDATE())), 'Family trip', 'Enjoy the trip', 'Leave_EMP1001_7701_travel_tickets.pdf'),
    (7702, 1001, NULL, NULL, NULL, '---', DATEADD(day, -41, CONVERT(date, GETDATE())), DATEADD(day, -40, CONVERT(date, GETDATE())), DATEADD(day, -40, CONVERT(date, GETDATE())), 0.5, 'H', 'F', '', '', 'CL', 'CL',
        NULL, 0.5, NULL, NULL, 'A', 'N', DATEADD(day, -41, CONVERT(date, GETDATE())), 'Bank work', NULL, NULL),
    (7703, 1001, NULL, NULL, NULL, '---', DATEADD(day, -50, CONVERT(date, GETDATE())), DATEADD(day, -50, CONVERT(date, GETDATE())), DATEADD(day, -48, CONVERT(date, GETDATE())), 3, 'F', '', 'F', '', 'SL', 'SL',
        NULL, NULL, 3, NULL, 'A', 'N', DATEADD(day, -49, CONVERT(date, GETDATE())), 'Fever', NULL, NULL),
    (7704, 1001, NULL, NULL, NULL, '---', DATEADD(day, -62, CONVERT(date, GETDATE())), DATEADD(day, -58, CONVERT(date, GETDATE())), DATEADD(day, -58, CONVERT(date, GETDATE())), 1, 'F', '', 'F', '', 'PL', 'EL',
        1, NULL, NULL, NULL, 'A', 'N', DATEADD(day, -61, CONVERT(date, GETDATE())), 'Personal work', NULL, NULL),
    (7705, 1001, NULL, NULL, NULL, '---', DATEADD(day, -72, CONVERT(date, GETDATE())), DATEADD(day, -70, CONVERT(date, GETDATE())), DATEADD(day, -70, CONVERT(date, GETDATE())), 1, 'F', '', 'F', '', 'CL', 'CL',
        NULL, 1, NULL, NULL, 'A', 'N', DATEADD(day, -71, CONVERT(date, GETDATE())), 'House shifting', NULL, NULL),
    (7706, 1001, NULL, NULL, NULL, '---', DATEADD(day, -82, CONVERT(date, GETDATE())), DATEADD(day, -80, CONVERT(date, GETDATE())), DATEADD(day, -80, CONVERT(date, GETDATE())), 1, 'F', '', 'F', '', 'OL', 'OL',
        NULL, NULL, NULL, 1, 'A', 'N', DATEADD(day, -81, CONVERT(date, GETDATE())), 'Festival', NULL, NULL),
    (7707, 1001, NULL, NULL, NULL, '---', DATEADD(day, -205, CONVERT(date, GETDATE())), DATEADD(day, -200, CONVERT(date, GETDATE())), DATEADD(day, -199, CONVERT(date, GETDATE())), 2, 'F', '', 'F', '', 'PL', 'EL',
        2, NULL, NULL, NULL, 'A', 'N', DATEADD(day, -204, CONVERT(date, GETDATE())), 'Old trip', NULL, NULL),
    (7708, 1001, NULL, NULL, NULL, '---', DATEADD(day, -5, CONVERT(date, GETDATE())), DATEADD(day, 10, CONVERT(date, GETDATE())), DATEADD(day, 12, CONVERT(date, GETDATE())), 3, 'F', '', 'F', '', 'CL', 'CL',
        NULL, 3, NULL, NULL, 'A', 'N', DATEADD(day, -4, CONVERT(date, GETDATE())), 'Planned vacation', NULL, NULL),
    (7709, 1001, NULL, NULL, NULL, '---', DATEADD(day, -16, CONVERT(date, GETDATE())), DATEADD(day, -15, CONVERT(date, GETDATE())), DATEADD(day, -15, CONVERT(date, GETDATE())), 1, 'F', '', 'F', '', 'PL', 'EL',
        1, NULL, NULL, NULL, 'R', 'N', NULL, 'Cousin''s wedding', 'Month end closing', NULL),
    (7711, 1001, NULL, NULL, NULL, '---', DATEADD(day, -152, CONVERT(date, GETDATE())), DATEADD(day, -150, CONVERT(date, GETDATE())), DATEADD(day, -150, CONVERT(date, GETDATE())), 1, 'F', '', 'F', '', 'OL', 'OL',
        NULL, NULL, NULL, 1, 'A', 'N', DATEADD(day, -151, CONVERT(date, GETDATE())), 'Temple visit', NULL, NULL),
    (7710, 1001, NULL, NULL, 7703, '---', DATEADD(day, -47, CONVERT(date, GETDATE())), DATEADD(day, -48, CONVERT(date, GETDATE())), DATEADD(day, -48, CONVERT(date, GETDATE())), 1, 'F', '', '', '', 'SL', 'SL',
        NULL, NULL, 1, NULL, 'A', 'Y', DATEADD(day, -46, CONVERT(date, GETDATE())), 'Recovered early', 'Ok', NULL)
GO
INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, Apr_Emp_Code, Apr_Emp_Code_Actual, AvlbApproverList, Feedback_Apr)
VALUES (1, 7701, 1001, 1, 2, NULL, NULL, NULL, 'Enjoy the trip'), (1, 7702, 1001, 1, 2, NULL, NULL, NULL, NULL), (1, 7703, 1001, 1, 2, NULL, NULL, NULL, NULL),
    (1, 7704, 1001, 1, 2, NULL, NULL, NULL, NULL), (1, 7705, 1001, 1, 2, NULL, NULL, NULL, NULL), (1, 7706, 1001, 1, 2, NULL, NULL, NULL, NULL),
    (1, 7707, 1001, 1, 2, NULL, NULL, NULL, NULL), (1, 7708, 1001, 1, 2, NULL, NULL, NULL, NULL), (1, 7709, 1001, 1, 3, NULL, NULL, NULL, 'Month end closing'),
    (1, 7710, 1001, 1, 2, NULL, NULL, NULL, 'Ok'), (1, 7711, 1001, 1, 2, NULL, NULL, NULL, NULL)
GO
-- Ravi's salary is processed for the month of 7711; the admin locked the day of 7706.
INSERT INTO MonthProcess VALUES (1001, DATEADD(day, 1 - DATEPART(day, DATEADD(day, -150, CONVERT(date, GETDATE()))), DATEADD(day, -150, CONVERT(date, GETDATE()))))
GO
INSERT INTO AttenDayLock VALUES (1001, DATEADD(day, -80, CONVERT(date, GETDATE())))
GO

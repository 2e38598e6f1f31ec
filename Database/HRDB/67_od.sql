-- Days the admin locked for an employee's attendance (SpineAttendance.DailyAttendance.chkIsDayLock).
CREATE TABLE AttenDayLock (
    emp_code int NOT NULL,
    dt datetime NOT NULL
)
GO
-- Punches of the employees (DailyAttendance.DailyInOutReport): the day, the punch time, In or Out.
CREATE TABLE SwipeData (
    emp_code int NOT NULL,
    Dt datetime NOT NULL,
    Entry_Time datetime NOT NULL,
    In_Out nvarchar(5) NOT NULL
)
GO
-- Ravi Kumar's (1001) OD and CO+ history, decided by Priya Nair (1003) while Anita was away: an approved 2-day OD, a rejected half-day OD, an approved CO+.
INSERT INTO LeaveApp (TransNo, Emp_code, LeaveType, App_Date, From_Date, To_Date, App_Days, Type1, HalfType1, Type2, AppType, UserAppType, AppStatus, IsEditable, Remarks, AdminFeedback)
VALUES (671, 1001, 'O', DATEADD(day, -20, CONVERT(date, GETDATE())), DATEADD(day, -15, CONVERT(date, GETDATE())), DATEADD(day, -14, CONVERT(date, GETDATE())), 2, 'F', NULL, 'F', 'OD', 'OD', 'A', 'N', 'Client visit at Pune', 'Approved'),
    (672, 1001, 'O', DATEADD(day, -6, CONVERT(date, GETDATE())), DATEADD(day, -5, CONVERT(date, GETDATE())), DATEADD(day, -5, CONVERT(date, GETDATE())), 0.5, 'H', 'F', 'H', 'OD', 'OD', 'R', 'N', 'Bank audit', 'Was in office'),
    (673, 1001, 'O', DATEADD(day, -9, CONVERT(date, GETDATE())), DATEADD(day, -10, CONVERT(date, GETDATE())), DATEADD(day, -10, CONVERT(date, GETDATE())), 1, 'F', NULL, 'F', 'CO+', 'CO+', 'A', 'N', 'Holiday stock count', 'Approved')
GO
INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, Apr_Emp_Code, Apr_Emp_Code_Actual, AvlbApproverList, Feedback_Apr)
VALUES (3, 671, 1001, 1, 2, 1003, 1003, ',1003,', 'Approved'), (3, 672, 1001, 1, 3, 1003, 1003, ',1003,', 'Was in office'), (4, 673, 1001, 1, 2, 1003, 1003, ',1003,', 'Approved')
GO
-- Suresh Rao's (1004, 44_leaveapprove.sql) applications awaiting Meera Iyer (1005): an OD in two days, a half-day OD on a day the admin locked, a CO+ with its punches.
INSERT INTO LeaveApp (TransNo, Emp_code, LeaveType, App_Date, From_Date, To_Date, App_Days, Type1, HalfType1, Type2, AppType, UserAppType, AppStatus, IsEditable, Remarks)
VALUES (6701, 1004, 'O', CONVERT(date, GETDATE()), DATEADD(day, 2, CONVERT(date, GETDATE())), DATEADD(day, 2, CONVERT(date, GETDATE())), 1, 'F', NULL, 'F', 'OD', 'OD', 'I', 'N', 'Supplier visit'),
    (6702, 1004, 'O', DATEADD(day, -2, CONVERT(date, GETDATE())), DATEADD(day, -3, CONVERT(date, GETDATE())), DATEADD(day, -3, CONVERT(date, GETDATE())), 0.5, 'H', 'S', 'H', 'OD', 'OD', 'I', 'N', 'Godown audit'),
    (6703, 1004, 'O', DATEADD(day, -6, CONVERT(date, GETDATE())), DATEADD(day, -7, CONVERT(date, GETDATE())), DATEADD(day, -7, CONVERT(date, GETDATE())), 1, 'F', NULL, 'F', 'CO+', 'CO+', 'I', 'N', 'Holiday unloading')
GO
INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, Apr_Emp_Code, Apr_Emp_Code_Actual, AvlbApproverList)
VALUES (3, 6701, 1004, 1, 0, 1005, NULL, ',1005,'), (3, 6702, 1004, 1, 0, 1005, NULL, ',1005,'), (4, 6703, 1004, 1, 0, 1005, NULL, ',1005,')
GO
INSERT INTO AttenDayLock (emp_code, dt) VALUES (1004, DATEADD(day, -3, CONVERT(date, GETDATE())))
GO
INSERT INTO SwipeData (emp_code, Dt, Entry_Time, In_Out)
VALUES (1004, DATEADD(day, -7, CONVERT(date, GETDATE())), DATEADD(minute, 570, CAST(DATEADD(day, -7, CONVERT(date, GETDATE())) AS datetime)), 'In'),
    (1004, DATEADD(day, -7, CONVERT(date, GETDATE())), DATEADD(minute, 1065, CAST(DATEADD(day, -7, CONVERT(date, GETDATE())) AS datetime)), 'Out')
GO

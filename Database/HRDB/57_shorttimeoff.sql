-- Short time off requests (SpineAttendance.ShortLeaves): the day (Req_Date), logged on WorkLogDate; LeaveReqType 1 late coming, 2 early going, 3 break between working hours;
-- AppStatus I in process, A approved, R rejected, L lapsed.
ALTER TABLE ShortLeaveReq ADD Req_Date datetime NULL, LeaveReqType int NULL, Leave_Minutes int NULL, Leave_FromTime datetime NULL, Leave_ToTime datetime NULL,
    AppStatus char(1) NULL, Appr_Date datetime NULL, Appr_Emp_Code int NULL, Remark nvarchar(255) NULL
GO
-- Ravi's two requests (29_hodreqhome.sql) get their details: one in process, one approved by Anita.
UPDATE ShortLeaveReq SET Req_Date = WorkLogDate, LeaveReqType = 1, Leave_Minutes = 30, AppStatus = 'I', Remark = 'Train late' WHERE TransNo = 1
GO
UPDATE ShortLeaveReq SET Req_Date = WorkLogDate, LeaveReqType = 2, Leave_Minutes = 45, AppStatus = 'A', Appr_Date = WorkLogDate, Appr_Emp_Code = 1002, Remark = 'Doctor visit' WHERE TransNo = 2
GO
-- Settings: the request types that may be asked for (Y), the remark mandatory (Y).
ALTER TABLE WebUserSetup ADD AllowForLateComing char(1) NULL, AllowForEarlyGoing char(1) NULL, AllowBreakBtwnWrkHrs char(1) NULL, ShortTimeRemarkMandatory char(1) NULL
GO
UPDATE WebUserSetup SET AllowForLateComing = 'Y', AllowForEarlyGoing = 'Y', AllowBreakBtwnWrkHrs = 'Y', ShortTimeRemarkMandatory = 'N'
GO
-- Short time off (module 8) goes to the first-level approver.
INSERT INTO WorkFlow_Rule (WorkModule_ID, w_Stage, Apr_level_Id) VALUES (8, 1, 1)
GO
-- Suresh Rao (1004) works the general shift (its hours: 93_ot.sql), shown by the entry page.
INSERT INTO EmpShift VALUES (1004, '2019-07-01', 1)
GO
-- Suresh's requests awaiting Meera Iyer (1005): on a deputation day, on a present day, on a deputation day the admin locked (67_od.sql).
INSERT INTO ShortLeaveReq (TransNo, Emp_code, WorkLogDate, Req_Date, LeaveReqType, Leave_Minutes, Leave_FromTime, Leave_ToTime, AppStatus, Remark)
VALUES (5701, 1004, CONVERT(date, GETDATE()), DATEADD(day, -2, CONVERT(date, GETDATE())), 1, 40, NULL, NULL, 'I', 'Bus breakdown'),
    (5702, 1004, CONVERT(date, GETDATE()), DATEADD(day, -4, CONVERT(date, GETDATE())), 3, 60, DATEADD(minute, 780, CAST(DATEADD(day, -4, CONVERT(date, GETDATE())) AS datetime)),
        DATEADD(minute, 840, CAST(DATEADD(day, -4, CONVERT(date, GETDATE())) AS datetime)), 'I', 'Bank work'),
    (5703, 1004, CONVERT(date, GETDATE()), DATEADD(day, -3, CONVERT(date, GETDATE())), 2, 30, NULL, NULL, 'I', 'School meeting')
GO
INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, Apr_Emp_Code, Apr_Emp_Code_Actual, AvlbApproverList)
VALUES (8, 5701, 1004, 1, 0, 1005, NULL, ',1005,'), (8, 5702, 1004, 1, 0, 1005, NULL, ',1005,'), (8, 5703, 1004, 1, 0, 1005, NULL, ',1005,')
GO
INSERT INTO Muster VALUES (1004, DATEADD(day, -2, CONVERT(date, GETDATE())), 'DP', 1, ''), (1004, DATEADD(day, -4, CONVERT(date, GETDATE())), 'P', 1, ''),
    (1004, DATEADD(day, -3, CONVERT(date, GETDATE())), 'DP', 1, '')
GO

-- Shift change requests (SpineAttendance.SwipeRequest with RequestForShift): effective date, the rostered and the asked shift, the employee's remark,
-- ReqType 2 and InOutMode X as the request pages set them, AppStatus I in process, A approved, R rejected, the approver's remark.
ALTER TABLE ShiftChangeReq ADD AppDate datetime NULL, ReqType tinyint NULL, InOutMode char(1) NULL, ShiftId_curr int NULL, ShiftId_new int NULL,
    Remark nvarchar(255) NULL, AppStatus char(1) NULL, IsEditable char(1) NULL, Appr_Remark nvarchar(255) NULL
GO
-- The shifts' remark shown with their times (Shifts.FillShift).
ALTER TABLE ShiftMast ADD Remark nvarchar(100) NULL
GO
UPDATE ShiftMast SET Remark = CASE ShiftId WHEN 1 THEN 'Day shift' ELSE 'No half day leave' END
GO
-- The requests with their shifts' names and times (ShiftInTime, ShiftOutTime: 93_ot.sql), as the lists show them.
CREATE VIEW ShiftChangeReqDetail AS SELECT r.*, c.ShiftName AS CurrShiftCode, c.ShiftInTime AS CurrInTime, c.ShiftOutTime AS CurrOutTime,
    n.ShiftName AS NewShiftCode, n.ShiftInTime AS NewInTime, n.ShiftOutTime AS NewOutTime
    FROM ShiftChangeReq r LEFT JOIN ShiftMast c ON c.ShiftId = r.ShiftId_curr LEFT JOIN ShiftMast n ON n.ShiftId = r.ShiftId_new
GO
-- The shifts of each attendance group (EmpAttenGroup), offered when ShiftFilterAsAttenGroupShift is Y.
CREATE TABLE AttenGroupShift (AttenGroupId int NOT NULL, ShiftId int NOT NULL)
GO
-- Settings: requests a month (0 any), shifts of the attendance group only (Y), past effective dates (Y), approver's remark mandatory (Y).
ALTER TABLE WebUserSetup ADD MaxNoOfShiftChangeReq int NULL, ShiftFilterAsAttenGroupShift char(1) NULL, AllowPastShiftChangeReq char(1) NULL, AprRemarkMandShiftChangeReq char(1) NULL
GO
UPDATE WebUserSetup SET MaxNoOfShiftChangeReq = 0, ShiftFilterAsAttenGroupShift = 'N', AllowPastShiftChangeReq = 'N', AprRemarkMandShiftChangeReq = 'N'
GO
-- Shift changes (module 10) go to the first-level approver.
INSERT INTO WorkFlow_Rule (WorkModule_ID, w_Stage, Apr_level_Id) VALUES (10, 1, 1)
GO
-- Kiran Shah (1090) works the General shift; Meera Iyer (1005) approves him.
INSERT INTO empinfo (emp_code, emp_t_code, emp_name, gr_code, br_code, dept, designame, dojoin, apr_emp_code, webflag, MobiFlag, WebUserGroupIds)
VALUES (1090, 'EMP1090', 'Kiran Shah', 'G1', 'MUM', 'Production', 'Operator', '2021-01-04', 1005, 1, 1, '1')
GO
INSERT INTO WorkflowEmpinfo (emp_code, apr_level_id, Apr_Emp_Code) VALUES (1090, 1, 1005)
GO
INSERT INTO EmpShift VALUES (1090, '2021-01-04', 1)
GO
-- His requests to work nights: four in process (one on a day the admin locked), one approved.
INSERT INTO ShiftChangeReq (TransNo, Emp_code, FromDate, AppDate, ReqType, InOutMode, ShiftId_curr, ShiftId_new, Remark, AppStatus, IsEditable)
VALUES (9091, 1090, DATEADD(day, 40, CONVERT(date, GETDATE())), CONVERT(date, GETDATE()), 2, 'X', 1, 2, 'Night audit', 'I', 'Y'),
    (9092, 1090, DATEADD(day, 12, CONVERT(date, GETDATE())), CONVERT(date, GETDATE()), 2, 'X', 1, 2, 'Stock count', 'I', 'Y'),
    (9093, 1090, DATEADD(day, 14, CONVERT(date, GETDATE())), CONVERT(date, GETDATE()), 2, 'X', 1, 2, 'Machine trial', 'I', 'Y'),
    (9095, 1090, DATEADD(day, 16, CONVERT(date, GETDATE())), CONVERT(date, GETDATE()), 2, 'X', 1, 2, 'Inventory', 'I', 'Y'),
    (9094, 1090, DATEADD(day, -20, CONVERT(date, GETDATE())), DATEADD(day, -25, CONVERT(date, GETDATE())), 2, 'X', 1, 2, 'Shutdown work', 'A', 'Y')
GO
INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, Apr_Emp_Code, Apr_Emp_Code_Actual, AvlbApproverList)
VALUES (10, 9091, 1090, 1, 0, 1005, NULL, ',1005,'), (10, 9092, 1090, 1, 0, 1005, NULL, ',1005,'), (10, 9093, 1090, 1, 0, 1005, NULL, ',1005,'), (10, 9095, 1090, 1, 0, 1005, NULL, ',1005,'), (10, 9094, 1090, 1, 2, 1005, 1005, ',1005,')
GO
INSERT INTO AttenDayLock (emp_code, dt) VALUES (1090, DATEADD(day, 14, CONVERT(date, GETDATE())))
GO

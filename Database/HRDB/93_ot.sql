-- Overtime (SpineAttendance.OT): requests (OTReq, 29_hodreqhome.sql) with the day's shift and times, the actual, claimed (EMP) and approver-adjusted (HOD) hours (h.mm),
-- the approved ones (Apr), CO+ hours, category (LeaveReasons Type T), remarks; AppStatus I in process, A approved, R rejected.
ALTER TABLE OTReq ADD ReqDt datetime NULL, ShiftCode nvarchar(10) NULL, ShiftInTime datetime NULL, ShiftOutTime datetime NULL, InTime datetime NULL, OutTime datetime NULL,
    hod_empCode int NULL, AppStatus char(1) NULL, IsEditable char(1) NULL, Remark nvarchar(255) NULL, Apr_Rmrk nvarchar(255) NULL, OTCategoryId int NULL, DocName nvarchar(100) NULL,
    InOTHrsActual decimal(5, 2) NULL, OutOTHrsActual decimal(5, 2) NULL, OTHrsActual decimal(5, 2) NULL, InOTHrsByEMP decimal(5, 2) NULL, OutOTHrsByEMP decimal(5, 2) NULL, OTHrsByEMP decimal(5, 2) NULL,
    InOTHrsByHOD decimal(5, 2) NULL, OutOTHrsByHOD decimal(5, 2) NULL, OTHrsByHOD decimal(5, 2) NULL, AprInOTHrs decimal(5, 2) NULL, AprOutOTHrs decimal(5, 2) NULL, AprOTHrs decimal(5, 2) NULL,
    COPlusHrsEmp decimal(5, 2) NULL, COPlusHrsHOD decimal(5, 2) NULL
GO
-- A shift's times and OT rules: OTType N no OT; hours under the minimum are not OT; OT on it needs the shift's approval (OtApprov/InOtApprov/OutOTApprov 1).
ALTER TABLE ShiftMast ADD ShiftCode nvarchar(10) NULL, ShiftInTime datetime NULL, ShiftOutTime datetime NULL, OTType char(1) NULL, MinInOTHrs decimal(5, 2) NULL, MinOutOTHrs decimal(5, 2) NULL,
    IncludeinOT char(1) NULL, OtApprov tinyint NULL, InOtApprov tinyint NULL, OutOTApprov tinyint NULL
GO
UPDATE ShiftMast SET ShiftCode = 'GEN', ShiftInTime = '1900-01-01 09:00', ShiftOutTime = '1900-01-01 18:00', OTType = 'Y', MinInOTHrs = 0.30, MinOutOTHrs = 0.30, IncludeinOT = 'N', OtApprov = 0, InOtApprov = 0, OutOTApprov = 0 WHERE ShiftId = 1
GO
UPDATE ShiftMast SET ShiftCode = 'NGT', ShiftInTime = '1900-01-01 21:00', ShiftOutTime = '1900-01-01 06:00', OTType = 'Y', MinInOTHrs = 0, MinOutOTHrs = 0, IncludeinOT = 'N', OtApprov = 1, InOtApprov = 0, OutOTApprov = 0 WHERE ShiftId = 2
GO
-- The processed attendance of a day: shift, times, hours (h.mm), day types; LateHrs/EarlyHrs below zero: came early / left late by that much.
CREATE TABLE AttenDaily (emp_code int NOT NULL, Dt datetime NOT NULL, ShiftId int NOT NULL, InTime datetime NULL, OutTime datetime NULL, TotHrs decimal(5, 2) NULL, OtHrs decimal(5, 2) NULL,
    DAType1 nvarchar(5) NULL, DAType2 nvarchar(5) NULL, LateHrs decimal(5, 2) NULL, EarlyHrs decimal(5, 2) NULL)
GO
-- Attendance groups: day types on which OT / CO+ may be claimed ("1,": all days, "2,": DP/OD, "3,": weekly off, "4,": holiday).
CREATE TABLE AttenGroupMaster (AttenGroupId int NOT NULL PRIMARY KEY, OTAllow nvarchar(20) NULL, COPlusAllow nvarchar(20) NULL)
GO
CREATE TABLE EmpAttenGroup (emp_code int NOT NULL, AttenGroupId int NOT NULL)
GO
-- OT settings: remarks mandatory for the employee / the approver (Y), OT to CO+ (1), attachment (Y), quarterly caps in hours (restictOTHrs 1; quarters from April).
ALTER TABLE WebUserSetup ADD OTEmpRemarkMandatory char(1) NULL, OTRemarkMandatory char(1) NULL, OTtoCOPlusApproval char(1) NULL, OTtoCOPastDays int NULL, AttachDocOT char(1) NULL,
    NOHrAprOT char(1) NULL, restictOTHrs char(1) NULL, Qutr1inhrs decimal(6, 2) NULL, Qutr2inhrs decimal(6, 2) NULL, Qutr3inhrs decimal(6, 2) NULL, Qutr4inhrs decimal(6, 2) NULL
GO
UPDATE WebUserSetup SET OTEmpRemarkMandatory = 'N', OTRemarkMandatory = 'Y', OTtoCOPlusApproval = '0', OTtoCOPastDays = 0, AttachDocOT = 'N', NOHrAprOT = 'N', restictOTHrs = '1',
    Qutr1inhrs = 40, Qutr2inhrs = 40, Qutr3inhrs = 40, Qutr4inhrs = 40
GO
INSERT INTO LeaveReasons (ReasonId, Remark, Type) VALUES (9301, 'Month-end stock count', 'T'), (9302, 'Urgent dispatch', 'T')
GO
-- OT (module 9) goes to the first-level approver: Suresh Rao (1004) to Meera Iyer (1005).
INSERT INTO WorkFlow_Rule (WorkModule_ID, w_Stage, Apr_level_Id) VALUES (9, 1, 1)
GO
-- Suresh's days: 2 days ago 0.30 early and 2.00 late (OT 2.30), 4 days ago 1.00 late (requested, in process), 5 days ago no OT, 6 days ago on the night shift, 8 days ago 3.00 late (approved), 9 days ago 1.00 late.
INSERT INTO AttenDaily VALUES
    (1004, DATEADD(day, -2, CONVERT(date, GETDATE())), 1, DATEADD(minute, 510, CAST(DATEADD(day, -2, CONVERT(date, GETDATE())) AS datetime)), DATEADD(minute, 1200, CAST(DATEADD(day, -2, CONVERT(date, GETDATE())) AS datetime)), 11.30, 2.30, 'P', '---', -0.30, -2.00),
    (1004, DATEADD(day, -4, CONVERT(date, GETDATE())), 1, DATEADD(minute, 540, CAST(DATEADD(day, -4, CONVERT(date, GETDATE())) AS datetime)), DATEADD(minute, 1140, CAST(DATEADD(day, -4, CONVERT(date, GETDATE())) AS datetime)), 10.00, 1.00, 'P', '---', 0, -1.00),
    (1004, DATEADD(day, -5, CONVERT(date, GETDATE())), 1, DATEADD(minute, 540, CAST(DATEADD(day, -5, CONVERT(date, GETDATE())) AS datetime)), DATEADD(minute, 1080, CAST(DATEADD(day, -5, CONVERT(date, GETDATE())) AS datetime)), 9.00, 0, 'P', '---', 0, 0),
    (1004, DATEADD(day, -6, CONVERT(date, GETDATE())), 2, DATEADD(minute, 1260, CAST(DATEADD(day, -6, CONVERT(date, GETDATE())) AS datetime)), DATEADD(minute, 1860, CAST(DATEADD(day, -6, CONVERT(date, GETDATE())) AS datetime)), 10.00, 1.00, 'P', '---', 0, -1.00),
    (1004, DATEADD(day, -8, CONVERT(date, GETDATE())), 1, DATEADD(minute, 540, CAST(DATEADD(day, -8, CONVERT(date, GETDATE())) AS datetime)), DATEADD(minute, 1260, CAST(DATEADD(day, -8, CONVERT(date, GETDATE())) AS datetime)), 12.00, 3.00, 'P', '---', 0, -3.00),
    (1004, DATEADD(day, -9, CONVERT(date, GETDATE())), 1, DATEADD(minute, 540, CAST(DATEADD(day, -9, CONVERT(date, GETDATE())) AS datetime)), DATEADD(minute, 1140, CAST(DATEADD(day, -9, CONVERT(date, GETDATE())) AS datetime)), 10.00, 1.00, 'P', '---', 0, -1.00)
GO
INSERT INTO OTReq (ReqId, Emp_code, dt, ReqDt, ShiftCode, ShiftInTime, ShiftOutTime, InTime, OutTime, hod_empCode, AppStatus, IsEditable, Remark, OTCategoryId,
    InOTHrsActual, OutOTHrsActual, OTHrsActual, InOTHrsByEMP, OutOTHrsByEMP, OTHrsByEMP, InOTHrsByHOD, OutOTHrsByHOD, OTHrsByHOD, AprInOTHrs, AprOutOTHrs, AprOTHrs, COPlusHrsEmp, COPlusHrsHOD)
SELECT 9301, 1004, DATEADD(day, -3, CONVERT(date, GETDATE())), a.Dt, 'GEN', '1900-01-01 09:00', '1900-01-01 18:00', a.InTime, a.OutTime, 0, 'I', 'Y', 'Stock count', 9301, 0, 1.00, 1.00, 0, 1.00, 1.00, 0, 0, 0, 0, 0, 0, 0, 0
FROM AttenDaily a WHERE a.emp_code = 1004 AND a.Dt = DATEADD(day, -4, CONVERT(date, GETDATE()))
GO
INSERT INTO OTReq (ReqId, Emp_code, dt, ReqDt, ShiftCode, ShiftInTime, ShiftOutTime, InTime, OutTime, hod_empCode, AppStatus, IsEditable, Remark, Apr_Rmrk, OTCategoryId,
    InOTHrsActual, OutOTHrsActual, OTHrsActual, InOTHrsByEMP, OutOTHrsByEMP, OTHrsByEMP, InOTHrsByHOD, OutOTHrsByHOD, OTHrsByHOD, AprInOTHrs, AprOutOTHrs, AprOTHrs, COPlusHrsEmp, COPlusHrsHOD)
SELECT 9302, 1004, DATEADD(day, -7, CONVERT(date, GETDATE())), a.Dt, 'GEN', '1900-01-01 09:00', '1900-01-01 18:00', a.InTime, a.OutTime, 1005, 'A', 'N', 'Dispatch', 'Fine', 9302, 0, 3.00, 3.00, 0, 3.00, 3.00, 0, 2.30, 2.30, 0, 2.30, 2.30, 0, 0
FROM AttenDaily a WHERE a.emp_code = 1004 AND a.Dt = DATEADD(day, -8, CONVERT(date, GETDATE()))
GO
INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, Apr_Emp_Code, Apr_Emp_Code_Actual, AvlbApproverList, Feedback_Apr)
VALUES (9, 9301, 1004, 1, 0, 1005, NULL, ',1005,', NULL), (9, 9302, 1004, 1, 2, 1005, 1005, ',1005,', 'Fine')
GO
-- Suresh's own list (Atten/OT/OTEmpList.aspx): 9303 and 9305 in process and editable, 9304 rejected.
INSERT INTO OTReq (ReqId, Emp_code, dt, ReqDt, ShiftCode, ShiftInTime, ShiftOutTime, InTime, OutTime, hod_empCode, AppStatus, IsEditable, Remark, Apr_Rmrk, OTCategoryId,
    InOTHrsActual, OutOTHrsActual, OTHrsActual, InOTHrsByEMP, OutOTHrsByEMP, OTHrsByEMP, InOTHrsByHOD, OutOTHrsByHOD, OTHrsByHOD, AprInOTHrs, AprOutOTHrs, AprOTHrs, COPlusHrsEmp, COPlusHrsHOD)
VALUES (9303, 1004, DATEADD(day, -11, CONVERT(date, GETDATE())), DATEADD(day, -12, CONVERT(date, GETDATE())), 'GEN', '1900-01-01 09:00', '1900-01-01 18:00', NULL, NULL, 0, 'I', 'Y', 'Audit prep', NULL, 9301,
        0, 1.30, 1.30, 0, 1.30, 1.30, 0, 0, 0, 0, 0, 0, 0, 0),
    (9304, 1004, DATEADD(day, -13, CONVERT(date, GETDATE())), DATEADD(day, -14, CONVERT(date, GETDATE())), 'GEN', '1900-01-01 09:00', '1900-01-01 18:00', NULL, NULL, 1005, 'R', 'N', 'Late loading', 'Not needed', 9302,
        0, 2.00, 2.00, 0, 2.00, 2.00, 0, 0, 0, 0, 0, 0, 0, 0),
    (9305, 1004, DATEADD(day, -15, CONVERT(date, GETDATE())), DATEADD(day, -16, CONVERT(date, GETDATE())), 'GEN', '1900-01-01 09:00', '1900-01-01 18:00', NULL, NULL, 0, 'I', 'Y', 'Year-end count', NULL, 9301,
        0, 1.00, 1.00, 0, 1.00, 1.00, 0, 0, 0, 0, 0, 0, 0, 0)
GO
INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, Apr_Emp_Code, Apr_Emp_Code_Actual, AvlbApproverList, Feedback_Apr)
VALUES (9, 9303, 1004, 1, 0, 1005, NULL, ',1005,', NULL), (9, 9304, 1004, 1, 3, 1005, 1005, ',1005,', 'Not needed'), (9, 9305, 1004, 1, 0, 1005, NULL, ',1005,', NULL)
GO
-- 10 days ago Suresh left 2.00 late (OT 2.00): he claims only part of it.
INSERT INTO AttenDaily VALUES (1004, DATEADD(day, -10, CONVERT(date, GETDATE())), 1, DATEADD(minute, 540, CAST(DATEADD(day, -10, CONVERT(date, GETDATE())) AS datetime)),
    DATEADD(minute, 1200, CAST(DATEADD(day, -10, CONVERT(date, GETDATE())) AS datetime)), 11.00, 2.00, 'P', '---', 0, -2.00)
GO

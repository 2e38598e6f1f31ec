-- 013 TeamMemberAppr: Suresh's CL application naming 1006 as substitute, awaiting the substitute's answer (AltStatus 1).
INSERT INTO LeaveApp (TransNo, Emp_code, LeaveType, App_Date, From_Date, To_Date, App_Days, Type1, Type2, AppType, UserAppType, CL, AppStatus, IsEditable, Remarks, ReasonId, AltEmp_code, AltStatus)
VALUES (9351, 1004, '---', DATEADD(year, YEAR(GETDATE()) - 2000, '2000-01-20'), DATEADD(year, YEAR(GETDATE()) - 2000, '2000-12-22'), DATEADD(year, YEAR(GETDATE()) - 2000, '2000-12-22'), 1, 'F', 'F', 'CL', 'CL', 1, 'I', 'N', 'Family function', 4, 1006, 1)
GO

-- 013 TeamMemberAppr: Suresh's CL application naming 1006 as substitute, awaiting the substitute's answer (AltStatus 1), for the Wednesday four weeks on.
INSERT INTO LeaveApp (TransNo, Emp_code, LeaveType, App_Date, From_Date, To_Date, App_Days, Type1, Type2, AppType, UserAppType, CL, AppStatus, IsEditable, Remarks, ReasonId, AltEmp_code, AltStatus)
VALUES (9351, 1004, '---', DATEADD(day, -1, CONVERT(date, GETDATE())), DATEADD(day, 32 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())), DATEADD(day, 32 - DATEPART(weekday, GETDATE()), CONVERT(date, GETDATE())), 1, 'F', 'F', 'CL', 'CL', 1, 'I', 'N', 'Family function', 4, 1006, 1)
GO

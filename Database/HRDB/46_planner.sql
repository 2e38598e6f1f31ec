-- Team planner (HRLeave.LeavePlanner, TeamMastTrans.GetTeamTransData): supervisor and public flags of team members, planned leave/OD (PlannerType 1 leave, 2 OD).
ALTER TABLE TeamMastTrans ADD Team_IsSupervisor int NULL, IsPublic int NULL
GO
CREATE TABLE LeavePlanner (TransNo int NOT NULL PRIMARY KEY, emp_code int NOT NULL, FromDate datetime NOT NULL, ToDate datetime NOT NULL, PlannerType int NOT NULL, Remark nvarchar(100) NULL)
GO
INSERT INTO TeamMast VALUES (46, 'Stores Team', 0)
GO
INSERT INTO TeamMastTrans (TeamId, emp_code, Team_IsSupervisor, IsPublic) VALUES (46, 1004, 0, 0), (46, 1005, 1, 1), (46, 1006, 0, 1)
GO
-- The planner reads every member's birth date (half a year away from today).
UPDATE empinfo SET do_birth = DATEADD(month, 6, DATEADD(year, -30, CONVERT(date, GETDATE()))) WHERE emp_code IN (1004, 1005, 1006)
GO
-- Suresh plans leave today; Meera plans an OD tomorrow; Vikram is on approved leave today.
INSERT INTO LeavePlanner VALUES (4601, 1004, CONVERT(date, GETDATE()), CONVERT(date, GETDATE()), 1, 'Planned rest'), (4602, 1005, DATEADD(day, 1, CONVERT(date, GETDATE())), DATEADD(day, 1, CONVERT(date, GETDATE())), 2, 'Vendor visit')
GO
INSERT INTO LeaveApp (TransNo, Emp_code, LeaveType, App_Date, From_Date, To_Date, App_Days, AppType, UserAppType, CL, AppStatus, IsEditable, Remarks)
VALUES (4601, 1006, '---', CONVERT(date, GETDATE()), CONVERT(date, GETDATE()), CONVERT(date, GETDATE()), 1, 'CL', 'CL', 1, 'A', 'N', 'Family visit')
GO
ALTER TABLE WebUserSetup ADD ShowEmpDtls char(1) NULL, ShowSwipeDtls char(1) NULL, ShowPendingTimeSheet char(1) NULL, ShowPendingExpense char(1) NULL
GO
UPDATE WebUserSetup SET ShowEmpDtls = 'Y', ShowSwipeDtls = 'Y', ShowPendingTimeSheet = 'N', ShowPendingExpense = 'N'
GO
-- Meera's days before today: a training she attended yesterday (closed to requests), absent the day before (the muster); the branch holiday of ten days ago is the team's (70_holidays.sql).
INSERT INTO TrainingMast VALUES (4601, 'Forklift Safety', 'FK-01', 2, DATEADD(day, -1, CONVERT(date, GETDATE())), DATEADD(day, -1, CONVERT(date, GETDATE())), 0)
GO
INSERT INTO TrainingTrans (TR_ID, Emp_code, TT_INVDATE, TT_WILLING, TT_ATTENDED) VALUES (4601, 1005, DATEADD(day, -5, CONVERT(date, GETDATE())), 'Y', 'Y')
GO
INSERT INTO Muster VALUES (1005, DATEADD(day, -2, CONVERT(date, GETDATE())), 'A', 1, '')
GO

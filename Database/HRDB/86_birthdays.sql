-- Birthday / work anniversary lists (086 BirthdayList, 005 WorkAnniversaryList): settings and two colleagues of their own.
ALTER TABLE WebUserSetup ADD BdaySlfGrade char(1) NULL, BdaySlfBranch char(1) NULL, BdaySlfDept char(1) NULL, BdaySlfDivision char(1) NULL, BdaySlfUnit char(1) NULL,
    BdaySlfCategory char(1) NULL, BdaySlfGroup char(1) NULL, BirthdayRemBeforeDay int NULL, BirthdayRemAfterDay int NULL, WorkAnvYears nvarchar(50) NULL
GO
ALTER TABLE WebSetUp ADD HideDesignationBday char(1) NULL, HideBranchBday char(1) NULL
GO
UPDATE WebUserSetup SET BdaySlfBranch = 'Y', BirthdayRemBeforeDay = 3, BirthdayRemAfterDay = 7, WorkAnvYears = '1,5,10'
GO
UPDATE WebSetUp SET HideDesignationBday = 'N', HideBranchBday = 'N'
GO
-- Kavya (birthday today, joined 5 years ago today), Arjun (birthday in 3 days, joined 2 years ago today: not in the 1,5,10 years), Neha in another branch (birthday today).
-- Kavya and Arjun were born a multiple of four years back, so that a birthday on 29 February stays one.
INSERT INTO empinfo (emp_code, emp_t_code, emp_name, gr_code, br_code, dept, designame, dojoin, do_birth, webflag, MobiFlag, WebUserGroupIds)
VALUES (1086, 'EMP1086', 'Kavya Menon', 'G1', 'MUM', 'Finance', 'Accountant', DATEADD(year, -5, GETDATE()), DATEADD(year, -28, GETDATE()), 1, 1, '1'),
    (1087, 'EMP1087', 'Arjun Patel', 'G1', 'MUM', 'Sales', 'Sales Executive', DATEADD(year, -2, GETDATE()), DATEADD(year, -32, DATEADD(day, 3, GETDATE())), 1, 1, '1'),
    (1088, 'EMP1088', 'Neha Joshi', 'G1', 'DEL', 'Sales', 'Sales Executive', '2020-01-01', DATEADD(year, -27, GETDATE()), 1, 1, '1')
GO

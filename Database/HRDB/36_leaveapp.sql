-- Leave application (Leave/EmpLeaveApp.aspx).
-- Extended leave rules of a grade (HRUserSetup.WebSetUp.fillLeave_Info_Extn): LWP on the web and its sandwich rule, leave types offered (WebLeaveTypeApp 1),
-- leaves merged (Y), negative balances allowed (1); per leave the days it is applied in advance (PreDeny) and may reach back (PostDeny; 0 no limit),
-- the days it skips (SkipType "WO,PH"), its negative limit (NegBal).
CREATE TABLE Leave_Info_Extn (
    gr_code nvarchar(10) NOT NULL PRIMARY KEY,
    Web_LWP int NOT NULL, LWP_sand nvarchar(10) NULL, WebLeaveTypeApp int NOT NULL, MergeLeaves char(1) NULL, AllowNegativeBal int NOT NULL,
    PL_PreDeny int NULL, PL_PostDeny int NULL, PL_SkipType nvarchar(10) NULL,
    CL_PreDeny int NULL, CL_PostDeny int NULL, CL_SkipType nvarchar(10) NULL,
    SL_PreDeny int NULL, SL_PostDeny int NULL, SL_SkipType nvarchar(10) NULL,
    OL_PreDeny int NULL, OL_PostDeny int NULL, OL_SkipType nvarchar(10) NULL,
    L1_PreDeny int NULL, L1_PostDeny int NULL, L1_SkipType nvarchar(10) NULL,
    L2_PreDeny int NULL, L2_PostDeny int NULL, L2_SkipType nvarchar(10) NULL,
    L3_PreDeny int NULL, L3_PostDeny int NULL, L3_SkipType nvarchar(10) NULL,
    L4_PreDeny int NULL, L4_PostDeny int NULL, L4_SkipType nvarchar(10) NULL,
    L5_PreDeny int NULL, L5_PostDeny int NULL, L5_SkipType nvarchar(10) NULL,
    COMinus_PreDeny int NULL, COMinus_PostDeny int NULL, COMinus_SkipType nvarchar(10) NULL,
    LWP_PreDeny int NULL, LWP_PostDeny int NULL, LWP_SkipType nvarchar(10) NULL,
    PLNegBal float NULL, CLNegBal float NULL, SLNegBal float NULL, OLNegBal float NULL, CONegBal float NULL, L1NegBal float NULL, L2NegBal float NULL, L3NegBal float NULL, L4NegBal float NULL, L5NegBal float NULL
)
GO
-- Grade G1 (Ravi Kumar): sick leave reaches 7 days back, casual leave 2 days in advance.
INSERT INTO Leave_Info_Extn (gr_code, Web_LWP, WebLeaveTypeApp, MergeLeaves, AllowNegativeBal, SL_PostDeny, CL_PreDeny) VALUES ('G1', 1, 1, 'N', 0, 7, 2), ('G2', 1, 1, 'N', 0, 7, 2)
GO
-- Teams (HRLeave.TeamMastTrans): how many other members may be on leave at once (MaxOnLeave, 0 no limit), and the members.
CREATE TABLE TeamMast (TeamId int NOT NULL PRIMARY KEY, TeamName nvarchar(50) NOT NULL, MaxOnLeave int NOT NULL)
GO
CREATE TABLE TeamMastTrans (TeamId int NOT NULL, emp_code int NOT NULL)
GO
INSERT INTO TeamMast VALUES (1, 'Sales Mumbai', 1)
GO
INSERT INTO TeamMastTrans VALUES (1, 1001), (1, 1002)
GO
-- Shifts (ShiftMast; RestrictHalfDayLeave Y: no half day leave in it) and each employee's shift from a date (EmpShift).
CREATE TABLE ShiftMast (ShiftId int NOT NULL PRIMARY KEY, ShiftName nvarchar(50) NOT NULL, RestrictHalfDayLeave char(1) NOT NULL)
GO
CREATE TABLE EmpShift (emp_code int NOT NULL, FromDate datetime NOT NULL, ShiftId int NOT NULL)
GO
INSERT INTO ShiftMast VALUES (1, 'General', 'N'), (2, 'Night', 'Y')
GO
INSERT INTO EmpShift VALUES (1001, '2020-06-01', 1)
GO
-- OD (module 3) and CO+ (module 4) go to the first-level approver.
INSERT INTO WorkFlow_Rule (WorkModule_ID, w_Stage, Apr_level_Id) VALUES (3, 1, 1), (4, 1, 1)
GO
-- Leave application settings: SL from 3 days needs an attachment; a CO is adjusted against a CO+ day of the last 30 days; CO+ also for half days, on weekly offs and holidays.
UPDATE WebUserSetup SET IsSlvPL = 'N', IsSlvCl = 'N', IsSlvSL = 'N', IsSlvOl = 'N', IsSlvLwp = 'N', IsSlvCo = 'N', IsSlvL1 = 'N', IsSlvL2 = 'N', IsSlvL3 = 'N', IsSlvL4 = 'N', IsSlvL5 = 'N',
    SlvRestrictPastDays = 'N', COAdjDays = 30, SLAttachmentReqDays = 3, RestrictLWP = 'N', TeamMemberAsFirstLeaveAppr = 'N', RestrictedMonthsForLeave = '', HideLeaveBalance = 'N',
    ShowApprLvCountMob = 'Y', InstanceCountonAttenPrd = 'N', LeaveNote = '', ODNote = '', COPlusNote = '', COPlusHalfDay = 1, strCOPlusAppType = 'WO,PH'
GO

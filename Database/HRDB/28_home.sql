-- Approval workflow (SpineWorkFlow.WorkFlowRules, SpineHREss.HomePageComp.ApproverPendingList): one row per application (App_ID of the module's table) and stage;
-- Action_ID 0 in process, 2 approved, 3 rejected, 4 lapsed; AvlbApproverList the approvers who may act (",1002,"); Log_Date when the row was written.
CREATE TABLE WorkFlow_Log (
    WorkModule_ID int NOT NULL,
    App_ID int NOT NULL,
    emp_code int NOT NULL,
    w_Stage int NULL,
    Action_ID int NOT NULL,
    AvlbApproverList nvarchar(200) NULL,
    Apr_Emp_Code int NULL,
    Apr_Emp_Code_Actual int NULL,
    Feedback_Apr nvarchar(255) NULL,
    Viewed_Flag tinyint NULL,
    Log_Date datetime NULL DEFAULT (GETDATE())
)
GO
-- Leave applications (HRLeave.EmpLeaveApp); AltEmp_code the substitute, AltStatus 1 in process, 2 approved, 3 rejected, 4 lapsed.
-- RefTransNo: the approved application a cancellation request cancels; LeaveType '---' leave, 'O' OD/CO+; AppType the leave (PL CL SL OL CO LWP CO+ L1-L5),
-- UserAppType the company's name of it; Type1/Type2 F full, H half, HalfType F first, S second; AppStatus I in process, A approved, R rejected, L lapsed, C cancelled.
CREATE TABLE LeaveApp (
    TransNo int NOT NULL PRIMARY KEY,
    Emp_code int NOT NULL,
    AltEmp_code int NULL,
    AltStatus tinyint NULL,
    AltRemark nvarchar(100) NULL,
    AltActionDate datetime NULL,
    RefTransNo int NULL,
    LeaveType nvarchar(5) NULL,
    App_Date datetime NULL,
    From_Date datetime NULL,
    To_Date datetime NULL,
    App_Days float NULL,
    Type1 char(1) NULL,
    HalfType1 char(1) NULL,
    Type2 char(1) NULL,
    HalfType2 char(1) NULL,
    AppType nvarchar(10) NULL,
    UserAppType nvarchar(50) NULL,
    PL float NULL, CL float NULL, SL float NULL, LWP float NULL, OTH float NULL, CO float NULL, COPlus float NULL,
    L1 float NULL, L2 float NULL, L3 float NULL, L4 float NULL, L5 float NULL,
    SLMode tinyint NULL,
    AppStatus char(1) NULL,
    AppFlag char(1) NULL,
    IsEditable char(1) NULL,
    TransType char(1) NULL,
    ApprovedDate datetime NULL,
    Remarks nvarchar(255) NULL,
    AdminFeedback nvarchar(255) NULL,
    AppDocs nvarchar(255) NULL,
    COAdjDate datetime NULL,
    ReasonId int NULL
)
GO
-- Mobile in/out requests (SpineAttendance.DailyAttendance.MobileIORequest).
CREATE TABLE Attendence (
    SrNo int NOT NULL PRIMARY KEY,
    Emp_code int NOT NULL,
    Dt datetime NOT NULL
)
GO
-- The modules' names (the home page's approval badges).
UPDATE WorkFlow_Module SET WorkModule_Name = 'Leave Application' WHERE WorkModule_ID = 1
GO
UPDATE WorkFlow_Module SET WorkModule_Name = 'Mobile In/Out Request' WHERE WorkModule_ID = 11
GO
INSERT INTO WorkFlow_Module (WorkModule_ID, ModuleID, WorkModule_Name) VALUES (2, 'TRAINING', 'Training'), (3, 'OD', 'OD Application'), (4, 'COPLUS', 'CO+ Application'),
    (5, 'SWIPE', 'Swipe Request'), (6, 'EXPENSE', 'Expense'), (7, 'TRAVEL', 'TravelDesk'), (8, 'SHORTTIMEOFF', 'Short Time Off'), (9, 'OT', 'OTApproval'), (10, 'SHIFTCHANGE', 'Shift Change Request')
GO
-- The employees' moods of the day (the home page's mood meter, shown when WebSetUp.ShowMoodMeter is 'Y').
CREATE TABLE EmpMoodMeter (
    emp_code int NOT NULL,
    MoodDate datetime NOT NULL,
    MoodType nvarchar(20) NOT NULL,
    MoodRemark nvarchar(255) NULL
)
GO
UPDATE WebSetUp SET ShowMoodMeter = 'Y'
GO
-- The home page's topics: their titles and whether they are shown.
CREATE TABLE HomePageTopic (
    TopicName nvarchar(50) NOT NULL PRIMARY KEY,
    TopicTitle nvarchar(100) NOT NULL,
    IsVisible int NOT NULL
)
GO
INSERT INTO HomePageTopic (TopicName, TopicTitle, IsVisible) VALUES ('BirthdayList', 'Birthdays', 1), ('WorkAnniversary', 'Work Anniversaries', 1),
    ('MyCalendar', 'My Calendar', 1), ('PolicyDocs', 'Corporate Guidelines', 1)
GO

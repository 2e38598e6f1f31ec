-- Approval workflow (SpineWorkFlow.WorkFlowRules, SpineHREss.HomePageComp.ApproverPendingList): one row per application (App_ID of the module's table) and stage;
-- Action_ID 0 in process, 2 approved, 3 rejected, 4 lapsed; AvlbApproverList the approvers who may act (",1002,").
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
    Viewed_Flag tinyint NULL
)
GO
-- Leave applications (HRLeave.EmpLeaveApp); AltEmp_code the substitute, AltStatus 1 in process, 2 approved, 3 rejected, 4 lapsed.
CREATE TABLE LeaveApp (
    TransNo int NOT NULL PRIMARY KEY,
    Emp_code int NOT NULL,
    AltEmp_code int NULL,
    AltStatus tinyint NULL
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
    (5, 'SWIPE', 'Swipe Request'), (6, 'EXPENSE', 'Expense'), (7, 'TRAVEL', 'TravelDesk'), (8, 'SHORTTIMEOFF', 'Short Time Off'), (9, 'SHIFTCHANGE', 'Shift Change Request'), (10, 'OT', 'OTApproval')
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

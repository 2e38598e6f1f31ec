-- Home page web service (061 SpnStarService): calendar / document / new-joinee settings, holiday banners, notifications, meals, thoughts, rewards, vacancies.
ALTER TABLE WebSetUp ADD CalShowShift char(1) NULL, CalShowLateMark char(1) NULL, ShowWeeklyAttendanceInMobileHR char(1) NULL, HideOtherDocs char(1) NULL, AllowContentOfNewJoinee char(1) NULL
GO
UPDATE WebSetUp SET CalShowShift = 'Y', CalShowLateMark = 'Y', ShowWeeklyAttendanceInMobileHR = 'Y', HideOtherDocs = 'N', AllowContentOfNewJoinee = 'N'
GO
ALTER TABLE WebUserSetup ADD AttachEmpCodeNewJoinee char(1) NULL
GO
ALTER TABLE Holidays ADD HolidayImage nvarchar(100) NULL
GO
CREATE TABLE EmpAlerts (noteid int NOT NULL PRIMARY KEY, emp_code int NOT NULL, AlertNote nvarchar(500) NOT NULL, IsViewed bit NOT NULL)
GO
CREATE TABLE MealMenu (MealDate datetime NOT NULL, MealType char(1) NOT NULL, MealDesc nvarchar(200) NOT NULL)
GO
CREATE TABLE ThoughtMast (mDay int NOT NULL, mMonth int NOT NULL, Thought nvarchar(500) NOT NULL)
GO
-- Rewards: RewardType 1 new joinees, 2 achievers; the employees of each with how they are shown ("No": not hidden).
CREATE TABLE RewardMast (id int NOT NULL PRIMARY KEY, RewardType int NOT NULL, Title nvarchar(100) NOT NULL, Descp nvarchar(200) NULL, StartDate datetime NOT NULL, IsActive bit NOT NULL)
GO
CREATE TABLE RewardEmp (id int NOT NULL, emp_code int NOT NULL, Achievement nvarchar(200) NULL, CustomTitle nvarchar(100) NULL, CustomDescription nvarchar(200) NULL,
    HideDesignation nvarchar(3) NULL, Hidedept nvarchar(3) NULL, IsActive char(1) NOT NULL)
GO
CREATE TABLE VacancyMast (VacancyId int NOT NULL PRIMARY KEY, Location nvarchar(50) NOT NULL, DesigName nvarchar(50) NOT NULL, NoPost int NOT NULL, DatePosted datetime NOT NULL,
    JobDept nvarchar(50) NULL, ReqExpYears int NULL, ReqExpMonth int NULL, ExpYear int NULL, IsOpen bit NOT NULL)
GO
INSERT INTO EmpAlerts (noteid, emp_code, AlertNote, IsViewed) VALUES (1, 1001, 'Submit your investment declaration', 0), (2, 1004, 'Collect your new ID card from HR', 0)
GO
-- The home page's widgets (HRUserSetup.WebSetUp.HomePageNewSetup): their place and the div the home page's script fills (homepage.js; d20 weekly attendance, added by the service).
ALTER TABLE HomePageTopic ADD SetupType nvarchar(20) NULL, RowPos int NULL, ColPos int NULL, DivId nvarchar(20) NULL, DivWidth int NULL, DivHeight int NULL, RowSpan int NULL, ColSpan int NULL
GO
UPDATE HomePageTopic SET SetupType = 'HomePage', RowSpan = 0, ColSpan = 0, DivWidth = 300, DivHeight = 250, RowPos = CASE TopicName WHEN 'PolicyDocs' THEN 5 ELSE 1 END,
    ColPos = CASE TopicName WHEN 'BirthdayList' THEN 1 WHEN 'WorkAnniversary' THEN 2 WHEN 'MyCalendar' THEN 3 ELSE 1 END,
    DivId = CASE TopicName WHEN 'BirthdayList' THEN 'd1' WHEN 'WorkAnniversary' THEN 'd2' WHEN 'MyCalendar' THEN 'd3' ELSE 'd9' END
GO
INSERT INTO HomePageTopic (TopicName, TopicTitle, IsVisible, SetupType, RowPos, ColPos, DivId, DivWidth, DivHeight, RowSpan, ColSpan) VALUES
    ('PendingList', 'Pending Applications', 1, 'HomePage', 2, 1, 'd4', 300, 250, 0, 0), ('Notification', 'Alerts', 1, 'HomePage', 2, 2, 'd5', 300, 250, 0, 0),
    ('ThoughtOfTheDay', 'Thought of the Day', 1, 'HomePage', 2, 3, 'd6', 300, 250, 0, 0), ('Events', 'News', 1, 'HomePage', 3, 1, 'd7', 300, 250, 0, 0),
    ('PhotoGallery', 'Photo Gallery', 1, 'HomePage', 3, 2, 'd8', 300, 250, 0, 0), ('MealOfTheDay', 'Meals', 1, 'HomePage', 4, 1, 'd10', 300, 250, 0, 0),
    ('Vacancies', 'Vacancies', 1, 'HomePage', 4, 2, 'd11', 300, 250, 0, 0)
GO
-- Today's news (DocType D) shown between its event dates, today's meals and thought, an open vacancy.
ALTER TABLE PolicyDocs ADD EventStartDate datetime NULL, EventEndDate datetime NULL
GO
INSERT INTO PolicyDocs (DocId, DocType, DocTitle, DocUrl, DocDesc, IsVisible, IsEmpAccRequire, EventStartDate, EventEndDate)
VALUES (9801, 'D', 'Annual Day', NULL, 'The annual day is celebrated at the Mumbai office this Friday.', 0, 0, DATEADD(day, -1, CONVERT(date, GETDATE())), DATEADD(day, 5, CONVERT(date, GETDATE())))
GO
INSERT INTO MealMenu (MealDate, MealType, MealDesc) VALUES (CONVERT(date, GETDATE()), 'B', 'Idli and sambar'), (CONVERT(date, GETDATE()), 'L', 'Veg thali'), (CONVERT(date, GETDATE()), 'D', 'Dal khichdi')
GO
INSERT INTO ThoughtMast (mDay, mMonth, Thought) VALUES (DAY(GETDATE()), MONTH(GETDATE()), 'Well begun is half done.')
GO
INSERT INTO VacancyMast (VacancyId, Location, DesigName, NoPost, DatePosted, JobDept, ReqExpYears, ReqExpMonth, ExpYear, IsOpen) VALUES (9801, 'Mumbai', 'Sales Executive', 2, CONVERT(date, GETDATE()), 'Sales', 2, 0, 2, 1)
GO
-- One of Ravi's pending leaves came in last month (the pending list's counts of this and last month).
UPDATE WorkFlow_Log SET Log_Date = DATEADD(month, -1, GETDATE()) WHERE WorkModule_ID = 1 AND App_ID = 1 AND Action_ID = 0
GO

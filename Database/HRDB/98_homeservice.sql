-- Home page web service (061 SpnStarService): calendar / document / new-joinee settings, holiday banners, notifications, meals, thoughts, rewards, vacancies.
ALTER TABLE WebSetUp ADD CalShowShift char(1) NULL, CalShowLateMark char(1) NULL, ShowWeeklyAttendanceInMobileHR char(1) NULL, HideOtherDocs char(1) NULL, AllowContentOfNewJoinee char(1) NULL
GO
UPDATE WebSetUp SET CalShowShift = 'Y', CalShowLateMark = 'Y', ShowWeeklyAttendanceInMobileHR = 'N', HideOtherDocs = 'N', AllowContentOfNewJoinee = 'N'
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
INSERT INTO EmpAlerts (noteid, emp_code, AlertNote, IsViewed) VALUES (1, 1001, 'Submit your investment declaration', 0)
GO

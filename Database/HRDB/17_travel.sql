-- Travel desk (SpineExpense.TravelRequest): requests, groups and their categories, modes, accommodation, tours (cities: ExpenseCityMaster, 73_expense.sql), settings.
CREATE TABLE TravelReq (
    TravelReqId int NOT NULL PRIMARY KEY,
    Emp_code int NOT NULL,
    ReqDate datetime NULL, ReqTime datetime NULL,
    FromDate datetime NULL, FromTime nvarchar(10) NULL, ToDate datetime NULL, ToTime nvarchar(10) NULL,
    TravelLocation nvarchar(50) NULL, TravelPurpose nvarchar(255) NULL, Remark nvarchar(255) NULL,
    PreferedMode int NULL, AppStatus char(1) NULL, IsEditable char(1) NULL, ApproveDate datetime NULL, AdminFeedback nvarchar(255) NULL,
    TravelRequestGroupId int NULL, TravelCategoryId int NULL, TravelModeId int NULL, TravelAccoId int NULL, JourneyMode tinyint NULL,
    IsAccReq tinyint NULL, IsPickReq tinyint NULL, IsDropReq tinyint NULL, IsAdvanceReq tinyint NULL,
    AdvanceInRs decimal(12, 2) NULL, AdvanceInForeign decimal(12, 2) NULL, CurrType nvarchar(10) NULL,
    ReportInDate datetime NULL, ReportOutDate datetime NULL, ODFromDate datetime NULL, ODToDate datetime NULL,
    Attachment nvarchar(255) NULL, ActualApproverCode int NULL, TravelTypeID int NULL, CityID int NULL, FromCityID int NULL, TourId int NULL
)
GO
-- Travel types (seeded in 73_expense.sql).
CREATE TABLE TravelTypeMaster (traveltypeid int NOT NULL PRIMARY KEY, traveltype nvarchar(50) NOT NULL)
GO
-- A group's options (1: offered) and the categories it may use; modes and accommodation belong to a category.
CREATE TABLE TravelReqGroupMast (
    TravelRequestGroupId int NOT NULL PRIMARY KEY, GroupName nvarchar(50) NOT NULL,
    IsAccReq tinyint NOT NULL, IsPickReq tinyint NOT NULL, IsDropReq tinyint NOT NULL, IsAdvanceReq tinyint NOT NULL, IsAdvInForeign tinyint NOT NULL, IsODMarkReq tinyint NOT NULL
)
GO
CREATE TABLE EmpTravelReqGroup (emp_code int NOT NULL PRIMARY KEY, TravelRequestGroupId int NOT NULL)
GO
CREATE TABLE TravelReqGroupCategory (TravelRequestGroupId int NOT NULL, TravelCategoryId int NOT NULL)
GO
CREATE TABLE TravelCategoryMast (TravelCategoryId int NOT NULL PRIMARY KEY, TravelCategoryName nvarchar(50) NOT NULL)
GO
CREATE TABLE TravelModeMast (TravelModeId int NOT NULL PRIMARY KEY, TravelCategoryId int NOT NULL, TravelModeName nvarchar(50) NOT NULL)
GO
CREATE TABLE TravelAccoMast (TravelAccoId int NOT NULL PRIMARY KEY, TravelCategoryId int NOT NULL, TravelAccoName nvarchar(50) NOT NULL)
GO
CREATE TABLE TourMaster (
    TourId int NOT NULL PRIMARY KEY, emp_code int NOT NULL, TourCode nvarchar(20) NOT NULL,
    FromDt datetime NOT NULL, ToDt datetime NOT NULL, Remark nvarchar(255) NULL, IsCompleted tinyint NOT NULL
)
GO
ALTER TABLE WebUserSetup ADD DoNotAllowSameCity char(1) NULL
GO
ALTER TABLE WebUserSetup ADD MakeTravelLocationOptional char(1) NULL
GO
ALTER TABLE WebUserSetup ADD HideReportingDateTime char(1) NULL
GO
ALTER TABLE WebUserSetup ADD ShowTourOnTravelRequest char(1) NULL
GO
ALTER TABLE WebUserSetup ADD AllowPastXXDaysTravelRequest nvarchar(5) NULL
GO
UPDATE WebUserSetup SET DoNotAllowSameCity = 'Y', MakeTravelLocationOptional = 'N', HideReportingDateTime = 'N', ShowTourOnTravelRequest = 'Y', AllowPastXXDaysTravelRequest = '7'
GO
INSERT INTO TravelReqGroupMast VALUES (1, 'Staff', 1, 1, 0, 1, 0, 1)
GO
INSERT INTO EmpTravelReqGroup VALUES (1001, 1), (1004, 1)
GO
INSERT INTO TravelReqGroupCategory VALUES (1, 1)
GO
INSERT INTO TravelCategoryMast VALUES (1, 'Business'), (2, 'Training')
GO
INSERT INTO TravelModeMast VALUES (1, 1, 'Train'), (2, 1, 'Air')
GO
INSERT INTO TravelAccoMast VALUES (1, 1, 'Hotel')
GO
-- Travel requests (module 7) follow one approval stage at level 1.
INSERT INTO WorkFlow_Rule (WorkModule_ID, w_Stage, Apr_level_Id) VALUES (7, 1, 1)
GO
-- Suresh Rao's (1004) tour of next week, and his request on it (with an itinerary attached) awaiting Meera Iyer (1005).
INSERT INTO TourMaster VALUES (1, 1004, 'TC0001', DATEADD(day, 7, CONVERT(date, GETDATE())), DATEADD(day, 10, CONVERT(date, GETDATE())), 'Vendor audits', 0)
GO
INSERT INTO TravelReq (TravelReqId, Emp_code, ReqDate, FromDate, ToDate, TravelLocation, TravelPurpose, AppStatus, IsEditable, TravelRequestGroupId, TravelCategoryId, TravelModeId, JourneyMode, TravelTypeID, CityID, FromCityID, TourId, ReqTime, Attachment)
VALUES (1701, 1004, CONVERT(date, GETDATE()), DATEADD(day, 7, CONVERT(date, GETDATE())), DATEADD(day, 8, CONVERT(date, GETDATE())), 'Pune', 'Vendor audit', 'I', 'Y', 1, 1, 1, 2, 1, 1, 2, 1, GETDATE(), 'itinerary1701.pdf')
GO

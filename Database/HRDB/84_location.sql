-- Mobile clock in/out with location (myloc.aspx), its approval (Atten/MobileIOApproval.aspx) and the geo-fences (Atten/fenceApplicationReq.aspx).
ALTER TABLE LocationStatusList ADD EntryTime datetime NULL, locationInfo nvarchar(300) NULL, LatiCoords float NULL, LangCoords float NULL, FenceFlag tinyint NULL, FenceId int NULL,
    TimeZoneId int NULL, EmpImage nvarchar(200) NULL, MobEmpRemark nvarchar(100) NULL, ReqFrom int NULL, AppliedBy int NULL, AppliedByEmpCode int NULL, BodyTemp decimal(5, 2) NULL,
    ContainmentZone int NULL, ClientIPAdd nvarchar(50) NULL
GO
-- A mark made while mobile in/out approval is on is a request: OriIn_Out I/O, UserMacName the location, AppStatus I in process, A approved, R rejected.
ALTER TABLE Attendence ADD EntryDate datetime NULL, OriIn_Out nvarchar(1) NULL, MobEmpRemark nvarchar(100) NULL, UserMacName nvarchar(300) NULL, EmpImage nvarchar(200) NULL,
    ContainmentZone int NULL, BodyTemp decimal(5, 2) NULL, ReqFrom int NULL, AppStatus nvarchar(1) NULL, Apr_Remark nvarchar(100) NULL
GO
-- The sample marks of 12_empreqhome.sql and 29_hodreqhome.sql as the program stores its own: the day in EntryDt / Dt, the time in EntryTime / EntryDate, made by the
-- user (ReqFrom 1). Ravi's requests: clocked in at 9 today (his mark), a week and two weeks ago; clocked out at 6 a week ago (approved) and at 1 today.
UPDATE LocationStatusList SET EntryTime = EntryDt, EntryDt = CONVERT(date, EntryDt), ReqFrom = 1 WHERE EntryTime IS NULL
GO
UPDATE Attendence SET EntryDate = DATEADD(hour, CASE SrNo WHEN 4 THEN 18 WHEN 5 THEN 13 ELSE 9 END, Dt), OriIn_Out = CASE WHEN SrNo IN (4, 5) THEN 'O' ELSE 'I' END,
    ReqFrom = 1, AppStatus = CASE SrNo WHEN 4 THEN 'A' ELSE 'I' END WHERE EntryDate IS NULL
GO
-- No mark of today lies after the load: today's clock-in is Ravi's mark (at 9, or at the load if earlier), the clock-out of 1 is at the load if that is earlier.
UPDATE Attendence SET EntryDate = (SELECT EntryTime FROM LocationStatusList WHERE emp_code = 1001 AND EntryDt = Attendence.Dt) WHERE SrNo = 1
GO
UPDATE Attendence SET EntryDate = GETDATE() WHERE SrNo = 5 AND EntryDate > GETDATE()
GO
ALTER TABLE WebUserSetup ADD MobileIOApproval char(1) NULL, LocMandatory char(1) NULL, RemarkMandatory char(1) NULL, ShowCovid char(1) NULL, CaptureMaxTemp nvarchar(10) NULL,
    ShowMapMarkInOut char(1) NULL, MarkInOutClientMacTime char(1) NULL, SaveEmpImgMobile char(1) NULL, CaptureIP char(1) NULL, MobClockIORejEmail char(1) NULL
GO
UPDATE WebUserSetup SET MobileIOApproval = 'Y', LocMandatory = 'Y', RemarkMandatory = 'N', ShowCovid = 'N', CaptureMaxTemp = '0', ShowMapMarkInOut = 'N', MarkInOutClientMacTime = 'N',
    SaveEmpImgMobile = 'N', CaptureIP = 'Y', MobClockIORejEmail = 'Y'
GO
-- MarkInOut 1: the employee may be clocked in/out by his manager or HR; LastTimeZoneId: his last chosen time zone.
ALTER TABLE empinfo ADD MarkInOut int NULL, LastTimeZoneId int NULL
GO
UPDATE empinfo SET MarkInOut = 1
GO
-- Fences: corner latitudes X and longitudes Y; ReqStatus 1 in process, 2 approved, 3 rejected; emp_code who asked for it.
CREATE TABLE FenceMaster (
    FenceID int NOT NULL PRIMARY KEY,
    FenceName nvarchar(60) NOT NULL,
    NWX float NOT NULL, NWY float NOT NULL, NEX float NOT NULL, NEY float NOT NULL,
    SWX float NOT NULL, SWY float NOT NULL, SEX float NOT NULL, SEY float NOT NULL,
    emp_code int NULL,
    ReqStatus int NOT NULL,
    FenceCreatedDate datetime NULL
)
GO
INSERT INTO FenceMaster VALUES (1, 'Mumbai Office', 19.08, 72.87, 19.08, 72.88, 19.07, 72.87, 19.07, 72.88, 1003, 2, '2024-01-01')
GO
CREATE TABLE ShiftFence (ShiftId int NOT NULL, FenceID int NOT NULL)
GO
INSERT INTO ShiftFence VALUES (1, 1)
GO
CREATE TABLE TimeZoneFormat (Id int NOT NULL PRIMARY KEY, TimeZoneDisplay nvarchar(100) NOT NULL, TimeZoneUserDisplay nvarchar(100) NOT NULL)
GO
-- TimeZoneDisplay: the zone's DisplayName as the host's TimeZoneInfo.GetSystemTimeZones() gives it (myloc looks it up by that); Mono names zones by abbreviation.
INSERT INTO TimeZoneFormat VALUES (1, 'GMT', 'UTC')
GO

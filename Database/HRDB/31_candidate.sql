-- Candidate portal: candidates (sign-in by corporate id, profile form), their resume and documents, job-board sources, the source list, OTPs, SMS and error logs.
CREATE TABLE CandidateMaster (
    CandidateId int IDENTITY(1,1) PRIMARY KEY,
    ReferenceNo nvarchar(20), CorporateId nvarchar(50), VacancyCode nvarchar(50), PanNumber nvarchar(20), FatherName nvarchar(100), OrgId nvarchar(20),
    Title nvarchar(10), CandidateName nvarchar(100), MiddleName nvarchar(100), LastName nvarchar(100), Gender nvarchar(1), DOB nvarchar(20), AadharNo nvarchar(20),
    MobileNo nvarchar(20), EmailId nvarchar(100), Address1 nvarchar(200), City nvarchar(50), PinCode nvarchar(10), HighestQualification nvarchar(100),
    ExpYears nvarchar(5), ExpMonths nvarchar(5), SkillSet nvarchar(500), PrefLocation nvarchar(100), MedicalRemark nvarchar(1000),
    RefContactName nvarchar(40), RefContactNo nvarchar(10), RefRelation nvarchar(20), LanguagesKnown nvarchar(100)
)
GO
CREATE TABLE CandidateResume (candidateId int, ResumeFileData nvarchar(max), UploadedFileName nvarchar(200), FileExtension nvarchar(10), ExtensionOriginal nvarchar(10), Data nvarchar(max))
GO
CREATE TABLE CandidateDocument (
    CandidateId int, DocumentFileData1 nvarchar(max), DocumentFileData2 nvarchar(max), DocumentFileData3 nvarchar(max), DocumentFileData4 nvarchar(max), DocumentFileData5 nvarchar(max),
    FileName nvarchar(200), FileName2 nvarchar(200), FileName3 nvarchar(200), FileName4 nvarchar(200), FileName5 nvarchar(200), FileExtension nvarchar(10),
    ExtensionOriginal nvarchar(10), ExtensionOriginal2 nvarchar(10), ExtensionOriginal3 nvarchar(10), ExtensionOriginal4 nvarchar(10), ExtensionOriginal5 nvarchar(10), Data nvarchar(max)
)
GO
CREATE TABLE CandidateSource (JobBoardId nvarchar(120), CandidateId int)
GO
CREATE TABLE CandidateAdvertisement (AdvId int PRIMARY KEY, NewsPaperName nvarchar(100))
GO
CREATE TABLE CandidateOTP (OtpId int IDENTITY(1,1) PRIMARY KEY, CustomerNo nvarchar(50), Otp nvarchar(10), Module nvarchar(5), OtpType nvarchar(5), Mode nvarchar(5), ClientIP nvarchar(50), CreatedOn datetime)
GO
CREATE TABLE CandidateErrorLog (Id int IDENTITY(1,1) PRIMARY KEY, sXML nvarchar(max), sProc nvarchar(100), StaffID nvarchar(20), sNodeType nvarchar(50), sCompXGrpId nvarchar(50), sNodeParent nvarchar(50), LoggedOn datetime)
GO
CREATE TABLE CandidateSmsLog (Id int IDENTITY(1,1) PRIMARY KEY, MobileNo nvarchar(20), Message nvarchar(500), StaffID nvarchar(20), SentOn datetime)
GO
CREATE PROCEDURE deltrext_ErrorLog_Insert @sXML nvarchar(max), @sProc nvarchar(100), @StaffID nvarchar(20), @sNodeType nvarchar(50), @sCompXGrpId nvarchar(50), @sNodeParent nvarchar(50)
AS
INSERT INTO CandidateErrorLog (sXML, sProc, StaffID, sNodeType, sCompXGrpId, sNodeParent, LoggedOn) VALUES (@sXML, @sProc, @StaffID, @sNodeType, @sCompXGrpId, @sNodeParent, GETDATE())
GO
CREATE PROCEDURE Que_Request_Promotion_NotificationAlerts @mphnoto nvarchar(20), @mmsg nvarchar(500), @StaffID nvarchar(20)
AS
INSERT INTO CandidateSmsLog (MobileNo, Message, StaffID, SentOn) VALUES (@mphnoto, @mmsg, @StaffID, GETDATE())
GO
INSERT INTO CandidateAdvertisement (AdvId, NewsPaperName) VALUES (1, 'LinkedIn')
GO
INSERT INTO CandidateAdvertisement (AdvId, NewsPaperName) VALUES (2, 'The Daily Times')
GO
-- A candidate who applied through the job board (key "MerJobBoard" + mobile), with a resume and documents on file.
INSERT INTO CandidateMaster (ReferenceNo, CorporateId, Title, CandidateName, LastName, Gender, MobileNo, EmailId) VALUES ('CAN1', 'CORP501', 'Mr.', 'Arjun', 'Mehta', 'M', '9876500001', 'arjun@example.com')
GO
INSERT INTO CandidateSource (JobBoardId, CandidateId) VALUES ('MerJobBoard9876500001', 1)
GO
INSERT INTO CandidateResume (candidateId, ResumeFileData, UploadedFileName, FileExtension, ExtensionOriginal, Data) VALUES (1, 'UEsDBA==', 'arjun_cv.pdf', 'pdf', '.pdf', 'x')
GO
INSERT INTO CandidateDocument (CandidateId, DocumentFileData1, FileName, DocumentFileData2, FileName2, FileExtension, ExtensionOriginal, ExtensionOriginal2, Data) VALUES (1, 'AAAA', 'pan.pdf', 'BBBB', 'degree.pdf', 'pdf', '.pdf', '.pdf', 'x')
GO

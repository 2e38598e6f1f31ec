-- Training (SpineTraining): topics, the trainings of a topic (Status 1 open), the employees' requests (AppStatus I in process, A approved, R rejected;
-- islocked 1 when the admin locked it), and the employees nominated for a training (TrainingTrans: invitation, willingness Y/N, attendance Y/N, feedback,
-- certificate document, post-training commitment).
CREATE TABLE TrainingTopic (TopicId int NOT NULL PRIMARY KEY, TopicName nvarchar(100) NOT NULL)
GO
CREATE TABLE TrainingMast (
    TR_ID int NOT NULL PRIMARY KEY, TR_NAME nvarchar(100) NOT NULL, TrainingCode nvarchar(20) NOT NULL, TopicId int NOT NULL,
    FromDate datetime NULL, ToDate datetime NULL, Status int NOT NULL
)
GO
CREATE TABLE TrainingRequest (
    ReqNo int NOT NULL PRIMARY KEY, Emp_code int NOT NULL, ReqDt datetime NOT NULL, ReqTime nvarchar(16) NULL, TopicId int NULL, TR_ID int NULL, Ref_Emp_code int NULL,
    Remark nvarchar(255) NULL, AppStatus char(1) NOT NULL, IsEditable char(1) NULL, AppRemark nvarchar(255) NULL, AppDate datetime NULL, PMSPeriodId int NULL, PMSEmp_code int NULL,
    FinalApproverEmpCode int NULL, ActualApproverCode int NULL, IsCallfromMobile bit NULL, islocked int NOT NULL DEFAULT 0
)
GO
CREATE TABLE TrainingTrans (
    TR_ID int NOT NULL, Emp_code int NOT NULL, TT_INVDATE datetime NULL, TT_WILLING char(1) NULL, TT_ATTENDED char(1) NULL, TT_Feedback nvarchar(255) NULL,
    TT_Doc nvarchar(255) NULL, TT_Certificate nvarchar(255) NULL, TT_CommitDt datetime NULL, TT_DeadlineDt datetime NULL, TT_CommitNote nvarchar(255) NULL,
    islocked int NOT NULL DEFAULT 0
)
GO
INSERT INTO TrainingTopic VALUES (1, 'Leadership'), (2, 'Safety')
GO
-- Leading Teams (T+14, T+15) lies clear of Ravi's vacation 7708 (T+10..T+12) and Suresh's tour (T+7..T+10), Fire Safety (T-31) of Ravi's 7701 (T-30, T-29).
INSERT INTO TrainingMast VALUES (1, 'Leading Teams', 'LT-01', 1, DATEADD(day, 14, CONVERT(date, GETDATE())), DATEADD(day, 15, CONVERT(date, GETDATE())), 1),
    (2, 'Coaching Basics', 'CB-01', 1, DATEADD(day, -20, CONVERT(date, GETDATE())), DATEADD(day, -19, CONVERT(date, GETDATE())), 1),
    (3, 'Fire Safety', 'FS-01', 2, DATEADD(day, -31, CONVERT(date, GETDATE())), DATEADD(day, -31, CONVERT(date, GETDATE())), 1),
    (4, 'First Aid', 'FA-01', 2, NULL, NULL, 0)
GO
-- Training requests go to the first-level approver.
INSERT INTO WorkFlow_Rule (WorkModule_ID, w_Stage, Apr_level_Id) VALUES (2, 1, 1)
GO
-- Ravi Kumar's (1001) two requests of the HodReqHome counts (29_hodreqhome.sql): one awaiting Anita, one she approved.
INSERT INTO TrainingRequest (ReqNo, Emp_code, ReqDt, TopicId, TR_ID, Ref_Emp_code, Remark, AppStatus, IsEditable, AppRemark) VALUES
    (1, 1001, DATEADD(day, -3, CONVERT(date, GETDATE())), 1, 1, 0, 'For my new team', 'I', 'Y', NULL),
    (2, 1001, DATEADD(day, -40, CONVERT(date, GETDATE())), 2, 3, 0, 'Floor warden', 'A', 'Y', 'Go ahead')
GO
-- Suresh Rao's (1004) requests awaiting Meera Iyer (1005): one open, one the admin locked.
INSERT INTO TrainingRequest (ReqNo, Emp_code, ReqDt, TopicId, TR_ID, Ref_Emp_code, Remark, AppStatus, IsEditable, islocked) VALUES
    (2601, 1004, DATEADD(day, -2, CONVERT(date, GETDATE())), 1, 2, 0, 'To coach juniors', 'I', 'Y', 0),
    (2602, 1004, DATEADD(day, -2, CONVERT(date, GETDATE())), 2, 3, 0, 'Site safety', 'I', 'Y', 1)
GO
-- Suresh is nominated for two trainings: invited to the coming one, attended the past one.
INSERT INTO TrainingTrans (TR_ID, Emp_code, TT_INVDATE, TT_WILLING, TT_ATTENDED, TT_Feedback) VALUES
    (1, 1004, DATEADD(day, -1, CONVERT(date, GETDATE())), NULL, NULL, NULL), (3, 1004, DATEADD(day, -35, CONVERT(date, GETDATE())), 'Y', 'Y', 'Useful drill')
GO

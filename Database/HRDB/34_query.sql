-- Query desk (034 QryDesk/AddQuery.aspx): categories, sub-categories, approvers per category, queries and their replies.
ALTER TABLE WebUserSetup ADD DisplayReqPrefix nvarchar(10) NULL
GO
CREATE TABLE QueHRCategory (
    QueHRCategoryId int NOT NULL PRIMARY KEY,
    QueHRCategoryName nvarchar(100) NOT NULL
)
GO
CREATE TABLE QueryHRSubCategory (
    QueryHRSubCategoryId int NOT NULL PRIMARY KEY,
    QueryHRCategoryId int NOT NULL,
    QueryHRSubCategoryName nvarchar(100) NOT NULL
)
GO
CREATE TABLE QueHRCategoryApprover (
    QueHRCategoryId int NOT NULL,
    Emp_Code int NOT NULL
)
GO
-- A head query has HeadQueryId = its own HRQueryId; replies carry the head's id. IsRead: read by the thread's other side.
CREATE TABLE HRQueryMast (
    HRQueryId int IDENTITY(1,1) PRIMARY KEY,
    HeadQueryId int NOT NULL,
    Emp_Code int NOT NULL,
    QueHRCategoryId int NOT NULL,
    QueryHRSubCategoryId int NOT NULL,
    QueryDate datetime NOT NULL,
    QuerySub nvarchar(100) NULL,
    QueryText nvarchar(2000) NOT NULL,
    QuePriority tinyint NOT NULL,
    QueAttachFile nvarchar(200) NULL,
    IsEditMode tinyint NOT NULL,
    IsClosed tinyint NOT NULL,
    CloseRemark nvarchar(500) NULL,
    CloseDt datetime NULL,
    IsRead bit NOT NULL DEFAULT 0
)
GO
INSERT INTO QueHRCategory VALUES (1, 'Payroll')
INSERT INTO QueHRCategory VALUES (2, 'Leave')
INSERT INTO QueryHRSubCategory VALUES (1, 1, 'Salary slip')
INSERT INTO QueryHRSubCategory VALUES (2, 1, 'Tax deduction')
INSERT INTO QueryHRSubCategory VALUES (3, 2, 'Leave balance')
INSERT INTO QueHRCategoryApprover VALUES (1, 1003)
GO

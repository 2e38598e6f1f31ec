-- Password reset links sent by forgotPass.aspx: ResetGUID is the link's id, IsAccessed 1 once it was opened.
CREATE TABLE EmpPassResetReq (
    ResetGUID nvarchar(50) NOT NULL PRIMARY KEY,
    emp_code int NOT NULL,
    IsAccessed int NOT NULL,
    ReqDate datetime NOT NULL
)
GO

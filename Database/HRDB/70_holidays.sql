-- Holidays of a branch (br_code) or of all branches (br_code NULL): the holiday list (SpineHREss.EmpPersonalDetail).
CREATE TABLE Holidays (
    Dt datetime NOT NULL,
    br_code nvarchar(10) NULL,
    Remarks nvarchar(100) NOT NULL
)
GO
-- The menus of the self-service pages and the web user groups that have them (General.ValidatePageAccess); Section: the menu that lists them (HRLeave.HRMenu).
CREATE TABLE menu_info (
    MenuId int NOT NULL PRIMARY KEY,
    MenuName nvarchar(100) NOT NULL,
    PageUrl nvarchar(200) NOT NULL,
    WebUserGroupIds nvarchar(50) NOT NULL,
    Section nvarchar(20) NULL
)
GO
INSERT INTO menu_info (MenuId, MenuName, PageUrl, WebUserGroupIds, Section) VALUES (1, 'Holiday List', '~/SelfService/HolidayList.aspx', '1', 'QuickInfo')
GO
-- Sample holidays around the day the database is loaded: two passed, two to come, one of another branch.
INSERT INTO Holidays (Dt, br_code, Remarks) VALUES (DATEADD(day, -60, CONVERT(date, GETDATE())), NULL, 'Annual Day')
GO
INSERT INTO Holidays (Dt, br_code, Remarks) VALUES (DATEADD(day, -10, CONVERT(date, GETDATE())), 'MUM', 'Mumbai Local Festival')
GO
INSERT INTO Holidays (Dt, br_code, Remarks) VALUES (DATEADD(day, 20, CONVERT(date, GETDATE())), NULL, 'Foundation Day')
GO
INSERT INTO Holidays (Dt, br_code, Remarks) VALUES (DATEADD(day, 45, CONVERT(date, GETDATE())), 'MUM', 'Harvest Festival')
GO
INSERT INTO Holidays (Dt, br_code, Remarks) VALUES (DATEADD(day, 30, CONVERT(date, GETDATE())), 'DEL', 'Delhi Branch Day')
GO

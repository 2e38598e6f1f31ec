-- Clock in/out marks of the employees (SpineAttendance.DailyAttendance.fillLocationStatusList): InOutFlag 1 in, 2 out.
CREATE TABLE LocationStatusList (
    emp_code int NOT NULL,
    EntryDt datetime NOT NULL,
    InOutFlag tinyint NOT NULL
)
GO
-- Workflow approvers (SpineWorkFlow.WorkFlowRules): an employee's primary approver per level, the levels of each module's stages, the modules.
CREATE TABLE WorkflowEmpinfo (
    emp_code int NOT NULL,
    apr_level_id int NOT NULL,
    Apr_Emp_Code int NOT NULL
)
GO
CREATE TABLE WorkFlow_Rule (
    WorkModule_ID int NOT NULL,
    w_Stage int NOT NULL,
    Apr_level_Id int NOT NULL
)
GO
CREATE TABLE WorkFlow_Module (
    WorkModule_ID int NOT NULL PRIMARY KEY,
    ModuleID nvarchar(30) NOT NULL,
    WorkModule_Name nvarchar(50) NULL
)
GO
INSERT INTO WorkFlow_Module (WorkModule_ID, ModuleID) VALUES (1, 'LEAVE')
GO
INSERT INTO WorkFlow_Module (WorkModule_ID, ModuleID) VALUES (11, 'ATTENDENCE')
GO
INSERT INTO WorkFlow_Rule (WorkModule_ID, w_Stage, Apr_level_Id) VALUES (1, 1, 1)
GO
INSERT INTO WorkFlow_Rule (WorkModule_ID, w_Stage, Apr_level_Id) VALUES (11, 1, 1)
GO
-- Expense (module 6), whose pending list reads the approver of the stage's level (HodReqHome.aspx).
INSERT INTO WorkFlow_Rule (WorkModule_ID, w_Stage, Apr_level_Id) VALUES (6, 1, 1)
GO
-- Anita Sharma (1002) approves Ravi Kumar (1001); Ravi clocked in this morning, at 9 or, loaded earlier, at the load.
INSERT INTO WorkflowEmpinfo (emp_code, apr_level_id, Apr_Emp_Code) VALUES (1001, 1, 1002)
GO
INSERT INTO LocationStatusList (emp_code, EntryDt, InOutFlag)
    VALUES (1001, CASE WHEN GETDATE() < DATEADD(hour, 9, CONVERT(date, GETDATE())) THEN GETDATE() ELSE DATEADD(hour, 9, CONVERT(date, GETDATE())) END, 1)
GO

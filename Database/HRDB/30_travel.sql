-- The workflow of Suresh Rao's travel request 1701 (17_travel.sql); WorkFlow_Log is in 28_home.sql.
INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, Apr_Emp_Code, Apr_Emp_Code_Actual, AvlbApproverList) VALUES (7, 1701, 1004, 1, 0, 1005, NULL, ',1005,')
GO

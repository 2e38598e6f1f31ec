-- The home page's menus (HRLeave.HRMenu): each module's hub (EmpReqHome, Section 'Home'), its approvals (HodReqHome, Section 'Approval'),
-- My Attendance, the survey, the query desk, the ID card; cl = EncodeData of the module name the hubs read. The training list has no section:
-- its menu lets the training hub show "My Training List" (IsMyTrainingList).
INSERT INTO menu_info (MenuId, MenuName, PageUrl, WebUserGroupIds, Section) VALUES
(250, 'Leave', '~/EmpReqHome.aspx?cl=bGVhdmU', '1', 'Home'),
(251, 'Leave Cancellation', '~/EmpReqHome.aspx?cl=bGVhdmVjYW5jZWw', '1', 'Home'),
(252, 'Outdoor Duty', '~/EmpReqHome.aspx?cl=b2Q', '1', 'Home'),
(253, 'CO+', '~/EmpReqHome.aspx?cl=Y29wbHVz', '1', 'Home'),
(254, 'Swipe', '~/EmpReqHome.aspx?cl=c3dpcGU', '1', 'Home'),
(255, 'Shift Change', '~/EmpReqHome.aspx?cl=c2hpZnRjaGFuZ2U', '1', 'Home'),
(256, 'Training', '~/EmpReqHome.aspx?cl=dHJhaW5pbmc', '1', 'Home'),
(257, 'Time Sheet', '~/EmpReqHome.aspx?cl=dGltZXNoZWV0', '1', 'Home'),
(258, 'Travel', '~/EmpReqHome.aspx?cl=dHJhdmVs', '1', 'Home'),
(259, 'Expense', '~/EmpReqHome.aspx?cl=ZXhwZW5zZQ', '1', 'Home'),
(260, 'Short Time Off', '~/EmpReqHome.aspx?cl=U2hvcnRUaW1l', '1', 'Home'),
(261, 'OT', '~/EmpReqHome.aspx?cl=b3Q', '1', 'Home'),
(262, 'Survey', '~/SelfService/Surveyfrm.aspx', '1', 'Home'),
(263, 'Query Desk', '~/QryDesk/AddQuery.aspx?cl=ZW1w', '1', 'Home'),
(264, 'Virtual ID Card', '~/VirtualIdCard.aspx', '1', 'Home'),
(265, 'My Training List', '~/Training/TrainingList.aspx', '1', NULL),
(270, 'My Attendance', '~/EmpReqHome.aspx?cl=YXR0ZW5kYW5jZQ', '1', 'MyAttendance'),
(280, 'Leave Approvals', '~/HodReqHome.aspx?cl=bGVhdmU', '1', 'Approval'),
(281, 'Outdoor Duty Approvals', '~/HodReqHome.aspx?cl=b2Q', '1', 'Approval'),
(282, 'CO+ Approvals', '~/HodReqHome.aspx?cl=Y29wbHVz', '1', 'Approval'),
(283, 'Swipe Approvals', '~/HodReqHome.aspx?cl=c3dpcGU', '1', 'Approval'),
(284, 'Shift Change Approvals', '~/HodReqHome.aspx?cl=QXBwcm92ZVNoaWZ0', '1', 'Approval'),
(285, 'Substitute Approvals', '~/HodReqHome.aspx?cl=U3Vic3RpdHV0ZQ', '1', 'Approval'),
(286, 'Training Approvals', '~/HodReqHome.aspx?cl=dHJhaW5pbmc', '1', 'Approval'),
(287, 'Expense Approvals', '~/HodReqHome.aspx?cl=ZXhwZW5zZQ', '1', 'Approval'),
(288, 'Travel Approvals', '~/HodReqHome.aspx?cl=dHJhdmVs', '1', 'Approval'),
(289, 'Short Time Off Approvals', '~/HodReqHome.aspx?cl=U2hvcnRUaW1l', '1', 'Approval'),
(290, 'OT Approvals', '~/HodReqHome.aspx?cl=T1Q', '1', 'Approval'),
(291, 'Mobile In/Out Approvals', '~/HodReqHome.aspx?cl=YXR0ZW5kYW5jZQ', '1', 'Approval'),
(292, 'Mobile In/Out (HR)', '~/HodReqHome.aspx?cl=YXR0ZW5kYW5jZQ&callfrom=SFI', '3', 'Approval'),
(293, 'Reply to Queries', '~/QryDesk/AddQuery.aspx?cl=YWRtaW4', '3', 'Approval')
GO
-- The members of the Stores team (46_planner.sql) have the team planner (web user group 7, 74_planner_menu.sql).
UPDATE empinfo SET WebUserGroupIds = '1,7' WHERE emp_code IN (1004, 1005, 1006)
GO

-- The approvals menu of the home page (HRLeave.HRMenu, Section 'Approval').
INSERT INTO menu_info (MenuId, MenuName, PageUrl, WebUserGroupIds, Section) VALUES (280, 'Approvals', '~/HodReqHome.aspx', '1', 'Approval')
GO

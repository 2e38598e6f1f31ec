-- The team planner's menu for HR (group 2) and the team members (group 7, 73_home_menu.sql); HRMenu.IsViewPlanner; menu_info is created in 70.
INSERT INTO menu_info (MenuId, MenuName, PageUrl, WebUserGroupIds, Section) VALUES (460, 'View Planner', '~/ViewPlannerReport.aspx', '2,7', 'Planner')
GO

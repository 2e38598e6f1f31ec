-- Process-mode lock read by the master page (HRUserSetup.WebSetUp.GetProcessModeSetup): who is locked, the period (dd-MMM-yyyy), the locked modules (1).
CREATE TABLE ProcessModeSetup (
    WFProcessMode char(1) NOT NULL,
    WFProcessModeEmp char(1) NOT NULL,
    WFProcessModeFromDate nvarchar(11) NULL,
    WFProcessModeToDate nvarchar(11) NULL,
    Attendance int NOT NULL,
    Expense int NOT NULL,
    HODLogin int NOT NULL,
    LeaveApplication int NOT NULL,
    SwipeRequest int NOT NULL,
    TimeSheet int NOT NULL,
    TravelDesk int NOT NULL,
    OTApproval int NOT NULL
)
GO
INSERT INTO ProcessModeSetup VALUES ('N', 'N', NULL, NULL, 1, 1, 0, 1, 1, 1, 1, 1)
GO

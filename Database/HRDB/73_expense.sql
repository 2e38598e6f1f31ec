-- Expense claims (SpineExpense.ExpenseEntry): voucher lines, expense heads, cities; the travel-expense settings; reimbursements (SpineHREss.ReimMast).
ALTER TABLE TravelExpenseTrans ADD SerialNo int NULL, ExpenseID int NULL, ExpenseDt datetime NULL, ClaimedAmt decimal(12, 2) NULL, ApproveAmt decimal(12, 2) NULL,
    DisApproveAmt decimal(12, 2) NULL, Remarks nvarchar(255) NULL, ConvRate decimal(12, 4) NULL, VouchDoc nvarchar(200) NULL, VouchPayBillDoc nvarchar(200) NULL,
    TravelTypeID int NULL, CityID int NULL
GO
ALTER TABLE TravelExpenseMast ADD ApproverRemark nvarchar(255) NULL
GO
CREATE TABLE ExpenseMaster (ExpenseID int NOT NULL PRIMARY KEY, ExpenseName nvarchar(50) NOT NULL)
GO
CREATE TABLE ExpenseCityMaster (CityID int NOT NULL PRIMARY KEY, CityName nvarchar(50) NOT NULL, CityTypeID int NOT NULL)
GO
-- Limits of an expense head per day, month, year (GetExpenseLimits).
CREATE TABLE ExpenseLimit (ExpenseID int NOT NULL, DailyAmt decimal(12, 2) NULL, MonthlyAmt decimal(12, 2) NULL, YearlyAmt decimal(12, 2) NULL)
GO
ALTER TABLE WebUserSetup ADD ShowCurrConvTE char(1) NULL, ShowAttenDayTypeTE char(1) NULL, SetBackDateExpLimitforApr nvarchar(10) NULL
GO
UPDATE WebUserSetup SET ShowCurrConvTE = 'N', ShowAttenDayTypeTE = 'N', SetBackDateExpLimitforApr = ''
GO
INSERT INTO ExpenseMaster VALUES (1, 'Taxi'), (2, 'Hotel'), (3, 'Meals')
GO
INSERT INTO ExpenseCityMaster VALUES (1, 'Pune', 2), (2, 'Mumbai', 1)
GO
INSERT INTO TravelTypeMaster VALUES (1, 'Domestic')
GO
INSERT INTO ExpenseLimit VALUES (3, 500, 5000, 50000)
GO
-- Suresh Rao (1004): voucher 9001 in process with Meera Iyer (1005), two lines; voucher 9002 approved.
INSERT INTO TravelExpenseMast (VouchNo, Emp_code, AppDate, ExpFromDate, ExpToDate, TotAppAmt, TotApproveAmt, TotDissallowAmt, ReasonId, GroupId, TravelReqId, traveltypeid, Narrration)
VALUES (9001, 1004, CONVERT(date, GETDATE()), DATEADD(day, -5, CONVERT(date, GETDATE())), DATEADD(day, -4, CONVERT(date, GETDATE())), 1700, NULL, NULL, 1, NULL, NULL, 1, 'Vendor visit, Pune'),
    (9002, 1004, DATEADD(day, -30, CONVERT(date, GETDATE())), DATEADD(day, -32, CONVERT(date, GETDATE())), DATEADD(day, -32, CONVERT(date, GETDATE())), 400, 400, 0, 1, NULL, NULL, 1, 'Stock audit meals')
GO
INSERT INTO TravelExpenseTrans (VouchNo, CurrencyId, SerialNo, ExpenseID, ExpenseDt, ClaimedAmt, ApproveAmt, DisApproveAmt, Remarks, ConvRate, VouchDoc, VouchPayBillDoc, TravelTypeID, CityID)
VALUES (9001, 1, 1, 1, DATEADD(day, -5, CONVERT(date, GETDATE())), 1200, 1200, 0, 'Airport taxi', 1, '', '', 1, 1),
    (9001, 1, 2, 3, DATEADD(day, -4, CONVERT(date, GETDATE())), 500, 500, 0, 'Dinner', 1, '', '', 1, 1),
    (9002, 1, 1, 3, DATEADD(day, -32, CONVERT(date, GETDATE())), 400, 400, 0, 'Lunch', 1, '', '', 1, 2)
GO
INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, Apr_Emp_Code, Apr_Emp_Code_Actual, AvlbApproverList)
VALUES (6, 9001, 1004, 1, 0, 1005, NULL, ',1005,'), (6, 9002, 1004, 1, 2, 1005, 1005, ',1005,')
GO
-- Vouchers 6903 (to approve with adjusted amounts) and 6904 (to reject) of Suresh Rao, in process with Meera Iyer (ExpenseApproveList).
INSERT INTO TravelExpenseMast (VouchNo, Emp_code, AppDate, ExpFromDate, ExpToDate, TotAppAmt, ReasonId, traveltypeid, Narrration)
VALUES (6903, 1004, DATEADD(day, -2, CONVERT(date, GETDATE())), DATEADD(day, -9, CONVERT(date, GETDATE())), DATEADD(day, -8, CONVERT(date, GETDATE())), 3800, 1, 1, 'Client workshop, Mumbai'),
    (6904, 1004, DATEADD(day, -3, CONVERT(date, GETDATE())), DATEADD(day, -10, CONVERT(date, GETDATE())), DATEADD(day, -10, CONVERT(date, GETDATE())), 300, 1, 1, 'Team lunch')
GO
INSERT INTO TravelExpenseTrans (VouchNo, CurrencyId, SerialNo, ExpenseID, ExpenseDt, ClaimedAmt, ApproveAmt, DisApproveAmt, Remarks, ConvRate, VouchDoc, VouchPayBillDoc, TravelTypeID, CityID)
VALUES (6903, 1, 1, 1, DATEADD(day, -9, CONVERT(date, GETDATE())), 800, 800, 0, 'Station taxi', 1, '', '', 1, 2),
    (6903, 1, 2, 2, DATEADD(day, -8, CONVERT(date, GETDATE())), 3000, 3000, 0, 'Hotel night', 1, '', '', 1, 2),
    (6904, 1, 1, 3, DATEADD(day, -10, CONVERT(date, GETDATE())), 300, 300, 0, 'Lunch', 1, '', '', 1, 1)
GO
INSERT INTO WorkFlow_Log (WorkModule_ID, App_ID, emp_code, w_Stage, Action_ID, Apr_Emp_Code, Apr_Emp_Code_Actual, AvlbApproverList)
VALUES (6, 6903, 1004, 1, 0, 1005, NULL, ',1005,'), (6, 6904, 1004, 1, 0, 1005, NULL, ',1005,')
GO
-- Reimbursement heads of a period (yyyymm), used amounts by month, claimed vouchers.
CREATE TABLE ReimMast (emp_code int NOT NULL, FromYear int NOT NULL, ToYear int NOT NULL, PaymentHead nvarchar(50) NOT NULL, Col_Code nvarchar(10) NOT NULL,
    OpBal decimal(12, 2) NULL, Yr_amt decimal(12, 2) NULL, Used_amount decimal(12, 2) NULL, Bal_amount decimal(12, 2) NULL, Available_bal decimal(12, 2) NULL,
    Exempted_Amt decimal(12, 2) NULL, Increment_colcode nvarchar(10) NULL, AvailableAmt decimal(12, 2) NULL)
GO
CREATE TABLE ReimUsed (emp_code int NOT NULL, PaymentHead nvarchar(50) NOT NULL, yyyymm int NOT NULL, paidmonth nvarchar(20) NOT NULL, usedamt decimal(12, 2) NULL, mnthlyinc decimal(12, 2) NULL)
GO
CREATE TABLE ReimVoucher (emp_code int NOT NULL, PaymentHead nvarchar(50) NOT NULL, voucher_date datetime NOT NULL, claimed_amt decimal(12, 2) NOT NULL, remark nvarchar(200) NULL)
GO
INSERT INTO ReimMast VALUES (1001, 202404, 202503, 'Medical', 'MED', 1000, 15000, 3000, 13000, 13000, 2500, 'MEDINC', 12000),
    (1001, 202404, 202503, 'Fuel', 'FUEL', 0, 24000, 8000, 16000, 16000, 0, NULL, 16000)
GO
INSERT INTO ReimUsed VALUES (1001, 'Medical', 202405, 'May , 2024', 1500, 1250), (1001, 'Medical', 202406, 'June , 2024', 1500, 1250)
GO
INSERT INTO ReimVoucher VALUES (1001, 'Medical', '2024-05-20', 2500, 'Pharmacy bills')
GO

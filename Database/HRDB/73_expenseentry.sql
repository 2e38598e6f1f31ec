-- Expense entry (073): unclaimed lines (VouchNo 0) with their owner (EntryEmpCode), claim type, rate, project and GST details; head limits' rate and counts; entry settings.
ALTER TABLE TravelExpenseTrans ADD EntryEmpCode int NULL, ClaimType tinyint NULL, RateValue nvarchar(20) NULL, Rate nvarchar(20) NULL, JobID nvarchar(50) NULL, InvoiceNO nvarchar(50) NULL,
    GroupId int NULL, EntryAllowAddAmt nvarchar(5) NULL, VendorName nvarchar(100) NULL, Location nvarchar(100) NULL, GSTNo nvarchar(20) NULL, GST_GrossAmt nvarchar(20) NULL,
    IGSTAmt nvarchar(20) NULL, SGSTAmt nvarchar(20) NULL, CGSTAmt nvarchar(20) NULL, UGSTAmt nvarchar(20) NULL, GSTRegVendor nvarchar(1) NULL, UnRegVendor nvarchar(1) NULL, CompRegVendor nvarchar(1) NULL
GO
ALTER TABLE TravelExpenseMast ADD ClaimType tinyint NULL
GO
ALTER TABLE CurrencyMast ADD ConvRate decimal(12, 4) NULL
GO
ALTER TABLE ExpenseLimit ADD Rate decimal(12, 2) NULL, Unit nvarchar(20) NULL, AllowAddAmt char(1) NULL, IsDocMandatory char(1) NULL, DayInstance int NULL, MonthInstance int NULL, YearInstance int NULL
GO
UPDATE ExpenseLimit SET Rate = 0, Unit = '', AllowAddAmt = '0', IsDocMandatory = '0', DayInstance = 1, MonthInstance = 0, YearInstance = 0
GO
INSERT INTO ExpenseLimit VALUES (1, 2000, 20000, 100000, 0, '', '0', '0', 0, 0, 0), (2, 5000, 30000, 200000, 0, '', '0', '0', 0, 0, 0)
GO
ALTER TABLE WebUserSetup ADD ShowProjectTE char(1) NULL, RestrictFutureDtTE char(1) NULL, SetBackDateExpenseLimit nvarchar(20) NULL, AllowExpenseOnDayType nvarchar(50) NULL,
    AllowExpenseonAttenType char(1) NULL, AttenTypeforExpense nvarchar(50) NULL, ShowTravelReqTE char(1) NULL, CheckODTE char(1) NULL, RestrictDuplicateDtTE char(1) NULL,
    RestrictDuplicateDt char(1) NULL, ShowExpJobID char(1) NULL, ShowExpInvoiceNo char(1) NULL, GSTExpense char(1) NULL, DefaultCurrency nvarchar(10) NULL, LockCurRate char(1) NULL,
    ShowProjectExpItem char(1) NULL, NarrationOrRemarkMandatory char(1) NULL, TravelExpenseNote nvarchar(1000) NULL, ExpLimitOnAttenCycle char(1) NULL
GO
UPDATE WebUserSetup SET ShowProjectTE = 'N', RestrictFutureDtTE = 'Y', SetBackDateExpenseLimit = '', AllowExpenseOnDayType = '', AllowExpenseonAttenType = 'N', AttenTypeforExpense = '',
    ShowTravelReqTE = 'N', CheckODTE = 'N', RestrictDuplicateDtTE = 'Y', RestrictDuplicateDt = 'N', ShowExpJobID = 'N', ShowExpInvoiceNo = 'N', GSTExpense = 'Y', DefaultCurrency = '1',
    LockCurRate = 'N', ShowProjectExpItem = 'N', NarrationOrRemarkMandatory = 'N', TravelExpenseNote = '', ExpLimitOnAttenCycle = 'N'
GO
UPDATE CurrencyMast SET ConvRate = 1
GO
-- Ravi Kumar's (1001) vouchers of 29_hodreqhome.sql, 1 in process with Anita Sharma (1002) and 2 approved: their lines as the entry page writes them.
UPDATE TravelExpenseTrans SET SerialNo = 1, ExpenseID = 1, ExpenseDt = DATEADD(day, -3, CONVERT(date, GETDATE())), ClaimedAmt = 1000, ApproveAmt = 1000, DisApproveAmt = 0, Remarks = 'Airport taxi',
    ConvRate = 1, VouchDoc = '', VouchPayBillDoc = '', TravelTypeID = 1, CityID = 1, EntryEmpCode = 1001, ClaimType = 0 WHERE VouchNo = 1
GO
INSERT INTO TravelExpenseTrans (VouchNo, CurrencyId, SerialNo, ExpenseID, ExpenseDt, ClaimedAmt, ApproveAmt, DisApproveAmt, Remarks, ConvRate, VouchDoc, VouchPayBillDoc, TravelTypeID, CityID, EntryEmpCode, ClaimType)
VALUES (1, 1, 2, 2, DATEADD(day, -2, CONVERT(date, GETDATE())), 1500, 1500, 0, 'Hotel', 1, '', '', 1, 1, 1001, 0)
GO
UPDATE TravelExpenseTrans SET SerialNo = 1, ExpenseID = 1, ExpenseDt = DATEADD(day, -45, CONVERT(date, GETDATE())), ClaimedAmt = 800, ApproveAmt = 800, DisApproveAmt = 0, Remarks = 'Train fare',
    ConvRate = 1, VouchDoc = '', VouchPayBillDoc = '', TravelTypeID = 1, CityID = 2, EntryEmpCode = 1001, ClaimType = 0 WHERE VouchNo = 2
GO
-- Meera Iyer (1005) gets the mail of the vouchers she is to approve.
UPDATE empinfo SET EmailAdd = 'meera.iyer@acme.example' WHERE emp_code = 1005
GO

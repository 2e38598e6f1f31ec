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
    ShowTravelReqTE = 'N', CheckODTE = 'N', RestrictDuplicateDtTE = 'Y', RestrictDuplicateDt = 'N', ShowExpJobID = 'N', ShowExpInvoiceNo = 'N', GSTExpense = 'N', DefaultCurrency = '1',
    LockCurRate = 'N', ShowProjectExpItem = 'N', NarrationOrRemarkMandatory = 'N', TravelExpenseNote = '', ExpLimitOnAttenCycle = 'N'
GO
UPDATE CurrencyMast SET ConvRate = 1
GO

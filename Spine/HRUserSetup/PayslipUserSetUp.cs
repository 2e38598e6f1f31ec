using System;
using System.Data;
using System.Linq;
using System.Web;
using SpineDBCommon.Interface;

namespace HRUserSetup
{
    /// <summary>The company's web user settings (WebUserSetup): mobile, mail and SMS, uploads, attendance marking.</summary>
    public class PayslipUserSetUp
    {
        readonly string provider;
        public string DoNotAllowToModifyCCAndUN { get; set; } = "";
        public string MobDocPath { get; set; } = "";
        public string HideChangePasswordOption { get; set; } = "";
        public string AllowMarkInEmp { get; set; } = "";
        public string AllowMarkOutEmp { get; set; } = "";
        public string AllowMarkInMng { get; set; } = "";
        public string AllowMarkOutMng { get; set; } = "";
        public string AllowMarkInHr { get; set; } = "";
        public string AllowMarkOutHr { get; set; } = "";
        public string AllowEmpFenceNew { get; set; } = "";
        public string NoConMarkInOut { get; set; } = "";
        public string ShowFenceFor { get; set; } = "";
        // Mobile clock in/out (WebUserSetup; GetAttenSett fills them).
        public string MobileIOApproval { get; set; } = ""; public string LocMandatory { get; set; } = ""; public string RemarkMandatory { get; set; } = ""; public string ShowCovid { get; set; } = "";
        public string CaptureMaxTemp { get; set; } = ""; public string ShowMapMarkInOut { get; set; } = ""; public string MarkInOutClientMacTime { get; set; } = ""; public string SaveEmpImgMobile { get; set; } = "";
        public string CaptureIP { get; set; } = ""; public string MobClockIORejEmail { get; set; } = "";
        public string NomenclatureOT { get; set; } = "";
        public string ClientLogo { get; set; } = "";
        public string AllowUploadingFileUpToX { get; set; } = "";
        public string MailUrl { get; set; } = "";
        public string AdminEmailAdd { get; set; } = "";
        public string SMSUrl { get; set; } = "";
        public string SMSSender { get; set; } = "";
        public string SMSUserId { get; set; } = "";
        public string SMSPassword { get; set; } = "";
        public string EmpTaxRegime { get; set; } = "";
        public string ApprReasonForApproveOrReject { get; set; } = "";

        public string SLHalfMode { get; set; } = "";
        public string HODCanChangeLeavecategory { get; set; } = "";
        public string AppWithoutLeaveCategory { get; set; } = "";
        public string RestrictleavemusterasmarkDP { get; set; } = "";
        public string DontShowLeaveOnApproving { get; set; } = "";
        public string ShowVirtualBalforPL { get; set; } = "";
        public string MonthlyIncrVarforVirtualBal { get; set; } = "";
        public string ShowLeaveDesc { get; set; } = "";
        public string ShowUserLeaveTypeInRegister { get; set; } = "";
        public string LeaveCancelAutoApprove { get; set; } = "";
        public string RestrictODforHalfDay { get; set; } = "";
        public string DisableHalfDayLeave { get; set; } = "";
        public string DisableforTypeHalfDayLeave { get; set; } = "";
        public string RestrictLeaveCnclForProcMnth { get; set; } = "";
        public string Atten_BetweenWOPHtoAll { get; set; } = "";
        DataRow attendanceSetup;
        // Leave application settings (EmpLeaveApp.aspx): substitute as first approver per leave type (IsSlv.. Y) and its days, past days closed to it (Y);
        // days a CO may reach back for its CO+ date (0 off); SL days from which an attachment is needed; notes shown (HTML); CO+ on half days (1) and its days (WO,PH).
        public string IsSlvPL { get; set; } = ""; public string IsSlvCl { get; set; } = ""; public string IsSlvSL { get; set; } = ""; public string IsSlvOl { get; set; } = "";
        public string IsSlvLwp { get; set; } = ""; public string IsSlvCo { get; set; } = ""; public string IsSlvL1 { get; set; } = ""; public string IsSlvL2 { get; set; } = "";
        public string IsSlvL3 { get; set; } = ""; public string IsSlvL4 { get; set; } = ""; public string IsSlvL5 { get; set; } = "";
        public int SlvPLDays { get; set; } public int SlvClDays { get; set; } public int SlvSlDays { get; set; } public int SlvOlDays { get; set; } public int SlvLwpDays { get; set; }
        public int SlvCoDays { get; set; } public int SlvL1Days { get; set; } public int SlvL2Days { get; set; } public int SlvL3Days { get; set; } public int SlvL4Days { get; set; } public int SlvL5Days { get; set; }
        public string SlvRestrictPastDays { get; set; } = "";
        public int COAdjDays { get; set; }
        public int SLAttachmentReqDays { get; set; }
        public string RestrictLWP { get; set; } = "";
        public string TeamMemberAsFirstLeaveAppr { get; set; } = "";
        /// <summary>Months closed to leave applications, "5,6".</summary>
        public string RestrictedMonthsForLeave { get; set; } = "";
        public string HideLeaveBalance { get; set; } = "";
        public string ShowApprLvCountMob { get; set; } = "";
        public string InstanceCountonAttenPrd { get; set; } = "";
        public string LeaveNote { get; set; } = "";
        public string ODNote { get; set; } = "";
        public string COPlusNote { get; set; } = "";
        public int COPlusHalfDay { get; set; }
        public string strCOPlusAppType { get; set; } = "";
        // Swipe requests (AddSwipeRequest.aspx): types shown (1), modes shown (1) or taken from the category (Y), punches needed (Y), note (HTML), shift choice (Y),
        // attendance cycle for the monthly limits (Y), attachment (Y), days back allowed (0 any), daily and monthly limits (0 none), future times (N no), several a day (1).
        public string ShowTypeSwipe { get; set; } = ""; public string ShowTypeOD { get; set; } = ""; public string ShowTypeRegularized { get; set; } = "";
        public string ShowSwipeModeIn { get; set; } = ""; public string ShowSwipeModeOut { get; set; } = ""; public string ShowSwipeModeBoth { get; set; } = "";
        public string ShowInOutModeforSwipecategory { get; set; } = ""; public string AllowSwipeReqPunches { get; set; } = ""; public string SwipeNote { get; set; } = "";
        public string AllowShiftSelectForRegularization { get; set; } = ""; public string AttenCycleEmp { get; set; } = ""; public string AttenCycleSwipeCat { get; set; } = "";
        public string AttachDocSwipe { get; set; } = ""; public string SwipeReqDays { get; set; } = ""; public int MaxDailySwipeReq { get; set; } public int MaxMonthlySwipeReq { get; set; }
        public string FutureDateSwipeReqAllow { get; set; } = ""; public string AllowMultipleSwipeReqInDay { get; set; } = "";

        public string ShowCurrConvTE { get; set; } = "";
        public string ShowAttenDayTypeTE { get; set; } = "";
        public string SetBackDateExpLimitforApr { get; set; } = "";

        /// <summary>The travel-expense settings (WebUserSetup).</summary>
        public void getTESettings() => Fill(Row("ShowCurrConvTE, ShowAttenDayTypeTE, SetBackDateExpLimitforApr, ShowProjectTE, RestrictFutureDtTE, SetBackDateExpenseLimit, "
            + "AllowExpenseOnDayType AS mAllowExpenseOnDayType, AllowExpenseonAttenType, AttenTypeforExpense, ShowTravelReqTE, CheckODTE, RestrictDuplicateDtTE, RestrictDuplicateDt, "
            + "ShowExpJobID, ShowExpInvoiceNo, GSTExpense, DefaultCurrency, LockCurRate, ShowProjectExpItem, NarrationOrRemarkMandatory"));

        // Expense entry (073): project per voucher / per line, future dates, earliest date, day types and attendance types allowed, travel request, OD days only,
        // one voucher per period, one line a day, job id, invoice no, GST details, default currency (id), rate locked, narration or remark mandatory (all Y/N unless said).
        public string ShowProjectTE { get; set; } = ""; public string RestrictFutureDtTE { get; set; } = ""; public string SetBackDateExpenseLimit { get; set; } = "";
        public string mAllowExpenseOnDayType { get; set; } = ""; public string AllowExpenseonAttenType { get; set; } = ""; public string AttenTypeforExpense { get; set; } = "";
        public string ShowTravelReqTE { get; set; } = ""; public string CheckODTE { get; set; } = ""; public string RestrictDuplicateDtTE { get; set; } = "";
        public string RestrictDuplicateDt { get; set; } = ""; public string ShowExpJobID { get; set; } = ""; public string ShowExpInvoiceNo { get; set; } = "";
        public string GSTExpense { get; set; } = ""; public string DefaultCurrency { get; set; } = ""; public string LockCurRate { get; set; } = "";
        public string ShowProjectExpItem { get; set; } = ""; public string NarrationOrRemarkMandatory { get; set; } = ""; public string TravelExpenseNote { get; set; } = "";

        /// <summary>The notes shown on the request pages (WebUserSetup).</summary>
        public void GetWebNotesSett() => Fill(Row("TravelExpenseNote"));

        // Shift change requests (GetAttenSett): requests a month (0 any), shifts of the attendance group only (Y), past dates (Y), approver's remark mandatory (Y).
        public string MaxNoOfShiftChangeReq { get; set; } = ""; public string ShiftFilterAsAttenGroupShift { get; set; } = "";
        public string AllowPastShiftChangeReq { get; set; } = ""; public string AprRemarkMandShiftChangeReq { get; set; } = "";
        // Short time off requests (GetAttenSett): late coming, early going, a break between working hours may be asked for (Y); the remark is mandatory (Y).
        public string AllowForLateComing { get; set; } = ""; public string AllowForEarlyGoing { get; set; } = ""; public string AllowBreakBtwnWrkHrs { get; set; } = "";
        public string ShortTimeRemarkMandatory { get; set; } = "";

        /// <summary>The prefix shown before request numbers (query desk).</summary>
        public string DisplayReqPrefix { get; set; } = "";
        /// <summary>Team planner (WebUserSetup, Y/N): employee details, swipe entry for supervisors, pending time sheet and expense marks.</summary>
        public string ShowEmpDtls { get; set; } = ""; public string ShowSwipeDtls { get; set; } = ""; public string ShowPendingTimeSheet { get; set; } = ""; public string ShowPendingExpense { get; set; } = "";
        public void GetVisitorHRSett() => Fill(Row("DisplayReqPrefix"));

        public PayslipUserSetUp() : this(Convert.ToString(HttpContext.Current?.Session?["Provider"])) { }

        public PayslipUserSetUp(string provider)
        {
            this.provider = provider;
        }

        DataRow Row(string columns) => new DBCommon(provider).Table("SELECT " + columns + " FROM WebUserSetup").Rows.Cast<DataRow>().FirstOrDefault();

        /// <summary>The start date (yyyy-MM-dd) a web data filter of a section limits lists to (WebDataFilter); "" for none.</summary>
        public string getWebDataFilter(string section, string key)
        {
            object d = new DBCommon(provider).Scalar("SELECT FromDate FROM WebDataFilter WHERE Section = @p0 AND KeyName = @p1", section, key);
            return d is DateTime date ? date.ToString("yyyy-MM-dd") : "";
        }

        /// <summary>Virtual ID card items shown (Y) and the QR code's content (EmpCode, else the date).</summary>
        public string VirtualCompanyLogo { get; set; } = ""; public string VirtualCompanyName { get; set; } = ""; public string VirtualEmployeePhoto { get; set; } = "";
        public string VirtualEmpCodeAndName { get; set; } = ""; public string VirtualEmployeeGender { get; set; } = ""; public string VirtualEmployeeBloodGroup { get; set; } = "";
        public string VirtualEmployeeDepartment { get; set; } = ""; public string VirtualEmployeeDesignation { get; set; } = ""; public string VirtualEmployeeBranch { get; set; } = "";
        public string VirtualEmpOfficeNo { get; set; } = ""; public string VirtualJoiningDate { get; set; } = ""; public string VirtualCompanyAddress { get; set; } = "";
        public string VirtualCompContactNoAndEmail { get; set; } = ""; public string GenerateQRCode { get; set; } = ""; public string GenerateQRCodeFor { get; set; } = "";

        public void GetHRMobileSett()
        {
            var r = Row("DoNotAllowToModifyCCAndUN, MobDocPath");
            if (r == null) return;
            DoNotAllowToModifyCCAndUN = Convert.ToString(r["DoNotAllowToModifyCCAndUN"]);
            MobDocPath = Convert.ToString(r["MobDocPath"]);
            Fill(Row("VirtualCompanyLogo, VirtualCompanyName, VirtualEmployeePhoto, VirtualEmpCodeAndName, VirtualEmployeeGender, VirtualEmployeeBloodGroup, VirtualEmployeeDepartment, VirtualEmployeeDesignation, VirtualEmployeeBranch, VirtualEmpOfficeNo, VirtualJoiningDate, VirtualCompanyAddress, VirtualCompContactNoAndEmail, GenerateQRCode, GenerateQRCodeFor"));
        }

        public void GetOtherWebUserSetup()
        {
            var r = Row("ClientLogo, AllowUploadingFileUpToX, MailUrl");
            if (r == null) return;
            ClientLogo = Convert.ToString(r["ClientLogo"]);
            AllowUploadingFileUpToX = Convert.ToString(r["AllowUploadingFileUpToX"]);
            MailUrl = Convert.ToString(r["MailUrl"]);
            UploadZipFile = Convert.ToString(Row("UploadZipFile")["UploadZipFile"]);
            r = Row("BdaySlfGrade, BdaySlfBranch, BdaySlfDept, BdaySlfDivision, BdaySlfUnit, BdaySlfCategory, BdaySlfGroup, BirthdayRemBeforeDay, BirthdayRemAfterDay, WorkAnvYears");
            BdaySlfGrade = Convert.ToString(r["BdaySlfGrade"]); BdaySlfBranch = Convert.ToString(r["BdaySlfBranch"]); BdaySlfDept = Convert.ToString(r["BdaySlfDept"]);
            BdaySlfDivision = Convert.ToString(r["BdaySlfDivision"]); BdaySlfUnit = Convert.ToString(r["BdaySlfUnit"]);
            BdaySlfCategory = Convert.ToString(r["BdaySlfCategory"]); BdaySlfGroup = Convert.ToString(r["BdaySlfGroup"]);
            BirthdayRemBeforeDay = r["BirthdayRemBeforeDay"] is DBNull ? 0 : Convert.ToInt32(r["BirthdayRemBeforeDay"]);
            BirthdayRemAfterDay = r["BirthdayRemAfterDay"] is DBNull ? 0 : Convert.ToInt32(r["BirthdayRemAfterDay"]);
            WorkAnvYears = Convert.ToString(r["WorkAnvYears"]);
        }

        /// <summary>Birthday/anniversary lists: limit to the viewer's own grade, branch, ... (Y); days before/after today; anniversary years shown (csv); hide onboarding employees (Y, no onboarding table here).</summary>
        public string BdaySlfGrade { get; set; } = ""; public string BdaySlfBranch { get; set; } = ""; public string BdaySlfDept { get; set; } = ""; public string BdaySlfDivision { get; set; } = "";
        public string BdaySlfUnit { get; set; } = ""; public string BdaySlfCategory { get; set; } = ""; public string BdaySlfGroup { get; set; } = "";
        public int BirthdayRemBeforeDay { get; set; } public int BirthdayRemAfterDay { get; set; }
        public string WorkAnvYears { get; set; } = ""; public string DontShowOnBoardEmp { get; set; } = "";

        /// <summary>Whether zip files may be uploaded as documents (Y).</summary>
        public string UploadZipFile { get; set; } = "";
        /// <summary>Form 16 Part B from the digitally signed copies (Y: the DigiSigned folder).</summary>
        public string ShowDigiSignedForm16B { get; set; } = "";

        public void GetHideChangePasswordSetUp()
        {
            HideChangePasswordOption = Convert.ToString(Row("HideChangePasswordOption")?["HideChangePasswordOption"]);
        }

        public void GetAttenSett()
        {
            var r = Row("AllowMarkInEmp, AllowMarkOutEmp, AllowMarkInMng, AllowMarkOutMng, AllowMarkInHr, AllowMarkOutHr, AllowEmpFenceNew, NoConMarkInOut, ShowFenceFor");
            if (r == null) return;
            AllowMarkInEmp = Convert.ToString(r["AllowMarkInEmp"]);
            AllowMarkOutEmp = Convert.ToString(r["AllowMarkOutEmp"]);
            AllowMarkInMng = Convert.ToString(r["AllowMarkInMng"]);
            AllowMarkOutMng = Convert.ToString(r["AllowMarkOutMng"]);
            AllowMarkInHr = Convert.ToString(r["AllowMarkInHr"]);
            AllowMarkOutHr = Convert.ToString(r["AllowMarkOutHr"]);
            AllowEmpFenceNew = Convert.ToString(r["AllowEmpFenceNew"]);
            NoConMarkInOut = Convert.ToString(r["NoConMarkInOut"]);
            ShowFenceFor = Convert.ToString(r["ShowFenceFor"]);
            Fill(Row("*"));
        }

        /// <summary>The standard web settings: whether the employee chooses the tax regime (EmpTaxRegime Y).</summary>
        public void getWebStdSetting()
        {
            EmpTaxRegime = Convert.ToString(Row("EmpTaxRegime")?["EmpTaxRegime"]);
            ShowDigiSignedForm16B = Convert.ToString(Row("ShowDigiSignedForm16B")?["ShowDigiSignedForm16B"]);
        }

        public void getOTSetting()
        {
            NomenclatureOT = Convert.ToString(Row("NomenclatureOT")?["NomenclatureOT"]);
            Fill(Row("OTEmpRemarkMandatory, OTRemarkMandatory, OTtoCOPlusApproval, OTtoCOPastDays, AttachDocOT, NOHrAprOT, restictOTHrs, Qutr1inhrs, Qutr2inhrs, Qutr3inhrs, Qutr4inhrs"));
        }

        // OT settings (getOTSetting): remarks mandatory (Y), OT to CO+ (1) and its past-day limit, attachment (Y), quarterly caps (restictOTHrs 1).
        public string OTEmpRemarkMandatory { get; set; } = ""; public string OTRemarkMandatory { get; set; } = ""; public string OTtoCOPlusApproval { get; set; } = "";
        public int OTtoCOPastDays { get; set; } public string AttachDocOT { get; set; } = ""; public string NOHrAprOT { get; set; } = ""; public string restictOTHrs { get; set; } = "";
        public string Qutr1inhrs { get; set; } = ""; public string Qutr2inhrs { get; set; } = ""; public string Qutr3inhrs { get; set; } = ""; public string Qutr4inhrs { get; set; } = "";

        public void WebUserSetup()
        {
            var r = Row("MailUrl, AdminEmailAdd, SMSUrl, SMSSender, SMSUserId, SMSPassword, ApprReasonForApproveOrReject");
            if (r == null) return;
            MailUrl = Convert.ToString(r["MailUrl"]);
            AdminEmailAdd = Convert.ToString(r["AdminEmailAdd"]);
            SMSUrl = Convert.ToString(r["SMSUrl"]);
            SMSSender = Convert.ToString(r["SMSSender"]);
            SMSUserId = Convert.ToString(r["SMSUserId"]);
            SMSPassword = Convert.ToString(r["SMSPassword"]);
            ApprReasonForApproveOrReject = Convert.ToString(r["ApprReasonForApproveOrReject"]);
            r = Row("SLHalfMode, LeaveCancelAutoApprove, RestrictODforHalfDay, DisableHalfDayLeave, DisableforTypeHalfDayLeave, RestrictLeaveCnclForProcMnth");
            SLHalfMode = Convert.ToString(r["SLHalfMode"]);
            LeaveCancelAutoApprove = Convert.ToString(r["LeaveCancelAutoApprove"]);
            RestrictODforHalfDay = Convert.ToString(r["RestrictODforHalfDay"]);
            DisableHalfDayLeave = Convert.ToString(r["DisableHalfDayLeave"]);
            DisableforTypeHalfDayLeave = Convert.ToString(r["DisableforTypeHalfDayLeave"]);
            RestrictLeaveCnclForProcMnth = Convert.ToString(r["RestrictLeaveCnclForProcMnth"]);
            r = Row("HODCanChangeLeavecategory, AppWithoutLeaveCategory, RestrictleavemusterasmarkDP, DontShowLeaveOnApproving, ShowVirtualBalforPL, MonthlyIncrVarforVirtualBal, ShowLeaveDesc, ShowUserLeaveTypeInRegister");
            HODCanChangeLeavecategory = Convert.ToString(r["HODCanChangeLeavecategory"]);
            AppWithoutLeaveCategory = Convert.ToString(r["AppWithoutLeaveCategory"]);
            RestrictleavemusterasmarkDP = Convert.ToString(r["RestrictleavemusterasmarkDP"]);
            DontShowLeaveOnApproving = Convert.ToString(r["DontShowLeaveOnApproving"]);
            ShowVirtualBalforPL = Convert.ToString(r["ShowVirtualBalforPL"]);
            MonthlyIncrVarforVirtualBal = Convert.ToString(r["MonthlyIncrVarforVirtualBal"]);
            ShowLeaveDesc = Convert.ToString(r["ShowLeaveDesc"]);
            ShowUserLeaveTypeInRegister = Convert.ToString(r["ShowUserLeaveTypeInRegister"]);
            Fill(Row("*"));
        }

        /// <summary>Sets the properties named as the row's columns.</summary>
        void Fill(DataRow r)
        {
            foreach (DataColumn c in r.Table.Columns)
            {
                var p = GetType().GetProperty(c.ColumnName);
                if (p != null && p.CanWrite) p.SetValue(this, p.PropertyType == typeof(int) ? (object)Convert.ToInt32(r[c] is DBNull ? 0 : r[c]) : Convert.ToString(r[c]));
            }
        }

        /// <summary>Loads the attendance setup (AttendanceSetup) that getAttendanceSetting reads.</summary>
        public void AttendanceSetup()
        {
            attendanceSetup = new DBCommon(provider).Table("SELECT * FROM AttendanceSetup").Rows.Cast<DataRow>().FirstOrDefault();
        }

        /// <summary>The loaded attendance setup's rule for weekly offs and holidays between leave days (Atten_BetweenWOPHtoAll).</summary>
        public void getAttendanceSetting()
        {
            Atten_BetweenWOPHtoAll = Convert.ToString(attendanceSetup?["Atten_BetweenWOPHtoAll"]);
        }

        public string DoNotAllowSameCity { get; set; } = "";
        public string MakeTravelLocationOptional { get; set; } = "";
        public string HideReportingDateTime { get; set; } = "";
        public string ShowTourOnTravelRequest { get; set; } = "";
        public string AllowPastXXDaysTravelRequest { get; set; } = "";

        /// <summary>The travel desk settings (Y/N; the days back a journey may start).</summary>
        public void getTravelDeskSettings()
        {
            var r = Row("DoNotAllowSameCity, MakeTravelLocationOptional, HideReportingDateTime, ShowTourOnTravelRequest, AllowPastXXDaysTravelRequest");
            if (r == null) return;
            DoNotAllowSameCity = Convert.ToString(r["DoNotAllowSameCity"]);
            MakeTravelLocationOptional = Convert.ToString(r["MakeTravelLocationOptional"]);
            HideReportingDateTime = Convert.ToString(r["HideReportingDateTime"]);
            ShowTourOnTravelRequest = Convert.ToString(r["ShowTourOnTravelRequest"]);
            AllowPastXXDaysTravelRequest = Convert.ToString(r["AllowPastXXDaysTravelRequest"]);
        }

        // Time sheet settings (TimeSheetSetup): Y/N switches, the captions of the project and of its five group accounts.
        public string TimesheetAutoApprove { get; set; } = ""; public string TSGrpCaption { get; set; } = ""; public string TSShowEffectiveDate { get; set; } = "";
        public string TSShowFrmTimeToTime { get; set; } = ""; public string ShowDetailView { get; set; } = ""; public string ValidTimeTS { get; set; } = "";
        public string ShowActiveProject { get; set; } = ""; public string TSSysTimeForFilling { get; set; } = ""; public string DayTypeWorking { get; set; } = "";
        public string TSMandatoryRemark { get; set; } = ""; public string TSGrpAcc1Caption { get; set; } = ""; public string TSGrpAcc2Caption { get; set; } = "";
        public string TSGrpAcc3Caption { get; set; } = ""; public string TSGrpAcc4Caption { get; set; } = ""; public string TSGrpAcc5Caption { get; set; } = "";

        public void GetTimeSheetSett()
        {
            var r = new DBCommon(provider).Table("SELECT * FROM TimeSheetSetup").Rows.Cast<DataRow>().FirstOrDefault();
            if (r != null) Fill(r);
        }
    
        /// <summary>New-joinee document links carry the employee's code (Y).</summary>
        public string AttachEmpCodeNewJoinee => Convert.ToString(Row("AttachEmpCodeNewJoinee")?["AttachEmpCodeNewJoinee"]);
}
}

/*
 * Loads site-wide web settings from the admin database into public properties, and saves them
 * back. Each fill method runs a SELECT through DBCommon with the provider chosen at construction,
 * takes the first row, and copies its columns into properties. A caller must run the matching
 * method before reading that group. When no row comes back, several methods return early and leave
 * the properties at their defaults or earlier values. Grade leave rules come from Leave_Info and
 * Leave_Info_Extn, partly by reflection, so those property names must match column names. The
 * computed flags at the end query the database on every read.
 */
using System;
using System.Data;
using System.Linq;
using SpineDBCommon.Interface;
using WebConnection;

namespace HRUserSetup
{
    /// <summary>The site's web settings (admin database): theme, login page, two-step sign-in, revoked keys.</summary>
    public class WebSetUp
    {
        /// <summary>
        /// Provider name handed to every DBCommon this instance creates; the parameterless
        /// constructor uses SpineGlobal.GAdminProvider.
        /// </summary>
        readonly string provider;
        /// <summary>
        /// Filled by ReturnWebSetup; a DBNull theme becomes 0.
        /// </summary>
        public int ApplicationTheme { get; set; }
        public string ShowCompanyCodeList { get; set; } = "";
        public string WebLoginTitle { get; set; } = "";
        public string MobileLogo { get; set; } = "";
        /// <summary>
        /// This property and those up to OTPTimeLimit are filled only by
        /// Get2StepAuthenticationSettings.
        /// </summary>
        public string SetOTPAuthentication { get; set; } = "";
        public string OTPEmail { get; set; } = "";
        public string OTPMobile { get; set; } = "";
        public string OTPEmailOption { get; set; } = "";
        public int OTPMaxEntries { get; set; }
        public int OTPTimeLimit { get; set; }
        public string SMSForForgotPassword { get; set; } = "";
        public string ShowMoodMeter { get; set; } = "";
        /// <summary>
        /// These two are filled only by ReturnNotificationSetup.
        /// </summary>
        public string AllowNoOfDigitforMobile { get; set; } = "";
        public string NoRestrictPanAadhar { get; set; } = "";

        /// <summary>
        /// This property and those through OTApproval are filled only by GetProcessModeSetup.
        /// </summary>
        public string WFProcessMode { get; set; } = "";
        public string WFProcessModeEmp { get; set; } = "";
        public string WFProcessModeFromDate { get; set; } = "";
        public string WFProcessModeToDate { get; set; } = "";
        public int WFProcessMode_Attendance { get; set; }
        public int WFProcessMode_Expense { get; set; }
        public int WFProcessMode_HODLogin { get; set; }
        public int WFProcessMode_LeaveApplication { get; set; }
        public int WFProcessMode_SwipeRequest { get; set; }
        public int WFProcessMode_TimeSheet { get; set; }
        public int WFProcessMode_TravelDesk { get; set; }
        public int WFProcessMode_OTApproval { get; set; }

        public WebSetUp() : this(SpineGlobal.GAdminProvider) { }

        public WebSetUp(string provider)
        {
            this.provider = provider;
        }

        /// <summary>
        /// Selects the given comma-separated columns from WebSetUp and returns the first row, or
        /// null when the table is empty; callers rely on WebSetUp holding a single settings row.
        /// </summary>
        DataRow Row(string columns) => new DBCommon(provider).Table("SELECT " + columns + " FROM WebSetUp").Rows.Cast<DataRow>().FirstOrDefault();

        /// <summary>Birthday list: hide the designation / branch (Y).</summary>
        public string HideDesignationBday { get; set; } = ""; public string HideBranchBday { get; set; } = "";

        /// <summary>
        /// Runs three separate queries on WebSetUp. Only the first result is checked for null, so
        /// the later two assume the row exists.
        /// </summary>
        public void ReturnWebSetup()
        {
            var r = Row("ApplicationTheme, ShowCompanyCodeList, WebLoginTitle, SMSForForgotPassword, ShowMoodMeter");
            if (r == null) return;
            // The DBNull check is needed because Convert.ToInt32(DBNull) throws, whereas
            // Convert.ToString(DBNull) yields "" for the string columns below.
            ApplicationTheme = Convert.ToInt32(r["ApplicationTheme"] is DBNull ? 0 : r["ApplicationTheme"]);
            ShowCompanyCodeList = Convert.ToString(r["ShowCompanyCodeList"]);
            WebLoginTitle = Convert.ToString(r["WebLoginTitle"]);
            SMSForForgotPassword = Convert.ToString(r["SMSForForgotPassword"]);
            ShowMoodMeter = Convert.ToString(r["ShowMoodMeter"]);
            // Reuses r for a second query; the approver flags are read apart from the first column
            // group.
            r = Row("ShowAllPrimaryAppr, ShowAllSecondaryAppr");
            ShowAllPrimaryAppr = Convert.ToString(r["ShowAllPrimaryAppr"]);
            ShowAllSecondaryAppr = Convert.ToString(r["ShowAllSecondaryAppr"]);
            r = Row("HideDesignationBday, HideBranchBday");
            HideDesignationBday = Convert.ToString(r["HideDesignationBday"]);
            HideBranchBday = Convert.ToString(r["HideBranchBday"]);
        }

        /// <summary>My Approvers: every stage's primary approver (Y, else the first stage's), and the secondary approvers too (Y).</summary>
        public string ShowAllPrimaryAppr { get; set; } = "";
        public string ShowAllSecondaryAppr { get; set; } = "";

        /// <summary>The process-mode lock (ProcessModeSetup): who is locked ("Y"), the period and the locked modules (1).</summary>
        public void GetProcessModeSetup()
        {
            // Reads every column of the first ProcessModeSetup row; with no row, all process-mode
            // properties keep their previous values.
            var r = new DBCommon(provider).Table("SELECT * FROM ProcessModeSetup").Rows.Cast<DataRow>().FirstOrDefault();
            if (r == null) return;
            WFProcessMode = Convert.ToString(r["WFProcessMode"]);
            WFProcessModeEmp = Convert.ToString(r["WFProcessModeEmp"]);
            WFProcessModeFromDate = Convert.ToString(r["WFProcessModeFromDate"]);
            WFProcessModeToDate = Convert.ToString(r["WFProcessModeToDate"]);
            // The module columns have no DBNull guard like ApplicationTheme, so each must hold a
            // number for Convert.ToInt32 to succeed.
            WFProcessMode_Attendance = Convert.ToInt32(r["Attendance"]);
            WFProcessMode_Expense = Convert.ToInt32(r["Expense"]);
            WFProcessMode_HODLogin = Convert.ToInt32(r["HODLogin"]);
            WFProcessMode_LeaveApplication = Convert.ToInt32(r["LeaveApplication"]);
            WFProcessMode_SwipeRequest = Convert.ToInt32(r["SwipeRequest"]);
            WFProcessMode_TimeSheet = Convert.ToInt32(r["TimeSheet"]);
            WFProcessMode_TravelDesk = Convert.ToInt32(r["TravelDesk"]);
            WFProcessMode_OTApproval = Convert.ToInt32(r["OTApproval"]);
        }

        /// <summary>The profile edit settings: the most digits of a mobile number, and whether PAN/Aadhaar names stay editable once given (Y).</summary>
        public void ReturnNotificationSetup()
        {
            var r = Row("AllowNoOfDigitforMobile, NoRestrictPanAadhar");
            if (r == null) return;
            AllowNoOfDigitforMobile = Convert.ToString(r["AllowNoOfDigitforMobile"]);
            NoRestrictPanAadhar = Convert.ToString(r["NoRestrictPanAadhar"]);
        }

        /// <summary>
        /// Reads the mobile logo value. When WebSetUp has no row, ?. yields null and
        /// Convert.ToString turns it into "", so MobileLogo is reset rather than left unchanged.
        /// </summary>
        public void getMobileSettings()
        {
            MobileLogo = Convert.ToString(Row("MobileLogo")?["MobileLogo"]);
        }

        /// <summary>
        /// Loads the one-time-password settings in one query; with no row, every OTP property keeps
        /// its earlier value.
        /// </summary>
        public void Get2StepAuthenticationSettings()
        {
            var r = Row("SetOTPAuthentication, OTPEmail, OTPMobile, OTPEmailOption, OTPMaxEntries, OTPTimeLimit");
            if (r == null) return;
            SetOTPAuthentication = Convert.ToString(r["SetOTPAuthentication"]);
            OTPEmail = Convert.ToString(r["OTPEmail"]);
            OTPMobile = Convert.ToString(r["OTPMobile"]);
            OTPEmailOption = Convert.ToString(r["OTPEmailOption"]);
            // Null limits become 0, so a caller sees 0 entries and 0 time limit rather than an
            // exception.
            OTPMaxEntries = Convert.ToInt32(r["OTPMaxEntries"] is DBNull ? 0 : r["OTPMaxEntries"]);
            OTPTimeLimit = Convert.ToInt32(r["OTPTimeLimit"] is DBNull ? 0 : r["OTPTimeLimit"]);
        }

        /// <summary>Saves settings rows (SetupType = the WebSetUp column, SetupValue = its value).</summary>
        public bool SaveWebSetUpNew(DataTable settings)
        {
            // Issues one UPDATE per settings row, in table order. SetupType is placed into the SQL
            // as the column name and SetupValue is passed for @p0. An empty table runs nothing and
            // still returns true.
            var db = new DBCommon(provider);
            foreach (DataRow r in settings.Rows)
                db.Exec("UPDATE WebSetUp SET " + r["SetupType"] + " = @p0", Convert.ToString(r["SetupValue"]));
            return true;
        }

        /// <summary>The home page's topics (HomePageTopic): TopicName, TopicTitle, IsVisible and their place (SetupType, RowPos, ColPos, DivId, DivWidth, DivHeight, RowSpan, ColSpan), in order.</summary>
        public DataSet HomePageNewSetup() => new DBCommon(provider).Table("SELECT SetupType, TopicName, TopicTitle, IsVisible, RowPos, ColPos, DivId, DivWidth, DivHeight, RowSpan, ColSpan FROM HomePageTopic ORDER BY SetupType, RowPos, ColPos").DataSet;

        /// <summary>True when the licence key has been revoked for this site.</summary>
        public bool ValidateRemovedKey(string moduleKey)
        {
            // A null key is searched as "". Any count above zero, e.g. 2 matching rows, gives
            // true.
            return Convert.ToInt32(new DBCommon(provider).Scalar("SELECT COUNT(*) FROM RemovedKeys WHERE ModuleKey = @p0", moduleKey ?? "")) > 0;
        }

        /// <summary>Per leave of the grade (Leave_Info): "WO/PH" when weekly offs and holidays between its days count as leave.</summary>
        public string priv_sand { get; set; } = "";
        public string sk_sand { get; set; } = "";
        public string cas_sand { get; set; } = "";
        public string oth_sand { get; set; } = "";
        public string com_sand { get; set; } = "";
        public string L1_sand { get; set; } = "";
        public string L2_sand { get; set; } = "";
        public string L3_sand { get; set; } = "";
        public string L4_sand { get; set; } = "";
        public string L5_sand { get; set; } = "";

        /// <summary>The leave types of a grade open on the web (1), read by FillLeaveSetting.</summary>
        public int Web_PL { get; set; }
        public int Web_CL { get; set; }
        public int Web_SL { get; set; }
        public int Web_OL { get; set; }
        public int Web_CO { get; set; }
        public int Web_L1 { get; set; }
        public int Web_L2 { get; set; }
        public int Web_L3 { get; set; }
        public int Web_L4 { get; set; }
        public int Web_L5 { get; set; }

        /// <summary>
        /// Order here fixes the order of GetAllAllowedLeaveTypes_LeaveSettings output. Each entry
        /// must have a Web_ property and a Leave_Info column of that name, or the reflection and
        /// column reads fail.
        /// </summary>
        static readonly string[] LeaveTypes = { "PL", "CL", "SL", "OL", "CO", "L1", "L2", "L3", "L4", "L5" };

        /// <summary>The leave rules of a grade (Leave_Info).</summary>
        public void FillLeaveSetting(string grade, bool a2 = false)
        {
            // The extended rules load first. If Leave_Info_Extn carried a same-named Web_ column,
            // the Leave_Info values set next would override it.
            fillLeave_Info_Extn(grade);
            var r = new DBCommon(provider).Table("SELECT * FROM Leave_Info WHERE gr_code = @p0", grade ?? "").Rows.Cast<DataRow>().FirstOrDefault();
            foreach (var t in LeaveTypes)
                GetType().GetProperty("Web_" + t).SetValue(this, r == null ? 0 : Convert.ToInt32(r["Web_" + t]), null);
            if (r == null) return;
            priv_sand = Convert.ToString(r["priv_sand"]);
            sk_sand = Convert.ToString(r["sk_sand"]);
            cas_sand = Convert.ToString(r["cas_sand"]);
            oth_sand = Convert.ToString(r["oth_sand"]);
            com_sand = Convert.ToString(r["com_sand"]);
            L1_sand = Convert.ToString(r["L1_sand"]);
            L2_sand = Convert.ToString(r["L2_sand"]);
            L3_sand = Convert.ToString(r["L3_sand"]);
            L4_sand = Convert.ToString(r["L4_sand"]);
            L5_sand = Convert.ToString(r["L5_sand"]);
        }

        /// <summary>The leave types open on the web in any grade, as "PL,CL,CO-,..." (CO as CO-); callFrm names the caller.</summary>
        public string GetAllAllowedLeaveTypes_LeaveSettings(string callFrm)
        {
            var rows = new DBCommon(provider).Table("SELECT * FROM Leave_Info").Rows.Cast<DataRow>().ToList();
            // A type is listed when at least one grade has its Web_ column at 1. Example: grade A
            // with Web_PL 1 and grade B with Web_CO 1 give "PL,CO-". No rows give "".
            return string.Join(",", LeaveTypes.Where(t => rows.Any(r => Convert.ToInt32(r["Web_" + t]) == 1)).Select(t => t == "CO" ? "CO-" : t));
        }

        // Extended leave rules of a grade (Leave_Info_Extn): LWP on the web and its sandwich rule, leave types offered (WebLeaveTypeApp 1), leaves merged, negative
        // balances allowed (1); per leave the days it is applied in advance (PreDeny) and may reach back (PostDeny, 0 no limit), the days it skips ("WO,PH"), its negative limit.
        public int Web_LWP { get; set; }
        public string LWP_sand { get; set; } = "";
        public int WebLeaveTypeApp { get; set; }
        public string MergeLeaves { get; set; } = "";
        public int AllowNegativeBal { get; set; }
        /// <summary>
        /// These names mirror Leave_Info_Extn columns exactly, because fillLeave_Info_Extn finds
        /// properties by column name.
        /// </summary>
        public int PL_PreDeny { get; set; } public int PL_PostDeny { get; set; } public string PL_SkipType { get; set; } = "";
        public int CL_PreDeny { get; set; } public int CL_PostDeny { get; set; } public string CL_SkipType { get; set; } = "";
        public int SL_PreDeny { get; set; } public int SL_PostDeny { get; set; } public string SL_SkipType { get; set; } = "";
        public int OL_PreDeny { get; set; } public int OL_PostDeny { get; set; } public string OL_SkipType { get; set; } = "";
        public int L1_PreDeny { get; set; } public int L1_PostDeny { get; set; } public string L1_SkipType { get; set; } = "";
        public int L2_PreDeny { get; set; } public int L2_PostDeny { get; set; } public string L2_SkipType { get; set; } = "";
        public int L3_PreDeny { get; set; } public int L3_PostDeny { get; set; } public string L3_SkipType { get; set; } = "";
        public int L4_PreDeny { get; set; } public int L4_PostDeny { get; set; } public string L4_SkipType { get; set; } = "";
        public int L5_PreDeny { get; set; } public int L5_PostDeny { get; set; } public string L5_SkipType { get; set; } = "";
        public int COMinus_PreDeny { get; set; } public int COMinus_PostDeny { get; set; } public string COMinus_SkipType { get; set; } = "";
        public int LWP_PreDeny { get; set; } public int LWP_PostDeny { get; set; } public string LWP_SkipType { get; set; } = "";
        /// <summary>
        /// Negative-balance limits are doubles; Convert.ChangeType turns a numeric column such as
        /// 2.5 into 2.5 here.
        /// </summary>
        public double PLNegBal { get; set; } public double CLNegBal { get; set; } public double SLNegBal { get; set; } public double OLNegBal { get; set; } public double CONegBal { get; set; }
        public double L1NegBal { get; set; } public double L2NegBal { get; set; } public double L3NegBal { get; set; } public double L4NegBal { get; set; } public double L5NegBal { get; set; }

        public void fillLeave_Info_Extn(string grade)
        {
            // A grade with no Leave_Info_Extn row leaves all extended properties as they were.
            var r = new DBCommon(provider).Table("SELECT * FROM Leave_Info_Extn WHERE gr_code = @p0", grade ?? "").Rows.Cast<DataRow>().FirstOrDefault();
            if (r == null) return;
            foreach (DataColumn c in r.Table.Columns)
            {
                // GetProperty matches names case-sensitively, so a column spelled with different
                // case, or one with no property such as gr_code, is skipped.
                var p = GetType().GetProperty(c.ColumnName);
                // DBNull columns are skipped and the property keeps its previous value. Others are
                // converted to the property's own type, e.g. an integer column into int
                // PL_PreDeny.
                if (p != null && !(r[c] is DBNull)) p.SetValue(this, Convert.ChangeType(r[c], p.PropertyType), null);
            }
        }
    
        /// <summary>
        /// Queries a single WebSetUp column and returns it as text, or "" when there is no row;
        /// nothing is cached.
        /// </summary>
        string Flag(string column) => Convert.ToString(Row(column)?[column]);
        /// <summary>Home page: calendar shows shifts / late marks, weekly attendance box, other documents hidden, new-joinee content scrolls (Y).</summary>
        public string CalShowShift => Flag("CalShowShift");
        /// <summary>
        /// Like CalShowShift, each read of these properties runs its own query, so reading all five
        /// costs five database round trips.
        /// </summary>
        public string CalShowLateMark => Flag("CalShowLateMark");
        public string ShowWeeklyAttendanceInMobileHR => Flag("ShowWeeklyAttendanceInMobileHR");
        public string HideOtherDocs => Flag("HideOtherDocs");
        public string AllowContentOfNewJoinee => Flag("AllowContentOfNewJoinee");
}
}

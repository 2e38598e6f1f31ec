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
        readonly string provider;
        public int ApplicationTheme { get; set; }
        public string ShowCompanyCodeList { get; set; } = "";
        public string WebLoginTitle { get; set; } = "";
        public string MobileLogo { get; set; } = "";
        public string SetOTPAuthentication { get; set; } = "";
        public string OTPEmail { get; set; } = "";
        public string OTPMobile { get; set; } = "";
        public string OTPEmailOption { get; set; } = "";
        public int OTPMaxEntries { get; set; }
        public int OTPTimeLimit { get; set; }
        public string SMSForForgotPassword { get; set; } = "";
        public string ShowMoodMeter { get; set; } = "";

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

        DataRow Row(string columns) => new DBCommon(provider).Table("SELECT " + columns + " FROM WebSetUp").Rows.Cast<DataRow>().FirstOrDefault();

        public void ReturnWebSetup()
        {
            var r = Row("ApplicationTheme, ShowCompanyCodeList, WebLoginTitle, SMSForForgotPassword, ShowMoodMeter");
            if (r == null) return;
            ApplicationTheme = Convert.ToInt32(r["ApplicationTheme"] is DBNull ? 0 : r["ApplicationTheme"]);
            ShowCompanyCodeList = Convert.ToString(r["ShowCompanyCodeList"]);
            WebLoginTitle = Convert.ToString(r["WebLoginTitle"]);
            SMSForForgotPassword = Convert.ToString(r["SMSForForgotPassword"]);
            ShowMoodMeter = Convert.ToString(r["ShowMoodMeter"]);
        }

        /// <summary>The process-mode lock (ProcessModeSetup): who is locked ("Y"), the period and the locked modules (1).</summary>
        public void GetProcessModeSetup()
        {
            var r = new DBCommon(provider).Table("SELECT * FROM ProcessModeSetup").Rows.Cast<DataRow>().FirstOrDefault();
            if (r == null) return;
            WFProcessMode = Convert.ToString(r["WFProcessMode"]);
            WFProcessModeEmp = Convert.ToString(r["WFProcessModeEmp"]);
            WFProcessModeFromDate = Convert.ToString(r["WFProcessModeFromDate"]);
            WFProcessModeToDate = Convert.ToString(r["WFProcessModeToDate"]);
            WFProcessMode_Attendance = Convert.ToInt32(r["Attendance"]);
            WFProcessMode_Expense = Convert.ToInt32(r["Expense"]);
            WFProcessMode_HODLogin = Convert.ToInt32(r["HODLogin"]);
            WFProcessMode_LeaveApplication = Convert.ToInt32(r["LeaveApplication"]);
            WFProcessMode_SwipeRequest = Convert.ToInt32(r["SwipeRequest"]);
            WFProcessMode_TimeSheet = Convert.ToInt32(r["TimeSheet"]);
            WFProcessMode_TravelDesk = Convert.ToInt32(r["TravelDesk"]);
            WFProcessMode_OTApproval = Convert.ToInt32(r["OTApproval"]);
        }

        public void getMobileSettings()
        {
            MobileLogo = Convert.ToString(Row("MobileLogo")?["MobileLogo"]);
        }

        public void Get2StepAuthenticationSettings()
        {
            var r = Row("SetOTPAuthentication, OTPEmail, OTPMobile, OTPEmailOption, OTPMaxEntries, OTPTimeLimit");
            if (r == null) return;
            SetOTPAuthentication = Convert.ToString(r["SetOTPAuthentication"]);
            OTPEmail = Convert.ToString(r["OTPEmail"]);
            OTPMobile = Convert.ToString(r["OTPMobile"]);
            OTPEmailOption = Convert.ToString(r["OTPEmailOption"]);
            OTPMaxEntries = Convert.ToInt32(r["OTPMaxEntries"] is DBNull ? 0 : r["OTPMaxEntries"]);
            OTPTimeLimit = Convert.ToInt32(r["OTPTimeLimit"] is DBNull ? 0 : r["OTPTimeLimit"]);
        }

        /// <summary>Saves settings rows (SetupType = the WebSetUp column, SetupValue = its value).</summary>
        public bool SaveWebSetUpNew(DataTable settings)
        {
            var db = new DBCommon(provider);
            foreach (DataRow r in settings.Rows)
                db.Exec("UPDATE WebSetUp SET " + r["SetupType"] + " = @p0", Convert.ToString(r["SetupValue"]));
            return true;
        }

        /// <summary>The home page's topics (HomePageTopic): TopicName, TopicTitle, IsVisible.</summary>
        public DataSet HomePageNewSetup() => new DBCommon(provider).Table("SELECT TopicName, TopicTitle, IsVisible FROM HomePageTopic").DataSet;

        /// <summary>True when the licence key has been revoked for this site.</summary>
        public bool ValidateRemovedKey(string moduleKey)
        {
            return Convert.ToInt32(new DBCommon(provider).Scalar("SELECT COUNT(*) FROM RemovedKeys WHERE ModuleKey = @p0", moduleKey ?? "")) > 0;
        }
    }
}

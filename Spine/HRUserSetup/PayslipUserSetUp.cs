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
        public string NomenclatureOT { get; set; } = "";
        public string ClientLogo { get; set; } = "";
        public string AllowUploadingFileUpToX { get; set; } = "";
        public string MailUrl { get; set; } = "";
        public string AdminEmailAdd { get; set; } = "";
        public string SMSUrl { get; set; } = "";
        public string SMSSender { get; set; } = "";
        public string SMSUserId { get; set; } = "";
        public string SMSPassword { get; set; } = "";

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

        public void GetHRMobileSett()
        {
            var r = Row("DoNotAllowToModifyCCAndUN, MobDocPath");
            if (r == null) return;
            DoNotAllowToModifyCCAndUN = Convert.ToString(r["DoNotAllowToModifyCCAndUN"]);
            MobDocPath = Convert.ToString(r["MobDocPath"]);
        }

        public void GetOtherWebUserSetup()
        {
            var r = Row("ClientLogo, AllowUploadingFileUpToX, MailUrl");
            if (r == null) return;
            ClientLogo = Convert.ToString(r["ClientLogo"]);
            AllowUploadingFileUpToX = Convert.ToString(r["AllowUploadingFileUpToX"]);
            MailUrl = Convert.ToString(r["MailUrl"]);
        }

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
        }

        public void getOTSetting()
        {
            NomenclatureOT = Convert.ToString(Row("NomenclatureOT")?["NomenclatureOT"]);
        }

        public void WebUserSetup()
        {
            var r = Row("MailUrl, AdminEmailAdd, SMSUrl, SMSSender, SMSUserId, SMSPassword");
            if (r == null) return;
            MailUrl = Convert.ToString(r["MailUrl"]);
            AdminEmailAdd = Convert.ToString(r["AdminEmailAdd"]);
            SMSUrl = Convert.ToString(r["SMSUrl"]);
            SMSSender = Convert.ToString(r["SMSSender"]);
            SMSUserId = Convert.ToString(r["SMSUserId"]);
            SMSPassword = Convert.ToString(r["SMSPassword"]);
        }
    }
}

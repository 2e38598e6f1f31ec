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
            var r = Row("AllowMarkInEmp, AllowMarkOutEmp");
            if (r == null) return;
            AllowMarkInEmp = Convert.ToString(r["AllowMarkInEmp"]);
            AllowMarkOutEmp = Convert.ToString(r["AllowMarkOutEmp"]);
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

using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Mail;

namespace SpineCommon
{
    /// <summary>Functions shared by pages and libraries: dates, mail, SMS, provider decoding, settings log.</summary>
    public static class GlobalFunctions
    {
        /// <summary>The last library error, shown on the login page for the DB admin.</summary>
        public static string GErrorMsg = "";

        /// <summary>The last page error of the user's session, shown by ErrorPage.aspx.</summary>
        public static Exception gException
        {
            get => System.Web.HttpContext.Current.Session["gPageException"] as Exception;
            set => System.Web.HttpContext.Current.Session["gPageException"] = value;
        }

        /// <summary>Formats a date in the program's styles (6: dd MMM yyyy).</summary>
        public static string FormatDate(DateTime date, int style)
        {
            switch (style)
            {
                case 6: return date.ToString("dd-MMM-yy");
                case 108: return date.ToString("HH:mm:ss");
                case 106: return date.ToString("hh:mm tt", System.Globalization.CultureInfo.InvariantCulture);
                default: return date.ToString("dd/MM/yyyy");
            }
        }

        /// <summary>The time of a value given as text in the program's styles (106: hh:mm AM/PM); "" for none.</summary>
        public static string FormatTime(string date, int style) => FormatDate(date, style);

        /// <summary>A date given as text (e.g. a bound grid cell) in the program's styles; "" for none (an empty cell).</summary>
        public static string FormatDate(string date, int style) => string.IsNullOrWhiteSpace(date) ? "" : FormatDate(Convert.ToDateTime(date), style);

        /// <summary>dd-MMM-yy (DateTime.MinValue gives "01-Jan-01").</summary>
        public static string FormatDate(DateTime date) => date.ToString("dd-MMM-yy");

        /// <summary>A date given as text as dd-MMM-yyyy, the form the edit pages take dates in.</summary>
        public static string FormatDate(string date) => Convert.ToDateTime(date).ToString("dd-MMM-yyyy");

        /// <summary>The column of the current financial year's (April to March) tax regime choice, e.g. Taxregime_2526 for 2025-26 (EmpUserLogin, ControlMast module 17).</summary>
        public static string TaxRegime_Yr
        {
            get { int year = DateTime.Today.AddMonths(-3).Year % 100; return "Taxregime_" + year.ToString("00") + ((year + 1) % 100).ToString("00"); }
        }

        /// <summary>The reversible encoding PAN and Aadhaar numbers are stored in: each character moved by the key.</summary>
        public static string EnCodePwd(string value, int key) => new string((value ?? "").Select(c => (char)(c + key)).ToArray());

        public static string dCodePwd(string value, int key) => new string((value ?? "").Select(c => (char)(c - key)).ToArray());

        /// <summary>The connection string of an encoded provider.</summary>
        public static string ServerDecodeData(string provider) => General.DecodeData(provider);

        /// <summary>Sends a mail through the SMTP settings of web.config.</summary>
        public static void SendEMail(string from, string to, string subject, string body, bool isHtml)
        {
            using (var msg = new MailMessage(from, to, subject, body) { IsBodyHtml = isHtml })
            using (var smtp = new SmtpClient())
            {
                // Mono's SmtpClient reads the host of web.config's smtp settings but not its delivery method.
                var cfg = (System.Net.Configuration.SmtpSection)System.Configuration.ConfigurationManager.GetSection("system.net/mailSettings/smtp");
                if (cfg != null && cfg.DeliveryMethod == SmtpDeliveryMethod.SpecifiedPickupDirectory)
                {
                    smtp.DeliveryMethod = cfg.DeliveryMethod;
                    smtp.PickupDirectoryLocation = cfg.SpecifiedPickupDirectory.PickupDirectoryLocation;
                }
                smtp.Send(msg);
            }
        }

        /// <summary>The SMS text of a message group: the group's name before the body.</summary>
        public static string GetSMSTemplate(string group, string body) => string.IsNullOrEmpty(group) ? body : group + " " + body;

        /// <summary>Sends an SMS through the gateway URL of the settings (HTTP GET); returns the gateway's answer.</summary>
        public static string SendSMS(string url, string sender, string userId, string password, string mobile, string message)
        {
            string query = "user=" + Uri.EscapeDataString(userId ?? "") + "&password=" + Uri.EscapeDataString(password ?? "") + "&sender=" + Uri.EscapeDataString(sender ?? "")
                + "&mobile=" + Uri.EscapeDataString(mobile ?? "") + "&message=" + Uri.EscapeDataString(message ?? "");
            using (var web = new WebClient())
                return web.DownloadString(url + (url.Contains("?") ? "&" : "?") + query);
        }

        /// <summary>The signed-in user's data rights (Login's AllowALL and RestrictALL) as an SQL "AND" on the empinfo alias; "" without them.</summary>
        public static string SetEmpCheckerFilter(string alias)
        {
            var session = System.Web.HttpContext.Current?.Session;
            if (session?["AllowALL"] == null || session["RestrictALL"] == null) return "";
            return (" AND " + session["AllowALL"] + " AND " + session["RestrictALL"] + " ").Replace("empinfo.", alias + ".");
        }

        public static DataTable getDataTable(DataSet ds) => ds != null && ds.Tables.Count > 0 ? ds.Tables[0] : null;

        public static DateTime getDateTimeNow() => DateTime.Now;

        public static string GetUserDataPath(string path) => General.GetUserDataPath(path);

        public static bool CheckDirectoryExists_Create(string path)
        {
            Directory.CreateDirectory(path);
            return Directory.Exists(path);
        }

        /// <summary>An empty settings-change log of a module and menu; rows are added by InsertUpdateDt.</summary>
        public static DataTable CreateSettingsLogTable(string moduleName, string topMenuName)
        {
            var dt = new DataTable("SettingsLog");
            foreach (var col in new[] { "LogDesc", "FieldName", "newValue", "ChangeType", "ActionId", "TopMenuName", "ModuleName" }) dt.Columns.Add(col);
            dt.Columns["ModuleName"].DefaultValue = moduleName;
            dt.Columns["TopMenuName"].DefaultValue = topMenuName;
            return dt;
        }

        public static void InsertUpdateDt(DataTable dt, string logDesc, string fieldName, string newValue, string changeType, string actionId)
        {
            dt.Rows.Add(logDesc, fieldName, newValue, changeType, actionId);
        }

        public static string HtmlDecode(string text) => System.Web.HttpUtility.HtmlDecode(text);

        /// <summary>The week of the month of a day (1-5).</summary>
        public static int WeekNumber(int day) => (day - 1) / 7 + 1;

        public static DateTime GetLastDateOfMonth(int month, int year) => new DateTime(year, month, DateTime.DaysInMonth(year, month));

        /// <summary>The first and last day of a month given as yyyyMM.</summary>
        public static DateTime GetStartDateOfMonth(int yyyymm) => new DateTime(yyyymm / 100, yyyymm % 100, 1);

        public static DateTime GetLastDateOfMonth(int yyyymm) => GetLastDateOfMonth(yyyymm % 100, yyyymm / 100);

        public static bool ValidateDate(string date) => DateTime.TryParse(date, out _);

        /// <summary>The styles of FormatDate by name.</summary>
        public enum DateFormat { DateSecond = 6 }

        /// <summary>The separators of a list of employee codes.</summary>
        public static string[] getSplitChar() => new[] { ",", ";" };

        public enum DeFormat { DD_Mmm2_YYYY }

        /// <summary>A date given as text as dd-MMM-yyyy.</summary>
        public static string FormatDate(string date, DeFormat style) => Convert.ToDateTime(date).ToString("dd-MMM-yyyy");
    }
}

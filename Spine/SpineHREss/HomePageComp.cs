using System;
using System.Data;
using System.Linq;
using System.Web;
using SpineCommon;
using SpineDBCommon.Interface;
using WebConnection;

namespace SpineHREss
{
    /// <summary>Home page data: sign-in configuration, mobile standard settings, attendance marks.</summary>
    public class HomePageComp
    {
        readonly string provider;
        public string LocationKeyVendor { get; set; } = "";
        public string GeoAPI { get; set; } = "";
        public DateTime MobileStdLastModifiedDate { get; set; }
        public string ResetGUID { get; set; } = "";
        public int IsAccessed { get; set; }
        public int EmpCode { get; set; }
        public string EmpTCode { get; set; } = "";

        /// <summary>On the signed-in company's database, else the admin one.</summary>
        public HomePageComp()
        {
            provider = Convert.ToString(HttpContext.Current?.Session?["Provider"]);
            if (provider == "") provider = SpineGlobal.GAdminProvider;
        }

        public HomePageComp(string provider)
        {
            this.provider = provider;
        }

        DBCommon Db => new DBCommon(provider);

        public DateTime MoodEntryDate { get; set; }
        public int MoodEmpCode { get; set; }
        public string MoodType { get; set; } = "";
        public string MoodRemark { get; set; } = "";

        /// <summary>Pending applications (WorkFlow_Log, Action_ID 0) per module (WorkModule_Name, mCount): awaiting the approver (any approver for HR), or the employee's own;
        /// of them, those that came in the current and the last month and year (CurrentMonth, LastMonth, CurrentYear, LastYear, by Log_Date).</summary>
        public DataSet ApproverPendingList(int empCode, bool asApprover, bool isHR)
        {
            DateTime month = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1), year = new DateTime(DateTime.Today.Year, 1, 1);
            return Db.Table("SELECT m.WorkModule_Name, COUNT(*) AS mCount, SUM(CASE WHEN w.Log_Date >= @p3 THEN 1 ELSE 0 END) AS CurrentMonth, SUM(CASE WHEN w.Log_Date >= @p4 AND w.Log_Date < @p3 THEN 1 ELSE 0 END) AS LastMonth, "
                + "SUM(CASE WHEN w.Log_Date >= @p5 THEN 1 ELSE 0 END) AS CurrentYear, SUM(CASE WHEN w.Log_Date >= @p6 AND w.Log_Date < @p5 THEN 1 ELSE 0 END) AS LastYear "
                + "FROM WorkFlow_Log w INNER JOIN WorkFlow_Module m ON m.WorkModule_ID = w.WorkModule_ID WHERE w.Action_ID = 0 AND "
                + (asApprover ? "(w.AvlbApproverList LIKE @p0 OR @p1 = 1)" : "w.emp_code = @p2") + " GROUP BY m.WorkModule_Name", "%," + empCode + ",%", isHR ? 1 : 0, empCode, month, month.AddMonths(-1), year, year.AddYears(-1)).DataSet;
        }

        /// <summary>The company's policy documents of a type ("C" corporate guidelines, "D" daily news: shown from EventStartDate to EventEndDate) with whether the employee accepted them (IsDocAccepted, Acceptancedate).</summary>
        public DataSet CompanyPolicyDocs(string docType, string filter, int empCode)
        {
            return Db.Table("SELECT d.DocId, d.DocTitle, d.DocUrl, d.DocDesc, d.IsVisible, d.IsEmpAccRequire, d.EventStartDate, d.EventEndDate, a.AcceptanceDate AS Acceptancedate, CASE WHEN a.DocId IS NULL THEN 0 ELSE 1 END AS IsDocAccepted "
                + "FROM PolicyDocs d LEFT JOIN (SELECT DocId, MIN(AcceptanceDate) AS AcceptanceDate FROM PolicyDocAcceptance WHERE emp_code = @p1 GROUP BY DocId) a ON a.DocId = d.DocId WHERE d.DocType = @p0 ORDER BY d.DocId", docType, empCode).DataSet;
        }

        /// <summary>Records that the signed-in employee accepted the document: false for a document that does not exist, needs no acceptance or he has accepted.</summary>
        public bool savePolicyDocAcceptance(int docId)
        {
            return Db.Exec("INSERT INTO PolicyDocAcceptance (DocId, emp_code, AcceptanceDate) SELECT DocId, @p1, @p2 FROM PolicyDocs WHERE DocId = @p0 AND IsEmpAccRequire = 1 "
                + "AND NOT EXISTS (SELECT 1 FROM PolicyDocAcceptance WHERE DocId = @p0 AND emp_code = @p1)", docId, General.GetCurrentEmp(), DateTime.Now) == 1;
        }

        /// <summary>Records the employee's mood (EmpMoodMeter).</summary>
        public bool SaveEmployeeMood()
        {
            return Db.Exec("INSERT INTO EmpMoodMeter (emp_code, MoodDate, MoodType, MoodRemark) VALUES (@p0, @p1, @p2, @p3)", MoodEmpCode, MoodEntryDate, MoodType ?? "", MoodRemark ?? "") == 1;
        }

        /// <summary>The employee's (MoodEmpCode) moods of a day, latest first.</summary>
        public DataTable GetEmpMoodVal(DateTime date)
        {
            return Db.Table("SELECT MoodType, MoodDate FROM EmpMoodMeter WHERE emp_code = @p0 AND MoodDate >= @p1 AND MoodDate < @p2 ORDER BY MoodDate DESC", MoodEmpCode, date.Date, date.Date.AddDays(1));
        }

        /// <summary>The menus (menu_info ids, comma separated) that none of the employee's web user groups has: e.g. 494 payslip, 495 tax projection, 866 CTC.</summary>
        public string GetMasterPageRestrict(int empCode, string menuIds)
        {
            string[] groups = Convert.ToString(Db.Scalar("SELECT WebUserGroupIds FROM empinfo WHERE emp_code = @p0", empCode)).Split(',');
            return string.Join(",", Db.Table("SELECT MenuId, WebUserGroupIds FROM menu_info").Rows.Cast<DataRow>()
                .Where(r => !Convert.ToString(r["WebUserGroupIds"]).Split(',').Intersect(groups).Any()).Select(r => Convert.ToString(r["MenuId"])));
        }

        /// <summary>Forgets the session recorded at sign-in (EmpUserLogin.SessionId).</summary>
        public static void ClearSessionID(string sessionId, string provider)
        {
            new DBCommon(provider).Exec("UPDATE EmpUserLogin SET SessionId = NULL WHERE SessionId = @p0", sessionId);
        }

        public DataTable GetAuthenticationConfig() => Db.Table("SELECT * FROM AuthenticationConfig");

        /// <summary>The HR database's mail (SMTP) and SMS gateway settings, copied into web.config by the admin.</summary>
        public DataTable GetSMTPConfig() => Db.Table("SELECT Host, Port, UserName, Password, EnableSSL, EnableTLS12 FROM SMTPConfig");

        public DataTable GetSMSConfig() => Db.Table("SELECT SMSUrl, SenderIdPar, SenderIdVal, UserIdPar, UserIdVal, PassPar, PassVal, MobPar, MsgPar, MobNoPrePar, EnableTLS12 FROM SMSConfig");

        public DataTable GetMobileStdSetting() => Db.Table("SELECT LocationKeyVendor, GeoAPI, LastModifiedDate FROM MobileStdSetting");

        public void SaveMobileStdSetting()
        {
            Db.Exec("DELETE FROM MobileStdSetting");
            Db.Exec("INSERT INTO MobileStdSetting (LocationKeyVendor, GeoAPI, LastModifiedDate) VALUES (@p0, @p1, @p2)", LocationKeyVendor ?? "", GeoAPI ?? "", MobileStdLastModifiedDate);
        }

        /// <summary>The employee's attendance marks (in and out) of a day.</summary>
        public int getMarkInOutCount(int empCode, DateTime date)
        {
            return Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM attmarkio a INNER JOIN empinfo e ON e.emp_t_code = a.clmarkio_emp_tcode WHERE e.emp_code = @p0 AND a.clmarkio_date >= @p1 AND a.clmarkio_date < @p2",
                empCode, date.Date, date.Date.AddDays(1)));
        }

        /// <summary>A six-digit one-time password.</summary>
        public string GenerateNumericOTP()
        {
            var bytes = new byte[4];
            using (var rng = System.Security.Cryptography.RandomNumberGenerator.Create()) rng.GetBytes(bytes);
            return (BitConverter.ToUInt32(bytes, 0) % 1000000).ToString("000000");
        }

        /// <summary>Records a reset request (EmpPassResetReq) for the user and sends him the link to ResetPassword.aspx (through Login.aspx?reset=) by e-mail, and by SMS when smsFlag is "Y".</summary>
        public bool SendPasswordLink(string companyCode, string userName, string smsFlag, ref string message)
        {
            var emp = Db.Table("SELECT emp_code, EmailAdd, Mobile FROM empinfo WHERE emp_t_code = @p0", userName ?? "").Rows.Cast<DataRow>().FirstOrDefault();
            bool email = emp != null && Convert.ToString(emp["EmailAdd"]).Trim() != "", sms = emp != null && smsFlag == "Y" && Convert.ToString(emp["Mobile"]).Trim() != "";
            if (!email && !sms) return false;
            var setup = new HRUserSetup.PayslipUserSetUp(provider);
            setup.GetOtherWebUserSetup();
            ResetGUID = Guid.NewGuid().ToString("N");
            Db.Exec("INSERT INTO EmpPassResetReq (ResetGUID, emp_code, IsAccessed, ReqDate) VALUES (@p0, @p1, 0, @p2)", ResetGUID, emp["emp_code"], DateTime.Now);
            string link = setup.MailUrl.TrimEnd('/') + "/Login.aspx?reset=" + General.EncodeData("$cid$" + companyCode + "$rid$" + ResetGUID);
            HRLeave.Passwordpolicies.Notify(provider, emp, "Password reset link", "Click the link to reset your password: " + link, sms);
            message = "Password reset link been sent to your " + (email && sms ? "Email/Mobile no." : email ? "Email." : "Mobile no.");
            return true;
        }

        /// <summary>Finds the reset request of ResetGUID: its employee and whether the link was opened (an unknown link counts as opened).</summary>
        public void CheckEmpPassResetReq()
        {
            var r = Db.Table("SELECT r.emp_code, e.emp_t_code, r.IsAccessed FROM EmpPassResetReq r INNER JOIN empinfo e ON e.emp_code = r.emp_code WHERE r.ResetGUID = @p0", ResetGUID ?? "").Rows.Cast<DataRow>().FirstOrDefault();
            IsAccessed = r == null ? 1 : Convert.ToInt32(r["IsAccessed"]);
            if (r == null) return;
            EmpCode = Convert.ToInt32(r["emp_code"]);
            EmpTCode = Convert.ToString(r["emp_t_code"]);
        }

        /// <summary>The employee of a user name whose one-time password was verified.</summary>
        public void CheckEmpPassResetReqOnOTPBased(string userName)
        {
            var r = Db.Table("SELECT emp_code, emp_t_code FROM empinfo WHERE emp_t_code = @p0", userName ?? "").Rows.Cast<DataRow>().FirstOrDefault();
            if (r == null) return;
            EmpCode = Convert.ToInt32(r["emp_code"]);
            EmpTCode = Convert.ToString(r["emp_t_code"]);
        }

        public void UpdateEmpPassResetReq()
        {
            Db.Exec("UPDATE EmpPassResetReq SET IsAccessed = @p0 WHERE ResetGUID = @p1", IsAccessed, ResetGUID ?? "");
        }

        public int RestrictModuleId { get; set; }
        public int SubModId { get; set; }

        /// <summary>Whether the module item (e.g. survey, module 2) applies to the employee: to all when it lists no one, else to those listed.</summary>
        public bool SurveyMastRestriction(int empCode)
        {
            return Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM ModuleRestriction WHERE RestrictModuleId = @p0 AND SubModId = @p1", RestrictModuleId, SubModId)) == 0
                || Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM ModuleRestriction WHERE RestrictModuleId = @p0 AND SubModId = @p1 AND emp_code = @p2", RestrictModuleId, SubModId, empCode)) > 0;
        }

        const string RemSelect = "SELECT MONTH({0}) * 100 + DAY({0}) AS mDay, '{1}' AS mType, emp_code, emp_name, emp_t_code, photo, designame AS DesigName, dept, br_code, {0} AS RemDate, DATEDIFF(year, {0}, GETDATE()) AS NoOfYear FROM empinfo WHERE {0} IS NOT NULL AND resigndate IS NULL";

        /// <summary>Birthdays (mType B) and work anniversaries (A) of the serving employees, limited by the caller's "and ..." condition on empinfo.</summary>
        public DataSet BirthDayReminders1(string filter) =>
            Db.Table(string.Format(RemSelect, "do_birth", "B") + filter + " UNION ALL " + string.Format(RemSelect, "dojoin", "A") + filter).DataSet;

        /// <summary>Work anniversaries with the completed years (NoOfYear).</summary>
        public DataSet EmpAnniversaryDayReminders(string filter) => Db.Table(string.Format(RemSelect, "dojoin", "A") + filter).DataSet;
    
        /// <summary>The employee's processed days (AttenDaily) with both halves' types, colours and descriptions, late mark and each type's portion of the day.</summary>
        public DataSet DailyAttendenceDashboard(int empCode, string fromDate, string toDate, string a4, bool a5) => Db.Table(
            "SELECT a.Dt AS dt, t1.ColorName AS ColourValue1, t2.ColorName AS ColourValue2, t1.UserAttenType AS UserAttenType1, t2.UserAttenType AS UserAttenType2, t1.TypeDesc AS TypeDesc1, t2.TypeDesc AS TypeDesc2, "
            + "CASE WHEN a.DAType2 = a.DAType1 THEN '---' ELSE a.DAType2 END AS UDAType2, CASE WHEN a.LateHrs > 0 THEN 1 ELSE 0 END AS LateMark, CASE WHEN a.DAType2 = a.DAType1 OR a.DAType2 = '---' THEN 1.0 ELSE 0.5 END AS Portion "
            + "FROM AttenDaily a LEFT JOIN AttenTypeMaster t1 ON t1.SpineType = a.DAType1 LEFT JOIN AttenTypeMaster t2 ON t2.SpineType = a.DAType2 WHERE a.emp_code = @p0 AND a.Dt >= @p1 AND a.Dt <= @p2 ORDER BY a.Dt",
            empCode, DateTime.Parse(fromDate).Date, DateTime.Parse(toDate).Date).DataSet;

        /// <summary>The employee's unread notifications.</summary>
        public DataSet GetAlerts(int empCode) => Db.Table("SELECT noteid, AlertNote FROM EmpAlerts WHERE emp_code = @p0 AND IsViewed = 0 ORDER BY noteid DESC", empCode).DataSet;

        /// <summary>Marks a notification read.</summary>
        public bool UpdateViewAlert(int noteId) => Db.Exec("UPDATE EmpAlerts SET IsViewed = 1 WHERE noteid = @p0", noteId) > 0;

        /// <summary>Driving licence (D) and passport (P) expiring within 30 days or expired.</summary>
        public System.Collections.Hashtable ExpiryDateReminder(int empCode)
        {
            var h = new System.Collections.Hashtable();
            var r = Db.Table("SELECT licexpdate, expirydate FROM empinfo WHERE emp_code = @p0", empCode).Rows.Cast<DataRow>().FirstOrDefault();
            if (r == null) return h;
            if (r["licexpdate"] is DateTime d && d <= DateTime.Today.AddDays(30)) h["D"] = "Your driving licence expires on " + d.ToString("dd-MMM-yyyy");
            if (r["expirydate"] is DateTime p && p <= DateTime.Today.AddDays(30)) h["P"] = "Your passport expires on " + p.ToString("dd-MMM-yyyy");
            return h;
        }

        /// <summary>The banner image of a holiday on that date at the employee's branch, else "".</summary>
        public string GetHolidayImage(int empCode, DateTime date) => Convert.ToString(Db.Scalar(
            "SELECT h.HolidayImage FROM Holidays h, empinfo e WHERE e.emp_code = @p0 AND h.Dt = @p1 AND (h.br_code IS NULL OR h.br_code = e.br_code)", empCode, date.Date));

        /// <summary>The menu of the day: breakfast (B), lunch (L), dinner (D).</summary>
        public DataSet MealToday(DateTime date, int empCode) => Db.Table("SELECT MealType, MealDesc FROM MealMenu WHERE MealDate = @p0", date.Date).DataSet;

        /// <summary>The thought for the day of the month.</summary>
        public string ThoughtToday(int day, int month) => Convert.ToString(Db.Scalar("SELECT Thought FROM ThoughtMast WHERE mDay = @p0 AND mMonth = @p1", day, month));

        /// <summary>Serving employees with their group joining date (dojoin), limited by the caller's "and ..." condition on empinfo.</summary>
        public DataTable getEmpGrpJoininDtl(DateTime fromDate, DateTime toDate, string filter, bool a4) =>
            Db.Table("SELECT dojoin AS groupjoindt, emp_name, photo, designame AS DesigName, dept AS Dept FROM empinfo WHERE dojoin IS NOT NULL AND resigndate IS NULL " + filter);
}
}

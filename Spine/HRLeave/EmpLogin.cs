/*
 * Signs an employee in to the company's own database and manages that employee's password and
 * one-time-password records. The company-code constructor looks the company up in the admin
 * database and derives an encoded Provider for the company database. Most instance methods then
 * reach that database through Db. A typical sign-in sets EmpTCode and Password, then calls
 * ValidateUser, which fills the employee and company-wide properties, followed by
 * ValidateForFirstLogin, SetGradeBranchRights and SetRoleWiseRights. The OTP properties are set
 * first, then saveAltLoginInfo and verifyAltLoginInfo read and write AltLoginInfo rows by employee
 * code.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using SpineCommon;
using SpineDBCommon.Interface;
using WebConnection;

namespace HRLeave
{
    /// <summary>Sign-in of an employee of a company: company connection, user validation, password change, one-time passwords.</summary>
    public class EmpLogin
    {
        public string Provider { get; set; } = "";
        public string CompanyName { get; set; } = "";
        public string CompanyCode { get; set; } = "";
        public int CompanyId { get; set; }
        public string EmpTCode { get; set; } = "";
        public string Password { get; set; } = "";
        public string EmpSessionId { get; set; } = "";
        public int Empcode { get; set; }
        public string EmpName { get; set; } = "";
        public string Email { get; set; } = "";
        public string EmpMobile { get; set; } = "";
        public string NickName { get; set; } = "";
        public string EmpGreet { get; set; } = "";
        public string UserType { get; set; } = "";
        public int MobiFlag { get; set; }
        public bool NewEmployee { get; set; }
        public string Grade { get; set; } = "";
        public string Branch { get; set; } = "";
        public string Dept { get; set; } = "";
        public DateTime EmpJoinDate { get; set; }
        /// <summary>
        /// MaxValue.Date means "not resigned"; ValidateUser resets it to this value when resigndate
        /// is null.
        /// </summary>
        public DateTime EmpLeftDate { get; set; } = DateTime.MaxValue.Date;
        public bool IsWebPayroll { get; set; }
        public int MarkWebAtten { get; set; }
        public int IsMobileMarkInOut { get; set; }
        public DateTime PayLastUpdate { get; set; }
        public DateTime WebLastUpdate { get; set; }
        public string WebVersion { get; set; } = "";
        public int DbTypeId { get; set; }
        public bool IsFirstTimeLogin { get; set; }
        public bool AdditionalCols { get; set; }
        public bool AdditionalCols150 { get; set; }
        public string SysDbType { get; set; } = "";
        /// <summary>
        /// "N" stays in place when WebUserSetup has no row, because SetGradeBranchRights then
        /// returns without assigning.
        /// </summary>
        public string CheckUserGrade { get; set; } = "N";
        public string CheckUserBranch { get; set; } = "N";
        public string CheckUserEmpinfo { get; set; } = "N";
        /// <summary>
        /// The Restrict_ and Allow_ strings stay null until SetRoleWiseRights builds them as SQL
        /// fragments on empinfo.
        /// </summary>
        public string Restrict_role_GR { get; set; }
        public string Restrict_role_BR { get; set; }
        public string Restrict_role_DEPT { get; set; }
        public string Restrict_role_DIV { get; set; }
        public string Restrict_role_GRP { get; set; }
        public string Restrict_role_UNIT { get; set; }
        public string Restrict_role_CAT { get; set; }
        public string Restrict_role_ALL { get; set; }
        public string Allow_role_GR { get; set; }
        public string Allow_role_BR { get; set; }
        public string Allow_role_DEPT { get; set; }
        public string Allow_role_DIV { get; set; }
        public string Allow_role_GRP { get; set; }
        public string Allow_role_UNIT { get; set; }
        public string Allow_role_CAT { get; set; }
        public string Allow_role_ALL { get; set; }
        /// <summary>
        /// Inputs to the AltLoginInfo methods: the employee, the key sent or entered, the contacts
        /// and IP recorded, and the IsCompleted value to write.
        /// </summary>
        public int OTPemp_code { get; set; }
        public int OTPIsCompleted { get; set; }
        public string OTPmobileNo { get; set; } = "";
        public string OTPemail { get; set; } = "";
        public string OTPIPAdd { get; set; } = "";
        public string otpkey { get; set; } = "";

        /// <summary>
        /// A new DBCommon is created on each access, bound to the current Provider, so Provider
        /// must be set first or every query runs against an empty provider.
        /// </summary>
        DBCommon Db => new DBCommon(Provider);

        /// <summary>Finds the company by its code in the admin database's company list; Provider stays empty when there is none.</summary>
        public EmpLogin(string companyCode)
        {
            // Provider stays empty on an empty code, an unknown code or an exception; ConnectDB
            // later reports an empty provider as an invalid company code.
            if (string.IsNullOrEmpty(companyCode)) return;
            try
            {
                var t = new DBCommon(SpineGlobal.GAdminProvider).Table("SELECT CompanyId, CompanyCode, CompanyName, DBName FROM CompanyList WHERE CompanyCode = @p0", companyCode);
                if (t.Rows.Count == 0) return;
                var r = t.Rows[0];
                CompanyId = Convert.ToInt32(r["CompanyId"]);
                CompanyCode = Convert.ToString(r["CompanyCode"]);
                CompanyName = Convert.ToString(r["CompanyName"]);
                // The company database lives on the admin server: the decoded admin connection
                // string is reused with only its catalog swapped for the company's DBName, then
                // encoded again.
                var cs = new SqlConnectionStringBuilder(GlobalFunctions.ServerDecodeData(SpineGlobal.GAdminProvider)) { InitialCatalog = Convert.ToString(r["DBName"]) };
                Provider = General.EncodeData(cs.ConnectionString);
            }
            catch (Exception ex)
            {
                // Company fields assigned before the failure keep their values, while Provider
                // stays empty.
                GlobalFunctions.GErrorMsg = ex.Message;
            }
        }

        /// <summary>On the company database of an encoded provider.</summary>
        public EmpLogin(string provider, bool isProvider)
        {
            // The provider is stored as given; isProvider only tells this overload apart from the
            // company-code one, and the company fields stay empty.
            Provider = provider;
        }

        public DataSet GetCompanyCodeList()
        {
            try
            {
                // Reads the admin database, so this works even when Provider is empty; on failure
                // the error goes to GErrorMsg and an empty DataSet is returned.
                return new DBCommon(SpineGlobal.GAdminProvider).ExecDataSet("SELECT CompanyCode FROM CompanyList ORDER BY CompanyCode", null);
            }
            catch (Exception ex)
            {
                GlobalFunctions.GErrorMsg = ex.Message;
                return new DataSet();
            }
        }

        /// <summary>Checks the admin database of the connector (web.config's theDB).</summary>
        public void GetAdminConnection(int dbConnector)
        {
            // Sets the global database type to SQL Server before testing the admin connection;
            // success leaves GErrorMsg unchanged.
            SpineGlobal.GDatabaseType = (int)SpineGlobal.DatabaseTypes.SqlServer;
            string err = "";
            if (!ConnectDB(SpineGlobal.GAdminProvider, ref err)) GlobalFunctions.GErrorMsg = err;
        }

        public bool ConnectDB(string provider, ref string errMsg)
        {
            if (string.IsNullOrEmpty(provider))
            {
                errMsg = "Invalid Company Code.";
                return false;
            }
            try
            {
                // Opens and immediately disposes a connection on the decoded string, only to prove
                // the database is reachable.
                using (var con = new SqlConnection(GlobalFunctions.ServerDecodeData(provider))) con.Open();
                return true;
            }
            catch (Exception ex)
            {
                errMsg = "Failed to connect database. " + ex.Message;
                return false;
            }
        }

        /// <summary>
        /// First user_info row, or null when the table is empty; it holds the company-wide upgrade
        /// and version values.
        /// </summary>
        DataRow UserInfo() => Db.Table("SELECT * FROM user_info").Rows.Cast<DataRow>().FirstOrDefault();

        /// <summary>
        /// Drops the dots and reads the leading number, e.g. "1.2.3" becomes "123", giving 123;
        /// null reads as 0.
        /// </summary>
        static int Version(string v) => (int)Microsoft.VisualBasic.Conversion.Val((v ?? "").Replace(".", ""));

        /// <summary>True when the database's upgrade number has reached the given one.</summary>
        public bool checkUpgradeNo(string upgradeNo)
        {
            var r = UserInfo();
            // A null upgradeno counts as 0, and no user_info row gives false; upgradeNo must be
            // numeric text or Convert.ToInt32 throws.
            return r != null && Convert.ToInt32(r["upgradeno"] is DBNull ? 0 : r["upgradeno"]) >= Convert.ToInt32(upgradeNo);
        }

        /// <summary>True when the database's web version has reached the given one.</summary>
        public bool ValidateWebVersion(string version, ref string msg)
        {
            var r = UserInfo();
            if (r == null)
            {
                msg = "Company details not found.";
                return false;
            }
            // msg is only set when user_info is empty; an older version returns false with msg
            // untouched.
            return Version(Convert.ToString(r["WebVersion"])) >= Version(version);
        }

        public int ActiveUserCount()
        {
            // Counts web-enabled employees who have not resigned; a resign date of today still
            // counts as active.
            return Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM empinfo WHERE webflag = 1 AND (resigndate IS NULL OR resigndate >= @p0)", DateTime.Today));
        }

        /// <summary>Concurrent sessions are allowed: the current session is recorded at sign-in (UpdateSessionID).</summary>
        public bool CheckCurrentSession(ref string msg, string sessionId, string empTCode, string companyCode)
        {
            // Clears msg and returns true in every case.
            msg = "";
            return true;
        }

        /// <summary>Checks the user name and password (external sign-in: the user name or e-mail alone) and fills the employee's details.</summary>
        public bool ValidateUser(ref string msg, bool isExternalLogin, bool isApi, string angle)
        {
            try
            {
                // The second parameter switches on the e-mail match, so with external sign-in the
                // entered text may be either the user name or the e-mail. The LEFT JOIN keeps
                // employees without a login row, whose UserPwd then reads as empty text.
                var t = Db.Table("SELECT e.*, l.UserPwd FROM empinfo e LEFT JOIN EmpUserLogin l ON l.emp_code = e.emp_code WHERE e.emp_t_code = @p0 OR (@p1 = 1 AND e.EmailAdd = @p0)",
                    EmpTCode ?? "", isExternalLogin ? 1 : 0);
                // When several rows match, only the first is used; not found and wrong password
                // both return false with msg left unchanged.
                if (t.Rows.Count == 0) return false;
                var r = t.Rows[0];
                // External sign-in skips the password test entirely.
                if (!isExternalLogin && General.DecodeData(Convert.ToString(r["UserPwd"])) != (Password ?? "")) return false;
                // The web access check comes after the password check, so this message is only
                // shown to users who gave correct credentials.
                if (Convert.ToInt32(r["webflag"] is DBNull ? 0 : r["webflag"]) != 1)
                {
                    msg = "Your Web Login Access is not Activated.";
                    return false;
                }
                Empcode = Convert.ToInt32(r["emp_code"]);
                // Replaced by the stored code, so after an e-mail sign-in EmpTCode holds the real
                // user name.
                EmpTCode = Convert.ToString(r["emp_t_code"]);
                EmpName = Convert.ToString(r["emp_name"]);
                NickName = Convert.ToString(r["NickName"]);
                Email = Convert.ToString(r["EmailAdd"]);
                EmpMobile = Convert.ToString(r["Mobile"]);
                UserType = Convert.ToString(r["WebUserGroupIds"]);
                MobiFlag = Convert.ToInt32(r["MobiFlag"] is DBNull ? 0 : r["MobiFlag"]);
                NewEmployee = r["NewEmployee"] is bool b && b;
                Grade = Convert.ToString(r["gr_code"]);
                Branch = Convert.ToString(r["br_code"]);
                Dept = Convert.ToString(r["dept"]);
                EmpJoinDate = r["dojoin"] is DateTime j ? j : DateTime.MinValue;
                EmpLeftDate = r["resigndate"] is DateTime l ? l : DateTime.MaxValue.Date;
                MarkWebAtten = Convert.ToInt32(r["MarkWebAtten"] is DBNull ? 0 : r["MarkWebAtten"]);
                IsMobileMarkInOut = Convert.ToInt32(r["IsMobileMarkInOut"] is DBNull ? 0 : r["IsMobileMarkInOut"]);
                // Company-wide values from user_info; if that table is empty they keep their
                // earlier values and sign-in still succeeds.
                var u = UserInfo();
                if (u != null)
                {
                    PayLastUpdate = u["PayLastUpdate"] is DateTime p ? p : DateTime.MinValue;
                    WebLastUpdate = u["WebLastUpdate"] is DateTime w ? w : DateTime.MinValue;
                    WebVersion = Convert.ToString(u["WebVersion"]);
                    DbTypeId = Convert.ToInt32(u["DbTypeId"] is DBNull ? 0 : u["DbTypeId"]);
                    IsWebPayroll = u["IsWebPayroll"] is bool wp && wp;
                }
                return true;
            }
            catch (Exception ex)
            {
                msg = ex.Message;
                return false;
            }
        }

        /// <summary>Whether the user's lists are limited to his grade, branch or own record (web user setup).</summary>
        public void SetGradeBranchRights(int mode)
        {
            // Only the first WebUserSetup row is read; the mode argument does not affect the
            // query.
            var r = Db.Table("SELECT CheckUserGrade, CheckUserBranch, CheckUserEmpinfo FROM WebUserSetup").Rows.Cast<DataRow>().FirstOrDefault();
            if (r == null) return;
            CheckUserGrade = Convert.ToString(r["CheckUserGrade"]);
            CheckUserBranch = Convert.ToString(r["CheckUserBranch"]);
            CheckUserEmpinfo = Convert.ToString(r["CheckUserEmpinfo"]);
        }

        /// <summary>The employee's data rights as SQL conditions on empinfo ("1=1" where there is none).</summary>
        public void SetRoleWiseRights(int empCode)
        {
            var rows = Db.Table("SELECT RightType, Field, FieldValue FROM EmpRoleRights WHERE emp_code = @p0", empCode).Rows.Cast<DataRow>().ToList();
            string Cond(string type, string field)
            {
                // Maps a field key to its empinfo column; a key outside this table would throw,
                // but only these seven keys are passed below.
                var col = new System.Collections.Generic.Dictionary<string, string> { ["GR"] = "gr_code", ["BR"] = "br_code", ["DEPT"] = "dept", ["DIV"] = "divisionid", ["GRP"] = "Groupid", ["UNIT"] = "Unitid", ["CAT"] = "Categoryid" }[field];
                // Columns ending in "id" get numeric values through Val, so non-numeric text
                // becomes 0; the others are quoted with single quotes doubled to keep the literal
                // closed.
                var values = rows.Where(r => Convert.ToString(r["RightType"]) == type && Convert.ToString(r["Field"]) == field)
                    .Select(r => col.EndsWith("id") ? Convert.ToString((int)Microsoft.VisualBasic.Conversion.Val(r["FieldValue"])) : "'" + Convert.ToString(r["FieldValue"]).Replace("'", "''") + "'").ToList();
                // e.g. allow rows for BR "B1" and "B2" give "empinfo.br_code IN ('B1','B2')", and
                // a restrict row for DIV "3" gives "empinfo.divisionid NOT IN (3)".
                return values.Count == 0 ? "1=1" : "empinfo." + col + (type == "A" ? " IN (" : " NOT IN (") + string.Join(",", values) + ")";
            }
            Allow_role_GR = Cond("A", "GR"); Restrict_role_GR = Cond("R", "GR");
            Allow_role_BR = Cond("A", "BR"); Restrict_role_BR = Cond("R", "BR");
            Allow_role_DEPT = Cond("A", "DEPT"); Restrict_role_DEPT = Cond("R", "DEPT");
            Allow_role_DIV = Cond("A", "DIV"); Restrict_role_DIV = Cond("R", "DIV");
            Allow_role_GRP = Cond("A", "GRP"); Restrict_role_GRP = Cond("R", "GRP");
            Allow_role_UNIT = Cond("A", "UNIT"); Restrict_role_UNIT = Cond("R", "UNIT");
            Allow_role_CAT = Cond("A", "CAT"); Restrict_role_CAT = Cond("R", "CAT");
            // AND of all seven parts; with no rights at all this is "(1=1 AND 1=1 AND …)", which
            // filters nothing.
            Allow_role_ALL = "(" + string.Join(" AND ", Allow_role_GR, Allow_role_BR, Allow_role_DEPT, Allow_role_DIV, Allow_role_GRP, Allow_role_UNIT, Allow_role_CAT) + ")";
            Restrict_role_ALL = "(" + string.Join(" AND ", Restrict_role_GR, Restrict_role_BR, Restrict_role_DEPT, Restrict_role_DIV, Restrict_role_GRP, Restrict_role_UNIT, Restrict_role_CAT) + ")";
        }

        /// <summary>True when the password must be changed: first sign-in, or the password is older than the policy allows.</summary>
        public bool ValidateForFirstLogin(ref string msg)
        {
            // The ON 1 = 1 join attaches the policy row to the login row; with no policy row
            // PassExpiryDays is null, so passwords never expire.
            var r = Db.Table("SELECT l.FirstLogin, l.LastPwdDate, p.PassExpiryDays FROM EmpUserLogin l LEFT JOIN PasswordPolicy p ON 1 = 1 WHERE l.emp_code = @p0", Empcode).Rows.Cast<DataRow>().FirstOrDefault();
            if (r == null) return false;
            IsFirstTimeLogin = Convert.ToInt32(r["FirstLogin"] is DBNull ? 0 : r["FirstLogin"]) == 1;
            int days = Convert.ToInt32(r["PassExpiryDays"] is DBNull ? 0 : r["PassExpiryDays"]);
            // e.g. 30 expiry days and a password last changed 31 days ago: the expiry date is
            // yesterday, so expired is true. A null LastPwdDate never expires.
            bool expired = days > 0 && r["LastPwdDate"] is DateTime last && last.AddDays(days) < DateTime.Today;
            // A first sign-in alone returns true without a message.
            if (expired) msg = "Your password has expired.";
            return IsFirstTimeLogin || expired;
        }

        public void UpdateSessionID(int empCode, string sessionId, string provider, bool clear)
        {
            // Uses the given provider rather than Db, so it works on an object whose Provider is
            // not set; clear writes NULL.
            new DBCommon(provider).Exec("UPDATE EmpUserLogin SET SessionId = @p0 WHERE emp_code = @p1", clear ? null : sessionId, empCode);
        }

        /// <summary>At least one letter, one digit and one special character.</summary>
        public bool CheckPasswordStrength(string password, ref string errMsg)
        {
            password = password ?? "";
            // A space or any other non-letter, non-digit counts as the special character; length
            // is not checked.
            bool ok = password.Any(char.IsLetter) && password.Any(char.IsDigit) && password.Any(c => !char.IsLetterOrDigit(c));
            if (!ok) errMsg = "Password must hold letters, numbers and a special character.";
            return ok;
        }

        /// <summary>The current password must be right and the new one not among the last ones (PasswordPolicy.PastPasswordCount).</summary>
        public bool ValidatePastPassword(string currentPassword, string newPassword, int empCode, ref string errMsg)
        {
            // Compares the decoded stored password with the plain current one; an employee without
            // a login row reads as empty text.
            if (General.DecodeData(Convert.ToString(Db.Scalar("SELECT UserPwd FROM EmpUserLogin WHERE emp_code = @p0", empCode))) != currentPassword)
            {
                errMsg = "Current password is not valid.";
                return false;
            }
            // With no policy row count is 0, so Take(0) checks no history at all.
            int count = Convert.ToInt32(Db.Scalar("SELECT PastPasswordCount FROM PasswordPolicy") ?? 0);
            // Newest entries first, so only the most recent count passwords are compared.
            var past = Db.Table("SELECT UserPwd FROM PasswordHistory WHERE emp_code = @p0 ORDER BY ChangeDate DESC", empCode).Rows.Cast<DataRow>()
                .Take(count).Select(r => General.DecodeData(Convert.ToString(r["UserPwd"])));
            if (past.Contains(newPassword))
            {
                errMsg = "Password can not be same as last " + count + " passwords.";
                return false;
            }
            return true;
        }

        /// <summary>Sets the new password (Password) of Empcode when the current one is right, and keeps it in the history.</summary>
        public bool UpdateUser(string currentPassword, ref string errMsg)
        {
            try
            {
                // Password must hold the new password before the call; currentPassword is only
                // used to match the row.
                string newPwd = General.EncodeData(Password);
                // The row only matches when encoding the current password yields the stored value;
                // zero rows returns false with errMsg unchanged. Clearing FirstLogin and stamping
                // today stops ValidateForFirstLogin from demanding another change.
                if (Db.Exec("UPDATE EmpUserLogin SET UserPwd = @p0, FirstLogin = 0, LastPwdDate = @p1 WHERE emp_code = @p2 AND UserPwd = @p3",
                    newPwd, DateTime.Today, Empcode, General.EncodeData(currentPassword)) == 0) return false;
                // History is written only after the update changed a row; ValidatePastPassword
                // reads these entries.
                Db.Exec("INSERT INTO PasswordHistory (emp_code, UserPwd, ChangeDate) VALUES (@p0, @p1, @p2)", Empcode, newPwd, DateTime.Now);
                return true;
            }
            catch (Exception ex)
            {
                errMsg = ex.Message;
                return false;
            }
        }

        public bool checkOTPExits(string key)
        {
            // Matches an open key of any employee, not only OTPemp_code.
            return Convert.ToInt32(Db.Scalar("SELECT COUNT(*) FROM AltLoginInfo WHERE OTPKey = @p0 AND IsCompleted = 0", key)) > 0;
        }

        /// <summary>New: records a sent one-time password. Else: sets OTPIsCompleted on the employee's open ones.</summary>
        public bool saveAltLoginInfo(bool isNew)
        {
            try
            {
                // New rows start with Entries 0 and CreatedOn now; verifyAltLoginInfo counts
                // attempts and measures expiry from these.
                if (isNew)
                    Db.Exec("INSERT INTO AltLoginInfo (emp_code, OTPKey, MobileNo, Email, IPAdd, IsCompleted, Entries, CreatedOn) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 0, @p6)",
                        OTPemp_code, otpkey, OTPmobileNo, OTPemail, OTPIPAdd, OTPIsCompleted, DateTime.Now);
                else
                    Db.Exec("UPDATE AltLoginInfo SET IsCompleted = @p0 WHERE emp_code = @p1 AND IsCompleted = 0", OTPIsCompleted, OTPemp_code);
                return true;
            }
            catch (Exception)
            {
                // Any database error is swallowed and reported only as false.
                return false;
            }
        }

        /// <summary>Checks the entered one-time password (otpkey) against the employee's open one, within the allowed entries and minutes.</summary>
        public bool verifyAltLoginInfo(int maxEntries, int minutes, ref string msg, ref bool isExpired)
        {
            // Only the newest open row of the employee is checked; older open rows are ignored.
            var r = Db.Table("SELECT TOP 1 Id, OTPKey, Entries, CreatedOn FROM AltLoginInfo WHERE emp_code = @p0 AND IsCompleted = 0 ORDER BY Id DESC", OTPemp_code).Rows.Cast<DataRow>().FirstOrDefault();
            if (r == null)
            {
                msg = "OTP not found, please login again.";
                isExpired = true;
                return false;
            }
            int entries = Convert.ToInt32(r["Entries"]) + 1;
            // The attempt is saved before the expiry and key checks, so expired and successful
            // entries are counted too.
            Db.Exec("UPDATE AltLoginInfo SET Entries = @p0 WHERE Id = @p1", entries, r["Id"]);
            // e.g. created at 10:00 with 5 minutes allowed: at 10:06 the expiry 10:05 has passed,
            // so it is refused.
            if (Convert.ToDateTime(r["CreatedOn"]).AddMinutes(minutes) < DateTime.Now)
            {
                msg = "OTP has expired, please login again.";
                isExpired = true;
                return false;
            }
            // On success isExpired keeps the caller's value and the row stays open; closing it
            // takes saveAltLoginInfo(false).
            if (Convert.ToString(r["OTPKey"]) == otpkey) return true;
            // e.g. maxEntries 3: the first two wrong entries give "Invalid OTP code.", and the
            // third sets isExpired.
            isExpired = entries >= maxEntries;
            msg = isExpired ? "Maximum OTP entries exceeded, please login again." : "Invalid OTP code.";
            return false;
        }

        /// <summary>Sets the password of the employee with this user name (password reset).</summary>
        public bool UpdatePasswordByTCode(string empTCode, string password)
        {
            var empCode = Db.Scalar("SELECT emp_code FROM empinfo WHERE emp_t_code = @p0", empTCode ?? "");
            // An unknown user name returns false without touching any password.
            return empCode != null && UpdatePassword(Convert.ToString(empCode), password);
        }

        /// <summary>Sets the employee's password without the current one (password reset) and keeps it in the history.</summary>
        public bool UpdatePassword(string empCode, string password)
        {
            string pwd = General.EncodeData(password);
            // Unlike UpdateUser, FirstLogin is left as it is; empCode must be numeric text or
            // Convert.ToInt32 throws.
            if (Db.Exec("UPDATE EmpUserLogin SET UserPwd = @p0, LastPwdDate = @p1 WHERE emp_code = @p2", pwd, DateTime.Today, Convert.ToInt32(empCode)) == 0) return false;
            // The history row lets ValidatePastPassword reject this password later.
            Db.Exec("INSERT INTO PasswordHistory (emp_code, UserPwd, ChangeDate) VALUES (@p0, @p1, @p2)", Convert.ToInt32(empCode), pwd, DateTime.Now);
            return true;
        }
    }
}

using System;
using System.Data;
using System.Linq;
using SpineCommon;
using SpineDBCommon.Interface;

namespace HRLeave
{
    /// <summary>The company's password policy and the employee's last password change.</summary>
    public class Passwordpolicies
    {
        readonly string provider;
        public string CompanyCode { get; set; }
        public int EmpCode { get; set; }
        public bool SetPassLegth { get; set; }
        public int PassLengthFrom { get; set; }
        public int PassLengthTo { get; set; }
        public int PassExpiryDays { get; set; }
        public DateTime LastPasswordDate { get; set; } = DateTime.MinValue;
        public string SendNumericPwdToUser { get; set; } = "";
        public string ResetPwdOnOTPBased { get; set; } = "";

        public Passwordpolicies(string provider)
        {
            this.provider = provider;
        }

        public void GetSetupValue()
        {
            var db = new DBCommon(provider);
            var p = db.Table("SELECT SetPassLength, PassLengthFrom, PassLengthTo, PassExpiryDays, SendNumericPwdToUser, ResetPwdOnOTPBased FROM PasswordPolicy").Rows.Cast<DataRow>().FirstOrDefault();
            if (p != null)
            {
                SetPassLegth = Convert.ToInt32(p["SetPassLength"] is DBNull ? 0 : p["SetPassLength"]) == 1;
                PassLengthFrom = Convert.ToInt32(p["PassLengthFrom"] is DBNull ? 0 : p["PassLengthFrom"]);
                PassLengthTo = Convert.ToInt32(p["PassLengthTo"] is DBNull ? 0 : p["PassLengthTo"]);
                PassExpiryDays = Convert.ToInt32(p["PassExpiryDays"] is DBNull ? 0 : p["PassExpiryDays"]);
                SendNumericPwdToUser = Convert.ToString(p["SendNumericPwdToUser"]);
                ResetPwdOnOTPBased = Convert.ToString(p["ResetPwdOnOTPBased"]);
            }
            if (db.Scalar("SELECT LastPwdDate FROM EmpUserLogin WHERE emp_code = @p0", EmpCode) is DateTime last) LastPasswordDate = last;
        }

        /// <summary>Sets a numeric password for the user, to be changed at the next sign-in, and sends it by e-mail (and SMS when smsFlag is "Y"); false when the user has no e-mail.</summary>
        public bool SendRandomPwdToEmployee(string userName, string password, string smsFlag)
        {
            var db = new DBCommon(provider);
            var emp = db.Table("SELECT emp_code, EmailAdd, Mobile FROM empinfo WHERE emp_t_code = @p0", userName ?? "").Rows.Cast<DataRow>().FirstOrDefault();
            if (emp == null || Convert.ToString(emp["EmailAdd"]).Trim() == "") return false;
            db.Exec("UPDATE EmpUserLogin SET UserPwd = @p0, FirstLogin = 1, LastPwdDate = @p1 WHERE emp_code = @p2", General.EncodeData(password), DateTime.Today, emp["emp_code"]);
            return Notify(provider, emp, "Password reset", "Your new password is " + password, smsFlag == "Y");
        }

        /// <summary>Sends the one-time password of a password reset to the user's e-mail and mobile; false when he has neither.</summary>
        public bool SendOTPforChangPassword(string userName, string otp)
        {
            var emp = new DBCommon(provider).Table("SELECT emp_code, EmailAdd, Mobile FROM empinfo WHERE emp_t_code = @p0", userName ?? "").Rows.Cast<DataRow>().FirstOrDefault();
            return emp != null && Notify(provider, emp, "OTP for password reset", "Your OTP for password reset is " + otp, true);
        }

        /// <summary>Mails the text to the employee (EmailAdd) and, when asked, sends it by SMS (Mobile) through the company's gateway; false when neither was sent.</summary>
        internal static bool Notify(string provider, DataRow emp, string subject, string text, bool sms)
        {
            var setup = new HRUserSetup.PayslipUserSetUp(provider);
            setup.WebUserSetup();
            string email = Convert.ToString(emp["EmailAdd"]).Trim(), mobile = Convert.ToString(emp["Mobile"]).Trim();
            if (email != "") GlobalFunctions.SendEMail(setup.AdminEmailAdd, email, subject, text, false);
            sms = sms && mobile != "";
            if (sms) GlobalFunctions.SendSMS(setup.SMSUrl, setup.SMSSender, setup.SMSUserId, setup.SMSPassword, mobile, GlobalFunctions.GetSMSTemplate(subject, text));
            return email != "" || sms;
        }
    }
}

using System;
using System.Collections;
using SpineCommon;
using SpineDBCommon.Interface;

namespace SpineRecruitment
{
    /// <summary>The candidate portal's one-time passwords and PAN entry.</summary>
    public static class SpineRecruitmentBLL
    {
        /// <summary>Makes and records an OTP for the provider's candidate: [otp, otp id, customer no, error message].</summary>
        public static ArrayList GemEasewithOTP(string customerNo, string provider, string mobile, string module, string otpType, string mode, string clientIp)
        {
            string otp = new Random().Next(100000, 1000000).ToString();
            var db = new DBCommon(provider);
            db.Exec("INSERT INTO CandidateOTP (CustomerNo, Otp, Module, OtpType, Mode, ClientIP, CreatedOn) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, GETDATE())", customerNo, otp, module, otpType, mode, clientIp);
            return new ArrayList { otp, Convert.ToString(db.Scalar("SELECT MAX(OtpId) FROM CandidateOTP")), customerNo, "" };
        }

        /// <summary>Sends the OTP through the SMS gateway of the web settings; returns the gateway's answer.</summary>
        public static object SMSSenderGemEase(string provider, string otp)
        {
            var r = new DBCommon(provider).Table("SELECT SMSUrl, SMSSender, SMSUserId, SMSPassword FROM WebUserSetup").Rows[0];
            string mobile = Convert.ToString(System.Web.HttpContext.Current?.Session?["MobNo"]);
            return GlobalFunctions.SendSMS(Convert.ToString(r["SMSUrl"]), Convert.ToString(r["SMSSender"]), Convert.ToString(r["SMSUserId"]), Convert.ToString(r["SMSPassword"]), mobile, "Your OTP is " + otp);
        }

        /// <summary>Records the PAN of the candidate the call names (corporate id); the count of rows updated.</summary>
        public static int UpdatePanNumber(string provider, string pan, string call, string module, string clientIp) =>
            new DBCommon(provider).Exec("UPDATE CandidateMaster SET PanNumber = @p0 WHERE CorporateId = @p1", pan, call);
    }
}

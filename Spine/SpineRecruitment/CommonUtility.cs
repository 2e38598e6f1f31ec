/*
 * Checks the licence for the recruitment pages and passes UI exceptions to the shared logger under
 * the Candidate label.
 */
using System;
using System.Globalization;
using System.Web;
using SpineCommon;

namespace SpineRecruitment
{
    public static class CommonUtility
    {
        /// <summary>True unless the session's licence key is valid, carries Recruitments and has not expired.</summary>
        public static bool LicenceExpire()
        {
            var licence = new SelmeZo.SelmeZo();
            if (!licence.ValidateHRMobile(Convert.ToString(HttpContext.Current.Session["ModuleKey"])) || !licence.Recruitments) return true;
            DateTime exp;
            // An ExpDate that does not parse as dd/MM/yyyy counts as unexpired, so only a parsed
            // date before today returns true.
            return DateTime.TryParseExact(Convert.ToString(licence.ExpDate), "dd/MM/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, out exp) && exp < DateTime.Today;
        }

        public static void PassException(Exception ex) => General.LogUIException(ex, "Candidate");
    }
}

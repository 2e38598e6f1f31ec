/*
 * Logs the user out on load by recording a logout statistic for the session's employee, clearing
 * the stored session ID, emptying the session and signing out of forms authentication.
 */
using System;
using Microsoft.VisualBasic;
using System.Web;
using System.Web.Security;
using System.Web.SessionState;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Security.Cryptography;
using SpineHREss;
using SpineAttendance;
using HRUserSetup;

public partial class LogOff : System.Web.UI.Page
{

    #region Class Variables
    private DailyAttendance objAtten;
    private PayslipUserSetUp userSetup;
    #endregion

    protected void Page_Load(object sender, EventArgs e)
    {
        Page PR = new Page();
        ESSDataFilter FRMENDtm = new ESSDataFilter(Convert.ToString(Session["Provider"]));
        // Must run before Session.Clear, since it reads EmpCode and Provider from the session.
        FRMENDtm.SaveWebStats(Convert.ToInt32(Session["EmpCode"]), "~/LogOff.aspx", "MobLogOut", "", true);
        Response.Expires = -1;
        HomePageComp.ClearSessionID(PR.Session.SessionID, Convert.ToString(PR.Session["Provider"]));
        Session.Clear();
        FormsAuthentication.SignOut();
    }

    /// <summary>
    /// ASP.NET only allows Page.Theme to be set during PreInit, so the mobile theme is applied
    /// here.
    /// </summary>
    private void Page_PreInit(object sender, EventArgs e)
    {
        Page.Theme = General.MobileTheme;
    }
}

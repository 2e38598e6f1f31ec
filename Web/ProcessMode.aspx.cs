/*
 * Sets a status label when the page loads: a red failure notice when the request's reqFail value
 * is "1", otherwise a process-mode period message built from two session dates.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.SessionState;
using System.Web.UI.HtmlControls;

public partial class ProcessMode : System.Web.UI.Page
{
    protected HtmlHead Head1;
    protected Label lblProcessMode;
    protected HyperLink HyperLink1;

    protected void Page_Load(object sender, System.EventArgs e)
    {
        // The failure check takes precedence over the session dates, and the message needs both
        // dates present; if neither case applies, the label keeps the text from its markup.
        if (Convert.ToString(Request["reqFail"] ?? "") == "1")
            lblProcessMode.Text = "<span style='color:red;'>!! Failed to validate Process mode access.</span>";
        else if (Session["ProcessModeFromDate"] != null && Session["ProcessModeToDate"] != null)
            lblProcessMode.Text = "This application is in Process mode for Period " + Session["ProcessModeFromDate"] + 
                                    " to " + Session["ProcessModeToDate"] + "<br/>" +
                                    "Try again after " + Session["ProcessModeToDate"];
    }
}

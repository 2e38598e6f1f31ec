/*
 * Shows an employee's statutory details under the mobile theme. On first load it points the back
 * link at the profile page and fills Literal1 with the text returned by EmpInfo.Call_FillPageMob,
 * either for the current employee or for the one given by the MgrDesk query value. Any exception
 * is stored in GlobalFunctions.gException before the user is redirected to the error page.
 */
using System;
using System.Security.Cryptography;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Web.Security;
using System.Web.Profile;
using System.Data.SqlClient;
using SpineHREss;
using SpineCommon;

public class StatutoryDetails : System.Web.UI.Page
{
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected Literal Literal1;
    protected Label lblMsg;

    protected DefaultProfile Profile
    {
        get { return (DefaultProfile)Context.Profile; }
    }

    protected ASP.global_asax ApplicationInstance
    {
        get { return (ASP.global_asax)Context.ApplicationInstance; }
    }
    EmpInfo objEmpinfo = null;

    protected void Page_Load(object sender, EventArgs e)
    {
        // The fill runs only on the first request, not on postbacks.
        if (!IsPostBack)
        {
            General.GetCurrentEmp();
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpProf.aspx";
            CallFill();
        }
    }
    private void Page_PreInit(object sender, System.EventArgs e)
    {
        // The theme must be set in PreInit because ASP.NET rejects theme changes after this stage.
        Page.Theme = General.MobileTheme;
    }
    protected void CallFill()
    {
        try
        {
            objEmpinfo = new EmpInfo(Convert.ToString(Session["Provider"]));

            // If DecodeMgrDesk returns an empty string, the current employee is used. Otherwise
            // DecodeData's result is converted to an int employee id, so a non-numeric value
            // throws and ends up on the error page.
            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
            {
                Literal1.Text = Convert.ToString(objEmpinfo.Call_FillPageMob(General.GetCurrentEmp(), "Statutory Details"));
            }
            else
            {
                Literal1.Text = Convert.ToString(objEmpinfo.Call_FillPageMob(Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? ""))), "Statutory Details"));
            }
        }
        catch (Exception Ex)
        {
            GlobalFunctions.gException = Ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }
}

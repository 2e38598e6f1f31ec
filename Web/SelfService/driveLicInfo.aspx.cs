/*
 * Renders a mobile-themed page that shows an employee's driving licence details as markup from
 * EmpInfo.Call_FillPageMob placed into Literal1. On the first request it loads the current
 * employee's data, or, when the MgrDesk query value decodes to a non-empty string, the employee
 * whose id is decoded from that value. Any exception is stored in GlobalFunctions.gException and
 * the user is sent to the error page.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using SpineCommon;
using SpineHREss;


public partial class driveLicInfo : System.Web.UI.Page
{
    EmpPersonalDetail obj = null;
    private EmpInfo objEmpinfo;
    private void Page_PreInit(object sender, EventArgs e)
    {
        // Themes can only be assigned in PreInit or earlier; setting one later in the page
        // lifecycle throws.
        Page.Theme = General.MobileTheme;
    }
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            General.GetCurrentEmp();
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpProf.aspx";
            CallFill();           
        }
    }
    private void CallFill()
    {
        try
        {
            obj = new EmpPersonalDetail(Convert.ToString(Session["Provider"]));
            objEmpinfo = new EmpInfo(Convert.ToString(Session["Provider"]));
            // An empty decoded MgrDesk value selects the current employee; otherwise the decoded
            // value is taken as the target employee id.
            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
            {
                obj.CallFill_PersonalDetail(General.GetCurrentEmp());
                Literal1.Text = Convert.ToString(objEmpinfo.Call_FillPageMob(General.GetCurrentEmp(), "Driving Licenses Details"));
            }
            else
            {
                // A decoded value that is not an integer makes Convert.ToInt32 throw, which lands
                // in the catch and redirects.
                obj.CallFill_PersonalDetail(Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? ""))));
                Literal1.Text = Convert.ToString(objEmpinfo.Call_FillPageMob(Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? ""))), "Driving Licenses Details"));
            }
        }
        catch (Exception ex)
        {
            GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }    
}

/*
 * Renders the personal-details profile as HTML into a literal on first load. It shows the current
 * employee's profile, or another employee's when the MgrDesk query value decodes to a non-empty
 * id. When the decoded isedit value is "1", an edit button is shown that links to the edit page,
 * and it is disabled if pending approval rows exist.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using SpineHREss;
using SpineCommon;
using System.Web.Security;

public partial class EmpPersonalDetails : System.Web.UI.Page
{
    /// <summary>
    /// Created per request inside CallFill; it is not used elsewhere on the page.
    /// </summary>
    EmpInfo objEmpinfo = null;

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!(IsPostBack))
        {
            General.GetCurrentEmp();
            btnBack.NavigateUrl = Convert.ToString(Session["AppBaseUrl"]) + "/EmpProf.aspx";
            CallFill();


            if (Request.QueryString["isedit"] != null)
            {
                if (General.DecodeData(Request.QueryString["isedit"]) == "1")
                {
                    btnPersonalInfoEdit.Visible = true;
                    btnPersonalInfoEdit.PostBackUrl = "EmpPersonalDetailsEdit.aspx?mod=" + General.EncodeData("2");

                    EmpInfoEdit objeedit = new EmpInfoEdit(Convert.ToString(Session["Provider"]));
                    SqlDataSource Info = new SqlDataSource();
                    // Section 2 here matches the encoded mod value "2" passed to the edit page
                    // above.
                    objeedit.EmpinfoEditList(ref Info, 2, General.GetCurrentEmp());
                    // Only pending rows ('P') remain, so any row at all blocks a new edit.
                    Info.FilterExpression = " ApproveFlag='P' ";
                    DataView Infoview = (DataView)Info.Select(new DataSourceSelectArguments());
                    DataTable dt = Infoview.ToTable();

                    if (dt.Rows.Count > 0)
                    {
                        lblErrMsg.Text = "Personal Info approval is pending, Contact your HR.";
                        btnPersonalInfoEdit.Enabled = false;
                    }
                }
            }
        }        
    }

    private void Page_PreInit(object sender, EventArgs e)
    {
        Page.Theme = General.MobileTheme;
    }

    protected void CallFill()
    {
        try
        {
            objEmpinfo = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));

            // An empty decoded MgrDesk means viewing one's own profile.
            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
            {
                    Literal1.Text = Convert.ToString(objEmpinfo.Call_FillPageMob(General.GetCurrentEmp(), "Personal Details Profile"));
            }
            else
            {
                // A non-numeric decoded value makes Convert.ToInt32 throw, which the catch turns
                // into a redirect to the error page.
                Literal1.Text = Convert.ToString(objEmpinfo.Call_FillPageMob(Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? ""))), "Personal Details Profile"));

            }
        }
        catch (Exception ex)
        {
            GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }


    }
}

/*
 * Renders an employee's contact profile as an HTML table inside a literal, reformatted with
 * bordered styling and with its colon separators removed. The profile is for the signed-in
 * employee unless the MgrDesk query value decodes to a non-empty result, in which case it is for
 * the employee id carried in that value. When isedit decodes to "1", an edit button posts across
 * to ContactInfoEdit.aspx, but it is disabled while the employee has a pending edit awaiting
 * approval. The theme is set in PreInit, the only stage where ASP.NET accepts a theme change.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Data.SqlClient;
using System.Data.ProviderBase;
using SpineHREss;
using SpineCommon;

public class ContactInfo : System.Web.UI.Page
{
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected Literal Literal1;
    protected Label lblErrMsg;
    protected Button btnContactInfoEdit;
    protected Label lblMsg;

    private SpineHREss.EmpInfo objPer = null;

    private string ContactInfoData = string.Empty;

    protected void Page_Load(object sender, EventArgs e)
    {
        // Runs only on the first GET, so a postback keeps the literal and button state from view
        // state instead of rebuilding them.
        if (!IsPostBack)
        {
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpProf.aspx";
            CallFill();
            if (Request.QueryString["isedit"] != null)
            {
                if (General.DecodeData(Request.QueryString["isedit"]) == "1")
                {
                    btnContactInfoEdit.Visible = true;
                    btnContactInfoEdit.PostBackUrl = "ContactInfoEdit.aspx";

                    SpineHREss.EmpInfoEdit objInfoEdit = new SpineHREss.EmpInfoEdit(Convert.ToString(Session["Provider"]));
                    SqlDataSource dsInfoEdit = new SqlDataSource();
                    objInfoEdit.EmpinfoEditList(ref dsInfoEdit, 1, General.GetCurrentEmp());
                    // Keeps only edit requests still pending ('P'); any such row blocks a second
                    // edit.
                    dsInfoEdit.FilterExpression = " ApproveFlag='P' ";
                    DataSourceSelectArguments dargs = new DataSourceSelectArguments();
                    // The untyped Select result is cast to DataView, which is what SqlDataSource
                    // returns in DataSet mode.
                    DataView dvInfoEdit = (DataView)dsInfoEdit.Select(dargs);
                    DataTable dtInfoEdit = dvInfoEdit.ToTable();
                    if (dtInfoEdit.Rows.Count > 0)
                    {
                        lblErrMsg.Text = "Contact Info approval is pending, Contact your HR.";
                        btnContactInfoEdit.Enabled = false;
                    }
                }
            }

        }
    }


    private void Page_PreInit(object sender, EventArgs e)
    {
        this.Page.Theme = General.MobileTheme;
    }

    protected void CallFill()
    {
        try
        {

            objPer = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));

            // An absent MgrDesk becomes "", so its decoded value is also empty and the current
            // employee is shown.
            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
            {
                ContactInfoData = Convert.ToString(objPer.Call_FillPageMob(General.GetCurrentEmp(), "Contact Info Profile")).Replace("table-condensed", "table-condensed table-bordered");
                // " : " is stripped first so its surrounding spaces go with it; the next step
                // removes any bare colons left over.
                ContactInfoData = ContactInfoData.Replace(" : ", "");
                Literal1.Text = ContactInfoData.Replace(":", "");
            }
            else
            {
                // A decoded value that is not an integer makes Convert.ToInt32 throw, which lands
                // in the catch below.
                ContactInfoData = Convert.ToString(objPer.Call_FillPageMob(Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? ""))), "Contact Info Profile")).Replace("table-condensed", "table-condensed table-bordered");
                ContactInfoData = ContactInfoData.Replace(" : ", "");
                Literal1.Text = ContactInfoData.Replace(":", "");
            }
        }
        catch (Exception ex)
        {
            // The exception is parked in a shared static field for the error page before
            // redirecting.
            GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }

    protected void btnContactInfoEdit_Click(object sender, EventArgs e)
    {
    }
}

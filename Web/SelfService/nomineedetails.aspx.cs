/*
 * Shows the current employee's PF nominees, or another employee's when an encoded MgrDesk query
 * value is given, as a list in the mobile theme. On the first request, Page_Load sets the back
 * link and calls CallFill. CallFill adds the employee-code parameter to SqlDataSource1, passes the
 * source to EmpPersonalDetail, and binds Repeater1. Each bound row then passes through
 * Repeater1_ItemDataBound, which puts a caption in front of every non-empty field. Any exception
 * is stored in GlobalFunctions.gException and the user is sent to the error page.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.Profile;
using SpineHREss;
using System.Data.OleDb;
using Microsoft.VisualBasic;

public class nomineeDetails : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
{
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected Label lblMsg;
    protected Repeater Repeater1;
    protected SqlDataSource SqlDataSource1;
    protected Label Label1;

    EmpPersonalDetail obj = null;

    protected new DefaultProfile Profile
    {
        get
        {
            return (DefaultProfile)this.Context.Profile;
        }
    }

    protected new ASP.global_asax ApplicationInstance
    {
        get
        {
            return (ASP.global_asax)this.Context.ApplicationInstance;
        }
    }
    /// <summary>
    /// The theme must be set in PreInit, because ASP.NET throws if Page.Theme is assigned in a
    /// later stage.
    /// </summary>
    private void Page_PreInit(object sender, EventArgs e)     //Page_PreInit Event is called 1st
    {
        this.Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // The data is bound only on the first request, so the parameter is added to SqlDataSource1
        // only once.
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
            // An empty decoded MgrDesk value means the page shows the logged-in employee's own
            // nominees.
            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
            {
                SqlDataSource1.SelectParameters.Add("@emp_code", TypeCode.Int32, Convert.ToString(General.GetCurrentEmp()));
            }
            else
            {
                // The Convert.ToInt32 step makes a non-numeric decoded value throw
                // FormatException, which the catch below turns into a redirect to the error page.
                SqlDataSource1.SelectParameters.Add("@emp_code", Convert.ToString(Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")))));
            }
            // DataBind comes after this call, so whatever CallFill_PFNominee sets on the source is
            // in place before the rows are read.
            obj.CallFill_PFNominee(ref SqlDataSource1);
            Repeater1.DataBind();
            if (Repeater1.Items.Count == 0)
            {
                lblMsg.Text = "No details available";
            }
        }
        catch (Exception ex)
        {
            GlobalFunctions.gException = ex;
            this.Response.Redirect("~/ErrorPage.aspx");
        }
    }

    protected void Repeater1_ItemDataBound(object sender, RepeaterItemEventArgs e)
    {
        try
        {
            // Header, footer and separator items are skipped because they hold no nominee fields.
            if (e.Item.ItemType == ListItemType.Item || e.Item.ItemType == ListItemType.AlternatingItem)
            {
                Label lblNomName = null;
                Label lblNomRelation = null;
                Label lblNomPer = null;
                Label lblNomType = null;
                Label lblNomSubType = null;

                lblNomName = (Label)e.Item.FindControl("lblNomName");
                lblNomRelation = (Label)e.Item.FindControl("lblNomRelation");
                lblNomPer = (Label)e.Item.FindControl("lblNomPerc");
                lblNomType = (Label)e.Item.FindControl("lblNomType");
                lblNomSubType = (Label)e.Item.FindControl("lblNomSubType");


                // Each label is null-checked, and a caption is added only to non-blank text, so
                // missing or empty fields stay blank.
                if (lblNomRelation != null)
                {
                    if (lblNomRelation.Text.Trim() != string.Empty)
                    {
                        lblNomRelation.Text = "<span class='qualiFrom'> Relation : </span>" + lblNomRelation.Text;
                    }
                }
                if (lblNomPer != null)
                {
                    if (lblNomPer.Text.Trim() != string.Empty)
                    {
                        // Conversion.Val reads the leading number. For example, "12.5" becomes
                        // 12.5, which is shown as "12.50%", and text with no leading number shows
                        // "0.00%".
                        lblNomPer.Text = "<span class='qualiFrom1'>PF Percentage : </span>" + string.Format("{0:0.00}", Conversion.Val(lblNomPer.Text ?? "")) + "%";
                    }
                }
                if (lblNomType != null)
                {
                    if (lblNomType.Text.Trim() != string.Empty)
                    {
                        lblNomType.Text = "<span class='qualiFrom1'>Nom. Type : </span>" + lblNomType.Text;
                    }
                }
                if (lblNomSubType != null)
                {
                    if (lblNomSubType.Text.Trim() != string.Empty)
                    {
                        lblNomSubType.Text = "<span class='qualiFrom1'>Nom. SubType : </span>" + lblNomSubType.Text;
                    }
                }
            }
        }
        catch (Exception ex)
        {
            GlobalFunctions.gException = ex;
            this.Response.Redirect("~/ErrorPage.aspx");
        }
    }
}

/*
 * Shows an employee's passport and visa details under the mobile theme. On the first request,
 * CallFill picks the employee: the current employee when DecodeMgrDesk returns empty for the
 * MgrDesk query value, otherwise the code decoded from that value. It then loads personal details,
 * puts the passport markup into Literal1 and binds the visa repeater. Repeater1_ItemDataBound adds
 * captions to each visa row and reformats its dates. Any exception is stored in
 * SpineCommon.GlobalFunctions.gException and the user is redirected to the error page.
 */
using System;
using System.Web;
using System.Web.Profile;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using SpineHREss;

public class PassportInfo : System.Web.UI.Page
{
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected Label lblErrMsg;
    protected Literal Literal1;
    protected Label lblVisaDetails;
    protected Label lblVisaErr;
    protected Repeater Repeater1;
    protected SqlDataSource SqlDataSource1;
    protected Label lblMsg;

    /// <summary>
    /// Both helpers are built inside CallFill from the Session "Provider" value, so they are null
    /// until it runs.
    /// </summary>
    EmpPersonalDetail obj = null;
    protected DefaultProfile Profile
    {
        get
        {
            return (DefaultProfile)this.Context.Profile;
        }
    }

    protected ASP.global_asax ApplicationInstance
    {
        get
        {
            return (ASP.global_asax)this.Context.ApplicationInstance;
        }
    }
    EmpInfo objEmpinfo;

    /// <summary>
    /// ASP.NET only lets Page.Theme be set during PreInit, so this cannot move to Page_Load.
    /// </summary>
    void Page_PreInit(object sender, EventArgs e)
    {
        Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Postbacks skip loading and rely on view state for the filled controls.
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

            // An empty result selects the logged-in employee, and any other result selects the
            // employee from the query string.
            if(General.DecodeMgrDesk(Request.QueryString["MgrDesk"] ?? "") == "")
              {
            obj.CallFill_PersonalDetail(General.GetCurrentEmp());
            Literal1.Text = Convert.ToString(objEmpinfo.Call_FillPageMob(General.GetCurrentEmp(), "Passport Details"));
            obj.CallFill_VisaDetailsWithEmpCode(ref SqlDataSource1, General.GetCurrentEmp());
            Repeater1.DataBind();
}
            else
              {

            // The MgrDesk value is decoded again at each of the three calls. Convert.ToInt32
            // throws on non-numeric text, which the catch below sends to the error page.
            obj.CallFill_PersonalDetail(Convert.ToInt32(General.DecodeData(Request.QueryString["MgrDesk"] ?? "")));
            Literal1.Text = Convert.ToString(objEmpinfo.Call_FillPageMob(Convert.ToInt32(General.DecodeData(Request.QueryString["MgrDesk"] ?? "")), "Passport Details"));
            obj.CallFill_VisaDetailsWithEmpCode(ref SqlDataSource1, Convert.ToInt32(General.DecodeData(Request.QueryString["MgrDesk"] ?? "")));
            // DataBind comes after the data source is set up by the call above, so the rows
            // reflect the chosen employee.
            Repeater1.DataBind();
              }
               

            // The empty checks run after both branches, so the messages appear for either employee
            // source.
            if (Literal1.Text.Trim() == string.Empty)
            {
                lblErrMsg.Text = "Details not available";
            }
            if (Repeater1.Items.Count == 0)
            {
                lblVisaErr.Text = "Visa Details not available.";
                lblVisaErr.CssClass = "DisMsg";
            }

        }
        catch (Exception ex)
        {
            SpineCommon.GlobalFunctions.gException = ex;
            // Response.Redirect ends the response here, so no partial page is rendered after a
            // failure.
            Response.Redirect("~/ErrorPage.aspx");
        }
    }
    /// <summary>
    /// Runs per bound repeater item and rewrites the template labels in place before they render.
    /// </summary>
    protected void Repeater1_ItemDataBound(object sender, RepeaterItemEventArgs e)
    {
        try
        {
            // Header, footer and separator items have none of these labels, so only data rows are
            // processed.
            if (e.Item.ItemType == ListItemType.Item || e.Item.ItemType == ListItemType.AlternatingItem)
            {

                Label lblVisaCizenship, lblVisaIssueDt, lblVisaExpdt, lblVisaRemark, lblForMem;
                lblVisaCizenship = null;
                lblVisaIssueDt = null;
                lblVisaExpdt = null;
                lblVisaRemark = null;
                lblForMem = null;
                lblVisaCizenship = (Label)e.Item.FindControl("lblVisaCizenship");

                lblVisaIssueDt = (Label)e.Item.FindControl("lblVisaIssueDt");

                lblVisaExpdt = (Label)e.Item.FindControl("lblVisaExpdt");

                lblVisaRemark = (Label)e.Item.FindControl("lblVisaRemark");

                lblForMem = (Label)e.Item.FindControl("lblForMem");

                // A label missing from the template is skipped, and an empty one is left blank
                // without a caption.
                if (lblVisaCizenship != null)
                {

                    if (lblVisaCizenship.Text.Trim() != string.Empty)
                    {
                        // The caption is prepended as raw HTML, relying on the Label rendering its
                        // Text without encoding.
                        lblVisaCizenship.Text = "<span class='qualiFrom1'> Citizenship : </span>" + lblVisaCizenship.Text;
                    }

                }

                if (lblVisaIssueDt != null)
                {
                    if (lblVisaIssueDt.Text.Trim() != string.Empty)
                    {
                        // Convert.ToDateTime parses with the current culture, and "dd-MMM-yy"
                        // gives a two-digit day, an abbreviated month name and a two-digit year.
                        // Text that cannot be parsed throws and leads to the error page.
                        lblVisaIssueDt.Text = "<span class='qualiFrom1'>Issue Date : </span>" + Convert.ToDateTime(lblVisaIssueDt.Text).ToString("dd-MMM-yy");
                    }
                }
                if (lblVisaExpdt != null)
                {
                    if (lblVisaExpdt.Text.Trim() != string.Empty)
                    {
                        lblVisaExpdt.Text = "<span class='qualiFrom1'>Expiry Date : </span>" + Convert.ToDateTime(lblVisaExpdt.Text).ToString("dd-MMM-yy");
                    }
                }
                if (lblVisaRemark != null)
                {
                    if (lblVisaRemark.Text.Trim() != string.Empty)
                    {
                        lblVisaRemark.Text = "<span class='qualiFrom1'>Remark : </span>" + lblVisaRemark.Text;
                    }
                }

                if (lblForMem != null)
                {
                    if (lblForMem.Text.Trim() != string.Empty)
                    {
                        lblForMem.Text = "<span class='qualiFrom1'>For Member : </span>" + lblForMem.Text;
                    }
                }
            }
        }
        catch (Exception ex)
        {
            SpineCommon.GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }

    }
}

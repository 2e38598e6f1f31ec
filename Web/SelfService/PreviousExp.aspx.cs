/*
 * Lists previous employment rows for the EmpCode held in session. On the first request, Page_Load
 * points the Back link at EmpProf.aspx under the session's AppBaseUrl. CallFill then hands
 * SqlDataSource1 to getPrev_Exp before binding Repeater1. Repeater1_ItemDataBound rewrites each
 * row's bound labels into captioned, HTML-encoded text. Failures in either step store the
 * exception in GlobalFunctions.gException and redirect to ~/ErrorPage.aspx.
 */
using System;
using System.Web.UI;
using System.Web.UI.WebControls;
using SpineCommon;
using SpineHREss;

public partial class SelfService_PreviousExp : Page, System.Web.SessionState.IRequiresSessionState
{
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected Repeater Repeater1;
    protected SqlDataSource SqlDataSource1;
    protected Label Label1;
    /// <summary>
    /// CallFill creates it anew from the session's Provider value.
    /// </summary>
    private EmpInfoEdit objEdit;

    private void Page_PreInit(object sender, EventArgs e)
    {
        // ASP.NET accepts a Theme change only during PreInit, so it is set here and not in
        // Page_Load.
        this.Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            General.GetCurrentEmp();
            // string.Concat treats a missing AppBaseUrl as empty, which gives the relative URL
            // /EmpProf.aspx.
            btnBack.NavigateUrl = string.Concat(Session["AppBaseUrl"], "/EmpProf.aspx");
            CallFill();
        }
    }

    private void CallFill()
    {
        try
        {
            objEdit = new EmpInfoEdit(Convert.ToString(Session["Provider"]));
            objEdit.getPrev_Exp(ref SqlDataSource1, Convert.ToString(Session["EmpCode"]));
            // Repeater1 reads rows through its DataSourceID, so getPrev_Exp must receive the data
            // source before this call.
            Repeater1.DataBind();
        }
        catch (Exception ex)
        {
            GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }

    protected void Repeater1_ItemDataBound(object sender, RepeaterItemEventArgs e)
    {
        try
        {
            // Header, footer and separator items have none of these labels, so only data rows are
            // processed.
            if (e.Item.ItemType == ListItemType.Item || e.Item.ItemType == ListItemType.AlternatingItem)
            {
                Label lblCoName = (Label)e.Item.FindControl("lblco_name");
                Label lblCoAdd1 = (Label)e.Item.FindControl("lblco_add1");
                Label lblCoAdd2 = (Label)e.Item.FindControl("lblco_add2");
                Label lblCoAdd3 = (Label)e.Item.FindControl("lblco_add3");
                Label lblJoinDt = (Label)e.Item.FindControl("lbljoin_dt");
                Label lblLeftDt = (Label)e.Item.FindControl("lblleft_dt");
                Label lblDesig = (Label)e.Item.FindControl("lbldesig");

                // Each label now holds raw column text, and a Label renders Text without encoding.
                // The value is therefore HTML-encoded and placed after caption markup.
                if (lblCoName != null && lblCoName.Text.Trim() != string.Empty)
                {
                    lblCoName.Text = "<span class='qualiFrom'> Company Name: </span>" + Server.HtmlEncode(lblCoName.Text);
                    lblCoName.Font.Bold = true;
                }

                if (lblCoAdd1 != null && lblCoAdd1.Text.Trim() != string.Empty)
                {
                    // For example, lines A, B and C become the caption followed by "A B C" in
                    // lblco_add1. The other two labels are emptied so the address appears only
                    // once.
                    lblCoAdd1.Text = "<span class='qualiFrom1'>Address : </span>" + Server.HtmlEncode(lblCoAdd1.Text) + " " + Server.HtmlEncode(lblCoAdd2.Text) + " " + Server.HtmlEncode(lblCoAdd3.Text);
                    lblCoAdd2.Text = "";
                    lblCoAdd3.Text = "";
                }
                else
                {
                    if (lblCoAdd2 != null)
                    {
                        lblCoAdd2.Text = Server.HtmlEncode(lblCoAdd2.Text);
                    }
                    if (lblCoAdd3 != null)
                    {
                        lblCoAdd3.Text = Server.HtmlEncode(lblCoAdd3.Text);
                    }
                }

                if (lblJoinDt != null && lblJoinDt.Text.Trim() != string.Empty)
                {
                    // Convert.ToDateTime parses the date text; text that does not parse throws and
                    // lands in the catch below.
                    lblJoinDt.Text = "<span class='qualiFrom1'>Joining Date : </span>" + GlobalFunctions.FormatDate(Convert.ToDateTime(lblJoinDt.Text), 133);
                }

                if (lblLeftDt != null && lblLeftDt.Text.Trim() != string.Empty)
                {
                    lblLeftDt.Text = "<span class='qualiFrom1'>Left Date : </span>" + GlobalFunctions.FormatDate(Convert.ToDateTime(lblLeftDt.Text), 133);
                }

                if (lblDesig != null && lblDesig.Text.Trim() != string.Empty)
                {
                    lblDesig.Text = "<span class='qualiFrom1'>Designation : </span>" + Server.HtmlEncode(lblDesig.Text);
                }
            }
        }
        catch (Exception ex)
        {
            GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }

    public SelfService_PreviousExp()
    {
    }
}

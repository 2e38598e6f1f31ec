/*
 * Lists the current employee's policy records on a mobile-themed self-service page. On the first
 * request it sets the back link, gets a table of policies for the current employee through
 * EmpPersonalDetail, and binds it to a repeater. As each row binds, the amount fields are reduced
 * to two decimals and the dates are reformatted. Any exception while loading or formatting is
 * stored in GlobalFunctions.gException and the user is sent to the error page.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.SqlClient;
using System.Data.OleDb;
using System.Data.Odbc;

using SpineCommon;
using SpineHREss;


public partial class SelfService_PolicyDetails : System.Web.UI.Page
{
    /// <summary>
    /// Created in CallFill and used only there. A new page instance is built for each request, so
    /// nothing carries over between requests.
    /// </summary>
    EmpPersonalDetail obj = null;

    #region Events

    #region Page Events



    private void Page_PreInit(object sender, System.EventArgs e)
    {
        // ASP.NET accepts a theme change only up to PreInit; setting Page.Theme in a later event
        // throws.
        this.Page.Theme = General.MobileTheme;
    }



    protected void Page_Load(object sender, EventArgs e)
    {
        // Postbacks skip the query, so the repeater shows whatever view state restored.
        if (!IsPostBack)
        {
            General.GetCurrentEmp();
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpProf.aspx";
            CallFill();
        }
    }
    #endregion

    #region Repeater Events
    protected void Repeater1_ItemDataBound(object sender, RepeaterItemEventArgs e)
    {
        try
        {
            // Header, footer and separator items hold none of these labels, so only data rows are
            // formatted.
            if (e.Item.ItemType == ListItemType.Item || e.Item.ItemType == ListItemType.AlternatingItem)
            {
                Label lblPolicyName = null;
                Label lblPolicyNo = null;
                Label lblPlanName = null;
                Label lblPlanNo = null;
                Label lblAmount = null;
                Label lblPremiumAmt = null;
                Label lblStDate = null;
                Label lblLastDate = null;
                Label lblPolicyTypeName = null;
                Label lblCoName = null;
                lblPolicyName = (Label)(e.Item.FindControl("lblPolicyName"));
                lblPolicyNo = (Label)(e.Item.FindControl("lblPolicyNo"));
                lblPlanName = (Label)(e.Item.FindControl("lblPlanName"));
                lblPlanNo = (Label)(e.Item.FindControl("lblPlanNo"));
                lblAmount = (Label)(e.Item.FindControl("lblAmount"));
                lblPremiumAmt = (Label)(e.Item.FindControl("lblPremiumAmt"));
                lblStDate = (Label)(e.Item.FindControl("lblStDate"));
                lblLastDate = (Label)(e.Item.FindControl("lblLastDate"));
                lblPolicyTypeName = (Label)(e.Item.FindControl("lblPolicyTypeName"));
                lblCoName = (Label)(e.Item.FindControl("lblCoName"));
                if (lblAmount != null)
                {
                    // Val reads the leading numeric part of the text and gives 0 when there is
                    // none. So "1234.5" becomes "1234.50", "12abc" becomes "12.00", and negative
                    // or non-numeric text becomes "0.00".
                    if (Microsoft.VisualBasic.Conversion.Val(lblAmount.Text) > 0)
                    {
                        lblAmount.Text = Microsoft.VisualBasic.Conversion.Val(lblAmount.Text).ToString("0.00");
                    }
                    else
                    {
                        lblAmount.Text = "0.00";
                    }
                }

                if (lblPremiumAmt != null)
                {
                    if (Microsoft.VisualBasic.Conversion.Val(lblPremiumAmt.Text) > 0)
                    {
                        lblPremiumAmt.Text = Microsoft.VisualBasic.Conversion.Val(lblPremiumAmt.Text).ToString("0.00");
                    }
                    else
                    {
                        lblPremiumAmt.Text = "0.00";
                    }
                }

                if (lblStDate != null)
                {
                    // Blank dates stay blank. Text that Convert.ToDateTime cannot parse throws,
                    // and the catch below sends the user to the error page.
                    if (lblStDate.Text.Trim() != string.Empty)
                    {
                        lblStDate.Text = GlobalFunctions.FormatDate(Convert.ToDateTime((lblStDate.Text)), 6);
                    }
                }

                if (lblLastDate != null)
                {
                    if (lblLastDate.Text.Trim() != string.Empty)
                    {
                        lblLastDate.Text = GlobalFunctions.FormatDate(Convert.ToDateTime((lblLastDate.Text)), 6);
                    }
                }


            }


        }
        catch (Exception ex)
        {
            GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }
    #endregion
    #endregion

    #region Methods
    private void CallFill()
    {
        try
        {
            DataTable dt = new DataTable();
            obj = new EmpPersonalDetail(Convert.ToString(Session["Provider"]));
            dt = obj.CallFill_Policy(General.GetCurrentEmp());
            Repeater1.DataSource = dt;
            Repeater1.DataBind();
            // Repeater.Items counts only data rows, so an empty table leaves zero items and the
            // message is shown.
            if (Repeater1.Items.Count == 0)
            {
                lblMsg.Text = "No details available";
            }
        }
        catch (Exception ex)
        {
            GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }

    #endregion Methods
}

/*
 * Lists the assets held by one employee on a mobile-themed page. On first load, CallFill picks the
 * employee id and has EmpPersonalDetail configure SqlDataSource1. It then binds Repeater1 and
 * shows a message when no rows come back. As each row binds, Repeater1_ItemDataBound adds a
 * caption to every non-empty label and formats cost and dates. Any exception is stored in
 * GlobalFunctions.gException and sends the user to the error page.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using SpineHREss;
using SpineCommon;

public partial class AssetsList : System.Web.UI.Page
{
    EmpPersonalDetail obj = null;
    protected void Page_PreInit(object sender, EventArgs e)
    {
        // The theme has to be set in PreInit, because ASP.NET rejects theme changes made later in
        // the page lifecycle.
        Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Lookup and binding run only on the first request, not on postbacks.
        if (IsPostBack == false)
        {
            General.GetCurrentEmp();
            // If Session["AppBaseUrl"] is null, the concatenation still works and the link becomes
            // just "/EmpProf.aspx".
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpProf.aspx";
            CallFill();
        }
    }

    void CallFill()
    {
        try
        {
            obj = new EmpPersonalDetail(System.Convert.ToString(Session["Provider"]));

            // The ?? "" keeps null away from the decoders. A non-empty decoded MgrDesk value
            // selects the employee id carried in the query string; otherwise the current employee
            // is used.
            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"]??"")) != "")
            {
                // If the decoded text is not an integer, Convert.ToInt32 throws, and the catch
                // below redirects to the error page.
                obj.CallFill_Assets(ref SqlDataSource1, Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"]??""))));   
            }
            else
            {
                obj.CallFill_Assets(ref SqlDataSource1, General.GetCurrentEmp());
            }

            // DataBind runs the data source query and raises ItemDataBound once for each row.
            Repeater1.DataBind();

            // Items holds only data rows, not header or footer templates, so a count of zero means
            // the query returned nothing.
            if (Repeater1.Items.Count == 0)
            {
                lblMsg.Text = "No details available";
            }


        }
        catch (Exception e)
        {
            GlobalFunctions.gException = e;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }

    protected void Repeater1_ItemDataBound(object sender, RepeaterItemEventArgs e)
    {
        try
        {
            // Header, footer and separator items have no data labels, so they are skipped.
            if (e.Item.ItemType == ListItemType.Item || e.Item.ItemType == ListItemType.AlternatingItem)
            {
                Label lblAssetCost = null;
                Label lblAssetDesc = null;
                Label lblIssueDt = null;
                Label lblRemark = null;
                Label lblRecoverDt = null;
                Label lblAssetSrNo = null;
                Label lblArticleName = null;

                lblAssetCost = (Label)e.Item.FindControl("lblAssetCost");
                lblAssetDesc = (Label)e.Item.FindControl("lblAssetDesc");
                lblIssueDt = (Label)e.Item.FindControl("lblIssueDt");
                lblRemark = (Label)e.Item.FindControl("lblRemark");
                lblRecoverDt = (Label)e.Item.FindControl("lblRecoverDt");
                lblAssetSrNo = (Label)e.Item.FindControl("lblAssetSrNo");
                lblArticleName = (Label)e.Item.FindControl("lblArticleName");

                if (lblAssetCost != null)
                {
                    if (lblAssetCost.Text.Trim() != string.Empty)
                    {
                        // The cost is shown with two decimals, for example "1500" becomes
                        // "1500.00" after the caption. The parse and the decimal separator follow
                        // the current culture.
                        lblAssetCost.Text = "<span class='qualiFrom'>   Cost </span>" + string.Format("{0:0.00}", Convert.ToDouble(lblAssetCost.Text));
                    }
                }
                if (lblAssetDesc != null)
                {
                    if (lblAssetDesc.Text.Trim() != string.Empty)
                    {
                        lblAssetDesc.Text = "<span class='qualiFrom1'>Description : </span>" + lblAssetDesc.Text;
                    }
                }
                if (lblIssueDt != null)
                {
                    if (lblIssueDt.Text.Trim() != string.Empty)
                    {
                        // Empty labels are left alone, so a missing date shows no caption at all.
                        lblIssueDt.Text = "<span class='qualiFrom1'>Issue Date : </span>" + GlobalFunctions.FormatDate(lblIssueDt.Text, 6);
                    }
                }
                if (lblRemark != null)
                {
                    if (lblRemark.Text.Trim() != string.Empty)
                    {
                        lblRemark.Text = "<span class='qualiFrom1'>Remark : </span>" + lblRemark.Text;
                    }
                }
                if (lblRecoverDt != null)
                {
                    if (lblRecoverDt.Text.Trim() != string.Empty)
                    {
                        lblRecoverDt.Text = "<span class='qualiFrom1'>Recovery Date : </span>" + GlobalFunctions.FormatDate(lblRecoverDt.Text, 6);
                    }
                }

                if (lblArticleName != null)
                {
                    if (lblArticleName.Text.Trim() != string.Empty)
                    {
                        lblArticleName.Text = "<span class='qualiFrom1'>Assets Name : </span>" + lblArticleName.Text;
                    }
                }
                if (lblAssetSrNo != null)
                {
                    if (lblAssetSrNo.Text.Trim() != string.Empty)
                    {
                        lblAssetSrNo.Text = "<span class='qualiFrom1'>Assets Serial No. : </span>" + lblAssetSrNo.Text;
                    }
                }
            }


        }
        catch (Exception ex)
        {
            // A failure in any single row sends the whole page to the error page.
            GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }
    }
}

/*
 * Shows the current employee's travel requests as a paged mobile list, filtered by a status that
 * arrives encoded in the "rp" query value. Page_Load decodes that status into a hidden field, sets
 * the headings and calls FillTravelReqList. FillTravelReqList turns the status into a one-letter
 * code, passes it with SqlDataSource1 to TravelRequest.TravelRequestList, then binds the ListView.
 * During binding, SqlDataSource1_Selected stores the row count that ListView1_DataBound later
 * reads to decide on the pager, and ItemDataBound formats each row. Selecting a row redirects to
 * the entry page with that request's id encoded.
 */
using System;
using SpineCommon;
using SpineExpense;

public partial class TravelDesk_EmpTRList : System.Web.UI.Page
{
    protected System.Web.UI.WebControls.Label lblTopHeader;
    protected System.Web.UI.WebControls.Label lblHeader;
    protected System.Web.UI.WebControls.HyperLink btnBack;
    protected System.Web.UI.WebControls.ListView ListView1;
    protected System.Web.UI.WebControls.SqlDataSource SqlDataSource1;
    protected System.Web.UI.WebControls.Label lblMsg;
    protected System.Web.UI.WebControls.Label lblErrMsg;
    protected System.Web.UI.WebControls.HiddenField hdnReqestFilter;
    protected System.Web.UI.WebControls.HiddenField hdnTotalRecordCount;

    //Global variable declaration
    SpineExpense.TravelRequest objTR = null;

    #region "COMMON METHODS"

    private void Page_PreInit(object sender, EventArgs e)
    {
        // Change the Page.Theme to the mobile theme.
        Page.Theme = General.MobileTheme;
    }
    protected void Page_Load(object sender, EventArgs e)
    {
        try
        {
            // Appending "" turns a missing "rp" into an empty string so Trim cannot throw. When
            // "rp" is absent, the hidden field keeps its posted-back value, so the filter survives
            // paging postbacks.
            if ((Request["rp"] + "").Trim() != "") hdnReqestFilter.Value = General.DecodeData(Convert.ToString(Request["rp"]));
            lblErrMsg.Text = "";
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("travel"); 
            //Heading
            lblTopHeader.Text = "Travel Request";
            if (hdnReqestFilter.Value + "" == "In Process") lblHeader.Text = "Recent Applications";
            else lblHeader.Text = Server.HtmlEncode(hdnReqestFilter.Value) + " Applications";
            FillTravelReqList();
            if (lblMsg.Text.Trim() != "") lblMsg.Attributes.Add("class", "DisMsg");
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    private void FillTravelReqList()
    {
        try
        {
            string filter = "";
            // A value other than these four leaves the filter empty, and TravelRequestList decides
            // what an empty filter selects.
            if (hdnReqestFilter.Value + "" == "In Process") filter = "I";
            else if (hdnReqestFilter.Value + "" == "Approved") filter = "A";
            else if (hdnReqestFilter.Value + "" == "Rejected") filter = "R";
            else if (hdnReqestFilter.Value + "" == "Lapsed") filter = "L";
            objTR = new SpineExpense.TravelRequest(); //(Empty)
            objTR.TravelRequestList(SqlDataSource1, General.GetCurrentEmp(), filter);
            //Bind List
            ListView1.DataBind();
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    /// <summary>
    /// The list is bound again after a page change so that it shows the newly chosen page of rows.
    /// </summary>
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        //Populate List
        FillTravelReqList();
    }

    protected void ListView1_ItemDataBound(object sender, System.Web.UI.WebControls.ListViewItemEventArgs e)
    {
        try
        {
            System.Web.UI.WebControls.Label lblFromDate = null;
            System.Web.UI.WebControls.Label lblToDate = null;
            System.Web.UI.WebControls.Label lblTravelLocation = null;
            System.Web.UI.WebControls.Label lblTravelPurpose = null;
            System.Web.UI.WebControls.Label lblTravelModeName = null;

            System.Web.UI.HtmlControls.HtmlControl divlist = null;

            // DataItemIndex counts across all pages, not within the current page. With five rows a
            // page, the second page starts at index 5, so its first row is not shaded.
            if (e.Item.DataItemIndex % 2 == 0)
            {
                divlist = (System.Web.UI.HtmlControls.HtmlControl)e.Item.FindControl("divBox");
                if (divlist != null) divlist.Attributes.Add("class", "boxContent TravelDeskLstAlternateRow");
            }

            lblFromDate = (System.Web.UI.WebControls.Label)e.Item.FindControl("lblFromDate");
            lblToDate = (System.Web.UI.WebControls.Label)e.Item.FindControl("lblToDate");

            // At this point the labels already hold the bound text. Blank dates are skipped so
            // FormatDate never receives an empty string.
            if (lblFromDate != null)
            {
                if (lblFromDate.Text != "")
                {
                    lblFromDate.Text = GlobalFunctions.FormatDate(lblFromDate.Text, 6);
                }
            }

            if (lblToDate != null)
            {
                if (lblToDate.Text != "")
                {
                    lblToDate.Text = "To: " + GlobalFunctions.FormatDate(lblToDate.Text, 6);
                }
            }
            lblTravelLocation = (System.Web.UI.WebControls.Label)e.Item.FindControl("lblTravelLocation");
            if (lblTravelLocation != null)
            {
                // A prefix is added only when the text is not blank, so empty fields stay fully
                // empty instead of showing a bare "Location: ".
                if (lblTravelLocation.Text.Trim() != "") lblTravelLocation.Text = "Location: " + lblTravelLocation.Text;
            }
            lblTravelPurpose = (System.Web.UI.WebControls.Label)e.Item.FindControl("lblTravelPurpose");
            if (lblTravelPurpose != null)
            {
                if (lblTravelPurpose.Text.Trim() != "") lblTravelPurpose.Text = "Purpose: " + lblTravelPurpose.Text;
            }
            lblTravelModeName = (System.Web.UI.WebControls.Label)e.Item.FindControl("lblTravelModeName");
            if (lblTravelModeName != null)
            {
                if (lblTravelModeName.Text.Trim() != "") lblTravelModeName.Text = "Mode: " + lblTravelModeName.Text;
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        try
        {
            if (ListView1.Items.Count == 0)
            {
                lblMsg.Text = "Details not found.";
            }
            else
            {
                // Val returns 0 for empty or non-numeric text, so a missing count also hides the
                // pager. A stored count of "5" gives 5, which is at most 5, so divPager is hidden.
                if (Microsoft.VisualBasic.Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
                {
                    System.Web.UI.HtmlControls.HtmlControl divpage = null;
                    divpage = (System.Web.UI.HtmlControls.HtmlControl)ListView1.FindControl("divPager");
                    if (divpage != null) divpage.Visible = false;
                }
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    #endregion

    protected void SqlDataSource1_Selected(object sender, System.Web.UI.WebControls.SqlDataSourceStatusEventArgs e)
    {
        // This runs when the data source selects, which is before ListView1_DataBound reads the
        // count during the same bind.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }

    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        //Get TripReqID
        System.Web.UI.WebControls.Label lblTReqID = (System.Web.UI.WebControls.Label)ListView1.Items[ListView1.SelectedIndex].FindControl("lblTReqID");
        // Val reads only the leading numeric part of the text, so a label with no number gives 0
        // and no redirect happens.
        int idLeaveReq = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(lblTReqID.Text));
        if (idLeaveReq != 0)
        {
            //Goto TR Form Page
            Response.Redirect(Session["AppBaseUrl"] + "/TravelDesk/TREntry.aspx?trid=" + General.EncodeData(lblTReqID.Text), false);
        }
    }

}

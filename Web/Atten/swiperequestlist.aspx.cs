/*
 * Lists the current employee's swipe requests in a ListView. The list is bound to a SqlDataSource
 * whose query SwipeRequest.GetEmpSql builds from the current employee and a filter decoded from
 * the "rp" query value. Page_Load stores that filter in a hidden field, sets the headers and back
 * link, then binds. Each row is reformatted as it binds and is looked up again by its transaction
 * number to decide whether to show a document link. The Selected event records the row count,
 * which DataBound reads afterwards to hide the pager.
 */
using System;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls.WebParts;
using System.Web;
using SpineCommon;
using System.Web.Configuration;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.Web.Profile;
using SpineAttendance;

public partial class SwipeRequestList : System.Web.UI.Page
{
    /// <summary>
    /// Shared instance: FillSwipeList uses it to configure the query, then each ItemDataBound call
    /// replaces it with a new instance loaded for that row.
    /// </summary>
    SwipeRequest objSwipe = null;
    /// <summary>
    /// Folder key passed to General.GetDownloadURL when building document links.
    /// </summary>
    private string Attendance_DocPath = "SwipeDoc";

    #region Page Events

    private void Page_PreInit(object sender, System.EventArgs e)
    {
        // PreInit is the last page event in which a theme can still be assigned.
        this.Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {


        // The hidden field is only overwritten when "rp" is present and non-blank, so the filter
        // carries over on postbacks such as paging.
        if (Convert.ToString(Request["rp"] ?? "").Trim() != "")
        {
            hdnReqestFilter.Value = General.DecodeData(Convert.ToString(Request["rp"]));
        }
        btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("swipe");
        lblTopHeader.Text = "Swipe ";
        if (Convert.ToString(hdnReqestFilter.Value ?? "") == "In Process")
        {
            lblHeader.Text = "Recent Applications";
        }
        else
        {
            // For example, the filter "Approved" gives "Approved Applications". It is HTML-encoded
            // because the text comes from the query string.
            lblHeader.Text = HttpUtility.HtmlEncode(Convert.ToString(hdnReqestFilter.Value + " Applications"));
        }
        // Binds on every load, postbacks included.
        FillSwipeList();

        // Only DataBound sets lblMsg here, so the style is added only when no rows were found.
        if (lblMsg.Text.Trim() != "")
        {
            lblMsg.Attributes.Add("class", "DisMsg");
        }
    }

    #endregion

    #region Methods

    private void FillSwipeList()
    {

        objSwipe = new SwipeRequest(Convert.ToString(Session["Provider"]));
        // The data source is passed by ref so GetEmpSql can configure its query. DataBind then
        // runs the select, which raises SqlDataSource1_Selected before ListView1_DataBound.
        objSwipe.GetEmpSql(ref SqlDataSource1, General.GetCurrentEmp(), Convert.ToString(hdnReqestFilter.Value ?? ""));
        ListView1.DataBind();

    }
    #endregion

    #region  Grid View Events

    /// <summary>
    /// After a page change the ListView must be bound again to show the new page.
    /// </summary>
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        FillSwipeList();
    }

    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        Label lblReqType = null;
        Label lblFromDate = null;
        Label lblDay = null;
        Label lblInMode = null;
        Label lblInTime = null;
        Label lblOutTime = null;
        Literal lblFeedback = null;
        HtmlControl pInOutMode = null;
        HtmlControl pInTime = null;
        HtmlControl pOutTime = null;
        HtmlControl ApprDiv = null;



        // DataItemIndex counts across the whole result, so rows 0, 2, 4 and so on get the
        // alternate style.
        if (e.Item.DataItemIndex % 2 == 0)
        {
            ApprDiv = (HtmlControl)e.Item.FindControl("divBox");
            if (ApprDiv != null)
            {
                ApprDiv.Attributes.Add("class", "boxContent SwipeLstAlternateRow");
            }
        }



        lblReqType = (Label)e.Item.FindControl("lblReqType");
        if (lblReqType != null)
        {
            // Only the codes 0, 1 and 3 are replaced; any other value is shown unchanged.
            if (lblReqType.Text == "0")
            {
                lblReqType.Text = "S";
            }
            else if (lblReqType.Text == "1")
            {
                lblReqType.Text = "R";
            }
            else if (lblReqType.Text == "3")
            {
                lblReqType.Text = "O";
            }
        }


        lblFromDate = (Label)e.Item.FindControl("lblFromDate");
        lblDay = (Label)e.Item.FindControl("lblDay");
        if (lblFromDate != null && lblDay != null)
        {
            if (lblFromDate.Text != "")
            {
                lblFromDate.Text = GlobalFunctions.FormatDate(lblFromDate.Text, 6);
                // The day is parsed back from the already formatted date, so FormatDate's output
                // must be readable by Convert.ToDateTime under the current culture; for example
                // "Wednesday" becomes "Wed".
                lblDay.Text = Convert.ToString(Convert.ToDateTime(lblFromDate.Text).DayOfWeek + "");
                if (lblDay.Text.Length > 3)
                {
                    lblDay.Text = lblDay.Text.Substring(0, 3);
                }
            }
        }

        lblInMode = (Label)e.Item.FindControl("lblInMode");
        lblInTime = (Label)e.Item.FindControl("lblInTime");
        lblOutTime = (Label)e.Item.FindControl("lblOutTime");
        pInOutMode = (HtmlControl)e.Item.FindControl("pInOutMode");
        pInTime = (HtmlControl)e.Item.FindControl("pIntime");
        pOutTime = (HtmlControl)e.Item.FindControl("pOuttime");

        if (lblInMode != null && lblInTime != null && lblOutTime != null && pInOutMode != null && pInTime != null && pOutTime != null)
        {
            if (lblInMode.Text == "I")
            {
                if (lblInTime.Text != "")
                {
                    lblInTime.Text = "In " + GlobalFunctions.FormatTime(lblInTime.Text, 106);
                }
                pOutTime.Visible = false;
            }
            else if (lblInMode.Text == "O")
            {
                if (lblOutTime.Text != "")
                {
                    lblOutTime.Text = "Out " + GlobalFunctions.FormatTime(lblOutTime.Text, 106);
                }
                pInTime.Visible = false;
            }
            else if (lblInMode.Text == "B")
            {
                if (lblInTime.Text != "")
                {
                    lblInTime.Text = "In " + GlobalFunctions.FormatTime(lblInTime.Text, 106);
                }
                if (lblOutTime.Text != "")
                {
                    lblOutTime.Text = "Out " + GlobalFunctions.FormatTime(lblOutTime.Text, 106);
                }
            }

            pInOutMode.Visible = false;
        }


        lblFeedback = (Literal)e.Item.FindControl("lblApprFeedback");
        if (lblFeedback != null)
        {
            if (lblFeedback.Text.Trim() != "")
            {
                lblFeedback.Text = lblFeedback.Text;
            }
        }
        Label lblAppDocs = null;
        HyperLink lnkDoc = null;
        HiddenField hdnUploaded = null;

        HiddenField hdnTransNo = null;

        hdnTransNo = (HiddenField)e.Item.FindControl("hdnTransNo");
        objSwipe = new SwipeRequest(Convert.ToString(Session["Provider"]));
        // One SwipeRequest lookup per bound row, used only to read DocName. Convert.ToInt32
        // requires the hidden value to be numeric.
        objSwipe.Transno = Convert.ToInt32(hdnTransNo.Value);
        this.objSwipe.FillSwipeRequest();
        lblAppDocs = (Label)e.Item.FindControl("lblAppDocs");
        lnkDoc = (HyperLink)e.Item.FindControl("lnkDoc");
        // The page-level hidden field serves as scratch space, so after binding it holds the last
        // row's document name.
        this.hdnUploadedFile.Value = Convert.ToString(this.objSwipe.DocName ?? "");
        if (this.hdnUploadedFile.Value.Trim() != string.Empty)
        {
            lnkDoc.Visible = true;
            lblAppDocs.Visible = true;
            lnkDoc.Target = "_blank";
            lnkDoc.Text = this.hdnUploadedFile.Value;
            lnkDoc.NavigateUrl = General.GetDownloadURL(Attendance_DocPath, this.hdnUploadedFile.Value, "", "~/", true);
            // Overrides the file name set just above, so the link always reads "View Document".
            lnkDoc.Text = "View Document";
        }
        else
        {
            lnkDoc.Visible = false;
            lblAppDocs.Visible = false;
        }
    }

    protected void ListView1_DataBound(object sender, EventArgs e)
    {

        // Counts only the items on the current page.
        if (ListView1.Items.Count == 0)
        {
            lblMsg.Text = "Details not found.";
        }
        else if (Microsoft.VisualBasic.Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
        {
            HtmlControl divPager = null;
            divPager = (HtmlControl)ListView1.FindControl("divPager");
            if (divPager != null)
            {
                divPager.Visible = false;
            }
        }
    }

    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // Stores the total number of rows the select returned, before the ListView pages them.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }
    #endregion
}

/*
 * Lists the signed-in employee's shift change requests for one status filter and lets the employee
 * delete selected requests. Page_Load decodes the filter from the query string into
 * hdnReqestFilter on first load, sets the headers and delete button, then calls FillList. FillList
 * points SqlDataSource1 at the requests and binds ListView1, which raises SqlDataSource1_Selected,
 * ListView1_ItemDataBound and ListView1_DataBound. It then calls CheckEditable to lock some
 * checkboxes. The hidden field carries the filter across postbacks, so paging and the refresh
 * after a delete use the same status.
 */
using System;
using System.Web.UI.WebControls;

public partial class Atten_ShiftChangeRequestList : System.Web.UI.Page
{
    /// <summary>
    /// Recreated from the session's Provider value in FillList, CheckEditable and btnDelete_Click,
    /// so no instance is reused between those steps.
    /// </summary>
    SpineAttendance.SwipeRequest objSwipe = null;
  
    /// <summary>
    /// The theme is set in PreInit because it cannot be changed later in the page lifecycle.
    /// </summary>
    private void Page_PreInit(object sender, EventArgs e)
    {
       this.Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Both messages are cleared on every request, so text from an earlier postback does not
        // carry over.
        lblMsg.Text = "";
        lblErrMsg.Text = "";

        if (!IsPostBack)
        {
            // When rp is missing or blank, the filter keeps whatever value the hidden field starts
            // with.
            if (Convert.ToString(Request["rp"] ?? "").Trim() != "")
                hdnReqestFilter.Value = General.DecodeData(Convert.ToString(Request["rp"]));

            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("shiftchange");

            lblTopHeader.Text = "Shift Change ";
            // This is an exact, case-sensitive match. Only "In Process" shows the delete button,
            // and ListView1_ItemDataBound uses the same test to enable the row checkboxes.
            if (Convert.ToString(hdnReqestFilter.Value ?? "") == "In Process")
            {
                lblHeader.Text = "Recent Applications";
                btnDelete.Visible = true;
            }
            else
            {
                // The filter comes from the query string, so it is HTML-encoded before it goes
                // into the header.
                lblHeader.Text = Convert.ToString(System.Web.HttpUtility.HtmlEncode(hdnReqestFilter.Value) + " Applications");
                btnDelete.Visible = false;
            }
            
            FillList();

            // lblMsg is only set during FillList, by ListView1_DataBound when no rows came back,
            // so this style applies only to the empty-list message.
            if(lblMsg.Text.Trim() != "")
            {
                lblMsg.Attributes.Add("class", "DisMsg");
            }
        }
    }
    private void FillList()
    {
        objSwipe = new SpineAttendance.SwipeRequest(Convert.ToString(Session["Provider"]));
        // To Get Shift Transfer Request //
        objSwipe.RequestForShift = true;
        // Fills SqlDataSource1 for the current employee and filter. DataBind must come next, and
        // CheckEditable must come after it because it reads the bound items.
        objSwipe.GetEmpSqlForMobileHR(ref SqlDataSource1, General.GetCurrentEmp(), Convert.ToString(hdnReqestFilter.Value ?? ""));
        ListView1.DataBind();
        CheckEditable();
    }
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // Paging rebinds with the stored filter and reapplies the checkbox locks.
        FillList();
    }

    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        System.Web.UI.WebControls.CheckBox chkBox = null;
        System.Web.UI.WebControls.HiddenField hd1 = null;
        System.Web.UI.WebControls.HiddenField hd2 = null;
        System.Web.UI.WebControls.HiddenField hd3 = null;
        System.Web.UI.WebControls.HiddenField hd4 = null;
        System.Web.UI.WebControls.HiddenField hd5 = null;
        System.Web.UI.WebControls.HiddenField hd6 = null;
        System.Web.UI.WebControls.HiddenField hd7 = null;
        System.Web.UI.WebControls.HiddenField hd8 = null;
       

        System.Web.UI.WebControls.Literal lbl1 = null;
        System.Web.UI.WebControls.Literal lbl2 = null;
        System.Web.UI.WebControls.Literal lbl3 = null;
        System.Web.UI.WebControls.Literal lbl4 = null;

        // DataItemIndex counts across the whole data source, not the page, so with five rows per
        // page the alternating style continues across pages (indices 0, 2, 4, then 6, 8).
        if (e.Item.DataItemIndex % 2 == 0)
        {
            System.Web.UI.HtmlControls.HtmlControl divTR = (System.Web.UI.HtmlControls.HtmlControl)e.Item.FindControl("divBox");
            if (divTR != null)
                divTR.Attributes.Add("class", "boxContent ShiftChangeLstAlternateRow");
        }

        chkBox = (System.Web.UI.WebControls.CheckBox)e.Item.FindControl("chkItem");
        hd1 = (System.Web.UI.WebControls.HiddenField)e.Item.FindControl("hdnFromDate");
        hd2 = (System.Web.UI.WebControls.HiddenField)e.Item.FindControl("hdnShiftCode");
        hd3 = (System.Web.UI.WebControls.HiddenField)e.Item.FindControl("hdnInTime");
        hd4 = (System.Web.UI.WebControls.HiddenField)e.Item.FindControl("hdnOutTime");
        hd5 = (System.Web.UI.WebControls.HiddenField)e.Item.FindControl("hdnNewShiftCode");
        hd6 = (System.Web.UI.WebControls.HiddenField)e.Item.FindControl("hdnNewInTime");
        hd7 = (System.Web.UI.WebControls.HiddenField)e.Item.FindControl("hdnNewOutTime");
        hd8 = (System.Web.UI.WebControls.HiddenField)e.Item.FindControl("hdnRemark");

        lbl1 = (System.Web.UI.WebControls.Literal)e.Item.FindControl("lblFromDate");
        lbl2 = (System.Web.UI.WebControls.Literal)e.Item.FindControl("lblCurrShiftDetails");
        lbl3 = (System.Web.UI.WebControls.Literal)e.Item.FindControl("lblNewShiftDetails");
        lbl4 = (System.Web.UI.WebControls.Literal)e.Item.FindControl("lblRemark");
        
        // Only the date field is null-checked; the other controls are assumed to exist in the item
        // template.
        if (hd1 != null)
        {
            if (hd1.Value != "")
            {
                // If the date is empty, the effective-date literal keeps its template text.
                lbl1.Text = "<b> Effective Date : </b>" + SpineCommon.GlobalFunctions.FormatDate(hd1.Value, 6);
            }
        }
        // Shift codes are inserted without encoding, while the remark below is HTML-encoded as
        // free text.
        lbl2.Text = "<b> Existing Shift : </b>" + hd2.Value + " <b>In</b> : " + SpineCommon.GlobalFunctions.FormatTime(hd3.Value, 106) + " <b>Out</b> : " + SpineCommon.GlobalFunctions.FormatTime(hd4.Value, 106);
        lbl3.Text = "<b> New Shift : </b>" + hd5.Value + " <b>In</b> : " + SpineCommon.GlobalFunctions.FormatTime(hd6.Value, 106) + " <b>Out</b> : " + SpineCommon.GlobalFunctions.FormatTime(hd7.Value, 106);
        lbl4.Text = "<b> Remark : </b> <span class='AppRemark'>" + System.Web.HttpUtility.HtmlEncode(hd8.Value) + "</span>";

        // Only In Process requests can be selected. CheckEditable may disable some of these again
        // after binding.
        if (Convert.ToString(hdnReqestFilter.Value ?? "") == "In Process" )
        {
            chkBox.Enabled = true;
        }
        else
        {
            chkBox.Enabled = false;
        }

    }
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        if (ListView1.Items.Count == 0)
            lblMsg.Text = "Details not found.";
        else
        {
            // Val returns 0 for empty or non-numeric text, so the pager is hidden when the total
            // is 5 or less. For example, 4 records hide it and 6 show it. The total is set by
            // SqlDataSource1_Selected, which runs before this handler.
            if (Microsoft.VisualBasic.Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
            {
                System.Web.UI.HtmlControls.HtmlControl dp = null;
                dp = (System.Web.UI.HtmlControls.HtmlControl)ListView1.FindControl("divPager");
                if (dp != null)
                {
                    dp.Visible = false;
                }
            }
        }
    }
    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // Stores the number of rows the select returned, for the pager check in
        // ListView1_DataBound.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }
    protected void btnDelete_Click(object sender, EventArgs e)
    {
        try
        {
            System.Web.UI.WebControls.CheckBox chkBox = null;
            bool boolChecked = false;
            bool boolDelete = false; 

            objSwipe = new SpineAttendance.SwipeRequest(Convert.ToString(Session["Provider"] + ""));
            for (int i = 0; i < ListView1.Items.Count; i++)
            {
                System.Web.UI.WebControls.ListViewItem ListItem = ListView1.Items[i];

                chkBox = (System.Web.UI.WebControls.CheckBox)ListItem.FindControl("chkItem");
                System.Web.UI.WebControls.HiddenField hdnTransNo = (System.Web.UI.WebControls.HiddenField)ListItem.FindControl("hdnTransNo");

                if (chkBox != null)
                {
                    // Disabled checkboxes are skipped even if checked. This excludes non-In
                    // Process lists and rows locked by CheckEditable.
                    if (chkBox.Enabled && chkBox.Checked)
                    {
                        boolChecked = true;
                        // Val turns a blank or non-numeric transaction number into 0 instead of
                        // throwing.
                        objSwipe.Transno = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnTransNo.Value ?? ""));
                        // The loop stops at the first failed delete, but deletions already made
                        // stay in place. The list is not rebound on that path, so those rows still
                        // appear until the next bind.
                        if(!objSwipe.DeleteSwipeRequest(true))
                        {
                           boolDelete = false;
                           break;
                        } 
                        else 
                        {
                            boolDelete = true;
                        }
                    }
                }
            }
            if (!boolChecked)
            {
                lblErrMsg.Text = "Please select a record.";
            } 
            else
            {
                // boolDelete reflects only the last delete that was attempted.
                if (!boolDelete)
                {
                    lblErrMsg.Text = "Record not deleted";
                }
                else
                {
                    // Refresh List after delete //
                    FillList();
                }
            }

        }
        catch(Exception ex)
        {
            // Any exception from the loop is shown to the user as its raw message.
            lblErrMsg.Text = ex.Message;
        }
    }
    /// <summary>
    /// For each row in the first table from DataEditable, this disables the checkbox of every list
    /// item whose hdnTransNo equals that row's first column. The work is rows times items.
    /// </summary>
    private void CheckEditable()
    {
        try
        {
            System.Data.DataSet ds = null;
            System.Web.UI.WebControls.CheckBox chkBox = null;

            objSwipe = new SpineAttendance.SwipeRequest(Convert.ToString(Session["Provider"]));
            objSwipe.EmpCode = General.GetCurrentEmp();
            ds = objSwipe.DataEditable();

            if (ds != null)
            {
                if (ds.Tables.Count > 0)
                {
                    foreach (System.Data.DataRow dr in ds.Tables[0].Rows)
                    {
                        for (int i = 0; i < ListView1.Items.Count; i++)
                        {
                            System.Web.UI.WebControls.ListViewItem ListItem = ListView1.Items[i];

                            chkBox = (System.Web.UI.WebControls.CheckBox)ListItem.FindControl("chkItem");
                            System.Web.UI.WebControls.HiddenField hdnTransNo = (System.Web.UI.WebControls.HiddenField)ListItem.FindControl("hdnTransNo");

                            // Convert.ToInt32 throws on blank or non-numeric text, and the catch
                            // below handles it.
                            if (Convert.ToInt32(Convert.ToString(dr[0])) == Convert.ToInt32(hdnTransNo.Value))
                            {
                                chkBox = (System.Web.UI.WebControls.CheckBox)ListItem.FindControl("chkItem");
                                if (chkBox != null)
                                {
                                    chkBox.Enabled = false;
                                }
                            }
                        }
                    }
                }

            }
        }
        catch (Exception ex)
        {
            SpineCommon.GlobalFunctions.gException = ex;
            // The exception is stored for the error page. Passing false means the redirect does
            // not end the current response immediately.
            Response.Redirect("~/ErrorPage.aspx", false);
        }
    }
}

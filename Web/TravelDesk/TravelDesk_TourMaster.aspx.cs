/*
 * Lets the current employee list, add, edit and delete their own tours, each with a date range, a
 * remark and a completed flag. Two panels take turns: pnlListView shows tours bound through
 * SqlDataSource1, and pnlListEntry holds the form, with each handler swapping their visibility.
 * Selecting a list item loads that tour into the form and keeps its id, code and loaded dates in
 * hidden fields. btnSave_Click later reads those fields to choose between a new and an existing
 * tour and to decide whether to re-check for overlaps. Data access goes through a
 * SpineExpense.TravelRequest built from the session's Provider value.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using SpineCommon;
using System.Data.SqlClient;
using Microsoft.VisualBasic;

public partial class TravelDesk_TourMaster : System.Web.UI.Page
{
    protected ScriptManager ScriptManager1;
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected Label lblTourCodeCaption;
    protected HtmlGenericControl divTourCode;
    protected Label lblFrom;
    protected TextBox txtFromDt;
    protected Label Label7;
    protected TextBox txtToDt;
    protected Label Label13;
    protected TextBox txtRemark;
    protected Label lblIsCompleted;
    protected DropDownList ddlIsCompleted;
    protected Button btnSave;
    protected Button btnCancel;
    protected Panel pnlListEntry;
    protected Button btnAddTour;
    protected Button btnDelete;
    protected ListView ListView1;
    protected SqlDataSource SqlDataSource1;
    protected Panel pnlListView;
    protected Label lblErrMsg;
    protected Label lblMsg;
    protected HiddenField hdnTourCode;
    protected HiddenField hdnTourId;
    protected HiddenField hdnFromDate;
    protected HiddenField hdnToDate;
    protected HiddenField hdnTotalRecordCount;

    /// <summary>
    /// Recreated in each handler that needs it; its properties carry tour values between the load
    /// or set steps and the save or load calls.
    /// </summary>
    SpineExpense.TravelRequest objTravel;
    CheckBox chk = null;
    protected void Page_Load(object sender, EventArgs e)
    {
        // Label text survives postbacks in view state, so both messages are blanked first to show
        // only this request's result.
        lblMsg.Text = "";
        lblErrMsg.Text = "";

        if (!IsPostBack)
        {
            // The back link is the session's base URL plus the home page, with the encoded
            // "travel" value as its cl parameter.
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("travel");
            // Binding runs ListView1_DataBound, which sets lblMsg to "Details not found." when no
            // rows come back; that is why lblMsg is tested right after this call.
            FillTourMasterList();
            if (lblMsg.Text.Trim() != "")
            {
                lblMsg.Attributes.Add("class", "DisMsg");
            }
            pnlListView.Visible = true;
            pnlListEntry.Visible = false;
        }

    }
    private void Page_PreInit(object sender, EventArgs e)
    {
        // ASP.NET only accepts a Page.Theme change at or before PreInit, so the mobile theme is
        // applied here.
        this.Page.Theme = General.MobileTheme;
    }


    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            // InputValidation writes its own message to lblErrMsg, so a failure needs no further
            // handling here.
            if (InputValidation() == true)
            {
                objTravel = new SpineExpense.TravelRequest(Convert.ToString(Session["Provider"]));

                //For update tour, check tour master for overlaping tour date range
                //In update , excluding existing tour master  
                if (Convert.ToInt32(Conversion.Val(hdnTourId.Value)) == 0)
                {
                    // A new tour has an empty hdnTourId, which Conversion.Val turns into 0, so it
                    // is always checked for an overlapping tour before saving.
                    if (objTravel.CheckTourMasterEnrtyExit(General.GetCurrentEmp(), Convert.ToInt32(Conversion.Val(hdnTourId.Value)), Convert.ToDateTime(txtFromDt.Text.Trim()), Convert.ToDateTime(txtToDt.Text.Trim())) == true)
                    {
                        lblErrMsg.Text = "* Tour is already exist for selected period.";
                        return;
                    }
                }
                else if (Convert.ToInt32(Conversion.Val(hdnTourId.Value)) > 0 && (hdnFromDate.Value != txtFromDt.Text.Trim() || hdnToDate.Value != txtToDt.Text.Trim()))
                {
                    // An existing tour is checked again only if either date text differs from the
                    // formatted value stored in hdnFromDate or hdnToDate by FillforEdit. Its own
                    // id is passed so it is left out of the overlap search.
                    if (objTravel.CheckTourMasterEnrtyExit(General.GetCurrentEmp(), Convert.ToInt32(Conversion.Val(hdnTourId.Value)), Convert.ToDateTime(txtFromDt.Text.Trim()), Convert.ToDateTime(txtToDt.Text.Trim())) == true)
                    {
                        lblErrMsg.Text = "* Tour is already exist for selected period.";
                        return;
                    }
                }

                // 0 for a new tour, or the loaded tour's id when editing.
                objTravel.TourId = Convert.ToInt32(Conversion.Val(hdnTourId.Value));
                objTravel.Tour_emp_code = General.GetCurrentEmp();
                // An edited tour keeps its code. Emptyfill clears hdnTourCode for a new tour, so
                // the next code comes from GetMaxTourCode.
                if (Convert.ToString(hdnTourCode.Value??"")!="")
                {
                    objTravel.TourCode = hdnTourCode.Value;
                }
                else
                {
                    objTravel.TourCode = objTravel.GetMaxTourCode();
                }

                objTravel.Tour_FromDate = Convert.ToDateTime(txtFromDt.Text.Trim());
                objTravel.Tour_Todate = Convert.ToDateTime(txtToDt.Text.Trim());
                objTravel.TourRemark = txtRemark.Text.Trim();
                // The drop-down values must be numeric text that fits in a byte, or Convert.ToByte
                // throws and the catch shows the message.
                objTravel.IsCompleted = Convert.ToByte(ddlIsCompleted.SelectedValue);

                // On failure the entry panel stays open with the user's input intact.
                if (objTravel.SaveTourMaster() == false)
                {
                    lblErrMsg.Text = "not saved data";
                    return;
                }

                FillTourMasterList();
                pnlListView.Visible = true;
                pnlListEntry.Visible = false;
            }
        }
        catch (Exception ex)
        {
            // Any exception, including a failed date conversion, is shown to the user as message
            // text.
            lblErrMsg.Text = ex.Message.ToString();
        }
    }
    /// <summary>
    /// The checks run in order and stop at the first failure, so only one message is shown. For
    /// example, from "10-Jan-24" and to "05-Jan-24" pass the blank and format checks but fail the
    /// ordering check. Equal texts such as "10-Jan-24" for both pass the ordering check and are
    /// then rejected by the same-day check.
    /// </summary>
    private bool InputValidation()
    {
        try
        {
            bool bRetVal = true;
            if (txtFromDt.Text.Trim() == "")
            {
                lblErrMsg.Text = "* From date can not be blank";
                bRetVal = false;
            }
            else if (General.ValidateDate(txtFromDt.Text.Trim()) == false)
            {
                lblErrMsg.Text = "* From Date should be in dd-MMM-yy format.";
                bRetVal = false;
            }
            else if (txtToDt.Text.Trim() == "")
            {
                lblErrMsg.Text = "* To date can not be blank";
                bRetVal = false;
            }
            else if (General.ValidateDate(txtToDt.Text.Trim()) == false)
            {
                lblErrMsg.Text = "* To Date should be in dd-MMM-yy format.";
                bRetVal = false;
            }
            else if (Convert.ToDateTime(txtFromDt.Text.Trim()) > Convert.ToDateTime(txtToDt.Text.Trim()))
            {
                lblErrMsg.Text = "* From Date should be less than To Date .";
                bRetVal = false;
            }
            else if (txtFromDt.Text.Trim() == txtToDt.Text.Trim())
            {
                lblErrMsg.Text = "* Tour From date and To date can not be same (Please create tour for two or more days).";
                bRetVal = false;
            }
            else if (txtRemark.Text.Trim() != "" && txtRemark.Text.Trim().Length > 255)
            {
                lblErrMsg.Text = "* Remark can not be more than 255 characters.";
                return false;
            }
            
            // The warning style is applied to the error label only when bRetVal was set to false.
            if (bRetVal == false)
            {
                lblErrMsg.Attributes.Add("class", "warning");
            }

            return bRetVal;
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message.ToString();
            return false;
        }
    }
    /// <summary>
    /// Clearing hdnTourId and hdnTourCode makes the next save a new tour that gets a fresh code.
    /// Hiding divTourCode removes the code caption shown while editing.
    /// </summary>
    private void Emptyfill()
    {
        txtFromDt.Text = "";
        txtToDt.Text = "";
        txtRemark.Text = "";
        ddlIsCompleted.SelectedIndex = -1;
        divTourCode.Visible = false;
        hdnTourId.Value = "";
        hdnTourCode.Value = "";
    }


    protected void btnAddTour_Click(object sender, EventArgs e)
    {
        Emptyfill();
        // Passing false enables both date boxes and shows btnCancel for a new entry.
        EnableControl(false);
        pnlListView.Visible = false;
        pnlListEntry.Visible = true;
    }

    /// <summary>
    /// Walks the rows currently rendered in ListView1 and calls DeleteTourMaster for each checked
    /// row whose hdnTourID is non-zero. The first refused delete stops the loop, leaving later
    /// checked rows untouched. The list is rebound only when IsDel is true, which means the last
    /// delete attempted succeeded.
    /// </summary>
    protected void btnDelete_Click(object sender, EventArgs e)
    {
        try
        {
            chk = null;
            HiddenField hdnID = null;
            int i = 0;
            int ListCnt = 0;
            bool IsChkd = false;
            bool IsDel = false;
            ListCnt = ListView1.Items.Count;
            
            objTravel = new SpineExpense.TravelRequest(Convert.ToString(Session["Provider"]));

            for (i = 0; i <= ListCnt - 1; i++)
            {
                chk = ((CheckBox)ListView1.Items[i].FindControl("chkItem"));
                if (chk != null)
                {
                    if (chk.Checked == true)
                    {
                        IsChkd = true;
                        hdnID = ((HiddenField)ListView1.Items[i].FindControl("hdnTourID"));
                        if (hdnID != null)
                        {
                            if (Conversion.Val(hdnID.Value) != 0)
                            {
                                //deletion allowed if there not exit entry in Emp Expense Detail
                                IsDel = true;
                                IsDel = objTravel.DeleteTourMaster(Convert.ToInt32(Conversion.Val(hdnID.Value)));
                                if (IsDel == false)
                                {
                                    lblErrMsg.Text = "Record can not be deleted, it referenced by another entry.";
                                    break;
                                }
                            }
                        }
                    }
                }
            }
            // IsChkd is set by any checked box, even one whose id is missing or zero.
            if (IsChkd == false)
            {
                lblErrMsg.Text = "* Please select a record";
            }
            else if (IsDel == true)
            {
                FillTourMasterList();
            }
        }
        catch (Exception)
        {
        }
    }

    /// <summary>
    /// Cancelling discards the form contents and returns to the list.
    /// </summary>
    protected void btnCancel_Click(object sender, EventArgs e)
    {
        Emptyfill();
        pnlListView.Visible = true;
        pnlListEntry.Visible = false;
    }

    /// <summary>
    /// GetTourMasterList sets up SqlDataSource1, passed by ref, for the current employee. DataBind
    /// then runs the select, which raises SqlDataSource1_Selected to store the row count before
    /// ListView1_DataBound reads it.
    /// </summary>
    private void FillTourMasterList()
    {
        try
        {
            objTravel = new SpineExpense.TravelRequest(Convert.ToString(Session["Provider"]));
            objTravel.GetTourMasterList(ref SqlDataSource1, Convert.ToString(General.GetCurrentEmp()));
            ListView1.DataBind();
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message.ToString();
        }
    }

    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // AffectedRows is the number of rows the select returned, kept for the pager check in
        // ListView1_DataBound.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }

    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // The data source is set up in code, so each page change rebinds through the same path.
        FillTourMasterList();
    }

    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        try
        {
            Label lblText = null;
            Label lblFromDate = null;
            Label lblToDate = null;
            Label lblIsCompleted = null;
            HtmlControl divBox;

            // Items with an even DataItemIndex (0, 2, 4 and so on) get the alternate row style.
            if (e.Item.DataItemIndex % 2 == 0)
            {
                divBox = (HtmlControl)e.Item.FindControl("divBox"); if (divBox != null) { divBox.Attributes.Add("class", "boxContent TravelDeskLstAlternateRow"); }
            }

            lblFromDate = ((Label)(e.Item.FindControl("lblFromDate")));
            lblToDate = ((Label)(e.Item.FindControl("lblToDate")));

            if (lblFromDate != null)
            {
                if (lblFromDate.Text != "")
                {
                    // Format code 6 is also used in FillforEdit, so the list and the form show
                    // dates the same way.
                    lblFromDate.Text = GlobalFunctions.FormatDate(lblFromDate.Text, 6);
                }
            }
            if (lblToDate != null)
            {
                if (lblToDate.Text != "")
                {
                    // The "To " prefix is added only when a date is present, so an empty value
                    // stays blank.
                    lblToDate.Text = "To " + GlobalFunctions.FormatDate(lblToDate.Text, 6);
                }
            }


            lblText = ((Label)(e.Item.FindControl("lblTourCode")));
            if (lblText != null)
            {
                if (lblText.Text.Trim() != "")
                {
                    lblText.Text = "Tour Code: " + lblText.Text;
                }
            }

            lblIsCompleted = ((Label)(e.Item.FindControl("lblIsCompleted")));
            if (lblIsCompleted != null)
            {
                if (lblIsCompleted.Text.Trim() != "")
                {
                    // "1" becomes "Yes"; any other non-empty value, such as "0", becomes "No".
                    lblIsCompleted.Text = (lblIsCompleted.Text == "1") ? "Yes" : "No";
                    lblIsCompleted.Text = "Is Completed: " + lblIsCompleted.Text;
                }
            }


        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message.ToString();
        }
    }

    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        try
        {
            // An empty result leaves a message, which Page_Load styles on the first load.
            if (ListView1.Items.Count == 0)
            {
                lblMsg.Text = "Details not found.";
            }
            else
            {
                // When the stored total is 5 or fewer rows the pager div is hidden. An empty or
                // non-numeric hidden value counts as 0 through Conversion.Val.
                if (Convert.ToDouble(Conversion.Val(hdnTotalRecordCount.Value)) <= 5)
                {
                    HtmlControl divPager = null;
                    divPager = (HtmlControl)ListView1.FindControl("divPager");
                    if (divPager != null) { divPager.Visible = false; }
                }
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message.ToString();
        }
    }
    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        // Selecting a list item opens that tour in the entry form.
        FillforEdit();
    }

    /// <summary>
    /// Reads the tour id from the selected row's lblTourID, and GetTourMasterDetails fills
    /// objTravel and the flag. The dates are formatted with code 6 before being copied into
    /// hdnFromDate and hdnToDate, so btnSave_Click compares text in the same form. Errors store the
    /// exception in GlobalFunctions.gException and redirect with false, so the response is not
    /// ended on the spot.
    /// </summary>
    private void FillforEdit()
    {
        try
        {
            divTourCode.Visible = true;
            bool IsTourExistInTravelReq = false;
            Label lblTourId = (Label)ListView1.Items[ListView1.SelectedIndex].FindControl("lblTourID");
            int TourId = Convert.ToInt32(Conversion.Val(lblTourId.Text));
            hdnTourId.Value = lblTourId.Text;
            objTravel = new SpineExpense.TravelRequest(Convert.ToString(Session["Provider"]));

            //This method return the value of IsTourExistInTravelReq is true if Tour exist in travel request then date field will be disabled other wise date field will be enabled for updation.
            objTravel.GetTourMasterDetails(TourId, ref IsTourExistInTravelReq);

            objTravel.TourId = Convert.ToInt32(Conversion.Val(hdnTourId.Value));
            txtFromDt.Text = Convert.ToString(objTravel.Tour_FromDate);
            txtToDt.Text = Convert.ToString(objTravel.Tour_Todate);
            txtRemark.Text = objTravel.TourRemark ?? "";
            txtFromDt.Text = SpineCommon.GlobalFunctions.FormatDate(txtFromDt.Text, 6);
            txtToDt.Text = SpineCommon.GlobalFunctions.FormatDate(txtToDt.Text, 6);
            ddlIsCompleted.SelectedValue = Convert.ToString(objTravel.IsCompleted);
            lblTourCodeCaption.Text = "Tour Code: " + Convert.ToString(objTravel.TourCode??"");
            hdnTourCode.Value = objTravel.TourCode;
            hdnFromDate.Value = txtFromDt.Text;
            hdnToDate.Value = txtToDt.Text;

            // A tour already used by a travel request has its date boxes locked, while the remark
            // and completed flag stay editable.
            EnableControl(IsTourExistInTravelReq);

            pnlListView.Visible = false;
            pnlListEntry.Visible = true;
        }
        catch (Exception ex)
        {
            SpineCommon.GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx", false);
        }
    }

    /// <summary>
    /// true disables both date boxes; false enables them and shows btnCancel. The true branch
    /// leaves btnCancel's visibility as it was.
    /// </summary>
    private void EnableControl(bool IsTourExistInTravelReq)
    {
        if (IsTourExistInTravelReq == true)
        {
            txtFromDt.Enabled = false;
            txtToDt.Enabled = false;
        }
        else
        {
            txtFromDt.Enabled = true;
            txtToDt.Enabled = true;
            btnCancel.Visible = true;
        }
    }
}

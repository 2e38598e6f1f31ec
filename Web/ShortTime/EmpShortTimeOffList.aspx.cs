/*
 * Lists the signed-in employee's short time off applications for one status filter. Page_Load
 * takes the filter from the encoded "rp" query value, sets the headers and calls
 * FillTravelReqList, which has ShortLeaves.GetEmpSql set up SqlDataSource1 and then binds
 * ListView1. As each row binds, ListView1_ItemDataBound turns raw codes and dates into labelled
 * text. SqlDataSource1_Selected records the row count in hdnTotalRecordCount, which
 * ListView1_DataBound reads afterwards to hide the pager or show an empty message. Errors are
 * shown in lblErrMsg rather than thrown.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using SpineCommon;
using SpineAttendance;
using Microsoft.VisualBasic;



public partial class ShortTime_EmpShortTimeOffList : System.Web.UI.Page
{
    SpineExpense.TravelRequest objTR = null;
    SpineAttendance.ShortLeaves objShortLeaves = null;


    #region Constants for Entry By

    const string EntryByHR = "HR";
    const string EntryByHOD = "HOD";
    const string EntryByEMP = "Emp";
    const string Approver = "Apr";

    #endregion

    #region Page Events

    private void Page_PreInit(System.Object sender, EventArgs e)
    {
        // The theme has to be set in PreInit, because ASP.NET rejects theme changes made later in
        // the page life cycle.
        this.Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        try
        {
            if (Convert.ToString(Request["rp"] ?? "").Trim() != "")
            {
                // The decoded filter is kept in a hidden field so the other methods read it from
                // one place; without "rp", the value posted back in the field stays.
                hdnReqestFilter.Value = General.DecodeData(Convert.ToString(Request["rp"]));
            }

            lblErrMsg.Text = "";
            // The Back link returns to the request home page with the "ShortTime" category encoded
            // in its query string.
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("ShortTime");

            lblTopHeader.Text = "Short Time Off";
            
            // "In Process" is shown as "Recent Applications", while any other filter such as
            // "Approved" becomes "Approved Applications". The filter is HTML-encoded because it
            // comes from the request.
            if (Convert.ToString(hdnReqestFilter.Value ?? "") == "In Process")
            {
                lblHeader.Text = "Recent Applications";
            }
            else
            {
                lblHeader.Text = HttpUtility.HtmlEncode(Convert.ToString(hdnReqestFilter.Value + " Applications"));
            }

            // The list is rebound on every load, postbacks included.
            FillTravelReqList();

            // lblMsg is filled by ListView1_DataBound during the binding above, so an empty list
            // gets the message style on this same request.
            if (lblMsg.Text.Trim() != "")
            {
                lblMsg.Attributes.Add("class", "DisMsg");
            }

        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    #endregion

    #region Private Methods

    private void FillTravelReqList()
    {
        try
        {
            int _EmpId = 0;
            string _EntryBy = "";

            objShortLeaves = new SpineAttendance.ShortLeaves();

            _EmpId = General.GetCurrentEmp();
            _EntryBy = "EMP";

            string _Status = "";
            // Maps the filter text to a one-letter status code, for example "Rejected" gives "R";
            // any other filter leaves it empty.
            if (Convert.ToString(hdnReqestFilter.Value ?? "") == "In Process")
            {
                _Status = "I";
            }
            else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Approved")
            {
                _Status = "A";
            }
            else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Rejected")
            {
                _Status = "R";
            }
            else if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Lapsed")
            {
                _Status = "L";
            }

            // SqlDataSource1 is passed by reference so GetEmpSql can configure it with the
            // employee id, the filter text and the "EMP" entry type. DataBind then runs the query.
            objShortLeaves.GetEmpSql(ref SqlDataSource1, _EmpId, hdnReqestFilter.Value, _EntryBy);
            ListView1.DataBind();
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // Rebinding after a page change makes the ListView show the rows of the newly selected
        // page.
        FillTravelReqList();
    }

    private void FillGrid()
    {
        try
        {
            int _EmpId = 0;
            string _EntryBy = "";

            objShortLeaves = new SpineAttendance.ShortLeaves();

            _EmpId = General.GetCurrentEmp();
            _EntryBy = "EMP";

            objShortLeaves.GetEmpSql(ref SqlDataSource1, _EmpId, hdnReqestFilter.Value, _EntryBy);
            ListView1.DataBind();
        }
        catch (Exception)
        {
        }
    }

    #endregion

    #region Listview Event

    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        try
        {
            Label lbl = null;
            Label lblAppDate = null;
            Label lblReqDate = null;
            Label lblLeaveType = null;
            Label lblLeaveMinutes = null;

            Label lblOrgId = null;

            HtmlControl divBox = null;

            // Rows with even data indexes (0, 2, 4 and so on) get the alternate row style.
            if (e.Item.DataItemIndex % 2 == 0)
            {
                divBox = (HtmlControl)e.Item.FindControl("divBox");

                if (divBox != null)
                {
                    divBox.Attributes.Add("class", "boxContent TravelDeskLstAlternateRow");
                }
            }

            lblOrgId = (Label)e.Item.FindControl("lblAppStatus");

            string strOrg = "";

            // Codes I, A, R and L become readable text, compared case-insensitively. Any other
            // code leaves just "Status: ".
            if (Convert.ToString(lblOrgId.Text).Trim().ToUpper() == "I")
            {
                strOrg = "In Process";
            }
            else if (Convert.ToString(lblOrgId.Text).Trim().ToUpper() == "A")
            {
                strOrg = "Approved";
            }
            else if (Convert.ToString(lblOrgId.Text).Trim().ToUpper() == "R")
            {
                strOrg = "Rejected";
            }
            else if (Convert.ToString(lblOrgId.Text).Trim().ToUpper() == "L")
            {
                strOrg = "Lapsed";
            }
            lblOrgId.Text = "Status: " + strOrg;

            lbl = (Label)e.Item.FindControl("lblAppID");

            lblReqDate = (Label)e.Item.FindControl("lblReqDate");
            lblAppDate = (Label)e.Item.FindControl("lblAppDate");

            if (lblReqDate != null)
            {
                // An empty date is left blank, without the label prefix.
                if (lblReqDate.Text != "")
                {
                    lblReqDate.Text = "Request Date:" +  SpineCommon.GlobalFunctions.FormatDate(lblReqDate.Text, 6);
                }
            }

            if (lblAppDate != null)
            {
                if (lblAppDate.Text != "")
                {
                    lblAppDate.Text = "AppDate: " + SpineCommon.GlobalFunctions.FormatDate(lblAppDate.Text, 6);
                }
            }

            lblLeaveType = (Label)e.Item.FindControl("lblLeaveReqType");

            if (lblLeaveType != null)
            {
                // Type codes 1, 2 and 3 become readable text. Any other value is left as it is,
                // without a prefix.
                if (lblLeaveType.Text.Trim() == "1")
                {
                    lblLeaveType.Text = "Request Type: Late Coming";
                }
                else if (lblLeaveType.Text.Trim() == "2")
                {
                    lblLeaveType.Text = "Request Type: Early Going";
                }
                else if (lblLeaveType.Text.Trim() == "3")
                {
                    lblLeaveType.Text = "Request Type: Break Between Working Hours";
                }
            }

            lblLeaveMinutes = (Label)e.Item.FindControl("lblLeave_Minutes");

            if (lblLeaveMinutes != null)
            {
                if (lblLeaveMinutes.Text.Trim() != "")
                {
                    lblLeaveMinutes.Text = "Minutes: " + lblLeaveMinutes.Text;
                }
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
            HtmlControl divPager;
            // Conversion.Val turns an empty count into 0. With 5 or fewer rows, for example, the
            // pager is hidden, and with 12 it stays visible.
            if (ListView1.Items.Count == 0)
                lblMsg.Text = "Details not found.";
            else if (Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5d)
            {
                divPager = null;
                divPager = (HtmlControl)ListView1.FindControl("divPager");
                if (divPager != null)
                    divPager.Visible = false;
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // This runs when the data source's select finishes, before ListView1_DataBound reads the
        // count. For example, 12 rows are stored as "12".
        hdnTotalRecordCount.Value = Convert.ToString($"{e.AffectedRows}");
    }

    #endregion

}

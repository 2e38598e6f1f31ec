/*
 * Lets the signed-in employee pick one of their time sheets, a project in it and an optional
 * actual date, then lists the matching daily entries in a paged ListView. On first load, Page_Load
 * fills the sheet dropdown and a paired dropdown from one data source. Choosing a sheet loads its
 * projects and date range. fillDailyDetails is the one place that sets up SqlDataSource1 and
 * rebinds, and every filter or page change calls it. Row binding reformats label text, and
 * DataBound uses the row count saved by SqlDataSource1_Selected to show or hide the pager.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using SpineAttendance;
using System.Data;
using Microsoft.VisualBasic;
using System.Text;
using System.Web.UI.HtmlControls;
using SpineCommon;

public partial class Atten_TimeSheetDailyDetailsList : System.Web.UI.Page
{
    /// <summary>
    /// Holds the FillEmpSheet result; only its first table, the project list, is read.
    /// </summary>
    DataSet ds = null;
    DataSet dsDailyAttendance = null;
    DataTable dtDATypeHoliday = null;
    TimeSheet objTimeSheet = null;
    HRUserSetup.PayslipUserSetUp objUserSetUp = null;
    DailyAttendance objDailyAttendance = null;
    string vInTime = "";
    string vOutTime = "";
    string vActualWrkHrs = "";
    string[] validationFields = null;

    private void Page_PreInit(Object sender, EventArgs e)
    {
        // ASP.NET accepts a Theme change only up to PreInit, so this cannot move to Page_Load.
        Page.Theme = General.MobileTheme;
    }
    protected void Page_Load(object sender, EventArgs e)
    {
        // Both message labels are cleared on every request so text from an earlier postback does
        // not carry over.
        lblMsg.Text = "";
        lblErrMsg.Text = "";
        if (!IsPostBack)
        {
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("timesheet");
            lblTopHeader.Text = "Time Sheet ";
            lblHeader.Text = "View Details";

            // The settings are read only on the first request; the two display flags are kept in
            // hidden fields so later postbacks can use them without loading the settings again.
            objUserSetUp = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
            objUserSetUp.GetTimeSheetSett();
            hdnTSShowEffectiveDate.Value = objUserSetUp.TSShowEffectiveDate;
            hdnTSShowFrmTimeToTime.Value = objUserSetUp.TSShowFrmTimeToTime;

            lblProjectGroup.Text = Convert.ToString(objUserSetUp.TSGrpCaption ?? "");


            SqlDataSource sqlDs = new SqlDataSource();
            TimeSheet.TimeSheetDefProjIdList(sqlDs, Convert.ToString(General.GetCurrentEmp()), Convert.ToString(Session["Provider"]), "listview");

            DataTable dt = new DataTable();
            DataTable dt1 = new DataTable();
            if (sqlDs != null)
            {
                // The cast to DataView assumes the data source returns a view; Select runs once
                // for each dropdown.
                dt = ((DataView)sqlDs.Select(DataSourceSelectArguments.Empty)).ToTable();
                if (dt != null)
                {
                    drpTimeSheet.DataSource = dt;
                    drpTimeSheet.DataTextField = "SheetDesc";
                    drpTimeSheet.DataValueField = "Sheet_id";
                    drpTimeSheet.DataBind();
                    drpTimeSheet.Items.Insert(0, new ListItem("Select", ""));
                }
            }
            if (sqlDs != null)
            {
                dt1 = ((DataView)sqlDs.Select(DataSourceSelectArguments.Empty)).ToTable();
                if (dt1 != null)
                {
                    drpTimeSheetProjId.DataSource = dt1;
                    drpTimeSheetProjId.DataTextField = "SheetMastId";
                    // Both dropdowns use Sheet_id as the value, so this one can be positioned by
                    // the selected sheet's value and its SheetMastId text read back as the project
                    // id.
                    drpTimeSheetProjId.DataValueField = "Sheet_id";
                    drpTimeSheetProjId.DataBind();
                    drpTimeSheetProjId.Items.Insert(0, new ListItem("", ""));
                }
            }

        }
    }
    void fillDailyDetails()
    {
        try
        {


            // When no sheet is chosen, the list is emptied instead of queried.
            if (drpTimeSheet.SelectedValue != "")
            {
                objTimeSheet = new TimeSheet();
                // Conversion.Val returns 0 for empty or non-numeric text, so an empty project or
                // sheet id is passed as 0. The actual date is sent only when ValidateDate accepts
                // it, otherwise as "", while the from and to dates are passed as typed.
                objTimeSheet.getTimeSheetMastList(ref SqlDataSource1, Convert.ToInt32(Conversion.Val(drpTimeSheetProjId.SelectedItem.Text)), Convert.ToInt32(Conversion.Val(drpProjectList.SelectedValue)), General.GetCurrentEmp(), "", GlobalFunctions.ValidateDate(txtActualDate.Text.Trim())==true? txtActualDate.Text.Trim() : "",
                                                                                txtFromDate.Text.Trim(), txtToDate.Text.Trim(), "", "", "", "", "", "");
                // Rebinding runs the query that getTimeSheetMastList set up in SqlDataSource1.
                ListView1.DataBind();

            }
            else
            {
                ListView1.Items.Clear();
                ListView1.DataBind();
            }
        }

        catch (Exception)
        {

        }
    }
    /// <summary>
    /// tempFrmDate and tempToDate receive the chosen sheet's date range through the ref arguments
    /// of FillEmpSheet.
    /// </summary>
    DateTime tempFrmDate, tempToDate,tempDate;
    protected void drpTimeSheet_SelectedIndexChanged(object sender, EventArgs e)
    {
        // Keeps the paired id dropdown on the same sheet; an empty value selects its blank
        // placeholder.
        drpTimeSheetProjId.SelectedValue = drpTimeSheet.SelectedValue;
        
        if (drpTimeSheet.SelectedValue != "")
        {
            int IsTimeSheetDeactive = 0;
            objTimeSheet = new TimeSheet();
            // Besides the project table, FillEmpSheet returns the sheet's date range and status
            // through its ref arguments; a status of 2 is reported below as deactive.
            ds = objTimeSheet.FillEmpSheet(Convert.ToInt32(drpTimeSheet.SelectedValue), 0, General.GetCurrentEmp(), ref tempFrmDate, ref tempToDate, ref IsTimeSheetDeactive,false,"","");
            txtFromDate.Text = GlobalFunctions.FormatDate(tempFrmDate, 6);
            txtToDate.Text = GlobalFunctions.FormatDate(tempToDate, 6);

            if (ds != null)
            {
                if (ds.Tables.Count > 0)
                {
                    drpProjectList.DataSource = ds.Tables[0];
                    drpProjectList.DataTextField = "MasterName";
                    drpProjectList.DataValueField = "MasterId";
                    drpProjectList.DataBind();
                    drpProjectList.Items.Insert(0, new ListItem("Select", ""));
                }
            }

            if (IsTimeSheetDeactive == 2)
            {
                lblErrMsg.Text = "Selected Time sheet is Deactive";
            }
            else
            {
                lblErrMsg.Text = string.Empty;
            }
        }
        else
        {
            txtFromDate.Text = "";
            txtToDate.Text = "";
            drpProjectList.Items.Clear();
            drpProjectList.DataSource = null;
            drpProjectList.DataBind();
        }
        // The actual-date filter is cleared before the query so a date chosen for the previous
        // sheet does not narrow the new one.
        ClearFields();
        fillDailyDetails();
    }
    protected void btnClear_Click(object sender, EventArgs e)
    {
        // Each reset goes back to index 0, the placeholder item; the count checks skip dropdowns
        // that have no items.
        if (drpTimeSheet.Items.Count > 0)
        {
            drpTimeSheet.SelectedIndex = 0;
        }

        txtFromDate.Text = "";
        txtToDate.Text = "";
        if (drpProjectList.Items.Count > 0)
        {
            drpProjectList.SelectedIndex = 0;
        }
        if (drpTimeSheetProjId.Items.Count > 0)
        {
            drpTimeSheetProjId.SelectedIndex = 0;
        }
        ClearFields();

    }
    void ClearFields()
    {
        txtActualDate.Text = "";
  
    }
    protected void drpProjectList_SelectedIndexChanged(object sender, EventArgs e)
    {
        fillDailyDetails();

    }
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        Label lblMasterName = null;
        Label lblEffectiveDt = null;
        Label lblActualDt = null;
        Label lblFromTime = null;
        Label lblToTime = null;
        Label lblworkHrs = null;
        HtmlControl divBox = null;
        ((Label)ListView1.FindControl("lblProjHeadG")).Text = lblProjectGroup.Text;
        // DataItemIndex counts rows in the data source, not on the page, so rows 1, 3, 5 and so on
        // get the alternate class. Attributes.Add replaces the element's class value.
        if ((e.Item.DataItemIndex % 2) != 0)
        {
            divBox = (HtmlControl)e.Item.FindControl("divBox");
            {
                if (divBox != null)
                    divBox.Attributes.Add("class", "listBox TimeSheetDetailLstAlternateRow");
            }
        }

        // When the from/to time setting is not "Y", the time block is hidden in every row.
        if (hdnTSShowFrmTimeToTime.Value != "Y")
        {
            HtmlControl divTime = (HtmlControl)e.Item.FindControl("divTime");
            if (divTime != null)
                divTime.Visible = false;
        }
        lblMasterName = (Label)e.Item.FindControl("lblMasterName");
        lblEffectiveDt = (Label)e.Item.FindControl("lblEffectiveDt");
        lblActualDt = (Label)e.Item.FindControl("lblActualDt");
        lblFromTime = (Label)e.Item.FindControl("lblFromTime");
        lblToTime = (Label)e.Item.FindControl("lblToTime");
        lblworkHrs = (Label)e.Item.FindControl("lblworkHrs");
        if (lblMasterName != null)
        {
            // Names longer than 10 characters are cut, e.g. "Infrastructure" becomes "Infrastruc".
            if (lblMasterName.Text.Trim().Length > 10)
                lblMasterName.Text = lblMasterName.Text.Trim().Substring(0, 10);
        }
        if (lblEffectiveDt != null)
        {
            if (lblEffectiveDt.Text.Trim() != "")
            {
                // Convert.ToDateTime parses with the current culture; the label is reformatted but
                // then hidden in every case.
                lblEffectiveDt.Text = string.Format("{0:MM/dd}",Convert.ToDateTime(lblEffectiveDt.Text));
               
            }
            lblEffectiveDt.Visible = false;
        }
        if (lblActualDt != null)
        {
            if (lblActualDt.Text.Trim() != "")
            {
                lblActualDt.Text = string.Format("{0:MM/dd}", Convert.ToDateTime(lblActualDt.Text));
            }
        }

        if (lblFromTime != null)
        {
            if (lblFromTime.Text.Trim() != "")
            {
                lblFromTime.Text = GlobalFunctions.FormatDate(lblFromTime.Text, 106);
            }
        }
        if (lblToTime != null)
        {
            if (lblToTime.Text.Trim() != "")
            {
                lblToTime.Text = GlobalFunctions.FormatDate(lblToTime.Text, 106);
            }
        }
        if (lblworkHrs != null)
        {
            if (lblworkHrs.Text.Trim() != "")
            {
                // Values with a decimal point get two decimals and others get two digits, e.g.
                // "7.5" becomes "7.50" and "8" becomes "08".
                if (lblworkHrs.Text.Trim().Contains("."))
                {
                    lblworkHrs.Text = string.Format("{0:0.00}", Conversion.Val(lblworkHrs.Text));
                }
                else
                {
                    lblworkHrs.Text = string.Format("{0:00}", Conversion.Val(lblworkHrs.Text));
                }
            }
        }
    }

    /// <summary>
    /// Paging rebinds through fillDailyDetails so the new page uses the same filters.
    /// </summary>
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        fillDailyDetails();
    }

    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        if (ListView1.Items.Count == 0)
        {
            // "Details not found." appears only when a sheet is chosen, so an empty list with no
            // selection shows no message.
            if (drpTimeSheet.SelectedValue != "")
            {
                lblMsg.Text = "Details not found.";
            }
            else
            {
                lblMsg.Text = "";
            }
        }
        else
        {
            HtmlControl divPager = null;
            divPager = (HtmlControl)ListView1.FindControl("divPager");
            if (hdnTSShowFrmTimeToTime.Value != "Y")
            {
                HtmlControl divTimeHeader = (HtmlControl)ListView1.FindControl("divTimeHeader");
                if (divTimeHeader != null)
                    divTimeHeader.Visible = false;
            }
            if (divPager != null)
            {
                // hdnTotalRecordCount is set in SqlDataSource1_Selected, which runs during the
                // select that comes before DataBound. With 5 rows or fewer the pager is hidden;
                // with 6 it is shown.
                if (Conversion.Val(hdnTotalRecordCount.Value) <= 5)
                {
                    divPager.Visible = false;
                }
                else
                {
                    divPager.Visible = true;
                }
            }
        }
    }
    protected void txtActualDate_TextChanged(object sender, EventArgs e)
    {
        fillDailyDetails();
    }
    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // AffectedRows gives the number of rows the query returned, which DataBound compares
        // against 5.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }
    StringBuilder sb;
}

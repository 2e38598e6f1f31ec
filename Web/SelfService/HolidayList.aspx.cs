/*
 * Lists holidays for an employee in a grid. On first load the page checks access, picks the
 * employee from the MgrDesk query value or the current user, and has EmpPersonalDetail fill
 * SqlDataSource1 for GridView1. As the grid binds, header cells are relabelled, each date is
 * formatted, the second date column becomes a weekday name and days before today are shaded. When
 * binding ends, an empty grid shows a message and hides the holiday-passed panel.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using SpineCommon;
using System.Security.Cryptography;

/// <summary>
/// HolidayList
/// </summary>
public partial class SelfService_HolidayList : System.Web.UI.Page
{
    #region "Declarations & Initializations"

    /// <summary>
    /// Cell indexes used by the row handler, so the bound columns must arrive in this order: date,
    /// date again, remarks.
    /// </summary>
    private const int cDt1 = 0;
    private const int cDt2 = 1;
    private const int cRemarks = 2;

    SpineHREss.EmpPersonalDetail obj = null;

    #endregion "Declarations & initializations"

    #region "Page Events"

    private void Page_PreInit(object sender, EventArgs e)
    {
        Page.Theme = General.MobileTheme;

    }

    protected void Page_Load(object sender, System.EventArgs e)
    {
        // Cleared on every request, so an error text shows only on the request that set it.
        lblErrMsg.Text = string.Empty;

        if (!IsPostBack)
        {
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/QuickInfo.aspx";

            // A result of 0 stops here, leaving the data source unfilled.
            if (General.ValidatePageAccess(Request.AppRelativeCurrentExecutionFilePath + Request.Url.Query) == 0)
            {
                return;
            }

            lblHeader.Text = "Holiday List";
            General.GetCurrentEmp();
            obj = new SpineHREss.EmpPersonalDetail(Convert.ToString(HttpContext.Current.Session["Provider"]));

            // An empty decoded MgrDesk value loads the current employee's holidays. Otherwise the
            // query value is passed through DecodeData and Convert.ToInt32, which throws if the
            // decoded text is not numeric.
            if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
            {
                obj.CallFill_EmpHolidays(ref SqlDataSource1, General.GetCurrentEmp());
            }
            else
            {
                obj.CallFill_EmpHolidays(ref SqlDataSource1, Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? ""))));
            }

            // The fill reports failure through obj.ex rather than by throwing. It is reset after
            // the generic message is set.
            if (obj.ex != null)
            {
                lblErrMsg.Text = "Contact your website administrator. Please check your server data settings.";
                obj.ex = null;
            }

        }
    }

    #endregion "Page Events"

    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.Header)
        {
            e.Row.Cells[cDt1].Text = "Date";
            e.Row.Cells[cDt1].Width = Unit.Percentage(10);
            e.Row.Cells[cDt2].Text = "Day<span data-newfeature='407_373_250'></span>";
            e.Row.Cells[cDt2].Width = Unit.Percentage(10);
            e.Row.Cells[cRemarks].Text = "Remarks";
            e.Row.Cells[cRemarks].Width = Unit.Percentage(80);
        }
        else if (e.Row.RowType == DataControlRowType.DataRow)
        {
            e.Row.Cells[cDt1].Text = SpineCommon.GlobalFunctions.FormatDate(e.Row.Cells[cDt1].Text, 6);
            // Both calls use Sunday as the first day, so the number matches the name lookup: a
            // Monday date gives 2, then "Monday".
            e.Row.Cells[cDt2].Text = Microsoft.VisualBasic.DateAndTime.WeekdayName(Microsoft.VisualBasic.DateAndTime.Weekday(Convert.ToDateTime(e.Row.Cells[cDt2].Text), Microsoft.VisualBasic.FirstDayOfWeek.Sunday), false, Microsoft.VisualBasic.FirstDayOfWeek.Sunday);

            // Parses the text FormatDate just produced, so that output must stay readable by
            // Convert.ToDateTime. Earlier dates get a tint and a 32-pixel height.
            if (Convert.ToDateTime(e.Row.Cells[cDt1].Text) < DateTime.Today.Date)
            {
                e.Row.BackColor = System.Drawing.Color.LightYellow;
                e.Row.Height = Unit.Pixel(32);
            }
        }
    }

    protected void GridView1_DataBound(object sender, EventArgs e)
    {
        // Rows.Count counts data rows only, so a result without holidays lands here.
        if (GridView1.Rows.Count == 0)
        {
            lblErrMsg.Text = "No details available";
            pnlHolidayPassed.Visible = false;
        }
        else
        {
            lblMsg.Text = string.Empty;
            pnlHolidayPassed.Visible = true;
        }
    }
}

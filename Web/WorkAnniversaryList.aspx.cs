/*
 * Renders a page listing employees whose work anniversary falls on today's month and day, as HTML
 * cards written into Literal1. Page_PreInit picks the mobile theme. Page_Load then builds the data
 * component from the session's Provider value, sets the back link and headings, lets ChangeTitle
 * override the headings from the home page setup, and calls FillData. FillData may narrow the
 * query to the viewer's grade, branch, department and other groupings, fetches anniversary rows,
 * filters them by date and by configured years, and builds the markup in sb1. An exception in
 * Page_Load or FillData replaces the list with the encoded message.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using Microsoft.VisualBasic;
using System.Text;
using System.Data;
using SpineHREss;

public partial class WorkAnniversaryList : System.Web.UI.Page
{

    #region Extra Code

    /// <summary>
    /// Built in Page_Load from the session's Provider value and passed into FillData, which reads
    /// the anniversary rows through it.
    /// </summary>
    HomePageComp objComp = null;
    private HRUserSetup.WebSetUp objWebsetup = null;
    /// <summary>
    /// Holds the dataset that FillData fetches; ChangeTitle declares its own local of the same name
    /// and does not touch this field.
    /// </summary>
    private DataSet ds1;

    #endregion

    /// <summary>
    /// Markup buffer that FillData recreates on each call and copies into Literal1 only once the
    /// whole list is built.
    /// </summary>
    StringBuilder sb1 = null;

    /// <summary>
    /// Folder passed to General's file-check and image-path calls, both for each employee's photo
    /// and for the fallback EmpPhoto.jpg.
    /// </summary>
    private string EmpPhotoes_ImgPath = "/EmpPhotoes/";
    # region Page_Load
    protected void Page_Load(object sender, EventArgs e)
    {
        try
        {
            General.GetCurrentEmp();

            // An exception here or in FillData shows its message where the list would be.
            objComp = new HomePageComp(Convert.ToString(Session["Provider"]));
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/homepage.aspx";
            // This is set before ChangeTitle runs, so a matching home page topic can still replace
            // it with "List".
            lblHeader.Text = "Work Anniversary List";
            ChangeTitle();
            FillData(objComp);
        }
        catch (Exception ex)
        {
            Literal1.Text = "<h3 class=\"subHeader wish\"> " + HttpUtility.HtmlEncode(ex.Message) + " </h3>";
        }
    }
    #endregion

    protected void Page_PreInit(Object sender, EventArgs e)
    {
        // A page's theme can only be assigned up to PreInit, so the mobile theme is chosen at this
        // stage.
        Page.Theme = General.MobileTheme;
    }

    private void FillData(HomePageComp objComp)
    {
        try
        {
            DataView dv = new DataView();
            int j = 0;
            int _date = 0;

            sb1 = new StringBuilder();

            StringBuilder wherecondition = new StringBuilder();

            HRUserSetup.PayslipUserSetUp objuser = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
            // Loaded here because its Bday* flags and WorkAnvYears are read further down.
            objuser.GetOtherWebUserSetup();

            SpineHREss.EmpInfo obj = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));
            // Filled for the current employee, so that Grade, Branch, Dept and the id values used
            // below describe the viewer.
            obj.CallFill_EmpInfo(General.GetCurrentEmp());
            objWebsetup = new HRUserSetup.WebSetUp();
            objWebsetup.ReturnWebSetup();

            int usertype = 0;
            bool isVisibleToall = true;
            List<int> myArrTypes = null;
            // UserType arrives as a comma-separated list of integers. A non-numeric entry makes
            // int.Parse throw, and the catch then shows its message instead of the list.
            if ((Convert.ToString(Session["UserType"]) + "").Trim() != string.Empty)
            {
                myArrTypes = Convert.ToString(Session["UserType"]).Trim().Split(',').Select(n => int.Parse(n)).ToList();

                if (myArrTypes != null)
                {
                    // Find returns the first type above 1, or 0 when there is none. For example,
                    // "1,3" gives 3, so no grouping filters are added and the query gets an empty
                    // condition.
                    usertype = myArrTypes.Find(x => x > 1);

                    if (usertype > 1)
                    {
                        isVisibleToall = false;
                    }
                }
            }

            if (isVisibleToall)
            {
                // Each flag set to "Y", paired with a non-empty value on the employee, adds an AND
                // clause. Text values have single quotes doubled inside the quoted literal, so a
                // grade of A'B becomes 'A''B'.
                if (Convert.ToString(objuser.BdaySlfGrade ?? "") == "Y" && Convert.ToString(obj.Grade ?? "").Trim() != string.Empty)
                {
                    wherecondition.Append(" and empinfo.gr_code='");
                    wherecondition.Append(Convert.ToString(obj.Grade ?? "").Trim().Replace("'", "''"));
                    wherecondition.Append("'");
                }

                if (Convert.ToString(objuser.BdaySlfBranch ?? "") == "Y" && Convert.ToString(obj.Branch ?? "").Trim() != string.Empty)
                {
                    wherecondition.Append(" and empinfo.br_code='");
                    wherecondition.Append(Convert.ToString(obj.Branch ?? "").Trim().Replace("'", "''"));
                    wherecondition.Append("'");
                }

                if (Convert.ToString(objuser.BdaySlfDept ?? "") == "Y" && Convert.ToString(obj.Dept ?? "").Trim() != string.Empty)
                {
                    wherecondition.Append(" and empinfo.dept='");
                    wherecondition.Append(Convert.ToString(obj.Dept ?? "").Trim().Replace("'", "''"));
                    wherecondition.Append("'");
                }
                // The id clauses use Conversion.Val, which reads leading digits as a double. A
                // zero or non-numeric id yields 0, and its clause is skipped. A value of "12" is
                // appended unquoted as 12.
                if (Convert.ToString(objuser.BdaySlfDivision ?? "") == "Y" && Conversion.Val(Convert.ToString(obj.DivisionId)) > 0)
                {
                    wherecondition.Append(" and empinfo.divisionid=");
                    wherecondition.Append(Conversion.Val(Convert.ToString(obj.DivisionId)));
                }
                if (Convert.ToString(objuser.BdaySlfUnit ?? "") == "Y" && Conversion.Val(Convert.ToString(obj.UnitId)) > 0)
                {
                    wherecondition.Append(" and empinfo.Unitid=");
                    wherecondition.Append(Conversion.Val(Convert.ToString(obj.UnitId)));
                }
                if (Convert.ToString(objuser.BdaySlfCategory ?? "") == "Y" && Conversion.Val(Convert.ToString(obj.CategoryId)) > 0)
                {
                    wherecondition.Append(" and empinfo.Categoryid=");
                    wherecondition.Append(Conversion.Val(Convert.ToString(obj.CategoryId)));
                }
                if (Convert.ToString(objuser.BdaySlfGroup ?? "") == "Y" && Conversion.Val(Convert.ToString(obj.GroupId)) > 0)
                {
                    wherecondition.Append(" and empinfo.Groupid=");
                    wherecondition.Append(Conversion.Val(Convert.ToString(obj.GroupId)));
                }
            }

            // Each appended clause starts with " and", so the condition is either empty or a chain
            // of AND clauses.
            ds1 = objComp.EmpAnniversaryDayReminders(wherecondition.ToString());

            if (ds1 != null)
            {
                // With no rows nothing is written here and dv stays unbound, so the count check
                // after this block writes the Nothing Happening message.
                if (ds1.Tables[0].Rows.Count == 0)
                {
                }
                else
                {
                    #region Anniversary
                    DataTable dt;

                    dt = ds1.Tables[0];

                    DataView dv2 = new DataView(dt);

                    // Builds today's date as the month followed by a two-digit day: March 5 gives
                    // 3, 0, 5 and so 305, while December 25 gives 1225. This number is compared
                    // with mDay after mDay is converted to an integer.
                    if (Convert.ToString(System.DateTime.Now.Day).Length != 1)                       
                    {
                        _date = Convert.ToInt32(Convert.ToString(System.DateTime.Now.Month) + Convert.ToString(System.DateTime.Now.Day));
                    }
                    else
                    {
                        _date = Convert.ToInt32(Convert.ToString(System.DateTime.Now.Month) + "0" + Convert.ToString(System.DateTime.Now.Day));

                    }

                    // Keeps rows with at least one completed year whose mDay equals today's
                    // number.
                    string rowFilter2 = "NoOfYear > 0 and Convert(mDay, 'System.Int32') =" + _date.ToString();

                    if (Convert.ToString(objuser.WorkAnvYears ?? "") != "")
                    {
                        string workAnv = Convert.ToString(objuser.WorkAnvYears ?? "");
                        // Empty entries are dropped, so a setting of "1,,5," becomes "1,5" and the
                        // IN list has no empty items.
                        workAnv = string.Join(",", workAnv.Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries));

                        rowFilter2 = rowFilter2 + " And NoOfYear in (" + workAnv + ")";
                    }

                    dv2.RowFilter = rowFilter2;
                    // The filtered rows are copied into a new table, so dv's indexes in the loop
                    // run over just the matching rows.
                    dv.Table = dv2.ToTable();

                    if (Convert.ToDouble(dv.Count) > 0)
                    {
                        sb1.Append("<div class='dashBox card'>");
                    }
                    sb1.Append("<div class='card-body'>");
                    for (j = 0; j < dv.Count; j++)
                    {
                        sb1.Append("<div class='boxContent'>");
                        sb1.Append("<div class='rowContentEmp'>");
                        sb1.Append("<div class='leftSection'>");
                        sb1.Append("<div class='empPhoto'>");

                        sb1.Append("<img alt='Profile Pic' src='");

                        // The stored photo name is used only when it is non-empty and
                        // General.CheckFileExists finds it under the photo folder; otherwise the
                        // default image path is written. Row text and paths are encoded because
                        // Literal1 renders in PassThrough mode.
                        if (Convert.ToString(dv[j]["photo"]).Trim() != "" && General.CheckFileExists(General.GetUserDataPath(EmpPhotoes_ImgPath, Convert.ToString(dv[j]["photo"]).Trim())))
                        {
                            sb1.Append(HttpUtility.HtmlAttributeEncode(General.GetImagePath(EmpPhotoes_ImgPath, Convert.ToString(dv[j]["photo"]).Trim(), "")));
                        }
                        else
                        {
                            sb1.Append(HttpUtility.HtmlAttributeEncode(General.GetImagePath(EmpPhotoes_ImgPath, "EmpPhoto.jpg", "")));
                        }

                        sb1.Append("'>");
                        sb1.Append("</div>");
                        sb1.Append("</div>");
                        sb1.Append("<div class='rightProfileContent'>");

                        sb1.Append("<div class='rightContentRow'>");
                        sb1.Append("<div class='empName'>");
                        // An all-capitals name is shown with each word's first letter capitalised
                        // and the rest lowered before it is encoded.
                        sb1.Append(HttpUtility.HtmlEncode(Strings.StrConv(Convert.ToString(dv[j]["emp_name"]), VbStrConv.ProperCase).ToString()));
                        sb1.Append(" - ");
                        sb1.Append(HttpUtility.HtmlEncode(Convert.ToString(dv[j]["emp_t_code"])));
                        sb1.Append("</div>");

                        sb1.Append("</div>");

                        sb1.Append("<div class='rightContentRow'>");
                        sb1.Append(HttpUtility.HtmlEncode(Convert.ToString(dv[j]["DesigName"])));
                        // The separator appears only when both the designation and the department
                        // have text.
                        if (Convert.ToString(dv[j]["DesigName"]).Trim() != "" && Convert.ToString(dv[j]["dept"]).Trim() != "")
                        {
                            sb1.Append("<div class='pipe'>&nbsp;</div>");
                        }


                        sb1.Append(HttpUtility.HtmlEncode(Convert.ToString(dv[j]["dept"])));
                        sb1.Append("</div>");

                        sb1.Append("<div class='rightContentRow'>Completed Years : ");
                        sb1.Append(HttpUtility.HtmlEncode(Convert.ToString(dv[j]["NoOfYear"])));
                        sb1.Append(" Years ");
                        sb1.Append("</div>");
                        sb1.Append(" <div class='rightContentRow'> ");

                        // Labels the date "Today" when RemDate's month and day match now. It shows
                        // "Yesterday" when the month matches and the day equals yesterday's day.
                        // Otherwise it shows the abbreviated month name and the day, such as Mar-5
                        // in an English culture.
                        if (Convert.ToDateTime(dv[j]["RemDate"]).Month == System.DateTime.Now.Month && Convert.ToDateTime(dv[j]["RemDate"]).Day == System.DateTime.Now.Day)
                        {
                            sb1.Append("Today");
                        }
                        else if (Convert.ToDateTime(dv[j]["RemDate"]).Month == System.DateTime.Now.Month && Convert.ToDateTime(dv[j]["RemDate"]).Day == (System.DateTime.Now.AddDays(-1)).Day)
                        {

                            sb1.Append("Yesterday");
                        }
                        else
                        {

                            sb1.Append(DateAndTime.MonthName(Convert.ToDateTime(dv[j]["RemDate"]).Month, true));
                            sb1.Append("-");
                            sb1.Append(Convert.ToDateTime(dv[j]["RemDate"]).Day.ToString());
                        }
                        sb1.Append(" </div> ");
                        sb1.Append("</div>");
                        sb1.Append("</div>");
                        sb1.Append("</div>");

                    }
                    // The card div is opened only when at least one row was written, so it is
                    // closed only then. The closing div after this check pairs with card-body.
                    if (Convert.ToDouble(dv.Count) > 0)
                    {
                        sb1.Append("</div>");
                    }
                    sb1.Append("</div>");
                    dv.RowFilter = "";

                    #endregion

                }
                // Covers both an empty table and a filter that matched nothing. In the second case
                // the card-body div has already been written before this message.
                if (dv.Count == 0)
                {
                    sb1.Append("<h3 class=\"subHeader wish\"> Nothing Happening </h3>");
                }

            }
            else
            {
                sb1.Append("<h3 class=\"subHeader wish\"> Nothing Happening </h3>");
            }

            Literal1.Text = sb1.ToString();
            // PassThrough emits the built markup as it is, without encoding it again.
            Literal1.Mode = LiteralMode.PassThrough;

        }

        catch (Exception ex)
        {
            Literal1.Text = "<h3 class=\"subHeader wish\"> " + HttpUtility.HtmlEncode(ex.Message) + " </h3>";
        }
    }

    /// <summary>
    /// Looks up the workanniversary topic in the home page setup. If a row exists, it shows that
    /// row's TopicTitle in lblTopHeader with "List" and "list" removed, and sets lblHeader to
    /// "List"; for example, "Work Anniversary List" becomes "Work Anniversary " followed by a
    /// "List" heading. With no dataset or no matching row, the headings set in Page_Load stay
    /// unchanged.
    /// </summary>
    public void ChangeTitle()
    {
        DataSet ds1 = null;
        DataTable dt = null;

        HRUserSetup.WebSetUp ws = new HRUserSetup.WebSetUp();
        ds1 = ws.HomePageNewSetup();
        if (ds1 != null)
        {
            dt = ds1.Tables[0];
            DataView dv = dt.DefaultView;
            // Filtering DefaultView changes that table's shared view, and ToTable then copies only
            // the matching rows into a new table.
            dv.RowFilter = " TopicName = 'workanniversary' ";
            dt = dv.ToTable();

            if (dt.Rows.Count > 0)
            {
                lblTopHeader.Text = Convert.ToString(dt.Rows[0]["TopicTitle"]);
                lblTopHeader.Text = lblTopHeader.Text.Replace("List", "").Replace("list", "");
                lblHeader.Text = "List";
            }
        }
    }

}

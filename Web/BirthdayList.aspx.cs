/*
 * Renders the signed-in employee's birthday and anniversary reminders as HTML written into
 * Literal1. Page_PreInit applies the mobile theme. Page_Load sets up the type filter on the first
 * request and calls FillBirthDay on every request, and the filter's change handler calls it again.
 * FillBirthDay builds an SQL condition from the session's user types and the setup flags, fetches
 * reminder rows, keeps those whose mDay falls in a window of days around today, and writes them as
 * three cards: today, past and upcoming. ChangeTitle takes the headings from the home page setup.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Data.SqlClient;
using System.Web.UI.HtmlControls;
using System.Data;
using System.Text;
using SpineHREss;
using System.Net.Mail;
using System.Net.Mime;
using System.Security.Cryptography;
using System.Net.Security;
using Microsoft.VisualBasic;

public partial class BirthdayList : System.Web.UI.Page
{
    /// <summary>
    /// Loaded in FillBirthDay before any row is rendered; its HideDesignationBday and
    /// HideBranchBday values decide whether designation and branch appear for each row.
    /// </summary>
    HRUserSetup.WebSetUp objWebsetup = null;
    /// <summary>
    /// Folder passed to General.CheckFileExists, GetUserDataPath and GetImagePath when each
    /// employee photo or the default image is resolved.
    /// </summary>
    string EmpPhotoes_ImgPath = "/EmpPhotoes/";
    SpineHREss.HomePageComp objComp;

    /// <summary>
    /// sb1 collects the whole HTML result and ds1 holds the fetched reminder rows; FillBirthDay
    /// assigns both anew on each call, so no output carries over between calls.
    /// </summary>
    StringBuilder sb1;
    DataSet ds1;

    /// <summary>
    /// The data object is built from the session's provider on every request, and FillBirthDay also
    /// runs on postbacks, so the list is rebuilt with the current drpFilter selection. Any
    /// exception shows only its encoded message in Literal1.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        try
        {
            General.GetCurrentEmp();

            objComp = new SpineHREss.HomePageComp(Convert.ToString(Session["Provider"]));
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/homepage.aspx";

            // Heading, title and filter items are set only on the first request; the dropdown's
            // selection is read on every later one.
            if (!IsPostBack)
            {
                lblHeader.Text = "Birthday List";
                ChangeTitle();
                drpFilter.Items.Clear();
                drpFilter.Items.Add(new ListItem("Birthday", "B"));
                drpFilter.Items.Add(new ListItem("Anniversary", "A"));
                // All is inserted at index 0 with an empty value; FillBirthDay treats an empty
                // SelectedValue as no type filter, while B and A are matched against each row's
                // mType.
                drpFilter.Items.Insert(0, new ListItem("All", ""));



            }

            FillBirthDay(objComp);
        }
        catch (Exception ex)
        {
            Literal1.Text = "<h3 class=\"subHeader wish\"> " + HttpUtility.HtmlEncode(ex.Message) + " </h3>";
        }
    }

    /// <summary>
    /// ASP.NET only lets Page.Theme be set during PreInit or earlier, so this cannot move into
    /// Page_Load.
    /// </summary>
    protected void Page_PreInit(object sender, EventArgs e)
    {
        this.Page.Theme = General.MobileTheme;
    }

    /// <summary>
    /// Builds the whole reminder HTML in sb1 and writes it to Literal1. A null data set or an empty
    /// first table leaves the literal empty, and an error anywhere replaces the output with the
    /// encoded exception message.
    /// </summary>
    void FillBirthDay(SpineHREss.HomePageComp objComp)
    {
        try
        {
            DateTime startDate;
            DateTime endDate;

            DataView dv = new DataView();

            int beforeDays = 0, afterDays = 0;

            int _cmpDate1 = 0;
            int _cmpDate2 = 0;
            int _cmpDateToday = 0;

            bool fday = false, pday = false;
            sb1 = new StringBuilder();

            StringBuilder whereclauses = new StringBuilder();

            // The setup flags read here choose the scope filters, the on-boarding filter and the
            // size of the day window; the employee info gives the current user's own grade,
            // branch, department and ids to match against.
            HRUserSetup.PayslipUserSetUp objPayslipSetUp = new HRUserSetup.PayslipUserSetUp((Convert.ToString(Session["Provider"])));
            objPayslipSetUp.GetOtherWebUserSetup();

             SpineHREss.EmpInfo objemp = new SpineHREss.EmpInfo((Convert.ToString(Session["Provider"])));
            objemp.CallFill_EmpInfo(General.GetCurrentEmp());

            objWebsetup = new HRUserSetup.WebSetUp();
            objWebsetup.ReturnWebSetup();
            int UserTypeId = 0;
            bool isUserTypeToViewAll = true;
            List<int> usertypList = null;
            // Session UserType is a comma-separated list of numeric ids; an empty value leaves
            // isUserTypeToViewAll true.
            if (Convert.ToString(Session["UserType"]).Trim() != string.Empty)
            {
                string[] usertypelist = Convert.ToString(Session["UserType"]).Trim().Split(',');
                // A non-numeric entry makes int.Parse throw. The outer catch then shows its
                // message instead of the list.
                usertypList = usertypelist.Select(n => int.Parse(n)).ToList();
                if(usertypList!=null)
                {
                    // Find returns 0 when no id exceeds 1. Example: '1,3' gives 3, so the scope
                    // filters below are skipped; '0,1' gives 0, so they are applied.
                    UserTypeId = usertypList.Find(x => x > 1);

                    if (UserTypeId > 1)
                    {
                        isUserTypeToViewAll = false;
                    }
                }

                
            }

            // Each filter is added only when its setup flag is exactly 'Y' and the employee has a
            // value for it, limiting the list to people who share that value with the current
            // employee. Every fragment starts with ' and ', so any combination joins into one
            // condition.
            if (isUserTypeToViewAll)
            {
                if (Convert.ToString(objPayslipSetUp.BdaySlfGrade ?? "") == "Y" && Convert.ToString(objemp.Grade ?? "").Trim() != String.Empty)
                {
                    whereclauses.Append(" and empinfo.gr_code='");
                    // Single quotes are doubled so the text value stays inside the SQL string
                    // literal.
                    whereclauses.Append(Convert.ToString(objemp.Grade ?? "").Trim().Replace("'", "''"));
                    whereclauses.Append("'");
                }
                if (Convert.ToString(objPayslipSetUp.BdaySlfBranch ?? "") == "Y" && Convert.ToString(objemp.Branch ?? "").Trim() != String.Empty)
                {
                    whereclauses.Append(" and empinfo.br_code='");
                    whereclauses.Append(Convert.ToString(objemp.Branch ?? "").Trim().Replace("'", "''"));
                    whereclauses.Append("'");
                }
                if (Convert.ToString(objPayslipSetUp.BdaySlfDept ?? "") == "Y" && Convert.ToString(objemp.Dept ?? "").Trim() != String.Empty)
                {
                    whereclauses.Append(" and empinfo.dept='");
                    whereclauses.Append(Convert.ToString(objemp.Dept ?? "").Trim().Replace("'", "''"));
                    whereclauses.Append("'");
                }
                // Appending string.Empty turns a null id into an empty string, which
                // Conversion.Val reads as 0, so a missing id adds no filter; numeric ids are
                // appended unquoted.
                if (Convert.ToString(objPayslipSetUp.BdaySlfDivision ?? "") == "Y" && Conversion.Val(objemp.DivisionId + string.Empty) > 0)
                {
                    whereclauses.Append(" and empinfo.divisionid=");
                    whereclauses.Append(Conversion.Val(objemp.DivisionId + string.Empty));
                }
                if (Convert.ToString(objPayslipSetUp.BdaySlfUnit ?? "") == "Y" && Conversion.Val(objemp.UnitId + string.Empty) > 0)
                {
                    whereclauses.Append(" and empinfo.Unitid=");
                    whereclauses.Append(Conversion.Val(objemp.UnitId + string.Empty));
                }

                if (Convert.ToString(objPayslipSetUp.BdaySlfCategory ?? "") == "Y" && Conversion.Val(objemp.CategoryId + string.Empty) > 0)
                {
                    whereclauses.Append(" and empinfo.Categoryid=");
                    whereclauses.Append(Conversion.Val(objemp.CategoryId + string.Empty));
                }
                if (Convert.ToString(objPayslipSetUp.BdaySlfGroup ?? "") == "Y" && Conversion.Val(objemp.GroupId + string.Empty) > 0)
                {
                    whereclauses.Append(" and empinfo.Groupid=");
                    whereclauses.Append(Conversion.Val(objemp.GroupId + string.Empty));
                }
            }

            // This applies whatever the user type. When set, only rows with an approved or null
            // status, an agreed or null CheckAgree and webflag 1 are kept.
            if (Convert.ToString(objPayslipSetUp.DontShowOnBoardEmp ?? "") == "Y")
            {
                whereclauses.Append(" AND ((ApproveStatus = 'A' " +
                                   "OR ApproveStatus  is null) and " +
                       "(CheckAgree = 1 OR CheckAgree is Null) AND empinfo.webflag=1) ");
            }

            // The collected condition text is passed as is. A null data set or a first table with
            // no rows skips all rendering.
            ds1 = objComp.BirthDayReminders1(whereclauses.ToString());
            if (ds1 == null)
            {

            }
            else
            {
                if (ds1.Tables[0].Rows.Count == 0)
                {

                }
                else
                {


                    // The before-days setting is negated so both bounds can use AddDays. Example:
                    // before 3, after 7 and today 10 March give a window from 7 March to 17 March.
                    beforeDays = Convert.ToInt32(objPayslipSetUp.BirthdayRemBeforeDay) * -1;
                    afterDays = Convert.ToInt32(objPayslipSetUp.BirthdayRemAfterDay);
                    dv.Table = ds1.Tables[0];

                    startDate = DateTime.Today.Date.AddDays(beforeDays);
                    endDate = DateTime.Today.Date.AddDays(afterDays);

                    // Dates become month-day numbers made of the month digits followed by a
                    // two-digit day, so 7 March is 307 and 25 December is 1225. The year is
                    // dropped, and mDay is converted to Int32 and compared with these numbers, so
                    // it must use the same encoding.
                    _cmpDate1 = Convert.ToString(startDate.Day).Length == 1 ? (Convert.ToInt32(Convert.ToString(startDate.Month) + "0" + Convert.ToString(startDate.Day))) : (Convert.ToInt32(Convert.ToString(startDate.Month) + Convert.ToString(startDate.Day)));
                    _cmpDate2 = Convert.ToString(endDate.Day).Length == 1 ? (Convert.ToInt32(Convert.ToString(endDate.Month) + "0" + Convert.ToString(endDate.Day))) : (Convert.ToInt32(Convert.ToString(endDate.Month) + Convert.ToString(endDate.Day)));

                    _cmpDateToday = Convert.ToString(DateTime.Now.Day).Length == 1 ? (Convert.ToInt32(Convert.ToString(DateTime.Now.Month) + "0" + Convert.ToString(DateTime.Now.Day))) : (Convert.ToInt32(Convert.ToString(DateTime.Now.Month) + Convert.ToString(DateTime.Now.Day)));
                    // A start number above the end number means the window crosses New Year. From
                    // 28 December (1228) to 4 January (104), the filter keeps mDay of at least
                    // 1228 or at most 104.
                    if (_cmpDate1 > _cmpDate2)
                    {
                        dv.RowFilter = "Convert(mDay, 'System.Int32')>=" + _cmpDate1.ToString() + " or Convert(mDay, 'System.Int32')<=" + _cmpDate2.ToString();
                    }
                    else
                    {
                        dv.RowFilter = "Convert(mDay, 'System.Int32')>=" + _cmpDate1.ToString() + " And Convert(mDay, 'System.Int32')<=" + _cmpDate2.ToString();
                    }
                    dv.Sort = "mDay asc,emp_name asc";

                    // With nothing in the window, the jump skips all cards. At gtWithout dv.Count
                    // is still 0, so no markup is written, and no dashBoxContent div was opened.
                    if (dv.Count == 0)
                    {
                        goto gtWithout;

                    }

                    // This outer div is closed at gtWithout after the last section, once the
                    // filter has been cleared.
                    sb1.Append("<div class='dashBoxContent'>");

                    #region Display Today's Data

                    // All three sections reuse the same view and replace its filter; Today keeps
                    // only mDay equal to today's number.
                    dv.RowFilter = "";
                    dv.RowFilter = "Convert(mDay, 'System.Int32') =" + _cmpDateToday.ToString();
                    dv.Sort = "mDay asc,emp_name asc";

                    // Counts only rows of the selected type; with All selected, the header uses
                    // dv.Count instead. Field<string> is read on mType, so that column must hold
                    // text.
                    int todayCount = dv.ToTable().AsEnumerable().Where(p => p.Field<String>("mType") == Convert.ToString(drpFilter.SelectedValue)).Count();

                    // The card and its header are opened only when the section has rows. With a
                    // type selected, the header can therefore show 0 while every row below is
                    // skipped.
                    if (Conversion.Val(dv.Count) > 0)
                    {
                        sb1.Append("<div class='dashBox card'>");

                        sb1.Append("<h6 class='card-header Cardhead'>");
                        sb1.Append("Today (");
                        if(drpFilter.SelectedValue == "")
                        {
                            sb1.Append(dv.Count);
                        }
                        else
                        {
                            sb1.Append(todayCount);
                        }
                        
                        sb1.Append(")");
                        sb1.Append("</h6>");
                    }
                    // fday tells the shared block at JumpL0 to return to gtL0 for the Past
                    // section, so the three sections render in the order Today, Past, Upcoming.
                    fday = true;
                    goto JumpL0;
                gtL0:

                    #endregion

                    #region Display Past

                    dv.RowFilter = "";
                    // Past runs from the window start up to, but not including, today. If the
                    // start lies in the previous year, for example today 2 January (102) and start
                    // 1228, the filter keeps mDay of at least 1228 or below 102.
                    if (_cmpDate1 > _cmpDateToday)
                    {
                        dv.RowFilter = "Convert(mDay, 'System.Int32')>=" + _cmpDate1.ToString() + " or Convert(mDay, 'System.Int32')<" + _cmpDateToday.ToString();
                    }
                    else
                    {
                        dv.RowFilter = "Convert(mDay, 'System.Int32')>=" + _cmpDate1.ToString() + " And Convert(mDay, 'System.Int32')<" + _cmpDateToday.ToString();
                    }
                    dv.Sort = "mDay asc,emp_name asc";

                    int pastCount = dv.ToTable().AsEnumerable().Where(p => p.Field<String>("mType") == Convert.ToString(drpFilter.SelectedValue)).Count();

                    if (Conversion.Val(dv.Count) > 0)
                    {
                        sb1.Append("<div class='dashBox card'>");

                        sb1.Append("<h6 class='card-header Cardhead'>");
                        sb1.Append("Past (");
                        if (drpFilter.SelectedValue == "")
                        {
                            sb1.Append(dv.Count);
                        }
                        else
                        {
                            sb1.Append(pastCount);
                        }

                        sb1.Append(")");
                        sb1.Append("</h6>");
                    }
                    // pday sends control back to gtL1 after rendering, so the Upcoming section
                    // follows; fday was already cleared.
                    pday = true;
                    goto JumpL0;
                gtL1:

                    #endregion

                    #region Display Upcoming

                    dv.RowFilter = "";
                    // Upcoming runs from after today through the window end. If the end lies in
                    // the next year, for example today 1230 and end 105, the filter keeps mDay
                    // above 1230 or at most 105.
                    if (_cmpDateToday > _cmpDate2)
                    {
                        dv.RowFilter = "Convert(mDay, 'System.Int32')>" + _cmpDateToday.ToString() + " or Convert(mDay, 'System.Int32')<=" + _cmpDate2.ToString();
                    }
                    else
                    {
                        dv.RowFilter = "Convert(mDay, 'System.Int32')>" + _cmpDateToday.ToString() + " And Convert(mDay, 'System.Int32')<=" + _cmpDate2.ToString();
                    }
                    dv.Sort = "mDay asc,emp_name asc";

                    int upcomingCount = dv.ToTable().AsEnumerable().Where(p => p.Field<String>("mType") == Convert.ToString(drpFilter.SelectedValue)).Count();

                    if (Conversion.Val(dv.Count) > 0)
                    {
                        sb1.Append("<div class='dashBox card'>");

                        sb1.Append("<h6 class='card-header Cardhead'>");
                        sb1.Append("Up Coming (");
                        if (drpFilter.SelectedValue == "")
                        {
                            sb1.Append(dv.Count);
                        }
                        else
                        {
                            sb1.Append(upcomingCount);
                        }

                        sb1.Append(")");
                        sb1.Append("</h6>");
                    }
                    #endregion

                // Shared rendering block: Upcoming reaches it by falling through, and the other
                // two by goto. It writes the card body for whatever filter dv has at that moment.
                JumpL0:

                    sb1.Append("<div class='card-body'>");

                    for (int i = 0; i < dv.Count; i++)
                    {
                        // With a type selected, rows of the other type are skipped; rows arrive
                        // ordered by mDay, then emp_name.
                        if (drpFilter.SelectedValue != "")
                        {
                            if (Convert.ToString(string.Concat(dv[i]["mType"])) != drpFilter.SelectedValue)
                            {
                                continue;
                            }
                        }

                        sb1.Append("<div class='boxContent'>");
                        sb1.Append("<div class='rowContentEmp'>");

                        sb1.Append("<div class='leftSection'>");
                        sb1.Append("<div class='empPhoto'>");
                        sb1.Append("<img alt='Profile Pic' src='");

                        // The stored photo name is used only when it is non-blank and the file
                        // exists under the photo folder; otherwise the shared default image is
                        // shown.
                        if ((Convert.ToString(string.Concat(dv[i]["photo"])).Trim() != "") && (General.CheckFileExists(General.GetUserDataPath(EmpPhotoes_ImgPath, Convert.ToString(string.Concat(dv[i]["photo"])).Trim()))))
                        {
                            sb1.Append(HttpUtility.HtmlEncode(General.GetImagePath(EmpPhotoes_ImgPath, Convert.ToString(string.Concat(dv[i]["photo"])).Trim(), "")));
                        }
                        else
                        {
                            sb1.Append(HttpUtility.HtmlEncode(General.GetImagePath(EmpPhotoes_ImgPath, "EmpPhoto.jpg", "")));
                        }

                        sb1.Append("'>");
                        sb1.Append("</div>");
                        sb1.Append("</div>");

                        sb1.Append("<div class='rightProfileContent'>");


                        sb1.Append("<div class='rightContentRow'>");
                        sb1.Append("<div class='empName'>");
                        // The name is set to proper case with the Visual Basic StrConv, so 'JOHN
                        // SMITH' becomes 'John Smith', and is then encoded.
                        sb1.Append(HttpUtility.HtmlEncode(Strings.StrConv(Convert.ToString(dv[i]["emp_name"]), VbStrConv.ProperCase).ToString()));
                        sb1.Append("</div>");
                        sb1.Append("<div class='empCode'> - ");
                        sb1.Append(HttpUtility.HtmlEncode(Convert.ToString(string.Concat(dv[i]["emp_t_code"]))));
                        sb1.Append("</div>");
                        sb1.Append("</div>");
                        sb1.Append("<div class='rightContentRow'>");
                        if (objWebsetup.HideDesignationBday != "Y")
                        {
                            sb1.Append("<div class='namePatch'>");
                            sb1.Append(HttpUtility.HtmlEncode(Convert.ToString(string.Concat(dv[i]["DesigName"]))));
                            sb1.Append("</div>");
                        }

                        // The separator after the designation appears only when the designation is
                        // shown and both it and the department are non-blank, so no leading or
                        // doubled pipe is written.
                        if ((Convert.ToString(string.Concat(dv[i]["DesigName"])).Trim() != "") && (Convert.ToString(string.Concat(dv[i]["dept"])).Trim() != "") && (objWebsetup.HideDesignationBday != "Y"))
                        {
                            sb1.Append("<div class='pipe'>&nbsp;</div>");
                        }

                        sb1.Append("<div class='codePatch'>");
                        sb1.Append(HttpUtility.HtmlEncode(Convert.ToString(string.Concat(dv[i]["dept"]))));
                        sb1.Append("</div>");

                        // Its separator depends only on the department being non-blank, because
                        // the department cell is always written.
                        if (objWebsetup.HideBranchBday != "Y")
                        {
                            if (Convert.ToString(string.Concat(dv[i]["dept"])).Trim() != "")
                                sb1.Append("<div class='pipe'>&nbsp;</div>");

                            sb1.Append("<div class='codePatch'>");
                            sb1.Append(HttpUtility.HtmlEncode(Convert.ToString(string.Concat(dv[i]["br_code"]))));
                            sb1.Append("</div>");
                        }

                        sb1.Append("</div>");
                        sb1.Append("<div class='rightContentRow'>");
                        sb1.Append("<div class='date'>");
                        // Any mType other than 'B' is labelled Anniversary.
                        if(dv[i]["mType"].ToString() == "B")
                        {
                            sb1.Append("Birthday");
                        }
                        else
                        {
                            sb1.Append("Anniversary");
                        }
                        // Only the month and day of RemDate are compared, so its year does not
                        // matter. Today's rows get no date suffix because they sit in the Today
                        // card.
                        if (Convert.ToDateTime(dv[i]["RemDate"]).Month == DateTime.Now.Month && Convert.ToDateTime(dv[i]["RemDate"]).Day == DateTime.Now.Day)
                        {

                        }
                        else if (Convert.ToDateTime(dv[i]["RemDate"]).Month == DateTime.Now.AddDays(-1).Month && (Convert.ToDateTime(dv[i]["RemDate"]).Day == DateTime.Now.AddDays(-1).Day))
                        {
                            sb1.Append(" : Yesterday");
                        }
                        else
                        {
                            // Other dates show an abbreviated month name from the current culture
                            // and an unpadded day, for example ' : Mar-7'.
                            sb1.Append(" : ");
                            sb1.Append(DateAndTime.MonthName(Convert.ToDateTime(dv[i]["RemDate"]).Month, true));
                            sb1.Append("-");
                            sb1.Append(Convert.ToDateTime(dv[i]["RemDate"]).Day.ToString());
                        }
                        sb1.Append("</div>");
                        sb1.Append("</div>");

                        sb1.Append("</div>");

                        sb1.Append("</div>");


                        sb1.Append("</div>");
                    }

                    // Closes the card opened with the header; the next append closes card-body,
                    // which is opened even for a section with no rows.
                    if (Conversion.Val(dv.Count) > 0)
                    {
                        sb1.Append("</div>");
                    }
                    sb1.Append("</div>");
                    // After Today, fday is still set and control returns to gtL0. After Past, only
                    // pday is set and control returns to gtL1. After Upcoming, both are false and
                    // control goes on to close the outer div.
                    if (fday)
                    {
                        fday = false;
                        goto gtL0;
                    }
                    else if (pday)
                    {
                        pday = false;
                        goto gtL1;
                    }

                    // Clearing the filter makes dv.Count the row count of the whole table, which
                    // is above 0 here, so gtWithout writes the closing tag of dashBoxContent.
                    dv.RowFilter = "";

                gtWithout:
                    if (dv.Count == 0)
                    {
                        sb1.Append("");
                    }
                    else
                    {
                        sb1.Append("</div>");
                    }



                }
            }

            Literal1.Text = sb1.ToString();
            // PassThrough writes the text unchanged, which is why each data value above goes
            // through HtmlEncode.
            Literal1.Mode = LiteralMode.PassThrough;
        }
        catch (Exception ex)
        {
            Literal1.Text = "<h3 class=\"subHeader wish\"> " + HttpUtility.HtmlEncode(ex.Message) + " </h3>";
        }
    }

    /// <summary>
    /// Page_Load has already called FillBirthDay on this postback. This call rebuilds the output
    /// and overwrites Literal1.Text, so the last call decides what renders.
    /// </summary>
    protected void drpFilter_SelectedIndexChanged(object sender, EventArgs e)
    {
        objComp = new SpineHREss.HomePageComp(Convert.ToString(Session["Provider"]));
        FillBirthDay(objComp);
    }

    #region Function

    /// <summary>
    /// Reads the home page setup table. When a row has TopicName 'birthdaylist', its TopicTitle
    /// becomes the top heading; otherwise the headings set in Page_Load stay.
    /// </summary>
    public void ChangeTitle()
    {
        DataSet ds = null;
        DataTable dt = null;



        HRUserSetup.WebSetUp objwebsetup = new HRUserSetup.WebSetUp();
        ds = objwebsetup.HomePageNewSetup();

        if (ds != null)
        {
            dt = ds.Tables[0];
            DataView dv = dt.DefaultView;
            dv.RowFilter = " TopicName = 'birthdaylist' ";
            dt = dv.ToTable();

            if (dt.Rows.Count > 0)
            {
                lblTopHeader.Text = Convert.ToString(dt.Rows[0]["TopicTitle"]);
                // Removing 'List' and 'list' from the title and putting 'List' in lblHeader splits
                // the configured title across the two labels, so 'Birthday List' becomes 'Birthday
                // ' and 'List'.
                lblTopHeader.Text = lblTopHeader.Text.Replace("List", "").Replace("list", "");
                lblHeader.Text = "List";
            }

        }
    }

    #endregion

}

/*
 * Builds HTML fragments for a home-page dashboard: work anniversary cards, open vacancies grouped
 * by location, and the meal menu for a chosen day. Each method loads a DataSet through a data
 * component (HomePageComp or SpineRecruitment.VacancyMaster), narrows the rows with
 * DataView.RowFilter expressions, and appends markup to a StringBuilder, passing data values
 * through HttpUtility.HtmlEncode. The anniversary methods compare an mDay column, converted to an
 * integer, against month-day keys built as the month followed by a two-digit day, so March 7
 * becomes 307. htmlBuilder and objComp are assigned here but not declared, so they are members
 * shared across the class; EmployeeAnniversaryList_Old and MealOftheDay replace both at the start
 * of each call. FillVacancies and MealOftheDay are session-enabled web methods, and the
 * anniversary methods also read the session or a caller's view.
 */
using System;
using SpineCommon;
using System.Data;
using System.Web;
using System.Web.Configuration;
using System.Web.Services;
using System.Collections.Generic;
using System.Data.SqlClient;
using SpineHREss;
using System.Web.Script.Serialization;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Text;
using System.Linq;
using Microsoft.VisualBasic;

public partial class SpnStarService : System.Web.Services.WebService
{
    /// <summary>
    /// Returns the Work Anniversary card, showing at most maxRows entries split between today, the
    /// past part of the reminder window and the upcoming part. It narrows the query by the current
    /// employee's own attributes when the settings ask for it and the user type allows it, then
    /// filters by configured anniversary years and by the date window, and finally shares out the
    /// rows among the sections. If the query's first table is empty it returns an empty string; if
    /// ds is null or no row falls in the window, it returns a card saying there is no anniversary
    /// today.
    /// </summary>
    public string EmployeeAnniversaryList_Old()
    {
        DataSet ds = null;
        DateTime startDate;
        DateTime endDate;
        DataView dvAnniversary = new DataView();
        int beforeDays = 0;
        int afterDays = 0;
        // Caps the total number of rendered rows across all three sections; the slot sharing and
        // the shownCount counting below both measure against it.
        int maxRows = 5;//showing AW

        // Month-day keys: startKey and endKey bound the reminder window and todayKey marks the
        // current day, all in the month-then-two-digit-day form.
        int startKey = 0;
        int endKey = 0;
        int todayKey = 0;
        // Reused for each section: it starts at maxRows minus that section's limit and counts up
        // to maxRows, so exactly the limit number of rows is drawn.
        int shownCount = 0;
        bool showViewAll = false;
        bool headerAdded = false;
        StringBuilder sbFilter = new StringBuilder();
        // A fresh builder per call matters because the empty check at the end decides on the
        // fallback card from this builder's contents alone.
        htmlBuilder = new StringBuilder();

        // The provider name stored in the session selects the data source; userSetup supplies the
        // BdaySlf* flags, the reminder day counts and WorkAnvYears used below.
        HRUserSetup.PayslipUserSetUp userSetup = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
        userSetup.GetOtherWebUserSetup();
        HRUserSetup.WebSetUp webSetup = new HRUserSetup.WebSetUp(Convert.ToString(Session["Provider"]));
        webSetup.ReturnWebSetup();
        // Loads the signed-in employee, whose grade, branch, department and ids become the filter
        // values.
        EmpInfo empInfo = new EmpInfo(Convert.ToString(Session["Provider"]));
        empInfo.CallFill_EmpInfo(General.GetCurrentEmp());
        int userTypeId = 0;
        bool applyFilter = true;
        List<int> lst = null;
        // Session UserType is a comma-separated list of integers; int.Parse throws a
        // FormatException on any entry that is blank or not numeric, for example "1,,2".
        if (Convert.ToString(Session["UserType"] + "").Trim() != string.Empty)
        {
            string strUserType = Convert.ToString(Session["UserType"] + "").Trim();
            lst = strUserType.Split(',').Select(n => int.Parse(n)).ToList();
            if (lst != null)
            {
                // Find returns the first type above 1, or 0 when there is none, so "1" keeps the
                // filter on while "1,3" yields 3 and turns it off, letting that user see every
                // employee's anniversary.
                userTypeId = lst.Find(x => x > 1);
                if (userTypeId > 1)
                {
                    applyFilter = false;
                }
            }
        }
        // Each flag set to "Y" appends one " and ..." clause, but only when the employee has a
        // value for it; the combined text goes unchanged to EmpAnniversaryDayReminders.
        if (applyFilter == true)
        {
            if (Convert.ToString(userSetup.BdaySlfGrade ?? "") == "Y")
            {
                if (Convert.ToString(empInfo.Grade ?? "").Trim() != string.Empty)
                {
                    // Single quotes in the text value are doubled so it stays inside the quoted
                    // literal, for example O'Neil becomes 'O''Neil'.
                    sbFilter.Append(" and empinfo.gr_code='");
                    sbFilter.Append(Convert.ToString(empInfo.Grade ?? "").Trim().Replace("'", "''"));
                    sbFilter.Append("'");
                }
            }
            if (Convert.ToString(userSetup.BdaySlfBranch ?? "") == "Y")
            {
                if (Convert.ToString(empInfo.Branch ?? "").Trim() != string.Empty)
                {
                    sbFilter.Append(" and empinfo.br_code='");
                    sbFilter.Append(Convert.ToString(empInfo.Branch ?? "").Trim().Replace("'", "''"));
                    sbFilter.Append("'");
                }
            }
            if (Convert.ToString(userSetup.BdaySlfDept ?? "") == "Y")
            {
                if (Convert.ToString(empInfo.Dept ?? "").Trim() != string.Empty)
                {
                    sbFilter.Append(" and empinfo.dept='");
                    sbFilter.Append(Convert.ToString(empInfo.Dept ?? "").Trim().Replace("'", "''"));
                    sbFilter.Append("'");
                }
            }

            if (Convert.ToString(userSetup.BdaySlfDivision ?? "") == "Y")
            {
                // Conversion.Val reads the leading number of the text and gives 0 for empty or
                // non-numeric text, so an unset id adds no clause.
                if (Conversion.Val(empInfo.DivisionId + "") > 0)
                {
                    sbFilter.Append(" and empinfo.divisionid=");
                    sbFilter.Append(Conversion.Val(empInfo.DivisionId + ""));
                }
            }
            if (Convert.ToString(userSetup.BdaySlfUnit ?? "") == "Y")
            {
                if (Conversion.Val(empInfo.UnitId + "") > 0)
                {
                    sbFilter.Append(" and empinfo.Unitid=");
                    sbFilter.Append(Conversion.Val(empInfo.UnitId + ""));
                }
            }
            if (Convert.ToString(userSetup.BdaySlfCategory ?? "") == "Y")
            {
                if (Conversion.Val(empInfo.CategoryId + "") > 0)
                {
                    sbFilter.Append(" and empinfo.Categoryid=");
                    sbFilter.Append(Conversion.Val(empInfo.CategoryId + ""));
                }
            }
            if (Convert.ToString(userSetup.BdaySlfGroup ?? "") == "Y")
            {
                if (Conversion.Val(empInfo.GroupId + "") > 0)
                {
                    sbFilter.Append(" and empinfo.Groupid=");
                    sbFilter.Append(Conversion.Val(empInfo.GroupId + ""));
                }
            }
        }
        objComp = new HomePageComp();

        // Rows are expected to carry mDay, NoOfYear, RemDate, photo, emp_name, emp_t_code,
        // DesigName and dept, all read below.
        ds = objComp.EmpAnniversaryDayReminders(sbFilter.ToString());

        if (ds != null)
        {

            // An empty first table ends the call with an empty string, unlike the later no-match
            // case, which still produces the fallback card.
            if (ds.Tables[0].Rows.Count == 0)
            {
                return "";
            }
            // The before-days value is negated so that AddDays moves back in time; with a setting
            // of 3, beforeDays becomes -3. Both bounds come from the birthday reminder settings.
            beforeDays = Convert.ToInt32(userSetup.BirthdayRemBeforeDay * -1);
            afterDays = Convert.ToInt32(userSetup.BirthdayRemAfterDay);

            DataTable dt;
            DataView dv1;
            string rowFilter;
            string strAnvYears;
            dt = ds.Tables[0];
            dv1 = new DataView(dt);
            rowFilter = "";
            // WorkAnvYears is a comma-separated list; empty entries are dropped, so "1,,5,"
            // becomes "NoOfYear in (1,5)". An empty setting leaves the filter blank and every row
            // passes.
            strAnvYears = Convert.ToString(userSetup.WorkAnvYears ?? "");
            if (strAnvYears != "")
            {
                string years = strAnvYears;
                strAnvYears = string.Join(",", years.Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries));
                rowFilter = rowFilter + " NoOfYear in (" + strAnvYears + ")";
            }
            dv1.RowFilter = rowFilter;
            // ToTable copies only the rows that passed the years filter, so each later RowFilter
            // assignment on dvAnniversary replaces the date condition without losing the years
            // condition.
            dvAnniversary.Table = dv1.ToTable();

            startDate = DateTime.Today.Date.AddDays(beforeDays);
            endDate = DateTime.Today.Date.AddDays(afterDays);

            // The day is zero-padded before being joined to the month, so January 5 gives 105 and
            // December 31 gives 1231; within one year, key order matches calendar order.
            startKey = Convert.ToString(startDate.Day).Length == 1 ? Convert.ToInt32(Convert.ToString(startDate.Month) + "0" + Convert.ToString(startDate.Day)) : Convert.ToInt32(Convert.ToString(startDate.Month) + Convert.ToString(startDate.Day));
            endKey = Convert.ToString(endDate.Day).Length == 1 ? Convert.ToInt32(Convert.ToString(endDate.Month) + "0" + Convert.ToString(endDate.Day)) : Convert.ToInt32(Convert.ToString(endDate.Month) + Convert.ToString(endDate.Day));

            // todayKey is built from DateTime.Now while the bounds use DateTime.Today; both give
            // the same calendar day.
            todayKey = Convert.ToString(DateTime.Now.Day).Length == 1 ? Convert.ToInt32(Convert.ToString(DateTime.Now.Month) + "0" + Convert.ToString(DateTime.Now.Day)) : Convert.ToInt32(Convert.ToString(DateTime.Now.Month) + Convert.ToString(DateTime.Now.Day));

            // A window that crosses the year end has startKey above endKey and needs OR; for
            // example, on December 30 with 3 days before and 5 after, startKey is 1227 and endKey
            // is 104, so rows match at or above 1227 or at or below 104.
            if (startKey > endKey)
            {
                dvAnniversary.RowFilter = "Convert(mDay, 'System.Int32')>=" + startKey.ToString() + " or Convert(mDay, 'System.Int32')<=" + endKey.ToString();
            }
            else
            {
                dvAnniversary.RowFilter = "Convert(mDay, 'System.Int32')>=" + startKey.ToString() + " And Convert(mDay, 'System.Int32')<=" + endKey.ToString();
            }
            dvAnniversary.Sort = "mDay asc,emp_name asc";

            // When no row is in the window, nothing is appended and the fallback card below is
            // used.
            if (dvAnniversary.Count > 0)
            {
                int todayCount = 0;
                int pastCount = 0;
                int upcomingCount = 0;
                // Default slots per section are 4 for today, 3 for past and 3 for upcoming, and
                // each is cut down to the number of rows that section actually has.
                int todayLimit = 4;
                int pastLimit = 3;
                int upcomingLimit = 3;
                int remaining = maxRows;
                string largestSection = "";

                // Counts today's rows; the same filter is applied again when the section is drawn.
                dvAnniversary.RowFilter = "";
                dvAnniversary.RowFilter = "Convert(mDay, 'System.Int32') =" + todayKey.ToString();
                todayCount = dvAnniversary.Count;

                if (dvAnniversary.Count < todayLimit)
                {
                    todayLimit = dvAnniversary.Count;
                }
                dvAnniversary.RowFilter = "";


                // Past runs from startKey up to but not including today, wrapping with OR when the
                // window began in the previous year; on January 2 with startKey 1230, rows match
                // at or above 1230 or below 102.
                if (startKey > todayKey)
                {
                    dvAnniversary.RowFilter = "Convert(mDay, 'System.Int32')>=" + startKey.ToString() + " or Convert(mDay, 'System.Int32')<" + todayKey.ToString();
                }
                else
                {
                    dvAnniversary.RowFilter = "Convert(mDay, 'System.Int32')>=" + startKey.ToString() + " And Convert(mDay, 'System.Int32')<" + todayKey.ToString() + "";
                }
                dvAnniversary.Sort = "mDay asc,emp_name asc";
                pastCount = dvAnniversary.Count;

                if (dvAnniversary.Count < pastLimit)
                {
                    pastLimit = dvAnniversary.Count;
                }

                dvAnniversary.RowFilter = "";
                // Upcoming runs from after today up to endKey, wrapping with OR when endKey falls
                // in the next year.
                if (todayKey > endKey)
                {
                    dvAnniversary.RowFilter = "Convert(mDay, 'System.Int32')>" + todayKey.ToString() + " or Convert(mDay, 'System.Int32')<=" + endKey.ToString();
                }
                else
                {
                    dvAnniversary.RowFilter = "Convert(mDay, 'System.Int32')>" + todayKey.ToString() + " And Convert(mDay, 'System.Int32')<=" + endKey.ToString();
                }
                dvAnniversary.Sort = "mDay asc,emp_name asc";
                upcomingCount = dvAnniversary.Count;

                if (dvAnniversary.Count < upcomingLimit)
                {
                    upcomingLimit = dvAnniversary.Count;
                }
                // The View All link appears only when the window holds more than maxRows matching
                // rows in total.
                if (todayCount + pastCount + upcomingCount > maxRows)
                {
                    showViewAll = true;
                }

                // When the capped limits do not add up to maxRows, the section with the most rows
                // gets what the other two leave over, floored at 0. Ties fall through to past or
                // upcoming. For example, counts of 0 today, 6 past and 1 upcoming give limits 0, 3
                // and 1; past is largest, remaining is 5 - 0 - 1 = 4, and the limits become 0, 4
                // and 1.
                if (todayLimit + pastLimit + upcomingLimit != maxRows)
                {
                    largestSection = todayCount > pastCount ? (todayCount > upcomingCount ? "T" : "U") : (pastCount > upcomingCount ? "P" : "U");

                    if (largestSection != "T")
                    {
                        remaining = remaining - todayLimit;
                    }
                    if (largestSection != "P")
                    {
                        remaining = remaining - pastLimit;
                    }
                    if (largestSection != "U")
                    {
                        remaining = remaining - upcomingLimit;
                    }

                    // The new limit can exceed the section's row count; drawing still stops at the
                    // view's Count.
                    remaining = Math.Max(remaining, 0);
                    if (largestSection == "T")
                    {
                        todayLimit = remaining;
                    }
                    else if (largestSection == "P")
                    {
                        pastLimit = remaining;
                    }
                    else if (largestSection == "U")
                    {
                        upcomingLimit = remaining;
                    }
                    // Past and upcoming are clipped in that order so the three limits add up to at
                    // most maxRows.
                    pastLimit = Math.Min(pastLimit, maxRows - todayLimit);
                    upcomingLimit = Math.Min(upcomingLimit, maxRows - todayLimit - pastLimit);
                }

                // Draws the sections in the order today, past, upcoming, reapplying the same
                // filters and sort used for counting, so the rows drawn are the first rows of each
                // counted set.
                for (int section = 0; section < 3; section++)
                {
                    dvAnniversary.RowFilter = "";
                    if (section == 0)
                    {
                        dvAnniversary.RowFilter = "Convert(mDay, 'System.Int32') =" + todayKey.ToString();
                        dvAnniversary.Sort = "mDay asc,emp_name asc";
                        // For example, a limit of 3 starts shownCount at 2, so three rows are
                        // drawn before it reaches 5.
                        shownCount = maxRows - todayLimit;
                    }
                    else if (section == 1)
                    {
                        if (startKey > todayKey)
                        {
                            dvAnniversary.RowFilter = "Convert(mDay, 'System.Int32')>=" + startKey.ToString() + " or Convert(mDay, 'System.Int32')<" + todayKey.ToString();
                        }
                        else
                        {
                            dvAnniversary.RowFilter = "Convert(mDay, 'System.Int32')>=" + startKey.ToString() + " And Convert(mDay, 'System.Int32')<" + todayKey.ToString();
                        }
                        dvAnniversary.Sort = "mDay asc,emp_name asc";
                        shownCount = maxRows - pastLimit;
                    }
                    else
                    {
                        if (todayKey > endKey)
                        {
                            dvAnniversary.RowFilter = "Convert(mDay, 'System.Int32')>" + todayKey.ToString() + " or Convert(mDay, 'System.Int32')<=" + endKey.ToString();
                        }
                        else
                        {
                            dvAnniversary.RowFilter = "Convert(mDay, 'System.Int32')>" + todayKey.ToString() + " And Convert(mDay, 'System.Int32')<=" + endKey.ToString();
                        }
                        dvAnniversary.Sort = "mDay asc,emp_name asc";
                        shownCount = maxRows - upcomingLimit;
                    }

                    // This runs on the first pass, so once the method gets here the header is
                    // always written and the fallback below does not apply.
                    if (!headerAdded)
                    {
                        headerAdded = true;
                        htmlBuilder.Append(" <div class='card-header'> ");
                        htmlBuilder.Append(" <h5 class='Cardhead'> ");
                        htmlBuilder.Append("Work Anniversary");
                        if (showViewAll == true)
                        {
                            htmlBuilder.Append("<a href='WorkAnniversaryList.aspx'>");
                            htmlBuilder.Append("<small>View All</small> </a>");
                        }
                        htmlBuilder.Append(" </h5> ");
                        htmlBuilder.Append(" </div> ");
                    }
                    // A section with a limit of zero starts at or above
                    // maxRows and adds no rows.
                    if (shownCount < maxRows)
                    {
                        for (int i = 0; i < dvAnniversary.Count; i++)
                        {
                            htmlBuilder.Append("<div class='boxContent'>");

                            htmlBuilder.Append("<div class='rowContentEmp'>");

                            htmlBuilder.Append("<div class='leftSection'>");
                            htmlBuilder.Append("<div class='empPhoto'>");
                            htmlBuilder.Append("<img alt='Profile Pic' src='");
                            // The stored photo is used only when its file name is non-empty and
                            // the file exists under the user data path; otherwise the default
                            // EmpPhoto.jpg is shown.
                            if (Convert.ToString(dvAnniversary[i]["photo"] + "").Trim() != "" && General.CheckFileExists(General.GetUserDataPath(Spn_Emphoto, Convert.ToString(dvAnniversary[i]["photo"] + "").Trim())) == true)
                            {
                                htmlBuilder.Append(HttpUtility.HtmlEncode(General.GetImagePath(Spn_Emphoto, Convert.ToString(dvAnniversary[i]["photo"] + "").Trim(), "")));
                            }
                            else
                            {
                                htmlBuilder.Append(General.GetImagePath(Spn_Emphoto, "EmpPhoto.jpg", ""));
                            }
                            htmlBuilder.Append("' /> </div></div> <div class='rightProfileContent'>");


                            htmlBuilder.Append("<div class='rightContentRow' ><div class='empName'>");
                            // StrConv puts the name in proper case before encoding, so "JOHN
                            // SMITH" is shown as "John Smith".
                            htmlBuilder.Append(HttpUtility.HtmlEncode(Strings.StrConv(Convert.ToString(dvAnniversary[i]["emp_name"]), VbStrConv.ProperCase, 0)));
                            htmlBuilder.Append(" - ");
                            htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(dvAnniversary[i]["emp_t_code"] + "")));
                            htmlBuilder.Append("</div></div>");

                            htmlBuilder.Append("<div class='rightContentRow'>");
                            htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(dvAnniversary[i]["DesigName"] + "")));
                            // The separator goes in only when both designation and department are
                            // non-empty, so a single value appears without a dangling bar.
                            if (Convert.ToString(dvAnniversary[i]["DesigName"] + "").Trim() != "" && Convert.ToString(dvAnniversary[i]["dept"] + "").Trim() != "")
                            {
                                htmlBuilder.Append(" | ");
                            }
                            htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(dvAnniversary[i]["dept"] + "")));
                            htmlBuilder.Append("</div>");

                            htmlBuilder.Append("<div class='rightContentRow'>");
                            htmlBuilder.Append("Completed Years : ");
                            htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(dvAnniversary[i]["NoOfYear"] + "")));
                            htmlBuilder.Append(" Years </div>");

                            htmlBuilder.Append(" <div class='rightContentRow'> ");
                            // RemDate is compared by month and day only, so its year has no
                            // effect: a match with today reads "Today", a match with yesterday
                            // reads "Yesterday", and anything else reads as an abbreviated month
                            // name and day such as "Mar-7".
                            if (Convert.ToDateTime(dvAnniversary[i]["RemDate"]).Month == DateTime.Now.Month && Convert.ToDateTime(dvAnniversary[i]["RemDate"]).Day == DateTime.Now.Day)
                            {
                                htmlBuilder.Append("Today");
                            }
                            else if (Convert.ToDateTime(dvAnniversary[i]["RemDate"]).Month == DateTime.Now.AddDays(-1).Month && Convert.ToDateTime(dvAnniversary[i]["RemDate"]).Day == DateTime.Now.AddDays(-1).Day)
                            {
                                htmlBuilder.Append("Yesterday");
                            }
                            else
                            {
                                htmlBuilder.Append(DateAndTime.MonthName(Convert.ToDateTime(dvAnniversary[i]["RemDate"]).Month, true));
                                htmlBuilder.Append("-");
                                htmlBuilder.Append(Convert.ToDateTime(dvAnniversary[i]["RemDate"]).Day.ToString());
                            }
                            htmlBuilder.Append(" </div> ");
                            htmlBuilder.Append(" </div></div></div>");
                            // Reaching maxRows ends the current section; the next section then
                            // restarts shownCount from its own offset.
                            shownCount = shownCount + 1;
                            if (shownCount >= maxRows)
                            {
                                break;
                            }
                        }
                    }
                }
            }
        }
        // Reached when ds was null or nothing fell inside the reminder window, and gives the card
        // a header plus a no-anniversary message.
        if (htmlBuilder.ToString() == "")
        {
            htmlBuilder.Append("");
            htmlBuilder.Append(" <div class='card-header'> ");
            htmlBuilder.Append(" <h5 class='Cardhead'> <i class='event'></i>");
            htmlBuilder.Append("Work Anniversary");
            if (showViewAll == true)
            {
                htmlBuilder.Append("<a href=#");
                htmlBuilder.Append("<small>View All</small> </a>");
            }
            htmlBuilder.Append(" </h5> ");
            htmlBuilder.Append(" </div> ");
            htmlBuilder.Append(" <div class='card-body' id='d14'> ");
            htmlBuilder.Append(" No Work Anniversary Today. ");
            htmlBuilder.Append("</div> ");
        }
        return htmlBuilder.ToString();
    }

    /// <summary>
    /// Lists today's anniversaries, drawing at most MaxWARowAllow rows from the caller's view.
    /// Setting dv.RowFilter replaces any filter the caller had and stays in place on that view
    /// after the call. strAnvYears limits the years in the same way as the WorkAnvYears setting
    /// does in EmployeeAnniversaryList_Old.
    /// </summary>
    private string EmployeeAnniversaryList_Carousel(DataView dv, string strAnvYears = "")
    {

        int todayKey = Convert.ToString(DateTime.Now.Day).Length == 1 ? Convert.ToInt32(Convert.ToString(DateTime.Now.Month) + "0" + Convert.ToString(DateTime.Now.Day)) : Convert.ToInt32(Convert.ToString(DateTime.Now.Month) + Convert.ToString(DateTime.Now.Day));
        // NoOfYear > 0 leaves out rows with no completed year, and only rows whose mDay equals
        // today's key pass.
        string rowFilter = "NoOfYear > 0 and Convert(mDay, 'System.Int32') =" + todayKey.ToString();
        if (strAnvYears != "")
        {
            string years = strAnvYears;
            // Empty entries are dropped, so " AND NoOfYear in (1,5)" results from "1,,5,".
            strAnvYears = string.Join(",", years.Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries));
            rowFilter = rowFilter + " AND NoOfYear in (" + strAnvYears + ")";
        }

        dv.RowFilter = rowFilter;
        StringBuilder sb1 = new StringBuilder();
        if (dv.Count != 0)
        {
            sb1.Append(" <div class='col-md-12'> ");

            sb1.Append(" <div class='card-header'> ");
            sb1.Append(" <h5 class='Cardhead'> ");
            sb1.Append("Work Anniversary");

            sb1.Append("<a href='WorkAnniversaryList.aspx'>");
            sb1.Append("<small>View All</small> </a>");
            sb1.Append(" </h5> ");
            sb1.Append(" </div> ");

            // Both bounds apply, so fewer rows than MaxWARowAllow are drawn when the view has
            // fewer matches.
            for (int i = 0; i < MaxWARowAllow && i < dv.Count; i++)
            {

                sb1.Append("<div class='boxContent'>");

                sb1.Append("<div class='rowContentEmp'>");

                sb1.Append("<div class='leftSection'>");
                sb1.Append("<div class='empPhoto'>");
                sb1.Append("<img alt='Profile Pic' src='");
                if (Convert.ToString(dv[i]["photo"] + "").Trim() != "" && General.CheckFileExists(General.GetUserDataPath(Spn_Emphoto, Convert.ToString(dv[i]["photo"] + "").Trim())) == true)
                {
                    sb1.Append(HttpUtility.HtmlEncode(General.GetImagePath(Spn_Emphoto, Convert.ToString(dv[i]["photo"] + "").Trim(), "")));
                }
                else
                {
                    sb1.Append(General.GetImagePath(Spn_Emphoto, "EmpPhoto.jpg", ""));
                }
                sb1.Append("' /> </div></div> <div class='rightProfileContent'>");

                sb1.Append("<div class='rightContentRow' ><div class='empName'>");
                sb1.Append(HttpUtility.HtmlEncode(Strings.StrConv(Convert.ToString(dv[i]["emp_name"]), VbStrConv.ProperCase, 0)));
                sb1.Append("</div></div>");

                sb1.Append("<div class='rightContentRow'>");
                sb1.Append(HttpUtility.HtmlEncode(Convert.ToString(dv[i]["DesigName"] + "")));
                if (Convert.ToString(dv[i]["DesigName"] + "").Trim() != "" && Convert.ToString(dv[i]["dept"] + "").Trim() != "")
                {
                    sb1.Append(" | ");
                }
                sb1.Append(HttpUtility.HtmlEncode(Convert.ToString(dv[i]["dept"] + "")));
                sb1.Append("</div>");

                sb1.Append("<div class='rightContentRow'>");
                sb1.Append("<div class='date'> Completed Years : ");
                sb1.Append(HttpUtility.HtmlEncode(Convert.ToString(dv[i]["NoOfYear"] + "")));
                sb1.Append(" Years </div></div></div></div></div> ");
            }
        }
        sb1.Append("</div>");

        return sb1.ToString();
    }

    /// <summary>
    /// Lists open vacancies grouped by distinct location, heading each group with its job count,
    /// then giving title, number of posts, posting date, department and required experience per
    /// job. Returns an empty string when the data set is null or its first table has no rows.
    /// </summary>
    [WebMethod(EnableSession = true)]
    public string FillVacancies()
    {

        // The provider name is read from the session reached through this Page instance.
        Page posting = new Page();

        int i = 0;

        int j = 0;
        List<string> locations = new List<string>();

        System.Data.DataTable dtloc = new System.Data.DataTable();
      
       
        StringBuilder sb = new StringBuilder();

        DataSet dt = SpineRecruitment.VacancyMaster.FillVacancylist(Convert.ToString(posting.Session["Provider"]),"",false);


        sb.Append("");
        if (dt != null)
        {
            if (dt.Tables[0].Rows.Count > 0)
            {
                // ToTable with distinct set to true keeps one row per Location value, and a null
                // location becomes an empty string in the list.
                var dtloca = dt.Tables[0].DefaultView.ToTable(true, "Location").AsEnumerable();

                locations = dtloca.Select(x => x.Field<string>("Location") ?? "").ToList();

                sb.Append("<table border='0' width='100%'>");


                sb.Append("<tr>");

                sb.Append("<td>");

                if (locations.Count > 0)
                {

                    for (j = 0; j < locations.Count; j++)
                    {
                  
                        // The table's DefaultView is refiltered for each location and stays
                        // filtered by the last location after the method returns.
                        dt.Tables[0].DefaultView.RowFilter = "";
                        // Single quotes in the location are doubled so the value stays inside the
                        // quoted filter literal.
                        dt.Tables[0].DefaultView.RowFilter = "Location='" + Convert.ToString(locations[j] ?? "").Replace("'", "''") + "'";

                        if (dt.Tables[0].DefaultView.Count > 0)
                        {
                            sb.Append("<div style='background-color:");
                            // The block's style is chosen by whether the location's index is even
                            // or odd.
                            if (j % 2 == 0)
                            {
                                sb.Append("#ffffff; border:solid 1px #ddd; margin-bottom:5px;'");

                            }
                            else
                            {
                                sb.Append("#FFFFFF; border:solid 1px #ddd; margin-bottom:5px;''");

                            }
                            sb.Append(">");
                          
                            sb.Append("<div Class='vacancyHeader pd5' style='border:solid 1px #eee; background-color:#f9f9f9;height:20px;'><span class='jobheadloc'> Location : </span>");
                            sb.Append("<b>" + HttpUtility.HtmlEncode(locations[j]));
                            sb.Append(" (");
                            // The count in the header includes every row for the location,
                            // including rows skipped below for having no designation.
                            sb.Append(dt.Tables[0].DefaultView.Count);
                            sb.Append(" Jobs) </b>");
                            sb.Append("</div>");



                            // Copies the location's rows into their own table so the inner loop
                            // indexes only that subset.
                            dtloc = dt.Tables[0].DefaultView.ToTable();


                            for (i = 0; i < dtloc.Rows.Count; i++)
                            {
                                // Rows with an empty DesigName produce no job entry.
                                if (Convert.ToString(dtloc.Rows[i]["DesigName"] + "") != "")
                                {
                                    sb.Append("<div Class='vacancyTitle lh20 mt5'><span class='jobhead'> Job Title: </span>");
                                    sb.Append("<b>" + HttpUtility.HtmlEncode(Convert.ToString(dtloc.Rows[i]["DesigName"] + "")) + "</b>");
                                    sb.Append(" </br><span class='jobhead'> No of Post(s) : </span>");
                                    sb.Append("<b>" + HttpUtility.HtmlEncode(Convert.ToString(dtloc.Rows[i]["NoPost"] + "")) + "</b>");
                                    sb.Append("</div>");


                                    sb.Append("<div class='lh20'><span class='jobhead'> Posted : </span>");
                                    // An empty or null DatePosted turns into an empty string, on
                                    // which Convert.ToDateTime throws a FormatException.
                                    sb.Append("<b>" + SpineCommon.GlobalFunctions.FormatDate(Convert.ToDateTime(dtloc.Rows[i]["DatePosted"] + ""), 6) + "</b>");
                                    sb.Append("</div> ");

                                    if (Convert.ToString(dtloc.Rows[i]["JobDept"] + "") != string.Empty)
                                    {
                                        sb.Append("<div class='lh20'><span class='jobhead'> Department : </span>");
                                        sb.Append("<b>" + HttpUtility.HtmlEncode(Convert.ToString(dtloc.Rows[i]["JobDept"] + "")) + "</b>");
                                        sb.Append("</div> ");

                                    }
                                    // When both parts are non-zero they are joined with a dot, so
                                    // 2 years and 6 months reads "2.6 years"; when only one is
                                    // non-zero it reads "2 years" or "6 months"; when both are
                                    // zero no experience line is written.
                                    if (Conversion.Val(Convert.ToString(dtloc.Rows[i]["ReqExpYears"] + "")) != 0 && Conversion.Val(Convert.ToString(dtloc.Rows[i]["ReqExpMonth"] + "")) != 0)
                                    {
                                        sb.Append("<div Class='vacancySeparator lh20'><span class='jobhead'> Experience Req: </span>");
                                        sb.Append("<b>" + HttpUtility.HtmlEncode(Convert.ToString(dtloc.Rows[i]["ReqExpYears"] + "")));
                                        sb.Append(".");
                                        sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dtloc.Rows[i]["ReqExpMonth"] + "")));
                                        sb.Append(" years </b>");
                                        sb.Append("</div>");

                                    }
                                    else if (Conversion.Val(Convert.ToString(dtloc.Rows[i]["ReqExpYears"] + "")) != 0 || Conversion.Val(Convert.ToString(dtloc.Rows[i]["ReqExpMonth"] + "")) != 0)
                                    {
                                        sb.Append("<div Class='vacancySeparator lh20'><span class='jobhead'> Experience Req: </span>");

                                        if (Conversion.Val(Convert.ToString(dtloc.Rows[i]["ReqExpYears"] + "")) != 0)
                                        {
                                            sb.Append("<b>" + HttpUtility.HtmlEncode(Convert.ToString(dtloc.Rows[i]["ReqExpYears"] + "")));
                                            sb.Append(" years ");
                                        }

                                        if (Conversion.Val(Convert.ToString(dtloc.Rows[i]["ReqExpMonth"] + "")) != 0)
                                        {
                                            sb.Append(HttpUtility.HtmlEncode(Convert.ToString(dtloc.Rows[i]["ReqExpMonth"] + "")));

                                            sb.Append(" months </b>");
                                        }
                                        sb.Append("</div>");
                                    }
                                }

                            }
                            sb.Append("</div>");
                        }
                    }

                }
                sb.Append("</td>");
                sb.Append("</tr>");
                sb.Append("</table>");
            }
        }

        return sb.ToString();
    }

    /// <summary>
    /// Day is an offset in days from today, passed as text and read with Convert.ToInt32, so "-1"
    /// means yesterday and non-numeric text throws. The output holds Prev and Next spans that call
    /// the client-side NextDayMeals function, the chosen date, and a table with breakfast, lunch
    /// and dinner sections in that order. Returns an empty string when MealToday gives null.
    /// </summary>
    [WebMethod(EnableSession = true)]
    public string MealOftheDay(string Day)
    {
        DataSet Md = null;
        DataView DetailsTable = new DataView();
        htmlBuilder = new StringBuilder();
        objComp = new HomePageComp();
        // The date passed is midnight of today plus the offset, for the current employee.
        Md = objComp.MealToday(DateTime.Now.Date.AddDays(Convert.ToInt32(Day)), General.GetCurrentEmp());
        htmlBuilder.Append("");
        if (Md != null)
        {
            htmlBuilder.Append(" <div class='dashBoxContent'> ");
            htmlBuilder.Append("<div class='navigationMonth'>");
            htmlBuilder.Append("<div class='month hpSpanMonth'>");
            htmlBuilder.Append("<span title='Previous Month' onclick='NextDayMeals(\"prev\")' href='#'>Prev</span>");
            htmlBuilder.Append("</div>");
            htmlBuilder.Append("<div class='monthYearBlok' style='width:auto !important; padding-left: 4%; padding-right: 4%; padding-top: 5px;font-weight: normal;'>");
            // Shows the same offset date as the query, formatted like 07-Mar-2024.
            htmlBuilder.Append(string.Format("{0:dd-MMM-yyyy}", DateTime.Now.AddDays(Convert.ToInt32(Day))));
            htmlBuilder.Append("</div>");
            htmlBuilder.Append("<div class='month hpSpanMonth' style='width:auto !important; '>");
            htmlBuilder.Append("<span title='Next Month' onclick='NextDayMeals(\"next\")' href='#'>Next</span>");
            htmlBuilder.Append("</div>");

            htmlBuilder.Append(" <table id='Meal' style='width: 100%;margin-top: 40px;'> ");

            // Each meal section is written only when its type has rows; an empty result table
            // shows a details-not-available message instead.
            if (Md.Tables[0].Rows.Count > 0)
            {
                DetailsTable.Table = Md.Tables[0];
                // MealType codes B, L and D select breakfast, lunch and dinner; rows with any
                // other type are never shown.
                DetailsTable.RowFilter = "MealType='B'";
                if (DetailsTable.Count > 0)
                {
                    htmlBuilder.Append(" <tr> ");
                    htmlBuilder.Append(" <td style='height: 20px; text-align: Left; vertical-align:top; color: #000000; background-color: #E6E3DB;' ><b>BreakFast</b></td> ");
                    htmlBuilder.Append(" </tr> ");
                    for (int i = 0; i < DetailsTable.Count; i++)
                    {
                        htmlBuilder.Append(" <tr> ");
                        htmlBuilder.Append(" <td style='text-align: Left; vertical-align:top;height: 16px;'> ");
                        htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(DetailsTable[i]["MealDesc"])));
                        htmlBuilder.Append(" </td > ");
                        htmlBuilder.Append(" </tr> ");
                    }
                    htmlBuilder.Append(" <tr> ");
                    htmlBuilder.Append(" <td style='height: 20px; text-align: Left; vertical-align:top;' ><b>&nbsp;</b></td> ");
                    htmlBuilder.Append(" </tr> ");
                }




                // Only the RowFilter change matters here; the view already uses this table, and a
                // new filter replaces the breakfast one.
                DetailsTable.Table = Md.Tables[0];
                DetailsTable.RowFilter = "MealType='L'";
                if (DetailsTable.Count > 0)
                {
                    htmlBuilder.Append(" <tr> ");
                    htmlBuilder.Append(" <td style='height: 20px; text-align: Left; vertical-align:top; color: #000000; background-color: #E6E3DB;' ><b>Lunch</b></td> ");
                    htmlBuilder.Append(" </td> ");
                    htmlBuilder.Append(" </tr> ");
                    for (int i = 0; i < DetailsTable.Count; i++)
                    {
                        htmlBuilder.Append(" <tr> ");
                        htmlBuilder.Append(" <td style='text-align: Left; vertical-align:top;height: 26px;'> ");
                        htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(DetailsTable[i]["MealDesc"])));
                        htmlBuilder.Append(" </td > ");
                        htmlBuilder.Append(" </tr> ");
                    }

                    htmlBuilder.Append(" <tr> ");
                    htmlBuilder.Append(" <td style='height: 20px; text-align: Left; vertical-align:top;' ><b>&nbsp;</b></td> ");
                    htmlBuilder.Append(" </tr> ");
                }




                // Same pattern for dinner; the table is closed after this section whether or not
                // any section had rows.
                DetailsTable.Table = Md.Tables[0];
                DetailsTable.RowFilter = "MealType='D'";
                if (DetailsTable.Count > 0)
                {
                    htmlBuilder.Append(" <tr> ");
                    htmlBuilder.Append(" <td style='height: 20px; text-align: Left; vertical-align:top; color: #000000; background-color: #E6E3DB;' ><b>Dinner</b></td> ");
                    htmlBuilder.Append(" </tr> ");
                    for (int i = 0; i < DetailsTable.Count; i++)
                    {
                        htmlBuilder.Append(" <tr> ");
                        htmlBuilder.Append(" <td style='text-align: Left; vertical-align:top;height: 16px;'> ");
                        htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(DetailsTable[i]["MealDesc"])));
                        htmlBuilder.Append(" </td > ");
                        htmlBuilder.Append(" </tr> ");
                    }

                    htmlBuilder.Append(" <tr> ");
                    htmlBuilder.Append(" <td style='height: 20px; text-align: Left; vertical-align:top;' ><b>&nbsp;</b></td> ");
                    htmlBuilder.Append(" </tr> ");
                }
                htmlBuilder.Append(" </table> ");

            }
            else
            {
                htmlBuilder.Append("<tr><div style='padding: 50px 0px 10px 0px;'><h4 style='font-size:12px;'> Details Not Available.</h4></div> </tr>");
                htmlBuilder.Append(" </table> ");
            }

        }

        return htmlBuilder.ToString();
    }
}

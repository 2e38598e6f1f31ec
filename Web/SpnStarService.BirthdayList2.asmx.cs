/*
 * Builds an HTML fragment for a birthday and anniversary reminder widget and returns it as a
 * string from a session-enabled, script-callable web method. When remYesNo is Y it emits a fixed
 * card. Otherwise it loads web user settings and the current employee's profile, builds an extra
 * filter clause from them, and fetches reminder rows through HomePageComp. It then splits the rows
 * within the configured date window into Today, Past and Up Coming groups on a DataView, shares
 * ten slots among the groups, and renders one card per shown row. The markup is accumulated in the
 * class field htmlBuilder, which is reset at the start of each call.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Web;
using System.Web.Services;
using System.Data;
using SpineHREss;
using System.Web.UI;
using System.Web.UI.WebControls;

public partial class SpnStarService : System.Web.Services.WebService
{
    /// <summary>
    /// EnableSession is required because the branch that loads data reads Session["Provider"] and
    /// Session["UserType"]; without it those reads would yield empty strings.
    /// </summary>
    [WebMethod(EnableSession = true)]
    [System.Web.Script.Services.ScriptMethod]
    public string BirthdayList2()
    {
        DataSet ds = null;
        DateTime fromDate;
        DateTime toDate;

        // One DataView is reused for every group: each stage clears and replaces RowFilter on the
        // same table, so the filter in force at any point is whichever was set last.
        DataView view = new DataView();

        int fromDay = 0;
        int toDay = 0;
        // remCount caps the total number of cards rendered across all three groups and is the
        // threshold for showing the More link.
        int remCount = 10;
        int i = 0;
        int j = 0;


        // p1, p2 and today1 hold dates as month-day integers (month followed by a two-digit day),
        // which is how they are compared against the mDay column.
        int p1 = 0;
        int p2 = 0;
        int today1 = 0;

        bool isEnableMore = false;
        bool isEnableToday = false;
        bool isEnablePast = false;
        // Assigning a new builder here means each call starts with empty output even though
        // htmlBuilder is a field.
        htmlBuilder = new StringBuilder();
        string remYesNo = "Y";
        SpineHREss.EmpInfo empInfo;
        try
        {
            // With the flag set to Y, the method returns the static card below and reads neither
            // the session nor the data layer.
            if (remYesNo == "Y")
            {

                //Birthday Start 
                htmlBuilder.Append(" <div class='col-md-6'> ");
                htmlBuilder.Append(" <div class='card-header'> ");
                htmlBuilder.Append(" <h3 class='card-title'> ");
                htmlBuilder.Append("Birthdays of  Members");
                htmlBuilder.Append(" </h3> ");
                htmlBuilder.Append(" </div> ");
                htmlBuilder.Append(" <div class='card-body p-0'> ");
                htmlBuilder.Append(" <ul class='users-list clearfix'> ");
                htmlBuilder.Append(" <li> ");
                htmlBuilder.Append(" <img src='userdata\\EmpPhotoes/EmpPhoto.jpg' width='98' height='98' alt='Birthday'> ");
                htmlBuilder.Append(" <a class='users-list-name' href='#'> ");
                htmlBuilder.Append(" Alexander Pierce ");
                htmlBuilder.Append(" </a> ");
                htmlBuilder.Append(" <span class='users-list-date'> ");
                htmlBuilder.Append(" Today ");
                htmlBuilder.Append(" </span> ");
                htmlBuilder.Append(" </li> ");
                htmlBuilder.Append(" </ul> ");
                htmlBuilder.Append(" </div> ");
                htmlBuilder.Append(" <div class='card-footer text-center'> ");
                htmlBuilder.Append(" <a href='javascript::'> ");
                htmlBuilder.Append(" View All Birthdays");
                htmlBuilder.Append(" </a> ");
                htmlBuilder.Append(" </div> ");
                htmlBuilder.Append(" </div> ");
                htmlBuilder.Append(" </div> ");

                //Birthday End
            }
            else
            {
                HRUserSetup.PayslipUserSetUp UserSetUp;
                // The provider stored in the session selects the data source, and
                // GetOtherWebUserSetup runs before any of the Bday*, DontShowOnBoardEmp or
                // reminder-day settings below are read.
                UserSetUp = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
                UserSetUp.GetOtherWebUserSetup();

                //for checking user wise grade, branch department in profile
                System.Text.StringBuilder customFilter = new StringBuilder();
                empInfo = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));
                // empInfo is filled for the current employee so that the grade, branch, department
                // and id values below can scope the list to that employee's colleagues.
                empInfo.CallFill_EmpInfo(SpineCommon.General.GetCurrentEmp());

                int UserTypeMatch = 0;
                bool IsEmp = true;
                List<int> lstUserType = null;
                // Session["UserType"] is a comma-separated list of integers; int.Parse throws on
                // any non-numeric entry, and the outer catch then returns whatever HTML has been
                // built, here an empty string.
                if (Convert.ToString(Session["UserType"]).Trim() != string.Empty)
                {
                    string[] vsUserType = Convert.ToString(Session["UserType"]).Trim().Split(',');
                    lstUserType = vsUserType.Select(n => int.Parse(n)).ToList();
                    if (lstUserType != null)
                    {
                        // Find returns the first type greater than 1, or 0 when none is, so "1,3"
                        // gives 3 and turns off the profile-based restrictions, while "1" keeps
                        // them.
                        UserTypeMatch = lstUserType.Find(x => x > 1);
                        if (UserTypeMatch > 1) { IsEmp = false; }
                    }
                }

                if (IsEmp)
                {
                    // Each setting flagged Y adds an AND clause that restricts rows to the
                    // employee's own value; a clause is skipped when the employee's value is
                    // blank.
                    if (Convert.ToString(UserSetUp.BdaySlfGrade ?? "") == "Y" && Convert.ToString(empInfo.Grade ?? "").Trim() != string.Empty)
                    {
                        customFilter.Append(" and empinfo.gr_code='");
                        // Single quotes are doubled because the value is placed inside a quoted
                        // literal in the filter text.
                        customFilter.Append(Convert.ToString(empInfo.Grade ?? "").Trim().Replace("'", "''"));
                        customFilter.Append("'");
                    }
                    if (Convert.ToString(UserSetUp.BdaySlfBranch ?? "") == "Y" && Convert.ToString(empInfo.Branch ?? "").Trim() != string.Empty)
                    {
                        customFilter.Append(" and empinfo.br_code='");
                        customFilter.Append(Convert.ToString(empInfo.Branch ?? "").Trim().Replace("'", "''"));
                        customFilter.Append("'");
                    }
                    if (Convert.ToString(UserSetUp.BdaySlfDept ?? "") == "Y" && Convert.ToString(empInfo.Dept ?? "").Trim() != string.Empty)
                    {
                        customFilter.Append(" and empinfo.dept='");
                        customFilter.Append(Convert.ToString(empInfo.Dept ?? "").Trim().Replace("'", "''"));
                        customFilter.Append("'");
                    }


                    // The numeric ids go through Val and count only when they are greater than
                    // zero; the result is appended unquoted.
                    if (Convert.ToString(UserSetUp.BdaySlfDivision ?? "") == "Y" && Microsoft.VisualBasic.Conversion.Val(empInfo.DivisionId) > 0)
                    {
                        customFilter.Append(" and empinfo.divisionid=");
                        customFilter.Append(Microsoft.VisualBasic.Conversion.Val(empInfo.DivisionId));

                    }
                    if (Convert.ToString(UserSetUp.BdaySlfUnit ?? "") == "Y" && Microsoft.VisualBasic.Conversion.Val(empInfo.UnitId) > 0)
                    {
                        customFilter.Append(" and empinfo.Unitid=");
                        customFilter.Append(Microsoft.VisualBasic.Conversion.Val(empInfo.UnitId));

                    }
                    if (Convert.ToString(UserSetUp.BdaySlfCategory ?? "") == "Y" && Microsoft.VisualBasic.Conversion.Val(empInfo.CategoryId) > 0)
                    {
                        customFilter.Append(" and empinfo.Categoryid=");
                        customFilter.Append(Microsoft.VisualBasic.Conversion.Val(empInfo.CategoryId));

                    }
                    if (Convert.ToString(UserSetUp.BdaySlfGroup ?? "") == "Y" && Microsoft.VisualBasic.Conversion.Val(empInfo.GroupId) > 0)
                    {
                        customFilter.Append(" and empinfo.Groupid=");
                        customFilter.Append(Microsoft.VisualBasic.Conversion.Val(empInfo.GroupId));

                    }


                }
                // This clause is added whatever the user type: it keeps rows whose ApproveStatus
                // is A or null and CheckAgree is 1 or null, and only those with webflag 1.
                if (Convert.ToString(UserSetUp.DontShowOnBoardEmp ?? "") == "Y")
                {
                    customFilter.Append(" AND ((ApproveStatus = 'A' OR ApproveStatus  is null) and (CheckAgree = 1 OR CheckAgree is Null) AND empinfo.webflag=1) ");
                }
                objComp = new SpineHREss.HomePageComp();
                // The assembled clause text, which may be empty, is passed to BirthDayReminders1,
                // and only its first table is used.
                ds = objComp.BirthDayReminders1(customFilter.ToString());

                if (ds != null)
                {
                    // An empty result table yields an empty string rather than an empty widget.
                    if (ds.Tables[0].Rows.Count == 0)
                    {
                        return "";
                    }
                    // The window runs from BirthdayRemBeforeDay days back to BirthdayRemAfterDay
                    // days ahead. For example, with 3 and 7 on Dec 30 the window is Dec 27 to Jan
                    // 6, so p1 is 1227 and p2 is 106.
                    fromDay = UserSetUp.BirthdayRemBeforeDay * (-1);
                    toDay = UserSetUp.BirthdayRemAfterDay;
                    view.Table = ds.Tables[0];
                    fromDate = DateTime.Today.Date.AddDays(fromDay);
                    toDate = DateTime.Today.Date.AddDays(toDay);
                    // Single-digit days get a zero pad so the keys order correctly: Mar 5 becomes
                    // 305, while Dec 25 becomes 1225.
                    p1 = Convert.ToString(fromDate.Day).Length == 1 ? Convert.ToInt32(fromDate.Month + "0" + fromDate.Day) : Convert.ToInt32(fromDate.Month.ToString() + fromDate.Day);
                    p2 = Convert.ToString(toDate.Day).Length == 1 ? Convert.ToInt32(toDate.Month + "0" + toDate.Day) : Convert.ToInt32(toDate.Month.ToString() + toDate.Day);
                    today1 = Convert.ToString(DateTime.Now.Day).Length == 1 ? Convert.ToInt32(DateTime.Now.Month + "0" + DateTime.Now.Day) : Convert.ToInt32(DateTime.Now.Month.ToString() + DateTime.Now.Day);

                    // If p1 is greater than p2, the window crosses the year end, so rows must
                    // match either tail (mDay >= 1227 or mDay <= 106) rather than both bounds.
                    if (p1 > p2)
                    {
                        view.RowFilter = "Convert(mDay, 'System.Int32')>=" + p1.ToString() + " or Convert(mDay, 'System.Int32')<=" + p2.ToString();
                    }
                    else
                    {
                        view.RowFilter = "Convert(mDay, 'System.Int32')>=" + p1.ToString() + " And Convert(mDay, 'System.Int32')<=" + p2.ToString();
                    }
                    view.Sort = "mDay asc,emp_name asc";
                    // Nothing falls inside the window, so no markup is returned.
                    if (view.Count == 0) { return ""; }
                    int countToday = 0;
                    int countPast = 0;
                    int countUpcoming = 0;
                    // The default split of the ten slots is 4 today, 3 past and 3 upcoming, and
                    // each share is cut down to the number of rows actually in its group.
                    int todayTake = 4;
                    int pastTake = 3;
                    int upcomingTake = 3;
                    int remToTake = remCount;
                    string maxEvent = "";

                    view.RowFilter = "";
                    // Today's group is rows whose mDay equals today1 exactly.
                    view.RowFilter = "Convert(mDay, 'System.Int32') =" + today1.ToString();
                    countToday = view.Count;
                    if (view.Count < todayTake)
                    {
                        todayTake = view.Count;
                    }
                    view.RowFilter = "";
                    // The past group runs from the window start up to, but not including, today,
                    // and uses OR when that range wraps past Dec 31.
                    if (p1 > today1)
                    {
                        view.RowFilter = "Convert(mDay, 'System.Int32')>=" + p1.ToString() + " or Convert(mDay, 'System.Int32')<" + today1.ToString();
                    }
                    else
                    {
                        view.RowFilter = "Convert(mDay, 'System.Int32')>=" + p1.ToString() + " And Convert(mDay, 'System.Int32')<" + today1.ToString();
                    }
                    view.Sort = "mDay asc,emp_name asc";
                    countPast = view.Count;
                    if (view.Count < pastTake)
                    {
                        pastTake = view.Count;
                    }
                    view.RowFilter = "";
                    // The upcoming group runs from after today through the window end, with the
                    // same year-end wrap handling.
                    if (today1 > p2)
                    {
                        view.RowFilter = "Convert(mDay, 'System.Int32')>" + today1.ToString() + " or Convert(mDay, 'System.Int32')<=" + p2.ToString();
                    }
                    else
                    {
                        view.RowFilter = "Convert(mDay, 'System.Int32')>" + today1.ToString() + " And Convert(mDay, 'System.Int32')<=" + p2.ToString();
                    }
                    view.Sort = "mDay asc,emp_name asc";
                    countUpcoming = view.Count;
                    if (view.Count < upcomingTake)
                    {
                        upcomingTake = view.Count;
                    }
                    // The More link appears when the three groups together hold more rows than the
                    // ten slots.
                    if ((countToday + countPast + countUpcoming) > remCount)
                    {
                        isEnableMore = true;
                    }
                    // When capping leaves unused slots, the group with the most rows takes them.
                    // For example, counts 1, 8 and 2 give shares 1, 3 and 2; the past group wins,
                    // so remToTake is 10 - 1 - 2 = 7, pastTake becomes 7, and the total is back to
                    // 10.
                    if ((todayTake + pastTake + upcomingTake) != remCount)
                    {
                        // Ties fall toward U: equal today and past counts skip T, and equal past
                        // and upcoming counts pick U.
                        maxEvent = (countToday > countPast) ? ((countToday > countUpcoming) ? "T" : "U") : ((countPast > countUpcoming) ? "P" : "U");
                        if (maxEvent != "T") { remToTake -= todayTake; }
                        if (maxEvent != "P") { remToTake -= pastTake; }
                        if (maxEvent != "U") { remToTake -= upcomingTake; }

                        if (maxEvent == "T") { todayTake = remToTake; }
                        else if (maxEvent == "P") { pastTake = remToTake; }
                        else if (maxEvent == "U") { upcomingTake = remToTake; }
                    }
                    view.RowFilter = "";
                    // The view is filtered back to today's rows because the counting stages left
                    // the upcoming filter in place.
                    view.RowFilter = "Convert(mDay, 'System.Int32') =" + today1.ToString();
                    view.Sort = "mDay asc,emp_name asc";
                    // A group heading with its full row count is written only when that group has
                    // rows, even if fewer of them are shown.
                    if (Microsoft.VisualBasic.Conversion.Val(view.Count) > 0)
                    {
                        htmlBuilder.Append("<div class='queBox'>");
                        htmlBuilder.Append("<h3>");
                        htmlBuilder.Append("Today (");
                        htmlBuilder.Append(view.Count);
                        htmlBuilder.Append(")");
                        htmlBuilder.Append("</h3>");
                        htmlBuilder.Append("</div>");
                    }
                    // Setting j to remCount minus the group's share limits the group to that
                    // share: with todayTake 4, j starts at 6, and the inner loop stops after four
                    // cards when j reaches 10.
                    j = remCount - todayTake;
                    isEnableToday = true;
                    // This loop renders the current group, then uses isEnableToday and
                    // isEnablePast to switch the view to Past and then Up Coming before rendering
                    // again, and breaks after the third group. Each flag is cleared before
                    // continue so that no group is rendered twice.
                    while (true)
                    {
                        for (i = 0; i < view.Count; i++)
                        {
                            htmlBuilder.Append("<div class='boxContent'>");
                            htmlBuilder.Append("<div class='rowContentEmp'>");
                            htmlBuilder.Append("<div class='leftSection'>");
                            htmlBuilder.Append("<div class='empPhoto'>");
                            htmlBuilder.Append("<img alt='Profile Pic' src='");
                            // The stored photo is used only if its name is non-blank and the file
                            // exists under the Spn_Emphoto user-data path; otherwise the default
                            // EmpPhoto.jpg is used.
                            if (Convert.ToString(view[i]["photo"]).Trim() != "" && SpineCommon.General.CheckFileExists(SpineCommon.General.GetUserDataPath(Spn_Emphoto, Convert.ToString(view[i]["photo"]).Trim())))
                            {
                                htmlBuilder.Append(SpineCommon.General.GetImagePath(Spn_Emphoto, Convert.ToString(view[i]["photo"]).Trim(), ""));
                            }
                            else { htmlBuilder.Append(SpineCommon.General.GetImagePath(Spn_Emphoto, "EmpPhoto.jpg", "")); }
                            htmlBuilder.Append("'>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("<div class='rightProfileContent'>");
                            htmlBuilder.Append("<div class='rightContentRow'>");
                            htmlBuilder.Append("<div class='empName'>");
                            // The name is put into proper case and then HTML-encoded.
                            htmlBuilder.Append(HttpUtility.HtmlEncode(Microsoft.VisualBasic.Strings.StrConv(Convert.ToString(view[i]["emp_name"]), Microsoft.VisualBasic.VbStrConv.ProperCase, 0).ToString()));
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("<div class='empCode'> - ");
                            htmlBuilder.Append(Convert.ToString(view[i]["emp_t_code"]));
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("<div class='rightContentRow'>");
                            htmlBuilder.Append("<div class='namePatch'>");
                            htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(view[i]["DesigName"])));
                            htmlBuilder.Append("</div>");
                            // The separator is written only when both designation and department
                            // are non-blank.
                            if (Convert.ToString(view[i]["DesigName"]).Trim() != "" && Convert.ToString(view[i]["dept"]).Trim() != "")
                            {
                                htmlBuilder.Append("<div class='pipe'>&nbsp;</div>");
                            }
                            htmlBuilder.Append("<div class='codePatch'>");
                            htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(view[i]["dept"])));
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("<div class='rightContentRow'>");
                            htmlBuilder.Append("<div class='date'>");
                            // Rows with mType B are labelled Birthday, and every other value is
                            // labelled Anniversary.
                            if (view[i]["mType"].ToString() == "B")
                            {
                                htmlBuilder.Append("Birthday");
                            }
                            else { htmlBuilder.Append("Anniversary"); }
                            // A date matching today's month and day gets no suffix, a date
                            // matching yesterday's day in the current month gets " : Yesterday",
                            // and anything else gets an abbreviated month name and the day, such
                            // as " : Mar-5".
                            if (Convert.ToDateTime(view[i]["RemDate"]).Month == DateTime.Now.Month && Convert.ToDateTime(view[i]["RemDate"]).Day == DateTime.Now.Day)
                            {
                            }
                            else if (Convert.ToDateTime(view[i]["RemDate"]).Month == DateTime.Now.Month && Convert.ToDateTime(view[i]["RemDate"]).Day == DateTime.Now.AddDays(-1).Day)
                            {
                                htmlBuilder.Append(" : Yesterday");
                            }
                            else
                            {
                                htmlBuilder.Append(" : ");
                                htmlBuilder.Append(Microsoft.VisualBasic.DateAndTime.MonthName(Convert.ToDateTime(view[i]["RemDate"]).Month, true));
                                htmlBuilder.Append("-");
                                htmlBuilder.Append(Convert.ToDateTime(view[i]["RemDate"]).Day.ToString());
                            }
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            j++;
                            // The check comes after the card is written, so a group with rows
                            // always renders at least one card before the limit applies.
                            if (!(j < remCount)) { break; }
                        }
                        if (isEnableToday)
                        {
                            isEnableToday = false;
                            view.RowFilter = "";
                            if (p1 > today1)
                            {
                                view.RowFilter = "Convert(mDay, 'System.Int32')>=" + p1.ToString() + " or Convert(mDay, 'System.Int32')<" + today1.ToString();
                            }
                            else
                            {
                                view.RowFilter = "Convert(mDay, 'System.Int32')>=" + p1.ToString() + " And Convert(mDay, 'System.Int32')<" + today1.ToString();
                            }
                            view.Sort = "mDay asc,emp_name asc";
                            if (Microsoft.VisualBasic.Conversion.Val(view.Count) > 0)
                            {
                                htmlBuilder.Append("<div class='queBox'>");
                                htmlBuilder.Append("<h3>");
                                htmlBuilder.Append("Past (");
                                htmlBuilder.Append(view.Count);
                                htmlBuilder.Append(")");
                                htmlBuilder.Append("</h3>");
                                htmlBuilder.Append("</div>");
                            }
                            // The past group gets its own share by resetting j before continue
                            // re-enters the inner loop with the new filter.
                            j = remCount - pastTake;
                            isEnablePast = true;
                            continue;
                        }
                        if (isEnablePast)
                        {
                            isEnablePast = false;
                            view.RowFilter = "";
                            if (today1 > p2)
                            {
                                view.RowFilter = "Convert(mDay, 'System.Int32')>" + today1.ToString() + " or Convert(mDay, 'System.Int32')<=" + p2.ToString();
                            }
                            else
                            {
                                view.RowFilter = "Convert(mDay, 'System.Int32')>" + today1.ToString() + " And Convert(mDay, 'System.Int32')<=" + p2.ToString();
                            }
                            view.Sort = "mDay asc,emp_name asc";
                            if (Microsoft.VisualBasic.Conversion.Val(view.Count) > 0)
                            {
                                htmlBuilder.Append("<div class='queBox'>");
                                htmlBuilder.Append("<h3>");
                                htmlBuilder.Append("Up Coming (");
                                htmlBuilder.Append(view.Count);
                                htmlBuilder.Append(")");
                                htmlBuilder.Append("</h3>");
                                htmlBuilder.Append("</div>");
                            }
                            // The upcoming group is entered with isEnablePast already cleared, so
                            // the next pass over the loop reaches the final break.
                            j = remCount - upcomingTake;
                            continue;
                        }
                        break;
                    }
                    if (isEnableMore)
                    {
                        // The link leads to BirthdayList.aspx for the full list when rows were
                        // left out.
                        htmlBuilder.Append("<a href='BirthdayList.aspx' class='fa-pull-right cMore'><i class='fa fa-eye'></i><span> More... </span></a>");
                    }
                }
                if (view.Count == 0)
                {
                    htmlBuilder.Append("");
                }
            }
        }
        catch (Exception)
        {

        }
        // On success this is the rendered widget; after a caught exception it is whatever was
        // appended before the failure.
        return htmlBuilder.ToString();
    }
}

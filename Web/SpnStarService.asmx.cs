/*
 * Builds the HTML for a home-page birthday and anniversary card, returned as a string from a
 * session-enabled script web method. The session's provider and user types, plus user and web
 * setup flags, decide which SQL conditions are passed to the reminder query. The rows returned are
 * narrowed first to a window of days around today and then to today's rows alone. Up to eight of
 * today's entries are drawn as a slider. When the query returns a null data set, or none of the
 * window rows fall on today, a fallback card saying no one has a birthday today is built instead.
 */
using System;
using SpineCommon;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Services;
using System.Text;
using System.Security.Cryptography;
using System.Web.Security;

using HRUserSetup;

using System.Web.Script.Services;


using SpineHREss;




using System.Data.OleDb;
using System.Web.UI;
using System.Net.Mail;
using System.Web.UI.HtmlControls;

[System.Web.Services.WebService]
[System.Web.Services.WebServiceBinding(ConformsTo = WsiProfiles.BasicProfile1_1)]
[ScriptService]

public partial class SpnStarService : System.Web.Services.WebService
{
    /// <summary>
    /// Callable from client script with session state, because the provider, user type and current
    /// employee all come from the session.
    /// </summary>
    [WebMethod(EnableSession = true)]
    [ScriptMethod]
    public string BirthdayList()
    {
        DataSet ds = null; 
        DataView customerView = new DataView();

        // RecordCount caps how many people are drawn in the slider. BirthDayTotalcount counts rows
        // in the reminder window, and BDnotTodaycount counts the rows that fall on today.
        int BeforeDay = 0, AfterDay = 0, RecordCount = 8, BirthDayTotalcount = 0, BDnotTodaycount = 0;

        // These hold month and day packed as one integer, month followed by a two-digit day, so
        // they compare in calendar order within a year against the mDay column.
        int currentdateBefore = 0, currentdateAfter = 0, rDATE = 0;
        // The builder is a shared field, so giving it a fresh instance here keeps text from an
        // earlier call out of this result.
        htmlBuilder = new StringBuilder();
        objWebsetup = new HRUserSetup.WebSetUp();
        // This loads the web setup first, because its HideDesignationBday and HideBranchBday flags
        // are read while each row is rendered.
        objWebsetup.ReturnWebSetup();
        try
        {

            HRUserSetup.PayslipUserSetUp objWebUserSetup;

            objWebUserSetup = new HRUserSetup.PayslipUserSetUp((System.Convert.ToString(this.Session["Provider"])));
        
            // This must run before the Bday* flags and the BirthdayRem* day counts are read below.
            objWebUserSetup.GetOtherWebUserSetup();
            System.Text.StringBuilder strSql = new System.Text.StringBuilder();

            SpineHREss.EmpInfo objempinfo = new SpineHREss.EmpInfo(System.Convert.ToString(this.Session["Provider"]));

            // This fills grade, branch, department and the division, unit, category and group ids
            // for the logged-in employee, and the self-filters below compare against them.
            objempinfo.CallFill_EmpInfo((General.GetCurrentEmp()));
            int HierarchyType = 0;
            bool IsHierarchy = true;
            List<int> UTypeList = null;
            if (System.Convert.ToString(this.Session["UserType"]).Trim() != "")
            {
                string[] LstUT = System.Convert.ToString(this.Session["UserType"]).Trim().Split(',');
                // Every comma-separated part must parse as an integer; a blank or non-numeric part
                // throws, which lands in the catch and is passed on to the caller.
                UTypeList = LstUT.Select(n => int.Parse(n)).ToList();
                if (UTypeList != null)
                {
                    // Find returns the first user type above 1, or 0 when there is none. For
                    // example, "1,3" gives 3, which turns off the self-filters, while "1" leaves
                    // them on.
                    HierarchyType = UTypeList.Find(x => x > 1);
                    if (HierarchyType > 1)
                    {
                        IsHierarchy = false;
                    }
                }
            }
            // Each enabled flag adds an AND condition that limits the list to people who share
            // that attribute with the current employee. strSql goes to BirthDayReminders1 as one
            // string of chained conditions.
            if (IsHierarchy)
            {
                if (System.Convert.ToString(objWebUserSetup.BdaySlfGrade ?? "") == "Y" && System.Convert.ToString(objempinfo.Grade ?? "").Trim() != "")
                {
                    // Text codes are quoted, with embedded single quotes doubled, so a value like
                    // O'Neil is written as 'O''Neil'.
                    strSql.Append(" and empinfo.gr_code='");
                    strSql.Append(System.Convert.ToString(objempinfo.Grade ?? "").Trim().Replace("'", "''"));
                    strSql.Append("'");
                }
                if (System.Convert.ToString(objWebUserSetup.BdaySlfBranch ?? "") == "Y" && System.Convert.ToString(objempinfo.Branch ?? "").Trim() != "")
                {
                    strSql.Append(" and empinfo.br_code='");
                    strSql.Append(System.Convert.ToString(objempinfo.Branch ?? "").Trim().Replace("'", "''"));
                    strSql.Append("'");
                }
                if (System.Convert.ToString(objWebUserSetup.BdaySlfDept ?? "") == "Y" && System.Convert.ToString(objempinfo.Dept ?? "").Trim() != "")
                {
                    strSql.Append(" and empinfo.dept='");
                    strSql.Append(System.Convert.ToString(objempinfo.Dept ?? "").Trim().Replace("'", "''"));
                    strSql.Append("'");
                }
                // Val reads the leading number of the id's text and gives 0 when there is none, so
                // a blank or zero id adds no condition. The numeric ids are appended without
                // quotes.
                if (System.Convert.ToString(objWebUserSetup.BdaySlfDivision ?? "") == "Y" && Microsoft.VisualBasic.Conversion.Val(string.Concat(objempinfo.DivisionId)) > 0)
                {
                    strSql.Append(" and empinfo.divisionid=");
                    strSql.Append(Microsoft.VisualBasic.Conversion.Val(string.Concat(objempinfo.DivisionId)));
                }
                if (System.Convert.ToString(objWebUserSetup.BdaySlfUnit ?? "") == "Y" && Microsoft.VisualBasic.Conversion.Val(string.Concat(objempinfo.UnitId)) > 0)
                {
                    strSql.Append(" and empinfo.Unitid=");
                    strSql.Append(Microsoft.VisualBasic.Conversion.Val(string.Concat(objempinfo.UnitId)));
                }
                if (System.Convert.ToString(objWebUserSetup.BdaySlfCategory ?? "") == "Y" && Microsoft.VisualBasic.Conversion.Val(string.Concat(objempinfo.CategoryId)) > 0)
                {
                    strSql.Append(" and empinfo.Categoryid=");
                    strSql.Append(Microsoft.VisualBasic.Conversion.Val(string.Concat(objempinfo.CategoryId)));
                }
                if (System.Convert.ToString(objWebUserSetup.BdaySlfGroup ?? "") == "Y" && Microsoft.VisualBasic.Conversion.Val(string.Concat(objempinfo.GroupId)) > 0)
                {
                    strSql.Append(" and empinfo.Groupid=");
                    strSql.Append(Microsoft.VisualBasic.Conversion.Val(string.Concat(objempinfo.GroupId)));
                }
            }

            if (System.Convert.ToString((objWebUserSetup.DontShowOnBoardEmp ?? "")) == "Y")
            {
                // With this flag on, a row is kept when its approval status is 'A' or null and its
                // agreement flag is 1 or null, or when webflag is 1.
                strSql.Append(" AND (((ApproveStatus = 'A' OR ApproveStatus  is null) and (CheckAgree = 1 OR CheckAgree is Null)) OR empinfo.webflag=1) ");
            }

            objComp = new SpineHREss.HomePageComp();

            ds = objComp.BirthDayReminders1(strSql.ToString());
            if (ds != null)
            {

                // An empty first table returns an empty string straight away, so the fallback card
                // below is not built in this case.
                if ((ds.Tables[0].Rows.Count == 0))
                {
                    return "";
                }
                else
                {
                    // The before-day setting is negated so that AddDays moves back in time. For
                    // example, with before 3, after 5 and today 10 March, the window runs from 7
                    // March (307) to 15 March (315).
                    BeforeDay = objWebUserSetup.BirthdayRemBeforeDay * -1;
                    AfterDay = objWebUserSetup.BirthdayRemAfterDay;
                    customerView.Table = ds.Tables[0];
                    DateTime NewDateBeforeDay = System.DateTime.Today.Date.AddDays(BeforeDay);
                    DateTime NewDateAfterDay = System.DateTime.Today.Date.AddDays(AfterDay);
                    // A single-digit day is padded with a zero, so 5 January becomes "1"+"0"+"5" =
                    // 105 and 23 November becomes 1123. Without the pad, 1 November would become
                    // 111 and sort before 15 January (115).
                    currentdateBefore = Convert.ToString(NewDateBeforeDay.Day).Length == 1 ? Convert.ToInt32(Convert.ToString(NewDateBeforeDay.Month) + "0" + Convert.ToString(NewDateBeforeDay.Day)) : Convert.ToInt32(Convert.ToString(NewDateBeforeDay.Month) + Convert.ToString(NewDateBeforeDay.Day));
                    currentdateAfter = Convert.ToString(NewDateAfterDay.Day).Length == 1 ? Convert.ToInt32(Convert.ToString(NewDateAfterDay.Month) + "0" + Convert.ToString(NewDateAfterDay.Day)) : Convert.ToInt32(Convert.ToString(NewDateAfterDay.Month) + Convert.ToString(NewDateAfterDay.Day));
                    rDATE = Convert.ToString(System.DateTime.Now.Day).Length == 1 ? Convert.ToInt32(Convert.ToString(System.DateTime.Now.Month) + "0" + Convert.ToString(System.DateTime.Now.Day)) : Convert.ToInt32(Convert.ToString(System.DateTime.Now.Month) + Convert.ToString(System.DateTime.Now.Day));

                    // When the window crosses the year end, the start is larger than the end. For
                    // example, with today 2 January, start 30 December (1230) and end 7 January
                    // (107), rows must match mDay >= 1230 or mDay <= 107, so OR is used in place
                    // of AND.
                    if (currentdateBefore > currentdateAfter)
                    {
                        customerView.RowFilter = "Convert(mDay, 'System.Int32')>=" + currentdateBefore.ToString()+ " or Convert(mDay, 'System.Int32')<=" + currentdateAfter.ToString();
                    }
                    else
                    {
                        customerView.RowFilter = "Convert(mDay, 'System.Int32')>=" + currentdateBefore.ToString() + " And Convert(mDay, 'System.Int32')<=" + currentdateAfter.ToString();
                    }
                    customerView.Sort = "mDay asc,emp_name asc";

                    // ToTable copies only the filtered rows, in the mDay-then-name order, so
                    // BirthDayTotalcount is the number of reminders in the whole window.
                    customerView.Table = customerView.ToTable();
                    BirthDayTotalcount = customerView.Table.Rows.Count;


                    customerView.RowFilter = "";
                    // The view now rests on the window rows, and this filter keeps only the rows
                    // whose mDay equals today's packed value, for example 310 on 10 March.
                    customerView.RowFilter = "Convert(mDay, 'System.Int32') =" + rDATE.ToString();
                    customerView.Table = customerView.ToTable();
                    BDnotTodaycount = customerView.Table.Rows.Count;
                    if (customerView.Count > 0)
                    {
                        htmlBuilder.Append(" <div class='card-header'> ");
                        htmlBuilder.Append(" <h5 class='Cardhead'> ");
                        htmlBuilder.Append("<label id='lblBDTitle' runat='server'>Birthday</label>");


                        // "View All" appears only when the window holds people whose day is not
                        // today, that is, total window rows minus today's rows is above zero.
                        if ((BirthDayTotalcount - BDnotTodaycount) > 0)
                        {
                            htmlBuilder.Append("<a href='BirthdayList.aspx'>");
                            htmlBuilder.Append("<small>View All</small> </a>");
                        }
                        htmlBuilder.Append(" </h5> ");
                        // The hidden count is the number of today's rows, which is not capped by
                        // RecordCount, so it can exceed the eight entries drawn.
                        htmlBuilder.Append("<input type='hidden' id='hdnBDCount' name='hdnBDCount' Value='");
                        htmlBuilder.Append(customerView.Count.ToString());
                        htmlBuilder.Append("' />");
                        htmlBuilder.Append(" </div> ");
                        htmlBuilder.Append(" <div id='slider1' class='card-body'> ");
                        htmlBuilder.Append("<table style='width: 100%;'> <tr> <td>");
                        htmlBuilder.Append("<a class='buttons prev' href='#'>&#60;</a>");
                        htmlBuilder.Append(" </td> <td> ");
                        htmlBuilder.Append("<div class='viewport'>");
                        htmlBuilder.Append(" <ul class='users-list clearfix overview'> ");

                        for (int i = 0; i < customerView.Count; i++)
                        {
                            htmlBuilder.Append(" <li> ");
                            htmlBuilder.Append("<img alt='Profile Pic' width='98' height='98' src='");
                            // The stored photo is used only when its name is non-blank and the
                            // file exists under the employee photo path. Otherwise the default
                            // EmpPhoto.jpg image is shown.
                            if ((System.Convert.ToString(customerView[i]["photo"]).Trim() != "") && (General.CheckFileExists(General.GetUserDataPath(Spn_Emphoto, System.Convert.ToString(customerView[i]["photo"]).Trim())) == true))
                            {
                                htmlBuilder.Append(HttpUtility.HtmlAttributeEncode(General.GetImagePath(Spn_Emphoto, System.Convert.ToString(customerView[i]["photo"]).Trim(), "")));
                            }
                            else
                            {
                                htmlBuilder.Append(General.GetImagePath(Spn_Emphoto, "EmpPhoto.jpg", ""));
                            }
                            htmlBuilder.Append("'>");

                            htmlBuilder.Append(" <span class='users-list-name'> ");
                            // Only an mType of "B" gets the cake icon, and every other value is
                            // shown as an anniversary.
                            if (customerView[i]["mType"].ToString() == "B")
                            {
                                htmlBuilder.Append("<i title='Birthday' style='color:#d08e8e;padding-right:10px;' class='BDColor custBday fa fa-birthday-cake'></i>");
                            }
                            else
                            {
                                htmlBuilder.Append("<i title='Anniversary' style='color:red;padding-right:10px;' class='custAnnv fa fa-heart'></i>");
                            }
                            // The name is converted to proper case before it is HTML-encoded, so
                            // "JOHN SMITH" is shown as "John Smith".
                            htmlBuilder.Append(HttpUtility.HtmlEncode(Microsoft.VisualBasic.Strings.StrConv(System.Convert.ToString(customerView[i]["emp_name"]), Microsoft.VisualBasic.VbStrConv.ProperCase, 0).ToString()));
                            htmlBuilder.Append(" - ");
                            htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(customerView[i]["emp_t_code"])));
                            htmlBuilder.Append(" </span> ");

                            htmlBuilder.Append("<span class='users-list-name'> <small>");
                            // The separators keep the parts apart without a leading or doubled
                            // bar. Designation "Manager", department "HR" and branch "B1" give
                            // "Manager | HR | B1". A blank department gives "Manager | B1", and a
                            // blank designation gives "HR | B1".
                            if (objWebsetup.HideDesignationBday != "Y")
                            {
                                htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(customerView[i]["DesigName"])));
                                if (Convert.ToString(customerView[i]["DesigName"]).Trim() != ""
                                    && Convert.ToString(customerView[i]["dept"]).Trim() != "")
                                {
                                    htmlBuilder.Append(" | ");
                                }
                            }
                            htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(customerView[i]["dept"])));
                            if (objWebsetup.HideBranchBday != "Y")
                            {
                                // This check still reads DesigName when designation display is
                                // hidden, so a bar can come before the branch even though no
                                // designation text was written.
                                if (Convert.ToString(customerView[i]["DesigName"]).Trim() != ""
                                    || Convert.ToString(customerView[i]["dept"]).Trim() != "")
                                {
                                    htmlBuilder.Append(" | ");
                                }
                                htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(customerView[i]["br_code"])));
                            }

                            htmlBuilder.Append(" </small> </span> ");

                            htmlBuilder.Append(" <span class='users-list-date'> ");
                            // Only month and day are compared, so the year of RemDate does not
                            // matter. Dates other than today and yesterday are shown as an
                            // abbreviated month name and day, for example "Mar-7".
                            if ((Convert.ToDateTime(customerView[i]["RemDate"]).Month == DateTime.Now.Month) && (Convert.ToDateTime(customerView[i]["RemDate"]).Day == DateTime.Now.Day))
                            {
                                htmlBuilder.Append("Today");
                            }
                            else if ((Convert.ToDateTime(customerView[i]["RemDate"]).Month == DateTime.Now.AddDays(-1).Month) && (Convert.ToDateTime(customerView[i]["RemDate"]).Day == DateTime.Now.AddDays(-1).Day))
                            {
                                htmlBuilder.Append("Yesterday");
                            }
                            else
                            {
                                htmlBuilder.Append(Microsoft.VisualBasic.DateAndTime.MonthName(System.Convert.ToDateTime(customerView[i]["RemDate"]).Month, true));
                                htmlBuilder.Append("-");
                                htmlBuilder.Append(System.Convert.ToDateTime(customerView[i]["RemDate"]).Day.ToString());
                            }
                            htmlBuilder.Append(" </span> ");

                            htmlBuilder.Append(" </li> ");
                            // i counts from 0, so the loop stops after the eighth entry when
                            // RecordCount is 8.
                            if (i >= RecordCount - 1)
                            {
                                break;
                            }
                        }

                        htmlBuilder.Append(" </ul> ");
                        htmlBuilder.Append(" </div> ");
                        htmlBuilder.Append(" </td> ");
                        htmlBuilder.Append(" <td> ");
                        htmlBuilder.Append("<a class='buttons next' href='#'>&#62;</a>");
                        htmlBuilder.Append(" </td> ");
                        htmlBuilder.Append(" </tr> </table> ");
                        htmlBuilder.Append(" </div> ");
                        htmlBuilder.Append(" </div> ");
                    }
                }
                // Appending an empty string leaves the builder empty, so the fallback check below
                // still applies when no row matched today.
                if ((customerView.Count == 0))
                {
                    htmlBuilder.Append("");
                }
            }
            else
            {
                htmlBuilder.Append("");
            }
            // This is reached with an empty builder when the data set was null, or when rows
            // existed but none fell on today. "View All" still appears here when the window held
            // other days.
            if (htmlBuilder.ToString() == "")
            {
                htmlBuilder.Append("");
                htmlBuilder.Append(" <div class='card-header'> ");
                htmlBuilder.Append(" <h5 class='Cardhead'> <i class='event'></i>");
                htmlBuilder.Append("<label id='lblBDTitle1' runat='server'>Birthday</label>");
                if ((BirthDayTotalcount - BDnotTodaycount) > 0)
                {
                    htmlBuilder.Append("<a href='BirthdayList.aspx'>");
                    htmlBuilder.Append("<small>View All</small> </a>");
                }
                htmlBuilder.Append(" </h5> ");
                htmlBuilder.Append("<asp:HiddenField ID='hdnBDCount' runat='server' Value='0' />");
                htmlBuilder.Append(" </div> ");
                htmlBuilder.Append(" <div class='card-body' id='d1'> ");
                htmlBuilder.Append("<div style='text-align: center;'><i class='fa fa-birthday-cake fa-4' aria-hidden='true' style='font-size: 6em;color:#d08e8e;'></i></div> ");
                htmlBuilder.Append("<div style='text-align: center;'>No One's Birthday Today</div> ");
                htmlBuilder.Append("</div> ");
            }
        }
        catch (Exception)
        {
            throw;
        }

        // The result is either the slider card for today's people or the fallback card, since the
        // empty-table case already returned above.
        return htmlBuilder.ToString();

    }

}

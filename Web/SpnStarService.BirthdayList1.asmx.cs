/*
 * Builds HTML fragments for two session-enabled web service methods. BirthdayList1 reads reminder
 * setup and the current employee. It may narrow the reminder query to the employee's own grade,
 * branch, department and other groupings. It then splits the returned rows into today, past and
 * upcoming groups around today's date and renders at most fifteen of them as a table.
 * FillVacanciesOld loads the vacancy list, groups it by distinct location and renders each
 * location's jobs as divs. Both return an empty string when there is nothing to show, and
 * BirthdayList1 writes into the htmlBuilder and objComp fields of the class.
 */
using System;
using System.Collections.Generic;
using System.Web;
using System.Web.UI;
using System.Data.SqlClient;
using System.Data;
using System.Linq;
using System.Text;
using System.Web.Script.Serialization;
using System.Web.Script.Services;
using System.Web.Services;
using SpineHREss;
using HRUserSetup;
using SpineCommon;
using Microsoft.VisualBasic;

public partial class SpnStarService : System.Web.Services.WebService
{
    /// <summary>
    /// Returns the birthday and anniversary reminder panel as an HTML string, or an empty string
    /// when no reminder falls inside the configured window.
    /// </summary>
    [ScriptMethod]
    [WebMethod(EnableSession = true)]
    public string BirthdayList1()
    {
        DataSet ds = null;
        DateTime datefrom = default(DateTime);
        DateTime dateto = default(DateTime);
        DataView dv1 = new DataView();
        int BeforeDays = 0;
        int AfterDays = 0;
        // DataShow is the total number of entries shown across all three groups. It also bounds
        // the per-group counter k in the render loop.
        int DataShow = 15;

        int i, k, l = 0;

        int FromDate, ToDate, CurDate, TC, PC, UC = 0;

        // More is set when the three groups together hold more than fifteen rows, which adds a
        // link to the full list page.
        bool More = false;
        // PastUpShow and UpComShow drive the render loop through three passes in order: today,
        // then past, then upcoming.
        bool PastUpShow = false;
        bool UpComShow = false;

        // htmlBuilder is a class field, so it is replaced on each call to keep a previous call's
        // output from leaking into this one.
        htmlBuilder = new StringBuilder();
        // Collects SQL predicate fragments, each starting with " and ", which are passed to
        // BirthDayReminders1.
        StringBuilder Condition = new StringBuilder();

        // The before/after day ranges and the Bday* flags come from this setup object for the
        // session's provider.
        PayslipUserSetUp obj = new PayslipUserSetUp(Convert.ToString(this.Session["Provider"]));
        obj.GetOtherWebUserSetup();

        WebSetUp objWeb = new WebSetUp(Convert.ToString(this.Session["Provider"]));
        objWeb.ReturnWebSetup();

        SpineHREss.EmpInfo objCurrentEmp = new SpineHREss.EmpInfo(Convert.ToString(this.Session["Provider"]));
        objCurrentEmp.CallFill_EmpInfo(General.GetCurrentEmp());
        int RoleId;
        bool Employee = true;
        List<int> UserTypeList = null;

        // UserType is a comma-separated list of integers. int.Parse throws FormatException on any
        // entry that is not an integer, including the empty entry left by a trailing comma. Find
        // returns the first value above 1, or 0 when there is none. For example, "1,3" gives 3, so
        // Employee becomes false and no filter is applied.
        if (Convert.ToString(Session["UserType"] + "").Trim() != string.Empty)
        {
            string[] Rights = Convert.ToString(Session["UserType"] + "").Trim().Split(',');
            UserTypeList = Rights.Select(n => int.Parse(n)).ToList();
            if (UserTypeList != null)
            {
                RoleId = UserTypeList.Find(x => x > 1);
                if (RoleId > 1)
                {
                    Employee = false;
                }
            }
        }

        // Only users without a role above 1 are narrowed. Each flag set to "Y" whose employee
        // value is non-blank or positive adds one equality test on empinfo.
        if (Employee)
        {

            if (Convert.ToString(obj.BdaySlfGrade + "") == "Y" && Convert.ToString(objCurrentEmp.Grade + "").Trim() != string.Empty)
            {
                Condition.Append(" and empinfo.gr_code='");
                // Single quotes are doubled so the value stays inside its SQL string literal.
                Condition.Append(Convert.ToString(objCurrentEmp.Grade + "").Trim().Replace("'", "''"));
                Condition.Append("'");
            }
            if (Convert.ToString(obj.BdaySlfBranch + "") == "Y" && Convert.ToString(objCurrentEmp.Branch + "").Trim() != string.Empty)
            {
                Condition.Append(" and empinfo.br_code='");
                Condition.Append(Convert.ToString(objCurrentEmp.Branch + "").Trim().Replace("'", "''"));
                Condition.Append("'");
            }
            if (Convert.ToString(obj.BdaySlfDept + "") == "Y" && Convert.ToString(objCurrentEmp.Dept + "").Trim() != string.Empty)
            {
                Condition.Append(" and empinfo.dept='");
                Condition.Append(Convert.ToString(objCurrentEmp.Dept + "").Trim().Replace("'", "''"));
                Condition.Append("'");
            }
            // Conversion.Val reads the leading number, so a blank or zero id adds no condition.
            if (Convert.ToString(obj.BdaySlfDivision + "") == "Y" && Conversion.Val(objCurrentEmp.DivisionId + "") > 0)
            {
                Condition.Append(" and empinfo.divisionid=");
                Condition.Append(Conversion.Val(objCurrentEmp.DivisionId + ""));
            }
            if (Convert.ToString(obj.BdaySlfUnit + "") == "Y" && Conversion.Val(objCurrentEmp.UnitId + "") > 0)
            {
                Condition.Append(" and empinfo.Unitid=");
                Condition.Append(Conversion.Val(objCurrentEmp.UnitId + ""));
            }
            if (Convert.ToString(obj.BdaySlfCategory + "") == "Y" && Conversion.Val(objCurrentEmp.CategoryId + "") > 0)
            {
                Condition.Append(" and empinfo.Categoryid=");
                Condition.Append(Conversion.Val(objCurrentEmp.CategoryId + ""));
            }
            if (Convert.ToString(obj.BdaySlfGroup + "") == "Y" && Conversion.Val(objCurrentEmp.GroupId + "") > 0)
            {
                Condition.Append(" and empinfo.Groupid=");
                Condition.Append(Conversion.Val(objCurrentEmp.GroupId + ""));
            }
        }



        objComp = new SpineHREss.HomePageComp();

        ds = objComp.BirthDayReminders1(Condition.ToString());


        if (ds != null)
        {
            // A result with no rows returns at once, before any table markup is started.
            if (ds.Tables[0].Rows.Count == 0)
            {
                return "";
            }
            // The before-day count is negated so AddDays moves backwards. For example, before 3
            // and after 7 on Mar 10 gives a window of Mar 7 to Mar 17.
            BeforeDays = (Convert.ToInt32(obj.BirthdayRemBeforeDay) * -1);
            AfterDays = Convert.ToInt32(obj.BirthdayRemAfterDay);
            dv1.Table = ds.Tables[0];

            datefrom = System.DateTime.Today.Date.AddDays(BeforeDays);
            dateto = System.DateTime.Today.Date.AddDays(AfterDays);
            // Dates are compared as integers of month followed by a two-digit day, so Mar 7 is
            // 307. A window crossing the year end, such as Dec 28 to Jan 5, would give an empty
            // range (1228 to 105). The new-year side is therefore prefixed with "2": ToDate
            // becomes 2105.
            if (dateto.Year > datefrom.Year)
            {
                // Only the day is zero-padded, which keeps month*100+day ordering; the month is
                // not padded.
                FromDate = Convert.ToString(datefrom.Day).Length == 1 ? Convert.ToInt32(Convert.ToString(datefrom.Month) + "0" + Convert.ToString(datefrom.Day)) : Convert.ToInt32(Convert.ToString(datefrom.Month) + Convert.ToString(datefrom.Day));
                ToDate = Convert.ToString(dateto.Day).Length == 1 ? Convert.ToInt32("2" + Convert.ToString(dateto.Month) + "0" + Convert.ToString(dateto.Day)) : Convert.ToInt32("2" + Convert.ToString(dateto.Month) + Convert.ToString(dateto.Day));
                for (i = 0; i <= dv1.Count - 1; i++)
                {
                    // Three-character mDay values (January to September) get the "2" prefix. Jan 3
                    // becomes 2103 and falls inside 1228..2105, while Sep 30 becomes 2930 and
                    // stays outside.
                    if (Convert.ToString(dv1[i]["mDay"]).Length == 3)
                    {
                        dv1[i]["mDay"] = "2" + Convert.ToString(dv1[i]["mDay"]);
                    }
                }
            }
            else
            {
                FromDate = Convert.ToString(datefrom.Day).Length == 1 ? Convert.ToInt32(Convert.ToString(datefrom.Month) + "0" + Convert.ToString(datefrom.Day)) : Convert.ToInt32(Convert.ToString(datefrom.Month) + Convert.ToString(datefrom.Day));
                ToDate = Convert.ToString(dateto.Day).Length == 1 ? Convert.ToInt32(Convert.ToString(dateto.Month) + "0" + Convert.ToString(dateto.Day)) : Convert.ToInt32(Convert.ToString(dateto.Month) + Convert.ToString(dateto.Day));
            }

            // Keeps only rows inside the window. If none remain, the method returns an empty
            // string.
            dv1.RowFilter = "Convert(mDay, 'System.Int32')>=" + FromDate + " And Convert(mDay, 'System.Int32')<=" + ToDate;
            if (dv1.Count == 0)
            {
                return "";
            }

            // Today is encoded the same way.
            CurDate = Convert.ToString(System.DateTime.Now.Day).Length == 1 ? (Convert.ToInt32(Convert.ToString(System.DateTime.Now.Month) + "0" + Convert.ToString(System.DateTime.Now.Day))) : Convert.ToInt32(Convert.ToString(System.DateTime.Now.Month) + Convert.ToString(System.DateTime.Now.Day));
            // Today is prefixed only when the window crosses the year end and today is already in
            // the new year. Jan 2 with a window from Dec 28 gives 2102, while Dec 30 stays 1230
            // and still sorts between 1228 and 2105.
            if (dateto.Year > datefrom.Year && System.DateTime.Today.Year > datefrom.Year)
            {
                CurDate = Convert.ToInt32("2" + Convert.ToString(CurDate));
            }
            // TC, PC and UC count today's, past and upcoming rows. The default quotas 6, 4 and 5
            // add up to DataShow, and each is capped at its group's count.
            TC = 0;
            PC = 0;
            UC = 0;
            int TCValue = 6;
            int PCValue = 4;
            int UCValue = 5;
            int ValuesgetShow = DataShow;

            string PrefferFrom = "";

            dv1.RowFilter = "";
            dv1.RowFilter = "Convert(mDay, 'System.Int32') =" + CurDate;
            TC = dv1.Count;
            if (dv1.Count < TCValue) { TCValue = dv1.Count; }

            dv1.RowFilter = "";
            dv1.RowFilter = "Convert(mDay, 'System.Int32')>=" + FromDate + " And Convert(mDay, 'System.Int32')<" + CurDate;
            PC = dv1.Count;
            if (dv1.Count < PCValue) { PCValue = dv1.Count; }


            dv1.RowFilter = "";
            dv1.RowFilter = "Convert(mDay, 'System.Int32')>" + CurDate + " And Convert(mDay, 'System.Int32')<=" + ToDate;
            UC = dv1.Count;
            if (dv1.Count < UCValue) { UCValue = dv1.Count; }

            if (TC + PC + UC > 15)
            {
                More = true;
            }

            // When a group is short, its unused slots go to the group with the largest count, ties
            // going to past over today and to upcoming over past. Example: counts 1, 10, 2 give
            // quotas 1, 4, 2, so past is preferred and its quota becomes 15 - 1 - 2 = 12.
            if (TCValue + PCValue + UCValue != DataShow)
            {
                if (TC > PC)
                    PrefferFrom = TC > UC ? "T" : "U";
                else
                    PrefferFrom = PC > UC ? "P" : "U";

                if (PrefferFrom != "T")
                {
                    ValuesgetShow -= TCValue;
                }

                if (PrefferFrom != "P")
                {
                    ValuesgetShow -= PCValue;
                }

                if (PrefferFrom != "U")
                {
                    ValuesgetShow -= UCValue;
                }

                // The preferred quota may exceed that group's row count. That is harmless because
                // the render loop also ends at the last row.
                if (PrefferFrom == "T")
                {
                    TCValue = ValuesgetShow;
                }
                else if (PrefferFrom == "P")
                {
                    PCValue = ValuesgetShow;
                }
                else if (PrefferFrom == "U")
                {
                    UCValue = ValuesgetShow;
                }

            }
            // Outer table with a thin spacer row; each group adds a heading row and a row holding
            // its own inner table.
            htmlBuilder.Append("<table id='brim' style='width:100%; border-collapse:collapse'>");

            htmlBuilder.Append("<tr>");
            htmlBuilder.Append("<td style='height:2px'>");

            htmlBuilder.Append("</td>");
            htmlBuilder.Append("</tr>");

            // First pass: today's rows sorted by date then name. The heading shows the group's
            // full count even when fewer rows are rendered.
            dv1.RowFilter = "";
            dv1.RowFilter = "Convert(mDay, 'System.Int32') =" + CurDate;
            dv1.Sort = "mDay asc,emp_name asc";
            if (Conversion.Val(dv1.Count + "") > 0)
            {
                htmlBuilder.Append("<tr>");
                htmlBuilder.Append("<td class='BdayToday'>");
                htmlBuilder.Append("Today (");
                htmlBuilder.Append(dv1.Count);
                htmlBuilder.Append(")");
                htmlBuilder.Append("</td>");
                htmlBuilder.Append("</tr>");
                htmlBuilder.Append("<tr>");
                htmlBuilder.Append("<td style='padding-top:6px'>");
            }
            // k starts at DataShow minus the group's quota, so the loop breaks after exactly that
            // many rows. For example, TCValue 6 gives k = 9, which reaches 15 on the sixth row.
            // The check follows each row, so a non-empty group shows at least one.
            k = DataShow - TCValue;

            PastUpShow = true;
            // Each pass renders the current filter's rows and then switches the filter to the next
            // group. The pass after upcoming exits.
            while (true)
            {
                // The inner table is opened and closed only when the current filter has rows. The
                // filter is not changed between the two checks, so the tags stay paired.
                if (Conversion.Val(dv1.Count + "") > 0)
                {
                    htmlBuilder.Append("<table style='border-collapse:collapse'>");
                }



                for (l = 0; l < dv1.Count; l++)
                {
                    htmlBuilder.Append("<tr>");
                    htmlBuilder.Append("<td rowspan='3' class='BdayPhoto'>");
                    htmlBuilder.Append("<img border=0 src='");

                    // Uses the employee's photo only when the photo column is non-blank and the
                    // file exists; otherwise the default EmpPhoto.jpg image is used.
                    if (Convert.ToString(dv1[l]["photo"]).Trim() != "" && General.CheckFileExists(General.GetUserDataPath(Spn_Emphoto, Convert.ToString(dv1[l]["photo"]).Trim())))
                    {
                        htmlBuilder.Append(HttpUtility.HtmlAttributeEncode(General.GetImagePath(Spn_Emphoto, Convert.ToString(dv1[l]["photo"]).Trim(), "")));
                    }
                    else
                    {
                        htmlBuilder.Append(HttpUtility.HtmlAttributeEncode(General.GetImagePath(Spn_Emphoto, "EmpPhoto.jpg", "")));
                    }
                    htmlBuilder.Append("'>");
                    htmlBuilder.Append("</td>");

                    htmlBuilder.Append("<td class='BdayName'>");
                    // Each argument is JavaScript-string-encoded for its single-quoted position,
                    // then the whole URL is attribute-encoded and wrapped in double quotes
                    // (Chr(34)).
                    htmlBuilder.Append("<a href=" + Strings.Chr(34) + HttpUtility.HtmlAttributeEncode("javascript:openBirthdaWish('" + HttpUtility.JavaScriptStringEncode(dv1[l]["emp_code"].ToString()) + "','" + HttpUtility.JavaScriptStringEncode(dv1[l]["RemDate"].ToString()) + "','" + HttpUtility.JavaScriptStringEncode(dv1[l]["mType"].ToString()) + "');") + Strings.Chr(34) + " >");
                    // The name is converted to proper case before HTML encoding.
                    htmlBuilder.Append(HttpUtility.HtmlEncode(Strings.StrConv(Convert.ToString(dv1[l]["emp_name"]), VbStrConv.ProperCase,0)));
                    htmlBuilder.Append("</a>");
                    htmlBuilder.Append("</td>");
                    htmlBuilder.Append("</tr>");
                    htmlBuilder.Append("<tr>");
                    htmlBuilder.Append("<td class='BdayDesig'>");
                    htmlBuilder.Append("<span>");
                    htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(dv1[l]["DesigName"])));
                    // The " | " separator appears only when both designation and department are
                    // non-blank.
                    if (Convert.ToString(dv1[l]["DesigName"]).Trim() != "" && Convert.ToString(dv1[l]["dept"]).Trim() != "")
                    {
                        htmlBuilder.Append(" | ");
                    }
                    htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(dv1[l]["dept"])));
                    htmlBuilder.Append("</span>");
                    htmlBuilder.Append("</td>");
                    htmlBuilder.Append("</tr>");
                    htmlBuilder.Append("<tr>");
                    htmlBuilder.Append("<td class='BdayDate'>");
                    htmlBuilder.Append("<span>");
                    // mType "B" is shown as Birthday and any other value as Anniversary.
                    if (dv1[l]["mType"].ToString() == "B")
                    {
                        htmlBuilder.Append("Birthday");
                    }
                    else
                    {
                        htmlBuilder.Append("Anniversary");
                    }
                    // No date suffix is shown for today's entries. An entry in the current month
                    // on yesterday's day number shows "Yesterday". Any other entry shows the
                    // abbreviated month name and day.
                    if (Convert.ToDateTime(dv1[l]["RemDate"]).Month == DateTime.Now.Month && Convert.ToDateTime(dv1[l]["RemDate"]).Day == DateTime.Now.Day)
                    {
                    }
                    else if (Convert.ToDateTime(dv1[l]["RemDate"]).Month == DateTime.Now.Month && Convert.ToDateTime(dv1[l]["RemDate"]).Day == DateTime.Now.AddDays(-1).Day)
                    {
                        htmlBuilder.Append(" : Yesterday");
                    }
                    else
                    {
                        htmlBuilder.Append(" : ");

                        htmlBuilder.Append(DateAndTime.MonthName(Convert.ToDateTime(dv1[l]["RemDate"]).Month, true));
                        htmlBuilder.Append("-");
                        htmlBuilder.Append(Convert.ToDateTime(dv1[l]["RemDate"]).Day.ToString());
                    }
                    htmlBuilder.Append("</span>");
                    htmlBuilder.Append("</td>");
                    htmlBuilder.Append("</tr>");
                    // Counts rendered rows toward this group's quota.
                    k += 1;

                    if (k >= DataShow)
                    {
                        break;
                    }
                }

                // Closes the inner table and the heading's content cell opened for this group.
                if (Conversion.Val(dv1.Count + "") > 0)
                {
                    htmlBuilder.Append("</table>");
                    htmlBuilder.Append("</td>");
                    htmlBuilder.Append("</tr>");
                }

                // After today's pass, switches to past rows (from FromDate up to but not including
                // today) and arms UpComShow for the pass after.
                if (PastUpShow)
                {
                    PastUpShow = false;

                    dv1.RowFilter = "";
                    dv1.RowFilter = "Convert(mDay, 'System.Int32')>=" + FromDate + " And Convert(mDay, 'System.Int32')<" + CurDate;
                    dv1.Sort = "mDay asc,emp_name asc";

                    if (Conversion.Val(dv1.Count + "") > 0)
                    {
                        htmlBuilder.Append("<tr>");
                        htmlBuilder.Append("<td class='BdayPastUpComing'>");
                        htmlBuilder.Append("Past (");
                        htmlBuilder.Append(dv1.Count);
                        htmlBuilder.Append(")</td>");
                        htmlBuilder.Append("</tr>");
                        htmlBuilder.Append("<tr>");
                        htmlBuilder.Append("<td style='padding-top:6px'>");
                    }
                    // Resets k so the past group renders up to PCValue rows.
                    k = DataShow - PCValue;

                    UpComShow = true;
                }
                else if (UpComShow)
                {
                    UpComShow = false;

                    dv1.RowFilter = "";
                    dv1.RowFilter = "Convert(mDay, 'System.Int32')>" + CurDate + " And Convert(mDay, 'System.Int32')<=" + ToDate;
                    dv1.Sort = "mDay asc,emp_name asc";
                    if (Conversion.Val(dv1.Count + "") > 0)
                    {
                        htmlBuilder.Append("<tr>");
                        htmlBuilder.Append("<td class='BdayPastUpComing'>");
                        htmlBuilder.Append("Up Coming (");
                        htmlBuilder.Append(dv1.Count);
                        htmlBuilder.Append(")</td>");
                        htmlBuilder.Append("</tr>");
                        htmlBuilder.Append("<tr>");
                        htmlBuilder.Append("<td style='padding-top:6px'>");
                    }
                    k = DataShow - UCValue;
                }
                else
                {
                    // Reached after the upcoming pass, when both flags are false.
                    break;
                }
            }

            // More links to BirthdayList.aspx when over fifteen rows exist in total, even if every
            // shown group fitted its quota.
            if (More)
            {
                htmlBuilder.Append("<tr>");
                htmlBuilder.Append("<td class='BdayMore' align='right'>");
                htmlBuilder.Append("<a href='BirthdayList.aspx'>");
                htmlBuilder.Append("<span>");
                htmlBuilder.Append("More...");
                htmlBuilder.Append("</span></a>");
                htmlBuilder.Append("</td>");
                htmlBuilder.Append("</tr>");
            }

            htmlBuilder.Append("</table>");
            if (dv1.Count == 0)
            {
                htmlBuilder.Append("");
            }
        }

        else
        {
            htmlBuilder.Append("");

        }

        return htmlBuilder.ToString();
    }

    /// <summary>
    /// Renders open vacancies grouped by location, or returns an empty string when the dataset is
    /// null or has no rows.
    /// </summary>
    [WebMethod(EnableSession = true)]
    public string FillVacanciesOld()
    {
        Page _Page = new Page();
        int i = 0, j = 0;
        List<string> dslist = new List<string>();
        DataTable tmpDS = new DataTable();
        StringBuilder strBld = new StringBuilder();

        // The provider is read from the Session of a newly created Page; "0" and "" are passed
        // through as given.
        DataSet Ds = SpineRecruitment.VacancyMaster.FillVacancylist(Convert.ToString(_Page.Session["Provider"]), "0", "");
        strBld.Append("");
        if (Ds != null)
        {
            if (Ds.Tables[0].Rows.Count>0)
            {
                // ToTable(true, "Location") yields one row per distinct Location value.
                var uniqueVal = Ds.Tables[0].DefaultView.ToTable(true, "Location").AsEnumerable();
                // Field<string> gives null for a database null, which the later ?? turns into an
                // empty string.
                dslist = uniqueVal.Select(x => Convert.ToString(x.Field<string>("Location"))).ToList();
                strBld.Append("<table border='0' width='100%'>");

                strBld.Append("<tr>");
                strBld.Append("<td>");


                if (dslist.Count > 0)
                {
                    for (j = 0; j < dslist.Count; j++)
                    {
                        Ds.Tables[0].DefaultView.RowFilter = "";
                        // Filters the default view to one location, doubling quotes for the filter
                        // literal. A null location becomes '' here, which matches only rows whose
                        // Location is an empty string.
                        Ds.Tables[0].DefaultView.RowFilter = "Location='" + Convert.ToString(dslist[j] ?? "").Replace("'", "''") + "'";
                        if (Ds.Tables[0].DefaultView.Count > 0)
                        {
                            strBld.Append("<div style='background-color:");
                            // Location blocks alternate background colours by their index j,
                            // starting with the light grey.
                            if (j % 2 == 0)
                            {
                                strBld.Append("#F9F9F9'");
                            }
                            else
                            {
                                strBld.Append("#FFFFFF'");
                            }
                            strBld.Append(">");
                            strBld.Append("<div Class='vacancyHeader'> Location : ");
                            strBld.Append(HttpUtility.HtmlEncode(Convert.ToString(dslist[j] ?? "")));
                            strBld.Append(" (");
                            // The job count includes every row at this location, even those later
                            // skipped for a blank designation.
                            strBld.Append(Ds.Tables[0].DefaultView.Count);
                            strBld.Append(" Jobs)");
                            strBld.Append("</div>");

                            // Copies the filtered rows into a separate table, which is then
                            // indexed row by row.
                            tmpDS = Ds.Tables[0].DefaultView.ToTable();
                            for (i = 0; i < tmpDS.Rows.Count; i++)
                            {
                                // Rows with a blank designation are left out of the listing.
                                if (Convert.ToString(tmpDS.Rows[i]["DesigName"]) != "")
                                {
                                    strBld.Append("<div Class='vacancyTitle'> ");
                                    strBld.Append(HttpUtility.HtmlEncode(Convert.ToString(tmpDS.Rows[i]["DesigName"])));
                                    strBld.Append(" | Posts : ");
                                    strBld.Append(HttpUtility.HtmlEncode(Convert.ToString(tmpDS.Rows[i]["NoPost"])));
                                    strBld.Append("</div>");

                                    strBld.Append("<div> Posted : ");
                                    strBld.Append(SpineCommon.GlobalFunctions.FormatDate(Convert.ToDateTime(tmpDS.Rows[i]["DatePosted"]), 6));
                                    strBld.Append("</div> ");

                                    strBld.Append("<div Class='vacancySeparator'> Experience : ");
                                    // ExpYear is treated as a number of months. Values below 12
                                    // are printed as given with "months"; otherwise Val's double
                                    // is divided by 12, so 18 prints "1.5 years" and 24 prints "2
                                    // years".
                                    if (Conversion.Val(tmpDS.Rows[i]["ExpYear"] + "") < 12)
                                    {
                                        strBld.Append(HttpUtility.HtmlEncode(Convert.ToString(tmpDS.Rows[i]["ExpYear"])));
                                        strBld.Append(" months");
                                    }
                                    else
                                    {
                                        strBld.Append(Conversion.Val(tmpDS.Rows[i]["ExpYear"] + "") / 12);
                                        strBld.Append(" years");
                                    }
                                    strBld.Append("</div>");
                                }
                            }

                            // Closes the coloured block opened for this location.
                            strBld.Append("</div>");
                        }
                    }
                }

                strBld.Append("</td>");
                strBld.Append("</tr>");
                strBld.Append("</table>");
            }

        }
        return strBld.ToString();
        
    }

}

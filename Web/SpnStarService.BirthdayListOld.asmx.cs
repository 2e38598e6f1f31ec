/*
 * Builds the HTML for a birthday and anniversary card, based on the signed-in employee's session.
 * It reads the provider and user type from the session and loads the web user setup and the
 * current employee's record. When the user type list has no value above 1, it narrows the reminder
 * query to the employee's own grade, branch, department, division, unit, category or group, as the
 * setup flags require. The returned rows are split by an integer month-day key into before-today,
 * today and after-today windows, whose counts set per-group caps out of eight slots. Only today's
 * rows are written into a slider list, and a View All link is added when the three windows
 * together hold more than eight rows.
 */
using System;
using SpineCommon;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.Services;
using System.Web.Script.Serialization;
using System.Web.Script.Services;
using System.Data;
using System.Text;
using System.Web.Configuration;
using Microsoft.VisualBasic;

public partial class SpnStarService : System.Web.Services.WebService
{
    /// <summary>
    /// Returns the card markup as a string. The result is empty when the query gives no data, when
    /// no row falls in the reminder window, or when an exception occurs before any markup is
    /// written.
    /// </summary>
    public String BirthdayListOld()
    {
        DataSet ds = null;
        DateTime cuurentDate, RemDate;
        DataView dvBirthday = new DataView();

        int currentDay;
        int BirthdayRemBeforeDay;
        int BirthdayRemAfterDay;
        // Total number of slots shared by the today, before-today and after-today groups; it is
        // also the threshold for the View All link.
        int Totdisplay = 8;
        int BirthdayRemBeforeDayofMonth;
        int BirthdayRemAfterDayofMonth;
        int ii;
        int CurrEmp;
        bool blnMore = false;
        int fourEmp = 0;
        int thirdEmp = 0;
        int retString2;
        string retString3;
        bool firstTime = false;
        // htmlBuilder is a class-level field, but it is replaced on every call, so the final
        // return holds only this call's markup.
        htmlBuilder = new StringBuilder();
        string retString;
        try
        {
            firstTime = false;
            HRUserSetup.PayslipUserSetUp objsetup1 = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
            objsetup1.GetOtherWebUserSetup();
            StringBuilder sbFilter = new StringBuilder();
            SpineHREss.EmpInfo objempInfo = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));
            objempInfo.CallFill_EmpInfo(General.GetCurrentEmp());
            int UsrType = 0;
            bool IsgrpAdmin = true;
            List<int> UserTypelist = null;
            // Session UserType is a comma-separated list of integers. A non-numeric entry makes
            // int.Parse throw, and the catch then returns the still-empty builder.
            if (Convert.ToString(Session["UserType"]).Trim() != string.Empty)
            {
                string[] _temp = Convert.ToString(Session["UserType"]).Trim().Split(',');
                UserTypelist = _temp.Select(n => int.Parse(n)).ToList();
                {
                    if (UserTypelist != null)
                    {
                        // Find returns the first value above 1, or 0 when there is none. For "0,1"
                        // it returns 0 and the user keeps the own-group filters. For "1,3" it
                        // returns 3 and all of those filters are skipped.
                        UsrType = UserTypelist.Find(x => x > 1);
                        if (UsrType > 1)
                        {
                            IsgrpAdmin = false;
                        }
                    }
                }
            }
            if (IsgrpAdmin)
            {

                // Text codes are trimmed and have single quotes doubled before going inside a
                // quoted SQL literal, so a grade O'K becomes O''K. A blank code adds no clause.
                if (Convert.ToString(objsetup1.BdaySlfGrade) == "Y" && Convert.ToString(objempInfo.Grade ?? "").Trim() != string.Empty)
                {
                    sbFilter.Append(" and empinfo.gr_code='");
                    sbFilter.Append(Convert.ToString(objempInfo.Grade ?? "").Trim().Replace("'", "''"));
                    sbFilter.Append("'");
                }
                // Branch
                if (Convert.ToString(objsetup1.BdaySlfBranch) == "Y" && Convert.ToString(objempInfo.Branch ?? "").Trim() != string.Empty)
                {
                    sbFilter.Append(" and empinfo.br_code='");
                    sbFilter.Append(Convert.ToString(objempInfo.Branch ?? "").Trim().Replace("'", "''"));
                    sbFilter.Append("'");
                }

                //Dept
                if (Convert.ToString(objsetup1.BdaySlfDept) == "Y" && Convert.ToString(objempInfo.Dept ?? "").Trim() != string.Empty)
                {
                    sbFilter.Append(" and empinfo.dept='");
                    sbFilter.Append(Convert.ToString(objempInfo.Dept ?? "").Trim().Replace("'", "''"));
                    sbFilter.Append("'");
                }



                // Division
                if (Convert.ToString(objsetup1.BdaySlfDivision) == "Y" && Conversion.Val(objempInfo.DivisionId + "") > 0)
                {
                    sbFilter.Append(" and empinfo.divisionid=");
                    sbFilter.Append(Conversion.Val(objempInfo.DivisionId + ""));
                }
                // Unit
                if (Convert.ToString(objsetup1.BdaySlfUnit) == "Y" && Conversion.Val(objempInfo.UnitId + "") > 0)
                {
                    sbFilter.Append(" and empinfo.Unitid=");
                    sbFilter.Append(Conversion.Val(objempInfo.UnitId + ""));
                }
                // Category
                if (Convert.ToString(objsetup1.BdaySlfCategory) == "Y" && Conversion.Val(objempInfo.CategoryId + "") > 0)
                {
                    sbFilter.Append(" and empinfo.Categoryid=");
                    sbFilter.Append(Conversion.Val(objempInfo.CategoryId + ""));
                }
                // Group
                if (Convert.ToString(objsetup1.BdaySlfGroup) == "Y" && Conversion.Val(objempInfo.GroupId + "") > 0)
                {
                    sbFilter.Append(" and empinfo.Groupid=");
                    sbFilter.Append(Conversion.Val(objempInfo.GroupId + ""));
                }
            }

            // Filter Board Employee
            if (Convert.ToString(objsetup1.DontShowOnBoardEmp) == "Y")
            {
                // This check sits outside the IsgrpAdmin block, so it applies to every user type.
                // It keeps only rows that are approved or have no status, are agreed or have no
                // flag, and have webflag set to 1.
                sbFilter.Append(" AND ((ApproveStatus = 'A' OR ApproveStatus  is null) and (CheckAgree = 1 OR CheckAgree is Null) AND empinfo.webflag=1) ");
            }
            objComp = new SpineHREss.HomePageComp();
            // Every clause begins with "and", so sbFilter is a run of conjunctions. It is passed
            // as a whole to BirthDayReminders1 and is empty when no flag applies.
            ds = objComp.BirthDayReminders1(sbFilter.ToString());

            if (ds != null)
            {
                if (ds.Tables[0].Rows.Count == 0)
                {
                    return retString = "";
                }

                // The before-day setting is negated so that AddDays moves the window start back
                // from today.
                BirthdayRemBeforeDay = objsetup1.BirthdayRemBeforeDay * -1;
                BirthdayRemAfterDay = objsetup1.BirthdayRemAfterDay;

                dvBirthday.Table = ds.Tables[0];
                cuurentDate = DateTime.Today.Date;
                cuurentDate = cuurentDate.Date.AddDays(BirthdayRemBeforeDay);
                RemDate = DateTime.Today.Date;
                RemDate = RemDate.Date.AddDays(BirthdayRemAfterDay);

                // The month-day key is the month followed by a two-digit day, read as an integer.
                // March 5 gives "3"+"0"+"5" = 305 and December 25 gives 1225, so keys sort in
                // calendar order within one year.
                BirthdayRemBeforeDayofMonth = Convert.ToString(cuurentDate.Day).Length == 1 ? Convert.ToInt32(Convert.ToString(cuurentDate.Month) + "0" + Convert.ToString(cuurentDate.Day)) : Convert.ToInt32(Convert.ToString(cuurentDate.Month) + Convert.ToString(cuurentDate.Day));
                BirthdayRemAfterDayofMonth = Convert.ToString(RemDate.Day).Length == 1 ? Convert.ToInt32(Convert.ToString(RemDate.Month) + "0" + Convert.ToString(RemDate.Day)) : Convert.ToInt32(Convert.ToString(RemDate.Month) + Convert.ToString(RemDate.Day));
                int dateinMonth = Convert.ToString(DateTime.Now.Day).Length == 1 ? Convert.ToInt32(Convert.ToString(DateTime.Now.Month) + "0" + Convert.ToString(DateTime.Now.Day)) : Convert.ToInt32(Convert.ToString(DateTime.Now.Month) + Convert.ToString(DateTime.Now.Day));
                currentDay = dateinMonth;
                // When the window crosses the new year, the start key is larger than the end key
                // and the filter joins the two ranges with "or". Example: today is Jan 2, with 5
                // days before and 3 after. The start is Dec 28 (1228) and the end is Jan 5 (105),
                // so the filter becomes mDay>=1228 or mDay<=105.
                if (BirthdayRemBeforeDayofMonth > BirthdayRemAfterDayofMonth)
                {
                    dvBirthday.RowFilter = "Convert(mDay, 'System.Int32')>=" + BirthdayRemBeforeDayofMonth.ToString() + " or Convert(mDay, 'System.Int32')<=" + BirthdayRemAfterDayofMonth.ToString();
                }
                else
                {
                    dvBirthday.RowFilter = "Convert(mDay, 'System.Int32')>=" + BirthdayRemBeforeDayofMonth.ToString() + " And Convert(mDay, 'System.Int32')<=" + BirthdayRemAfterDayofMonth.ToString();
                }
                dvBirthday.Sort = "mDay asc,emp_name asc";

                // No reminder falls inside the whole window, so nothing is written and an empty
                // string is returned.
                if (dvBirthday.Count == 0)
                {
                    return retString = "";
                }

                retString2 = 0;
                thirdEmp = 0;
                fourEmp = 0;
                // Starting caps: up to 4 rows for today and up to 3 each for the before-today and
                // after-today groups. Each cap is then lowered to that group's actual count.
                int MaxSetRow = 4;
                int MaxNextRow = 3;
                int MaxPreRow = 3;
                int TotDisplay1 = Totdisplay;

                retString3 = "";

                dvBirthday.RowFilter = "";

                // retString2 counts rows whose key equals today's key exactly.
                dvBirthday.RowFilter = "Convert(mDay, 'System.Int32') =" + currentDay.ToString();
                retString2 = dvBirthday.Count;

                if (dvBirthday.Count < MaxSetRow)
                    MaxSetRow = dvBirthday.Count;

                dvBirthday.RowFilter = "";
                // The before-today window runs from the start key up to, but not including, today.
                // With today at Jan 2 (102) and the start at 1228, the start key is larger, so the
                // filter becomes mDay>=1228 or mDay<102.
                if (BirthdayRemBeforeDayofMonth > currentDay)
                {
                    dvBirthday.RowFilter = "Convert(mDay, 'System.Int32')>=" + BirthdayRemBeforeDayofMonth.ToString() + " or Convert(mDay, 'System.Int32')<" + currentDay.ToString();
                }
                else
                {
                    dvBirthday.RowFilter = "Convert(mDay, 'System.Int32')>=" + BirthdayRemBeforeDayofMonth.ToString() + " And Convert(mDay, 'System.Int32')<" + currentDay.ToString();
                }
                dvBirthday.Sort = "mDay asc,emp_name asc";
                fourEmp = dvBirthday.Count;

                if (dvBirthday.Count < MaxNextRow)
                    MaxNextRow = dvBirthday.Count;

                dvBirthday.RowFilter = "";
                // The after-today window runs from just after today up to the end key. It wraps
                // with "or" when today's key is larger, for example today Dec 30 (1230) and end
                // Jan 2 (102).
                if (currentDay > BirthdayRemAfterDayofMonth)
                {
                    dvBirthday.RowFilter = "Convert(mDay, 'System.Int32')>" + currentDay.ToString() + " or Convert(mDay, 'System.Int32')<=" + BirthdayRemAfterDayofMonth.ToString();
                }
                else
                {
                    dvBirthday.RowFilter = "Convert(mDay, 'System.Int32')>" + currentDay.ToString() + " And Convert(mDay, 'System.Int32')<=" + BirthdayRemAfterDayofMonth.ToString();
                }
                dvBirthday.Sort = "mDay asc,emp_name asc";
                thirdEmp = dvBirthday.Count;

                if (dvBirthday.Count < MaxPreRow)
                    MaxPreRow = dvBirthday.Count;

                // The View All link depends on the uncapped counts of all three windows, not on
                // how many rows are shown.
                if (retString2 + fourEmp + thirdEmp > Totdisplay)
                    blnMore = true;


                // When the caps do not add up to eight, the spare slots go to the group chosen
                // below. Example: counts 6 today, 1 before and 0 after give caps 4, 1 and 0, which
                // sum to 5. Today is chosen, TotDisplay1 becomes 8-1-0 = 7, and MaxSetRow becomes
                // 7.
                if (!(MaxSetRow + MaxNextRow + MaxPreRow == Totdisplay))
                {
                    // "T" is chosen when today's count is above both others. Otherwise "P" is
                    // chosen when the before-today count is strictly larger than both, and "U" in
                    // every other case, ties included.
                    retString3 = (retString2 > fourEmp) ? ((retString2 > thirdEmp) ? "T" : "U") : ((fourEmp > thirdEmp) ? "P" : "U");

                    if (retString3 != "T")
                    {
                        // TotDisplay1 ends as eight minus the caps of the two groups not chosen,
                        // and that remainder becomes the chosen group's cap.
                        TotDisplay1 = TotDisplay1 - MaxSetRow;
                    }
                    if (retString3 != "P")
                    {
                        TotDisplay1 = TotDisplay1 - MaxNextRow;
                    }
                    if (retString3 != "U")
                    {
                        TotDisplay1 = TotDisplay1 - MaxPreRow;
                    }
                    if (retString3 == "T")
                    {
                        MaxSetRow = TotDisplay1;
                    }
                    else if (retString3 == "P")
                    {
                        MaxNextRow = TotDisplay1;
                    }
                    else if (retString3 == "U")
                    {
                        MaxPreRow = TotDisplay1;
                    }
                }

                // The view is reset to today's rows only, in mDay and name order, for rendering.
                dvBirthday.RowFilter = "";
                dvBirthday.RowFilter = "Convert(mDay, 'System.Int32') =" + currentDay.ToString();
                dvBirthday.Sort = "mDay asc,emp_name asc";

                // CurrEmp starts at eight minus today's cap, and the loop stops once it reaches
                // eight, so at most MaxSetRow rows are written. With MaxSetRow 7, CurrEmp starts
                // at 1 and the loop breaks after the seventh row.
                CurrEmp = Totdisplay - MaxSetRow;

                // firstTime is set to false at the start of the try block, so the header and the
                // slider opening markup are written exactly once per call.
                if (firstTime == false)
                {

                    firstTime = true;

                    htmlBuilder.Append(" <div class='card-header'> ");
                    htmlBuilder.Append(" <h5 class='Cardhead'> ");
                    htmlBuilder.Append("Birthday");
                    // This link appears only when the three windows together hold more than eight
                    // rows.
                    if (blnMore == true)
                    {
                        htmlBuilder.Append("<a href='BirthdayList.aspx'>");
                        htmlBuilder.Append("<small>View All</small> </a>");
                    }
                    htmlBuilder.Append(" </h5> ");
                    htmlBuilder.Append(" </div> ");

                    //---- start
                    htmlBuilder.Append(" <div id='slider1' class='card-body'> ");
                    htmlBuilder.Append("<table style='width: 100%;'> <tr> <td>");
                    htmlBuilder.Append("<a class='buttons prev' href='#'>&#60;</a>");
                    //---- up start

                    htmlBuilder.Append(" </td> <td> ");
                    htmlBuilder.Append("<div class='viewport'>");
                    htmlBuilder.Append(" <ul class='users-list clearfix overview'> ");
                }
                for (ii = 0; ii < dvBirthday.Count; ii++)
                {
                    htmlBuilder.Append(" <li> ");
                    htmlBuilder.Append("<img alt='Profile Pic' width='98' height='98' src='");
                    // The stored photo is used only when the photo value is non-blank and the file
                    // exists under the Spn_Emphoto data path. Otherwise the default EmpPhoto.jpg
                    // image path is used. Both paths are attribute-encoded.
                    if (Convert.ToString(dvBirthday[ii]["photo"]).Trim() != "" && General.CheckFileExists(General.GetUserDataPath(Spn_Emphoto, Convert.ToString(dvBirthday[ii]["photo"]).Trim())))
                    {
                        htmlBuilder.Append(HttpUtility.HtmlAttributeEncode(General.GetImagePath(Spn_Emphoto, Convert.ToString(dvBirthday[ii]["photo"]).Trim(), "")));
                    }
                    else
                    {
                        htmlBuilder.Append(HttpUtility.HtmlAttributeEncode(General.GetImagePath(Spn_Emphoto, "EmpPhoto.jpg", "")));
                    }
                    htmlBuilder.Append("'>");
                    

                    htmlBuilder.Append(" <span class='users-list-name'> ");
                    // mType "B" marks a birthday. Any other value is shown with the anniversary
                    // heart icon.
                    if (dvBirthday[ii]["mType"].ToString() == "B")
                    {
                        htmlBuilder.Append("<i title='Birthday' style='color:#d08e8e;padding-right:10px;' class='BDColor custBday fa fa-birthday-cake'></i>");
                    }
                    else
                    {
                        htmlBuilder.Append("<i title='Anniversary' style='color:red;padding-right:10px;' class='custAnnv fa fa-heart'></i>");
                    }
                    // The name is converted to proper case and then HTML-encoded, and is followed
                    // by the employee code.
                    htmlBuilder.Append(HttpUtility.HtmlEncode(Strings.StrConv(Convert.ToString(dvBirthday[ii]["emp_name"]), Microsoft.VisualBasic.VbStrConv.ProperCase, 0).ToString()));
                    htmlBuilder.Append(" - ");
                    htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(dvBirthday[ii]["emp_t_code"])));
                    htmlBuilder.Append(" </span> ");
                    htmlBuilder.Append("<span class='users-list-name'> <small>");
                    htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(dvBirthday[ii]["DesigName"])));
                    // The " | " separator is written only when both designation and department are
                    // non-blank, so a lone value has no dangling bar.
                    if (Convert.ToString(dvBirthday[ii]["DesigName"]).Trim() != "" && Convert.ToString(dvBirthday[ii]["dept"]).Trim() != "")
                    {
                        htmlBuilder.Append(" | ");
                    }
                    htmlBuilder.Append(HttpUtility.HtmlEncode(Convert.ToString(dvBirthday[ii]["dept"])));
                    htmlBuilder.Append(" </small> </span> ");
                    htmlBuilder.Append(" <span class='users-list-date'> ");
                    // The label compares only month and day of RemDate with the current time. A
                    // match gives "Today", a match with one day earlier gives "Yesterday", and
                    // anything else gives an abbreviated month name and day, such as "Mar-5" in an
                    // English culture.
                    if (Convert.ToDateTime(dvBirthday[ii]["RemDate"]).Month == DateTime.Now.Month && Convert.ToDateTime(dvBirthday[ii]["RemDate"]).Day == DateTime.Now.Day)
                    {
                        htmlBuilder.Append("Today");
                    }
                    else if (Convert.ToDateTime(dvBirthday[ii]["RemDate"]).Month == DateTime.Now.AddDays(-1).Month && Convert.ToDateTime(dvBirthday[ii]["RemDate"]).Day == DateTime.Now.AddDays(-1).Day)
                    {
                        htmlBuilder.Append("Yesterday");
                    }
                    else
                    {
                        htmlBuilder.Append(DateAndTime.MonthName(Convert.ToDateTime(dvBirthday[ii]["RemDate"]).Month, true));
                        htmlBuilder.Append("-");
                        htmlBuilder.Append(Convert.ToDateTime(dvBirthday[ii]["RemDate"]).Day.ToString());
                    }
                    htmlBuilder.Append(" </span> ");
                    htmlBuilder.Append(" </li> ");
                    // Each written row uses one slot, and the loop stops when all eight slots
                    // counted from CurrEmp's starting point are filled.
                    CurrEmp = CurrEmp + 1;
                    if (CurrEmp >= Totdisplay)
                    {
                        break;
                    }

                }

                htmlBuilder.Append(" </ul> ");
                htmlBuilder.Append(" </div> ");
                //---- up ends
                htmlBuilder.Append(" </td> ");
                //- down start

                htmlBuilder.Append(" <td> ");
                htmlBuilder.Append("<a class='buttons next' href='#'>&#62;</a>");

                htmlBuilder.Append(" </td> ");

                //-end
                htmlBuilder.Append(" </tr> </table> ");
                htmlBuilder.Append(" </div> ");
                //------end  
                if (blnMore == true)
                {
                    // A hidden More link is added alongside the header link when the windows hold
                    // more than eight rows.
                    htmlBuilder.Append("<a href='BirthdayList.aspx' style='display: none;' class='fa-pull-right cMore'><i class='fa fa-eye'></i><span> More... </span></a>");
                }
                htmlBuilder.Append(" </div> ");
            }



            if (dvBirthday.Count == 0)
            {
                htmlBuilder.Append("");
            }

        }
        catch (Exception ex)
        {
        }

        // If any exception occurs, the catch block ignores it and this line returns whatever
        // markup was built up to that point. When the query returned no data set, the builder is
        // still empty and an empty string is returned.
        return retString = htmlBuilder.ToString();
    }
}

/*
 * Builds the HTML for one month of the current employee's attendance calendar and returns it as a
 * string from a session-enabled web method. Attendance rows, holidays and, when the web setup's
 * shift flag is "Y", shift allocations are loaded first, each wrapped in a DataView. A date cursor
 * then walks a six-by-seven grid of day cells, and each cell is filled by re-filtering those views
 * to that date. A legend follows that totals the portion recorded for each attendance type in the
 * month. The helper objects and the HTML builder are member fields reassigned on every call, so no
 * output carries over between calls.
 */
using System;
using SpineCommon;
using System.Linq;
using System.Web;
using System.Web.Services;
using System.Data;
using SpineHREss;

public partial class SpnStarService : System.Web.Services.WebService
{
    /// <summary>
    /// EnableSession is needed because the method reads Session["Provider"] and passes it to the
    /// attendance and shift objects; with sessions disabled the Session property is null.
    /// </summary>
    [WebMethod(EnableSession = true)]
    public string FillCalendar(string mMnth, string mYr)
    {

        // Either argument blank falls back to the current month and year, so a first load with
        // empty values shows today's month.
        if (mMnth.Trim() == "" || mYr == "")
        {
            mMnth = String.Format("{0:00}", DateTime.Now.Month);
            mYr = Convert.ToString(DateTime.Now.Year);
        }
        mMnth = String.Format("{0:00}", mMnth);
        // Today's day, month and year are kept apart so each cell can compare its date part by
        // part and mark today with the CurrDate class.
        int currentDay = 1;
        int currentMonth = 1;
        int currentYear = 0;
        currentDay = DateTime.Now.Day;
        currentMonth = DateTime.Now.Month;
        currentYear = DateTime.Now.Year;
        DataView dvHoliday = new DataView();
        DataView dvAttenDayForShift = new DataView();
        // The builder and helper objects are created fresh here, so markup from an earlier call is
        // never appended to.
        htmlBuilder = new System.Text.StringBuilder();
        objComp = new SpineHREss.HomePageComp();
        objWebsetup = new HRUserSetup.WebSetUp();
        DataSet dSet = null;
        DataSet dSetH = null;
        DataSet dSetS = null;
        DateTime dtFromDate, dtEndDate, ServerEndDate;
        DataView dv = new DataView();
        // The dates are built from the month and year numbers, so the culture's date order does
        // not matter. dtFromDate is then moved forward one day for each cell
        // that gets a date, and the grid loops test it.
        dtFromDate = new DateTime(Convert.ToInt32(mYr), Convert.ToInt32(mMnth), 1);
        // The end date is the last day of the requested month, e.g. month 2 of 2024 gives day 29.
        dtEndDate = new DateTime(Convert.ToInt32(mYr), Convert.ToInt32(mMnth), DateTime.DaysInMonth(Convert.ToInt32(mYr), Convert.ToInt32(mMnth)));
        // The dashboard rows for the signed-in employee cover the whole month; the grid matches
        // them by their dt column, and the legend totals their Portion and LateMark values.
        dSet = objComp.DailyAttendenceDashboard(General.GetCurrentEmp(), dtFromDate.ToString(), dtEndDate.ToString(), "", false);
        // dv keeps the full table; its RowFilter is changed once per day cell, and the legend
        // reads dv.Table directly so those filters do not narrow the totals.
        dv.Table = dSet.Tables[0];
        objDailyAtten = new HRLeave.DailyAtten(Convert.ToString(Session["Provider"]));
        // Holiday rows come from the Provider-specific leave object; a day that matches one gets a
        // pink background and the row's Remarks as its tooltip.
        dSetH = objDailyAtten.Fill_Holidays("", dtFromDate, dtEndDate, General.GetCurrentEmp());
        if (dSetH != null)
        {
            if (dSetH.Tables[0] != null)
            {
                dvHoliday.Table = dSetH.Tables[0];
            }
        }
        // The setup is loaded before its flags are read; CalShowShift controls both this query and
        // the shift box in each cell, and CalShowLateMark controls the late-mark block and legend
        // entry.
        objWebsetup.ReturnWebSetup();
        if (objWebsetup.CalShowShift == "Y")
        {
            objShifts = new SpineAttendance.Shifts(Convert.ToString(Session["Provider"]));
            // The extra clause limits the shift allocation to the current employee for the month's
            // date range.
            dSetS = objShifts.ShiftAllocationFillForCal(" AND empinfo.emp_code = " + General.GetCurrentEmp(), dtFromDate, dtEndDate);
            if (dSetS != null)
            {
                if (dSetS.Tables[0] != null)
                {
                    dvAttenDayForShift.Table = dSetS.Tables[0];
                }
            }
        }
        int height = 0;

        // The card header and body are opened here, and the two divs opened at the body are closed
        // just before the return.
        htmlBuilder.Append(" <div class='card-header'> ");
        htmlBuilder.Append(" <h5 class='Cardhead'> ");
        htmlBuilder.Append("<label id='lblMCTitle' runat='server'>My Calendar</label>");
        htmlBuilder.Append(" </h5> ");
        htmlBuilder.Append(" </div> ");
        htmlBuilder.Append(" <div class='card-body'> ");
        htmlBuilder.Append(" <div class='dashBoxContent'> ");

        htmlBuilder.Append("<div class='navigationMonth'>");
        htmlBuilder.Append("<div class='month hpSpanMonth'>");
        htmlBuilder.Append("<span title='Previous Month' onclick='showCalendar(\"prev\")' href='#'>Prev</span>");
        // The hidden field carries the previous month as "month|year", e.g. for January 2024 it
        // holds "12|2023", because AddMonths rolls the year over.
        htmlBuilder.Append("<input type='hidden' id='hdnshowprevmnth' value='" + dtFromDate.AddMonths(-1).Month + "|" + dtFromDate.AddMonths(-1).Year + "' />");
        htmlBuilder.Append("</div>");
        htmlBuilder.Append("<div class='monthYearBlok'>");
        // MonthName with true yields the abbreviated month name for the requested month.
        htmlBuilder.Append("<p>" + Microsoft.VisualBasic.DateAndTime.MonthName(Convert.ToInt32(mMnth), true) + "</p>");
        htmlBuilder.Append("<p>" + mYr + "</p>");
        htmlBuilder.Append("</div>");
        htmlBuilder.Append("<div class='month hpSpanMonth'>");
        htmlBuilder.Append("<span title='Next Month' onclick='showCalendar(\"next\")' href='#'>Next</span>");
        htmlBuilder.Append("<input type='hidden' id='hdnshownextmnth' value='" + dtFromDate.AddMonths(1).Month + "|" + dtFromDate.AddMonths(1).Year + "' />");
        htmlBuilder.Append("</div>");
        htmlBuilder.Append("</div>");

        // Column headers run Sunday to Saturday, the same order as DayOfWeek numbering from 0 to
        // 6, which the first-row offset test relies on.
        htmlBuilder.Append("<div class='dayTitle backColor'>");
        htmlBuilder.Append("<div class='day borderRight'>Sun</div>");
        htmlBuilder.Append("<div class='day borderRight'>Mon</div>");
        htmlBuilder.Append("<div class='day borderRight'>Tue</div>");
        htmlBuilder.Append("<div class='day borderRight'>Wed</div>");
        htmlBuilder.Append("<div class='day borderRight'>Thu</div>");
        htmlBuilder.Append("<div class='day borderRight'>Fri</div>");
        htmlBuilder.Append("<div class='day'>Sat</div>");
        htmlBuilder.Append("</div>");

        // The grid stops emitting cells once the cursor moves past this date.
        ServerEndDate = SpineCommon.GlobalFunctions.GetLastDateOfMonth(Convert.ToInt32(mMnth), Convert.ToInt32(mYr));
        // Six rows are enough for any month: a 31-day month starting on Saturday uses 1 cell in
        // row one, 28 in rows two to five and 2 in row six.
        for (int i = 0; i < 6; i++)
        {
            htmlBuilder.Append("<div class='dayNumber'>");
            for (int j = 0; j < 7; j++)
            {
                // After the last day, the remaining columns of that row and any later rows emit no
                // cells, so trailing rows are empty dayNumber divs.
                if (dtFromDate <= ServerEndDate)
                {
                    // Only the first row needs leading blanks, because the month's first day may
                    // fall mid-week.
                    if (i == 0)
                    {
                        // A cell gets a date once the column reaches the first day's weekday, e.g.
                        // a month starting on Wednesday (3) leaves columns 0 to 2 blank. Each
                        // later column still passes, because the cursor's weekday advances in step
                        // with j.
                        if (j >= Convert.ToInt16(dtFromDate.DayOfWeek))
                        { 
                            // The Saturday column omits borderRight, so the last cell of a row has
                            // no right border.
                            if (j == 6)
                            {
                                if (dtFromDate.Day == currentDay && dtFromDate.Month == currentMonth && dtFromDate.Year == currentYear)
                                {
                                    htmlBuilder.Append("<div class='dayDate disDate CurrDate' ");
                                }
                                else
                                {
                                    htmlBuilder.Append("<div class='dayDate disDate' ");
                                }
                            }
                            else
                            {
                                if (dtFromDate.Day == currentDay && dtFromDate.Month == currentMonth && dtFromDate.Year == currentYear)
                                {
                                    htmlBuilder.Append("<div class='dayDate disDate borderRight CurrDate' ");
                                }
                                else
                                {
                                    htmlBuilder.Append("<div class='dayDate disDate borderRight' ");
                                }
                            }

                            if (dvHoliday != null)
                            {
                                // The filter compares the Dt column against the cursor's default
                                // string form, so it matches only where that text converts to the
                                // same date.
                                dvHoliday.RowFilter = "Dt='" + dtFromDate.ToString() + "'";
                                if (dvHoliday.Count > 0)
                                {
                                    // The style and title attributes are written before the tag's
                                    // closing ">" appended just after, so they land on the opening
                                    // div.
                                    htmlBuilder.Append(" style='background-color: #FFEAEE;' title='");
                                    htmlBuilder.Append(Convert.ToString(dvHoliday[0]["Remarks"]));
                                    htmlBuilder.Append("'");
                                }
                            }
                            htmlBuilder.Append(">");

                            // The date number repeats the CurrDate class for today's cell, in
                            // addition to the class on the cell div.
                            if (dtFromDate.Day == currentDay && dtFromDate.Month == currentMonth && dtFromDate.Year == currentYear)
                            {
                                htmlBuilder.Append("<p class='dateNumber CurrDate'> ");
                            }
                            else
                            {
                                htmlBuilder.Append("<p class='dateNumber'> ");
                            }

                            // The cursor always has a midnight time, so it equals DateTime.Today
                            // only on today's date, which is then shown in bold.
                            if (DateTime.Today.Date == dtFromDate)
                            {
                                htmlBuilder.Append("<b>");
                            }

                            htmlBuilder.Append(dtFromDate.Day);

                            if (DateTime.Today.Date == dtFromDate)
                            {
                                htmlBuilder.Append("</b>");
                            }
                            htmlBuilder.Append("</p>");

                            // Only the first attendance row for the date is drawn, even if the
                            // filter matches several.
                            dv.RowFilter = "dt='" + dtFromDate.ToString() + "'";
                            if (dv.Count > 0)
                            {
                                htmlBuilder.Append("<div class='boxes'>");
                                // The first block is coloured from ColourValue1, with a tooltip
                                // built as type code, a hyphen and the description, e.g.
                                // "P-Present".
                                htmlBuilder.Append("<p class='blockOne' style='background-color:" + dv[0]["ColourValue1"] + "' title='" + dv[0]["UserAttenType1"] + "-" + dv[0]["TypeDesc1"] + "'></p>");
                                // A second block is drawn only when the row's second slot has a
                                // type code and its UDAType2 is not "---".
                                if (Convert.ToString(dv[0]["UDAType2"]) != "---" && Convert.ToString(dv[0]["UserAttenType2"]).Trim() != "")
                                {
                                    htmlBuilder.Append("<p class='blockTwo' style='background-color:" + dv[0]["ColourValue2"] + "' title='" + dv[0]["UserAttenType2"] + "-" + dv[0]["TypeDesc2"] + "'></p>");
                                }
                                // The late-mark block appears only when the setup enables it and
                                // the day's LateMark value is above zero.
                                if (objWebsetup.CalShowLateMark == "Y")
                                {
                                    if (Convert.ToDecimal(dv[0]["LateMark"]) > 0)
                                    {
                                        htmlBuilder.Append("<p class='blockOne' style='background-color: #6C9BC1' title='Late Marks'></p>");
                                    }
                                }
                                htmlBuilder.Append("</div>");
                            }
                            // The shift box shows the day's ShiftCode as text, with its in and out
                            // times in the tooltip formatted through FormatDate.
                            if (objWebsetup.CalShowShift == "Y")
                            {
                                if (dvAttenDayForShift != null)
                                {
                                    dvAttenDayForShift.RowFilter = "Dt='" + dtFromDate.ToString() + "'";
                                    if (dvAttenDayForShift.Count > 0)
                                    {
                                        htmlBuilder.Append("<div class='boxes'>");
                                        htmlBuilder.Append("<p class='blockOne' style='background-color:#2B53A8; color:#FFFFFF' title='" + "In : " + SpineCommon.GlobalFunctions.FormatDate(Convert.ToString(dvAttenDayForShift[0]["InTime"]), 106) + " - Out : " + SpineCommon.GlobalFunctions.FormatDate(Convert.ToString(dvAttenDayForShift[0]["OutTime"]), 106) + "'>" + Convert.ToString(dvAttenDayForShift[0]["ShiftCode"]) + "</p>");
                                        htmlBuilder.Append("</div>");
                                    }
                                }
                            }
                            htmlBuilder.Append("</div>");
                            // The cursor moves forward only after a dated cell, so blank leading
                            // cells do not consume days.
                            dtFromDate = dtFromDate.AddDays(1);
                        }
                        else
                        {
                            // A blank cell keeps the grid aligned, with an empty date paragraph in
                            // place of a number.
                            htmlBuilder.Append("<div class='dayDate disDate borderRight'>");
                            htmlBuilder.Append("<p class='dateNumber'>");
                            htmlBuilder.Append("</p>");
                            htmlBuilder.Append("</div>");
                        }
                    }
                    else
                    {
                        if (height < DateTime.DaysInMonth(DateTime.Today.Year, DateTime.Today.Month))
                        {
                            // Rows after the first repeat the first row's cell markup without the
                            // leading-blank test, because the first row always ends on a Saturday
                            // and leaves the cursor on a Sunday.
                            if (j == 6)
                            {
                                if (dtFromDate.Day == currentDay && dtFromDate.Month == currentMonth && dtFromDate.Year == currentYear)
                                {
                                    htmlBuilder.Append("<div class='dayDate disDate CurrDate' ");
                                }
                                else
                                {
                                    htmlBuilder.Append("<div class='dayDate disDate' ");
                                }
                            }
                            else
                            {
                                if (dtFromDate.Day == currentDay && dtFromDate.Month == currentMonth && dtFromDate.Year == currentYear)
                                {
                                    htmlBuilder.Append("<div class='dayDate disDate borderRight CurrDate' ");
                                }
                                else
                                {
                                    htmlBuilder.Append("<div class='dayDate disDate borderRight' ");
                                }
                            }
                            if (dvHoliday != null)
                            {
                                dvHoliday.RowFilter = "Dt='" + dtFromDate.ToString() + "'";
                                if (dvHoliday.Count > 0)
                                {
                                    htmlBuilder.Append(" style='background-color: #FFEAEE;' title='");
                                    htmlBuilder.Append(Convert.ToString(dvHoliday[0]["Remarks"]));
                                    htmlBuilder.Append("'");
                                }
                            }
                            htmlBuilder.Append(">");
                            if (dtFromDate.Day == currentDay && dtFromDate.Month == currentMonth && dtFromDate.Year == currentYear)
                            {
                                htmlBuilder.Append("<p class='dateNumber CurrDate'> ");
                            }
                            else
                            {
                                htmlBuilder.Append("<p class='dateNumber'> ");
                            }

                            if (DateTime.Today.Date == dtFromDate)
                            {
                                htmlBuilder.Append("<b>");
                            }
                            htmlBuilder.Append(dtFromDate.Day);
                            if (DateTime.Today.Date == dtFromDate)
                            {
                                htmlBuilder.Append("</b>");
                            }
                            htmlBuilder.Append("</p>");

                            dv.RowFilter = "dt='" + dtFromDate.ToString() + "'";
                            if (dv.Count > 0)
                            {
                                htmlBuilder.Append("<div class='boxes'>");
                                htmlBuilder.Append("<p class='blockOne' style='background-color:" + dv[0]["ColourValue1"] + "' title='" + dv[0]["UserAttenType1"] + "-" + dv[0]["TypeDesc1"] + "'></p>");
                                if (Convert.ToString(dv[0]["UDAType2"]) != "---" && Convert.ToString(dv[0]["UserAttenType2"]).Trim() != "")
                                {
                                    htmlBuilder.Append("<p class='blockTwo' style='background-color:" + dv[0]["ColourValue2"] + "' title='" + dv[0]["UserAttenType2"] + "-" + dv[0]["TypeDesc2"] + "'></p>");
                                }
                                if (objWebsetup.CalShowLateMark == "Y")
                                {
                                    if (Convert.ToDecimal(dv[0]["LateMark"]) > 0)
                                    {
                                        htmlBuilder.Append("<p class='blockOne' style='background-color: #6C9BC1' title='Late Marks'></p>");
                                    }
                                }
                                htmlBuilder.Append("</div>");
                            }
                            if (objWebsetup.CalShowShift == "Y")
                            {
                                if (dvAttenDayForShift != null)
                                {
                                    dvAttenDayForShift.RowFilter = "Dt='" + dtFromDate.ToString() + "'";
                                    if (dvAttenDayForShift.Count > 0)
                                    {
                                        htmlBuilder.Append("<div class='boxes'>");
                                        htmlBuilder.Append("<p class='blockOne' style='background-color:#2B53A8; color:#FFFFFF' title='" + "In : " + SpineCommon.GlobalFunctions.FormatDate(Convert.ToString(dvAttenDayForShift[0]["InTime"]), 106) + " - Out : " + SpineCommon.GlobalFunctions.FormatDate(Convert.ToString(dvAttenDayForShift[0]["OutTime"]), 106) + "'>" + Convert.ToString(dvAttenDayForShift[0]["ShiftCode"]) + "</p>");
                                        htmlBuilder.Append("</div>");
                                    }
                                }
                            }
                            htmlBuilder.Append("</div>");
                            // Each dated cell advances the cursor by one day, and the test at the
                            // top of the column loop stops the grid after the month's last day.
                            dtFromDate = dtFromDate.AddDays(1);
                        }
                        else
                        {
                            htmlBuilder.Append("<div class='dayDate disDate borderRight'>");
                            htmlBuilder.Append("<p class='dateNumber'>");
                            htmlBuilder.Append("</p>");
                            htmlBuilder.Append("</div>");
                        }
                    }
                }
            }
            // The row div is closed even when no cells were emitted in it.
            htmlBuilder.Append("</div>");
        }

        dSet = null;
        objAttendance = new SpineAttendance.DailyAttendance(Convert.ToString(Session["Provider"]));
        dSet = objAttendance.DailyCount(DateTime.Now.Date, General.GetCurrentEmp());
        if (dSet != null)
        {
            dSet.Tables[0].DefaultView.RowFilter = "mCount>0";
            dSet.Tables[0].DefaultView.RowStateFilter = DataViewRowState.CurrentRows;
        }

        if (dv != null)
        {
            if (dv.Table != null)
            {
                // Legend candidates are drawn from the unfiltered table: the first-slot triples of
                // type code, colour and description.
                var distinctRows = (from row in dv.Table.AsEnumerable()
                                    select new
                                    {
                                        col1 = row.Field<string>("UserAttenType1"),
                                        col2 = row.Field<string>("ColourValue1"),
                                        col3 = row.Field<string>("TypeDesc1")
                                    }).Distinct();

                // Second-slot triples are collected the same way; rows with no second type produce
                // a null code and are skipped when the legend is drawn.
                var distinctRows1 = (from row in dv.Table.AsEnumerable()
                                     select new
                                     {
                                         col1 = row.Field<string>("UserAttenType2"),
                                         col2 = row.Field<string>("ColourValue2"),
                                         col3 = row.Field<string>("TypeDesc2")
                                     }).Distinct();

                // This yields one constant late-mark triple per table row, and Distinct reduces it
                // to one, or to none when the table has no rows.
                var distinctRows2 = (from row in dv.Table.AsEnumerable()
                                     select new
                                     {
                                         col1 = "LM",
                                         col2 = "#6C9BC1",
                                         col3 = "LateMark"
                                     }).Distinct();

                // Union compares anonymous-type values, so a type that appears in both slots with
                // the same colour and description is listed once.
                distinctRows = distinctRows.Union(distinctRows1);
                distinctRows = distinctRows.Union(distinctRows2);
                int k = 0;

                htmlBuilder.Append("<div class='LegBox'>");

                foreach (var row in distinctRows)
                {
                    // Entries with a null or empty type code produce no legend item and do not
                    // count toward the six-per-box limit.
                    if (Convert.ToString(row.col1 ?? "") == "")
                    {
                    }
                    else
                    {
                        // After six counted entries the current LegBox is closed and a new one
                        // opened, so the legend wraps in groups of six.
                        if (k == 6)
                        {
                            k = 0;
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("<div class='LegBox'>");
                        }
                        if (row.col1 != "LM")
                        {
                            htmlBuilder.Append("<div class='legCol'>");
                            htmlBuilder.Append("<p class='legText'>");
                            htmlBuilder.Append(Convert.ToString(row.col1 ?? ""));
                            // The total adds Portion from every row whose first or second slot has
                            // this type code, rounding each value to two places first. For
                            // example, portions 1, 0.5 and 1 give 2.5.
                            string mPortionSum = Convert.ToString(dv.Table.AsEnumerable().Where(x => Convert.ToString(x["UserAttenType1"]) == row.col1 || Convert.ToString(x["UserAttenType2"]) == row.col1).Sum(x => System.Math.Round(Convert.ToDecimal(x["Portion"]), 2)));
                            // The format "0.0#" always shows one decimal place and at most two,
                            // e.g. 3 becomes "3.0", 2.5 stays "2.5" and 1.25 stays "1.25".
                            string decSum = string.Format("{0:0.0#}", Convert.ToDecimal(mPortionSum));
                            htmlBuilder.Append(" (").Append(decSum).Append(")");
                            htmlBuilder.Append("</p>");
                            htmlBuilder.Append("<p class='legInd' style='background-color:" + Convert.ToString(row.col2 ?? "") + ";' title='" + Convert.ToString(row.col3 ?? "") + "'></p>");
                            htmlBuilder.Append("</div>");
                        }
                        else
                        {
                            // The late-mark entry is drawn only when the setup shows late marks
                            // and the month's total is above zero.
                            if (objWebsetup.CalShowLateMark == "Y")
                            {
                                // Each LateMark is rounded to a whole number with Math.Round's
                                // default to-even rule before summing, e.g. 1 and 2 give 3, shown
                                // as "3.0".
                                string mPortionSum = Convert.ToString(dv.Table.AsEnumerable().Sum(x => System.Math.Round(Convert.ToDecimal(x["LateMark"]), 0)));
                                if (Convert.ToDecimal(mPortionSum) > 0)
                                {
                                    htmlBuilder.Append("<div class='legCol'>");
                                    htmlBuilder.Append("<p class='legText'>");
                                    htmlBuilder.Append(Convert.ToString(row.col1 ?? ""));
                                    string decSum = string.Format("{0:0.0#}", Convert.ToDecimal(mPortionSum));
                                    htmlBuilder.Append(" (").Append(decSum).Append(")");
                                    htmlBuilder.Append("</p>");
                                    htmlBuilder.Append("<p class='legInd' style='background-color:" + Convert.ToString(row.col2 ?? "") + ";' title='" + Convert.ToString(row.col3 ?? "") + "'></p>");
                                    htmlBuilder.Append("</div>");
                                }
                            }
                        }
                        // The counter also advances for the late-mark entry when it is not drawn,
                        // so that entry still takes one of the six places in its box.
                        k++;
                    }
                }

                // The last LegBox is closed after the loop, whether or not any entry was drawn in
                // it.
                htmlBuilder.Append("</div>");
            }
        }

        // These two closes end the dashBoxContent and card-body divs opened after the header.
        htmlBuilder.Append("</div>");
        htmlBuilder.Append("</div>");
        // The result is a single HTML fragment holding the header, navigation, day grid and
        // legend, built fresh on each call.
        return htmlBuilder.ToString();
    }
}

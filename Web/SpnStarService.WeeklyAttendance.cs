/*
 * Renders attendance HTML for the signed-in employee for a given month and year, and uses the
 * current month and year when either one is blank. It loads the month's attendance rows, holidays
 * and, when the web setup's CalShowShift is "Y", shift allocations into DataViews. It then walks a
 * six-row by seven-column grid from day 1 to the last day, filtering each view by the cell's date
 * to tint holidays, draw attendance and shift boxes and bold today, and adds a legend of
 * attendance types with portion totals. The builder is then cleared, so the returned string holds
 * only what is built afterwards: a panel for the six days before today showing worked against
 * shift hours with a coloured progress bar. The builder and helper objects are class members that
 * this method reassigns on every call.
 */
using HRUserSetup;
using SpineAttendance;
using SpineCommon;
using SpineHREss;
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using SpineWorkFlow;
using SelmeZo;
using System.Text;
using Microsoft.VisualBasic;
using System.Data.SqlClient;
using HRLeave;
using SpineRecruitment;

public partial class SpnStarService : System.Web.Services.WebService
{
    [System.Web.Services.WebMethod(EnableSession = true)]
    public string FillWeeklyAttendance(String mMnth, String mYr)
    {

        int intCnt, count1, intCnt2;
        DataView dvAttendance = new DataView(), dvHolidays = new DataView(), dvShiftDetail = new DataView();
        DataSet ds = null, dsShift = null, dsHldyWknd = null, dsHldys = null;
        DateTime idt, idt1, dt2;
        string ss1, ss2, str1, ss4;
        if (mMnth.Trim() == "" || mYr == "")
        {
            // The current month is zero-padded, so March becomes "03"; Convert.ToInt32 later reads
            // it back as 3.
            mMnth = String.Format("{0:00}", DateTime.Now.Month);
            mYr = Convert.ToString(DateTime.Now.Year);
        }
        mMnth = String.Format("{0:00}", mMnth);
        intCnt = 0;
        htmlBuilder = new System.Text.StringBuilder();
        objComp = new HomePageComp();
        objWebsetup = new WebSetUp();
        ds = null;
        dsShift = null;
        dsHldyWknd = null;
        dsHldys = null;
        // The first and last day are built from the month and year numbers, whatever the
        // culture's date order. An empty mMnth or mYr is replaced by the current
        // month and year before this point.
        idt = new DateTime(Convert.ToInt32(mYr), Convert.ToInt32(mMnth), 1);
        idt1 = new DateTime(Convert.ToInt32(mYr), Convert.ToInt32(mMnth), DateTime.DaysInMonth(Convert.ToInt32(mYr), Convert.ToInt32(mMnth)));

        // Attendance rows for the current employee over the whole month, with the first and last
        // day passed as strings. The first table is shared by every calendar cell and by the
        // legend, which filter it by date or by type.
        dsHldyWknd = objComp.DailyAttendenceDashboard(General.GetCurrentEmp(), idt.ToString(), idt1.ToString(), "", false);
        dvAttendance.Table = dsHldyWknd.Tables[0];
        objDailyAtten = new DailyAtten(Convert.ToString(Session["Provider"]));
        // The holiday view only gets a table when a dataset and its first table come back.
        dsHldys = objDailyAtten.Fill_Holidays("", idt, idt1, General.GetCurrentEmp());
        if (dsHldys != null)
        {
            if (dsHldys.Tables[0] != null)
            {
                dvHolidays.Table = dsHldys.Tables[0];
            }
        }
        // ReturnWebSetup has to run before CalShowShift is read, here and again inside every
        // calendar cell.
        objWebsetup.ReturnWebSetup();
        if (objWebsetup.CalShowShift == "Y")
        {
            objShifts = new Shifts(Convert.ToString(Session["Provider"]));
            // The employee code is joined into a filter clause that is passed to the shift query
            // together with the month's date range.
            dsShift = objShifts.ShiftAllocationFillForCal(" AND empinfo.emp_code = " + General.GetCurrentEmp(), idt, idt1);
            if (dsShift != null)
            {
                if (dsShift.Tables[0] != null)
                {
                    dvShiftDetail.Table = dsShift.Tables[0];
                }
            }
        }
        count1 = 0;
        htmlBuilder.Append("<div class='navigationMonth'>");
        htmlBuilder.Append("<div class='month hpSpanMonth'>");
        htmlBuilder.Append("<span title='Previous Month' onclick='showWeeklyAttendance(\"prev\")' href='#'>Prev</span>");
        htmlBuilder.Append("<input type='hidden' id='hdnshowprevmnth' value='");
        // The hidden value is "month|year" for the client's Prev click. For month 1 it holds 12
        // and the year minus one, because AddMonths rolls the year.
        htmlBuilder.Append(idt.AddMonths(-1).Month + "|" + idt.AddMonths(-1).Year);
        htmlBuilder.Append("' />");
        htmlBuilder.Append("</div>");
        htmlBuilder.Append("<div class='monthYearBlok'>");
        htmlBuilder.Append("<p>");
        // Abbreviated month name for the numeric month, as VB's MonthName returns it for the
        // current culture.
        htmlBuilder.Append(DateAndTime.MonthName(Convert.ToInt32(mMnth), true));
        htmlBuilder.Append("</p>");
        htmlBuilder.Append("<p>");
        htmlBuilder.Append(mYr);
        htmlBuilder.Append("</p>");
        htmlBuilder.Append("</div>");
        htmlBuilder.Append("<div class='month hpSpanMonth'>");
        htmlBuilder.Append("<span title='Next Month' onclick='showWeeklyAttendance(\"next\")' href='#'>Next</span>");
        htmlBuilder.Append("<input type='hidden' id='hdnshownextmnth' value='");
        htmlBuilder.Append(idt.AddMonths(1).Month + "|" + idt.AddMonths(1).Year);
        htmlBuilder.Append("' />");
        htmlBuilder.Append("</div>");
        htmlBuilder.Append("</div>");
        // The header runs Sun to Sat, matching DayOfWeek numbering 0 to 6, which the grid uses as
        // the column index.
        htmlBuilder.Append("<div class='dayTitle backColor'>");
        htmlBuilder.Append("<div class='day borderRight'>Sun</div>");
        htmlBuilder.Append("<div class='day borderRight'>Mon</div>");
        htmlBuilder.Append("<div class='day borderRight'>Tue</div>");
        htmlBuilder.Append("<div class='day borderRight'>Wed</div>");
        htmlBuilder.Append("<div class='day borderRight'>Thu</div>");
        htmlBuilder.Append("<div class='day borderRight'>Fri</div>");
        htmlBuilder.Append("<div class='day'>Sat</div>");
        htmlBuilder.Append("</div>");

        DateTime lastDayOfMonth = GlobalFunctions.GetLastDateOfMonth(Convert.ToInt32(mMnth), Convert.ToInt32(mYr));
        // Six rows cover every month. A 31-day month that starts on Saturday puts day 1 in column
        // 6 and needs five more rows for the remaining 30 days. Once idt passes lastDayOfMonth no
        // further cells are written, so trailing columns and rows stay empty.
        for (intCnt = 0; intCnt < 6; intCnt++)
        {
            htmlBuilder.Append("<div class='dayNumber'>");
            for (intCnt2 = 0; intCnt2 < 7; intCnt2++)
            {
                // idt is the running date cursor. It only advances when a dated cell is written,
                // so blank leading cells do not consume days.
                if (idt <= lastDayOfMonth)
                {
                    if (intCnt == 0)
                    {
                        // In the first row, columns before the first day's weekday are left blank.
                        // A month starting on Wednesday (3) leaves columns 0 to 2 empty and puts
                        // day 1 in column 3.
                        if (intCnt2 >= Convert.ToInt16(idt.DayOfWeek))
                        {
                            // Column 6 (Saturday) is the last in the row, so it gets no right
                            // border class.
                            if (intCnt2 == 6)
                            {
                                htmlBuilder.Append("<div class='dayDate disDate' ");
                            }
                            else
                            {
                                htmlBuilder.Append("<div class='dayDate disDate borderRight' ");
                            }

                            if (dvHolidays != null)
                            {
                                // The same view is refiltered for every cell, and each filter
                                // replaces the last. When a holiday matches, the cell is tinted
                                // and the first row's Remarks becomes its tooltip.
                                dvHolidays.RowFilter = "Dt='" + idt.ToString() + "'";
                                if (dvHolidays.Count > 0)
                                {
                                    htmlBuilder.Append(" style='background-color: #FFEAEE;' title='" + Convert.ToString(dvHolidays[0]["Remarks"]) + "'");
                                }
                            }
                            htmlBuilder.Append(">");
                            htmlBuilder.Append("<p class='dateNumber'>");
                            // idt holds midnight of its day, so it equals Today.Date only on the
                            // current day, whose number is wrapped in bold.
                            if (DateTime.Today.Date == idt)
                            {
                                htmlBuilder.Append("<b>");
                            }
                            htmlBuilder.Append(idt.Day);
                            if (DateTime.Today.Date == idt)
                            {
                                htmlBuilder.Append("</b>");
                            }
                            htmlBuilder.Append("</p>");
                            // Only the first matching attendance row is drawn. Slot one is always
                            // shown, and slot two only when UDAType2 is not "---" and
                            // UserAttenType2 is not blank. Colours and tooltip text come from the
                            // row's columns.
                            dvAttendance.RowFilter = "dt='" + idt.ToString() + "'";
                            if (dvAttendance.Count > 0)
                            {
                                htmlBuilder.Append("<div class='boxes'>");
                                htmlBuilder.Append("<p class='blockOne' style='background-color:" + dvAttendance[0]["ColourValue1"] + "' title='" + dvAttendance[0]["UserAttenType1"] + "-" + dvAttendance[0]["TypeDesc1"] + "'></p>");
                                if (Convert.ToString(dvAttendance[0]["UDAType2"]) != "---" && Convert.ToString(dvAttendance[0]["UserAttenType2"]).Trim() != "")
                                {
                                    htmlBuilder.Append("<p class='blockTwo' style='background-color:" + dvAttendance[0]["ColourValue2"] + "' title='" + dvAttendance[0]["UserAttenType2"] + "-" + dvAttendance[0]["TypeDesc2"] + "'></p>");
                                }
                                htmlBuilder.Append("</div>");
                            }
                            if (objWebsetup.CalShowShift == "Y")
                            {
                                if (dvShiftDetail != null)
                                {
                                    dvShiftDetail.RowFilter = "Dt='" + idt.ToString() + "'";
                                    if (dvShiftDetail.Count > 0)
                                    {
                                        htmlBuilder.Append("<div class='boxes'>");
                                        // Shift box labelled with ShiftCode, with a tooltip of the
                                        // in and out times formatted by FormatDate with style 106.
                                        htmlBuilder.Append("<p class='blockOne' style='background-color:#2B53A8; color:#FFFFFF' title='" + "In : " + GlobalFunctions.FormatDate(Convert.ToString(dvShiftDetail[0]["InTime"]), 106) + " - Out : " + GlobalFunctions.FormatDate(Convert.ToString(dvShiftDetail[0]["OutTime"]), 106) + "'>" + Convert.ToString(dvShiftDetail[0]["ShiftCode"]) + "</p>");
                                        htmlBuilder.Append("</div>");
                                    }
                                }
                            }
                            htmlBuilder.Append("</div>");
                            idt = idt.AddDays(1);
                        }
                        else
                        {
                            // Placeholder cell for a first-row column that falls before day 1 of
                            // the month.
                            htmlBuilder.Append("<div class='dayDate disDate borderRight'>");
                            htmlBuilder.Append("<p class='dateNumber'>");
                            htmlBuilder.Append("</p>");
                            htmlBuilder.Append("</div>");
                        }

                    }
                    else
                    {
                        // Rows after the first fill every column from the running date and repeat
                        // the first row's holiday, attendance and shift markup.
                        if (count1 < DateTime.DaysInMonth(DateTime.Today.Year, DateTime.Today.Month))
                        {
                            if (intCnt2 == 6)
                            {
                                htmlBuilder.Append("<div class='dayDate disDate' ");
                            }
                            else
                            {
                                htmlBuilder.Append("<div class='dayDate disDate borderRight' ");
                            }

                            if (dvHolidays != null)
                            {
                                dvHolidays.RowFilter = "Dt='" + idt.ToString() + "'";
                                if (dvHolidays.Count > 0)
                                {
                                    htmlBuilder.Append(" style='background-color: #FFEAEE;' title='" + Convert.ToString(dvHolidays[0]["Remarks"]) + "'");
                                }
                            }
                            htmlBuilder.Append(">");
                            htmlBuilder.Append("<p class='dateNumber'>");
                            if (DateTime.Today.Date == idt)
                            {
                                htmlBuilder.Append("<b>");
                            }
                            htmlBuilder.Append(idt.Day);
                            if (DateTime.Today.Date == idt)
                            {
                                htmlBuilder.Append("</b>");
                            }
                            htmlBuilder.Append("</p>");
                            dvAttendance.RowFilter = "dt='" + idt.ToString() + "'";
                            if (dvAttendance.Count > 0)
                            {
                                htmlBuilder.Append("<div class='boxes'>");
                                htmlBuilder.Append("<p class='blockOne' style='background-color:" + dvAttendance[0]["ColourValue1"] + "' title='" + dvAttendance[0]["UserAttenType1"] + "-" + dvAttendance[0]["TypeDesc1"] + "'></p>");
                                if (Convert.ToString(dvAttendance[0]["UDAType2"]) != "---" && Convert.ToString(dvAttendance[0]["UserAttenType2"]).Trim() != "")
                                {
                                    htmlBuilder.Append("<p class='blockTwo' style='background-color:" + dvAttendance[0]["ColourValue2"] + "' title='" + dvAttendance[0]["UserAttenType2"] + "-" + dvAttendance[0]["TypeDesc2"] + "'></p>");
                                }
                                htmlBuilder.Append("</div>");
                            }
                            if (objWebsetup.CalShowShift == "Y")
                            {
                                if (dvShiftDetail != null)
                                {
                                    dvShiftDetail.RowFilter = "Dt='" + idt.ToString() + "'";
                                    if (dvShiftDetail.Count > 0)
                                    {
                                        htmlBuilder.Append("<div class='boxes'>");
                                        htmlBuilder.Append("<p class='blockOne' style='background-color:#2B53A8; color:#FFFFFF' title='" + "In : " + GlobalFunctions.FormatDate(Convert.ToString(dvShiftDetail[0]["InTime"]), 106) + " - Out : " + GlobalFunctions.FormatDate(Convert.ToString(dvShiftDetail[0]["OutTime"]), 106) + "'>" + Convert.ToString(dvShiftDetail[0]["ShiftCode"]) + "</p>");
                                        htmlBuilder.Append("</div>");
                                    }
                                }
                            }
                            htmlBuilder.Append("</div>");
                            idt = idt.AddDays(1);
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
            htmlBuilder.Append("</div>");
        }
        ds = null;
        // objAttendance is created here and reused by the daily statistics loop below, so it must
        // exist before that loop runs. This query counts today's entries, and the filter keeps
        // rows with a positive mCount.
        objAttendance = new DailyAttendance(Convert.ToString(Session["Provider"]));
        ds = objAttendance.DailyCount(DateTime.Now.Date, General.GetCurrentEmp());
        if (ds != null)
        {
            ds.Tables[0].DefaultView.RowFilter = "mCount>0";
            ds.Tables[0].DefaultView.RowStateFilter = DataViewRowState.CurrentRows;
        }

        if (dvAttendance != null)
        {
            if (dvAttendance.Table != null)
            {
                // Anonymous-type Distinct compares by value, so each type, colour and description
                // triple appears once per slot.
                var TempTypes = dvAttendance.Table.AsEnumerable().Select(row => new
                {
                    col1 = row.Field<string>("UserAttenType1"),
                    col2 = row.Field<string>("ColourValue1"),
                    col3 = row.Field<string>("TypeDesc1")
                }).Distinct();
                var TempTypes2 = dvAttendance.Table.AsEnumerable().Select(row => new
                {
                    col1 = row.Field<string>("UserAttenType2"),
                    col2 = row.Field<string>("ColourValue2"),
                    col3 = row.Field<string>("TypeDesc2")
                }).Distinct();

                // Union also removes duplicates, so a type used in both slots with the same colour
                // and description makes one legend entry. Triples whose type is blank are skipped
                // in the loop.
                var TempTypes3 = TempTypes.Union(TempTypes2);

                intCnt = 0;
                htmlBuilder.Append("<div class='LegBox'>");
                foreach (var res in TempTypes3)
                {
                    if (Convert.ToString(res.col1 ?? "") == "")
                        continue;
                    // Entries are grouped six to a LegBox. Eight types give one box of six and one
                    // of two.
                    if (intCnt == 6)
                    {
                        intCnt = 0;
                        htmlBuilder.Append("</div>");
                        htmlBuilder.Append("<div class='LegBox'>");
                    }
                    htmlBuilder.Append("<div class='legCol'>");
                    htmlBuilder.Append("<p class='legText'>");
                    htmlBuilder.Append(Convert.ToString(res.col1 ?? ""));
                    htmlBuilder.Append(" (");
                    // The count is the sum of Portion, each value rounded to two decimals, over
                    // rows whose first-slot type matches. Portions of 1, 0.5 and 1 show as (2.5).
                    // Second-slot usage is not added to this total.
                    htmlBuilder.Append(Convert.ToString(dvAttendance.Table.AsEnumerable().Where(x => Convert.ToString(x["UserAttenType1"]) == res.col1).Sum(x => Math.Round(Convert.ToDecimal(x["Portion"]), 2))));
                    htmlBuilder.Append(")");
                    htmlBuilder.Append("</p>");
                    htmlBuilder.Append("<p class='legInd' style='background-color:" + Convert.ToString(res.col2 ?? "") + ";' title='" + Convert.ToString(res.col3 ?? "") + "'></p>");
                    htmlBuilder.Append("</div>");
                    intCnt++;
                }
                htmlBuilder.Append("</div>");
            }
        }

        ss1 = string.Empty;
        ss2 = string.Empty;
        ss4 = string.Empty;
        bool Ctrl_t = false;
        DataSet ds1 = new DataSet();
        DateTime yesterday = DateTime.Now;
        yesterday = yesterday.AddDays(-1);
        string date = yesterday.ToString("dd-MMM-yy");
        decimal OverallPer = 0;

        // Clearing the builder discards the calendar and legend markup built above.
        htmlBuilder.Clear();
        htmlBuilder.Append("<div class='att-statistics'> ");
        htmlBuilder.Append("<div class='card-body'> ");
        // i runs from 1 to 6, covering yesterday back to six days ago. Days for which the report
        // returns no rows produce nothing.
        for (int i = 1; i < 7; i++)
        {
            DateTime today = DateTime.Now;
            today = today.AddDays(-i);
            date = today.ToString("dd-MMM-yy");
            // The same dd-MMM-yy string is passed as both start and end, so each call covers a
            // single day.
            ds1 = objAttendance.DailyAttendenceReport(General.GetCurrentEmp(), date, date, "", true);
            if (ds1 != null && ds1.Tables[0].Rows.Count > 0)
            {
                // Ctrl_t records whether an earlier day's block is open. That block is closed
                // before the next one starts, and the final one is closed after the loop.
                if (Ctrl_t)
                {
                    htmlBuilder.Append("</div> ");
                }
                Ctrl_t = true;
                // Conversion.Val reads the leading number of TotHrs. A whole value such as 8 gets
                // ".00" appended, giving "8.00".
                ss2 = Convert.ToString(Conversion.Val(ds1.Tables[0].Rows[0]["TotHrs"]));
                if (ss2.IndexOf(".") < 0)
                {
                    ss2 = ss2 + ".00";
                }
                // When no shift in-time is recorded, shift hours show as 0.00 and the bar as 0%.
                if (Convert.ToString(ds1.Tables[0].Rows[0]["ShiftInTime"]) != "")
                {
                    idt = Convert.ToDateTime(ds1.Tables[0].Rows[0]["ShiftInTime"]);
                    dt2 = Convert.ToDateTime(ds1.Tables[0].Rows[0]["ShiftOutTime"]);
                    ss4 = Convert.ToString(ds1.Tables[0].Rows[0]["nightshift"]);
                    // For a night shift the out time is moved a day ahead, so a 22:00 to 06:00
                    // shift is measured across midnight instead of giving a negative span.
                    if (ss4 == "Y")
                    {
                        ss1 = CalcWorkingHrs(Convert.ToString(idt), Convert.ToString(Convert.ToDateTime(dt2.AddDays(1))));
                    }
                    else
                    {
                        ss1 = CalcWorkingHrs(Convert.ToString(idt), Convert.ToString(dt2));
                    }
                    // Percentage of shift hours actually worked. For example, 7.50 worked against
                    // a 9.00-hour shift gives 7.50 / 9.00 * 100 = 83.33, which falls in the orange
                    // band. The divisor comes from CalcWorkingHrs, so a zero-length shift is
                    // shown as 0%.
                    if (Conversion.Val(ss1) != 0)
                    {
                        OverallPer = Convert.ToDecimal(Conversion.Val(ss2)) / Convert.ToDecimal(Conversion.Val(ss1)) * 100;
                    }
                    else
                    {
                        OverallPer = 0;
                    }
                }
                else
                {
                    ss1 = "0.00";
                    OverallPer = 0;
                }
                // A "0" is appended before rounding to two places. "7.5" becomes 7.50 and "8.00"
                // stays 8.00.
                ss2 = Math.Round(Convert.ToDecimal(ss2 + "0"), 2).ToString();
                ss1 = Math.Round(Convert.ToDecimal(ss1 + "0"), 2).ToString();
                str1 = "bg-success";

                // Bands: above 50 and below 100 is orange, exactly 50 is warning, below 50 is
                // danger, and 100 or more keeps bg-success. For example, 45 gives danger and 100
                // gives success.
                if (OverallPer > 50 && OverallPer < 100)
                {
                    str1 = "bg-orange";
                }
                else if (OverallPer == 50)
                {
                    str1 = "bg-warning";
                }
                else if (OverallPer < 50)
                {
                    str1 = "bg-danger";
                }

                htmlBuilder.Append("<div class='stats-list atteninfosize'> ");
                htmlBuilder.Append("<div class='stats-info'>" + date + " <strong class='pull-right mr-1'> &nbsp&nbsp" + ss2 + "<small> / " + ss1 + " hrs </small></strong> ");
                htmlBuilder.Append("<div class='progress'> ");
                // The bar width is the raw percentage. The aria bounds are worked and shift hours
                // converted to whole numbers, so 7.5 becomes 8 because Convert.ToInt32 rounds half
                // to even.
                htmlBuilder.Append("<div class='progress-bar " + str1 + "' role='progressbar' style='width: " + OverallPer + "% ' aria-valuenow='" + Convert.ToInt32(Conversion.Val(ss2)) + "' aria-valuemin='0' aria-valuemax='" + Convert.ToInt32(Conversion.Val(ss1)) + "'></div> ");
                htmlBuilder.Append("</div><br/> ");
                htmlBuilder.Append("</div> ");
            }
        }
        // The three closing tags below close the stats-list, card-body and att-statistics
        // wrappers. Earlier days' stats-list divs are closed inside the loop, and with no data this
        // leaves one extra closing div.
        if (!Ctrl_t)
        {
            // Shown when none of the six days returned report rows.
            htmlBuilder.Append(" Details not available. ");

        }
        htmlBuilder.Append("</div> ");
        htmlBuilder.Append("</div> ");
        htmlBuilder.Append("</div> ");

        String retStr = htmlBuilder.ToString();
        return retStr;

    }
}

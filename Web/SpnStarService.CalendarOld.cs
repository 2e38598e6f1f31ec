/*
 * Builds HTML markup for an employee's attendance view in a web method that keeps session state.
 * It first draws a month grid, six rows of seven day cells starting on Sunday, marking holidays,
 * attendance types and, when the web setup enables it, shift codes, and then adds a legend of
 * attendance types with totals. Afterwards it clears the shared htmlBuilder and writes a weekly
 * panel with one progress bar per day for the six days before today, comparing hours worked with
 * shift hours. All data comes from component objects held in service fields, and the builder's
 * text is returned.
 */
using System;
using SpineCommon;
using System.Data;
using System.Linq;
using System.Linq.Expressions;
using System.Text;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Web.Script.Services;
using AjaxControlToolkit;
using Microsoft.VisualBasic;
using System.Web.Services;
using System.Web.Security;
using System.Web.Profile;


public partial class SpnStarService : System.Web.Services.WebService
{
    [System.Web.Services.WebMethod(EnableSession = true)]
    public string FillCalendarOld(string mMnth, string mYr)
    {
        DataView dv_showAtten;
        DataView dv_shiftDt;
        DataSet ds_dailycount;
        DateTime dt_fromdt;
        DateTime dt_todt;
        DataView dv_HolidayShowAtten;
        DataSet ds_hol;
        DataSet ds_dashAttendence;
        DataSet dsa_Alloc;
        int rw;
        int clm;
        int dlctr;
        DataSet ds;
        DateTime Emp_ShiftInTime;
        DateTime Emp_ShiftOutTime;

        // A blank month or year falls back to the current month and year; both must otherwise
        // parse as integers for the date arithmetic below.
        if (mMnth.Trim() == "" || mYr == "")
        {
            mMnth = String.Format("{0:00}", DateTime.Now.Month);
            mYr = Convert.ToString(DateTime.Now.Year);
        }

        mMnth = String.Format("{0:00}", mMnth);

        dv_showAtten = new DataView();
        dv_shiftDt = new DataView();

        htmlBuilder = new StringBuilder();

        objComp = new SpineHREss.HomePageComp();
        objWebsetup = new HRUserSetup.WebSetUp();

        ds_dailycount = null;
        ds_dashAttendence = null;
        dsa_Alloc = null;
        ds_hol = null;
        dv_HolidayShowAtten = new DataView();

        // The range covers the whole month, from day 1 to the last day given by DaysInMonth, so a
        // 30-day month spans days 1 to 30; both ends are passed to the dashboard, holiday and
        // shift queries.
        dt_fromdt = new DateTime(Convert.ToInt32(mYr), Convert.ToInt32(mMnth), 1);
        dt_todt = new DateTime(Convert.ToInt32(mYr), Convert.ToInt32(mMnth), DateTime.DaysInMonth(Convert.ToInt32(mYr), Convert.ToInt32(mMnth)));

        ds_dashAttendence = objComp.DailyAttendenceDashboard(General.GetCurrentEmp(), dt_fromdt.ToString(), dt_todt.ToString(), "", false);
        // Each row of this table is matched to a calendar cell through its dt column by RowFilter.
        dv_showAtten.Table = ds_dashAttendence.Tables[0];

        objDailyAtten = new HRLeave.DailyAtten(Convert.ToString(Session["Provider"]));
        ds_hol = objDailyAtten.Fill_Holidays("", dt_fromdt, dt_todt, General.GetCurrentEmp());


        // The holiday view gets a table only when the lookup returns one; otherwise it stays empty
        // and no cell is tinted.
        if (ds_hol != null)
        {
            if (ds_hol.Tables[0] != null)
            {
                dv_HolidayShowAtten.Table = ds_hol.Tables[0];
            }
        }

        objWebsetup.ReturnWebSetup();

        // Shift rows are fetched only when CalShowShift, read after ReturnWebSetup, is "Y"; the
        // same flag is checked again for every cell.
        if (objWebsetup.CalShowShift == "Y")
        {
            objShifts = new SpineAttendance.Shifts(Convert.ToString(Session["Provider"]));
            // The employee filter is passed as an SQL fragment with the current employee code
            // appended.
            dsa_Alloc = objShifts.ShiftAllocationFillForCal(" AND empinfo.emp_code = " + General.GetCurrentEmp(), dt_fromdt, dt_todt);

            if (dsa_Alloc != null)
            {
                if (dsa_Alloc.Tables[0] != null)
                {
                    dv_shiftDt.Table = dsa_Alloc.Tables[0];
                }
            }
        }

        dlctr = 0;


        htmlBuilder.Append("<div class='navigationMonth'>");
        htmlBuilder.Append("<div class='month hpSpanMonth'>");
        htmlBuilder.Append("<span title='Previous Month' onclick='showCalendar(\"prev\")' href='#'>Prev</span>");
        // The hidden field holds the previous month as "month|year", so from January AddMonths(-1)
        // yields "12|" followed by the prior year; the client's showCalendar call can read it.
        htmlBuilder.Append("<input type='hidden' id='hdnshowprevmnth' value='" + dt_fromdt.AddMonths(-1).Month + "|" + dt_fromdt.AddMonths(-1).Year + "' />");
        htmlBuilder.Append("</div>");
        htmlBuilder.Append("<div class='monthYearBlok'>");
        // The month is shown by its abbreviated name.
        htmlBuilder.Append("<p>" + DateAndTime.MonthName(Convert.ToInt32(mMnth), true) + "</p>");
        htmlBuilder.Append("<p>" + mYr + "</p>");
        htmlBuilder.Append("</div>");
        htmlBuilder.Append("<div class='month hpSpanMonth'>");
        htmlBuilder.Append("<span title='Next Month' onclick='showCalendar(\"next\")' href='#'>Next</span>");
        htmlBuilder.Append("<input type='hidden' id='hdnshownextmnth' value='" + dt_fromdt.AddMonths(1).Month + "|" + dt_fromdt.AddMonths(1).Year + "' />");
        htmlBuilder.Append("</div>");
        htmlBuilder.Append("</div>");
        htmlBuilder.Append("<div class='dayTitle backColor'>");
        htmlBuilder.Append("<div class='day borderRight'>Sun</div>");
        htmlBuilder.Append("<div class='day borderRight'>Mon</div>");
        htmlBuilder.Append("<div class='day borderRight'>Tue</div>");
        htmlBuilder.Append("<div class='day borderRight'>Wed</div>");
        htmlBuilder.Append("<div class='day borderRight'>Thu</div>");
        htmlBuilder.Append("<div class='day borderRight'>Fri</div>");
        htmlBuilder.Append("<div class='day'>Sat</div>");
        htmlBuilder.Append("</div>");

        DateTime lastdate = SpineCommon.GlobalFunctions.GetLastDateOfMonth(Convert.ToInt32(mMnth), Convert.ToInt32(mYr));


        // Six weeks of seven cells is enough for any month: a 31-day month starting on Saturday
        // fills 6 + 31 = 37 cells. When the date passes lastdate, no more cells are written, but
        // the row's wrapper div is still emitted.
        for (rw = 0; rw < 6; rw++)
        {
            htmlBuilder.Append("<div class='dayNumber'>");
            for (clm = 0; clm < 7; clm++)
            {
                if (dt_fromdt <= lastdate)
                {
                    // In the first row, columns before the weekday of the 1st stay blank, because
                    // DayOfWeek counts Sunday as 0 like the column index. A month starting on
                    // Wednesday (3) leaves columns 0 to 2 empty.
                    if ((rw == 0 && clm >= Convert.ToInt16(dt_fromdt.DayOfWeek)) || (rw > 0 && dlctr < DateTime.DaysInMonth(DateTime.Today.Year, DateTime.Today.Month)))
                    {
                        // The Saturday column has no right border, which matches the header row.
                        if (clm == 6)
                        {
                            htmlBuilder.Append("<div class='dayDate disDate' ");
                        }
                        else
                        {
                            htmlBuilder.Append("<div class='dayDate disDate borderRight' ");
                        }
                        if (dv_HolidayShowAtten != null)
                        {
                            // Only the first matching holiday row is used: it tints the cell pink
                            // and puts its Remarks into the tooltip.
                            dv_HolidayShowAtten.RowFilter = "Dt='" + dt_fromdt.ToString() + "'";

                            if (dv_HolidayShowAtten.Count > 0)
                            {
                                htmlBuilder.Append(" style='background-color: #FFEAEE;' title='" + Convert.ToString(dv_HolidayShowAtten[0]["Remarks"]) + "'");
                            }
                        }

                        htmlBuilder.Append(">");
                        htmlBuilder.Append("<p class='dateNumber'>");
                        // Today's date is shown in bold, and only when it falls in the month
                        // shown.
                        if (DateTime.Today.Date == dt_fromdt)
                        {
                            htmlBuilder.Append("<b>");
                        }
                        htmlBuilder.Append(dt_fromdt.Day);
                        if (DateTime.Today.Date == dt_fromdt)
                        {
                            htmlBuilder.Append("</b>");
                        }
                        htmlBuilder.Append("</p>");

                        // The first attendance block always uses type 1's colour and description.
                        // The second block is added only when UDAType2 is not "---" and
                        // UserAttenType2 is not blank.
                        dv_showAtten.RowFilter = "dt='" + dt_fromdt.ToString() + "'";

                        if (dv_showAtten.Count > 0)
                        {
                            htmlBuilder.Append("<div class='boxes'>");
                            htmlBuilder.Append("<p class='blockOne' style='background-color:" + dv_showAtten[0]["ColourValue1"] + "' title='" + dv_showAtten[0]["UserAttenType1"] + "-" + dv_showAtten[0]["TypeDesc1"] + "'></p>");

                            if (Convert.ToString(dv_showAtten[0]["UDAType2"]) != "---" && Convert.ToString(dv_showAtten[0]["UserAttenType2"]).Trim() != "")
                            {
                                htmlBuilder.Append("<p class='blockTwo' style='background-color:" + dv_showAtten[0]["ColourValue2"] + "' title='" + dv_showAtten[0]["UserAttenType2"] + "-" + dv_showAtten[0]["TypeDesc2"] + "'></p>");
                            }

                            htmlBuilder.Append("</div>");
                        }

                        if (objWebsetup.CalShowShift == "Y")
                        {
                            if (dv_shiftDt != null)
                            {
                                // The shift block shows the ShiftCode, and its tooltip holds the
                                // in and out times formatted by FormatDate.
                                dv_shiftDt.RowFilter = "Dt='" + dt_fromdt.ToString() + "'";

                                if (dv_shiftDt.Count > 0)
                                {
                                    htmlBuilder.Append("<div class='boxes'>");
                                    htmlBuilder.Append("<p class='blockOne' style='background-color:#2B53A8; color:#FFFFFF' title='");
                                    htmlBuilder.Append("In : ");
                                    htmlBuilder.Append(SpineCommon.GlobalFunctions.FormatDate(Convert.ToString(dv_shiftDt[0]["InTime"]), 106));
                                    htmlBuilder.Append(" - Out : ");
                                    htmlBuilder.Append(SpineCommon.GlobalFunctions.FormatDate(Convert.ToString(dv_shiftDt[0]["OutTime"]), 106));
                                    htmlBuilder.Append("'>");
                                    htmlBuilder.Append(Convert.ToString(dv_shiftDt[0]["ShiftCode"]));
                                    htmlBuilder.Append("</p>");
                                    htmlBuilder.Append("</div>");
                                }
                            }
                        }

                        htmlBuilder.Append("</div>");

                        // The date moves on only after a filled cell, so the leading blanks in the
                        // first row do not use up days.
                        dt_fromdt = dt_fromdt.AddDays(1);
                    }
                    else
                    {
                        // Blank lead-in cells have a right border but no date number.
                        htmlBuilder.Append("<div class='dayDate disDate borderRight'>");
                        htmlBuilder.Append("<p class='dateNumber'>");
                        htmlBuilder.Append("</p>");
                        htmlBuilder.Append("</div>");
                    }
                }
            }
            htmlBuilder.Append("</div>");
        }




        ds_dailycount = null;
        objAttendance = new SpineAttendance.DailyAttendance(Convert.ToString(Session["Provider"]));

        // The daily count is loaded for today, and a filter for rows with mCount above zero is set
        // on its default view.
        ds_dailycount = objAttendance.DailyCount(DateTime.Now.Date, General.GetCurrentEmp());

        if (ds_dailycount != null)
        {
            ds_dailycount.Tables[0].DefaultView.RowFilter = "mCount>0";
            ds_dailycount.Tables[0].DefaultView.RowStateFilter = DataViewRowState.CurrentRows;
        }

        if (dv_showAtten != null)
        {
            if (dv_showAtten.Table != null)
            {
                // The legend collects each distinct (type, colour, description) triple from the
                // first type columns and from the second. Anonymous types compare by value, and
                // the Union removes duplicates across both lists, so a type appears twice only if
                // it has two colours or descriptions.
                var query1 = (from row in dv_showAtten.Table.AsEnumerable()
                              select new
                              {
                                  col1 = row.Field<string>("UserAttenType1"),
                                  col2 = row.Field<string>("ColourValue1"),
                                  col3 = row.Field<string>("TypeDesc1")
                              }).Distinct();

                var query2 = (from row in dv_showAtten.Table.AsEnumerable()
                              select new
                              {
                                  col1 = row.Field<string>("UserAttenType2"),
                                  col2 = row.Field<string>("ColourValue2"),
                                  col3 = row.Field<string>("TypeDesc2")
                              }).Distinct();

                var query_Leg1 = query1.Union(query2);
                dlctr = 0;

                htmlBuilder.Append("<div class='LegBox'>");
                foreach (var row_query in query_Leg1)
                {
                    // Blank or null types are skipped, such as the empty second type on
                    // single-type days.
                    if (Convert.ToString(row_query.col1 ?? "") == "")
                    {
                        continue;
                    }
                    // Each LegBox holds six entries, so the seventh entry closes the box and opens
                    // a new one.
                    if (dlctr == 6)
                    {
                        dlctr = 0;
                        htmlBuilder.Append("</div>");
                        htmlBuilder.Append("<div class='LegBox'>");
                    }
                    htmlBuilder.Append("<div class='legCol'>");
                    htmlBuilder.Append("<p class='legText'>");
                    htmlBuilder.Append(Convert.ToString(row_query.col1 ?? ""));
                    htmlBuilder.Append(" (");
                    // The figure in parentheses sums Portion, each rounded to two decimals, over
                    // rows where this type is in either column. Portions 1, 0.5 and 0.5 give 2. A
                    // row with the type in both columns counts once.
                    htmlBuilder.Append(Convert.ToString(dv_showAtten.Table.AsEnumerable().Where(x => Convert.ToString(x["UserAttenType1"]) == Convert.ToString(row_query.col1 ?? "") || Convert.ToString(x["UserAttenType2"]) == Convert.ToString(row_query.col1 ?? "")).Sum(x => Math.Round(Convert.ToDecimal(x["Portion"]), 2))));
                    htmlBuilder.Append(")");
                    htmlBuilder.Append("</p>");
                    htmlBuilder.Append("<p class='legInd' style='background-color:");
                    htmlBuilder.Append(Convert.ToString(row_query.col2 ?? ""));
                    htmlBuilder.Append(";' title='");
                    htmlBuilder.Append(Convert.ToString(row_query.col3 ?? ""));
                    htmlBuilder.Append("'></p>");
                    htmlBuilder.Append("</div>");
                    dlctr++;
                }
                htmlBuilder.Append("</div>");
            }
        }

        string wDAttHrs = string.Empty;
        string wDAttenInHrs = string.Empty;
        string wDNightShift = string.Empty;
        string statusbg = string.Empty;
        bool isAttenRecPresent = false;

        ds = new DataSet();

        DateTime dt = DateTime.Now;

        dt = dt.AddDays(-1);   // Yesterday's attendance should be the default one

        string fromDate = dt.ToString("dd-MMM-yy");
        decimal perDayPortion = 0;

        htmlBuilder.Clear();
        htmlBuilder.Append("<div class='att-statistics'> ");
        htmlBuilder.Append("<div class='card-header'><h5 class='Cardhead'>Weekly Attendance</h5></div> ");
        htmlBuilder.Append("<div class='card-body'> ");

        // i runs from 1 to 6, so the panel lists the six days before today, the most recent first.
        for (int i = 1; i < 7; i++)
        {
            dt = DateTime.Now;

            fromDate = dt.AddDays(-i).ToString("dd-MMM-yy");

            // Days for which the report returns no rows add nothing to the panel.
            ds = objAttendance.DailyAttendenceReport(General.GetCurrentEmp(), fromDate, fromDate, "", true);

            if (ds != null && ds.Tables[0].Rows.Count > 0)
            {
                isAttenRecPresent = true;

                // Conversion.Val takes the leading number of TotHrs. A whole value gets ".00"
                // added, so "8" becomes "8.00", and the string always contains a decimal point.
                wDAttenInHrs = Convert.ToString(Conversion.Val(Convert.ToString(ds.Tables[0].Rows[0]["TotHrs"])));

                if (wDAttenInHrs.IndexOf(".") < 0)
                {
                    wDAttenInHrs += ".00";
                }

                Emp_ShiftInTime = Convert.ToDateTime(Convert.ToString(ds.Tables[0].Rows[0]["ShiftInTime"]));
                Emp_ShiftOutTime = Convert.ToDateTime(Convert.ToString(ds.Tables[0].Rows[0]["ShiftOutTime"]));
                wDNightShift = Convert.ToString(ds.Tables[0].Rows[0]["nightshift"]);

                if (wDNightShift == "Y")
                {
                    // For a night shift, the out time is moved one day later so that it falls
                    // after the in time, as with a shift from 22:00 to 06:00.
                    wDAttHrs = CalcWorkingHrs(Convert.ToString((Emp_ShiftInTime)), Convert.ToString(Convert.ToDateTime(Emp_ShiftOutTime).AddDays(1)));
                }
                else
                {
                    wDAttHrs = CalcWorkingHrs(Convert.ToString(Emp_ShiftInTime), Convert.ToString(Emp_ShiftOutTime));
                }

                // The portion is a percentage of shift hours taken before rounding, so 6 hours
                // worked of 8 gives 75. Zero shift hours gives 0, which avoids dividing by zero.
                perDayPortion = Conversion.Val(wDAttHrs) != 0 ? Convert.ToDecimal(Conversion.Val(wDAttenInHrs)) / Convert.ToDecimal(Conversion.Val(wDAttHrs)) * 100 : 0;

                // Because wDAttenInHrs already holds a decimal point, a trailing "0" does not
                // change its value: "7.5" becomes "7.50" and rounds to 7.50.
                wDAttenInHrs = Math.Round(Convert.ToDecimal(wDAttenInHrs + "0"), 2).ToString();
                wDAttHrs = Math.Round(Convert.ToDecimal(wDAttHrs + "0"), 2).ToString();

                // The bands are as follows: 100 or more stays bg-success, above 50 and below 100
                // gives bg-orange, exactly 50 gives bg-warning, and below 50 gives bg-danger. A
                // day at 75 is therefore orange.
                statusbg = "bg-success";
                if (perDayPortion > 50 && perDayPortion < 100)
                {
                    statusbg = "bg-orange";
                }
                else if (perDayPortion == 50)
                {
                    statusbg = "bg-warning";
                }
                else if (perDayPortion < 50)
                {
                    statusbg = "bg-danger";
                }
                htmlBuilder.Append("<div class='stats-list atteninfosize'> ");
                htmlBuilder.Append("<div class='stats-info'>" + fromDate + " <strong class='pull-right mr-1'> &nbsp&nbsp" + wDAttenInHrs + "<small> / " + wDAttHrs + " hrs </small></strong> ");
                htmlBuilder.Append("<div class='progress'> ");
                // The bar width uses the unrounded percentage. The aria values go through
                // Convert.ToInt32 on a double, which rounds half to even, so 7.5 becomes 8 and 8.5
                // becomes 8.
                htmlBuilder.Append("<div class='progress-bar " + statusbg + "' role='progressbar' style='width: " + perDayPortion + "% ' aria-valuenow='" + Convert.ToInt32(Conversion.Val(wDAttenInHrs)) + "' aria-valuemin='0' aria-valuemax='" + Convert.ToInt32(Conversion.Val(wDAttHrs)) + "'></div> ");
                htmlBuilder.Append("</div><br/> ");
                htmlBuilder.Append("</div> ");
            }
        }

        // The placeholder appears only when none of the six days returned a row.
        if (!isAttenRecPresent)
        {
            htmlBuilder.Append(" Details not available. ");
        }

        // These closing tags end the card-body and att-statistics divs and one more div.
        htmlBuilder.Append("</div> ");
        htmlBuilder.Append("</div> ");
        htmlBuilder.Append("</div> ");

        return htmlBuilder.ToString();
    }
}

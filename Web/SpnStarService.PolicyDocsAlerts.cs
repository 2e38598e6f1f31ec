/*
 * Builds HTML fragments for home-page widgets and returns them as strings from session-enabled web
 * methods: a monthly attendance calendar, two policy-document lists, an alerts panel and two
 * thought-of-the-day boxes. It also returns a comma-separated list of gallery image paths, stores
 * a menu state in session and marks an alert as viewed. Each HTML method reassigns the shared
 * htmlBuilder and component members, fetches DataSets keyed on General.GetCurrentEmp(), and
 * appends markup row by row. The web-setup object must have ReturnWebSetup called before
 * CalShowShift or HideOtherDocs is read. The emitted markup calls client script functions such as
 * showCalendar and RemoveNotiRow.
 */
using System;
using System.Data;
using System.Text;
using System.Collections;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.IO;
using SpineCommon;

public partial class SpnStarService : System.Web.Services.WebService
{

    /// <summary>
    /// Renders one month as a six-week grid. Each day cell shows the day number, one or two
    /// attendance-type colour blocks and, when enabled, the shift code. Holiday days are tinted and
    /// carry the holiday remark as a tooltip. Below the grid it adds today's attendance counts.
    /// mMnth and mYr are numeric strings. The caller passes the month and year read back from the
    /// hidden prev/next inputs this method emits.
    /// </summary>
    [System.Web.Services.WebMethod(EnableSession = true)]
    public string FillCalendar1(string mMnth, string mYr)
    {
        // A blank month or an empty year falls back to the current month and year, so the first
        // call can pass empty strings.
        if (mMnth.Trim() == "" || mYr == "")
        {
            mMnth = string.Format("{0:00}", DateTime.Now.Month);
            mYr = Convert.ToString(DateTime.Now.Year);
        }
        mMnth = string.Format("{0:00}", mMnth);

        // mcount is reused later as the row index for today's attendance counts. The three views
        // are created empty so that later RowFilter calls have an object to work on even when a
        // source DataSet is null.
        int mcount = 0;
        DataView dvtype = new DataView();
        DataView dvhldy = new DataView();
        DataView dvshift = new DataView();
        // htmlBuilder and the component objects are class members that are replaced here, so every
        // call starts with an empty builder.
        htmlBuilder = new StringBuilder();
        objComp = new SpineHREss.HomePageComp();
        objWebsetup = new HRUserSetup.WebSetUp();
        DataSet ds = null;
        DataSet dsHldy = null;
        DataSet dsShift = null;
        DateTime dtStr;
        DateTime dtEnd;
        DateTime dtReq;
        DataView dvinout = new DataView();
        #region attendanceDisplay
        
        // dtStr is the first day of the requested month and doubles as the day cursor that the
        // grid loop advances. dtEnd is the month's last day and is used for the data queries.
        dtStr = new DateTime(Convert.ToInt32(mYr), Convert.ToInt32(mMnth), 1);
        dtEnd = new DateTime(Convert.ToInt32(mYr), Convert.ToInt32(mMnth), System.DateTime.DaysInMonth(Convert.ToInt32(mYr),
            Convert.ToInt32(mMnth)));
        // Attendance rows for the whole month come back in one call. Each day cell then finds its
        // own row by filtering this view instead of querying per day.
        ds = objComp.DailyAttendenceDashboard(General.GetCurrentEmp(), dtStr.ToString(), dtEnd.ToString(), "", false);
        dvinout.Table = ds.Tables[0];

        objDailyAtten = new HRLeave.DailyAtten(Convert.ToString(Session["Provider"]));
        // Holidays are fetched for the same range. If no DataSet comes back, dvhldy keeps no
        // table.
        dsHldy = objDailyAtten.Fill_Holidays("", dtStr, dtEnd, 0);
        if (dsHldy != null)
        {
            if (dsHldy.Tables[0] != null)
            {
                dvhldy.Table = dsHldy.Tables[0];
            }
        }

        // ReturnWebSetup has to run before CalShowShift is read. The same flag is read again for
        // each cell to decide whether the shift badge is rendered.
        objWebsetup.ReturnWebSetup();
        if (objWebsetup.CalShowShift == "Y")
        {
            objShifts = new SpineAttendance.Shifts(Convert.ToString(Session["Provider"]));
            // The employee filter is passed as a SQL fragment built from the current employee
            // code. Shift rows are loaded only when the setup flag is "Y".
            dsShift = objShifts.ShiftAllocationFillForCal(" AND empinfo.emp_code = " + General.GetCurrentEmp(), dtStr, dtEnd);
            if (dsShift != null)
            {
                if (dsShift.Tables[0] != null)
                {
                    dvshift.Table = dsShift.Tables[0];
                }
            }
        }

        int i = 0;
        int j;
        htmlBuilder.Append("");
        htmlBuilder.Append("<table border='0' style='border-collapse: collapse; width:100%;' cellspacing='0' cellpadding='0'>");
        htmlBuilder.Append("<tr><td style='height:24px'>");

        #region Titles navigations
        htmlBuilder.Append("<table style='width: 98%; background-color: #F0F8FF; border-collapse: collapse' cellpadding='0'>");
        htmlBuilder.Append("<tr>");
        htmlBuilder.Append("<td align='left' style='padding-left: 0px'>");
        // The previous and next buttons only call client script. The target month travels in the
        // hidden inputs that follow.
        htmlBuilder.Append("<input type='button' title='Previous Month' onmouseover='this.style.cursor=\"pointer\"' id='btnprev' style='background-color:#F0F8FF; color:#234669; font-size: 14pt' value='<<' onclick='showCalendar(\"prev\")' />");
        htmlBuilder.Append("<input type='hidden' id='hdnshowprevmnth' value='");
        // Stores "month|year" of the adjacent month. AddMonths rolls the year, so for month 1 the
        // previous value is "12|" plus the prior year.
        htmlBuilder.Append(dtStr.AddMonths(-1).Month + "|" + dtStr.AddMonths(-1).Year);
        htmlBuilder.Append("' />");
        htmlBuilder.Append("</td>");
        htmlBuilder.Append("<td align='center' style='font-size:11pt'>");
        // The title shows the month name from the month number followed by the year string as
        // given.
        htmlBuilder.Append(Microsoft.VisualBasic.DateAndTime.MonthName(Convert.ToInt32(mMnth)) + "&nbsp;" + mYr);
        htmlBuilder.Append("</td>");
        htmlBuilder.Append("<td align='right'>");
        htmlBuilder.Append("<input type='button' title='Next Month' onmouseover='this.style.cursor=\"pointer\"' id='btnnext' style='background-color:#F0F8FF; color:#234669; font-size: 14pt' value='>>' onclick='showCalendar(\"next\")' />");
        htmlBuilder.Append("<input type='hidden' id='hdnshownextmnth' value='");
        htmlBuilder.Append(dtStr.AddMonths(1).Month + "|" + dtStr.AddMonths(1).Year);
        htmlBuilder.Append("' />");
        htmlBuilder.Append("</td>");
        htmlBuilder.Append("</tr>");
        htmlBuilder.Append("</table>");
        #endregion

        htmlBuilder.Append("</td></tr><tr><td>");

        #region cal heading and calender code
        htmlBuilder.Append("<table style='border-collapse: collapse; border-color:#EEE;' border='1' width='98%' >");
        htmlBuilder.Append("<tr>");
        htmlBuilder.Append("<td style='width:14%; height:24px; background-color:#CCC7C6; border-color:#EEE;'>SUN</td>");
        htmlBuilder.Append("<td style='width:14%; height:24px; background-color:#CCC7C6; border-color:#EEE;'>MON</td>");
        htmlBuilder.Append("<td style='width:14%; height:24px; background-color:#CCC7C6; border-color:#EEE;'>TUE</td>");
        htmlBuilder.Append("<td style='width:14%; height:24px; background-color:#CCC7C6; border-color:#EEE;'>WED</td>");
        htmlBuilder.Append("<td style='width:14%; height:24px; background-color:#CCC7C6; border-color:#EEE;'>THU</td>");
        htmlBuilder.Append("<td style='width:14%; height:24px; background-color:#CCC7C6; border-color:#EEE;'>FRI</td>");
        htmlBuilder.Append("<td style='width:14%; height:24px; background-color:#CCC7C6; border-color:#EEE;'>SAT</td>");
        htmlBuilder.Append("</tr>");
        // The loop's stop bound is taken again from GetLastDateOfMonth for the requested month.
        dtEnd = GlobalFunctions.GetLastDateOfMonth(Convert.ToInt32(mMnth), Convert.ToInt32(mYr));

        // Six rows of seven columns cover any month. A 31-day month that starts on a Saturday
        // needs one row with days 1, then four rows for days 2–29, then a sixth row for days 30
        // and 31.
        for (i = 0; i < 6; i++)
        {
            htmlBuilder.Append("  <tr>");
            for (j = 0; j < 7; j++)
            {
                // Once the cursor passes the last day, no more cells are appended. The rest of
                // that row stays short, and any remaining rows are emitted as empty tr elements.
                if (dtStr <= dtEnd)
                {
                    // Only the first row can have leading blanks, so it is handled separately from
                    // the later rows.
                    if (i == 0)
                    {
                        // DayOfWeek counts Sunday as 0, matching the SUN-first header. For a month
                        // starting on Wednesday (3), columns 0–2 get blank cells and column 3
                        // shows day 1.
                        if (j >= Convert.ToInt16(dtStr.DayOfWeek))
                        {
                            // The cell's style attribute is left open so the holiday tint can be
                            // added before the quote is closed on each branch.
                            htmlBuilder.Append("<td style='width:14%; height:34px; border-color:#EEE;");

                            if (dvhldy != null)
                            {
                                // The filter compares the Dt column with the cursor's default
                                // string form, so a match depends on the stored value and this
                                // text agreeing. The first match supplies the tooltip remark.
                                dvhldy.RowFilter = "Dt='" + dtStr.ToString() + "'";
                                if (dvhldy.Count > 0)
                                {
                                    htmlBuilder.Append("background-color: #FFEAEE;' title='"); 
                                    htmlBuilder.Append(Convert.ToString(dvhldy[0]["Remarks"]));  
                                    htmlBuilder.Append("'");
                                }
                                else
                                { 
                                    htmlBuilder.Append("'");
                                }
                            }
                            else
                            {
                                htmlBuilder.Append("'");
                            }

                            htmlBuilder.Append(">");
                            htmlBuilder.Append("<div class='calcontainer' style='width:100%'>");
                            htmlBuilder.Append("<div class='caltable-row2'>");
                            htmlBuilder.Append("<div class='calcol2' style='vertical-align:middle'>");
                            htmlBuilder.Append("<div class='calcontainer'>");
                            htmlBuilder.Append("<div class='caltable-row'>");
                            htmlBuilder.Append("<div class='calcol' style='width:18px'>");
                            // Today's date is bolded. The comparison works because dtStr always
                            // has a zero time part, like DateTime.Today.
                            if (DateTime.Today.Date == dtStr)
                            {
                                htmlBuilder.Append("<b>");
                            }
                            htmlBuilder.Append(dtStr.Day);
                            if (DateTime.Today.Date == dtStr)
                            {
                                htmlBuilder.Append("</b>");
                            }
                            htmlBuilder.Append("</div>");

                            // The day's attendance row drives the first colour block. Its
                            // background is the ColourValue1 column and its tooltip is the type
                            // code and description joined by a dash.
                            dvinout.RowFilter = "dt='" + dtStr.ToString() + "'";
                            if (dvinout.Count > 0)
                            {
                                htmlBuilder.Append("<div class='calcol' style='background-color:");
                                htmlBuilder.Append(dvinout[0]["ColourValue1"]);
                                htmlBuilder.Append("' title='");
                                htmlBuilder.Append(dvinout[0]["UserAttenType1"] +  "-" + dvinout[0]["TypeDesc1"]);
                                htmlBuilder.Append("'></div>");

                                // The second block needs both a UDAType2 other than "---" and a
                                // non-blank UserAttenType2. A 2px spacer div separates it from the
                                // first block.
                                if ((Convert.ToString(dvinout[0]["UDAType2"])) != "---" && (Convert.ToString(dvinout[0]["UserAttenType2"]).Trim() != "")) 	// added to show 2nd half of the day 
                                {
                                    htmlBuilder.Append("<div style='width:2px'></div>");
                                    htmlBuilder.Append("<div class='calcol' style='background-color:");
                                    htmlBuilder.Append(dvinout[0]["ColourValue2"]);
                                    htmlBuilder.Append("' title='");
                                    htmlBuilder.Append(dvinout[0]["UserAttenType2"] + "-" + dvinout[0]["TypeDesc2"]);
                                    htmlBuilder.Append("'></div>");
                                }
                            }
                                htmlBuilder.Append("</div>");
                                htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            // The right-hand column holds the shift badge. The column is emitted
                            // even when shifts are hidden, so the cell layout stays the same.
                            htmlBuilder.Append("<div class='calcol2' style='vertical-align:top; float:right; color:Maroon'>");
                            if (objWebsetup.CalShowShift == "Y")
                            {
                                if (dvshift != null)
                                {
                                    // The first shift row for the day gives the badge text
                                    // (ShiftCode). Its tooltip shows In and Out times formatted by
                                    // FormatDate with code 106.
                                    dvshift.RowFilter = "Dt='" + dtStr.ToString() + "'";
                                    if (dvshift.Count > 0)
                                    {
                                        htmlBuilder.Append("<div style='background-color:#2B53A8; color:#FFFFFF' title='");
                                        htmlBuilder.Append("In : " + GlobalFunctions.FormatDate(Convert.ToString(dvshift[0]["InTime"]), 106));
                                        htmlBuilder.Append(" - Out : " + GlobalFunctions.FormatDate(Convert.ToString(dvshift[0]["OutTime"]), 106) + "'>");
                                        htmlBuilder.Append(Convert.ToString(dvshift[0]["ShiftCode"]));
                                        htmlBuilder.Append("</div>");
                                    }
                                }
                            }
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</td>");
                            // Advancing the cursor only after a real day cell keeps the blank
                            // leading cells from consuming dates.
                            dtStr = dtStr.AddDays(1);
                        }
                        else
                        {
                            // Leading blank cell before day 1 in the first row.
                            htmlBuilder.Append("<td style='width:14%; height:34px; border-color:#EEE;' >&nbsp;</td>");
                        }
                    }
                    else
                    {
                        // This compares the column index with the day count of the current real
                        // month. Because j never exceeds 6 and every month has at least 28 days,
                        // later rows always take the day-cell branch.
                        if (j < (System.DateTime.DaysInMonth(System.DateTime.Today.Year, System.DateTime.Today.Month)))
                        {
                            // Same day-cell markup as the first-row branch: holiday tint, day
                            // number, attendance blocks and shift badge. A change to one branch
                            // must be mirrored in the other.
                            htmlBuilder.Append("<td style='width:14%; height:34px; border-color:#EEE;");

                            if (dvhldy != null)
                            {
                                dvhldy.RowFilter = "Dt='" + dtStr.ToString() + "'";
                                if (dvhldy.Count > 0)
                                {
                                    htmlBuilder.Append("background-color: #FFEAEE;' title='");
                                    htmlBuilder.Append(Convert.ToString(dvhldy[0]["Remarks"]));  
                                    htmlBuilder.Append("'");
                                }
                                else
                                { 
                                    htmlBuilder.Append("'");
                                }
                            }
                            else
                            {
                                htmlBuilder.Append("'");
                            }


                            htmlBuilder.Append(">");
                            htmlBuilder.Append("<div class='calcontainer' style='width:100%'>");
                            htmlBuilder.Append("<div class='caltable-row2'>");
                            htmlBuilder.Append("<div class='calcol2' style='vertical-align:middle'>");
                            htmlBuilder.Append("<div class='calcontainer'>");
                            htmlBuilder.Append("<div class='caltable-row'>");
                            htmlBuilder.Append("<div class='calcol' style='width:18px'>");
                            if (DateTime.Today.Date == dtStr)
                            {
                                htmlBuilder.Append("<b>");
                            }
                            htmlBuilder.Append(dtStr.Day);
                            if (DateTime.Today.Date == dtStr)
                            {
                                htmlBuilder.Append("</b>");
                            }
                            htmlBuilder.Append("</div>");

                            dvinout.RowFilter = "dt='" + dtStr.ToString() + "'";
                            if (dvinout.Count > 0)
                            {
                                htmlBuilder.Append("<div class='calcol' style='background-color:");
                                htmlBuilder.Append(dvinout[0]["ColourValue1"]);
                                htmlBuilder.Append("' title='");
                                htmlBuilder.Append(dvinout[0]["UserAttenType1"] + "-" + dvinout[0]["TypeDesc1"]);
                                htmlBuilder.Append("'></div>");

                                if((Convert.ToString(dvinout[0]["UDAType2"]))!="---" && (Convert.ToString(dvinout[0]["UserAttenType2"]).Trim() != ""))// added to show 2nd half of the day
                                {
                                    htmlBuilder.Append("<div style='width:2px'></div>");
                                    htmlBuilder.Append("<div class='calcol' style='background-color:");
                                    htmlBuilder.Append(dvinout[0]["ColourValue2"]);
                                    htmlBuilder.Append("' title='");
                                    htmlBuilder.Append(dvinout[0]["UserAttenType2"] + "-" + dvinout[0]["TypeDesc2"]);
                                    htmlBuilder.Append("'></div>");
                                }
                            }
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("<div class='calcol2' style='vertical-align:top; float:right; color:Maroon'>");
                            if (objWebsetup.CalShowShift == "Y")
                            {
                                if (dvshift != null)
                                {
                                    dvshift.RowFilter = "Dt='" + dtStr.ToString() + "'";
                                    if (dvshift.Count > 0)
                                    {
                                        htmlBuilder.Append("<div style='background-color:#2B53A8; color:#FFFFFF' title='");
                                        htmlBuilder.Append("In : " + GlobalFunctions.FormatDate(Convert.ToString(dvshift[0]["InTime"]), 106));
                                        htmlBuilder.Append(" - Out : " + GlobalFunctions.FormatDate(Convert.ToString(dvshift[0]["OutTime"]), 106) + "'>");
                                        htmlBuilder.Append(Convert.ToString(dvshift[0]["ShiftCode"]));
                                        htmlBuilder.Append("</div>");
                                    }
                                }
                            }
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</div>");
                            htmlBuilder.Append("</td>");
                            // The cursor moves to the next day for the following column or row.
                            dtStr = dtStr.AddDays(1);
                        }
                        else
                        {
                            htmlBuilder.Append("<td style='width:14%; height:34px; border-color:#EEE;' >&nbsp;</td>");
                        }
                    }
                }
            }
            // Rows are closed even when the month has already ended, which is what yields the
            // empty trailing rows.
            htmlBuilder.Append("  </tr>");
        }
        htmlBuilder.Append("</table>");
        #endregion

        htmlBuilder.Append("</td></tr>");
        #endregion

        #region Today's attendance status
        // The last table row lists today's attendance counts per day-mark type for the current
        // employee.
        htmlBuilder.Append("<tr>");
        htmlBuilder.Append("<td align='left' style='font-family: Verdana; font-size:10px; font-weight:bold; padding-top:10px; padding-bottom:2px; vertical-align:top;'>");

        DataSet dscnt = null;

        dscnt = null;
        objAttendance = new SpineAttendance.DailyAttendance(Convert.ToString(Session["Provider"]));
        // Counts are always for today's date, whatever month the calendar shows.
        dscnt = objAttendance.DailyCount(DateTime.Now.Date, General.GetCurrentEmp());

        if (dscnt != null)
        {
            // The DefaultView filter is used only to test whether any count is positive. The
            // header text is written only in that case.
            dscnt.Tables[0].DefaultView.RowFilter = "mCount>0";
            dscnt.Tables[0].DefaultView.RowStateFilter = DataViewRowState.CurrentRows;
            if (dscnt.Tables[0].DefaultView.Count > 0)
            {
                htmlBuilder.Append("<span style='color: #999999; '> Today's Attendance ");
                htmlBuilder.Append("</span>");
                htmlBuilder.Append("<br/>");
                // The loop walks the unfiltered Rows, not the filtered view, so it has to test
                // mCount again. Rows with zero are skipped. A row with mCount 2 and DayMark "P"
                // renders as " (2) P".
                for (mcount = 0; mcount < dscnt.Tables[0].Rows.Count; mcount++)
                {
                    if (Convert.ToInt32(dscnt.Tables[0].Rows[mcount]["mCount"]) > 0)
                    {
                        htmlBuilder.Append("<br/><span style='color: #CC9900'>");
                        htmlBuilder.Append(" (");
                        htmlBuilder.Append(dscnt.Tables[0].Rows[mcount]["mCount"].ToString());
                        htmlBuilder.Append(") ");
                        htmlBuilder.Append(dscnt.Tables[0].Rows[mcount]["DayMark"].ToString());
                        htmlBuilder.Append("</span>");
                    }
                }
            }
        }


        htmlBuilder.Append("</td>");
        htmlBuilder.Append("</tr>");
        htmlBuilder.Append("</table>");
        #endregion

        // The returned markup includes the outer table opened at the top of the method.
        return htmlBuilder.ToString();
    }

    /// <summary>
    /// Lists company policy documents as card blocks, each with a title heading and a description
    /// paragraph. At most 11 documents are rendered. A null DataSet or an empty first table returns
    /// an empty string.
    /// </summary>
    [System.Web.Services.WebMethod(EnableSession = true)]
    public string FillPolicyDocs()
    {
        htmlBuilder= new StringBuilder();
        DataSet ds;
        // filerec caps the number of rendered documents. rec counts the documents written so far.
        int filerec = 11;
        int z = 0;
        int rec = 0;
        bool flgmore = false;


        objComp = new SpineHREss.HomePageComp();
        // The arguments select the document category and the current employee, and only the first
        // table is read. The setup loaded just below is not read again in this method.
        ds = objComp.CompanyPolicyDocs("C", "", General.GetCurrentEmp());
        objWebsetup = new HRUserSetup.WebSetUp();
        objWebsetup.ReturnWebSetup();

        htmlBuilder.Append("");
        if (ds != null)
        {
            if (ds.Tables[0].Rows.Count > 0)
            {
                htmlBuilder.Append("<div class='PolText'>");
                
                for (z = 0; z < ds.Tables[0].Rows.Count; z++)
                {
                    htmlBuilder.Append("<div class='queBox'>");
                    htmlBuilder.Append("<h3 class='card-header'>");
                    // A non-empty DocUrl makes the title a link that opens in a new window.
                    // Without it, the title is plain text in a div.
                    if (Convert.ToString(ds.Tables[0].Rows[z]["DocUrl"]) != "")
                    {
                        htmlBuilder.Append("<a href='");
                        // The link target is built by GetDownloadURL from the documents base
                        // setting and the stored DocUrl.
                        htmlBuilder.Append(General.GetDownloadURL(Spn_Docs, Convert.ToString(ds.Tables[0].Rows[z]["DocUrl"]), "", "", true));
                        htmlBuilder.Append("' target='_blank' >");
                        htmlBuilder.Append(Convert.ToString(ds.Tables[0].Rows[z]["DocTitle"]));
                        htmlBuilder.Append("</a>");
                    }
                    else
                    {
                        htmlBuilder.Append("<div >");
                        htmlBuilder.Append(Convert.ToString(ds.Tables[0].Rows[z]["DocTitle"]));
                        htmlBuilder.Append("</div>");
                    }

                    htmlBuilder.Append("</h3>");
                    htmlBuilder.Append("<p>");
                    htmlBuilder.Append(Convert.ToString(ds.Tables[0].Rows[z]["DocDesc"]));
                    htmlBuilder.Append("</p>");
                    htmlBuilder.Append("</div>");
                    // After the 11th document the loop stops. Further rows are never rendered.
                    rec++;
                    if (rec >= filerec)
                    {
                        flgmore = true;
                        break;
                    }

                }
                // The wrapper div is closed only when it was opened, that is when at least one row
                // existed.
                htmlBuilder.Append("</div>");
            }
        }
        return htmlBuilder.ToString();
    }
    /// <summary>
    /// Table-based variant of the policy list. It uses the same 11-document cap, a footer link to
    /// the other-documents page, and a "More..." link when the cap is reached.
    /// </summary>
    [System.Web.Services.WebMethod(EnableSession = true)]
    public string FillPolicyDocs1()
    {
        htmlBuilder = new StringBuilder();
        DataSet ds;
        int filerec = 11;
        int z = 0;
        int rec = 0;
        bool flgmore = false;


        objComp = new SpineHREss.HomePageComp();
        ds = objComp.CompanyPolicyDocs("C", "", General.GetCurrentEmp());
        objWebsetup = new HRUserSetup.WebSetUp();
        objWebsetup.ReturnWebSetup();

        htmlBuilder.Append("");
        if (ds != null)
        {
            if (ds.Tables[0].Rows.Count > 0)
            {
                // The table id policyDoc lets page script or styles find this list.
                htmlBuilder.Append("<table id='policyDoc' style='width: 100%'>");
                for (z = 0; z < ds.Tables[0].Rows.Count; z++)
                {
                    // The first document's title is always rendered as a link, even if its DocUrl
                    // is empty. Later documents get a title row only when DocUrl is non-empty.
                    if (z == 0)
                    {
                        htmlBuilder.Append("<tr >");
                        htmlBuilder.Append("<td colspan=2 width='84%' style='height:14px' style=' border-bottom: silver 1px solid;'>");
                        htmlBuilder.Append("<a href='");
                        htmlBuilder.Append(General.GetDownloadURL(Spn_Docs, Convert.ToString(ds.Tables[0].Rows[z]["DocUrl"]), "", "", true));
                        htmlBuilder.Append("' target='_blank' >");
                        htmlBuilder.Append("<strong><span style='font-size: 8pt; font-family: Verdana'>");
                        htmlBuilder.Append(Convert.ToString(ds.Tables[0].Rows[z]["DocTitle"]));
                        htmlBuilder.Append("</span></strong></a>");
                        htmlBuilder.Append("</td>");
                        htmlBuilder.Append("</tr>");
                    }
                    else
                    {
                        // A later document without a DocUrl shows only its description row, with
                        // no title.
                        if (Convert.ToString(ds.Tables[0].Rows[z]["DocUrl"]) != "")
                        {
                            htmlBuilder.Append("<tr >");
                            htmlBuilder.Append("<td colspan=2 width='100%' style='height:14px' style=' border-bottom: silver 1px solid;'>");
                            htmlBuilder.Append("<a href='");
                            htmlBuilder.Append(General.GetDownloadURL(Spn_Docs, Convert.ToString(ds.Tables[0].Rows[z]["DocUrl"]), "", "", true));
                            htmlBuilder.Append("' target='_blank' >");
                            htmlBuilder.Append("<strong><span style='font-size: 8pt; font-family: Verdana'>");
                            htmlBuilder.Append(Convert.ToString(ds.Tables[0].Rows[z]["DocTitle"]));
                            htmlBuilder.Append("</span></strong></a>");
                            htmlBuilder.Append("</td>");
                            htmlBuilder.Append("</tr>");
                        }

                    }

                    // Every rendered document gets a justified description row, whether or not a
                    // title row was written.
                    htmlBuilder.Append("<tr >");
                    htmlBuilder.Append("<td colspan=2 width='100%' style='height:14px'>");
                    htmlBuilder.Append("<p style='text-align: justify'>");
                    htmlBuilder.Append(Convert.ToString(ds.Tables[0].Rows[z]["DocDesc"]));
                    htmlBuilder.Append("</p>");
                    htmlBuilder.Append("</td>");
                    htmlBuilder.Append("</tr>");
                    rec++;
                    // flgmore becomes true when the 11th document is written. With exactly 11
                    // documents the "More..." link still appears.
                    if (rec >= filerec)
                    {
                        flgmore = true;
                        break;
                    }

                }
                    // The footer cells follow the loop directly.
                    htmlBuilder.Append("<td colspan=2 width='100%' style='height:14px;text-align: Left'>");
                    htmlBuilder.Append("<a href='MultiDocs.aspx?ReqDoc=101'>");
                    htmlBuilder.Append("<strong><span style='font-size: 8pt; font-family: Verdana'>");
                    // When HideOtherDocs is "Y" the anchor is still emitted, but with empty text,
                    // so nothing visible shows.
                    if (objWebsetup.HideOtherDocs == "Y")
                    {
                        htmlBuilder.Append("");
                    }
                    else
                    {
                        htmlBuilder.Append("Other Documents");
                    }
                    htmlBuilder.Append("</span></strong></a>");
                    htmlBuilder.Append("</td>");

                    // The "More..." link to the full policy-document page appears only when the
                    // cap stopped the loop.
                    if (flgmore)
                    {
                        htmlBuilder.Append("<td colspan=2 width='100%' style='height:14px;text-align: right'>");
                        htmlBuilder.Append("<a href='CompPolicyDoc.aspx'>");
                        htmlBuilder.Append("<strong><span style='font-size: 8pt; font-family: Verdana'>");
                        htmlBuilder.Append("More...");
                        htmlBuilder.Append("</span></strong></a>");
                        htmlBuilder.Append("</td>");
                    }

                // The table is closed inside the row-count check, matching where it was opened, so
                // an empty result returns an empty string.
                htmlBuilder.Append("</table>"); 
            }
        }
        return htmlBuilder.ToString();
    }

    /// /////// to be used when only the current menu is to be shown based on user selection ///////////
    [System.Web.Services.WebMethod(EnableSession = true)]
    [System.Web.Script.Services.ScriptMethod(ResponseFormat = System.Web.Script.Services.ResponseFormat.Json)]
    public void SetMenuState(string mList)
    {
        // Session is reached through a newly created Page. The stored value is written only when
        // the key is missing or empty, because Convert.ToString gives "" for null. The first call
        // wins and later calls leave it unchanged.
        Page tmp = new Page();
        if (Convert.ToString(tmp.Session["CurrentMenuState"]) == "")
        {
            tmp.Session["CurrentMenuState"] = mList;
        }
    }

    /// <summary>
    /// Builds the scrollable alerts panel. Each alert row has a dismiss icon and a hidden note id,
    /// followed by up to two expiry-reminder rows. It returns an empty string when there are no
    /// alert rows.
    /// </summary>
    [System.Web.Script.Services.ScriptMethod()]
    [System.Web.Services.WebMethod(EnableSession = true)]
    public string FillAlerts()
    {
        // flgmore is not read in this method.
        htmlBuilder = new StringBuilder();
        DataSet ds;
        int recical = 0;
        bool flgmore = false;
        objComp = new SpineHREss.HomePageComp();
        // Alerts come back as a DataSet, and expiry reminders come back as a Hashtable whose keys
        // "D" and "P" each map to reminder text.
        ds = objComp.GetAlerts(General.GetCurrentEmp());
        Hashtable htable = objComp.ExpiryDateReminder(General.GetCurrentEmp());
        htmlBuilder.Append("");

        // A null DataSet skips all markup and returns the empty builder.
        if (ds != null)
        {
            // Zero alert rows returns "" even when the reminder table has entries, so reminders
            // never show on their own.
            if (ds.Tables[0].Rows.Count == 0)
                return "";
            
			// These nested divs are the scrollbar, track, thumb and end elements that client
			// script uses to scroll the viewport below.
			htmlBuilder.Append("<div class='dvscrollbar1' id='dvscrollbaralert'>");
            htmlBuilder.Append("<div class='dvscrollbar' id='scrollbaralert'>");
            htmlBuilder.Append("<div class='dvtrack' id='dvtrackalert'>");
            htmlBuilder.Append("<div class='dvthumb' id='dvthumbalert'>");
            htmlBuilder.Append("<div class='dvend'>");
            htmlBuilder.Append("</div>");
            htmlBuilder.Append("</div>");
            htmlBuilder.Append("</div>");
            htmlBuilder.Append("</div>");
			// The viewport and overview sizes are fixed at 180px high by 287 and 286px wide. The
			// inner table is 315px wide.
			htmlBuilder.Append("<div class='dvviewport' style='height:");
            htmlBuilder.Append("180");
            htmlBuilder.Append("px; width:");
            htmlBuilder.Append("287");
            htmlBuilder.Append("px'>");
			htmlBuilder.Append("<div class='dvoverview' style='text-align:center; vertical-align:middle; height:");
            htmlBuilder.Append("180");
            htmlBuilder.Append("px; width:");
            htmlBuilder.Append("286");
            htmlBuilder.Append("px' id='divAlertMain' title=");
            // The overview's title attribute carries the total item count. For example, 3 alerts
            // plus both reminders gives 5.
            htmlBuilder.Append(ds.Tables[0].Rows.Count+htable.Count);
            htmlBuilder.Append(">");
            htmlBuilder.Append("<table style='width: 315px;' cellspacing='0' cellpadding='0'>");
            // Element ids carry the row index, so each row's parts can be found as a set: row 2
            // uses notiRow2, notiBull2, notiRem2, notiClose2 and notiid2.
            for (recical = 0; recical < ds.Tables[0].Rows.Count; recical++)
            {
                htmlBuilder.Append("<tr id=notiRow");
                htmlBuilder.Append(recical);
                htmlBuilder.Append(">");
                htmlBuilder.Append("<td class='style9' style='border-bottom: 1px solid #D3D7DA; width: 20px; height: 40px;' id=notiBull");
                htmlBuilder.Append(recical);
                htmlBuilder.Append(">");
                htmlBuilder.Append("<img src='Images/infoNotification.gif' width='13' height='13' /></td>");
                htmlBuilder.Append("<td class='style4' style='width:250px; border-bottom-style: solid; border-bottom-width: 1px; border-bottom-color: #D3D7DA' id=notiRem");              
                htmlBuilder.Append(recical);
                htmlBuilder.Append(">");
                htmlBuilder.Append(ds.Tables[0].Rows[recical]["AlertNote"]);
                htmlBuilder.Append("</td>");
                htmlBuilder.Append("<td class='style9' style='border-bottom: 1px solid #D3D7DA; width: 20px; height: 40px;'id=notiClose");
                htmlBuilder.Append(recical);
                htmlBuilder.Append(">");                
                htmlBuilder.Append("<img src='Images/delNotification.gif' width='16' height='13' id=notiClose");                
                htmlBuilder.Append(recical);
                // The dismiss icon passes all five ids of its row to RemoveNotiRow. For row 2 the
                // call is RemoveNotiRow('notiRow2','notiBull2','notiRem2','notiClose2','notiid2').
                htmlBuilder.Append(" onclick=RemoveNotiRow(");
                htmlBuilder.Append(
                    "'notiRow" +
                    recical +
                    "',"  +
                    "'notiBull" +
                    recical +
                    "',"  +
                    "'notiRem" +
                    recical +
                    "',"  +
                    "'notiClose" +
                    recical +
                    "',"  +
                    "'notiid" +
                    recical +
                    "');" 
                    );
                htmlBuilder.Append(" /></td>");
                // The hidden cell holds the alert's noteid, so client script can read it by id for
                // that row.
                htmlBuilder.Append("<td style='visibility:hidden' id=notiid");
                htmlBuilder.Append(recical);
                htmlBuilder.Append(">");
                htmlBuilder.Append(ds.Tables[0].Rows[recical]["noteid"]);
                htmlBuilder.Append("</td>");

                htmlBuilder.Append("</tr>");
              }
            // Reminder rows use fixed ids and have no dismiss icon. Each key is checked on its
            // own, so either or both rows may appear.
            if (htable.Count > 0)
            {
               
                // The "D" key renders a reminder row whose text is the hashtable value.
                if (htable.ContainsKey("D"))
                {
                    htmlBuilder.Append("<tr id='notiRowDrv' >");
                    htmlBuilder.Append("<td class='style9' style='border-bottom: 1px solid #D3D7DA; width: 20px; height: 40px;' id=notiDrv>");
                    htmlBuilder.Append("<img src='Images/infoNotification.gif' width='13' height='13' /></td>");
                    htmlBuilder.Append("<td class='style4' style='width:250px; border-bottom-style: solid; border-bottom-width: 1px; border-bottom-color: #D3D7DA' id=notiDrvnote>" );
                    htmlBuilder.Append(htable["D"]);
                    htmlBuilder.Append("</td>" );
                    htmlBuilder.Append("<td span=2>" );
                    htmlBuilder.Append("</td>" );
                    htmlBuilder.Append("</tr>");
                }
                // The "P" key renders a second reminder row with the same layout.
                if (htable.ContainsKey("P"))
                {
                    htmlBuilder.Append("<tr id='notiRowPass' >");
                    htmlBuilder.Append("<td class='style9' style='border-bottom: 1px solid #D3D7DA; width: 20px; height: 40px;' id=notipass>");
                    htmlBuilder.Append("<img src='Images/infoNotification.gif' width='13' height='13' /></td>");
                    htmlBuilder.Append("<td class='style4' style='width:250px; border-bottom-style: solid; border-bottom-width: 1px; border-bottom-color: #D3D7DA' id=notipassnote>" );
                    htmlBuilder.Append(htable["P"]);
                    htmlBuilder.Append("</td>" );
                    htmlBuilder.Append("<td span=2>" );
                    htmlBuilder.Append("</td>" );
                    htmlBuilder.Append("</tr>");
                }
            }
            htmlBuilder.Append("</table>");
            htmlBuilder.Append("</div>");
            htmlBuilder.Append("</div>");
            htmlBuilder.Append("</div>");
                }
        // Without a DataSet the builder only ever received "", so the result is empty.
        return htmlBuilder.ToString();
          }

    /// <summary>
    /// Passes the alert id straight to the component and returns its boolean result unchanged.
    /// </summary>
    [System.Web.Services.WebMethod(EnableSession = true)]
    [System.Web.Script.Services.ScriptMethod()]
    public bool UpdateAlerts(int alertid)
    {
        objComp = new SpineHREss.HomePageComp(); 
        return objComp.UpdateViewAlert(alertid);
    }
    /// <summary>
    /// Returns the gallery images of one subfolder as a comma-separated list of image paths. It
    /// returns an empty string when the resolved folder lies outside the gallery root or holds no
    /// matching images.
    /// </summary>
    [System.Web.Services.WebMethod(EnableSession = true)]
    public string GetPhotoList(string dirPath)
    {
        // dirPath is appended to the gallery setting before mapping, so it is a relative subpath
        // such as a folder name.
        String mPath = General.GetUserDataPath(Spn_PhotoGallery + dirPath);
        StringBuilder sb = new StringBuilder();
        // GetFullPath resolves ".." segments in both paths. The containment test therefore
        // compares normalized absolute paths rather than the raw text.
        string galleryRoot = Path.GetFullPath(General.GetUserDataPath(Spn_PhotoGallery));
        string requestedDir = Path.GetFullPath(mPath);
        // A request that resolves outside the gallery root returns "" without touching the file
        // system.
        if (!IsWithinFolder(galleryRoot, requestedDir))
        {
            return "";
        }
        DirectoryInfo thisDir = new DirectoryInfo(requestedDir);
        // GetFiles lists only this folder, not subfolders. A missing folder makes it throw
        // DirectoryNotFoundException.
        FileInfo[] Files = thisDir.GetFiles();

        foreach (FileInfo file in Files)
        {
            // Extensions are lowercased before comparison, so ".JPG" matches as well. Files with
            // any other extension are skipped.
            if (file.Extension.ToLower() == ".jpg" || file.Extension.ToLower() == ".jpeg" || file.Extension.ToLower() == ".bmp" || file.Extension.ToLower() == ".gif" || file.Extension.ToLower() == ".tiff")
            {
                // Paths are built from the original subpath and the file name, not from the
                // normalized full path.
                sb.Append(General.GetImagePath(Spn_PhotoGallery + dirPath, file.Name, ""));
                sb.Append(",");
            }
        }

        // The trailing comma is removed. Two images give "a,b", and with no images the builder
        // stays empty.
        if (sb.Length > 1)
        {
            sb.Remove(sb.Length - 1, 1);
        }
        return sb.ToString();
    }

    /// <summary>
    /// True when path equals baseDir or lies beneath it. Both arguments are expected to be full
    /// paths already.
    /// </summary>
    private static bool IsWithinFolder(string baseDir, string path)
    {
        // Trailing separators are trimmed from both paths, so a root written with or without a
        // final slash compares the same.
        string root = baseDir.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar);
        string target = path.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar);
        // Appending the separator before the prefix test stops sibling folders from matching. A
        // root ending in Photos does not contain Photos2\a, because the required prefix is Photos
        // plus a separator. Case is ignored in both tests.
        return string.Equals(target, root, StringComparison.OrdinalIgnoreCase)
            || target.StartsWith(root + Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase);
    }
   
    /// <summary>
    /// Wraps today's thought text, chosen by the current day and month, in a styled paragraph. The
    /// text is inserted as returned.
    /// </summary>
    [System.Web.Services.WebMethod(EnableSession = true)]
    public string ThoughtOfTheDay()
    {
        htmlBuilder = new StringBuilder();
        string ids="";
        objComp = new SpineHREss.HomePageComp();
        // The component looks up the thought by day and month only, so the same thought repeats on
        // that date every year.
        ids = objComp.ThoughtToday(System.DateTime.Now.Day, System.DateTime.Now.Month);
        htmlBuilder.Append("<div class='thoughtText'>");
        htmlBuilder.Append("<p class='capsThought'>");
        htmlBuilder.Append(ids);
        htmlBuilder.Append("</p>");
        htmlBuilder.Append("</div>");
        return htmlBuilder.ToString();
    }
    /// <summary>
    /// Older layout of the thought box. A 3×3 table over a background image places the text in the
    /// centre cell, while the outer cells act as empty spacers.
    /// </summary>
    [System.Web.Services.WebMethod(EnableSession = true)]
    public string ThoughtOfTheDay1()
    {
        htmlBuilder = new StringBuilder();
        string ids = "";
        int recical = 0;
        objComp = new SpineHREss.HomePageComp();
        ids = objComp.ThoughtToday(System.DateTime.Now.Day, System.DateTime.Now.Month);
        // The table's fixed 196px width and 220px height match its background image. The spacer
        // columns are 38, 120 and 38px wide.
        htmlBuilder.Append("<table id='DayThought' style='background-image: url(Images/thought_220.jpg); height:220px; width: 196px;");
        htmlBuilder.Append("background-repeat: no-repeat; background-color: transparent; '>");
        htmlBuilder.Append("<tr>");
        htmlBuilder.Append("<td style='width: 38px; height: 46px'>");
        htmlBuilder.Append("</td>");
        htmlBuilder.Append("<td style='width: 120px; height: 46px'>");
        htmlBuilder.Append("</td>");
        htmlBuilder.Append("<td style='width: 38px; height: 46px'>");
        htmlBuilder.Append("</td>");
        htmlBuilder.Append("</tr>");
        htmlBuilder.Append("<tr>");
        htmlBuilder.Append("<td style='width: 38px; height: 77px'>");
        htmlBuilder.Append("</td>");
        htmlBuilder.Append("<td style='font-size: 9px; vertical-align: top; width: 120px; font-family: Verdana;");
        htmlBuilder.Append("height: 77px; text-align: left'>");
        // The thought text goes into the centre cell, which is 120px wide and 77px high, uses 9px
        // Verdana and is top-aligned.
        htmlBuilder.Append(ids);
        htmlBuilder.Append("</td>");
        htmlBuilder.Append("<td style='width: 38px; height: 77px'>");
        htmlBuilder.Append("</td>");
        htmlBuilder.Append("</tr>");
        htmlBuilder.Append("<tr>");
        htmlBuilder.Append("<td style='width: 38px; height: 76px'>");
        htmlBuilder.Append("</td>");
        htmlBuilder.Append("<td style='width: 120px; height: 76px'>");
        htmlBuilder.Append("</td>");
        htmlBuilder.Append("<td style='width: 38px; height: 76px'>");
        htmlBuilder.Append("</td>");
        htmlBuilder.Append("</tr>");
        htmlBuilder.Append("</table>");
        return htmlBuilder.ToString();
    }
}

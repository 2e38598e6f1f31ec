/*
 * Builds a page of approval links for one request module, chosen by the encoded cl query value.
 * Each link carries a count, and the page also sets a header and an icon colour. Page_Load decodes
 * the query values on first load only and calls GetLinks. GetLinks picks the module's list URLs
 * and label, then calls getCount for a one-row table of InProcess, Approved, Rejected, Lapsed and
 * Extra counts. It turns those counts into hidden-field values and a jQuery startup script that
 * recolours the icons and shows non-zero counts. For attendance, the five links and counts instead
 * cover five consecutive weeks, from FirstDayOfWeek and LastDayOfWeek.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Text;

using HRLeave;
using SpineAttendance;
using SpineExpense;
using SpineWorkFlow;

public partial class HodReqHome : System.Web.UI.Page
{
    /// <summary>
    /// baseStr holds the application base URL from session and is put in front of every link before
    /// it is assigned to an anchor. mStyleClass is the icon CSS class that GetLinks picks per
    /// module and writes into the startup script; it stays empty for an unknown module.
    /// </summary>
    string baseStr = ""; string mStyleClass = "";
    /// <summary>
    /// Per-status counts read from row 0 of the getCount table. GetLinks resets the first four
    /// before use; ExtraCount keeps its initial zero unless a row is read.
    /// </summary>
    int RecentCount = 0, ApprovedCount = 0, RejectedCount = 0, LapsedCount = 0, ExtraCount = 0;
    /// <summary>
    /// Holds the table returned by getCount; null when the module is unknown to getCount or when
    /// getCount caught an exception.
    /// </summary>
    DataTable dtCount = null;
    /// <summary>
    /// View of the module's rows used for counting. getCount resets it to null on each call, so a
    /// view from an earlier call is never counted again.
    /// </summary>
    DataView dvCount = null;

    /// <summary>
    /// Data source that each module's helper configures; getCount replaces it with a fresh instance
    /// on every call, and some helpers receive it by ref and may swap it.
    /// </summary>
    SqlDataSource objSqlDataSource = null; 

    /// <summary>
    /// Short-time-off helper, created only in the ShortTime branch of getCount.
    /// </summary>
    ShortLeaves objShort = null;
    /// <summary>
    /// Created in GetLinks from the session provider; the Training branch of getCount builds its
    /// own local instance instead of using this field.
    /// </summary>
    WorkFlowRules objWorkFlowRules = null;

    /// <summary>
    /// All work happens on the first GET; on postback nothing is rebuilt, so the links, labels and
    /// script come only from the first render.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            // Without a signed-in employee this goes to the error page's Session Expired.
            General.GetCurrentEmp();
            // Read before GetLinks runs, because every link built there is prefixed with this
            // value here.
            baseStr = Convert.ToString(Session["AppBaseUrl"]);
            string mBackModule = "", mCallFrom = "", recentLink = "", approvedLink = "", rejectedLink = "", lapsedLink = "", extraLink = "";

            // The extra panel is hidden by default and only the attendance module shows it, since
            // only that module builds a fifth link.
            pnlExtra.Visible = false;

            // With no cl value the page keeps its default anchors, header and counts, and GetLinks
            // is not called.
            if (Convert.ToString(Request["cl"] ?? "").Trim() != "")
            {
                // The module key is decoded and trimmed; it must exactly match one of the
                // case-sensitive keys tested in GetLinks, such as leave, od or ApproveShift.
                mBackModule = Convert.ToString(General.DecodeData(Request["cl"]) ?? "").Trim();

                // Kept in a hidden field so the client side can tell which module the page was
                // built for.
                hdnForModule.Value = mBackModule;

                // Attendance is the only module that fills extraLink and shows the fifth link.
                if (mBackModule == "attendance")
                {
                    pnlExtra.Visible = true;
                }

                // The raw value is stored first so the empty check can run on it. It is then
                // decoded only when present, which keeps a missing callfrom as an empty string.
                hdnCallFrom.Value = Convert.ToString(Request["callfrom"] ?? "").Trim();
                if (hdnCallFrom.Value.Trim() != string.Empty)
                {
                    hdnCallFrom.Value = Convert.ToString(General.DecodeData(Request["callfrom"]) ?? "").Trim();
                }

                // GetLinks fills the five links through ref parameters and also sets labels,
                // counts and the startup script as side effects.
                GetLinks(mBackModule,
                    ref recentLink, ref approvedLink, ref rejectedLink, ref lapsedLink, ref extraLink);

                // An empty link leaves the anchor's markup href unchanged. Unknown modules, and
                // links other than the fifth for attendance, take this path.
                if (recentLink != "")
                {
                    navRecent.HRef = baseStr + recentLink;
                }

                if (approvedLink != "")
                {
                    navApproved.HRef = baseStr + approvedLink;
                }

                if (rejectedLink != "")
                {
                    navRejected.HRef = baseStr + rejectedLink;
                }

                if (lapsedLink != "")
                {
                    navLapsed.HRef = baseStr + lapsedLink;
                }

                if (extraLink != "")
                {
                    navExtra.HRef = baseStr + extraLink;
                }
            }            
        }
    }

    /// <summary>
    /// Maps a module key to its list URLs, header text and icon class, then fetches counts through
    /// getCount and publishes them. Any exception ends the method without rethrowing. Links
    /// assigned before the failure keep their values, and no startup script is registered.
    /// </summary>
    private void GetLinks(string for_Module, 
        ref string recentLink, ref string approvedLink, ref string rejectedLink, ref string lapsedLink,
        ref string extraLink)
    {
        try
        {
            // Counters and the table are cleared at the start so nothing carries over between
            // calls; ExtraCount is not in this reset.
            mStyleClass = ""; RecentCount = 0; ApprovedCount = 0; RejectedCount = 0; LapsedCount = 0; dtCount = null;

            // The provider name from session selects the data connection for the workflow rules
            // object.
            objWorkFlowRules = new WorkFlowRules(Convert.ToString(Session["Provider"]));

            // Each branch points the four links at the same list page and changes only the encoded
            // rp report name. The branch also sets the header and icon class, then asks getCount
            // with its own key. Note that these keys differ from the page keys, for example leave
            // maps to LEAVE and od maps to OD.
            if (for_Module == "leave")
            {
                recentLink = "/Leave/ApproveList.aspx?rp=" + General.EncodeData("Recent Applications");
                approvedLink = "/Leave/ApproveList.aspx?rp=" + General.EncodeData("Approved Applications");
                rejectedLink = "/Leave/ApproveList.aspx?rp=" + General.EncodeData("Rejected Applications");
                lapsedLink = "/Leave/ApproveList.aspx?rp=" + General.EncodeData("Lapsed Applications");

                lblHeader.Text = "Leave"; mStyleClass = "iconMenuBlue";
                dtCount = getCount("LEAVE");
            }
            else if (for_Module == "ApproveShift")
            {
                // Shift-change lists use short report names such as In Process rather than the
                // Applications names that most other modules use.
                recentLink = "/Atten/ShiftChangeApproveList.aspx?rp=" + General.EncodeData("In Process");
                approvedLink = "/Atten/ShiftChangeApproveList.aspx?rp=" + General.EncodeData("Approved");
                rejectedLink = "/Atten/ShiftChangeApproveList.aspx?rp=" + General.EncodeData("Rejected");
                lapsedLink = "/Atten/ShiftChangeApproveList.aspx?rp=" + General.EncodeData("Lapsed");

                lblHeader.Text = "Approve Shift Change"; mStyleClass = "iconMenuSC";
                dtCount = getCount("ApproveShift");
            }
            else if (for_Module == "Substitute")
            {
                // Substitute lists use the same short report names as shift change. Their counts
                // come from AltStatus instead of Action_ID.
                recentLink = "/Leave/TeamMemberAppr.aspx?rp=" + General.EncodeData("In Process");
                approvedLink = "/Leave/TeamMemberAppr.aspx?rp=" + General.EncodeData("Approved");
                rejectedLink = "/Leave/TeamMemberAppr.aspx?rp=" + General.EncodeData("Rejected");
                lapsedLink = "/Leave/TeamMemberAppr.aspx?rp=" + General.EncodeData("Lapsed");

                lblHeader.Text = "Substitute Approver"; mStyleClass = "iconMenuSC";
                dtCount = getCount("Substitute");
            }
            else if (for_Module == "od")
            {
                // Outdoor duty and CO+ share one list page, and the encoded mdl value tells that
                // page which of the two it is showing.
                recentLink = "/Leave/OdApproveList.aspx?rp=" + General.EncodeData("Recent Applications") + "&mdl=" + General.EncodeData("od");
                approvedLink = "/Leave/OdApproveList.aspx?rp=" + General.EncodeData("Approved Applications") + "&mdl=" + General.EncodeData("od");
                rejectedLink = "/Leave/OdApproveList.aspx?rp=" + General.EncodeData("Rejected Applications") + "&mdl=" + General.EncodeData("od");
                lapsedLink = "/Leave/OdApproveList.aspx?rp=" + General.EncodeData("Lapsed Applications") + "&mdl=" + General.EncodeData("od");

                lblHeader.Text = "Outdoor Duty"; mStyleClass = "iconMenuGreen";
                dtCount = getCount("OD");
            }
            else if (for_Module == "coplus")
            {
                recentLink = "/Leave/OdApproveList.aspx?rp=" + General.EncodeData("Recent Applications") + "&mdl=" + General.EncodeData("coplus");
                approvedLink = "/Leave/OdApproveList.aspx?rp=" + General.EncodeData("Approved Applications") + "&mdl=" + General.EncodeData("coplus");
                rejectedLink = "/Leave/OdApproveList.aspx?rp=" + General.EncodeData("Rejected Applications") + "&mdl=" + General.EncodeData("coplus");
                lapsedLink = "/Leave/OdApproveList.aspx?rp=" + General.EncodeData("Lapsed Applications") + "&mdl=" + General.EncodeData("coplus");

                lblHeader.Text = "CO+"; mStyleClass = "iconMenuLav";
                dtCount = getCount("CO+");
            }
            else if (for_Module == "swipe")
            {
                recentLink = "/Atten/SwipeApproveList.aspx?rp=" + General.EncodeData("Recent Applications");
                approvedLink = "/Atten/SwipeApproveList.aspx?rp=" + General.EncodeData("Approved Applications");
                rejectedLink = "/Atten/SwipeApproveList.aspx?rp=" + General.EncodeData("Rejected Applications");
                lapsedLink = "/Atten/SwipeApproveList.aspx?rp=" + General.EncodeData("Lapsed Applications");

                lblHeader.Text = "Swipe"; mStyleClass = "iconMenuYellow";
                dtCount = getCount("SWIPE");
            }
            else if (for_Module == "training")
            {
                recentLink = "/Training/TrainingApproveList.aspx?rp=" + General.EncodeData("Recent Applications");
                approvedLink = "/Training/TrainingApproveList.aspx?rp=" + General.EncodeData("Approved Applications");
                rejectedLink = "/Training/TrainingApproveList.aspx?rp=" + General.EncodeData("Rejected Applications");
                lapsedLink = "/Training/TrainingApproveList.aspx?rp=" + General.EncodeData("Lapsed Applications");

                lblHeader.Text = "Training"; mStyleClass = "iconMenuRed";
                dtCount = getCount("TRAINING");
            }
            else if (for_Module == "expense")
            {
                recentLink = "/Expense/ExpenseApproveList.aspx?rp=" + General.EncodeData("Recent Applications");
                approvedLink = "/Expense/ExpenseApproveList.aspx?rp=" + General.EncodeData("Approved Applications");
                rejectedLink = "/Expense/ExpenseApproveList.aspx?rp=" + General.EncodeData("Rejected Applications");
                lapsedLink = "/Expense/ExpenseApproveList.aspx?rp=" + General.EncodeData("Lapsed Applications");

                lblHeader.Text = "Expense"; mStyleClass = "iconMenuDarkBrown";
                dtCount = getCount("EXPENSE");
            }
            else if (for_Module == "travel")
            {
                recentLink = "/TravelDesk/TRApproveList.aspx?rp=" + General.EncodeData("Recent Applications");
                approvedLink = "/TravelDesk/TRApproveList.aspx?rp=" + General.EncodeData("Approved Applications");
                rejectedLink = "/TravelDesk/TRApproveList.aspx?rp=" + General.EncodeData("Rejected Applications");
                lapsedLink = "/TravelDesk/TRApproveList.aspx?rp=" + General.EncodeData("Lapsed Applications");

                lblHeader.Text = "Travel Request"; mStyleClass = "iconMenuLightGreen";
                dtCount = getCount("TRAVEL");
            }
            else if (for_Module == "ShortTime")
            {
                recentLink = "/ShortTime/ShortTimeOffApproveList.aspx?rp=" + General.EncodeData("Recent Applications");
                approvedLink = "/ShortTime/ShortTimeOffApproveList.aspx?rp=" + General.EncodeData("Approved Applications");
                rejectedLink = "/ShortTime/ShortTimeOffApproveList.aspx?rp=" + General.EncodeData("Rejected Applications");
                lapsedLink = "/ShortTime/ShortTimeOffApproveList.aspx?rp=" + General.EncodeData("Lapsed Applications");

                lblHeader.Text = "Short Time Off"; mStyleClass = "iconMenuLightGreen";
                dtCount = getCount("ShortTime");
            }
            else if (for_Module == "OT")
            {
                // OT links add an encoded Callfrm value, which is passed to the OT list page.
                recentLink = "/Atten/OT/OTApproveList.aspx?rp=" + General.EncodeData("Recent Applications") + "&Callfrm=" + General.EncodeData("otapprover");
                approvedLink = "/Atten/OT/OTApproveList.aspx?rp=" + General.EncodeData("Approved Applications") + "&Callfrm=" + General.EncodeData("otapprover");
                rejectedLink = "/Atten/OT/OTApproveList.aspx?rp=" + General.EncodeData("Rejected Applications") + "&Callfrm=" + General.EncodeData("otapprover");
                lapsedLink = "/Atten/OT/OTApproveList.aspx?rp=" + General.EncodeData("Lapsed Applications") + "&Callfrm=" + General.EncodeData("otapprover");

                lblHeader.Text = "OT Approval"; mStyleClass = "iconMenuBlueOasis";
                dtCount = getCount("OT");
            }
            else if (for_Module == "attendance")
            {
                // Attendance builds date-range links instead of status links. Each of the five
                // links covers one week, starting with the current week and going back one week
                // per link.
                lblHeader.Text = "Approve Mobile In/out Swipe";
                // The decoded callfrom text comes from the query string, so it is HTML-encoded
                // before it is added to the label.
                if (hdnCallFrom.Value != "")
                {
                    lblHeader.Text += " - " + HttpUtility.HtmlEncode(hdnCallFrom.Value);
                }

                string mFromDate = string.Empty, mToDate = string.Empty, mPreFromDate = string.Empty, mPreToDate = string.Empty;
                int mWeek = 0, mPreweek = 0;

                mWeek = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(System.DateTime.Now, System.Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Sunday);

                // The week range comes from FirstDayOfWeek and LastDayOfWeek under the current
                // culture. It is formatted as dd-MMM-yy text, which is used in the label, in the
                // encoded link, and when parsed back below.
                mFromDate = Convert.ToString(FirstDayOfWeek(System.DateTime.Now).ToString("dd-MMM-yy"));
                mToDate = Convert.ToString(LastDayOfWeek(System.DateTime.Now).ToString("dd-MMM-yy"));

                // The label shows the range this link covers in small text next to the link.
                lblRecApp.Text = "<small>(" + mFromDate + "-" + mToDate + ") </small>";
                recentLink = "/Atten/MobileIOApproval.aspx?frmdt=" + General.EncodeData(mFromDate) + "&Todt=" + General.EncodeData(mToDate) + "&Callfrom=" + General.EncodeData(hdnCallFrom.Value ?? "") + "";

                // The current week's end is kept as the upper bound of the whole span passed to
                // getCount.
                mPreToDate = mToDate;

                mPreweek = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(Convert.ToDateTime(mFromDate).AddDays(-1), System.Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Sunday);
                // Each earlier window starts at the week that contains the day before the current
                // window's start. The end date is six days later. If the current week starts on
                // day D, this window is D-7 to D-1, and the next ones are D-14 to D-8, and so on.
                mFromDate = Convert.ToString(FirstDayOfWeek(Convert.ToDateTime(mFromDate).AddDays(-1)).ToString("dd-MMM-yy"));
                // The end is taken from the window's new start date, so both bounds stay in the
                // same week.
                mToDate = Convert.ToString(LastDayOfWeek(Convert.ToDateTime(mFromDate)).ToString("dd-MMM-yy"));

                lblApprApp.Text = "<small>(" + mFromDate + "-" + mToDate + ") </small>";
                approvedLink = "/Atten/MobileIOApproval.aspx?frmdt=" + General.EncodeData(mFromDate) + "&Todt=" + General.EncodeData(mToDate) + "&Callfrom=" + General.EncodeData(hdnCallFrom.Value ?? "") + "";

                mWeek = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(Convert.ToDateTime(mFromDate).AddDays(-1), System.Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Sunday);
                // The same step goes back one more week, to the week before the approved window.
                mFromDate = Convert.ToString(FirstDayOfWeek(Convert.ToDateTime(mFromDate).AddDays(-1)).ToString("dd-MMM-yy"));
                mToDate = Convert.ToString(LastDayOfWeek(Convert.ToDateTime(mFromDate)).ToString("dd-MMM-yy"));

                lblRejApp.Text = "<small>(" + mFromDate + "-" + mToDate + ") </small>";
                rejectedLink = "/Atten/MobileIOApproval.aspx?frmdt=" + General.EncodeData(mFromDate) + "&Todt=" + General.EncodeData(mToDate) + "&Callfrom=" + General.EncodeData(hdnCallFrom.Value ?? "") + "";

                mWeek = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(Convert.ToDateTime(mFromDate).AddDays(-1), System.Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Sunday);
                mFromDate = Convert.ToString(FirstDayOfWeek(Convert.ToDateTime(mFromDate).AddDays(-1)).ToString("dd-MMM-yy"));
                mToDate = Convert.ToString(LastDayOfWeek(Convert.ToDateTime(mFromDate)).ToString("dd-MMM-yy"));

                lblLapApp.Text = "<small>(" + mFromDate + "-" + mToDate + ") </small>";
                lapsedLink = "/Atten/MobileIOApproval.aspx?frmdt=" + General.EncodeData(mFromDate) + "&Todt=" + General.EncodeData(mToDate) + "&Callfrom=" + General.EncodeData(hdnCallFrom.Value ?? "") + "";

                mWeek = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(Convert.ToDateTime(mFromDate).AddDays(-1), System.Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Sunday);
                // The fifth window goes back four weeks from the current one, and only attendance
                // fills this link.
                mFromDate = Convert.ToString(FirstDayOfWeek(Convert.ToDateTime(mFromDate).AddDays(-1)).ToString("dd-MMM-yy"));
                mToDate = Convert.ToString(LastDayOfWeek(Convert.ToDateTime(mFromDate)).ToString("dd-MMM-yy"));

                lblExtraLink.Text = "<small>(" + mFromDate + "-" + mToDate + ") </small>";
                extraLink = "/Atten/MobileIOApproval.aspx?frmdt=" + General.EncodeData(mFromDate) + "&Todt=" + General.EncodeData(mToDate) + "&Callfrom=" + General.EncodeData(hdnCallFrom.Value) + "";

                // After five steps mFromDate holds the start of the oldest window, so the range
                // passed to getCount covers all five weeks.
                mPreFromDate = mFromDate;

                mStyleClass = "iconMenuBlue";
                // getCount has to use the same five windows as the ones built here so that each
                // count matches its link.
                dtCount = getCount("AttendanceIO", mPreFromDate, mPreToDate);
            }
            else if (for_Module == "")
            {
                // An empty key clears all links, which leaves every anchor unchanged in Page_Load.
                recentLink = ""; approvedLink = ""; rejectedLink = ""; lapsedLink = ""; extraLink = "";
            }

            // Only attendance assigns extraLink, so it is the only module whose extra link is
            // trimmed.
            recentLink = recentLink.Trim(); approvedLink = approvedLink.Trim(); rejectedLink = rejectedLink.Trim(); lapsedLink = lapsedLink.Trim();

            if (for_Module == "attendance")
            {
                extraLink = extraLink.Trim();
            }

            var sb = new StringBuilder();
            sb.Append(" $('I').removeClass('iconMenuBlue'); ");
            sb.Append(" $('I').removeClass('iconMenuGreen'); ");
            sb.Append(" $('I').removeClass('iconMenuLav'); ");
            sb.Append(" $('I').removeClass('iconMenuYellow'); ");
            sb.Append(" $('I').removeClass('iconMenuRed'); ");
            // When the module is unknown, mStyleClass is empty and an empty class name is added.
            sb.Append(" $('I').addClass('" + mStyleClass + "'); ");

            // A null table or a table without rows leaves all counts at zero, which hides every
            // count span below.
            if (dtCount != null)
            {
                if (dtCount.Rows.Count > 0)
                {
                    // Conversion.Val reads a leading number from the text and returns 0 for empty
                    // or non-numeric text. A DBNull cell becomes an empty string and so counts as
                    // 0.
                    RecentCount = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtCount.Rows[0]["InProcess"])));
                    ApprovedCount = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtCount.Rows[0]["Approved"])));
                    RejectedCount = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtCount.Rows[0]["Rejected"])));
                    LapsedCount = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtCount.Rows[0]["Lapsed"])));
                    // Only attendance fills Extra; for every other module this cell is DBNull, so
                    // Val gives 0.
                    ExtraCount = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtCount.Rows[0]["Extra"])));
                }
            }

            // Every count is written to a hidden field, including zero, so the client side can
            // read all five values.
            hdnRecentCount.Value = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(RecentCount)));
            hdnApprovedCount.Value = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(ApprovedCount)));
            hdnRejectedCount.Value = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(RejectedCount)));
            hdnLapsedCount.Value = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(LapsedCount)));
            hdnExtraCount.Value = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(ExtraCount)));

            // A count span gets text only when its count is above zero. For example, 3 pending
            // items give the text (3), and 0 leaves the span as the markup had it.
            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(RecentCount)) > 0)
            {
                sb.Append(" $('#spnRecentCount').text('(");
                sb.Append(string.Format("{0:0}", RecentCount));
                sb.Append(")');");
            }

            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(ApprovedCount)) > 0)
            {
                sb.Append(" $('#spnApprovedCount').text('(");
                sb.Append(string.Format("{0:0}", ApprovedCount));
                sb.Append(")');");
            }

            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(RejectedCount)) > 0)
            {
                sb.Append(" $('#spnRejectedCount').text('(");
                sb.Append(string.Format("{0:0}", RejectedCount));
                sb.Append(")');");
            }

            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(LapsedCount)) > 0)
            {
                sb.Append(" $('#spnLapsedCount').text('(");
                sb.Append(string.Format("{0:0}", LapsedCount));
                sb.Append(")');");
            }

            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(ExtraCount)) > 0)
            {
                sb.Append(" $('#spnExtraCount').text('(");
                sb.Append(string.Format("{0:0}", ExtraCount));
                sb.Append(")');");
            }

            // The script is registered under one key with script tags added, so it runs once after
            // the page loads.
            ClientScript.RegisterStartupScript(this.GetType(), "AddColorScript", sb.ToString(), true);
        }
        catch (Exception)
        {
        }
    }

    /// <summary>
    /// Returns a one-row table of status counts for one module key. Fromdate and ToDate are used
    /// only by AttendanceIO. An unmatched key returns an empty table with no rows, and an exception
    /// returns null.
    /// </summary>
    private DataTable getCount(string pModule, string Fromdate = "", string ToDate = "")
    {
        try
        {
            // This local table hides the dtCount field; GetLinks stores the return value into the
            // field.
            DataTable dtCount = new DataTable();
            DataRow dr = null;

            // The five columns are untyped, so they hold whatever Compute or the string
            // conversions put in them. GetLinks reads them back through Conversion.Val.
            dtCount.Columns.Add("InProcess");
            dtCount.Columns.Add("Approved");
            dtCount.Columns.Add("Rejected");
            dtCount.Columns.Add("Lapsed");
            dtCount.Columns.Add("Extra");

            // A fresh data source per call ensures that no module's configuration leaks into the
            // next query.
            objSqlDataSource = new SqlDataSource();
            dvCount = null;

            // Leave, outdoor duty and CO+ share one helper. They differ only in the type and
            // subtype arguments passed to GetAdminSqlNew.
            if (pModule == "LEAVE" || pModule == "OD" || pModule == "CO+")
            {
                EmpLeaveApp objLeaveApp = new EmpLeaveApp();

                // The helper reads the signed-in employee's code as the approver whose history is
                // queried.
                objLeaveApp.EmpCode = General.GetCurrentEmp();
                if (pModule == "LEAVE")
                {
                    objLeaveApp.GetAdminSqlNew(ref objSqlDataSource, "History", 0, "---", "", "", "");
                }
                else if (pModule == "OD")
                {
                    objLeaveApp.GetAdminSqlNew(ref objSqlDataSource, "History", 0, "O", "", "", "");
                }
                else if (pModule == "CO+")
                {
                    objLeaveApp.GetAdminSqlNew(ref objSqlDataSource, "History", 0, "O", "CO+", "", "");
                }
                // The helper received the data source by ref and could have replaced it, so null
                // is checked before Select.
                if (objSqlDataSource != null)
                {
                    // The cast assumes Select returns a DataView, which SqlDataSource does in its
                    // DataSet mode.
                    dvCount = (DataView)objSqlDataSource.Select(DataSourceSelectArguments.Empty);
                }
                if (dvCount != null)
                {
                    dr = dtCount.NewRow();
                    // Action_ID 0, 2, 3 and 4 map to in-process, approved, rejected and lapsed.
                    // Rows with any other Action_ID are not counted. Compute counts rows whose
                    // TransNo is not null and that match the filter.
                    dr["InProcess"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=0");
                    dr["Approved"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=2");
                    dr["Rejected"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=3");
                    dr["Lapsed"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=4");

                    dtCount.Rows.Add(dr);
                }

            }
            else if (pModule == "SWIPE")
            {
                SwipeRequest objSwipeRequest = new SwipeRequest(Convert.ToString(Session["Provider"]));

                // Swipe history for the current employee is counted with the same Action_ID
                // mapping as leave.
                objSwipeRequest.GetAdminSqlNew(objSqlDataSource, "History", General.GetCurrentEmp().ToString());
                if (objSqlDataSource != null)
                {
                    dvCount = (DataView)objSqlDataSource.Select(DataSourceSelectArguments.Empty);
                }
                if (dvCount != null)
                {
                    dr = dtCount.NewRow();
                    dr["InProcess"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=0");
                    dr["Approved"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=2");
                    dr["Rejected"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=3");
                    dr["Lapsed"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=4");

                    dtCount.Rows.Add(dr);
                }
            }
            else if (pModule == "TRAINING")
            {
                WorkFlowRules objWorkFlowRules = new WorkFlowRules(Convert.ToString(Session["Provider"]));

                // Training counts come already totalled from the workflow rules. Only row 0 of the
                // first table is read, so an empty result throws and the catch returns null.
                DataSet dsCount = objWorkFlowRules.GetApproverCountList((int)WorkFlowRules.Modules.Training, General.GetCurrentEmp());
                // A non-null DataSet with no tables or rows throws here, and the method returns
                // null.
                if (dsCount != null)
                {
                    dr = dtCount.NewRow();
                    // The training table names its pending column In Process with a space, which
                    // maps to the InProcess column here.
                    dr["InProcess"] = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dsCount.Tables[0].Rows[0]["In Process"])));
                    dr["Approved"] = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dsCount.Tables[0].Rows[0]["Approved"])));
                    dr["Rejected"] = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dsCount.Tables[0].Rows[0]["Rejected"])));
                    dr["Lapsed"] = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dsCount.Tables[0].Rows[0]["Lapsed"])));

                    dtCount.Rows.Add(dr);
                }
            }
            else if (pModule == "EXPENSE")
            {
                // Expense rows are counted by VouchNo, not TransNo, with the same Action_ID
                // mapping.
                ExpenseEntry objExpenseEntry = new ExpenseEntry(Convert.ToString(Session["Provider"]));

                objExpenseEntry.GetAdminSqlNew(objSqlDataSource, "History", General.GetCurrentEmp().ToString(), false);

                if (objSqlDataSource != null)
                {
                    dvCount = (DataView)objSqlDataSource.Select(DataSourceSelectArguments.Empty);
                }
                if (dvCount != null)
                {
                    dr = dtCount.NewRow();
                    dr["InProcess"] = dvCount.ToTable().Compute("count(VouchNo)", "Action_ID=0");
                    dr["Approved"] = dvCount.ToTable().Compute("count(VouchNo)", "Action_ID=2");
                    dr["Rejected"] = dvCount.ToTable().Compute("count(VouchNo)", "Action_ID=3");
                    dr["Lapsed"] = dvCount.ToTable().Compute("count(VouchNo)", "Action_ID=4");

                    dtCount.Rows.Add(dr);
                }
            }
            else if (pModule == "Substitute")
            {
                // Substitute approvals are read from team-member leave applications for the
                // current employee.
                EmpLeaveApp objLeaveApp = new EmpLeaveApp();

                objLeaveApp.TeamMemberLeaveApplication(ref objSqlDataSource, 0, General.GetCurrentEmp(), "");

                if (objSqlDataSource != null)
                {
                    dvCount = (DataView)objSqlDataSource.Select(DataSourceSelectArguments.Empty);
                }
                if (dvCount != null)
                {
                    dr = dtCount.NewRow();
                    // AltStatus 1 to 4 map to in-process, approved, rejected and lapsed, so 0 is
                    // not counted here, unlike the Action_ID branches.
                    dr["InProcess"] = dvCount.ToTable().Compute("count(TransNo)", "AltStatus=1");
                    dr["Approved"] = dvCount.ToTable().Compute("count(TransNo)", "AltStatus=2");
                    dr["Rejected"] = dvCount.ToTable().Compute("count(TransNo)", "AltStatus=3");
                    dr["Lapsed"] = dvCount.ToTable().Compute("count(TransNo)", "AltStatus=4");

                    dtCount.Rows.Add(dr);
                }
            }
            else if (pModule == "ShortTime")
            {
                // The short-time helper is kept in the objShort field, not in a local.
                objShort = new ShortLeaves(Convert.ToString(Session["Provider"]));

                objShort.GetAdminSqlNew(ref objSqlDataSource, "History", General.GetCurrentEmp().ToString());

                if (objSqlDataSource != null)
                {
                    dvCount = (DataView)objSqlDataSource.Select(DataSourceSelectArguments.Empty);
                }
                if (dvCount != null)
                {
                    dr = dtCount.NewRow();
                    dr["InProcess"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=0");
                    dr["Approved"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=2");
                    dr["Rejected"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=3");
                    dr["Lapsed"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=4");

                    dtCount.Rows.Add(dr);
                }
            }
            else if (pModule == "ApproveShift")
            {
                SwipeRequest objSwipeRequest = new SwipeRequest(Convert.ToString(Session["Provider"]));

                // Setting RequestForShift before the query makes the swipe helper return
                // shift-change requests, so this branch differs from SWIPE only by this flag.
                objSwipeRequest.RequestForShift = true;
                objSwipeRequest.GetAdminSqlNew(objSqlDataSource, "History", General.GetCurrentEmp().ToString());
                if (objSqlDataSource != null)
                {
                    dvCount = (DataView)objSqlDataSource.Select(DataSourceSelectArguments.Empty);
                }
                if (dvCount != null)
                {
                    dr = dtCount.NewRow();
                    dr["InProcess"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=0");
                    dr["Approved"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=2");
                    dr["Rejected"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=3");
                    dr["Lapsed"] = dvCount.ToTable().Compute("count(TransNo)", "Action_ID=4");

                    dtCount.Rows.Add(dr);
                }
            }
            else if (pModule == "OT")
            {
                // OT rows are counted by ReqId; the final true argument is passed to the helper's
                // query setup.
                OT objFn = new OT(Convert.ToString(Session["Provider"]));

                objFn.GetAdminSqlNew(objSqlDataSource, "History", General.GetCurrentEmp().ToString(), true);

                if (objSqlDataSource != null)
                {
                    dvCount = (DataView)objSqlDataSource.Select(DataSourceSelectArguments.Empty);
                }
                if (dvCount != null)
                {
                    dr = dtCount.NewRow();
                    dr["InProcess"] = dvCount.ToTable().Compute("count(ReqId)", "Action_ID=0");
                    dr["Approved"] = dvCount.ToTable().Compute("count(ReqId)", "Action_ID=2");
                    dr["Rejected"] = dvCount.ToTable().Compute("count(ReqId)", "Action_ID=3");
                    dr["Lapsed"] = dvCount.ToTable().Compute("count(ReqId)", "Action_ID=4");

                    dtCount.Rows.Add(dr);
                }
            }
            else if (pModule == "TRAVEL")
            {
                // Travel history is requested with the H argument and counted by TravelReqId.
                DataTable dt = null;
                TravelRequest objFn = new TravelRequest();

                objFn.GetAdminSqlNew(objSqlDataSource, "H", General.GetCurrentEmp().ToString());

                if (objSqlDataSource != null)
                {
                    // The view is copied to a table once and Compute runs on that single copy.
                    dt = ((DataView)objSqlDataSource.Select(DataSourceSelectArguments.Empty)).ToTable();
                }
                if (dt != null)
                {
                    dr = dtCount.NewRow();
                    dr["InProcess"] = Convert.ToString(dt.Compute("COUNT(TravelReqId)", "Action_ID=0"));
                    dr["Approved"] = Convert.ToString(dt.Compute("COUNT(TravelReqId)", "Action_ID=2"));
                    dr["Rejected"] = Convert.ToString(dt.Compute("COUNT(TravelReqId)", "Action_ID=3"));
                    dr["Lapsed"] = Convert.ToString(dt.Compute("COUNT(TravelReqId)", "Action_ID=4"));

                    dtCount.Rows.Add(dr);
                }
            }
            else if (pModule == "AttendanceIO")
            {
                DataTable dt = null;
                // Mobile in/out rows are fetched for the whole span from the oldest window start
                // to the current week end.
                DailyAttendance objSqlData = new DailyAttendance(Convert.ToString(Session["Provider"]));

                bool mFlag = false;
                // The flag passed to the query is true only when the decoded callfrom is exactly
                // HR.
                if (hdnCallFrom.Value == "HR")
                {
                    mFlag = true;
                }

                objSqlData.MobileIORequest(ref objSqlDataSource, General.GetCurrentEmp(),
                    Fromdate, ToDate, "I", "", "1", 0, mFlag, "1", "", false);  //Dt Filter

                if (objSqlDataSource != null)
                {
                    dt = ((DataView)objSqlDataSource.Select(DataSourceSelectArguments.Empty)).ToTable();
                }

                // The windows below repeat the GetLinks calculation step by step. If one of them
                // changes, the other must change too, or a count will not match its link.
                if (dt != null)
                {
                    string mFromDate = string.Empty, mToDate = string.Empty, mPreFromDate = string.Empty, mPreToDate = string.Empty;

                    int mWeek = 0, mPreweek = 0;

                    mWeek = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(System.DateTime.Now, System.Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Sunday);

                    // Dates are formatted as dd-MMM-yy text and placed as quoted literals in the
                    // Compute filter on the Dt column.
                    mFromDate = Convert.ToString(FirstDayOfWeek(System.DateTime.Now).ToString("dd-MMM-yy"));
                    mToDate = Convert.ToString(LastDayOfWeek(System.DateTime.Now).ToString("dd-MMM-yy"));

                    dr = dtCount.NewRow();
                    // Counts rows whose Dt is within the current week, both ends included.
                    dr["InProcess"] = Convert.ToString(dt.Compute("COUNT(SrNo)", "Dt >= '" + mFromDate + "' and Dt <= '" + mToDate + "'"));

                    mPreweek = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(Convert.ToDateTime(mFromDate).AddDays(-1), System.Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Sunday);
                    // The window moves back one week each time, the same way as in GetLinks, to
                    // the week that contains the day before the current start.
                    mFromDate = Convert.ToString(FirstDayOfWeek(Convert.ToDateTime(mFromDate).AddDays(-1)).ToString("dd-MMM-yy"));
                    mToDate = Convert.ToString(LastDayOfWeek(Convert.ToDateTime(mFromDate)).ToString("dd-MMM-yy"));
                    dr["Approved"] = Convert.ToString(dt.Compute("COUNT(SrNo)", "Dt >= '" + mFromDate + "' and Dt <= '" + mToDate + "'"));

                    mWeek = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(Convert.ToDateTime(mFromDate).AddDays(-1), System.Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Sunday);
                    mFromDate = Convert.ToString(FirstDayOfWeek(Convert.ToDateTime(mFromDate).AddDays(-1)).ToString("dd-MMM-yy"));
                    mToDate = Convert.ToString(LastDayOfWeek(Convert.ToDateTime(mFromDate)).ToString("dd-MMM-yy"));
                    dr["Rejected"] = Convert.ToString(dt.Compute("COUNT(SrNo)", "Dt >= '" + mFromDate + "' and Dt <= '" + mToDate + "'"));

                    mWeek = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(Convert.ToDateTime(mFromDate).AddDays(-1), System.Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Sunday);
                    mFromDate = Convert.ToString(FirstDayOfWeek(Convert.ToDateTime(mFromDate).AddDays(-1)).ToString("dd-MMM-yy"));
                    mToDate = Convert.ToString(LastDayOfWeek(Convert.ToDateTime(mFromDate)).ToString("dd-MMM-yy"));
                    dr["Lapsed"] = Convert.ToString(dt.Compute("COUNT(SrNo)", "Dt >= '" + mFromDate + "' and Dt <= '" + mToDate + "'"));

                    mWeek = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(Convert.ToDateTime(mFromDate).AddDays(-1), System.Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Sunday);
                    // The Extra column is filled only in this branch and covers the oldest of the
                    // five weeks.
                    mFromDate = Convert.ToString(FirstDayOfWeek(Convert.ToDateTime(mFromDate).AddDays(-1)).ToString("dd-MMM-yy"));
                    mToDate = Convert.ToString(LastDayOfWeek(Convert.ToDateTime(mFromDate)).ToString("dd-MMM-yy"));
                    dr["Extra"] = Convert.ToString(dt.Compute("COUNT(SrNo)", "Dt >= '" + mFromDate + "' and Dt <= '" + mToDate + "'"));

                    dtCount.Rows.Add(dr);
                }
            }

            // When no branch matched, the table has columns but no rows.
            return dtCount;
        }
        catch (Exception)
        {
            // Any failure in a helper or in Compute gives null, which GetLinks treats as all
            // counts zero.
            return null;
        }
    }

    /// <summary>
    /// The theme can only be set this early in the page life cycle, so it is assigned in PreInit.
    /// </summary>
    private void Page_PreInit(object sender, EventArgs e)
    {
        this.Page.Theme = General.MobileTheme;
    }

    /// <summary>
    /// Returns the culture's first weekday on or before the given date, keeping the time of day.
    /// DayOfWeek runs from Sunday as 0 to Saturday as 6.
    /// </summary>
    public static DateTime FirstDayOfWeek(DateTime date)
    {
        DayOfWeek fdow = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek;
        // For example, with Monday (1) as first day and a Sunday (0) date, the offset is 1. It is
        // then reduced to -6 below, which is six days back. A Wednesday (3) date gives -2.
        int offset = fdow - date.DayOfWeek;
        // A positive offset would move forward into the next week, so 7 is subtracted to go back
        // to the previous week start instead.
        if (offset > 0)
        {
            offset -= 7;
        }
        DateTime fdowDate = date.AddDays(offset);
        return fdowDate;
    }

    public static DateTime LastDayOfWeek(DateTime date)
    {
        // The last day is always six days after the first, so together with FirstDayOfWeek it
        // bounds a seven-day window.
        DateTime ldowDate = FirstDayOfWeek(date).AddDays(6);
        return ldowDate;
    }
}

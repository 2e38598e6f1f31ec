/*
 * Serves the mobile home page. On first load it builds menu and approval-list HTML for the current
 * employee, shows or hides panels from the menu's flags, and counts pending approvals plus mobile
 * in/out records. It then emits a startup script that fills the approval badges. Every request,
 * postbacks included, rebuilds the mood-meter markup, and the static page method SaveEmpMood
 * stores a mood sent from the client. Session entries Provider, ModuleKey, UserType, AppBaseUrl
 * and PayrollUser are read, and IsSettings, IsMyTrainingList and IsLoginReq are written for later
 * requests. The theme is set in PreInit, ahead of Page_Load.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using System.Web;
using System.Web.Services;
using System.Web.Security;
using System.Web.SessionState;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Globalization;

/// <summary>
/// Implementing IRequiresSessionState gives the page read-write session access, which Page_Load
/// needs because it both reads employee context from Session and writes flags back into it.
/// </summary>
public class homepage : System.Web.UI.Page, IRequiresSessionState
{
    #region variables

    const int LEAVE_APP = 143;
    const int OD_APP = 207;
    const int COPLUS_APP = 359;
    const int SWIPEREQ_APP = 227;
    const int TRAININGREQ_APP = 420;
    const int TIMESHEET_APP = 272;

    #endregion

    #region controls

    protected ScriptManager ScriptManager1;
    protected Literal Literal1;
    protected HtmlGenericControl dvSelfService;
    protected HtmlGenericControl dvViewPlannerReport;
    protected HtmlGenericControl divMyAttendance;
    protected HtmlGenericControl dvQuickInfo;
    protected LinkButton lnkSelfService;
    protected HtmlGenericControl dvSelfService1;
    protected LinkButton lnkViewPlannerReport;
    protected HtmlGenericControl dvViewPlannerReport1;
    protected LinkButton lnkMyAttendance;
    protected HtmlGenericControl divMyAttendance1;
    /// <summary>
    /// Header element that receives the summed approval count as text such as "(9)"; it is written
    /// only when the sum is above zero, so otherwise it keeps whatever the markup holds.
    /// </summary>
    protected HtmlGenericControl totalNotiCount;
    protected Literal Literal2;
    protected HtmlGenericControl dvApproval;
    protected Label lblCGTitle;
    protected LinkButton lnkCorporateGuidelines;
    protected HtmlGenericControl dvCorporateGuidelines;
    protected ASP.usercontrols_spinepoll_ascx spnPoll;
    protected Label lblFileMsg;
    protected HtmlGenericControl divEmpMoodMeter;
    /// <summary>
    /// These hidden fields carry server-side values to client script: the mood flags, the mobile
    /// mark-in/out switch, the open-self-service flag, the base URL and three section titles set by
    /// ChangeTitle.
    /// </summary>
    protected HiddenField hdnShowMoodMeter;
    protected HiddenField hdnIsMoodAdded;
    protected HiddenField hdnOpenSS;
    protected HiddenField hdnIsMobileMarkInOut;
    protected HiddenField hdnDomain;
    protected HiddenField hdnBDTitle;
    protected HiddenField hdnWATitle;
    protected HiddenField hdnMCTitle;

    #endregion

    #region property

    /// <summary>
    /// Typed view of the request's profile; the cast throws InvalidCastException if the configured
    /// profile is of another type.
    /// </summary>
    protected System.Web.Profile.DefaultProfile Profile
    {
        get
        {
            return (System.Web.Profile.DefaultProfile)Context.Profile;
        }
    }

    /// <summary>
    /// Typed view of the running application instance, cast the same way, so it throws
    /// InvalidCastException if the application object is not that class.
    /// </summary>
    protected ASP.global_asax ApplicationInstance
    {
        get
        {
            return (ASP.global_asax)Context.ApplicationInstance;
        }
    }

    #endregion

    #region events

    /// <summary>
    /// All data-driven setup runs only when IsPostBack is false; a postback skips the menu, badge
    /// and title work and only rebuilds the mood meter at the end.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            try
            {
                string sMyTeamLeaveApp = "";
                string sPayrollTeamLeaveApp = "";
                string sMyLeaveAppQuery = "";
                string id = "";
                StringBuilder strScript;
                // The menu object is bound to the session's provider and module key;
                // MobileMenuList_New below both returns the menu HTML and sets the Is* flags that
                // the panel checks read, so those checks must come after that call.
                HRLeave.HRMenu objMenu = new HRLeave.HRMenu(System.Convert.ToString(Session["Provider"]));
                objMenu.UserKey = System.Convert.ToString(Session["ModuleKey"]);

                HRUserSetup.WebSetUp _WebSetUp = new HRUserSetup.WebSetUp();
                // ReturnWebSetup loads the setup before ShowMoodMeter is read; the value reaches
                // the client as text through the hidden field.
                _WebSetUp.ReturnWebSetup();
                hdnShowMoodMeter.Value = System.Convert.ToString(_WebSetUp.ShowMoodMeter);
                // Start from the session flag; the check below can clear it, and the possibly
                // cleared value is what the menu builder receives, so this block must stay before
                // MobileMenuList_New.
                hdnIsMobileMarkInOut.Value = System.Convert.ToString(Session["IsMobileMarkInOut"]);
                if (hdnIsMobileMarkInOut.Value == "1")
                {
                    HRUserSetup.PayslipUserSetUp objAttenSett = new HRUserSetup.PayslipUserSetUp(System.Convert.ToString(Session["Provider"]));
                    objAttenSett.GetAttenSett();
                    // Cleared only when none of the six employee, HR and manager mark-in/mark-out
                    // settings is exactly "Y". Convert.ToString turns null into an empty string
                    // and the comparison is case-sensitive, so null or "y" both count as not
                    // allowed. A single "Y" keeps the value "1".
                    if (System.Convert.ToString(objAttenSett.AllowMarkInEmp) != "Y" && System.Convert.ToString(objAttenSett.AllowMarkOutEmp) != "Y" && System.Convert.ToString(objAttenSett.AllowMarkInHr) != "Y" && System.Convert.ToString(objAttenSett.AllowMarkOutHr) != "Y" && System.Convert.ToString(objAttenSett.AllowMarkInMng) != "Y" && System.Convert.ToString(objAttenSett.AllowMarkOutMng) != "Y")
                    {
                        hdnIsMobileMarkInOut.Value = "";
                    }
                }
                // Returns the main menu HTML and, through the ref parameters, the team-approval
                // HTML in sMyTeamLeaveApp that Literal2 shows below.
                Literal1.Text = objMenu.MobileMenuList_New(General.GetCurrentEmp(), System.Convert.ToString(Session["UserType"]), System.Convert.ToString(Session["AppBaseUrl"]), ref sMyTeamLeaveApp, ref sPayrollTeamLeaveApp, ref sMyLeaveAppQuery, ref id, System.Convert.ToInt32(Session["PayrollUser"]), "", hdnIsMobileMarkInOut.Value, "603");
                // Injects an inline style into elements whose single-quoted attribute ends in mm
                // right before the closing bracket: class='mm'> becomes class='mm' style='padding:
                // inherit;'>. The match is exact text, so a double-quoted attribute or a space
                // before > is left unchanged.
                Literal1.Text = Literal1.Text.Replace("mm'>", "mm' style='padding: inherit;'>");
                Literal1.Text = Literal1.Text.Replace("aa1'>", "aa1' style='padding: inherit;'>");
                // IsSettings is stored as whatever value type the menu object exposes, while
                // IsMyTrainingList below is stored as the strings "YES" or "NO", so readers must
                // compare each with the matching type.
                Session["IsSettings"] = objMenu.IsSettings;

                // Each panel is hidden first and shown only when its menu flag is true, so its
                // visibility depends on the menu object alone, not on its markup default.
                dvSelfService.Visible = false;
                if (objMenu.IsSelfService)
                {
                    dvSelfService.Visible = true;
                }
                dvViewPlannerReport.Visible = false;
                if (objMenu.IsViewPlanner)
                {
                    dvViewPlannerReport.Visible = true;
                }
                divMyAttendance.Visible = false;
                if (objMenu.IsMyAttendance)
                {
                    divMyAttendance.Visible = true;
                }
                dvQuickInfo.Visible = false;
                if (objMenu.IsQuickInfo)
                {
                    dvQuickInfo.Visible = true;
                }
                // Written as text rather than a bool: "NO" by default, "YES" only when the menu
                // reports a training list.
                Session["IsMyTrainingList"] = "NO";
                if (objMenu.IsMyTrainingList)
                {
                    Session["IsMyTrainingList"] = "YES";
                }
                // PassThrough renders the text unchanged, which the generated menu HTML needs;
                // setting Mode after Text works because it applies at render time.
                Literal1.Mode = LiteralMode.PassThrough;

                Literal2.Text = sMyTeamLeaveApp;
                Literal2.Mode = LiteralMode.PassThrough;
                // Same inline-style injection as the main menu, here for the mm1 ending used in
                // the team-approval HTML.
                Literal2.Text = Literal2.Text.Replace("mm1'>", "mm1' style='padding: inherit;'>");

                //Hide Approval Section if there is nothing to approve
                dvApproval.Style.Add("display", "block");
                // Trim makes whitespace-only output count as empty; this decision rests on the
                // menu HTML, not on the pending counts computed further down.
                if (sMyTeamLeaveApp.Trim() == "")
                {
                    dvApproval.Style.Add("display", "none");
                }
                SelmeZo.SelmeZo obj = new SelmeZo.SelmeZo();
                // The return value is not used, so this call affects the page only through an
                // exception, which propagates out of Page_Load.
                obj.ValidateHRMobile(Convert.ToString(HttpContext.Current.Session["ModuleKey"]));
                SpineHREss.HomePageComp objComp1 = new SpineHREss.HomePageComp();
                string SQry1 = objComp1.GetMasterPageRestrict(General.GetCurrentEmp(), "");
                SQry1 = System.Convert.ToString(SQry1);
                DataTable dtExistingSwipes = null;
                int iSwipeExists = 0;
                bool isSwipeExists = false;
                bool isSubCountAdded = false;
                int SubCount = 0;
                DataView objView = null;
                SpineAttendance.DailyAttendance objDailyAttend = new SpineAttendance.DailyAttendance(System.Convert.ToString(Session["Provider"]));
                bool bHistory = false;
                string sFromDate = string.Empty;
                string sToDate = string.Empty;
                string Fdate = string.Empty;
                string Ldate = string.Empty;
                int weekOfYear = System.Globalization.CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(DateTime.Now, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Sunday);

                // FD and LD bound the current week by the culture's first weekday; only LD carries
                // forward, through Ldate, because sFromDate is reassigned from the window start
                // below.
                DateTime FD = FirstDayOfWeek(DateTime.Now);
                sFromDate = FD.ToString("dd-MMM-yy");
                DateTime LD = LastDayOfWeek(DateTime.Now);
                sToDate = LD.ToString("dd-MMM-yy");
                Ldate = sToDate;
                // Parsing the formatted end date back drops the time of day; stepping back 34 days
                // and snapping to the week's first day gives the start. Example with a
                // Sunday-first culture: the week ends on a Saturday, 34 days earlier (4×7 + 6) is
                // a Sunday, already a first day, so the window spans five full weeks, 35 days.
                DateTime LDate = System.Convert.ToDateTime(sToDate);
                DateTime FDate = FirstDayOfWeek(LDate.AddDays(-34));
                sFromDate = FDate.ToString("dd-MMM-yy");
                Fdate = sFromDate;

                SqlDataSource objTempSwipeList = new SqlDataSource();
                // Fills objTempSwipeList through ref with the current employee's mobile in/out
                // rows for the Fdate..Ldate window, both passed as dd-MMM-yy strings; the row
                // count becomes the MobileSwipeCount badge.
                objDailyAttend.MobileIORequest(ref objTempSwipeList, General.GetCurrentEmp(), Fdate, Ldate, "I", "", "1", 0, bHistory, "1", "", false);
                // The ref call can replace the data source, hence the null check. Select returns a
                // DataView when the source is in its default DataSet mode, and ToTable copies the
                // rows into a separate table.
                if (objTempSwipeList != null)
                {
                    dtExistingSwipes = ((DataView)objTempSwipeList.Select(DataSourceSelectArguments.Empty)).ToTable();
                }
                if (dtExistingSwipes != null)
                {
                    iSwipeExists = dtExistingSwipes.Rows.Count;
                }
                //Leave,OD,Training,COPLUS Approval starts
                HRLeave.EmpLeaveApp objLveApp = new HRLeave.EmpLeaveApp();
                // Reuses objTempSwipeList for the team's applications; this does not change
                // iSwipeExists because dtExistingSwipes already holds its own copy of the swipe
                // rows.
                objLveApp.TeamMemberLeaveApplication(ref objTempSwipeList, 0, General.GetCurrentEmp(), "");
                if (objTempSwipeList != null)
                {
                    objView = (DataView)objTempSwipeList.Select(DataSourceSelectArguments.Empty);
                }
                if (objView != null)
                {
                    // This counts rows whose AltStatus is 1. Compute returns 0 for an empty table.
                    // An empty set of columns would throw, and the catch below passes it on.
                    SubCount = Convert.ToInt32(objView.ToTable().Compute("count(TransNo)", "AltStatus=1"));// To Show Substitute requisition counts
                }
                //Pending Approvals to show in Approval Tab
                string sAccessControlLevel = string.Concat(",", Session["UserType"].ToString(), ",");

                SpineHREss.HomePageComp objPending = new SpineHREss.HomePageComp();
                // The third argument is true only when the user's type list holds 3. A null
                // DataSet skips the whole badge script, so every badge then keeps its markup
                // state.
                DataSet sPending = objPending.ApproverPendingList(General.GetCurrentEmp(), true, sAccessControlLevel.Contains(",3,"));
                // dCount sums every nonzero count that gets shown; it is a double because Val
                // returns double. Example: 3 leave plus 2 OD plus 4 mobile swipes gives 9 and the
                // header text "(9)".
                double dCount = 0;
                strScript = new StringBuilder();

                if (sPending != null)
                {
                    // Only the first table is read; each row must carry WorkModule_Name and mCount
                    // columns, or the indexers below throw.
                    DataTable dtApproval = sPending.Tables[0];

                    // Every listed badge is hidden first so that a module absent from the result,
                    // or returning 0, shows nothing; the per-row script appended after these lines
                    // then reveals only nonzero counts.
                    strScript.Append("if(document.getElementById('LeaveCount')){ document.getElementById('LeaveCount').style.display = 'None';}");
                    strScript.Append("if(document.getElementById('ODCount')){ document.getElementById('ODCount').style.display = 'None';}");
                    strScript.Append("if(document.getElementById('COPlusCount')){ document.getElementById('COPlusCount').style.display = 'None';}");
                    strScript.Append("if(document.getElementById('TrainingCount')){ document.getElementById('TrainingCount').style.display = 'None';}");
                    strScript.Append("if(document.getElementById('SwipeCount')){ document.getElementById('SwipeCount').style.display = 'None';}");
                    strScript.Append("if(document.getElementById('ExpenseCount')){ document.getElementById('ExpenseCount').style.display = 'None';}");
                    strScript.Append("if(document.getElementById('TravelDeskCount')){ document.getElementById('TravelDeskCount').style.display = 'None';}");
                    strScript.Append("if(document.getElementById('QueryCount')){ document.getElementById('QueryCount').style.display = 'None';}");
                    strScript.Append("if(document.getElementById('OTCount')){ document.getElementById('OTCount').style.display = 'None';}");
                    strScript.Append("if(document.getElementById('SubstituteCount')){ document.getElementById('SubstituteCount').style.display = 'None';}");
                    strScript.Append("if(document.getElementById('ShortTimeOffCount')){ document.getElementById('ShortTimeOffCount').style.display = 'None';}");
                    strScript.Append("if(document.getElementById('MobileSwipeCount')){ document.getElementById('MobileSwipeCount').style.display = 'None';}");
                    // Rows are matched by WorkModule_Name after trimming and lower-casing, so case
                    // and outer spaces in the data do not matter; a name that matches no branch
                    // adds nothing to the script or to dCount.
                    for (int i = 0; i < dtApproval.Rows.Count; i++)
                    {
                        if (Convert.ToString(dtApproval.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "Leave Application".ToLower())
                        {
                            // Wrapping each badge update in an element test makes the emitted
                            // script skip badges the rendered page lacks instead of failing in the
                            // browser.
                            strScript.Append("if(document.getElementById('LeaveCount')){");
                            // Val reads the leading number of the text and yields 0 for empty or
                            // non-numeric text, so a null mCount hides the badge. A nonzero count
                            // is written raw into the script, for example
                            // document.getElementById('LeaveCount').innerHTML = 3;, and added to
                            // dCount. The branches below repeat this pattern with their own
                            // element ids.
                            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"])) == 0)
                            {
                                strScript.Append("document.getElementById('LeaveCount').style.display = 'None';");
                            }
                            else
                            {
                                strScript.Append("document.getElementById('LeaveCount').style.display = 'block';");
                                strScript.Append(" document.getElementById('LeaveCount').innerHTML = ");
                                strScript.Append(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                                strScript.Append(";");
                                dCount += Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                            }

                            strScript.Append("} ");

                        }
                        else if (Convert.ToString(dtApproval.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "od Application".ToLower())
                        {
                            strScript.Append("if(document.getElementById('ODCount')){");
                            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"])) == 0)
                            {
                                strScript.Append("document.getElementById('ODCount').style.display = 'None';");
                            }
                            else
                            {
                                strScript.Append("document.getElementById('ODCount').style.display = 'block';");
                                strScript.Append(" document.getElementById('ODCount').innerHTML = ");
                                strScript.Append(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                                strScript.Append(";");
                                dCount += Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                            }
                            strScript.Append("} ");
                        }
                        else if (Convert.ToString(dtApproval.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "co+ Application".ToLower())
                        {
                            strScript.Append("if(document.getElementById('COPlusCount')){");
                            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"])) == 0)
                            {
                                strScript.Append("document.getElementById('COPlusCount').style.display = 'None';");
                            }
                            else
                            {
                                strScript.Append("document.getElementById('COPlusCount').style.display = 'block';");
                                strScript.Append(" document.getElementById('COPlusCount').innerHTML = ");
                                strScript.Append(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                                strScript.Append(";");
                                dCount += Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                            }
                            strScript.Append("} ");
                        }
                        else if (Convert.ToString(dtApproval.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "training".ToLower())
                        {
                            strScript.Append("if(document.getElementById('TrainingCount')){");
                            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"])) == 0)
                            {
                                strScript.Append("document.getElementById('TrainingCount').style.display = 'None';");
                            }
                            else
                            {
                                strScript.Append("document.getElementById('TrainingCount').style.display = 'block';");
                                strScript.Append(" document.getElementById('TrainingCount').innerHTML = ");
                                strScript.Append(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                                strScript.Append(";");
                                dCount += Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                            }
                            strScript.Append("} ");
                        }
                        else if (Convert.ToString(dtApproval.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "Swipe Request".ToLower())
                        {
                            strScript.Append("if(document.getElementById('SwipeCount')){");
                            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"])) == 0)
                            {
                                strScript.Append("document.getElementById('SwipeCount').style.display = 'None';");
                            }
                            else
                            {
                                strScript.Append("document.getElementById('SwipeCount').style.display = 'block';");
                                strScript.Append(" document.getElementById('SwipeCount').innerHTML = ");
                                strScript.Append(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                                strScript.Append(";");
                                dCount += Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                            }
                            strScript.Append("} ");
                        }
                        else if (Convert.ToString(dtApproval.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "Expense".ToLower())
                        {
                            strScript.Append("if(document.getElementById('ExpenseCount')){");
                            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"])) == 0)
                            {
                                strScript.Append("document.getElementById('ExpenseCount').style.display = 'None';");
                            }
                            else
                            {
                                strScript.Append("document.getElementById('ExpenseCount').style.display = 'block';");
                                strScript.Append(" document.getElementById('ExpenseCount').innerHTML = ");
                                strScript.Append(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                                strScript.Append(";");
                                dCount += Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                            }
                            strScript.Append("} ");
                        }
                        else if (Convert.ToString(dtApproval.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "TravelDesk".ToLower())
                        {
                            strScript.Append("if(document.getElementById('TravelDeskCount')){");
                            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"])) == 0)
                            {
                                strScript.Append("document.getElementById('TravelDeskCount').style.display = 'None';");
                            }
                            else
                            {
                                strScript.Append("document.getElementById('TravelDeskCount').style.display = 'block';");
                                strScript.Append(" document.getElementById('TravelDeskCount').innerHTML = ");
                                strScript.Append(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                                strScript.Append(";");
                                dCount += Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                            }
                            strScript.Append("} ");
                        }
                        else if (Convert.ToString(dtApproval.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "short time off".ToLower())
                        {
                            strScript.Append("if(document.getElementById('ShortTimeOffCount')){");
                            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"])) == 0)
                            {
                                strScript.Append("document.getElementById('ShortTimeOffCount').style.display = 'None';");
                            }
                            else
                            {
                                strScript.Append("document.getElementById('ShortTimeOffCount').style.display = 'block';");
                                strScript.Append(" document.getElementById('ShortTimeOffCount').innerHTML = ");
                                strScript.Append(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                                strScript.Append(";");
                                dCount += Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                            }
                            strScript.Append("} ");
                        }
                        // Shift Change
                        else if (Convert.ToString(dtApproval.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "Shift Change Request".ToLower())
                        {
                            // Unlike the other badges, ShiftApproveCount has no hide line in the
                            // reset block above, so it is touched only when a Shift Change Request
                            // row arrives.
                            strScript.Append("if(document.getElementById('ShiftApproveCount')){");
                            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"])) == 0)
                            {
                                strScript.Append("document.getElementById('ShiftApproveCount').style.display = 'None';");
                            }
                            else
                            {
                                strScript.Append("document.getElementById('ShiftApproveCount').style.display = 'block';");
                                strScript.Append(" document.getElementById('ShiftApproveCount').innerHTML = ");
                                strScript.Append(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                                strScript.Append(";");
                                dCount += Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                            }
                            strScript.Append("} ");
                        }
                        else if (Convert.ToString(dtApproval.Rows[i]["WorkModule_Name"]).Trim().ToLower() == "OTApproval".ToLower())
                        {
                            strScript.Append("if(document.getElementById('OTCount')){");
                            if (Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"])) == 0)
                            {
                                strScript.Append("document.getElementById('OTCount').style.display = 'None';");
                            }
                            else
                            {
                                strScript.Append("document.getElementById('OTCount').style.display = 'block';");
                                strScript.Append(" document.getElementById('OTCount').innerHTML = ");
                                strScript.Append(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                                strScript.Append(";");
                                dCount += Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dtApproval.Rows[i]["mCount"]));
                            }
                            strScript.Append("} ");
                        }
                        // The mobile swipe and substitute badges use counts gathered earlier, not
                        // dtApproval; the flags add each one once, on the first row. Because this
                        // sits inside the loop, an empty dtApproval means neither badge is shown
                        // nor counted. Example: iSwipeExists 4 with three approval rows adds one
                        // MobileSwipeCount script and 4 to dCount.
                        if (iSwipeExists > 0 && !isSwipeExists)
                        {
                            isSwipeExists = true;
                            strScript.Append("if(document.getElementById('MobileSwipeCount')){");
                            strScript.Append("document.getElementById('MobileSwipeCount').style.display = 'block';");
                            strScript.Append(" document.getElementById('MobileSwipeCount').innerHTML = ");
                            strScript.Append(Convert.ToString(iSwipeExists));
                            strScript.Append(";");
                            strScript.Append("} ");
                            dCount += Microsoft.VisualBasic.Conversion.Val(iSwipeExists);
                        }
                        // Same once-only rule for SubCount, the AltStatus=1 row count taken from
                        // the team applications.
                        if (SubCount > 0 && !isSubCountAdded)// To Show Substitute requisition counts
                        {
                            isSubCountAdded = true;
                            strScript.Append("if(document.getElementById('SubstituteCount')){");
                            strScript.Append("document.getElementById('SubstituteCount').style.display = 'block';");
                            strScript.Append(" document.getElementById('SubstituteCount').innerHTML = ");
                            strScript.Append(Convert.ToString(SubCount));
                            strScript.Append(";");
                            strScript.Append("} ");
                            dCount += Microsoft.VisualBasic.Conversion.Val(SubCount);
                        }
                    }
                    // The reset lines make the builder non-empty whenever sPending exists, so the
                    // script is registered in that case; the header count is written only for a
                    // positive total.
                    if (strScript.Length > 0)
                    {
                        if (dCount > 0)
                        {
                            totalNotiCount.InnerText = "(" + dCount.ToString() + ")";
                        }
                        // With addScriptTags true the text is wrapped in a script element that
                        // runs at the end of the form; registering the same type and key again
                        // within one request is ignored.
                        ClientScript.RegisterStartupScript(this.GetType(), "AprCountScript", strScript.ToString(), true);
                    }
                }

                // The CF value must equal "ss" exactly. The literal ?cf=ss is then cut from the
                // stored base URL with a case-sensitive replace, so the hdnDomain assignment below
                // and later reads of Session["AppBaseUrl"] no longer contain it. hdnOpenSS passes
                // "1" to client script.
                if (Convert.ToString(Request.QueryString["CF"] ?? "") != "")
                {
                    if (Convert.ToString(Request.QueryString["CF"] ?? "") == "ss")
                    {
                        Session["AppBaseUrl"] = Convert.ToString(Session["AppBaseUrl"]).Replace("?cf=ss", "");
                        hdnOpenSS.Value = "1";
                    }
                }
                Session["IsLoginReq"] = "N";

                // Must stay after the CF handling above so the client receives the base URL
                // without ?cf=ss.
                hdnDomain.Value = Convert.ToString(Session["AppBaseUrl"]);
                // The guidelines panel is shown by default and hidden only when the setup data has
                // no visible PolicyDocs topic; a null DataSet leaves it shown.
                dvCorporateGuidelines.Style.Add("display", "block");
                HRUserSetup.WebSetUp _obj = new HRUserSetup.WebSetUp();
                DataTable dtTopic;
                DataSet ds = _obj.HomePageNewSetup();
                if (ds != null)
                {
                    dtTopic = ds.Tables[0];
                    DataView dvTopic = new DataView(dtTopic);
                    // RowFilter string comparison follows the table's CaseSensitive setting, false
                    // by default, and IsVisible must equal 1 for a row to count.
                    dvTopic.RowFilter = " TopicName = 'PolicyDocs' And IsVisible = 1";
                    dvTopic.Table = dvTopic.ToTable();

                    if (dvTopic.Count == 0)
                    {
                        dvCorporateGuidelines.Style.Add("display", "none");
                    }
                }
                // Section titles come from the same setup data, which ChangeTitle fetches again
                // with its own HomePageNewSetup call.
                ChangeTitle();
            }
            catch (Exception)
            {
                throw;
            }
        }
        // Sits outside the IsPostBack check, so the mood markup is rebuilt from the stored mood on
        // every request, postbacks included.
        EmpMoodMeter();
    }

    /// <summary>
    /// ASP.NET accepts Page.Theme only up to PreInit; setting it in a later event throws
    /// InvalidOperationException, so this assignment must stay here.
    /// </summary>
    private void Page_PreInit(object sender, EventArgs e)   
    {
        Page.Theme = General.MobileTheme;
    }

    #endregion

    /// <summary>
    /// Returns fixed markup for two tables of tile cells, each with an image and a caption,
    /// separated by empty middle cells. No data or state is read, so every call returns the same
    /// text; the second table ends with an empty cell where a third tile would be.
    /// </summary>
    protected string fillLterals()
    {
        StringBuilder strOut = new StringBuilder();
        strOut.Append("<table class='wrapper'>");
        strOut.Append("<tr>");

        strOut.Append("<td class='box'>");
        strOut.Append("<div class='img'>");
        strOut.Append("<img id='img1' class='Setimg' src='images/info.png' />");
        strOut.Append("</div>");
        strOut.Append("<div class='text'>");
        strOut.Append("Employment");
        strOut.Append("</div>");
        strOut.Append("</td>");

        strOut.Append("<td class='middle'>");
        strOut.Append("</td>");

        strOut.Append("<td class='box'>");
        strOut.Append("<div class='img'>");
        strOut.Append("<img id='img2' class='Setimg' src='images/info.png' />");
        strOut.Append("</div>");
        strOut.Append("<div class='text'>");
        strOut.Append("The Quint");
        strOut.Append("</div>");
        strOut.Append("</td>");

        strOut.Append("<td class='middle'>");
        strOut.Append("</td>");

        strOut.Append("<td class='box'>");
        strOut.Append("<div class='img'>");
        strOut.Append("<img id='img3' class='Setimg' src='images/info.png' />");
        strOut.Append("</div>");
        strOut.Append("<div class='text'>");
        strOut.Append("The Financial Express");
        strOut.Append("</div>");
        strOut.Append("</td>");
        strOut.Append("</tr>");
        strOut.Append("</table>");

        strOut.Append("<table class='wrapper'>");
        strOut.Append("<tr>");

        strOut.Append("<td class='box'>");
        strOut.Append("<div class='img'>");
        strOut.Append("<img id='img1' class='Setimg' src='images/info.png' />");
        strOut.Append("</div>");
        strOut.Append("<div class='text'>");
        strOut.Append("Employment");
        strOut.Append("</div>");
        strOut.Append("</td>");

        strOut.Append("<td class='middle'>");
        strOut.Append("</td>");

        strOut.Append("<td class='box'>");
        strOut.Append("<div class='img'>");
        strOut.Append("<img id='img1' class='Setimg' src='images/info.png' />");
        strOut.Append("</div>");
        strOut.Append("<div class='text'>");
        strOut.Append("The Financial Express");
        strOut.Append("</div>");
        strOut.Append("</td>");

        strOut.Append("<td class='middle'>");
        strOut.Append("</td>");
        strOut.Append("<td>");
        strOut.Append("</td>");

        strOut.Append("</tr>");
        strOut.Append("</table>");
        return strOut.ToString();
    }

    #region Methods

    /// <summary>
    /// Copies titles from the setup topics into three hidden fields and the guidelines label,
    /// matching TopicName case-insensitively. When several rows share a name the last one wins;
    /// when none matches, the control keeps its markup value.
    /// </summary>
    public void ChangeTitle()
    {
        DataSet ds = null;
        DataTable dtTopic;
        HRUserSetup.WebSetUp _obj = new HRUserSetup.WebSetUp();

        ds = _obj.HomePageNewSetup();
        if (ds != null)
        {
            dtTopic = ds.Tables[0];
            if (dtTopic != null)
            {
                for (int i = 0; i < dtTopic.Rows.Count; i++)
                {
                    if (Convert.ToString(dtTopic.Rows[i]["TopicName"]).ToLower() == "birthdaylist")
                    {
                        hdnBDTitle.Value = Convert.ToString(dtTopic.Rows[i]["TopicTitle"]);
                    }
                    if (Convert.ToString(dtTopic.Rows[i]["TopicName"]).ToLower() == "workanniversary")
                    {
                        hdnWATitle.Value = Convert.ToString(dtTopic.Rows[i]["TopicTitle"]);
                    }
                    if (Convert.ToString(dtTopic.Rows[i]["TopicName"]).ToLower() == "mycalendar")
                    {
                        hdnMCTitle.Value = Convert.ToString(dtTopic.Rows[i]["TopicTitle"]);
                    }
                    if (Convert.ToString(dtTopic.Rows[i]["TopicName"]).ToLower() == "policydocs")
                    {
                        lblCGTitle.Text = Convert.ToString(dtTopic.Rows[i]["TopicTitle"]);
                    }
                }
            }
        }
    }

    /// <summary>
    /// Moves by the difference between the culture's first weekday and the date's weekday as enum
    /// numbers. Sunday-first culture with a Wednesday date: offset 0-3 = -3, the preceding Sunday.
    /// Monday-first culture with a Sunday date: offset 1-0 = 1, the following Monday. The time of
    /// day is kept.
    /// </summary>
    public static DateTime FirstDayOfWeek(DateTime date)
    {
        DayOfWeek fdow = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek;
        int offset = fdow - date.DayOfWeek;
        DateTime fdowDate = date.AddDays(offset);
        return fdowDate;
    }

    /// <summary>
    /// Six days after FirstDayOfWeek, so it follows the same culture rule and keeps the time of
    /// day.
    /// </summary>
    public static DateTime LastDayOfWeek(DateTime date)
    {
        DateTime ldowDate = FirstDayOfWeek(date).AddDays(6);
        return ldowDate;
    }

    /// <summary>
    /// EnableSession is true, which this static page method needs to read Provider from
    /// HttpContext.Current.Session. It returns "1" when SaveEmployeeMood reports success and "0"
    /// when that reports failure or anything throws, so the client only ever sees those two
    /// strings. Moodval is stored unchanged as MoodType, and EmpMoodMeter recognises only the five
    /// names in its switch.
    /// </summary>
    [WebMethod(true)]
    public static string SaveEmpMood(string Moodval)
    {
        try
        {
            SpineHREss.HomePageComp _obj = new SpineHREss.HomePageComp(Convert.ToString(HttpContext.Current.Session["Provider"]));
            _obj.MoodEntryDate = DateTime.Now;
            _obj.MoodEmpCode = General.GetCurrentEmp();
            _obj.MoodType = Moodval;
            _obj.MoodRemark = string.Empty;
            if (!_obj.SaveEmployeeMood())
            {
                return "0";
            }
            return "1";
        }
        catch (System.Exception ex)
        {
            string Message = ex.Message;
            return "0";
        }
    }

    #endregion

    //Emp Mood Meter section
    #region Mood
    public void EmpMoodMeter()
    {
        // Reads today's mood for the current employee, using only the first row. The defaults are
        // moodVal 4, which pre-checks the fourth radio, and isChecked 0, which hides the caption
        // and shows the Apply button.
        DataTable dtMood = null;
        int moodVal = 4;
        int isChecked = 0;
        SpineHREss.HomePageComp _obj = new SpineHREss.HomePageComp();
        _obj.MoodEmpCode = General.GetCurrentEmp();
        dtMood = _obj.GetEmpMoodVal(DateTime.Now.Date);

        // hdnIsMoodAdded is set for any row, but isChecked becomes 1 only for the five listed
        // names. A row with another MoodType therefore leaves Apply visible and the caption hidden
        // while hdnIsMoodAdded is "1".
        if (dtMood != null && dtMood.Rows.Count > 0)
        {
            hdnIsMoodAdded.Value = "1";
            string sMood = Convert.ToString(dtMood.Rows[0]["MoodType"]);
            // Example: MoodType "Bad" sets moodVal 2, so option2 is rendered checked and data-Val
            // carries 2. The match is case-sensitive, so "bad" falls through to the defaults.
            switch (sMood)
            {
                case "Worst":
                    moodVal = 1;
                    isChecked = 1;
                    break;
                case "Bad":
                    moodVal = 2;
                    isChecked = 1;
                    break;
                case "Average":
                    moodVal = 3;
                    isChecked = 1;
                    break;
                case "Happy":
                    moodVal = 4;
                    isChecked = 1;
                    break;
                case "Excellent":
                    moodVal = 5;
                    isChecked = 1;
                    break;
            }
        }

        StringBuilder strDiv = new StringBuilder();
        // The faces are written as numeric character references; all radios share the name
        // options, so the browser keeps at most one of them checked.
        strDiv.Append("<span class='mymood moji'>&#128545;</span>");
        strDiv.Append("<div id='radios' class='radioslider radioslider_horizontal radioslider_fit radioslider_animated radioslider_small'>");
        strDiv.Append("<input id='option1' name='options' type='radio' value='1' ").Append((moodVal == 1) ? "checked" : "").Append(" /> ");
        strDiv.Append("<label for='option1'>&#128545 <br /> <small> Worst </small> </label>");
        strDiv.Append("<input id='option2' name='options' type='radio' value='2' ").Append((moodVal == 2) ? "checked" : "").Append(" /> ");
        strDiv.Append("<label for='option2'>&#128542 <br /> <small> Bad </small></label>");
        strDiv.Append("<input id='option3' name='options' type='radio' value='3' ").Append((moodVal == 3) ? "checked" : "").Append(" /> ");
        strDiv.Append("<label for='option3'>&#128529 <br /> <small> Average </small> </label>");
        strDiv.Append("<input id='option4' name='options' type='radio' value='4' ").Append((moodVal == 4) ? "checked" : "").Append(" /> ");
        strDiv.Append("<label for='option4'>&#128522 <br /> <small> Happy </small></label>");
        strDiv.Append("<input id='option5' name='options' type='radio' value='5' ").Append((moodVal == 5) ? "checked" : "").Append(" /> ");
        strDiv.Append("<label for='option5'>&#128516 <br /> <small> Excellent </small></label>");
        strDiv.Append("</div>");
        // The caption is emitted in both cases so client script can reveal it later; only the
        // hidden class differs.
        if (isChecked != 0)
        {
            strDiv.Append("<h3 class='moodTag moodCap'> Your Mood for the day is </h3>");
        }
        else
        {
            strDiv.Append("<h3 class='moodTag moodCap hidden'> Your Mood for the day is </h3>");
        }

        // data-Val carries the selected position and data-SliVal whether a recognised stored mood
        // exists, for client script to read.
        strDiv.Append("<h3 id='moodVal' class='moodTag' data-Val='").Append(moodVal)
        .Append("'data-SliVal='").Append(isChecked).Append("' ></h3>");

        strDiv.Append(" <div class='leaveButton' style='text-align: center;padding-bottom: 10px;'> ");

        // Apply is rendered only when no recognised mood is stored; its onclick calls the client
        // function SaveEmpMoodVal.
        if (isChecked == 0)
        {
            strDiv.Append("<input type='button' class='bgbutton' style='padding-bottom: 5px; padding-top: 5px' width='35%;' id='btnSave' value='Apply' onclick='SaveEmpMoodVal();'>");
        }
        strDiv.Append(" </div> ");

        // Setting InnerHtml replaces the div's whole content, so each request's markup fully
        // replaces what was there.
        divEmpMoodMeter.InnerHtml = strDiv.ToString();
    }
    #endregion
}

/*
 * Builds the shared frame around content pages. On a first load it restores the saved colour
 * theme, rebuilds the session list of workflow pages blocked during an active process-mode window,
 * and works out the application base URL. It also records a page-visit statistic and hides the
 * settings entries from users without access. The base URL comes from the home page request and is
 * kept in session so that later pages, which cannot derive it, reuse it. Postbacks only refresh
 * that base URL. Picking a theme writes a long-lived cookie and reloads the home page, where the
 * first-load path reads the cookie back.
 */
using HRLeave;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using SpineHREss;
using System.Text;
using System.IO.Compression;
using System.Configuration;
using System.Web.Profile;

public partial class MasterPg : System.Web.UI.MasterPage
{
    /// <summary>
    /// Most setup runs only on the first request for a page. The postback branch at the bottom
    /// repeats just the base-URL logic.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            // Evaluates data-binding expressions in the head element, which ASP.NET does not bind
            // on its own.
            Page.Header.DataBind();
             
            HttpCookie cookie;
            cookie = Request.Cookies["EmpTheme"];
            if (cookie != null)
            {
                // Restores the theme stored by rdoColList_SelectedIndexChanged so that the radio
                // list shows the current choice.
                rdoColList.SelectedValue = cookie.Values["EmpTheme"];
            }

            try
            {
                // A missing GeoAPI setting (cleared in StdSettings) leaves the field empty.
                hdnGeoAPIval.Value = Convert.ToString(ConfigurationManager.AppSettings["GeoAPI"]); 
                // Runs on every first load, so the restriction list in session follows today's
                // date and the current setup rather than values from an earlier request.
                ProcessModePageAccess();
            }
            catch (Exception ex)
            {}

            HRMenu objmenu = new HRMenu(Convert.ToString(Session["Provider"]));
            objmenu.UserKey = Convert.ToString(Session["ModuleKey"]);

            // Only the home page sets the base URL. The other pages inherit it from session.
            if (Request.Url.AbsoluteUri.ToLower().Contains("/homepage.aspx"))
            {
                if (Request.Url.Port != 80 && Request.Url.Port != 443)
                {
                    hdnDomain.Value = Request.Url.OriginalString.ToLower().Replace("/homepage.aspx", "");
                }
                else
                {
                    hdnDomain.Value = Request.Url.AbsoluteUri.ToLower().Replace("/homepage.aspx", "");
                }
                Session["AppBaseUrl"] = hdnDomain.Value;
                if (Convert.ToString(Request.QueryString["CF"] ?? "")!="")
                {
                    if (Convert.ToString(Request.QueryString["CF"] ?? "") == "ss")
                    {
                        // Because the URL was lowercased above, this strips the suffix whatever
                        // case the request used. The value comparison on the line above is
                        // case-sensitive, however, so only "ss" triggers it.
                        Session["AppBaseUrl"] = Convert.ToString(Session["AppBaseUrl"]).Replace("?cf=ss", "");
                    }
                }
            }
            else
            {
                // An empty session value leaves hdnDomain unchanged.
                if (Convert.ToString(Session["AppBaseUrl"]) != "")
                {
                    hdnDomain.Value = Convert.ToString(Session["AppBaseUrl"]);
                }
                lnkMoodoID.Visible = false;
            }

            int userModulekey = 0;
            userModulekey = Convert.ToInt32(Session["PayrollUser"]);
            try
            {
                // A false result leaves Page_Load at once. The visit is then not logged, and the
                // settings-visibility code below does not run for this request.
                bool bVal = General.ValidateProcessModePageAccess(Request.AppRelativeCurrentExecutionFilePath, Request.Url.Query);
                if (bVal == false)
                    return;

                SpineHREss.ESSDataFilter _objData = new SpineHREss.ESSDataFilter(Convert.ToString(Session["Provider"]));
                StringBuilder sbPage = new StringBuilder();
                // Builds the page key for the visit log. "~/homepage.aspx" splits into two parts
                // and is logged as "homepage.aspx". "~/Leave/EmpLeaveApp.aspx" splits into three
                // parts and is logged as the full app-relative path. The query is then appended,
                // giving for example "~/Leave/EmpLeaveApp.aspx?id=5".
                string[] arrPath = Request.AppRelativeCurrentExecutionFilePath.Split('/');
                if (arrPath.Length == 2)
                    sbPage.Append(arrPath[1]);
                else if (arrPath.Length > 2)
                    sbPage.Append(Request.AppRelativeCurrentExecutionFilePath);
                sbPage.Append(Request.Url.Query);
                // Convert.ToInt32 turns a missing Empcode into 0, so the record is still written
                // under employee 0.
                _objData.SaveWebStats(Convert.ToInt32(Session["Empcode"]), sbPage.ToString(), "", "", false);
            }
            catch (Exception er)
            {
            }
            
            // An explicit IsSettings session value decides all three controls. Without it, the
            // controls are hidden unless UserType contains 2 as a whole item.
            if (Session["IsSettings"] != null)
            {
                liSettings.Visible = Convert.ToBoolean(Session["IsSettings"]);
                lnkSettings.Visible = Convert.ToBoolean(Session["IsSettings"]);
                imgSettings.Visible = Convert.ToBoolean(Session["IsSettings"]);
            }
            else if ((("," + Convert.ToString(Session["UserType"]) + ",").Contains(",2,")) == false)
            {
                lnkSettings.Visible = false;
                imgSettings.Visible = false;
                liSettings.Visible = false;
            }

            // The class starts empty and becomes hideSS only when the settings item is hidden.
            demo_ul.Attributes.Add("class", "");
            if (liSettings.Visible == false)
            {
                demo_ul.Attributes.Add("class", "hideSS");
            }
        }
        else
        {
            // Same base-URL derivation as the first-load branch, without the CF handling or hiding
            // lnkMoodoID.
            if (Request.Url.AbsoluteUri.ToLower().Contains("/homepage.aspx"))
            {
                if (Request.Url.Port != 80 && Request.Url.Port != 443)
                {
                    hdnDomain.Value = Request.Url.OriginalString.ToLower().Replace("/homepage.aspx", "");
                }
                else
                {
                    hdnDomain.Value = Request.Url.AbsoluteUri.ToLower().Replace("/homepage.aspx", "");
                }
                Session["AppBaseUrl"] = hdnDomain.Value;
            }
            else
            {
                if (Convert.ToString(Session["AppBaseUrl"]) != "")
                {
                    hdnDomain.Value = Convert.ToString(Session["AppBaseUrl"]);
                }
            }
        }
    }

    protected void Page_PreInit(object sender, EventArgs e)
    {
        // ASP.NET accepts a Page.Theme assignment only up to the PreInit stage.
        this.Page.Theme = General.MobileTheme;
    }
    public MasterPg()
    {

    }
    /// <summary>
    /// Computes the process-mode restriction from the workflow setup. A page path appears in the
    /// list only while today falls inside the configured window and the matching module flag is 1.
    /// Employee-side pages depend on WFProcessModeEmp and approver-side pages on WFProcessMode,
    /// while some modules add their pages under either flag.
    /// </summary>
    private void ProcessModePageAccess()
    {
        try
        {
            // Clearing first means no stale restriction survives when process mode has been
            // switched off or its dates removed.
            Session["ProcessModePageRestrictList"] = null;
            Session["ProcessModeFromDate"] = null;
            Session["ProcessModeToDate"] = null;
            Session["ProcessModeSettingCheck"] = null;

            HRUserSetup.WebSetUp objWS = new HRUserSetup.WebSetUp(Convert.ToString(Session["Provider"]));
            objWS.GetProcessModeSetup();
            // Either mode flag starts the check, but both dates must be non-blank. Otherwise the
            // session keys stay null.
            if ((objWS.WFProcessMode =="Y" || objWS.WFProcessModeEmp== "Y") && objWS.WFProcessModeFromDate.Trim() != string.Empty && objWS.WFProcessModeToDate.Trim()!=string.Empty)
            {
                List<KeyValuePair<string, string>> lstPageRestrict = new List<KeyValuePair<string, string>>();
                Session["ProcessModeFromDate"] = objWS.WFProcessModeFromDate;
                Session["ProcessModeToDate"] = objWS.WFProcessModeToDate;
                DateTime CurrentDate = DateTime.Now.Date;
                // Convert.ToDateTime parses with the current culture. A date it cannot read
                // throws, and the catch below clears the session keys.
                DateTime FromDate = Convert.ToDateTime(objWS.WFProcessModeFromDate.Trim());
                DateTime ToDate = Convert.ToDateTime(objWS.WFProcessModeToDate.Trim());

                // Both ends are inclusive and only the date part of now is compared. When from and
                // to are the same day, that whole day is restricted.
                if ((CurrentDate >= FromDate) && (CurrentDate <= ToDate))
                {
                    if (objWS.WFProcessMode_Attendance == 1)
                    {
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/AttenMuster.aspx",""));
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/DailyAttenTemp.aspx", ""));
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/AttendanceMuster.aspx", ""));
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/UploadData.aspx", ""));
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/ReCalcAtten.aspx", ""));
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/CalculateEffectiveHours.aspx", ""));
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/UnlockDeleteAttenData.aspx", ""));
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/AttendanceUtility.aspx", ""));
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/DailyAttenEntryMonthly.aspx", ""));
                    }
                    if (objWS.WFProcessMode_Expense == 1)
                    {
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/Expense/ExpenseEntry.aspx", ""));
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/Expense/ExpenseEmpList.aspx", ""));
                    }
                    // This flag currently adds no pages.
                    if (objWS.WFProcessMode_HODLogin == 1)
                    {
                    }
                    // A leave application page appears in both sub-branches, so it is restricted
                    // whichever mode flag is on.
                    if (objWS.WFProcessMode_LeaveApplication == 1)
                    {
                        if (objWS.WFProcessModeEmp == "Y")
                        {
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Leave/EmpLeaveList.aspx", ""));
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Leave/EmpOdList.aspx", ""));
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Leave/EmpLeaveApp.aspx", ""));
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Leave/LeaveCancelList.aspx", ""));
                        }
                        if (objWS.WFProcessMode == "Y")
                        {
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Leave/ApproveList.aspx", ""));
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Leave/ODApproveList.aspx", ""));
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Leave/EmpLeaveApp.aspx", ""));
                        }
                    }
                    if (objWS.WFProcessMode_SwipeRequest == 1)
                    {
                        if (objWS.WFProcessModeEmp == "Y")
                        {
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/AddSwipeRequest.aspx", ""));
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/SwipeRequestList.aspx", ""));
                            // Unlike the other entries, this one pairs the path with a
                            // query-string value instead of an empty one.
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/ShiftChangeRequest.aspx", "cl=XfLa7NvO05MqrmRo6BqgQQ"));
                        }
                        if (objWS.WFProcessMode == "Y")
                        {
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/SwipeApproveList.aspx", ""));
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/InoutSwipe.aspx", ""));
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/ShiftChangeApproveList.aspx", ""));
                        }
                    }
                    if (objWS.WFProcessMode_TimeSheet == 1)
                    {
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/AddTimeSheet.aspx", ""));
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/AddTimeSheetDailyDetails.aspx", ""));
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/TimeSheetDailyDetailsList.aspx", ""));
                    }
                    if (objWS.WFProcessMode_TravelDesk == 1)
                    {
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/TravelDesk/TRList.aspx", ""));
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/TravelDesk/TRApproveList.aspx", ""));
                        lstPageRestrict.Add(new KeyValuePair<string, string>("~/TravelDesk/AddTicketInfo.aspx", ""));

                    }
                    if (objWS.WFProcessMode_OTApproval == 1)
                    {
                        if (objWS.WFProcessModeEmp == "Y")
                        {
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/OT/OTApply.aspx", ""));
                        }
                        if (objWS.WFProcessMode == "Y")
                        {
                            lstPageRestrict.Add(new KeyValuePair<string, string>("~/Atten/OT/OTApproveList.aspx", ""));
                        }
                    }
                    // An empty list is never stored. ProcessModePageRestrictList stays null, which
                    // is also its value when no restriction applies.
                    if (lstPageRestrict.Count > 0)
                    {
                        Session["ProcessModePageRestrictList"] = lstPageRestrict;
                    }
                }
            }
        }
        catch (Exception ex)
        {
            // A failure anywhere leaves no restriction list and no window dates in session.
            Session["ProcessModePageRestrictList"] = null;
            Session["ProcessModeFromDate"] = null;
            Session["ProcessModeToDate"] = null;
        }
    }

    /// <summary>
    /// Saves the chosen theme in session and in a cookie that lasts 365 days and is hidden from
    /// client script. It then redirects to the home page, whose first load reads the cookie back
    /// into the list.
    /// </summary>
    protected void rdoColList_SelectedIndexChanged(object sender, EventArgs e)
    {
        HttpCookie httpCookie;
        try
        {
            Session["EmpTheme"] = rdoColList.SelectedValue;
            httpCookie = new HttpCookie("EmpTheme");
            httpCookie.Expires = DateTime.Now.AddDays(365d);
            httpCookie["EmpTheme"] = rdoColList.SelectedValue;
            httpCookie.HttpOnly = true;
            Response.Cookies.Add(httpCookie);
            // A redirect makes the new theme and the recomputed base URL take effect from the home
            // page.
            Response.Redirect("~/homepage.aspx");
        }
        catch (Exception ex)
        {
            string sErr = ex.Message;
        }
    }
}

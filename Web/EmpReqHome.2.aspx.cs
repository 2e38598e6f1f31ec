/*
 * Builds the employee home menu for a logged-in user, choosing one of three layouts from
 * Session["HomeMenu"]: LEAVE, ATTENDANCE or EMPLOYEE PROFILE. On every request it first checks the
 * login session keys, then reads the day's mark-in details for the session's ZKID. It also loads
 * the user's privilege flags into session state for later pages. From these values it fills hidden
 * fields and sets element visibility, and it attaches onclick handlers that call the client-side
 * functions ShowPrevPage and ShowRecentApp. In the LEAVE and ATTENDANCE layouts, which mark-in and
 * mark-out pages the links open depends on EMPLOYEE_TYPE, read from the first row of
 * BCC_CompanyInfo.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Data;
using System.Data.SqlClient;
using UMS_GLOBALMANAGMENT;

public partial class Leave_EmpReqHome : System.Web.UI.Page
{
    #region Event

    /// <summary>
    /// Runs on first load and on every postback; only the LEAVE header text is limited to the first
    /// load, and everything else is recomputed each time.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        // Both login keys must be present. Redirect with false does not end the request, but
        // because all other work sits in the else branch, nothing more happens in this method.
        if (Session["LogedEmpCode"] == null || Session["LogedEmpName"] == null)
        {
            Response.Redirect("~/SessionExpired.aspx", false);
        }
        else
        {
            try
            { 
                // The menu name is compared in upper case, so any casing matches. A value outside
                // the three handled names leaves the markup's default layout untouched, and a
                // missing HomeMenu key throws, which ends up at the catch below.
                if (Session["HomeMenu"].ToString().ToUpper() == "LEAVE")
                {
                    if (!IsPostBack)
                    {
                        // The label keeps this text across postbacks through view state, so it is
                        // only built on the first load.
                        lblHeader.Text = "Leave " + Environment.NewLine + "ID : " + Session["LogedEmpCode"] + Environment.NewLine + "Name : " + Session["LogedEmpName"];
                    }
                    // These session keys must exist; a missing one makes ToString throw.
                    hdnAllowEmpfence.Value = Session["FenceAllow"].ToString();
                    hdnNoConMarkInOut.Value = Session["NotAllowMarkInOutContinuous"].ToString();
                    hdnShowFenceFor.Value =  Session["ShowFenceFor"].ToString();
                    // The command text is built by concatenation. Convert.ToInt32 turns a missing
                    // ZKID into 0, so the procedure still runs, with 0 as its argument.
                    DataTable dt = DBHandlerHRM.GetTable("Get_Atten_Markin_Details " + Convert.ToInt32(Session["ZKID"]) + "");
                    if (dt.Rows.Count > 0)
                    {
                        // An AttendanceId above zero means a record exists and its times are
                        // passed to the page. Otherwise "00:00" is used for both fields. If the
                        // procedure returns no rows at all, both fields keep the values they
                        // already had.
                        if (Convert.ToInt32(dt.Rows[0]["AttendanceId"].ToString()) > 0)
                        {
                            hdnMarkin.Value = dt.Rows[0]["MarkIn"].ToString();
                            hdnMarkout.Value = dt.Rows[0]["Markout"].ToString();
                        }
                        else
                        {
                            hdnMarkin.Value = "00:00";
                            hdnMarkout.Value = "00:00";
                        }
                    }

                    // This query uses the sLEMPCDE key, not LogedEmpCode, and doubles single
                    // quotes before embedding it. If no row comes back, the privilege flags keep
                    // whatever earlier requests stored in the session, and the checks below read
                    // those.
                    DataTable dtdependentManager = DBHandlerHRM.GetTable("SP_Get_EmpHome_MenuPrivileges_Mob '" + Convert.ToString(Session["sLEMPCDE"]).Replace("'", "''") + "'");
                    if (dtdependentManager.Rows.Count > 0)
                    {
                        Session["AllowMarkInForOthers"] = dtdependentManager.Rows[0]["AllowMarkInForOthers"];
                        Session["AllowMarkOutForOthers"] = dtdependentManager.Rows[0]["AllowMarkOutForOthers"];
                        Session["AllowOTEntryFormForOthers"] = dtdependentManager.Rows[0]["AllowOTEntryFormForOthers"];
                        Session["AllowListViewForOthers"] = dtdependentManager.Rows[0]["AllowListViewForOthers"];
                        Session["AllowDetailReportForOthers"] = dtdependentManager.Rows[0]["AllowDetailReportForOthers"];
                        Session["AllowBackDateEntryVariableDay"] = dtdependentManager.Rows[0]["AllowBackDateEntryVariableDay"];
                        Session["AllowBackDateEntryVariableDayForOthers"] = dtdependentManager.Rows[0]["AllowBackDateEntryVariableDayForOthers"];

                        Session["HROTEntryForm"] = dtdependentManager.Rows[0]["HROTEntryForm"];
                        Session["MarkInForTeam"] = dtdependentManager.Rows[0]["MarkInForTeam"];
                        Session["MarkOutForTeam"] = dtdependentManager.Rows[0]["MarkOutForTeam"];
                        Session["OTEntryFormForTeam"] = dtdependentManager.Rows[0]["OTEntryFormForTeam"];
                        Session["ListViewForTeam"] = dtdependentManager.Rows[0]["ListViewForTeam"];
                        Session["DetailReportForTeam"] = dtdependentManager.Rows[0]["DetailReportForTeam"];
                    }

                    // Each flag must equal exactly "Y"; Convert.ToString turns a missing flag into
                    // an empty string, which selects " Not ". The hidden values include
                    // surrounding spaces, so client code reading them sees " Allow " or " Not " as
                    // written.
                    if (Convert.ToString(Session["AllowMarkInForOthers"]) == "Y")
                    {
                        hdnMngMarkin.Value = " Allow ";
                        
                    }
                    else
                        hdnMngMarkin.Value = " Not ";

                    if (Convert.ToString(Session["AllowMarkOutForOthers"]) == "Y")
                        hdnMngMarkout.Value = " Allow ";
                    else
                        hdnMngMarkout.Value = " Not ";

                    if (Convert.ToString(Session["AllowListViewForOthers"]) == "Y")
                        divClockListManager.Visible = true;
                    else
                        divClockListManager.Visible = false;

                    // The HR mark-in, HR mark-out and HR list items all follow the single
                    // HROTEntryForm flag; the *ForTeam flags stored above are not read on this
                    // page.
                    if (Convert.ToString(Session["HROTEntryForm"]) == "Y")
                        hdnHrMarkin.Value = " Allow ";
                    else
                        hdnHrMarkin.Value = " Not ";

                    if (Convert.ToString(Session["HROTEntryForm"]) == "Y")
                        hdnHrMarkout.Value = " Allow ";
                    else
                        hdnHrMarkout.Value = " Not ";

                    if (Convert.ToString(Session["HROTEntryForm"]) == "Y")
                        divClockListHR.Visible = true;
                    else
                        divClockListHR.Visible = false;
                    // The fence-request link is shown only when the application's CompName, in
                    // upper case, is IXREDOR. A missing CompName entry throws here.
                    if (Application["CompName"].ToString().ToUpper() == "IXREDOR")
                        divLnkFenceReq.Visible = true;
                    else
                        divLnkFenceReq.Visible = false;


                    // The tour-master link is hidden for that company name and, below, for super
                    // admins; in every other case it keeps the visibility set in markup.
                    if (Application["CompName"].ToString().ToUpper() == "IXREDOR")
                    {
                        divLnkTourMaster.Visible = false;
                    }

                    // Convert.ToBoolean returns false for a missing key and parses "True" or
                    // "False" strings; any other string would throw a FormatException.
                    if (Convert.ToBoolean(Session["user_superadmin"]))
                    {//super admin
                        divLnkTourMaster.Visible = false;
                    }

                    // The four links open the same report with different rn codes. Only the first
                    // path starts with "../".
                    navRecent.Attributes.Add("onclick", "javascript:ShowRecentApp('../AppRpt_ApplicationData.aspx?rn=R')");
                    navApproved.Attributes.Add("onclick", "javascript:ShowRecentApp('AppRpt_ApplicationData.aspx?rn=A')");
                    navRejected.Attributes.Add("onclick", "javascript:ShowRecentApp('AppRpt_ApplicationData.aspx?rn=L')");
                    navLapsed.Attributes.Add("onclick", "javascript:ShowRecentApp('AppRpt_ApplicationData.aspx?rn=C')");

                    // The three list links open the employee's own punches, the manager view and
                    // the HR multi-employee view, in that order.
                    navList.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunches.aspx')");
                    navListManager.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForManager.aspx')");
                    navListHR.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForMultipleEmployeeHR.aspx')");
                    navTrainingList.Attributes.Add("onclick", "javascript:ShowPrevPage('MyTrainingList.aspx?rn=I')");

                    // Only the first company row is used. If the table is empty, the session keeps
                    // its earlier EMPLOYEE_TYPE, and if none was ever stored, the ToString below
                    // throws.
                    DataTable dtEmpType = DBHandlerHRM.GetTable("Select * from BCC_CompanyInfo");
                    if (dtEmpType.Rows.Count > 0)
                    {
                        Session["EMPLOYEE_TYPE"] = dtEmpType.Rows[0]["EMPLOYEE_TYPE"].ToString();
                    }

                    // For COMPUTER, the employee's own mark-in, mark-out and fence-request links
                    // go to EmpLastPunches.aspx; otherwise they go to EmpLastPunchesForHR.aspx.
                    // The manager and HR links are the same in both branches. Mode I, O and FR
                    // select the action on the target page.
                    if (Session["EMPLOYEE_TYPE"].ToString().ToUpper() == "COMPUTER")
                    {
                        navMarkIn.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunches.aspx?mode=I')");
                        navMarkOut.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunches.aspx?mode=O')");
                        navMarkInManager.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForManager.aspx?mode=I')");
                        navMarkOutManager.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForManager.aspx?mode=O')");
                        navMarkInHR.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForMultipleEmployeeHR.aspx?mode=I')");
                        navMarkOutHR.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForMultipleEmployeeHR.aspx?mode=O')");
                        navFenceReq.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunches.aspx?mode=FR')");
                        
                    }
                    else
                    {
                        navMarkIn.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForHR.aspx?mode=I')");
                        navMarkOut.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForHR.aspx?mode=O')");
                        navMarkInManager.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForManager.aspx?mode=I')");
                        navMarkOutManager.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForManager.aspx?mode=O')");
                        navMarkInHR.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForMultipleEmployeeHR.aspx?mode=I')");
                        navMarkOutHR.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForMultipleEmployeeHR.aspx?mode=O')");
                        navFenceReq.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForHR.aspx?mode=FR')");
                    }
                }
                else  if (Session["HomeMenu"].ToString().ToUpper() == "ATTENDANCE")
                {
                    // Unlike the LEAVE header, this one is rebuilt on every request.
                    lblHeader.Text = "Attendance " + Environment.NewLine + "CARD NO : " + Session["LogedEmpCode"] + Environment.NewLine + "Name : " + Session["LogedEmpName"];
                    // Setting display none keeps these elements in the rendered page but hidden,
                    // while Visible = false on the clock-list blocks leaves them out of the output
                    // entirely. The employee's own mark-in and mark-out links are the only
                    // navigation left in this layout.
                    divTrainingList.Style.Add("display", "none");
                    divLnkApply.Style.Add("display", "none");
                    divLnkSubmitExp.Style.Add("display", "none");
                    divLnkRecent.Style.Add("display", "none");
                    divLnkApproved.Style.Add("display", "none");
                    divLnkRejected.Style.Add("display", "none");
                    divLnkLapsed.Style.Add("display", "none");
                    divClockList.Visible = false;
                    divLnkTourMaster.Style.Add("display", "none");
                    divLnkFenceReq.Style.Add("display", "none");
                    divLnkMarkInManager.Style.Add("display", "none");
                    divLnkMarkOutManager.Style.Add("display", "none");
                    divClockListManager.Visible = false;
                    divLnkMarkInHR.Style.Add("display", "none");
                    divLnkMarkOutHR.Style.Add("display", "none");
                    divClockListHR.Visible = false;
                    divBackToHome.Style.Add("display", "none");

                    // Fencing is switched off for this layout no matter what the session says, but
                    // the continuous mark-in/out rule still comes from the session.
                    hdnAllowEmpfence.Value = "N";
                    hdnNoConMarkInOut.Value = Session["NotAllowMarkInOutContinuous"].ToString();
                    hdnShowFenceFor.Value = "NONE";

                    DataTable dt = DBHandlerHRM.GetTable("Get_Atten_Markin_Details " + Convert.ToInt32(Session["ZKID"]) + "");

                    if (dt.Rows.Count > 0)
                    {
                        if (Convert.ToInt32(dt.Rows[0]["AttendanceId"].ToString()) > 0)
                        {
                            hdnMarkin.Value = dt.Rows[0]["MarkIn"].ToString();
                            hdnMarkout.Value = dt.Rows[0]["Markout"].ToString();
                        }
                        else
                        {
                            hdnMarkin.Value = "00:00";
                            hdnMarkout.Value = "00:00";
                        }


                        // Here the company lookup and the link wiring sit inside the rows check,
                        // so when the attendance procedure returns no rows, the mark-in and
                        // mark-out links get no onclick handler.
                        DataTable dtEmpType = DBHandlerHRM.GetTable("Select * from BCC_CompanyInfo");
                        if (dtEmpType.Rows.Count > 0)
                        {
                            Session["EMPLOYEE_TYPE"] = dtEmpType.Rows[0]["EMPLOYEE_TYPE"].ToString();
                        }
                        // For COMPUTER, the attendance-specific page AttenEmpLastPunches.aspx is
                        // used; otherwise the same HR page as in the LEAVE layout.
                        if (Session["EMPLOYEE_TYPE"].ToString().ToUpper() == "COMPUTER")
                        {
                            navMarkIn.Attributes.Add("onclick", "javascript:ShowPrevPage('AttenEmpLastPunches.aspx?mode=I')");
                            navMarkOut.Attributes.Add("onclick", "javascript:ShowPrevPage('AttenEmpLastPunches.aspx?mode=O')");
                        }
                        
                        else
                        {
                            navMarkIn.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForHR.aspx?mode=I')");
                            navMarkOut.Attributes.Add("onclick", "javascript:ShowPrevPage('EmpLastPunchesForHR.aspx?mode=O')");
                        }
                    }
                }
                else if (Session["HomeMenu"].ToString().ToUpper() == "EMPLOYEE PROFILE")
                {
                    // The profile header adds the company name from the session. This layout runs
                    // no database queries.
                    lblHeader.Text = "Employee Profile " + Environment.NewLine + "Emp Code : " + Session["LogedEmpCode"] + Environment.NewLine + Session["LogedEmpName"] + Environment.NewLine + Session["company_Name"];
                    // Every navigation item is hidden here, including the employee's own mark-in
                    // and mark-out links.
                    divTrainingList.Style.Add("display", "none");
                    divLnkApply.Style.Add("display", "none");
                    divLnkSubmitExp.Style.Add("display", "none");
                    divLnkRecent.Style.Add("display", "none");
                    divLnkApproved.Style.Add("display", "none");
                    divLnkRejected.Style.Add("display", "none");
                    divLnkLapsed.Style.Add("display", "none");
                    divLnkMarkIn.Style.Add("display", "none");
                    divLnkMarkOut.Style.Add("display", "none");
                    divClockList.Visible = false;
                    divLnkTourMaster.Style.Add("display", "none");
                    divLnkFenceReq.Style.Add("display", "none");
                    divLnkMarkInManager.Style.Add("display", "none");
                    divLnkMarkOutManager.Style.Add("display", "none");
                    divClockListManager.Visible = false;
                    divLnkMarkInHR.Style.Add("display", "none");
                    divLnkMarkOutHR.Style.Add("display", "none");
                    divClockListHR.Visible = false;

                    // The hidden fields get fixed values: no fencing, "Y" for the continuous
                    // mark-in/out setting, and no fence display.
                    hdnAllowEmpfence.Value = "N";
                    hdnNoConMarkInOut.Value = "Y";
                    hdnShowFenceFor.Value = "NONE";

                }
            }
            catch (Exception ex)
            {
                // Any failure above, such as a missing session or application key, is passed on to
                // the caller. Because it is rethrown with throw ex, the reported stack trace
                // begins at this line.
                throw ex;
            }
        }
    }

    #endregion
}

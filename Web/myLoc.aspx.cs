/*
 * Runs a mobile page where employees clock in or out with their location, and where a manager or
 * HR user can clock in or out on behalf of others and review the entries. Page_Load decodes the
 * query string and loads attendance settings into hidden fields, which later handlers and client
 * script read. It then shows either the list view (index 0) or the capture view (index 1).
 * btnAddNew_Click validates the posted input and calls CheckTimeDiff, then calls SaveData once per
 * employee. SaveData tests the coordinates against fence rectangles through isInsidePoint, writes
 * the captured image to a text file and stores the record. FillLocationList rebinds
 * SqlDataSource1, which feeds ListView1; the row events format each entry and compute the gap
 * between adjacent in and out rows.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data ;
using System.Linq;
using System.Text;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Configuration;
using Microsoft.VisualBasic;

using SpineCommon;

public partial class myLoc : System.Web.UI.Page
{
    /// <summary>
    /// Provider-bound helpers. Each method creates a new instance before use, so these fields carry
    /// nothing between methods except within one request.
    /// </summary>
    SpineAttendance.DailyAttendance objDailyAttendance = null;
    SpineWorkFlow.WorkFlowRules objWorkFlow = null;
    SpineAttendance.DailyAttenInfo objAtten = null;
    HRUserSetup.PayslipUserSetUp objUserSetup = null;
    SpineHREss.EmpUserLogin objuserLogin = null;
    /// <summary>
    /// Largest drift, in minutes, allowed between the posted client time and the timezone-converted
    /// server time in CheckTimeDiff. With 10, a 12-minute gap is rejected and a 9-minute gap
    /// passes.
    /// </summary>
    int MaxTimeAllowed = 10;
    private void Page_PreInit(object sender, EventArgs e)
    {
        // The theme has to be assigned in PreInit; ASP.NET throws if Page.Theme is set later in
        // the life cycle.
        Page.Theme = General.MobileTheme;
    }

    /// <summary>
    /// Runs on every request. The first-load block sets up labels, settings and lists. The block
    /// after it reloads the settings on postbacks too, so the hidden fields hold current setup
    /// values when the click handlers read them.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        Literal ctlLiteral = new Literal();
        // Labels keep their text in view state, so messages from the previous postback are cleared
        // before any new one is set.
        lblMsg.Text = string.Empty;
        lblErrMsg.Text = string.Empty;
        lblMsgErrClock.Text = string.Empty;

        try
        {
            // These defaults apply when a key is missing: the AppSettings indexer then returns
            // null, ToString throws, and the empty catch keeps the default.
            string strGeoAPI = "", strLocKeyOwner = "Google";
            try
            {
                strGeoAPI = ConfigurationManager.AppSettings["GeoAPI"].ToString();
            }
            catch (Exception ae) { }
            try
            {
                strLocKeyOwner = ConfigurationManager.AppSettings["LocationKeyVendor"].ToString();
            }
            catch (Exception ae) { }

            // The key and the vendor name are passed to client script through hidden fields, so
            // the browser-side map code can pick the matching library.
            hdnKey.Value = strGeoAPI;
            hdnKeyOwner.Value = strLocKeyOwner;


            // The script and link tags are collected into a Literal that is inserted at position 0
            // of the header, so they come before the other header content.
            StringBuilder sbObject = new StringBuilder();
            sbObject.Append(" <script src='navbar_files/jquery-1.8.3.min.js' type='text/javascript'></script> ");
            sbObject.Append(" <script src='navbar_files/SpineLapp.js' type='text/javascript'></script> ");

            // Map libraries are added only when IsView decodes to "1" (the capture view). The
            // vendor is compared in upper case, so any casing in the setting matches, and an
            // unknown vendor adds no map script.
            if (Convert.ToString(Request["IsView"] ?? "").Trim() != string.Empty)
            {
                hdnIsMapView.Value = General.DecodeData(Convert.ToString(Request["IsView"]));
                if (hdnIsMapView.Value == "1")
                {
                    if (strLocKeyOwner.ToUpper() == "GOOGLE")
                    {
                        sbObject.Append(" <script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=");
                        sbObject.Append(strGeoAPI);
                        sbObject.Append("&libraries=places'></script>");
                    }
                    else if (strLocKeyOwner.ToUpper() == "ARCGIS")
                    {
                        // For this vendor the GeoAPI setting is emitted as the whole script src,
                        // not appended to a fixed address as a key.
                        sbObject.Append(" <script type='text/javascript' src='");
                        sbObject.Append(strGeoAPI);
                        sbObject.Append("'></script>");
                    }
                    else if (strLocKeyOwner.ToUpper() == "LOCATIONIQ")
                    {
                        sbObject.Append(" <script src='https://tiles.locationiq.com/v3/libs/maplibre-gl/1.15.2/maplibre-gl.js'></script> ");
                        sbObject.Append(" <link href='https://tiles.locationiq.com/v3/libs/maplibre-gl/1.15.2/maplibre-gl.css' rel='stylesheet' /> ");
                        sbObject.Append(" <script src='https://tiles.locationiq.com/v3/js/liq-styles-ctrl-libre-gl.js?v=0.1.8'></script> ");
                        sbObject.Append(" <link href='https://tiles.locationiq.com/v3/css/liq-styles-ctrl-libre-gl.css?v=0.1.8' rel='stylesheet' /> ");
                    }
                }
            }

            ctlLiteral.Text = sbObject.ToString();
            Header.Controls.AddAt(0, ctlLiteral);

            if (!IsPostBack)
            {
                hdnIsCameraLoaded.Value = "0";
                dvEmp.Visible = false;
                // A decoded Req of "HOD" or "HR" means the user acts for other employees. Without
                // Req the user acts for themselves, and hdnSelectedEmp is preset to their own
                // code; with Req it stays empty until employees are posted.
                if (Convert.ToString(Request.QueryString["Req"] ?? "").Trim() != string.Empty)
                {
                    hdnReqFrom.Value = General.DecodeData(Convert.ToString(Request.QueryString["Req"] ?? ""));
                }
                else
                {
                    hdnSelectedEmp.Value = Convert.ToString(General.GetCurrentEmp());
                }

                divFence.Visible = false;
                // The decoded rp value selects the mode: "in" or "out" sets the labels. Any other
                // non-empty value leaves the labels unchanged but still continues. A missing rp
                // takes the "Invalid request" branch.
                if (Convert.ToString(Request["rp"] ?? "").Trim() != string.Empty)
                {
                    hdnCallFrom.Value = General.DecodeData(Convert.ToString(Request["rp"] ?? ""));
                    if (hdnCallFrom.Value == "in")
                    {
                        lblClockstats.Text = "Clock In";
                        if (hdnReqFrom.Value.Trim() == "")
                        {
                            lblMarkinOutHead.Text = "Clock In";
                        }
                        else if (hdnReqFrom.Value == "HOD")
                        {
                            lblMarkinOutHead.Text = "Clock In - Manager";
                        }
                        else if (hdnReqFrom.Value == "HR")
                        {
                            lblMarkinOutHead.Text = "Clock In - HR";
                        }
                        txtRemark.Attributes.Add("placeholder", "Remark for Clock In");
                    }
                    else if (hdnCallFrom.Value == "out")
                    {
                        lblClockstats.Text = "Clock Out";
                        if (hdnReqFrom.Value.Trim() == "")
                        {
                            lblMarkinOutHead.Text = "Clock Out";
                        }
                        else if (hdnReqFrom.Value == "HOD")
                        {
                            lblMarkinOutHead.Text = "Clock Out - Manager";
                        }
                        else if (hdnReqFrom.Value == "HR")
                        {
                            lblMarkinOutHead.Text = "Clock Out - HR";
                        }
                        txtRemark.Attributes.Add("placeholder", "Remark for Clock Out");
                    }
                    // Both back links point to the request home page with an encoded category
                    // parameter.
                    btnBack2.NavigateUrl = btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("attendance");
                    lblTopHeader.Text = "Location ";

                    if (lblMsg.Text.Trim() != string.Empty)
                    {
                        lblMsg.Attributes.Add("class", "DisMsg");
                    }

                    // GetAttenSett fills the setup object's properties. Each one is copied into a
                    // hidden field with a null-to-empty guard, so client script and later
                    // postbacks see "" rather than nothing.
                    objUserSetup = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
                    objUserSetup.GetAttenSett();
                    hdnMobileIOApproval.Value = Convert.ToString(objUserSetup.MobileIOApproval ?? "");

                    //Validate Approvers
                    if (hdnMobileIOApproval.Value == "Y")
                    {
                        if (hdnReqFrom.Value == "")
                        {
                            objWorkFlow = new SpineWorkFlow.WorkFlowRules(Convert.ToString(Session["Provider"]));
                            if (!objWorkFlow.ValidateWorkflow((int)SpineWorkFlow.WorkFlowRules.Modules.MIOReq, General.GetCurrentEmp()))
                            {
                                btnAddNew.Enabled = false;
                                lblGenErr.Text = "* Approvers are not defined for you, Contact your administrator.";
                                return;
                            }
                        }
                    }

                    hdnLocMandatory.Value = Convert.ToString(objUserSetup.LocMandatory ?? "");
                    hdnRemarkMandatory.Value = Convert.ToString(objUserSetup.RemarkMandatory ?? "");
                    // Capture view. Managers and HR get the employee dropdown, and the Covid
                    // fields and temperature note are set up.
                    if (hdnIsMapView.Value == "1")
                    {
                        if (hdnReqFrom.Value != "")
                        {
                            dvEmp.Visible = true;
                            getEmployeeList();
                        }

                        divCovid.Visible = false;
                        lblTempNoate.Text = "";
                        hdnShowCovidField.Value = Convert.ToString(objUserSetup.ShowCovid ?? "");
                        hdnMaximumTemp.Value = Convert.ToString(objUserSetup.CaptureMaxTemp ?? "");
                        // Conversion.Val reads the leading number, and Convert.ToInt32 rounds half
                        // to even. So "38.5" becomes 38 and shows the note, while an empty or
                        // non-numeric setting gives 0 and hides it.
                        if (Convert.ToInt32(Conversion.Val(hdnMaximumTemp.Value ?? "")) > 0)
                        {
                            lblTempNoate.Text = "* Max permissible temperature is (<b>" + hdnMaximumTemp.Value + "</b>)";
                        }
                        if (hdnShowCovidField.Value == "Y")
                        {
                            divCovid.Visible = true;
                            // This value is saved as ContainmentZone by SaveData whenever the
                            // Covid fields are shown.
                            hdnSetZoneVal.Value = "1";
                        }
                        MultiView1.ActiveViewIndex = 1;
                    }
                    else
                    {
                        // List view. The snackbar text uses the session values that
                        // btnAddNew_Click stores before redirecting when a captured temperature
                        // exceeded the maximum.
                        if (hdnReqFrom.Value.Trim() == "")
                        {
                            Label4.Text = "List";
                            lblSnackBar.Text = "Body temperature is more than permissible body temperature.";
                        }
                        else if (hdnReqFrom.Value == "HOD")
                        {
                            lblSnackBar.Text = "Body temperature for " + Convert.ToString(Session["locEmp"]) + " is more than permissible body temperature.";
                            Label4.Text = "List - Manager";
                        }
                        else if (hdnReqFrom.Value == "HR")
                        {
                            lblSnackBar.Text = "Body temperature for " + Convert.ToString(Session["locEmp"]) + " is more than permissible body temperature.";
                            Label4.Text = "List - HR";
                        }
                        lblSnackBar.Text += "<br/>Captured body temperature : <b>" + Convert.ToString(Session["BodyTemp"]) + "</b> for date : <b>" + GlobalFunctions.FormatDate(System.DateTime.Today, 6) + "</b> <br /> ";

                        // The snackbar shows only once: the flag is cleared right after the
                        // startup script is registered, so a reload does not show it again.
                        if (Convert.ToString(Session["ShowSnackBar"]) == "1")
                        {
                            ScriptManager.RegisterStartupScript(Page, Page.GetType(), "Text", "showSnackBar();", true);

                            Session["ShowSnackBar"] = "";
                        }

                        MultiView1.ActiveViewIndex = 0;
                    }
                }
                else
                {
                    lblErrMsg.Text = "Invalid request.";
                    lblMsgErrClock.Text = "Invalid request.";
                    btnAddNew.Visible = false; btnBack.Visible = false;
                }

                // Fence and map settings are read here for both the valid and invalid rp branches.
                hdnAllowEmpfence.Value = Convert.ToString(objUserSetup.AllowEmpFenceNew ?? "");
                hdnShowFenceFor.Value = Convert.ToString(objUserSetup.ShowFenceFor ?? "");

                hdnNoConMarkInOut.Value = Convert.ToString(objUserSetup.NoConMarkInOut ?? "");

                hdnIsMapVisible.Value = Convert.ToString(objUserSetup.ShowMapMarkInOut ?? "");
                // When the map is hidden, the top header, marker and header labels are shown in
                // its place.
                if (hdnIsMapVisible.Value == "Y")
                {
                    divMap.Visible = true;
                }
                else
                {
                    divMap.Visible = false;
                    lblTopHeader.Visible = true;
                    locMarker.Visible = true;
                    lblHeader.Visible = true;
                }

                if (hdnAllowEmpfence.Value == "Y")
                {
                    // Self-service users get their fence list now. For HOD/HR the list is filled
                    // by ddlEmplist_SelectedIndexChanged once an employee is chosen.
                    if (hdnReqFrom.Value == "")
                    {
                        FillDropDown();
                    }
                    divFence.Visible = true;
                }

                // Passing true also fills drpEmpList with the distinct employees found in the
                // location records.
                FillLocationList(true);

                hdnMacTimeEnabled.Value = Convert.ToString(objUserSetup.MarkInOutClientMacTime ?? "");
                lblDateTime.Visible = false;
                lblMacDateTime.Visible = false;
                ddlTimeZones.Visible = false;
                // In client-machine-time mode the client time label and the timezone selector are
                // used. Otherwise only the server time label is shown.
                if (hdnMacTimeEnabled.Value == "Y")
                {
                    lblMacDateTime.Visible = true;
                    DisplaySystemTimeZone();
                }
                else
                {
                    lblDateTime.Visible = true;
                }
                

            }

            // The warning style is kept only while there is an error text to show.
            if (lblErrMsg.Text.Trim() == string.Empty)
            {
                lblErrMsg.Attributes.Remove("class");
            }
            else
            {
                lblErrMsg.Attributes.Add("class", "warning");
            }


            // Repeats the settings read on every request, postbacks included. Assigning the hidden
            // fields overwrites whatever value was posted back for them.
            objUserSetup = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
            objUserSetup.GetAttenSett();
            hdnSaveEmpImgMobile.Value = Convert.ToString(objUserSetup.SaveEmpImgMobile ?? "");
            if (hdnSaveEmpImgMobile.Value != "Y")
            {
                imgEmp.Attributes["style"] = "display:none;";
            }
            // hdnSaveEmpHDImg is set to "Y" on every request, whatever the setup holds.
            hdnSaveEmpHDImg.Value = "Y";
            hdnCaptureClientIp.Value = Convert.ToString(objUserSetup.CaptureIP ?? "");
            hdnAllowEmpfence.Value = Convert.ToString(objUserSetup.AllowEmpFenceNew ?? "");
            hdnShowFenceFor.Value = Convert.ToString(objUserSetup.ShowFenceFor ?? "");
            hdnMobileIOApproval.Value = Convert.ToString(objUserSetup.MobileIOApproval ?? "");
            hdnLocMandatory.Value = Convert.ToString(objUserSetup.LocMandatory ?? "");
            hdnRemarkMandatory.Value = Convert.ToString(objUserSetup.RemarkMandatory ?? "");
            hdnMacTimeEnabled.Value = Convert.ToString(objUserSetup.MarkInOutClientMacTime ?? "");
            // Covid settings are refreshed only in the capture view, where SaveData and
            // btnAddNew_Click read them.
            if (hdnIsMapView.Value == "1")
            {
                hdnShowCovidField.Value = Convert.ToString(objUserSetup.ShowCovid ?? "");
                hdnMaximumTemp.Value = Convert.ToString(objUserSetup.CaptureMaxTemp ?? "");
            }


            // The employee filter block is shown only to HR and HOD users.
            DivEmplist.Visible = false;
            if (hdnReqFrom.Value == "HR" || hdnReqFrom.Value == "HOD")
            {
                DivEmplist.Visible = true;
            }
        }
        catch(Exception ex)
        {
            string strErr = ex.Message;
        }
    }

    /// <summary>
    /// Builds a filter fragment, starting with " AND ", and passes it to fillLocationStatusList,
    /// which binds SqlDataSource1. In list view it rebinds ListView1. In capture view, when repeat
    /// clock-ins are blocked, it checks the latest flag instead. Exceptions are swallowed, leaving
    /// the earlier binding in place.
    /// </summary>
    private void FillLocationList(bool IsFormload = false)
    {
        StringBuilder sb = new StringBuilder();
        try
        {
            objDailyAttendance = new SpineAttendance.DailyAttendance(Convert.ToString(Session["Provider"]));
            // HOD/HR requests filter by the User source value of ReqFrom, while self-service
            // filters by the current employee's code.
            if (hdnReqFrom.Value != "")
            {
                int ISource = Convert.ToInt32(SpineAttendance.DailyAttendance.Source.User);
                sb.Append(" AND Attendence.ReqFrom=" + ISource);
            }
            else
            {
                sb.Append(" AND LocationStatusList.emp_code=" + General.GetCurrentEmp());
            }
            // Index 0 of the in/out filter means all entries. Index 1 keeps InOutFlag 1 (in) and
            // index 2 keeps InOutFlag 2 (out).
            if (ddlClockIn.SelectedIndex != 0)
            {
                if (ddlClockIn.SelectedIndex == 1)
                {
                    sb.Append(" AND LocationStatusList.InOutFlag = 1");
                }
                else if (ddlClockIn.SelectedIndex == 2)
                {
                    sb.Append(" AND LocationStatusList.InOutFlag = 2");
                }
            }


            string fromdate = txtFromDate.Text;
            string todate = txtToDate.Text;
            // On first load both date boxes are set to today in dd-MMM-yy form, and that single
            // day is the range used.
            if (!IsPostBack)
            {
                
                string postbackdate = System.DateTime.Today.ToString("dd-MMM-yy");
                fromdate = todate = postbackdate;
                txtFromDate.Text = txtToDate.Text = System.DateTime.Today.ToString("dd-MMM-yy");
            }

            string strEmpCode = drpEmpList.SelectedValue;
            // An empty value means no employee filter (the blank item inserted at index 0). Any
            // other value is converted to an int before it goes into the filter.
            if (drpEmpList.SelectedValue != "")
            {
                sb.Append(" AND empinfo.emp_code = " + Convert.ToInt32(strEmpCode));
            }
            if (hdnReqFrom.Value == "HR")
            {
                // For HR, the two session filter fragments are appended only when both are
                // present.
                if (Session["AllowALL"] != null && Session["RestrictALL"] != null)
                {
                    sb.Append(" AND ");
                    sb.Append(Convert.ToString(Session["AllowALL"]));
                    sb.Append(" AND ");
                    sb.Append(Convert.ToString(Session["RestrictALL"]));
                }
            }
          
            // On form load, records are first selected without a date range. ToTable(true, …)
            // keeps distinct employee rows, and the computed column shows them as "name - code" in
            // drpEmpList.
            if (IsFormload)
            {
                if (hdnReqFrom.Value == "HR")
                {
                    objDailyAttendance.fillLocationStatusList(ref SqlDataSource1, sb.ToString(), "", "", false, 0);
                }
                else
                {
                    objDailyAttendance.fillLocationStatusList(ref SqlDataSource1,sb.ToString(),"","",true, General.GetCurrentEmp());
                }

                DataView dvview= (DataView)SqlDataSource1.Select(DataSourceSelectArguments.Empty);
                DataTable dtTable = dvview.ToTable(true, new string[] { "emp_code", "emp_t_code", "emp_name"});
                dtTable.Columns.Add("Emp_EmpTcode", typeof(string), "emp_name+' - ' + emp_t_code");

                drpEmpList.DataSource = dtTable;
                drpEmpList.DataTextField = "Emp_EmpTcode";
                drpEmpList.DataValueField = "emp_code";
                drpEmpList.DataBind();
                drpEmpList.Items.Insert(0, "");
                
            }

            // HR and self-service pass false and 0. HOD passes true and the current employee's
            // code.
            if (hdnReqFrom.Value == "HR" || hdnReqFrom.Value == "")
            {
                objDailyAttendance.fillLocationStatusList(ref SqlDataSource1, sb.ToString(), fromdate, todate, false, 0);
            }
            else
            {
                objDailyAttendance.fillLocationStatusList(ref SqlDataSource1, sb.ToString(), fromdate, todate, true, General.GetCurrentEmp());
            }

            if (hdnIsMapView.Value == "1")
            {
                // When repeat marking is blocked for self-service, the flag of the first returned
                // row decides the outcome. A flag of 1 blocks another "in" and a flag of 2 blocks
                // another "out". With no rows, Rows[0] throws and the catch below leaves the
                // button as it was.
                if (hdnNoConMarkInOut.Value == "Y" && hdnReqFrom.Value=="")
                {
                    DataTable dtResult = SqlDSToDt(SqlDataSource1);
                    int iClockinout = Convert.ToInt32(Conversion.Val(dtResult.Rows[0]["InOutFlag"]));
                    if (iClockinout == 1 && hdnCallFrom.Value == "in")
                    {
                        btnAddNew.Visible = false;
                        lblMsgErrClock.Text = "Already clocked in. Please clock out first to clock in again";
                    }
                    else if (iClockinout == 2 && hdnCallFrom.Value == "out")
                    {
                        btnAddNew.Visible = false;
                        lblMsgErrClock.Text = "Already clocked out. Please clock in first to clock out again";
                    }
                }
            }
            else
            {
                // DataBind raises ItemDataBound for each row and then DataBound, which formats the
                // rows and computes the time gaps.
                ListView1.DataBind();
            }
         
        }
        catch (Exception ex)
        {
        }
    }

    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // Rebinding here keeps the current filters and dates when the pager changes page.
        FillLocationList();
    }

    /// <summary>
    /// Formats one list row. The first label is cut to its first two characters in upper case, for
    /// example "office" becomes "OF". Date and time are formatted, the in/out flag becomes "In" or
    /// "Out", and the applied-by code becomes "By Manager" or "By HR". Exceptions are swallowed,
    /// leaving the rest of that row unformatted.
    /// </summary>
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        try
        {
            Label label = null; Label label1 = null;
            Label label2 = null;
            Label label3=null;
            Label label4 = null;
            Label label5 = null;
            Label label6 = null;
            HiddenField hd = null;
            label = (Label)e.Item.FindControl("lbllocationInfo");
            label = (Label)e.Item.FindControl("lbllocationInfo");
            if (label != null )
            {
                if (label.Text.Trim().Length >= 2)
                {
                    label.Text = label.Text.Trim().Substring(0, 2).ToUpper();
                }
                else if (label.Text.Trim().Length >= 1)
                {
                    label.Text = label.Text.Trim().Substring(0, 1).ToUpper();
                }
            }

            label6 = (Label)e.Item.FindControl("lbllocationInfo1");
            if (label6 != null)
            {
                if (label6.Text.Trim() != string.Empty)
                {
                    // When location is not mandatory, the "undefined" placeholder is blanked. The
                    // marker icon is still prefixed, because emptiness was checked before the
                    // blanking.
                    if (hdnLocMandatory.Value != "Y" && label6.Text.ToLower().Trim() == "undefined")
                    { label6.Text = string.Empty; }

                    label6.Text = "<b><i class='custIconCommon fas fa-map-marker-alt'></i></b>" + label6.Text;
                }
            }
            
            label1 = (Label)e.Item.FindControl("lblEntryDt");
            label2 = (Label)e.Item.FindControl("lblEntryTime");
            hd = (HiddenField)e.Item.FindControl("hdnInOutFlag");
            label3 = (Label)e.Item.FindControl("lblInOut");
            label4 = (Label)e.Item.FindControl("lblRemark");
            label5 = (Label)e.Item.FindControl("lblAppliedBy");
            // The employee detail block is shown only for HOD/HR requests.
            HtmlControl d = (HtmlControl)e.Item.FindControl("pEmpdtl");
            d.Visible = false;
            if(hdnReqFrom.Value!="")
            {
                d.Visible = true;
            }
            if (label1 != null && label2 != null && hd != null)
            {
                if (label1.Text.Trim() != string.Empty)
                {
                    // Formats 6 and 106 are GlobalFunctions codes for date and time output. Only
                    // non-empty text is formatted.
                    label1.Text = GlobalFunctions.FormatTime(label1.Text, 6);
                }
                if (label2.Text.Trim() != string.Empty)
                {
                    label2.Text = GlobalFunctions.FormatTime(label2.Text, 106);
                }

                if (Convert.ToString(hd.Value ?? "") == "1")
                {
                    label3.CssClass = "ClockIn";
                    label3.Text = "In";
                    label2.Text = label2.Text + ",";
                }
                else if (Convert.ToString(hd.Value ?? "") == "2")
                {
                    label3.CssClass = "ClockOut";
                    label3.Text = "Out";
                    label2.Text = label2.Text + ",";
                }

                // The formatted date is parsed back for comparison. Today's and yesterday's
                // entries read " Today" and " Yesterday", and older ones keep the formatted date.
                if (Convert.ToDateTime(label1.Text) == System.DateTime.Today)
                {
                    label1.Text = " Today";
                }
                else if (Convert.ToDateTime(label1.Text) == System.DateTime.Today.AddDays(-1))
                {
                    label1.Text = " Yesterday";
                }
                if (label4.Text != "")
                {
                    label4.Text = "<i class='custIconCommon far fa-comment-alt'></i>" + label4.Text;
                }
                if (label5.Text != "")
                {
                    // These codes match the AppliedBy values that SaveData writes: 1 for HOD and 2
                    // for HR.
                    if(label5.Text=="1")
                    {
                        label5.CssClass = "ClockbyManager";
                        label5.Text= "By Manager";
                        
                    }
                    if (label5.Text == "2")
                    {
                        label5.CssClass = "ClockbyHR";
                        label5.Text = "By HR";
                        
                    }
                }
            }
            
        }
        catch (Exception ex)
        { }
    }

    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        try
        {
            // An empty list shows the not-found message. Otherwise the pager is shown only when
            // the total row count from SqlDataSource1_Selected exceeds 6, so 6 rows hide it and 7
            // show it.
            if (ListView1.Items.Count == 0)
            {
                lblMsg.Text = "Details not found.";
            }
            else
            {
                HtmlControl d = null;
                d = (HtmlControl)ListView1.FindControl("divPager");
                if (d != null)
                {
                    if (Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 6)
                    {
                        d.Visible = false;
                    }
                    else
                    {
                        d.Visible = true;
                    }
                }
                BindInOutDiff();
            }
        }
        catch (Exception ex) { }
    }

    /// <summary>
    /// Compares each row with the row before it on the current page. When their flags differ, they
    /// belong to the same employee code, and the current row is an In, the difference between the
    /// earlier row's time and this row's time goes into the earlier row's lblDiffTime. For example,
    /// an in at 09:05 and an out at 17:45 give "8 Hour(s), 40 Min(s) ".
    /// </summary>
    private void BindInOutDiff()
    {
        Label lblTotDiff = null;
        HiddenField hd1 = null;
        HiddenField hd2 = null;
        Label label = null;
        HiddenField h1 = null;
        HiddenField h2 = null;
        HiddenField h3 = null;
        HiddenField h4 = null;
        DateTime d1, d2; d2 = new DateTime();
        TimeSpan ts;
        ts = new TimeSpan();
        StringBuilder sbDiffTime = null;
        List<string> lst = null;
        for (int i = 0; i < ListView1.Items.Count; i++)
        {
            if (i > 0)
            {
                h1 = (HiddenField)ListView1.Items[i].FindControl("hdnInOutFlag");
                h2 = (HiddenField)ListView1.Items[i - 1].FindControl("hdnInOutFlag");
                h3 = (HiddenField)ListView1.Items[i].FindControl("hdnlblTime");
                h4 = (HiddenField)ListView1.Items[i - 1].FindControl("hdnlblTime");
                lblTotDiff = (Label)ListView1.Items[i - 1].FindControl("lblDiffTime");
                if (h1 != null && h2 != null && h3 != null && h4 != null && lblTotDiff != null)
                {
                    if (h1.Value != h2.Value && ((Label)ListView1.Items[i].FindControl("lblEmpTCode")).Text == ((Label)ListView1.Items[i - 1].FindControl("lblEmpTCode")).Text)
                    {
                        if (h1.Value == "1")//In
                        {
                            // Formatting to minutes and parsing again drops the seconds, so the
                            // difference counts whole minutes. Components that are zero are left
                            // out of the text.
                            d1 = (Convert.ToDateTime(Convert.ToDateTime(h3.Value).ToString("MM/dd/yyyy HH:mm")));
                            d2 = (Convert.ToDateTime(Convert.ToDateTime(h4.Value).ToString("MM/dd/yyyy HH:mm")));
                            ts = d2 - d1;
                            lst = new List<string>();
                            if (ts.Days > 0)
                                lst.Add(ts.Days + " Day(s)");
                            if (ts.Hours > 0)
                                lst.Add(ts.Hours + " Hour(s)");
                            if (ts.Minutes > 0)
                                lst.Add(ts.Minutes + " Min(s) ");
                            lblTotDiff.Text = string.Join(", ", lst);
                        }
                    }
                }
            }
        }
    }

    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // AffectedRows from the select holds the returned row count, which ListView1_DataBound
        // uses for the pager decision.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }

    /// <summary>
    /// Validates the posted form in a fixed order, with each failure setting lblMsgErrClock and
    /// returning before anything is saved. It then saves one record per selected employee and
    /// redirects to the list view. The checks cover the employee selection, captured image, fence,
    /// remark, time drift, temperature and location.
    /// </summary>
    protected void btnAddNew_Click(object sender, EventArgs e)
    {
        try
        {
            if (hdnReqFrom.Value != "")
            {
                if(hdnSelectedEmp.Value.Trim()=="")
                {
                    lblMsgErrClock.Text = "Please Select Employee."; return;
                }
            }

            if (hdnSaveEmpImgMobile.Value == "Y")
            {
                if (hdnImage.Value.Trim() == string.Empty)
                {
                    lblMsgErrClock.Text = "Can not save record as Camera is not loaded properly, please retry or refresh the page.";
                    return;
                }
            }

            if (hdnAllowEmpfence.Value == "Y")
            {
                if (ddlFence.SelectedValue == "")
                {
                    lblMsgErrClock.Text = "Please Select fence.";
                    return;
                }
            }

            if (hdnRemarkMandatory.Value == "Y" && txtRemark.Text.Trim() == "")
            {
                lblMsgErrClock.Text = "Please Enter Remark."; return;
            }
            // Remarks are capped at 100 characters: 100 passes and 101 is rejected.
            if (txtRemark.Text.Length > 100)
            {
                lblMsgErrClock.Text = "Please enter Remark less than 100 characters.";
                return;
            }

            // In client-time mode this also refreshes hdnServerTime, which SaveData stores as the
            // entry time.
            if(CheckTimeDiff()==false)
            {
                return;
            }

            txtlocationInfo.Text = string.Empty;
            txtLangCoords.Text = string.Empty;
            txtLatiCoords.Text = string.Empty;

            // The location text and coordinates come from posted hidden fields. They are copied
            // into the text boxes because SaveData and isInsidePoint read the text boxes.
            txtlocationInfo.Text = Convert.ToString(hdnCity.Value ?? "").Trim();
            txtLangCoords.Text = Convert.ToString(hdnLog.Value ?? "").Trim();
            txtLatiCoords.Text = Convert.ToString(hdnLat.Value ?? "").Trim();

            // Location text longer than 280 characters is cut to its first 280.
            if (txtlocationInfo.Text.Length > 280)
            {
                txtlocationInfo.Text = txtlocationInfo.Text.Substring(0, 280);
            }

            if (hdnShowCovidField.Value == "Y")
            {
                string strErr = "";
                if (General.ValidateBodyTemp(txtBodyTemp.Text, Convert.ToDecimal(Conversion.Val(hdnMaximumTemp.Value)), ref strErr) == false)
                {
                    lblMsgErrClock.Text = strErr;
                    return;
                }
            }



            // Saving proceeds when location is not mandatory, or when it is mandatory and the text
            // is neither empty nor the "undefined" placeholder.
            if ((hdnLocMandatory.Value == "Y" && txtlocationInfo.Text.Trim() != string.Empty && txtlocationInfo.Text.Trim().ToLower() != "undefined") || hdnLocMandatory.Value != "Y")
            {
                bool bsave = true;

                // HOD/HR posts a comma-separated code list, and empty entries are dropped, so
                // "12,,15" gives 12 and 15. Self-service uses only the current employee.
                var arrEmp = hdnReqFrom.Value != ""
                    ? hdnSelectedEmp.Value.Split(new string[] { "," }, StringSplitOptions.RemoveEmptyEntries)
                    : new string[] { Convert.ToString(General.GetCurrentEmp()) };
                SpineHREss.EmpInfo objEmp = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));
                objWorkFlow = new SpineWorkFlow.WorkFlowRules(Convert.ToString(Session["Provider"]));

                if (arrEmp.Count() > 0)
                {
                    int empcode = 0; ;

                    for (int i = 0; i < arrEmp.Count(); i++)
                    {
                        empcode = Convert.ToInt32(arrEmp[i]);

                        // Each code must exist in ddlEmplist, which getEmployeeList fills with the
                        // employees this user may act for.
                        if (hdnReqFrom.Value != "" && ddlEmplist.Items.FindByValue(Convert.ToString(empcode)) == null)
                        {
                            lblMsgErrClock.Text = "Please Select Employee.";
                            bsave = false;
                            break;
                        }

                        if (hdnReqFrom.Value != "" && hdnMobileIOApproval.Value == "Y")
                        {
                            objEmp.CallFill_EmpInfo(empcode);
                            if (!objWorkFlow.ValidateWorkflow((int)SpineWorkFlow.WorkFlowRules.Modules.MIOReq, empcode))
                            {
                                btnAddNew.Enabled = false;
                                lblMsgErrClock.Text = "* Can not save data as Approvers are not defined for " + objEmp.EmpName + " - " + objEmp.EmpTCode + ", Contact your administrator.";

                                bsave = false;
                                break;
                            }
                        }
                        // The first failing employee stops the loop. Records already saved for
                        // earlier employees in the list are not undone here.
                        if (!SaveData(empcode))
                        {
                            if (lblMsgErrClock.Text == string.Empty) { lblMsgErrClock.Text = "Data not saved."; }

                            bsave = false;
                            break;
                        }
                    }

                    if (bsave == true)
                    {
                        // When a maximum temperature is set and exceeded, session values are left
                        // for the list view's snackbar after the redirect.
                        if (Convert.ToInt32(Conversion.Val(hdnMaximumTemp.Value ?? "")) > 0 && Conversion.Val(txtBodyTemp.Text ?? "") > Conversion.Val(hdnMaximumTemp.Value ?? ""))
                        {
                            Session["ShowSnackBar"] = "1";
                            Session["BodyTemp"] = txtBodyTemp.Text;
                            if (ddlEmplist.SelectedIndex > 0)
                            {
                                Session["locEmp"] = ddlEmplist.SelectedItem.Text;
                            }
                            Session["BodyTemp"] = txtBodyTemp.Text;
                        }

                        // Redirects to the list view (IsView "0") with rp "out", so the rp check
                        // in Page_Load passes. Req is carried along for HOD/HR.
                        if (hdnReqFrom.Value != "")
                        {
                            Response.Redirect("myloc.aspx?rp=" + General.EncodeData("out") + "&IsView=" + General.EncodeData("0") + "&Req=" + General.EncodeData(hdnReqFrom.Value));
                        }
                        else
                        {
                            Response.Redirect("myloc.aspx?rp=" + General.EncodeData("out") + "&IsView=" + General.EncodeData("0"));
                        }
                        hdnIsMapView.Value = "0";
                        txtFromDate.Text = txtToDate.Text = System.DateTime.Today.ToString("dd-MMM-yy");

                        FillLocationList();
                    }
                }
            }
            else
            {
                lblMsgErrClock.Text = "Can not save data as location details are not available.";
            }
            if (lblErrMsg.Text.Trim() != string.Empty)
            {
                lblErrMsg.Attributes.Add("class", "warning");
            }
        }
        catch (Exception ex) { lblMsgErrClock.Text = "Data not saved."; }
    }

    /// <summary>
    /// Returns the NShiftId of the first shift row for the employee on the given date, or 0 when
    /// there is none. The passed objAtten is replaced by a new instance, and dt is parsed with
    /// Convert.ToDateTime.
    /// </summary>
    private int getShiftDetails(SpineAttendance.DailyAttenInfo objAtten, int Empcode, string dt)
    {
        int Ishift = 0;
        objAtten = new SpineAttendance.DailyAttenInfo(Convert.ToString(Session["Provider"]));
        DataSet ds = objAtten.GetShiftDetails(Empcode,Convert.ToDateTime(dt));
        if (ds.Tables[0].Rows.Count > 0)
        {
            Ishift = Convert.ToInt32(ds.Tables[0].Rows[0]["NShiftId"]);
        }
        return Ishift;
    }
    /// <summary>
    /// Tests whether a point lies inside the rectangle formed by the four corner values. pY must be
    /// at least SWY and NWY and at most SEY and NEY. pX must be at least SWX and SEX and at most
    /// NWX and NEX. Each value is scaled by 100000 and rounded to an int, so 72.876543 compares as
    /// 7287654. SaveData passes latitude as pX and longitude as pY. Values outside the int range
    /// after scaling throw OverflowException, and the method returns false.
    /// </summary>
    public static bool isInsidePoint(double SWY, double SEY, double NWY, double NEY, double SWX, double NWX, double SEX, double NEX, double pX, double pY)
    {
        try
        {
            Boolean istrueY = false, istrueX = false;

            if ((Convert.ToInt32(pY * 100000) >= Convert.ToInt32(SWY * 100000) &&
                Convert.ToInt32(pY * 100000) <= Convert.ToInt32(SEY * 100000) &&
               Convert.ToInt32(pY * 100000) >= Convert.ToInt32(NWY * 100000) &&
                Convert.ToInt32(pY * 100000) <= Convert.ToInt32(NEY * 100000)) &&
              (Convert.ToInt32(pX * 100000) >= Convert.ToInt32(SWX * 100000) &&
               Convert.ToInt32(pX * 100000) <= Convert.ToInt32(NWX * 100000) &&
                Convert.ToInt32(pX * 100000) >= Convert.ToInt32(SEX * 100000) &&
               Convert.ToInt32(pX * 100000) <= Convert.ToInt32(NEX * 100000)))
            {
                istrueY = true;
            }

            return istrueY;
        }
        catch (Exception ex)
        {
            return false;
        }
    }

    /// <summary>
    /// Saves a location record for the current employee using only location and coordinate fields,
    /// with no in/out flag, fence check or image. On success it rebinds the list and switches to
    /// the list view.
    /// </summary>
    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            if (txtlocationInfo.Text.Trim() != string.Empty)
            {
                objDailyAttendance = new SpineAttendance.DailyAttendance(Convert.ToString(Session["Provider"]));
                objDailyAttendance.Location_TransId = 0;
                objDailyAttendance.Location_emp_code = General.GetCurrentEmp();
                if (hdnAllowEmpfence.Value == "Y")
                {
                    objDailyAttendance.Location_locationInfo = "[" + ddlFence.SelectedItem.Text + "]-" + txtlocationInfo.Text.Trim();
                }
                else
                {
                    objDailyAttendance.Location_locationInfo = txtlocationInfo.Text.Trim();
                }
                objDailyAttendance.Location_LangCoords = Convert.ToDouble(Conversion.Val(txtLangCoords.Text ?? ""));
                objDailyAttendance.Location_LatiCoords = Convert.ToDouble(Conversion.Val(txtLatiCoords.Text ?? ""));

                if (objDailyAttendance.saveLocationStatusList())
                {
                    FillLocationList();
                    lblHeader.Text = "List View";
                    btnAddNew.Visible = true;
                    MultiView1.ActiveViewIndex = 0;
                }
                else
                {
                    lblMsgErrClock.Text = "Data not saved";
                }
            }
            else
            {
                lblMsgErrClock.Text = "Can not save data as location details are not available.";
            }
            if (lblErrMsg.Text.Trim() != string.Empty)
            {
                lblErrMsg.Attributes.Add("class", "warning");
            }
        }
        catch (Exception ex) { }
    }

    protected void btnCancel_Click(object sender, EventArgs e)
    {
        lblHeader.Text = "List View";
        btnAddNew.Visible = true;
        MultiView1.ActiveViewIndex = 0;
    }



    /// <summary>
    /// Fills the fence dropdown from the ShowFenceFor setting. "Shift" loads fences of the selected
    /// employee's current shift and stops with a message when no shift is assigned. "Emp" loads
    /// fences by employee code. Any other value passes 0 for both. An exception shows its message
    /// and disables the save button.
    /// </summary>
    private void FillDropDown()
    {
        try
        {
            btnAddNew.Enabled = true;

            objAtten = new SpineAttendance.DailyAttenInfo(Convert.ToString(Session["Provider"]));
            int Shift_id = 0;
            int Emp_Code = 0;
            int intEmpCode = 0;
            if(hdnShowFenceFor.Value== "Shift")
            {
                // Conversion.Val reads only the leading number, so a posted list "12,15" yields
                // 12.
                intEmpCode = Convert.ToInt32(Conversion.Val(hdnSelectedEmp.Value ?? ""));
                Shift_id = getShiftDetails(objAtten, intEmpCode, Convert.ToString(System.DateTime.Now.Date));
                if (Shift_id == 0)
                {
                    lblMsgErrClock.Text = "Shift is not assign for you, Contact your system administrator.";
                    return;
                }
            }
            else if(hdnShowFenceFor.Value == "Emp")
            {
                Emp_Code= Convert.ToInt32(Conversion.Val(hdnSelectedEmp.Value ?? ""));
            }
            

            DataSet ds = objAtten.GetFenceDetailsForMobile(Shift_id, Emp_Code);
            if (ds.Tables[0].Rows.Count > 0)
            {
                ddlFence.DataSource = ds;
                ddlFence.DataTextField = "FenceName";
                ddlFence.DataValueField = "FenceID";
                ddlFence.DataBind();
                ddlFence.Items.Insert(0, new ListItem("", ""));

                // A blank first item forces a choice, except when there is exactly one fence,
                // which is then preselected.
                if (ds.Tables[0].Rows.Count == 1)
                {
                    ddlFence.SelectedIndex = 1;
                }
            }
            
        }
        catch (Exception ex)
        {
            lblMsgErrClock.Text = ex.Message;
            btnAddNew.Enabled = false;
        }
    }


    protected void ddlClockIn_SelectedIndexChanged(object sender, EventArgs e)
    {
        FillLocationList();
    }

    protected void btnRefresh_Click(object sender, EventArgs e)
    {
        // Keeps the filter panel open after the refresh postback.
        divFilter.Style.Add("display", "block");
        FillLocationList();
    }


    private DataTable SqlDSToDt(SqlDataSource sqlds)
    {
        DataSourceSelectArguments args = new DataSourceSelectArguments();
        // Select returns a DataView because SqlDataSource defaults to DataSet mode. The view is
        // copied into a new DataTable.
        DataView dv = (DataView)sqlds.Select(args);
        DataTable dt = dv.ToTable();
        return dt;
    }

    /// <summary>
    /// Page method callable from client script. It returns the server's local time as, for example,
    /// "3:07:09 PM".
    /// </summary>
    [System.Web.Services.WebMethod]
    public static string GetTime()
    {
        string timeNow = System.DateTime.Now.ToString("h:mm:ss tt");
        return timeNow;
    }

    /// <summary>
    /// Fills ddlTimeZones and restores the employee's last chosen zone. When that zone is found,
    /// the selection handler runs directly to set hdnServerTime, and the selector is hidden again.
    /// </summary>
    private void DisplaySystemTimeZone()
    {
        try
        {
            ddlTimeZones.Visible = true;
            objAtten = new SpineAttendance.DailyAttenInfo(Convert.ToString(Session["Provider"]));
            objuserLogin = new SpineHREss.EmpUserLogin(Convert.ToString(Session["Provider"]));
            DataSet ds = objAtten.GetTimeZoneFormatDetails();
            if (ds.Tables[0].Rows.Count > 0)
            {
                ddlTimeZones.DataSource = ds;
                // The computed value joins Id and display text with "$", so Id 5 with display "X"
                // gives "5$X". SetServerTimeBasedonTimezone splits it again. The column is added
                // before DataBind, which is when binding reads the data.
                ds.Tables[0].Columns.Add("Id_TimeZone", typeof(string), "Id + '$' + TimeZoneDisplay");
                ddlTimeZones.DataTextField = "TimeZoneUserDisplay";
                ddlTimeZones.DataValueField = "Id_TimeZone";
                ddlTimeZones.DataBind();
                ddlTimeZones.Items.Insert(0, new ListItem("Select", ""));

            }

            objuserLogin.emp_code = Convert.ToInt32(General.GetCurrentEmp());
            objuserLogin.GetEmployeeLastSelectedTimezoneid();
            if (Convert.ToInt32(Conversion.Val(objuserLogin.TimeZoneId + "")) != 0)
            {
                // Matching on the prefix with "$" appended keeps Id 1 from matching an item whose
                // value starts "12$".
                ListItem tzItem = ddlTimeZones.Items.Cast<ListItem>().FirstOrDefault(x => x.Value.StartsWith(Convert.ToString(objuserLogin.TimeZoneId) + "$"));
                if (tzItem != null)
                {
                    ddlTimeZones.SelectedValue = tzItem.Value;
                    ddlTimeZones_SelectedIndexChanged(null, null);
                    ddlTimeZones.Visible = false;
                }
            }
        }
        catch (Exception ex)
        {
            string strErr = ex.Message;
        }
    }

    protected void ddlTimeZones_SelectedIndexChanged(object sender, EventArgs e)
    {
        // Re-enables saving, which an earlier invalid zone may have disabled, and recomputes the
        // server time for the new choice.
        btnAddNew.Enabled = true;
        SetServerTimeBasedonTimezone();
    }

    /// <summary>
    /// Splits the selected value at "$". Part 0, the Id, goes to hdnTimeZoneId, and part 1 is
    /// matched against the DisplayName of the system time zones. The current time from
    /// getDateTimeNow is converted into that zone and stored as text in hdnServerTime. It returns
    /// false, with a message, when nothing is selected or no zone matches.
    /// </summary>
    private bool SetServerTimeBasedonTimezone()
    {
        bool isValid = true;
        if (ddlTimeZones.SelectedValue != "")
        {

            var Id_displayname = ddlTimeZones.SelectedValue.Split(new string[] { "$" }, StringSplitOptions.RemoveEmptyEntries);
            string dbTimeZone = Id_displayname[1];
            hdnTimeZoneId.Value = Id_displayname[0];

            ReadOnlyCollection<TimeZoneInfo> zones = TimeZoneInfo.GetSystemTimeZones();
            DateTime TimeNow = SpineCommon.GlobalFunctions.getDateTimeNow();
            TimeZoneInfo UserTimeZoneInfo = TimeZoneInfo.GetSystemTimeZones().FirstOrDefault(x => x.DisplayName == dbTimeZone);
            int iMaxAllowedMinute = 6;

            // Convert.ToString of a null TimeZoneInfo gives "", so an unmatched display name takes
            // the invalid branch.
            if (Convert.ToString(UserTimeZoneInfo) != "")
            {
                TimeZoneInfo dbTimeZoneInfoobj = TimeZoneInfo.FindSystemTimeZoneById(UserTimeZoneInfo.Id);
                // ConvertTime interprets the source by its DateTime Kind, treating Unspecified as
                // local time.
                DateTime userTime = TimeZoneInfo.ConvertTime(TimeNow, dbTimeZoneInfoobj);
                hdnServerTime.Value = Convert.ToString(userTime);
            }
            else
            {
                isValid = false;
                lblMsgErrClock.Text = "Selected timezone is invalid";
                btnAddNew.Enabled = false;
            }
        }
        else
        {
            lblMsgErrClock.Text = "Select timezone to " + lblMarkinOutHead.Text;
            isValid = false;
        }
        return isValid;
    }

    /// <summary>
    /// Applies only in client-machine-time mode. It recomputes the server time for the selected
    /// zone and compares it with the posted client time in hdnMacdatetime. For example, server
    /// 10:00 and client 10:12 give 12 minutes, which exceeds MaxTimeAllowed, so the zone selector
    /// is shown again and saving stops.
    /// </summary>
    private bool CheckTimeDiff()
    {
        bool isValid = true;
        if (hdnMacTimeEnabled.Value == "Y")
        {
            if(!SetServerTimeBasedonTimezone())
            {
                isValid = false; return isValid;
            }
            if (ddlTimeZones.SelectedValue == "")
            {
                ddlTimeZones.Visible = true;
                isValid = false; return isValid;
            }
            else
            {
                ddlTimeZones.Visible = false;
                
            }
            // Queues a displayTime() call so the client-side clock shows again after the postback.
            ScriptManager.RegisterStartupScript(Page, Page.GetType(), "Text", "displayTime();", true);
            DateTime clientTime = Convert.ToDateTime(hdnMacdatetime.Value);
            DateTime serverTime = Convert.ToDateTime(hdnServerTime.Value);
            TimeSpan ts = serverTime - clientTime;
            // The absolute difference in minutes is rounded to an int, so the check does not
            // depend on which clock runs ahead.
            int iMinUTime = Convert.ToInt32(Math.Abs(ts.TotalMinutes));

            if (Convert.ToInt32(iMinUTime) > MaxTimeAllowed || Convert.ToInt32(iMinUTime) < 0)
            {
                lblMsgErrClock.Text = "Unbale to " + lblMarkinOutHead.Text + ", since your current timezone does not match with selected timezone";
                ddlTimeZones.Visible = true;
                lblMacDateTime1.Attributes.Add("style", "display:block");
                isValid = false;
            }
        }
        return isValid;
    }

    /// <summary>
    /// Writes the posted image data as text into a file in the EmpMobImg user data folder. The file
    /// name combines who acted (HR, Manager or Emp), Session["Emptcode"] and a ddMMyyyyhhmmss
    /// timestamp that uses the 12-hour hh. The name is left in hdnUploadedFile for SaveData. On an
    /// exception it writes an Err_ file holding the message, shows an error and returns false.
    /// </summary>
    private bool WriteImgDataInNotePad(string ImgData)
    {
        string strUploadFolder = "/EmpMobImg/";
        bool result = false;
        System.IO.StreamWriter sw;
        string todayDate = string.Format("{0:ddMMyyyyhhmmss}", DateTime.Now);
        hdnEmpTCode.Value = Convert.ToString(Session["Emptcode"]);
        string strByWhom = "";

        if (hdnReqFrom.Value == "HR")
        {
            strByWhom = "HR";
        }
        else if (hdnReqFrom.Value == "HOD")
        {
            strByWhom = "Manager";
        }
        else
        {
            strByWhom = "Emp";
        }
        try
        {
            if (General.CheckDirectoryExists_Create(General.GetUserDataPath(strUploadFolder)) == false)
            {
                lblMsgErrClock.Text = "Directory not created.";
                return result;
            }
            hdnUploadedFile.Value = (strByWhom + "Img_" + hdnEmpTCode.Value + "_" + todayDate + ".txt").Trim();
            using (sw = new System.IO.StreamWriter(General.GetUserDataPath(strUploadFolder, hdnUploadedFile.Value)))
            {
                sw.Write(ImgData);
            }
            result = true;
            return result;
        }
        catch (Exception ex)
        {
            hdnUploadedFileErr.Value = ("Err_" + strByWhom + "Img_" + hdnEmpTCode.Value + "_" + todayDate + ".txt").Trim();

            using (sw = new System.IO.StreamWriter(General.GetUserDataPath(strUploadFolder, hdnUploadedFileErr.Value)))
            {
                sw.WriteLine("Exception: " + ex.Message);
            }

            lblMsgErrClock.Text = "Unable to Capture Image, Please Try Again.";
            result = false;
            return result;
        }
    }



    /// <summary>
    /// Fills ddlEmplist for HOD/HR users. HOD gets the employees returned for the MIOReq module and
    /// the session employee. HR gets the employee master list, narrowed by the session filter
    /// fragments when both exist. Only employees whose Code matches an emp_code returned by
    /// getEmpwithMarkINOut(1) are kept, and they are shown as "name - code".
    /// </summary>
    private void getEmployeeList()
    {
        try
        {
            int iHodCount = 0;
            SqlDataSource sqlDsEmpList = new SqlDataSource();
            StringBuilder strDynEmpWhere = new StringBuilder();
            objDailyAttendance = new SpineAttendance.DailyAttendance(Convert.ToString(Session["Provider"]));

            DataTable dtGetEmpMarkInOut = null;
            DataTable dtResult = new DataTable();
            DataTable dtWitClockd = null;
            dtGetEmpMarkInOut = objDailyAttendance.getEmpwithMarkINOut(1);
            if (hdnReqFrom.Value == "HOD")
            {
                SpineHREss.SearchData.HODEmployeeList(ref iHodCount, ref sqlDsEmpList, "", Convert.ToInt32(SpineWorkFlow.WorkFlowRules.Modules.MIOReq).ToString(),
                    Convert.ToString(Session["EmpCode"]), Convert.ToString(Session["Provider"]), "C");
            }
            else
            {
                if (Session["AllowALL"] != null && Session["RestrictALL"] != null)
                {
                    strDynEmpWhere.Append(" AND ");
                    strDynEmpWhere.Append(Convert.ToString(Session["AllowALL"]));
                    strDynEmpWhere.Append(" AND ");
                    strDynEmpWhere.Append(Convert.ToString(Session["RestrictALL"]));
                }

                SpineHREss.SearchData.EmployeeMaster(ref iHodCount,ref sqlDsEmpList, strDynEmpWhere.ToString(), 
                    Convert.ToString(Session["Provider"]), "C");
            }
            dtWitClockd = SqlDSToDt(sqlDsEmpList);

            if (dtWitClockd != null && dtGetEmpMarkInOut != null)
            {
                if (dtWitClockd.Rows.Count > 0 && dtGetEmpMarkInOut.Rows.Count > 0)
                {
                    // The count check comes first because CopyToDataTable throws
                    // InvalidOperationException on an empty sequence. With no matches, dtResult
                    // stays an empty table and the list holds only the blank item.
                    if (dtWitClockd.AsEnumerable()
                        .GroupJoin(dtGetEmpMarkInOut.AsEnumerable(),
                        x => Convert.ToString(x["Code"]),
                        y => Convert.ToString(y["emp_code"]),
                        (x, z) => new { x, z })
                        .Where(e => e.z.Count() > 0).Select(e => e.x).Count() > 0)
                    {
                        dtResult = dtWitClockd.AsEnumerable()
                        .GroupJoin(dtGetEmpMarkInOut.AsEnumerable(),
                        x => Convert.ToString(x["Code"]),
                        y => Convert.ToString(y["emp_code"]),
                        (x, z) => new { x, z })
                        .Where(e => e.z.Count() > 0).Select(e => e.x)
                        .CopyToDataTable<DataRow>();
                        dtResult.Columns.Add("Emp_EmpTcode", typeof(string), "Employee_Name+' - ' + Employee_Code");
                    }
                }
            }
            ddlEmplist.DataSource = dtResult;
            ddlEmplist.DataTextField = "Emp_EmpTcode";
            ddlEmplist.DataValueField = "Code";
            ddlEmplist.DataBind();
            ddlEmplist.Items.Insert(0, "");

        }
        catch (Exception er)
        {
            string strerr = er.Message;
        }
    }

    /// <summary>
    /// Saves one in/out record for the given employee and returns whether it was stored. Without
    /// employee fences, every fence of the employee's shift is tested, and flag 1 is set at the
    /// first fence containing the point, otherwise 2; being outside does not block the save. With
    /// employee fences, only the selected fence is tested, and being outside stops the save with a
    /// message.
    /// </summary>
    private bool SaveData(int EmpCode)
    {
        bool success;
        try
        {
            success = true;
            objDailyAttendance =new SpineAttendance.DailyAttendance(Convert.ToString(Session["Provider"]));
            SpineAttendance.DailyAttenInfo objAtten = new SpineAttendance.DailyAttenInfo(Convert.ToString(Session["Provider"]));
            objuserLogin = new SpineHREss.EmpUserLogin(Convert.ToString(Session["Provider"]));
            int shift_id = 0;
            if (hdnAllowEmpfence.Value != "Y")
            {
                shift_id = getShiftDetails(objAtten, EmpCode, Convert.ToString(System.DateTime.Now.Date));
                DataSet ds = new DataSet();
                ds = objAtten.GetShiftFenceDetails(shift_id);
                if (ds.Tables[0].Rows.Count > 0)
                {
                    for (int i = 0; i < ds.Tables[0].Rows.Count; i++)
                    {
                        DataSet ds1 = new DataSet();
                        ds1 = objAtten.GetFenceAreaDetails(Convert.ToInt32(ds.Tables[0].Rows[i]["FenceID"]));
                        if (ds1.Tables[0].Rows.Count > 0)
                        {
                            int index = 0;
                            // Only the first area row of each fence is used. When no fence or area
                            // row exists, Location_FenceFlag is left unset here.
                            if (!isInsidePoint(Convert.ToDouble(ds1.Tables[0].Rows[index]["SWY"]), Convert.ToDouble(ds1.Tables[0].Rows[index]["SEY"]), Convert.ToDouble(ds1.Tables[0].Rows[index]["NWY"]), Convert.ToDouble(ds1.Tables[0].Rows[index]["NEY"]), Convert.ToDouble(ds1.Tables[0].Rows[index]["SWX"]), Convert.ToDouble(ds1.Tables[0].Rows[index]["NWX"]), Convert.ToDouble(ds1.Tables[0].Rows[index]["SEX"]), Convert.ToDouble(ds1.Tables[0].Rows[index]["NEX"]), Convert.ToDouble(Conversion.Val(txtLatiCoords.Text)), Convert.ToDouble(Conversion.Val(txtLangCoords.Text))))
                            {
                                objDailyAttendance.Location_FenceFlag = Convert.ToByte(2);
                            }
                            else
                            {
                                objDailyAttendance.Location_FenceFlag = Convert.ToByte(1);
                                break;
                            }
                        }

                    }
                }
            }
            else if (hdnAllowEmpfence.Value == "Y")
            {
                DataSet ds1 = new DataSet();
                ds1 = objAtten.GetFenceAreaDetails(Convert.ToInt32(ddlFence.SelectedValue));
                if (ds1.Tables[0].Rows.Count > 0)
                {
                    int index = 0;
                    if (!isInsidePoint(Convert.ToDouble(ds1.Tables[0].Rows[index]["SWY"]), Convert.ToDouble(ds1.Tables[0].Rows[index]["SEY"]), Convert.ToDouble(ds1.Tables[0].Rows[index]["NWY"]), Convert.ToDouble(ds1.Tables[0].Rows[index]["NEY"]), Convert.ToDouble(ds1.Tables[0].Rows[index]["SWX"]), Convert.ToDouble(ds1.Tables[0].Rows[index]["NWX"]), Convert.ToDouble(ds1.Tables[0].Rows[index]["SEX"]), Convert.ToDouble(ds1.Tables[0].Rows[index]["NEX"]), Convert.ToDouble(Conversion.Val(txtLatiCoords.Text)), Convert.ToDouble(Conversion.Val(txtLangCoords.Text))))
                    {
                        objDailyAttendance.Location_FenceFlag = Convert.ToByte(2);
                        lblMsgErrClock.Text = "Unable to " + lblMarkinOutHead.Text + ", since you are outside the range of selected fence, Please check your fence";
                        success = false;
                        return success;
                    }
                    else
                    {
                        objDailyAttendance.Location_FenceFlag = Convert.ToByte(1);
                    }

                }
            }

            objDailyAttendance.Location_TransId = 0;
            objDailyAttendance.Location_emp_code = EmpCode;
            if (hdnAllowEmpfence.Value == "Y")
            {
                objDailyAttendance.Location_locationInfo = "[" + ddlFence.SelectedItem.Text + "]-" + txtlocationInfo.Text.Trim();
            }
            else
            {
                objDailyAttendance.Location_locationInfo = txtlocationInfo.Text.Trim();
            }
            objDailyAttendance.Location_LangCoords = Convert.ToDouble(Conversion.Val(txtLangCoords.Text ?? ""));
            objDailyAttendance.Location_LatiCoords = Convert.ToDouble(Conversion.Val(txtLatiCoords.Text ?? ""));
            // Flag 1 is stored for "in" and 2 for any other mode.
            if (hdnCallFrom.Value == "in")
            {
                objDailyAttendance.Location_InOutFlag = Convert.ToByte(1);
            }
            else
            {
                objDailyAttendance.Location_InOutFlag = Convert.ToByte(2);
            }

            if (hdnSaveEmpImgMobile.Value == "Y")
            {
                // The image file is written before the record, and its name, taken from
                // hdnUploadedFile, is stored as EmpImage.
                WriteImgDataInNotePad(hdnImage.Value);
                objDailyAttendance.EmpImage = hdnUploadedFile.Value;
            }
            // Client-time mode stores the zone-converted time from hdnServerTime and records the
            // chosen zone as this employee's last one, which DisplaySystemTimeZone restores next
            // time. Otherwise the server's time is stored with TimeZoneId 0.
            if (hdnMacTimeEnabled.Value == "Y")
            {
                objDailyAttendance.Location_EntryDate = Convert.ToDateTime(hdnServerTime.Value).Date;
                objDailyAttendance.Location_EntryDateTime = Convert.ToDateTime(hdnServerTime.Value);
                objDailyAttendance.TimeZoneId = Convert.ToInt32(hdnTimeZoneId.Value);
                objuserLogin.TimeZoneId = Convert.ToInt32(hdnTimeZoneId.Value);
                objuserLogin.emp_code = EmpCode;
                objuserLogin.SetEmployeeLastSelectedTimezoneid();
            }
            else
            {
                objDailyAttendance.Location_EntryDate = System.DateTime.Now.Date;
                objDailyAttendance.Location_EntryDateTime = SpineCommon.GlobalFunctions.getDateTimeNow();
                objDailyAttendance.TimeZoneId = 0;
            }

            if (hdnAllowEmpfence.Value == "Y")
            {
                objDailyAttendance.Location_FenceId = Convert.ToInt32(ddlFence.SelectedValue);
            }
            else
            {
                objDailyAttendance.Location_FenceId = 0;
            }

            objDailyAttendance.MobEmpRemark = txtRemark.Text;
            objDailyAttendance.ReqFrom = Convert.ToInt32(SpineAttendance.DailyAttendance.Source.User);
            objDailyAttendance.AppliedBy = 0;
            objDailyAttendance.AppliedByEmpCode = 0;
            // AppliedBy is 0 for self, 1 for HOD and 2 for HR, and AppliedByEmpCode is the
            // logged-in user acting on another's behalf.
            if (hdnReqFrom.Value != "")
            {
                objDailyAttendance.AvoidSetupWhileAprReq = true;
                if (hdnReqFrom.Value == "HOD")
                {
                    objDailyAttendance.AppliedBy = 1;
                }
                else if (hdnReqFrom.Value == "HR")
                {
                    objDailyAttendance.AppliedBy = 2;
                }
                objDailyAttendance.AppliedByEmpCode= General.GetCurrentEmp();
            }
            else
            {
                objDailyAttendance.AvoidSetupWhileAprReq = false;
            }

            if (hdnShowCovidField.Value == "Y")
            {
                // The temperature text was checked by ValidateBodyTemp in btnAddNew_Click before
                // this conversion.
                objDailyAttendance.BodyTemp = Convert.ToDecimal(txtBodyTemp.Text);
                objDailyAttendance.ContainmentZone = Convert.ToInt32(hdnSetZoneVal.Value);
            }
            else
            {
                objDailyAttendance.DoNotSaveBodyTemp = true;
                objDailyAttendance.ContainmentZone = 0;
            }

            if (hdnCaptureClientIp.Value == "Y")
            {
                objDailyAttendance.ClientIPAdd = Convert.ToString(Request.UserHostAddress ?? "");
            }
            else
            {
                objDailyAttendance.ClientIPAdd = string.Empty ;
            }
            if (objDailyAttendance.saveLocationStatusList())
            {
                success = true;
            }
            else
            {
                success = false;
                lblMsgErrClock.Text = "Data not saved";
            }
            return success;
        }
        catch (Exception er)
        {
            string strErr = er.Message;
            return false;
        }
    }
    /// <summary>
    /// FillDropDown reads hdnSelectedEmp, not this list's value, so the fences follow the employee
    /// code posted in that hidden field.
    /// </summary>
    protected void ddlEmplist_SelectedIndexChanged(object sender, EventArgs e)
    {
        FillDropDown();
    }
}

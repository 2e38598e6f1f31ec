/*
 * Records a mobile attendance "in" or "out" mark with the device's location and lists the
 * employee's earlier marks. On every request Page_Load puts script tags at the top of the page
 * head and reloads the attendance settings into hidden fields (fence mode, image capture). On
 * first load it also decodes the "rp" query value into hdnCallFrom, checks approvers when mobile
 * approval is on, binds the list and, in fence mode, fills the fence dropdown. Because hidden
 * fields post back with the form, the click handlers read those settings and the in/out choice
 * from them rather than from the query string. btnAddNew_Click checks the posted coordinates
 * against fence rectangles with isInsidePoint, saves the entry and rebinds the list through
 * SqlDataSource1 and ListView1.
 */
using System;
using System.Data;
using System.Configuration;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Text;
using Microsoft.VisualBasic;


public partial class myLoc : System.Web.UI.Page
{
    #region Object of bussinesslayer

    /// <summary>
    /// Each business object is built again from Session["Provider"] in the method that uses it,
    /// because a new page instance is created for every request and none of these fields keeps a
    /// value between requests.
    /// </summary>
    private SpineAttendance.DailyAttendance objDailyAttendance = null;
    private SpineWorkFlow.WorkFlowRules objWorkFlow = null;
    private SpineAttendance.DailyAttenInfo objAtten = null;
    private HRUserSetup.PayslipUserSetUp objUserSetup = null;
  
    #endregion


    #region "Page_Events"
    /// <summary>
    /// ASP.NET only allows Page.Theme to be set during PreInit; setting it in a later event throws
    /// InvalidOperationException.
    /// </summary>
    private void Page_PreInit(object sender, System.EventArgs e)
    {
        Page.Theme = General.MobileTheme;
    }
    protected void Page_Load(object sender, EventArgs e)
    {
       
        try
        {
            #region "Adding Client side javascript/jquery"

            string strGoogleAPIKey="";
            // If the GeoAPI setting is absent, ToString on null throws, the catch swallows it, and
            // the key stays empty, so the maps script URL is built with an empty key parameter.
            try
            {
                strGoogleAPIKey = System.Configuration.ConfigurationManager.AppSettings["GeoAPI"].ToString();
            }
            catch (Exception ex)
            {
               
            }



            // Controls added in code are not rebuilt from view state, so this literal is added
            // again on every request, postbacks included; AddAt(0) puts the tags ahead of
            // everything else in the head, in the order they are appended.
            Literal litJScript = new Literal();
           
            // Labels keep their text in view state across postbacks, so both are cleared here and
            // show only messages set during this request.
            lblMsg.Text = string.Empty;
            lblErrMsg.Text = string.Empty;

          
          
            System.Text.StringBuilder sbJs = new System.Text.StringBuilder();
          
            sbJs.Append(" <script src='navbar_files/jquery-1.8.3.min.js' type='text/javascript'></script> ");
            sbJs.Append(" <script src='navbar_files/SpineLapp.js' type='text/javascript'></script> ");
            sbJs.Append(" <script type='text/javascript' ");
            sbJs.Append(" src='https://maps.googleapis.com/maps/api/js?key="+ strGoogleAPIKey +"'></script>");
            sbJs.Append(" <script src='navbar_files/webcam.min.js' type='text/javascript'></script> ");
           

         

            litJScript.Text =  sbJs.ToString();
            Header.Controls.AddAt(0, litJScript);

            #endregion

            if (!IsPostBack)
            {
                divFence.Visible = false; 
                // A missing or blank "rp" value takes the else branch below, which hides both
                // buttons and shows "Invalid request."
                if (Convert.ToString(Request["rp"] ?? "").Trim() != string.Empty)
                {

                    // Any decoded value other than "in" or "out" keeps the button's markup text;
                    // FillLocationList then adds no in/out filter, and btnAddNew_Click records the
                    // entry as out (flag 2).
                    hdnCallFrom.Value = General.DecodeData(Convert.ToString(Request["rp"] ?? ""));
                    if (hdnCallFrom.Value == "in")
                    {
                        //Intime
                        btnAddNew.Text = "Mark In";
                    }
                    else if (hdnCallFrom.Value == "out")
                    {
                        //Out Time

                        btnAddNew.Text = "Mark Out";
                    }
                    


                    btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("swipe");


                    lblTopHeader.Text =  "Location ";
                

                    if (lblMsg.Text.Trim() != string.Empty)
                    {
                        lblMsg.Attributes.Add("class", "DisMsg");
                    }
                    #region "Workflow Validate"
                    objUserSetup = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
                   

                    objUserSetup.GetAttenSett();

                    hdnMobileIOApproval.Value = Convert.ToString(objUserSetup.MobileIOApproval ?? "");

                    // The approver check runs only when the MobileIOApproval setting is exactly
                    // "Y".
                    if (hdnMobileIOApproval.Value == "Y")
                    {

                        objWorkFlow = new SpineWorkFlow.WorkFlowRules(Convert.ToString(Session["Provider"]));

                        //Apply Location[Intime/Outtime]
                        if (!objWorkFlow.ValidateWorkflow(4, General.GetCurrentEmp()))
                        {
                            // The return ends Page_Load, so the list is not bound, the fence
                            // dropdown is not filled, and the settings block below (error-label
                            // class, image flag) is not reached on this request.
                            btnAddNew.Enabled = false;
                            lblErrMsg.Text = "* Approvers are not defined for you, Contact your administrator.";
                            return;
                        }
                        
                    }


                    #endregion 

                    FillLocationList();
                    MultiView1.ActiveViewIndex = 0;
                }
                else
                {

                    lblErrMsg.Text = "Invalid request.";
                    btnAddNew.Visible = false;
                    btnBack.Visible = false;

                }

                // Reuses the settings loaded above; "1" switches the page to fence mode, where the
                // user picks a fence from ddlFence and is checked against that fence only.
                hdnAllowEmpfence.Value = Convert.ToString(objUserSetup.AllowEmpFenceNew ?? "");
                if (hdnAllowEmpfence.Value == "1")
                {
                    FillDropDown();
                    divFence.Visible = true;
                }
            }

            if (lblErrMsg.Text.Trim() == string.Empty)
            {
                lblErrMsg.Attributes.Remove("class");
            }
            else
            {
                lblErrMsg.Attributes.Add("class", "warning");
            }

            // Settings are reloaded on every request, postbacks included, and Load runs before
            // postback event handlers, so btnAddNew_Click always sees current values in
            // hdnAllowEmpfence and hdnSaveEmpImgMobile.
            objUserSetup = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
            objUserSetup.GetAttenSett();
            hdnAllowEmpfence.Value = Convert.ToString(objUserSetup.AllowEmpFenceNew ?? "");
            hdnSaveEmpImgMobile.Value = Convert.ToString(objUserSetup.SaveEmpImgMobile ?? "");
            if (hdnSaveEmpImgMobile.Value != "Y")
            {
                // Hidden with an inline style rather than Visible = false, so the image element is
                // still rendered into the page.
                imgEmp.Attributes["style"] = "display:none;";
            }
           
        }
        catch (Exception ex)
        {

        }
    }

    #endregion

    #region  "Page Methods - (User Defined)"

    /// <summary>
    /// Builds " AND ..." filter fragments and hands them with SqlDataSource1 to
    /// fillLocationStatusList; ListView1.DataBind then runs the select, which raises
    /// SqlDataSource1_Selected, ItemDataBound for each row, and DataBound. For employee 123 marking
    /// in, the filter is " AND LocationStatusList.emp_code=123 AND LocationStatusList.InOutFlag =
    /// 1". Exceptions are swallowed, so a failed query leaves the list unchanged and shows no
    /// message.
    /// </summary>
    private void FillLocationList()
    {
        System.Text.StringBuilder sb = new System.Text.StringBuilder();
        try
        {

            objDailyAttendance = new SpineAttendance.DailyAttendance(Convert.ToString(Session["Provider"]));
            
            {
                sb.Append(" AND LocationStatusList.emp_code=" + General.GetCurrentEmp());
            }

            if (hdnCallFrom.Value=="in")
            {
                //Intime
                sb.Append(" AND LocationStatusList.InOutFlag = 1");
            }
            else if (hdnCallFrom.Value == "out")
            {
                //Out Time
                sb.Append(" AND LocationStatusList.InOutFlag = 2");
            }


            objDailyAttendance.fillLocationStatusList(ref SqlDataSource1, sb.ToString(), "", "", false, 0);
            ListView1.DataBind();

        }
        catch (Exception ex)
        { }

    }

    /// <summary>
    /// After the pager changes the start row, the ListView has to be bound again to show the new
    /// page.
    /// </summary>
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        FillLocationList();
    }

    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {

        try
        {
            Label lblUserName = null;
            Label lblEntryDt = null;
            Label lblEntryTime = null;

            HiddenField hdnInOutFlag = null;

            // The location text is cut to at most two upper-case characters after trimming: "main
            // gate" becomes "MA" and " x" becomes "X"; empty or blank text is left unchanged.
            lblUserName = ((Label)e.Item.FindControl("lbllocationInfo"));
            if (lblUserName != null)
            {
                if (lblUserName.Text.Trim().Length >= 2)
                {
                    lblUserName.Text = lblUserName.Text.Trim().Substring(0, 2).ToUpper();
                }
                else if (lblUserName.Text.Trim().Length >= 1)
                {
                    lblUserName.Text = lblUserName.Text.Trim().Substring(0, 1).ToUpper();
                }
            }

            lblEntryDt = ((Label)e.Item.FindControl("lblEntryDt"));
            lblEntryTime = ((Label)e.Item.FindControl("lblEntryTime"));
            hdnInOutFlag = ((HiddenField)e.Item.FindControl("hdnInOutFlag"));
            if (lblEntryDt != null && lblEntryTime != null && hdnInOutFlag != null)
            {

                // Date and time are formatted only when they are non-empty, so blank values are
                // not passed to FormatTime.
                if (lblEntryDt.Text.Trim() != string.Empty)
                {
                    lblEntryDt.Text = SpineCommon.GlobalFunctions.FormatTime(lblEntryDt.Text, 6); 
                }
                if (lblEntryTime.Text.Trim() != string.Empty)
                {
                    lblEntryTime.Text = SpineCommon.GlobalFunctions.FormatTime(lblEntryTime.Text, 106); 
                }

                // Flag 1 adds "In at " and flag 2 adds "Out at ", even to an empty time; any other
                // flag leaves the time without a prefix.
                if (Convert.ToString(hdnInOutFlag.Value ?? "") == "1")
                {
                    lblEntryTime.Text = "In at " + lblEntryTime.Text;
                }
                else if (Convert.ToString(hdnInOutFlag.Value ?? "") == "2")
                {
                    lblEntryTime.Text = "Out at " + lblEntryTime.Text;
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
            // Items.Count counts only the items on the current page, so the message appears only
            // when the bound page has no rows.
            if (ListView1.Items.Count == 0)
            {
                lblMsg.Text = "Details not found.";
            }
            else
            {
                HtmlControl divPager = null;
                divPager = (HtmlControl)ListView1.FindControl("divPager");
                if (divPager != null)
                {
                    // The pager is shown only when the select returned more than 5 rows, using the
                    // count stored by SqlDataSource1_Selected: 5 rows hide it and 6 show it; an
                    // empty value parses as 0 and hides it.
                    if (Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
                    {
                        divPager.Visible = false;
                    }
                    else
                    {
                        divPager.Visible = true;
                    }

                }
            }
        }
        catch (Exception ex)
        { }
    }

    #endregion

    #region "SqlDataSource1_Selected"

    /// <summary>
    /// Raised during ListView1.DataBind, before ListView1_DataBound, so the row count is already
    /// stored when the pager decision is made.
    /// </summary>
    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);

    }

    #endregion

    #region "Control Event(s)"

    protected void btnAddNew_Click(object sender, EventArgs e)
    {

        try
        {
            // The blank first item inserted by FillDropDown has value "", so leaving it selected
            // in fence mode stops the mark here.
            if(hdnAllowEmpfence.Value == "1" && ddlFence.SelectedValue == "")
            {
                lblErrMsg.Text = "Please Select fence to process with " + btnAddNew.Text;
                return;
            }
            objAtten = new SpineAttendance.DailyAttenInfo(Convert.ToString(Session["Provider"]));
            int Shiftid = 0;
            txtlocationInfo.Text = string.Empty;
            txtLangCoords.Text = string.Empty;
            txtLatiCoords.Text = string.Empty;


            // Coordinates and place text come from posted hidden fields: longitude from hdnLog
            // goes to txtLangCoords and latitude from hdnLat goes to txtLatiCoords.
            txtlocationInfo.Text = Convert.ToString(hdnCity.Value ?? "").Trim();
            txtLangCoords.Text = Convert.ToString(hdnLog.Value ?? "").Trim();
            txtLatiCoords.Text = Convert.ToString(hdnLat.Value ?? "").Trim();



            // Place text longer than 200 characters is cut: 250 characters keep the first 200.
            if (txtlocationInfo.Text.Length > 200)
            {
                txtlocationInfo.Text = txtlocationInfo.Text.Substring(0, 200);
            }

            // Without place text nothing is saved, even when coordinates were posted.
            if (txtlocationInfo.Text.Trim() != string.Empty)
            {

                objDailyAttendance = new SpineAttendance.DailyAttendance(Convert.ToString(Session["Provider"]));
                // Outside fence mode the fence check only records a flag and the entry is saved
                // either way. Fences come from today's shift; the flag becomes 1 at the first
                // fence containing the point, otherwise 2. When no fence or area rows come back,
                // the flag keeps whatever a new DailyAttendance object holds.
                if (hdnAllowEmpfence.Value != "1")
                {
                    Shiftid = getShiftDetails(objAtten, Convert.ToInt32(General.GetCurrentEmp()), Convert.ToString(System.DateTime.Now.Date));
                    DataSet dsfence = new DataSet();
                    dsfence = objAtten.GetShiftFenceDetails(Shiftid);

                    if (dsfence.Tables[0].Rows.Count > 0)
                    {
                        for (int k = 0; k < dsfence.Tables[0].Rows.Count; k++)
                        {
                            DataSet ds = new DataSet();
                            ds = objAtten.GetFenceAreaDetails(Convert.ToInt32(dsfence.Tables[0].Rows[k]["FenceID"]));

                            if (ds.Tables[0].Rows.Count > 0)
                            {
                                int j = 0;
                                // Only the first area row of each fence is checked; latitude is
                                // passed as pX and longitude as pY, and Conversion.Val turns text
                                // that does not start with a number into 0.
                                if (!isInsidePoint(Convert.ToDouble(ds.Tables[0].Rows[j]["SWY"]), Convert.ToDouble(ds.Tables[0].Rows[j]["SEY"]), Convert.ToDouble(ds.Tables[0].Rows[j]["NWY"]),
                                 Convert.ToDouble(ds.Tables[0].Rows[j]["NEY"]), Convert.ToDouble(ds.Tables[0].Rows[j]["SWX"]), Convert.ToDouble(ds.Tables[0].Rows[j]["NWX"]), Convert.ToDouble(ds.Tables[0].Rows[j]["SEX"]),
                                 Convert.ToDouble(ds.Tables[0].Rows[j]["NEX"]), Convert.ToDouble(Conversion.Val(txtLatiCoords.Text)), Convert.ToDouble(Conversion.Val(txtLangCoords.Text))))
                                {
                                    objDailyAttendance.Location_FenceFlag = 2;//outof fence
                                }
                                else
                                {
                                    objDailyAttendance.Location_FenceFlag = 1;//in fence
                                    break;
                                }
                            }
                        }

                    }
                }
                else if(hdnAllowEmpfence.Value == "1")
                {
                    DataSet ds = new DataSet();
                    ds = objAtten.GetFenceAreaDetails(Convert.ToInt32(ddlFence.SelectedValue));

                    if (ds.Tables[0].Rows.Count > 0)
                    {
                        int j = 0;
                        if (isInsidePoint(Convert.ToDouble(ds.Tables[0].Rows[j]["SWY"]), Convert.ToDouble(ds.Tables[0].Rows[j]["SEY"]), Convert.ToDouble(ds.Tables[0].Rows[j]["NWY"]),
                         Convert.ToDouble(ds.Tables[0].Rows[j]["NEY"]), Convert.ToDouble(ds.Tables[0].Rows[j]["SWX"]), Convert.ToDouble(ds.Tables[0].Rows[j]["NWX"]), Convert.ToDouble(ds.Tables[0].Rows[j]["SEX"]),
                         Convert.ToDouble(ds.Tables[0].Rows[j]["NEX"]), Convert.ToDouble(Conversion.Val(txtLatiCoords.Text)), Convert.ToDouble(Conversion.Val(txtLangCoords.Text))))
                        {
                            objDailyAttendance.Location_FenceFlag = 1;//in fence
                        }
                        else
                        {
                            objDailyAttendance.Location_FenceFlag = 2;//outof fence
                            lblErrMsg.Text = "Unbale to " + btnAddNew.Text +", since you are not in range of selected fence, Please check your fence";
                            return;
                        }
                    }
                }
                




                objDailyAttendance.Location_TransId = 0;
                objDailyAttendance.Location_emp_code = General.GetCurrentEmp();
                if (hdnAllowEmpfence.Value == "1")
                {
                    // The fence name is put in front of the place text: fence "Gate A" and place
                    // "Main Road" give "[Gate A]-Main Road".
                    objDailyAttendance.Location_locationInfo = "["+ ddlFence.SelectedItem.Text +"]-"+ txtlocationInfo.Text.Trim();
                }
                else
                {
                    objDailyAttendance.Location_locationInfo = txtlocationInfo.Text.Trim();
                }
                    objDailyAttendance.Location_LangCoords = Conversion.Val(txtLangCoords.Text ?? ""); 
                objDailyAttendance.Location_LatiCoords = Conversion.Val(txtLatiCoords.Text ?? "");


                // Any hdnCallFrom value other than "in" is recorded as out (flag 2).
                if (hdnCallFrom.Value == "in")
                {
                    objDailyAttendance.Location_InOutFlag = 1;//Intime
                }
                else
                {
                   objDailyAttendance.Location_InOutFlag = 2;//Outtime
                }
                if (hdnSaveEmpImgMobile.Value == "Y")
                {
                    objDailyAttendance.EmpImage = hdnImage.Value;
                }
                
                // Both the entry date and time come from the server clock, not from the device.
                objDailyAttendance.Location_EntryDate = System.DateTime.Now.Date;
                objDailyAttendance.Location_EntryDateTime = System.DateTime.Now;
                if (hdnAllowEmpfence.Value == "1")
                {
                    // SelectedValue cannot be empty here, because the check at the top of the
                    // handler has already returned in that case.
                    objDailyAttendance.Location_FenceId = Convert.ToInt32(ddlFence.SelectedValue);
                }
                else
                {
                    objDailyAttendance.Location_FenceId = 0;
                }

                // On success the list is bound again so the new entry appears.
                if (objDailyAttendance.saveLocationStatusList())
                {
                    FillLocationList();
                }
                else
                {
                    lblErrMsg.Text = "Data not saved";
                }
            }
            else
            {
                lblErrMsg.Text = "Can not save data as location details are not available.";
            }
                

            if (lblErrMsg.Text.Trim() != string.Empty)
            {
                lblErrMsg.Attributes.Add("class", "warning");
            }


        }
        catch (Exception ex)
        {
            // Any exception, such as an unparsable FenceID or a missing result table, replaces the
            // message with this generic one.
            lblErrMsg.Text = "Unable to " + btnAddNew.Text + ", data not saved. Please try again.";
            lblErrMsg.Attributes.Add("class", "warning");
        }
    }

    /// <summary>
    /// The objAtten argument is replaced by a new instance, so only Empcode and dt are used. dt is
    /// parsed with Convert.ToDateTime under the current culture, and the result is NShiftId from
    /// the first row, or 0 when there are no rows.
    /// </summary>
    private int getShiftDetails(SpineAttendance.DailyAttenInfo objAtten, int Empcode, string dt)
    {
        int nShift = 0;
        objAtten = new SpineAttendance.DailyAttenInfo(Convert.ToString(Session["Provider"]));

        DataSet dsShiftDet = objAtten.GetShiftDetails(Empcode, Convert.ToDateTime(dt));

        if (dsShiftDet.Tables[0].Rows.Count > 0)
        {
            nShift = Convert.ToInt32(dsShiftDet.Tables[0].Rows[0]["NShiftId"]);
        }
        
        return nShift;
    }
    /// <summary>
    /// Each value is multiplied by 100000 and rounded to an int, so the comparisons are made at
    /// five decimal places, bounds included. The point is inside only when pY lies in both SWY..SEY
    /// and NWY..NEY and pX lies in both SWX..NWX and SEX..NEX. With X bounds 18.50000..18.50100, Y
    /// bounds 73.80000..73.80100 and the point (18.50050, 73.80050), 1850050 and 7380050 fall in
    /// range, so the result is true. A value above about 21474.8 overflows Convert.ToInt32 and the
    /// catch returns false.
    /// </summary>
    public static bool isInsidePoint(double SWY, double SEY, double NWY, double NEY
        ,double SWX,double NWX,double SEX,double NEX,double pX, double pY)
    {
        try
        {
            bool available = false;

            if (((Convert.ToInt32(pY * 100000) >= Convert.ToInt32(SWY * 100000)) && (Convert.ToInt32(pY * 100000) <= Convert.ToInt32(SEY * 100000))) && ((Convert.ToInt32(pY * 100000) >= Convert.ToInt32(NWY * 100000)) && (Convert.ToInt32(pY * 100000) <= Convert.ToInt32(NEY * 100000))) && ((Convert.ToInt32(pX * 100000) >= Convert.ToInt32(SWX * 100000)) && (Convert.ToInt32(pX * 100000) <= Convert.ToInt32(NWX * 100000))) && ((Convert.ToInt32(pX * 100000) >= Convert.ToInt32(SEX * 100000)) && (Convert.ToInt32(pX * 100000) <= Convert.ToInt32(NEX * 100000))))
            {
                available = true;
            }

            return available;

        }
        catch (Exception ex)
        {
            return false;
        }

    }
    /// <summary>
    /// Saves the text boxes as they stand, without copying the hidden fields or checking fences,
    /// and sets no in/out flag, date, image or fence id. On success it switches back to the list
    /// view; exceptions are swallowed without a message.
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
                if (hdnAllowEmpfence.Value == "1")
                {
                    objDailyAttendance.Location_locationInfo = "[" + ddlFence.SelectedItem.Text + "]-" + txtlocationInfo.Text.Trim();
                }
                else
                {
                    objDailyAttendance.Location_locationInfo = txtlocationInfo.Text.Trim();
                }
                objDailyAttendance.Location_LangCoords = Conversion.Val(txtLangCoords.Text ?? "");
                objDailyAttendance.Location_LatiCoords = Conversion.Val(txtLatiCoords.Text ?? "");



                if (objDailyAttendance.saveLocationStatusList())
                {
                    FillLocationList();
                    lblHeader.Text = "List View";
                    btnAddNew.Visible = true;
                    MultiView1.ActiveViewIndex = 0;
                }

                else
                {
                    lblErrMsg.Text = "Data not saved";
                }
            }
            else
            {
                lblErrMsg.Text = "Can not save data as location details are not available.";
            }


            if (lblErrMsg.Text.Trim() != string.Empty)
            {
                lblErrMsg.Attributes.Add("class", "warning");
            }

        }
        catch (Exception ex)
        {

        }
    }

    /// <summary>
    /// Switches back to the list view without saving anything.
    /// </summary>
    protected void btnCancel_Click(object sender, EventArgs e)
    {
        lblHeader.Text = "List View";
        btnAddNew.Visible = true;
        MultiView1.ActiveViewIndex = 0;
    }

    /// <summary>
    /// Binds every fence returned for the mobile view and puts a blank item with value "" first,
    /// which btnAddNew_Click treats as no choice. With no rows the dropdown stays empty and a mark
    /// in fence mode cannot proceed. The items survive postbacks through view state, because this
    /// runs on first load only.
    /// </summary>
    private void FillDropDown()
    {

        try
        {
            btnAddNew.Enabled = true;
            objAtten = new SpineAttendance.DailyAttenInfo(Convert.ToString(Session["Provider"]));
            DataSet dsFences = objAtten.GetFenceDetailsForMobile(0,0);
            if (dsFences.Tables[0].Rows.Count > 0)
            {
                ddlFence.DataSource = dsFences;
                ddlFence.DataTextField = "FenceName";
                ddlFence.DataValueField = "FenceID";
                ddlFence.DataBind();
                ddlFence.Items.Insert(0, new ListItem("", ""));
            }
        }catch(Exception e)
        {
            // A failure shows the exception text and disables the mark button.
            lblErrMsg.Text = e.Message;
            btnAddNew.Enabled = false;
        }
    }

    #endregion
}

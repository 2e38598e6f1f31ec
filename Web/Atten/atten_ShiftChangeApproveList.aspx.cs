/*
 * Lists shift change requests for the current approver and lets them approve, reject or delete the
 * selected ones. The view is chosen once from the encoded "rp" query value, which is kept in
 * hdnReqestFilter so that every postback handler sees the same view. FillList points
 * SqlDataSource1 at the query built by SwipeRequest, binds ListView1 (which raises ItemDataBound
 * for each row, then DataBound) and then calls CheckEditable to lock rows returned by
 * DataEditable. btnSave_Click and btnDelete_Click walk the bound items, read each row's hidden
 * fields and call SwipeRequest per checked row, then redirect or rebind through FillList.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using Microsoft.VisualBasic;
using SpineCommon;



    #region "General Members"
    public partial class Atten_ShiftChangeApproveList : System.Web.UI.Page
    {
        
        /// <summary>
        /// Every method that uses this field assigns a new SwipeRequest to it first, so no request
        /// state carries from one method to the next.
        /// </summary>
        private SpineAttendance.SwipeRequest objSwipe = null;
        /// <summary>
        /// Created again for every checked row in btnSave_Click.
        /// </summary>
        private SpineWorkFlow.WorkFlowRules objWorkFlow = null;
        private void Page_PreInit(object sender, EventArgs e)
        {
            // The theme has to be set in PreInit, because ASP.NET throws if Page.Theme is changed
            // after that stage.
            Page.Theme = General.MobileTheme;
        }
        #endregion "General Members"

        #region "Event Handling"
        protected void Page_Load(object sender, EventArgs e)
        {
            // The labels keep their text in view state, so they are cleared on every request to
            // stop old messages from showing again.
            lblMsg.Text = "";
            lblErrMsg.Text = "";

            if (IsPostBack == false)
            {
                if (Convert.ToString(Request["rp"] ?? "").Trim() != "")
                {
                    // The decoded filter goes into a hidden field so that later postbacks,
                    // ItemDataBound and the pager can still read it after the query string is
                    // gone.
                    hdnReqestFilter.Value = General.DecodeData(Convert.ToString(Request["rp"]));
                }
                
                // Uses the same encoded "ApproveShift" target as the redirect after a successful
                // save.
                btnBack.NavigateUrl = Convert.ToString(Session["AppBaseUrl"]) + "/HodReqHome.aspx?cl=" + General.EncodeData("ApproveShift");
                lblTopHeader.Text = "Shift Change ";
                // The conditional also rewrites hdnReqestFilter as a side effect: "In Process"
                // becomes "Recent Applications", and any other value X becomes "X Applications",
                // e.g. "Approved" becomes "Approved Applications". Every later test against
                // "Recent Applications" depends on this rewritten value.
                lblHeader.Text = HttpUtility.HtmlEncode(Convert.ToString(hdnReqestFilter.Value ?? "") == "In Process" ? hdnReqestFilter.Value = "Recent Applications" : hdnReqestFilter.Value = Convert.ToString(hdnReqestFilter.Value + " Applications"));

                if (Convert.ToString(hdnReqestFilter.Value ?? "") != "Recent Applications")
                {
                    // Any view other than recent applications is read-only, so the approve and
                    // reject panel is hidden.
                    pnlEdit.Visible = false;                   
                }
                else
                {
                    drpAppStatus.Items.Clear();
                    // The selected value, "A" or "R", is copied into AppStatus on save, and "A" is
                    // the only value that triggers the locked-date check.
                    drpAppStatus.Items.Add(new ListItem("Approve", "A"));
                    drpAppStatus.Items.Add(new ListItem("Reject", "R"));
                    drpAppStatus.SelectedIndex = 0;
                }

                // The remark rule is read once and kept in a hidden field, so btnSave_Click can
                // enforce it on postback without reading the settings again.
                HRUserSetup.PayslipUserSetUp objPaySlipUserSetUp = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
                objPaySlipUserSetUp.GetAttenSett();
                if (Convert.ToString(objPaySlipUserSetUp.AprRemarkMandShiftChangeReq ?? "") == "Y")
                {
                    hdnApprRemarkMandForShiftChangeReq.Value = "Y";
                    lblRemark.Text = "Remarks *";
                }
                else
                {
                    hdnApprRemarkMandForShiftChangeReq.Value = "N";
                    lblRemark.Text = "Remarks";
                }
                // Binding happens only on the first request here; the postback handlers call
                // FillList themselves after they change data or paging.
                FillList();
                
                // lblMsg is filled by ListView1_DataBound when no rows are bound.
                if (lblMsg.Text.Trim() != "")
                {
                    lblMsg.Attributes.Add("class", "DisMsg");
                }
            }
        }
        private void FillList()
        {
            objSwipe = new SpineAttendance.SwipeRequest(Convert.ToString(Session["Provider"]));
            // Set before GetAdminSqlNew, which is passed the data source control, the current
            // filter text and the current employee code.
            objSwipe.RequestForShift = true;
            DataTable tbl = null;
            objSwipe.GetAdminSqlNew(this.SqlDataSource1, Convert.ToString(hdnReqestFilter.Value ?? ""), General.GetCurrentEmp().ToString());

            if (SqlDataSource1 != null)
            {
                // Select runs the query and raises SqlDataSource1_Selected, which stores the total
                // row count used by the pager rule.
                tbl = ((DataView)SqlDataSource1.Select(DataSourceSelectArguments.Empty)).ToTable();
            }

            ListView1.DataBind();
            // Must run after DataBind, because CheckEditable walks the ListView1.Items that the
            // binding has just created.
            CheckEditable();

        }
        protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
        {
            // Rebinding on page change also makes CheckEditable lock rows again on the newly shown
            // page.
            FillList();
        }
        protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
        {
            CheckBox chkItem = null;
            HiddenField hdnFromDate = null;
            HiddenField hdnShiftCode = null;
            HiddenField hdnInTime = null;
            HiddenField hdnOutTime = null;
            HiddenField hdnNewShiftCode = null;
            HiddenField hdnNewInTime = null;
            HiddenField hdnNewOutTime = null;
            HiddenField hdnRemark = null;
            Literal lblFromDate = null;
            Literal lblCurrShiftDetails = null;
            Literal lblNewShiftDetails = null;
            Literal lblRemark = null;
            Literal lblName = null;
            HiddenField hdnemp_name = null;
            HiddenField hdnemp_t_code = null;
            HtmlControl divBox = null;


            // DataItemIndex counts across the whole data source, so items 0, 2, 4 and so on get
            // the alternate style, whatever page they are on.
            if (e.Item.DataItemIndex % 2 == 0)
            {
                divBox = (HtmlControl)e.Item.FindControl("divBox");
                if (divBox != null)
                {
                    divBox.Attributes.Add("class", "boxContent ShiftChangeLstAlternateRow");
                }
            }
            chkItem = (CheckBox)e.Item.FindControl("chkItem");
            hdnFromDate = (HiddenField)e.Item.FindControl("hdnFromDate");
            hdnShiftCode = (HiddenField)e.Item.FindControl("hdnShiftCode");
            hdnInTime = (HiddenField)e.Item.FindControl("hdnInTime");
            hdnOutTime = (HiddenField)e.Item.FindControl("hdnOutTime");
            hdnNewShiftCode = (HiddenField)e.Item.FindControl("hdnNewShiftCode");
            hdnNewInTime = (HiddenField)e.Item.FindControl("hdnNewInTime");
            hdnNewOutTime = (HiddenField)e.Item.FindControl("hdnNewOutTime");
            hdnRemark = (HiddenField)e.Item.FindControl("hdnRemark");
            lblFromDate = (Literal)e.Item.FindControl("lblFromDate");
            lblCurrShiftDetails = (Literal)e.Item.FindControl("lblCurrShiftDetails");
            lblNewShiftDetails = (Literal)e.Item.FindControl("lblNewShiftDetails");
            lblRemark = (Literal)e.Item.FindControl("lblRemark");
            lblName = (Literal)e.Item.FindControl("lblName");
            hdnemp_name = (HiddenField)e.Item.FindControl("hdnemp_name");
            hdnemp_t_code = (HiddenField)e.Item.FindControl("hdnemp_t_code");

            // Literal renders its Text as raw markup, so each value is HTML-encoded before it is
            // wrapped in bold tags. Only hdnFromDate and divBox are null-checked; the other
            // controls must exist in the item template.
            lblName.Text = "<b>" + HttpUtility.HtmlEncode(hdnemp_name.Value) + "-" + HttpUtility.HtmlEncode(hdnemp_t_code.Value) + "</b>";
            if (hdnFromDate != null)
            {
                // An empty effective date leaves lblFromDate as the template renders it.
                if (hdnFromDate.Value != "")
                {
                    lblFromDate.Text = "<b> Effective Date : </b>" + HttpUtility.HtmlEncode(GlobalFunctions.FormatDate(hdnFromDate.Value, 6));
                }
            }
            lblCurrShiftDetails.Text = "<b> Existing Shift : </b>" + HttpUtility.HtmlEncode(hdnShiftCode.Value) + " <b>In</b> : " + HttpUtility.HtmlEncode(GlobalFunctions.FormatTime(hdnInTime.Value, 106))
                  + " <b>Out</b> : " + HttpUtility.HtmlEncode(GlobalFunctions.FormatTime(hdnOutTime.Value, 106));

            lblNewShiftDetails.Text = "<b> New Shift : </b>" + HttpUtility.HtmlEncode(hdnNewShiftCode.Value) +  " <b>In</b> : " + HttpUtility.HtmlEncode(GlobalFunctions.FormatTime(hdnNewInTime.Value, 106))
                  + " <b>Out</b> : " + HttpUtility.HtmlEncode(GlobalFunctions.FormatTime(hdnNewOutTime.Value, 106));

            lblRemark.Text = "<b> Remark : </b> <span class='AppRemark'>" + HttpUtility.HtmlEncode(hdnRemark.Value) + "</span>";

            // Only the recent view gets usable checkboxes; in other views they are hidden, so Save
            // and Delete find no checked rows there.
            if (Convert.ToString(hdnReqestFilter.Value ?? "") == "Recent Applications")
            {
                chkItem.Enabled = true;
            }
            else
            {
                chkItem.Visible = false;
            }
        }
        protected void ListView1_DataBound(object sender, EventArgs e)
        {
            
            // Page_Load then adds the DisMsg class to this message.
            if (ListView1.Items.Count == 0)
            {
                lblMsg.Text = "Details not found.";
            }
            else if (Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
            {
                HtmlControl divPager = null;
                divPager = (HtmlControl)ListView1.FindControl("divPager");
                if (divPager != null)
                {
                    divPager.Visible = false;
                }
            }
        }
        #endregion "Event Handling"

        protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
        {
            // For a select, AffectedRows is the number of rows that the query returned.
            hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
        }
        protected void btnDelete_Click(object sender, EventArgs e)
        {
            try
            {
                CheckBox chkItem = null;
                bool blnRecordToDel = false, isDeleted = false;
                objSwipe = new SpineAttendance.SwipeRequest(Convert.ToString(Session["Provider"]));

                #region "Deletion of Record"
                // Only rows that are checked and still enabled are deleted, so rows locked by
                // CheckEditable are skipped. The loop stops at the first failed delete, and rows
                // deleted before that point stay deleted.
                for (int i = 0; i <= ListView1.Items.Count - 1; i++)
                {
                    ListViewItem item = ListView1.Items[i];
                    chkItem = (CheckBox)item.FindControl("chkItem");
                    HiddenField hdnTransNo = (HiddenField)item.FindControl("hdnTransNo");

                    if (chkItem != null)
                    {
                        if (chkItem.Enabled == true && chkItem.Checked == true)
                        {
                            blnRecordToDel = true;
                            objSwipe.Transno = Convert.ToInt32(Conversion.Val(hdnTransNo.Value ?? ""));
                            if (objSwipe.DeleteSwipeRequest(true) == false)
                            {
                                isDeleted = false;
                                break;
                            }
                            else
                            {
                                isDeleted = true;
                            }
                        }
                    }
                }
                #endregion "Deletion of Record"

                //if someone try to delete record without selecting atleast one checkbox
                if (blnRecordToDel == false)
                {
                    lblErrMsg.Text = "Please select a record.";
                }
                else if (!(isDeleted))
                {
                    // Shown when the delete of the last attempted row failed.
                    lblErrMsg.Text = "Record not deleted";
                }
                else
                {
                    //it will refresh the list with new datasource
                    FillList();
                }

            }
            catch (Exception ex)
            {
                // A failure anywhere in the loop shows the exception text; rows deleted before it
                // are not restored.
                lblErrMsg.Text = ex.Message;
            }
        }
        private void CheckEditable()
        {
            try
            {
                DataSet dsPresentDays = null;
                CheckBox chkItem = null;
                objSwipe = new SpineAttendance.SwipeRequest(Convert.ToString(Session["Provider"]));
                objSwipe.EmpCode = General.GetCurrentEmp();
                // The first column of each returned row is compared with every item's transaction
                // number, and each match disables that item's checkbox.
                dsPresentDays = objSwipe.DataEditable();
                if (dsPresentDays != null)
                {
                    if (dsPresentDays.Tables.Count > 0)
                    {
                        foreach (DataRow dr in dsPresentDays.Tables[0].Rows)
                        {
                            //'Cheking record for availability                            
                            for (int i = 0; i <= ListView1.Items.Count - 1; i++)
                            {
                                ListViewItem item = ListView1.Items[i];
                                chkItem = (CheckBox)item.FindControl("chkItem");
                                HiddenField hdnTransNo = (HiddenField)item.FindControl("hdnTransNo");
                                // A hidden transaction number that is empty or not numeric throws
                                // here, which sends the user to the error page.
                                if (Convert.ToInt32(Convert.ToString(dr[0])) == Convert.ToInt32(hdnTransNo.Value))
                                {
                                    chkItem = (CheckBox)item.FindControl("chkItem");
                                    if (chkItem != null)
                                    {
                                        chkItem.Enabled = false;
                                    }
                                }
                            }
                        }

                    }
                }   
                
            }
            catch (Exception ex)
            {
                // The exception is stored in the shared field before the redirect. Passing false
                // to Redirect does not end the request, so the page lifecycle carries on.
                GlobalFunctions.gException = ex;
                Response.Redirect("~/ErrorPage.aspx", false);
            }
        }
        protected void btnSave_Click(object sender, EventArgs e)
        {
            CheckBox chkItem = null;
            bool isSelected = false, isSaved = false;
            objSwipe = new SpineAttendance.SwipeRequest();
            objSwipe.RequestForShift = true;

            for (int i = 0; i <= ListView1.Items.Count - 1; i++)
            {
                // Reset for every row because chkDailyAttenEntry writes into it by ref.
                byte chkDailyReq = 0;
                chkItem = (CheckBox)ListView1.Items[i].FindControl("chkItem");
                
                if (chkItem.Checked == true)
                {
                    isSelected = true;

                    // txtRemark is one box shared by all rows, so both checks fail on the first
                    // selected row, before anything is saved, and return ends the method.
                    if (hdnApprRemarkMandForShiftChangeReq.Value == "Y" && txtRemark.Text.Trim() == string.Empty)
                    {
                        lblErrMsg.Text = "* " + General.HODCaption + " remark can not be blank.";
                        return;
                    }
                    // Anything longer than 255 characters is refused, e.g. a remark of 256
                    // characters, so the truncation of Appr_Remark below never shortens it.
                    if (txtRemark.Text.Trim().Length > 255)
                    {
                        lblErrMsg.Text = "* can not save " + General.HODCaption + " remark too long.";
                        return;
                    }

                    HiddenField hdnShiftIdcurr = (HiddenField)ListView1.Items[i].FindControl("hdnShiftIdcurr");
                    HiddenField hdnShiftIdnew = (HiddenField)ListView1.Items[i].FindControl("hdnShiftIdnew");
                    HiddenField hdnTransNo = (HiddenField)ListView1.Items[i].FindControl("hdnTransNo");
                    HiddenField hdnEmpcode = (HiddenField)ListView1.Items[i].FindControl("hdnEmpcode");
                    HiddenField hdnApp_date = (HiddenField)ListView1.Items[i].FindControl("hdnApp_date");
                    HiddenField hdnFromDate = (HiddenField)ListView1.Items[i].FindControl("hdnFromDate");
                    HiddenField hdnemp_t_code = (HiddenField)ListView1.Items[i].FindControl("hdnemp_t_code");
                    HiddenField hdnemp_name = (HiddenField)ListView1.Items[i].FindControl("hdnemp_name");
                    HiddenField hdnRemark = (HiddenField)ListView1.Items[i].FindControl("hdnRemark");

                    objSwipe.Transno = Convert.ToInt32(hdnTransNo.Value);
                    objSwipe.EmpCode = Convert.ToInt32(hdnEmpcode.Value);
                    objWorkFlow = new SpineWorkFlow.WorkFlowRules(Convert.ToString(Session["Provider"]));
                    // A maximum stage of 0, or a failed approver check for the employee, stops the
                    // loop at this row. Rows saved earlier stay saved, and because lblErrMsg is
                    // now set, the end of the method rebinds the list instead of redirecting.
                    int MaxApprovalLevel = objWorkFlow.GetMaxStage(Convert.ToInt32(SpineWorkFlow.WorkFlowRules.Modules.mdlShiftChange), Convert.ToInt32(objSwipe.Transno));
                    if (!(MaxApprovalLevel != 0 && objWorkFlow.ValidateApplicationApproverCheck(Convert.ToInt32(objSwipe.EmpCode), Convert.ToInt32(SpineWorkFlow.WorkFlowRules.Modules.mdlShiftChange), MaxApprovalLevel)))
                    {
                        lblErrMsg.Text = "Can not take action for Employee [#EmployeeName - #EmployeeCode] as Approver are not properly defined, Contact your administrator.".Replace("#EmployeeName", HttpUtility.HtmlEncode(hdnemp_name.Value)).Replace("#EmployeeCode", HttpUtility.HtmlEncode(hdnemp_t_code.Value));
                        break;
                    }

                    objSwipe.FinalApproverEmpCode = General.GetCurrentEmp();
                    // When the hidden application date does not parse as a date, today's date is
                    // used instead.
                    if (Information.IsDate(Convert.ToString(hdnApp_date.Value)))
                    {
                        objSwipe.App_date = Convert.ToDateTime(Convert.ToString(hdnApp_date.Value));
                    }
                    else
                    {
                        objSwipe.App_date = DateTime.Today.Date;
                    }

                    //' Approver Details                
                    objSwipe.ApproverEmail = Convert.ToString(Session["EmpEmail"]);
                    objSwipe.ApproverMobile = Convert.ToString(Session["EmpMobile"]);
                    objSwipe.ApproverTCode = Convert.ToString(Session["EmpTCode"]);
                    objSwipe.ApproverName = Convert.ToString(Session["EmpName"]);


                    objSwipe.FromDate = Convert.ToDateTime(Convert.ToString(hdnFromDate.Value));
                    objSwipe.InOutMode = "X";
                    // In and out times are set to midnight on 1 January 1900 rather than taken
                    // from the row.
                    objSwipe.InTime = new DateTime(1900, 1, 1, 0, 0, 0);
                    objSwipe.OutTime = new DateTime(1900, 1, 1, 0, 0, 0);
                    // The employee's own remark is cut to its first 255 characters to keep within
                    // the same limit as the approver remark.
                    objSwipe.Remark = hdnRemark.Value.Trim().Length > 255 ? hdnRemark.Value.Trim().Substring(0, 255) : hdnRemark.Value.Trim();
                    objSwipe.Appr_Remark = txtRemark.Text.Trim().Length > 255 ? txtRemark.Text.Trim().Substring(0, 255) : txtRemark.Text.Trim();
                    objSwipe.AppStatus = drpAppStatus.SelectedValue;
                    objSwipe.IsEditable = "Y";
                    objSwipe.SwipeReqType = 2;

                    objSwipe.ShiftId_curr = Convert.ToInt32(Conversion.Val(hdnShiftIdcurr.Value));
                    // Conversion.Val turns an empty or non-numeric shift id into 0 rather than
                    // throwing.
                    objSwipe.ShiftId_new = Convert.ToInt32(Conversion.Val(hdnShiftIdnew.Value));

                    // A locked date blocks only approval; a rejection on a locked date goes on to
                    // be saved.
                    if (objSwipe.chkDailyAttenEntry(objSwipe.EmpCode, Convert.ToDateTime(objSwipe.FromDate), ref chkDailyReq) && chkDailyReq == 1)
                    {
                        if (drpAppStatus.SelectedValue == "A")
                        {
                            lblErrMsg.Text = "* Can not approve shift change request for " + HttpUtility.HtmlEncode(hdnemp_name.Value)
                                + "-" + HttpUtility.HtmlEncode(hdnemp_t_code.Value) + " on " + HttpUtility.HtmlEncode(Convert.ToString(hdnFromDate.Value ?? ""))
                                + " as date is locked by admin.";
                            break;
                        }

                    }
                    // A failed save sets the message but does not stop the loop, so later checked
                    // rows are still processed.
                    if (objSwipe.SaveSwipeRequest(false, false) == false)
                    {
                        lblErrMsg.Text = "Record not saved.";
                    }
                    else
                    {
                        isSaved = true;
                    }
                }   
            }
            // Nothing selected shows a prompt. Saves with no error redirect to the approver home.
            // Saves with some error rebind the list. An error with no save leaves the list as it
            // was.
            if (isSelected == false)
            {
                lblErrMsg.Text = "* Please Select Atleast One Record";
            }
            else if (isSaved && lblErrMsg.Text == "")
            {
                Response.Redirect("~/HodReqHome.aspx?cl=" + General.EncodeData("ApproveShift"), false);
            }
            else if (isSaved)
            {
                FillList();
            }

        }

    }

/*
 * Lets the signed-in employee list, search, add, edit and remove rectangular geographic fences,
 * each defined by four corner latitude/longitude pairs. On the first request Page_Load reads the
 * attendance settings, and the fence list is bound only when the fence flag equals "Y". MultiView1
 * switches between the list (view 0) and the entry form (view 1). The hidden fields hdnFenceID and
 * hdnexistRecord carry the record being edited across postbacks, and clearFill resets them. Row
 * binding and row selection both read hdnReqStatus and compare the row's employee code with
 * hdnEmpCode, so only the creator's in-process fences (status 1) can be ticked for removal or
 * opened for editing.
 */
#region Using directives



using SpineCommon;
using SpineAttendance;
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;

#endregion

public partial class fenceApplication : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
{
    /// <summary>
    /// Recreated from the session provider inside each handler before use, because a new page
    /// instance serves every request.
    /// </summary>
    SpineAttendance.DailyAttenInfo objDailyAtten = null;

    protected void Page_Load(object sender, System.EventArgs e)
    {
        // Labels keep their text through ViewState, so they are cleared each request to stop an
        // earlier postback's message from showing again.
        lblErrMsg.Text = "";
        lblErrMsg1.Text = "";
        lblMsg.Text = "";
        if (!IsPostBack)
        {

            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("attendance");

            //To validate the Record
            SelmeZo.SelmeZo objLeave = new SelmeZo.SelmeZo();
            objLeave.ValidateHRMobile(Convert.ToString(Session["ModuleKey"]));

            // Kept in a hidden field so that row binding and row selection can compare each row's
            // owner with the current employee.
            hdnEmpCode.Value = Convert.ToString(General.GetCurrentEmp());

            HRUserSetup.PayslipUserSetUp objuser = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
            objuser.GetAttenSett();

            // A null setting becomes an empty string, so the list stays unbound and no view is
            // chosen unless the flag is exactly "Y".
            string flg = objuser.AllowEmpFenceNew ?? "";
            hdnAllowEmpfence.Value = Convert.ToString(flg);
            if (hdnAllowEmpfence.Value == "Y")
            {
                FillGrid();
                MultiView1.ActiveViewIndex = 0;
                lblTopHeader.Text = "Attendance";
                lblHeader.Text = "Fence Master"; 
            }
        }
    }





    /// <summary>
    /// Reconfigures SqlDataSource1 through getFenceMasteDetails and then binds listView1. The
    /// filter is rebuilt from the search box and field list on every call, so every handler that
    /// changes the data, the search or the page calls this method again.
    /// </summary>
    private void FillGrid()
    {
        objDailyAtten = new SpineAttendance.DailyAttenInfo(Convert.ToString(Session["Provider"]));
        objDailyAtten.getFenceMasteDetails(ref SqlDataSource1, true);

        if (txtSearch.Text.Trim() != string.Empty && cboFields.SelectedValue.Trim() != string.Empty)
        {
            // Builds a prefix match that is applied only when both the text and the field are set.
            // For example, field FenceName and text O'Hare give "Convert(
            // FenceName,'System.String') like 'O''Hare%'". Doubling the quote keeps the literal
            // closed.
            SqlDataSource1.FilterExpression = "" + "Convert( " + cboFields.Items[cboFields.SelectedIndex].Value + ",'System.String') like '" + txtSearch.Text.Trim().Replace("'", "''") + "%'" + "";
        }

        else
        {
            SqlDataSource1.FilterExpression = "";
        }
        listView1.DataBind();
    }



    private void Page_PreInit(object sender, System.EventArgs e)
    {
        // The theme must be assigned in PreInit, because ASP.NET rejects theme changes made later
        // in the page life cycle.
        this.Page.Theme = General.MobileTheme;
    }

    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            // Checks run in order, and the first blank field sets its message and stops, so only
            // one error shows at a time.
            if (txtFenceName.Text.Trim() == "")
            {
                lblErrMsg.Text = "* Fence name cannot be blank";
                return;
            }
            if (txtNWX.Text.Trim() == "")
            {
                lblErrMsg.Text = "* North West Latitude cannot be blank";
                return;
            }
            if (txtNWY.Text.Trim() == "")
            {
                lblErrMsg.Text = "* North West Longitude cannot be blank";
                return;
            }
            if (txtNEX.Text.Trim() == "")
            {
                lblErrMsg.Text = "* North East Latitude cannot be blank";
                return;
            }
            if (txtNEY.Text.Trim() == "")
            {
                lblErrMsg.Text = "* North East longitude cannot be blank";
                return;
            }
            if (txtSWX.Text.Trim() == "")
            {
                lblErrMsg.Text = "* South West Latitude cannot be blank";
                return;
            }
            if (txtSWY.Text.Trim() == "")
            {
                lblErrMsg.Text = "* South West Longitude cannot be blank";
                return;
            }
            if (txtSEX.Text.Trim() == "")
            {
                lblErrMsg.Text = "* South East Latitude cannot be blank";
                return;
            }
            if (txtSEY.Text.Trim() == "")
            {
                lblErrMsg.Text = "* South East longitude cannot be blank";
                return;
            }
            if (Convert.ToDouble(txtNWY.Text) > Convert.ToDouble(txtNEY.Text))
            {
                lblErrMsg.Text = "* Please set proper co-ordinates, as North West Longitude can not be greater than North East Longitude";
                return;
            }
            if (Convert.ToDouble(txtSWY.Text) > Convert.ToDouble(txtSEY.Text))
            {
                lblErrMsg.Text = "* Please set proper co-ordinates, as South West Longitude can not be greater than South East Longitude";
                return;
            }
            if (Convert.ToDouble(txtNWX.Text) < Convert.ToDouble(txtSWX.Text))
            {
                lblErrMsg.Text = "* Please set proper co-ordinates, as North West Latitude can not be less than South West Latitude";
                return;
            }
            if (Convert.ToDouble(txtNEX.Text) < Convert.ToDouble(txtSEX.Text))
            {
                lblErrMsg.Text = "* Please set proper co-ordinates, as North East Latitude can not be less than South East Latitude";
                return;
            }
            objDailyAtten = new SpineAttendance.DailyAttenInfo(Convert.ToString(Session["Provider"]));
            // Val reads the leading number, so an empty hidden field gives 0, which means a new
            // fence whose name is always checked for duplicates. When editing, the duplicate check
            // runs only if the name differs, ignoring case, from the name loaded in
            // hdnexistRecord, so saving under the fence's own name passes.
            if (Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnFenceID.Value ?? "")) == 0)
            {
                if (objDailyAtten.checkFencemasterExists(txtFenceName.Text.Trim()) == true)
                {
                    lblErrMsg.Text = txtFenceName.Text + " is already exist.";
                    return;
                }
            }
            else if (hdnexistRecord.Value.ToUpper() != txtFenceName.Text.ToUpper().Trim() && Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnFenceID.Value ?? "")) != 0)
            {
                if (objDailyAtten.checkFencemasterExists(txtFenceName.Text.Trim()) == true)
                {
                    lblErrMsg.Text = txtFenceName.Text + " is already exist.";
                    return;
                }
            }

            // A fenceID of 0 marks the record as new for the save call, and a non-zero ID
            // identifies the fence being edited.
            objDailyAtten.fenceID = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnFenceID.Value ?? ""));
            objDailyAtten.fenceName = txtFenceName.Text;
            objDailyAtten.NEX = Convert.ToDouble(Microsoft.VisualBasic.Conversion.Val(txtNEX.Text));
            objDailyAtten.NEY = Convert.ToDouble(Microsoft.VisualBasic.Conversion.Val(txtNEY.Text));
            objDailyAtten.NWX = Convert.ToDouble(Microsoft.VisualBasic.Conversion.Val(txtNWX.Text));
            objDailyAtten.NWY = Convert.ToDouble(Microsoft.VisualBasic.Conversion.Val(txtNWY.Text));
            objDailyAtten.SEX = Convert.ToDouble(Microsoft.VisualBasic.Conversion.Val(txtSEX.Text));
            objDailyAtten.SEY = Convert.ToDouble(Microsoft.VisualBasic.Conversion.Val(txtSEY.Text));
            objDailyAtten.SWX = Convert.ToDouble(Microsoft.VisualBasic.Conversion.Val(txtSWX.Text));
            objDailyAtten.SWY = Convert.ToDouble(Microsoft.VisualBasic.Conversion.Val(txtSWY.Text));
            objDailyAtten.emp_code = Convert.ToInt32(General.GetCurrentEmp());
            objDailyAtten.FenceCreatedDate = SpineCommon.GlobalFunctions.getDateTimeNow();
            // Status 1 is the state that row binding shows as "In Process", so every save, whether
            // new or edited, leaves the fence editable by its creator.
            objDailyAtten.FenceReqStatus = 1;

            // If the save fails, the form stays on view 1 so the entered values remain for
            // correction.
            if (objDailyAtten.SaveFenceMasterForMobile(false) == false)
            {
                lblErrMsg.Text = "* Cannot save fence data, Contact Administrator";
                return;
            }

            // Rebinding before returning to the list makes the saved fence visible with the
            // current filter.
            FillGrid();
            MultiView1.ActiveViewIndex = 0;
        }
        catch (Exception Ex)
        {
            lblErrMsg.Text = Ex.Message;
        }
    }

    protected void btnCancel_Click(object sender, EventArgs e)
    {
        MultiView1.ActiveViewIndex = 0;
    }

    /// <summary>
    /// Walks every list row and acts on the ticked ones. A fence in use sets a message and ends the
    /// loop, but blnChanged stays true, so the list is still rebound. A failed delete ends the loop
    /// with blnChanged false, and the list is not rebound. Fences deleted earlier in the loop stay
    /// deleted in both cases.
    /// </summary>
    protected void btnRemove_Click(object sender, EventArgs e)
    {
        try
        {
            HiddenField hdnAppId = null;
            objDailyAtten = new SpineAttendance.DailyAttenInfo(Convert.ToString(Session["Provider"]));
            bool blnSelected = false;
            bool blnChanged = true;

            CheckBox objCheckbox = null;
            Label lblFenceName = null;
            for (int i = 0; i < listView1.Items.Count; i++)
            {
                // The checkbox is enabled only on the current employee's in-process rows (see
                // ItemDataBound), so only those rows can be ticked here.
                objCheckbox = (CheckBox)listView1.Items[i].FindControl("chkItem");
                if (objCheckbox != null)
                {
                    if (objCheckbox.Checked)
                    {
                        blnSelected = true;
                        hdnAppId = (HiddenField)listView1.Items[i].FindControl("hdnFenceIdVal");
                        lblFenceName = (Label)listView1.Items[i].FindControl("lblFenceName");
                        if (objDailyAtten.CheckFenceInUse(Convert.ToInt32(hdnAppId.Value)))
                        {
                            lblErrMsg1.Text = "Unable to remove fence " + lblFenceName.Text + ", Since Fence is in use";
                            break;
                        }
                        objDailyAtten.emp_code = Convert.ToInt32(General.GetCurrentEmp());
                        if (objDailyAtten.DeleteFence(Convert.ToInt32(hdnAppId.Value), true) == false)
                        {
                            blnChanged = false;
                            break;
                        }
                    }
                }
            }
            if (blnSelected == false)
            {
                lblErrMsg1.Text = "Please select Record";
                return;
            }

            if (blnChanged == false)
            {
                // The generic text is used only when no other message was already set during this
                // request.
                if (lblErrMsg1.Text == "")
                {
                    lblErrMsg1.Text = "Unable to Remove Some Records";
                    return;
                }
            }
            else
            {
                FillGrid();

            }
        }
        catch (Exception Ex)
        {
            lblErrMsg.Text = Ex.Message;
        }
    }

    /// <summary>
    /// Clearing the form also empties hdnFenceID, so the next save is treated as a new fence.
    /// </summary>
    protected void btnAddExpense_Click(object sender, EventArgs e)
    {
        clearFill();
        MultiView1.ActiveViewIndex = 1;
    }

    protected void cboFields_SelectedIndexChanged(object sender, EventArgs e)
    {
        FillGrid();
    }

    protected void txtSearch_TextChanged(object sender, EventArgs e)
    {
        FillGrid();
    }

    protected void listView1_DataBound(object sender, EventArgs e)
    {

        if (listView1.Items.Count == 0)
        {
            lblMsg.Text = "Details not found.";
        }
        else
        {

            // hdnTotalRecordCount is filled by SqlDataSource1_Selected during the select that
            // DataBind triggers, so it is current when this handler runs. The pager block is
            // hidden when that count is 5 or less.
            if (Microsoft.VisualBasic.Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
            {

                HtmlControl objDiv = null;
                objDiv = (HtmlControl)listView1.FindControl("divPager");
                if (objDiv != null)
                {
                    objDiv.Visible = false;
                }
            }
        }

        // The search field list is filled on the first bind and offers a single field.
        if (cboFields.Items.Count == 0)
        {
            cboFields.Items.Add(new ListItem("Fence Name", "FenceName"));
        }
    }

    /// <summary>
    /// Each row's checkbox starts disabled. It is enabled only when the row's employee code equals
    /// hdnEmpCode and the status is "1". Statuses 1, 2 and 3 get a colour and a tooltip, and any
    /// other value keeps the default look. If a control is missing, the resulting exception is
    /// caught and shown in lblErrMsg1.
    /// </summary>
    protected void listView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        try
        {
            Label lblFenceName = null;

            HiddenField hdnEmpCodeval = null;
            HiddenField hdnReqStatus = null;
            CheckBox chkEdit = null;
            lblFenceName = (Label)e.Item.FindControl("lblFenceName");
            hdnEmpCodeval = (HiddenField)e.Item.FindControl("hdnEmpCodeVal");
            hdnReqStatus = (HiddenField)e.Item.FindControl("hdnReqStatus");
            chkEdit = (CheckBox)e.Item.FindControl("chkItem");
            chkEdit.Enabled = false;

            if (hdnEmpCodeval.Value == hdnEmpCode.Value && hdnReqStatus.Value == "1")
            {
                chkEdit.Enabled = true;
            }
            if (hdnReqStatus.Value == "1")
            {
                lblFenceName.ForeColor = System.Drawing.ColorTranslator.FromHtml("#737978");
                lblFenceName.Attributes["title"] = "In Process";
            }
            else if (hdnReqStatus.Value == "2")
            {
                lblFenceName.ForeColor = System.Drawing.ColorTranslator.FromHtml("#28b779");
                lblFenceName.Attributes["title"] = "Approved";
            }
            else if (hdnReqStatus.Value == "3")
            {
                lblFenceName.ForeColor = System.Drawing.ColorTranslator.FromHtml("#FFA1A1");
                lblFenceName.Attributes["title"] = "Rejected";
            }
        }
        catch (Exception Ex)
        {
            lblErrMsg1.Text = Ex.Message;
        }
    }

    /// <summary>
    /// Rebinding after a page change supplies the new page's rows with the current filter
    /// reapplied.
    /// </summary>
    protected void listView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        FillGrid();
    }

    /// <summary>
    /// Loads the selected fence into the form only for the current employee's in-process rows.
    /// hdnexistRecord keeps the loaded name for the rename check in btnSave_Click, and hdnFenceID
    /// marks edit mode. If the lookup returns no rows, the list stays shown.
    /// </summary>
    protected void listView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        clearFill();

        HiddenField hdnFenceId = null;
        HiddenField hdnempCode = null;
        HiddenField reqStatus = null;
        hdnFenceId = (HiddenField)listView1.Items[listView1.SelectedIndex].FindControl("hdnFenceIdVal");
        hdnempCode = (HiddenField)listView1.Items[listView1.SelectedIndex].FindControl("hdnEmpCodeVal");
        reqStatus = (HiddenField)listView1.Items[listView1.SelectedIndex].FindControl("hdnReqStatus");
        if (hdnEmpCode.Value == hdnempCode.Value && reqStatus.Value == "1")
        {
            objDailyAtten = new SpineAttendance.DailyAttenInfo(Convert.ToString(Session["Provider"]));
            DataTable dtbl = new DataTable();
            
            dtbl = objDailyAtten.getFenceDetails(hdnFenceId.Value);
            if (dtbl.Rows.Count > 0)
            {
                txtFenceName.Text = Convert.ToString(dtbl.Rows[0]["FenceName"]);
                txtNEX.Text = Convert.ToString(dtbl.Rows[0]["NEX"]);
                txtNEY.Text = Convert.ToString(dtbl.Rows[0]["NEY"]);
                txtNWX.Text = Convert.ToString(dtbl.Rows[0]["NWX"]);
                txtNWY.Text = Convert.ToString(dtbl.Rows[0]["NWY"]);
                txtSEX.Text = Convert.ToString(dtbl.Rows[0]["SEX"]);
                txtSEY.Text = Convert.ToString(dtbl.Rows[0]["SEY"]);
                txtSWX.Text = Convert.ToString(dtbl.Rows[0]["SWX"]);
                txtSWY.Text = Convert.ToString(dtbl.Rows[0]["SWY"]);
                hdnexistRecord.Value = Convert.ToString(dtbl.Rows[0]["FenceName"]);
                hdnFenceID.Value= hdnFenceId.Value;
                MultiView1.ActiveViewIndex = 1;
            }
            return;
        }
        else
        {
            // flg records that the "another user" message has already been set, so the
            // status-based message does not overwrite it. The list is then rebound to restore its
            // normal state.
            string flag = "";
            bool flg = false;
            if (reqStatus.Value == "1")
            {
                lblErrMsg1.Text = "You can not edit Fence, Since this fence is registered by another User";
                flg = true;
            }
            if (reqStatus.Value == "2")
            {
                flag = "Approved";
            }
            else if (reqStatus.Value == "3")
            {
                flag = "Rejected";
            }
            if (!flg)
            {
                lblErrMsg1.Text = "As this fence is already " + flag + ", So Can not edit Fence";
            }
            FillGrid();
        }
    }

    /// <summary>
    /// Resets every entry field and both hidden fields, so no values or edit state from a
    /// previously opened fence carry over into the form.
    /// </summary>
    private void clearFill()
    {
        txtFenceName.Text = "";
        txtNWX.Text = "";
        txtNWY.Text = "";
        txtNEX.Text = "";
        txtNEY.Text = "";
        txtSEX.Text = "";
        txtSEY.Text = "";
        txtSWX.Text = "";
        txtSWY.Text = "";
        hdnFenceID.Value = "";
        hdnexistRecord.Value= "";
    }

    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // The selected row count is stored here so that listView1_DataBound can decide whether to
        // show the pager.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }
}

/*
 * Lets a signed-in employee request a geofence by its corner coordinates, list their own active
 * and de-activated fences, and delete them. On first load the page logs the visit, shows the list
 * view and reads a client setting that decides whether the Add and Remove buttons appear. Saving
 * checks the SW and SE corner values against pending or active requests, then inserts a new row
 * with status P and logs it. Deletion runs either when a list item is selected or from the Remove
 * button, using the fence ID that selection stores in hdnFenceID; active fences also go through
 * PROC_U_DEL_FENCE. The list's query is built as text in txtSearch_TextChanged, and its row count
 * is copied into hdnTotalRecordCount when SqlDataSource1 selects or the pager changes.
 */
using SpineCommon;
using SpineSessions;
using System;
using System.Web.UI.WebControls;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Diagnostics;

public partial class fenceApplication : System.Web.UI.Page
{
    /// <summary>
    /// Session wrapper whose UserCode each handler reads; a null UserCode on first load sends the
    /// user to the session-expired page.
    /// </summary>
    SpineSESsion mySession = new SpineSESsion();
    /// <summary>
    /// These are static, so their values are shared by every request to this page class in the
    /// application, not kept per user; EmpCode is overwritten on each first load.
    /// </summary>
    public static string EmpCode, LogCode, ApplFlag;
    public static Boolean AllowEmpTravReq;
    public static Boolean tabFlag;
    public string query;

    protected void Page_Load(object sender, EventArgs e)
    {
        // Setup runs only on the first request; postbacks keep the view, button visibility and
        // hidden values from view state.
        if (!IsPostBack)
        {
            if (mySession.UserCode != null)
            {
                // Records the visit in the user log trail before the rest of the page is set up.
                SpineTranOperation.userLogTrail(mySession.UserCode, "fenceApplicationReq.aspx", "Fence Request");
                MultiView1.SetActiveView(view1);
                // Static client IDs let client script find the list by its server ID;
                // listView1_ItemDataBound switches it back to AutoID when items bind.
                listView1.ClientIDMode = ClientIDMode.Static;
                EmpCode = mySession.UserCode;
                hdnEmpCode.Value = EmpCode;
                SpineTranOperation.GetEmpOffAdd(hdnEmpCode.Value);
                // The client setting decides the buttons: "A" shows Add and Remove, "N" hides
                // both, and any other value leaves them as the markup declares.
                hdnAllowEmpfence.Value = SpineFunc.getGeneralValue("ATT_FENCEEMP_RIMS_TYPE_FLAG", "CLIENT_DETAILS").ToString();
                hdnAllowEmpfence.ClientIDMode = ClientIDMode.Static;
                if (hdnAllowEmpfence.Value == "A")
                {
                    btnAddExpense.Visible = true;
                    btnRemove.Visible = true;
                    btnRemove.Enabled = true;

                }
                else if (hdnAllowEmpfence.Value == "N")
                {
                    btnAddExpense.Visible = false;
                    btnRemove.Visible = false;
                }
            }
            else { Response.Redirect("~/SessionExp.aspx"); }
        }
    }

    /// <summary>
    /// Changing the search field clears the search text so the old term is not applied to the newly
    /// chosen field.
    /// </summary>
    protected void cboFields_SelectedIndexChanged(object sender, EventArgs e)
    {
        txtSearch.Text = "";
    }

    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            DataTable dtCre, dtUpd;
            string strQry;
            string fname = Convert.ToString(txtFenceName.Text);
            // Single quotes are doubled because the value is placed inside a quoted SQL literal; a
            // null UserCode becomes an empty string.
            string empCode = (mySession.UserCode ?? "").Replace("'", "''");
            string chkEmployee = string.Empty;
            // Only the SW and SE corner values are compared, and only against requests with status
            // P or A, so rejected or de-activated fences with the same corners do not block a new
            // request. A non-numeric entry makes Convert.ToDecimal throw here, which lands in the
            // catch below.
            chkEmployee = "SELECT * FROM [ATT_FENCE_API] WHERE SWX = '" + Convert.ToDecimal(txtSWX.Text) + "' AND SWY = '" + Convert.ToDecimal(txtSWY.Text) + "' AND SEX = '" + Convert.ToDecimal(txtSEX.Text) + "' AND SEY = '" + Convert.ToDecimal(txtSEY.Text) + "' and REQ_STATUS IN('P','A')";
            dtCre = SpineOperation.Select_Records(chkEmployee);
            if (dtCre.Rows.Count > 0)
            {
                SpineOperation.ShowMessage(lblErrMsg, "Selected Co-ordinates for the fence has already been applied.", SpineOperation.MessageType.Warning);
            }
            else
            {
                // New requests always start with status P; the session user's code fills both
                // ESSIUSER and EMP_CODE, and the date comes from the database server's GETDATE().
                // Decimals are turned into text with the current culture when concatenated.
                strQry = "INSERT INTO ATT_FENCE_API(FENCENAME, SWX, SWY, SEX, SEY, NWX, NWY, NEX, NEY, ESSIUSER, ESSIDATE, CLIENT_CODE, EMP_CODE, REQ_STATUS)" +
                   " VALUES('" + fname.Replace("'", "''") + "', " +
                   " '" + Convert.ToDecimal(txtSWX.Text) + "'" +
                   ",'" + Convert.ToDecimal(txtSWY.Text) + "'" +
                   ",'" + Convert.ToDecimal(txtSEX.Text) + "'" +
                   ",'" + Convert.ToDecimal(txtSEY.Text) + "'" +
                   ",'" + Convert.ToDecimal(txtNWX.Text) + "'" +
                   ",'" + Convert.ToDecimal(txtNWY.Text) + "'" +
                   ",'" + Convert.ToDecimal(txtNEX.Text) + "'" +
                   ",'" + Convert.ToDecimal(txtNEY.Text) + "'" +
                   ",'" + empCode + "'" +
                   ", GETDATE()" +
                   ",'" + SpineBase.ClientCode + "'" +
                   ",'" + empCode + "'" +
                   ",'P')";
                string[] qryList = { strQry };
                SpineOperation.ExecuteMultipleQuery(qryList);
                // Logs the insert text under the fence name as a NEW action on ATT_FENCE_API.
                SpineRecordCount.save_rec_count(SpineBase.ClientCode, Convert.ToString(txtFenceName.Text), strQry, "Fence Request", "NEW", "ATT_FENCE_API");
                SpineOperation.ShowMessage(lblMsg, "Your Request for a fence with the given co-ordinates has been sent for Approval.");
                // Runs only after a successful insert, so every coordinate box has already parsed
                // once and will parse again inside resetZero.
                resetZero();
            }
        }
        catch (Exception exc)
        {
            // Hides any success text so a failure does not show both messages.
            lblMsg.Visible = false;
            SpineOperation.ShowMessage(lblErrMsg, "Your request could not be saved. Please check the co-ordinates and try again.", SpineOperation.MessageType.Warning);
            Trace.Write(exc.ToString());
        }
    }

    /// <summary>
    /// After a save, blanks each coordinate box whose value is zero and leaves the others as typed;
    /// for example "0.000" parses to 0 and is cleared, while "12.5" stays. All eight conversions
    /// run before any box changes, so one unparseable box throws and leaves every box untouched.
    /// </summary>
    public void resetZero()
    {
        decimal SWX = Convert.ToDecimal(txtSWX.Text);
        decimal SWY = Convert.ToDecimal(txtSWY.Text);
        decimal SEX = Convert.ToDecimal(txtSEX.Text);
        decimal SEY = Convert.ToDecimal(txtSEY.Text);
        decimal NWX = Convert.ToDecimal(txtNWX.Text);
        decimal NWY = Convert.ToDecimal(txtNWY.Text);
        decimal NEX = Convert.ToDecimal(txtNEX.Text);
        decimal NEY = Convert.ToDecimal(txtNEY.Text);
        if (SWX == 0)
        {
            txtSWX.Text = "";
        }
        if (SWY == 0)
        {
            txtSWY.Text = "";
        }
        if (SEX == 0)
        {
            txtSEX.Text = "";
        }
        if (SEY == 0)
        {
            txtSEY.Text = "";
        }
        if (NWX == 0)
        {
            txtNWX.Text = "";
        }
        if (NWY == 0)
        {
            txtNWY.Text = "";
        }
        if (NEX == 0)
        {
            txtNEX.Text = "";
        }
        if (NEY == 0)
        {
            txtNEY.Text = "";
        }

    }
    /// <summary>
    /// Rebuilds SqlDataSource1's SELECT for the session user; every branch lists only statuses A
    /// and D and adds a ReqStatus label column from the CASE. The query is left unchanged when
    /// UserCode is null or empty.
    /// </summary>
    protected void txtSearch_TextChanged(object sender, EventArgs e)
    {
        string userCode = mySession.UserCode;
        if (!String.IsNullOrEmpty(userCode))
        {
            string empCode = userCode.Replace("'", "''");
            string searchText = txtSearch.Text.Trim().Replace("'", "''");
            // The empty and non-empty cases build the same queries; with empty text the FenceName
            // filter becomes LIKE '%'.
            if (txtSearch.Text != "")
            {
                // FenceName search is a prefix match ordered by name: typing "Gate" gives
                // FenceName LIKE 'Gate%'. Any other field ignores the text and orders by
                // CREATED_DATE, newest first.
                if (cboFields.SelectedValue == "FenceName")
                {
                    SqlDataSource1.SelectCommand = "SELECT *,CASE WHEN REQ_STATUS = 'E' THEN 'No Fence found'" +
                    " WHEN REQ_STATUS = 'D' THEN 'De-Activated'" +
                    " WHEN REQ_STATUS = 'R' THEN 'Rejected'" +
                    " WHEN REQ_STATUS = 'P' THEN 'Pending'" +
                    " WHEN REQ_STATUS = 'A' THEN 'Active'" +
                    " END AS ReqStatus FROM ATT_FENCE_API WHERE EMP_CODE = '" + empCode + "' AND REQ_STATUS IN('A','D') AND FenceName LIKE '" + searchText + "%'  ORDER BY FENCENAME";
                }
                else
                {
                    SqlDataSource1.SelectCommand = "SELECT *,CASE WHEN REQ_STATUS = 'E' THEN 'No Fence found'" +
                     " WHEN REQ_STATUS = 'D' THEN 'De-Activated'" +
                     " WHEN REQ_STATUS = 'R' THEN 'Rejected'" +
                     " WHEN REQ_STATUS = 'P' THEN 'Pending'" +
                     " WHEN REQ_STATUS = 'A' THEN 'Active'" +
                     " END AS ReqStatus FROM ATT_FENCE_API WHERE EMP_CODE = '" + empCode + "' AND REQ_STATUS IN('A','D')ORDER BY CREATED_DATE DESC";
                }
            }
            else
            {
                if (cboFields.SelectedValue == "FenceName")
                {
                    SqlDataSource1.SelectCommand = "SELECT *,CASE WHEN REQ_STATUS = 'E' THEN 'No Fence found'" +
                    " WHEN REQ_STATUS = 'D' THEN 'De-Activated'" +
                    " WHEN REQ_STATUS = 'R' THEN 'Rejected'" +
                    " WHEN REQ_STATUS = 'P' THEN 'Pending'" +
                    " WHEN REQ_STATUS = 'A' THEN 'Active'" +
                    " END AS ReqStatus FROM ATT_FENCE_API WHERE EMP_CODE = '" + empCode + "' AND REQ_STATUS IN('A','D') AND FenceName LIKE '" + searchText + "%'  ORDER BY FENCENAME";
                }
                else
                {
                    SqlDataSource1.SelectCommand = "SELECT *,CASE WHEN REQ_STATUS = 'E' THEN 'No Fence found'" +
                    " WHEN REQ_STATUS = 'D' THEN 'De-Activated'" +
                    " WHEN REQ_STATUS = 'R' THEN 'Rejected'" +
                    " WHEN REQ_STATUS = 'P' THEN 'Pending'" +
                    " WHEN REQ_STATUS = 'A' THEN 'Active'" +
                    " END AS ReqStatus FROM ATT_FENCE_API WHERE EMP_CODE = '" + empCode + "' AND REQ_STATUS IN('A','D')ORDER BY CREATED_DATE DESC";
                }
            }
        }
    }

    /// <summary>
    /// Runs after SqlDataSource1 executes; stores the affected row count in hdnTotalRecordCount and
    /// shows "No Record found" for zero rows. Only an empty-string UserCode reaches the "No
    /// Employee under you" branch, since null passes the first test.
    /// </summary>
    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        if (mySession.UserCode != "")
        {
            hdnTotalRecordCount.Value = e.AffectedRows.ToString();
            if (e.AffectedRows == 0)
            {
                SpineOperation.ShowMessage(lblErrMsg1, "No Record found");
            }
            else
                SpineOperation.HideMessage(lblErrMsg1);
        }
        else
            SpineOperation.ShowMessage(lblErrMsg1, "No Employee under you");

    }

    protected void listView1_DataBound(object sender, EventArgs e)
    {
    }

    /// <summary>
    /// After paging, replaces the count with the pager's TotalRowCount, which covers all rows
    /// rather than the current page; nothing changes if DataPager1 is not found inside the list.
    /// </summary>
    protected void listView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        DataPager dp = (DataPager)listView1.FindControl("DataPager1");
        if (dp != null)
            hdnTotalRecordCount.Value = Convert.ToString(dp.TotalRowCount);
    }

    /// <summary>
    /// Selecting an item deletes the fence at once, chosen by the status in that item's
    /// hdnReqStatus field, and stores its ID in hdnFenceID for btnRemove_Click. The SelectedIndex
    /// guard means an index of -1 or one beyond the current items does nothing.
    /// </summary>
    protected void listView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        ListViewItem item = null;
        if (listView1.SelectedIndex >= 0 && listView1.SelectedIndex < listView1.Items.Count)
            item = listView1.Items[listView1.SelectedIndex];
        if (item != null)
        {
            HiddenField hdnFenceIdVal = (HiddenField)item.FindControl("hdnFenceIdVal");
            HiddenField hdnEmpCodeVal = (HiddenField)item.FindControl("hdnEmpCodeVal");
            HiddenField hdnstatus = (HiddenField)item.FindControl("hdnReqStatus");
            if (hdnFenceIdVal != null && hdnEmpCodeVal != null)
            {
                hdnFenceID.Value = hdnFenceIdVal.Value;
                string fenceIdVal = hdnFenceIdVal.Value.Replace("'", "''");
                // Deletion is limited to the session user's own rows rather than the employee code
                // stored in the item.
                string empCodeVal = (mySession.UserCode ?? "").Replace("'", "''");
                // Pending fences are not deleted; the item's hidden values are cleared so a later
                // postback does not reuse them.
                if (Convert.ToString(hdnstatus.Value) == "P")
                {
                    SpineOperation.ShowMessage(lblErrMsg1, "You cannot delete the Fence. The fence is still pending");
                    SpineOperation.HideMessage(lblMsg1);
                    hdnFenceIdVal.Value = "";
                    hdnstatus.Value = "";
                }
                else if (Convert.ToString(hdnstatus.Value) == "A")
                {
                    DataRow dr, dr1;
                    string strUpt;
                    // The REQ_STATUS = 'A' condition means the row is deleted only if it is still
                    // active when the statement runs.
                    strUpt = "DELETE FROM ATT_FENCE_API WHERE FENCEID = '" + fenceIdVal + "' AND EMP_CODE = '" + empCodeVal + "' AND REQ_STATUS = 'A'";
                    dr = SpineOperation.GetData(strUpt);
                    // The follow-up steps run only when GetData returns a non-null row.
                    if (dr != null)
                    {
                        // For active fences the stored procedure is then called with the employee
                        // code, 'T', the fence ID and 'D'; its result is not checked.
                        String strDelExec = "exec PROC_U_DEL_FENCE '" + empCodeVal + "','T','" + fenceIdVal + "','D'";
                        dr1 = SpineOperation.GetData(strDelExec);

                        SpineOperation.ShowMessage(lblMsg1, "You fence has been deleted");
                        SpineOperation.HideMessage(lblErrMsg1);
                        // A rebind failure hides the success text and writes the error to the
                        // trace, but the delete is still logged below.
                        try
                        {
                            listView1.DataBind();
                        }
                        catch (Exception ex)
                        {
                            lblMsg1.Visible = false;
                            Trace.Write(ex.ToString());
                        }
                        // Logged before the hidden field is cleared at the end of this branch, so
                        // the record-count entry still carries the fence ID.
                        SpineRecordCount.save_rec_count(SpineBase.ClientCode, Convert.ToString(hdnFenceIdVal.Value), strUpt, "Fence Request", "DELETE", "ATT_FENCE_API");
                    }
                    hdnFenceIdVal.Value = "";
                    hdnEmpCodeVal.Value = "";
                }
                else if (hdnstatus.Value != "A")
                {
                    DataRow dr;
                    string strUpt;
                    strUpt = "DELETE FROM ATT_FENCE_API WHERE FENCEID = '" + fenceIdVal + "' AND EMP_CODE = '" + empCodeVal + "' AND REQ_STATUS IN ('D','R')";
                    dr = SpineOperation.GetData(strUpt);
                    if (dr != null)
                    {
                        SpineOperation.ShowMessage(lblMsg1, "You fence has been deleted");
                        SpineOperation.HideMessage(lblErrMsg1);
                        try
                        {
                            listView1.DataBind();
                        }
                        catch (Exception ex)
                        {
                            lblMsg1.Visible = false;
                            Trace.Write(ex.ToString());
                        }
                        SpineRecordCount.save_rec_count(SpineBase.ClientCode, Convert.ToString(hdnFenceIdVal.Value), strUpt, "Fence Request", "DELETE", "ATT_FENCE_API");
                    }
                    hdnFenceIdVal.Value = "";
                    hdnEmpCodeVal.Value = "";
                }
            }
        }
    }
    /// <summary>
    /// Switches to the entry form in view2 and enables Save.
    /// </summary>
    protected void btnAddExpense_Click(object sender, EventArgs e)
    {
        MultiView1.SetActiveView(view2);
        btnSave.Enabled = true;
    }
    protected void btnCancel_Click(object sender, EventArgs e)
    {
        final();
    }
    /// <summary>
    /// Redirecting to the page itself ends the current response and starts a fresh non-postback
    /// request, so Page_Load shows view1 again and the inputs start empty.
    /// </summary>
    public void final()
    {
        Response.Redirect("fenceApplicationReq.aspx");
    }
    /// <summary>
    /// Page_Load set the list to Static IDs; the first item bound switches the list, plus that
    /// item's hidden fields and divBox, to AutoID. Later items skip the block because the list is
    /// already AutoID, so their controls take the list's mode.
    /// </summary>
    protected void listView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        if (listView1.ClientIDMode != ClientIDMode.AutoID)
        {
            listView1.ClientIDMode = ClientIDMode.AutoID;
            Control hdnEmpCodeVal = e.Item.FindControl("hdnEmpCodeVal");
            Control hdnReqStatus = e.Item.FindControl("hdnReqStatus");
            Control divBox = e.Item.FindControl("divBox");
            if (hdnEmpCodeVal != null)
                hdnEmpCodeVal.ClientIDMode = ClientIDMode.AutoID;
            if (hdnReqStatus != null)
                hdnReqStatus.ClientIDMode = ClientIDMode.AutoID;
            if (divBox != null)
                divBox.ClientIDMode = ClientIDMode.AutoID;
        }
    }
    protected void btnRemove_Click(object sender, EventArgs e)
    {
        bool chkstatus = false;
        DataRow dr, dr1;
        DataTable dtCur;
        string fenceId;
        string emp = (mySession.UserCode ?? "").Replace("'", "''");

        // An empty value or "1" counts as no selection.
        if (String.IsNullOrEmpty(hdnFenceID.Value) || hdnFenceID.Value == "1")
        {
            SpineOperation.ShowMessage(lblErrMsg1, "Please select the record to be deleted");
        }
        else
        {
            string fenceIdVal = hdnFenceID.Value.Replace("'", "''");
            // Looks up the fence by ID together with the session user's code, so only the user's
            // own fence can be found.
            fenceId = "SELECT FenceId, REQ_STATUS FROM ATT_FENCE_API WHERE FenceId IN('" + fenceIdVal + "')  AND Emp_Code IN('" + emp + "')";
            dtCur = SpineOperation.Select_Records(fenceId);

            if (dtCur.Rows.Count > 0)
            {
                // Acts on the first row whose status is D, R, A or P and then stops; for D, R or A
                // the loop breaks only when GetData returns a row, otherwise it moves on to the
                // next row.
                for (int i = 0; i < dtCur.Rows.Count; i++)
                {
                    if (Convert.ToString(dtCur.Rows[i]["REQ_STATUS"]) == "D" || Convert.ToString(dtCur.Rows[i]["REQ_STATUS"]) == "R")
                    {
                        String strDel = "delete from ATT_FENCE_API WHERE FENCEId = '" + fenceIdVal + "' AND EMP_CODE = '" + emp + "' AND REQ_STATUS IN ('D','R')";
                        dr = SpineOperation.GetData(strDel);
                        if (dr != null)
                        {
                            SpineOperation.ShowMessage(lblMsg1, "Data deleted Successfully");
                            SpineOperation.HideMessage(lblErrMsg1);
                            listView1.DataBind();
                            SpineRecordCount.save_rec_count(SpineBase.ClientCode, Convert.ToString(hdnFenceID.Value), strDel, "Fence Request", "DELETE", "ATT_FENCE_API");
                            hdnFenceID.Value = "";
                            break;
                        }
                    }
                    else if (Convert.ToString(dtCur.Rows[i]["REQ_STATUS"]) == "A")
                    {
                        String strDel = "delete from ATT_FENCE_API WHERE FENCEId = '" + fenceIdVal + "' AND EMP_CODE = '" + emp + "' AND REQ_STATUS = 'A'";
                        dr = SpineOperation.GetData(strDel);
                        if (dr != null)
                        {
                            // Same procedure call as the list-selection path (employee code, 'T',
                            // fence ID, 'D'), made only after the active row is deleted.
                            String strDelExec = "exec PROC_U_DEL_FENCE '" + emp + "','T','" + fenceIdVal + "','D'";
                            dr1 = SpineOperation.GetData(strDelExec);
                            SpineOperation.ShowMessage(lblMsg1, "Data deleted Successfully");
                            SpineOperation.HideMessage(lblErrMsg1);
                            listView1.DataBind();
                            // Logged before hdnFenceID is cleared so the entry keeps the fence ID.
                            SpineRecordCount.save_rec_count(SpineBase.ClientCode, Convert.ToString(hdnFenceID.Value), strDel, "Fence Request", "DELETE", "ATT_FENCE_API");
                            hdnFenceID.Value = "";
                            break;
                        }
                    }
                    else if (Convert.ToString(dtCur.Rows[i]["REQ_STATUS"]) == "P")
                    {
                        SpineOperation.ShowMessage(lblErrMsg1, "You cannot delete the Fence. The fence is still Pending");
                        SpineOperation.HideMessage(lblMsg1);
                        // Clearing hdnFenceID means the user must select the fence again before
                        // another Remove attempt.
                        hdnFenceID.Value = "";
                        break;
                    }
                }
            }
        }
    }
}

/*
 * Lists swipe requests from SqlDataSource1 in ListView1, lets the user expand one row's punch
 * details into that row's nested gvDetails grid, and saves an approval status and remark for the
 * expanded row. Postbacks share state through ViewState. "DisType" holds the view mode, "DisIndex"
 * holds the expanded row's index, and "DataItem" holds an ordered dictionary of the keys under
 * which detail tables are cached. ItemCommand "ViewGrid" sets these entries. ItemDataBound and
 * btnSave_Click then read them to rebind the expanded grid. After a save, LoadData rebinds the
 * list and mailsending emails the employee based on statuses read back.
 */
using SpineHR;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Text;
using System.Web;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

public partial class SwipeApproveList : System.Web.UI.Page
{
    /// <summary>
    /// On the first request only, resets message and sort state, sizes the pager from the session
    /// User's PageSettings and fills the status dropdown. Session["User"] must be set and
    /// PageSettings must be numeric, or this throws. Postbacks keep these values through ViewState.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!Page.IsPostBack)
        {
            User us = (User)Session["User"];
            divBox.Visible = false;
            ViewState["SortOrder"] = "ASC";
            ViewState["SortExpression"] = null;
            DataPager1.PageSize = Convert.ToInt32(us.PageSettings);

            // "AllRequest" matches no DisplayInfo name, so ListView1_DataBound sets no title or
            // script for it. If LoadData runs with this filter, DisType becomes "AllRequest" and
            // AddViewStateData falls into its default case.
            hdnReqestFilter.Value = "AllRequest";
            Get_ApprovalStatusList();
        }
    }
    /// <summary>
    /// Copies the AffectedRows value the data source reports for the select into a hidden field,
    /// formatted in the current culture.
    /// </summary>
    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        hdnTotalRecordCount.Value = e.AffectedRows.ToString(CultureInfo.CurrentCulture);
    }

    /// <summary>
    /// Builds the status dropdown: a leading "Select" item with value "0", which btnSave_Click
    /// treats as no choice, then one item per status except Freeze. Approve, Pending and Reject get
    /// the values "AP", "P" and "R". Any other status keeps Value unset, and ListItem.Value then
    /// falls back to its text.
    /// </summary>
    private void Get_ApprovalStatusList()
    {
        // Clearing first keeps repeated calls from adding duplicate items.
        drpAppStatus.Items.Clear();

        ListItem oLit0 = new ListItem();
        oLit0.Text = "Select";
        oLit0.Value = "0";
        drpAppStatus.Items.Add(oLit0);

        foreach (ApproveStatus sharedEnum in ApprovalStatusList)
        {
            if (sharedEnum != ApproveStatus.Freeze)
            {
                ListItem oLit = new ListItem();
                oLit.Text = sharedEnum.ToString();
                if (sharedEnum == ApproveStatus.Approve)
                    oLit.Value = "AP";
                else if (sharedEnum == ApproveStatus.Pending)
                    oLit.Value = "P";
                else if (sharedEnum == ApproveStatus.Reject)
                    oLit.Value = "R";

                drpAppStatus.Items.Add(oLit);
            }
        }
    }

    /// <summary>
    /// For each data item, fills designation and department from GET_EMPLOYEE_SWIPE_LIST. Once a
    /// view mode is set, it also sets the page title and feedback caption, the attachment link, and
    /// the details grid for the first displayed item. For the other items it hides the in/out
    /// fields.
    /// </summary>
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        if (e.Item.ItemType == ListViewItemType.DataItem)
        {
            string LvGrid = "ListView";

            HiddenField hdnEmpid = ((HiddenField)e.Item.FindControl("hdnEmpid"));
            HiddenField hdnTransNo = ((HiddenField)e.Item.FindControl("hdnTransNo"));

            Label lblDesigName = ((Label)e.Item.FindControl("lblDesigName"));
            Label lbldept = ((Label)e.Item.FindControl("lbldept"));

            string strCon = WebConfig.GetConnectionString();
            // Single quotes in the hidden values are doubled so they stay inside the SQL literals,
            // for example ab'c becomes ab''c. FromDate is turned into text with DateTime's
            // current-culture ToString.
            string sql = "exec GET_EMPLOYEE_SWIPE_LIST @COM_CODE = " + CommVar.CurrCompCode(UNQCOMPCODE) + ", @PROC_TYPE = 'GET_SWIPE_DETAILS_LIST', @EMP_IDS='" + hdnEmpid.Value.Replace("'", "''") + "', @FROM_DT= '" + Convert.ToDateTime(Eval("FromDate")) + "', @TRANSNO ='" + hdnTransNo.Value.Replace("'", "''") + "'";

            // The code expects at least one row back; an empty result throws at Rows[0].
            DataTable dt = UtilityModule.ConvertArrayListToDataTable(BLL.SelectObjects(strCon, sql));
            lblDesigName.Text = dt.Rows[0]["desig_name"].ToString();
            lbldept.Text = dt.Rows[0]["dept_name"].ToString();

            // DisType stays null until LoadData or the ViewGrid command sets it, so before then
            // only the designation and department are filled.
            if (ViewState["DisType"] != null)
            {
                Literal lit = ((Literal)e.Item.FindControl("lblApprFeedback"));

                if (((ListViewDataItem)(e.Item)).DataItemIndex >= 0)
                {
                    // The title and caption are page-wide, so only the first displayed item sets
                    // them.
                    if (((ListViewDataItem)(e.Item)).DisplayIndex == 0)
                    {
                        string data = ViewState["DisType"].ToString();

                        // Compares enum member names as strings. Approval and Claim share a
                        // branch, and any other text, such as "AllRequest", falls to "Report".
                        if (data == DisplayInfo.Repoting.ToString())
                        {
                            Page.Title = "Reporting View";
                            lit.Text = "Please Enter Feedback...";
                        }
                        else if (data == DisplayInfo.Request.ToString())
                        {
                            Page.Title = "Employee View";
                            lit.Text = "Your Feedback...";
                        }
                        else if (data == DisplayInfo.Approval.ToString() || data == DisplayInfo.Claim.ToString())
                        {
                            Page.Title = "Approval/Rejection View";
                            lit.Text = "Please Enter Feedback...";
                        }
                        else
                        {
                            Page.Title = "Report";
                            lit.Text = "Feedback...";
                        }
                    }

                    HyperLink lnkDoc = ((HyperLink)e.Item.FindControl("lnkDoc"));

                    //Show Attachment

                    if (hdnUploadedFile.Value != null && hdnUploadedFile.Value != "" )
                    {
                        string path = Server.MapPath(hdnUploadedFile.Value);

                        if (File.Exists(path))
                        {
                            string filename = Path.GetFileName(path);
                            lnkDoc.NavigateUrl = hdnUploadedFile.Value;
                            lnkDoc.Target = "_blank";
                            lnkDoc.Text = filename;
                        }
                        else
                        {
                            lnkDoc.Visible = false;
                        }
                    }

                    if (((ListViewDataItem)(e.Item)).DisplayIndex == 0)
                    {
                        // Session["Profilepicture"] must be set whenever the filter is "Request",
                        // or ToString throws.
                        if (hdnReqestFilter.Value == DisplayInfo.Request.ToString())
                            imgEmpPhoto.Src = Session["Profilepicture"].ToString();

                        // The key value forms the ViewState key "ListView_DISPLAY_" + value, the
                        // same key pattern ItemCommand caches the details table under.
                        object value = ListView1.DataKeys[((ListViewDataItem)e.Item).DataItemIndex].Value;

                        GridView gvDetails = (GridView)e.Item.FindControl("gvDetails");
                        // With no cached table for this key, the grid stays hidden. Otherwise
                        // AddViewStateData reruns the query chosen by DisType and overwrites the
                        // cache with the result.
                        if (ViewState[LvGrid + "_DISPLAY_" + value.ToString()] == null)
                        {
                            gvDetails.Visible = false;
                        }
                        else
                        {
                            string Cond = "";
                            // An empty Cond leaves the where clause starting directly at
                            // branch_code, for example "where  branch_code <> 'hod' and tranno =
                            // '...'".
                            gvDetails.DataSource = AddViewStateData(Cond, LvGrid + "_DISPLAY_" + value.ToString());
                            gvDetails.DataBind();

                            System.Collections.Generic.List<GridViewRow> disabledRows = new System.Collections.Generic.List<GridViewRow>();
                            // Matching rows are collected first and styled in a second pass. A row
                            // is marked when its lbltime label shows exactly the zero time text.
                            foreach (GridViewRow row in gvDetails.Rows)
                            {
                                if ((row.FindControl("lbltime") as Label).Text == "00:00:00.0000000")
                                    disabledRows.Add(row);
                            }
                            foreach (GridViewRow item in disabledRows)
                            {
                                // The marked row gets highlight colours, bold text and coloured
                                // labels. Each FindControl result is cast and used directly, so
                                // every one of these labels must exist in the gvDetails template.
                                gvDetails.Rows[item.RowIndex].BackColor = System.Drawing.Color.FromArgb(255, 200, 200);
                                gvDetails.Rows[item.RowIndex].Font.Bold = true;
                                gvDetails.Rows[item.RowIndex].BorderColor = System.Drawing.Color.FromArgb(255, 76, 60);
                                ((Label)gvDetails.Rows[item.RowIndex].FindControl("lblTime_Out")).ForeColor = System.Drawing.Color.FromArgb(255, 71, 112);
                                ((Label)gvDetails.Rows[item.RowIndex].FindControl("lblLogType")).ForeColor = System.Drawing.Color.FromArgb(255, 71, 112);
                                ((Label)gvDetails.Rows[item.RowIndex].FindControl("lblTripType")).ForeColor = System.Drawing.Color.FromArgb(255, 71, 112);
                                ((Label)gvDetails.Rows[item.RowIndex].FindControl("lblTripRemarks")).ForeColor = System.Drawing.Color.FromArgb(255, 71, 112);
                                ((Label)gvDetails.Rows[item.RowIndex].FindControl("lblLatOut")).ForeColor = System.Drawing.Color.FromArgb(255, 71, 112);
                                ((Label)gvDetails.Rows[item.RowIndex].FindControl("lblLongOut")).ForeColor = System.Drawing.Color.FromArgb(255, 71, 112);
                                ((Label)gvDetails.Rows[item.RowIndex].FindControl("lblError_Msg")).ForeColor = System.Drawing.Color.FromArgb(192, 0, 0);
                            }
                        }
                    }
                    else if (((ListViewDataItem)(e.Item)).DisplayIndex != 0)
                    {
                        // Items after the first displayed one hide their in-mode, in-time and
                        // out-time labels and the elements that contain them, so only the first
                        // item shows these fields.
                        Label pIMode = ((Label)e.Item.FindControl("lblInMode"));
                        HtmlGenericControl p = ((HtmlGenericControl)e.Item.FindControl("pInOutMode"));
                        pIMode.Visible = false;
                        p.Visible = false;

                        Label pSTime = ((Label)e.Item.FindControl("lblInTime"));
                        HtmlGenericControl q = ((HtmlGenericControl)e.Item.FindControl("pIntime"));
                        pSTime.Visible = false;
                        q.Visible = false;

                        Label pETime = ((Label)e.Item.FindControl("lblOutTime"));
                        HtmlGenericControl r = ((HtmlGenericControl)e.Item.FindControl("pOutTime"));
                        pETime.Visible = false;
                        r.Visible = false;
                    }
                }
            }
        }
    }

    /// <summary>
    /// "ViewGrid" loads punch details for the clicked row from its DataKeys fields and binds its
    /// gvDetails. It then records the view mode and index in ViewState and replaces the cached
    /// detail table. Other command names do nothing.
    /// </summary>
    protected void ListView1_ItemCommand(object sender, ListViewCommandEventArgs e)
    {
        switch (e.CommandName)
        {
            case "ViewGrid":
                string LvGrid = "ListView";

                // The parse round-trips DataItemIndex through a string, so index equals
                // DataItemIndex. That value becomes DisIndex below.
                int index = int.Parse(((ListViewDataItem)e.Item).DataItemIndex.ToString());
                object value = ListView1.DataKeys[((ListViewDataItem)e.Item).DisplayIndex].Value;

                ListViewDataItem item = (ListViewDataItem)(e.Item as ListViewDataItem);
                // The ListView's DataKeyNames must include comp_code, unit_code, transno, Frm, To
                // and emp_code, or these lookups fail.
                string companyId = ListView1.DataKeys[item.DisplayIndex]["comp_code"].ToString();
                string unitId = ListView1.DataKeys[item.DisplayIndex]["unit_code"].ToString();
                string tranNo = ListView1.DataKeys[item.DisplayIndex]["transno"].ToString();
                string reqStDate = ListView1.DataKeys[item.DisplayIndex]["Frm"].ToString();
                string reqEndDate = ListView1.DataKeys[item.DisplayIndex]["To"].ToString();

                string empCode = ListView1.DataKeys[item.DisplayIndex]["emp_code"].ToString();

                GridView gvDetails = (GridView)e.Item.FindControl("gvDetails");

                string Cond2 = "CompanyId=" + CommVar.CurrCompCode(UNQCOMPCODE);
                // Option names the procedure and the order of its parameters, which matches the
                // order of the arguments passed to SelectObjects1 below.
                string Option = "EMPPUNCHDETAIL(COMPANYID?UNITID?TRANNO?REQSTARTDATE?REQENDDATE?EMPCODE)";
                // ViewState["Cuser"] and Session["empid"] must hold values, or ToString throws.
                // Their quotes are doubled for the SQL literal.
                string cnd = "Emp_countryid ='" + ViewState["Cuser"].ToString().Replace("'", "''") + "' and emp_code='" + Session["empid"].ToString().Replace("'", "''") + "' and status_cd <>'N' and Com_code=" + CommVar.CurrCompCode(UNQCOMPCODE) + " ";
               
                DataTable dt2 = UtilityModule.ConvertArrayListToDataTable(BLL.SelectObjects1(Cond2, Option, companyId, "", unitId, tranNo, reqStDate, reqEndDate, empCode, "",cnd)); 
                // Both branches bind the table, so an empty result shows an empty grid. Only a
                // non-empty result goes through the highlight pass.
                if (dt2.Rows.Count > 0)
                {
                    gvDetails.DataSource = dt2;
                    gvDetails.DataBind();

                    List<GridViewRow> disabledRows = new List<GridViewRow>();
                    foreach (GridViewRow row in gvDetails.Rows)
                    {
                        // This pass marks rows whose lblLogType label shows the zero date-time
                        // text. ItemDataBound tests lbltime against a different string, so a
                        // rebind can mark different rows than this first view.
                        if ((row.FindControl("lblLogType") as Label).Text == "0000-00-00 00:00:00.000")
                            disabledRows.Add(row);
                    }
                    foreach (GridViewRow item1 in disabledRows)
                    {
                        gvDetails.Rows[item1.RowIndex].BackColor = System.Drawing.Color.FromArgb(255, 200, 200);
                        gvDetails.Rows[item1.RowIndex].Font.Bold = true;
                        gvDetails.Rows[item1.RowIndex].BorderColor = System.Drawing.Color.FromArgb(250, 11, 11);
                        ((Label)gvDetails.Rows[item1.RowIndex].FindControl("lblTime_Out")).ForeColor = System.Drawing.Color.FromArgb(255, 71, 112);
                        ((Label)gvDetails.Rows[item1.RowIndex].FindControl("lblTripType")).ForeColor = System.Drawing.Color.FromArgb(255, 71, 112);
                        ((Label)gvDetails.Rows[item1.RowIndex].FindControl("lblTripRemarks")).ForeColor = System.Drawing.Color.FromArgb(255, 71, 112);
                        ((Label)gvDetails.Rows[item1.RowIndex].FindControl("lblLatOut")).ForeColor = System.Drawing.Color.FromArgb(255, 71, 112);
                        ((Label)gvDetails.Rows[item1.RowIndex].FindControl("lblLongOut")).ForeColor = System.Drawing.Color.FromArgb(255, 71, 112);
                        ((Label)gvDetails.Rows[item1.RowIndex].FindControl("lblLogType")).ForeColor = System.Drawing.Color.FromArgb(255, 71, 112);
                    }
                }
                else
                {
                    gvDetails.DataSource = dt2;
                    gvDetails.DataBind();
                }

                gvDetails.Visible = true;

                // Forces the Request view, so the next ItemDataBound rebinds this grid through the
                // vewSwipe_App_Req query. DisIndex records which row is expanded for DataBound and
                // btnSave_Click.
                ViewState["DisType"] = DisplayInfo.Request.ToString();
                ViewState["DisIndex"] = index;

                // Clearing before caching keeps only the latest expanded row's table in ViewState.
                RemoveViewStateData();
                AddViewStateData(dt2, LvGrid + "_DISPLAY_" + value.ToString());

                break;
        }
    }
   
    /// <summary>
    /// After the list binds, toggles the save button and the no-records message, sets the title and
    /// a script per filter, then emits a script that scrolls the list container toward the expanded
    /// row.
    /// </summary>
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        StringBuilder stb = new StringBuilder();

        // Looks up the button inside ListView1's own control tree; when it isn't there, the save
        // button and message are left untouched.
        Button btnSave = ((Button)ListView1.FindControl("btnSave"));
        if (btnSave != null)
        {
            if (ListView1.Items.Count > 0)
            {
                LblMsgInfo("", DisplayMessage.Header);
                btnSave.Visible = true;
            }
            else
            {
                // With zero items, the NoRecords name is passed as the message text. LblMsgInfo
                // recognises that text and shows divBox and pnlEdit.
                LblMsgInfo(DisplayMessage.NoRecords.ToString(), DisplayMessage.Exclamation);
                btnSave.Visible = false;
            }
        }

        // The scripts enable or disable the status dropdown and remark box through their fixed
        // client IDs. RegisterStartupScript ignores a second script with the same type and key in
        // one request, so the keys SRV, Block, SR and SRO decide which scripts are emitted.
        if (hdnReqestFilter.Value == DisplayInfo.Repoting.ToString())
        {
            Title = "Reporting View";
            stb.AppendLine("<script language=" + "javascript" + ">");
            stb.AppendLine("document.getElementById('ctl00_BodyContentPlaceHolder_ListView1_drpAppStatus').disabled = false;");
            stb.AppendLine("document.getElementById('ctl00_BodyContentPlaceHolder_ListView1_txtRemark').disabled = false;");
            stb.AppendLine("</script>");
            ClientScript.RegisterStartupScript(this.GetType(), "SRV", stb.ToString(), false);
        }
        else if (hdnReqestFilter.Value == DisplayInfo.Request.ToString())
        {
            Title = "Employee View";
            stb.AppendLine("<script language=" + "javascript" + ">");
            stb.AppendLine("document.getElementById('ctl00_BodyContentPlaceHolder_ListView1_drpAppStatus').disabled = true;");
            stb.AppendLine("document.getElementById('ctl00_BodyContentPlaceHolder_ListView1_txtRemark').disabled = true;");
            stb.AppendLine("</script>");
            ClientScript.RegisterStartupScript(this.GetType(), "SRV", stb.ToString(), false);

            imgEmpPhoto.Visible = false;
        }
        else if (hdnReqestFilter.Value == DisplayInfo.Approval.ToString())
        {
            Title = "Approval/Rejection View";
            stb.AppendLine("<script language=" + "javascript" + ">");
            stb.AppendLine("document.getElementById('ctl00_BodyContentPlaceHolder_ListView1_drpAppStatus').disabled = false;");
            stb.AppendLine("document.getElementById('ctl00_BodyContentPlaceHolder_ListView1_txtRemark').disabled = false;");
            stb.AppendLine("</script>");
            ClientScript.RegisterStartupScript(this.GetType(), "Block", stb.ToString(), false);
        }

        // stb is not cleared, so a scroll script registered below also repeats the view script
        // built above.
        try
        {
            if (ViewState["DisType"] != null && ViewState["DisIndex"] != null)
            {
                bool bIsLastRecord = false;

                if (ViewState["DisType"].ToString() == DisplayInfo.Repoting.ToString())
                {
                    // The first displayed item's DisplayIndex is 0, so in Reporting view this test
                    // is true only when the page holds exactly one item.
                    if (ListView1.Items[0].DisplayIndex == ListView1.Items.Count - 1)
                        bIsLastRecord = true;
                }
                else if ((ListView1.Items.Count - 1) == Convert.ToInt16(ViewState["DisIndex"]))
                    bIsLastRecord = true;

                if (bIsLastRecord)
                {
                    // DisType is cleared before the check below, so the scroll line is always
                    // added in this branch. The cleared DisType also turns off the view handling
                    // in ItemDataBound on the next bind.
                    ViewState["DisType"] = null;

                    float sValue = 10000f;
                    if (ViewState["DisType"] == null)
                    {
                        stb.AppendLine("<script language=" + "javascript" + ">");
                        stb.AppendLine("document.getElementById('ctl00_BodyContentPlaceHolder_divlistview').scrollTop = " + sValue + ";");
                        stb.AppendLine("</script>");
                    }

                    ClientScript.RegisterStartupScript(this.GetType(), "SR", stb.ToString(), false);
                }
                else
                {
                    // Offset is DisIndex times 90; for example DisIndex 3 gives "270", which
                    // parses to 270. The scroll line is added only when DisType is null. It was
                    // found non-null above, so SRO carries just the view script held in stb.
                    float sValue;
                    float.TryParse(((Convert.ToInt16(ViewState["DisIndex"])) * 90).ToString(), out sValue);
                    if (ViewState["DisType"] == null)
                    {
                        stb.AppendLine("<script language=" + "javascript" + ">");
                        stb.AppendLine("document.getElementById('ctl00_BodyContentPlaceHolder_divlistview').scrollTop = " + sValue + ";");
                        stb.AppendLine("</script>");
                    }

                    ClientScript.RegisterStartupScript(this.GetType(), "SRO", stb.ToString(), false);
                }
            }
        }
        catch (Exception ex)
        {
        }
    }

    /// <summary>
    /// When the current page holds exactly PageSettings items, reloads with the current filter;
    /// otherwise calls LoadData with an empty filter. For example, with a size of "10", 10 items
    /// keep the filter and 7 items pass an empty one.
    /// </summary>
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        User us = (User)(Session["User"]);
        string sPgSize = us.PageSettings;

        if (ListView1.Items.Count == Convert.ToInt16(sPgSize))
            LoadData(hdnReqestFilter.Value);
        else
            LoadData();
    }

    /// <summary>
    /// Any text other than the NoRecords name hides divBox and pnlEdit. Exactly that text shows
    /// them but keeps lblMsg hidden. Error and Exception put the text in lblErrMsg; every other
    /// type puts it in lblMsg.
    /// </summary>
    private void LblMsgInfo(string strMsg, DisplayMessage iDispType)
    {
        // For example, ("NoRecords", Exclamation) shows divBox and pnlEdit, sets lblMsg's text but
        // hides it, and hides lblErrMsg.
        bool bDispMsgDiv = true;
        
        if (strMsg != DisplayMessage.NoRecords.ToString())
        {
            divBox.Visible = false;
            pnlEdit.Visible = false;
        }
        else
        {
            bDispMsgDiv = false;
            divBox.Visible = true;
            pnlEdit.Visible = true;
        }

        
        if ((iDispType == DisplayMessage.Error) || (iDispType == DisplayMessage.Exception))
        {
            lblErrMsg.Visible = true;
            lblErrMsg.Text = strMsg;
            lblMsg.Visible = false;
            return;
        }
        else
        {
            lblMsg.Text = strMsg;
            lblMsg.Visible = bDispMsgDiv;
            lblErrMsg.Visible = false;
        }
    }

    /// <summary>
    /// Member names are compared as text against hdnReqestFilter, DisType and the string cases in
    /// AddViewStateData, so renaming a member, Repoting included, breaks that matching.
    /// </summary>
    enum DisplayInfo
    {
        Request,
        Claim,
        Format_4,
        Format_5,
        Format_6,
        Approval,
        Repoting
    }

    /// <summary>
    /// The NoRecords name is also used as message text and matched in LblMsgInfo.
    /// </summary>
    enum DisplayMessage
    {
        Header,
        Success,
        Exception,
        Error,
        Information,
        Exclamation,
        Alert,
        Confirm,
        Failure,
        NoRecords
    }

    /// <summary>
    /// Get_ApprovalStatusList maps Approve, Pending and Reject to "AP", "P" and "R", the codes
    /// mailsending compares against.
    /// </summary>
    enum ApproveStatus
    {
        Select,
        Approve,
        Pending,
        Reject,
        Freeze
    }

    /// <summary>
    /// Clears every detail table listed in the "DataItem" dictionary, and the dictionary itself.
    /// Entries are copied into a new dictionary, then each copied key's ViewState slot is set to
    /// null.
    /// </summary>
    private void RemoveViewStateData()
    {
        if (ViewState["DataItem"] != null)
        {
            OrderedDictionary od = (OrderedDictionary)ViewState["DataItem"];

            OrderedDictionary od1 = new OrderedDictionary();
            foreach (DictionaryEntry de in od)
            {
                od1.Add(de.Key, de.Value);
            }

            ViewState["DataItem"] = null;

            foreach (DictionaryEntry de in od1)
            {
                ViewState[de.Key.ToString()] = null;
            }
        }
    }

    /// <summary>
    /// Caches a copy of tblSource under strKey, both in the "DataItem" dictionary and directly in
    /// ViewState[strKey], and returns that copy. ViewState["DisIndex"] must already be set, as
    /// ItemCommand does before calling, or ToString throws.
    /// </summary>
    private DataTable AddViewStateData(DataTable tblSource, string strKey)
    {
        OrderedDictionary od;
        if (ViewState["DataItem"] == null)
            od = new OrderedDictionary();
        else
            od = (OrderedDictionary)ViewState["DataItem"];

        // Removing the key first keeps the Add below from throwing on a duplicate key.
        if (od.Contains(strKey)) od.Remove(strKey);

        string strind = ViewState["DisIndex"].ToString();
        int ind = Convert.ToInt16(strind);
        DataTable tbl = new DataTable();

        // Only column names and data types are copied; constraints, keys and expressions are not.
        foreach (DataColumn dataColumn in tblSource.Columns)
        {
            DataColumn newColumn = new DataColumn(dataColumn.ColumnName);
            newColumn.DataType = dataColumn.DataType;
            tbl.Columns.Add(newColumn);
        }

        if (tblSource.Rows.Count > 0)
        {
            foreach (DataRow row in tblSource.Rows)
            {
                DataRow newRow = tbl.NewRow();
                newRow.ItemArray = row.ItemArray;
                tbl.Rows.Add(newRow);
            }
        }
        else
        {
            // With no rows, the source table itself is cached and returned instead of the copy.
            tbl = tblSource;
        }
        
        od.Add(strKey, tbl);

        ViewState["DataItem"] = od;
        ViewState[strKey] = tbl;

        return tbl;
    }

    /// <summary>
    /// Reruns the details query chosen by DisType, then caches the result the same way as the other
    /// overload. Request filters vewSwipe_App_Req by tranno, Reporting filters vewTAPunchDetails by
    /// Manual_Ref_No, Approval adds Dept_FlagVal = 2, and Claim reads vewCalc_Claim_Head_app.
    /// </summary>
    private DataTable AddViewStateData(string Cond, string strKey)
    {
        DataTable tblSource = null;
        // ViewState["DisType"] must be set here, or ToString throws. ItemDataBound calls this only
        // after checking it.
        string dis = ViewState["DisType"].ToString();

        switch (dis)
        {
            case "Request":
                {
                    string strCon = WebConfig.GetConnectionString();
                    // Cond is spliced directly before branch_code, so it must be empty or end with
                    // "and ". For example, "x=1 and " gives "where x=1 and  branch_code <> 'hod'
                    // ...". hdnTransNo here is the page-level field, not the per-item one.
                    string sql = "select * from vewSwipe_App_Req (nolock) where " + Cond + " branch_code <> 'hod' and tranno = '" + hdnTransNo.Value.Replace("'", "''") + "'";
                    tblSource = UtilityModule.ConvertArrayListToDataTable(BLL.SelectObjects(strCon, sql));
                }
                break;
            case "Claim":
                {
                    string strCon = WebConfig.GetConnectionString();
                    string sql = "select * from vewCalc_Claim_Head_app (nolock) where " + Cond + " branch_code <> 'hod'";
                    tblSource = UtilityModule.ConvertArrayListToDataTable(BLL.SelectObjects(strCon, sql));
                }
                break;
            case "Approval":
                {
                    string strCon = WebConfig.GetConnectionString();
                    string sql = "select * from vewTAPunchDetails (nolock) where Dept_FlagVal = 2 and " + Cond + " branch_code <> 'hod' ";
                    tblSource = UtilityModule.ConvertArrayListToDataTable(BLL.SelectObjects(strCon, sql));
                }
                break;
            case "Repoting":
                {
                    string strCon = WebConfig.GetConnectionString();
                    string sql = "select * from vewTAPunchDetails (nolock) where " + Cond + " branch_code <> 'hod' and Manual_Ref_No = '" + hdnTransNo.Value.Replace("'", "''") + "'";
                    tblSource = UtilityModule.ConvertArrayListToDataTable(BLL.SelectObjects(strCon, sql));
                }
                break;
            default:
                // An unknown mode yields a table with no columns or rows. Having zero rows, that
                // same table is cached, and the grid binds nothing.
                tblSource = new DataTable();
                break;
        }


        OrderedDictionary od;
        if (ViewState["DataItem"] == null)
            od = new OrderedDictionary();
        else
            od = (OrderedDictionary)ViewState["DataItem"];

        if (od.Contains(strKey))
            od.Remove(strKey);

        string strind = ViewState["DisIndex"].ToString();
        int ind = Convert.ToInt16(strind);
        DataTable tbl = new DataTable();

        foreach (DataColumn dataColumn in tblSource.Columns)
        {
            DataColumn newColumn = new DataColumn(dataColumn.ColumnName);
            newColumn.DataType = dataColumn.DataType;
            tbl.Columns.Add(newColumn);
        }

        if (tblSource.Rows.Count > 0)
        {
            foreach (DataRow row in tblSource.Rows)
            {
                DataRow newRow = tbl.NewRow();
                newRow.ItemArray = row.ItemArray;
                tbl.Rows.Add(newRow);
            }
        }
        else
        {
            tbl = tblSource;
        }

        od.Add(strKey, tbl);

        ViewState["DataItem"] = od;
        ViewState[strKey] = tbl;

        return tbl;
    }

    /// <summary>
    /// Rebinds the expanded grid from the cache, then acts on the chosen status. With a remark,
    /// "Freeze" saves the remark and the freeze; "0" asks the user to pick a status; any other
    /// value saves the approval through SaveApproveData. After saving, the page reloads the list,
    /// shows alerts and sends mail.
    /// </summary>
    protected void btnSave_Click(object sender, EventArgs e)
    {
        StringBuilder stb = new StringBuilder();
        string strMsg = string.Empty;
        LblMsgInfo("", DisplayMessage.Header);

        string LvGrid = "ListView";
        if (ViewState["DisType"] != null && ViewState["DisIndex"] != null)
        {
            // Compares each item's position with DisIndex, which ItemCommand stored from
            // DataItemIndex.
            for (int i = 0; i < ListView1.Items.Count; i++)
            {
                if (i == Convert.ToInt16(ViewState["DisIndex"]))
                {
                    object value = ListView1.DataKeys[ListView1.Items[i].DataItemIndex].Value;
                    GridView gvDetails = (GridView)ListView1.Items[i].FindControl("gvDetails");
                    DataTable tblSource = (DataTable)ViewState[LvGrid + "_DISPLAY_" + value.ToString()];
                    gvDetails.DataSource = tblSource;
                    gvDetails.DataBind();
                    gvDetails.Visible = true;
                }
            }
        }

        #region freeze save
        if (drpAppStatus.SelectedValue == "Freeze")
        {
            // An empty remark stops here with an alert, before anything is saved.
            if (txtRemark.Text == "")
            {
                stb.AppendLine("<script language=" + "javascript" + ">");
                stb.Append("alert('Please enter the comments...');");
                stb.AppendLine("</script>");
                ClientScript.RegisterStartupScript(this.GetType(), "Block", stb.ToString(), false);
                return;
            }
            else if (ViewState["DisType"].ToString() == DisplayInfo.Repoting.ToString())
            {
                // Reads the employee id and transaction number from the hidden fields of the item
                // at DisIndex, which must be a valid index into ListView1.Items.
                HiddenField hdnEmpid = ((HiddenField)ListView1.Items[Convert.ToInt16(ViewState["DisIndex"])].FindControl("hdnEmpid"));
                HiddenField hdnTransNo = ((HiddenField)ListView1.Items[Convert.ToInt16(ViewState["DisIndex"])].FindControl("hdnTransNo"));
                UploadDocument Upl_Doc = new UploadDocument();
                bool aRet = Upl_Doc.SaveEmpRemarks(txtRemark.Text, hdnEmpid.Value);
                bool bRet = Upl_Doc.SaveEmpFreeze(hdnEmpid.Value, hdnTransNo.Value, drpAppStatus.Text, txtRemark.Text);
            }
            else
            {
                HiddenField hdnEmpid = ((HiddenField)ListView1.Items[Convert.ToInt16(ViewState["DisIndex"])].FindControl("hdnEmpid"));
                HiddenField hdnTransNo = ((HiddenField)ListView1.Items[Convert.ToInt16(ViewState["DisIndex"])].FindControl("hdnTransNo"));
                UploadDocument Upl_Doc = new UploadDocument();
                bool aRet = Upl_Doc.SaveEmpRemarks(txtRemark.Text, LvGrid + "_DISPLAY_");
                bool bRet = Upl_Doc.SaveEmpFreeze(hdnEmpid.Value, hdnTransNo.Value, drpAppStatus.Text, txtRemark.Text);
            }
            if (ViewState["DisType"].ToString() == DisplayInfo.Repoting.ToString())
            {
                ViewState["DisType"] = DisplayInfo.Repoting.ToString();
            }
            // LoadData replaces DisType with hdnReqestFilter whenever that filter is non-empty, so
            // Request remains only when the filter is empty.
            ViewState["DisType"] = DisplayInfo.Request.ToString();
            LoadData(hdnReqestFilter.Value);
            imgEmpPhoto.Visible = true;
            stb.AppendLine("<script language=" + "javascript" + ">");
            // ViewState["RequestId"] must hold a value, or ToString throws. Approval gets the
            // "Updated" text and any other value gets "approved".
            if (ViewState["RequestId"].ToString() == DisplayInfo.Approval.ToString())
            {
                stb.Append("alert('Record is suceessfully Updated.');");
            }
            else
            {
                stb.Append("alert('Record is suceessfully approved.');");
            }
            stb.Append("alert('" + strMsg + "');");
            stb.AppendLine("</script>");
            ClientScript.RegisterStartupScript(this.GetType(), "Block", stb.ToString(), false);
            // Sends mail using the employee, date and transaction number held in the modal hidden
            // fields.
            mailsending(empcodeModal.Value, FromDateModal.Value, tranno.Value);
            return;

        }
        #endregion

        else if (drpAppStatus.SelectedValue != null && drpAppStatus.SelectedValue == "0")
        {
            // "0" is the value of the leading "Select" item, so no status was chosen; the method
            // alerts and stops.
            stb.AppendLine("<script language=" + "javascript" + ">");
            stb.Append("alert('Please select the status...');");
            stb.AppendLine("</script>");
            ClientScript.RegisterStartupScript(this.GetType(), "Block", stb.ToString(), false);
            return;
        }
        else
        {
            // Starts with the table stored under the key with an empty suffix, then swaps in the
            // row's own cached table when one exists.
            DataTable tblSource = (DataTable)ViewState[LvGrid + "_DISPLAY_" + String.Empty];
            object value = ListView1.DataKeys[Convert.ToInt16(ViewState["DisIndex"])].Value;
            GridView gvDetails = (GridView)ListView1.Items[Convert.ToInt16(ViewState["DisIndex"])].FindControl("gvDetails");

            if (ViewState[LvGrid + "_DISPLAY_" + value.ToString()] != null)
            {
                tblSource = (DataTable)ViewState[LvGrid + "_DISPLAY_" + value.ToString()];
                gvDetails.DataSource = tblSource;
                gvDetails.DataBind();
                gvDetails.Visible = true;
            }
            string sData = "";
            
            UploadDocument Upl_Doc = new UploadDocument();
            string Deptflag = "";
            // Reporting view passes the empty-suffix ViewState entry in both table positions.
            // Other views pass the expanded row's cached table as the seventh argument.
            if (ViewState["DisType"].ToString() == DisplayInfo.Repoting.ToString())
            {
                strMsg = Upl_Doc.SaveApproveData(ViewState[LvGrid + "_DISPLAY_"], tranno.Value, empcodeModal.Value, drpAppStatus.Text,
                txtRemark.Text, catcdModal.Value, ViewState[LvGrid + "_DISPLAY_"], sData, Deptflag);
            }
            else
            {
                object value1 = ListView1.DataKeys[Convert.ToInt16(ViewState["DisIndex"])].Value;
                DataTable TblSource = (DataTable)ViewState[LvGrid + "_DISPLAY_" + value1.ToString()];

                strMsg = Upl_Doc.SaveApproveData(ViewState[LvGrid + "_DISPLAY_"], tranno.Value, empcodeModal.Value, drpAppStatus.Text,
                txtRemark.Text, catcdModal.Value, TblSource, sData, Deptflag);
            }
            if (ViewState["DisType"].ToString() == DisplayInfo.Repoting.ToString())
            {
                ViewState["DisType"] = DisplayInfo.Repoting.ToString();
            }
            ViewState["DisType"] = DisplayInfo.Request.ToString();
            LoadData(hdnReqestFilter.Value);
            imgEmpPhoto.Visible = true;
            stb.AppendLine("<script language=" + "javascript" + ">");
            if (ViewState["RequestId"].ToString() == DisplayInfo.Approval.ToString())
            {
                stb.AppendLine("alert('Record is suceessfully Updated.');");
            }
            else
            {
                stb.AppendLine("alert('Record is suceessfully approved.');");
            }
            // The save result is JavaScript-string-encoded, so quotes or line breaks in it stay
            // inside the alert's string literal.
            stb.AppendLine("alert('" + HttpUtility.JavaScriptStringEncode(strMsg) + "');");
            stb.AppendLine("</script>");
            ClientScript.RegisterStartupScript(this.GetType(), "Block", stb.ToString(), false);
            mailsending(empcodeModal.Value, FromDateModal.Value, tranno.Value);
        }
    }

    /// <summary>
    /// Loads with an empty filter, which then fills the UserType parameter and the header text with
    /// "".
    /// </summary>
    protected void LoadData()
    {
        LoadData(String.Empty);
    }

    protected void LoadData(string val)
    {
        // Sets divBox visibility to the page's own Visible property.
        divBox.Visible = Visible;

        if (val == DisplayInfo.Request.ToString())
            imgEmpPhoto.Visible = true;
        else
            imgEmpPhoto.Visible = false;

        // Session["Op_Condition"] must hold a value, or ToString throws. It becomes the Country
        // parameter.
        string Cond = Session["Op_Condition"].ToString();
        if (string.Empty != hdnReqestFilter.Value)
            ViewState["DisType"] = hdnReqestFilter.Value;
        // Select parameters and the header are set only while ViewState["count"] is null;
        // otherwise the data source keeps its earlier defaults.
        if (ViewState["count"] == null) 
        {
            User us = (User)(Session["User"]);
            SqlDataSource1.SelectParameters["EMP_CODE"].DefaultValue = Session["empcode"].ToString();
            SqlDataSource1.SelectParameters["FRM"].DefaultValue = us.FromDate;
            SqlDataSource1.SelectParameters["TO"].DefaultValue = us.ToDate;
            SqlDataSource1.SelectParameters["UserType"].DefaultValue = val;
            SqlDataSource1.SelectParameters["Country"].DefaultValue = Cond;
            // For example, a "Request" filter gives "Swipe Request List (<from> to <to>)", using
            // the session User's date strings.
            lblTopHeader.Text = "Swipe " + val.ToString() + " List (" + us.FromDate + " to " + us.ToDate + ")";
        }
        SqlDataSource1.DataBind();
    }

    /// <summary>
    /// Emails the employee only when the request status read back is "AP". If the earlier status
    /// was not "AP", it sends an approved or rejected notice based on the admin status; otherwise
    /// it sends an edited-and-approved or edited-and-rejected notice. Any other admin status sends
    /// nothing.
    /// </summary>
    protected void mailsending(string ApproveEmpcode, string fromDate, string tranno1)
    {
        TaApprove_Employee taemp = new TaApprove_Employee();
        DateTime dtFrom;
        // A parseable date is reformatted as day, abbreviated month name and four-digit year; an
        // unparseable one is used as given.
        string fdate = DateTime.TryParse(fromDate, out dtFrom) ? String.Format("{0:dd-MMM-yyyy}", dtFrom) : fromDate;
        string admin_status = taemp.getAppstatus(ApproveEmpcode, fromDate, empcodeModal.Value);
        string ApproveOlderstatus = taemp.getOldstatus(empcodeModal.Value, fromDate, tranno1);
        string reqRaise = taemp.getstatus(empcodeModal.Value, fromDate, tranno1);
        string mail = WebConfig.GetMailConfigInfo("ADMIN0005");
        {

            if (reqRaise == "AP")
            {
                if (ApproveOlderstatus != "AP")
                {
                    if (admin_status == "AP")
                    {
                        // Session["NEWWORK"] must hold a value, or ToString throws. An empty
                        // return counts as success; any other return registers an alert asking for
                        // a work email id.
                        string strMsg = taemp.sendmail1("Your request for swipe from " + fdate + " was approved", empcodeModal.Value, Session["NEWWORK"].ToString(), mail, "Request Approved");
                        if (strMsg == "")
                        {
                        }
                        else
                        {
                            ClientScript.RegisterStartupScript(this.GetType(), "Test1", " alert('Please update workemail id');", true);
                        }
                    }
                    else if (admin_status == "R")

                    {
                        // The rejection text ends with the current remark box text as its reason.
                        string strMsg = taemp.sendMail("Your request for swipe from " + fdate + " was rejected Reason: " + txtRemark.Text, empcodeModal.Value, Session["NEWWORK"].ToString(), mail, "Request Rejected");
                        if (strMsg == "")
                        {
                        }
                        else
                        {
                            ClientScript.RegisterStartupScript(this.GetType(), "Test1", " alert('Please update workemail id');", true);
                        }
                    }
                }
                else
                {
                    if (admin_status == "AP")
                    {
                        // Under the shared key "Test1", only the first alert registered in a
                        // request is emitted.
                        string strMsg = taemp.sendMail2("The request for swipe from " + fdate + " was edited and approved", empcodeModal.Value, Session["NEWWORK"].ToString(), mail, "Request Modified");
                        if (strMsg == "")
                        {
                        }
                        else
                        {
                            ClientScript.RegisterStartupScript(this.GetType(), "Test1", " alert('Please update workemail id');", true);
                        }
                    }
                    else if (admin_status == "R")
                    {
                        string strMsg = taemp.sendMail("The request for swipe from " + fdate + " was edited and rejected Reason: " + txtRemark.Text, empcodeModal.Value, Session["NEWWORK"].ToString(), mail, "Request Rejected");
                        if (strMsg == "")
                        {
                        }
                        else
                        {
                            ClientScript.RegisterStartupScript(this.GetType(), "Test1", " alert('Please update workemail id');", true);
                        }
                    }
                }
            }
        }
    }
}

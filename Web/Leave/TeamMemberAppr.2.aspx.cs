/*
 * Lets a manager review team members' leave requests and approve or disapprove them. The list
 * binds SqlDataSource1 to a stored query filtered by hdnReqestFilter. Selecting a row loads that
 * request and sets which controls can be used from its Status, substitute and check-flag columns.
 * Save records the decision through WFMgmt, then updates the leave in one of two ways: in its own
 * transaction, with shift-substitute processing and queued mails, or through SPResultWithParam
 * with an optional LeaveReduce. Session EmpCode, Comp_Code and UserCode must be set, and several
 * methods write values back to the session.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Dynamic;
using System.Drawing;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using EL;
using BL;
using System.Xml;
using System.Web.UI.HtmlControls;
using System.IO;

public partial class Leave_TeamMemberAppr : System.Web.UI.Page
{
    /// <summary>
    /// Both are set only when a selected request has an AttchPath: curAttchPath as a server file
    /// path for local addresses, and strPath as the matching relative path or the stored path
    /// itself.
    /// </summary>
    string curAttchPath="",strPath= "";
    /// <summary>
    /// Filled only by BindListView, from a second run of the list query; ListView1_ItemDataBound
    /// copies its first table's columns into dtFiltered.
    /// </summary>
    DataSet ds = new DataSet();
    DataTable dtFiltered = new DataTable();
    /// <summary>
    /// A shared parameter object. PopulateGrid writes into it without creating it, so BindListView
    /// or UpdateLeaveRequestRecord must have assigned it earlier in the same request;
    /// AutoMailSendRecordInsert reads its Days.
    /// </summary>
    sp_HR_GetLeaveRequestList_for_Emp_I_Result objResult;
    protected void Page_Load(object sender, EventArgs e)
    {
        // Redirects to the login page only when both EmpCode and username are missing from the
        // session.
        if (Session["EmpCode"] == null && Session["username"] == null)
        {
            Response.Redirect("~/Login.aspx");
        }
        else
        {
            if (!IsPostBack)
            {
                hdnShowHide.Value = "0";
                // Page_Load1 has to set hdnReqestFilter first, because enableDisablePageControls
                // picks the header and binds the list from it.
                Page_Load1();
                enableDisablePageControls();
                // Under the New filter, no row starts selected.
                if (hdnReqestFilter.Value == "" || hdnReqestFilter.Value == "0")
                    ListView1.SelectedIndex = -1;
            }
        }
    }
    /// <summary>
    /// Copies the query-string Filter into hdnReqestFilter only when the field already holds "0"
    /// and Filter isn't "0"; an empty field becomes "0" instead. With no Filter parameter, the back
    /// button's container is hidden.
    /// </summary>
    protected void Page_Load1()
    {
        if (Request.QueryString["Filter"] != null)
        {
            if (hdnReqestFilter.Value == "")
                hdnReqestFilter.Value = "0";
            else if (hdnReqestFilter.Value == "0" && Request.QueryString["Filter"] != "0")
                hdnReqestFilter.Value = Request.QueryString["Filter"];
        }
        else
            divBackbtn.Visible = false;
    }
    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // Keeps the row count of the latest select so ListView1_DataBound can decide on the pager.
        hdnTotalRecordCount.Value = e.AffectedRows.ToString();
    }
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        if (!string.IsNullOrEmpty(hdnTotalRecordCount.Value))
        {
            int recCount = Convert.ToInt32(hdnTotalRecordCount.Value);

            // Hides the pager when every row fits on one page: with PageSize 10, 8 rows hide it
            // and 25 rows show it. A zero or missing count shows "No Record Found" instead.
            if (recCount > 0)
            {
                DataPager DataPager1 = (DataPager)ListView1.FindControl("DataPager1");
                if (recCount <= DataPager1.PageSize)
                {
                    DataPager1.Visible = false;
                }
                else
                {
                    DataPager1.Visible = true;
                }
            }
            else
            {
                lblMsg.Text = "No Record Found";
            }
        }
        else
        {
            lblMsg.Text = "No Record Found";
        }
    }

    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // Changing the page closes the detail view through the same steps as the Cancel button.
        divEditView.Visible = false;
        btnCancel_Click(sender, e);
    }
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        if (ListView1.Items.Count > 0)
        {
            // Runs for each bound item. Clear drops rows but keeps columns, and the Contains check
            // adds each of ds's first-table columns only once, with its type.
            dtFiltered.Clear();
            for (int i = 0; i < ds.Tables[0].Columns.Count; i++)
            {
                if (!dtFiltered.Columns.Contains(ds.Tables[0].Columns[i].ColumnName))
                    dtFiltered.Columns.Add(ds.Tables[0].Columns[i].ColumnName, ds.Tables[0].Columns[i].DataType);
            }
        }


    }
    /// <summary>
    /// Binds the list for the current filter and login, then runs the select again to keep the
    /// resulting DataSet in ds.
    /// </summary>
    protected void BindListView()
    {
        objResult = new sp_HR_GetLeaveRequestList_for_Emp_I_Result();
        objResult.FilterStatus = Convert.ToInt32(hdnReqestFilter.Value);
        objResult.Emp_code = Session["EmpCode"].ToString();
        objResult.Comp_Code = Session["Comp_Code"].ToString();
        objResult.LgnUserCode = Session["UserCode"].ToString();
        objResult.CYear = 0;


        // Writes the same values back, except that LgnUserCode takes UserCode's value and CYear
        // becomes 0.
        Session["EmpCode"] = objResult.Emp_code;
        Session["LgnUserCode"] = objResult.LgnUserCode;
        Session["Comp_Code"] = objResult.Comp_Code;
        Session["CYear"] = objResult.CYear;

        // The query text itself is stored as a system parameter; the filter is supplied under the
        // name P1 and the rest under @-prefixed names.
        SqlDataSource1.SelectCommand = objSysParam.getSysparameterValue("getLeaveRequestList");
        SqlDataSource1.SelectParameters.Clear();
        SqlDataSource1.SelectParameters.Add("P1", hdnReqestFilter.Value);
        SqlDataSource1.SelectParameters.Add("@Emp_code", objResult.Emp_code);
        SqlDataSource1.SelectParameters.Add("@Comp_Code", objResult.Comp_Code);
        SqlDataSource1.SelectParameters.Add("@LgnUserCode", objResult.LgnUserCode);
        SqlDataSource1.SelectParameters.Add("@CYear", objResult.CYear.ToString());

        // Because DataSource is set rather than DataSourceID, the list is bound only when DataBind
        // is called.
        ListView1.DataSource = SqlDataSource1;
        ListView1.DataBind();

        DataSourceSelectArguments args = new DataSourceSelectArguments();
        // Select runs the query a second time; in DataSet mode it returns a DataView, and its
        // table's DataSet is what is kept.
        ds = ((DataView)SqlDataSource1.Select(args)).Table.DataSet;
    }

    protected void btnBack_Click(object sender, EventArgs e)
    {
        // Back always returns to the request list with Filter 0.
        Response.Redirect("~/Leave/RequestDetail.aspx?Filter=0");
    }
    /// <summary>
    /// Hides the list when no employee is logged in, titles the page from hdnReqestFilter, closes
    /// the detail view, and binds the list on a first request only.
    /// </summary>
    public void enableDisablePageControls()
    {
        if (Session["EmpCode"] == null)
        {
            ListView1.Visible = false;
        }

        if (Session["EmpCode"] != null)
        {
            // "0" or empty means New, "1" Approved, "2" Disapproved, "3" All and "4" Cancelled;
            // any other value leaves both headers as they were.
            if (hdnReqestFilter.Value == "0" || hdnReqestFilter.Value == "")
            {
                lblHeader.Text = "Leave Request : New";
                lblTopHeader.Text = "Leave Request";

            }
            else if (hdnReqestFilter.Value == "1")
            {
                lblHeader.Text = "Leave Request : Approved";
                lblTopHeader.Text = "Leave Request";
            }
            else if (hdnReqestFilter.Value == "2")
            {
                lblHeader.Text = "Leave Request : Disapproved";
                lblTopHeader.Text = "Leave Request";
            }
            else if (hdnReqestFilter.Value == "3")
            {
                lblHeader.Text = "Leave Request : All";
                lblTopHeader.Text = "Leave Request";
            }
            else if (hdnReqestFilter.Value == "4")
            {
                lblHeader.Text = "Leave Request : Cancelled";
                lblTopHeader.Text = "Leave Request";
            }

        }
        if (Session["EmpCode"] != null)
        {
            divEditView.Visible = false;
            // The list isn't rebound here on postbacks; UpdateLeaveRequestRecord calls
            // PopulateGrid for that.
            if (!IsPostBack)
            {
                BindListView();
            }
        }


    }
    protected void cboStatus_SelectedIndexChanged(object sender, EventArgs e)
    {
        // Cancel is hidden when the item with value "1" is chosen and shown for any other.
        if (cboStatus.SelectedItem.Value == "1")
        {
            btnCancel.Visible = false;
        }
        else
        {
            btnCancel.Visible = true;
        }
    }

    protected void chkAgree_DisAgree_CheckedChanged(object sender, EventArgs e)
    {

    }
    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        divEditView.Visible = true;
        string code = ListView1.SelectedDataKey["TransNo"].ToString();
        string[] SplitArr = null;
        // The data key may hold several numbers separated by commas. The loop leaves HdnTransNo
        // holding the last one, so "12,15" keeps 15.
        SplitArr = code.Split(',');
        int value = SplitArr.Length;
        for (int i = 0; i < value; i++)
        {
            HdnTransNo.Value = SplitArr[i].ToString();
        }
        // A local object, separate from the objResult field.
        sp_HR_GetLeaveRequestList_for_Emp_I_Result objResult = new sp_HR_GetLeaveRequestList_for_Emp_I_Result();
        objResult.Emp_code = Session["EmpCode"].ToString();
        objResult.Comp_Code = Session["Comp_Code"].ToString();
        objResult.LgnUserCode = Session["UserCode"].ToString();
        objResult.FilterStatus = Convert.ToInt32(hdnReqestFilter.Value);
        objResult.CYear = 0;
        objResult.TransNo = Convert.ToInt32(HdnTransNo.Value);

        Session["EmpCode"] = objResult.Emp_code;
        Session["LgnUserCode"] = objResult.LgnUserCode;
        Session["Comp_Code"] = objResult.Comp_Code;
        Session["CYear"] = objResult.CYear;

        // The stored procedure is looked up by the name GetLeaveRequestList; the first row of the
        // first table is the request being shown.
        DataSet dsResult = objSysParam.getDatasetForStoreProcedure("GetLeaveRequestList", objResult);
        if (dsResult.Tables[0].Rows.Count > 0)
        {
            if (dsResult.Tables[0].Rows[0]["Emp_Code"].ToString() != null)
            {
                hdnSingleEmpCode.Value = dsResult.Tables[0].Rows[0]["Emp_Code"].ToString();
                // Database text is HTML-encoded before it goes into the labels.
                lblEmpName.Text = HttpUtility.HtmlEncode(dsResult.Tables[0].Rows[0]["Emp_Name"].ToString());
                lblGrade.Text = HttpUtility.HtmlEncode(dsResult.Tables[0].Rows[0]["Grade"].ToString());
                lblGroup.Text = HttpUtility.HtmlEncode(dsResult.Tables[0].Rows[0]["GroupName"].ToString());
                lblBranch.Text = HttpUtility.HtmlEncode(dsResult.Tables[0].Rows[0]["BranchName"].ToString());

                lblDept.Text = HttpUtility.HtmlEncode(dsResult.Tables[0].Rows[0]["DepartmentName"].ToString());
                lblCategory.Text = HttpUtility.HtmlEncode(dsResult.Tables[0].Rows[0]["EmpCategoryName"].ToString());
                lblDesignation.Text = HttpUtility.HtmlEncode(dsResult.Tables[0].Rows[0]["DesigName"].ToString());
                lblUnit.Text = HttpUtility.HtmlEncode(dsResult.Tables[0].Rows[0]["DivisionName"].ToString());
                lblJoiningDt.Text = HttpUtility.HtmlEncode(dsResult.Tables[0].Rows[0]["Joing_Date"].ToString());
                // An empty ConfirmDt shows "-"; any other value is re-formatted as dd/MM/yyyy.
                if (dsResult.Tables[0].Rows[0]["ConfirmDt"].ToString() != "")
                {
                    lblConfirm.Text = Convert.ToDateTime(dsResult.Tables[0].Rows[0]["ConfirmDt"].ToString()).ToString("dd/MM/yyyy");
                }
                else
                    lblConfirm.Text = "-";


            }

            // Half_Type "1" shows LeaveTime in lblType1 and "2" shows it in lblType2; other values
            // leave both labels as they were.
            if (dsResult.Tables[0].Rows[0]["Half_Type"].ToString() == "1")
            {
                lblType1.Visible = true;
                lblType1.Text = HttpUtility.HtmlEncode(dsResult.Tables[0].Rows[0]["LeaveTime"].ToString());
                lblType2.Visible = false;
            }
            else if (dsResult.Tables[0].Rows[0]["Half_Type"].ToString() == "2")
            {
                lblType1.Visible = false;
                lblType2.Visible = true;
                lblType2.Text = HttpUtility.HtmlEncode(dsResult.Tables[0].Rows[0]["LeaveTime"].ToString());
            }

            if (dsResult.Tables[0].Rows[0]["Leave_Description"].ToString() != null)
            {
                lblLeaveType.Text = HttpUtility.HtmlEncode(dsResult.Tables[0].Rows[0]["Leave_Description"].ToString());

                // Codes "1" to "7" map to category names; any other code keeps the label's
                // previous text.
                if (dsResult.Tables[0].Rows[0]["Leave_Category"].ToString() == "1")
                {
                    lblLeaveCategory.Text = "Earned Leave";
                }
                else if (dsResult.Tables[0].Rows[0]["Leave_Category"].ToString() == "2")
                {
                    lblLeaveCategory.Text = "On Loss Of Pays";
                }
                else if (dsResult.Tables[0].Rows[0]["Leave_Category"].ToString() == "3")
                {
                    lblLeaveCategory.Text = "Casual Leave";
                }
                else if (dsResult.Tables[0].Rows[0]["Leave_Category"].ToString() == "4")
                {
                    lblLeaveCategory.Text = "Compensatory Off";
                }
                else if (dsResult.Tables[0].Rows[0]["Leave_Category"].ToString() == "5")
                {
                    lblLeaveCategory.Text = "Leave As Per Certificate";
                }
                else if (dsResult.Tables[0].Rows[0]["Leave_Category"].ToString() == "6")
                {
                    lblLeaveCategory.Text = "Maternity Leave";
                }
                else if (dsResult.Tables[0].Rows[0]["Leave_Category"].ToString() == "7")
                {
                    lblLeaveCategory.Text = "Half Pay Leave";
                }
            }

            if (dsResult.Tables[0].Rows[0]["FromDate"].ToString() != null)
            {
                // Shows the leave as "from  to  to", with each date in dd/MM/yyyy.
                lblToDate.Text = Convert.ToDateTime(dsResult.Tables[0].Rows[0]["FromDate"].ToString()).ToString("dd/MM/yyyy") + "  to  " + Convert.ToDateTime(dsResult.Tables[0].Rows[0]["ToDate"].ToString()).ToString("dd/MM/yyyy");
            }

            if (dsResult.Tables[0].Rows[0]["Remarks"].ToString() != null)
            {
                lblRemark.Text = HttpUtility.HtmlEncode(dsResult.Tables[0].Rows[0]["Remarks"].ToString());
            }
            // The action buttons' container shows only when WflApp is "1".
            if (dsResult.Tables[0].Rows[0]["WflApp"].ToString() != "1")
                divBtn.Visible = false;
            else
                divBtn.Visible = true;
            // When Status isn't "0", the agree box shows unchecked. Without a substitute
            // (AdjustedEmp_Code "-1"), the list is enabled and the remark hidden; then
            // AdjustedCheckFlag "0" hides Save, Cancel and the box and locks the list, while "1"
            // shows Save and shows Cancel unless "1" is chosen. With a substitute, the list is
            // locked.
            if (dsResult.Tables[0].Rows[0]["Status"].ToString() != "0")
            {
                chkAgree_DisAgree.Visible = true;
                chkAgree_DisAgree.Checked = false;
                if (dsResult.Tables[0].Rows[0]["AdjustedEmp_Code"].ToString() == "-1")
                {
                    cboStatus.Enabled = true;
                    txtApprRemark.Text = "";
                    txtApprRemark.Visible = false;
                    if (dsResult.Tables[0].Rows[0]["AdjustedCheckFlag"].ToString() == "0")
                    {
                        btnCancel.Visible = false;
                        btnSave.Visible = false;
                        cboStatus.Enabled = false;
                        chkAgree_DisAgree.Visible = false;
                    }
                    else if (dsResult.Tables[0].Rows[0]["AdjustedCheckFlag"].ToString() == "1")
                    {
                        cboStatus.Enabled = true;
                        if (cboStatus.SelectedItem.Value == "1")
                        {
                            btnCancel.Visible = false;
                            btnSave.Visible = true;
                        }
                        else
                        {
                            btnCancel.Visible = true;
                            btnSave.Visible = true;
                        }

                    }
                }
                else if (dsResult.Tables[0].Rows[0]["AdjustedEmp_Code"].ToString() != "-1")
                {
                    cboStatus.Enabled = false;
                    txtApprRemark.Text = "";
                    txtApprRemark.Visible = false;
                }
            }
            else
            {
                // When Status is "0", both buttons show. Without a substitute the list is enabled;
                // with one it is locked and the agree box shows.
                if (dsResult.Tables[0].Rows[0]["AdjustedEmp_Code"].ToString() == "-1")
                {
                    cboStatus.Enabled = true;
                    txtApprRemark.Text = "";
                    txtApprRemark.Visible = false;
                    btnCancel.Visible = true;
                    btnSave.Visible = true;
                }

                else if (dsResult.Tables[0].Rows[0]["AdjustedEmp_Code"].ToString() != "-1")
                {
                    btnCancel.Visible = true;
                    btnSave.Visible = true;
                    cboStatus.Enabled = false;
                    chkAgree_DisAgree.Visible = true;
                }
            }

            // These rules run after the ones above and can override them. Status "1" preselects
            // index 1, which the save treats as approval, and Status "2" preselects index 0,
            // disapproval. For example, Status "1" with a substitute and flag "1" is enabled at
            // the flag check and then locked again at the substitute check.
            if (dsResult.Tables[0].Rows[0]["Status"].ToString() == "1")
            {
                cboStatus.SelectedIndex = 1;
                if (cboStatus.SelectedItem.Value == "1")
                {
                    btnCancel.Visible = false;
                }
                else
                {
                    btnCancel.Visible = true;
                }
                if (dsResult.Tables[0].Rows[0]["AdjustedEmp_Code"].ToString() == "-1")
                {
                    chkAgree_DisAgree.Visible = false;
                }
                if (dsResult.Tables[0].Rows[0]["AdjustedCheckFlag"].ToString() == "0")
                {
                    cboStatus.Enabled = false;
                    btnCancel.Visible = false;
                }
                else if (dsResult.Tables[0].Rows[0]["AdjustedCheckFlag"].ToString() == "1")
                {
                    cboStatus.Enabled = true;
                    chkAgree_DisAgree.Visible = true;
                }
                if (dsResult.Tables[0].Rows[0]["AdjustedEmp_Code"].ToString() != "-1")
                {
                    cboStatus.Enabled = false;
                    chkAgree_DisAgree.Visible = true;
                }
            }
            else if (dsResult.Tables[0].Rows[0]["Status"].ToString() == "2")
            {
                cboStatus.SelectedIndex = 0;
                if (cboStatus.SelectedItem.Value == "1")
                {
                    btnCancel.Visible = false;
                }
                else
                {
                    btnCancel.Visible = true;
                }
                if (dsResult.Tables[0].Rows[0]["AdjustedEmp_Code"].ToString() == "-1")
                {
                    chkAgree_DisAgree.Visible = false;
                }
                if (dsResult.Tables[0].Rows[0]["AdjustedCheckFlag"].ToString() == "0")
                {
                    cboStatus.Enabled = false;
                    btnCancel.Visible = false;
                }
                else if (dsResult.Tables[0].Rows[0]["AdjustedCheckFlag"].ToString() == "1")
                {
                    cboStatus.Enabled = true;
                    chkAgree_DisAgree.Visible = true;
                }
                if (dsResult.Tables[0].Rows[0]["AdjustedEmp_Code"].ToString() != "-1")
                {
                    cboStatus.Enabled = false;
                    chkAgree_DisAgree.Visible = true;
                }
            }

            // Items holds only the current page's rows, so SelectedIndex is used as an index into
            // that page.
            ListViewItem selectedItem = ListView1.Items[ListView1.SelectedIndex];
            HtmlImage imgEmpPhoto = (HtmlImage)selectedItem.FindControl("imgEmpPhoto");
            HtmlGenericControl divBox = (HtmlGenericControl)selectedItem.FindControl("divBox");
            imgEmpPhoto.Src = dsResult.Tables[0].Rows[0]["photo"].ToString();
            // A request with an attachment gets a paperclip icon and the text "Attached " inside
            // its list item.
            if (dsResult.Tables[0].Rows[0]["AttchPath"].ToString() != "")
            {
                HtmlGenericControl divattach = new HtmlGenericControl("span");
                divattach.Attributes.Add("class", "fa fa-paperclip btnAttach");
                Label lbl = new Label();
                lbl.Text = "Attached ";
                divBox.Controls.Add(divattach);
                divBox.Controls.Add(lbl);
                // An AttchPath beginning with a local-host prefix has that prefix replaced by the
                // Path of each IPAddress node in TimeWellPolicy.xml; if there are several nodes,
                // the last one wins. strPath keeps the result and curAttchPath its mapped server
                // path.
                if (dsResult.Tables[0].Rows[0]["AttchPath"].ToString().Contains("localhost") || dsResult.Tables[0].Rows[0]["AttchPath"].ToString().Contains("127"))
                {
                    XmlDocument doc = new XmlDocument();
                    string mainPath;
                    doc.Load(Server.MapPath("~/TimeWellPolicy.xml"));
                    foreach (XmlNode node in doc.DocumentElement.SelectNodes("IPAddress"))
                    {
                        if (dsResult.Tables[0].Rows[0]["AttchPath"].ToString().Contains("localhost"))
                        {
                            mainPath = "http://localhost/";
                        }
                        else
                        {
                            mainPath = "http://127.0.0.1/";
                        }
                        curAttchPath = Server.MapPath(node.SelectSingleNode("Path").InnerText + dsResult.Tables[0].Rows[0]["AttchPath"].ToString().Replace(mainPath, ""));
                        strPath = node.SelectSingleNode("Path").InnerText + dsResult.Tables[0].Rows[0]["AttchPath"].ToString().Replace(mainPath, "");
                    }
                }
                else
                {
                    curAttchPath = dsResult.Tables[0].Rows[0]["AttchPath"].ToString();
                    strPath = dsResult.Tables[0].Rows[0]["AttchPath"].ToString();
                }
            }
            divEditView.Visible = true;
        }
    }

    protected void btnCancel_Click(object sender, EventArgs e)
    {
        divEditView.Visible = false;
        divlistview.Visible = true;
        // Refreshes the update panel so a partial postback shows the list again.
        UpdatePanel1.Update();
    }

    protected void btnSave_Click(object sender, EventArgs e)
    {
        UpdateLeaveRequestRecord();

    }

    /// <summary>
    /// Applies the chosen decision to the request in HdnTransNo. It fetches the request row again,
    /// enforces the substitute rules, saves the workflow status, and then runs one of the
    /// leave-update paths below; any exception ends in the catch at the bottom with the exception
    /// text shown.
    /// </summary>
    protected void UpdateLeaveRequestRecord()
    {
        Boolean IsLeaveRequUpdate = false;
        // Index 0 of cboStatus is the disapprove item and index 1 the approve item, as the success
        // messages at the end show.
        int ApprovedStatus = cboStatus.SelectedIndex;
        EL.sp_EmpTE_SaveShiftSubstitute_U_Result objSubstitute = new EL.sp_EmpTE_SaveShiftSubstitute_U_Result();
        objResult = new sp_HR_GetLeaveRequestList_for_Emp_I_Result();
        objResult.FilterStatus = Convert.ToInt32(hdnReqestFilter.Value);
        objResult.Emp_code = Session["EmpCode"].ToString();
        objResult.Comp_Code = Session["Comp_Code"].ToString();
        objResult.LgnUserCode = Session["UserCode"].ToString();
        objResult.CYear = 0;
        objResult.TransNo = Convert.ToInt32(HdnTransNo.Value);
        DataSet dsResult = objSysParam.getDatasetForStoreProcedure("GetLeaveRequestList", objResult);
        try
        {
            // Approval stops here when there is a substitute whose check flag is still "0".
            if (cboStatus.SelectedValue == "1")
            {
                if (dsResult.Tables[0].Rows[0]["AdjustedEmp_Code"].ToString() != "-1" && dsResult.Tables[0].Rows[0]["AdjustedCheckFlag"].ToString() == "0")
                {
                    lblMsg.ForeColor = Color.Red;
                    lblMsg.Text = "Please Check the Shift Substitute Tab";
                    return;
                }
            }
            // When the agree box is ticked, the status list switches to the item named by
            // hdnLeaveStatus, if the list has one.
            if (chkAgree_DisAgree.Checked == true && cboStatus.Items.FindByValue(hdnLeaveStatus.Value) != null)
            {
                cboStatus.Items.FindByValue(hdnLeaveStatus.Value).Selected = true;
                if (cboStatus.SelectedItem.Value == "1")
                {
                    btnCancel.Visible = false;
                }
                else
                {
                    btnCancel.Visible = true;
                }
            }

            // A substitute with check flag "1" needs the agree box ticked before anything is
            // saved.
            if (dsResult.Tables[0].Rows[0]["AdjustedEmp_Code"].ToString() != "-1" && dsResult.Tables[0].Rows[0]["AdjustedCheckFlag"].ToString() == "1")
            {
                if (chkAgree_DisAgree.Checked == false)
                {
                    lblMsg.ForeColor = Color.Red;
                    lblMsg.Text = "Please check i Agree & Save";
                    return;
                }
            }


            WFMgmt objWFMgmt = new WFMgmt();
            // Maps the list index to a workflow status: index 1 becomes 2 and index 0 becomes 1.
            if (ApprovedStatus == 1)
                ApprovedStatus = 2;
            else
                ApprovedStatus = 1;

            // The workflow row comes from hdnWFMgmtTransNo, which is separate from the leave's
            // HdnTransNo; the acting employee is Session EmpCode.
            objWFMgmt.TransNo = Convert.ToInt32(hdnWFMgmtTransNo.Value);
            objWFMgmt.WFStatus = Convert.ToInt32(ApprovedStatus);
            objWFMgmt.WFApproverRemarks = txtApprRemark.Text;
            objWFMgmt.lgnUserCode = Session["EmpCode"].ToString();

            DataTable dt = (DataTable)(objWFMgmt.UpdateWFStatus()).Tables[0];
            // Any returned row is a message: its first cell is shown and no leave update follows.
            if (dt.Rows.Count != 0)
            {
                lblErrMsg.Text = dt.Rows[0][0].ToString();
            }
            else
            {
                dt = dsResult.Tables[0]; // no message: the leave request's own row from here on
                // With automatic workflow and hdnLeaveStatus present in the list, the list
                // switches to that item; otherwise the else branch further down updates the leave
                // directly.
                if (WorkFlowAuto == true && cboStatus.Items.FindByValue(hdnLeaveStatus.Value) != null)
                {
                    cboStatus.Items.FindByValue(hdnLeaveStatus.Value).Selected = true;
                // Value "2" together with hdnisChkCutoff "1" marks the request for the
                // transactional update below.
                if (cboStatus.SelectedValue=="2")
                    if (Convert.ToInt32(hdnisChkCutoff.Value) == 1)
                    {
                        if (cboStatus.SelectedItem.Value == "1")
                        {
                            btnCancel.Visible = false;
                        }
                        else
                        {
                            btnCancel.Visible = true;
                        }
                        IsLeaveRequUpdate = true;
                    }

                if (WorkFlowAuto == true && Convert.ToString(cboStatus.SelectedItem.Value) != "")
                {
                    // From here on, ApprovedStatus holds the list value itself rather than the
                    // mapped workflow status.
                    ApprovedStatus = Convert.ToInt32(cboStatus.SelectedItem.Value);
                    objResult.FilterStatus = Convert.ToInt32(hdnReqestFilter.Value);
                    objResult.Emp_code = Session["EmpCode"].ToString();
                    objResult.Comp_Code = Session["Comp_Code"].ToString();
                    objResult.LgnUserCode = Session["UserCode"].ToString();
                    objResult.CYear = 0;
                    objResult.TransNo = Convert.ToInt32(HdnTransNo.Value);

                    Session["EmpCode"] = objResult.Emp_code;
                    Session["LgnUserCode"] = objResult.LgnUserCode;
                    Session["Comp_Code"] = objResult.Comp_Code;
                    Session["CYear"] = objResult.CYear;

                    objResult.WorkFlowAuto = WorkFlowAuto;

                    // Runs the transactional update only when the request was marked above or
                    // value 2 is chosen; otherwise the cut-off message in the else branch is set.
                    if (IsLeaveRequUpdate == true || ApprovedStatus == 2)
                    {

                        System.Data.SqlClient.SqlCommand mySqlCommand;
                        SqlConnection SqlConn = new SqlConnection();
                        SqlConn = SysParam.OpenSqlConnection();
                        try
                        {
                        // The transaction covers only the UpdateLeaveRequest call and is committed
                        // before its results are read; the mail queries later use the same open
                        // connection outside it.
                        SqlTransaction trans = SqlConn.BeginTransaction();

                        mySqlCommand = new System.Data.SqlClient.SqlCommand(objSysParam.getSysparameterValue("UpdateLeaveRequest"), SqlConn, trans);
                        mySqlCommand.CommandType = CommandType.StoredProcedure;

                        mySqlCommand.Parameters.Add("@Comp_Code", SqlDbType.Int).Value = Convert.ToInt32(objResult.Comp_Code);
                        mySqlCommand.Parameters.Add("@LgnUserCode", SqlDbType.VarChar).Value = objResult.LgnUserCode;
                        mySqlCommand.Parameters.Add("@Emp_Code", SqlDbType.VarChar).Value = objResult.Emp_code;
                        mySqlCommand.Parameters.Add("@CYear", SqlDbType.VarChar).Value = objResult.CYear;
                        mySqlCommand.Parameters.Add("@TransNo", SqlDbType.Int).Value = objResult.TransNo;
                        // The bool WorkFlowAuto is sent as 1 or 0.
                        mySqlCommand.Parameters.Add("@WorkFlowAuto", SqlDbType.Int).Value = Convert.ToInt32(objResult.WorkFlowAuto);

                        DataSet DS1 = new DataSet();
                        SqlDataAdapter adap = new SqlDataAdapter();
                        adap.SelectCommand = mySqlCommand;
                        adap.Fill(DS1, "tblItem");

                        trans.Commit();

                        if (DS1.Tables[0] != null)
                        {
                            // A "0" in the first result means the second result's first row
                            // carries the request's dates, employee and substitute, which are
                            // copied into objSubstitute.
                            if (DS1.Tables[0].Rows[0][0].ToString() == "0")
                            {
                                objSubstitute.Fromdate = DS1.Tables[1].Rows[0]["FromDate"].ToString();
                                objSubstitute.Todate = DS1.Tables[1].Rows[0]["ToDate"].ToString();
                                objSubstitute.WorkingEmpCode = DS1.Tables[1].Rows[0]["Emp_Code"].ToString();
                                objSubstitute.AdjustedEmpCode = DS1.Tables[1].Rows[0]["AdjustedEmp_Code"].ToString();
                                objSubstitute.AdjustedDays = DS1.Tables[1].Rows[0]["Days"].ToString();
                                objSubstitute.AdjustedFromDate = DS1.Tables[1].Rows[0]["FromDate"].ToString();
                                objSubstitute.AdjustedToDate = DS1.Tables[1].Rows[0]["ToDate"].ToString();
                                objSubstitute.Transno = Convert.ToInt32(HdnTransNo.Value);
                                objSubstitute.CompCode = Session["Comp_Code"].ToString();
                                objSubstitute.lgnUserCode = Session["UserCode"].ToString();
                                // With check flag "1", the method ends here after any substitute
                                // processing, so no mail is queued and the list isn't refreshed;
                                // the finally block still closes the connection.
                                if (DS1.Tables[1].Rows[0]["AdjustedCheckFlag"].ToString() == "1")
                                {

                                    if (DS1.Tables[1].Rows[0]["AdjustedEmp_Code"].ToString() != "-1")
                                    {
                                        SaveUpdateSftSubstitute(objSubstitute);
                                    }
                                    return;
                                }
                            }
                        }



                        ////*************************Auto Mail Entry Start

                        if (ApprovedStatus == 2)
                        {
                            WebMail wm = new WebMail();

                            // sht is the full current URL, and RootURL is the scheme, host and
                            // application path; both go into every mail queued below.
                            string sht = System.Web.HttpContext.Current.Request.Url.AbsoluteUri;
                            string RootURL = Request.Url.GetLeftPart(UriPartial.Authority) + Request.ApplicationPath;

                            string UrlPath = "";
                            string strURLPath = "";

                            XmlDocument doc1 = new XmlDocument();
                            doc1.Load(Server.MapPath("~/TimeWellPolicy.xml"));
                            // The last IPAddress node's WebURL wins. With no node, or an empty
                            // value, the link is built from RootURL instead.
                            foreach (XmlNode node in doc1.DocumentElement.SelectNodes("IPAddress"))
                            {
                                strURLPath = node.SelectSingleNode("WebURL").InnerText;
                            }

                            if (strURLPath == "")
                            {
                                UrlPath = RootURL + "/MAIL/MailExpenseRequestStatus.aspx";
                            }
                            else
                            {
                                UrlPath = strURLPath + "/MAIL/MailExpenseRequestStatus.aspx";
                            }

                            int CompCode = Convert.ToInt32(Session["Comp_Code"].ToString());
                            DataTable dt1 = (DataTable)(objWFMgmt.GetMailData(CompCode)).Tables[0];
                            DataTable dt2 = (DataTable)(objWFMgmt.GetMailDataMenu(CompCode)).Tables[0];
                            DataTable dt3 = (DataTable)(objWFMgmt.GetWFMgtMailMenu(CompCode)).Tables[0];
                            DataTable dt4 = (DataTable)(objWFMgmt.GetWFMgtMail(CompCode)).Tables[0];
                            // Mail is queued only when all four lookups return rows.
                            if (dt1.Rows.Count > 0 && dt2.Rows.Count > 0 && dt3.Rows.Count > 0 && dt4.Rows.Count > 0)
                            {

                                Int32 iApprEmpCode = 0, iRviewEmpCode = 0, iRqstEmpCode = 0;

                                iRqstEmpCode = Convert.ToInt32(dt1.Rows[0]["Reqst_EmpCode"].ToString());
                                // GetMailAppRvr returns the reviewer in its first table and the
                                // approver in its second.
                                mySqlCommand = new System.Data.SqlClient.SqlCommand(objSysParam.getSysparameterValue("GetMailAppRvr"), SqlConn);
                                mySqlCommand.CommandType = CommandType.StoredProcedure;

                                mySqlCommand.Parameters.Add("@TransNo", SqlDbType.Int).Value =Convert.ToInt32(dt1.Rows[0]["TransNo"].ToString());
                                mySqlCommand.Parameters.Add("@FormCode", SqlDbType.Int).Value = 0;
                                mySqlCommand.Parameters.Add("@CompCode", SqlDbType.Int).Value = CompCode;

                                DataSet dsEmpCode = new DataSet();
                                SqlDataAdapter adapEmp = new SqlDataAdapter();
                                adapEmp.SelectCommand = mySqlCommand;
                                adapEmp.Fill(dsEmpCode, "tblEmpCode");

                                iRviewEmpCode = Convert.ToInt32(dsEmpCode.Tables[0].Rows[0]["Emp_Code"].ToString());
                                iApprEmpCode = Convert.ToInt32(dsEmpCode.Tables[1].Rows[0]["Emp_Code"].ToString());

                                // With status 1 and a reviewer, both the reviewer and the approver
                                // are mailed; otherwise only the approver, when known. The
                                // requester is mailed in either case when the code is positive.
                                if (ApprovedStatus == 1 && iRviewEmpCode > 0)
                                {
                                    AutoMailSendRecordInsert(wm, Convert.ToInt32(dt1.Rows[0]["TransNo"].ToString()),Convert.ToInt32(dt1.Rows[0]["MenuCode"].ToString()), Convert.ToInt32(dt2.Rows[0]["MenuCode"].ToString()), CompCode, UrlPath, sht, RootURL, dt1, dt2, dt3, dt4, iRviewEmpCode);
                                    AutoMailSendRecordInsert(wm, Convert.ToInt32(dt1.Rows[0]["TransNo"].ToString()),Convert.ToInt32(dt1.Rows[0]["MenuCode"].ToString()), Convert.ToInt32(dt2.Rows[0]["MenuCode"].ToString()), CompCode, UrlPath, sht, RootURL, dt1, dt2, dt3, dt4, iApprEmpCode);
                                }
                                else if (iApprEmpCode > 0)
                                {
                                    AutoMailSendRecordInsert(wm, Convert.ToInt32(dt1.Rows[0]["TransNo"].ToString()),Convert.ToInt32(dt1.Rows[0]["MenuCode"].ToString()), Convert.ToInt32(dt2.Rows[0]["MenuCode"].ToString()), CompCode, UrlPath, sht, RootURL, dt1, dt2, dt3, dt4, iApprEmpCode);

                                }

                                if (iRqstEmpCode > 0)
                                {
                                    AutoMailSendRecordInsert(wm, Convert.ToInt32(dt1.Rows[0]["TransNo"].ToString()),Convert.ToInt32(dt1.Rows[0]["MenuCode"].ToString()), Convert.ToInt32(dt2.Rows[0]["MenuCode"].ToString()), CompCode, UrlPath, sht, RootURL, dt1, dt2, dt3, dt4, iRqstEmpCode);
                                }
                                    

                                DataTable dtEmpCode;
                                objWFMgmt.TransNo = Convert.ToInt32(dt1.Rows[0]["TransNo"].ToString());
                                objWFMgmt.Comp_Code = Session["Comp_Code"].ToString();
                                objWFMgmt.MenuCode = Convert.ToInt32(dt2.Rows[0]["MenuCode"].ToString());
                                objWFMgmt.lgnUserCode = Session["EmpCode"].ToString();
                                dtEmpCode = (DataTable)(objWFMgmt.getWFMgmtEmpCodeMail()).Tables[0];

                                // Filters the workflow employees to rows with a negative
                                // WFMgmtStatus. Status 1 with such a row mails only the first
                                // one's seventh column; otherwise every row with a positive
                                // Emp_code is mailed.
                                var row = dtEmpCode.Select("WFMgmtStatus<0");
                                if (ApprovedStatus == 1 && row.Length > 0)
                                {
                                    AutoMailSendRecordInsert(wm, Convert.ToInt32(dt1.Rows[0]["TransNo"].ToString()),Convert.ToInt32(dt1.Rows[0]["MenuCode"].ToString()), Convert.ToInt32(dt2.Rows[0]["MenuCode"].ToString()), CompCode, UrlPath, sht, RootURL, dt1, dt2, dt3, dt4, Convert.ToInt32(row[0][6]));

                                }
                                else
                                {
                                    for (int i = 0; i <= dtEmpCode.Rows.Count - 1; i++)
                                    {
                                        if (Convert.ToInt32(dtEmpCode.Rows[i]["Emp_code"].ToString()) > 0)
                                        {
                                            AutoMailSendRecordInsert(wm, Convert.ToInt32(dt1.Rows[0]["TransNo"].ToString()),Convert.ToInt32(dt1.Rows[0]["MenuCode"].ToString()), Convert.ToInt32(dt2.Rows[0]["MenuCode"].ToString()), CompCode, UrlPath, sht, RootURL, dt1, dt2, dt3, dt4, Convert.ToInt32(dtEmpCode.Rows[i]["Emp_code"].ToString()));
                                        }
                                    }
                                }


                            }

                            ////*************************Auto Mail End


                        }

                            // After a completed update, the list is rebound, the detail view
                            // closed, and Save and the agree box hidden; the success text depends
                            // on the list index.
                            PopulateGrid();
                        enableDisablePageControls();
                        btnSave.Visible = false;
                        chkAgree_DisAgree.Visible = false;
                        if (cboStatus.SelectedIndex == 0)
                        {
                            lblMsg.ForeColor = System.Drawing.Color.Green;
                            lblMsg.Text = "Leave request is disapproved Successfully";
                        }
                        else
                        {
                            lblMsg.ForeColor = System.Drawing.Color.Green;
                            lblMsg.Text = "Leave request is approved Successfully";
                        }


                        }
                        finally
                        {
                            // Closes the connection on every exit from the try block, including
                            // the early return and any exception.
                            SqlConn.Close();
                        }
                    }
                    else
                    {
                        lblMsg.ForeColor = System.Drawing.Color.Red;
                        lblMsg.Text = "Leave request is not updated. Cut off is not done...";
                    }
                }

                // Runs in every case where the transactional update above did not, and updates the
                // leave through SPResultWithParam using dt's row.
                if (!(WorkFlowAuto == true && Convert.ToString(cboStatus.SelectedItem.Value) != "" && (IsLeaveRequUpdate || ApprovedStatus == 2)))
                {

                    objResult.FilterStatus = Convert.ToInt32(hdnReqestFilter.Value);
                    objResult.Emp_code = Session["EmpCode"].ToString();
                    objResult.Comp_Code = Session["Comp_Code"].ToString();
                    objResult.LgnUserCode = Session["UserCode"].ToString();
                    objResult.CYear = 0;
                    objResult.TransNo = Convert.ToInt32(HdnTransNo.Value);

                    Session["EmpCode"] = objResult.Emp_code;
                    Session["LgnUserCode"] = objResult.LgnUserCode;
                    Session["Comp_Code"] = objResult.Comp_Code;
                    Session["CYear"] = objResult.CYear;

                    // dt's FromDate and ToDate text must be exactly "yyyy-MM-dd HH:mm:ss.fff"; any
                    // other form throws and ends in the catch at the bottom.
                    objResult.Fromdate = DateTime.ParseExact(dt.Rows[0]["FromDate"].ToString(), "yyyy-MM-dd HH:mm:ss.fff",
                                       System.Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss.fff");
                    objResult.Todate = DateTime.ParseExact(dt.Rows[0]["ToDate"].ToString(), "yyyy-MM-dd HH:mm:ss.fff",
                                       System.Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss.fff");
                    objResult.WorkingEmpCode = dt.Rows[0]["Emp_Code"].ToString();
                    objResult.AdjustedEmpCode = dt.Rows[0]["AdjustedEmp_Code"].ToString();
                    objResult.AdjustedFromDate = DateTime.ParseExact(dt.Rows[0]["FromDate"].ToString(), "yyyy-MM-dd HH:mm:ss.fff",
                                       System.Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss.fff");
                    objResult.AdjustedToDate = DateTime.ParseExact(dt.Rows[0]["ToDate"].ToString(), "yyyy-MM-dd HH:mm:ss.fff",
                                       System.Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss.fff");
                    objResult.AdjustedDays = dt.Rows[0]["Days"].ToString();
                    objResult.WorkFlowAuto = WorkFlowAuto;

                    SPResultWithParam("UpdateLeaveRequest", objResult);

                    string FromDt = "", ToDt = "";
                    if (WorkFlowAuto == true)
                    {
                        // For category 7 with Status 2, the range becomes the whole month of
                        // FromDate: a FromDate in February of a leap year gives "01/2/year" to
                        // "29/2/year".
                        if (Convert.ToInt16(dt.Rows[0]["LvCategory"]) == 7)
                        {

                            if (Convert.ToInt16(dt.Rows[0]["Status"]) == 2)
                            {
                                FromDt = "01/" + Convert.ToDateTime(dt.Rows[0]["FromDate"]).Month.ToString() + "/" + Convert.ToDateTime(dt.Rows[0]["FromDate"]).Year.ToString();
                                ToDt = DateTime.DaysInMonth(Convert.ToDateTime(dt.Rows[0]["FromDate"]).Year, Convert.ToDateTime(dt.Rows[0]["FromDate"]).Month) + "/" + Convert.ToDateTime(dt.Rows[0]["FromDate"]).Month.ToString() + "/" + Convert.ToDateTime(dt.Rows[0]["FromDate"]).Year.ToString();
                                objResult.Fromdate = FromDt;
                                objResult.Todate = ToDt;
                            }
                        }
                        else
                        {
                            // For category 1, the business beginning's day and month from the
                            // session are placed in FromDate's year. A leave starting on or before
                            // that day has its range cut to end the day before it, and the range
                            // is passed to LeaveReduce.
                            if (Convert.ToInt16(dt.Rows[0]["LvCategory"]) == 1)
                            {
                                DateTime dteFromDate;
                                DateTime dteBegining = Convert.ToDateTime(objSysParam.GetSession("BusinessBeginning"));
                                string dd = dteBegining.Day.ToString();
                                string mm = dteBegining.Month.ToString();
                                string yy = Convert.ToDateTime(dt.Rows[0]["FromDate"]).Year.ToString();
                                // dtebeg is built as day/month/year and parsed with the current
                                // culture, so that culture must read the day first.
                                string dtebeg = dd + "/" + mm + "/" + yy;

                                dteFromDate = Convert.ToDateTime(dt.Rows[0]["FromDate"]);
                                if (Convert.ToDateTime(dteFromDate) <= Convert.ToDateTime(dtebeg))
                                {
                                    // Example with a beginning of day 1, month 4, and a leave
                                    // starting on day 10 of month 3: Status 2 gives 1/4 of the
                                    // year before through 31/03. Any other Status gives 10/03
                                    // through 31/03.
                                    if (Convert.ToInt16(dt.Rows[0]["Status"]) == 2)
                                    {
                                        string dd1 = dteBegining.Day.ToString();
                                        string mm1 = dteBegining.Month.ToString();
                                        string yy1 = Convert.ToDateTime(dt.Rows[0]["FromDate"]).AddYears(-1).Year.ToString();
                                        string dtebeg1 = dd1 + "/" + mm1 + "/" + yy1;

                                        FromDt = dtebeg1;
                                        ToDt = Convert.ToDateTime(dtebeg).AddDays(-1).ToString("dd/MM/yyyy");
                                        objResult.Fromdate = FromDt;
                                        objResult.Todate = ToDt;
                                    }
                                    else
                                    {
                                        FromDt = Convert.ToDateTime(dt.Rows[0]["FromDate"]).ToString("dd/MM/yyyy");
                                        ToDt = Convert.ToDateTime(dtebeg).AddDays(-1).ToString("dd/MM/yyyy");
                                        objResult.Fromdate = FromDt;
                                        objResult.Todate = ToDt;
                                    }
                                    
                                    SPResultWithParam("LeaveReduce", objResult);
                                }
                            }
                        }
                    }

                    PopulateGrid();
                    enableDisablePageControls();
                    btnSave.Visible = false;
                    chkAgree_DisAgree.Visible = false;
                    if (cboStatus.SelectedIndex == 0)
                    {
                        lblMsg.ForeColor = System.Drawing.Color.Green;
                        lblMsg.Text = "Leave request is disapproved Successfully";
                    }
                    else
                    {
                        lblMsg.ForeColor = System.Drawing.Color.Green;
                        lblMsg.Text = "Leave request is approved Successfully";
                    }
                }
            }
            else
            {

                // Reached without automatic workflow, or when hdnLeaveStatus matches no item; the
                // leave is updated from dt's row through SPResultWithParam.
                objResult.FilterStatus = Convert.ToInt32(hdnReqestFilter.Value);
                objResult.Emp_code = Session["EmpCode"].ToString();
                objResult.Comp_Code = Session["Comp_Code"].ToString();
                objResult.LgnUserCode = Session["UserCode"].ToString();
                objResult.CYear = 0;
                objResult.TransNo = Convert.ToInt32(HdnTransNo.Value);

                Session["EmpCode"] = objResult.Emp_code;
                Session["LgnUserCode"] = objResult.LgnUserCode;
                Session["Comp_Code"] = objResult.Comp_Code;
                Session["CYear"] = objResult.CYear;

                objResult.Fromdate = DateTime.ParseExact(dt.Rows[0]["FromDate"].ToString(), "yyyy-MM-dd HH:mm:ss.fff",
                                       System.Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss.fff");
                objResult.Todate = DateTime.ParseExact(dt.Rows[0]["ToDate"].ToString(), "yyyy-MM-dd HH:mm:ss.fff",
                                   System.Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss.fff");
                objResult.WorkingEmpCode = dt.Rows[0]["Emp_Code"].ToString();
                objResult.AdjustedEmpCode = dt.Rows[0]["AdjustedEmp_Code"].ToString();
                objResult.AdjustedFromDate = DateTime.ParseExact(dt.Rows[0]["FromDate"].ToString(), "yyyy-MM-dd HH:mm:ss.fff",
                                       System.Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss.fff");
                objResult.AdjustedToDate = DateTime.ParseExact(dt.Rows[0]["ToDate"].ToString(), "yyyy-MM-dd HH:mm:ss.fff",
                                       System.Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss.fff");
                objResult.AdjustedDays = dt.Rows[0]["Days"].ToString();
                objResult.WorkFlowAuto = WorkFlowAuto;
                SPResultWithParam("UpdateLeaveRequest", objResult);

                PopulateGrid();
                enableDisablePageControls();
                btnSave.Visible = false;
                chkAgree_DisAgree.Visible = false;
                if (cboStatus.SelectedIndex == 0)
                {
                    lblMsg.ForeColor = System.Drawing.Color.Green;
                    lblMsg.Text = "Leave request is disapproved Successfully";
                }
                else
                {
                    lblMsg.ForeColor = System.Drawing.Color.Green;
                    lblMsg.Text = "Leave request is approved Successfully";
                }
            }
            }
        }
        catch (Exception ex)
        {
            lblMsg.Visible = true;
            lblMsg.ForeColor = System.Drawing.Color.Red;
            lblMsg.Text = "Process not Completed Properly.." + ex.ToString();
        }
    }

    /// <summary>
    /// Refreshes the session values from objResult and rebinds ListView1; objResult must already be
    /// assigned in this request.
    /// </summary>
    public void PopulateGrid()
    {
        ListView1.Visible = true;
        objResult.FilterStatus = Convert.ToInt32(hdnReqestFilter.Value);
        objResult.Emp_code = Session["EmpCode"].ToString();
        objResult.Comp_Code = Session["Comp_Code"].ToString();
        objResult.LgnUserCode = Session["UserCode"].ToString();

        objResult.CYear = 0;

        Session["EmpCode"] = objResult.Emp_code;
        Session["LgnUserCode"] = objResult.LgnUserCode;
        Session["Comp_Code"] = objResult.Comp_Code;
        Session["CYear"] = objResult.CYear;

        ListView1.DataBind();
    }

    /// <summary>
    /// Queues one workflow mail to the addresses of iMailToEmpCode. Recipients come from
    /// getWFMAlertMailId under the second menu code, the text from the four workflow tables, and
    /// the result goes to the outgoing mail schedule under the first menu code. Any exception is
    /// caught and dropped, so the caller's update stands whether or not a mail is queued.
    /// </summary>
    protected void AutoMailSendRecordInsert(WebMail wm, int iTransNo, int imenucode, int imenucode1, int iComp_Code, string urlpath, string sht, string RootURL, DataTable dt1, DataTable dt2, DataTable dt3, DataTable dt4, int iMailToEmpCode)
    {
        try
        {
            DataTable objDt;
            objDt = new DataTable();
            objDt.Columns.Add(new DataColumn("Emp_Name", typeof(string)));
            objDt.Columns.Add(new DataColumn("Emp_Code", typeof(Int32)));
            objDt.Columns.Add(new DataColumn("Emp_Email", typeof(string)));

            WFMgmt objWFMgmt = new WFMgmt();
            objWFMgmt.Comp_Code = Session["Comp_Code"].ToString();
            objWFMgmt.MenuCode = imenucode1;
            objWFMgmt.Emp_Code = iMailToEmpCode;
            DataTable dtEmp = (DataTable)(objWFMgmt.getWFMAlertMailId()).Tables[0];
            if (dtEmp.Rows.Count > 0)
            {
                for (int i = 0; i <= dtEmp.Rows.Count - 1; i++)
                {
                    string trEmp_Email = dtEmp.Rows[i]["Emp_Email"].ToString();

                    // Rows with an empty Emp_Email add no recipient.
                    if ((!string.IsNullOrEmpty(trEmp_Email)))
                    {
                        if (trEmp_Email.Length != 0)
                        {

                            DataRow objDr;
                            int Len = trEmp_Email.Length - 1;

                            if (trEmp_Email.LastIndexOf("','") == Len)
                            {
                                trEmp_Email = trEmp_Email + " ";
                                trEmp_Email = trEmp_Email.Replace("','", "|");

                                char[] delimiterChars = { '|' };

                                string[] words;

                                while (trEmp_Email.Length > 0)
                                {
                                    words = trEmp_Email.Split(delimiterChars);
                                    objDr = objDt.NewRow();
                                    objDr["Emp_code"] = dtEmp.Rows[i]["Emp_Code"].ToString();
                                    objDr["Emp_Name"] = dtEmp.Rows[i]["Emp_Name"].ToString();
                                    objDr["Emp_Email"] = words[0];
                                    objDt.Rows.Add(objDr);

                                    trEmp_Email = trEmp_Email.Replace(words[0] + "|", "");

                                    trEmp_Email = trEmp_Email.Trim();
                                    if (trEmp_Email.Length == 0)
                                    {
                                        break;
                                    }
                                }
                            }
                            else
                            {
                                // The address text is kept whole as one recipient row, together
                                // with the employee's code and name.
                                objDr = objDt.NewRow();
                                objDr["Emp_code"] = dtEmp.Rows[i]["Emp_Code"].ToString();
                                objDr["Emp_Name"] = dtEmp.Rows[i]["Emp_Name"].ToString();
                                objDr["Emp_Email"] = dtEmp.Rows[i]["Emp_Email"].ToString();
                                objDt.Rows.Add(objDr);
                            }
                        }
                    }
                }

                if (objDt.Rows.Count > 0)
                {
                    string sFrom = "", sTo = "", sAdd = "", sExp = "", sDaysTaken = "";

                    // Menu code "13040720" is titled as a leave application and shows
                    // objResult.Days; any other menu is titled as encashment with a fixed 15 days.
                    if (dt2.Rows[0]["MenuCode"].ToString() == "13040720")
                        sFrom = "Application For Leave";
                    else
                        sFrom = "Application For Leave Encashment";

                    DateTime? dt = null;

                    sFrom = sFrom + "<br/>" + dt1.Rows[0]["Reqst_EmpName"].ToString() + " (" + dt1.Rows[0]["Reqst_EmpCode"].ToString() + ")";

                    sTo = "From :" + dt1.Rows[0]["LeaveFromDate"].ToString() + "<br/>To   :" + dt1.Rows[0]["LeaveToDate"].ToString();

                    if (dt2.Rows[0]["MenuCode"].ToString() == "13040720")
                        sDaysTaken = " Days = " + objResult.Days.ToString();
                    else
                        sDaysTaken = " Encashment Days = 15";


                    // MailSendDate must read as "MM/dd/yyyy HH:mm:ss"; it dates the default
                    // "Requested On" line.
                    dt = DateTime.ParseExact(dt3.Rows[0]["MailSendDate"].ToString(), "MM/dd/yyyy HH:mm:ss",
                                     System.Globalization.CultureInfo.InvariantCulture);

                    sAdd = "Requested On "
                           + " <br/>" + dt.Value.ToString("dd/MM/yyyy") + "<br />";

                    // MailType "3" reports approval by the approver on ApprovedOn. "4" reports
                    // approval by the requester on the send date and adds the cancellation note.
                    // "5" reports disapproval and adds any remarks.
                    if (dt3.Rows[0]["MailType"].ToString() == "3")
                    {
                        dt = DateTime.ParseExact(dt1.Rows[0]["ApprovedOn"].ToString(), "MM/dd/yyyy HH:mm:ss",
                               System.Globalization.CultureInfo.InvariantCulture);

                        sAdd = "Approved by "
                                            + "<br/>" + dt1.Rows[0]["ApprovedEmpName"].ToString() + " (" + dt1.Rows[0]["ApprovedEmpCode"].ToString() + ")"
                                            + "<br/>on " + dt.Value.ToString("dd/MM/yyyy") + "<br />";
                    }

                    if (dt3.Rows[0]["MailType"].ToString() == "4")
                    {
                        sAdd = "Approved By "
                               + "<br/>" + dt1.Rows[0]["Reqst_EmpName"].ToString() + " (" + dt1.Rows[0]["Reqst_EmpCode"].ToString() + ")"
                                + "<br/>on " + dt.Value.ToString("dd/MM/yyyy") + "<br />";

                        sExp = "Leave Wiil Be Cancelled From Leave Register If Not Approved";
                    }

                    if (dt3.Rows[0]["MailType"].ToString() == "5")
                    {
                        sAdd = "Disapproved by "
                                           + "<br/>" + dt1.Rows[0]["ApprovedEmpName"].ToString() + " (" + dt1.Rows[0]["ApprovedEmpCode"].ToString() + ")"
                                           + "<br/>on " + dt.Value.ToString("dd/MM/yyyy") + "<br />";

                        if (dt1.Rows[0]["ApprovedRemarks"].ToString() != "")
                        {
                            sExp = " Remarks : " + dt1.Rows[0]["ApprovedRemarks"].ToString();
                        }


                    }


                    DataTable dtmail = wm.Mail_Formate(dt4.Rows[0]["FormatType"].ToString(), dt2.Rows[0]["MenuName"].ToString(),
                                                        sFrom, sTo + sDaysTaken, sAdd, sExp, urlpath, dt4.Rows[0]["AppFooter"].ToString());
                    // Queues the formatted mail under imenucode and the transaction for every
                    // recipient row.
                    wm.M_OutGoingMailSchedulerSave(iComp_Code, imenucode, iTransNo, iMailToEmpCode, dtmail, objDt);
                }
            }
        }
        catch (Exception ex)
        {
        }
    }

    /// <summary>
    /// Books the approved leave's shift substitution. It finds a roster, checks attendance, saves
    /// the substitute and date records, marks the working employee's shifts "A" and the
    /// substitute's "J", and recalculates each day's time entries for both employees.
    /// </summary>
    public void SaveUpdateSftSubstitute(EL.sp_EmpTE_SaveShiftSubstitute_U_Result objSubstitute)
    {
        EL.sp_EmpTE_WorkShiftSubstituteDates_I_Result objShift = new EL.sp_EmpTE_WorkShiftSubstituteDates_I_Result();
        EL.sp_EmpTE_AdjShiftSubstituteDates_I_Result objShift1 = new EL.sp_EmpTE_AdjShiftSubstituteDates_I_Result();
        EL.sp_EmpTE_SaveShiftTime_I_Result objShiftTime = new EL.sp_EmpTE_SaveShiftTime_I_Result();

        objSubstitute.param = 1;
        objSubstitute.Status = 1;
        objSubstitute.CompCode = Session["Comp_Code"].ToString();
        objSubstitute.lgnUserCode = Session["UserCode"].ToString();
        // The adjusted range is derived from the leave's own range, so both employees' loops below
        // walk the same days.
        objSubstitute.AdjustedFromDate = SysPara.ConvertDate(Convert.ToDateTime(objSubstitute.Fromdate).ToString("dd/MM/yyyy"));
        objSubstitute.AdjustedToDate = SysPara.ConvertDate(Convert.ToDateTime(objSubstitute.Todate).ToString("dd/MM/yyyy"));
        objSubstitute.Dtwise = 0;

        string ColName = "", RosterCode = "", ShiftCode = "";
        DataTable For_loop_dt = DateDifference(objSubstitute.Fromdate, objSubstitute.Todate);
        for (int i = 0; i <= For_loop_dt.Rows.Count - 1; i++)
        {
            // DATE values are "yyyy-MM-dd"; the first three letters of the day name, such as
            // "Mon", choose the roster column.
            ColName = DateTime.ParseExact(For_loop_dt.Rows[i]["DATE"].ToString(), "yyyy-MM-dd",
                                        System.Globalization.CultureInfo.InvariantCulture).DayOfWeek.ToString().Substring(0, 3);
            DataTable dt1 = (DataTable)objWork.EmpTE_GetWorkShiftRosterDaywise(SysPara.ConvertDate(For_loop_dt.Rows[i]["DATE"].ToString()), SysPara.ConvertDate(For_loop_dt.Rows[i]["DATE"].ToString()), objSubstitute.WorkingEmpCode, ColName).Tables[0];
            // The first day that has a roster for the working employee supplies the roster and
            // shift codes.
            if(dt1.Rows.Count>0)
            {
                RosterCode = dt1.Rows[0]["RosterCode"].ToString();
                ShiftCode = dt1.Rows[0]["ShiftCode"].ToString();
                break;
            }
        }
        // If the working employee has no roster, the substitute's roster on the first adjusted day
        // is tried, using the last day name from the loop.
        if (RosterCode == "")
        {
            DataTable dt = (DataTable)objWork.EmpTE_GetWorkShiftRosterDaywise(objSubstitute.AdjustedFromDate, objSubstitute.AdjustedFromDate, objSubstitute.AdjustedEmpCode, ColName).Tables[0];
            if (dt.Rows.Count > 0)
            {
                RosterCode = dt.Rows[0]["RosterCode"].ToString();
                ShiftCode = dt.Rows[0]["ShiftCode"].ToString();
            }
        }
        try
        {
            if (RosterCode != "")
            {
                entEmployee objent = new entEmployee();
                objent.Emp_Code = objSubstitute.WorkingEmpCode;
                objent.Comp_Code = objSubstitute.CompCode;
                objent.lgnUserCode = objSubstitute.lgnUserCode;
                objent.Fromdate = objSubstitute.AdjustedFromDate;
                objent.Todate = objSubstitute.AdjustedToDate;
                objent.inout = 2;

                Int32 IsAttenApplied = 0;
                DateTime CurrDate = Convert.ToDateTime(objent.Fromdate);
                // Checks one day at a time; any day in the range with AttenApplied "1" stops
                // everything before a save and names that day.
                while (CurrDate <= Convert.ToDateTime(objent.Todate))
                {
                    DataSet dsAttenApplied = objEmployee.spEmployeeTE_ShiftMgmt(objent.Emp_Code, objent.Comp_Code, objent.lgnUserCode, CurrDate, CurrDate, objent.Shift, objent.inout, objent.Role, 0, "", "", "", "", "", "get_AttenApplied");

                    if (dsAttenApplied.Tables[0].Rows.Count > 0)
                    {
                        if (dsAttenApplied.Tables[0].Rows[0]["AttenApplied"].ToString() == "1")
                            IsAttenApplied = 1;
                    }
                    if (IsAttenApplied == 1)
                    {
                        lblMsg.ForeColor = Color.Red;
                        lblMsg.Text = "Inward / Outward Attendance Already Applied for This " + CurrDate.ToString("dd/MM/yyyy") + "";
                        return;
                    }
                    CurrDate = CurrDate.AddDays(1);
                }

                // The shift is looked up for the roster on the first adjusted day.
                DataTable dtShift = (DataTable)objWork.EmpTE_GetRsShift(RosterCode, SysPara.ConvertDate(objSubstitute.AdjustedFromDate)).Tables[0];
                if (dtShift.Rows.Count > 0)
                {
                    // With a roster, the save happens only when the roster's shift is "N"; any
                    // other shift does nothing.
                    if (dtShift.Rows[0]["Shift"].ToString() == "N")
                    {
                        DateTime FromDate = SysPara.ConvertDate1(objSubstitute.AdjustedFromDate);
                        // Days is the whole-day difference, for example 2 for a leave from the 3rd
                        // to the 5th; the loop below then runs cnt from 0 to 2 and covers all
                        // three days.
                        TimeSpan d1 = Convert.ToDateTime(objSubstitute.AdjustedToDate) - Convert.ToDateTime(objSubstitute.AdjustedFromDate);
                        objSubstitute.Days = Convert.ToDecimal(d1.TotalDays);

                        DataTable dt1 = (DataTable)objWork.EmpTE_SaveShiftSubstitute_U(objSubstitute).Tables[0];
                        if (dt1.Rows.Count > 0)
                        {
                            // A first cell of zero or less is a refusal: its second cell is shown
                            // and nothing more is saved.
                            if (Convert.ToInt32(dt1.Rows[0][0]) <= 0)
                            {
                                lblMsg.ForeColor = Color.Red;
                                lblMsg.Text = dt1.Rows[0][1].ToString();
                                return;
                            }
                        }

                        // The working-dates and adjusted-dates records are then inserted with the
                        // same days, transaction and status.
                        objShift.Fromdate = SysPara.ConvertDate(Convert.ToDateTime(objSubstitute.Fromdate).ToString("dd/MM/yyyy"));
                        objShift.Todate = SysPara.ConvertDate(Convert.ToDateTime(objSubstitute.Todate).ToString("dd/MM/yyyy"));
                        objShift.WorkingEmpCode = objSubstitute.WorkingEmpCode;
                        objShift.AdjustedEmpCode = objSubstitute.AdjustedEmpCode;
                        objShift.Days = objSubstitute.Days;
                        objShift.Transno = objSubstitute.Transno;
                        objShift.Status = objSubstitute.Status;
                        objShift.param = objSubstitute.param;
                        objShift.CompCode = Session["Comp_Code"].ToString();
                        objShift.lgnUserCode = Session["UserCode"].ToString();
                        dt1 = (DataTable)objWork.EmpTE_WorkShiftSubstituteDates_I(objShift).Tables[0];

                        objShift1.Fromdate = SysPara.ConvertDate(objSubstitute.AdjustedFromDate);
                        objShift1.Todate = SysPara.ConvertDate(objSubstitute.AdjustedToDate);
                        objShift1.WorkingEmpCode = objSubstitute.WorkingEmpCode;
                        objShift1.AdjustedEmpCode = objSubstitute.AdjustedEmpCode;
                        objShift1.Days = objSubstitute.Days;
                        objShift1.Transno = objSubstitute.Transno;
                        objShift1.Status = objSubstitute.Status;
                        objShift1.param = objSubstitute.param;
                        objShift1.CompCode = Session["Comp_Code"].ToString();
                        objShift1.lgnUserCode = Session["UserCode"].ToString();
                        dt1 = (DataTable)objWork.EmpTE_AdjShiftSubstituteDates_I(objShift1).Tables[0];

                        objShiftTime.Emp_Code = objSubstitute.WorkingEmpCode;
                        objShiftTime.Comp_Code = objSubstitute.CompCode;
                        objShiftTime.LgnUserCode = objSubstitute.lgnUserCode;
                        objShiftTime.ShiftType = "A";
                        objShiftTime.param = objSubstitute.param;
                        // Dates are read as day/month/year under the en-GB culture.
                        objShiftTime.Fromdate = Convert.ToDateTime(objSubstitute.Fromdate, System.Globalization.CultureInfo.GetCultureInfo("en-GB")).ToString("dd/MM/yyyy");
                        objShiftTime.Todate = Convert.ToDateTime(objSubstitute.Todate, System.Globalization.CultureInfo.GetCultureInfo("en-GB")).ToString("dd/MM/yyyy");
                        SPResultWithParam("EmpTE_SaveShiftTime_I", objShiftTime);

                        objShiftTime.Emp_Code = objSubstitute.AdjustedEmpCode;
                        objShiftTime.Comp_Code = objSubstitute.CompCode;
                        objShiftTime.LgnUserCode = objSubstitute.lgnUserCode;
                        objShiftTime.ShiftType = "J";
                        objShiftTime.param = objSubstitute.param;
                        objShiftTime.Fromdate = Convert.ToDateTime(objSubstitute.AdjustedFromDate, System.Globalization.CultureInfo.GetCultureInfo("en-GB")).ToString("dd/MM/yyyy");
                        objShiftTime.Todate = Convert.ToDateTime(objSubstitute.AdjustedToDate, System.Globalization.CultureInfo.GetCultureInfo("en-GB")).ToString("dd/MM/yyyy");
                        SPResultWithParam("EmpTE_SaveShiftTime_I", objShiftTime);

                        DateTime nextday;
                        string InTime, OutTime;
                        for (int cnt = 0; cnt <= objSubstitute.Days; cnt++)
                        {
                            nextday = FromDate.AddDays(cnt);
                            DataTable dtGetTimeDiff = (DataTable)objWork.GetTimeDiffFromTECalc(objSubstitute.WorkingEmpCode, nextday).Tables[0];
                            if (dtGetTimeDiff.Rows.Count > 0)
                            {
                                InTime = dtGetTimeDiff.Rows[0]["InTime"].ToString();
                                OutTime = dtGetTimeDiff.Rows[0]["OutTime"].ToString();
                                // Times arrive as "HHmm": "0930" becomes "09/30" and is read back
                                // as hour 9 and minute 30.
                                if (InTime != "") InTime = InTime.Substring(0, 2) + "/" + InTime.Substring(2, 2);
                                if (OutTime != "") OutTime = OutTime.Substring(0, 2) + "/" + OutTime.Substring(2, 2);
                                // Only SaveTECalculation depends on both times being present; the
                                // night update below runs for every day that returned a row.
                                if (InTime != "" && OutTime != "")
                                objWork.SaveTECalculation(Convert.ToInt32(Session["Comp_Code"]), Session["UserCode"].ToString(), objSubstitute.WorkingEmpCode, SysPara.ConvertDate(nextday.ToString()),
                                  Convert.ToInt32(InTime.Substring(0, 2)), Convert.ToInt32(InTime.Substring(3, 2)), Convert.ToInt32(OutTime.Substring(0, 2)), Convert.ToInt32(OutTime.Substring(3, 2)),
                               1, 0, "N", 1, 0, Session["General.PreShiftTimeMins"].ToString(), Session["General.PostShiftTimeMins"].ToString(),
                               Session["General.LatecomMins"].ToString(), Session["General.OutTimeMins"].ToString(), Session["General.InTimeMins"].ToString());
                                DateTime FromDate2 = nextday;
                                DateTime ToDate2 = nextday;
                                objWork.SaveNightuptoSelectedDate(objSubstitute.WorkingEmpCode, Convert.ToInt32(Session["Comp_Code"].ToString()), Session["UserCode"].ToString(), FromDate2, ToDate2, false);
                            }

                            // The substitute's day is counted from the adjusted start, matching
                            // the working employee's day above.
                            nextday = SysPara.ConvertDate1(objSubstitute.AdjustedFromDate).AddDays(cnt);
                            DataTable dtGetTimeDiff1 = (DataTable)objWork.GetTimeDiffFromTECalc(objSubstitute.AdjustedEmpCode, nextday).Tables[0];
                            if (dtGetTimeDiff1.Rows.Count > 0)
                            {
                                InTime = dtGetTimeDiff1.Rows[0]["InTime"].ToString();
                                OutTime = dtGetTimeDiff1.Rows[0]["OutTime"].ToString();
                                if (InTime != "") InTime = InTime.Substring(0, 2) + "/" + InTime.Substring(2, 2);
                                if (OutTime != "") OutTime = OutTime.Substring(0, 2) + "/" + OutTime.Substring(2, 2);
                                if (InTime != "" && OutTime != "")
                                objWork.SaveTECalculation(Convert.ToInt32(Session["Comp_Code"]), Session["UserCode"].ToString(), objSubstitute.AdjustedEmpCode, SysPara.ConvertDate(nextday.ToString()),
                                  Convert.ToInt32(InTime.Substring(0, 2)), Convert.ToInt32(InTime.Substring(3, 2)), Convert.ToInt32(OutTime.Substring(0, 2)), Convert.ToInt32(OutTime.Substring(3, 2)),
                               1, 0, "J", 1, 0, Session["General.PreShiftTimeMins"].ToString(), Session["General.PostShiftTimeMins"].ToString(),
                               Session["General.LatecomMins"].ToString(), Session["General.OutTimeMins"].ToString(), Session["General.InTimeMins"].ToString());
                                DateTime FromDate2 = nextday;
                                DateTime ToDate2 = nextday;
                                objWork.SaveNightuptoSelectedDate(objSubstitute.AdjustedEmpCode, Convert.ToInt32(Session["Comp_Code"].ToString()), Session["UserCode"].ToString(), FromDate2, ToDate2, false);
                            }
                        }

                        DataTable DtRcBalHr = (DataTable)(objWork.EmpTE_WorkShiftRiseCalan(SysPara.ConvertDate(objSubstitute.AdjustedFromDate), SysPara.ConvertDate(objSubstitute.AdjustedToDate))).Tables[0];
                        if (DtRcBalHr.Rows.Count > 0)
                        {
                            if (DtRcBalHr.Rows[0]["BalHrs"].ToString() != "")
                            {
                                // BalHrs is in hours. Multiplying by 60 and casting to int
                                // truncates, so 1.5 gives 90 and 1.26 gives 75.
                                decimal BalanceShiftHrs = Convert.ToDecimal(DtRcBalHr.Rows[0]["BalHrs"]) * 60;
                                // The claim is booked for the working employee over the adjusted
                                // range.
                                objWork.SaveTERaiseClaim(Convert.ToInt32(Session["Comp_Code"]), Session["UserCode"].ToString(), objSubstitute.WorkingEmpCode, SysPara.ConvertDate(objSubstitute.AdjustedFromDate), SysPara.ConvertDate(objSubstitute.AdjustedToDate), "Sub Clm Blnc Work", "A", (int)BalanceShiftHrs, 0, 1, 0, 2);
                            }
                        }
                    }
                }
            }
            else
            {
                // Without a roster, the same records are saved, but with no attendance check, no
                // shift check and no balance claim.
                DateTime FromDate = SysPara.ConvertDate1(objSubstitute.AdjustedFromDate);
                TimeSpan d1 = Convert.ToDateTime(objSubstitute.AdjustedToDate) - Convert.ToDateTime(objSubstitute.AdjustedFromDate);
                objSubstitute.Days = Convert.ToDecimal(d1.TotalDays);

                DataTable dt1 = (DataTable)objWork.EmpTE_SaveShiftSubstitute_U(objSubstitute).Tables[0];
                if (dt1.Rows.Count > 0)
                {
                    if (Convert.ToInt32(dt1.Rows[0][0]) <= 0)
                    {
                        lblMsg.ForeColor = Color.Red;
                        lblMsg.Text = dt1.Rows[0][1].ToString();
                        return;
                    }
                }

                objShift.Fromdate = SysPara.ConvertDate(Convert.ToDateTime(objSubstitute.Fromdate).ToString("dd/MM/yyyy"));
                objShift.Todate = SysPara.ConvertDate(Convert.ToDateTime(objSubstitute.Todate).ToString("dd/MM/yyyy"));
                objShift.WorkingEmpCode = objSubstitute.WorkingEmpCode;
                objShift.AdjustedEmpCode = objSubstitute.AdjustedEmpCode;
                objShift.Days = objSubstitute.Days;
                objShift.Transno = objSubstitute.Transno;
                objShift.Status = objSubstitute.Status;
                objShift.param = objSubstitute.param;
                objShift.CompCode = Session["Comp_Code"].ToString();
                objShift.lgnUserCode = Session["UserCode"].ToString();
                dt1 = (DataTable)objWork.EmpTE_WorkShiftSubstituteDates_I(objShift).Tables[0];

                objShift1.Fromdate = SysPara.ConvertDate(objSubstitute.AdjustedFromDate);
                objShift1.Todate = SysPara.ConvertDate(objSubstitute.AdjustedToDate);
                objShift1.WorkingEmpCode = objSubstitute.WorkingEmpCode;
                objShift1.AdjustedEmpCode = objSubstitute.AdjustedEmpCode;
                objShift1.Days = objSubstitute.Days;
                objShift1.Transno = objSubstitute.Transno;
                objShift1.Status = objSubstitute.Status;
                objShift1.param = objSubstitute.param;
                objShift1.CompCode = Session["Comp_Code"].ToString();
                objShift1.lgnUserCode = Session["UserCode"].ToString();
                dt1 = (DataTable)objWork.EmpTE_AdjShiftSubstituteDates_I(objShift1).Tables[0];

                objShiftTime.Emp_Code = objSubstitute.WorkingEmpCode;
                objShiftTime.Comp_Code = objSubstitute.CompCode;
                objShiftTime.LgnUserCode = objSubstitute.lgnUserCode;
                objShiftTime.ShiftType = "A";
                objShiftTime.param = objSubstitute.param;
                objShiftTime.Fromdate = Convert.ToDateTime(objSubstitute.Fromdate, System.Globalization.CultureInfo.GetCultureInfo("en-GB")).ToString("dd/MM/yyyy");
                objShiftTime.Todate = Convert.ToDateTime(objSubstitute.Todate, System.Globalization.CultureInfo.GetCultureInfo("en-GB")).ToString("dd/MM/yyyy");
                SPResultWithParam("EmpTE_SaveShiftTime_I", objShiftTime);

                objShiftTime.Emp_Code = objSubstitute.AdjustedEmpCode;
                objShiftTime.Comp_Code = objSubstitute.CompCode;
                objShiftTime.LgnUserCode = objSubstitute.lgnUserCode;
                objShiftTime.ShiftType = "J";
                objShiftTime.param = objSubstitute.param;
                objShiftTime.Fromdate = Convert.ToDateTime(objSubstitute.AdjustedFromDate, System.Globalization.CultureInfo.GetCultureInfo("en-GB")).ToString("dd/MM/yyyy");
                objShiftTime.Todate = Convert.ToDateTime(objSubstitute.AdjustedToDate, System.Globalization.CultureInfo.GetCultureInfo("en-GB")).ToString("dd/MM/yyyy");
                SPResultWithParam("EmpTE_SaveShiftTime_I", objShiftTime);

                DateTime nextday;
                string InTime, OutTime;
                // The decimal Days is converted to a short for the loop bound.
                for (int i = 0; i <= Convert.ToInt16(objSubstitute.Days); i++)
                {
                    nextday = FromDate.AddDays(i);
                    DataTable dtGetTimeDiff = (DataTable)objWork.GetTimeDiffFromTECalc(objSubstitute.WorkingEmpCode, nextday).Tables[0];
                    if (dtGetTimeDiff.Rows.Count > 0)
                    {
                        InTime = dtGetTimeDiff.Rows[0]["InTime"].ToString();
                        OutTime = dtGetTimeDiff.Rows[0]["OutTime"].ToString();
                        if (InTime != "") InTime = InTime.Substring(0, 2) + "/" + InTime.Substring(2, 2);
                        if (OutTime != "") OutTime = OutTime.Substring(0, 2) + "/" + OutTime.Substring(2, 2);
                        if (InTime != "" && OutTime != "")
                        objWork.SaveTECalculation(Convert.ToInt32(Session["Comp_Code"]), Session["UserCode"].ToString(), objSubstitute.WorkingEmpCode, SysPara.ConvertDate(nextday.ToString()),
                          Convert.ToInt32(InTime.Substring(0, 2)), Convert.ToInt32(InTime.Substring(3, 2)), Convert.ToInt32(OutTime.Substring(0, 2)), Convert.ToInt32(OutTime.Substring(3, 2)),
                       1, 0, "N", 1, 0, Session["General.PreShiftTimeMins"].ToString(), Session["General.PostShiftTimeMins"].ToString(),
                       Session["General.LatecomMins"].ToString(), Session["General.OutTimeMins"].ToString(), Session["General.InTimeMins"].ToString());
                        DateTime FromDate2 = nextday;
                        DateTime ToDate2 = nextday;
                        objWork.SaveNightuptoSelectedDate(objSubstitute.WorkingEmpCode, Convert.ToInt32(Session["Comp_Code"].ToString()), Session["UserCode"].ToString(), FromDate2, ToDate2, false);
                    }

                    nextday = SysPara.ConvertDate1(objSubstitute.AdjustedFromDate).AddDays(i);
                    DataTable dtGetTimeDiff1 = (DataTable)objWork.GetTimeDiffFromTECalc(objSubstitute.AdjustedEmpCode, nextday).Tables[0];
                    if (dtGetTimeDiff1.Rows.Count > 0)
                    {
                        InTime = dtGetTimeDiff1.Rows[0]["InTime"].ToString();
                        OutTime = dtGetTimeDiff1.Rows[0]["OutTime"].ToString();
                        if (InTime != "") InTime = InTime.Substring(0, 2) + "/" + InTime.Substring(2, 2);
                        if (OutTime != "") OutTime = OutTime.Substring(0, 2) + "/" + OutTime.Substring(2, 2);
                        if (InTime != "" && OutTime != "")
                        objWork.SaveTECalculation(Convert.ToInt32(Session["Comp_Code"]), Session["UserCode"].ToString(), objSubstitute.AdjustedEmpCode, SysPara.ConvertDate(nextday.ToString()),
                          Convert.ToInt32(InTime.Substring(0, 2)), Convert.ToInt32(InTime.Substring(3, 2)), Convert.ToInt32(OutTime.Substring(0, 2)), Convert.ToInt32(OutTime.Substring(3, 2)),
                       1, 0, "J", 1, 0, Session["General.PreShiftTimeMins"].ToString(), Session["General.PostShiftTimeMins"].ToString(),
                       Session["General.LatecomMins"].ToString(), Session["General.OutTimeMins"].ToString(), Session["General.InTimeMins"].ToString());
                        DateTime FromDate2 = nextday;
                        DateTime ToDate2 = nextday;
                        objWork.SaveNightuptoSelectedDate(objSubstitute.AdjustedEmpCode, Convert.ToInt32(Session["Comp_Code"].ToString()), Session["UserCode"].ToString(), FromDate2, ToDate2, false);
                    }
                }
            }
        }
        catch (Exception ex)
        {
            // Shows the full exception text in the message label.
            lblMsg.Visible = true;
            lblMsg.ForeColor = System.Drawing.Color.Red;
            lblMsg.Text = "Process not Completed Properly.." + ex.ToString();
            return;
        }
    }
}

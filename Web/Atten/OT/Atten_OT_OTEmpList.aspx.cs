/*
 * Shows a page that lists employee overtime records and lets users whose role permits it delete
 * the records they tick. On first load, Page_Load checks the role, decides whether the delete
 * button is shown, fills the hidden fields and calls GetOTList. GetOTList runs the query from
 * iRequest.OTPendingApproval through SqlDataSource1 and writes the generated list HTML into
 * divlistview. btnDelete_Click runs one SQL batch per ticked item; each batch copies the matching
 * rows into the LOG_ tables and then deletes them from Atten_OT_OTEmp and Atten_OT. Errors are
 * reported to the browser through startup scripts.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Data.SqlClient;
using System.Drawing;

public partial class Atten_OT_OTEmpList : System.Web.UI.Page
{
    protected Label lblTopHeader;
    protected HyperLink btnBack;
    protected Label lblHeader;
    protected Label lblMsg;
    protected Label lblErrMsg;
    protected Button btnDelete;
    protected ListView ListView1;
    protected SqlDataSource SqlDataSource1;
    protected HiddenField hdnReqestFilter;
    protected HiddenField hdnTotalRecordCount;
    protected HiddenField hdnEmpCode;
    protected HiddenField hdnNomenclatureOT;
    protected HtmlGenericControl divlistview;

    /// <summary>
    /// Workflow helper that supplies the single-value query in Page_Load and the connection string
    /// used by the delete batches.
    /// </summary>
    SpineWorkFlow.wfClass adm = new SpineWorkFlow.wfClass();
    /// <summary>
    /// Read by SqlDataSource1_Selected1 to fill the total record count.
    /// </summary>
    DataSet ds_get = new DataSet();
    /// <summary>
    /// Holds the role query that Page_Load builds before running it through adm.
    /// </summary>
    string sqlQry = string.Empty;

    #region Methods

    protected void GetOTList()
    {
        // Clears any earlier error text so only this load's outcome is shown.
        lblErrMsg.Text = string.Empty;
        iRequest request = new iRequest();
        iListVIewData item = new iListVIewData() { 
            divlistview = divlistview.ClientID,
            ListView1 = ListView1.ClientID
        };

        // The select text comes from a fresh iRequest with default values, so this list is not
        // narrowed by hdnReqestFilter.
        SqlDataSource1.SelectCommand = iRequest.OTPendingApproval(request);

        // Select runs the query at once and returns a DataView, whose table feeds both the list
        // HTML and the empty check below.
        DataView dv = (DataView)SqlDataSource1.Select(DataSourceSelectArguments.Empty);

        divlistview.InnerHtml = PrepareListView(item, dv.ToTable());

        // With zero rows, the list HTML written above is replaced by the error output, which gets
        // the employee key, the SQL text, the page path, the user name, "N" and 0.
        if (dv.ToTable().Rows.Count == 0)
        {
            divlistview.InnerHtml = PrepareListViewError(item, hdnEmpCode.Value, @SqlDataSource1.SelectCommand, Request.Url.AbsolutePath, Session["username"].ToString(), "N", 0);
        }
    }
    protected int GetCount(DataSet ds)
    {
        // Stays 0 when the DataSet is null, has no tables or has no rows.
        int rowcount = 0;
        if(ds != null) 
        {
            if (ds.Tables.Count > 0)
            {
                if (ds.Tables[0].Rows.Count > 0)
                {
                    // Takes the first cell of the first row as the count; a first cell of 42 gives
                    // 42. Convert.ToInt32 throws on DBNull or on text that is not a number.
                    rowcount = Convert.ToInt32(ds.Tables[0].Rows[0][0]);
                }
            }
        }
        return rowcount;
    }
    static public Delegate ConvertDelegate(Delegate originalDelegate, Type targetDelegateType)
    {
        // Binds the same target object and method to another delegate type; CreateDelegate throws
        // ArgumentException when the signatures do not match.
        return Delegate.CreateDelegate(targetDelegateType, originalDelegate.Target, originalDelegate.Method);
    }
    protected void Message(string sMess)
    {
        // JavaScriptStringEncode escapes quotes and line breaks so the text can sit inside the
        // single-quoted alert. The fixed key "sMess" means a second message in the same request is
        // not registered again.
        Page.RegisterStartupScript("sMess", "<SCRIPT language='javascript'>alert('" + HttpUtility.JavaScriptStringEncode(sMess) + " ')</SCRIPT>");
    }
    /// <summary>
    /// Save Custom Error
    /// </summary>
    protected void SaveScriptByExceptionError(iListViewErrorLog p, String sMessage = "")
    {
        // Session values are copied only when present, so any values the caller already set are
        // kept otherwise.
        if (Session["username"] != null) { p.UserName = Session["username"].ToString(); }
        if (Session["Update_code"] != null) { p.UpdateCode = Session["Update_code"].ToString(); }
        if (Session["OrgID"] != null) { p.OrgID = Session["OrgID"].ToString(); }
        p.Ref_dt = Request.Url.AbsolutePath;
        p.Raised_on = DateTime.Now;
        p.Request_from = "Web";

        // sMessage defaults to an empty string, so Remarks is overwritten with "" unless null is
        // passed in explicitly.
        if (sMessage != null)
            p.Remarks = sMessage;

        // The final true makes the ScriptManager wrap the generated log script in script tags.
        ScriptManager.RegisterStartupScript(this, GetType(), "error-msg", commonUtil.SaveValidationErrorLogScriptMessage(p), true);
    }

    #endregion

    #region Stored Procedures
    /// <summary>
    /// [spSYSviewLeaveApplication]
    /// </summary>
    public DataSet LinqExecuteReader(iRequest p)
    {
        SQLDBUtil ou = new SQLDBUtil("select");
        // FilterSQL is sized by the current length of hdnReqestFilter, not by p.FilterSQL; the
        // other sizes are fixed at 50, 1 and 10.
        SqlParameter[] spa = 
            {
                ou.CreateSP("@EmpCode",SqlDbType.VarChar, p.EmpCode,50),
                ou.CreateSP("@FilterSQL", SqlDbType.VarChar, p.FilterSQL, hdnReqestFilter.Value.Length),
                ou.CreateSP("@Option", SqlDbType.VarChar, p.Option,1),
                ou.CreateSP("@UpdateCode", SqlDbType.VarChar, p.UpdateCode,10)
            };
        // Returns whatever DataSet LineQryDS builds from the stored procedure and these
        // parameters.
        return ou.LineQryDS(p, "[spSYSviewLeaveApplication]", CommandType.StoredProcedure, spa);
    }
    #endregion

    #region Page Events

    protected void Page_Load(object sender, EventArgs e)
    {
        // Setup runs only on the first GET; postbacks keep the delete button state and hidden
        // fields from view state.
        if (!IsPostBack)
        {
            // An empty role result sends the user to the access page. Response.Redirect ends the
            // response here, so nothing below runs.
            if (string.IsNullOrEmpty(commonUtil.GetRoleInfo(Session["username"].ToString(), Request.Url.AbsolutePath, Session["OverRideEmpName"].ToString(), tables.Atten_OT_OTEmp)))
            {
                Response.Redirect(commonUtil.AccessInsufficient);
            }
            iListViewErrorLog p = new iListViewErrorLog();
            // Values are embedded in the SQL text, with single quotes doubled so they stay inside
            // their string literals.
            sqlQry = @"SELECT ISNULL(AllowOT, 0)AllowOT FROM SpineUserSetup.dbo.SYSFormRoleType fr INNER JOIN SpineUserSetup.dbo.SYSFormTypeRole r ON 
                     r.FormTypeCode = fr.FormTypeCode WHERE [FormId] = '" + Request.Url.AbsolutePath.Replace("'", "''") + "' and [Role]  in (Select Emp_Role_Code from spinecurrent.dbo.emp_RoleInfo where Emp_Code = '" + Session["OverRideEmpCode"].ToString().Replace("'", "''") + "' and Update_Code = '" + Session["Update_code"].ToString().Replace("'", "''") + "')";
            object result = adm.getSqlDataSingleValue(sqlQry);
            // Only an AllowOT value of exactly "1" shows the delete button; a missing row gives
            // null and hides it.
            if (result != null && result.ToString() == "1")
            {
                btnDelete.Visible = true;
            }
            else
            {
                btnDelete.Visible = false;
            }
            
            // Joins the update code and employee code with a backtick: "U1" and "E7" give "U1`E7".
            hdnEmpCode.Value = Session["Update_code"] + "`" + Session["OverRideEmpCode"].ToString();
            hdnReqestFilter.Value = "";
            try
            {
                // A load failure is shown as an alert and logged, and the rest of the setup still
                // runs.
                GetOTList();
            }
            catch (Exception ex)
            {
                Message(ex.Message);
                SaveScriptByExceptionError(p);
            }

            // Built after the list has loaded, with quotes doubled; ReqId 12 gives " and
            // ReqId='12' ".
            if (Request.QueryString["ReqId"] != null && Request.QueryString["ReqId"] != "") { hdnReqestFilter.Value = " and ReqId='" + Request.QueryString["ReqId"].Replace("'", "''") + "' "; }

            // The overtime term from NomenclatureHelper is used in both headers.
            hdnNomenclatureOT.Value = NomenclatureHelper.GetNomenclature(NomenclatureHelper.NomenclatureCode.OTOn);
            lblTopHeader.Text = hdnNomenclatureOT.Value + " for Employees";
            lblHeader.Text = "Employee "+ hdnNomenclatureOT.Value + " List";
        }

    }

    bool CollectRowDetails()
    {
        // With no data keys there is nothing to delete, so the message is shown and false is
        // returned before any item is read.
        if (ListView1.DataKeys == null || ListView1.DataKeys.Count == 0)
        {
            lblMsg.Visible = true;
            lblMsg.Text = "No records found";
            lblMsg.ForeColor = System.Drawing.Color.Red;
            return false;
        }

        // Stops at the first ticked item, since one is enough to go ahead with the delete.
        for (int i = 0; i < ListView1.Items.Count; i++)
        {
            CheckBox chk = (CheckBox)ListView1.Items[i].FindControl("chkItem");
            if (chk.Checked == true)
            {
                return true;
            }
        }
        lblMsg.Visible = true;
        lblMsg.Text = " Please select atleast one record to Delete.";
        lblMsg.ForeColor = Color.Red;

        return false;
    }

    #endregion

    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // Builds the list HTML again for the new page, passing null instead of a data table.
        divlistview.InnerHtml = PrepareListView(new iListVIewData()
        {
            divlistview = divlistview.ClientID,
            ListView1 = ListView1.ClientID
        }, null);
    }

    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e)
    {

    }

    protected void SqlDataSource1_Selected1(object sender, SqlDataSourceStatusEventArgs e)
    {
        // Updates the hidden total each time SqlDataSource1 finishes a select.
        hdnTotalRecordCount.Value = GetCount(ds_get).ToString();
    }

    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {

    }
    protected void ListView1_DataBound(object sender, EventArgs e)
    {

    }

    protected void btnDelete_Click(object sender, EventArgs e)
    {
        lblErrMsg.Text = string.Empty;
        string SqlTable;
        string sSql;

        // Nothing is deleted unless at least one item is ticked; otherwise CollectRowDetails has
        // already set the message.
        if (CollectRowDetails())
        {
            try
            {
                for (int i = 0; i < ListView1.Items.Count; i++)
                {
                    CheckBox chk = (CheckBox)ListView1.Items[i].FindControl("chkItem");
                    if (chk.Checked == true)
                    {
                        Label lblUpdateCode = (Label)ListView1.Items[i].FindControl("lblUpdateCode");
                        HiddenField hdnEmp_Code = (HiddenField)ListView1.Items[i].FindControl("hdnEmp_Code");
                        HiddenField hdnDt = (HiddenField)ListView1.Items[i].FindControl("hdnDt");
                        HiddenField hdnShiftcode = (HiddenField)ListView1.Items[i].FindControl("hdnShiftCode");
                        HiddenField hdnShiftInTime = (HiddenField)ListView1.Items[i].FindControl("hdnShiftInTime");
                        HiddenField hdnShiftOutTime = (HiddenField)ListView1.Items[i].FindControl("hdnShiftOutTime");
                        HiddenField hdnInTime = (HiddenField)ListView1.Items[i].FindControl("hdnInTime");
                        HiddenField hdnOutTime = (HiddenField)ListView1.Items[i].FindControl("hdnOutTime");
                        HiddenField hdnOTCategory = (HiddenField)ListView1.Items[i].FindControl("hdnOTCategory");
                        HiddenField hdnRemark = (HiddenField)ListView1.Items[i].FindControl("hdnRemark");

                        // Each ticked item gets its own explicit transaction, so its log copies
                        // and deletes are committed together.
                        sSql = "Begin transaction ";

                        SqlTable = "Atten_OT_OTEmp";
                        // The log row keeps every source column and adds the time, the action
                        // 'Del' and the next Audit_Seq (max plus one, or 1 for an empty log), then
                        // repeats the Actual columns. The inserts come before the deletes so the
                        // rows still exist when they are copied.
                        sSql += "INSERT INTO [LOG_" + SqlTable + "] SELECT top 1 *, @Now, 'Del',Audit_Seq = Isnull((select max(Audit_Seq) +1 from SpineCurrent..LOG_" + SqlTable + "),1) ,ActualInTime,ActualOutTime,ActualOTCategory  FROM " + SqlTable + "" +
                        " WHERE Update_Code = @UpdateCode and Emp_Code = @EmpCode and  Dt=@Dt and ShiftCode=@ShiftCode"
                        + " and ShiftInTime=@ShiftInTime and ShiftOutTime=@ShiftOutTime and InTime=@InTime and OutTime=@OutTime ";

                        SqlTable = "Atten_OT";
                        sSql += "INSERT INTO [LOG_" + SqlTable + "] SELECT top 1 *, @Now, 'Del',Audit_Seq = Isnull((select max(Audit_Seq) +1 from SpineCurrent..LOG_" + SqlTable + "),1)  FROM " + SqlTable + "" +
                        " WHERE Update_Code = @UpdateCode and Emp_Code = @EmpCode and  Dt=@Dt and ShiftCode=@ShiftCode"
                        + " and ShiftInTime=@ShiftInTime and ShiftOutTime=@ShiftOutTime and InTime=@InTime and OutTime=@OutTime ";

                        SqlTable = "Atten_OT_OTEmp";
                        // Both deletes match the same eight values as the log inserts, so only the
                        // rows that were logged are removed.
                        sSql += "DELETE FROM " + SqlTable + "" +
                        " WHERE Update_Code = @UpdateCode and Emp_Code = @EmpCode and  Dt=@Dt and ShiftCode=@ShiftCode and ShiftInTime=@ShiftInTime and ShiftOutTime=@ShiftOutTime and InTime=@InTime and OutTime=@OutTime ";

                        SqlTable = "Atten_OT";
                        sSql += "DELETE FROM " + SqlTable + "" +
                        " WHERE Update_Code = @UpdateCode and Emp_Code = @EmpCode and  Dt=@Dt and ShiftCode=@ShiftCode and ShiftInTime=@ShiftInTime and ShiftOutTime=@ShiftOutTime and InTime=@InTime and OutTime=@OutTime ";

                        sSql += "commit transaction ";

                        int saveStatus = 0;
                        using (SqlConnection conn = new SqlConnection(adm.Connection))
                        {
                            conn.Open();
                            using (SqlCommand cmd = new SqlCommand(sSql, conn))
                            {
                                // All values travel as parameters. AddWithValue sends the hidden
                                // field strings as text, and SQL Server converts them to the
                                // column types.
                                cmd.Parameters.AddWithValue("@Now", DateTime.Now);
                                cmd.Parameters.AddWithValue("@UpdateCode", lblUpdateCode.Text);
                                cmd.Parameters.AddWithValue("@EmpCode", hdnEmp_Code.Value);
                                cmd.Parameters.AddWithValue("@Dt", hdnDt.Value);
                                cmd.Parameters.AddWithValue("@ShiftCode", hdnShiftcode.Value);
                                cmd.Parameters.AddWithValue("@ShiftInTime", hdnShiftInTime.Value);
                                cmd.Parameters.AddWithValue("@ShiftOutTime", hdnShiftOutTime.Value);
                                cmd.Parameters.AddWithValue("@InTime", hdnInTime.Value);
                                cmd.Parameters.AddWithValue("@OutTime", hdnOutTime.Value);
                                // ExecuteNonQuery returns the affected rows for the whole batch,
                                // so any inserted or deleted row makes the result positive.
                                saveStatus = cmd.ExecuteNonQuery();
                            }
                            conn.Close();
                        }

                        if (saveStatus > 0)
                        {
                            lblMsg.Visible = true;
                            lblMsg.Text = "Successfully deleted.";
                            lblMsg.ForeColor = Color.Green;
                            // The list is reloaded after each item that succeeds, so the message
                            // reflects the last ticked item handled.
                            GetOTList();
                        }
                        else
                        {
                            lblMsg.Visible = true;
                            lblMsg.Text = "Something went wrong. Please contact administrator!";
                            lblMsg.ForeColor = Color.Red;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // One failure stops the loop. Items already committed stay deleted, and the error
                // is logged with Option "InsertError".
                lblErrMsg.Text = "An error has occurred in the procedure OT Employee-List Delete !";
                iListViewErrorLog p = new iListViewErrorLog()
                {
                    EmpName = Session["OverRideEmpName"].ToString(),
                    ErrorInfo = "Procedure-: OT Employee-List Delete :- " + commonUtil.SendErrorToText(ex),
                    Option = "InsertError"
                };
                SaveScriptByExceptionError(p);
            }
        }
    }
}

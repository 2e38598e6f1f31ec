/*
 * Lists requests awaiting approval in a paged ListView and, on save, queues each checked request
 * for the dayonduty_new service handler. Page_Load sends users with no company code in session to
 * the login page and records a mode flag from the request filter. Page_PreRender rebinds the list
 * on every request and shows the edit panel only when rows exist. The data source's Selected event
 * copies the @TotalRec output into a hidden field, which the pager handler and the empty-list
 * message then read. btnSave_Click builds a Task for each checked row and stores it in ViewState,
 * and InsertServiceQue reads it back from there to write a queue record.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.Configuration;
using System.Data.SqlClient;
using System.Web.Services;
using System.Net.Mail;
using SpineHR;
using SpineAdmin;
using Newtonsoft.Json;
using System.Collections.Generic;

public partial class ShortTime_ShortTimeOffApproveList : System.Web.UI.Page
{
    dbconn dbobj = new dbconn();
    Log log = new Log();
    SecurityClass ClassObj = new SecurityClass();
    protected void Page_Load(object sender, EventArgs e)
    {
        if (!IsPostBack)
        {
            if (Session["App_comp_code"] == null || Session["App_comp_code"].ToString() == "")
                Response.Redirect("../Login.aspx");
            // The filter maps to a mode: "Deleted Records" gives 0, "Day Emp On Duty" gives 2, and
            // anything else, including an empty filter, gives 1. It is set only on first load and
            // is kept across postbacks through ViewState.
            ViewState["mIsUpdate"] = hdnReqestFilter.Value.ToString() == "Deleted Records" ? 0 : hdnReqestFilter.Value.ToString() == "Day Emp On Duty" ? 2 : 1;
        }
    }
    protected void Page_PreRender(object sender, EventArgs e)
    {
        // Binding in PreRender runs after the click handlers, so the list shows changes made
        // earlier in the same request and Items.Count below counts the fresh rows.
        ListView1.DataBind();
        lblTopHeader.Visible = true;
        lblTopHeader.Text = "Notifications";
        if (hdnReqestFilter.Value.ToString() == "Current Month")
            lblHeader.Text = "Day On Duty Request";

        ListView1.Visible = lblHeader.Visible = true;
        pnlEdit.Visible = ListView1.Items.Count > 0 ? true : false;
    }
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        if (hdnTotalRecordCount.Value != "")
        {
            DataPager dp = (DataPager)ListView1.FindControl("DataPager1");
            if (dp != null)
                dp.Visible = dbobj.GetCount(hdnTotalRecordCount.Value) > dp.MaximumRows;
        }
    }
    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // @TotalRec is an output parameter of the select command, so its value is only available
        // here, after the command has run.
        hdnTotalRecordCount.Value = e.Command.Parameters["@TotalRec"].Value.ToString();
    }
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        if ((e.Item.ItemType == ListViewItemType.DataItem))
        {
        }
    }
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        if (ListView1.Items.Count == 0)
        {
            lblMsg.Text = "You do not have any " + hdnTotalRecordCount.Value + " request to Approve";
        }
    }
    #region New Approval/Apply Code

    protected void btnSave_Click(object sender, EventArgs e)
    {
       
        SqlConnection cnn = new SqlConnection(dbconn.GetConnectionString());
        string Comp_Code;
        string Emp_Code;
        string T_Code;
        if (hdnUDAType.Value == "Employee")
        {
            try
            {
                for (int i = 0; i < ListView1.Items.Count; i++)
                {
                    CheckBox chkItem = (CheckBox)ListView1.Items[i].FindControl("chkItem");
                    // Only checked rows are processed; unchecked rows are skipped without any
                    // message.
                    if (chkItem.Checked == true)
                    {
                        HiddenField hdnWorkLogDate = (HiddenField)ListView1.Items[i].FindControl("hdnWorkLogDate");
                        HiddenField HiddenField1 = (HiddenField)ListView1.Items[i].FindControl("HiddenField1");
                        HiddenField HiddenField2 = (HiddenField)ListView1.Items[i].FindControl("HiddenField2");
                        string Req_Date = hdnWorkLogDate.Value.ToString();
                        string AppStatus = HiddenField1.Value.ToString();
                        // If a row's work-log date differs from the request's own date, the whole
                        // save stops. Rows queued earlier in this loop stay queued, and later rows
                        // are not processed.
                        if (Req_Date != HiddenField2.Value.ToString())
                        {
                            Response.Write("<script>alert('Request can not be processed, as selected work log date is different from the log date in request')</script>");
                            return;
                        }
                        HiddenField hdnEmpid = (HiddenField)ListView1.Items[i].FindControl("hdnEmpid");
                        HiddenField hdnRequestID = (HiddenField)ListView1.Items[i].FindControl("hdnRequestID");
                        HiddenField hdnRequestType = (HiddenField)ListView1.Items[i].FindControl("hdnRequestType");

                        Emp_Code = hdnEmpid.Value.ToString();
                        T_Code = hdnRequestID.Value.ToString();
                        // The company code is read from Session["Comp_Code"], which is a different
                        // key from App_comp_code, the one checked on load.
                        Comp_Code = Session["Comp_Code"].ToString();

                        #region "service call dayonduty_new handler"
                        List<Task> mApileaveData = new List<Task>();
                        SqlConnection bioAtt = new SqlConnection(dbconn.GetConnectionString());
                        // The scalar query returns the queue name used as the Task's queuename.
                        // The date goes through CommFun.dateFormat both here and in planned_dt, so
                        // both carry the same format.
                        string mListname = SqlHelper.ExecuteScalar(bioAtt, CommandType.Text, SpineService.EmailServiceQue.GetServiceQue(RecordAppType: T_Code, ServiceName: "spine.api.handlers.dayonduty_new", tocommit: true, AppStatus: AppStatus, empcode: Emp_Code, CompCode: Comp_Code, RecDate: CommFun.dateFormat(Req_Date), RecQuery: "", RecInfo: "")).ToString();

                        Task mApiData = new Task()
                        {
                            queuename = mListname == null ? "" : mListname,
                            queueurl = "spine.api.handlers.dayonduty_new",
                            queuesql = "",
                            parameters = new ModelForDayOnDuty()
                            {
                                comp_code = Comp_Code,
                                emp_code = Emp_Code,
                                app_status = AppStatus,
                                t_code = T_Code,
                                planned_dt = CommFun.dateFormat(Req_Date),
                                taskType = "dayonduty_new"
                            }
                        };
                        mApileaveData.Add(mApiData);
                        // A new list is built for each row, so ViewState holds only the current
                        // row's task when InsertServiceQue runs.
                        ViewState["mApileaveData"] = mApileaveData;
                        // The redirect fires when the insert succeeds or when
                        // Application["serviceque"] is empty. Passing false does not end the
                        // request, so the loop goes on to the next checked row.
                        if(InsertServiceQue() || Application["serviceque"] == null || Application["serviceque"].ToString() == "")
                            HttpContext.Current.Response.Redirect("~/ShortTime/ShortTimeOffApproveList.aspx", false);
                        continue;
                        #endregion
                    }
                }
            }
            catch (Exception err)
            {
                // An exception on any row is logged and ends processing of the remaining rows.
                log.logErr("Request Approval", "btnSave_Click", err.ToString());
            }
            finally
            {
                cnn.Close();
            }
        }
        else
        {
            // This message is shown whenever hdnUDAType is anything other than "Employee".
            ClassObj.SuccessErrMsg(lblErrMsg, "Your designation not defined for Approval.");
        }

    }
    protected void updateApproval()
    {

    }
    protected void LogApprove(string mcom, string ctrans, int mHiLevel, string rem, string[] empcd)
    {
       
        DataSet dsIns = dbobj.LogApprove(mcom, ctrans, mHiLevel, rem, empcd);
    }


    #endregion
    protected void btnBack_Click(object sender, EventArgs e)
    {
        ListView1.Visible = lblHeader.Visible = true;
        pnlEdit.Visible = false;
        lblMsg.Text = "Apply for Activity/experience for manual entry.";
       
    }

    #region service invokable
    private bool InsertServiceQue()
    {
        // Without a queue name in the session, nothing is written and the method returns false.
        if (Session["serviceque"] == null || Session["serviceque"].ToString() == "")
            return false;
        bool result = false;
        string mJson = "";
        // Round-tripping through JSON turns the stored Task list into dynamic objects, so the
        // parameters can be read without the typed class.
        dynamic jsonString = JsonConvert.DeserializeObject<dynamic>(JsonConvert.SerializeObject(ViewState["mApileaveData"]));
        foreach (var item in jsonString)
        {
            dynamic json_Str = JsonConvert.DeserializeObject<dynamic>(JsonConvert.SerializeObject(item.parameters));
            mJson = json_Str.ToString();
            // The break means only the first task's parameters become the payload.
            break;
        }
        try
        {
            SqlConnection cnnwc = new SqlConnection(dbconn.GetConnectionString());
            // Any positive affected-row count counts as success. Any exception, including a
            // connection failure, makes the method return false.
            int _setRecord = Convert.ToInt32(SqlHelper.ExecuteNonQuery(cnnwc, CommandType.Text, SpineService.EmailServiceQue.SetServiceQue(QueName: "" + Session["serviceque"].ToString(), QueType: "InvokeService", QueUrl: "spine.api.handlers.dayonduty_new", QueSQL: "", QueJson: mJson)));
            if (_setRecord > 0)
                result = true;
        }
        catch { result = false; }
        return result;
    }

   
    /// <summary>
    /// The fields are serialized as the handler's JSON payload and their names become the JSON
    /// property names, so renaming a field changes the payload.
    /// </summary>
    class ModelForDayOnDuty
    {
        public string taskType;
        public string planned_dt;
        public string app_status;
        public string comp_code;
        public string t_code;
        public string emp_code;
    }

    #endregion
}

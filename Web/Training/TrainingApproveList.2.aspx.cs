/*
 * Lists training requests with ReqStatus '5' whose Emp_code is among the approver's employee codes
 * in the session, and lets the user approve or reject the ticked rows. On the first load,
 * Page_Load builds the query, stores it in Session["Query"] and binds it. BindGrid re-runs that
 * stored query on every rebind: on paging and after a save. btnSave_Click runs a stored procedure
 * for each ticked row, reads the name, topic and dates from the procedure's result, sends mail
 * built from MailClass.GetMail and logs the request number.
 */
using System;
using System.Collections.ObjectModel;
using System.Net.Mail;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Xml.Linq;
using System.Data.SqlClient;
using System.Web.Configuration;
using WelmeRen;
public partial class Training_TrainingApproveList : System.Web.UI.Page
{
    DAL dl = new DAL();

    /// <summary>
    /// Set to "38" for a reject or "39" for an approval for each saved row, then passed to
    /// MailClass.GetMail to pick the mail details.
    /// </summary>
    string reqType;
    #region "INIT/END"
    private void InitAjaxControl()
    {
        MyTool.AddUpdatePanelControlProperty(ref ListView1);
    }

    /// <summary>
    /// Page Init
    /// </summary>
    protected override void InitializeCulture()
    {
        try
        {
            // This runs before Page_Load, so a missing session key redirects before any list is
            // built.
            if (Session["Faith_icmaster"] == null)
            {
                Response.Redirect("Sessionexpire.htm");
            }
            base.InitializeCulture();
            MyTool.AttachInputStringModeformNavigate(ref ListView1);
            InitAjaxControl();
        }
        catch (Exception Ex)
        {
            ShowMessage(Ex.Message);
        }
    }




    #endregion

    #region "PAGE_LOAD"

    protected void Page_Load(object sender, EventArgs e)
    {
        try
        {




            lblHeader.Text = "Approve/Reject Training Request";
            lblErrMsg.Text = "";
            // Everything below runs only on the first request. Postbacks rely on the ListView
            // state and on the query already stored in the session.
            if (!IsPostBack)
            {

                if (Object.ReferenceEquals(null, Session["EmpCode"]))
                {
                    Response.Redirect("~/default.aspx");
                }
                if (!Page.IsCallback)
                {
                    lblHeader.Text = SessionGuard.GetSafeString("FunctionHeader");

                }
                // The "--Select--" item has value "0", which is the value ClearControl restores.
                // btnSave_Click acts only on 30 (reject) and 40 (approve). Choosing 20 or the
                // blank row ends the save with a message.
                GeneralClass.LoadListFromSQL(drpAppStatus, "select '' as srno,'' as code union select '20' as srno, 'Resend for Modification' as code UNION select '30',' REJECT' UNION select '40','APPROVE'", "code", "srno", "--Select--", "0");
                string emptcode = SessionGuard.GetSafeString("EmpCode");
                if (string.IsNullOrWhiteSpace(emptcode))
                {
                    Response.Redirect("Login.aspx");
                    return;
                }

                var _approvalIds = SessionGuard.GetSafeString("_ApprovalEmpid");
                // sdate and edate are one day before FromDate and todate, formatted as char(10)
                // with style 111. _approvalIds is placed as text inside IN(...), so it has to hold
                // a list SQL accepts there.
                string sql = @"select  d.ReqNo, d.TR_Id, d.emp_t_code, ind.Emp_Name,
                    CONVERT(char(10),FromDate - 1, 111) as sdate, CONVERT(char(10),todate - 1, 111) as edate,
                    td.TR_NAME, d.Remark,d.feedback_Apr, d.islocked,
                    des.desi_name, d.Emp_code, t.TopicName
                    from tblTrainingRequest d
                    inner join tblemployee ind on ind.emp_t_code = d.emp_t_code
                    left join DesignationMGMT des on ind.Desig = des.DESI_CODE
                    INNER JOIN TR_TYPEMASTER td ON d.TR_ID=td.TR_ID
                    INNER JOIN tbltopics t ON d.TopicID=t.TopicID 
                    where d.ReqStatus = '5' and d.Emp_code in(" + _approvalIds + ")";
                // The query is kept in the session so that BindGrid can rebuild the list on later
                // postbacks without repeating the lookups above.
                HttpContext.Current.Session["Query"] = sql;
                BindGrid();


                JavaScript.SetFocus(this, drpAppStatus);

            }
        }
        catch (Exception ex)
        {
            Response.Write(ex.Message);
        }


    }


    /// <summary>
    /// Exceptions are caught and shown as an alert, so a failed mail does not stop the save loop
    /// from moving on to the next request.
    /// </summary>
    private void SendMail(String FromMailID, String toMailId, string subject, string body)
    {
        try
        {
            MailMessage mailmessage = new MailMessage();
            mailmessage.From = new MailAddress(FromMailID);
            mailmessage.To.Add(new MailAddress(toMailId));
            mailmessage.Subject = subject;
            System.Net.NetworkCredential credential = new System.Net.NetworkCredential();
            System.Net.Mail.SmtpClient smtpclient = new System.Net.Mail.SmtpClient();
            smtpclient.Host = ""; // main SMTP server address
            smtpclient.Credentials = credential;
            credential.UserName = "";
            credential.Password = "";

            mailmessage.Body = body;
            mailmessage.IsBodyHtml = true;
            smtpclient.Send(mailmessage);

        }
        catch (Exception ex)
        {
            ShowMessage(ex.Message);
        }
    }


    #endregion

    #region "ITEM METHOD"
    protected void ClearControl()
    {

        drpAppStatus.SelectedValue = "0";
        txtRemark.Text = "";


    }


    protected void ShowMessage(string pstrMessage)
    {
        lblErrMsg.Text = pstrMessage;
        // The search runs from the end and replaces each "#" at index 2 or higher with a "\n"
        // escape for the alert. For example, "Err#Two" becomes "Err\nTwo", while a "#" at index 0
        // or 1 is left as it is. The label keeps the unchanged text.
        int pstrmsg = pstrMessage.LastIndexOf("#");
        while (pstrmsg > 1)
        {
            pstrMessage = pstrMessage.Remove(pstrmsg, 1);
            pstrMessage = pstrMessage.Insert(pstrmsg, "\\n");
            pstrmsg = pstrMessage.LastIndexOf("#");
        }

        // Registering against ListView1 lets the alert run after a partial postback as well as a
        // full one.
        ScriptManager.RegisterStartupScript(ListView1, GetType(), "notice", "alert( ' " + pstrMessage + "');", true);
    }



    #endregion

    #region "EVENT"

    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        try
        {
            this.BindGrid();

        }
        catch (Exception Ex)
        {
            Response.Write(Ex.Message);
        }
    }

    private void BindGrid()
    {
        string sql = Session["Query"].ToString();
        DataTable dT = dl.GetDataTable(sql);
        hdnTotalRecordCount.Value = Convert.ToString(dT.Rows.Count);
        // DataSourceID is cleared because ASP.NET does not allow both DataSourceID and DataSource
        // to be set on the same control.
        ListView1.DataSourceID = null;
        ListView1.DataSource = dT;
        ListView1.DataBind();

    }
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        DataPager DataPager1 = ListView1.FindControl("DataPager1") as DataPager;
        if (DataPager1 == null)
        {
            return;
        }
        if (ListView1.Items.Count < 1)
        {
            DataPager1.Visible = false;
        }
        else
        {
            DataPager1.Visible = true;
        }
    }
    #endregion


    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        ListViewDataItem dataItem = (ListViewDataItem)e.Item;
        HiddenField hf = (dataItem.FindControl("hdnReqNo") as HiddenField);
        HiddenField hflock = (dataItem.FindControl("hdnIsLocked") as HiddenField);
        CheckBox checkbox = (dataItem.FindControl("chkItem") as CheckBox);

        // A ReqNo of "0" or an islocked value of "True" disables the checkbox, so that row can
        // never be selected for saving.
        if (hf.Value == "0")
        {
            checkbox.Enabled = false;
            return;
        }
        if (hflock.Value == "True")
        {
            checkbox.Enabled = false;
            return;
        }
    }
    protected void btnSave_Click(object sender, EventArgs e)
    {
        String failedlist = "";
        String passedlist = "";

        for (int i = 0; i < ListView1.Items.Count; i++)
        {
            CheckBox cb = ((CheckBox)ListView1.Items[i].FindControl("chkItem"));
            HiddenField EmpId = ((HiddenField)ListView1.Items[i].FindControl("hdnEmpid"));
            HiddenField RequestId = ((HiddenField)ListView1.Items[i].FindControl("hdnReqNo"));

            // The drop-down choice applies to every ticked row. An invalid choice therefore
            // returns at the first ticked row before any procedure runs, and the final rebind and
            // message are skipped.
            if (cb.Checked && EmpId != null)
            {
                // ReqNo and Emp_code come from the DataKeys at the same index, so the ListView's
                // DataKeyNames must include both fields.
                DataKey itemKey = ListView1.DataKeys[i];
                string reqNoValue = Convert.ToString(itemKey["ReqNo"]);
                string empIdValue = Convert.ToString(itemKey["Emp_code"]);
                string stSQL = "";
                long reqNo;
                // A ReqNo that is not numeric skips that row without a message. It is parsed to a
                // long before it is placed in the procedure call text.
                if (!long.TryParse(reqNoValue, out reqNo))
                {
                    continue;
                }
                // Quotes are doubled because the approver code is written inside a quoted SQL
                // literal.
                string approverCode = Convert.ToString(SessionGuard.GetSafeString("EmpCode")).Replace("'", "''");
                var selection = drpAppStatus.SelectedValue;
                switch (selection)
                {
                    case "30":   // reject
                        reqType = "38";
                        stSQL = "SPROC_TrainingRqst_Rejection " + reqNo + ",'" + approverCode + "'";
                        break;
                    case "40": // approve
                        reqType = "39";
                        stSQL = "SPROC_TrainingRqst_Approval " + reqNo + ",'" + approverCode + "'";
                        break;
                    default:
                        ShowMessage("Please select Approve or Reject status");
                        return;

                }

                string DB_result;

                DataTable dr = dl.GetDataTable(stSQL);
                String fromMailid;
                String toMailid;
                String sub;
                String msg;

                // The code reads the first result row by position: 0 is the result, 1 the employee
                // name, 2 the topic, 3 and 4 the dates, and 5 the emp_t_code used to look up the
                // employee's address on a reject.
                DB_result = dr.Rows[0][0].ToString();

                MailClass objMail = new MailClass();
                objMail.empcode = empIdValue;
                objMail.Req_no = reqNoValue;
                objMail.empname = dr.Rows[0][1].ToString();
                objMail.topicname = dr.Rows[0][2].ToString();
                objMail.fromdate = dr.Rows[0][3].ToString();
                objMail.todate = dr.Rows[0][4].ToString();

                Collection<string> obcoll = new Collection<string>();
                obcoll = objMail.GetMail(reqType);  // 38 for reject, 39 for approve

                // GetMail's collection is read in a fixed order: recipient, sender, subject, then
                // body.
                toMailid = obcoll[0].ToString();
                fromMailid = obcoll[1].ToString();
                sub = obcoll[2].ToString();
                msg = obcoll[3].ToString();

                // A reject mails the employee when an EMAILID row is found, and also mails the
                // address from GetMail. An approval mails only the address from GetMail.
                if (drpAppStatus.SelectedValue == "30")   // reject emp mail
                {
                    DataTable dtemp = dl.GetDataTable("SELECT EMAILID FROM tblEmployee WHERE emp_t_code='" + dr.Rows[0][5].ToString().Replace("'", "''") + "'");
                    if (dtemp.Rows.Count > 0)
                    {
                        SendMail(fromMailid, dtemp.Rows[0][0].ToString(), sub, msg);
                    }
                    SendMail(fromMailid, toMailid, sub, msg);
                }

                if (drpAppStatus.SelectedValue == "40")  // Approve mail
                {
                    SendMail(fromMailid, toMailid, sub, msg);
                }

                dr.Clear();
                LogClass.LogReqId(reqNoValue);  // log request in sp log
            }
        }
        // The list is rebuilt from the stored query once every ticked row has been handled, so it
        // shows the data as it stands after the procedures ran.
        BindGrid();
        ShowMessage("Training request processing: done" + failedlist);
    }
    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // Marking the exception as handled stops it from being rethrown; the page shows a short
        // alert instead.
        if (e.Exception != null)
        {
            this.ShowMessage("Error in SPROC");
            e.ExceptionHandled = true;
        }
    }
}

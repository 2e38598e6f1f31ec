/*
 * Runs the training request page. On first load it fills the topic list. A topic change rebinds
 * the training list for that topic. Save checks the workflow setup and stores a request built from
 * session values and the form. Cancel goes back to a page named in a hidden field if it resolves
 * to this site. The protected control fields are filled by the page class in the ASP namespace
 * before any handler runs. Exceptions in loading and saving are caught: save failures show a
 * message in lblErr, while load failures leave the lists unbound.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.SqlClient;
using System.Security.Cryptography;
using System.Web.Configuration;
using SpineWorkFlow;

using SpineCommon;

public partial class Training_TrainingReq : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
{
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected Label lblTopic;
    protected DropDownList drpTrainingTopic;
    protected DropDownList drpTrainingName;
    protected Label lblRemark;
    protected TextBox txtRemark;
    protected Label lblMsg;
    protected Label lblErr;
    protected Button btnSave;
    protected Button btnClear;
    protected HiddenField hdnEmpEmail;
    protected HiddenField hdnEmpTCode;
    protected HiddenField hdnEmpName;
    protected HiddenField hdnEmpMobile;
    protected HiddenField hdnBackPage;

    /// <summary>
    /// Created fresh in btnSave_Click for the provider in Session["Provider"]. It is only used
    /// within that click.
    /// </summary>
    WorkFlowRules objWorkFlow = null;
    SpineTraining.TrainingRequest objTraining = null;
    /// <summary>
    /// Passed by reference to both SearchData list calls, so a value one call leaves here is what
    /// the next call receives.
    /// </summary>
    int Colpos = 0;
    protected void Page_Load(object sender, EventArgs e)
    {
        // Messages are cleared on every request, so text from an earlier postback does not linger.
        lblErr.Text = "";
        lblMsg.Text = "";
        try
        {
            if (!IsPostBack)
            {
                // Runs only on the first request. The onkeyup handler is kept on later postbacks
                // because attributes are stored in view state.
                txtRemark.Attributes.Add("onkeyup", "keyPress('" + txtRemark.ClientID + "')");
                if (Request.QueryString["si"] != null)
                {
                    // The decoded "si" value must equal the current session ID. Any other value,
                    // or no value, skips this call.
                    if(General.DecodeData(Request.QueryString["si"]) ==Session.SessionID)
                    {
						 General.GetCurrentEmp();
                    }
                }

                // AppBaseUrl is read from Session without a null check. If it is missing, the link
                // starts directly with "/EmpReqHome.aspx".
                btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl="+General.EncodeData("training");
                lblTopHeader.Text = "Training ";
                lblHeader.Text = "Apply";
                SqlDataSource sqlDsTopic=new SqlDataSource();
                SqlDataSource sqlDsTraining=new SqlDataSource();
                SpineHREss.SearchData.TrainingTopicsList(ref Colpos, ref sqlDsTopic,Convert.ToString(Session["Provider"]));
                if (sqlDsTopic != null)
                {
                    drpTrainingTopic.DataSource = sqlDsTopic;
                    drpTrainingTopic.DataTextField="TopicName";
                    drpTrainingTopic.DataValueField="TopicId";
                    drpTrainingTopic.DataBind();
                    // A blank item at index 0 means "no topic". btnSave_Click treats an empty
                    // SelectedValue as no choice and leaves TopicId unset.
                    drpTrainingTopic.Items.Insert(0,new ListItem("",""));
                }
                if (sqlDsTraining != null)
                {
                    drpTrainingName.DataSource = sqlDsTraining;
                    drpTrainingName.DataTextField = "TrainingName";
                    drpTrainingName.DataValueField = "tr_id";
                    drpTrainingName.DataBind();
                    drpTrainingName.Items.Insert(0,new ListItem("",""));
                }
            }
        }
        catch (Exception)
        {
        }
    }
    //This event is used to apply the mobile Theme.
    private void Page_PreInit(object sender, EventArgs e)
    {

        // A theme can only be assigned during PreInit. Setting Page.Theme later in the life cycle
        // throws InvalidOperationException.
        this.Page.Theme = General.MobileTheme;
    }


    protected void btnSave_Click(object sender, EventArgs e)
    {
        string[] GetSplitString = GlobalFunctions.getSplitChar();
        try
        {


            objWorkFlow = new WorkFlowRules(Convert.ToString(Session["Provider"]));

            bool Valid;
            // Checks, in order, that approvers exist for the current employee and that the
            // workflow rule for the Training module is defined. Each failure shows a message and
            // returns before any request is built.
            Valid = objWorkFlow.ValidateWorkflow((int)WorkFlowRules.Modules.Training, General.GetCurrentEmp());

            if (Valid == false)
            {

                lblErr.Text = "* Approvers are not defined for you, Contact your administrator.";
                return;
            }

            Valid = objWorkFlow.ValidateWorkflowRule(Convert.ToInt32(WorkFlowRules.Modules.Training));
            if (Valid == false)
            {
                lblErr.Text = "Workflow is not properly defined, Contact your administrator.";
                return;
            }
            objTraining = new SpineTraining.TrainingRequest();
            objTraining.EmpEmail_WF = Convert.ToString(Session["EmpEmail"]);
            objTraining.EmpMobile_WF = Convert.ToString(Session["EmpMobile"]);
            objTraining.EmpTcode_WF = Convert.ToString(Session["EmpTCode"]);
            objTraining.EmpName_WF = Convert.ToString(Session["EmpName"]);
            // ReqNo is sent as 0 and Ref_Emp_code as 0. The date and time come from the server
            // clock at the moment of saving.
            objTraining.ReqNo = 0;
            objTraining.Emp_code = General.GetCurrentEmp();
            objTraining.ReqDt = System.DateTime.Today.Date;
            objTraining.ReqTime = System.DateTime.Now.TimeOfDay;
            if (drpTrainingTopic.SelectedValue != "")
            {
                objTraining.TopicId = Convert.ToInt32(drpTrainingTopic.SelectedValue);
                objTraining.TopicName = Convert.ToString(drpTrainingTopic.SelectedItem.Text);
            }

            if (drpTrainingName.SelectedValue != "")
            {
                objTraining.TR_ID = Convert.ToInt32(drpTrainingName.SelectedValue);
            }
            objTraining.Ref_Emp_code = 0;
            // The remark is trimmed first, then cut to 255 characters. For example, 300 characters
            // after trimming are stored as the first 255.
            if (txtRemark.Text.Trim().Length > 255)
            {
                objTraining.Remark = txtRemark.Text.Trim().Substring(0, 255);
            }
            else
            {
                objTraining.Remark = txtRemark.Text.Trim();
            }
            objTraining.AppStatus = "I";
            objTraining.IsEditable = "Y";
            objTraining.IsCallfromMobile = true;
            // A true result redirects to the request list. Both a false result and any exception
            // show the same "can not be sent" message.
            Valid = objTraining.SaveTrainingRequest(true, false,false);
            if (Valid == true)
            {
                // Passing false for endResponse lets the page finish this request instead of
                // aborting the thread with ThreadAbortException.
                Response.Redirect("~/EmpReqHome.aspx?cl=" + General.EncodeData("training"), false);
            }
            else
            {
                lblErr.Text = " * Request can not be sent.";
            }
        }
        catch (Exception)
        {
            lblErr.Text = " * Request can not be sent.";
        }
    }

    protected void btnCancel_Click(object sender, EventArgs e)
    {
        // With an empty value or one that IsLocalUrl rejects, nothing happens and the page simply
        // re-renders.
        if (hdnBackPage.Value.Trim() != "" && IsLocalUrl(hdnBackPage.Value.Trim()))
        {
            Response.Redirect(hdnBackPage.Value,false);
        }
    }

    private bool IsLocalUrl(string url)
    {
        // Paths starting with "~/" are accepted without resolving. Response.Redirect maps them
        // against the application root.
        if (url.StartsWith("~/"))
        {
            return true;
        }
        Uri target;
        if (!Uri.TryCreate(Request.Url, url, out target))
        {
            return false;
        }
        return (target.Scheme == Uri.UriSchemeHttp || target.Scheme == Uri.UriSchemeHttps)
            && string.Equals(target.Authority, Request.Url.Authority, StringComparison.OrdinalIgnoreCase);
    }


    protected void drpTrainingTopic_SelectedIndexChanged(object sender, EventArgs e)
    {
        if (drpTrainingName.Items.Count > 0)
        {
            // The training list is always emptied first, so entries for the previous topic never
            // stay listed under a new one.
            drpTrainingName.Items.Clear();
        }
        if (drpTrainingTopic.SelectedValue != "")
        {
            SqlDataSource sqlDsTrainingName = new SqlDataSource();
            // Fetches the trainings for the selected topic using the provider, the current
            // employee and the shared Colpos value.
            SpineHREss.SearchData.TrainingMastList(ref Colpos, ref sqlDsTrainingName, Convert.ToString(Session["Provider"]), "1", drpTrainingTopic.SelectedValue, true,false, "TrainingReq",General.GetCurrentEmp());
            drpTrainingName.DataSource = sqlDsTrainingName;
            drpTrainingName.DataTextField = "TrainingName";
            drpTrainingName.DataValueField = "tr_id";
            drpTrainingName.DataBind();
        }
        // Runs even when the blank topic was chosen. In that case the training list holds only the
        // blank entry.
        drpTrainingName.Items.Insert(0, new ListItem("", ""));
    }
}

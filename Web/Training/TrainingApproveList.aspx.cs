/*
 * Lists training requests for the signed-in approver under a filter taken from the encoded "rp"
 * query value, and lets the approver approve or reject checked requests in one step. Page_Load
 * keeps the decoded filter in hdnReqestFilter. FillTrainingList, ListView1_ItemDataBound and the
 * save path all read it. Only "Recent Applications" shows the status list, the edit panel and the
 * row check boxes. FillTrainingList configures SqlDataSource1 through TrainingRequest and creates
 * objempinfo before binding, so each bound row can fill in the employee's photo, designation and
 * department. btnSave_Click loads each checked request by its number, sets the chosen status and
 * remark with the current employee as approver, and saves them one by one.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using SpineTraining;

public partial class Training_TrainingApproveList : System.Web.UI.Page
{
    /// <summary>
    /// Recreated by FillTrainingList and by btnSave_Click, so it holds nothing across requests.
    /// </summary>
    TrainingRequest objTraining = null;
    /// <summary>
    /// Assigned only in FillTrainingList. ListView1_ItemDataBound skips the photo, designation and
    /// department lookup while it is still null in the current request.
    /// </summary>
    SpineHREss.EmpInfo objempinfo = null;
    /// <summary>
    /// Folder segment passed to General.GetUserDataPath and General.GetImagePath when resolving
    /// employee photos.
    /// </summary>
    string Training_EmpPhoto = "/EmpPhotoes/";
    private void Page_PreInit(object sender, EventArgs e)
    {
        // ASP.NET accepts a Theme assignment only up to PreInit, which is why it is set here
        // rather than in Page_Load.
        this.Page.Theme = General.MobileTheme;
    }
    protected void Page_Load(object sender, EventArgs e)
    {
        if (IsPostBack == false)
        {
            lblHeader.Text = "Approve Training";
            btnBack.NavigateUrl = "~/HodReqHome.aspx?cl=" + General.EncodeData("training");

            // A missing or blank "rp" leaves the hidden field empty. That hides the edit panel and
            // the check boxes because the filter is not "Recent Applications".
            if (Convert.ToString(Request["rp"] ?? "").Trim() != "")
            {
                hdnReqestFilter.Value = General.DecodeData(Convert.ToString(Request["rp"]));
            }
            // This assignment is the one rendered. If the session has no AppBaseUrl, concatenating
            // the null object yields a link starting with "/HodReqHome.aspx".
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/HodReqHome.aspx?cl=" + General.EncodeData("training");
            lblTopHeader.Text = "Training ";
            // The filter comes from the query string, so it is HTML-encoded before being shown as
            // the heading.
            lblHeader.Text = HttpUtility.HtmlEncode(Convert.ToString( hdnReqestFilter.Value ?? ""));

            // An exact, case-sensitive match decides whether the approve/reject controls appear.
            if (Convert.ToString(hdnReqestFilter.Value ?? "") != "Recent Applications")
            {
                pnlEdit.Visible = false;
            }
            else
            {
                // The values "A" and "R" are what btnSave_Click writes into AppStatus; index 0
                // makes Approve the default.
                drpAppStatus.Items.Clear();
                drpAppStatus.Items.Add(new ListItem("Approve", "A"));
                drpAppStatus.Items.Add(new ListItem("Reject", "R"));
                drpAppStatus.SelectedIndex = 0;
            }

            FillTrainingList();
        }
    }

    private void FillTrainingList()
    {
        try
        {
            objTraining = new TrainingRequest();

            // GetAdminSql sets up SqlDataSource1 for the filter and the current employee, passed
            // as a string. The select itself runs when ListView1 binds below.
            objTraining.GetAdminSql(SqlDataSource1, Convert.ToString(hdnReqestFilter.Value ?? ""), Convert.ToString(General.GetCurrentEmp()), false, true);

            objempinfo = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));
            // Binding runs the select, which raises SqlDataSource1_Selected to store the row
            // count. It then calls ListView1_ItemDataBound for each row and ListView1_DataBound at
            // the end.
            ListView1.DataBind();
        }
        catch (Exception ex)
        { }
    }
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        Label lblTrainingType = null;
        Label lblTopicName = null;
        Literal litAppRemark = null;

        Label lblDesigName = null;
        Label lblDept = null;
        HtmlControl imgPhoto = null;
        // DataItemIndex counts across all pages, so the items at positions 0, 2, 4 of the whole
        // result get the alternate style, whatever page they are on.
        if (e.Item.DataItemIndex % 2 == 0)
        {
            HtmlControl divBox = (HtmlControl)e.Item.FindControl("divBox");
            if (divBox != null)
            {
                divBox.Attributes.Add("class", "boxContent TrainingLstAlternateRow");
            }
        }

        lblTopicName = (Label)e.Item.FindControl("lblTopicName");
        lblTrainingType = (Label)e.Item.FindControl("lblTrainingType");

        if (lblTopicName != null && lblTrainingType != null)
        {
            // Only topic names longer than one character get a badge. For example, "Leadership"
            // gives "L".
            if (lblTopicName.Text.Length > 1)
            {
                lblTrainingType.Text = (lblTopicName.Text.Substring(0, 1)).ToUpper();
            }
        }
        CheckBox chkItem = (CheckBox)e.Item.FindControl("chkItem");
        if (chkItem != null)
        {
            // Check boxes are hidden for every filter except "Recent Applications", so only that
            // list can be saved.
            if (Convert.ToString(hdnReqestFilter.Value ?? "") != "Recent Applications")
            {
                chkItem.Visible = false;
            }
        }
        HiddenField hdnIsLocked = (HiddenField)e.Item.FindControl("hdnIsLocked");
        HtmlGenericControl divBox1=(HtmlGenericControl)e.Item.FindControl("divBox");
        // A locked request gets a disabled check box. A disabled box posts no value, so it is
        // never seen as checked in btnSave_Click.
        if(Convert.ToString(hdnIsLocked.Value??"")=="1")
        {
            chkItem.Enabled = false;
            divBox1.Style["background-color"] = "#d3d3d3b0 !important";
        }


        HiddenField hndEmpId;
        hndEmpId = (HiddenField)e.Item.FindControl("hdnEmpid");
        imgPhoto = (HtmlControl)e.Item.FindControl("imgEmpPhoto");


        if (hndEmpId != null)
        {
            if (objempinfo != null)
            {
                imgPhoto = (HtmlControl)e.Item.FindControl("imgEmpPhoto");
                lblDesigName = (Label)e.Item.FindControl("lblDesigName");
                lblDept = (Label)e.Item.FindControl("lbldept");

                if (imgPhoto != null && lblDesigName != null && lblDept != null)
                {
                    // Val reads the leading number of the id, and an empty value gives 0. The same
                    // objempinfo is refilled for each row, so its fields always describe the row
                    // being bound.
                    objempinfo.CallFill_EmpInfo(Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hndEmpId.Value ?? "")));
                    // The stored photo is used only when its name is non-empty and the file
                    // exists; otherwise the default EmpPhoto.jpg is shown.
                    if (objempinfo.Photo.Trim() != "" && General.CheckFileExists(General.GetUserDataPath(Training_EmpPhoto, objempinfo.Photo)))
                    {
                        imgPhoto.Attributes.Add("src", General.GetImagePath(Training_EmpPhoto, objempinfo.Photo, "~/"));
                    }
                    else
                    {
                        imgPhoto.Attributes.Add("src", General.GetImagePath(Training_EmpPhoto, "EmpPhoto.jpg", "~/"));
                    }

                    lblDesigName.Text = objempinfo.DesigName;
                    lblDept.Text = objempinfo.Dept;
                }

            }
        }


        litAppRemark = (Literal)e.Item.FindControl("lblApprFeedback");
        if (litAppRemark != null)
        {
            if (litAppRemark.Text.Trim() != "")
            {
                litAppRemark.Text = litAppRemark.Text;
            }
        }

    }

    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        if (ListView1.Items.Count == 0)
        {
            lblMsg.Text = "Details not found.";
        }
        else
        {
            // hdnTotalRecordCount was written by SqlDataSource1_Selected during this same binding.
            // With five or fewer rows the pager is hidden.
            if (Microsoft.VisualBasic.Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
            {
                HtmlControl liPref = null;
                liPref = (HtmlControl)ListView1.FindControl("divPager");
                if (liPref != null)
                {
                    liPref.Visible = false;
                }
            }
        }

    }
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // Rebinding re-runs GetAdminSql and recreates objempinfo, so rows on the new page also get
        // photo and department details.
        FillTrainingList();
    }

    /// <summary>
    /// Resets every field so values loaded for one checked request cannot carry into the next. The
    /// request date and time become the current moment.
    /// </summary>
    private void EmptyFill(ref TrainingRequest objClear)
    {
        objClear.Emp_code = 0;
        objClear.ReqDt = DateTime.Now.Date;
        objClear.ReqTime = DateTime.Now.TimeOfDay;
        objClear.TopicId = 0;
        objClear.TR_ID = null;
        objClear.Ref_Emp_code = 0;
        objClear.Remark = null;
        objClear.AppStatus = "";
        objClear.IsEditable = "";
        objClear.AppRemark = null;
        objClear.PMSPeriodId = null;
        objClear.PMSEmp_code = null;
        objClear.ReqNo = 0;
    }
    protected void btnSave_Click(object sender, EventArgs e)
    {

        try
        {
            CheckBox chkSelection;
            HiddenField hdnReqNo;
            int i = 0;
            int Count = 0;
            bool IsCheckItem = false;
            bool IsUpdated = false;

            Count = ListView1.Items.Count;
            objTraining = new TrainingRequest();

            // Only the items of the page currently shown are walked; checked rows on other pages
            // are not part of this save.
            for (i = 0; i < Count; i++)
            {

                chkSelection = (CheckBox)ListView1.Items[i].FindControl("chkItem");

                if (chkSelection != null)
                {
                    if (chkSelection.Checked == true)
                    {
                        IsCheckItem = true;

                        EmptyFill(ref objTraining);
                        hdnReqNo = (HiddenField)ListView1.Items[i].FindControl("hdnReqNo");
                        if (hdnReqNo != null)
                        {
                            // A request number that Val reads as 0 is skipped. The row still
                            // counts as checked but does not change IsUpdated.
                            if (Microsoft.VisualBasic.Conversion.Val(hdnReqNo.Value ?? "") != 0)
                            {

                                objTraining.ReqNo = Convert.ToInt32(hdnReqNo.Value);
                                // Loads the stored request by ReqNo. The lines after it overwrite
                                // only the approval fields on top of the loaded data.
                                objTraining.FillTrainingRequest();
                                objTraining.IsEditable = "Y";
                                objTraining.AppStatus = drpAppStatus.SelectedValue;
                                objTraining.AppRemark = txtRemark.Text.Trim();
                                objTraining.FinalApproverEmpCode = General.GetCurrentEmp();
                                objTraining.ActualApproverCode = General.GetCurrentEmp();

                                    if (objTraining.SaveTrainingRequest(true, false,false))
                                    {
                                        IsUpdated = true;
                                    }
                                    else
                                    {
                                        IsUpdated = false;
                                        // Stops at the first failed save. Requests saved earlier
                                        // in the loop are not undone here, and the message below
                                        // reports "Record not saved".
                                        break;
                                    }

                            }
                        }
                    }
                }

            }

            if (IsCheckItem == false)
            {
                lblMsg.Text = "* Please select a record";
            }
            else
            {
                if (IsUpdated == true)
                {
                    // Passing false skips the thread abort of Response.Redirect; the page
                    // lifecycle finishes before the redirect is sent.
                    Response.Redirect("~/HodReqHome.aspx?cl=" + General.EncodeData("training"), false);
                }
                else if (IsUpdated == false)
                {
                    lblMsg.Text = "Record not saved";
                }
            }
        }


        catch (Exception ex)
        {
            lblMsg.Text = "Record not saved";
        }

    }
    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // For a select, AffectedRows is the number of rows returned. ListView1_DataBound uses it
        // to decide whether the pager shows.
        hdnTotalRecordCount.Value = Convert.ToString(e.AffectedRows);
    }
}

/*
 * Lets an employee raise HR queries and an HR admin reply to or close them, switching Multiview1
 * between the list (view 0) and the entry and reply form (view 1). The encoded cl parameter, kept
 * in hdnCallFrm as "emp" or "admin", decides which controls show and which list FillGrid binds
 * through SqlDataSource1. ListView1_ItemCommand loads a chosen query into the reply form, and
 * btnSave_Click validates, uploads any attachment and saves through EmpQuery. btnAdd_Click and the
 * reply command set Session NewQuery and HRQueryId and the hidden selected id, which btnSave_Click
 * then reads; attachment state travels in hdnUploadedFile and hdnDo_Upload.
 */
using System;
using System.Data;
using System.IO;
using System.Web;
using System.Web.Security;
using System.Web.UI; 
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using SpineCommon;
using Microsoft.VisualBasic;
using AjaxControlToolkit;
using System.Text;
using SpineTraining;
using SpineWorkFlow;
using HRUserSetup;
using SpineEvents;

public partial class QryDesk_AddQuery : System.Web.UI.Page
{
    HelpDeskQuery objQuery = null;
    /// <summary>
    /// Replaced with a new instance by each method that fills a category or sub-category list, so
    /// no state is carried between those calls.
    /// </summary>
    QueryHRCategory objQueryHRCategory = null;
    WorkFlowRules objWorkFlow = null;
    StringBuilder sb = null;
    PayslipUserSetUp objsetup = null;
    /// <summary>
    /// Recreated from Session["Provider"] at the start of each handler that uses it; page fields
    /// live for one request only, so nothing set on it survives a postback.
    /// </summary>
    EmpQuery objEmpQuery = null;
  
    /// <summary>
    /// Set to true in FillGrid only when hdnRole holds ",3,"; once true it stays true for the rest
    /// of the request.
    /// </summary>
    bool isHRrole = false;

    /// <summary>
    /// Folder under the user data path where query attachments are stored; SetDocLink also puts it
    /// in front of the file name to build the download path.
    /// </summary>
    string QueryToHR_DocPath = "/QueryHR";
    string EmpPhotoes_ImgPath = "/EmpPhotoes";

    /// <summary>
    /// Runs on every request. The upload check sits before the IsPostBack test, so a file flagged
    /// by hdnDo_Upload is stored on any postback, before the click handler of that postback runs.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        
        // Clears the three message labels so a message from the previous postback is not shown
        // again; handlers that run later in this request set them afresh.
        lblErr1.Text = string.Empty;
        lblErrMsg.Text = string.Empty;
        lblMsg.Text = string.Empty;
        // When the client flags a pending upload and storing it fails, the stored name is cleared
        // so ShowDocLink and btnSave_Click see no attachment; the reason is already in lblErrMsg.
        if (hdnDo_Upload.Value == "1" && !Upload_Document()) { hdnUploadedFile.Value = ""; }
        SelmeZo.SelmeZo mgr = default(SelmeZo.SelmeZo);
            try
            {
                // Everything from here to the end of the try runs on the first request only,
                // including filling the dropdowns; on postbacks the controls keep their values
                // from view state.
                if (!IsPostBack)
                {
                    mgr = new SelmeZo.SelmeZo();
                    // Checks the session's ModuleKey through SelmeZo before any setup; if this
                    // throws, the catch at the end swallows it and the rest of the first-load
                    // setup is skipped.
                    mgr.ValidateEssKey(Convert.ToString(Session["ModuleKey"]));

                  
                    // Default filter window: the thirty days ending today, as yyyy-MM-dd strings.
                    txtfltrToDate.Text = Convert.ToString(System.DateTime.Today.Date.ToString("yyyy-MM-dd"));
                    txtfltrFromDate.Text = Convert.ToString(System.DateTime.Today.Date.AddDays(-30).ToString("yyyy-MM-dd"));
                   
                    General.GetCurrentEmp();
                    // Wraps the user type in commas so FillGrid can test for role 3 with
                    // Contains(",3,"): "3" becomes ",3," and matches, "13" becomes ",13," and does
                    // not. If UserType is missing from the session, ToString throws and the catch
                    // ends the setup.
                    hdnRole.Value = "," + Session["UserType"].ToString() + ",";
                    hdnEmpTCode.Value = Convert.ToString(Session["EmpTCode"]);
                    lblEmployeeName.Text = Convert.ToString(Session["EmpTCode"]);
                  
                    // The caller mode comes from the encoded cl query value; it is decoded once
                    // and kept in hdnCallFrm for all later postbacks.
                    if (Request["cl"] != null)
                    {
                        hdnCallFrm.Value = General.DecodeData((Request["cl"] ?? ""));
                    }
                    // Only "emp" and "admin" are handled; any other value leaves the panels as the
                    // markup sets them, and FillGrid then configures no select.
                    if (hdnCallFrm.Value == "emp")
                    {
                        // Employee mode hides bulk closing and the approval menu; an employee only
                        // raises and follows their own queries.
                        btnCloseAllQuery.Visible = lblCloseAllRemark.Visible = txtCloseQueryRemark.Visible = false;
                        pnlApprMenu.Visible = false;
                        lblHeader.Text = "Raise Query to HR";

                    }
                    else if (hdnCallFrm.Value == "admin")
                    {
                        // Admin mode shows bulk closing and hides the Add button, so an admin only
                        // works on existing queries.
                        btnCloseAllQuery.Visible = true;
                        pnlApprMenu.Visible = true;
                        btnAdd.Visible = false;
                        lblHeader.Text = "Reply to query";
                    }
                    // Hooks the client keyPress function to the close remark box, passing its
                    // rendered ClientID so the script can find it.
                    txtCloseRemark.Attributes.Add("onkeyup", "keyPress('" + txtCloseRemark.ClientID + "')");
                
                // The values "0", "1" and "All" are passed unchanged to FillHRQueries or
                // FillAdminQueryList; "No" is first, so open queries are listed on the first load.
                drpIsClosed.Items.Clear();
                drpIsClosed.Items.Add(new ListItem("No", "0"));
                drpIsClosed.Items.Add(new ListItem("Yes", "1"));
                drpIsClosed.Items.Add(new ListItem("All", "All"));

                // Values match the "1" test in btnSave_Click, which closes the query only for an
                // admin who picks Yes.
                drpClose.Items.Clear();
                drpClose.Items.Add(new ListItem("No", "0"));
                drpClose.Items.Add(new ListItem("Yes", "1"));
               
              
                
                
                // Runs before FillQueryCategory has bound the filter dropdowns, so both filter
                // values are empty here and no category filter is added.
                FillGrid();
                Multiview1.ActiveViewIndex = 0;

                // The back link carries the encoded section name "QryDesk" to the request home
                // page.
                btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("QryDesk");

             

                // Starts in new-query state; btnSave_Click reads these two session values and the
                // hidden selected id to tell a new query from a reply.
                Session["NewQuery"] = "true";
                Session["HRQueryId"] = "0";
                hdnSelectedHRQueryId.Value = "";

                // Loads the provider's settings; only DisplayReqPrefix is used here, copied to a
                // hidden field with null turned into an empty string.
                objsetup = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
               
                objsetup.GetVisitorHRSett();
                objsetup.GetWebNotesSett();
                hdnDisplayReqPrefix.Value = Convert.ToString(objsetup.DisplayReqPrefix ?? "");


                // Priority codes 1 to 5; the same codes are mapped to letters and colours in the
                // list rows, the reply header and the accordion headers. "3" (Normal) is the
                // default.
                ddlQuePriority.Items.Clear();
                ddlQuePriority.Items.Add(new ListItem("Very Low", "1"));
                ddlQuePriority.Items.Add(new ListItem("Low", "2"));
                ddlQuePriority.Items.Add(new ListItem("Normal", "3"));
                ddlQuePriority.Items.Add(new ListItem("High", "4"));
                ddlQuePriority.Items.Add(new ListItem("Very High", "5"));
                ddlQuePriority.SelectedValue = "3";

                // If dpQueHRCategory has no items yet, emptyfill skips selecting a category and
                // the sub-category refresh inside it does nothing, which is why the sub-category
                // list is filled again once the categories are bound below.
                emptyfill();
                hdnEmpCode.Value = General.GetCurrentEmp().ToString();
                // Binds both category dropdowns; the employee code is passed in but the category
                // list is read with zero arguments.
                FillQueryCategory(General.GetCurrentEmp());

              
                hdnEmpTCode.Value = Convert.ToString(Session["EmpTCode"]);
               
                // After DataBind the first category is selected, so this fills the sub-category
                // list for that category.
                ddlQueHRCategory_SelectedIndexChanged(null,null);

                // Shows the size limit from Session["FileUploadSize"]; the actual check is done by
                // ValidateUploadDocument.
                ltrFileSize.Text = "<div style='color: #AA5500;'>File size should not be more than  " + Convert.ToString(Session["FileUploadSize"]) + " MB </div>";
              
                }
              
            }
            catch (Exception ex)
            {
                // Errors are swallowed; the page renders with whatever setup was completed before
                // the exception.
                string strMessage = ex.Message;
            }
    }

    private void Page_PreInit(object sender, EventArgs e)
    {
        // A page theme can only be assigned in PreInit or earlier; assigning it later in the life
        // cycle throws.
        this.Page.Theme = General.MobileTheme;
    }

    #region Methods

    /// <summary>
    /// Binds the same DataSet to the entry dropdown and the filter dropdown. The filter list gets a
    /// blank first item meaning no filter; the entry list gets none, so a category is always
    /// selected there.
    /// </summary>
    private void FillQueryCategory(int pEmpCode)
    {
        

        objQueryHRCategory = new QueryHRCategory();
        DataSet ds = objQueryHRCategory.QueryHRCategoryList(0, 0);
        // A null DataSet or an empty first table leaves both lists as they were.
        if ((ds != null))
        {
            if ((ds.Tables[0].Rows.Count > 0))
            {
                dpQueHRCategory.DataTextField = "QueHRCategoryName";
                dpQueHRCategory.DataValueField = "QueHRCategoryId";
                dpQueHRCategory.DataSource = ds;
                dpQueHRCategory.DataBind();


                dpfltrQueHRCategory.Items.Clear();
                dpfltrQueHRCategory.DataTextField = "QueHRCategoryName";
                dpfltrQueHRCategory.DataValueField = "QueHRCategoryId";
                dpfltrQueHRCategory.DataSource = ds;
                dpfltrQueHRCategory.DataBind();
                // With the blank item now first and therefore selected, the handler called next
                // finds an empty value and leaves the sub-category filter untouched until the user
                // picks a category.
                dpfltrQueHRCategory.Items.Insert(0, new ListItem("", ""));

                dpfltrQueHRCategory_SelectedIndexChanged(null, null);
              
              

            }
        }


    }

  
    /// <summary>
    /// Bound to dpQueHRCategory. Clears and reloads the entry sub-categories for the selected
    /// category through SqlDataSource2; the list has no blank item, so its first sub-category
    /// becomes the selection.
    /// </summary>
    protected void ddlQueHRCategory_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            if ((dpQueHRCategory.SelectedValue != ""))
            {
                dpQueHRSubCategory.Items.Clear();
              
                objQueryHRCategory = new QueryHRCategory();
                // The category value is converted to int before being appended to the extra filter
                // clause, so a non-numeric value throws, the catch swallows it, and the
                // sub-category list stays cleared.
                objQueryHRCategory.GetQueryHRSubCategoryList(ref SqlDataSource2, " AND QueryHRSubCategory.QueryHRCategoryId=" + Convert.ToInt32(dpQueHRCategory.SelectedValue));
                dpQueHRSubCategory.DataSource = SqlDataSource2;
                dpQueHRSubCategory.DataTextField = "QueryHRSubCategoryName";
                dpQueHRSubCategory.DataValueField = "QueryHRSubCategoryId";
                dpQueHRSubCategory.DataBind();

            }
        }
        catch (Exception ex)
        {
            string strMessage = ex.Message;
        }


    }

    /// <summary>
    /// Resets the entry form to a blank new query: first category with its sub-categories, empty
    /// subject and text, no attachment, Close = No and priority Normal. Session values and
    /// hdnSelectedHRQueryId are left for the caller to set.
    /// </summary>
    private void emptyfill()
    {
        if (dpQueHRCategory.Items.Count > 0)
        { 
            dpQueHRCategory.SelectedIndex = 0;
        }
        ddlQueHRCategory_SelectedIndexChanged(null, null);

        
       


        txtrQuery.Text = string.Empty;
        txtSubject.Text = "";
        hdnUploadedFile.Value = "";
        // With the name cleared, ShowDocLink hides the link and delete icon and enables the file
        // input again.
        ShowDocLink();

        if (drpClose.Items.Count > 0)
        {
            drpClose.SelectedIndex = 0;
        }
        txtCloseRemark.Text = "";

        if (ddlQuePriority.Items.Count > 0)
        {
            ddlQuePriority.SelectedValue = "3";
        }
      
       

    }

    /// <summary>
    /// Returns true when no file was posted or the file was stored, and false after putting the
    /// reason in lblErrMsg. bReturn is only set false right before each early return, so an
    /// exception inside the try returns true.
    /// </summary>
    private bool Upload_Document()
    {
        bool bReturn = true;
        try
        {
            if (FileUpload1.FileName != "")
            {
                hdnEmpTCode.Value = Convert.ToString(Session["EmpTCode"]);
                // Stored name is "QueryHR_" + employee code + "_" + client file name, for example
                // code E12 and file a.pdf give "QueryHR_E12_a.pdf"; SetDocLink later strips that
                // prefix for display.
                hdnUploadedFile.Value = ("QueryHR_" + hdnEmpTCode.Value + "_" + FileUpload1.FileName).Trim();

                FileInfo fi = new FileInfo(FileUpload1.FileName);
                // An existing file with the same stored name is refused rather than overwritten;
                // since the name holds the employee code, only the same employee's earlier upload
                // of that file name collides.
                if (General.CheckFileExists(General.GetUserDataPath(QueryToHR_DocPath, hdnUploadedFile.Value)))
                {
                    lblErrMsg.Text = Message.GetFileExistsError(FileUpload1.FileName);
                    bReturn = false;
                    return bReturn;
                }

                string sMsg = string.Empty;
                // Checks size, the DocExtensions3 extension list and a name length of 100 before
                // anything is written to disk.
                if (!General.ValidateUploadDocument(FileUpload1, hdnUploadedFile.Value, new DocOption { DocSize = DocOption.Size.Size2, DocExtensions = General.DocExtensions3, DocLength = 100 }, ref sMsg))
                {
                    lblErrMsg.Text = (sMsg);
                    bReturn = false;
                    return bReturn;
                }
                if (!General.SaveFile_CreateDir(FileUpload1, General.GetUserDataPath(QueryToHR_DocPath, hdnUploadedFile.Value), ref sMsg))
                {
                    lblErrMsg.Text = (sMsg);
                    bReturn = false;
                    return bReturn;
                }
                // Resetting the flag stops the upload check in Page_Load from storing the file
                // again on the next postback; the input stays disabled until imgDelFile_Click
                // removes the file.
                hdnDo_Upload.Value = "0";
                FileUpload1.Enabled = false;
                ShowDocLink();

            }

            return bReturn;
        }
        catch (Exception ex)
        {
            return bReturn;
        }

    }

    #endregion

    #region Events
   
   
    /// <summary>
    /// Validation runs in order and the first failure sets lblErrMsg and returns without saving:
    /// category, sub-category, non-blank text, at most 2000 characters (untrimmed), and a close
    /// remark when an admin closes.
    /// </summary>
    protected void btnSave_Click(object sender, EventArgs e)
    {

        try
        {

            if ((dpQueHRCategory.SelectedValue == ""))
            {
                lblErrMsg.Text = ("* Category can not be blank.");
                return;
            }

            if ((dpQueHRSubCategory.SelectedValue == ""))
            {
                lblErrMsg.Text = ("* Sub Category can not be blank.");
                return;
            }

            if ((txtrQuery.Text.Trim() == ""))
            {
                lblErrMsg.Text = ("* Query can not be blank.");
                return;
            }

            if ((txtrQuery.Text.Length > 2000))
            {
                lblErrMsg.Text = ("* Query length is too long can not save.");
                return;
            }

            if ((hdnCallFrm.Value == "admin" && drpClose.SelectedValue == "1") && (txtCloseRemark.Text.Trim() == ""))
            {
                lblErrMsg.Text = ("* Close remark can not be blank.");
                return;
            }

          

            // For a reply the parent is reloaded from the store, so a query closed since the page
            // was rendered is refused here.
            if ((hdnSelectedHRQueryId.Value != ""))
            {
                objEmpQuery = new EmpQuery(Convert.ToString(Session["Provider"]));
                objEmpQuery.CallFillHRQueryMast(Convert.ToInt32(hdnSelectedHRQueryId.Value));
                 if(objEmpQuery.IsClosed == 1){
                    lblErrMsg.Text = ("* Can not save this query is already closed.");
                    return;
                }

            }

            // Upload happens only after the form has passed validation, so a rejected form stores
            // no file; on failure the message is already in lblErrMsg.
            if(!Upload_Document())
            {
                return;

            }

                objEmpQuery = new EmpQuery(Convert.ToString(Session["Provider"]));

                objEmpQuery.Emp_Code = General.GetCurrentEmp();
                // btnAdd_Click and the reply command both set HRQueryId to "0", so the record id
                // handed to SaveQuery from this page is 0.
                objEmpQuery.HRQueryId = Convert.ToInt32(Conversion.Val(Session["HRQueryId"]));
                objEmpQuery.QueHRCategoryId = Convert.ToInt32(dpQueHRCategory.SelectedValue);
                // Only a new query is checked for approvers; a null table or one with zero rows
                // blocks the save. Replies skip this check.
                if (Convert.ToBoolean(Session["NewQuery"]))
                {
                    DataTable dtHrAdmin= null;
                    dtHrAdmin = SpineCommon.GlobalFunctions.getDataTable(objEmpQuery.GetQueryApproverList(objEmpQuery.QueHRCategoryId, objEmpQuery.Emp_Code));
                    if ((dtHrAdmin == null))
                    {
                        lblErrMsg.Text = "* Approvers are not defined for selected category, Contact your administrator.";
                        return;
                    }
                    if ((dtHrAdmin.Rows.Count == 0))
                    {
                        lblErrMsg.Text = "* Approvers are not defined for selected category, Contact your administrator.";
                        return;
                    }

                }

                // A new query uses its own id (0 here) as HeadQueryId; a reply uses the selected
                // parent's id from hdnSelectedHRQueryId.
                if (Session["NewQuery"] == "true")
                {
                    objEmpQuery.HeadQueryId = Convert.ToInt32(objEmpQuery.HRQueryId);
                }
                else
                {
                    objEmpQuery.HeadQueryId = Convert.ToInt32(hdnSelectedHRQueryId.Value);
                }

                objEmpQuery.QueryDate = System.DateTime.Now;
                objEmpQuery.QueryText = txtrQuery.Text;
                objEmpQuery.IsEditMode = 1;

                // Only an employee's subject is cut, to its first 92 characters (a 100-character
                // subject keeps 92); the cut happens before Trim, so the saved subject can be
                // shorter. The text box is updated too, so the cut value is what the user sees.
                if (txtSubject.Text.Length >92 && hdnCallFrm.Value == "emp")
                {
                    txtSubject.Text = txtSubject.Text.Substring(0, 92);
                }
                objEmpQuery.QuerySub = txtSubject.Text.Trim();
                objEmpQuery.QuePriority = Convert.ToByte(ddlQuePriority.SelectedValue);

               

                // A blank stored name is saved as null rather than an empty string.
                if (hdnUploadedFile.Value.Trim() == "")
                {
                    objEmpQuery.QueAttachFile = null;
                }
                else
                {
                    objEmpQuery.QueAttachFile = hdnUploadedFile.Value;
                }

               
                // A query is closed only when an admin picks Close = Yes; in every other case the
                // remark and close date are null. An employee post therefore saves IsClosed 0 with
                // both fields null.
                objEmpQuery.IsClosed = (hdnCallFrm.Value == "admin" && drpClose.SelectedValue == "1") ? 1 : 0;
                objEmpQuery.CloseRemark = objEmpQuery.IsClosed == 1 ? txtCloseRemark.Text.Trim() : null;
                objEmpQuery.CloseDt = objEmpQuery.IsClosed == 1 ? System.DateTime.Now : (DateTime?)null;


                objEmpQuery.QueryHRSubCategoryId = Convert.ToInt32(dpQueHRSubCategory.SelectedValue);
                // On success the list is refreshed and view 0 shown. On failure the exception is
                // put in GlobalFunctions.gException and the user is sent to ErrorPage; the
                // redirect ends the response by raising ThreadAbortException, which the catch
                // below sees but cannot stop.
                if (objEmpQuery.SaveQuery(objEmpQuery.HRQueryId, Convert.ToBoolean(Session["NewQuery"])))
                {
                    

                       

                        FillGrid();
                        Multiview1.ActiveViewIndex = 0;
                }
                else
                {
                    SpineCommon.GlobalFunctions.gException = objEmpQuery.ex;
                        Response.Redirect("ErrorPage.aspx", true);
                }

            }
        catch (Exception ex)
        {
            string strMessage = ex.Message;
        }
    }
    /// <summary>
    /// Rebinding goes through FillGrid so the select and filter match the current dropdown values.
    /// </summary>
    protected void drpIsClosed_SelectedIndexChanged(object sender, EventArgs e)
    {
        FillGrid();
    }
    protected void ListView1_PagePropertiesChanged(object sender, System.EventArgs e)
    {
        FillGrid();
    }
    protected void SqlDataSource1_Selected1(object sender, SqlDataSourceStatusEventArgs e)
    {
        // Stores the row count the select reports; ListView1_DataBound reads it to decide whether
        // the pager is needed. The hidden field keeps the last value across postbacks.
        hdnTotalRecordCount.Value = Convert.ToString((e.AffectedRows));
    }
    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e)
    {

    }
    /// <summary>
    /// Formats each list row from hidden fields bound in the item template. hdnIsClosed, chkClose,
    /// lblPostedDt, lnkDelete, lblSub, divMQuery and several others are used without null checks,
    /// so every data item template must contain them or binding throws.
    /// </summary>
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {

        HtmlControl divQuery = (HtmlControl)e.Item.FindControl("divQuery");
        HtmlControl divMQuery = (HtmlControl)e.Item.FindControl("divMQuery");
       
        HtmlControl tdPriority = (HtmlControl)e.Item.FindControl("tdPriority");
        HtmlControl imgAttachment = (HtmlControl)e.Item.FindControl("imgAttachment");
        HiddenField hdnHRQueryId = (HiddenField)e.Item.FindControl("hdnHRQueryId");
        HiddenField hdnQueryDate = (HiddenField)e.Item.FindControl("hdnQueryDate");
        HiddenField hdnemp_t_code = (HiddenField)e.Item.FindControl("hdnemp_t_code");
        HiddenField hdnemp_name = (HiddenField)e.Item.FindControl("hdnemp_name");

        HiddenField hdnQueryText = (HiddenField)e.Item.FindControl("hdnQueryText");
        HiddenField hdnIsEditMode = (HiddenField)e.Item.FindControl("hdnIsEditMode");
        HiddenField hdnQuePriority = (HiddenField)e.Item.FindControl("hdnQuePriority");
        HiddenField hdnQueAttachFile = (HiddenField)e.Item.FindControl("hdnQueAttachFile");
        HiddenField hdnNoOfUnReadReplies = (HiddenField)e.Item.FindControl("hdnNoOfUnReadReplies");
        HiddenField hdnPendingDt = (HiddenField)e.Item.FindControl("hdnPendingDt");
        HiddenField hdnphoto = (HiddenField)e.Item.FindControl("hdnphoto");
        HiddenField hdnNoOfReplies = (HiddenField)e.Item.FindControl("hdnNoOfReplies");
        HiddenField hdnIsClosed = (HiddenField)e.Item.FindControl("hdnIsClosed");
        HiddenField hdnCloseRemark = (HiddenField)e.Item.FindControl("hdnCloseRemark");
        HiddenField hdnTotalQueryCount = (HiddenField)e.Item.FindControl("hdnTotalQueryCount");

        CheckBox chkClose = (CheckBox)e.Item.FindControl("chkClose");
        Label lblSub = (Label)e.Item.FindControl("lblSub");
        Label lblPostedDt = (Label)e.Item.FindControl("lblPostedDt");
        Label lblQuery = (Label)e.Item.FindControl("lblQuery");
        Label ltrPriority = (Label)e.Item.FindControl("ltrPriority");
        Literal ltrPostedBy = (Literal)e.Item.FindControl("ltrPostedBy");
        Literal ltrPendingTime = (Literal)e.Item.FindControl("ltrPendingTime");
        
        Button lnkDelete = (Button)e.Item.FindControl("lnkDelete");

        bool IsNew = false;

  

        // Strips tags with a lazy match so the preview counts text only: "<b>Hi</b> there" becomes
        // "Hi there". This runs before the 100-character cut below.
        if (hdnQueryText != null)
            hdnQueryText.Value = System.Text.RegularExpressions.Regex.Replace(hdnQueryText.Value, "<.*?>", string.Empty);

        // Closed rows cannot be ticked for bulk closing.
        if (hdnIsClosed.Value == "1")
        {
            chkClose.Enabled = false;
        }


        //Priority
        if (hdnQuePriority != null && ltrPriority != null && tdPriority != null)
        {
            // Builds the priority badge: codes 1 to 5 give VL, L, N, H or VH with a background
            // colour; any other code leaves an empty badge with no colour.
            ltrPriority.Text = "<span style='font-size:2em; color:#FFFFFF'>";
            if (hdnQuePriority.Value == "1")
            {
                ltrPriority.Text += "VL";
                tdPriority.Style.Add("background-color", "#99CC00");
            }
            else if (hdnQuePriority.Value == "2")
            {
                ltrPriority.Text += "L";
                tdPriority.Style.Add("background-color", "#336600");
            }
            else if (hdnQuePriority.Value == "3")
            {
                ltrPriority.Text += "N";
                tdPriority.Style.Add("background-color", "#006699");
            }
            else if (hdnQuePriority.Value == "4")
            {
                ltrPriority.Text += "H";
                tdPriority.Style.Add("background-color", "#CC3300");
            }
            else if (hdnQuePriority.Value == "5")
            {
                ltrPriority.Text += "VH";
                tdPriority.Style.Add("background-color", "#FF6600");
            }

            // Adds the reply count under the badge with singular or plural: "0" and "1" give "
            // rply", "3" gives " rplys".
            ltrPriority.Text = ltrPriority.Text + "</span>" + "<br/>" + "<span style='font-size:1em;color:#FFFFFF'>" + hdnNoOfReplies.Value + "</span>" + "<span style='font-size:.9em;color:#FFFFFF;white-space:nowrap'>" +
                                 (Conversion.Val(hdnNoOfReplies.Value) > 1 ? " rplys" : " rply") + "</span>";

        }

        //Date

        lblPostedDt.Text = "<span style='color:#959595; font-size:12px'>Posted <span style='color:#F45C1C'>" +
                                    SpineCommon.GlobalFunctions.FormatDate(hdnQueryDate.Value, (int)SpineCommon.DateType.Date3) + " " +
                                       SpineCommon.GlobalFunctions.FormatDate(hdnQueryDate.Value, (int)SpineCommon.DateType.Date3) + "</span>" +
                                     (hdnIsClosed.Value != "1" ? "" : " | Closed On <span style='color:#F45C1C'>" + SpineCommon.GlobalFunctions.FormatDate(hdnPendingDt.Value, (int)SpineCommon.DateType.Date3) + "</span> <span style='color:#FFFFFF; padding: 2px; background-color:#7EA800'>" +
                                    CalculateTotalTime(hdnQueryDate.Value, hdnPendingDt.Value, Convert.ToInt32 (Conversion.Val(hdnNoOfReplies.Value ?? ""))) + "</span>") + "</span>";

      
        //Question

        if (lblQuery != null && hdnQueryText != null && hdnIsClosed != null)
        {

            // Closed rows preview the close remark and open rows the query text, each cut to 100
            // characters plus "....." (130 characters become 105). The cut value is also written
            // back into the hidden field.
            lblQuery.Text = "<span style='color:#7E7E7E; font-size:12px'>";
            if (hdnIsClosed.Value == "1")
            {
                lblQuery.Text += (hdnCloseRemark.Value.Length > 100) ? hdnCloseRemark.Value = hdnCloseRemark.Value.Substring(0, 100) + "....." : hdnCloseRemark.Value;


            }
            else
            {
                // The query text is decoded and then encoded again, so entities appear
                // once-decoded and any markup left shows as text.
                lblQuery.Text += Server.HtmlEncode(Server.HtmlDecode((hdnQueryText.Value.Length > 100) ? hdnQueryText.Value = hdnQueryText.Value.Substring(0, 100) + "....." : hdnQueryText.Value));


            }
            lblQuery.Text += "</span>";
        }

        // Admins never see Remove. An employee sees it only while the query is editable, has no
        // replies, is the only query in its thread and is open; otherwise it is hidden. The close
        // checkbox is for admins only.
        if (hdnCallFrm.Value == "admin")
        {
            lnkDelete.Visible = false;
        }
        else
        {
            if (hdnIsEditMode.Value == "0" || Conversion.Val(hdnNoOfReplies.Value ?? "") > 0 || Conversion.Val(hdnTotalQueryCount.Value ?? "") > 1 || hdnIsClosed.Value == "1")
            {
                lnkDelete.Visible = false;
            }
            chkClose.Visible = false;
        }


        // Style Of Query
        if (hdnNoOfUnReadReplies != null)
        {
            // A row with zero unread replies gets the muted style; any other value, including a
            // missing field, gets the bold style.
            if (hdnNoOfUnReadReplies.Value == "0")
            {
                IsNew = true;
            }

        }

        if (IsNew)
        {
            lblSub.Font.Size = new FontUnit(12, System.Web.UI.WebControls.UnitType.Point);
            lblSub.ForeColor = System.Drawing.Color.FromName("#7C7C7C");
            lblSub.Text += " ";
            divMQuery.Style.Add("background-color", "#EEEEEE");
        }
        else
        {
            lblSub.Font.Bold = true;
            lblSub.Font.Size = new FontUnit(12, System.Web.UI.WebControls.UnitType.Point);
            lblSub.ForeColor = System.Drawing.Color.FromName("#535353");
            lblSub.Text += " ";
            divMQuery.Style.Add("background-color", "#FBFBFB");

        }

        if (lnkDelete != null)
        {
            lnkDelete.Text = "Remove";
            // Hover styling for the Remove button, set in script since a Button has no hover style
            // property.
            lnkDelete.Attributes.Add("onmouseover", "this.style.cursor='pointer';this.style.color='#FF2F2F';this.style.textDecoration='underline'");
            lnkDelete.Attributes.Add("onmouseout", "this.style.color='#FF2F2F'; this.style.textDecoration='none'");

        }
        // Repeats the Remove visibility rule for every mode: for example a row with NoOfReplies
        // "2" or TotalQueryCount "2" hides Remove even for an employee.
        if (hdnIsEditMode.Value == "0" || Conversion.Val(hdnNoOfReplies.Value ?? "") > 0 || Conversion.Val(hdnTotalQueryCount.Value ?? "") > 1 || hdnIsClosed.Value == "1")
        {
            lnkDelete.Visible = false;
        }

        //Posted By
        if ((lblPostedDt != null && ltrPostedBy != null))
        {
            if (hdnQueryDate != null)
            {
                // Replaces the posted text built earlier in this method, using Date3 then Date10
                // formatting of the query date. For closed rows it adds the close date and the
                // span from posting to closing from CalculateTotalTime.
                lblPostedDt.Text = "<span style='color:#959595; font-size:12px'>Posted <span style='color:#F45C1C'>" +
                                   SpineCommon.GlobalFunctions.FormatDate(hdnQueryDate.Value, (int)SpineCommon.DateType.Date3) + " " +
                                   SpineCommon.GlobalFunctions.FormatDate(hdnQueryDate.Value, (int)SpineCommon.DateType.Date10) + "</span>" +
                                    (hdnIsClosed.Value != "1" ? "" : " | Closed On <span style='color:#F45C1C'>" + SpineCommon.GlobalFunctions.FormatDate(hdnPendingDt.Value, (int)SpineCommon.DateType.Date3) + "</span> <span style='color:#FFFFFF; padding: 2px; background-color:#7EA800'>" +
                                    CalculateTotalTime(hdnQueryDate.Value, hdnPendingDt.Value, Convert.ToInt32(Conversion.Val(hdnNoOfReplies.Value ?? ""))) + "</span>") + "</span>";

            }
            if (hdnemp_name != null)
            {
                // The posted-by text closes two spans, one more than it opens.
                ltrPostedBy.Text = "<span style='color:#1D1D1D; font-size:12px'> Posted by " + hdnemp_name.Value + "</span></span>";
            }
        }
       
        //Attachment
        if ((hdnQueAttachFile != null && imgAttachment != null))
        {

            // The attachment icon is hidden when the row has no file name.
            if ((hdnQueAttachFile.Value.Trim() == ""))
            {
                imgAttachment.Visible = false;
            }
            
        }
    }
    protected void ListView1_DataBound(object sender, EventArgs e)
    {

       

        // No rows shows "Details not found."; with rows, the pager is hidden when the reported
        // total is 5 or fewer (5 hides it, 6 shows it).
        if ((ListView1.Items.Count == 0))
        {
            lblMsg.Text = "Details not found.";
        }
        else
        {
            if ((Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5))
            {
                HtmlControl divPager = null;
                divPager = (HtmlControl)ListView1.FindControl("divPager");
                if ((divPager != null))
                {
                    divPager.Visible = false;
                }
            }

            

        }

    }
    

    /// <summary>
    /// Fills the queries
    /// </summary>
    private void FillGrid()
    {
        try
        {
           
            // Starts with "1=1 " so each condition appends " AND ..." the same way: category 4 and
            // sub-category 9 give "1=1  AND QueHRCategoryId=4 AND QueryHRSubCategoryId=9". The
            // result is a DataView row filter applied after the select.
            string sFilter = "1=1 ";

            objEmpQuery = new EmpQuery(Convert.ToString(Session["Provider"]));

            if (hdnCallFrm.Value == "emp")
            {
               
               // Employee mode lists the current employee's own queries, filtered by the
               // open/closed choice.
               objEmpQuery.FillHRQueries(SqlDataSource1, General.GetCurrentEmp(), drpIsClosed.SelectedValue,"","");
            }
            else if (hdnCallFrm.Value == "admin")
            {
                // Admin mode passes whether the user holds role 3, found in the comma-wrapped role
                // list set on first load.
                if ((hdnRole.Value.Contains(",3,")))
                {
                    isHRrole = true;
                }
                objEmpQuery.FillAdminQueryList(SqlDataSource1, General.GetCurrentEmp(), isHRrole, drpIsClosed.SelectedValue, "", "");
            }

            // Cleared before the new filter is built, so a filter from a previous call never
            // lingers if building fails.
            SqlDataSource1.FilterExpression = ""; 

            if ((dpfltrQueHRCategory.SelectedValue != ""))
            {
                sFilter = sFilter + " AND QueHRCategoryId=" + dpfltrQueHRCategory.SelectedValue;
            }



            if ((dpfltrQueHRSubCategory.SelectedValue != ""))
            {
                sFilter = sFilter + " AND QueryHRSubCategoryId=" + dpfltrQueHRSubCategory.SelectedValue;
            }

            SqlDataSource1.FilterExpression = sFilter;

        }
        catch (Exception ex)
        {
        }

    }


    /// <summary>
    /// Turns the span between posting and closing into text. Same day under an hour: minutes, or "
    /// Closed" at zero minutes with no replies and " Just now" with replies. Same day: whole hours.
    /// Up to 364 days: days. Longer: difference of calendar years. Every result except " Closed"
    /// gets "Within " in front.
    /// </summary>
    private string CalculateTotalTime(string frmdt, string todt, int NoOfReplies)
    {

        string sReturn = "";
        int YDiff = 0;

        DateTime dt1, dt2;
        TimeSpan diffDT;
        try
        {
            if (frmdt != "" && todt != "")
            {

                if (DateTime.TryParse(frmdt, out dt1) && DateTime.TryParse(todt, out dt2))
                {
                    // Example: 90 minutes gives Days 0 and TotalMinutes 90, so the hours branch
                    // returns "1 hr", which becomes "Within 1 hr"; 45 minutes gives "Within 45
                    // mins".
                    diffDT = dt2 - dt1;

                    if ((diffDT.Days == 0))
                    {
                        if ((diffDT.TotalMinutes < 60))
                        {

                            if ((diffDT.Minutes == 0))
                            {
                                if ((NoOfReplies == 0))
                                {
                                    sReturn = " Closed";
                                }
                                else
                                {
                                    sReturn = " Just now";
                                }
                            }
                            else
                            {
                                sReturn = Convert.ToString(diffDT.Minutes) + (diffDT.Minutes == 1 ? " min" : " mins");

                            }

                        }
                        else
                        {
                            sReturn = Convert.ToString((diffDT.Hours)) + (diffDT.Hours == 1 ? " hr" : " hrs");

                        }
                    }
                    else
                    {
                        if ((diffDT.Days < 365))
                        {
                            sReturn = Convert.ToString((diffDT.Days)) + (diffDT.Days == 1 ? " day" : " days");


                        }
                        else
                        {

                            // Counts calendar years, not 365-day blocks: 400 days from a January
                            // to the following February gives "1 year".
                            YDiff = dt2.Year - dt1.Year;
                            sReturn = YDiff + (YDiff == 1 ? " year" : " years");


                        }

                    }
                }


            }

            // Empty or unparsable dates leave sReturn empty, so the result is just "Within ".
            if ((sReturn != " Closed"))
            {
                sReturn = "Within " + sReturn;
            }

            return sReturn;

        }
        catch (Exception ex)
        {
            return sReturn = "";
        }

    }

 


    /// <summary>
    /// Handles the row buttons. Before branching it records the row's query id as the selected
    /// query and copies its attachment name into hdnUploadedFile.
    /// </summary>
    protected void ListView1_ItemCommand(object sender, ListViewCommandEventArgs e)
    {
       

        HiddenField hdnQueAttachFile;
        HiddenField hdnHRQueryId;

        try
        {

            objEmpQuery = new EmpQuery(Convert.ToString(Session["Provider"]));

            hdnQueAttachFile = (HiddenField)e.Item.FindControl("hdnQueAttachFile");
            hdnHRQueryId = (HiddenField)e.Item.FindControl("hdnHRQueryId");
            hdnSelectedHRQueryId.Value = hdnHRQueryId.Value;

           

            hdnUploadedFile.Value = hdnQueAttachFile.Value;



            if (e.CommandName == "deleteRep")
            {
                string sMsg = string.Empty;

                // The record is deleted first; its file is removed only when the stored name
                // passes IsPlainFileName, so GetUserDataPath gets a bare name. If the file delete
                // fails the message is shown and the list is not refreshed.
                if (objEmpQuery.DeleteQuery(Convert.ToInt32(hdnHRQueryId.Value)))
                {
                    if ((hdnQueAttachFile.Value.Trim() != "") && IsPlainFileName(hdnQueAttachFile.Value))
                    {
                        if (!General.CheckFileExists_Delete(General.GetUserDataPath(QueryToHR_DocPath, hdnQueAttachFile.Value), ref sMsg))
                        {
                            lblErrMsg.Text = sMsg;
                            return;
                        }
                    }

                    FillGrid();
                }
                else
                {
                    lblErrMsg.Text = "Record not deleted";
                    return;
                }
            }


            if (e.CommandName == "reply")
            {
                // Puts the form in reply state for btnSave_Click; emptyfill then clears the
                // attachment name copied from the row above.
                Session["NewQuery"] = "false";
                Session["HRQueryId"] = "0";
                trEmployeeName.Visible = true;
                emptyfill();

                objEmpQuery.UpdateFlag(Convert.ToInt32(hdnHRQueryId.Value), 0, General.GetCurrentEmp(), true);
                // Loads the thread's replies into the accordion through SqlDataSource3 and opens
                // its last pane.
                objEmpQuery.FillHRReplys(SqlDataSource3, Convert.ToInt32(hdnHRQueryId.Value));
                Accordion1.DataBind();
                if (Accordion1.Panes.Count > 0)
                {
                    Accordion1.SelectedIndex = (Accordion1.Panes.Count - 1);
                }

              

                // Fills objEmpQuery with the selected query's fields; the category controls are
                // disabled because a reply keeps its parent's category.
                objEmpQuery.CallFillHRQueryMast(Convert.ToInt32(hdnHRQueryId.Value));

                dpQueHRCategory.Enabled = false;
                dpQueHRSubCategory.Enabled = false;
                lblDisHRQueryId.Text = Convert.ToString(objEmpQuery.HeadQueryId );
                if ((objEmpQuery.QueHRCategoryId != 0))
                {
                    // The category must be set and the sub-category list refilled before the
                    // sub-category value is set; setting a value not in the list throws.
                    dpQueHRCategory.SelectedValue = Convert.ToString(objEmpQuery.QueHRCategoryId);
                    ltrDispCategory.Text = "<span style='color:#959595'>Category <span style='color:#F45C1C'>" + dpQueHRCategory.SelectedItem.Text + "</span></span>";
                    ddlQueHRCategory_SelectedIndexChanged(sender, e);
                   
                }
                if ((objEmpQuery.QueryHRSubCategoryId != 0))
                {
                    dpQueHRSubCategory.SelectedValue = Convert.ToString(objEmpQuery.QueryHRSubCategoryId);
                    ltrDispSubCategory.Text = "<span style='color:#959595'>Sub Category <span style='color:#F45C1C'>" + dpQueHRSubCategory.SelectedItem.Text + "</span></span>";

                }
                ltrDispBranch.Text = " | <span style='color:#959595'>Branch <span style='color:#F45C1C'>" + Convert.ToString(objEmpQuery.br_code) + "</span></span>";
                if ((objEmpQuery.QuePriority != 0))
                {
                    ddlQuePriority.SelectedValue = Convert.ToString(objEmpQuery.QuePriority);



                }

               
                lblDispQuerySub.Text = objEmpQuery.QuerySub;
                // Shows the stored rich text through QueryTextHtml, which keeps only
                // attribute-free formatting tags and entities.
                ltrDispQueryDesc.Text = QueryTextHtml(objEmpQuery.QueryText);
                // The reply subject is prefilled from the parent; the 92-character cut in
                // btnSave_Click only applies in employee mode.
                txtSubject.Text = "Re : " + objEmpQuery.QuerySub;

                ltrDispPosted.Text = "<span style='color:#959595'>Posted <span style='color:#F45C1C'>" +
                                SpineCommon.GlobalFunctions.FormatDate(objEmpQuery.QueryDate, (int)SpineCommon.DateType.Date3) + " " +
                                SpineCommon.GlobalFunctions.FormatDate(objEmpQuery.QueryDate, (int)SpineCommon.DateType.Date10) + "</span>" +
                                " | By <span style='color:#F45C1C'>" + objEmpQuery.EmpName + "</span></span>";
               
                // If QueAttachFile is null, Trim throws and the catch ends the reply setup before
                // the view switches.
                if ((objEmpQuery.QueAttachFile.Trim() != ""))
                {
                    imgDispAttachment.Visible = true;

                }
                else
                {
                    
                    imgDispAttachment.Visible = false;
                }
                
                
                // Same priority letters and colours as the list rows, shown for the parent query.
                ltrDispPriority.Text = "<span style='font-size:2em; color:#FFFFFF'>";



                if ((objEmpQuery.QuePriority == 1))
                {
                    ltrDispPriority.Text += "VL";
                   tdDispPriority.Style.Add("background-color", "#99CC00");
                }
                else if ((objEmpQuery.QuePriority == 2))
                {
                    ltrDispPriority.Text += "L";
                    tdDispPriority.Style.Add("background-color", "#336600");
                }
                else if ((objEmpQuery.QuePriority == 3))
                {
                    ltrDispPriority.Text += "N";
                    tdDispPriority.Style.Add("background-color", "#006699");
                }
                else if ((objEmpQuery.QuePriority == 4))
                {
                    ltrDispPriority.Text += "H";
                    tdDispPriority.Style.Add("background-color", "#CC3300");
                }
                else if ((objEmpQuery.QuePriority == 5))
                {
                    ltrDispPriority.Text += "VH";
                    tdDispPriority.Style.Add("background-color", "#FF6600");
                }
                 ltrDispPriority.Text += "</span>";


                 ltrDispAttachCaption.Text = "<span style='color:#959595'>Attachment : ";

                 if ((objEmpQuery.QueAttachFile != ""))
                {
                    // The parent poster's code is passed so SetDocLink strips the same prefix that
                    // was used when that employee's file was stored.
                    SetDocLink(objEmpQuery.QueAttachFile, objEmpQuery.emp_t_code, lnkDispQueAttachFile);
                    lnkDispQueAttachFile.Visible = true;
                    ltrDispAttachCaption.Visible = true;
                   
                }
                else
                {
                    lnkDispQueAttachFile.Visible = false;
                    ltrDispAttachCaption.Visible = false;
                }
                pnlDispQueryDetails.Visible = true;

                // A closed query is read-only: no save, no entry panel, and the clear button reads
                // "Back". An open one shows the entry panel, with the close options for admins
                // only.
                if ((objEmpQuery.IsClosed == 1))
                {
                    pnlDispQueryClosed.Visible = true;
                    btnSave.Visible = false;
                    pnlQueryEntry.Visible = false;
                    pnlClose.Visible = false;
                    btnClear.Text = "Back";
                    
                   
                   
                }
                else
                {
                    ltrDispCloseRemark.Text="";
                    btnSave.Visible = true;
                    pnlDispQueryClosed.Visible = false;
                    pnlQueryEntry.Visible = true;
                    if (hdnCallFrm.Value == "emp")
                    {

                        pnlClose.Visible = false;
                    }
                    else
                    {
                        pnlClose.Visible=true;
                    }
                        btnClear.Text = "Cancel";
                     
                }

                Multiview1.ActiveViewIndex = 1;
            }
        }
        catch (Exception ex)
        {
            string strMessage = ex.Message;
            
        }
    }

    /// <summary>
    /// Returns the form to new-query state, undoing what the reply command set: categories enabled,
    /// parent details hidden, close panel hidden.
    /// </summary>
    protected void btnAdd_Click(object sender, EventArgs e)
    {
        try
        {

            Session["NewQuery"] = "true";
            Session["HRQueryId"] = "0";
            hdnSelectedHRQueryId.Value = "";
           
            emptyfill();

            dpQueHRCategory.Enabled = true;
            dpQueHRSubCategory.Enabled = true;
            pnlDispQueryDetails.Visible = false;
            pnlQueryEntry.Visible = true;
            pnlClose.Visible = false;
            btnSave.Visible = true;
            btnClear.Text = "Cancel";
            Multiview1.ActiveViewIndex = 1;
            // Asks the client to run ApplyRichText on the returned page so the query box is set up
            // as the rich text editor.
            this.Page.ClientScript.RegisterClientScriptBlock(this.GetType(), "ApplyRichText", "ApplyRichText()", true);
        }
        catch (Exception ex)
        {
            string strMessage = ex.Message;


        }

    }
    protected void btnClear_Click(object sender, EventArgs e)
    {
        // Goes back to the list without saving; the form keeps its values until the next
        // emptyfill.
        Multiview1.ActiveViewIndex = 0;
    }
    protected void drpClose_SelectedIndexChanged(object sender, EventArgs e)
    {
        // The asterisk marks the remark as required when Close = Yes, the same condition
        // btnSave_Click enforces.
        lblCloseRmk.Text = "Close remark";
        if (drpClose.SelectedValue == "1")
        {
            lblCloseRmk.Text = "Close remark *";
        }
    }
    /// <summary>
    /// Fills the reply accordion. Header items get the poster as "name (code)", the date, the
    /// attachment icon and the priority badge. Content items get category names and the attachment
    /// link.
    /// </summary>
    protected void Accordion1_ItemDataBound(object sender, AccordionItemEventArgs e)
    {

        try
        {
                if (e.ItemType == AccordionItemType.Header)
                {
                    
                    Literal ltrRPostedBy = (Literal)e.AccordionItem.FindControl("ltrRPostedBy");
                    Literal ltrRPostedDt = (Literal)e.AccordionItem.FindControl("ltrRPostedDt");

                    Literal ltrRPriority = (Literal)e.AccordionItem.FindControl("ltrRPriority");
                    

                

                    HiddenField hdnRQueryDate = (HiddenField)e.AccordionItem.FindControl("hdnRQueryDate");
                    HiddenField hdnRemp_t_code = (HiddenField)e.AccordionItem.FindControl("hdnRemp_t_code");

                    HiddenField hdnRemp_name1 = (HiddenField)e.AccordionItem.FindControl("hdnRemp_name");
                    HiddenField hdnRemp_t_code1 = (HiddenField)e.AccordionItem.FindControl("hdnRemp_t_code1");

                    HiddenField hdnRIsEditMode = (HiddenField)e.AccordionItem.FindControl("hdnRIsEditMode");
                    HiddenField hdnRQueAttachFile = (HiddenField)e.AccordionItem.FindControl("hdnRQueAttachFile1");
                    HiddenField hdnQuePriority = (HiddenField)e.AccordionItem.FindControl("hdnQuePriority");

                    HtmlControl imgRAttachment = (HtmlControl)e.AccordionItem.FindControl("imgRAttachment");
                    HtmlControl tdRPriority = (HtmlControl)e.AccordionItem.FindControl("tdRPriority");

                    if (ltrRPostedBy != null && ltrRPostedDt != null)
                    {
                        if (hdnRemp_name1 != null)
                        {
                            // hdnRemp_t_code1 is used without a null check once the name field
                            // exists.
                            ltrRPostedBy.Text = "<span style='font-weight:bold'>" + hdnRemp_name1.Value+ " (" + hdnRemp_t_code1.Value + ")</span>";

                        }
                        if (hdnRQueryDate != null)
                        {
                            // Appends rather than assigns, adding the date in Date3 and then
                            // Date10 formatting after any text already in the literal.
                            ltrRPostedDt.Text += "<span style='color:#828282'> On </span><span style='font-weight:bold'>" + SpineCommon.GlobalFunctions.FormatDate(hdnRQueryDate.Value, (int)SpineCommon.DateType.Date3) + " " + SpineCommon.GlobalFunctions.FormatDate(hdnRQueryDate.Value, (int)SpineCommon.DateType.Date10) + "</span>";
                        }
                    }


                    if (imgRAttachment != null && hdnRQueAttachFile != null)
                    {
                        if ((hdnRQueAttachFile.Value.Trim() == ""))
                        {
                            imgRAttachment.Visible = false;

                        }
                       
                    }

                    //Priority
                    if (hdnQuePriority != null && tdRPriority != null && ltrRPriority != null)
                    {

                        // Same priority mapping as the list rows, for each reply's priority.
                        ltrRPriority.Text = "<span style='font-size:2em; color:#FFFFFF'>";

                        if (hdnQuePriority.Value == "1")
                        {
                            ltrRPriority.Text += "VL";
                            tdRPriority.Style.Add("background-color", "#99CC00");
                        }
                        else if (hdnQuePriority.Value == "2")
                        {
                            ltrRPriority.Text += "L";
                            tdRPriority.Style.Add("background-color", "#336600");
                        }
                        else if (hdnQuePriority.Value == "3")
                        {
                            ltrRPriority.Text += "N";
                            tdRPriority.Style.Add("background-color", "#006699");
                        }
                        else if (hdnQuePriority.Value == "4")
                        {
                            ltrRPriority.Text += "H";
                            tdRPriority.Style.Add("background-color", "#CC3300");
                        }
                        else if (hdnQuePriority.Value == "5")
                        {
                            ltrRPriority.Text += "VH";
                            tdRPriority.Style.Add("background-color", "#FF6600");
                        }
                        ltrRPriority.Text += "</span>";
                    }
                    



                }
                else if (e.ItemType == AccordionItemType.Content)
                {
                    
                    Literal ltrRQueryDesc = (Literal)e.AccordionItem.FindControl("ltrRQueryDesc");
                    Literal ltrRQueHRCategoryName = (Literal)e.AccordionItem.FindControl("ltrRQueHRCategoryName");
                    Literal ltrRQueryHRSubCategoryName = (Literal)e.AccordionItem.FindControl("ltrRQueryHRSubCategoryName");
                    Literal ltrRAttachCaption = (Literal)e.AccordionItem.FindControl("ltrRAttachCaption");
                    

                    HiddenField hdnRemp_t_code = (HiddenField)e.AccordionItem.FindControl("hdnRemp_t_code");
                    HyperLink lnkRQueAttachFile = (HyperLink)e.AccordionItem.FindControl("lnkRQueAttachFile");
                  
                    HiddenField hdnRQueHRCategoryName = (HiddenField)e.AccordionItem.FindControl("hdnRQueHRCategoryName");
                    HiddenField hdnRQueryHRSubCategoryName = (HiddenField)e.AccordionItem.FindControl("hdnRQueryHRSubCategoryName");
                    HiddenField hdnRQueAttachFile = (HiddenField)e.AccordionItem.FindControl("hdnRQueAttachFile");

                    HiddenField hdnRIsClosed = (HiddenField)e.AccordionItem.FindControl("hdnRIsClosed");
                    HiddenField hdnRCloseDt = (HiddenField)e.AccordionItem.FindControl("hdnRCloseDt");
                    HiddenField hdnRCloseRemark = (HiddenField)e.AccordionItem.FindControl("hdnRCloseRemark");

                    if (hdnRQueHRCategoryName != null)
                    {
                        if (ltrRQueHRCategoryName != null)
                        {
                            ltrRQueHRCategoryName.Text = "<span style='color:#959595'>Category : <span style='color:#515151'>" + hdnRQueHRCategoryName.Value + "</span></span>";
                        }
                    }

                    if (hdnRQueryHRSubCategoryName != null)
                    {
                        if (ltrRQueryHRSubCategoryName != null)
                        {
                            ltrRQueryHRSubCategoryName.Text = "<span style='color:#959595'>Sub Category : <span style='color:#515151'>" + hdnRQueryHRSubCategoryName.Value + "</span></span>";

                        }

                    }

                    if (hdnRQueAttachFile != null && hdnRemp_t_code != null && lnkRQueAttachFile != null && ltrRAttachCaption != null)
                    {
                        ltrRAttachCaption.Text = "<span style='color:#959595'>Attachment : ";

                        if ((hdnRQueAttachFile.Value.Trim() != ""))
                        {
                            // The link is built with the reply poster's code so the right file
                            // prefix is stripped from its name.
                            SetDocLink(hdnRQueAttachFile.Value, hdnRemp_t_code.Value, lnkRQueAttachFile);
                        }
                        else
                        {
                            ltrRAttachCaption.Visible = false;
                            lnkRQueAttachFile.Visible=false;
                        }


                    }
                    

                   

                    // The close date and remark are written to page-level literals, so when more
                    // than one pane is closed the last one bound wins; a blank remark shows "N.A".
                    if (hdnRIsClosed != null && hdnRCloseDt != null && hdnRCloseRemark != null)
                    {
                        if (hdnRIsClosed.Value == "1")
                        {
                            if ((hdnRCloseDt.Value.Trim() != ""))
                            {
                                ltrDispCloseDt.Text = "<span style='color: #C12600'>Query Closed <span style='color:#959595'>On </span>" + SpineCommon.GlobalFunctions.FormatDate(hdnRCloseDt.Value, (int)SpineCommon.DateType.Date3) + "</span>";


                            }

                            ltrDispCloseRemark.Text = (hdnRCloseRemark.Value.Trim() == "" ? "N.A" : hdnRCloseRemark.Value.Trim());
                        }
                    }

                }
            }
        
           
        catch (Exception ex)
        {
            string strMessage = ex.Message;

        }
    }
   
    private void SetDocLink(string mDocFile, string mEmp_T_Code, HyperLink lnkCtrlDoc)
    {
        try
        {
            StringBuilder sbScript = new StringBuilder();
            lnkCtrlDoc.Target = "_blank";
            // A name shorter than the prefix makes Remove throw; the catch then leaves the link
            // with only its target set.
            lnkCtrlDoc.Text = mDocFile.Remove(0, ("QueryHR_" + mEmp_T_Code + "_").Length);
            sbScript.Append("~/fdm.aspx?fpath=");
            sbScript.Append(General.EncodeData(QueryToHR_DocPath + "/" + mDocFile));
            sbScript.Append("&fname=");
            sbScript.Append(General.EncodeData(Convert.ToString(mDocFile)));
            lnkCtrlDoc.NavigateUrl = sbScript.ToString();

        }
        catch (Exception ex)
        {

        }

    }
    protected void imgDelFile_Click(object sender, ImageClickEventArgs e)
    {
        string sMessage;
        try
        {
            // Deletes only a bare file name that begins with the current employee's own
            // "QueryHR_<code>_" prefix and exists on disk; otherwise nothing happens and no
            // message is shown.
            if (IsPlainFileName(hdnUploadedFile.Value) && hdnUploadedFile.Value.StartsWith("QueryHR_" + Convert.ToString(Session["EmpTCode"]) + "_") && General.CheckFileExists(General.GetUserDataPath(QueryToHR_DocPath, hdnUploadedFile.Value)))
            {
                if (!General.DeleteFile(General.GetUserDataPath(QueryToHR_DocPath, hdnUploadedFile.Value)))
                {
                    lblErrMsg.Text = ("Image not deleted.");
                    
                }
                else
                {
                    // After a successful delete the upload state is reset and the file input
                    // enabled again, so a new file can be chosen.
                    hdnDo_Upload.Value = "0";
                    hdnUploadedFile.Value = "";
                    FileUpload1.Enabled = true;
                    ShowDocLink();
                }

            }

           
        }
        catch (Exception ex)
        {
            sMessage = ex.Message;
        }


    }


    // The query text is the rich text editor's HTML: encoded, with the editor's plain formatting tags (no attributes) and entities given back.
    protected static string QueryTextHtml(string text)
    {
        // Example: "<b>Hi</b> &amp; <a href=x>" is encoded to "&lt;b&gt;Hi&lt;/b&gt; &amp;amp;
        // &lt;a href=x&gt;"; the first pass restores <b> and </b> but not the a tag, which has an
        // attribute, and the second turns "&amp;amp;" back into "&amp;".
        return System.Text.RegularExpressions.Regex.Replace(System.Text.RegularExpressions.Regex.Replace(HttpUtility.HtmlEncode(text), "&lt;(/?(b|i|u|p|div|span|strong|em|br) ?/?)&gt;", "<$1>"), "&amp;(#?\\w+;)", "&$1");
    }

    private static bool IsPlainFileName(string fileName)
    {
        // False for null or empty, for any character Path.GetInvalidFileNameChars lists (the
        // directory separator among them), and for "." and "..": "a/b.pdf" fails and "a.pdf"
        // passes.
        return !string.IsNullOrEmpty(fileName)
            && fileName.IndexOfAny(Path.GetInvalidFileNameChars()) < 0
            && fileName != "." && fileName != "..";
    }

    /// <summary>
    /// Switches between an attached file, shown as a link with a delete icon and the file input
    /// disabled, and no file, with the input enabled.
    /// </summary>
    private void ShowDocLink()
    {
        if ((hdnUploadedFile.Value != ""))
        {
            FileUpload1.Enabled = false;

            lnkQueryHRDoc.Visible = true;
            imgDelFile.Visible = true;
            SetDocLink(hdnUploadedFile.Value, hdnEmpTCode.Value, lnkQueryHRDoc);
           
        }
        else 
        {
            lnkQueryHRDoc.Visible = false;
            imgDelFile.Visible = false;
            FileUpload1.Enabled = true;
        }

    }
    /// <summary>
    /// Reloads the sub-category filter for the chosen category through SqlDataSource4, with a blank
    /// first item meaning no sub-category filter. Choosing the blank category leaves the old
    /// sub-category list as it is.
    /// </summary>
    protected void dpfltrQueHRCategory_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            if ((dpfltrQueHRCategory.SelectedValue != ""))
            {
                dpfltrQueHRSubCategory.Items.Clear();

                objQueryHRCategory = new QueryHRCategory();
                objQueryHRCategory.GetQueryHRSubCategoryList(ref  SqlDataSource4, " AND QueryHRSubCategory.QueryHRCategoryId=" + Convert.ToInt32(dpfltrQueHRCategory.SelectedValue));
                dpfltrQueHRSubCategory.DataSource = SqlDataSource4;
                dpfltrQueHRSubCategory.DataTextField = "QueryHRSubCategoryName";
                dpfltrQueHRSubCategory.DataValueField = "QueryHRSubCategoryId";
                dpfltrQueHRSubCategory.DataBind();
                dpfltrQueHRSubCategory.Items.Insert(0, new ListItem("", ""));

            }
        }
        catch (Exception ex)
        {
            string strMessage = ex.Message;
        }


    }
    protected void btnRefresh_Click(object sender, EventArgs e)
    {
        FillGrid();
    }
    protected void btnReset_Click(object sender, EventArgs e)
    {
        

        // Clears both filter selections; the sub-category list keeps its items with the blank one
        // selected.
        dpfltrQueHRCategory.SelectedValue = "";
        dpfltrQueHRSubCategory.SelectedValue = "";

        
        // Resets the date boxes to the same thirty-day window as the first load, formatted through
        // FormatDate Date3.
        txtfltrToDate.Text = SpineCommon.GlobalFunctions.FormatDate(System.DateTime.Today.Date, (int)SpineCommon.DateType.Date3);
        txtfltrFromDate.Text = SpineCommon.GlobalFunctions.FormatDate(System.DateTime.Today.Date.AddDays(-30), (int)SpineCommon.DateType.Date3);

        FillGrid();
    }
    /// <summary>
    /// Closes every ticked list row: for each one it saves an "Auto Closed" reply that closes the
    /// thread with the shared remark, then calls UpdateFlagClosed on the thread's head id. An empty
    /// remark stops before any row is touched.
    /// </summary>
    protected void btnCloseAllQuery_Click(object sender, EventArgs e)
    {
        CheckBox chkClose;
        bool CheckFlag;
        int i;
        HiddenField hdnHRQueryId;
        HiddenField hdnQuePriority;
        HiddenField hdnQueHRCategoryId;
        HiddenField hdnQueryHRSubCategoryId;

        try
        {
            if ((txtCloseQueryRemark.Text == string.Empty))
            {
                lblErr1.Text = "* Close Remark can not be blank";
                return;

            }
            CheckFlag = false;
            objEmpQuery = new EmpQuery(Convert.ToString(Session["Provider"]));


            // Three ticked rows save three replies. One objEmpQuery is reused, with every property
            // btnSave_Click sets assigned again on each pass, so no value carries over from the
            // previous row.
            for (i = 0; i <= ListView1.Items.Count - 1; i++)
            {
                chkClose = (CheckBox)ListView1.Items[i].FindControl("chkClose");
                if ((chkClose != null))
                {
                    if (chkClose.Checked)
                    {
                        CheckFlag = true;
                        hdnHRQueryId = (HiddenField)ListView1.Items[i].FindControl("hdnHRQueryId");
                        hdnQuePriority = (HiddenField)ListView1.Items[i].FindControl("hdnQuePriority");
                        hdnQueHRCategoryId = (HiddenField)ListView1.Items[i].FindControl("hdnQueHRCategoryId");
                        hdnQueryHRSubCategoryId = (HiddenField)ListView1.Items[i].FindControl("hdnQueryHRSubCategoryId");
                        

                        // Calls UpdateFlag for the row and the current admin before the closing
                        // reply is saved, as the reply command does.
                        objEmpQuery.UpdateFlag(Convert.ToInt32(hdnHRQueryId.Value), 0, General.GetCurrentEmp(), true);


                        objEmpQuery.Emp_Code = General.GetCurrentEmp();
                        objEmpQuery.HRQueryId = 0;
                        objEmpQuery.QueHRCategoryId = Convert.ToInt32(hdnQueHRCategoryId.Value);
                        objEmpQuery.HeadQueryId = Convert.ToInt32(hdnHRQueryId.Value);
                        objEmpQuery.QueryDate = System.DateTime.Now;
                        objEmpQuery.QueryText = "Auto Closed";
                        objEmpQuery.IsEditMode = 1;
                        objEmpQuery.QuerySub = "Re : " + "Auto Closed"; 
                        objEmpQuery.QuePriority =Convert.ToByte ( hdnQuePriority.Value);
                        objEmpQuery.QueAttachFile = null;

                        objEmpQuery.IsClosed = 1;
                        objEmpQuery.CloseRemark = txtCloseQueryRemark.Text.Trim();
                        objEmpQuery.CloseDt = System.DateTime.Now;



                        objEmpQuery.QueryHRSubCategoryId = Convert.ToInt32(hdnQueryHRSubCategoryId.Value);
                        // Saved as a reply (isNew false) with record id 0 and HeadQueryId set to
                        // the row's query. A failed save redirects to ErrorPage, which ends the
                        // request, so later ticked rows are not processed.
                        if (objEmpQuery.SaveQuery(objEmpQuery.HRQueryId, false ))
                        {
                            objEmpQuery.UpdateFlagClosed(Convert.ToInt32( objEmpQuery.HeadQueryId));

                        }
                        else
                        {
                            txtCloseQueryRemark.Text = "";
                            SpineCommon.GlobalFunctions.gException = objEmpQuery.ex;
                            Response.Redirect("ErrorPage.aspx", true);
                            

                        }


                    } 
                }


            }


            // The no-selection message is only known after the loop; when nothing was ticked,
            // nothing was saved.
            if (!CheckFlag)
            {
                lblErr1.Text = "* Please select a query.";
                return;
            }

            txtCloseQueryRemark.Text = "";
            FillGrid();

        }
        catch (Exception ex)
        {
            string strMsg = ex.Message;
        }
        


    }
    #endregion



    
}

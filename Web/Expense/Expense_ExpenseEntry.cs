/*
 * Lets an employee record single expense items against a travel type and city, list the items not
 * yet claimed, and bundle the checked ones into one claim for final submission. Page_Load reads
 * the expense settings once and keeps them in hidden fields, which later postbacks read in place
 * of the settings object. Change handlers then narrow travel type, city, city type and expense
 * head in that order. btnSave_Click stores one item after validateData passes its date, limit and
 * workflow checks. btnFinalSubmit_Click builds a DataTable from the checked rows and keeps it in
 * ViewState, and btnSaveToDB_Click saves that table, so the two must run in that order.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.Profile;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Drawing;

/// <summary>
/// Code-behind for the expense entry page. Every business object it builds takes the connection
/// provider name from Session["Provider"], so a missing session value reaches each of those
/// constructors. Three blocks (list, edit form, final submission) share the page and are switched
/// by CSS display rather than Visible, so their controls keep posting back.
/// </summary>
public class Expense_ExpenseEntry : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
{
    protected ScriptManager ScriptManager1;
    protected Label lblTopHeader;
    protected Label lblHeader;
    protected HyperLink btnBack;
    protected HtmlGenericControl spNote;
    protected HtmlIframe lvnote;
    protected Button btnAddExpense;
    protected Button btnRemove;
    protected HtmlGenericControl iFilter;
    protected Label lblErrMsg;
    protected Label lblMsg;
    protected RadioButton rdWithTravel1;
    protected RadioButton rdWithoutTravel2;
    protected HtmlGenericControl divWithRadionOption1;
    protected Label Label20;
    protected DropDownList drpClaimType2;
    protected HtmlGenericControl divdrpClaimType2;
    protected Label Label6;
    protected DropDownList drpTravelReq;
    protected SqlDataSource SqlDataSource4;
    protected HtmlGenericControl divTravelReqfront;
    protected Label Label8;
    protected DropDownList ddlTravelType1;
    protected Label lblCity1;
    protected DropDownList ddlCity1;
    protected HtmlGenericControl divExpenseList;
    protected Label lblFromExpDate;
    protected TextBox txtFromExpDate;
    protected Label lblToExpDate;
    protected TextBox txtToExpDate;
    protected Button btnFilter;
    protected Button btnReset;
    protected HtmlGenericControl divFilter;
    protected ListView ListView1;
    protected SqlDataSource SqlDataSource5;
    protected Button btnFinalSubmit;
    protected HtmlGenericControl divForChecking;
    protected HtmlGenericControl divListView;
    /// <summary>
    /// A value of "1" posted back here makes Page_Load save fileUpload1 before any event handler
    /// runs. Upload_Document sets it back to "0" once the file is saved, so the same file is not
    /// stored twice.
    /// </summary>
    protected HiddenField hdnDo_Upload;
    /// <summary>
    /// Same upload trigger as hdnDo_Upload, but for the payment bill in fileUpload2.
    /// Upload_Payment_Document resets it to "0" after a save.
    /// </summary>
    protected HiddenField hdnDo_Payment_Upload;
    protected RadioButton rdWithTravel;
    protected RadioButton rdWithoutTravel;
    protected HtmlGenericControl divWithRadionOption;
    protected Label lblClaimType1;
    protected DropDownList drpClaimType1;
    protected HtmlGenericControl divClaimType1;
    protected Label Label7;
    protected DropDownList ddlTravelReq;
    protected HtmlGenericControl divTravelReq;
    protected Label lblTravelType;
    protected DropDownList ddlTravelType;
    protected Label lblFromCity1;
    protected Label lblFromCity;
    protected HtmlGenericControl divFromCity;
    protected Label lblCity;
    protected DropDownList ddlCity;
    protected Label Label1;
    protected TextBox txtDate;
    protected Label lblAttenType;
    protected Label Label3;
    protected SqlDataSource SqlDataSource2;
    protected DropDownList ddExpense;
    protected HtmlInputButton btnLimit;
    protected Label Label2;
    protected SqlDataSource SqlDataSource1;
    protected DropDownList ddCurrencyName;
    protected Label Label4;
    protected TextBox txtExpConvRate;
    protected Label lblRate;
    protected Label lblUnit;
    protected TextBox txtUnitVale;
    protected Label Label5;
    protected TextBox txtAmount;
    protected Label lblFinalAmount;
    protected TextBox txtExpFnlAmt;
    protected Label lblProjectExpItem;
    protected DropDownList ddlProjectExpItem;
    protected Label Label9;
    protected TextBox txtJobID;
    protected HtmlGenericControl divJobID;
    protected Label Label10;
    protected TextBox txtInvoiceNo;
    protected HtmlGenericControl divInvoiceNo;
    protected Label lblAttachment;
    protected FileUpload fileUpload1;
    protected HyperLink lnkExpVouchDoc;
    protected ImageButton imgDelFile1;
    protected Label lblPaymentBill;
    protected FileUpload fileUpload2;
    protected HyperLink lnkPAymentbill;
    protected ImageButton imgDelPAyFile;
    protected Label LabelRemarks;
    protected TextBox txtRemarks;
    protected CheckBox chkshowGSTCreditdetails;
    protected Label Label11;
    protected TextBox txtVendorName;
    protected Label Label12;
    protected TextBox txtLocation;
    protected Label Label13;
    protected TextBox txtGSTNo;
    protected Label Label14;
    protected TextBox txtGrossAmt;
    protected Label Label15;
    protected TextBox txtIGST;
    protected Label Label16;
    protected TextBox txtSGST;
    protected Label Label17;
    protected TextBox txtCGST;
    protected Label Label18;
    protected TextBox txtUGST;
    protected Label Label19;
    protected TextBox lblTotal;
    protected HtmlGenericControl dvGSTDetails;
    protected CheckBox chkGstRegvendor;
    protected CheckBox chkUnRegvendor;
    protected CheckBox chkCompRegvendor;
    protected HtmlGenericControl divVendor;
    protected Label lblAddedAmt;
    protected Button btnSave;
    protected Button btnCancel;
    protected Button btnDone;
    protected Panel pnlExpenseItem;
    protected HtmlGenericControl divEditView;
    protected Label lblError1;
    protected Label lblMsgEdit;
    protected Label lblAppDate;
    protected Label lblApplicationDate;
    protected Label lblFrmDt;
    protected Label lblFromDate;
    protected Label lblTDt;
    protected Label lblToDate;
    protected Label lblProject;
    protected HiddenField hdnproject;
    protected DropDownList drpProject;
    protected Label lblNarration;
    protected TextBox txtNarr;
    protected Label lblClaimType;
    protected DropDownList drpClaimType;
    protected Label lblExpCategory;
    protected SqlDataSource SqlDataSource3;
    protected DropDownList drpExpCategory;
    protected HiddenField hdnRestrictFutureDtTE;
    protected HiddenField hdnIsSubmitHOD;
    protected HiddenField hdnDedExpAmtForUpdateProcess;
    protected HiddenField hdnVouchNoForUpdateProcess;
    protected HiddenField hdnShowTravelReqTE;
    protected HiddenField hdnCheckODTE;
    protected HiddenField hdnRestrictDuplicateDtTE;
    protected HiddenField hdnRestrictDuplicateDt;
    protected HiddenField hdnShowAttenDayTypeTE;
    /// <summary>
    /// Holds the stored name of the voucher document for the item being edited. It is set by
    /// Upload_Document and read by validateData (mandatory check), btnSave_Click and ShowDocLink.
    /// </summary>
    protected HiddenField hdnUploadedFile;
    protected HiddenField hdnUploadedPaymentFile;
    protected HiddenField hdnEmpTCode;
    /// <summary>
    /// Set to "Y" or "N" by bindLimtGrid from the selected expense head's IsDocMandatory column.
    /// validateData then requires hdnUploadedFile to be non-empty.
    /// </summary>
    protected HiddenField hdnAttachmentCompulsory;
    protected HiddenField hdnBackdate;
    protected HiddenField hdnAllowExpenseonAttenType;
    protected HiddenField hdnAllowExpenseonDayType;
    protected HiddenField hdnAttenTypeforExpense;
    protected Button btnSaveToDB;
    protected Button btnCancelFromDB;
    protected Label lblErrorFinal;
    protected Label lblMsgFinal;
    protected HtmlGenericControl divFinalView;
    protected HiddenField hdntravelReqID;
    /// <summary>
    /// City type id worked out from the chosen city by FillExpense and by the travel request
    /// handlers. The expense head list, the limit lookups and the list filter all read it, so it
    /// must be set before FillDropDown runs.
    /// </summary>
    protected HiddenField hdnCityTypeID;
    /// <summary>
    /// Result of CheckAttenProcessForExpense, set in bindLimtGrid. "-1" blocks the page with an
    /// error. "1" makes validateData measure amount limits over the attendance process period
    /// instead of the single expense date.
    /// </summary>
    protected HiddenField hdnGetAttnProcCheck;
    protected HiddenField hdnJobID;
    protected HiddenField hdnInvoiceNo;
    protected HiddenField hdnShowCurrConv;
    protected HiddenField hdnLockCurRate;
    protected HiddenField hdnDefaultCurrency;
    protected HiddenField hdnShowProjectExpItem;
    protected HiddenField hdnIsNarrationOrRemarkMandatory;
    protected HiddenField hdnForAllowAddAmt;
    protected HiddenField hdnForConfirmAddAmt;
    /// <summary>
    /// Second half of the additional-amount prompt. An empty value means the prompt has not been
    /// answered. "No", set by btnCancle_Click, makes validateData report the exceeded limit and
    /// reset this field.
    /// </summary>
    protected HiddenField hdnAction;
    /// <summary>
    /// Set to "1" once validateData has shown the over-limit popup. If a later save arrives with
    /// this still "1" and hdnAction is not "No", the overrun is accepted. btnSave_Click also copies
    /// it into mAllowAddAmt for the stored item.
    /// </summary>
    protected HiddenField hdnForCkeckAllowAddAmt;
    protected HiddenField hdnExpFileUpload;
    protected HiddenField hdnExpPayFileUpload;
    protected HiddenField hdnShowGSTDetails;
    protected HiddenField hdnIsFilterVisible;
    /// <summary>
    /// Holds the text of the claim type chosen in drpClaimType1. While it is non-empty,
    /// FillDropDown leaves the three claim type lists alone, so a refill does not undo the user's
    /// choice.
    /// </summary>
    protected HiddenField hdnClaimType;
    /// <summary>
    /// From and to dates of the travel request picked on the list screen. ChkBetweenDate uses them
    /// as the range every item must fall in when claiming with travel.
    /// </summary>
    protected HiddenField hdnClaimFromDate;
    protected HiddenField hdnClaimToDate;
    protected Literal ltrOtherDetails;
    protected Label lblDailyAmt;
    protected Label lblDayInstance;
    protected Label lblMonthlyAmt;
    protected Label lblMonthInstance;
    protected Label lblYearlyAmt;
    protected Label lblYearInstance;
    protected Label lblIsAllowAdditionalAmt;
    protected HtmlGenericControl divExpenseLimit;
    protected Literal Literal1;
    protected Label lblwarningMsg;
    protected Label lblwarningMsg1;
    protected HtmlGenericControl div1;
    protected Button btnSaveEpense;
    protected Button btnCancle;

    /// <summary>
    /// Replaced with a new instance at the start of most methods, so no value set on it carries
    /// between requests. SetExpenseType is the exception: it uses whatever instance an earlier call
    /// in the same request left here.
    /// </summary>
    private SpineExpense.ExpenseEntry obExpense = null;
    private HRLeave.EmpLeaveApp objEmpLeaveApp = null;
    private HRUserSetup.PayslipUserSetUp objUserSetUp = null;
    private SpineWorkFlow.WorkFlowRules objWorkFlow = null;
    /// <summary>
    /// Folder key passed to General.GetUserDataPath and General.GetDownloadURL. Voucher and payment
    /// bill files share this one folder and are told apart only by their name prefix.
    /// </summary>
    private string Claim_ExpenseVouch = "/ExpenseVouch/";

    protected DefaultProfile Profile
    {
        get { return (DefaultProfile)this.Context.Profile; }
    }
    protected ASP.global_asax ApplicationInstance
    {
        get { return (ASP.global_asax)this.Context.ApplicationInstance; }
    }
    /// <summary>
    /// Page.Theme can only be assigned during PreInit, so the mobile theme is applied here rather
    /// than in Page_Load.
    /// </summary>
    private void Page_PreInit(Object sender, EventArgs e)
    {
        Page.Theme = General.MobileTheme;
    }
    /// <summary>
    /// The error labels are cleared first so a message from an earlier postback does not linger.
    /// The two upload checks run before the IsPostBack branch, so a pending upload is saved ahead
    /// of whichever button handler follows in the same request.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        lblErrMsg.Text = "";
        lblError1.Text = "";
        if (hdnDo_Upload.Value == "1")
            Upload_Document();
        if (hdnDo_Payment_Upload.Value == "1")
            Upload_Payment_Document();
        try
        {
            if (!IsPostBack)
            {
                // The back link carries the encoded value "expense" in the cl query string, so the
                // home page opens on its expense section.
                btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpReqHome.aspx?cl=" + General.EncodeData("expense");
                lblTopHeader.Text = "Expense ";
                lblHeader.Text = "Unclaimed expense list";              
                txtExpFnlAmt.Attributes.Add("readonly", "readonly");  
                btnAddExpense.Visible = true;
                btnRemove.Visible = true;
                btnFinalSubmit.Visible = false;
                iFilter.Style.Add("display", "block");
                // A cl query value that decodes to "Submit" opens the page in final-submit mode.
                // Adding and removing items are hidden, and the filter block is shown and marked
                // visible in hdnIsFilterVisible so later postbacks keep it open.
                if (Request.QueryString["cl"] != null)
                {
                    if (General.DecodeData(Request.QueryString["cl"]) == "Submit")
                    {
                        btnAddExpense.Visible = false;
                        btnRemove.Visible = false;
                        btnFinalSubmit.Visible = true;
                        divFilter.Style.Add("display", "block");
                        iFilter.Style.Add("display", "none");
                        hdnIsFilterVisible.Value = "1";                                 
                        lblHeader.Text = "Final Submit";
                    }
                }
                // All expense settings are read once, on the first request. Each one is copied
                // into a hidden field, and the rest of the page tests those fields against "Y"
                // rather than querying the settings again.
                objUserSetUp = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
                objUserSetUp.getTESettings();
                hdnproject.Value = objUserSetUp.ShowProjectTE;
                hdnRestrictFutureDtTE.Value = objUserSetUp.RestrictFutureDtTE;
                hdnBackdate.Value = objUserSetUp.SetBackDateExpenseLimit;
                hdnAllowExpenseonDayType.Value = Convert.ToString(objUserSetUp.mAllowExpenseOnDayType);
                hdnAllowExpenseonAttenType.Value = objUserSetUp.AllowExpenseonAttenType;
                hdnAttenTypeforExpense.Value = objUserSetUp.AttenTypeforExpense;
                hdnShowTravelReqTE.Value = objUserSetUp.ShowTravelReqTE;
                hdnCheckODTE.Value = objUserSetUp.CheckODTE;
                hdnRestrictDuplicateDtTE.Value = objUserSetUp.RestrictDuplicateDtTE;
                hdnRestrictDuplicateDt.Value = objUserSetUp.RestrictDuplicateDt;
                hdnShowAttenDayTypeTE.Value = objUserSetUp.ShowAttenDayTypeTE;
                // Null settings are turned into "" so later string comparisons against "Y" work
                // without a null check.
                hdnJobID.Value = Convert.ToString(objUserSetUp.ShowExpJobID == null ? "" : objUserSetUp.ShowExpJobID);
                hdnInvoiceNo.Value = Convert.ToString(objUserSetUp.ShowExpInvoiceNo == null ? "" : objUserSetUp.ShowExpInvoiceNo);
                hdnShowGSTDetails.Value = Convert.ToString(objUserSetUp.GSTExpense == null ? "" : objUserSetUp.GSTExpense);
                hdnShowCurrConv.Value = Convert.ToString(objUserSetUp.ShowCurrConvTE == null ? "" : objUserSetUp.ShowCurrConvTE);
                hdnDefaultCurrency.Value = Convert.ToString(objUserSetUp.DefaultCurrency == null ? "" : objUserSetUp.DefaultCurrency);
                hdnLockCurRate.Value = Convert.ToString(objUserSetUp.LockCurRate == null ? "" : objUserSetUp.LockCurRate);
                hdnShowProjectExpItem.Value = Convert.ToString(objUserSetUp.ShowProjectExpItem == null ? "" : objUserSetUp.ShowProjectExpItem);
                hdnIsNarrationOrRemarkMandatory.Value = objUserSetUp.NarrationOrRemarkMandatory;
                if (hdnIsNarrationOrRemarkMandatory.Value == "Y")
                {
                    LabelRemarks.Text += " *";
                    lblNarration.Text += " *";
                }
                hdnClaimType.Value = "";
                // Only the value already in the hidden field is seen at this point. bindLimtGrid
                // overwrites both the field and the label each time an expense head is chosen.
                if (hdnAttachmentCompulsory.Value == "Y")
                {
                    lblAttachment.Text = "Attach Document *";
                }
                else
                {
                    lblAttachment.Text = "Attach Document";
                }
                divTravelReq.Visible = false;
                divTravelReqfront.Visible = false;
                // ValidateHRMobile is called with the session ModuleKey before TravelDesk is read.
                // TravelDesk, together with the ShowTravelReqTE setting, decides whether the
                // travel request features appear at all.
                SelmeZo.SelmeZo _EssApp = new SelmeZo.SelmeZo();
                _EssApp.ValidateHRMobile(Convert.ToString(Session["ModuleKey"])); 
                objUserSetUp.GetWebNotesSett();
                spNote.Visible = false;
                lvnote.Visible = false;
                // The note is HTML-decoded and set as the iframe's srcdoc attribute, so its markup
                // renders inside the frame. A blank or null note leaves both the span and the
                // frame hidden.
                if (Convert.ToString(objUserSetUp.TravelExpenseNote == null ? "" : objUserSetUp.TravelExpenseNote).Trim() != string.Empty)
                {
                    spNote.Visible = true;
                    lvnote.Visible = true;
                    lvnote.Attributes.Add("srcdoc", SpineCommon.GlobalFunctions.HtmlDecode(Convert.ToString(objUserSetUp.TravelExpenseNote == null ? "" : objUserSetUp.TravelExpenseNote)));
                }
                if (_EssApp.TravelDesk && hdnShowTravelReqTE.Value == "Y")
                {
                    int Count = 0;                   
                    divTravelReq.Visible = true;
                    // Open travel requests for the current employee are loaded into
                    // SqlDataSource4. The last argument is 0 while drpClaimType has no selected
                    // value and 1 otherwise.
                    SpineHREss.SearchData.TravelRequest(ref Count, ref SqlDataSource4, General.GetCurrentEmp(), "", Convert.ToString(Session["Provider"]), drpClaimType.SelectedValue == "" ? 0 : 1);
                    DataSourceSelectArguments args = new DataSourceSelectArguments();
                    DataView dv = (DataView)SqlDataSource4.Select(args);
                    DataTable dtresult = dv.ToTable();
                    if (dtresult != null && dtresult.Rows.Count > 0)
                    {
                        // Builds a display column joining id, purpose and cities. For example,
                        // RequestID 12, Purpose "Audit", FromCity "A" and ToCity "B" give
                        // "12-Audit (A To B)".
                        dtresult.Columns.Add("Travel Location");
                        for (int i = 0; i < dtresult.Rows.Count; i++)
                        {
                            dtresult.Rows[i]["Travel Location"] = dtresult.Rows[i]["RequestID"] + "-" + dtresult.Rows[i]["Purpose"] + " (" + dtresult.Rows[i]["FromCity"] + " To " + dtresult.Rows[i]["ToCity"] + ")";
                        }
                        drpTravelReq.DataSource = dtresult;
                        drpTravelReq.DataTextField = "Travel Location";
                        drpTravelReq.DataValueField = "RequestID";
                        drpTravelReq.DataBind();
                        // The blank first entry means nothing is selected. validateFinalData
                        // treats an empty SelectedValue on drpTravelReq as a missing travel
                        // request.
                        drpTravelReq.Items.Insert(0, "");
                        divTravelReqfront.Visible = true;
                        ddlTravelReq.DataSource = dtresult;
                        ddlTravelReq.DataTextField = "Travel Location";
                        ddlTravelReq.DataValueField = "RequestID";
                        ddlTravelReq.DataBind();
                        ddlTravelReq.Items.Insert(0, "");
                    }
                    rdWithTravel1.Checked = true;
                    lblCity.Text = "City (To City) *";
                    lblCity1.Text = "City (To City) *";
                }
                else
                {
                    // Forcing the setting to "N" makes FillEmpTravelType_City load the full travel
                    // type and city lists, and hides the with/without travel radio buttons.
                    hdnShowTravelReqTE.Value = "N";
                    divWithRadionOption.Visible = false;
                    divWithRadionOption1.Visible = false;
                }
                // Order matters here. FillDropDown creates obExpense and fills the expense heads.
                // FillEmpTravelType_City depends on the hdnShowTravelReqTE value settled above.
                // SetExpenseType reuses the obExpense left by FillDropDown.
                FillDropDown();
                FillEmpTravelType_City();
                ShowHideView(true);
                ShowDocLink();
                SetExpenseType();
                ShowPaymentDocLink();             
                if (hdnproject.Value == "Y")
                {                  
                    // When each item carries its own project, the claim-level project selector is
                    // hidden.
                    lblProject.Visible = drpProject.Visible = (hdnShowProjectExpItem.Value != "Y");
                }
                divFromCity.Visible = false;
                // With GST details on, the GST total box is read-only, so its value comes only
                // from what the page computes into it.
                if (hdnShowGSTDetails.Value == "Y")
                {
                    divVendor.Visible = true;
                    lblTotal.Attributes.Add("readonly", "readonly");
                }
                else
                {
                    dvGSTDetails.Visible = false;
                    divVendor.Visible = false;
                }
            }
            else
            {
                // On every postback the GST panel's display is re-applied from the checkbox, so
                // the panel stays open or closed to match the box.
                if (chkshowGSTCreditdetails.Checked)
                {
                    dvGSTDetails.Style.Add("display", "block");
                }
                else
                {
                    dvGSTDetails.Style.Add("display", "none");
                }
                // Val turns the hidden text into a number. "1" keeps the filter block open, and
                // anything else, including "", hides it.
                if (Microsoft.VisualBasic.Conversion.Val(hdnIsFilterVisible.Value) == 1)
                {
                    divFilter.Style.Add("display", "block");
                }
                else
                {
                    divFilter.Style.Add("display", "none");
                }
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    /// <summary>
    /// Shows either the list block or the edit block, and always hides the final block. The vendor
    /// section follows the edit form. Only btnFinalSubmit_Click makes the final block visible.
    /// </summary>
    private void ShowHideView(bool showList)
    {            
        if (showList == true)
        {          
            divListView.Style.Add("display", "block");           
            divEditView.Style.Add("display", "none");
            divFinalView.Style.Add("display", "none");
            divVendor.Style.Add("display", "none");
        }
        else
        {
            divListView.Style.Add("display", "none");      
            divEditView.Style.Add("display", "block");
            divFinalView.Style.Add("display", "none");
            divVendor.Style.Add("display", "block");
        }
    }
  
    /// <summary>
    /// Fills the expense head list for the current travel type and city type. Val turns blank
    /// selections into 0, so the lookup still runs before either is chosen.
    /// </summary>
    protected void FillDropDown()
    {
        try
        {
            obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
            obExpense.GetOtherExpenseNameList(ref SqlDataSource2, General.GetCurrentEmp(), Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(ddlTravelType.SelectedValue)),
                                              Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnCityTypeID.Value)), true);
            ddExpense.DataBind();
            // The blank item is added only when heads exist. Callers test ddExpense.Items.Count ==
            // 0 afterwards to detect "no heads defined", and a lone blank item would hide that
            // case.
            if (ddExpense.Items.Count > 0)
            {
                ddExpense.Items.Insert(0, new ListItem("", ""));
            }
            SetExpenseType();
            // Fill Expense Category Drop Down
            objEmpLeaveApp = new HRLeave.EmpLeaveApp();
            // Expense categories come from the leave reason list with type 3, showing the Remark
            // column with ReasonId as the value.
            objEmpLeaveApp.GetLeaveReasonsList(ref SqlDataSource3, 3, "");
            drpExpCategory.DataTextField = "Remark";
            drpExpCategory.DataValueField = "ReasonId";
            drpExpCategory.DataBind();
            // Claim type value "0" is Claimable and "1" is Non Claimable. btnSave_Click and
            // btnSaveToDB_Click convert these strings straight to a byte.
            drpClaimType.Items.Clear();
            drpClaimType.Items.Add(new ListItem("Claimable", "0"));
            drpClaimType.Items.Add(new ListItem("Non Claimable", "1"));
            if (Convert.ToString(hdnClaimType.Value) == "")
            {
                drpClaimType1.Items.Clear();
                drpClaimType1.Items.Add(new ListItem("Claimable", "0"));
                drpClaimType1.Items.Add(new ListItem("Non Claimable", "1"));
                drpClaimType2.Items.Clear();
                drpClaimType2.Items.Add(new ListItem("Claimable", "0"));
                drpClaimType2.Items.Add(new ListItem("Non Claimable", "1"));
            }
            // dtc stays an empty table when projects are off. ddlProjectExpItem is then bound to
            // it and holds only the blank item that is inserted afterwards.
            DataTable dtc = new DataTable();
            if (hdnproject.Value == "Y")
            {
                lblProject.Visible = true;
                drpProject.Visible = true;
                dtc = obExpense.GetProjectList(General.GetCurrentEmp());
                if (dtc != null)
                {                    
                    drpProject.DataSource = dtc;
                    drpProject.DataTextField = "GroupName";
                    drpProject.DataValueField = "GroupID";
                    drpProject.DataBind();
                    drpProject.Items.Insert(0, new ListItem("", ""));
                }
            }
            else
            {
                lblProject.Visible = false;
                drpProject.Visible = false;
            }
            if (hdnShowProjectExpItem.Value == "Y")
            {
                lblProjectExpItem.Visible = ddlProjectExpItem.Visible = true;
                // With per-item projects on, the claim-level project list is disabled.
                // btnSaveToDB_Click then takes the project from the first saved row instead.
                drpProject.Enabled = false;
                ddlProjectExpItem.DataSource = dtc;
                ddlProjectExpItem.DataTextField = "GroupName";
                ddlProjectExpItem.DataValueField = "GroupID";
                ddlProjectExpItem.DataBind();
                ddlProjectExpItem.Items.Insert(0, new ListItem("", ""));
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    /// <summary>
    /// Stores one expense item. validateData runs first, then the back-date limit, attendance type
    /// and travel overlap checks. Any failure puts a message in lblError1 and returns before
    /// anything is written.
    /// </summary>
    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            if (validateData())
            {
                obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));

                // Both the back-date setting and the entered date must be non-empty for this check
                // to run. An entry dated earlier than the configured limit date is refused.
                if (Convert.ToString(hdnBackdate.Value == null ? "": hdnBackdate.Value) != "" && 
                   Convert.ToString(txtDate.Text == null ? "" : txtDate.Text) != "")
                {
                    if (Convert.ToDateTime(hdnBackdate.Value) > Convert.ToDateTime(txtDate.Text))
                    {
                        lblError1.Text = "You can not add expense before " + hdnBackdate.Value;
                        return;
                    }
                }

                obExpense.ClaimType = Convert.ToByte(drpClaimType1.SelectedValue);
                // The allowed day types and attendance types are each turned into a quoted
                // SQL-style list. For example, "A,B" becomes "'A','B',", and the trailing comma is
                // trimmed. The entry is refused only when both validators reject the date.
                if (Convert.ToString(hdnAllowExpenseonAttenType.Value) == "Y")
                {
                    if (Convert.ToString(hdnAllowExpenseonAttenType.Value == null ? "" : hdnAllowExpenseonAttenType.Value) == "Y" ||
                        Convert.ToString(hdnAllowExpenseonDayType.Value == null ? "" : hdnAllowExpenseonDayType.Value) != "")
                    {
                        string[] strPres = hdnAllowExpenseonDayType.Value.Split(',');
                        string strCol = string.Empty;
                        string[] strPres1 = hdnAttenTypeforExpense.Value.Split(',');
                        string strCol1 = string.Empty;
                        int i = 0;
                        for (i = 0; i < strPres.Length; i++)
                        {
                            strCol = strCol + "'" + strPres[i] + "',";
                        }
                        i = 0;
                        for (i = 0; i < strPres1.Length; i++)
                        {
                            strCol1 = strCol1 + "'" + strPres1[i] + "',";
                        }
                        if (!obExpense.ValidateSpineDATypeforExpense(General.GetCurrentEmp(), Convert.ToDateTime(txtDate.Text), strCol.Trim(',')) 
                            && !obExpense.ValidateDATypeforExpense(General.GetCurrentEmp(), Convert.ToDateTime(txtDate.Text), strCol1.Trim(',')))
                        {
                            lblError1.Text = "* Expense entry allowed only for the following attendance day(s) " + strCol.Trim(',').ToString() + " " + hdnAttenTypeforExpense.Value.Trim(',').ToString();
                            return;
                        }
                    }
                }
                string result = string.Empty;
                if (hdnShowTravelReqTE.Value == "Y" && rdWithTravel.Checked == true)
                {
                    // The travel request id goes through Val, so a blank selection becomes 0. The
                    // item date is used as both from and to. A true result means blocked, and
                    // result carries the message to show.
                    if (obExpense.ValidateExpEntryWithTravel(Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(ddlTravelReq.SelectedValue == null ? "" : ddlTravelReq.SelectedValue)), General.GetCurrentEmp(), Convert.ToDateTime(txtDate.Text), Convert.ToDateTime(txtDate.Text), ref result))
                    {
                        lblError1.Text = result;
                        return;
                    }

                }
                if (hdnShowTravelReqTE.Value == "Y" && rdWithoutTravel.Checked == true)
                {
                    DateTime dtResFromDate = new DateTime();
                    DateTime dtResToDate = new DateTime();
                    // Returns true when an existing travel request covers the date. The out dates
                    // give the range of that request, which is quoted in the message.
                    if (obExpense.ValidateExpEntryWithoutTravel(General.GetCurrentEmp(), Convert.ToDateTime(txtDate.Text), Convert.ToDateTime(txtDate.Text), ref dtResFromDate, ref dtResToDate))
                    {
                        lblError1.Text = "* Expense is not allowed for selected period as travel request already exists from " + SpineCommon.GlobalFunctions.FormatDate(dtResFromDate, 6) + " to " + SpineCommon.GlobalFunctions.FormatDate(dtResToDate, 6) + " .";
                        return;
                    }
                }
                obExpense.ExpenseID = Convert.ToInt32(ddExpense.SelectedValue);
                // The claimed amount is the typed amount in the chosen currency. The conversion
                // rate is stored beside it and is not applied here.
                obExpense.ClaimedAmt = Microsoft.VisualBasic.Conversion.Val(txtAmount.Text);
                obExpense.Remarks = Convert.ToString(txtRemarks.Text);
                obExpense.Expensedt = Convert.ToDateTime(txtDate.Text);
                obExpense.CurrencyId = Convert.ToInt32(ddCurrencyName.SelectedValue);
                obExpense.ConvRate = Convert.ToDouble(Microsoft.VisualBasic.Conversion.Val(txtExpConvRate.Text == null ? "" : txtExpConvRate.Text));
                obExpense.EmpCode = General.GetCurrentEmp();

                // A file chosen in this same request is uploaded now, and a failed upload ends the
                // save. Otherwise a name already held in hdnUploadedFile, from an earlier flagged
                // upload, is attached.
                if (fileUpload1.HasFile)
                {
                    if (!Upload_Document())
                        return;
                    obExpense.VoucherDoc = hdnUploadedFile.Value;
                }
                else
                {
                    if (hdnUploadedFile.Value != "")
                    {
                        obExpense.VoucherDoc = hdnUploadedFile.Value;
                    }                   
                }

                if (fileUpload2.HasFile)
                {
                    if (!Upload_Payment_Document())
                        return;
                    obExpense.VoucherPayBillDoc = hdnUploadedPaymentFile.Value;
                }
                else
                {
                    if (hdnUploadedPaymentFile.Value != "")
                    {
                        obExpense.VoucherPayBillDoc = hdnUploadedPaymentFile.Value;
                    }
                }

                obExpense.TravelTypeID = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(ddlTravelType.SelectedValue)); 
                obExpense.ExpenseCityTypeID = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnCityTypeID.Value));
                // Unit value and rate are stored as the text of their Val numbers. For example, a
                // unit value of "2.50" is stored as "2.5".
                obExpense.MobRateVal = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(txtUnitVale.Text));
                obExpense.MobRate = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(lblRate.Text));
                obExpense.MobJobID = txtJobID.Text.Trim();
                obExpense.MobInvoiceNO = txtInvoiceNo.Text.Trim();
                obExpense.GroupId = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(ddlProjectExpItem.SelectedValue == null ? "" : ddlProjectExpItem.SelectedValue));
                // "1" here means the user accepted the over-limit popup in validateData. "0" means
                // no overrun or no confirmation.
                obExpense.mAllowAddAmt = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(hdnForCkeckAllowAddAmt.Value));

                obExpense.isSelectedGSTdetails = chkshowGSTCreditdetails.Checked;
                obExpense.TravelLocation = Convert.ToString(txtLocation.Text);
                obExpense.GSTNo = Convert.ToString(txtGSTNo.Text);
                obExpense.GSTGrossAmt = Convert.ToString(txtGrossAmt.Text);
                // Each vendor checkbox is stored as "1" when ticked and "0" otherwise.
                obExpense.UnRegVendor = Convert.ToString(chkUnRegvendor.Checked == true ? 1 : 0);
                obExpense.CompRegVendor = Convert.ToString(chkCompRegvendor.Checked == true ? 1 : 0);
                obExpense.GSTRegVendor = Convert.ToString(chkGstRegvendor.Checked == true ? 1 : 0);
                obExpense.IGSTAmt = Convert.ToString(txtIGST.Text);
                obExpense.SGSTAmt = Convert.ToString(txtSGST.Text);
                obExpense.CGSTAmt = Convert.ToString(txtCGST.Text);
                obExpense.VendorName = Convert.ToString(txtVendorName.Text);
                obExpense.UGSTAmt = Convert.ToString(txtUGST.Text);
                // After a successful save, any earlier file name kept by btnCancle_Click is
                // deleted if it differs from the one just attached. The form is then cleared for
                // another item. Travel type, city and the expense panel stay as they are, so more
                // items can be added for the same trip.
                if (obExpense.SaveMobTravelExpenseTrans())
                {
                    lblAddedAmt.Text = "Added Amount: " + txtExpFnlAmt.Text;
                    if (hdnExpFileUpload.Value != "" && hdnUploadedFile.Value != hdnExpFileUpload.Value)
                    {
                        DeleteDocument(hdnExpFileUpload.Value);
                    }
                    hdnUploadedFile.Value = "";
                    ShowDocLink();
                    if (hdnExpPayFileUpload.Value != "" && hdnUploadedPaymentFile.Value != hdnExpPayFileUpload.Value)
                    {
                        DeleteDocument(hdnExpPayFileUpload.Value);
                    }
                    hdnUploadedPaymentFile.Value = "";
                    ShowPaymentDocLink();

                    // This index assignment needs at least one item. validateData has already
                    // refused an empty expense selection, so the list cannot be empty here.
                    ddExpense.SelectedIndex = 0;
                    txtUnitVale.Text = string.Empty;
                    txtAmount.Text = string.Empty;
                    txtRemarks.Text = string.Empty;
                    txtExpFnlAmt.Text = string.Empty;
                    if (ddlProjectExpItem.Items.Count > 0) ddlProjectExpItem.SelectedIndex = 0;
                    ClearGstDetails();                 
                    ClearData();

                }
                else
                {
                    lblError1.Text = "Data not Saved";
                }
            }
        }
        catch (Exception ex)
        {
            lblError1.Text = ex.Message;
        }
    }
    /// <summary>
    /// Resets the GST inputs and collapses the panel. Amounts are set to "0.00" rather than blank,
    /// so the Val comparison in validateData and the "&gt; 0" tests in btnFinalSubmit_Click read
    /// them as zero.
    /// </summary>
    protected void ClearGstDetails()
    {
        txtVendorName.Text = string.Empty;
        txtLocation.Text = string.Empty;
        txtGrossAmt.Text = "0.00";
        txtGSTNo.Text = string.Empty;
        txtIGST.Text = "0.00";
        txtSGST.Text = "0.00";
        txtCGST.Text = "0.00";
        txtUGST.Text = "0.00";
        lblTotal.Text = "0.00";
        chkshowGSTCreditdetails.Checked = false;
        chkGstRegvendor.Checked = false;
        chkUnRegvendor.Checked = false;
        chkCompRegvendor.Checked = false;
        dvGSTDetails.Style.Add("display", "none");
    }

    /// <summary>
    /// Rebinds the unclaimed list through SqlDataSource5. The filters are travel type, city type,
    /// the optional from/to date text and the claim type in drpClaimType. An empty claim type fails
    /// Convert.ToInt32, and the exception message appears in lblErrMsg.
    /// </summary>
    private void FillListView()
    {
        try
        {
            obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
            obExpense.GetMobTravelExpenseTransList(ref SqlDataSource5, General.GetCurrentEmp(), 
                                                    Convert.ToString(hdnShowAttenDayTypeTE.Value),
                                                    Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(ddlTravelType1.SelectedValue == null ? "" : ddlTravelType1.SelectedValue)),
                                                    Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnCityTypeID.Value)),
                                                    Convert.ToString(txtFromExpDate.Text.Trim() == null ? "" : txtFromExpDate.Text.Trim()),
                                                    Convert.ToString(txtToExpDate.Text.Trim() == null ? "" : txtToExpDate.Text.Trim()),                                                   
                                                    Convert.ToInt32(drpClaimType.SelectedValue));
            ListView1.DataBind();
            // After DataBind, Items holds the rows bound for the current page, so zero means the
            // filter matched nothing.
            if (ListView1.Items.Count == 0)
            {
                lblErrMsg.Text = "Data Not Found.";
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    protected void OnPagePropertiesChanging(object sender, PagePropertiesChangingEventArgs e)
    {
       
    }
    /// <summary>
    /// Returns to the list and removes the yellow highlight ChkBetweenDate may have put on date
    /// labels. Every row ends up transparent and unchecked.
    /// </summary>
    protected void btnCancel_Click(object sender, EventArgs e)
    {
        Label lblDt = null;
        ShowHideView(true);
        lblHeader.Text = "Unclaimed expense list";
       
        CheckBox chkItem = null;
        for (int i = 0; i < ListView1.Items.Count; i++)
        {
            lblDt = (Label)ListView1.Items[i].FindControl("lblExpenseDt");
            chkItem = (CheckBox)ListView1.Items[i].FindControl("chkItem");
            if (chkItem != null)
            {
                if (chkItem.Checked == false)
                {
                    lblDt.BackColor = Color.Transparent;
                }
                else
                {
                    lblDt.BackColor = Color.Transparent;
                    chkItem.Checked = false;
                }
            }
        }
        
    }
    /// <summary>
    /// Collects the serial number of every checked row and removes them all in one
    /// deleteMobTravelExpenseTrans call. The "select" message takes priority over the "not deleted"
    /// one, and the list is refreshed only after a successful delete.
    /// </summary>
    protected void btnRemove_Click(object sender, EventArgs e)
    {
        try
        {
            HiddenField hdnSerialNo = null;
            obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
            bool isFlag = false;
            bool isDeleted = false;
            List<int> listSerialNo = new List<int>();
            CheckBox chkItem = null;
            for (int i = 0; i < ListView1.Items.Count; i++)
            {
                chkItem = (CheckBox)ListView1.Items[i].FindControl("chkItem");
                if (chkItem != null)
                {
                    if (chkItem.Checked)
                    {
                        isFlag = true;
                        hdnSerialNo = (HiddenField)ListView1.Items[i].FindControl("hdnSerialNo");
                        listSerialNo.Add(Convert.ToInt32(hdnSerialNo.Value));
                    }
                }
            }
            if (listSerialNo.Count > 0)
            {
                if (obExpense.deleteMobTravelExpenseTrans(listSerialNo))
                {
                    isDeleted = true;
                }
                else
                {
                    isDeleted = false;
                }
            }
            if (isFlag == false)
            {
                lblErrMsg.Text = "Please select Record";
            }
            else if (isDeleted == false)
            {
                lblErrMsg.Text = "Record Not Deleted";
            }
            else
            {                
                FillListView();
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    /// <summary>
    /// The workflow rule for expenses must be valid before the form opens. txtDate_TextChanged is
    /// called directly so the attendance type and final amount match the new default date.
    /// </summary>
    protected void btnAddExpense_Click(object sender, EventArgs e)
    {        
        objWorkFlow = new SpineWorkFlow.WorkFlowRules(Convert.ToString(Session["Provider"]));
        if (!objWorkFlow.ValidateWorkflowRule((int)SpineWorkFlow.WorkFlowRules.Modules.Expenses))
        {
            lblError1.Text = "Workflow is not properly defined, Contact your administrator.";
            return;
        }
        Empty();
        lblHeader.Text = "Add Expense";
        txtDate_TextChanged(null, null);
        ShowHideView(false);
     
        // In travel request mode, travel type and city are emptied here. They are filled from the
        // chosen request by ddlTravelReq_SelectedIndexChanged.
        if (hdnShowTravelReqTE.Value == "Y")
        {
            rdWithTravel.Checked = true;
            Label7.Visible = true;
            ddlTravelReq.Visible = true;
            lblTravelType.Text = "Travel Type *";
            divFromCity.Visible = false;
            rdWithoutTravel.Checked = false;
            ddlTravelType.Items.Clear();
            ddlCity.Items.Clear();
            if (ddlTravelType.Items.Count > 0)
                ddlTravelType.SelectedIndex = 0;
            if (ddlCity.Items.Count > 0)
                ddlCity.SelectedIndex = 0;
            if (ddlTravelReq.Items.Count > 0)
                ddlTravelReq.SelectedIndex = 0;
        }
         
    }
    /// <summary>
    /// Prepares the final submission. Travel type and city must be chosen on the list screen, and
    /// ChkBetweenDate must pass. The checked rows are then copied into a DataTable that
    /// btnSaveToDB_Click reads back from ViewState.
    /// </summary>
    protected void btnFinalSubmit_Click(object sender, EventArgs e)
    {
        try
        {
            if (ddlTravelType1.SelectedValue == "")
            {
                lblError1.Text = "* Select Travel Type to proceed for final sumbission";
                return;
            }
            if (ddlCity1.SelectedValue == "")
            {
                lblError1.Text = "* Select City to proceed to for final sumbission";
                return;
            }
            // The header claim type is locked to the list-screen claim type. It is left editable
            // only when claiming without travel.
            drpClaimType.SelectedValue = drpClaimType2.SelectedValue;
            drpClaimType.Enabled = false;
            if (rdWithoutTravel2.Checked)
            {
                drpClaimType.Enabled = true;
            }
            obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
            #region check between date
            if (ChkBetweenDate())
            {
                if (hdnproject.Value == "Y")
                {                   
                    lblProject.Visible = drpProject.Visible = (hdnShowProjectExpItem.Value != "Y");
                }               
                lblHeader.Text = "Final Submission";

                CheckBox chkItem = null;
                HiddenField hdnSerialNo = null;
                HiddenField hdnExpenseId = null;
                HiddenField hdnForAllowAddAmt = null;
               
                HiddenField hdnCurrencyId = null;
                HiddenField hdnConvRate = null;
                HiddenField hdnFileName = null;
                HiddenField hdnemp_code = null;
                HiddenField hdnRateValue = null;
                HiddenField hdnRate = null;
                HiddenField hdnJobIDValue = null;
                HiddenField hdnInvoiceNOValue = null;
                HiddenField hdnExpGroupID = null;
                HiddenField hdnVendorName = null;
                HiddenField hdnLocation = null;
                HiddenField hdnGSTNo = null;
                HiddenField hdnGST_GrossAmt = null;
                HiddenField hdnIGSTAmt = null;
                HiddenField hdnSGSTAmt = null;
                HiddenField hdnCGSTAmt = null;
                HiddenField hdnUGSTAmt = null;
                HiddenField hdnGSTRegVendor = null;
                HiddenField hdnUnRegVendor = null;
                HiddenField hdnCompRegVendor = null;
                HiddenField hdnPayBill = null;
                Label lblClaimedValue = null;
                Label lblDtValue = null;
                Literal lblRemarksValue = null;
                bool isFlag = false;
                bool isApprovalRequired = false;
                // ListView1_ItemDataBound writes the date label as "date<br>day type". Splitting
                // on "<br>" and taking the first part recovers the date alone.
                string[] sDateSeparator = new string[] { "<br>" };
                DataTable dt = new DataTable();
                dt.Columns.Add("SerialNo", typeof(int));
                dt.Columns.Add("VouchNo", typeof(int));
                dt.Columns.Add("ExpenseID", typeof(int));
                dt.Columns.Add("ClaimedAmt", typeof(decimal));
                dt.Columns.Add("ApproveAmt", typeof(decimal));
                dt.Columns.Add("DisApproveAmt", typeof(decimal));
                dt.Columns.Add("Remarks", typeof(string));
                dt.Columns.Add("ExpenseDt", typeof(DateTime));
                dt.Columns.Add("CurrencyId", typeof(int));
                dt.Columns.Add("ConvRate", typeof(decimal));
                dt.Columns.Add("VouchDoc", typeof(string));
                dt.Columns.Add("emp_code", typeof(int));
                dt.Columns.Add("RateValue", typeof(double));
                dt.Columns.Add("Rate", typeof(double));
                dt.Columns.Add("JobID", typeof(string));
                dt.Columns.Add("InvoiceNO", typeof(string));
                // VouchNo and ApproveAmt are never set per row, so their defaults of 0 fill them.
                // DisApproveAmt starts equal to the claimed amount.
                dt.Columns["VouchNo"].DefaultValue = 0;
                dt.Columns["ApproveAmt"].DefaultValue = 0;
                dt.Columns.Add("AllowAddAmt", typeof(int));
                dt.Columns.Add("GroupId", typeof(int));
                dt.Columns.Add("VendorName", typeof(string));
                dt.Columns.Add("Location", typeof(string));
                dt.Columns.Add("GSTNo", typeof(string));
                dt.Columns.Add("GST_GrossAmt", typeof(string));
                dt.Columns.Add("IGSTAmt", typeof(string));
                dt.Columns.Add("SGSTAmt", typeof(string));
                dt.Columns.Add("CGSTAmt", typeof(string));
                dt.Columns.Add("UGSTAmt", typeof(string));
                dt.Columns.Add("GSTRegVendor", typeof(int));
                dt.Columns.Add("UnRegVendor", typeof(int));
                dt.Columns.Add("CompRegVendor", typeof(int));
                dt.Columns.Add("VouchPayBillDoc", typeof(string));
                DataRow dr;
                for (int i = 0; i < ListView1.Items.Count; i++)
                {
                    chkItem = (CheckBox)ListView1.Items[i].FindControl("chkItem");
                    if (chkItem != null)
                    {
                        if (chkItem.Checked)
                        {
                            isFlag = true;
                            hdnSerialNo = (HiddenField)ListView1.Items[i].FindControl("hdnSerialNo");
                            hdnExpenseId = (HiddenField)ListView1.Items[i].FindControl("hdnExpenseID");
                            lblClaimedValue = (Label)ListView1.Items[i].FindControl("lblClaimedAmt");
                            lblRemarksValue = (Literal)ListView1.Items[i].FindControl("lblRemarks");
                            lblDtValue = (Label)ListView1.Items[i].FindControl("lblExpenseDt");
                            hdnCurrencyId = (HiddenField)ListView1.Items[i].FindControl("hdnCurrencyId");
                            hdnConvRate = (HiddenField)ListView1.Items[i].FindControl("hdnConvRate");
                            hdnFileName = (HiddenField)ListView1.Items[i].FindControl("hdnFileName");
                            hdnemp_code = (HiddenField)ListView1.Items[i].FindControl("hdnemp_code");
                            hdnRateValue = (HiddenField)ListView1.Items[i].FindControl("hdnRateValue");
                            hdnRate = (HiddenField)ListView1.Items[i].FindControl("hdnRate");
                            hdnJobIDValue = (HiddenField)ListView1.Items[i].FindControl("hdnJobIDValue");
                            hdnInvoiceNOValue = (HiddenField)ListView1.Items[i].FindControl("hdnInvoiceNOValue");
                            hdnExpGroupID = (HiddenField)ListView1.Items[i].FindControl("hdnExpGroupID");
                            hdnForAllowAddAmt = (HiddenField)ListView1.Items[i].FindControl("hdnAllowAddAmt");

                            hdnVendorName = (HiddenField)ListView1.Items[i].FindControl("hdnVendorName");
                            hdnLocation = (HiddenField)ListView1.Items[i].FindControl("hdnLocation");
                            hdnGSTNo = (HiddenField)ListView1.Items[i].FindControl("hdnGSTNo");
                            hdnGST_GrossAmt = (HiddenField)ListView1.Items[i].FindControl("hdnGST_GrossAmt");
                            hdnIGSTAmt = (HiddenField)ListView1.Items[i].FindControl("hdnIGSTAmt");
                            hdnSGSTAmt = (HiddenField)ListView1.Items[i].FindControl("hdnSGSTAmt");
                            hdnCGSTAmt = (HiddenField)ListView1.Items[i].FindControl("hdnCGSTAmt");
                            hdnUGSTAmt = (HiddenField)ListView1.Items[i].FindControl("hdnUGSTAmt");
                            hdnGSTRegVendor = (HiddenField)ListView1.Items[i].FindControl("hdnGSTRegVendor");
                            hdnUnRegVendor = (HiddenField)ListView1.Items[i].FindControl("hdnUnRegVendor");
                            hdnCompRegVendor = (HiddenField)ListView1.Items[i].FindControl("hdnCompRegVendor");

                            hdnPayBill = (HiddenField)ListView1.Items[i].FindControl("hdnPayBill");

                            dr = dt.NewRow();
                            dr["SerialNo"] = Convert.ToInt32(hdnSerialNo.Value);
                            dr["ExpenseID"] = Convert.ToInt32(hdnExpenseId.Value);
                            // The claimed amount label was already formatted to two decimals in
                            // ListView1_ItemDataBound, so Convert.ToDecimal reads text such as
                            // "250.50".
                            dr["ClaimedAmt"] = Convert.ToDecimal(lblClaimedValue.Text);
                            dr["DisApproveAmt"] = Convert.ToDecimal(lblClaimedValue.Text);
                            dr["Remarks"] = Convert.ToString(lblRemarksValue.Text);
                            string[] arr = lblDtValue.Text.Split(sDateSeparator, StringSplitOptions.None);
                            dr["ExpenseDt"] = Convert.ToDateTime(arr[0]);
                            dr["CurrencyId"] = Convert.ToInt32(hdnCurrencyId.Value);
                            dr["ConvRate"] = Convert.ToDecimal(hdnConvRate.Value);
                            dr["VouchDoc"] = Convert.ToString(hdnFileName.Value);
                            dr["emp_code"] = Convert.ToInt32(hdnemp_code.Value);
                            dr["RateValue"] = Microsoft.VisualBasic.Conversion.Val(hdnRateValue.Value);
                            dr["Rate"] = Microsoft.VisualBasic.Conversion.Val(hdnRate.Value);

                            dr["JobID"] = Convert.ToString(hdnJobIDValue.Value == null ? "" : hdnJobIDValue.Value);
                            dr["InvoiceNO"] = Convert.ToString(hdnInvoiceNOValue.Value == null ? "" : hdnInvoiceNOValue.Value);
                            dr["AllowAddAmt"] = Convert.ToString(hdnForAllowAddAmt.Value == null ? "" : hdnForAllowAddAmt.Value);
                            // A row keeps its own project id only when per-item projects are on.
                            // Otherwise 0 is stored.
                            if (hdnShowProjectExpItem.Value == "Y")
                            {
                                dr["GroupId"] = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnExpGroupID.Value == null ? "" : hdnExpGroupID.Value));
                            }
                            else
                            {
                                dr["GroupId"] = 0;
                            }

                            dr["VendorName"] = Convert.ToString(hdnVendorName.Value == null ? "" : hdnVendorName.Value);
                            dr["Location"] = Convert.ToString(hdnLocation.Value == null ? "" : hdnLocation.Value);
                            dr["GSTNo"] = Convert.ToString(hdnGSTNo.Value == null ? "" : hdnGSTNo.Value);
                            // A GST amount whose Val is not above zero is stored as "0.00". For
                            // example, "" and "0" both become "0.00", while "12.5" is kept as it
                            // stands.
                            dr["GST_GrossAmt"] = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(hdnGST_GrossAmt.Value == null ? "" : hdnGST_GrossAmt.Value) > 0 ? hdnGST_GrossAmt.Value : "0.00");
                            dr["IGSTAmt"] = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(hdnIGSTAmt.Value == null ? "" : hdnIGSTAmt.Value) > 0 ? hdnIGSTAmt.Value : "0.00");
                            dr["SGSTAmt"] = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(hdnSGSTAmt.Value == null ? "" : hdnSGSTAmt.Value) > 0 ? hdnSGSTAmt.Value : "0.00");
                            dr["CGSTAmt"] = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(hdnCGSTAmt.Value == null ? "" : hdnCGSTAmt.Value) > 0 ? hdnCGSTAmt.Value : "0.00");
                            dr["UGSTAmt"] = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(hdnUGSTAmt.Value == null ? "" : hdnUGSTAmt.Value) > 0 ? hdnUGSTAmt.Value : "0.00");
                            // The vendor flags are normalised to 1 or 0 by testing whether their
                            // Val is above zero.
                            dr["GSTRegVendor"] = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnGSTRegVendor.Value == null ? "" : hdnGSTRegVendor.Value) > 0 ? 1 : 0);
                            dr["UnRegVendor"] = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnUnRegVendor.Value == null ? "" : hdnUnRegVendor.Value) > 0 ? 1 : 0);
                            dr["CompRegVendor"] = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnCompRegVendor.Value == null ? "" : hdnCompRegVendor.Value) > 0 ? 1 : 0);

                            dr["VouchPayBillDoc"] = Convert.ToString(hdnPayBill.Value);

                            dt.Rows.Add(dr);
                        }
                    }
                }

                if (isFlag == false)
                {
                    lblErrMsg.Text = "Please select Record";
                }
                else
                {
                    // The claim date range shown on the final screen is the earliest and latest
                    // ExpenseDt among the selected rows, found with DataTable.Compute.
                    lblApplicationDate.Text = SpineCommon.GlobalFunctions.FormatDate(DateTime.Now.Date, 6);
                    object objMaxDt = dt.Compute("MAX(ExpenseDt)", "");
                    if (objMaxDt != null)
                    {
                        lblToDate.Text = SpineCommon.GlobalFunctions.FormatDate(Convert.ToString(objMaxDt), 6);
                    }
                    object objMinDt = dt.Compute("MIN(ExpenseDt)", "");
                    if (objMinDt != null)
                    {
                        lblFromDate.Text = SpineCommon.GlobalFunctions.FormatDate(Convert.ToString(objMinDt), 6);
                    }
                }
                if (isApprovalRequired == false)
                {

                    // The built table is kept in ViewState["Expense"] because btnSaveToDB_Click
                    // runs in a later request and has no other copy of the selected rows.
                    ViewState["Expense"] = dt;
                    divFinalView.Style.Add("display", "block");
                    divEditView.Style.Add("display", "none");
                    divListView.Style.Add("display", "none");
                }
                else
                {
                    divFinalView.Style.Add("display", "none");
                    divEditView.Style.Add("display", "none");
                    divListView.Style.Add("display", "block");
                }
            }
            #endregion
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    /// <summary>
    /// Resets the entry form to today's date and an empty amount. Travel type, city and request are
    /// reset only when travel requests are off. All three selectors are re-enabled and the item
    /// panel is hidden until a city and type are picked.
    /// </summary>
    private void Empty()
    {
        txtDate.Text = SpineCommon.GlobalFunctions.FormatDate(DateTime.Now.Date, 6);
        txtAmount.Text = "";
        if (ddExpense.Items.Count > 0)
            ddExpense.SelectedIndex = 0;
        lblErrMsg.Text = "";
        lblError1.Text = "";
        lblMsg.Text = "";
        if (hdnShowTravelReqTE.Value == "N")
        {
            if (ddlTravelType.Items.Count > 0)
                ddlTravelType.SelectedIndex = 0;
            if (ddlCity.Items.Count > 0)
                ddlCity.SelectedIndex = 0;
            if (ddlTravelReq.Items.Count > 0)
                ddlTravelReq.SelectedIndex = 0;
        }
        pnlExpenseItem.Visible = false;
        ddlTravelType.Enabled = true;
        ddlCity.Enabled = true;
        ddlTravelReq.Enabled = true;
    }
    /// <summary>
    /// Returns whether the entry form may be saved. CalculateFinalAmt runs first so the final
    /// amount matches the current amount and rate. The first else-if chain reports only its first
    /// failure. Later checks each write lblError1 independently, so the last failing check's
    /// message is the one shown.
    /// </summary>
    private bool validateData()
    {
        DateTime dtDate;
        bool isValid = true;
        obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
        CalculateFinalAmt();
        if (txtDate.Text == "")
        {
            lblError1.Text = "Date can be Blank";
            isValid = false;
        }
        else if (!DateTime.TryParseExact(Convert.ToString(txtDate.Text), "dd-MMM-yy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, out dtDate))
        {
            lblError1.Text = "Please enter Date in Proper Format";
            isValid = false;
        }
        else if (ddExpense.SelectedValue == "")
        {
            lblError1.Text = "Expense can not be Blank";
            isValid = false;
        }
        else if (txtAmount.Text == "")
        {
            lblError1.Text = "Amount can not be Blank";
            isValid = false;
        }
        else if (txtAmount.Text.Trim() != "" && Microsoft.VisualBasic.Information.IsNumeric(txtAmount.Text.Trim()) == false)
        {
            lblError1.Text = "Please enter Numeric values in Amount";
            isValid = false;
        }
        else if (txtExpFnlAmt.Text == "")
        {
            lblError1.Text = "Final Amount can not be Blank";
            isValid = false;
        }
        else if (hdnRestrictDuplicateDt.Value == "Y")
        {
            if (obExpense.CheckDuplicateEntry(Convert.ToDateTime(txtDate.Text), Convert.ToDateTime(txtDate.Text), General.GetCurrentEmp(), 0))
            {
                lblError1.Text = "You have already applied expense request for the selected period.";
                isValid = false;
            }
        }
        // The pattern allows only letters, digits and spaces. Because of *, an empty string would
        // match, but the surrounding checks apply it only to non-blank text.
        System.Text.RegularExpressions.Regex reg = new System.Text.RegularExpressions.Regex("^[a-zA-Z 0-9]*$");

        if (txtJobID.Text.Trim() != "")
        {
            if (!reg.IsMatch(txtJobID.Text.Trim()))
            {
                lblError1.Text = "* Job ID should be alphanumeric only. ";
                isValid = false;
            }
            else if (txtJobID.Text.Trim().Length > 50)
            {
                lblError1.Text = "* Job ID should not be more than 50 characters. ";
                isValid = false;
            }
        }

        if (txtInvoiceNo.Text.Trim() != "")
        {
            if (!reg.IsMatch(txtInvoiceNo.Text.Trim()))
            {
                lblError1.Text = "* Invoice No. should be alphanumeric only. ";
                isValid = false;
            }
            else if (txtInvoiceNo.Text.Trim().Length > 50)
            {
                lblError1.Text = "* Invoice No. should not be more than 50 characters. ";
                isValid = false;
            }
        }
        else if (txtRemarks.MaxLength > 255)
        {
            lblError1.Text = "Remark can not be moer than 255 characters";
            isValid = false;
        }
        else if (ddlTravelType.SelectedValue.Trim() == "")
        {
            lblError1.Text = "Please select Travel Type";
            isValid = false;
        }
        else if (ddlCity.SelectedValue.Trim() == "")
        {
            lblError1.Text = "Please select City";
            isValid = false;
        }
        else if (txtUnitVale.Enabled == true)
        {
            if (txtUnitVale.Text.Trim() == "")
            {
                lblError1.Text = "Please enter unit value";
                isValid = false;
            }
        }
        // hdnAttachmentCompulsory reflects the selected expense head through bindLimtGrid. A file
        // name must already be held, either from a flagged upload earlier in this request or from
        // a previous one.
        if (hdnAttachmentCompulsory.Value == "Y" && hdnUploadedFile.Value == "")
        {
            lblError1.Text = "* Attachment Is Mandatory";
            isValid = false;
        }
        if (hdnShowProjectExpItem.Value == "Y" && ddlProjectExpItem.SelectedIndex == 0)
        {
            lblError1.Text = "* Project cannot be blank.";
            isValid = false;
        }
        if (hdnIsNarrationOrRemarkMandatory.Value == "Y" && txtRemarks.Text.Trim() == "")
        {
            lblError1.Text = "* Remark Is Mandatory ";
            isValid = false;
        }
        if (chkshowGSTCreditdetails.Checked && isValid)
        {
            // When GST details are ticked, the GST total must equal the final amount by numeric
            // value. For example, "1180.00" and "1180" are equal. The panel is made visible so the
            // user sees the mismatch.
            if (Microsoft.VisualBasic.Conversion.Val(txtExpFnlAmt.Text == null ? "" : txtExpFnlAmt.Text) != Microsoft.VisualBasic.Conversion.Val(lblTotal.Text == null ? "" : lblTotal.Text))
            {
                lblError1.Text = "* Claimed Amount and GST Total Amount should be same.";
                dvGSTDetails.Visible = true;
                isValid = false;
            }
        }
        hdnEmpTCode.Value = Convert.ToString(Session["EmpCode"]);
        // All items on one date must share a currency. If an item already exists for that date in
        // another currency, its name is quoted and this entry is refused.
        DataTable dt = obExpense.GetMobLastAddedCurrency(txtDate.Text, Convert.ToInt32(hdnEmpTCode.Value));
        if (dt != null && dt.Rows.Count > 0 && Convert.ToString(dt.Rows[0]["CurrencyId"]) != ddCurrencyName.SelectedValue)
        {
            lblError1.Text = "* Please select Currency Type " + Convert.ToString(dt.Rows[0]["CurrencyName"]) + " as it is already selected for " + txtDate.Text + " .";
            isValid = false;
        }
        else
        {
            #region Validate Limits from Payslip setting
            bool IsFlagLimit = true;
            string strMsg = "";
            string strMsg1 = "";
            int iExpenseId, iCurrencyId;
            double dAmount, dConvRate;
            string sExpenseName, sDescription;
            DateTime dtPost;
            DataSet dsLimitResult = null;
            DataTable dtLimitDay = null;
            DataTable dtLimitMonth = null;
            DataTable dtLimitYear = null;          
            DataTable dtDayCountResult = null;
            DataTable dtMonthCountResult = null;
            DataTable dtYearCountResult = null;
            double dLimitAmtDay = 0;
            double dLimitAmtMonth = 0;
            double dLimitAmtYear = 0;
            double dDayTotalAmt = 0;
            double dMonthTotalAmt = 0;
            double dYearTotalAmt = 0;
            int iLimitCountDay = 0;
            int iLimitCountMonth = 0;
            int iLimitCountYear = 0;
            int iDayTotalInstance = 0;
            int iMonthTotalInstance = 0;
            int iYearTotalInstance = 0;
            iExpenseId = Convert.ToInt32(ddExpense.SelectedValue);
            iCurrencyId = Convert.ToInt32(ddCurrencyName.SelectedValue);
            sExpenseName = ddExpense.SelectedItem.Text;
            sDescription = txtRemarks.Text;
            dtPost = Convert.ToDateTime(txtDate.Text);
            dAmount = Microsoft.VisualBasic.Conversion.Val(txtExpFnlAmt.Text == null ? "" : txtExpFnlAmt.Text);
            dConvRate = Microsoft.VisualBasic.Conversion.Val(txtExpConvRate.Text == null ? "" : txtExpConvRate.Text);
            obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
            // Amount limits are checked only when both the converted rate and the final amount are
            // non-zero.
            if (dConvRate != 0 && dAmount != 0)
            {
                // With the attendance cycle check on, limits are measured from the start to the
                // end of the attendance process period containing the date. dtPost is moved to the
                // period end, and the count check further down uses that moved date too.
                if (hdnGetAttnProcCheck.Value == "1")
                {
                    obExpense.GetAttendanceDates(Convert.ToString(dtPost));
                    // A null ex on the business object means the period lookup succeeded. A
                    // missing from or to date then means no process month is set up.
                    if (obExpense.ex == null)
                    {
                        if (Convert.ToString(obExpense.AttenProcFromDate) == "" || Convert.ToString(obExpense.AttenProcFromDate) == null ||
                            Convert.ToString(obExpense.AttenProcToDate) == "" || Convert.ToString(obExpense.AttenProcToDate) == null)
                        {
                            lblError1.Text = "Cannot Add Expense, Process Month is not Defined.";
                            isValid = false;
                        }
                        else
                        {
                            DateTime dtProcFrom = Convert.ToDateTime(obExpense.AttenProcFromDate);
                            dtPost = Convert.ToDateTime(obExpense.AttenProcToDate);
                            string Msg = "";
                            dsLimitResult = obExpense.GetExpenseLimits(General.GetCurrentEmp(), iExpenseId, dtProcFrom, dtPost, Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnCityTypeID.Value)),
                                                                       Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(ddlTravelType.SelectedValue)), out Msg);
                        }
                    }
                    else
                    {
                        lblError1.Text = "Cannot Add Expense, Please Contact Administrator.";
                        isValid = false;
                    }
                }
                else
                {
                    string Msg = "";
                    dsLimitResult = obExpense.GetExpenseLimits(General.GetCurrentEmp(), iExpenseId, dtPost, dtPost, Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnCityTypeID.Value)),
                                                               Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(ddlTravelType.SelectedValue)), out Msg);
                }
                if (dsLimitResult != null)
                {
                    // The limit result needs three tables. Table 0 holds the configured daily,
                    // monthly and yearly limits and AllowAddAmt. Tables 1 and 2 hold rows keyed
                    // "Day", "Month" or "Year" with a total in column 1, and the two tables are
                    // added together per key.
                    if (dsLimitResult.Tables.Count >= 3)
                    {

                        dtLimitDay = dsLimitResult.Tables[0];
                        dtLimitMonth = dsLimitResult.Tables[1];
                        dtLimitYear = dsLimitResult.Tables[2];
                        // Row 0 of the limit table must exist here. The loop that follows keeps
                        // the values of its last row.
                        hdnForAllowAddAmt.Value = dtLimitDay.Rows[0]["AllowAddAmt"].ToString();
                        foreach (DataRow dr in dtLimitDay.Rows)
                        {
                            dLimitAmtDay = Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr["DailyAmt"]));
                            dLimitAmtMonth = Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr["MonthlyAmt"]));
                            dLimitAmtYear = Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr["YearlyAmt"]));
                        }
                        foreach (DataRow dr in dtLimitMonth.Rows)
                        {
                            if (Convert.ToString(dr[0]) == "Day")
                            {
                                dDayTotalAmt = Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr[1]));
                            }
                            else if (Convert.ToString(dr[0]) == "Month")
                            {
                                dMonthTotalAmt = Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr[1]));
                            }
                            else if (Convert.ToString(dr[0]) == "Year")
                            {
                                dYearTotalAmt = Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr[1]));
                            }
                        }
                        foreach (DataRow dr in dtLimitYear.Rows)
                        {
                            if (Convert.ToString(dr[0]) == "Day")
                            {
                                dDayTotalAmt = dDayTotalAmt + Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr[1]));
                            }
                            else if (Convert.ToString(dr[0]) == "Month")
                            {
                                dMonthTotalAmt = dMonthTotalAmt + Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr[1]));
                            }
                            else if (Convert.ToString(dr[0]) == "Year")
                            {
                                dYearTotalAmt = dYearTotalAmt + Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr[1]));
                            }
                        }
                        // A limit of 0 means no limit. Only the first exceeded period is reported,
                        // in the order day, month, year. Example: daily limit 500, 300 already
                        // claimed today, new final amount 250 gives 550 > 500, so the daily limit
                        // is exceeded.
                        if (dDayTotalAmt + dAmount > dLimitAmtDay && dLimitAmtDay != 0)
                        {
                            strMsg = "Additional Amount Claimed for  " + sExpenseName + " (Daily Limit).";
                            strMsg1 = "* " + sExpenseName + " Expense amount exceeds daily limit for the day " + dtPost.ToString("dd-MMM-yyyy") + " , Daily Limit=" + dLimitAmtDay + " Rs.";
                            IsFlagLimit = false;
                        }
                        else if (dMonthTotalAmt + dAmount > dLimitAmtMonth && dLimitAmtMonth != 0)
                        {
                            strMsg = "Additional Amount Claimed for  " + sExpenseName + " (Monthly Limit).";
                            strMsg1 = "* " + sExpenseName + " Expense amount exceeds monthly limit for the month " + dtPost.ToString("MMMM") + " , Monthly Limit=" + dLimitAmtMonth + " Rs.";
                            IsFlagLimit = false;
                        }
                        else if (dYearTotalAmt + dAmount > dLimitAmtYear && dLimitAmtYear != 0)
                        {
                            strMsg = "Additional Amount Claimed for  " + sExpenseName + " (Yearly Limit).";
                            strMsg1 = "* " + sExpenseName + " Expense amount exceeds yearly limit for the year " + dtPost.ToString("yyyy") + " , Yearly Limit=" + dLimitAmtYear + " Rs.";
                            IsFlagLimit = false;
                        }
                    }
                    // AllowAddAmt "0" means no overrun is allowed. The confirmation flag is
                    // cleared, and the block further down turns any overrun into an error.
                    if (hdnForAllowAddAmt.Value == "0")
                    {
                        hdnForCkeckAllowAddAmt.Value = "0";
                    }
                    // When overruns are allowed, the first save shows the popup through a startup
                    // script, sets the confirmation flag and stops the save. A later save with the
                    // flag already "1" passes. hdnAction "No" instead reports the exceeded limit.
                    if (IsFlagLimit == false && (hdnForAllowAddAmt.Value != "0"))
                    {
                        if (hdnAction.Value == "" && hdnForCkeckAllowAddAmt.Value != "1")
                        {
                            if (isValid == true)
                            {
                                lblwarningMsg.Text = strMsg;                               
                                ScriptManager.RegisterStartupScript(this.Page, this.Page.GetType(), "Popup", "ShowPopup()", true);                             
                                hdnForCkeckAllowAddAmt.Value = "1";
                                isValid = false;
                            }
                        }
                        else if (hdnAction.Value == "No")
                        {
                            hdnAction.Value = "";
                            lblError1.Text = strMsg1;
                            isValid = false;
                        }
                        else
                        {
                            isValid = true;
                            lblError1.Text = "";
                        }
                    }
                    if (IsFlagLimit == false && hdnForAllowAddAmt.Value == "0")
                    {
                        hdnAction.Value = "";
                        lblError1.Text = strMsg1;
                        isValid = false;
                    }
                }
            }
            // Count Limit Validate.
            if (isValid == true)
            {
                string Msg = "";
                dsLimitResult = obExpense.GetExpenseCountLimits(General.GetCurrentEmp(), iExpenseId, dtPost, dtPost, 0,
                                                           Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnCityTypeID.Value)),
                                                           Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(ddlTravelType.SelectedValue)),
                                                           ref Msg);
                if (dsLimitResult != null)
                {
                    if (dsLimitResult.Tables.Count == 2)
                    {
                        dtDayCountResult = dsLimitResult.Tables[0];
                        dtMonthCountResult = dsLimitResult.Tables[1];
                        foreach (DataRow dr in dtDayCountResult.Rows)
                        {
                            iLimitCountDay = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr["DayInstance"])));
                            iLimitCountMonth = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr["MonthInstance"])));
                            iLimitCountYear = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr["YearInstance"])));
                        }
                        foreach (DataRow dr in dtMonthCountResult.Rows)
                        {
                            if (Convert.ToString(dr[0]) == "Day")
                            {
                                iDayTotalInstance = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr[1])));
                            }
                            else if (Convert.ToString(dr[0]) == "Month")
                            {
                                iMonthTotalInstance = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr[1])));
                            }
                            else if (Convert.ToString(dr[0]) == "Year")
                            {
                                iYearTotalInstance = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dr[1])));
                            }
                        }
                        if (iDayTotalInstance + 1 > iLimitCountDay && iLimitCountDay != 0)
                        {
                            lblError1.Text = "* " + sExpenseName + " Expense instance count exceeds daily limit for the day " + dtPost.ToString("dd-MMM-yyyy") + " , Daily Limit=" + iLimitCountDay + " times";
                            isValid = false;
                        }
                        else if (iMonthTotalInstance + 1 > iLimitCountMonth && iLimitCountMonth != 0)
                        {
                            lblError1.Text = "* " + sExpenseName + " Expense instance count exceeds monthly limit for the month " + dtPost.ToString("MMMM") + " , Monthly Limit=" + iLimitCountMonth + " times";
                            isValid = false;
                        }
                        else if (iYearTotalInstance + 1 > iLimitCountYear && iLimitCountYear != 0)
                        {
                            lblError1.Text = "* " + sExpenseName + " Expense instance count exceeds yearly limit for the year " + dtPost.ToString("yyyy") + " , Yearly Limit=" + iLimitCountYear + " times";
                            isValid = false;
                        }
                    }
                }
            }
            #endregion
        }
        //Validate for Work Flow
        objWorkFlow = new SpineWorkFlow.WorkFlowRules(Convert.ToString(Session["Provider"]));
        if (!objWorkFlow.ValidateWorkflow((int)SpineWorkFlow.WorkFlowRules.Modules.Expenses, General.GetCurrentEmp()))
        {
            lblError1.Text = "* Approvers are not defined for you, Contact your administrator.";
            isValid = false;
        }      
        if (!objWorkFlow.ValidateWorkflowRule((int)SpineWorkFlow.WorkFlowRules.Modules.Expenses))
        {
            lblError1.Text = "Workflow is not properly defined, Contact your administrator.";
            isValid = false;
        }
        if (!objWorkFlow.ValidateApplicationApproverCheck(General.GetCurrentEmp(), (int)SpineWorkFlow.WorkFlowRules.Modules.Expenses, 1))
        {
            lblError1.Text = "Approvers are not properly defined for you, Contact your administrator.";
            isValid = false;
        }
        // When the OD setting is on, ValidateDAType must accept the entry date's day type for the
        // employee.
        if (hdnCheckODTE.Value == "Y")
        {
            obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
            if (!obExpense.ValidateDAType(General.GetCurrentEmp(), Convert.ToDateTime(txtDate.Text)))
            {
                lblError1.Text = "* Expense entry allowed only for the day type marked as ‘OD’";
                isValid = false;
            }
        }
        return isValid;
    }
  
    /// <summary>
    /// With the future-date setting on, both header dates must be valid and neither may be after
    /// today. The from date must be a valid date whatever the setting.
    /// </summary>
    private bool validateFutureDt()
    {
        bool IsValid = true;
        if (hdnRestrictFutureDtTE.Value == "Y")
        {
            if (SpineCommon.GlobalFunctions.ValidateDate(lblFromDate.Text) && SpineCommon.GlobalFunctions.ValidateDate(lblToDate.Text))
            {
                if (Convert.ToDateTime(lblFromDate.Text) > DateTime.Now.Date)
                {
                    IsValid = false;
                }
                else if (Convert.ToDateTime(lblToDate.Text) > DateTime.Now.Date)
                {
                    IsValid = false;
                }
            }
        }
        if (!SpineCommon.GlobalFunctions.ValidateDate(lblFromDate.Text))
        {
            IsValid = false;
        }
        return IsValid;
    }
    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e)
    {
    }
    /// <summary>
    /// Checks the final-submission header. The approver check is in an else-if, so it runs only
    /// when the blank-project case above does not apply. Any exception is shown in lblErrMsg and
    /// counts as invalid.
    /// </summary>
    private bool validateFinalData()
    {
        try
        {
            bool isValid = true;
            if (hdnShowTravelReqTE.Value == "Y" && drpTravelReq.SelectedValue == string.Empty && rdWithTravel1.Checked == true)
            {
                lblErrorFinal.Text = "* Travel Request can not be blank.";
                isValid = false;
            }            
            objWorkFlow = new SpineWorkFlow.WorkFlowRules(Convert.ToString(Session["Provider"]));
            if (hdnproject.Value == "Y" && Convert.ToString(drpProject.SelectedValue).Trim() == string.Empty)
            {
                if (hdnShowProjectExpItem.Value != "Y")
                {
                    lblErrorFinal.Text = "* Project can not be blank.";
                    isValid = false;
                }
            }
            else if (!objWorkFlow.ValidateWorkflow((int)SpineWorkFlow.WorkFlowRules.Modules.Expenses, General.GetCurrentEmp()))
            {
                lblErrMsg.Text = "* Approvers are not defined for you, Contact your administrator.";
                isValid = false;
            }
           
            obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
            // ClaimType is set on the object before CheckEntryExist so the duplicate test is
            // limited to the same claim type, as its message states.
            obExpense.ClaimType = Convert.ToByte(drpClaimType.SelectedValue);
            if (hdnRestrictDuplicateDtTE.Value == "Y" && obExpense.CheckEntryExist(Convert.ToDateTime(lblFromDate.Text), Convert.ToDateTime(lblToDate.Text), General.GetCurrentEmp(), 0))
            {
                lblErrorFinal.Text = "You have already applied expense request for same Claim Type for the selected period.";
                isValid = false;
            }           
            if (hdnRestrictDuplicateDt.Value == "Y")
            {
                if (obExpense.CheckDuplicateEntry(Convert.ToDateTime(lblFromDate.Text), Convert.ToDateTime(lblToDate.Text), General.GetCurrentEmp(), 0))
                {
                    lblErrorFinal.Text = "You have already applied expense request for the selected period.";
                    isValid = false;
                }
            }
            if (!validateFutureDt())
            {
                lblErrorFinal.Text = "Future date entries are not allowed<br/>Check from date or to date";
                isValid = false;
            }
            if (hdnIsNarrationOrRemarkMandatory.Value == "Y"  && txtNarr.Text.Trim() == "")
            {
                lblErrorFinal.Text = "* Narration Is Mandatory ";
                isValid = false;
            }
            return isValid;
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
            return false;
        }
    }
    /// <summary>
    /// Saves the claim built by btnFinalSubmit_Click from ViewState["Expense"], so that button must
    /// have run first in this page's lifetime. Header values come from the final-view labels and
    /// inputs. The rows travel as dtMobExpenseDetails.
    /// </summary>
    protected void btnSaveToDB_Click(object sender, EventArgs e)
    {
        lblHeader.Text = "Unclaimed expense list";
        bool Flag = true;
        if (validateFinalData())
        {
            hdnIsSubmitHOD.Value = "Yes";
            try
            {
                obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
                obExpense.EmpEmail_WF = Convert.ToString(Session["EmpEmail"]);
                obExpense.EmpMobile_WF = Convert.ToString(Session["EmpMobile"]);
                obExpense.EmpTcode_WF = Convert.ToString(Session["EmpTCode"]);
                obExpense.EmpName_WF = Convert.ToString(Session["EmpName"]);                
                obExpense.VouchNo = 0;
                obExpense.AppDate = DateTime.Now.Date;
                obExpense.EmpCode = General.GetCurrentEmp();
                // Builds a six-digit year-month number: the four-digit year followed by the month
                // padded to two digits, so month 7 gives "07".
                obExpense.Mnth_year = Convert.ToInt32(string.Format("{0:0000}", DateTime.Now.Year) + string.Format("{0:00}", DateTime.Now.Month));
                obExpense.ExpFromDate = Convert.ToDateTime(lblFromDate.Text);
                obExpense.ExpToDate = Convert.ToDateTime(lblToDate.Text);
                obExpense.Narrration = txtNarr.Text == null ? "" : txtNarr.Text;
             

                double TotAppAmt, TotDissallowAmt;
                DataTable dt = new DataTable();
                dt = (DataTable)ViewState["Expense"];
                if (Flag)
                {
                    // Both totals are the sum of ClaimedAmt across the selected rows. The approved
                    // total starts at 0.
                    TotAppAmt = Convert.ToDouble(dt.Compute("SUM(ClaimedAmt)", ""));
                    TotDissallowAmt = Convert.ToDouble(dt.Compute("SUM(ClaimedAmt)", ""));
                    obExpense.TotApproveAmt = 0;
                    obExpense.TotAppAmt = TotAppAmt;
                    obExpense.TotDissallowAmt = TotDissallowAmt;
                    obExpense.IsEditable = "Y";
                    obExpense.ClaimType = Convert.ToByte(Microsoft.VisualBasic.Conversion.Val(drpClaimType.SelectedValue == null ? "" : drpClaimType.SelectedValue));
                    if (hdnShowTravelReqTE.Value == "Y" && rdWithTravel1.Checked == true)
                    {
                        // validateFinalData has already rejected a blank request when claiming
                        // with travel, so Convert.ToInt32 gets a request id here.
                        obExpense.TravelReqId = Convert.ToInt32(drpTravelReq.SelectedValue);
                        obExpense.IsTRavelReq = 1;
                    }
                    else
                    {
                        obExpense.TravelReqId = null;
                        obExpense.IsTRavelReq = 0;
                    }

                    if (drpProject.SelectedValue != string.Empty && hdnproject.Value == "Y")
                    {
                        obExpense.GroupId = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(drpProject.SelectedValue == null ? "" : drpProject.SelectedValue));
                    }
                    else
                    {
                        obExpense.GroupId = null;
                    }


                    // With per-item projects on, a positive GroupId on the first row replaces the
                    // claim-level project.
                    if (hdnShowProjectExpItem.Value == "Y")
                    {
                        if (Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(dt.Rows[0]["GroupId"])) > 0)
                        {
                            obExpense.GroupId = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(dt.Rows[0]["GroupId"]));
                        }
                    }

                    if (drpExpCategory.SelectedValue != string.Empty)
                    {
                        obExpense.ExpenseReasonId = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(drpExpCategory.SelectedValue == null ? "" : drpExpCategory.SelectedValue));
                    }
                    else
                    {
                        obExpense.ExpenseReasonId = null;
                    }
                    obExpense.dtMobExpenseDetails = dt;
                    obExpense.CallFrmMobileApp = true;
                    obExpense.ExpenseCityID = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(ddlCity1.SelectedValue));
                    obExpense.TravelTypeID = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(ddlTravelType1.SelectedValue));
                    obExpense.ExpenseCityTypeID = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnCityTypeID.Value));
                    obExpense.IsCallfromMobile = true;
                    if (obExpense.SaveTravelExpense(obExpense.VouchNo, hdnIsSubmitHOD.Value, false, bool.Parse("false")))
                    {
                        FillListView();
                        ShowHideView(true);
                        if (hdnShowTravelReqTE.Value == "Y")
                        {
                            rdWithTravel1.Checked = true;
                        }
                        // Calling the claim type handler resets the list-screen filters and
                        // reloads travel types, cities and requests after a successful save.
                        drpClaimType2_SelectedIndexChanged("", e);
                    }
                }
            }
            catch (Exception ex)
            {
                lblErrMsg.Text = ex.Message;
            }
        }
    }
    /// <summary>
    /// Leaves the final view without saving. The rebound list drops any checks the user made.
    /// </summary>
    protected void btnCancelFromDB_Click(object sender, EventArgs e)
    {
        ShowHideView(true);
        FillListView();
        lblErrorFinal.Text = "";
        lblHeader.Text = "Unclaimed expense list";
    }

    /// <summary>
    /// Returns true when the checked rows can form one claim. They must share one currency label,
    /// and each must carry a project when per-item projects are on. No unchecked row may fall
    /// inside the claim's date range. Offending unchecked dates are highlighted yellow.
    /// </summary>
    private bool ChkBetweenDate()
    {
        try
        {
            Label lblValue = null;
            CheckBox chkItem = null;
            bool Flag = true;
            List<DateTime> dates = new List<DateTime>();
            DateTime MaxDate;
            DateTime MinDate;
            string sCurrency = "";
            Label lblCurrencyValue = null;
            Label lblProjectName = null;
            for (int i = 0; i < ListView1.Items.Count; i++)
            {
                lblValue = (Label)ListView1.Items[i].FindControl("lblExpenseDt");
                chkItem = (CheckBox)ListView1.Items[i].FindControl("chkItem");
                lblCurrencyValue = (Label)ListView1.Items[i].FindControl("lblCurrency");
                lblProjectName = (Label)ListView1.Items[i].FindControl("lblProjectName");
                if (chkItem != null)
                {
                    if (chkItem.Checked)
                    {
                        string[] sDateSeparator = new string[] { "<br>" };
                        string[] arr = lblValue.Text.Split(sDateSeparator, StringSplitOptions.None);
                        DateTime dt = Convert.ToDateTime(arr[0]);
                        dates.Add(dt);
                        lblValue.BackColor = Color.Transparent;
                        // The first checked row's currency becomes the reference, and any later
                        // checked row with different text stops the check.
                        if (sCurrency.Trim() == string.Empty && lblCurrencyValue != null)
                            sCurrency = lblCurrencyValue.Text;
                        if (lblCurrencyValue != null && sCurrency != lblCurrencyValue.Text)
                        {
                            lblErrMsg.Text = "Please select record with same currency type. ";
                            return false;
                        }
                        if (hdnShowProjectExpItem.Value == "Y" && Convert.ToString(lblProjectName.Text == null ? "" : lblProjectName.Text) == "")
                        {
                            lblErrMsg.Text = "Selected records does not have any project selected.";
                            return false;
                        }
                    }
                }
            }
            if (dates.Count > 0)
            {
                // When claiming with travel, the range is the travel request's own dates from the
                // hidden fields. Otherwise it runs from the earliest to the latest checked date.
                // Example: items checked on days 3 and 7 make an unchecked item on day 5 fail,
                // while day 9 passes.
                if (rdWithTravel1.Checked && hdnShowTravelReqTE.Value == "Y")
                {
                    MaxDate = Convert.ToDateTime(hdnClaimToDate.Value);
                    MinDate = Convert.ToDateTime(hdnClaimFromDate.Value);
                }
                else
                {
                    MaxDate = dates.Max(t => t.Date);
                    MinDate = dates.Min(t => t.Date);
                }
                for (int i = 0; i < ListView1.Items.Count; i++)
                {
                    chkItem = (CheckBox)ListView1.Items[i].FindControl("chkItem");
                    lblValue = (Label)ListView1.Items[i].FindControl("lblExpenseDt");
                    if (chkItem != null)
                    {
                        if (chkItem.Checked == false)
                        {
                            string[] sDateSeparator = new string[] { "<br>" };
                            string[] arr = lblValue.Text.Split(sDateSeparator, StringSplitOptions.None);
                            if (Convert.ToDateTime(arr[0]) >= MinDate && Convert.ToDateTime(arr[0]) <= MaxDate)
                            {
                                Flag = false;
                                lblErrMsg.Text = "Please Select All Expense Item Between " + SpineCommon.GlobalFunctions.FormatDate(MinDate, 6) + " And " + SpineCommon.GlobalFunctions.FormatDate(MaxDate, 6);
                                lblValue.BackColor = Color.Yellow;
                            }
                            else
                            {
                                lblValue.BackColor = Color.Transparent;
                            }
                        }
                        else
                        {
                            lblValue.BackColor = Color.Transparent;
                        }
                    }
                }
            }
            return Flag;
            
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
            return false;
        }
    }
    


    /// <summary>
    /// Formats each list row as it binds. The date label becomes "date&lt;br&gt;type1/type2", or
    /// "date&lt;br&gt;type1" when the second type is "---" or blank. Other methods split on that
    /// "&lt;br&gt;" to get the date back.
    /// </summary>
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        try
        {
            Label lblClaimedValue = null;
            Label lblConvClaimedValue = null;
            Literal lblRemarksValue = null;
            HyperLink hlnk = null;
            System.Web.UI.WebControls.Image imgDel = null;
            HiddenField hdnAttachmentValue = null;
            HyperLink hlnkPaybill = null;
            System.Web.UI.WebControls.Image imgDelPaybill = null;
            HiddenField hdnPaybillDoc = null;

            HiddenField hdnDAType1 = null;
            HiddenField hdnDAType2 = null;

            hdnDAType1 = (HiddenField)e.Item.FindControl("hdnDAType1");
            hdnDAType2 = (HiddenField)e.Item.FindControl("hdnDAType2");

            Label lblDt = (Label)e.Item.FindControl("lblExpenseDt");
            if (lblDt != null)
            {
                if (lblDt.Text.Trim() != string.Empty && hdnDAType1.Value.Trim() != "")
                {
                    if (hdnDAType2.Value.Trim() != "---" && hdnDAType2.Value.Trim() != "")
                    {
                        lblDt.Text = SpineCommon.GlobalFunctions.FormatDate(lblDt.Text, 6) + "<br>" + Convert.ToString(hdnDAType1.Value == null ? "" : hdnDAType1.Value) + "/" + Convert.ToString(hdnDAType2.Value == null ? "" : hdnDAType2.Value);
                    }
                    else
                    {
                        lblDt.Text = SpineCommon.GlobalFunctions.FormatDate(lblDt.Text, 6) + "<br>" + Convert.ToString(hdnDAType1.Value == null ? "" : hdnDAType1.Value);
                    }
                }
                else
                {
                    lblDt.Text =  SpineCommon.GlobalFunctions.FormatDate(lblDt.Text, 6);
                }
            }
            lblClaimedValue = (Label)e.Item.FindControl("lblClaimedAmt");
            if (lblClaimedValue != null)
            {
                // Amounts are shown with two decimals. For example, "250.5" becomes "250.50".
                lblClaimedValue.Text = string.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(lblClaimedValue.Text));
            }
            lblConvClaimedValue = (Label)e.Item.FindControl("lblConvClaimedAmt");

            // The conversion label is bound with the rate. With currency conversion on and a rate
            // other than "1", it is replaced by amount times rate, so 100.00 × 82.5 shows
            // "8250.00". Otherwise the label is hidden.
            if (hdnShowCurrConv.Value == "Y" && lblConvClaimedValue != null && lblConvClaimedValue.Text != "1")
            {
                double amt = 0.0;
                amt = Microsoft.VisualBasic.Conversion.Val(lblClaimedValue.Text) * Microsoft.VisualBasic.Conversion.Val(lblConvClaimedValue.Text);
                lblConvClaimedValue.Text = string.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(amt));
            }
            else
            {
                lblConvClaimedValue.Visible = false;
            }
            lblRemarksValue = (Literal)e.Item.FindControl("lblRemarks");
            if (lblRemarksValue != null && (hdnDAType1 != null ||  hdnDAType2 != null))
            {
                if (lblRemarksValue.Text.Trim() != "")
                    lblRemarksValue.Text = Convert.ToString(lblRemarksValue.Text);
            }

            hlnk = (HyperLink)e.Item.FindControl("lnkVouchDoc");
            imgDel = (System.Web.UI.WebControls.Image)e.Item.FindControl("imgDelFile");
            hdnAttachmentValue = (HiddenField)e.Item.FindControl("hdnAttachmentValue");

            // The link is bound with the stored file name. The name is copied into the row's
            // hidden field before the link text changes to "View Document", because
            // imgDelFile_Click reads it from there.
            if (hlnk.Text != "")
            {
                imgDel.Visible = true;
                hdnAttachmentValue.Value = hlnk.Text;
                hlnk.Target = "_blank";
                hlnk.NavigateUrl = General.GetDownloadURL(Claim_ExpenseVouch, hlnk.Text, "", "~/", true);
                hlnk.Text = "View Document";
            }

            hlnkPaybill = (HyperLink)e.Item.FindControl("lnkPaybill");
            imgDelPaybill = (System.Web.UI.WebControls.Image)e.Item.FindControl("imgDelPaybill");
            hdnPaybillDoc = (HiddenField)e.Item.FindControl("hdnPaybillDoc");
            // Same handling as the voucher link, for the payment bill. imgDelPaybill_Click reads
            // the name back from hdnPaybillDoc.
            if (hlnkPaybill.Text != "")
            {
                imgDelPaybill.Visible = true;
                hdnPaybillDoc.Value = hlnkPaybill.Text;
                hlnkPaybill.Target = "_blank";
                hlnkPaybill.NavigateUrl = General.GetDownloadURL(Claim_ExpenseVouch, hlnkPaybill.Text, "", "~/", true);
                hlnkPaybill.Text = "View Payment Bill";
            }

        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    /// <summary>
    /// The selection controls appear only when the list has rows. The amount header lives in the
    /// ListView layout, so it is found on the ListView itself.
    /// </summary>
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        if (ListView1.Items.Count == 0)
        {
            divForChecking.Style.Add("display", "none");
        }
        else
        {
            divForChecking.Style.Add("display", "block");
            Label amtSelectHeader = (Label)ListView1.FindControl("lblAmtHeader");
            if (hdnShowCurrConv.Value == "Y")
            {
                amtSelectHeader.Text = "Amount/<br/>Conv. Amount";
            }
        }
    }
    /// <summary>
    /// Shows the attendance type for the entered date when that setting is on, then recalculates
    /// the final amount. A date that fails to convert jumps to the catch, which shows "No
    /// Attendance" and skips the recalculation.
    /// </summary>
    protected void txtDate_TextChanged(object sender, EventArgs e)
    {
        try
        {
            if (hdnShowAttenDayTypeTE.Value == "Y")
            {
                obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
                string ProcCheck = obExpense.GetAttenType(General.GetCurrentEmp(), Convert.ToDateTime(txtDate.Text));
                if (ProcCheck.Trim() != "")
                { lblAttenType.Text = ProcCheck; }
                else
                { lblAttenType.Text = ""; }
            }

            CalculateFinalAmt();
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = "No Attendance";
        }
    }
    /// <summary>
    /// Saves the voucher file chosen in fileUpload1 and returns false on any refusal, with the
    /// reason in lblError1. Names containing a comma, a question mark or a single quote are
    /// refused, both as sent and after HTML decoding. An empty FileName is not an error.
    /// </summary>
    private bool Upload_Document()
    {
        bool result = true;

        try
        {
            if (fileUpload1.FileName != "")
            {
                if (fileUpload1.FileName.Contains(","))
                {
                    lblError1.Text = "File name should not contain comma (,).";
                    result = false;
                    return result;
                }
                if (fileUpload1.FileName.Contains("?"))
                {
                    lblError1.Text = "File name should not contain Question (?).";
                    result = false;
                    return result;
                }
                if ((Server.HtmlDecode(fileUpload1.FileName).Contains("?")))
                {
                    lblError1.Text = "File name should not contain Question (?).";
                    result = false;
                    return result;
                }
                if ((Server.HtmlDecode(fileUpload1.FileName).Contains("'")))
                {
                    lblError1.Text = "File name should not contain single quotes (').";
                    result = false;
                    return result;
                }

                hdnEmpTCode.Value = Convert.ToString(Session["EmpTCode"]);

                string strDate = string.Format("{0:ddMMyyyyhhmmss}", DateTime.Now);

                // The stored name is "ExpVouch_", the employee's EmpTCode, a timestamp to the
                // second, and the original name. Whitespace other than a plain space is then
                // removed, so a tab in the original name disappears while spaces stay.
                hdnUploadedFile.Value = "ExpVouch_" + hdnEmpTCode.Value + "_" + strDate + "_" + fileUpload1.FileName;
                hdnUploadedFile.Value = new string(hdnUploadedFile.Value.Trim().Where(c => !Char.IsWhiteSpace(c) || c == ' ').ToArray());
                FileInfo fInfo = new FileInfo(fileUpload1.FileName);
                // *** check File already Exists ***
                if (General.CheckFileExists(General.GetUserDataPath(Claim_ExpenseVouch, hdnUploadedFile.Value)))
                {
                    hdnUploadedFile.Value = string.Empty;
                    lblError1.Text = Message.GetFileExistsError(fileUpload1.FileName);
                    result = false;
                    return result;
                }
                // *** Validate Upload ***
                string sErrorMessage = string.Empty;

                if (!General.ValidateUploadDocument(fileUpload1, hdnUploadedFile.Value,
                    new DocOption() { DocSize = DocOption.Size.Three, DocExtensions = General.DocExtensions1, DocLength = 100 }, ref sErrorMessage))
                {
                    hdnUploadedFile.Value = string.Empty;
                    lblError1.Text = sErrorMessage;
                    result = false;
                    return result;
                }

                // *** Save Uploaded File ***


                if (!General.SaveFile_CreateDir(fileUpload1, General.GetUserDataPath(Claim_ExpenseVouch, hdnUploadedFile.Value), ref sErrorMessage))
                {
                    hdnUploadedFile.Value = string.Empty;
                    lblError1.Text = sErrorMessage;
                    result = false;
                    return result;
                }

                // Resetting the flag stops Page_Load from uploading again on the next postback.
                // Disabling the control keeps it from posting the same file once more.
                hdnDo_Upload.Value = "0";
                fileUpload1.Enabled = false;


                ShowDocLink();
            }
            // calcFinalAmt is registered to run in the browser after this postback, whether or not
            // a file was chosen.
            ClientScript.RegisterStartupScript(this.GetType(), "CalculateAmount", "calcFinalAmt();", true);

        }
        catch (Exception ex)
        {

        }
        return result;
    }
    /// <summary>
    /// Same steps as Upload_Document for the payment bill in fileUpload2. The stored name starts
    /// with "ExpPayVouch_" and is kept in hdnUploadedPaymentFile.
    /// </summary>
    private bool Upload_Payment_Document()
    {
        bool result = true;

        try
        {
            if (fileUpload2.FileName != "")
            {
                if (fileUpload2.FileName.Contains(","))
                {
                    lblError1.Text = "File name should not contain comma (,).";
                    result = false;
                    return result;
                }
                if (fileUpload2.FileName.Contains("?"))
                {
                    lblError1.Text = "File name should not contain Question (?).";
                    result = false;
                    return result;
                }
                if ((Server.HtmlDecode(fileUpload2.FileName).Contains("?")))
                {
                    lblError1.Text = "File name should not contain Question (?).";
                    result = false;
                    return result;
                }
                if ((Server.HtmlDecode(fileUpload2.FileName).Contains("'")))
                {
                    lblError1.Text = "File name should not contain single quotes (').";
                    result = false;
                    return result;
                }

                hdnEmpTCode.Value = Convert.ToString(Session["EmpTCode"]);

                string strDate = string.Format("{0:ddMMyyyyhhmmss}", DateTime.Now);

                hdnUploadedPaymentFile.Value = "ExpPayVouch_" + hdnEmpTCode.Value + "_" + strDate + "_" + fileUpload2.FileName;
                hdnUploadedPaymentFile.Value = new string(hdnUploadedPaymentFile.Value.Trim().Where(c => !Char.IsWhiteSpace(c) || c == ' ').ToArray());
                FileInfo fInfo = new FileInfo(fileUpload2.FileName);
                // *** check File already Exists ***
                if (General.CheckFileExists(General.GetUserDataPath(Claim_ExpenseVouch, hdnUploadedPaymentFile.Value)))
                {
                    hdnUploadedPaymentFile.Value = string.Empty;
                    lblError1.Text = Message.GetFileExistsError(fileUpload2.FileName);
                    result = false;
                    return result;
                }
                // *** Validate Upload ***
                string sErrorMessage = string.Empty;

                if (!General.ValidateUploadDocument(fileUpload2, hdnUploadedPaymentFile.Value,
                    new DocOption() { DocSize = DocOption.Size.Three, DocExtensions = General.DocExtensions1, DocLength = 100 }, ref sErrorMessage))
                {
                    hdnUploadedPaymentFile.Value = string.Empty;
                    lblError1.Text = sErrorMessage;
                    result = false;
                    return result;
                }

                // *** Save Uploaded File ***


                if (!General.SaveFile_CreateDir(fileUpload2, General.GetUserDataPath(Claim_ExpenseVouch, hdnUploadedPaymentFile.Value), ref sErrorMessage))
                {
                    hdnUploadedPaymentFile.Value = string.Empty;
                    lblError1.Text = sErrorMessage;
                    result = false;
                    return result;
                }

                hdnDo_Payment_Upload.Value = "0";
                fileUpload2.Enabled = false;


                ShowPaymentDocLink();
            }
            ClientScript.RegisterStartupScript(this.GetType(), "CalculateAmount", "calcFinalAmt();", true);

        }
        catch (Exception ex)
        {

        }
        return result;
    }
    /// <summary>
    /// Shows the voucher controls for the current state. With a held file name, the view link and
    /// delete image appear, and the upload control stays visible but disabled. Without one, the
    /// upload control is enabled. An exception sends the user to the error page with the exception
    /// kept in GlobalFunctions.gException.
    /// </summary>
    private void ShowDocLink()
    {
        try
        {
            lblAttachment.Visible = false;
            fileUpload1.Visible = false;
            fileUpload1.Enabled = false;
            lnkExpVouchDoc.Visible = false;
            imgDelFile1.Visible = false;
            if (hdnUploadedFile.Value != string.Empty)
            {
                lnkExpVouchDoc.Visible = true;
                lblAttachment.Visible = true;
                fileUpload1.Visible = true;
                imgDelFile1.Visible = true;
                lnkExpVouchDoc.Target = "_blank";
                lnkExpVouchDoc.NavigateUrl = General.GetDownloadURL(Claim_ExpenseVouch, hdnUploadedFile.Value, "", "~/", true);
                lnkExpVouchDoc.Text = "View Document";
            }
            else
            {
                lblAttachment.Visible = true;
                fileUpload1.Visible = true;
                fileUpload1.Enabled = true;
            }
        }
        catch (Exception ex)
        {
            SpineCommon.GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx", false);
        }
    }
    /// <summary>
    /// Same display logic as ShowDocLink, applied to the payment bill controls and
    /// hdnUploadedPaymentFile.
    /// </summary>
    private void ShowPaymentDocLink()
    {
        try
        {
            lblPaymentBill.Visible = false;
            fileUpload2.Visible = false;
            fileUpload2.Enabled = false;
            lnkPAymentbill.Visible = false;
            imgDelPAyFile.Visible = false;
            if (hdnUploadedPaymentFile.Value != string.Empty)
            {
                lnkPAymentbill.Visible = true;
                lblPaymentBill.Visible = true;
                fileUpload2.Visible = true;
                imgDelPAyFile.Visible = true;
                lnkPAymentbill.Target = "_blank";
                lnkPAymentbill.NavigateUrl = General.GetDownloadURL(Claim_ExpenseVouch, hdnUploadedPaymentFile.Value, "", "~/", true);
                lnkPAymentbill.Text = "View Document";
            }
            else
            {
                lblPaymentBill.Visible = true;
                fileUpload2.Visible = true;
                fileUpload2.Enabled = true;
            }
        }
        catch (Exception ex)
        {
            SpineCommon.GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx", false);
        }
    }

    /// <summary>
    /// Deletes a saved item's voucher from a list row. The file name and serial number come from
    /// hidden fields in the same row as the clicked image, and the form's held file name is then
    /// cleared.
    /// </summary>
    protected void imgDelFile_Click(object sender, System.Web.UI.ImageClickEventArgs e)
    {
        System.Web.UI.WebControls.ImageButton imgDelFile = (System.Web.UI.WebControls.ImageButton)sender;
        HiddenField hdnAttachmentValue = null;
        HiddenField hdnSerialNo = null;
        hdnAttachmentValue = (HiddenField)imgDelFile.Parent.FindControl("hdnAttachmentValue");
        hdnSerialNo = (HiddenField)imgDelFile.Parent.FindControl("hdnSerialNo");
        DeleteDocument(hdnAttachmentValue.Value, Convert.ToInt32(hdnSerialNo.Value), false);
        hdnUploadedFile.Value = string.Empty;
    }
    /// <summary>
    /// Forgets the voucher held for the item being entered and shows the upload control again. No
    /// file or database call is made here.
    /// </summary>
    protected void imgDelFile1_Click(object sender, System.Web.UI.ImageClickEventArgs e)
    {
        hdnUploadedFile.Value = string.Empty;
        ShowDocLink();
    }
    /// <summary>
    /// Removes a saved attachment only when the file exists on disk. The database record is removed
    /// first, and the file is deleted only if that succeeds. CallforPaybill chooses between the
    /// payment bill and the voucher.
    /// </summary>
    private bool DeleteDocument(string mFileName, int SerialNo, bool CallforPaybill)
    {
        bool function_res = false;
        obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
        if (mFileName != string.Empty)
        {
            if (General.CheckFileExists(General.GetUserDataPath(Claim_ExpenseVouch, mFileName)))
            {
                if (obExpense.DeleteMobTravelExpenseAttachment(mFileName, SerialNo, CallforPaybill))
                {
                    General.DeleteFile(General.GetUserDataPath(Claim_ExpenseVouch, mFileName));
                    function_res = true;
                    FillListView();
                }
            }
        }
        return function_res;
    }
  
    /// <summary>
    /// Narrows the list-screen filter to one travel request. Travel type and city become a blank
    /// item plus the request's own value. The from/to dates are set from the request and locked.
    /// The request dates are also stored for ChkBetweenDate, and the city type is resolved for the
    /// filter.
    /// </summary>
    protected void drpTravelReq_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            if (drpTravelReq.SelectedValue != "")
            {
                ddlTravelType1.Items.Clear();
                ddlCity1.Items.Clear();
                obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
                SpineExpense.TravelRequest objTravelRequest = new SpineExpense.TravelRequest();
                objTravelRequest.FillTravelRequest(Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(drpTravelReq.SelectedValue)));
                ddlTravelType1.Items.Insert(0, "");
                ddlTravelType1.Items.Insert(1,
                    new System.Web.UI.WebControls.ListItem(
                        Convert.ToString(objTravelRequest.TravelType), Convert.ToString(objTravelRequest.TravelTypeID)));

                ddlCity1.Items.Insert(0, "");
                ddlCity1.Items.Insert(1,
                    new System.Web.UI.WebControls.ListItem(
                        Convert.ToString(objTravelRequest.CityName), Convert.ToString(objTravelRequest.CityID)));

                hdnClaimFromDate.Value = Convert.ToString(objTravelRequest.FromDate);
                hdnClaimToDate.Value = Convert.ToString(objTravelRequest.ToDate);

                txtFromExpDate.Text = SpineCommon.GlobalFunctions.FormatDate(objTravelRequest.FromDate, 6);
                txtToExpDate.Text = SpineCommon.GlobalFunctions.FormatDate(objTravelRequest.ToDate, 6);
                txtFromExpDate.Enabled = false;
                txtToExpDate.Enabled = false; 

                // Each value is selected only if an item with the request's text exists, which the
                // inserts above normally ensure.
                if (ddlTravelType1.Items.FindByText(Convert.ToString(objTravelRequest.TravelType)) != null)
                {
                    ddlTravelType1.SelectedValue = Convert.ToString(objTravelRequest.TravelTypeID);
                }
                if (ddlCity1.Items.FindByText(Convert.ToString(objTravelRequest.CityName)) != null)
                {
                    ddlCity1.SelectedValue = Convert.ToString(objTravelRequest.CityID);                   
                }

                obExpense.GetExpenseCityMasterDetails(Convert.ToInt32(ddlCity1.SelectedValue));
                hdnCityTypeID.Value = Convert.ToString(obExpense.ExpenseCityTypeID);
            }
            else
            {
                // Clearing the request empties travel type and city and unlocks the date filters.
                ddlTravelType1.Items.Clear();
                ddlCity1.Items.Clear();
                txtFromExpDate.Enabled = true;
                txtToExpDate.Enabled = true;
                txtFromExpDate.Text = string.Empty;
                txtToExpDate.Text = string.Empty;
            }
            divForChecking.Style.Add("display", "none");
        }
        catch (Exception ex)
        {

        }
    }
    /// <summary>
    /// Loads travel types and cities into both the entry form and the list-screen filter, each with
    /// a blank first item. It only does anything when travel requests are off or when called for a
    /// claim without travel. In travel request mode these lists come from the chosen request
    /// instead.
    /// </summary>
    private void FillEmpTravelType_City(bool IsClaimWithoutTravel = false)
    {
        try
        {
            if (hdnShowTravelReqTE.Value == "N" || IsClaimWithoutTravel)
            {
                Int32 Count = 0;                
                System.Web.UI.WebControls.SqlDataSource sqlData = new System.Web.UI.WebControls.SqlDataSource();

                SpineHREss.SearchData.ShowTravelType(ref Count, ref sqlData, Convert.ToString(Session["Provider"]), Convert.ToString(General.GetCurrentEmp()));
                ddlTravelType.DataSource = sqlData;
                ddlTravelType.DataTextField = "TravelType";
                ddlTravelType.DataValueField = "TravelTypeID";
                ddlTravelType.DataBind();
                ddlTravelType.Items.Insert(0, new ListItem(""));
                ddlTravelType1.DataSource = sqlData;
                ddlTravelType1.DataTextField = "TravelType";
                ddlTravelType1.DataValueField = "TravelTypeID";
                ddlTravelType1.DataBind();
                ddlTravelType1.Items.Insert(0, new ListItem(""));

                System.Data.DataTable dtCity = null;
                SpineExpense.TravelRequest objTravelRequest = new SpineExpense.TravelRequest();
                dtCity = objTravelRequest.GetCityMaster();
                if (dtCity != null && dtCity.Rows.Count > 0)
                {
                    ddlCity.DataSource = dtCity;
                    ddlCity.DataTextField = "CityName";
                    ddlCity.DataValueField = "CityID";
                    ddlCity.DataBind();
                    ddlCity.Items.Insert(0, new ListItem(""));
                    ddlCity1.DataSource = dtCity;
                    ddlCity1.DataTextField = "CityName";
                    ddlCity1.DataValueField = "CityID";
                    ddlCity1.DataBind();
                    ddlCity1.Items.Insert(0, new ListItem(""));
                }
            }
        }
        catch (Exception ex)
        {

        }
    }
    /// <summary>
    /// Resolves the city type id and stores it in hdnCityTypeID. An empty callFrom uses the
    /// entry-form city, and any other value uses the list-screen city. It runs only when either the
    /// form pair or the list pair has both a city and a travel type.
    /// </summary>
    private void FillExpense(string callFrom)
    {
        string selectedcityID = ""; ;
        if ((ddlCity.SelectedValue != "" && ddlTravelType.SelectedValue != "") || (ddlCity1.SelectedValue != "" && ddlTravelType1.SelectedValue != ""))
        {
            obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
            if (callFrom == "")
            {
                selectedcityID = ddlCity.SelectedValue;
            }
            else
            {
                selectedcityID = ddlCity1.SelectedValue;
            }
            obExpense.GetExpenseCityMasterDetails(Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(selectedcityID)));
            hdnCityTypeID.Value = Convert.ToString(obExpense.ExpenseCityTypeID);
        }
    }
    /// <summary>
    /// Once both city and travel type are chosen, the city type is resolved, the expense heads are
    /// reloaded and the head details are reset. FillExpense must run before FillDropDown because
    /// the heads depend on the new city type. The selectors are then locked so every item shares
    /// them.
    /// </summary>
    protected void ddlCity_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            if (ddlCity.SelectedValue != "" && ddlTravelType.SelectedValue != "")
            {
                FillExpense("");
                FillDropDown();
                ddExpense_SelectedIndexChanged(null, null);
                if (ddExpense.Items.Count > 0)
                {
                    pnlExpenseItem.Visible = true;
                    ddlTravelReq.Enabled = false;
                    ddlCity.Enabled = false;
                    ddlTravelType.Enabled = false;
                    ShowJobIDInvoiceNo();
                }
                else
                {
                    lblError1.Text = "* Expense Heads are not defined for you. Contact your administrator.";
                    return;
                }
            }
        }
        catch (Exception ex)
        {
        }
    }
  
    /// <summary>
    /// Loads the configured rate, unit, limits and document rule for one expense head. A rate of 0
    /// means the amount is typed directly. Any other rate means units are typed and
    /// txtUnitVale_TextChanged computes the amount. It also resets the over-limit confirmation for
    /// the newly chosen head.
    /// </summary>
    public void bindLimtGrid(int EmpId, int ExpID, int CityTypeID, int TravelTypeId)
    {
        obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
        hdnGetAttnProcCheck.Value = obExpense.CheckAttenProcessForExpense(General.GetCurrentEmp(), CityTypeID, TravelTypeId);
        if (hdnGetAttnProcCheck.Value == "-1")
        {
            lblErrMsg.Text = "Can not add expense, since Something went wrong while processing setup (Validate Monthly Claim Limit as per Process Attendance cycle).";
        }
        else
        {
            DataTable dt = new DataTable();
            dt = obExpense.GetExpSettedLimits(EmpId, ExpID, CityTypeID, TravelTypeId);
            if (dt.Rows.Count > 0)
            {               
                // The rate is passed through Val before being turned back into text, so "0.00"
                // becomes "0". The comparison with "0" just below depends on that.
                lblRate.Text = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dt.Rows[0]["Rate"])));
                lblUnit.Text = Convert.ToString(dt.Rows[0]["Unit"]);
                if (lblUnit.Text.Trim() == "")
                {
                    lblUnit.Text = "N.A";
                }
                if (lblRate.Text == "0")
                {
                    txtAmount.Enabled = true;
                    txtUnitVale.Enabled = false;
                }
                else
                {
                    txtAmount.Enabled = false;
                    txtUnitVale.Enabled = true;
                }

                // "1" in AllowAddAmt is shown as Yes and any other value as No.
                string chkAllowAddAmt = Convert.ToString(dt.Rows[0]["AllowAddAmt"]) == "1" ? " <b>Yes</b>" : " <b>No</b>";
                lblIsAllowAdditionalAmt.Text = "Allow Additional Claim : " + chkAllowAddAmt;
                hdnForCkeckAllowAddAmt.Value = "0";
                hdnAttachmentCompulsory.Value = "N";
                lblAttachment.Text = "Attach Document";
                if (Convert.ToString(dt.Rows[0]["IsDocMandatory"]) == "1")
                {
                    hdnAttachmentCompulsory.Value = "Y";
                    lblAttachment.Text = "Attach Document *";
                }
                lblDailyAmt.Text = string.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(dt.Rows[0]["DailyAmt"]));
                lblMonthlyAmt.Text = string.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(dt.Rows[0]["MonthlyAmt"]));
                lblYearlyAmt.Text = string.Format("{0:0.00}", Microsoft.VisualBasic.Conversion.Val(dt.Rows[0]["YearlyAmt"]));
                lblDayInstance.Text = Convert.ToString(dt.Rows[0]["DayInstance"]);
                lblMonthInstance.Text = Convert.ToString(dt.Rows[0]["MonthInstance"]);
                lblYearInstance.Text = Convert.ToString(dt.Rows[0]["YearInstance"]);
            }
            else
            {
                lblError1.Text = "* Expense Head are not assigned to you, Please Contact Administrator";
            }
        }
    }
    /// <summary>
    /// Clears the limit display and the item inputs. A string argument is not formatted as a
    /// number, so each limit label shows "0".
    /// </summary>
    protected void ClearData()
    {
        lblDailyAmt.Text = string.Format("{0:0.00}", "0");
        lblMonthlyAmt.Text = string.Format("{0:0.00}", "0");
        lblYearlyAmt.Text = string.Format("{0:0.00}", "0");
        lblDayInstance.Text = string.Format("{0:0.00}", "0");
        lblMonthInstance.Text = string.Format("{0:0.00}", "0");
        lblYearInstance.Text = string.Format("{0:0.00}", "0");
        lblIsAllowAdditionalAmt.Text = string.Empty;
        lblAttachment.Text = "Attach Document";
        txtAmount.Text = string.Empty;        
        lblUnit.Text = string.Empty;
        lblRate.Text = string.Empty;
        txtUnitVale.Text = string.Empty;
        txtRemarks.Text = string.Empty;
        txtExpFnlAmt.Text = string.Empty;
        if (ddExpense.Items.Count > 0)
            ddExpense.SelectedIndex = 0;
    }
    /// <summary>
    /// Clears the previous head's inputs. bindLimtGrid then runs for the chosen head, or ClearData
    /// runs when the blank item is chosen.
    /// </summary>
    protected void ddExpense_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            txtAmount.Text = string.Empty;           
            lblUnit.Text = string.Empty;
            lblRate.Text = string.Empty;
            txtUnitVale.Text = string.Empty;
            txtRemarks.Text = string.Empty;
            txtExpFnlAmt.Text = string.Empty;
            if (ddExpense.SelectedValue != "")
            {                
                bindLimtGrid(General.GetCurrentEmp(), Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(ddExpense.SelectedValue)), 
                             Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(hdnCityTypeID.Value)),
                             Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(ddlTravelType.SelectedValue)));
            }
            else
            {
                ClearData();               
            }
        }
        catch (Exception ex)
        {
        }
    }
    /// <summary>
    /// Derives the amount as units times the configured rate. For example, 120 units at a rate of 8
    /// give "960", and the final amount is recalculated from that. A blank unit value only clears
    /// the amount.
    /// </summary>
    protected void txtUnitVale_TextChanged(object sender, EventArgs e)
    {
        if (txtUnitVale.Text.Trim() != "")
        {
            txtAmount.Text = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(txtUnitVale.Text) * Microsoft.VisualBasic.Conversion.Val(lblRate.Text));
            CalculateFinalAmt();
        }
        else
        {
            txtAmount.Text = string.Empty;
        }
    }
    /// <summary>
    /// Resets and refreshes the list, then sends the browser back to the page it came from, when a
    /// referrer exists.
    /// </summary>
    protected void btnDone_Click(object sender, EventArgs e)
    {
        try
        {
            string strURL = null;
            lblHeader.Text = "Unclaimed expense list";
            Empty();
            FillListView();
            ShowHideView(true);
            Uri obj = Request.UrlReferrer;
            if (obj != null)
            {
                strURL = obj.OriginalString;
                Response.Redirect(strURL, false);
            }
        }
        catch (Exception ex)
        {
        }
    }
    /// <summary>
    /// Behaves like ddlCity_SelectedIndexChanged and also reloads the currency list and rate
    /// through SetExpenseType. If either selection is blank, the head details are cleared.
    /// </summary>
    protected void ddlTravelType_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            if (ddlCity.SelectedValue != "" && ddlTravelType.SelectedValue != "")
            {
                FillExpense("");
                FillDropDown();
                ddExpense_SelectedIndexChanged(null, null);
                if (ddExpense.Items.Count > 0)
                {
                    pnlExpenseItem.Visible = true;
                    ddlTravelReq.Enabled = false;
                    ddlCity.Enabled = false;
                    ddlTravelType.Enabled = false;
                    SetExpenseType();                  
                    ShowJobIDInvoiceNo();
                }
                else
                {
                    lblError1.Text = "* Expense Heads are not defined for you. Contact your administrator.";
                    return;
                }
            }
            else
            {
                ClearData();
            }
        }
        catch (Exception ex)
        {
        }
    }

    /// <summary>
    /// List-screen travel type change. It resolves the city type when both filters are set and
    /// hides the selection controls until the list is filtered again.
    /// </summary>
    protected void ddlTravelType1_SelectedIndexChanged(object sender, EventArgs e)
    {
        if (ddlTravelType1.SelectedValue != "" && ddlCity1.SelectedValue != "")
        {
            FillExpense("FirstScreen");
        }
        divForChecking.Style.Add("display", "none");
    }
    protected void ddlCity1_SelectedIndexChanged(object sender, EventArgs e)
    {
        if (ddlTravelType1.SelectedValue != "" && ddlCity1.SelectedValue != "")
        {
            FillExpense("FirstScreen");
        }
        divForChecking.Style.Add("display", "none");
    }
    /// <summary>
    /// Fills the entry form from the chosen travel request. Travel type and city each get only the
    /// request's item, with no blank, so it is selected at once. The date defaults to the request
    /// start when one is set.
    /// </summary>
    protected void ddlTravelReq_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            ddlTravelType.Items.Clear();
            ddlCity.Items.Clear();
            obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));
            SpineExpense.TravelRequest objTravelRequest = new SpineExpense.TravelRequest();
            objTravelRequest.FillTravelRequest(Convert.ToInt32(ddlTravelReq.SelectedValue));
            ddlTravelType.Items.Insert(0, 
                new System.Web.UI.WebControls.ListItem(
                    Convert.ToString(objTravelRequest.TravelType), Convert.ToString(objTravelRequest.TravelTypeID)));

            ddlCity.Items.Insert(0, 
                new System.Web.UI.WebControls.ListItem(
                    Convert.ToString(objTravelRequest.CityName), Convert.ToString(objTravelRequest.CityID)));

            if (objTravelRequest.FromDate != DateTime.MinValue)
            {
                txtDate.Text = SpineCommon.GlobalFunctions.FormatDate(objTravelRequest.FromDate, 6);
            }

            // The city type is stored before FillDropDown runs, so the expense heads match the
            // request's city.
            obExpense.GetExpenseCityMasterDetails(Convert.ToInt32(ddlCity.SelectedValue));
            hdnCityTypeID.Value = Convert.ToString(obExpense.ExpenseCityTypeID);

            lblFromCity.Text = objTravelRequest.FromCityName;
            divFromCity.Visible = true;
            FillDropDown();
            FillExpense("");
            ClearData();
            if (ddExpense.Items.Count > 0)
            {
                pnlExpenseItem.Visible = true;
                ddlTravelReq.Enabled = false;
                ddlCity.Enabled = false;
                ddlTravelType.Enabled = false;
                // The claim type is locked so every item added for this request keeps the claim
                // type the request list was loaded with.
                drpClaimType1.Enabled = false;                

                ShowJobIDInvoiceNo();
            }
            else
            {
                lblError1.Text = "* Expense Heads are not defined for you. Contact your administrator.";
                return;
            }
        }
        catch (Exception ex)
        {
        }
    }
    
    /// <summary>
    /// Switches both screens to claiming with travel. All selections, dates and lists are reset,
    /// and the claim types go back to "0". The drpClaimType1 handler runs last, which sets
    /// hdnClaimType back to "Claimable" and reloads the request list.
    /// </summary>
    protected void rdWithTravel_CheckedChanged(object sender, EventArgs e)
    {
        hdnCityTypeID.Value = "0";
        Label7.Visible = true;
        ddlTravelReq.Visible = true;
        Label6.Visible = true;
        drpTravelReq.Visible = true;
        drpTravelReq.SelectedIndex = -1;
        ddlTravelType1.Items.Clear();
        ddlCity1.Items.Clear();
        divClaimType1.Visible = true;
        divdrpClaimType2.Visible = true;
        drpClaimType2.SelectedValue = "0";
        drpClaimType1.SelectedValue = "0";
        drpClaimType2_SelectedIndexChanged("", e);
        hdnClaimType.Value = "";
        drpClaimType1_SelectedIndexChanged("", e);       
        drpClaimType1.Enabled = true;
        txtFromExpDate.Enabled = true;
        txtToExpDate.Enabled = true;
        txtFromExpDate.Text = string.Empty;
        txtToExpDate.Text = string.Empty;
        ddlTravelReq.Enabled = true;
        ddlTravelReq.SelectedIndex = -1;
        ddlTravelType.Items.Clear();
        ddlCity.Items.Clear();
        lblCity.Text = "City (To City) *";
        lblCity1.Text = "City (To City) *";
        Label8.Text = "Travel Type *";
        lblTravelType.Text = "Travel Type *";
        divForChecking.Style.Add("display", "none");
        ClearData();
    }
    /// <summary>
    /// Switches both screens to claiming without travel. The request selectors and claim type
    /// selectors are hidden. FillEmpTravelType_City(true) loads the full travel type and city
    /// lists, and the travel type labels become "Transport Type".
    /// </summary>
    protected void rdWithoutTravel_CheckedChanged(object sender, EventArgs e)
    {
        hdnCityTypeID.Value = "0";
        Label7.Visible = false;
        ddlTravelReq.Visible = false;
        Label6.Visible = false;
        drpTravelReq.Visible = false;
        ddlTravelType.Enabled = true;
        ddlCity.Enabled = true;
        FillEmpTravelType_City(true);
        lblCity.Text = "City *";
        lblCity1.Text = "City *";
        Label8.Text = "Transport Type *";
        Label8.ToolTip = "Refer Travel Type in Master";
        lblTravelType.Text = "Transport Type *";
        lblTravelType.ToolTip = "Refer Travel Type in Master";
        divFromCity.Visible = false;
        divForChecking.Style.Add("display", "none");
        ClearData();
        divClaimType1.Visible = false;
        divdrpClaimType2.Visible = false;
        hdnClaimType.Value = "";
        txtFromExpDate.Enabled = true;
        txtToExpDate.Enabled = true;
        txtFromExpDate.Text = string.Empty;
        txtToExpDate.Text = string.Empty;
    }

    /// <summary>
    /// Shows the job id and invoice number inputs only when their settings are "Y".
    /// </summary>
    private void ShowJobIDInvoiceNo()
    {
        if (Convert.ToString(hdnJobID.Value == null ? "" : hdnJobID.Value) == "Y")
        {
            divJobID.Visible = true;
        }
        else
        {
            divJobID.Visible = false;
        }
        if (Convert.ToString(hdnInvoiceNo.Value == null ? "" : hdnInvoiceNo.Value) == "Y")
        {
            divInvoiceNo.Visible = true;
        }
        else
        {
            divInvoiceNo.Visible = false;
        }
    }
    
    /// <summary>
    /// The rate is fetched before the lock is applied, because GetCurrencyRate unlocks the rate box
    /// for any currency other than id "1".
    /// </summary>
    protected void ddCurrencyName_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            if (ddCurrencyName.SelectedValue != "")
            {
                GetCurrencyRate();
                lockCurrencyRate();
                CalculateFinalAmt();
            }

        }
        catch (Exception ex)
        {
            lblError1.Text = "Something Went Wrong!";
        }
    }
    /// <summary>
    /// Loads the currency list and filters it to the selected CurrencyId. The rate is shown to four
    /// decimals, so 82.5 becomes "82.5000". The filter needs a matching row at dv[0]. Currency id
    /// "1" is fixed at "1.00" and read-only.
    /// </summary>
    private void GetCurrencyRate()
    {
        SqlDataSource sqlData = new SqlDataSource();        
        obExpense = new SpineExpense.ExpenseEntry(Convert.ToString(Session["Provider"]));        
        obExpense.GetCurrencyMastNameList(ref sqlData, General.GetCurrentEmp());
              
        sqlData.FilterExpression = "CurrencyId=" + ddCurrencyName.SelectedValue;
        DataView dv = (DataView)sqlData.Select(DataSourceSelectArguments.Empty);
        txtExpConvRate.Text = string.Format("{0:0.0000}", Microsoft.VisualBasic.Conversion.Val(Convert.ToString(dv[0]["ConvRate"])));
        if (ddCurrencyName.SelectedValue == "1")
        {
            txtExpConvRate.Text = "1.00";
            txtExpConvRate.ReadOnly = true;
            txtExpConvRate.BackColor = Color.LightGray;
        }
        else
        {
            txtExpConvRate.ReadOnly = false;
            txtExpConvRate.BackColor = Color.White;
        }
        // The filter is cleared so later selects on this data source are not limited to one
        // currency.
        sqlData.FilterExpression = "";
    }
    /// <summary>
    /// Locks the rate box only for the default currency, when conversion and rate locking are both
    /// "Y". It never unlocks the box itself.
    /// </summary>
    private void lockCurrencyRate()
    {
        if (hdnShowCurrConv.Value == "Y" && ddCurrencyName.SelectedValue == hdnDefaultCurrency.Value && hdnLockCurRate.Value == "Y")
        {
            txtExpConvRate.ReadOnly = true;
            txtExpConvRate.BackColor = Color.LightGray;
        }
    }
    /// <summary>
    /// The final amount is amount times rate, with two decimals. For example, 100 × 1.00 gives
    /// "100.00". A non-numeric amount or rate gives "0.00" rather than blank.
    /// </summary>
    private void CalculateFinalAmt()
    {
        try
        {
            txtExpFnlAmt.Text = "";
            if (Microsoft.VisualBasic.Information.IsNumeric(txtAmount.Text) && Microsoft.VisualBasic.Information.IsNumeric(txtExpConvRate.Text))
            {
                txtExpFnlAmt.Text = string.Format("{0:0.00}",
                   Microsoft.VisualBasic.Conversion.Val(txtAmount.Text == null ? "" : txtAmount.Text) *
                   Microsoft.VisualBasic.Conversion.Val(txtExpConvRate.Text == null ? "" : txtExpConvRate.Text)
                   );
            }
            else
            {
                txtExpFnlAmt.Text = "0.00";
            }
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = "Something Went Wrong!";
        }
    }
    /// <summary>
    /// Fills the currency list and selects the default when conversion is on. Otherwise the list
    /// holds a single INR item with id "1" and a locked rate. obExpense must already exist in this
    /// request, as FillDropDown creates it before calling this.
    /// </summary>
    private void SetExpenseType()
    {
        
        if (hdnShowCurrConv.Value == "Y")
        {
            obExpense.GetCurrencyMastNameList(ref SqlDataSource1, General.GetCurrentEmp());           
            ddCurrencyName.DataBind();
            if (hdnDefaultCurrency.Value != "")
            {
                ddCurrencyName.SelectedValue = hdnDefaultCurrency.Value;               
            }
        }
        else
        {
            ddCurrencyName.Items.Clear();
            ddCurrencyName.Items.Add(new ListItem("INR", "1"));
            txtExpConvRate.ReadOnly = true;
            txtExpConvRate.BackColor = Color.LightGray;
        }
        GetCurrencyRate();
        lockCurrencyRate();
    }

   
    protected void txtExpConvRate_TextChanged(object sender, EventArgs e)
    {
        CalculateFinalAmt();
    }
    /// <summary>
    /// Handles "No" on the over-limit popup. The current upload names are kept for cleanup, the
    /// confirmation flag is reset and hdnAction is set to "No". The save is then rerun, so
    /// validateData shows the exceeded limit message.
    /// </summary>
    protected void btnCancle_Click(object sender, EventArgs e)
    {
        hdnExpFileUpload.Value = hdnUploadedFile.Value;
        hdnExpPayFileUpload.Value = hdnUploadedPaymentFile.Value;
        hdnForCkeckAllowAddAmt.Value = "0";
        hdnAction.Value = "No";
        btnSave_Click("", e);
    }
    /// <summary>
    /// Deletes a loose upload file by name. Only a bare file name, with no directory part, that
    /// starts with the current employee's "ExpVouch_" or "ExpPayVouch_" prefix is accepted. A true
    /// result from CheckFileExists_Delete makes this method return false.
    /// </summary>
    private bool DeleteDocument(string mFileName)
    {
        string MsgDeleteFile = "";
        bool function_res = false;
        if (mFileName != string.Empty)
        {
            string sEmpTCode = Convert.ToString(Session["EmpTCode"]);
            if (mFileName != Path.GetFileName(mFileName) ||
                !(mFileName.StartsWith("ExpVouch_" + sEmpTCode + "_") || mFileName.StartsWith("ExpPayVouch_" + sEmpTCode + "_")))
            {
                return false;
            }
            if (General.CheckFileExists_Delete(General.GetUserDataPath(Claim_ExpenseVouch, mFileName), ref MsgDeleteFile))
            {
                return false;
            }
            function_res = true;
        }
        return function_res;
    }

    /// <summary>
    /// The header checkbox copies its state to every row's checkbox.
    /// </summary>
    protected void chkItem1_CheckedChanged(object sender, EventArgs e)
    {
        try
        {
            CheckBox chkitm = null;
            int i = 0;
            CheckBox chkItem1 = (CheckBox)ListView1.FindControl("chkItem1");
            for (i = 0; i < ListView1.Items.Count; i++)
            {
                chkitm = (CheckBox)ListView1.Items[i].FindControl("chkItem");
                chkitm.Checked = chkItem1.Checked;
            }

        }
        catch (Exception ex)
        {
        }
    }
    /// <summary>
    /// Unticking any row also unticks the header checkbox, so it never shows all selected while a
    /// row is clear.
    /// </summary>
    protected void chkItem_CheckedChanged(object sender, EventArgs e)
    {
        int i = 0;
        try
        {
            CheckBox chkItem1 = (CheckBox)ListView1.FindControl("chkItem1");
            CheckBox chkItemController = (CheckBox)sender;
            if (chkItem1.Checked == true)
            {
                if (chkItemController.Checked == false)
                {
                    chkItem1.Checked = false;
                }
            }

        }
        catch (Exception ex)
        {
        }
    }
    /// <summary>
    /// Shows the selection controls and rebinds the list with the current filters.
    /// </summary>
    protected void btnFilter_Click(object sender, EventArgs e)
    {
        divForChecking.Style.Add("display", "block");
        FillListView();
    }
    /// <summary>
    /// Returns the list screen to the with-travel state with empty dates, reusing the radio button
    /// handler.
    /// </summary>
    protected void btnReset_Click(object sender, EventArgs e)
    {
        rdWithTravel1.Checked = true;
        rdWithoutTravel2.Checked = false;       
        txtFromExpDate.Text = "";
        txtToExpDate.Text = "";
        rdWithTravel_CheckedChanged("", e);
    }
    protected void imgDelPAyFile_Click(object sender, ImageClickEventArgs e)
    {
        hdnUploadedPaymentFile.Value = string.Empty;
        ShowPaymentDocLink();
    }

    /// <summary>
    /// Row-level counterpart of imgDelFile_Click for payment bills. The file name is read from
    /// hdnPaybillDoc, and true tells DeleteDocument the file is a payment bill.
    /// </summary>
    protected void imgDelPaybill_Click(object sender, ImageClickEventArgs e)
    {
        System.Web.UI.WebControls.ImageButton imgDelFile = (System.Web.UI.WebControls.ImageButton)sender;
        HiddenField hdnAttachmentValue = null;
        HiddenField hdnSerialNo = null;
        hdnAttachmentValue = (HiddenField)imgDelFile.Parent.FindControl("hdnPaybillDoc");
        hdnSerialNo = (HiddenField)imgDelFile.Parent.FindControl("hdnSerialNo");
        DeleteDocument(hdnAttachmentValue.Value, Convert.ToInt32(hdnSerialNo.Value), true);
        hdnUploadedPaymentFile.Value = string.Empty;
    }

    /// <summary>
    /// Records the claim type text, which stops FillDropDown from rebuilding the claim lists. It
    /// then reloads the entry-form request list for that claim type, "0" or "1". If travel requests
    /// are unavailable, the setting is switched off and the radio buttons are hidden.
    /// </summary>
    protected void drpClaimType1_SelectedIndexChanged(object sender, EventArgs e)
    {
        hdnClaimType.Value = drpClaimType1.SelectedItem.Text;
        SelmeZo.SelmeZo _EssApp = new SelmeZo.SelmeZo();
        _EssApp.ValidateHRMobile(Convert.ToString(Session["ModuleKey"]));
        ddlTravelReq.Items.Clear();
        if (_EssApp.TravelDesk && hdnShowTravelReqTE.Value == "Y")
        {
            int Count = 0;
            divTravelReq.Visible = true;
            SpineHREss.SearchData.TravelRequest(ref Count, ref SqlDataSource4, General.GetCurrentEmp(), "", Convert.ToString(Session["Provider"]), Convert.ToInt32(drpClaimType1.SelectedValue));
            DataSourceSelectArguments args = new DataSourceSelectArguments();
            DataView dv = (DataView)SqlDataSource4.Select(args);
            DataTable dtresult = dv.ToTable();
            if (dtresult != null && dtresult.Rows.Count > 0)
            {
                dtresult.Columns.Add("Travel Location");
                for (int i = 0; i < dtresult.Rows.Count; i++)
                {
                    dtresult.Rows[i]["Travel Location"] = dtresult.Rows[i]["RequestID"] + "-" + dtresult.Rows[i]["Purpose"] + " (" + dtresult.Rows[i]["FromCity"] + " To " + dtresult.Rows[i]["ToCity"] + ")";
                }
                drpTravelReq.DataSource = dtresult;
                drpTravelReq.DataTextField = "Travel Location";
                drpTravelReq.DataValueField = "RequestID";
                drpTravelReq.DataBind();
                drpTravelReq.Items.Insert(0, "");
                divTravelReqfront.Visible = true;
                ddlTravelReq.DataSource = dtresult;
                ddlTravelReq.DataTextField = "Travel Location";
                ddlTravelReq.DataValueField = "RequestID";
                ddlTravelReq.DataBind();
                ddlTravelReq.Items.Insert(0, "");
            }
            rdWithTravel1.Checked = true;
            lblCity.Text = "City (To City) *";
            lblCity1.Text = "City (To City) *";
        }
        else
        {
            hdnShowTravelReqTE.Value = "N";
            divWithRadionOption.Visible = false;
            divWithRadionOption1.Visible = false;
        }
    }
    /// <summary>
    /// Resets the list-screen filters for a new claim type. The header claim type is mirrored and
    /// locked. The list-screen request list is reloaded for that claim type, while the entry-form
    /// request list is left as it is. The selection controls stay hidden until the list is
    /// filtered.
    /// </summary>
    protected void drpClaimType2_SelectedIndexChanged(object sender, EventArgs e)
    {
        rdWithoutTravel2.Checked = false;        
        txtFromExpDate.Text = "";
        txtToExpDate.Text = "";
        txtFromExpDate.Enabled = true;
        txtToExpDate.Enabled = true;
        ddlTravelType1.Items.Clear();
        ddlCity1.Items.Clear();
        FillEmpTravelType_City();
        drpClaimType.SelectedValue = drpClaimType2.SelectedValue;
        drpClaimType.Enabled = false;
        drpTravelReq.Items.Clear();
        SelmeZo.SelmeZo _EssApp = new SelmeZo.SelmeZo();
        _EssApp.ValidateHRMobile(Convert.ToString(Session["ModuleKey"]));
        if (_EssApp.TravelDesk && hdnShowTravelReqTE.Value == "Y")
        {
            int Count = 0;
            divTravelReq.Visible = true;
            SpineHREss.SearchData.TravelRequest(ref Count, ref SqlDataSource4, General.GetCurrentEmp(), "", Convert.ToString(Session["Provider"]), Convert.ToInt32(drpClaimType2.SelectedValue));
            DataSourceSelectArguments args = new DataSourceSelectArguments();
            DataView dv = (DataView)SqlDataSource4.Select(args);
            DataTable dtresult = dv.ToTable();
            if (dtresult != null && dtresult.Rows.Count > 0)
            {
                divTravelReqfront.Visible = true;
                dtresult.Columns.Add("Travel Location");
                for (int i = 0; i < dtresult.Rows.Count; i++)
                {
                    dtresult.Rows[i]["Travel Location"] = dtresult.Rows[i]["RequestID"] + "-" + dtresult.Rows[i]["Purpose"] + " (" + dtresult.Rows[i]["FromCity"] + " To " + dtresult.Rows[i]["ToCity"] + ")";
                }
                drpTravelReq.DataSource = dtresult;
                drpTravelReq.DataTextField = "Travel Location";
                drpTravelReq.DataValueField = "RequestID";
                drpTravelReq.DataBind();
                drpTravelReq.Items.Insert(0, "");
            }
        }
        divForChecking.Style.Add("display", "none");
    }
}

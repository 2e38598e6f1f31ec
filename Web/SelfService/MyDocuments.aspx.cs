/*
 * Lists the documents an employee is asked to provide and lets them upload, open and remove their
 * files, with a second grid for generated letters. Page_Load checks access once. On every request
 * it refills the document data source and works out EmpTCode and the CompanyCode_EmpTCode_ file
 * prefix, which the row binding, upload and remove handlers rely on. gvDetails_RowDataBound turns
 * each record into download and remove links and puts the record id and name on the row controls.
 * The upload and remove handlers read those values back, write or delete the file and update the
 * record. Where files are stored depends on General.IsWebPayrollDB: one subfolder per document
 * name under /MileStone, or prefixed files in the flat /EmpDoc folder.
 */
#pragma warning disable CA1416
using System;
using System.Data;
using System.Web;
using System.Web.UI;
using SpineWorkFlow;
using SpineHREss;
using AjaxControlToolkit;
using System.Web.UI.WebControls;
using System.IO;
using System.Text;
using SpineCommon;
using SpineAttendance;
using HRUserSetup;
using System.Drawing;

public partial class SelfService_MyDocuments : System.Web.UI.Page
{
    SpineAttendance.SwipeRequest objSwipe = null;
    SpineWorkFlow.WorkFlowRules objWorkFlow = null;

    HRUserSetup.PayslipUserSetUp objUserSetUp = null;

    SpineAttendance.TimeSheet objSheet = null;

    System.Web.UI.WebControls.ListItem lst = null;

    DateTime dtFromProcess = System.DateTime.MinValue;
    DateTime dtToProcess = System.DateTime.MinValue;

    int MnthYear = 0;
    string LockSt = "";
    int MaxReqDone = 0;

    #region Control Columns

    /// <summary>
    /// Cell indexes into gvDetails rows. They must match the column order of the grid markup,
    /// because RowDataBound reads, rewrites and hides cells by these positions rather than by field
    /// name.
    /// </summary>
    private const int ctplLink = 0; // Hyperlink

    private const int cBtnUpload = 1; //Button Upload
    private const int cRemoveDoc = 2; //Link remove
    private const int cMM_name = 3; //Document
    private const int cMe_docName = 4; //Remark
    private const int cMe_completed = 5; //authorized
    private const int cMm_docflag = 6; //Doc Flag
    private const int cMM_ID = 7; //DOcument ID
    private const int cApproverRemark = 8; //Approver Remark
    private const int cForOnboardMand = 9;

    /// <summary>
    /// Cell indexes for the letter grid columns.
    /// </summary>
    private const int cemp_code = 1;
    private const int cCategory = 2;
    private const int cGeneratedDT = 3;
    private const int cRemark = 4;
    private const int FileName = 5;



    #endregion

    # region "Variables"

    string EmpTCode = "";
    string filePrefix = "";
    /// <summary>
    /// Folder names passed to General.GetUserDataPath. /EmpDoc holds prefixed uploads in one flat
    /// folder, /MileStone holds one subfolder per document name, and the two Output folders hold
    /// generated letters chosen by the letter source type.
    /// </summary>
    string SelfServiceMyDoc_EmpDoc_DocPath = "/EmpDoc";
    string SelfServiceMyDoc_MileStone_DocPath = "/MileStone";
    string SelfServiceMy_LetterPath = "/Output/LetterWriting";

    string SelfServiceMy_DocxLetterPath = "/Output/DocxBuilder";

    /// <summary>
    /// Per-row scratch value, reset at the start of each flagged data row; whether it is non-empty
    /// after the link is built decides if the remove button is armed for that row.
    /// </summary>
    string uploadedFileName = string.Empty;

    DataTable dtDATypeHoliday = null;
    SpineHREss.EmpPersonalDetail obj = null;
    HRUserSetup.WebSetUp objWebsetup = null;
    HRUserSetup.PayslipUserSetUp usersetup = null;
    #endregion

    protected void Page_Load(object sender, EventArgs e)
    {
        // Any exception is swallowed, so a failure part way through leaves the later steps undone
        // and the page renders with whatever was already loaded.
        try
        {
            lblTopHeader.Text = "My Documents";

            if (IsPostBack == false)
            {
                // With coc=1 the page is opened from onboarding, so General.NewEmployee is flagged
                // and the page access check is skipped; any other value must pass
                // ValidatePageAccess.
                if (Convert.ToString(Request.QueryString["coc"] ?? "") == "1")
                {
                    General.NewEmployee = true;
                }
                else
                {
                    // A result of 0 returns from Page_Load before any data is loaded, so the grids
                    // stay unbound for that request.
                    if (General.ValidatePageAccess(Request.AppRelativeCurrentExecutionFilePath + Request.Url.Query) == 0) { return; }
                }

                btnBack.NavigateUrl = Session["AppBaseUrl"] + "/QuickInfo.aspx";

                // The employee code is stored only on the first request; postbacks read it back
                // from this hidden field, which every handler below converts with Convert.ToInt32.
                hdnEmpCode.Value = Convert.ToString(General.GetCurrentEmp());

                // Makes sure the flat upload folder exists before any link or upload refers to it.
                if (General.CheckDirectoryExists(General.GetUserDataPath(SelfServiceMyDoc_EmpDoc_DocPath)) == false)
                {
                    General.CreateDirectory(General.GetUserDataPath(SelfServiceMyDoc_EmpDoc_DocPath));
                }
            }

            // Runs on every request, postbacks included, because EmpTCode, filePrefix and obj are
            // instance fields that start empty on each request and are needed by the row binding
            // and by the upload and remove handlers.
            LoadDataListView();

            usersetup = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
            usersetup.GetOtherWebUserSetup();
            // Passes the zip upload setting to the page through a hidden field.
            hdnAllowZip.Value = Convert.ToString(usersetup.UploadZipFile);

            // The letter grid is shown only for the web payroll database. LoadEmployeeLetter must
            // come after LoadDataListView because it reuses the EmpTCode set there.
            if (General.IsWebPayrollDB())
            {
                tdLetterGrid.Visible = true;
                LoadEmployeeLetter();
            }

        }
        catch (Exception)
        {
        }
    }

    /// <summary>
    /// Binds the milestone data source and works out EmpTCode and filePrefix. When the MgrDesk
    /// query value decodes to text, the list is filled for the employee code carried in MgrDesk,
    /// but EmpTCode and filePrefix still come from hdnEmpCode. Example: company code AB and
    /// EmpTCode E01 give the prefix AB_E01_.
    /// </summary>
    protected void LoadDataListView()
    {
        obj = new SpineHREss.EmpPersonalDetail(Convert.ToString(Session["Provider"]));
        if (General.DecodeMgrDesk(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
        {
            obj.CallFill_EmpMileStone(ref SqlDataSource2, Convert.ToInt32(hdnEmpCode.Value));
        }
        else
        {
            obj.CallFill_EmpMileStone(ref SqlDataSource2, Convert.ToInt32(General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? ""))));
        }
        SpineHREss.EmpInfo objEmpInfo = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));
        objEmpInfo.CallFill_EmpInfo(Convert.ToInt32(hdnEmpCode.Value));
        EmpTCode = objEmpInfo.EmpTCode;
        filePrefix = Convert.ToString(Session["CompanyCode"]) + "_" + objEmpInfo.EmpTCode + "_";
    }

    /// <summary>
    /// Fills the letter data source only when the MgrDesk value decodes to empty, so no letters are
    /// listed for a MgrDesk request. filePrefix is rebuilt from the EmpTCode already set by
    /// LoadDataListView.
    /// </summary>
    protected void LoadEmployeeLetter()
    {
        obj = new SpineHREss.EmpPersonalDetail(Convert.ToString(Session["Provider"]));
        if (General.DecodeData(Convert.ToString(Request.QueryString["MgrDesk"] ?? "")) == "")
        {
            obj.CallFill_EmployLetter(ref SqlDataSource1, Convert.ToInt32(hdnEmpCode.Value));
        }
        filePrefix = Convert.ToString(Session["CompanyCode"]) + "_" + EmpTCode + "_";
    }

    protected void btnSave_Click(object sender, EventArgs e)
    {
    }

    protected void btnCancel_Click(object sender, EventArgs e)
    {
        Response.Redirect(Request.Url.OriginalString);
        LoadDataListView();
    }

    protected void dpInout_SelectedIndexChanged(object sender, EventArgs e)
    {
    }

    /// <summary>
    /// Applies the mobile theme; ASP.NET only accepts a page theme during PreInit.
    /// </summary>
    private void Page_PreInit(object sender, EventArgs e)
    {
        this.Page.Theme = General.MobileTheme;
    }

    protected void txtFromDate_TextChanged(object sender, EventArgs e)
    {
    }

    protected void drpSwipeType_SelectedIndexChanged(object sender, EventArgs e)
    {
        dpInout_SelectedIndexChanged(sender, e);
    }

    protected void drpSwipeCategory_SelectedIndexChanged(object sender, EventArgs e)
    {
        dpInout_SelectedIndexChanged(sender, e);
    }

    protected void drpAutoShifts_SelectedIndexChanged(object sender, EventArgs e)
    {
        dpInout_SelectedIndexChanged(sender, e);
    }

    bool UploadFile()
    {
        return false;
    }

    /// <summary>
    /// Points a hyperlink at fdm.aspx in a new window, passing the /EmpDoc path and the bare file
    /// name through General.EncodeData as the fpath and fname query values. Exceptions are
    /// swallowed, leaving the link only partly set.
    /// </summary>
    private void SetDocLink(string mDocFile, string mEmp_T_Code, HyperLink lnkCtrlDoc)
    {
        try
        {
            lnkCtrlDoc.Target = "_blank";
            lnkCtrlDoc.Text = "Document";

            StringBuilder sTrack = new StringBuilder();
            sTrack.Append("../fdm.aspx?fpath=");
            sTrack.Append(General.EncodeData(SelfServiceMyDoc_EmpDoc_DocPath + "/" + mDocFile));
            sTrack.Append("&fname=");
            sTrack.Append(General.EncodeData(Convert.ToString(mDocFile)));

            lnkCtrlDoc.NavigateUrl = sTrack.ToString();
        }
        catch (Exception)
        { }
    }

    /// <summary>
    /// Runs for every grid row. The header pass renames and hides columns by their data field
    /// names. Each data row gets a download link, a Base64 id$name value on the upload link, a
    /// remove button that carries the stored file name, and an HTML summary of remark,
    /// authorization and manager remark.
    /// </summary>
    protected void gvDetails_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        try
        {
            HyperLink uploadLink = null;
            LinkButton lnkButton = null;
            if (e.Row.RowType == DataControlRowType.Header)
            {
                // Header cell text is the data field name and is compared in lower case.
                for (int i = 0; i < e.Row.Cells.Count; i++)
                {
                    switch (e.Row.Cells[i].Text.ToLower())
                    {
                        case "mm_name":
                            e.Row.Cells[i].Text = "Particular";
                            e.Row.Cells[i].Width = Unit.Percentage(30);
                            e.Row.Cells[i].Visible = false;
                            break;
                        case "me_docname":
                            e.Row.Cells[i].Text = "Remark";
                            e.Row.Cells[i].Width = Unit.Percentage(30);
                            e.Row.Cells[i].Visible = false;
                            break;
                        case "me_completed":
                            e.Row.Cells[i].Text = "Authorized";
                            e.Row.Cells[i].Width = Unit.Percentage(20);
                            break;
                        case "mm_docflag":
                            e.Row.Cells[i].Visible = false;
                            break;
                        case "Upload File":
                            e.Row.Cells[i].Text = "Particular";
                            break;
                        case "approverremark":
                            e.Row.Cells[i].Text = General.HODCaption + " Remark";
                            e.Row.Cells[i].Width = Unit.Percentage(20);
                            e.Row.Cells[i].Visible = false;
                            break;
                    }
                }
                // These two header cells are set by position after the name-based pass.
                e.Row.Cells[cForOnboardMand].Text = "Mandatory";
                e.Row.Cells[cRemoveDoc].Visible = false;
            }
            if (e.Row.RowType == DataControlRowType.DataRow)
            {
                // Marks on the page that at least one data row was bound.
                hdnForbr.Value = "1";
                HyperLink selfCtrl = (HyperLink)e.Row.FindControl("uploadLink");
                HyperLink removeCtrl = (HyperLink)e.Row.FindControl("HyperLink1");
                LinkButton removeCtrl1 = (LinkButton)e.Row.FindControl("lnkRemoveDoc");
                Literal ltrlAllDetails = (Literal)e.Row.FindControl("ltrlAllDetails");

                StringBuilder sbData = new StringBuilder();

                e.Row.Cells[cRemoveDoc].Visible = false; //Link remove
                // Only rows with document flag Y get file links and upload or remove controls;
                // other rows just have the remove cell disabled.
                if (e.Row.Cells[cMm_docflag].Text == "Y")
                {
                    uploadedFileName = string.Empty;
                    StringBuilder sTrack = new StringBuilder();
                    sTrack.Append("~/fdmMgr.aspx?fpath=");

                    removeCtrl = (HyperLink)e.Row.FindControl("HyperLink1");

                    removeCtrl.Target = "_new";
                    removeCtrl.CssClass = "linkStyle";

                    if (General.IsWebPayrollDB())
                    {
                        if (Convert.ToString(e.Row.Cells[cMe_docName].Text ?? "") != "")
                        {
                            sTrack.Append(General.EncodeData(SelfServiceMyDoc_MileStone_DocPath + "/" + e.Row.Cells[cMM_name].Text + "/" + e.Row.Cells[cMe_docName].Text));
                            sTrack.Append("&fname=");
                            sTrack.Append(General.EncodeData(Convert.ToString(e.Row.Cells[cMe_docName].Text)));
                            sTrack.Append("&pagetype=");
                            sTrack.Append(General.EncodeData("mydoc"));
                            sTrack.Append("&cdInfo=");
                            sTrack.Append(General.EncodeData(Convert.ToString(Session["EmpTCode"])));
                            // Bound cell text is HTML-encoded, so it is decoded before being used
                            // as a file name; for example &amp; becomes &.
                            uploadedFileName = Server.HtmlDecode(e.Row.Cells[cMe_docName].Text);
                        }
                        else
                        {
                            sTrack.Append(General.EncodeData(SelfServiceMyDoc_MileStone_DocPath + "/" + e.Row.Cells[cMM_name].Text + "/" + e.Row.Cells[cMe_docName].Text));
                            sTrack.Append("&fname=");
                            sTrack.Append(General.EncodeData(Convert.ToString(e.Row.Cells[cMe_docName].Text)));
                            sTrack.Append("&pagetype=");
                            sTrack.Append(General.EncodeData("mydoc"));
                            sTrack.Append("&cdInfo=");
                            sTrack.Append(General.EncodeData(Convert.ToString(Session["EmpTCode"])));
                            uploadedFileName = Server.HtmlDecode(e.Row.Cells[cMe_docName].Text).Trim();
                        }
                    }
                    else
                    {
                        // The stored name is tried first with filePrefix in front, for example
                        // AB_E01_ plus offer.pdf. If no such file exists, the link and the remove
                        // name use the stored name as it is.
                        if (General.CheckFileExists(General.GetUserDataPath(SelfServiceMyDoc_EmpDoc_DocPath, filePrefix + e.Row.Cells[cMe_docName].Text)))
                        {
                            sTrack.Append(General.EncodeData(SelfServiceMyDoc_EmpDoc_DocPath + "/" + filePrefix + Convert.ToString(e.Row.Cells[cMe_docName].Text)));
                            sTrack.Append("&fname=");
                            sTrack.Append(General.EncodeData(filePrefix + Convert.ToString(e.Row.Cells[cMe_docName].Text)));
                            sTrack.Append("&pagetype=");
                            sTrack.Append(General.EncodeData("mydoc"));
                            sTrack.Append("&cdInfo=");
                            sTrack.Append(General.EncodeData(Convert.ToString(Session["EmpTCode"])));
                            uploadedFileName = filePrefix + Server.HtmlDecode(e.Row.Cells[cMe_docName].Text);
                        }
                        else
                        {
                            sTrack.Append(General.EncodeData(SelfServiceMyDoc_EmpDoc_DocPath + "/" + Convert.ToString(e.Row.Cells[cMe_docName].Text)));
                            sTrack.Append("&fname=");
                            sTrack.Append(General.EncodeData(Convert.ToString(e.Row.Cells[cMe_docName].Text)));
                            sTrack.Append("&pagetype=");
                            sTrack.Append(General.EncodeData("mydoc"));
                            sTrack.Append("&cdInfo=");
                            sTrack.Append(General.EncodeData(Convert.ToString(Session["EmpTCode"])));
                            uploadedFileName = Server.HtmlDecode(e.Row.Cells[cMe_docName].Text).Trim();
                        }
                    }



                    e.Row.Cells[cMM_name].CssClass = "custDocName";


                    removeCtrl.NavigateUrl = sTrack.ToString();

                    selfCtrl = (HyperLink)e.Row.FindControl("uploadLink");
                    //Encode with payload
                    byte[] bylable = System.Text.Encoding.UTF8.GetBytes(e.Row.Cells[cMM_ID].Text + "$" + e.Row.Cells[cMM_name].Text);
                    // The document id and name are joined with $ and Base64 encoded.
                    // fileuploadctrl_UploadedComplete decodes this shape from hdnMMID1 and splits
                    // it on $, so id 12 and name PAN travel as the Base64 form of 12$PAN.
                    selfCtrl.NavigateUrl = Convert.ToBase64String(bylable);
                    selfCtrl.CssClass = "linkStyle link";

                    // Authorized rows (Y) lose the upload link style and have the remove cell
                    // disabled.
                    if (e.Row.Cells[cMe_completed].Text == "Y")//Lock Data
                    {
                        e.Row.Cells[cRemoveDoc].Enabled = false;
                        selfCtrl.CssClass = "";
                    }
                    else
                    {
                        // Trim also removes the non-breaking space that an empty GridView cell
                        // decodes to, so a row with no stored file disables its remove button.
                        if (uploadedFileName.Trim() != string.Empty)
                        {
                            // The remove button carries the file name, row index, document id and
                            // document name as data- attributes; lnkRemoveDoc_Click reads them
                            // back on postback instead of loading the record again.
                            lnkButton = (LinkButton)e.Row.FindControl("lnkRemoveDoc");
                            lnkButton.CssClass = "linkStyle";
                            lnkButton.Attributes.Add("data-propname", uploadedFileName);
                            lnkButton.Attributes.Add("data-id", Convert.ToString(e.Row.RowIndex));
                            lnkButton.Attributes.Add("data-MM_id", e.Row.Cells[cMM_ID].Text);
                            lnkButton.Attributes.Add("data-MM_name", e.Row.Cells[cMM_name].Text);
                        }
                        else
                        {
                            removeCtrl1.Enabled = false;
                        }
                    }
                }
                else//After Joing Lock Data
                {
                    e.Row.Cells[cRemoveDoc].Enabled = false;
                }

                #region "Fill Item Detail - Manager"
                // Builds the summary table shown in the row's literal; cell texts are inserted as
                // they are.
                sbData.Append("<table>");
                sbData.Append("<tr><td style='width:65Px; text-align:left; vertical-align: top; '>Remark </td><td style=' vertical-align: top; '>:</td>");
                // Strips the company and employee parts from a stored prefixed name for display.
                // Example: AB_E01_offer.pdf splits into AB, E01 and offer.pdf, and when E01 equals
                // EmpTCode the cell becomes offer.pdf. Parts after the second are joined with no
                // separator, so AB_E01_my_cv.pdf shows as mycv.pdf. This runs after the links are
                // built, so the links keep the stored name.
                if (e.Row.Cells[cMe_docName].Text.Contains("_"))
                {
                    string[] strsplit = e.Row.Cells[cMe_docName].Text.Split('_');
                    if (strsplit.Length >= 3)
                    {
                        if (Convert.ToString(EmpTCode ?? "") == strsplit[1])
                        {
                            StringBuilder sbLabel = new StringBuilder();
                            for (int i = 2; i < strsplit.Length; i++)
                            {
                                sbLabel.Append(strsplit[i]);
                            }

                            e.Row.Cells[cMe_docName].Text = sbLabel.ToString();
                        }
                    }
                }

                sbData.Append("<td style=' text-align:left; overflow-wrap: anywhere;'>" + e.Row.Cells[cMe_docName].Text + "</td ></tr >");
                sbData.Append("<tr><td style='width:65Px; text-align:left;'>Authorized </td><td>:</td>");
                // Completion codes N, Y and D become No, Yes and Discard. Y also disables the
                // upload and remove controls, and D shades the row. Any other code adds no
                // Authorized value cell.
                if (e.Row.Cells[cMe_completed].Text == "N")
                {
                    e.Row.Cells[cMe_completed].Text = "No";
                    sbData.Append("<td style=' text-align:left;'>" + e.Row.Cells[cMe_completed].Text + "</td></tr >");
                }
                else if (e.Row.Cells[cMe_completed].Text == "Y")
                {
                    e.Row.Cells[cMe_completed].Text = "Yes";
                    selfCtrl.Enabled = false;
                    removeCtrl1.Enabled = false;
                    sbData.Append("<td style=' text-align:left;'>" + e.Row.Cells[cMe_completed].Text + "</td></tr >");
                }
                else if (e.Row.Cells[cMe_completed].Text == "D")
                {
                    e.Row.Cells[cMe_completed].Text = "Discard";
                    e.Row.BackColor = ColorTranslator.FromHtml("#FFE5E5");
                    sbData.Append("<td style=' text-align:left;'>" + e.Row.Cells[cMe_completed].Text + " </td></tr >");
                }
                // The onboarding flag 1 shows as Yes; any other value shows as No.
                if (e.Row.Cells[cForOnboardMand].Text == "1")
                {
                    e.Row.Cells[cForOnboardMand].Text = "Yes";
                }
                else
                {
                    e.Row.Cells[cForOnboardMand].Text = "No";
                }
                sbData.Append("<tr><td style='width:65Px; text-align:left;'>Manager Remark </td><td style=' vertical-align: top; '>:</td>");
                sbData.Append("<td style=' text-align:left; vertical-align: top; '>" + e.Row.Cells[cApproverRemark].Text + "</td></tr >");
                sbData.Append("</table>");
                ltrlAllDetails.Text = sbData.ToString();
                #endregion
            }

            // The flag and id columns stay hidden; the mandatory column shows only when the page
            // is opened with coc=1.
            if (e.Row.RowType == DataControlRowType.Header || e.Row.RowType == DataControlRowType.DataRow)
            {
                e.Row.Cells[cMm_docflag].Visible = false;
                e.Row.Cells[cMM_ID].Visible = false;

                if (Convert.ToString(Request.QueryString["coc"] ?? "") == "1")
                {
                    e.Row.Cells[cForOnboardMand].Visible = true;
                }
                else
                {
                    e.Row.Cells[cForOnboardMand].Visible = false;
                }
            }

            // Hidden on every row type; these values are read above and shown in the summary
            // literal or in links rather than as columns.
            e.Row.Cells[cMe_docName].Visible = false;
            e.Row.Cells[cMe_completed].Visible = false;
            e.Row.Cells[cApproverRemark].Visible = false;
            // Exceptions are swallowed, so a failing row leaves its remaining steps undone while
            // the rest of the grid still binds.
            e.Row.Cells[cMM_name].Visible = false;

        }
        catch (Exception)
        {

        }
    }




    /// <summary>
    /// Handles a finished asynchronous upload. The target document comes from hdnMMID1, which holds
    /// Base64 of id$name as written on the upload link; the first part goes back into hdnMMID1 and
    /// the second into hdnCustDocname. The record is written through obj, the instance
    /// LoadDataListView created in Page_Load of the same request.
    /// </summary>
    protected void fileuploadctrl_UploadedComplete(object sender, AsyncFileUploadEventArgs e)
    {
        string strFilename = "";

        lblStatus.Text = "";

        byte[] dp = Convert.FromBase64String(hdnMMID1.Value);
        string decodedString = System.Text.Encoding.UTF8.GetString(dp);
        string originalString = decodedString;

        string[] strows = originalString.Split('$');
        hdnCustDocname.Value = strows[1];
        hdnMMID1.Value = strows[0];

        // filePrefix is recomputed here from hdnEmpCode, giving the same CompanyCode_EmpTCode_
        // value as LoadDataListView.
        int empcode = Convert.ToInt32(hdnEmpCode.Value);
        SpineHREss.EmpInfo objEmpInfo = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));
        objEmpInfo.CallFill_EmpInfo(empcode);
        filePrefix = Convert.ToString(Session["CompanyCode"]) + "_" + objEmpInfo.EmpTCode + "_";

        string strInValidFileName = @"\|!#$()=?»«@£§€{};<>^-";
        string strErrMsg = "";
        // Settings passed to General.ValidateUploadDocument: the 2 MB size option, a length of 50
        // and the DocExtensions3 list.
        DocOption oDocOption = new DocOption
        {
            DocSize = DocOption.Size.MB_2,
            DocLength = 50,
            DocExtensions = General.DocExtensions3
        };
        if (General.IsWebPayrollDB())
        {
            string webPath = General.GetUserDataPath(SelfServiceMyDoc_MileStone_DocPath);
            // The document name becomes a folder name, so it must be a single path segment. A name
            // with a separator, or one equal to . or .., is refused before any folder is created.
            if (IsSinglePathSegment(hdnCustDocname.Value) == false)
            {
                lblStatus.Text = "Directory not created.";
                lblStatus.BackColor = System.Drawing.Color.Red;
                return;
            }
            // Creates the /MileStone folder and then the per-document subfolder; if either fails,
            // the upload stops.
            if (General.CheckDirectoryExists_Create(webPath) == false)
            {
                lblStatus.Text = "Directory not created.";
                lblStatus.BackColor = System.Drawing.Color.Red;
                return;
            }
            if (General.CheckDirectoryExists_Create(webPath + "/" + hdnCustDocname.Value) == false)
            {
                lblStatus.Text = "Directory not created.";
                lblStatus.BackColor = System.Drawing.Color.Red;
                return;
            }

            // Timestamp added to the stored name so that repeat uploads for the same document get
            // names that differ by time. hh is the 12-hour clock, so the value alone does not tell
            // morning from afternoon.
            string dt = string.Format("{0:ddMMyyyyhhmmss}", DateTime.Now);
            string fileName = Path.GetFileNameWithoutExtension(fileuploadctrl.FileName);
            string fileExtension = Path.GetExtension(fileuploadctrl.FileName);

            StringBuilder stringBuilder = new StringBuilder();

            string stringFile = fileName;

            // Keeps only ASCII letters, digits, dot, underscore and hyphen. Example: my report(1)
            // becomes myreport1, and the stored name is myreport1_ followed by the timestamp and
            // the original extension.
            for (int i = 0; i < stringFile.Length; i++)
            {
                char strChar = stringFile[i];
                if ((strChar >= 'a' && strChar <= 'z') ||
                      (strChar >= 'A' && strChar <= 'Z') ||
                      (strChar >= '0' && strChar <= '9') || strChar == '.' || strChar == '_' || strChar == '-')
                {
                    stringBuilder.Append(strChar);
                }
            }
            fileName = stringBuilder.ToString();

            // Validation checks the final name after filtering; the extension comes unfiltered
            // from the uploaded name.
            strFilename = fileName + '_' + dt + fileExtension;
            if (General.ValidateUploadDocument(fileuploadctrl, strFilename, oDocOption, ref strErrMsg) == false)
            {
                lblStatus.Text = strErrMsg;
                lblStatus.BackColor = System.Drawing.Color.Red;
                return;
            }

            if (General.SaveFile(fileuploadctrl, General.GetUserDataPath(SelfServiceMyDoc_MileStone_DocPath + "/" + hdnCustDocname.Value, strFilename)) == false)
            {
                lblStatus.Text = "Record not deleted";
                lblStatus.BackColor = System.Drawing.Color.Red;
                return;
            }

            // Records the stored file name against the document id for this employee.
            obj.UpdateEmpOtherDetails(strFilename, Convert.ToInt32(hdnMMID1.Value), empcode);
        }
        else
        {
            // In the flat folder the prefix is part of the name, and the whole name, extension
            // included, is filtered. Example: prefix AB_E01_ and upload offer letter.pdf give
            // AB_E01_offerletter.pdf. No timestamp is added, so a later upload with the same name
            // targets the same path.
            string fileName = filePrefix + fileuploadctrl.FileName;

            StringBuilder stringBuilder = new StringBuilder();

            string stringFile = fileName;

            for (int i = 0; i < stringFile.Length; i++)
            {
                char strChar = stringFile[i];
                if ((strChar >= 'a' && strChar <= 'z') ||
                      (strChar >= 'A' && strChar <= 'Z') ||
                      (strChar >= '0' && strChar <= '9') || strChar == '.' || strChar == '_' || strChar == '-')
                {
                    stringBuilder.Append(strChar);
                }
            }
            fileName = stringBuilder.ToString();

            if (General.ValidateUploadDocument(fileuploadctrl, fileName, oDocOption, ref strErrMsg) == false)
            {
                lblStatus.Text = strErrMsg;
                lblStatus.BackColor = System.Drawing.Color.Red;
                return;
            }

            if (General.SaveFile(fileuploadctrl, General.GetUserDataPath(SelfServiceMyDoc_EmpDoc_DocPath, fileName)) == false)
            {
                lblStatus.Text = "Record not deleted";
                lblStatus.BackColor = System.Drawing.Color.Red;
                return;
            }

            obj.UpdateEmpOtherDetails(fileName, Convert.ToInt32(hdnMMID1.Value), empcode);
        }

        // Any coc query value, not only 1, sends the upload notification email.
        if (Request.QueryString["coc"] != null)
        {
            obj.SendEmailForMyDocUpload(General.GetCurrentEmp(), hdnCustDocname.Value);
        }

        // Set after every upload that gets past validation and saving.
        Session["CallOtherDetailsForCOC"] = "1";
    }

    protected void fileuploadctrl_UploadedFileError(object sender, AsyncFileUploadEventArgs e)
    {
    }

    /// <summary>
    /// Returns true only for a non-empty name that has no character from
    /// Path.GetInvalidFileNameChars and is not . or .. after trimming. Example: Offer Letter
    /// passes, ../x fails on the slash, and .. fails on the last check.
    /// </summary>
    private static bool IsSinglePathSegment(string name)
    {
        if (string.IsNullOrEmpty(name) || name.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0)
        {
            return false;
        }
        string trimmed = name.Trim();
        return trimmed != "." && trimmed != "..";
    }

    /// <summary>
    /// Removes an uploaded file and clears its record, using the data- attributes set in
    /// gvDetails_RowDataBound. The file name, and for web payroll the document folder name, must be
    /// single path segments before any path is built. A failed file delete only sets the message;
    /// the record is still cleared when a row index is present. Paths that do not return early end
    /// with a redirect to the same URL, so the grid is rebuilt from the database.
    /// </summary>
    protected void lnkRemoveDoc_Click(object sender, EventArgs e)
    {
        try
        {
            string propname = string.Empty;
            string rowindex = string.Empty;
            string MM_id = string.Empty;
            string MM_name = string.Empty;
            int empcode = Convert.ToInt32(hdnEmpCode.Value);

            LinkButton lbkBtn = (LinkButton)sender;
            if (lbkBtn != null)
            {
                propname = lbkBtn.Attributes["data-propname"];
                rowindex = lbkBtn.Attributes["data-id"];
                MM_id = lbkBtn.Attributes["data-MM_id"];
                MM_name = lbkBtn.Attributes["data-MM_name"];
                string errMsgOut = "";

                if (IsSinglePathSegment(propname) == false || (General.IsWebPayrollDB() && IsSinglePathSegment(MM_name) == false))
                {
                    lblErrMsg.Text = "File not deleted";
                    return;
                }


                if (General.IsWebPayrollDB())
                {
                    if (General.CheckFileExists_Delete(General.GetUserDataPath(SelfServiceMyDoc_MileStone_DocPath + "/" + MM_name, propname), ref errMsgOut) == false)
                    {
                        lblErrMsg.Text = errMsgOut;
                    }
                }
                else
                {
                    if (General.CheckFileExists_Delete(General.GetUserDataPath(SelfServiceMyDoc_EmpDoc_DocPath, propname), ref errMsgOut) == false)
                    {
                        lblErrMsg.Text = errMsgOut;
                    }
                }

                // Without a row index, the record update and the grid changes are skipped.
                if (rowindex.Trim() != string.Empty)
                {
                    obj = new SpineHREss.EmpPersonalDetail(Convert.ToString(Session["Provider"]));
                    // Saving an empty file name against the document id is how the record is
                    // cleared.
                    if (obj.UpdateEmpOtherDetails(string.Empty, Convert.ToInt32(MM_id), empcode) == true)
                    {
                        lbkBtn.Attributes["data-propname"] = string.Empty;
                        lbkBtn.Attributes["data-id"] = string.Empty;
                        lbkBtn.CssClass = "";

                        gvDetails.Rows[Convert.ToInt32(rowindex)].Cells[cRemoveDoc].Enabled = false;
                        gvDetails.Rows[Convert.ToInt32(rowindex)].Cells[cMe_docName].Text = "";

                        lblErrMsg.Text = "File deleted successfully.";
                    }
                    else
                    {
                        lblErrMsg.Text = "File not deleted";
                        // Returning here skips the final redirect, so the failure message stays on
                        // the page.
                        return;
                    }
                }
            }
        }
        catch (Exception ex)
        {
            // The exception is passed to the error page through GlobalFunctions.gException.
            GlobalFunctions.gException = ex;
            Response.Redirect("~/ErrorPage.aspx");
        }

        Response.Redirect(Request.Url.OriginalString);

    }

    #region DataListView Letter Writing

    /// <summary>
    /// Clears the message label whenever the letter grid has rows.
    /// </summary>
    protected void GridView2_DataBound(object sender, EventArgs e)
    {
        if (GridView2.Rows.Count == 0)
        {
        }
        else
        {
            lblErrMsg.Text = "";
        }
    }

    /// <summary>
    /// Binds one letter row. It hides helper header columns by field name, and for web payroll
    /// builds a download link to fdmMgr.aspx and a preview table from the row's hidden fields. For
    /// other databases no link or preview is built.
    /// </summary>
    protected void GridView2_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        HyperLink uploadLink = null;
        HiddenField hdnCategory = null;
        HiddenField hdnemp_code = null;
        HiddenField hdnGeneratedDT = null;
        HiddenField hdnRemark = null;
        HiddenField hdnFileName = null;
        HiddenField hdnLetterSourceType = null;
        LinkButton lnkButton = null;
        Literal ltrlPreview = null;
        StringBuilder sbRemark = new StringBuilder();

        if (e.Row.RowType == DataControlRowType.Header)
        {
            for (int i = 0; i < e.Row.Cells.Count; i++)
            {
                switch (e.Row.Cells[i].Text.ToLower())
                {
                    case "emp_code":
                        e.Row.Cells[i].Visible = false;
                        break;
                    case "remark":
                        e.Row.Cells[i].Visible = false;
                        break;
                    case "generateddt":
                        e.Row.Cells[i].Visible = false;
                        break;
                    case "filename":
                        e.Row.Cells[i].Visible = false;
                        break;
                }
            }
        }
        if (e.Row.RowType == DataControlRowType.DataRow)
        {
            uploadedFileName = string.Empty;

            ltrlPreview = (Literal)e.Row.FindControl("ltrlPreview");
            StringBuilder sTrack = new StringBuilder();
            sTrack.Append("~/fdmMgr.aspx?fpath=");

            uploadLink = (HyperLink)e.Row.FindControl("HyperLink1");

            uploadLink.Target = "_new";
            uploadLink.CssClass = "linkStyle";

            hdnemp_code = (HiddenField)e.Row.FindControl("hdnemp_code");
            hdnCategory = (HiddenField)e.Row.FindControl("hdnCategory");
            hdnGeneratedDT = (HiddenField)e.Row.FindControl("hdnGeneratedDT");
            hdnRemark = (HiddenField)e.Row.FindControl("hdnRemark");
            hdnFileName = (HiddenField)e.Row.FindControl("hdnFileName");
            hdnLetterSourceType = (HiddenField)e.Row.FindControl("hdnLetterSourceType");

            string LetterPath = Convert.ToInt32(hdnLetterSourceType.Value ?? "") == 2 ? SelfServiceMy_DocxLetterPath : SelfServiceMy_LetterPath;

            if (General.IsWebPayrollDB())
            {
                if (Convert.ToString(hdnFileName.Value ?? "") != "")
                {
                    sTrack.Append(General.EncodeData(LetterPath + "/" + hdnCategory.Value + "/" + hdnFileName.Value));
                    sTrack.Append("&fname=");
                    sTrack.Append(General.EncodeData(Convert.ToString(hdnFileName.Value)));
                    sTrack.Append("&pagetype=");
                    sTrack.Append(General.EncodeData("letterwriting"));
                    sTrack.Append("&cdInfo=");
                    sTrack.Append(General.EncodeData(Convert.ToString(Session["EmpTCode"])));
                    uploadedFileName = Server.HtmlDecode(hdnFileName.Value);
                }
                else
                {
                    sTrack.Append(General.EncodeData(LetterPath + "/" + hdnCategory.Value + "/" + hdnFileName.Value));
                    sTrack.Append("&fname=");
                    sTrack.Append(General.EncodeData(Convert.ToString(hdnFileName.Value)));
                    sTrack.Append("&pagetype=");
                    sTrack.Append(General.EncodeData("letterwriting"));
                    sTrack.Append("&cdInfo=");
                    sTrack.Append(General.EncodeData(Convert.ToString(Session["EmpTCode"])));
                    uploadedFileName = Server.HtmlDecode(hdnFileName.Value).Trim();
                }
                uploadLink.NavigateUrl = sTrack.ToString();

                // Preview table of category, generated date and remark. Each value cell is written
                // only when its gating field is non-empty (the date row is gated on the category);
                // otherwise the row is just closed.
                StringBuilder sbHTml = new StringBuilder();
                sbHTml.Clear();
                sbHTml.Append("<table>");
                sbHTml.Append("<tr><td style='width:80px; text-align:left; vertical-align: top; '>Category</td>");
                sbHTml.Append("<td style='padding-right: 2px;'>:</td>");
                if (hdnCategory.Value != "")
                {
                    sbHTml.Append("<td style=' text-align:left;'>" + hdnCategory.Value + "</td>");
                }
                else
                {
                    sbHTml.Append("</tr >");
                }
                sbHTml.Append("<tr><td style='width:80px; text-align:left; overflow-wrap: anywhere;'>Generated Date</td >");
                sbHTml.Append("<td style='padding-right: 2px;'>:</td>");
                if (hdnCategory.Value != "")
                {
                    // Convert.ToDateTime parses the hidden field with the current culture before
                    // it is shown in dd-MMM-yy hh:mm tt form.
                    sbHTml.Append("<td style=' text-align:left; overflow-wrap: anywhere;'>" + Convert.ToDateTime(hdnGeneratedDT.Value).ToString("dd-MMM-yy hh:mm tt") + "</td ></tr >");
                }
                else
                {
                    sbHTml.Append("</tr >");
                }
                sbHTml.Append("<tr><td style=' width:80px; text-align:left; overflow-wrap: anywhere;'>Remark</td >");
                sbHTml.Append("<td style='padding-right: 2px;'>:</td>");
                if (hdnRemark.Value != "")
                {
                    sbHTml.Append("<td style=' text-align:left; overflow-wrap: anywhere;'>" + hdnRemark.Value + "</td ></tr >");
                }
                else
                {
                    sbHTml.Append("</tr >");
                }
                sbHTml.Append("</table>");

                ltrlPreview.Text = sbHTml.ToString();
            }
        }
    }
    #endregion
}
#pragma warning restore CA1416

/*
 * Builds an employee self-service edit form from one database row, checks the user's changes and
 * sends them as a change request. Page_Init decodes the module number from the query string, loads
 * caption names, makes sure a family-member row exists when needed, and binds SqlDataSource1.
 * FillControlUser then rebuilds one control per column on every request, naming each one by its
 * column index. On submit, btnUpdate_Click calls EmpInfoEditRequest, which finds those controls by
 * the same index and compares each value with the original kept in a hidden field. It validates
 * each changed value, writes it into the field-list DataSet and hands that to EmployeeRequest.
 * Passport document files are named, uploaded, copied and deleted between two user-data folders,
 * with the current and previous names held in hdnDoc and hdnDoc_old.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using SpineHREss;
using HRUserSetup;
using System.Data;
using System.Text;
using System.Text.RegularExpressions;
using System.Drawing;
using WebComp;
using SpineCommon;
using System.IO;
using Microsoft.VisualBasic;

/// <summary>
/// Class to edit employee request page
/// </summary>
public partial class SelfService_EmpPersonalDetailsEdit : System.Web.UI.Page
{
    #region Module level Variable declaration

    /// <summary>
    /// Decoded from the "mod" query value in Page_Init and stays 0 when that value is absent.
    /// Captions, the pending-request check, the family-row setup, date validation and document
    /// handling all branch on it.
    /// </summary>
    int moduleID = 0;
    /// <summary>
    /// Set to 1 or 0 at the start of btnUpdate_Click and read only inside EmpInfoEditRequest. That
    /// method must therefore run after the click handler has set it, or the extra special-character
    /// check sees the default 0.
    /// </summary>
    int IswebPayRollDB = 0;

    /// <summary>
    /// SelfServicePassport_DocPath is the folder checked for an employee's existing passport
    /// document. SelfServicePassportREQ_DocPath is where uploads are saved, where deletions happen
    /// and where the View Document link points. CopyExistingFile moves files between the two.
    /// </summary>
    string SelfServicePassport_DocPath = "EmpAttachment/PassportDoc";
    string SelfServicePassportREQ_DocPath = "EmpAttachment/PassportDocReq";

    /// <summary>
    /// The numeric values are passed as-is to GetControlMastDisplayName to choose which set of
    /// caption names is loaded into dicNames.
    /// </summary>
    private enum ModelForCaption
    {
        /// <summary>
        /// Contanct Information
        /// </summary>
        ContactInfoProfile = 4,

        /// <summary>
        /// Personal Details
        /// </summary>
        PersonalDetailsProfile = 5,

        /// <summary>
        /// PassportDetails
        /// </summary>
        PassportDetails = 10,

        /// <summary>
        /// DrivingLicenseDetails
        /// </summary>
        DrivingLicensesDetails = 12,
    }

    /// <summary>
    /// Object For Backend class
    /// </summary>
    SpineHREss.EmpInfoEdit obj;
    /// <summary>
    /// Assigned in Page_Init to load captions. It is re-created in FillControlUser for the
    /// blood-group and disability lists and in btnUploaddoc_Click to read EmpTCode.
    /// </summary>
    SpineHREss.EmpInfo objEmpInfo = null;
    /// <summary>
    /// Object For Text
    /// </summary>
    StringBuilder sb;

    /// <summary>
    /// For Manual generated Control
    /// </summary>
    SpineLebelTemplate objTemp;

    /// <summary>
    /// For Manual generated Control
    /// </summary>
    DataRowView drv1;

    #region For Manual generated Control declaration

    /// <summary>
    /// lab1 becomes the "lblMsg" label that FillControlUser adds after the last row.
    /// EmpInfoEditRequest later sets its text and makes it visible in red for blank-value errors,
    /// and btnUpdate_Click clears its text.
    /// </summary>
    Label lab1;
    TextBox txt1;
    /// <summary>
    /// Holds the caption text for the current row. It is never added to the form; only its Text is
    /// copied into a span literal.
    /// </summary>
    TextBox lab11;

    CheckBox chk1;
    CheckBox chk2;
    LiteralControl lit1;
    DropDownList drp1;
    /// <summary>
    /// Assigned by both the handicaptype and disabilitytype branches, so after FillControlUser it
    /// refers to whichever of those dropdowns was built last. Chkbox_CheckedChanged toggles exactly
    /// that one.
    /// </summary>
    DropDownList drp2;
    DropDownList drp3;
    DropDownList drp4;
    Button btnCancel;
    Button btnAttach;
    Button btnDeleteAttach;
    HyperLink lnkViewDoc;
    /// <summary>
    /// A page-level field so that the date branch of the textbox case can overwrite the value of
    /// the hidden field already created for the same row.
    /// </summary>
    HiddenField hdn1;
    HiddenField hdnFldName;

    #endregion

    /// <summary>
    /// Shared out-target for DateTime.TryParse. Only the success flag is used; the parsed value is
    /// not read afterwards.
    /// </summary>
    DateTime mDate;

    /// <summary>
    /// Dictionary datatype
    /// </summary>
    Dictionary<string, string> dicNames = null;

    #endregion

    #region properties Declaration

    /// <summary>
    /// Page Session Declaration
    /// </summary>
    protected System.Web.Profile.DefaultProfile Profile
    {
        get
        {
            return (System.Web.Profile.DefaultProfile)this.Context.Profile;
        }
    }


    /// <summary>
    /// Page Session Declaration
    /// </summary>
    protected ASP.global_asax ApplicationInstance
    {
        get
        {
            return (ASP.global_asax)this.Context.ApplicationInstance;
        }
    }

    #endregion

    #region Page load events

    /// <summary>
    /// Function for page Load event
    /// </summary>
    /// <param name="sender">Object</param>
    /// <param name="e">EventArgs Object</param>
    protected void Page_Load(object sender, EventArgs e)
    {
        // Runs only on the first request. The note text and back link survive postbacks through
        // view state.
        if (IsPostBack == false)
        {
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpProf.aspx";
            lblNote.Text = string.Empty;
            tdNote.Visible = false;
            // The immigration note is shown to employees editing module 18 but not when the page
            // is opened in approver mode.
            if (moduleID == 18 && Convert.ToString(Session["CallFrom"]) != "Approver")
            {
                tdNote.Visible = true;
                lblNote.Text = "For Immigration fields you can not keep blank values once value has been added previously, Instead you can replace value.";
            }
             // coc values "1" and "2" append a second line to the note. The "</br>" text is
             // emitted as raw markup inside the label.
             if (moduleID == 18 && ((Convert.ToString(Request.QueryString["coc"] ?? "") == "1") || (Convert.ToString(Request.QueryString["coc"] ?? "") == "2")))
            {
                lblNote.Text += "</br> Passport details for Family members can not be added through Onboard Process.";
            }
        }

    }

    /// <summary>
    /// Page PreInit Event
    /// </summary>
    /// <param name="sender">Object</param>
    /// <param name="e">EventArgs</param>
    private void Page_PreInit(object sender, EventArgs e)
    {
        // A page theme can only be assigned in PreInit or earlier; ASP.NET rejects the assignment
        // once Init has begun.
        Page.Theme = General.MobileTheme;
    }

    /// <summary>
    /// Function for page Init event
    /// </summary>
    /// <param name="sender">Object</param>
    /// <param name="e">EventArgs Object</param>
    protected void Page_Init(object sender, EventArgs e)
    {
        // Everything below runs on every request, postbacks included. The dynamic form controls
        // must be re-created before view state and posted values are loaded, or their values and
        // click/check events would be lost.
        lblMsg.Visible = false;
        btnUpdate.Visible = true;
        if (Request["mod"] != null)
        {
            // The value arrives encoded and is decoded with General.DecodeData before conversion.
            // A value that does not decode to an integer throws here.
            moduleID = Convert.ToInt32(General.DecodeData(Request["mod"]));
        }
        objEmpInfo = new EmpInfo(Convert.ToString(Session["Provider"]));

        // Module 2 sets the "Edit Personal" header and caption set, 18 "Edit Immigration", 19
        // "Edit Driving License" and 17 "Edit Tax Eligibility". Any other value keeps dicNames
        // null, so MasterFieldLebel falls back to its built-in labels.
        if (moduleID == 2)
        {
            lblTopHeader.Text = "Edit Personal";
            dicNames = objEmpInfo.GetControlMastDisplayName((int)ModelForCaption.PersonalDetailsProfile);
        }
        else if (moduleID == 18)
        {
            // hdnFor ("0" self, "1" family, matching the formem dropdown) and hdnFamMem (member
            // id) come from encoded query values. Missing values decode from an empty string.
            hdnFor.Value = Convert.ToString(General.DecodeData(Request["For"] ?? ""));
            hdnFamMem.Value = Convert.ToString(General.DecodeData(Request["FamMem"] ?? ""));
            lblTopHeader.Text = "Edit Immigration";
           dicNames = objEmpInfo.GetControlMastDisplayName((int)ModelForCaption.PassportDetails);
        }
        else if (moduleID == 19)
        {
            hdnFor.Value = Convert.ToString(General.DecodeData(Request["For"] ?? ""));
            hdnFamMem.Value = Convert.ToString(General.DecodeData(Request["FamMem"] ?? ""));
            lblTopHeader.Text = "Edit Driving License";
            dicNames = objEmpInfo.GetControlMastDisplayName((int)ModelForCaption.DrivingLicensesDetails);
        }
        else if (moduleID == 17)
        {
            lblTopHeader.Text = "Edit Tax Eligibility";
            // Tax eligibility allows only one open request. Any existing row for this employee and
            // module with ApproveFlag 'P' hides the update button and shows the pending message.
            EmpInfoEdit objReq = new EmpInfoEdit(Convert.ToString(Session["Provider"]));
            SqlDataSource sqlDsPending = new SqlDataSource();
            objReq.EmpinfoEditList(ref sqlDsPending, moduleID, General.GetCurrentEmp());
            // The filter is applied by SqlDataSource on the DataView returned from Select, so only
            // pending rows reach the count.
            sqlDsPending.FilterExpression = " ApproveFlag='P' ";
            DataSourceSelectArguments args = new DataSourceSelectArguments();
            DataView dv = (DataView)sqlDsPending.Select(args);
            DataTable dt = dv.ToTable();
            if (dt.Rows.Count > 0)
            {
                lblErrMsg.Text = "Tax Eligibility request is pending for approval, Contact your HR.";
                btnUpdate.Visible = false;
            }
        }

        // The web standard setting decides whether the tax-regime field is editable. A null
        // EmpTaxRegime becomes "", which is treated the same as any value other than "Y".
        PayslipUserSetUp PayslipSetUp = new PayslipUserSetUp(Convert.ToString(Session["Provider"]));
        PayslipSetUp.getWebStdSetting();
        hdnAllowTaRegime.Value = Convert.ToString((PayslipSetUp.EmpTaxRegime ?? ""));

        if (IsPostBack == false) //When page refresh
        {
            // coc "1" marks the session as a new-employee flow. hdnRequest keeps that marker in
            // the form for later posts.
            if (Convert.ToString(Request.QueryString["coc"] ?? "") == "1")
            {
                General.NewEmployee = true;
                hdnRequest.Value = "1";
            }
            General.GetCurrentEmp();
        }
        obj = new EmpInfoEdit(Convert.ToString(Session["Provider"]));
        // Conversion.Val reads the leading number of the text and gives 0 for an empty or
        // non-numeric value, so FamMemId is 0 when no family member was passed.
        obj.FamMemId = Convert.ToInt32(Conversion.Val(hdnFamMem.Value ?? ""));

    if (Convert.ToString(Request.QueryString["coc"] ?? "") == "1") General.NewEmployee = true;
      General.GetCurrentEmp();
      // For family records in modules 18 and 19, a missing family row is created first so that
      // GetFieldList below has a row to bind. In other modules dtFam stays as an empty table, and
      // the row-count check adds a row into the passport family table.
      if (hdnFor.Value == "1")
      {
          DataTable dtFam = new DataTable();
          if (moduleID == 18)
          {
              dtFam = obj.CheckPassportFam(Convert.ToInt32(Session["EmpCode"]), hdnFamMem.Value);
          }
          else if (moduleID == 19)
          {
              dtFam = obj.CheckDrivingLicFam(Convert.ToInt32(Session["EmpCode"]), hdnFamMem.Value);
          }
          if (dtFam != null)
          {
              if (!(dtFam.Rows.Count > 0))
              {
                  string strFAmilyTbl = "PassportDetail_Family";
                  if (moduleID == 19) strFAmilyTbl = "DrivingLicDetail_Family";
                  // When the family row cannot be added, the method returns before GetFieldList
                  // and FillControlUser. The page then shows only the error and builds no form.
                  if (!obj.AddPassportFamData(General.GetCurrentEmp(), Convert.ToInt32(hdnFamMem.Value), strFAmilyTbl))
                  {
                      lblErrMsg.Text = "Edit template is not designed. Contact your web-site administrator.";
                      return;
                  }
              }
          }
      }
        // GetFieldList fills SqlDataSource1 with the employee's current values for this module.
        // FillControlUser depends on it and must run after it.
        obj.GetFieldList(Convert.ToInt32(Session["empcode"]), moduleID, SqlDataSource1);
        FillControlUser();
    }

    /// <summary>
    /// Function to Fill control in form view
    /// </summary>
    private void FillControlUser()
    {
        string str = "";
        Int32 hcpItem = 0;
        Int32 child = 0;
        bool hChecked = false;
        try
        {
            // Binding runs on every request. FormView1.DataItem then gives the single row whose
            // columns drive the whole form.
            FormView1.DataSource = SqlDataSource1;
            FormView1.DataBind();
            objTemp = new SpineLebelTemplate();
            drv1 = (DataRowView)FormView1.DataItem;
            WebSetUp objWeb = new WebSetUp();
            // Loaded here so that objWeb.NoRestrictPanAadhar can decide below whether
            // already-filled PAN and Aadhaar names stay hidden.
            objWeb.ReturnNotificationSetup();
            if (drv1 != null)
            {
                // Every control for column Item gets an ID ending in Item ("leb", "hdn",
                // "hdnFldName", "chk", "drp", "txt"). EmpInfoEditRequest finds controls by these
                // same indexes, so the column order must match the field-list rows.
                for (int Item = 0; Item < drv1.Row.Table.Columns.Count; Item++)
                {
                    // Takes the part after the first dot. For example, "E.PassportNo" gives
                    // "PassportNo". With no dot, IndexOf returns -1 and the whole name is kept.
                    str = drv1.Row.Table.Columns[Item].ColumnName.Substring(drv1.Row.Table.Columns[Item].ColumnName.IndexOf(".") + 1, drv1.Row.Table.Columns[Item].ColumnName.Length - (drv1.Row.Table.Columns[Item].ColumnName.IndexOf(".") + 1));

                    // A filled bank name, and a filled PAN or Aadhaar name unless the "Y" setting
                    // lifts the restriction, get no controls. The later FindControl for their
                    // index returns null and they are skipped.
                    if (str.ToLower() == "empname_bank" && Convert.ToString(drv1[Item]).Trim() != "")
                    {
                        continue;
                    }
                    else if ((str.ToLower() == "empname_pan" || str.ToLower() == "empname_aadhaar") && Convert.ToString(drv1[Item]).Trim() != "" && objWeb.NoRestrictPanAadhar != "Y")
                    {
                        continue;
                    }
                    else
                    {
                        // Each field is wrapped as a leaveRow div holding a leaveLabel div and a
                        // leaveInput div. mem_id rows are hidden with NoDisplay when editing the
                        // employee's own record.
                        if (str.ToLower() == "mem_id" && hdnFor.Value == "0") objTemp.InstantiateIn(FormView1, new LiteralControl("<div class='leaveRow NoDisplay'>"));
                        else objTemp.InstantiateIn(FormView1, new LiteralControl("<div class='leaveRow'>"));
                        // In module 17, the tax-regime column keeps the plain label class and
                        // every other field gets NewTaxRegime added, letting styles or scripts
                        // treat the two groups differently.
                        if (moduleID == 17)
                        {
                            if (str.ToLower() == GlobalFunctions.TaxRegime_Yr.ToLower())
                            {
                                objTemp.InstantiateIn(FormView1, new LiteralControl("<div class='leaveLabel leaveLabelpad'>"));
                            }
                            else
                            {
                                objTemp.InstantiateIn(FormView1, new LiteralControl("<div class='leaveLabel leaveLabelpad NewTaxRegime'>"));
                            }
                        }
                        else
                        {
                            objTemp.InstantiateIn(FormView1, new LiteralControl("<div class='leaveLabel'>"));
                        }
                        lab11 = new TextBox();
                        lab11.ID = "leb" + Item;
                        // The long deduction captions and the tax-regime caption get a 534px label
                        // width; all other captions use 170px.
                        if (str.ToLower() == "add80d1" || str.ToLower() == "add80d" || str.ToLower() == "add80dd" || str.ToLower() == "pf_noncont" || str.ToLower() == "add80dssr" || str.ToLower() == "spousesrcitizen" || str.ToLower() == GlobalFunctions.TaxRegime_Yr.ToLower())
                        {
                            lab11.Width = new Unit(534, UnitType.Pixel);
                        }
                        else
                        {
                            lab11.Width = new Unit(170, UnitType.Pixel);
                        }
                        if (str.ToLower() == GlobalFunctions.TaxRegime_Yr.ToLower())
                        {
                            lab11.CssClass = "input1 ApplyB";
                        }
                        else if (str.ToLower() == "mem_id" && hdnFor.Value == "0")
                        {
                            lab11.CssClass = "input1 NoDisplay";                            
                        }
                        else
                        {
                            lab11.CssClass = "input1";
                        }
                        lab11.ReadOnly = true;
                        lab11.BorderStyle = BorderStyle.None;
                        if (str.ToLower() == GlobalFunctions.TaxRegime_Yr.ToLower())
                        {
                            // Builds the financial-year suffix from the column name's digits. For
                            // a hypothetical "x_3031": val1 "30", val2 "31", fyyr 2030. Before 1
                            // April 2030 both drop by one, giving "(F.Y. 2029 - 2030)"; otherwise
                            // the label shows "(F.Y. 2030 - 2031)".
                            string[] splittext = str.ToLower().Split('_');
                            string val = splittext[1];
                            string val1 = val.Substring(0, 2);
                            string val2 = val.Substring(2, 2);
                            int fyyr = 2000 + int.Parse(val1);
                            DateTime curdt = System.DateTime.Now;
                            DateTime fribdt = new DateTime(fyyr, 4, 1);
                            if (curdt < fribdt)
                            {
                                val1 = Convert.ToString(Convert.ToInt32(Conversion.Val(val1 ?? "")) - 1);
                                val2 = Convert.ToString(Convert.ToInt32(Conversion.Val(val2 ?? "")) - 1);
                            }
                            string strnew = "  (F.Y. 20" + val1 + " - 20" + val2 + ")";
                            lab11.Text = MasterFieldLebel(str.ToLower()) + strnew;
                        }
                        else
                        {
                            lab11.Text = MasterFieldLebel(str.ToLower());
                        }
                        
                        // The licence number caption gets a star because EmpInfoEditRequest
                        // rejects that field when blank, whether or not it changed.
                        if (str.ToLower() == "drvlicenseno")
                        {
                            lab11.Text = lab11.Text + " *";
                        }
                        // The caption is rendered as a literal span. The lab11 TextBox only
                        // carries the text.
                        lit1 = new LiteralControl("<span>" + lab11.Text + "</span>");
                        objTemp.InstantiateIn(FormView1, lit1);

                        // Holds the stored value as loaded. EmpInfoEditRequest compares the
                        // submitted value against it to decide whether the field changed.
                        hdn1 = new HiddenField();
                        hdn1.ID = "hdn" + Item;
                        hdn1.Value = Convert.ToString(drv1[Item]);
                        objTemp.InstantiateIn(FormView1, hdn1);
                        objTemp.InstantiateIn(FormView1, new LiteralControl("</div>"));

                        objTemp.InstantiateIn(FormView1, new LiteralControl("<div class='leaveInput'>"));


                        // Keeps the full lowercased column name, prefix included, so the branches
                        // below compare against that rather than str.
                        hdnFldName = new HiddenField();
                        hdnFldName.ID = "hdnFldName" + Item;
                        hdnFldName.Value = drv1.Row.Table.Columns[Item].ColumnName.ToLower();

                        objTemp.InstantiateIn(FormView1, hdnFldName);


                        if (hdnFldName.Value.ToLower() == "twowheeler" || hdnFldName.Value.ToLower() == "threewheeler" || hdnFldName.Value.ToLower() == "fourwheeler" || hdnFldName.Value.ToLower() == "handicappe" || hdnFldName.Value.ToLower() == "add80d1" || hdnFldName.Value.ToLower() == "add80d" || hdnFldName.Value.ToLower() == "add80dd" || hdnFldName.Value.ToLower() == "pf_noncont" || hdnFldName.Value.ToLower() == "add80dssr" || hdnFldName.Value.ToLower() == "spousesrcitizen" || hdnFldName.Value.ToLower() == GlobalFunctions.TaxRegime_Yr.ToLower())
                        {
                            //Functionality to handle Transperency Setting for Tax Regime
                            if (hdnAllowTaRegime.Value !=  "Y" && str.ToLower() == GlobalFunctions.TaxRegime_Yr.ToLower())
                            {
                                // When the tax-regime setting is not "Y", the field shows a
                                // read-only Yes (stored "1") or No. No checkbox is created, and
                                // EmpInfoEditRequest skips this column.
                                Label lblTaxRegime = new Label();
                                if (Convert.ToString(drv1[Item]) == "1")
                                {
                                    lblTaxRegime.Text = "Yes";
                                }
                                else
                                {
                                    lblTaxRegime.Text = "No";
                                }
                                objTemp.InstantiateIn(FormView1, lblTaxRegime);
                            }
                            else
                            {
                                // Vehicle and handicap flags are stored as "Y"/"N". The deduction
                                // and tax-regime flags are re-evaluated just below as numeric 1/0.
                                chk1 = new CheckBox();
                                chk1.ID = "chk" + Item;
                                if (Convert.ToString(drv1[Item]) == "Y")
                                {
                                    chk1.Checked = true;
                                }
                                else
                                {
                                    chk1.Checked = false;
                                }
                                // The handicap checkbox posts back on change so that
                                // Chkbox_CheckedChanged can enable or disable the disability
                                // dropdown. hChecked records the loaded state for the
                                // disabilitytype row built later in this loop.
                                if (hdnFldName.Value.ToLower() == "handicappe")
                                {
                                    chk1.CheckedChanged += new EventHandler(Chkbox_CheckedChanged);
                                    chk1.AutoPostBack = true;
                                    if (chk1.Checked == true)
                                    {
                                        hChecked = true;
                                    }
                                }
                                // For these numeric flags, Conversion.Val of the stored value
                                // decides the state. Only a value of exactly 1 ticks the box,
                                // replacing the "Y" test above.
                                if (hdnFldName.Value.ToLower() == "add80d1" || hdnFldName.Value.ToLower() == "add80d" || hdnFldName.Value.ToLower() == "add80dd" || hdnFldName.Value.ToLower() == "pf_noncont" || hdnFldName.Value.ToLower() == "add80dssr" || str.ToLower() == "spousesrcitizen" || hdnFldName.Value.ToLower() == GlobalFunctions.TaxRegime_Yr.ToLower())
                                {
                                    if (Conversion.Val(drv1[Item]) == 1)
                                    {
                                        chk1.Checked = true;
                                    }
                                    else
                                    {
                                        chk1.Checked = false;
                                    }
                                }
                                // These three deduction checkboxes share the onlyOneChk class and
                                // call the client-side validateOneChk function on click.
                                if (hdnFldName.Value.ToLower() == "add80d1" || hdnFldName.Value.ToLower() == "add80d" || hdnFldName.Value.ToLower() == "add80dssr")
                                {
                                    chk1.Attributes.Add("class", "onlyOneChk");
                                    chk1.Attributes.Add("onclick", "validateOneChk(this)");
                                }

                                objTemp.InstantiateIn(FormView1, chk1);                                
                            }
                        }
                        else if (hdnFldName.Value.ToLower() == "bloodgroup")
                        {
                            // The list comes from GetBloodGroup. When that returns null or no
                            // rows, the dropdown stays empty.
                            drp1 = new DropDownList();
                            drp1.ID = "drp" + Item;
                            objEmpInfo = new EmpInfo(Convert.ToString(Session["Provider"]));
                            DataTable dtblBloodGr = new DataTable();
                            dtblBloodGr = objEmpInfo.GetBloodGroup();
                            if (dtblBloodGr != null)
                            {
                                if (dtblBloodGr.Rows.Count > 0)
                                {
                                    drp1.DataSource = dtblBloodGr;
                                    drp1.DataTextField = "ItemText";
                                    drp1.DataValueField = "ItemVal";
                                    drp1.DataBind();
                                }
                            }
                            // A stored value from the fixed list is re-selected. Anything else
                            // falls back to "NA" when the list contains that text, otherwise to
                            // the empty value.
                            if (Convert.ToString(drv1[Item]) == "A+ve" || Convert.ToString(drv1[Item]) == "AB+ve" || Convert.ToString(drv1[Item]) == "AB-ve" || Convert.ToString(drv1[Item]) == "A-ve" || Convert.ToString(drv1[Item]) == "B+ve" || Convert.ToString(drv1[Item]) == "B-ve" || Convert.ToString(drv1[Item]) == "O+ve" || Convert.ToString(drv1[Item]) == "O-ve" || Convert.ToString(drv1[Item]) == "ORH+" || Convert.ToString(drv1[Item]) == "NA")
                            {
                                drp1.SelectedValue = Convert.ToString(drv1[Item]);
                            }
                            else
                            {
                                if (drp1.Items.FindByText("NA") != null)
                                {
                                    drp1.SelectedValue = "NA";
                                }
                                else
                                {
                                    drp1.SelectedValue = "";
                                }
                            }
                            objTemp.InstantiateIn(FormView1, drp1);
                        }
                        else if (hdnFldName.Value.ToLower() == "handicaptype")
                        {
                            // Built from a fixed list with a blank first item, so an unset value
                            // can show as blank.
                            drp2 = new DropDownList();
                            drp2.ID = "drp" + Item;
                            drp2.Items.Clear();
                            drp2.Items.Add(new ListItem("Locomotive Disability", "L"));
                            drp2.Items.Add(new ListItem("Visual", "V"));
                            drp2.Items.Add(new ListItem("Hearing", "H"));
                            drp2.Items.Add(new ListItem("Others", "O"));
                            drp2.Items.Insert(0, new ListItem("", ""));
                            // L, V, H and O are re-selected from the saved value. Any other value
                            // shows as the blank first item.
                            if (Convert.ToString(drv1[Item]) == "L" || Convert.ToString(drv1[Item]) == "V" || Convert.ToString(drv1[Item]) == "H" || Convert.ToString(drv1[Item]) == "O")
                            {
                                drp2.SelectedValue = Convert.ToString(drv1[Item]);
                            }
                            else
                            {
                                drp2.SelectedValue = "";
                            }
                            objTemp.InstantiateIn(FormView1, drp2);
                        }
                        else if (hdnFldName.Value.ToLower() == "disabilitytype")
                        {
                            // Web payroll databases supply the options from GetTypeofchallenge;
                            // otherwise the fixed L/V/H/O list is used without a blank item.
                            drp2 = new DropDownList();
                            drp2.ID = "drp" + Item;
                            if (General.IsWebPayrollDB() == true)
                            {
                                objEmpInfo = new EmpInfo(Convert.ToString(Session["Provider"]));

                                DataTable dtblDisType = new DataTable();
                                dtblDisType = objEmpInfo.GetTypeofchallenge();
                                if (dtblDisType != null)
                                {
                                    if (dtblDisType.Rows.Count > 0)
                                    {
                                        drp2.DataSource = dtblDisType;
                                        drp2.DataTextField = "ItemText";
                                        drp2.DataValueField = "ItemVal";
                                        drp2.DataBind();
                                    }
                                }
                            }
                            else
                            {
                                drp2.Items.Clear();
                                drp2.Items.Add(new ListItem("Locomotive Disability", "L"));
                                drp2.Items.Add(new ListItem("Visual", "V"));
                                drp2.Items.Add(new ListItem("Hearing", "H"));
                                drp2.Items.Add(new ListItem("Others", "O"));

                            }
                            if (Convert.ToString(drv1[Item]) == "L" || Convert.ToString(drv1[Item]) == "V" || Convert.ToString(drv1[Item]) == "H" || Convert.ToString(drv1[Item]) == "O")
                            {
                                drp2.SelectedValue = Convert.ToString(drv1[Item]);
                            }
                            // hChecked is only true when the handicappe column came earlier in
                            // this loop and was ticked. Otherwise the dropdown is disabled and
                            // forced to "O".
                            if (hChecked == true)
                            {
                                drp2.Enabled = true;
                            }
                            else
                            {
                                drp2.Enabled = false;
                                drp2.SelectedValue = "O";
                            }
                            objTemp.InstantiateIn(FormView1, drp2);
                        }
                        else if (hdnFldName.Value.ToLower() == "formem")
                        {
                            // Shows Self ("0") or Family ("1") from hdnFor and is always disabled.
                            // The user cannot switch between own and family records on this page.
                            drp3 = new DropDownList();
                            drp3.ID = "drp" + Item;
                            drp3.Items.Add(new ListItem("Self", "0"));
                            drp3.Items.Add(new ListItem("Family", "1"));
                            drp3.SelectedValue = hdnFor.Value;
                            drp3.Enabled = false;
                            objTemp.InstantiateIn(FormView1, drp3);
                        }
                        else if (hdnFldName.Value.ToLower() == "mem_id")
                        {
                            // The member list comes from GetFamilyMemDtl. The dropdown is
                            // preselected to hdnFamMem and locked only when the list has rows, and
                            // hidden for self records.
                            drp4 = new DropDownList();
                            drp4.ID = "drp" + Item;
                            DataTable dtblMem = new DataTable();
                            dtblMem = GetFamilyMemDtl(Convert.ToInt32(Session["empcode"]));
                            if (dtblMem != null)
                            {
                                if (dtblMem.Rows.Count > 0)
                                {
                                    drp4.DataSource = dtblMem;
                                    drp4.DataTextField = "MemName";
                                    drp4.DataValueField = "mem_id";
                                    drp4.DataBind();
                                    drp4.SelectedValue = hdnFamMem.Value;
                                    drp4.Enabled = false;
                                }
                            }
                            if (hdnFor.Value == "0") drp4.CssClass = "NoDisplay";
                            objTemp.InstantiateIn(FormView1, drp4);
                        }
                        else if (hdnFldName.Value.ToLower() == "passportdoc")
                        {
                            // The passport document row gets fixed IDs rather than index-based
                            // ones. Their click handlers are reattached each time because this
                            // runs on every request.
                            btnAttach = new Button();
                            btnAttach.ID = "btnAttachDoc";
                            btnAttach.Text = "Attach Document";
                            btnAttach.CssClass = "input1";
                            btnAttach.Attributes.Add("style", "width: inherit !important; ");
                            btnAttach.Click += new EventHandler(btnAttachDoc_Click);
                            objTemp.InstantiateIn(FormView1, btnAttach);


                            lnkViewDoc = new HyperLink();
                            lnkViewDoc.ID = "lnkbtnDoc";
                            lnkViewDoc.Text = "View Document";
                            lnkViewDoc.CssClass = "input1";
                            lnkViewDoc.Visible = false;
                            objTemp.InstantiateIn(FormView1, lnkViewDoc);

                            btnDeleteAttach = new Button();
                            btnDeleteAttach.ID = "btnDeleteDoc";
                            btnDeleteAttach.Text = "x";
                            btnDeleteAttach.CssClass = "btnDel";
                            btnDeleteAttach.Attributes.Add("style", "border-radius: 50% !important; height: 21px !important; width: 21px !important; padding: 0px !important; background-color: #d63a3a !important; ");
                            btnDeleteAttach.Visible = false;
                            btnDeleteAttach.Click += new EventHandler(btnDeleteAttachement_Click);
                            objTemp.InstantiateIn(FormView1, btnDeleteAttach);

                            // When a document is already stored, its name is kept in hdnDoc_old as
                            // the previous file. ShowDocLink also sets hdnDoc to it and shows the
                            // view and delete controls.
                            if (Convert.ToString(drv1[Item]).Trim() != "")
                            {
                                hdnDoc_old.Value = Convert.ToString(drv1[Item]);
                                ShowDocLink(Convert.ToString(drv1[Item]), true);
                            }
                        }
                        else
                        {
                            // Every remaining column becomes a 250px textbox. Widths and MaxLength
                            // are adjusted below by field name.
                            txt1 = new TextBox();
                            txt1.ID = "txt" + Item;
                            txt1.Text = Convert.ToString(drv1[Item]);
                            txt1.Width = new Unit(250, UnitType.Pixel);
                            // Any column whose name contains "date" or "anvdt" gets its value
                            // reformatted by GlobalFunctions.FormatDate when it parses. It also
                            // gets a CSS class equal to the column name for client-side handling.
                            if (hdnFldName.Value.ToLower().Contains("date") || hdnFldName.Value.ToLower().Contains("anvdt") )
                            {
                                if (DateTime.TryParse(txt1.Text, out mDate))
                                {
                                    txt1.Text = GlobalFunctions.FormatDate(txt1.Text);
                                    // The hidden original is overwritten with the same formatted
                                    // text. An unedited date then compares equal in
                                    // EmpInfoEditRequest instead of counting as a change because
                                    // of format alone.
                                    hdn1.Value = txt1.Text;
                                }
                                txt1.Width = new Unit(100, UnitType.Pixel);
                                txt1.Attributes.Add("class", hdnFldName.Value.ToLower());
                            }
                                
                            
                            // These three chains are independent, so a column can be matched by
                            // more than one of them. Some use exact-case names and others
                            // lowercase.
                            if (str == "KneeName")
                            {
                                txt1.MaxLength = 40;
                            }
                            else if (str == "Nationality")
                            {
                                txt1.MaxLength = 20;
                            }
                            else if (str == "Religion")
                            {
                                txt1.MaxLength = 20;
                            }
                            else if (str == "Caste")
                            {
                                txt1.MaxLength = 20;
                            }
                            else if (str == "PlaceOfBirth")
                            {
                                txt1.MaxLength = 20;
                            }
                            else if (str == "SubCaste")
                            {
                                txt1.MaxLength = 20;
                            }
                            else if (str.ToLower() == "languages" || str.ToLower() == "passport_nationality")
                            {
                                txt1.MaxLength = 50;
                            }
                            else if (str == "AnvDt")
                            {
                                txt1.MaxLength = 11;
                                txt1.Width = new Unit(100, UnitType.Pixel);
                            }
                            else if (str == "Height")
                            {
                                txt1.MaxLength = 10;
                                txt1.Width = new Unit(100, UnitType.Pixel);
                            }
                            else if (str == "Weight")
                            {
                                txt1.MaxLength = 10;
                                txt1.Width = new Unit(80, UnitType.Pixel);
                            }
                            else if (str == "BloodGroup")
                            {
                                txt1.MaxLength = 7;
                                txt1.Width = new Unit(80, UnitType.Pixel);
                            }
                            else if (str == "IdentificationMark")
                            {
                                txt1.MaxLength = 255;
                            }
                            else if (str == "HcNature")
                            {
                                txt1.MaxLength = 40;
                            }
                            else if (str.ToLower() == "hcpercentage")
                            {
                                txt1.MaxLength = 6;
                                txt1.Width = new Unit(80, UnitType.Pixel);
                            }
                            else if (str == "EmpName_Bank")
                            {
                                txt1.MaxLength = 85;
                            }
                            else if (str == "EmpName_Pan")
                            {
                                txt1.MaxLength = 85;
                            }
                            else if (str == "EmpName_Aadhaar")
                            {
                                txt1.MaxLength = 85;
                            }
                            // Driving-licence field limits. The dates are 11 characters, the
                            // length of the dd-MMM-yyyy format that EmpInfoEditRequest requires.
                            if (str == "DrvLicenseNo")
                            {
                                txt1.MaxLength = 20;
                            }
                            else if (str == "LicIssueDate")
                            {
                                txt1.MaxLength = 11;
                                txt1.Width = new Unit(100, UnitType.Pixel);
                            }
                            else if (str == "LicExpDate")
                            {
                                txt1.MaxLength = 11;
                                txt1.Width = new Unit(100, UnitType.Pixel);
                            }
                            else if (str == "VehicleDet")
                            {
                                txt1.MaxLength = 40;
                            }

                            // Passport field limits. Issue and expiry dates also allow 11
                            // characters, and child counts allow two digits.
                            if (str.ToLower() == "passportno")
                            {
                                txt1.MaxLength = 30;
                            }
                            else if (str.ToLower() == "issueddate")
                            {
                                txt1.MaxLength = 11;
                                txt1.Width = new Unit(100, UnitType.Pixel);
                            }
                            else if (str.ToLower() == "expirydate")
                            {
                                txt1.MaxLength = 11;
                                txt1.Width = new Unit(100, UnitType.Pixel);
                            }
                            else if (str.ToLower() == "issueplace")
                            {
                                txt1.MaxLength = 20;
                            }
                            else if (str.ToLower() == "emigration")
                            {
                                txt1.MaxLength = 30;

                            }
                            else if (str.ToLower() == "child" || str.ToLower() == "childinhostel")
                            {
                                txt1.MaxLength = 2;
                                txt1.Width = new Unit(50, UnitType.Pixel);
                            }
                            objTemp.InstantiateIn(FormView1, txt1);
                        }

                        objTemp.InstantiateIn(FormView1, new LiteralControl("</div></div>"));
                    }

                }
                
                    // Added once, after all rows, as the message label that EmpInfoEditRequest
                    // shows for blank-value errors.
                    lab1 = new Label();
                    lab1.ID = "lblMsg";
                    lab1.ForeColor = Color.FromName("#006699");
                    lab1.Visible = false;
                    objTemp.InstantiateIn(FormView1, lab1);
            }

            else
            {
                // No data row means no profile record for this module, so the update button is
                // hidden.
                lblErrMsg.Text = "Profile is not been created. Contact your web-site administrator.";
                btnUpdate.Visible = false;
            }
        }
        catch (Exception)
        {
            // Any exception while building the form, including an unexpected column layout, is
            // reported as an undesigned template and disables submission.
            lblErrMsg.Text = "Edit template is not designed. Contact your web-site administrator.";
            btnUpdate.Visible = false;
        }
        finally
        {

        }
    }
    
    /// <summary>
    /// Function to submit button under the page.
    /// </summary>
    /// <param name="sender">Button Object</param>
    /// <param name="e">EventArgs Object</param>
    protected void btnUpdate_Click(object sender, EventArgs e)
    {
        // The payroll flag is set first because EmpInfoEditRequest reads IswebPayRollDB while
        // validating.
        try
        {
            if (General.IsWebPayrollDB() == true)
            {
                IswebPayRollDB = 1;
            }
            else
            {
                IswebPayRollDB = 0;
            }
            obj = new EmpInfoEdit(Convert.ToString(Session["Provider"]));
            // EmpInfoEditRequest returns null after any validation error and has already set the
            // message. The ds null check below then makes the click do nothing more.
            DataSet ds = EmpInfoEditRequest(Convert.ToInt32(Session["ReqId"]));


            // Any non-empty coc value, not only "1", marks the request with IsCOC.
            if (Convert.ToString(Request.QueryString["coc"] ?? "") != "")
            {
                obj.IsCOC = true;
            }
            if (ds != null)
            {
                lab1.Text = string.Empty;
                lblErrMsg.Text = string.Empty;

                // Keeps only rows with a new value. Cleared fields carry "NULL" rather than "", so
                // clearing a value still counts as a change.
                DataView dv = new DataView();
                dv.Table = ds.Tables[0];
                dv.RowFilter = "fldValue<>''";
                dv.RowStateFilter = DataViewRowState.CurrentRows;

                string errMessage = "Can not send the request, since requested data is already updated.";

                if (dv.Count == 0)
                {
                    lblErrMsg.Text = errMessage;
                    return;
                }

                // When unticking the handicap flag leaves only disabilitytype cleared to "NULL",
                // and handicappe itself is not among the changed rows, nothing real changed and
                // the request is refused.
                if (moduleID == 2)
                {
                    bool flag = dv.Cast<DataRowView>().Any(x => Convert.ToString(x["ControlName"]).ToLower() == "disabilitytype" && (Convert.ToString(x["fldValue"]) == "NULL" || Convert.ToString(x["fldValue"]) == ""));
                    bool flag1 = dv.Cast<DataRowView>().Any(x => Convert.ToString(x["ControlName"]).ToLower() == "handicappe");

                    if (flag && !flag1)
                    {
                        lblErrMsg.Text = errMessage;
                        return;
                    }
                }

                // formem and mem_id are always written by EmpInfoEditRequest, even when unchanged.
                // If they are the only rows left, no immigration field actually changed.
                if (moduleID == 18)
                {
                    bool flag = dv.Cast<DataRowView>().Any(x => Convert.ToString(x["ControlName"]).ToLower() != "formem" && Convert.ToString(x["ControlName"]).ToLower() != "mem_id" );
                    if(!flag)
                    {
                         lblErrMsg.Text = errMessage;
                        return;
                    }
                }

                if (moduleID == 18) // Immigration
                {
                    // For immigration, the document file changes recorded in hdnDoc and hdnDoc_old
                    // are applied before the request is stored.
                    DocumentUpload(true);
                }
                // On success, the browser is redirected to the profile page. On failure, the form
                // stays with a generic message.
                if (obj.EmployeeRequest(Convert.ToInt32(Session["EmpCode"]), moduleID, ds))
                {
                    Response.Redirect(Session["AppBaseUrl"] + "/EmpProf.aspx");
                }
                else
                {
                    lblErrMsg.Text = "Can not send the request.";
                }
            }
        }
        catch (Exception ex)
        {
            ReturnToErrorPage(ex);
        }
    }

    /// <summary>
    /// Function to get employee request
    /// </summary>
    /// <param name="reqId">Request Id</param>
    /// <returns>Employee Dataset</returns>
    public DataSet EmpInfoEditRequest(Int32 reqId)
    {
        // Takes the module's field list and fills its fldValue column with each changed value,
        // "NULL" for cleared values, or copied request values in approver mode. It returns null
        // after the first validation failure, with the message already shown. hChecked, hcpItem,
        // child and flagHGM carry state from earlier columns to later ones.
        DataSet ds;
        Int32 Item = 0;
        Int32 hcpItem = 0;
        Int32 child = 0;
        bool hChecked = false;
        bool flagHGM = false;
        sb = new StringBuilder();
        DateTime Issue_date = new DateTime();
        DateTime Exp_Date = new DateTime(); 

        try
        {
            obj = new EmpInfoEdit(Convert.ToString(Session["Provider"]));
            // Rows of ds.Tables[0] are indexed by the same Item as the bound row's columns. Row
            // Item is assumed to describe column Item.
            ds = obj.GetFieldList(moduleID,false);

            

            // The bound row is only used for its column names; all values come from controls and
            // hidden fields.
            DataRowView _dRowView = (DataRowView)FormView1.DataItem;

            CheckBox chk;
            TextBox txt;
            DropDownList drp;
            {
                HiddenField hdn;
                // Approver mode does not read the form. It copies each non-empty column of the
                // first request-detail row into the field-list row whose ControlName matches
                // case-insensitively.
                if (Convert.ToString(Session["CallFrom"]) == "Approver")
                {
                    DataSet ds2 = obj.GetEmpRequestDetails(reqId, moduleID);
                    for (Item = 0; Item < ds.Tables[0].Rows.Count; Item++)
                    {
                        for (var inner = 0; inner < ds2.Tables[0].Columns.Count; inner++)
                        {
                            if (Convert.ToString(ds.Tables[0].Rows[Item]["ControlName"]).ToLower() == ds2.Tables[0].Columns[inner].ColumnName.ToLower())
                            {
                                if (Convert.ToString(ds2.Tables[0].Rows[0][inner]) != "") ds.Tables[0].Rows[Item]["fldValue"] = Convert.ToString(ds2.Tables[0].Rows[0][inner]);
                                break;
                            }
                        }
                    }
                }
                else
                {
                    // Each column's submitted value is first turned into a TextBox txt, either
                    // found on the form or made here from a checkbox or dropdown, so that one
                    // validation path below handles all field types.
                    for (Item = 0; Item < _dRowView.Row.Table.Columns.Count; Item++)
                    {
                        if (_dRowView.Row.Table.Columns[Item].ToString().ToLower() == "handicappe" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "twowheeler" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "threewheeler" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "fourwheeler" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "add80d1" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "add80d" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "add80dd" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "pf_noncont" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "add80dssr" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "spousesrcitizen" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == GlobalFunctions.TaxRegime_Yr.ToLower())
                        {
                            chk = (CheckBox)FormView1.FindControl("chk" + Item);
                            txt = new TextBox();
                            txt.ID = "txt" + Item;
                            if (_dRowView.Row.Table.Columns[Item].ToString().ToLower() == "handicappe")
                            {
                                // Remembers the handicap checkbox index for the hcpercentage and
                                // hcnature checks. It stays 0 until the handicappe column is
                                // reached.
                                hcpItem = Item;
                            }
                            
                            if (_dRowView.Row.Table.Columns[Item].ToString().ToLower() == "add80d1" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "add80d" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "add80dd" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "pf_noncont" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "add80dssr" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "spousesrcitizen" || _dRowView.Row.Table.Columns[Item].ToString().ToLower() == GlobalFunctions.TaxRegime_Yr.ToLower())
                            {
                                // The non-editable tax regime has no checkbox, so the column is
                                // skipped before chk is read and is never written to the request.
                                if (hdnAllowTaRegime.Value != "Y" && _dRowView.Row.Table.Columns[Item].ToString().ToLower() == GlobalFunctions.TaxRegime_Yr.ToLower())
                                {
                                    txt.Text = "0";
                                    continue;
                                }
                                else
                                {
                                    if (chk.Checked)
                                    {
                                        txt.Text = "1";
                                    }
                                    else
                                    {
                                        txt.Text = "0";
                                    }
                                }
                            }
                            else
                            {
                                // Vehicle and handicap flags are submitted as "Y"/"N". A ticked
                                // handicap box sets hChecked for the disability type that follows.
                                if (chk.Checked)
                                {
                                    txt.Text = "Y";
                                }
                                else
                                {
                                    txt.Text = "N";
                                }
                            }
                            if (_dRowView.Row.Table.Columns[Item].ToString().ToLower() == "handicappe" && txt.Text == "Y")
                            {
                                hChecked = true;
                            }
                        }
                        else if (_dRowView.Row.Table.Columns[Item].ToString().ToLower() == "bloodgroup")
                        {
                            drp = (DropDownList)FormView1.FindControl("drp" + Item);
                            txt = new TextBox();
                            txt.ID = "txt" + Item;

                            txt.Text = Convert.ToString(drp.SelectedValue ?? "");

                        }
                        else if (_dRowView.Row.Table.Columns[Item].ToString().ToLower() == "handicaptype")
                        {
                            drp = (DropDownList)FormView1.FindControl("drp" + Item);
                            txt = new TextBox();
                            txt.ID = "txt" + Item;
                            txt.Text = Convert.ToString(drp.SelectedValue ?? "");
                        }
                        else if (_dRowView.Row.Table.Columns[Item].ToString().ToLower() == "disabilitytype")
                        {
                            drp = (DropDownList)FormView1.FindControl("drp" + Item);
                            txt = new TextBox();
                            txt.ID = "txt" + Item;
                            // The disability type is sent only when the handicap box was ticked
                            // earlier in the loop. Otherwise txt stays empty and, if a value was
                            // stored, the field is cleared.
                            if (hChecked) txt.Text = Convert.ToString(drp.SelectedValue ?? "");
                        }
                        else if (_dRowView.Row.Table.Columns[Item].ToString().ToLower() == "formem")
                        {
                            drp = (DropDownList)FormView1.FindControl("drp" + Item);
                            txt = new TextBox();
                            txt.ID = "txt" + Item;
                            txt.Text = Convert.ToString(drp.SelectedValue ?? "");
                            // formem "1" means a family record. flagHGM lets the following mem_id
                            // column send the selected member, while a self record sends "0".
                            if (Convert.ToInt32(txt.Text) != 0) flagHGM = true;
                        }
                        else if (_dRowView.Row.Table.Columns[Item].ToString().ToLower() == "mem_id")
                        {
                            drp = (DropDownList)FormView1.FindControl("drp" + Item);
                            txt = new TextBox();
                            txt.ID = "txt" + Item;
                            if (flagHGM == true) txt.Text = Convert.ToString(drp.SelectedValue ?? "");
                            else
                            {
                                txt.Text = "0";
                            }
                        }
                        else if (_dRowView.Row.Table.Columns[Item].ToString().ToLower() == "passportdoc")
                        {
                            txt = new TextBox();
                            txt.ID = "txt" + Item;
                            // The document field takes its value from hdnDoc, the current file
                            // name set by the upload and delete handlers.
                            txt.Text = hdnDoc.Value;
                        }
                        else
                        {
                            // Any other column must have a "txt" control. Columns skipped in
                            // FillControlUser have none and are passed over by the null check
                            // below.
                            txt = (TextBox)FormView1.FindControl("txt" + Item);
                        }
                        hdn = (HiddenField)FormView1.FindControl("hdn" + Item);
                        if (txt == null) continue;
                        // The issue date is remembered when its column comes before the expiry
                        // column. An expiry earlier than that issue date stops the request.
                        if (moduleID == 18)
                        {
                            if (txt.Text.Trim() != "" && _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "issueddate")
                            {
                                Issue_date = Convert.ToDateTime(txt.Text);
                            }
                            if (_dRowView.Row.Table.Columns[Item].ToString().ToLower() == "expirydate" && txt.Text != "")
                            {
                                if (Issue_date != default(DateTime) &&
                               _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "expirydate" &&
                               Issue_date > Convert.ToDateTime(txt.Text))
                                {

                                    lblErrMsg.Text = "Passport Issue Date cannot be greater than Passport Expiry Date."; ds = null;
                                    return null;
                                }
                            }
                        }

                        // Here Exp_Date holds the licence issue date. A licence expiry earlier
                        // than it is rejected.
                        if (moduleID == 19)
                        {
                            if (txt.Text.Trim() != "" && _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "licissuedate")
                            {
                                Exp_Date = Convert.ToDateTime(txt.Text);
                            }
                            if (_dRowView.Row.Table.Columns[Item].ToString().ToLower() == "licexpdate" && txt.Text != "")
                            {
                                if (Exp_Date != default(DateTime) &&
                               _dRowView.Row.Table.Columns[Item].ToString().ToLower() == "licexpdate" &&
                               Exp_Date > Convert.ToDateTime(txt.Text))
                                {

                                    lblErrMsg.Text = "License Issue Date cannot be greater than License Expiry Date."; ds = null;
                                    return null;
                                }
                            }
                        }

                        // A positive handicap percentage, or any handicap nature text, is refused
                        // while the handicap checkbox found at hcpItem is unticked.
                        if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "hcpercentage")
                        {
                            chk = (CheckBox)FormView1.FindControl("chk" + hcpItem);
                            if (chk != null)
                            {
                                if (chk.Checked == false)
                                {
                                    if (txt.Text.Trim() != string.Empty && Convert.ToInt32(Conversion.Val(txt.Text ?? "")) > 0)
                                    {
                                        lblErrMsg.Text = "* Please Check Handicap checkbox to add Handicapped Percentage."; ds = null;
                                        return null;
                                    }

                                }
                            }
                        }
                        if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "hcnature")
                        {
                            chk = (CheckBox)FormView1.FindControl("chk" + hcpItem);
                            if (chk != null)
                            {
                                if (chk.Checked == false)
                                {
                                    if (txt.Text.Trim() != string.Empty)
                                    {
                                        lblErrMsg.Text = "* Please Check Handicap checkbox to add Handicapped Nature."; ds = null;
                                        return null;
                                    }

                                }
                            }
                        }

                        // Only values that differ from the stored original, compared after
                        // trimming, are validated as new and written to fldValue.
                        if (txt.Text.Trim() != hdn.Value.Trim())
                        {
                            // Clearing a field is refused for the handicap percentage, child
                            // counts and licence number, and in module 18 for every field. Other
                            // cleared fields are sent as the literal "NULL".
                            if (txt.Text.Trim() == "")
                            {
                                if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "hcpercentage")
                                {
                                    if (txt.Text.Trim() == string.Empty)
                                    {
                                        lblErrMsg.Text = "Handicapped Percentage can not be blank, Enter 0 or More value"; ds = null;
                                        return null;
                                    }
                                }
                                // The Child will not be blank.
                                if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "child")
                                {
                                    if (txt.Text.Trim() == string.Empty)
                                    {
                                        // The child-count error only reveals the lblMsg label in
                                        // red; no new text is set for it here.
                                        lab1.Visible = true;
                                        lab1.ForeColor = Color.Red;
                                        ds = null;
                                        return null;
                                    }
                                }
                                if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "childinhostel")
                                {
                                    if (txt.Text.Trim() == string.Empty)
                                    {
                                        lblErrMsg.Text = "No of child in Hostel can not be blank, Enter 0 or More value"; ds = null;
                                        return null;
                                    }
                                }
                                if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "drvlicenseno")
                                {
                                    if (txt.Text.Trim() == string.Empty)
                                    {
                                        lblErrMsg.Text = Convert .ToString (ds.Tables[0].Rows[Item]["DisplayName"]) + " can not be blank."; ds = null;
                                        return null;
                                    }

                                }

                                // Immigration values can be replaced but not emptied. The document
                                // field gets its own wording.
                                if (moduleID == 18)
                                {
                                    if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "passportdoc")
                                    {
                                        lab1.Text = "For " + Convert.ToString(ds.Tables[0].Rows[Item]["DisplayName"]) + " you can not remove document, Instead you can replace document";
                                    }
                                    else
                                    {
                                        lab1.Text = "For " + Convert.ToString(ds.Tables[0].Rows[Item]["DisplayName"]) + " you can not keep blank value, Instead you can replace value";
                                    }
                                    lab1.Visible = true;
                                    lab1.ForeColor = Color.Red;
                                    ds = null;
                                    return null;
                                }

                                // "NULL" marks an intentional clear. It passes the fldValue<>''
                                // filter in btnUpdate_Click, so it is submitted as a change.
                                ds.Tables[0].Rows[Item]["fldValue"] = "NULL";
                            }
                            else
                            {
                                // Changed date fields must be exactly 11 characters, matching
                                // dd-MMM-yyyy (2+1+3+1+4), and must parse. In module 2 they may
                                // not be later than today.
                                if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "anvdt" || 
                                    ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "licissuedate" ||
                                    ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "licexpdate" ||                                    
                                    ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "issueddate" || ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "expirydate")
                                {
                                    if (txt.Text.Trim().Length == 11)
                                    {
                                        if (DateTime.TryParse(txt.Text.Trim(), out mDate) == false)
                                        {
                                            lblErrMsg.Text = "Invalid date format. Date must be define in dd-MMM-yyyy format.";
                                            ds = null; return null;
                                        }
                                        else
                                        {
                                            if (Convert.ToDateTime(txt.Text.Trim()) > DateTime.Today && moduleID == 2)
                                            {
                                                lblErrMsg.Text = "Marriage date cannot be greater than today's date.";
                                                ds = null; return null;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        lblErrMsg.Text = "Invalid date format. Date must be define in dd-MMM-yyyy format.";
                                        ds = null; return null;
                                    }
                                }

                                // Allows one run of letters, optionally followed by a single space
                                // and a second run. For example, "ab cd" passes, while "ab cd ef"
                                // and "ab1" fail.
                                Regex rg = new Regex(@"^[a-zA-Z]+(\s[a-zA-Z]+)?$");

                                if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "issueplace")
                                {
                                    if (!rg.IsMatch(txt.Text.Trim()))
                                    {
                                        lblErrMsg.Text = "* Place of Issue should be Alphabetic"; ds = null; return null;
                                    }
                                }
                                // Applies the handicap rules to changed values. The type must be
                                // blank when the handicap flag is off and non-empty when it is on.
                                // The flag is tracked through hChecked.
                                if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "handicappe" && txt.Text == "Y")
                                {
                                    hChecked = true;
                                }
                                else if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "handicaptype" && txt.Text != "" && hChecked == false)
                                {
                                    lblErrMsg.Text = "* Handicap Type should be blank as Is Handicap is not opted. "; ds = null; return null;
                                }
                                else if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "handicaptype" && hChecked == true)
                                {
                                    if (txt.Text == "")
                                    {
                                        lblErrMsg.Text = "* Handicap Type can not be blank "; ds = null; return null;
                                    }
                                }
                                else if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "hcpercentage" || ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "child" || ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "childinhostel")
                                {

                                    // Numeric fields must pass ValidateNumber. The child count is
                                    // then remembered, so a later hostel count above it is
                                    // rejected; for example, children 2 with hostel 3 fails.
                                    if (!SpineValidators.ValidateNumber(txt.Text.Trim()))
                                    {
                                        lblErrMsg.Text = "* Invalid input. Only numeric values allowed here. "; ds = null; return null;
                                    }
                                    else
                                    {
                                        if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "child" || ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "childinhostel")
                                        {
                                            if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "child")
                                            {
                                                child = Convert.ToInt32(txt.Text);
                                            }
                                            else if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "childinhostel")
                                            {
                                                if (Convert.ToInt32(txt.Text) > child)
                                                {
                                                    lblErrMsg.Text = "* No of child in Hostel can not be more than Children (For CED)";
                                                    ds = null; return null;
                                                }
                                            }

                                        }
                                    }


                                }
                                else if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "bloodgroup")
                                {
                                    // Blood group is compared case-insensitively against the same
                                    // fixed list used to preselect the dropdown.
                                    if (txt.Text.Trim().ToUpper() != "A+VE" && txt.Text.Trim().ToUpper() != "AB+VE" && txt.Text.Trim().ToUpper() != "AB-VE" && txt.Text.Trim().ToUpper() != "A-VE" && txt.Text.Trim().ToUpper() != "B+VE" && txt.Text.Trim().ToUpper() != "B-VE" && txt.Text.Trim().ToUpper() != "O+VE" && txt.Text.Trim().ToUpper() != "O-VE" && txt.Text.Trim().ToUpper() != "ORH+" && txt.Text.Trim().ToUpper() != "NA")
                                    {
                                        lblErrMsg.Text = "Invalid Blood Group." +
                                                         "<br/>Put any one of values " +
                                                         "(A+ve or AB+ve or AB-ve or A-ve or B+ve or B-ve or O+ve or O-ve, or ORH+ or NA).";
                                        ds = null; return null;
                                    }
                                }
                                else
                                {
                                    // All other changed fields must pass ValidateString. A family
                                    // record must also name a non-zero member.
                                    if (!SpineValidators.ValidateString(txt.Text.Trim()))
                                    {
                                        lblErrMsg.Text = "* Special characters are not allowed for " + ds.Tables[0].Rows[Item]["DisplayName"].ToString();
                                        ds = null; return null;
                                    }
                                    else
                                    {
                                        if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "mem_id")
                                        {
                                            // Conversion.Val turns an empty or non-numeric member
                                            // id into 0, so it is treated as no member selected.
                                            if (flagHGM == true && Convert.ToInt32(Conversion.Val(txt.Text ?? "")) == 0)
                                            {
                                                lblErrMsg.Text = "* Please Select " + ds.Tables[0].Rows[Item]["DisplayName"].ToString();
                                                ds = null; return null;
                                            }
                                        }
                                    }
                                }

                                // Web payroll databases add a stricter special-character check on
                                // these free-text personal fields.
                                if (IswebPayRollDB == 1)
                                {
                                    if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "placeofbirth" ||
                                        ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "nationality" ||
                                        ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "religion" ||
                                        ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "caste" ||
                                        ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "subcaste" ||
                                        ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "height" ||
                                        ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "weight" ||
                                        ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "identificationmark" ||
                                        ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "kneename" ||
                                        ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "hcnature" ||
                                        ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "empname_bank" ||
                                        ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "empname_pan" ||
                                        ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "empname_aadhaar" ||
                                        ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "languages")
                                    {
                                        if (txt.Text.Trim() != "")
                                        {
                                            if (!General.SpecialChars(txt.Text.Trim(), General.SpecialChar.SpclChkAllField))
                                            {
                                                lblErrMsg.Text = "* Special characters are not allowed for " + ds.Tables[0].Rows[Item]["DisplayName"].ToString(); ds = null; return null;
                                            }
                                        }

                                    }

                                }

                                // The trimmed value is stored only after every check for the field
                                // has passed.
                                ds.Tables[0].Rows[Item]["fldValue"] = txt.Text.Trim();
                            }
                        }
                        else
                        {
                            // Unchanged values are not submitted, but they still feed the child
                            // and handicap checks for later columns. formem and mem_id are always
                            // written so the request identifies the record.
                            if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "child")
                            {
                                child = Convert.ToInt32(Conversion.Val(txt.Text ?? ""));
                            }
                            else if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "childinhostel")
                            {
                                if (Convert.ToInt32(Conversion.Val(txt.Text ?? "")) > child)
                                {
                                    lblErrMsg.Text = "No of child in Hostel can not be more than Children (For CED)";
                                    ds = null; return null;
                                }
                            }
                            else if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "handicappe" && txt.Text == "Y")
                            {
                                hChecked = true;
                            }
                            else if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "handicaptype" && txt.Text != "" && hChecked == false)
                            {
                                lblErrMsg.Text = "Handicap Type should be blank as Is Handicap is not opted. "; ds = null; return null;
                            }
                            else if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "handicaptype" && hChecked == true)
                            {
                                if (txt.Text == "")
                                {
                                    lblErrMsg.Text = "Handicap Type can not be blank "; ds = null; return null;
                                }
                            }
                            else if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "formem")
                            {
                                ds.Tables[0].Rows[Item]["fldValue"] = txt.Text.Trim();
                            }
                            else if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "mem_id")
                            {
                                ds.Tables[0].Rows[Item]["fldValue"] = txt.Text.Trim();
                            }
                            // The licence number is required even when unchanged, so an empty
                            // stored value blocks any driving-licence request.
                            if (ds.Tables[0].Rows[Item]["ControlName"].ToString().ToLower() == "drvlicenseno")
                            {
                                if (txt.Text.Trim() == string.Empty)
                                {
                                    lblErrMsg.Text = Convert.ToString(ds.Tables[0].Rows[Item]["DisplayName"]) + " can not be blank."; ds = null;
                                    return null;
                                }

                            }
                        }
                    }
                }
            }

            // Holds fldValue for changed fields plus formem and mem_id; rows not written keep
            // whatever fldValue GetFieldList supplied.
            return ds;
        }
        catch (Exception ex)
        {
            // Any unexpected error yields null and shows its message. btnUpdate then does
            // nothing.
            ReturnToErrorPage(ex);
            ds = null;         
            return null;
        }
        finally
        {
        }
    }


    #endregion

    #region User Defined function

    /// <summary>
    /// Function to get field NAme
    /// </summary>
    /// <param name="fieldName">Parameter - FieldName</param>
    /// <returns>Provides FIled Name</returns>
    private string MasterFieldLebel(string fieldName)
    {
        // A non-blank caption from dicNames, looked up by lowercase name, wins. Otherwise the
        // switch below gives a built-in label.
        string tmpFlg = string.Empty;
        if (dicNames != null)
        {
            if (dicNames.ContainsKey(fieldName.ToLower()))
            {
                tmpFlg = Convert.ToString(dicNames[fieldName.ToLower()]);
            }
        }
        // The switch compares the name as passed, so it matches only the lowercase names that
        // FillControlUser sends.
        if (tmpFlg.Trim() == string.Empty)
        {
            switch (fieldName)
            {
                case "emp_t_code": return "Employee Code";
                case "emp_name": return "Employee Name";
                case "nametitle": return "Title";
                case "loc_add1": return "Local Address 1";
                case "loc_add2": return "Local Address 2";
                case "loc_add3": return "Local Address 3";
                case "loc_add4": return "Local Address 4";
                case "per_add1": return "Permanent Address 1";
                case "per_add2": return "Permanent Address 2";
                case "per_add3": return "Permanent Address 3";
                case "per_add4": return "Permanent Address 4";
                case "do_birth": return "Date of Birth";
                case "do_join": return "Date Joined";
                case "do_left": return "Date Left";
                case "sex": return "Gender";
                case "marital_status": return "Marital Status";
                case "age": return "Age";
                case "pt_no": return "PT Number";
                case "pf_no": return "PF Number (Old Version)";
                case "n_pf_empcode": return "PF Number (With Company Prefix)";
                case "pf_empcode": return "PF Number";
                case "pan_no": return "PAN Number";
                case "esic_no": return "ESIC Number (Old Version)";
                case "esic_empcode_t": return "ESIC Number";
                case "n_esic_empcode_t": return "ESIC Number (With Company Prefix)";
                case "ticket_no": return "Ticket Number";
                case "pf_flag": return "PF Flag";
                case "esic_flag": return "ESIC Flag";
                case "lab_flag": return "PT Flag";
                case "father_name": return "Father's Name";
                case "bank_acno": return "Bank A/c Number";
                case "designame": return "Designation";
                case "tel_no": return "Residence Tel No.";
                case "per_tel": return "Permanent Tel No.";
                case "off_tel": return "Office Tel No.";
                case "ext_no": return "Extension Tel No.";
                case "mob_tel": return "Mobile Tel No.";
                case "no_years": return "Number of Months";
                case "date_cm": return "Date of Confirmation";
                case "fpf_no": return "FPF Number";
                case "dt_promot": return "Date of Promotion";
                case "mode":
                case "mode_pay":
                    return "Mode";
                case "br_code": return "Location";
                case "dept": return "Department";
                case "gr_code": return "Grade";
                case "accountcode": return "Account Code";
                case "email": return "E-Mail";
                case "remarks": return "Remarks";
                case "pfremarks": return "PF Remarks";
                case "esicremarks": return "ESIC Remarks";
                case "divisionname": return "Current Location";
                case "bankname":
                case "b_name":
                    return "Bank Name";
                case "groupname": return "Group";
                case "unitname": return "Cost Center";
                case "categoryname": return "Category";
                case "i_n": return "Type of House (In)";
                case "comp_adn": return "Company Accomodation";
                case "stayingin": return "Staying In (Metro - Non Metro)";
                case "child": return "Children (For CED)";
                case "tdsrate": return "TDS Rate";
                case "freeze": return "Freeze Account";
                case "freezedate": return "Freeze Date";
                case "freezereason": return "Freeze Reason";
                case "emp_type": return "Employee Type (For PF)";
                case "esicimpno": return "ESIC IMP No.";
                case "esicimpname": return "ESIC IMP Name";
                case "kneename": return "A K A Name";
                case "placeofbirth": return "Birth Place";
                case "nationality": return "Nationality";
                case "religion": return "Religion";
                case "caste": return "Caste";
                case "subcaste": return "SubCaste";
                case "languages": return "Languages Known";
                case "nominee": return "Nominee";
                case "anvdt": return "Anniversary Date";
                case "height": return "Height";
                case "weight": return "Weight";
                case "bloodgroup": return "Blood Group";
                case "identificationmark": return "Identification Mark";
                case "handicappe": return "Handicapped";
                case "hcnature": return "Handicapped Nature";
                case "hcpercentage": return "Handicapped Percentage";
                case "passportno": return "Passport Number";
                case "issueddate": return "Passport Issue Date";
                case "expirydate": return "Passport Expiry Date";
                case "issueplace": return "Place of Issue";
                case "emigration": return "Immigration Status";
                case "drvlicenseno": return "License No.";
                case "licissuedate": return "Issue Date";
                case "licexpdate": return "Expiry Date";
                case "twowheeler": return "Two Wheeler";
                case "threewheeler": return "Three Wheeler";
                case "fourwheeler": return "Four Wheeler";
                case "vehicledet": return "Vehicle Details";
                case "memname": return "Member Name";
                case "dob": return "Date of Birth";

                #region Contact info fields
                case "relation": return "Relation";
                case "business": return "Business";
                #endregion

                #region LoanDetail fields
                case "type": return "Account Type";
                case "cardno": return "Account No.";
                #endregion

                #region Insurance details field
                case "coname": return "Company Name";
                case "policyno": return "Policy No.";
                case "policyname": return "Policy Name";
                case "planname": return "Plan Name";
                case "planno": return "Plan No.";
                case "amount": return "Policy Amount";
                case "premiumamt": return "Premium Amount";
                case "stdate": return "Start Date";
                case "lastdate": return "Last Date";
                case "policytype": return "Policy Type";
                case "prmnth1": return "January Premium";
                case "prmnth2": return "February Premium";
                case "prmnth3": return "March Premium";
                case "prmnth4": return "April Premium";
                case "prmnth5": return "May Premium";
                case "prmnth6": return "June Premium";
                case "prmnth7": return "July Premium";
                case "prmnth8": return "August Premium";
                case "prmnth9": return "September Premium";
                case "prmnth10": return "October Premium";
                case "prmnth11": return "November Premium";
                case "prmnth12": return "December Premium";
                #endregion

                #region Advance
                case "borrowername": return "Borrower Name";
                #endregion
                #region Defense service details
                case "standson": return "Stands On";
                case "dischargeperiod": return "Discharge Period";
                #endregion
                #region Training details fields
                case "instname": return "Inst. Name";
                case "purpose": return "Purpose";
                case "expdate": return "Expiry Date";
                #endregion
                #region Reference Details Fields
                case "post": return "Post";
                case "duration": return "Duration";
                case "relname": return "Relative Name";
                #endregion
                #region Qualification Details fields
                case "degree": return "Degree";
                case "university": return "University";
                case "institute": return "Institute";
                case "year": return "Year";
                case "specification": return "Specification";
                case "grade": return "Grade";
                #endregion
                #region Exprience fileds
                case "co_name": return "Company Name";
                case "co_add1": return "Address 1";
                case "co_add2": return "Address 2";
                case "co_add3": return "Address 3";
                case "join_dt": return "Joining Date";
                case "left_dt": return "Left Date";
                case "sal_annual": return "Annual Salary";
                #endregion
                #region Tax-Eligibility fields
                case "fromfy": return "From Year";
                case "tofy": return "To Year";
                case "totalbasic": return "Total Basic";
                case "totalallow": return "Total Allowance";
                case "totalhra": return "Total H.R.A.";
                case "totalda": return "Total D.A.";
                case "proftax": return "Total P. Tax";
                case "tds": return "Total T.D.S.";
                case "noofmths": return "No. of Months";
                case "totalpf": return "Total P.F.";
                case "basic": return "Basic";
                #endregion

                #region Employee status edit fields
                case "do_resign": return "Resignation Date";
                #endregion
                #region Employee reason of leave edit fields
                case "reasonofleave": return "Reason for Leaving";
                #endregion
                #region Employee account edit fields
                case "altbankaccno": return "Bank A/C No.1";
                case "altbankaccno1": return "Bank A/C No.2";
                case "altbankaccno2": return "Bank A/C No.3";
                case "altemailid": return "Alt.Email";
                case "empstatus": return "Emp Status";
                #endregion

                #region Employee extended field
                case "probdate": return "Probation Date";
                case "surchargeapp": return "Surcharge Flag";
                #endregion
                #region Profile Approve
                case "state_name": return "State";
                #endregion

                case "col_code": return "Column code";
                case "col_name": return "Column Name";
                case "add80d1": return "Claiming Extra Deduction For 80D for Parents (Parents are not Senior Citizen)";
                case "add80d": return "Claiming Extra Deduction For 80D & 80DDB as Parents are Senior Citizen";
                case "add80dd": return "Claiming Additional DED Under 80DD  Where Self/Dependent had Serious Disability";
                case "pf_noncont": return "Physically Disable / Blind / Handicapped";
                #region New Tax Regime Field Label
                case "add80dssr": return "Claiming Extra Deduction For 80D & 80DDB as Parents are Super Senior Citizen";
                case "childinhostel": return "No of child in Hostel";
                // Every tax-regime year column shares one caption. FillControlUser appends the
                // financial-year range to it.
                case "taxregime_2122": return "Deduct my TDS as per new Tax Regime";
                case "taxregime_2223": return "Deduct my TDS as per new Tax Regime";
                case "taxregime_2324": return "Deduct my TDS as per new Tax Regime";
                case "spousesrcitizen": return "Claiming Extra Deduction For 80D As Spouse Senior Citizen";
                case "taxregime_2425": return "Deduct my TDS as per new Tax Regime";
                case "taxregime_2526": return "Deduct my TDS as per new Tax Regime";
                case "taxregime_2627": return "Deduct my TDS as per new Tax Regime";
                #endregion
                case "empname_bank": return "Name As Per Bank";
                case "empname_pan": return "Name As Per Pan";
                case "empname_aadhaar": return "Name As Per Aadhar";

                // An unknown column shows its own lowercase name as the caption.
                default: return fieldName;
            }
        }
        else
        {
            return tmpFlg;
        }
    }

    /// <summary>
    /// Function to get Family Member Details
    /// </summary>
    /// <param name="EmpCode">Employee Code</param>
    /// <returns>Datatable Object</returns>
    private DataTable GetFamilyMemDtl(Int32 EmpCode)
    {

        // Assigns a new EmpInfoEdit to the page-level obj field, replacing the instance that
        // Page_Init configured with FamMemId.
        obj = new EmpInfoEdit(Convert.ToString(Session["Provider"]));
        DataTable dt = obj.getFamilyMemDetlForVisa(EmpCode); 
        return dt;
    }

    /// <summary>
    /// Function to Initialize calender extender Control
    /// </summary>
    /// <param name="container">container control</param>
    /// <param name="cal1">Calender Extender Control</param>
    public void InstantiateIn(Control container, AjaxControlToolkit.CalendarExtender cal1)
    {
        container.Controls.Add(cal1);
        cal1.EnableViewState = true; // So Client States or IDs are maintained across postback
    }

    private void btnAttachDoc_Click(Object sender, EventArgs e)
    {
        // Reveals the upload row holding FileUpload1 and the upload and cancel buttons.
        trAtchDoc.Visible = true;
    }

    /// <summary>
    /// To upload uer document
    /// </summary>
    private void DocumentUpload(bool CallForEmp = true)
    {
        // Acts only when a current or previous name exists and the two differ. Equal names, as
        // when ShowDocLink runs while the form is built, leave the files untouched.
        if (hdnDoc_old.Value != "" || hdnDoc.Value != "")
        {
            if (hdnDoc_old.Value != hdnDoc.Value)
            {
                // For the employee, the new name is saved from FileUpload1 into the request
                // folder. Otherwise an existing request-folder file is copied into the main
                // folder.
                if (hdnDoc.Value != "")
                {
                    if (CallForEmp)
                    {
                        UploadFile(hdnDoc.Value);
                    }
                    else
                    {
                        CopyExistingFile(hdnDoc.Value, false);
                    }
                   
                }
                // The previous file is deleted from the request folder only for the employee call;
                // for example, old "a.pdf" and new "b.pdf" save b and delete a.
                if (hdnDoc_old.Value != "")
                {
                    if (CallForEmp)
                    {
                        DeleteFile(hdnDoc_old.Value);
                    }
                }
            }
        }
        
    }
    /// <summary>
    /// To upload User file to specified Folder
    /// </summary>
    /// <param name="NewFileName"></param>
    private void UploadFile(string NewFileName)
    {
        // Rejects names with a folder part before building the path, then makes sure the request
        // folder exists and saves the posted file there.
        if (!IsPlainFileName(NewFileName))
        {
            lblErrMsg.Text = "File not uploaded.";
            return;
        }
        IsUploadFolderExist(true);
        if (!General.SaveFile(FileUpload1, General.GetUserDataPath( SelfServicePassportREQ_DocPath,  NewFileName)))
        {
            lblErrMsg.Text = "File not uploaded.";
            
        }
    }
    /// <summary>
    /// To Delete Existing User File
    /// </summary>
    /// <param name="OldFileName"></param>
    private void DeleteFile(string OldFileName)
    {
        // An unusable name returns without any message. A failed deletion shows the error text
        // from CheckFileExists_Delete.
        if (!IsPlainFileName(OldFileName))
        {
            return;
        }
        string errMessage = "";
        if (!General.CheckFileExists_Delete(General.GetUserDataPath( SelfServicePassportREQ_DocPath,  OldFileName), ref errMessage))
        {
            lblErrMsg.Text = errMessage;
        }
    }

    /// <summary>
    /// Show Uploaded Document to the User.
    /// </summary>
    /// <param name="filename">Doc name</param>
    private void ShowDocLink(string filename, bool IsCalledFromEmp = true)
    {
        // For the employee view, it starts with Attach shown and Delete hidden. An empty file name
        // leaves it that way and hides the link.
        if (IsCalledFromEmp)
        {
            btnAttach.Visible = true;
            btnDeleteAttach.Visible = false;
        }
        lnkViewDoc.Visible = false;
        // With a name, it records it in hdnDoc, copies a main-folder file into the request folder
        // if it is missing there, and runs DocumentUpload.
        if (filename != string.Empty)
        {
            hdnDoc.Value = filename;
            if (IsCalledFromEmp)
            {
                CopyExistingFile(hdnDoc.Value);
            }

            DocumentUpload(IsCalledFromEmp);
           
            StringBuilder strRoot = new StringBuilder();
            strRoot.Remove(0, strRoot.Length);           
            // The link goes through fdm.aspx with the encoded request-folder path and file name,
            // opened in a new window.
            strRoot.Append("~/fdm.aspx?fpath=");
            strRoot.Append(General.EncodeData(SelfServicePassportREQ_DocPath + "/" + Convert.ToString(filename)));
            strRoot.Append("&fname=");
            strRoot.Append(General.EncodeData(Convert.ToString(filename)));

            if (IsCalledFromEmp)
            {
                btnAttach.Visible = false;
                btnDeleteAttach.Visible = true;
            }
            lnkViewDoc.Visible = true;
            lnkViewDoc.Target = "_blank";
            lnkViewDoc.NavigateUrl = strRoot.ToString();
            lnkViewDoc.Text = "View Document";

        }
    }
    private void btnDeleteAttachement_Click(Object sender, EventArgs e)
    {
        // The current document becomes the previous one and the current name is cleared.
        // ShowDocLink with an empty name then shows Attach again and hides the link. The actual
        // deletion happens when DocumentUpload later sees the names differ.
        hdnDoc_old.Value = hdnDoc.Value;
        hdnDoc.Value = string.Empty;
        ShowDocLink(hdnDoc.Value);
    }

    /// <summary>
    /// If Employee Doc Not found then it Will be Copied from Newaly Uploaded Docs
    /// </summary>
    /// <param name="FileName"></param>
    private void CopyExistingFile(string FileName, bool CallFromEmp = true)
    {
        // Copies go only one way per call and never overwrite: main to request for the employee,
        // request to main otherwise. In each case this happens only when the source has the file
        // and the target does not.
        if (!IsPlainFileName(FileName))
        {
            return;
        }
        if (CallFromEmp)
        {
            
            if (General.CheckFileExists(General.GetUserDataPath( SelfServicePassport_DocPath,  FileName)) && General.CheckFileExists(General.GetUserDataPath( SelfServicePassportREQ_DocPath,  FileName)) == false)
            {
                IsUploadFolderExist(true);
                System.IO.File.Copy(General.GetUserDataPath(SelfServicePassport_DocPath, FileName), General.GetUserDataPath(SelfServicePassportREQ_DocPath, FileName));
            }
        }
        else
        {
            if (!General.CheckFileExists(General.GetUserDataPath(SelfServicePassport_DocPath, FileName)) && General.CheckFileExists(General.GetUserDataPath(SelfServicePassportREQ_DocPath, FileName)))
            {
                IsUploadFolderExist(false);
                System.IO.File.Copy(General.GetUserDataPath(SelfServicePassportREQ_DocPath, FileName), General.GetUserDataPath(SelfServicePassport_DocPath, FileName));
            }
        }
    }
    /// <summary>
    /// Checks that the name is a bare file name without any folder part.
    /// </summary>
    /// <param name="fileName">File name</param>
    private static bool IsPlainFileName(string fileName)
    {
        // Null, empty, or names holding any character invalid in file names are rejected.
        if (string.IsNullOrEmpty(fileName) || fileName.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0)
        {
            return false;
        }
        // Path.GetFileName strips any folder part. For example, "sub/x.pdf" gives "x.pdf", which
        // differs, so it fails; "." and ".." are refused explicitly.
        return fileName != "." && fileName != ".." && fileName == Path.GetFileName(fileName);
    }

    private void IsUploadFolderExist(bool IscalledForEmp)
    {
        // True ensures the request folder exists; false ensures the main folder. A failure only
        // sets the message.
        if (IscalledForEmp)
        {
            if (!General.CheckDirectoryExists_Create(General.GetUserDataPath(SelfServicePassportREQ_DocPath)))
            {
                lblErrMsg.Text = "Directory not created.";
            }
        }
        else
        {
            //Create Folder
            if (!General.CheckDirectoryExists_Create(General.GetUserDataPath(SelfServicePassport_DocPath)))
            {
                lblErrMsg.Text = "Directory not created.";
            }
        }
    }

    #endregion
    
    #region Button Click
    protected void btnUploaddoc_Click(object sender, EventArgs e)
    {
        string fileName = "";
        string filename = "";
        string extension = "";

        string EmpTCode = "";

        lblErrMsg.Text = "";
        try
        {
            // This handler does not save the file itself. It builds the new name and lets
            // ShowDocLink's DocumentUpload call save FileUpload1 under that name.
            if (!FileUpload1.HasFile)
            {
                lblErrMsg.Text = "Please select document to upload";
            }
            else
            {
                fileName = FileUpload1.FileName;
                // Spaces are removed before validation, so the length and extension checks see the
                // stripped name.
                fileName = fileName.Replace(" ", "");

                string errMessage = "";

                // Uploads are limited by size, a 100-character name length and the extension list
                // in General.DocExtensions1.
                DocOption dOption = new DocOption()
                {
                    DocSize = DocOption.Size.QuarterMb,
                    DocLength = 100,
                    DocExtensions = General.DocExtensions1
                };

                if (!General.ValidateUploadDocument(FileUpload1, fileName, dOption, ref errMessage))
                {
                    lblErrMsg.Text = errMessage;
                    return;
                }


                // Only the extension of the uploaded name is kept, lowercased. The rest of the
                // stored name is generated.
                FileInfo file = new System.IO.FileInfo(fileName);
                extension = file.Extension.ToLower();

                objEmpInfo = new EmpInfo(Convert.ToString(Session["Provider"]));
                // The employee's EmpTCode starts the stored name.
                objEmpInfo.CallFill_EmpInfo(Convert.ToInt32(Session["EmpCode"]));
                EmpTCode = Convert.ToString(objEmpInfo.EmpTCode);
                IsUploadFolderExist(true);

                // Self records are named EmpTCode_timestamp+ext and family records
                // EmpTCode_member_timestamp+ext. For example, code "E1", member "3" and ".pdf"
                // give "E1_3_" plus 14 digits plus ".pdf"; "hh" is the 12-hour clock.
                if (hdnFor.Value == "0")
                {
                    filename = EmpTCode + "_" + (DateTime.Now.ToString("ddMMyyyyhhmmss") + extension).Trim();
                }
                else
                {
                    filename = EmpTCode + "_" + hdnFamMem.Value + "_" + (DateTime.Now.ToString("ddMMyyyyhhmmss") + extension).Trim();
                }

                trAtchDoc.Visible = false;

                // hdnDoc gets the new name while hdnDoc_old still holds the earlier one, so
                // DocumentUpload inside ShowDocLink saves the new file and deletes the old.
                hdnDoc.Value = filename;

                ShowDocLink(hdnDoc.Value);
            }


        }
        catch (Exception ex)
        {
            ReturnToErrorPage(ex);
        }
        finally
        {
        }
    }

    protected void btnCanceldoc_Click(object sender, EventArgs e)
    {
        // Clearing hdnDoc drops any pending name. If a document was already shown, the current
        // name is lost until the page reloads.
        trAtchDoc.Visible = false;
        hdnDoc.Value = "" ;
    }

    #endregion

    private void ReturnToErrorPage(Exception ex)
    {
        // Shows the exception message on the page only; there is no redirect.
        lblErrMsg.Text = ex.Message;
    }

    #region CheckBox Events
    protected void Chkbox_CheckedChanged(object sender, EventArgs e)
    {
        // Fires on the handicap checkbox postback. A ticked box enables drp2 and an unticked box
        // disables it; both cases reset the selection to "O".
        CheckBox chk = (CheckBox)sender;
        if (chk != null)
        {
            if (drp2 != null)
            {
                string name = chk.ID;
                bool flag = chk.Checked;
                if (flag == true)
                {
                    drp2.Enabled = true;
                }
                else
                {
                    drp2.Enabled = false;
                }
                drp2.SelectedValue = "O";
            }
        }
    }

    #endregion
}

using System;
using System.Web;
using System.Web.UI.WebControls;

public partial class SelfService_ContactInfoEdit : System.Web.UI.Page {
    private const string Pan_No = "pan_no_new";

    private const string AadharNo = "aadharno_new";

    protected global::System.Web.UI.WebControls.Label lblTopHeader;

    protected global::System.Web.UI.WebControls.Label lblHeader;

    protected global::System.Web.UI.WebControls.HyperLink btnBack;

    protected global::System.Web.UI.WebControls.FormView FormView1;

    protected global::System.Web.UI.WebControls.SqlDataSource SqlDataSource1;

    protected global::System.Web.UI.WebControls.HiddenField hdnBackPageMnu;

    protected global::System.Web.UI.WebControls.HiddenField hdnRequest;

    protected global::System.Web.UI.WebControls.HiddenField hdnempcode;

    protected global::System.Web.UI.WebControls.HiddenField hdnAllowNoOfDigitforMobile;

    protected global::System.Web.UI.WebControls.Label lblMsg;

    private SpineHREss.EmpInfoEdit obj;

    private System.Text.StringBuilder sb;

    private WebComp.SpineLebelTemplate objTemp;

    private SpineHREss.EmpInfo objPer = null;

    private string ContactInfoData = string.Empty;

    private SpineHREss.EmpInfo objEmpInfo = null;

    private int IswebPayRollDB = 0;

    private int moduleID = 0;

    private global::System.Collections.Generic.Dictionary<string, string> dicNames = null;

    private enum ModelForCaption
    {

        ContactInfoProfile = 4,

        PersonalDetailsProfile = 5,

        PassportDetails = 10,

        DrivingLicensesDetails = 12,
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        if ((this.IsPostBack == false))
        {
            this.btnBack.NavigateUrl = (Session["AppBaseUrl"] + "/EmpProf.aspx");

            // ==To check,do we have to allow maximum number of digits in Mobile----
            objWebsetup = new HRUserSetup.WebSetUp(Convert.ToString(Session["Provider"]));
            objWebsetup.ReturnNotificationSetup();
            this.hdnAllowNoOfDigitforMobile.Value = Convert.ToString(Microsoft.VisualBasic.Conversion.Val(objWebsetup.AllowNoOfDigitforMobile));
            SelmeZo.SelmeZo objSpineESSDta = new SelmeZo.SelmeZo();
            objSpineESSDta.ValidateHRMobile(Convert.ToString(HttpContext.Current.Session["ModuleKey"]));
        }
    }

    // Must set the page in the PreInit event.
    private void Page_PreInit(object sender, EventArgs e)
    {
        this.Page.Theme = General.MobileTheme;
    }

    private void Page_Init(object sender, EventArgs e)
    {
        this.lblMsg.Visible = false;
        if ((this.IsPostBack == false))
        {
            General.GetCurrentEmp();
        }

        this.moduleID = 1;

        this.objEmpInfo = new SpineHREss.EmpInfo(Convert.ToString(Session["Provider"]));
        dicNames = objEmpInfo.GetControlMastDisplayName((int)ModelForCaption.ContactInfoProfile);

        // For New Employee Flag
        if ((Convert.ToString(this.Request.QueryString["coc"]) == "1"))
        {
            General.NewEmployee = true;
            this.hdnRequest.Value = "1";
        }

        General.GetCurrentEmp();

        this.obj = new SpineHREss.EmpInfoEdit(Convert.ToString(Session["Provider"]));

        this.obj.GetFieldList(Convert.ToInt32(Session["empcode"]), this.moduleID, this.SqlDataSource1);

        this.FillControlUser();
    }

    // ==================================================
    // To get Caption
    // ==================================================
    private string MasterFieldLebel(string fieldName)
    {
        string displayName = string.Empty;
        if ((dicNames != null))
        {
            if (dicNames.ContainsKey(fieldName.ToLower()))
            {
                displayName = Convert.ToString(dicNames[fieldName.ToLower()]);
            }
        }

        if ((displayName.Trim() == string.Empty))
        {
            switch (fieldName)
            {
                case "emp_t_code":
                    return "Employee Code";
                case "emp_name":
                    return "Employee Name";
                case "nametitle":
                    return "Title";
                case "loc_add1":
                    return "Local Address 1";
                case "loc_add2":
                    return "Local Address 2";
                case "loc_add3":
                    return "Local Address 3";
                case "loc_add4":
                    return "Local Address 4";
                case "per_add1":
                    return "Permanent Address 1";
                case "per_add2":
                    return "Permanent Address 2";
                case "per_add3":
                    return "Permanent Address 3";
                case "per_add4":
                    return "Permanent Address 4";
                case "do_birth":
                    return "Date of Birth";
                case "do_join":
                    return "Date Joined";
                case "do_left":
                    return "Date Left";
                case "sex":
                    return "Gender";
                case "marital_status":
                    return "Marital Status";
                case "age":
                    return "Age";
                case "pt_no":
                    return "PT Number";
                case "pf_no":
                    return "PF Number (Old Version)";
                case "n_pf_empcode":
                    return "PF Number (With Company Prefix)";
                case "pf_empcode":
                    return "PF Number";
                case Pan_No:
                    return "PAN Number";
                case "esic_no":
                    return "ESIC Number (Old Version)";
                case "esic_empcode_t":
                    return "ESIC Number";
                case "n_esic_empcode_t":
                    return "ESIC Number (With Company Prefix)";
                case "ticket_no":
                    return "Ticket Number";
                case "pf_flag":
                    return "PF Flag";
                case "esic_flag":
                    return "ESIC Flag";
                case "lab_flag":
                    return "PT Flag";
                case "father_name":
                    return "Father's Name";
                case "husband_name":
                    return "Spouse Name";
                case "bank_acno":
                    return "Bank A/c Number";
                case "designame":
                    return "Designation";
                case "tel_no":
                    return "Residence Tel No.";
                case "per_tel":
                    return "Permanent Tel No.";
                case "off_tel":
                    return "Office Tel No.";
                case "ext_no":
                    return "Extension Tel No.";
                case "mob_tel":
                    return "Mobile Tel No.";
                case "no_years":
                    return "Number of Months";
                case "date_cm":
                    return "Date of Confirmation";
                case "fpf_no":
                    return "FPF Number";
                case "dt_promot":
                    return "Date of Promotion";
                case "mode":
                case "mode_pay":
                    return "Mode";
                case "br_code":
                    return "Location";
                case "dept":
                    return "Department";
                case "gr_code":
                    return "Grade";
                case "accountcode":
                    return "Account Code";
                case "email":
                    return "E-Mail";
                case "remarks":
                    return "Remarks";
                case "pfremarks":
                    return "PF Remarks";
                case "esicremarks":
                    return "ESIC Remarks";
                // ===Contact Info Profile ====================
                case "divisionname":
                    return "Current Location";
                case "bankname":
                case "b_name":
                    return "Bank Name";
                case "groupname":
                    return "Group";
                case "unitname":
                    return "Cost Center";
                case "categoryname":
                    return "Category";
                case "i_n":
                    return "Type of House (In)";
                case "comp_adn":
                    return "Company Accomodation";
                case "stayingin":
                    return "Staying In (Metro - Non Metro)";
                case "child":
                    return "Children (For CED)";
                case "tdsrate":
                    return "TDS Rate";
                case "freeze":
                    return "Freeze Account";
                case "freezedate":
                    return "Freeze Date";
                case "freezereason":
                    return "Freeze Reason";
                case "emp_type":
                    return "Employee Type (For PF)";
                //	====== Personal Profile ====================
                case "esicimpno":
                    return "ESIC IMP No.";
                case "esicimpname":
                    return "ESIC IMP Name";
                case "kneename":
                    return "A K A Name";
                case "placeofbirth":
                    return "Birth Place";
                case "nationality":
                    return "Nationality";
                case "religion":
                    return "Religion";
                case "caste":
                    return "Caste";
                case "subcaste":
                    return "SubCaste";
                case "languages":
                    return "Languages Known";
                case "nominee":
                    return "Nominee";
                case "anvdt":
                    return "Anniversary Date";
                case "height":
                    return "Height";
                case "weight":
                    return "Weight";
                case "bloodgroup":
                    return "Blood Group";
                case "identificationmark":
                    return "Identification Mark";
                case "handicappe":
                    return "Handicappe";
                case "hcnature":
                    return "Handicappe Nature";
                case "hcpercentage":
                    return "Handicappe Percentage";
                case "passportno":
                    return "Passport Number";
                case "issueddate":
                    return "Passport Issue Date";
                case "expirydate":
                    return "Passport Expiry Date";
                case "issueplace":
                    return "Place of Issue";
                case "emigration":
                    return "Emigration Status";
                case "memname":
                    return "Member Name";
                case "dob":
                    return "Date of Birth";
                case "relation":
                    return "Relation";
                // =====Banking Details ==========================
                case "business":
                    return "Business";
                case "type":
                    return "Account Type";
                case "cardno":
                    return "Account No.";
                // =============               Insurance Detail Starts         ==============
                case "coname":
                    return "Company Name";
                case "policyno":
                    return "Policy No.";
                case "policyname":
                    return "Policy Name";
                case "planname":
                    return "Plan Name";
                case "planno":
                    return "Plan No.";
                case "amount":
                    return "Policy Amount";
                case "premiumamt":
                    return "Premium Amount";
                case "stdate":
                    return "Start Date";
                case "lastdate":
                    return "Last Date";
                case "policytype":
                    return "Policy Type";
                case "prmnth1":
                    return "January Premium";
                case "prmnth2":
                    return "February Premium";
                case "prmnth3":
                    return "March Premium";
                case "prmnth4":
                    return "April Premium";
                case "prmnth5":
                    return "May Premium";
                case "prmnth6":
                    return "June Premium";
                case "prmnth7":
                    return "July Premium";
                case "prmnth8":
                    return "August Premium";
                case "prmnth9":
                    return "September Premium";
                case "prmnth10":
                    return "October Premium";
                case "prmnth11":
                    return "November Premium";
                case "prmnth12":
                    return "December Premium";
                // =============               Insurance Detail End            ==============
                case "borrowername":
                    return "Borrower Name";
                case "standson":
                    return "Stands On";
                case "dischargeperiod":
                    return "Discharge Period";
                case "instname":
                    return "Inst. Name";
                case "purpose":
                    return "Purpose";
                case "expdate":
                    return "Expiry Date";
                case "post":
                    return "Post";
                case "duration":
                    return "Duration";
                case "relname":
                    return "Relative Name";
                // ========Qualification Details Start ==============
                case "degree":
                    return "Degree";
                case "university":
                    return "University";
                case "institute":
                    return "Institute";
                case "year":
                    return "Year";
                case "specification":
                    return "Specification";
                case "grade":
                    return "Grade";
                // ========   Qualification Details End =============
                // =============  Experience Profile ==============
                case "co_name":
                    return "Company Name";
                case "co_add1":
                    return "Address 1";
                case "co_add2":
                    return "Address 2";
                case "co_add3":
                    return "Address 3";
                case "join_dt":
                    return "Joining Date";
                case "left_dt":
                    return "Left Date";
                case "sal_annual":
                    return "Annual Salary";
                // ============  Experience Profile End===========
                // =========== Income Tax Profile Start ============
                case "fromfy":
                    return "From Year";
                case "tofy":
                    return "To Year";
                case "totalbasic":
                    return "Total Basic";
                case "totalallow":
                    return "Total Allowance";
                case "totalhra":
                    return "Total H.R.A.";
                case "totalda":
                    return "Total D.A.";
                case "proftax":
                    return "Total P. Tax";
                case "tds":
                    return "Total T.D.S.";
                case "noofmths":
                    return "No. of Months";
                case "totalpf":
                    return "Total P.F.";
                // =========== Income Tax Profile END ===========
                case "do_resign":
                    return "Resignation Date";
                case "reasonofleave":
                    return "Reason for Leaving";
                case "basic":
                    return "Basic";
                case "altbankaccno":
                    return "Bank A/C No.1";
                case "altbankaccno1":
                    return "Bank A/C No.2";
                case "altbankaccno2":
                    return "Bank A/C No.3";
                case "altemailid":
                    return "Alt.Email";
                case "empstatus":
                    return "Emp Status";
                case "probdate":
                    return "Probation Date";
                case "surchargeapp":
                    return "Surcharge Flag";
                case "state_name":
                    return "State";
                // For news Proc.
                case "col_code":
                    return "Column code";
                case "col_name":
                    return "Column Name";
                // New controls for NPS Scheme
                case "per_pincode":
                    return "Permanent PinCode";
                case "per_cityname":
                    return "Permanent CityName";
                case AadharNo:
                    return "Aadhar No.";
                case "adharno1":
                    return "Aadhar No.";
                case "uanno":
                    return "UAN No";
                default:
                    return fieldName;
            }
        }
        else
        {
            return displayName;
        }
    }
    // ==================Contact Info Profile ==========================
    private void FillControlUser()
    {
        string strFldName = "";
        try
        {
            this.FormView1.DataSource = this.SqlDataSource1;
            this.FormView1.DataBind();

            objTemp = new WebComp.SpineLebelTemplate();
            drv1 = ((System.Data.DataRowView)(this.FormView1.DataItem));

            this.lit1 = new System.Web.UI.LiteralControl("<EditItemTemplate>");
            objTemp.InstantiateIn(this.FormView1, lit1);
            objTemp.InstantiateIn(this.FormView1, new System.Web.UI.LiteralControl("<div class='leaveBox'>"));
            if ((drv1 != null))
            {
                for (int i = 0; (i < drv1.Row.Table.Columns.Count); i++)
                {
                    strFldName = drv1.Row.Table.Columns[i].ColumnName.Substring((drv1.Row.Table.Columns[i].ColumnName.IndexOf(".") + 1), (drv1.Row.Table.Columns[i].ColumnName.Length - (drv1.Row.Table.Columns[i].ColumnName.IndexOf(".") + 1)));
                    if (((((((((strFldName.ToLower() == Pan_No) || (strFldName.ToLower() == "uanno")) || (strFldName.ToLower() == AadharNo)) || (strFldName.ToLower() == "husband_name")) || (strFldName.ToLower() == "father_name")) || (strFldName.ToLower() == "bank_acno")) && (Convert.ToString(drv1[i]).Trim() != ""))))
                    {
                    }
                    else
                    {
                        objTemp.InstantiateIn(this.FormView1, new System.Web.UI.LiteralControl("<div class='leaveRow'>"));
                        objTemp.InstantiateIn(this.FormView1, new System.Web.UI.LiteralControl("<div class='leaveLabel'>"));
                        this.lit1 = new System.Web.UI.LiteralControl("<span>" + MasterFieldLebel(strFldName.ToLower()) + "</span>");
                        objTemp.InstantiateIn(this.FormView1, this.lit1);

                        this.hdnFldName = new System.Web.UI.WebControls.HiddenField();
                        this.hdnFldName.ID = ("hdnFldName" + i);
                        this.hdnFldName.Value = drv1.Row.Table.Columns[i].ColumnName.ToLower();
                        objTemp.InstantiateIn(this.FormView1, this.hdnFldName);

                        objTemp.InstantiateIn(this.FormView1, new System.Web.UI.LiteralControl("</div>"));
                        objTemp.InstantiateIn(this.FormView1, new System.Web.UI.LiteralControl("<div class='leaveInput'>"));

                        if (((this.hdnFldName.Value == "marital_status")))
                        {
                            this.ddlMaritalStatus = new System.Web.UI.WebControls.DropDownList();
                            this.ddlMaritalStatus.ID = ("ddl" + i);
                            this.ddlMaritalStatus.Items.Clear();
                            this.ddlMaritalStatus.Items.Add(new ListItem("Unmarried", "U"));
                            this.ddlMaritalStatus.Items.Add(new ListItem("Married", "M"));
                            this.ddlMaritalStatus.Items.Add(new ListItem("Widow", "W"));
                            this.ddlMaritalStatus.Items.Add(new ListItem("Divorcee", "D"));
                            this.ddlMaritalStatus.Items.Add(new ListItem("Widower", "R"));
                            this.ddlMaritalStatus.Items.Add(new ListItem("NA", "N"));
                            if (((Convert.ToString(drv1[i]) == "U")
                                        || ((Convert.ToString(drv1[i]) == "M")
                                        || ((Convert.ToString(drv1[i]) == "W")
                                        || ((Convert.ToString(drv1[i]) == "D")
                                        || ((Convert.ToString(drv1[i]) == "N")
                                        || (Convert.ToString(drv1[i]) == "R")))))))
                            {
                                this.ddlMaritalStatus.SelectedValue = Convert.ToString(drv1[i]);
                            }
                            else
                            {
                                this.ddlMaritalStatus.SelectedValue = "";
                            }
                            objTemp.InstantiateIn(this.FormView1, this.ddlMaritalStatus);
                        }
                        else
                        {
                            this.txt1 = new System.Web.UI.WebControls.TextBox();
                            this.txt1.ID = ("txt" + i);
                            this.txt1.Text = Convert.ToString(drv1[i]);
                            this.txt1.Width = Unit.Pixel(300);
                            if ((strFldName == "loc_add1"))
                            {
                                this.txt1.MaxLength = 40;
                            }
                            else if ((strFldName == "loc_add2"))
                            {
                                this.txt1.MaxLength = 40;
                            }
                            else if ((strFldName == "loc_add3"))
                            {
                                this.txt1.MaxLength = 40;
                            }
                            else if ((strFldName == "loc_add4"))
                            {
                                this.txt1.MaxLength = 40;
                            }
                            else if ((strFldName == "tel_no"))
                            {
                                this.txt1.MaxLength = 20;
                            }
                            else if ((strFldName == "per_add1"))
                            {
                                this.txt1.MaxLength = 40;
                            }
                            else if ((strFldName == "per_add2"))
                            {
                                this.txt1.MaxLength = 40;
                            }
                            else if ((strFldName == "per_add3"))
                            {
                                this.txt1.MaxLength = 40;
                            }
                            else if ((strFldName == "per_add4"))
                            {
                                this.txt1.MaxLength = 40;
                            }
                            else if ((strFldName == "tel_no"))
                            {
                                this.txt1.MaxLength = 15;
                            }
                            else if ((strFldName == "off_tel"))
                            {
                                this.txt1.MaxLength = 20;
                            }
                            else if ((strFldName == "ext_no"))
                            {
                                this.txt1.MaxLength = 20;
                            }
                            else if ((strFldName == "mob_tel"))
                            {
                                this.txt1.MaxLength = 20;
                            }
                            else if ((strFldName == "father_name"))
                            {
                                this.txt1.MaxLength = 40;
                            }
                            else if ((strFldName == "husband_name"))
                            {
                                this.txt1.MaxLength = 40;
                            }
                            else if ((strFldName == "marital_status"))
                            {
                                this.txt1.MaxLength = 1;
                                this.txt1.Width = Unit.Pixel(60);
                            }
                            else if ((strFldName == Pan_No))
                            {
                                this.txt1.MaxLength = 20;
                            }
                            else if ((strFldName == "Email"))
                            {
                                this.txt1.MaxLength = 80;
                            }
                            else if ((strFldName == "Child"))
                            {
                                this.txt1.MaxLength = 4;
                            }
                            else if ((strFldName == "AltEmailID"))
                            {
                                this.txt1.MaxLength = 80;
                            }
                            else if ((strFldName == "uanno"))
                            {
                                this.txt1.MaxLength = 20;
                            }
                            else if ((strFldName.ToUpper() == "P_CITY"))
                            {
                                this.txt1.MaxLength = 25;
                            }
                            else if ((strFldName.ToUpper() == "P_DIST"))
                            {
                                this.txt1.MaxLength = 25;
                            }
                            else if ((strFldName.ToUpper() == "P_STATE"))
                            {
                                this.txt1.MaxLength = 25;
                            }
                            else if ((strFldName.ToUpper() == "P_PIN"))
                            {
                                this.txt1.MaxLength = 6;
                            }
                            else if ((strFldName.ToUpper() == "PINCODE"))
                            {
                                this.txt1.MaxLength = 6;
                            }
                            objTemp.InstantiateIn(this.FormView1, this.txt1);
                        }

                        this.hdn1 = new System.Web.UI.WebControls.HiddenField();
                        this.hdn1.ID = ("hdn" + i);
                        this.hdn1.Value = Convert.ToString(drv1[i]);
                        objTemp.InstantiateIn(this.FormView1, this.hdn1);
                        objTemp.InstantiateIn(this.FormView1, new System.Web.UI.LiteralControl("</div></div>"));
                    }
                }


                lit1 = new System.Web.UI.LiteralControl("<br>");
                objTemp.InstantiateIn(this.FormView1, this.lit1);
                this.lab1 = new Label();
                this.lab1.ID = "lblMsg";
                this.lab1.CssClass = "errorBlock";
                this.lab1.Visible = false;
                objTemp.InstantiateIn(this.FormView1, this.lab1);

                lit1 = new System.Web.UI.LiteralControl("<br>");
                objTemp.InstantiateIn(this.FormView1, this.lit1);

                objTemp.InstantiateIn(this.FormView1, new System.Web.UI.LiteralControl("<div class='leaveButton'  style='margin-bottom:20px;text-align: center;'>"));

                this.btnUpdate = new System.Web.UI.WebControls.Button();
                this.btnUpdate.ID = "btnUpdate";
                this.btnUpdate.Text = "Update";
                this.btnUpdate.CssClass = "input1 bgbutton";
                this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
                objTemp.InstantiateIn(this.FormView1, this.btnUpdate);

                objTemp.InstantiateIn(this.FormView1, new System.Web.UI.LiteralControl("</div></div>"));
                this.lit1 = new System.Web.UI.LiteralControl("</EditItemTemplate>");
                objTemp.InstantiateIn(this.FormView1, this.lit1);
            }
            else
            {
                this.lblMsg.Visible = true;
                this.lblMsg.Text = "* Profile is not been created. Contact your web-site administrator.";
            }
        }
        catch (Exception)
        {
            this.lblMsg.Visible = true;
            this.lblMsg.Text = "* Edit template is not designed. Contact your web-site administrator.";
        }
    }

    private HRUserSetup.WebSetUp objWebsetup;

    private System.Data.DataRowView drv1;

    // ==== Dynamic Control's Declaration ================
    private System.Web.UI.WebControls.Label lab1;

    private System.Web.UI.WebControls.TextBox txt1;

    private System.Web.UI.WebControls.TextBox lab11;

    private global::System.Web.UI.LiteralControl lit1;

    private System.Web.UI.WebControls.Button btnUpdate;

    private System.Web.UI.WebControls.Button btnCancel;

    private System.Web.UI.WebControls.HiddenField hdn1;

    private System.Web.UI.WebControls.HiddenField hdnFldName;

    private System.Web.UI.WebControls.CompareValidator objComp;

    private System.Web.UI.WebControls.DropDownList ddlMaritalStatus;

    // ============ Contact Info (Profile) END ================

    private void btnUpdate_Click(object sender, EventArgs e)
    {
        try
        {
            if ((General.IsWebPayrollDB() == true))
            {
                IswebPayRollDB = 1;
            }
            else
            {
                IswebPayRollDB = 0;
            }
            this.lab1 = ((System.Web.UI.WebControls.Label)(this.FormView1.FindControl("lblMsg")));
            this.lab1.ID = "lblMsg";
            this.lab1.Visible = false;
            this.obj = new SpineHREss.EmpInfoEdit(Convert.ToString(Session["Provider"]));
            System.Data.DataSet DS = this.EmpInfoEditRequest(Convert.ToInt32(Session["ReqId"]));
            if ((this.Request.QueryString["coc"] != null))
            {
                if ((Convert.ToString(this.Request.QueryString["coc"]) != ""))
                {
                    this.obj.IsCOC = true;
                }
            }


            if ((DS != null))
            {
                lab1.Text = string.Empty;
                this.lblMsg.Visible = false;
                this.lblMsg.Text = string.Empty;
                if (this.obj.EmployeeRequest(Convert.ToInt32(Session["EmpCode"]), this.moduleID, DS))
                {
                    Response.Redirect(Session["AppBaseUrl"] + "/EmpProf.aspx");
                }
                else
                {
                    this.lblMsg.Text = "Can not send the request.";
                    this.lab1.CssClass = "errorBlock";
                    this.lab1.Text = "Can not send the request, since requested data is already updated.";
                    this.lab1.Visible = true;
                }
            }
        }
        catch (Exception Ex)
        {
            this.lblMsg.Text = Ex.Message;
            this.lblMsg.Visible = true;
        }
    }

    public System.Data.DataSet EmpInfoEditRequest(int reqId)
    {
        sb = new System.Text.StringBuilder();
        System.Data.DataSet DSet;
        try
        {
            obj = new SpineHREss.EmpInfoEdit(Convert.ToString(Session["Provider"]));
            DSet = obj.GetFieldList(this.moduleID, false);
            System.Data.DataRowView drv1 = ((System.Data.DataRowView)(this.FormView1.DataItem));
            System.Web.UI.WebControls.TextBox txt;
            System.Web.UI.WebControls.HiddenField hdnn;
            System.Web.UI.WebControls.DropDownList ddl;

            for (int i = 0; i < drv1.Row.Table.Columns.Count; i++)
            {
                txt = ((System.Web.UI.WebControls.TextBox)(this.FormView1.FindControl("txt" + i)));
                hdnn = ((System.Web.UI.WebControls.HiddenField)(this.FormView1.FindControl("hdn" + i)));
                if ((drv1.Row.Table.Columns[i].ToString().ToLower() == "marital_status"))
                {
                    ddl = ((System.Web.UI.WebControls.DropDownList)(this.FormView1.FindControl("ddl" + i)));
                    txt = new System.Web.UI.WebControls.TextBox();
                    txt.ID = ("txt" + i);
                    txt.Text = Convert.ToString(ddl.SelectedValue);
                }
                if (txt == null)
                {
                }
                else if (txt.Text.Trim() != hdnn.Value.Trim())
                {
                    if ((txt.Text.Trim() == ""))
                    {
                        if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "child"))
                        {
                            DSet.Tables[0].Rows[i]["fldValue"] = 0;
                        }
                        else
                        {
                            DSet.Tables[0].Rows[i]["fldValue"] = "NULL";
                        }
                    }
                    else
                    {
                        if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == Pan_No))
                        {
                            if ((SpineValidators.ValidatePANNo(txt.Text.Trim()) == false))
                            {
                                this.lab1.Text = "* Invalid PAN No.";
                                this.lab1.Visible = true;
                                this.lab1.ForeColor = System.Drawing.Color.Red;
                                DSet = null;
                                return null;
                            }
                        }
                        else if (((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "email")
                                    || (DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "altemailid")))
                        {
                            if ((SpineValidators.ValidateEMail(txt.Text.Trim()) == false))
                            {
                                this.lab1.Text = "* Invalid E-mail address.";
                                this.lab1.ForeColor = System.Drawing.Color.Red;
                                this.lab1.Visible = true;
                                DSet = null;
                                return null;
                            }
                        }
                        else if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "tel_no"))
                        {
                            if ((SpineValidators.ValidatePhone(txt.Text.Trim()) == false))
                            {
                                this.lab1.Text = "* Invalid Residence Tel No.";
                                this.lab1.ForeColor = System.Drawing.Color.Red;
                                this.lab1.Visible = true;
                                DSet = null;
                                return null;
                            }
                        }
                        else if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "per_tel"))
                        {
                            if ((SpineValidators.ValidatePhone(txt.Text.Trim()) == false))
                            {
                                this.lab1.Text = "* Invalid Permanent Tel No.";
                                this.lab1.ForeColor = System.Drawing.Color.Red;
                                this.lab1.Visible = true;
                                DSet = null;
                                return null;
                            }
                        }
                        else if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "off_tel"))
                        {
                            if ((this.ValidateOfficeNo(txt.Text.Trim()) == false))
                            {
                                this.lab1.Text = "* Invalid Office Tel No.";
                                this.lab1.ForeColor = System.Drawing.Color.Red;
                                this.lab1.Visible = true;
                                DSet = null;
                                return null;
                            }
                        }
                        else if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "ext_no"))
                        {
                            if ((SpineValidators.ValidatePhone(txt.Text.Trim()) == false))
                            {
                                this.lab1.Text = "* Invalid Extension Tel No.";
                                this.lab1.ForeColor = System.Drawing.Color.Red;
                                this.lab1.Visible = true;
                                DSet = null;
                                return null;
                            }
                        }
                        else if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "mob_tel"))
                        {

                            if ((SpineValidators.ValidatePhone(txt.Text.Trim()) == false))
                            {
                                this.lab1.Text = "* Invalid mobile no.";
                                this.lab1.ForeColor = System.Drawing.Color.Red;
                                this.lab1.Visible = true;
                                DSet = null;
                                return null;
                            }
                            if ((txt.Text.Trim() != ""))
                            {
                                if (((txt.Text.Trim().Length > Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val(this.hdnAllowNoOfDigitforMobile.Value)))
                                            || (Microsoft.VisualBasic.Information.IsNumeric(txt.Text.Trim()) == false)))
                                {
                                    this.lab1.Text = "Invalid user input for " + MasterFieldLebel(DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower()) + ". It must be less then or equal to " + this.hdnAllowNoOfDigitforMobile.Value + " digits.";
                                    this.lab1.ForeColor = System.Drawing.Color.Red;
                                    this.lab1.Visible = true;
                                    DSet = null;
                                    return null;
                                }
                            }
                            if ((Convert.ToInt64(Microsoft.VisualBasic.Conversion.Val(txt.Text.Trim())) == 0))
                            {
                                this.lab1.Text = "* Invalid mobile no.";
                                this.lab1.ForeColor = System.Drawing.Color.Red;
                                this.lab1.Visible = true;
                                DSet = null;
                                return null;
                            }
                        }
                        else if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "marital_status"))
                        {
                            if (((txt.Text.Trim().Substring(0, 1).ToUpper() != "M")
                                        && ((txt.Text.Trim().Substring(0, 1).ToUpper() != "U")
                                        && ((txt.Text.Trim().Substring(0, 1).ToUpper() != "D")
                                        && ((txt.Text.Trim().Substring(0, 1).ToUpper() != "W")
                                        && ((txt.Text.Trim().Substring(0, 1).ToUpper() != "N")
                                        && (txt.Text.Trim().Substring(0, 1).ToUpper() != "R")))))))
                            {
                                this.lab1.Text = "* Invalid marital status. It could be either M or U or D or W or N or R";
                                this.lab1.ForeColor = System.Drawing.Color.Red;
                                this.lab1.Visible = true;
                                DSet = null;
                                return null;
                            }
                        }
                        else if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "child"))
                        {
                            if ((SpineValidators.ValidatePhone(txt.Text.Trim()) == false))
                            {
                                this.lab1.Text = "* Invalid user input for " + DSet.Tables[0].Rows[i]["DisplayName"].ToString();
                                this.lab1.ForeColor = System.Drawing.Color.Red;
                                this.lab1.Visible = true;
                                DSet = null;
                                return null;
                            }
                        }
                        else if (((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == AadharNo)
                                    || (DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "uanno")))
                        {
                            if (((txt.Text.Trim() != "")
                                        && ((txt.Text.Trim().Length != 12)
                                        || (Microsoft.VisualBasic.Information.IsNumeric(txt.Text.Trim()) == false))))
                            {
                                this.lab1.Text = "Invalid user input for " + DSet.Tables[0].Rows[i]["DisplayName"].ToString() + ". It must be 12 digits.";
                                this.lab1.ForeColor = System.Drawing.Color.Red;
                                this.lab1.Visible = true;
                                DSet = null;
                                return null;
                            }
                            if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == AadharNo))
                            {
                                try
                                {
                                    if ((System.Text.RegularExpressions.Regex.IsMatch(txt.Text.Trim(), "^[0-9]{12}$") == false))
                                    {
                                        this.lab1.Text = "* Invalid user input for " + DSet.Tables[0].Rows[i]["DisplayName"].ToString();
                                        this.lab1.ForeColor = System.Drawing.Color.Red;
                                        this.lab1.Visible = true;
                                        DSet = null;
                                        return null;
                                    }
                                }
                                catch (Exception)
                                {
                                    this.lab1.Text = "* Invalid user input for " + DSet.Tables[0].Rows[i]["DisplayName"].ToString();
                                    this.lab1.ForeColor = System.Drawing.Color.Red;
                                    this.lab1.Visible = true;
                                    DSet = null;
                                    return null;
                                }
                            }
                        }
                        else if (((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "pincode") || (DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "p_pin")))
                        {
                            if (((txt.Text.Trim() != "")
                                        && ((txt.Text.Trim().Length != 6)
                                        || (Microsoft.VisualBasic.Information.IsNumeric(txt.Text.Trim()) == false))))
                            {
                                this.lab1.Text = "* Invalid user input for " + DSet.Tables[0].Rows[i]["DisplayName"].ToString() + ". It must be 6 digits and should be number only.";
                                this.lab1.ForeColor = System.Drawing.Color.Red;
                                this.lab1.Visible = true;
                                DSet = null;
                                return null;
                            }
                        }
                        else if (((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "p_city") || (DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "p_dist")
                                    || (DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "p_state")))
                        {
                            if (((txt.Text.Trim() != "")
                                        && (txt.Text.Trim().Length > 25)))
                            {
                                this.lab1.Text = "* Invalid user input for " + DSet.Tables[0].Rows[i]["DisplayName"].ToString() + ". It allows only 25 characters.";
                                this.lab1.ForeColor = System.Drawing.Color.Red;
                                this.lab1.Visible = true;
                                DSet = null;
                                return null;
                            }
                        }
                        else if ((SpineValidators.ValidateString(txt.Text.Trim()) == false))
                        {
                            this.lab1.Text = "* Special characters are not allowed for " + DSet.Tables[0].Rows[i]["DisplayName"].ToString();
                            this.lab1.ForeColor = System.Drawing.Color.Red;
                            this.lab1.Visible = true;
                            DSet = null;
                            return null;
                        }

                        if ((this.IswebPayRollDB == 1))
                        {
                            if (((((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "loc_add1")
                                        || (DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "loc_add2"))
                                        || (DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "loc_add3"))
                                        || (DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "loc_add4")))
                            {
                                if ((txt.Text.Trim() != ""))
                                {
                                    if ((General.SpecialChars(txt.Text.Trim(), General.SpecialChar.Address) == false))
                                    {
                                        this.lab1.Text = "Special characters are not allowed for " + DSet.Tables[0].Rows[i]["DisplayName"].ToString();
                                        this.lab1.ForeColor = System.Drawing.Color.Red;
                                        this.lab1.Visible = true;
                                        DSet = null;
                                        return null;
                                    }
                                }
                            }
                            else if (((((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "per_add1")
                                        || (DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "per_add2"))
                                        || (DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "per_add3"))
                                        || (DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "per_add4")))
                            {
                                if ((txt.Text.Trim() != ""))
                                {
                                    if ((General.SpecialChars(txt.Text.Trim(), General.SpecialChar.Address) == false))
                                    {
                                        this.lab1.Text = "* Special characters are not allowed for " + DSet.Tables[0].Rows[i]["DisplayName"].ToString();
                                        this.lab1.ForeColor = System.Drawing.Color.Red;
                                        this.lab1.Visible = true;
                                        DSet = null;
                                        return null;
                                    }
                                }
                            }
                            else if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "father_name"))
                            {
                                if ((txt.Text.Trim() != ""))
                                {
                                    if ((General.SpecialChars(txt.Text.Trim(), General.SpecialChar.Address) == false))
                                    {
                                        this.lab1.Text = "* Special characters are not allowed for " + DSet.Tables[0].Rows[i]["DisplayName"].ToString();
                                        this.lab1.ForeColor = System.Drawing.Color.Red;
                                        this.lab1.Visible = true;
                                        DSet = null;
                                        return null;
                                    }
                                }
                            }
                            else if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "husband_name"))
                            {
                                if ((txt.Text.Trim() != ""))
                                {
                                    if ((General.SpecialChars(txt.Text.Trim(), General.SpecialChar.Address) == false))
                                    {
                                        this.lab1.Text = "* Special characters are not allowed for " + DSet.Tables[0].Rows[i]["DisplayName"].ToString();
                                        this.lab1.ForeColor = System.Drawing.Color.Red;
                                        this.lab1.Visible = true;
                                        DSet = null;
                                        return null;
                                    }
                                }
                            }
                            else if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "cityname"))
                            {
                                if ((txt.Text.Trim() != ""))
                                {
                                    if ((General.SpecialChars(txt.Text.Trim(), General.SpecialChar.Address) == false))
                                    {
                                        this.lab1.Text = "* Special characters are not allowed for " + DSet.Tables[0].Rows[i]["DisplayName"].ToString();
                                        this.lab1.ForeColor = System.Drawing.Color.Red;
                                        this.lab1.Visible = true;
                                        DSet = null;
                                        return null;
                                    }
                                }

                            }
                            else if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "districtname"))
                            {
                                if ((txt.Text.Trim() != ""))
                                {
                                    if ((General.SpecialChars(txt.Text.Trim(), General.SpecialChar.Address) == false))
                                    {
                                        this.lab1.Text = "* Special characters are not allowed for " + DSet.Tables[0].Rows[i]["DisplayName"].ToString();
                                        this.lab1.ForeColor = System.Drawing.Color.Red;
                                        this.lab1.Visible = true;
                                        DSet = null;
                                        return null;
                                    }
                                }

                            }
                            else if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == "statename"))
                            {
                                if ((txt.Text.Trim() != ""))
                                {
                                    if ((General.SpecialChars(txt.Text.Trim(), General.SpecialChar.Address) == false))
                                    {
                                        this.lab1.Text = "* Special characters are not allowed for " + DSet.Tables[0].Rows[i]["DisplayName"].ToString();
                                        this.lab1.ForeColor = System.Drawing.Color.Red;
                                        this.lab1.Visible = true;
                                        DSet = null;
                                        return null;
                                    }
                                }

                            }

                        }

                        if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == AadharNo))
                        {
                            DSet.Tables[0].Rows[i]["fldValue"] = SpineCommon.GlobalFunctions.EnCodePwd(txt.Text, 27);
                        }
                        else if ((DSet.Tables[0].Rows[i]["ControlName"].ToString().ToLower() == Pan_No))
                        {
                            DSet.Tables[0].Rows[i]["fldValue"] = SpineCommon.GlobalFunctions.EnCodePwd(txt.Text, 27);
                        }
                        else
                        {
                            DSet.Tables[0].Rows[i]["fldValue"] = txt.Text.Trim();
                        }
                    }
                }
            }


            return DSet;
        }
        catch (Exception)
        {
            DSet = null;
            return null;
        }
    }

    // ==== To check phone number is proper or not ====
    public bool ValidateOfficeNo(string mPhone)
    {
        int i = 0;
        for (i = 0; (i < mPhone.Length); i++)
        {
            if ((((Microsoft.VisualBasic.Strings.Asc(mPhone.Trim().Substring(i, 1)) >= 60)
                        && (Microsoft.VisualBasic.Strings.Asc(mPhone.Trim().Substring(i, 1)) <= 90))
                        || ((Microsoft.VisualBasic.Strings.Asc(mPhone.Trim().Substring(i, 1)) >= 97)
                        && (Microsoft.VisualBasic.Strings.Asc(mPhone.Trim().Substring(i, 1)) <= 122))))
            {
                return false;
            }
        }
        if ((mPhone.Trim().Contains("!") || (mPhone.Trim().Contains("#")
                    || (mPhone.Trim().Contains("@")
                    || (mPhone.Trim().Contains("$")
                    || (mPhone.Trim().Contains("%")
                    || (mPhone.Trim().Contains("&")
                    || (mPhone.Trim().Contains("^")
                    || (mPhone.Trim().Contains("*")
                    || (mPhone.Trim().Contains("?")
                    || (mPhone.Trim().Contains("<")
                    || (mPhone.Trim().Contains(">")
                    || (mPhone.Trim().Contains(",")
                    || (mPhone.Trim().Contains(".")
                    || (mPhone.Trim().Contains(":")
                    || (mPhone.Trim().Contains("~")
                    || (mPhone.Trim().Contains("`")
                    || (mPhone.Trim().Contains("[")
                    || (mPhone.Trim().Contains("]")
                    || (mPhone.Trim().Contains("{")
                    || (mPhone.Trim().Contains("}")
                    || (mPhone.Trim().Contains("=")
                    || (mPhone.Trim().Contains("\'")
                    || (mPhone.Trim().Contains("\"")
                    || mPhone.Trim().Contains(";")))))))))))))))))))))))))
        {
            return false;
        }
        return true;
    }
}

/// <summary>
/// Shows the signed-in employee's approvers for each workflow module in a grid. On first load it
/// checks page access, fills the module list with an added "All" entry of value 0, copies two
/// approver-display settings into hidden fields and binds the grid. FillGridview picks the
/// EmpApproverList arguments from those hidden fields, and RowDataBound uses the same two flags to
/// label, size or hide cells by fixed position. The Display button and paging both rebind through
/// FillGridview, reading the hidden-field values posted back rather than reloading the settings.
/// </summary>
public class SelfService_MyApprover : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState {
    
    private SpineWorkFlow.ApproverWorkFlow objAppr = null;
    
    private System.Data.DataSet  ds1 = null;
    
    private HRUserSetup.WebSetUp objWebSetup = null;
    
    private System.Data.DataTable  dt = null;
    
    /// <summary>
    /// Passed by reference to WorkModule_Mast together with the data source when the module list is
    /// loaded.
    /// </summary>
    private int mCol = 0;
    
    /// <summary>
    /// The following constants are cell positions within each grid row, so they must match the
    /// order of the grid's cells.
    /// </summary>
    private const int cWorkmodule_name = 0;
    
    private const int cW_stage = 1;
    
    private const int cApr_level_name = 2;
    
    private const int cApr_level_id = 3;
    
    private const int cApprover = 4;
    
    private const int cApr_emp_code = 5;
    
    private const int cEmp_name = 6;
    
    private const int cEmp_code = 7;
    
    private const int cApprovercode = 8;
    
    private const int cEmpcode = 9;
    
    private const int cWorkmodule_id = 10;
    
    private const int cSecondaryAppr = 11;
    
    protected System.Web.UI.ScriptManager ScriptManager1;
    
    protected System.Web.UI.WebControls.Label lblTopHeader;
    
    protected System.Web.UI.WebControls.Label lblHeader;
    
    protected System.Web.UI.WebControls.HyperLink btnBack;
    
    protected System.Web.UI.WebControls.Label lblCalYear;
    
    protected System.Web.UI.WebControls.DropDownList drpModule;
    
    protected System.Web.UI.WebControls.Button cmdDisplay;
    
    protected System.Web.UI.WebControls.GridView GridView1;
    
    protected System.Web.UI.WebControls.Panel pnlSummary;
    
    protected System.Web.UI.HtmlControls.HtmlGenericControl divPrintContent;
    
    protected System.Web.UI.WebControls.HiddenField hdnShowAllPrimaryApprover;
    
    protected System.Web.UI.WebControls.HiddenField hdnShowAllSecondaryApprover;
    
    protected System.Web.UI.WebControls.SqlDataSource SqlDataSource4;
    
    protected System.Web.UI.WebControls.Label lblMsg;
    
    protected System.Web.UI.WebControls.Label lblErrMsg;
    
    protected System.Web.Profile.DefaultProfile Profile {
        get {
            return ((System.Web.Profile.DefaultProfile)(this.Context.Profile));
        }
    }
    
    protected ASP.global_asax ApplicationInstance {
        get {
            return ((ASP.global_asax)(this.Context.ApplicationInstance));
        }
    }
    
    private void Page_PreInit(object sender, System.EventArgs e) {
        // The theme can only be assigned during PreInit; ASP.NET rejects a later change.
        this.Page.Theme = General.MobileTheme;
    }
    
    protected void Page_Load(object sender, System.EventArgs e) {
        // The label keeps its text in view state, so clearing it here stops an earlier error from
        // showing again after a later postback.
        lblErrMsg.Text = "";
        
        // Setup runs only on the first request; on postbacks the dropdown items and hidden-field
        // values come back with the posted page.
        if ((IsPostBack == false)) {
            btnBack.NavigateUrl = (Session["AppBaseUrl"] + "/QuickInfo.aspx");
            
            // A result of 0 stops setup here, leaving the dropdown empty, the hidden fields blank
            // and the grid unbound.
            if ((General.ValidatePageAccess((Request.AppRelativeCurrentExecutionFilePath + Request.Url.Query)) == 0)) {
                return;
            }
            
            lblHeader.Text = "My Approvers";
            
            // Configures SqlDataSource4, which is passed by reference, so the Select below reads
            // its module rows.
            SpineWorkFlow.WorkFlowRules.WorkModule_Mast(ref mCol, ref SqlDataSource4, System.Convert.ToString(Session["Provider"]));
            
            // The Select result is cast to a DataView and copied to a table so an extra row can be
            // added.
            System.Data.DataTable Trns = ((System.Data.DataView)(SqlDataSource4.Select(System.Web.UI.DataSourceSelectArguments.Empty))).ToTable();
            
            System.Data.DataRow ddrMod;
            
            // The added "All" row's value "0" becomes the default selection and is later passed to
            // EmpApproverList as the module id.
            ddrMod = Trns.NewRow();
            
            ddrMod["WorkModule_Name"] = "All";
            
            ddrMod["WorkModule_ID"] = "0";
            
            Trns.Rows.Add(ddrMod);
            
            // The row was appended last; sorting the default view, which the dropdown binds
            // through, puts "All" into alphabetical order among the module names.
            Trns.DefaultView.Sort = "WorkModule_Name ASC";
            
            drpModule.DataSource = Trns;
            
            drpModule.DataBind();
            
            drpModule.SelectedValue = "0";
            
            objWebSetup = new HRUserSetup.WebSetUp(System.Convert.ToString(Session["Provider"]));
            
            objWebSetup.ReturnWebSetup();
            
            // Kept in hidden fields because later postbacks read these values without loading the
            // settings again.
            hdnShowAllPrimaryApprover.Value = objWebSetup.ShowAllPrimaryAppr;
            
            hdnShowAllSecondaryApprover.Value = objWebSetup.ShowAllSecondaryAppr;
            
            FillGridview();
        }
    }
    
    protected void FillGridview() {
        try {
            objAppr = new SpineWorkFlow.ApproverWorkFlow(System.Convert.ToString(Session["Provider"]));
            
            // Three cases. Both flags "Y" passes 0 as the fourth argument and true, true as the
            // last two. Only the primary flag "Y" passes 0 and true, false. Anything else passes 1
            // and true, false. For example, a primary flag of "N" with a secondary flag of "Y"
            // falls to the last case, because the secondary flag counts only together with the
            // primary one.
            if (((hdnShowAllPrimaryApprover.Value == "Y") 
                        && (hdnShowAllSecondaryApprover.Value == "Y"))) {
                dt = objAppr.EmpApproverList(System.Convert.ToInt32(drpModule.SelectedValue), General.GetCurrentEmp(), 0, 0, true, true);
            }
            else if ((hdnShowAllPrimaryApprover.Value == "Y")) {
                dt = objAppr.EmpApproverList(System.Convert.ToInt32(drpModule.SelectedValue), General.GetCurrentEmp(), 0, 0, true, false);
            }
            else {
                dt = objAppr.EmpApproverList(System.Convert.ToInt32(drpModule.SelectedValue), General.GetCurrentEmp(), 0, 1, true, false);
            }
            
            GridView1.DataSource = dt;
            
            GridView1.DataBind();
        }
        catch (System.Exception ex) {
            // Any failure is shown as text, and the grid keeps whatever it was last bound to.
            lblErrMsg.Text = ex.Message;
        }
    }
    
    protected void GridView1_DataBound(object sender, System.EventArgs e) {
        // After each bind, requests an ascending sort on workmodule_id.
        GridView1.Sort("workmodule_id", System.Web.UI.WebControls.SortDirection.Ascending);
    }
    
    protected void GridView1_RowDataBound(object sender, System.Web.UI.WebControls.GridViewRowEventArgs e) {
        // The header cells get their captions and widths here. Code and id cells are hidden in
        // both the header and each data row, so the columns stay aligned.
        if ((e.Row.RowType == System.Web.UI.WebControls.DataControlRowType.Header)) {
            e.Row.Cells[cW_stage].Text = "Stage";
            
            e.Row.Cells[cWorkmodule_name].Visible = true;
            
            e.Row.Cells[cWorkmodule_name].Width = System.Web.UI.WebControls.Unit.Percentage(15);
            
            e.Row.Cells[cWorkmodule_name].Text = "Modules";
            
            e.Row.Cells[cApr_level_name].Visible = true;
            
            e.Row.Cells[cApr_level_name].Width = System.Web.UI.WebControls.Unit.Percentage(15);
            
            e.Row.Cells[cApr_level_name].Text = "Approver Level";
            
            e.Row.Cells[cApr_level_id].Visible = false;
            
            e.Row.Cells[cApprover].Visible = true;
            
            e.Row.Cells[cApprover].Width = System.Web.UI.WebControls.Unit.Percentage(25);
            
            e.Row.Cells[cApprover].Text = "Primary Approver";
            
            e.Row.Cells[cApr_emp_code].Visible = false;
            
            e.Row.Cells[cEmp_name].Visible = false;
            
            e.Row.Cells[cEmp_code].Visible = false;
            
            e.Row.Cells[cApprovercode].Visible = false;
            
            e.Row.Cells[cEmpcode].Visible = false;
            
            e.Row.Cells[cWorkmodule_id].Visible = false;
            
            // The Stage column appears only when the primary flag is "Y".
            if ((hdnShowAllPrimaryApprover.Value != "Y")) {
                e.Row.Cells[cW_stage].Visible = false;
            }
            else {
                e.Row.Cells[cW_stage].Width = System.Web.UI.WebControls.Unit.Percentage(10);
            }
            
            // The Secondary Approver column appears only when both flags are "Y". This is the same
            // case in which FillGridview asks for true, true.
            if (((hdnShowAllPrimaryApprover.Value == "Y") 
                        && (hdnShowAllSecondaryApprover.Value == "Y"))) {
                e.Row.Cells[cSecondaryAppr].Width = System.Web.UI.WebControls.Unit.Percentage(30);
                e.Row.Cells[cSecondaryAppr].Text = "Secondary Approver";
            }
            else {
                e.Row.Cells[cSecondaryAppr].Visible = false;
            }
        }
        
        // Visibility is set cell by cell, so each data row must repeat the header's hiding, or its
        // cells would shift out of line with the captions.
        if ((e.Row.RowType == System.Web.UI.WebControls.DataControlRowType.DataRow)) {
            e.Row.Cells[cApr_level_id].Visible = false;
            
            e.Row.Cells[cApr_emp_code].Visible = false;
            
            e.Row.Cells[cEmp_name].Visible = false;
            
            e.Row.Cells[cEmp_code].Visible = false;
            
            e.Row.Cells[cApprovercode].Visible = false;
            
            e.Row.Cells[cEmpcode].Visible = false;
            
            e.Row.Cells[cWorkmodule_id].Visible = false;
            
            if ((hdnShowAllPrimaryApprover.Value != "Y")) {
                e.Row.Cells[cW_stage].Visible = false;
            }
            
            if (((hdnShowAllPrimaryApprover.Value == "Y") 
                        && (hdnShowAllSecondaryApprover.Value == "Y"))) {
                e.Row.Cells[cSecondaryAppr].Visible = true;
            }
            else {
                e.Row.Cells[cSecondaryAppr].Visible = false;
            }
        }
        
    }
    
    protected void cmdDisplay_Click(object sender, System.EventArgs e) {
        // Rebinds with the currently selected module.
        FillGridview();
    }
    
    protected void GridView1_PageIndexChanging(object sender, System.Web.UI.WebControls.GridViewPageEventArgs e) {
        // The new page index is set before rebinding so the bind shows the requested page.
        GridView1.PageIndex = e.NewPageIndex;
        FillGridview();
    }
}

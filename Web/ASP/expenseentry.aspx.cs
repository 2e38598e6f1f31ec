/*
 * Builds the server control tree for the expense entry page at ~/Expense/ExpenseEntry.aspx. Each
 * builder method creates one control, applies the style sheet skin, ID, styling and event wiring,
 * stores it in the page member of the same name, and returns it. Container builders call their
 * child builders in sequence between literal HTML, so the order of those calls is the render
 * order. The constructor loads a string resource and a file dependency list into static fields
 * that all instances share. Row-level builders create controls without page members, and their
 * DataBinding handlers fill labels from the bound item through Eval.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;

namespace ASP
{
    public partial class expense_expenseentry_aspx : Expense_ExpenseEntry, IHttpHandler
    {

        /// <summary>
        /// Becomes true once an instance has loaded the string resource and the dependency list;
        /// later constructions skip that work because the two static fields below already hold
        /// their values.
        /// </summary>
        private static bool @__initialized;

        /// <summary>
        /// Holds the page's string resource as returned by ReadStringResource; it is static, so it
        /// is read once and kept for every later instance of the page.
        /// </summary>
        private static object @__stringResource;

        /// <summary>
        /// Wrapped list of the page, master page and code file paths from
        /// GetWrappedFileDependencies; like the resource, it is built once and shared by all
        /// instances.
        /// </summary>
        private static object @__fileDependencies;

        [System.Diagnostics.DebuggerNonUserCode]
        public expense_expenseentry_aspx()
        {
            // Set first, before any control exists, so relative URLs used by this page and its
            // controls resolve against the ~/Expense/ folder.
            this.AppRelativeVirtualPath = "~/Expense/ExpenseEntry.aspx";
            // The flag is set only after both static fields are assigned, so a later instance that
            // skips this block finds both of them already filled.
            if ((global::ASP.expense_expenseentry_aspx.@__initialized == false))
            {
                // Read once and kept in a static field, because every instance needs the same
                // blocks of literal HTML cut from this resource.
                global::ASP.expense_expenseentry_aspx.@__stringResource = this.@ReadStringResource();
                // The four paths cover the page markup, its master page and both code files, so
                // the dependency list tracks a change to any one of them.
                @__fileDependencies = this.@GetWrappedFileDependencies(new string[] {"~/Expense/ExpenseEntry.aspx", "~/MasterPg.master", "~/MasterPg.master.cs", "~/Expense/ExpenseEntry.aspx.cs"});
                @__initialized = true;
            }
        }

        /// <summary>
        /// Fills a container supplied by the caller instead of creating one, adding a single
        /// literal block and no server controls.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private void @__BuildControlHeaderContent(System.Web.UI.Control @__ctrl)
        {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            // Takes the resource slice at offset 0 with length 30017; the row layout builder below
            // starts its first slice at 30017, so the slices follow one another without gap or
            // overlap.
            @__parser.@AddParsedSubObject(this.@CreateResourceBasedLiteralControl(0, 30017, true));
        }

        /// <summary>
        /// Creates the page's ScriptManager; unlike the labels and buttons it gets no style sheet
        /// skin and no event wiring here.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.ScriptManager @__BuildControlScriptManager1()
        {
            System.Web.UI.ScriptManager @__ctrl;
            @__ctrl = new System.Web.UI.ScriptManager();
            // Storing the new control in the page member lets event handlers reach it by name once
            // the tree is built; every builder that sets a member follows this step.
            this.@ScriptManager1 = @__ctrl;
            @__ctrl.@TemplateControl = this;
            @__ctrl.@ID = "ScriptManager1";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the top header label with the fixed caption; TemplateControl is set to this page
        /// so the label is tied to this page as its template.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Label @__BuildControllblTopHeader()
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@lblTopHeader = @__ctrl;
            @__ctrl.@TemplateControl = this;
            // The skin is applied before ID, CssClass and Text are assigned, so these explicit
            // values take precedence over any style sheet theme values for the same properties.
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "lblTopHeader";
            @__ctrl.@CssClass = "lblTopHeader";
            @__ctrl.@Text = "Expense";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the second header label with empty text, so nothing shows in it until code
        /// assigns lblHeader.Text at run time.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Label @__BuildControllblHeader()
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@lblHeader = @__ctrl;
            @__ctrl.@TemplateControl = this;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "lblHeader";
            @__ctrl.@CssClass = "lblHeader";
            @__ctrl.@Text = "";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the back link whose visible content is a literal child control rather than the
        /// HyperLink's Text property.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.HyperLink @__BuildControlbtnBack()
        {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HyperLink();
            this.@btnBack = @__ctrl;
            @__ctrl.@TemplateControl = this;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "btnBack";
            @__ctrl.@CssClass = "backArrow";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // The literal is added as a parsed child, so it becomes the anchor's content and is
            // written out exactly as given.
            @__parser.@AddParsedSubObject(new System.Web.UI.LiteralControl("< "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds a span that is invisible on the server side, so it is left out of the response
        /// entirely until code sets spNote.Visible to true.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControlspNote()
        {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("span");
            this.@spNote = @__ctrl;
            @__ctrl.@TemplateControl = this;
            @__ctrl.@ID = "spNote";
            @__ctrl.@Visible = false;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("data-toggleValue", "CLDetails");
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // The caption and icon element form one literal, so the inner HTML is emitted
            // verbatim, not encoded.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("Note : <i class=\"fa fa-exclamation-circle\" aria-hidden=\"true\"></i>"));
            return @__ctrl;
        }

        /// <summary>
        /// Builds an iframe that starts invisible on the server side, so neither the frame nor its
        /// inline style is sent until lvnote.Visible becomes true; no source address is set here.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.HtmlControls.HtmlIframe @__BuildControllvnote()
        {
            System.Web.UI.HtmlControls.HtmlIframe @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlIframe();
            this.@lvnote = @__ctrl;
            @__ctrl.@TemplateControl = this;
            @__ctrl.@ID = "lvnote";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "border: none; width: 100%;height:100px;font-family:Verdana;");
            @__ctrl.@Visible = false;
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Add button; it has no OnClientClick, so every click posts back and raises
        /// btnAddExpense_Click.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Button @__BuildControlbtnAddExpense()
        {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.@btnAddExpense = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "btnAddExpense";
            @__ctrl.@CssClass = "ExpenseSmlbutton";
            @__ctrl.@Text = "Add";
            // The handler is attached while the tree is built, so it is in place on postbacks too,
            // which is when the Click event is raised.
            @__ctrl.Click += new System.EventHandler(this.@btnAddExpense_Click);
            return @__ctrl;
        }

        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Button @__BuildControlbtnRemove()
        {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.@btnRemove = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "btnRemove";
            @__ctrl.@CssClass = "ExpenseSmlbutton";
            @__ctrl.@Text = "Remove";
            // A false result from chkSelectionOnDelete in the browser cancels the click, so
            // btnRemove_Click runs only when that script lets the form submit.
            @__ctrl.@OnClientClick = "return chkSelectionOnDelete();";
            @__ctrl.Click += new System.EventHandler(this.@btnRemove_Click);
            return @__ctrl;
        }

        /// <summary>
        /// Builds an icon element whose click runs toggleFilter() in the browser; it has no server
        /// event and causes no postback.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControliFilter()
        {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("i");
            this.@iFilter = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onclick", "toggleFilter();");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "fas fa-filter custFilter");
            @__ctrl.@ID = "iFilter";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the error label with red text and no initial text; messages appear only when code
        /// assigns lblErrMsg.Text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Label @__BuildControllblErrMsg()
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@lblErrMsg = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "lblErrMsg";
            @__ctrl.@ForeColor = System.Drawing.Color.@Red;
            return @__ctrl;
        }

        /// <summary>
        /// Builds the message label styled by the noFound class, also empty until code sets its
        /// text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Label @__BuildControllblMsg()
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@lblMsg = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "lblMsg";
            @__ctrl.@CssClass = "noFound";
            return @__ctrl;
        }

        /// <summary>
        /// First option of the TravelRequest group; because both radio buttons share that group
        /// name, the browser lets only one of them be checked at a time.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.RadioButton @__BuildControlrdWithTravel1()
        {
            System.Web.UI.WebControls.RadioButton @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.RadioButton();
            this.@rdWithTravel1 = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "rdWithTravel1";
            @__ctrl.@GroupName = "TravelRequest";
            @__ctrl.@Text = "Claim With Travel Request";
            // AutoPostBack submits the form as soon as this option is picked, so
            // rdWithTravel_CheckedChanged runs on that request instead of waiting for a button
            // click.
            @__ctrl.@AutoPostBack = true;
            @__ctrl.CheckedChanged += new System.EventHandler(this.@rdWithTravel_CheckedChanged);
            return @__ctrl;
        }

        /// <summary>
        /// Second option of the same TravelRequest group, also posting back at once but to its own
        /// handler, rdWithoutTravel_CheckedChanged.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.RadioButton @__BuildControlrdWithoutTravel2()
        {
            System.Web.UI.WebControls.RadioButton @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.RadioButton();
            this.@rdWithoutTravel2 = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "rdWithoutTravel2";
            @__ctrl.@GroupName = "TravelRequest";
            @__ctrl.@Text = "Claim Without Travel Request";
            @__ctrl.@AutoPostBack = true;
            @__ctrl.CheckedChanged += new System.EventHandler(this.@rdWithoutTravel_CheckedChanged);
            return @__ctrl;
        }

        /// <summary>
        /// Builds the row that holds the two travel-request radio buttons, each inside its own
        /// panelBlock div.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControldivWithRadionOption1()
        {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.@divWithRadionOption1 = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "leaveRow");
            @__ctrl.@ID = "divWithRadionOption1";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                        <div class=""panelBlock marR"" style=""width: auto !important;"">
                            <div>
                                "));
            // Children go in markup order: opening literal, first radio, separating literal,
            // second radio, closing literal; reordering these calls would break the nesting of the
            // rendered divs.
            System.Web.UI.WebControls.RadioButton @__ctrl1 = this.@__BuildControlrdWithTravel1();
            @__parser.@AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                            </div>
                        </div>
                        <div class=""panelBlock marR"" style=""width: auto !important;"">
                            "));
            System.Web.UI.WebControls.RadioButton @__ctrl2 = this.@__BuildControlrdWithoutTravel2();
            @__parser.@AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                        </div>
                    "));
            return @__ctrl;
        }

        /// <summary>
        /// Caption label placed in the label cell of the claim type row built below.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Label @__BuildControlLabel20()
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@Label20 = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "Label20";
            @__ctrl.@Text = "Claim Type";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the claim type drop-down with no items added here; each change of selection posts
        /// back at once to drpClaimType2_SelectedIndexChanged.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.DropDownList @__BuildControldrpClaimType2()
        {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.@drpClaimType2 = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "drpClaimType2";
            @__ctrl.@AutoPostBack = true;
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.@drpClaimType2_SelectedIndexChanged);
            return @__ctrl;
        }

        /// <summary>
        /// Wraps Label20 and drpClaimType2 in a label cell and an input cell inside a 98% wide
        /// panel, the same layout as the travel request row.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControldivdrpClaimType2()
        {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.@divdrpClaimType2 = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "leaveRow");
            @__ctrl.@ID = "divdrpClaimType2";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                    <div class=""panelBlock marR"" style=""width: 98%;"">
                        <div class=""leaveLabel"">
                            "));
            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControlLabel20();
            @__parser.@AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                        </div>
                        <div class=""leaveInput"">
                            "));
            System.Web.UI.WebControls.DropDownList @__ctrl2 = this.@__BuildControldrpClaimType2();
            @__parser.@AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                        </div>
                    </div>
                "));
            return @__ctrl;
        }

        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Label @__BuildControlLabel6()
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@Label6 = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "Label6";
            @__ctrl.@Text = "Travel Request *";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the travel request drop-down, empty here; a change of selection posts back at
        /// once to drpTravelReq_SelectedIndexChanged.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.DropDownList @__BuildControldrpTravelReq()
        {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.@drpTravelReq = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "drpTravelReq";
            @__ctrl.@AutoPostBack = true;
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.@drpTravelReq_SelectedIndexChanged);
            return @__ctrl;
        }

        /// <summary>
        /// Creates SqlDataSource4 with only its ID set; no connection string, command or parameters
        /// are assigned in this builder.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.SqlDataSource @__BuildControlSqlDataSource4()
        {
            System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            this.@SqlDataSource4 = @__ctrl;
            @__ctrl.@ID = "SqlDataSource4";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the travel request row; the data source is added after the drop-down inside the
        /// same input cell, and since a SqlDataSource renders no markup it adds nothing visible
        /// there.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControldivTravelReqfront()
        {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.@divTravelReqfront = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "leaveRow");
            @__ctrl.@ID = "divTravelReqfront";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                        <div class=""panelBlock marR"" style=""width: 98%;"">
                            <div class=""leaveLabel"">
                                "));
            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControlLabel6();
            @__parser.@AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                            </div>
                            <div class=""leaveInput"">
                                "));
            System.Web.UI.WebControls.DropDownList @__ctrl2 = this.@__BuildControldrpTravelReq();
            @__parser.@AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                                "));
            System.Web.UI.WebControls.SqlDataSource @__ctrl3 = this.@__BuildControlSqlDataSource4();
            @__parser.@AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                            </div>
                        </div>
                    "));
            return @__ctrl;
        }

        /// <summary>
        /// Text is assigned before ID here; the order of these two assignments does not change the
        /// result.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Label @__BuildControlLabel8()
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@Label8 = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@Text = "TravelType *";
            @__ctrl.@ID = "Label8";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the travel type drop-down, which posts back on each change to
        /// ddlTravelType1_SelectedIndexChanged.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.DropDownList @__BuildControlddlTravelType1()
        {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.@ddlTravelType1 = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "ddlTravelType1";
            @__ctrl.@AutoPostBack = true;
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.@ddlTravelType1_SelectedIndexChanged);
            return @__ctrl;
        }

        /// <summary>
        /// Caption label for the city drop-down in the same row.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Label @__BuildControllblCity1()
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@lblCity1 = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@Text = "City *";
            @__ctrl.@ID = "lblCity1";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the city drop-down with the select2 class; like the other drop-downs in the
        /// filter it posts back on every change, here to ddlCity1_SelectedIndexChanged.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.DropDownList @__BuildControlddlCity1()
        {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.@ddlCity1 = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "ddlCity1";
            @__ctrl.@AutoPostBack = true;
            @__ctrl.@CssClass = "select2";
            // Unit.Percentage(98) renders as a width of 98%; a plain integer width would be read
            // as pixels instead.
            @__ctrl.@Width = System.Web.UI.WebControls.Unit.@Percentage(98);
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.@ddlCity1_SelectedIndexChanged);
            return @__ctrl;
        }

        /// <summary>
        /// Builds one row with two cells, first travel type with Label8 and ddlTravelType1, then
        /// city with lblCity1 and ddlCity1.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControldivExpenseList()
        {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.@divExpenseList = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "leaveRow");
            @__ctrl.@ID = "divExpenseList";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                        <div class=""panelBlock marR"">
                            <div class=""leaveLabel"">
                                "));
            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControlLabel8();
            @__parser.@AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                            </div>
                            <div class=""leaveInput"">
                                "));
            System.Web.UI.WebControls.DropDownList @__ctrl2 = this.@__BuildControlddlTravelType1();
            @__parser.@AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                            </div>
                        </div>
                    
                        <div class=""panelBlock marR"">
                            <div class=""leaveLabel"">
                                "));
            System.Web.UI.WebControls.Label @__ctrl3 = this.@__BuildControllblCity1();
            @__parser.@AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                            </div>
                            <div class=""leaveInput"">
                                "));
            System.Web.UI.WebControls.DropDownList @__ctrl4 = this.@__BuildControlddlCity1();
            @__parser.@AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                            </div>
                        </div>
                    "));
            return @__ctrl;
        }

        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Label @__BuildControllblFromExpDate()
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@lblFromExpDate = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "lblFromExpDate";
            @__ctrl.@Text = "From Date";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the start date box with the input1 and reqDate classes; autocomplete is off so
        /// the browser does not offer earlier entries over the date field.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.TextBox @__BuildControltxtFromExpDate()
        {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.@txtFromExpDate = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@CssClass = "input1 reqDate";
            @__ctrl.@ID = "txtFromExpDate";
            // MaxLength is rendered as maxlength=9 on the input element, so the browser stops
            // typing after nine characters.
            @__ctrl.@MaxLength = 9;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("autocomplete", "off");
            return @__ctrl;
        }

        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Label @__BuildControllblToExpDate()
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@lblToExpDate = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "lblToExpDate";
            @__ctrl.@Text = "To Date";
            return @__ctrl;
        }

        /// <summary>
        /// Same settings as txtFromExpDate, so both ends of the date range share the same classes,
        /// length cap and autocomplete setting.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.TextBox @__BuildControltxtToExpDate()
        {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.@txtToExpDate = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@CssClass = "input1 reqDate";
            @__ctrl.@ID = "txtToExpDate";
            @__ctrl.@MaxLength = 9;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("autocomplete", "off");
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Search button for the filter panel.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Button @__BuildControlbtnFilter()
        {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.@btnFilter = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "btnFilter";
            @__ctrl.@CssClass = "ExpenseSmlbutton";
            @__ctrl.@Text = "Search";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "padding: 6.5px 5% !important; ");
            // ValidateFilterDate runs first in the browser; when it returns false the postback is
            // cancelled and btnFilter_Click does not run.
            @__ctrl.@OnClientClick = "return ValidateFilterDate();";
            @__ctrl.Click += new System.EventHandler(this.@btnFilter_Click);
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Reset button with the same class and padding as Search but no OnClientClick,
        /// so each click posts back to btnReset_Click without a date check.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Button @__BuildControlbtnReset()
        {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.@btnReset = @__ctrl;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "btnReset";
            @__ctrl.@CssClass = "ExpenseSmlbutton";
            @__ctrl.@Text = "Reset";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "padding: 6.5px 5% !important; ");
            @__ctrl.Click += new System.EventHandler(this.@btnReset_Click);
            return @__ctrl;
        }

        /// <summary>
        /// Builds the filter panel that contains every filter row plus the Search and Reset
        /// buttons.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControldivFilter()
        {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.@divFilter = @__ctrl;
            @__ctrl.@ID = "divFilter";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "display:none;");
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                    "));
            // Rows are appended in display order: travel-request radios, claim type, travel
            // request, travel type and city, date range, then buttons; each child builder is
            // called once here, so its page member refers to the instance inside this panel.
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl1 = this.@__BuildControldivWithRadionOption1();
            @__parser.@AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                     "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl2 = this.@__BuildControldivdrpClaimType2();
            @__parser.@AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                    "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl3 = this.@__BuildControldivTravelReqfront();
            @__parser.@AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                    
                    "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl4 = this.@__BuildControldivExpenseList();
            @__parser.@AddParsedSubObject(@__ctrl4);
            // The date range row is written as literal HTML around the four date controls, with no
            // builder of its own, so that row has no server ID and code cannot reach or hide it.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                    <div class=""leaveRow"">
                        <div class=""panelBlock marR"">
                            <div class=""leaveLabel"">
                                "));
            System.Web.UI.WebControls.Label @__ctrl5 = this.@__BuildControllblFromExpDate();
            @__parser.@AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                            </div>
                            <div class=""leaveInput"">
                                "));
            System.Web.UI.WebControls.TextBox @__ctrl6 = this.@__BuildControltxtFromExpDate();
            @__parser.@AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@" 
                            </div>
                        </div>
                    
                        <div class=""panelBlock marR"">
                            <div class=""leaveLabel"">
                                "));
            System.Web.UI.WebControls.Label @__ctrl7 = this.@__BuildControllblToExpDate();
            @__parser.@AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                            </div>
                            <div class=""leaveInput"">
                                "));
            System.Web.UI.WebControls.TextBox @__ctrl8 = this.@__BuildControltxtToExpDate();
            @__parser.@AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                            </div>
                        </div>
                    </div>
                    <div class=""leaveRow"">
                        <div class=""leaveButton"">
                            "));
            System.Web.UI.WebControls.Button @__ctrl9 = this.@__BuildControlbtnFilter();
            @__parser.@AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                            "));
            System.Web.UI.WebControls.Button @__ctrl10 = this.@__BuildControlbtnReset();
            @__parser.@AddParsedSubObject(@__ctrl10);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
                        </div>
                    </div>
                "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds a checkbox without storing it in a page member, so each call yields a separate
        /// control reachable only through its container, for example with FindControl("chkItem1").
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.CheckBox @__BuildControl__control3()
        {
            System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CheckBox();
            @__ctrl.@TemplateControl = this;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "chkItem1";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onclick", "CheckUnCheck_Rep(this)");
            return @__ctrl;
        }

        /// <summary>
        /// Builds the amount column caption, created fresh on each call with no page member.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Label @__BuildControl__control4()
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.@TemplateControl = this;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "lblAmtHeader";
            @__ctrl.@Text = "Amount";
            return @__ctrl;
        }

        /// <summary>
        /// A PlaceHolder renders no markup of its own, so only controls later added into
        /// grpplaceholderId1 appear at this position.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.PlaceHolder @__BuildControl__control5()
        {
            System.Web.UI.WebControls.PlaceHolder @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.PlaceHolder();
            @__ctrl.@TemplateControl = this;
            @__ctrl.@ID = "grpplaceholderId1";
            return @__ctrl;
        }

        /// <summary>
        /// Fills the container passed in, in this order: resource slice, checkbox, slice, amount
        /// label, slice, group placeholder, trailing whitespace.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private void @__BuildControl__control2(System.Web.UI.Control @__ctrl)
        {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            // The three slices run back to back: 30017 + 278 = 30295 starts the second, 30295 +
            // 720 = 31015 starts the third, and that one ends at 31015 + 261 = 31276; the true
            // flag marks each slice as ASCII only.
            @__parser.@AddParsedSubObject(this.@CreateResourceBasedLiteralControl(30017, 278, true));
            System.Web.UI.WebControls.CheckBox @__ctrl1 = this.@__BuildControl__control3();
            @__parser.@AddParsedSubObject(@__ctrl1);
            @__parser.@AddParsedSubObject(this.@CreateResourceBasedLiteralControl(30295, 720, true));
            System.Web.UI.WebControls.Label @__ctrl2 = this.@__BuildControl__control4();
            @__parser.@AddParsedSubObject(@__ctrl2);
            @__parser.@AddParsedSubObject(this.@CreateResourceBasedLiteralControl(31015, 261, true));
            System.Web.UI.WebControls.PlaceHolder @__ctrl3 = this.@__BuildControl__control5();
            @__parser.@AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
        }

        /// <summary>
        /// Creates the empty itmplaceholderId1 placeholder, which marks a position and renders
        /// nothing itself.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.PlaceHolder @__BuildControl__control7()
        {
            System.Web.UI.WebControls.PlaceHolder @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.PlaceHolder();
            @__ctrl.@TemplateControl = this;
            @__ctrl.@ID = "itmplaceholderId1";
            return @__ctrl;
        }

        /// <summary>
        /// Fills the given container with only the itmplaceholderId1 placeholder between two
        /// whitespace literals, adding no other markup.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private void @__BuildControl__control6(System.Web.UI.Control @__ctrl)
        {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                        "));
            System.Web.UI.WebControls.PlaceHolder @__ctrl1 = this.@__BuildControl__control7();
            @__parser.@AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
        }

        /// <summary>
        /// Builds the chkItem checkbox; unlike chkItem1 it carries no onclick script and no
        /// AutoPostBack, so checking it runs nothing and causes no postback.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.CheckBox @__BuildControl__control9()
        {
            System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CheckBox();
            @__ctrl.@TemplateControl = this;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "chkItem";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the expense date label, empty until its DataBinding event fires and
        /// __DataBinding__control10 sets the text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Label @__BuildControl__control10()
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.@TemplateControl = this;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "lblExpenseDt";
            // Because the text comes from DataBinding, it is set only when DataBind reaches this
            // label; without a bind pass the label stays empty.
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control10);
            return @__ctrl;
        }

        /// <summary>
        /// Eval reads ExpenseDt from the data item currently being bound, so this only works inside
        /// a binding pass; Convert.ToString turns a null or DBNull value into an empty string.
        /// </summary>
        public void @__DataBinding__control10(object sender, System.EventArgs e)
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            // The cast requires the label's binding container to be a ListViewDataItem; a
            // container of any other type makes it throw InvalidCastException.
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.@BindingContainer));
            // A DateTime value is converted with the general format of the request's current
            // culture, short date plus long time, so the same value can read differently for users
            // with different cultures.
            @__ctrl.@Text = System.Convert.ToString(this.@Eval("ExpenseDt"), global::System.Globalization.CultureInfo.@CurrentCulture);
        }

        /// <summary>
        /// Builds the expense name label, filled the same way by __DataBinding__control11.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Label @__BuildControl__control11()
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.@TemplateControl = this;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "lblExpenseName";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control11);
            return @__ctrl;
        }

        /// <summary>
        /// A string ExpenseName passes through Convert.ToString unchanged; other value types are
        /// formatted with the current culture.
        /// </summary>
        public void @__DataBinding__control11(object sender, System.EventArgs e)
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.@BindingContainer));
            @__ctrl.@Text = System.Convert.ToString(this.@Eval("ExpenseName"), global::System.Globalization.CultureInfo.@CurrentCulture);
        }

        /// <summary>
        /// Builds the lblProjectName label, which is filled from the GroupName field of the data
        /// item, not from a field named after the label.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode]
        private System.Web.UI.WebControls.Label @__BuildControl__control12()
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.@TemplateControl = this;
            @__ctrl.@ApplyStyleSheetSkin(this.@Page);
            @__ctrl.@ID = "lblProjectName";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control12);
            return @__ctrl;
        }

        /// <summary>
        /// Same binding steps as the date and name handlers; if the data item has no GroupName
        /// property, Eval throws when the bind reaches this label.
        /// </summary>
        public void @__DataBinding__control12(object sender, System.EventArgs e)
        {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.@BindingContainer));
            @__ctrl.@Text = System.Convert.ToString(this.@Eval("GroupName"), global::System.Globalization.CultureInfo.@CurrentCulture);
        }
    }
}

/*
 * Builds the server-side control tree for the candidate entry form at
 * ~/Candidate/CandidateMaster.aspx, as a subclass of CandidateMaster that also serves as the HTTP
 * handler for the page. The constructor sets the page's virtual path. On the first instance only,
 * it loads a string resource and a list of source-file dependencies into static fields that every
 * later instance shares. Each builder method creates one control, stores it in the matching page
 * field and applies the stylesheet skin before its own property assignments, so the explicit
 * values win; it then attaches event handlers declared in CandidateMaster. List builders fill a
 * dropdown's Items in display order, and container builders add labels, text boxes and literal
 * markup as children in the order they render.
 */
#pragma warning disable 1591

namespace ASP {
    
    
    /// <summary>
    /// candidate_candidatemaster_aspx class.
    /// </summary>
    /// <remarks>
    /// Auto-generated class.
    /// </remarks>
    public partial class candidate_candidatemaster_aspx : global::CandidateMaster, System.Web.IHttpHandler {
        /// <summary>
        /// Shared by all instances of this page type. It is false until the first constructor call
        /// has filled the two static fields below; after that, later constructors skip that work
        /// entirely.
        /// </summary>
        private static bool @__initialized;
        
        /// <summary>
        /// Holds the string resource that the first constructor reads. __BuildControlContent1 cuts
        /// its static text out of this resource by offset and length, so the resource must be
        /// loaded before that method runs.
        /// </summary>
        private static object @__stringResource;
        
        /// <summary>
        /// The wrapped form of the four dependency paths built in the constructor. It is kept once
        /// per page type rather than once per request.
        /// </summary>
        private static object @__fileDependencies;
        
        /// <summary>
        /// candidate_candidatemaster_aspx Constructor
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public candidate_candidatemaster_aspx() {
            // Assigned only on the first construction. Later instances leave it unassigned because
            // the guarded block below is skipped.
            string[] dependencies;
            // Set on every instance, outside the guard, because this is per-object state that the
            // page uses when resolving app-relative paths.
            this.AppRelativeVirtualPath = "~/Candidate/CandidateMaster.aspx";
            // Checks the static flag so that the resource read and the dependency wrapping happen
            // once per type, not on every request.
            if ((global::ASP.candidate_candidatemaster_aspx.@__initialized == false)) {
                // Must complete before __BuildControlContent1 runs, because that method's literal
                // is sliced out of this resource.
                global::ASP.candidate_candidatemaster_aspx.@__stringResource = this.ReadStringResource();
                // Four entries: the page markup, the master page it uses, and the two code files
                // behind them.
                dependencies = new string[4];
                dependencies[0] = "~/Candidate/CandidateMaster.aspx";
                dependencies[1] = "~/Candidate/MasterPage.master";
                dependencies[2] = "~/Candidate/MasterPage.master.cs";
                dependencies[3] = "~/Candidate/CandidateMaster.aspx.cs";
                // Stores the wrapped list in the shared static field, so every instance reuses the
                // same object.
                global::ASP.candidate_candidatemaster_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                // Set only after both static fields are filled. If the block throws before this
                // line, the flag stays false and the next instance retries the whole block.
                global::ASP.candidate_candidatemaster_aspx.@__initialized = true;
            }
        }
        
        /// <summary>
        /// Build control __BuildControlContent1.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlContent1(System.Web.UI.Control @__ctrl) {
            // The content is added through IParserAccessor, the same path markup parsing uses. The
            // caller supplies the container that will hold this content.
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Adds a single literal taken from the shared string resource: 39922 characters
            // starting at offset 0, with the final true marking the text as ASCII-only. The offset
            // and length must describe text inside the resource loaded in the constructor.
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(0, 39922, true));
        }
        
        /// <summary>
        /// Build control __BuildControllnkPrevious.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.LinkButton @__BuildControllnkPrevious() {
            System.Web.UI.WebControls.LinkButton @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.LinkButton();
            // Stored in the page field immediately, so CandidateMaster code can reach the link as
            // lnkPrevious.
            this.lnkPrevious = @__ctrl;
            // Records this page as the link's template control, the same object that owns the
            // lnkPrevious_Click handler attached below.
            @__ctrl.TemplateControl = this;
            // Applies the theme's stylesheet skin first. Each property assigned after this line
            // overwrites any skin value for the same property.
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lnkPrevious";
            @__ctrl.CssClass = "prevlnkbtn";
            @__ctrl.Text = "";
            // Starts hidden. A control with Visible false renders no markup at all, so the link
            // appears only after page code sets Visible to true.
            @__ctrl.Visible = false;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // The link has no child controls yet, so LinkButton turns this literal into its Text,
            // replacing the empty string set above. The rendered link is the arrow icon markup
            // followed by the word Step.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<i class=\"fas fa-arrow-left\"></i>Step"));
            // A postback through this link runs lnkPrevious_Click on the page.
            @__ctrl.Click += new System.EventHandler(this.lnkPrevious_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControlbtnSave.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlbtnSave() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            // Exposed as btnSave before any properties are set, matching the pattern used by every
            // named control in this class.
            this.btnSave = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "btnSave";
            @__ctrl.CssClass = "btn btn-primary float-right";
            // The client script runs before the form submits. If FunctionValidate returns false,
            // the browser cancels the submit, so btnSave_Click runs only after the script returns
            // true.
            @__ctrl.OnClientClick = "return FunctionValidate();";
            @__ctrl.Text = "Save & Resume";
            // When the submit goes through, the server raises this Click event and calls
            // btnSave_Click during postback event handling.
            @__ctrl.Click += new System.EventHandler(this.btnSave_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControllblTitle.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblTitle() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // Lets page code change the caption shown for the title dropdown through lblTitle.
            this.lblTitle = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblTitle";
            @__ctrl.Text = "Title";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control3.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control3() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            // The first title option has empty text and value. No item in this list is marked
            // Selected, and in that case a DropDownList reports index 0, so a fresh dp_CanTitle
            // has SelectedValue equal to the empty string.
            @__ctrl.Text = "";
            @__ctrl.Value = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control4.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control4() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Text = "Mr.";
            @__ctrl.Value = "Mr.";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control5.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control5() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Text = "Ms.";
            @__ctrl.Value = "Ms.";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control6.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control6() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Text = "Mrs.";
            @__ctrl.Value = "Mrs.";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control7.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control7() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            // Text and Value differ by a trailing period here. The list shows Shri, but
            // SelectedValue returns Shri., so code that selects or compares this entry by value
            // must include the period.
            @__ctrl.Text = "Shri";
            @__ctrl.Value = "Shri.";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control8.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control8() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Text = "Smt.";
            @__ctrl.Value = "Smt.";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control9.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control9() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Text = "Dr.";
            @__ctrl.Value = "Dr.";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control2.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control2(System.Web.UI.WebControls.ListItemCollection @__ctrl) {
            // Items are added in display order, which fixes their indexes: blank 0, Mr. 1, Ms. 2,
            // Mrs. 3, Shri 4, Smt. 5, Dr. 6. Code that selects by index depends on this order.
            System.Web.UI.WebControls.ListItem @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control3();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.WebControls.ListItem @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control4();
            @__ctrl.Add(@__ctrl2);
            System.Web.UI.WebControls.ListItem @__ctrl3;
            @__ctrl3 = this.@__BuildControl__control5();
            @__ctrl.Add(@__ctrl3);
            System.Web.UI.WebControls.ListItem @__ctrl4;
            @__ctrl4 = this.@__BuildControl__control6();
            @__ctrl.Add(@__ctrl4);
            System.Web.UI.WebControls.ListItem @__ctrl5;
            @__ctrl5 = this.@__BuildControl__control7();
            @__ctrl.Add(@__ctrl5);
            System.Web.UI.WebControls.ListItem @__ctrl6;
            @__ctrl6 = this.@__BuildControl__control8();
            @__ctrl.Add(@__ctrl6);
            System.Web.UI.WebControls.ListItem @__ctrl7;
            @__ctrl7 = this.@__BuildControl__control9();
            @__ctrl.Add(@__ctrl7);
        }
        
        /// <summary>
        /// Build control __BuildControldp_CanTitle.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList @__BuildControldp_CanTitle() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            // Exposed as dp_CanTitle, so page code can read or set the chosen title.
            this.dp_CanTitle = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "dp_CanTitle";
            @__ctrl.CssClass = "form-control";
            // Any selection change posts the form back. This method attaches no
            // SelectedIndexChanged handler, so nothing wired here reacts to the change itself.
            @__ctrl.AutoPostBack = true;
            // The Items collection is passed to the helper, which adds the seven title entries
            // straight into this control.
            this.@__BuildControl__control2(@__ctrl.Items);
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControlLblGender.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLblGender() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // Exposed as LblGender for page code.
            this.LblGender = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LblGender";
            @__ctrl.Text = "Gender";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control11.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control11() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Text = "Male";
            // The stored value is the single letter M, not the displayed word. Female maps to F
            // and Others to O.
            @__ctrl.Value = "M";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control12.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control12() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Text = "Female";
            @__ctrl.Value = "F";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control13.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control13() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Text = "Others";
            @__ctrl.Value = "O";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control10.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control10(System.Web.UI.WebControls.ListItemCollection @__ctrl) {
            // Order is Male (M) at index 0, Female (F) at 1 and Others (O) at 2. None is marked
            // Selected, so a fresh dp_Gender reports SelectedValue M.
            System.Web.UI.WebControls.ListItem @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control11();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.WebControls.ListItem @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control12();
            @__ctrl.Add(@__ctrl2);
            System.Web.UI.WebControls.ListItem @__ctrl3;
            @__ctrl3 = this.@__BuildControl__control13();
            @__ctrl.Add(@__ctrl3);
        }
        
        /// <summary>
        /// Build control __BuildControldp_Gender.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList @__BuildControldp_Gender() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            // Exposed as dp_Gender, so page code can read the letter code of the chosen gender.
            this.dp_Gender = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "dp_Gender";
            @__ctrl.CssClass = "form-control";
            // Posts back on every change. As with dp_CanTitle, this method attaches no handler to
            // the change event.
            @__ctrl.AutoPostBack = true;
            this.@__BuildControl__control10(@__ctrl.Items);
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControllbl_CanName.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllbl_CanName() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // The asterisk in the caption is plain text. No validator is created in this class.
            this.lbl_CanName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lbl_CanName";
            @__ctrl.Text = "Name *";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControltxt_CanName.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxt_CanName() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            // Exposed as txt_CanName; page code reads the entered name from its Text.
            this.txt_CanName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "txt_CanName";
            // Renders as a maxlength attribute, so the browser stops typing at 40 characters. The
            // text box itself does not shorten a longer value that arrives in a post.
            @__ctrl.MaxLength = 40;
            @__ctrl.CssClass = "form-control";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControllbl_CanMiddleName.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllbl_CanMiddleName() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lbl_CanMiddleName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lbl_CanMiddleName";
            @__ctrl.Text = "Middle Name";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControltxt_CanMiddleName.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxt_CanMiddleName() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            // Exposed as txt_CanMiddleName for page code.
            this.txt_CanMiddleName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "txt_CanMiddleName";
            @__ctrl.MaxLength = 40;
            @__ctrl.CssClass = "form-control";
            // ReadOnly false is the TextBox default. Because it is set after the skin is applied,
            // it also overrides any ReadOnly value a skin might supply, keeping the field
            // editable.
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControllbl_CanLastName.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllbl_CanLastName() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lbl_CanLastName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lbl_CanLastName";
            @__ctrl.Text = "Last Name";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControltxt_CanLastName.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxt_CanLastName() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            // Exposed as txt_CanLastName, with the same 40-character browser limit as the other
            // name fields.
            this.txt_CanLastName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "txt_CanLastName";
            @__ctrl.MaxLength = 40;
            @__ctrl.CssClass = "form-control";
            // Assigned after the skin for the same reason as on the middle name field.
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControllbl_CanCode.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllbl_CanCode() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lbl_CanCode = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lbl_CanCode";
            @__ctrl.Text = "Candidate Code";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", " Candidate Code\"");
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControltxt_CanCode.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxt_CanCode() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            // Built only as a child of trCanCode, so this field is set when that container is
            // built.
            this.txt_CanCode = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "txt_CanCode";
            @__ctrl.MaxLength = 40;
            @__ctrl.CssClass = "form-control";
            // Explicitly editable, but its container is hidden, so users do not see it unless page
            // code changes the container's style.
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControltrCanCode.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControltrCanCode() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            // A server-side div, so page code can reach it as trCanCode and change its attributes
            // or visibility.
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.trCanCode = @__ctrl;
            @__ctrl.ID = "trCanCode";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "display:none;");
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Child order fixes the output: the opening row and column markup, then the label, a
            // whitespace literal, the text box, and the closing markup.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                <div class=\'row\'>\r\n                                    <div class=\'col-md-12\'>\r\n                                        "));
            System.Web.UI.WebControls.Label @__ctrl1;
            // Calling the label builder here also assigns lbl_CanCode. The label field is
            // therefore set only when this container is built.
            @__ctrl1 = this.@__BuildControllbl_CanCode();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                        "));
            System.Web.UI.WebControls.TextBox @__ctrl2;
            @__ctrl2 = this.@__BuildControltxt_CanCode();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    </div>\r\n                                </div>\r\n                            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control14.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control14() {
            // The DOB label gets no ID and no page field. It can be reached only through the
            // Controls collection of whatever parent it is added to.
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Text = "DOB *";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControltxt_CanDob.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxt_CanDob() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            // Exposed as txt_CanDob, which the calendar extender targets by ID.
            this.txt_CanDob = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "txt_CanDob";
            // Posts back when the browser fires change for the box. The server then raises
            // TextChanged because the posted text differs from the value kept from the previous
            // request.
            @__ctrl.AutoPostBack = true;
            @__ctrl.CssClass = "form-control";
            // Runs txt_CanDob_TextChanged on the page once the posted date differs from the
            // previous value.
            @__ctrl.TextChanged += new System.EventHandler(this.txt_CanDob_TextChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControlimgDOB.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControlimgDOB() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            // An i element that serves as the calendar's popup trigger. It needs a server ID so
            // that CalendarExtenderDOB can find it by the name imgDOB.
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("i");
            this.imgDOB = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "fas fa-calendar-alt fa-2x");
            @__ctrl.ID = "imgDOB";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControlCalendarExtenderDOB.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private AjaxControlToolkit.CalendarExtender @__BuildControlCalendarExtenderDOB() {
            AjaxControlToolkit.CalendarExtender @__ctrl;
            @__ctrl = new AjaxControlToolkit.CalendarExtender();
            // Exposed as CalendarExtenderDOB so page code can adjust the popup.
            this.CalendarExtenderDOB = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CalendarExtenderDOB";
            // Both PopupButtonID and TargetControlID are looked up by ID. Renaming imgDOB or
            // txt_CanDob requires changing these strings to match.
            @__ctrl.PopupButtonID = "imgDOB";
            // Dates picked in the popup are written in this format. For example, choosing the
            // fifth of March 1990 fills txt_CanDob with 05-Mar-1990, with the month abbreviation
            // taken from the current culture. Server code that parses the box must accept this
            // format.
            @__ctrl.Format = "dd-MMM-yyyy";
            @__ctrl.Enabled = true;
            @__ctrl.TargetControlID = "txt_CanDob";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControllbl_Age.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllbl_Age() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lbl_Age = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lbl_Age";
            @__ctrl.Text = "Age *";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControltxt_Age.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxt_Age() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            // Exposed as txt_Age so page code can fill it.
            this.txt_Age = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "txt_Age";
            // Browser limit of three characters, so the largest age a user could type is 999.
            @__ctrl.MaxLength = 3;
            @__ctrl.CssClass = "form-control";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onkeypress", "return CheckNumber();");
            // Disabled from the start, so users cannot type here. Browsers also leave disabled
            // inputs out of the post, so any value the box shows has to be set by server code.
            @__ctrl.Enabled = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControllbl_HasPassport.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllbl_HasPassport() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // Exposed as lbl_HasPassport for page code.
            this.lbl_HasPassport = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lbl_HasPassport";
            @__ctrl.Text = "Passport Status";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control16.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control16() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Text = "Yes";
            // Yes is stored as the string 1. dp_HasPassport values are therefore 1 or 0, never the
            // captions.
            @__ctrl.Value = "1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control17.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control17() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Text = "No";
            @__ctrl.Value = "0";
            // Selected makes No the initial choice, so a fresh dp_HasPassport has SelectedValue 0
            // even though No is second in the list.
            @__ctrl.Selected = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control15.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control15(System.Web.UI.WebControls.ListItemCollection @__ctrl) {
            // Yes sits at index 0 with value 1, and No at index 1 with value 0.
            System.Web.UI.WebControls.ListItem @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control16();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.WebControls.ListItem @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control17();
            @__ctrl.Add(@__ctrl2);
        }
        
        /// <summary>
        /// Build control __BuildControldp_HasPassport.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList @__BuildControldp_HasPassport() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            // Exposed as dp_HasPassport for page code.
            this.dp_HasPassport = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "dp_HasPassport";
            @__ctrl.CssClass = "form-control";
            // Enabled true is the default. Assigning it after the skin keeps the list usable
            // whatever the skin says.
            @__ctrl.Enabled = true;
            @__ctrl.AutoPostBack = true;
            this.@__BuildControl__control15(@__ctrl.Items);
            // Switching between Yes and No posts back, because of AutoPostBack above, and then
            // runs dp_HasPassport_SelectedIndexChanged.
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.dp_HasPassport_SelectedIndexChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControllblPassportExpDt.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblPassportExpDt() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblPassportExpDt = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblPassportExpDt";
            @__ctrl.Text = "Expiry Date *";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            // Starts unrendered, like the expiry text box and icon. All three appear only after
            // page code sets Visible to true.
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControltxtPassportExpDt.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxtPassportExpDt() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            // Exposed as txtPassportExpDt, which CalendarExtender1 targets.
            this.txtPassportExpDt = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "txtPassportExpDt";
            @__ctrl.CssClass = "form-control";
            // Not rendered while Visible is false, so no expiry date is posted until page code
            // turns the box on.
            @__ctrl.Visible = false;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("autocomplete", "off");
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControlimgExpiryDt.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControlimgExpiryDt() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("i");
            this.imgExpiryDt = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "fas fa-calendar-alt fa-2x");
            @__ctrl.ID = "imgExpiryDt";
            // Hidden from the start along with the expiry box it opens the calendar for.
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControlCalendarExtender1.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private AjaxControlToolkit.CalendarExtender @__BuildControlCalendarExtender1() {
            AjaxControlToolkit.CalendarExtender @__ctrl;
            @__ctrl = new AjaxControlToolkit.CalendarExtender();
            // Exposed as CalendarExtender1 for page code.
            this.CalendarExtender1 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "CalendarExtender1";
            // Pairs the expiry icon with the expiry text box. Both start with Visible false, so
            // neither is in the page output until page code shows them.
            @__ctrl.PopupButtonID = "imgExpiryDt";
            // Same format as the DOB calendar. For example, an expiry on 31 December 2030 appears
            // as 31-Dec-2030.
            @__ctrl.Format = "dd-MMM-yyyy";
            @__ctrl.Enabled = true;
            @__ctrl.TargetControlID = "txtPassportExpDt";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControlLblvisastatus.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLblvisastatus() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // Exposed as Lblvisastatus for page code.
            this.Lblvisastatus = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Lblvisastatus";
            @__ctrl.Text = "Visa Information";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControltxtVisaStatus.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxtVisaStatus() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtVisaStatus = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "txtVisaStatus";
            // Allows 80 characters, double the limit on the name fields.
            @__ctrl.MaxLength = 80;
            @__ctrl.CssClass = "form-control";
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControllblDispUniqueField1.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblDispUniqueField1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // Exposed as lblDispUniqueField1, so page code can change its text.
            this.lblDispUniqueField1 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblDispUniqueField1";
            // Shows only the marker 1). Because the label is a named field, page code can replace
            // the text.
            @__ctrl.Text = "1)";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControltxtPanNo.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxtPanNo() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            // Exposed as txtPanNo.
            this.txtPanNo = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "txtPanNo";
            // 50-character browser limit, the same as on txtAadharNo and txtUniqueInfo3.
            @__ctrl.MaxLength = 50;
            @__ctrl.CssClass = "form-control";
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControllblDispUniqueField2.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblDispUniqueField2() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // Exposed as lblDispUniqueField2 for page code.
            this.lblDispUniqueField2 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblDispUniqueField2";
            @__ctrl.Text = "2)";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControltxtAadharNo.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxtAadharNo() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            // Exposed as txtAadharNo, with the same limit and editability as txtPanNo.
            this.txtAadharNo = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "txtAadharNo";
            @__ctrl.MaxLength = 50;
            @__ctrl.CssClass = "form-control";
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControllblDispUniqueField3.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblDispUniqueField3() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // Exposed as lblDispUniqueField3 for page code.
            this.lblDispUniqueField3 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblDispUniqueField3";
            @__ctrl.Text = "3)";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControltxtUniqueInfo3.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxtUniqueInfo3() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            // Exposed as txtUniqueInfo3, the third box in the same group.
            this.txtUniqueInfo3 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "txtUniqueInfo3";
            @__ctrl.MaxLength = 50;
            @__ctrl.CssClass = "form-control";
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControllblReferencyBy.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblReferencyBy() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // Exposed as lblReferencyBy. The name is spelled differently from the dropdown it sits
            // beside, ddlReferenceBy.
            this.lblReferencyBy = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblReferencyBy";
            @__ctrl.Text = "Reference By *";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control19.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control19() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            // Blank first entry, value empty string, at index 0 of ddlReferenceBy.
            @__ctrl.Text = "";
            @__ctrl.Value = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control20.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control20() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Text = "Staffing Partner";
            // The codes do not follow the captions: Staffing Partner is C, Social Media is A and
            // Internal is I.
            @__ctrl.Value = "C";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control21.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control21() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Text = "Social Media";
            @__ctrl.Value = "A";
            // Selected makes Social Media, value A, the initial choice even though it is third in
            // the list.
            @__ctrl.Selected = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control22.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListItem @__BuildControl__control22() {
            System.Web.UI.WebControls.ListItem @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListItem();
            @__ctrl.Text = "Internal";
            @__ctrl.Value = "I";
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControl__control18.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control18(System.Web.UI.WebControls.ListItemCollection @__ctrl) {
            // Order is blank at 0, Staffing Partner (C) at 1, Social Media (A) at 2 and Internal
            // (I) at 3. Code should compare values, not captions or indexes.
            System.Web.UI.WebControls.ListItem @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control19();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.WebControls.ListItem @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control20();
            @__ctrl.Add(@__ctrl2);
            System.Web.UI.WebControls.ListItem @__ctrl3;
            @__ctrl3 = this.@__BuildControl__control21();
            @__ctrl.Add(@__ctrl3);
            System.Web.UI.WebControls.ListItem @__ctrl4;
            @__ctrl4 = this.@__BuildControl__control22();
            @__ctrl.Add(@__ctrl4);
        }
        
        /// <summary>
        /// Build control __BuildControlddlReferenceBy.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList @__BuildControlddlReferenceBy() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            // Exposed as ddlReferenceBy for page code.
            this.ddlReferenceBy = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ddlReferenceBy";
            @__ctrl.CssClass = "form-control";
            @__ctrl.AutoPostBack = true;
            // AutoPostBack is set, but with Enabled false the user cannot change the selection,
            // and browsers leave a disabled select out of the post. The value stays A unless page
            // code enables the list or changes it.
            @__ctrl.Enabled = false;
            // Fills the four reference options after Enabled is set; the order of these two steps
            // does not affect the result.
            this.@__BuildControl__control18(@__ctrl.Items);
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControllblRefBy.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblRefBy() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // Exposed as lblRefBy, so its caption can be changed from page code.
            this.lblRefBy = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblRefBy";
            @__ctrl.Text = "Social Media *";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControlddl_SocialMedia.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList @__BuildControlddl_SocialMedia() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            // Exposed as ddl_SocialMedia for page code.
            this.ddl_SocialMedia = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ddl_SocialMedia";
            // Bound rows are added after any items already in Items instead of replacing them. The
            // list starts empty here, but each extra data bind adds the rows again, so binding
            // twice lists every row twice.
            @__ctrl.AppendDataBoundItems = true;
            @__ctrl.AutoPostBack = true;
            // Resolved by ID at binding time, so this string must match the ID set in
            // __BuildControlSqlDataSource5.
            @__ctrl.DataSourceID = "SqlDataSource5";
            // Each row's NewsPaperName column becomes the shown text, and its AdvId column becomes
            // the value. SelectedValue therefore carries the AdvId of the chosen row.
            @__ctrl.DataTextField = "NewsPaperName";
            @__ctrl.DataValueField = "AdvId";
            @__ctrl.CssClass = "form-control";
            // A change posts back, because of AutoPostBack, and then runs
            // ddl_SocialMedia_SelectedIndexChanged on the page.
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.ddl_SocialMedia_SelectedIndexChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Build control __BuildControlSqlDataSource5.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.SqlDataSource @__BuildControlSqlDataSource5() {
            System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            // Exposed as SqlDataSource5. ddl_SocialMedia reaches it through the ID string rather
            // than through this field.
            this.SqlDataSource5 = @__ctrl;
            // Only the ID is assigned in this method, and it must stay equal to the DataSourceID
            // string on ddl_SocialMedia.
            @__ctrl.ID = "SqlDataSource5";
            return @__ctrl;
        }
    }
}

#pragma warning restore 1591

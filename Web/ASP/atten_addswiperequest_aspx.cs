/*
 * Builds the server control tree for the Atten/AddSwipeRequest.aspx page on top of the
 * AddSwipeRequest base class, placing its content into the head and body placeholders of
 * MasterPg.master. The constructor loads type-wide static state only once: a string resource that
 * holds large blocks of static markup, and the list of files the page depends on.
 * FrameworkInitialize points the page at that resource and calls __BuildControlTree, which
 * registers two content templates. When those templates run, each __BuildControl method creates
 * one control, stores it in its inherited field and wires its events to handlers inherited from
 * AddSwipeRequest. The container builders then splice those controls between literal HTML in
 * render order, and a ListView bound to SqlDataSource2 fills the existing-swipes table.
 */
namespace ASP {
    
    
    /// <summary>
    /// atten_addswiperequest_aspx class.
    /// </summary>
    /// <remarks>
    /// Auto-generated class.
    /// </remarks>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class atten_addswiperequest_aspx : global::AddSwipeRequest, System.Web.IHttpHandler {
        
        /// <summary>
        /// Shared by every instance of the page type. It stays false until the first constructor
        /// call has filled __stringResource and __fileDependencies, and later instances see true
        /// and skip that work.
        /// </summary>
        private static bool __initialized;
        
        /// <summary>
        /// Handle returned by ReadStringResource and kept for the whole type. FrameworkInitialize
        /// passes it to SetStringResourcePointer so that CreateResourceBasedLiteralControl can cut
        /// literal markup out of it by offset and length.
        /// </summary>
        private static object __stringResource;
        
        /// <summary>
        /// Wrapped form of the four dependency paths built in the constructor. FrameworkInitialize
        /// attaches it to each instance through AddWrappedFileDependencies, so the same object is
        /// reused by every page instance.
        /// </summary>
        private static object __fileDependencies;

        /// <summary>
        /// Sets the virtual path on every instance, but fills the static resource and dependency
        /// fields only on the first construction. The flag is assigned last, after both shared
        /// fields hold values, so a later instance that sees true can rely on both being set.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public atten_addswiperequest_aspx() {
            string[] dependencies;
            // Assigned outside the guard because each page object needs its own virtual path, even
            // when the shared statics were loaded by an earlier instance.
            this.AppRelativeVirtualPath = "~/Atten/AddSwipeRequest.aspx";
            if ((global::ASP.atten_addswiperequest_aspx.__initialized == false)) {
                global::ASP.atten_addswiperequest_aspx.__stringResource = this.ReadStringResource();
                // Four entries are filled below: the page markup, the master page, the master's
                // code file and the page's code file. The array size has to match the number of
                // assignments, or an element stays null or an index goes out of range.
                dependencies = new string[4];
                dependencies[0] = "~/Atten/AddSwipeRequest.aspx";
                dependencies[1] = "~/MasterPg.master";
                dependencies[2] = "~/MasterPg.master.cs";
                dependencies[3] = "~/Atten/AddSwipeRequest.aspx.cs";
                global::ASP.atten_addswiperequest_aspx.__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                // Set only after both shared fields are assigned, so any constructor that finds
                // the flag true finds the resource and dependencies ready.
                global::ASP.atten_addswiperequest_aspx.__initialized = true;
            }
        }

        /// <summary>
        /// Template method for HeadContentPlaceHolder. It adds a single literal taken from the
        /// string resource at offset 0 with length 4772, so it covers characters 0 through 4771.
        /// Every resource-based block in this class passes true as the third argument.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlHeaderContent(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(0, 4772, true));
        }
        
        /// <summary>
        /// Creates the label placed inside the page's h3 title. Its text starts empty, so the
        /// heading shows nothing unless code assigns lblTopHeader.Text. Like most builders here, it
        /// stores the control in its field, gives it the page as TemplateControl and applies the
        /// skin before setting explicit properties.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblTopHeader() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // Storing the control in the inherited field lets the AddSwipeRequest handlers reach
            // it once the template has been instantiated; until then the field is null.
            this.lblTopHeader = @__ctrl;
            @__ctrl.TemplateControl = this;
            // Skin values from the page's style sheet theme are applied before the ID, CssClass
            // and Text set below, so those explicit settings override anything the skin supplies.
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTopHeader";
            @__ctrl.Text = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Second heading label, rendered right after the h3 and styled by the lblHeader CSS class.
        /// Its text also starts empty until code sets it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblHeader() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblHeader = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblHeader";
            @__ctrl.CssClass = "lblHeader";
            @__ctrl.Text = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds a HyperLink with the backArrow class, placed in the backbutton div. Its only
        /// child is the literal word Back with surrounding whitespace.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HyperLink __BuildControlbtnBack() {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HyperLink();
            this.btnBack = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "btnBack";
            @__ctrl.CssClass = "backArrow";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Adding the literal through IParserAccessor makes it the link's child content, so the
            // anchor renders this Back text between its tags.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                Back\r\n            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds a server-side span that starts hidden. While Visible is false, the span, its note
        /// text and its icon are not written to the response at all, so nothing in the browser can
        /// show it until server code sets Visible to true.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlspNote() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("span");
            this.spNote = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "spNote";
            @__ctrl.Visible = false;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("data-toggleValue", "CLDetails");
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // The label text and the icon markup form a single literal child, so they appear or
            // disappear together with the span.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("Note : <i class=\"fa fa-exclamation-circle\" aria-hidden=\"true\"></i>"));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds an inline frame held in lvnote, hidden from output in the same way as spNote. Its
        /// inline style sets full width, a height of 100 pixels, no border and the Verdana font. It
        /// sits inside the lvGrid2 div of the note row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlIframe __BuildControllvnote() {
            System.Web.UI.HtmlControls.HtmlIframe @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlIframe();
            this.lvnote = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "lvnote";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "border: none; width: 100%;height:100px;font-family:Verdana;");
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption label for the swipe type drop-down, with the fixed text Type followed by an
        /// asterisk.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblSwipeTypeDisp() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblSwipeTypeDisp = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Text = "Type *";
            @__ctrl.ID = "lblSwipeTypeDisp";
            return @__ctrl;
        }
        
        /// <summary>
        /// Drop-down for the swipe type, created with no items, so it stays empty until code fills
        /// it. AutoPostBack submits the form as soon as the user picks another item, and
        /// drpSwipeType_SelectedIndexChanged runs on that postback.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControldrpSwipeType() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.drpSwipeType = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "drpSwipeType";
            @__ctrl.AutoPostBack = true;
            // SelectedIndexChanged is raised on the postback only when the posted selection
            // differs from the one saved in view state, so re-selecting the current item raises no
            // event.
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.drpSwipeType_SelectedIndexChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption label for the category drop-down, with the fixed text Category followed by an
        /// asterisk.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblSwipeCategoryDisp() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblSwipeCategoryDisp = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Text = "Category *";
            @__ctrl.ID = "lblSwipeCategoryDisp";
            return @__ctrl;
        }
        
        /// <summary>
        /// Category drop-down wired the same way as the type list. It starts with no items and
        /// posts back on each change, which raises drpSwipeCategory_SelectedIndexChanged.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControldrpSwipeCategory() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.drpSwipeCategory = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "drpSwipeCategory";
            @__ctrl.AutoPostBack = true;
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.drpSwipeCategory_SelectedIndexChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the request date box, placed in the leaveLabel div of the first panel in the
        /// date row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabel1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label1";
            @__ctrl.Text = "Request Date";
            return @__ctrl;
        }
        
        /// <summary>
        /// Request date text box with the classes input1 and reqDate. MaxLength renders as a
        /// maxlength attribute that caps typed input at 9 characters. AutoPostBack submits the form
        /// when the text changes and the box loses focus, and txtFromDate_TextChanged then runs on
        /// the server.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtFromDate() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtFromDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 reqDate";
            @__ctrl.ID = "txtFromDate";
            @__ctrl.MaxLength = 9;
            @__ctrl.AutoPostBack = true;
            @__ctrl.TextChanged += new System.EventHandler(this.txtFromDate_TextChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the in/out mode drop-down, placed in the second panel of the date row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabel3() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label3 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label3";
            @__ctrl.Text = "In/Out Mode";
            return @__ctrl;
        }
        
        /// <summary>
        /// In/out mode drop-down. It is created empty and posts back on each change, which raises
        /// dpInout_SelectedIndexChanged.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControldpInout() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.dpInout = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "dpInout";
            @__ctrl.AutoPostBack = true;
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.dpInout_SelectedIndexChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption label nested inside divSelectShift, so hiding that div removes this label too.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblSelectAutoShift() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblSelectAutoShift = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Text = "Select Shift";
            @__ctrl.ID = "lblSelectAutoShift";
            return @__ctrl;
        }
        
        /// <summary>
        /// Shift drop-down nested inside divSelectShift. It starts with no items and posts back on
        /// change, which raises drpAutoShifts_SelectedIndexChanged.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControldrpAutoShifts() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.drpAutoShifts = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "drpAutoShifts";
            @__ctrl.AutoPostBack = true;
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.drpAutoShifts_SelectedIndexChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Wraps the shift caption and drop-down in a server-side div with the leaveRow class, so
        /// one Visible setting on divSelectShift drops the whole row, both inner controls included,
        /// from the output. Children are added in markup order: the opening literal, the label, a
        /// middle literal, the drop-down and a closing literal. The literals open and close the
        /// nested panelBlock, leaveLabel and leaveInput divs, so reordering these calls would break
        /// that nesting.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivSelectShift() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.divSelectShift = @__ctrl;
            @__ctrl.TemplateControl = this;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "leaveRow");
            @__ctrl.ID = "divSelectShift";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <div class=\"panelBlock marR\">\r\n                    <div class=\"leaveLabel\">\r\n                        "));
            System.Web.UI.WebControls.Label __ctrl1;
            // The label builder also assigns lblSelectAutoShift, so the field and this div's child
            // are the same object.
            __ctrl1 = this.__BuildControllblSelectAutoShift();
            __parser.AddParsedSubObject(__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    <div class=\"leaveInput\">\r\n                        "));
            System.Web.UI.WebControls.DropDownList __ctrl2;
            __ctrl2 = this.__BuildControldrpAutoShifts();
            __parser.AddParsedSubObject(__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                </div>\r\n            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the in-time box, in the first panel of the time row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabel5() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label5 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label5";
            @__ctrl.Text = "In Time";
            return @__ctrl;
        }
        
        /// <summary>
        /// In-time text box with the classes input1 and inTime. It has no AutoPostBack, so its
        /// value reaches the server only when another control or button submits the form.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtInTime() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtInTime = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime";
            @__ctrl.ID = "txtInTime";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the out-time box, in the second panel of the time row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabel4() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label4 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label4";
            @__ctrl.Text = "Out Time";
            return @__ctrl;
        }
        
        /// <summary>
        /// Out-time text box with the classes input1 and outTime. Like the in-time box, it does not
        /// post back by itself.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtOuttime() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtOuttime = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtOuttime";
            @__ctrl.CssClass = "input1 outTime";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the reason box, with the fixed text Reason followed by an asterisk.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabel6() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label6 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label6";
            @__ctrl.Text = "Reason *";
            return @__ctrl;
        }
        
        /// <summary>
        /// Reason box with the classes input1 and swipeRemarks. TextMode MultiLine renders it as a
        /// textarea rather than a single-line input. In the body, an empty paragraph with the id
        /// leftChar follows it directly.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtReason() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtReason = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 swipeRemarks";
            @__ctrl.ID = "txtReason";
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the attachment input, nested inside divAttach.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblAttachDoc() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblAttachDoc = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblAttachDoc";
            @__ctrl.Text = "Attach Document";
            return @__ctrl;
        }
        
        /// <summary>
        /// File input held in FileUpload1. It is nested in divAttach, so it disappears from the
        /// output whenever that div is hidden.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.FileUpload __BuildControlFileUpload1() {
            System.Web.UI.WebControls.FileUpload @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.FileUpload();
            this.FileUpload1 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "FileUpload1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Server-side div with the leaveRow class that holds the attachment caption and the file
        /// input. Like divSelectShift, it lets code hide the whole attachment row through one
        /// Visible setting. Its literals open and close the leaveLabel div around the caption only,
        /// so the file input sits after that div.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivAttach() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.divAttach = @__ctrl;
            @__ctrl.TemplateControl = this;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "leaveRow");
            @__ctrl.ID = "divAttach";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <div class=\"leaveLabel\">\r\n                    "));
            System.Web.UI.WebControls.Label __ctrl1;
            __ctrl1 = this.__BuildControllblAttachDoc();
            __parser.AddParsedSubObject(__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n                "));
            System.Web.UI.WebControls.FileUpload __ctrl2;
            __ctrl2 = this.__BuildControlFileUpload1();
            __parser.AddParsedSubObject(__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Error label with no initial text. The red foreground is set after the skin is applied,
        /// so it overrides any color the skin gives labels.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblErrMsg() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblErrMsg = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblErrMsg";
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            return @__ctrl;
        }
        
        /// <summary>
        /// Message label with the noFound class, placed after lblErrMsg in the errorDivBlock. It
        /// starts with no text.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblMsg() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblMsg = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblMsg";
            @__ctrl.CssClass = "noFound";
            return @__ctrl;
        }
        
        /// <summary>
        /// Shift details label with the classes noFound and cShiftInfo. A br separates it from the
        /// two message labels above it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblShiftDetails() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblShiftDetails = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblShiftDetails";
            @__ctrl.CssClass = "noFound cShiftInfo";
            return @__ctrl;
        }
        
        /// <summary>
        /// Save button. OnClientClick runs the page script function ValidateForm in the browser
        /// before any postback. When that function returns false, the submit is cancelled and
        /// btnSave_Click does not run. ValidationGroup groupSave limits the validators checked when
        /// this button posts to those in that group.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button __BuildControlbtnSave() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.btnSave = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 bgbutton";
            @__ctrl.ID = "btnSave";
            // The leading return matters: the rendered onclick keeps it, so a false result from
            // ValidateForm stops the standard submit instead of only running a check.
            @__ctrl.OnClientClick = "return ValidateForm();";
            @__ctrl.Text = "Save";
            @__ctrl.ValidationGroup = "groupSave";
            @__ctrl.Click += new System.EventHandler(this.btnSave_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Cancel button that posts back to btnCancel_Click. It sets no OnClientClick and no
        /// ValidationGroup, so ValidateForm is not called before it submits.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button __BuildControlbtnCancel() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.btnCancel = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 button";
            @__ctrl.ID = "btnCancel";
            @__ctrl.Text = "Cancel";
            @__ctrl.Click += new System.EventHandler(this.btnCancel_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Value label for the shift code cell in divShiftDetails. It starts empty and, like the
        /// next two labels, does not get the page as TemplateControl in its builder.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllShiftCodeDisp() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lShiftCodeDisp = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lShiftCodeDisp";
            return @__ctrl;
        }
        
        /// <summary>
        /// Value label placed in the div with the plain HTML id lblintime. It starts empty.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllInTimeDisp() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lInTimeDisp = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lInTimeDisp";
            return @__ctrl;
        }
        
        /// <summary>
        /// Value label placed in the div with the plain HTML id lblouttime. It starts empty.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllOutTimeDisp() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lOutTimeDisp = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lOutTimeDisp";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the gridLayout div that shows shift code, in time and out time; its inline style
        /// sets display:block. Its content starts with a resource block, followed by the three
        /// value labels. Each label sits in a headerTableContent div, and the second and third of
        /// those divs carry the ids lblintime and lblouttime as written in the literals.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivShiftDetails() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.divShiftDetails = @__ctrl;
            @__ctrl.TemplateControl = this;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "gridLayout");
            @__ctrl.ID = "divShiftDetails";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "display:block;");
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // This block starts at offset 4772 and has length 547, so it spans characters 4772 to
            // 5318. It begins exactly where the head block ends (0 + 4772), and the ListView
            // layout block begins at 5319 (4772 + 547). Changing one offset or length without the
            // others would cut markup mid-tag or repeat it.
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(4772, 547, true));
            System.Web.UI.WebControls.Label __ctrl1;
            __ctrl1 = this.__BuildControllShiftCodeDisp();
            __parser.AddParsedSubObject(__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    <div class=\"headerTableContent\" id=\"lblintime\">\r\n                        "));
            System.Web.UI.WebControls.Label __ctrl2;
            __ctrl2 = this.__BuildControllInTimeDisp();
            __parser.AddParsedSubObject(__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    <div class=\"headerTableContent\" id=\"lblouttime\">\r\n                        "));
            System.Web.UI.WebControls.Label __ctrl3;
            __ctrl3 = this.__BuildControllOutTimeDisp();
            __parser.AddParsedSubObject(__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                </div>\r\n            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Heading label with the fixed text Existing Swipe Details, placed in the h3 of the
        /// divlistview section above the ListView.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblSwipeHeading() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblSwipeHeading = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblSwipeHeading";
            @__ctrl.Text = "Existing Swipe Details";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the placeholder div inside the ListView layout. The ListView finds it by the ID
        /// itemPlaceHolder when it creates items, and the item rows are inserted in its place, so
        /// neither this div nor its whitespace literal wraps the rows.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControl__control3() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "itemPlaceHolder";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Layout template method for ListView1. It adds a resource block of 698 characters
        /// starting at 5319 (ending at 6016), then the placeholder div, then a literal that closes
        /// tbody and table. The placeholder has to stay between the resource block and that closing
        /// literal, so that item rows end up before the closing tbody and table tags.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control2(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(5319, 698, true));
            System.Web.UI.HtmlControls.HtmlGenericControl __ctrl1;
            __ctrl1 = this.__BuildControl__control3();
            __parser.AddParsedSubObject(__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </tbody>\r\n                        </table>\r\n                    "));
        }
        
        /// <summary>
        /// Item-template label for the date cell. A new instance is built for each data item, so no
        /// page field keeps it. Its text is filled by __DataBinding__control5 when the item is
        /// data-bound.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControl__control5() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblEntrydt";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control5);
            return @__ctrl;
        }
        
        /// <summary>
        /// Runs on each item label's DataBinding event. Eval reads the Dt field of the current data
        /// item and formats it as dd-MMM-yyyy: two-digit day, the current culture's abbreviated
        /// month name and a four-digit year, joined by hyphens. A null or DBNull value gives an
        /// empty string, so the cell is blank instead of raising an error.
        /// </summary>
        public void __DataBinding__control5(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label target;
            System.Web.UI.WebControls.ListViewDataItem Container;
            target = ((System.Web.UI.WebControls.Label)(sender));
            // The cast requires the label's binding container to be a ListViewDataItem; placing
            // this label under any other container type would make the cast throw.
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(target.BindingContainer));
            target.Text = System.Convert.ToString(this.Eval("Dt", "{0:dd-MMM-yyyy}"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Item-template label for the time cell, built fresh for each row. Its text comes from
        /// __DataBinding__control6.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControl__control6() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblEntryTime";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control6);
            return @__ctrl;
        }
        
        /// <summary>
        /// Formats the Entry_Time field with HH:mm tt: a 24-hour hour and minutes, followed by the
        /// culture's AM/PM designator. For example, a time of 14:05 in a culture whose designator
        /// is PM renders as 14:05 PM. A null or DBNull value gives an empty cell.
        /// </summary>
        public void __DataBinding__control6(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label target;
            System.Web.UI.WebControls.ListViewDataItem Container;
            target = ((System.Web.UI.WebControls.Label)(sender));
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(target.BindingContainer));
            target.Text = System.Convert.ToString(this.Eval("Entry_Time", "{0:HH:mm tt}"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Item-template label for the in/out cell, built fresh for each row. Its text comes from
        /// __DataBinding__control7.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControl__control7() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblInOut";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control7);
            return @__ctrl;
        }
        
        /// <summary>
        /// Writes the In_Out field as it is, with no format string. Convert.ToString turns a null
        /// or DBNull value into an empty string.
        /// </summary>
        public void __DataBinding__control7(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label target;
            System.Web.UI.WebControls.ListViewDataItem Container;
            target = ((System.Web.UI.WebControls.Label)(sender));
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(target.BindingContainer));
            target.Text = System.Convert.ToString(this.Eval("In_Out"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Item template method, run once per data row. It emits a tr with the class gridTable and
        /// three td cells, the first at 44% width, holding the date, time and in/out labels. Each
        /// ListViewDataItem is a naming container, so the repeated IDs lblEntrydt, lblEntryTime and
        /// lblInOut stay unique per row in the rendered page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control4(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        <tr class=\"gridTable\">\r\n                            <td class=\"headerTableContent\" style=\"width:44%\">\r\n                                "));
            System.Web.UI.WebControls.Label __ctrl1;
            __ctrl1 = this.__BuildControl__control5();
            __parser.AddParsedSubObject(__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </td>\r\n                            <td class=\"headerTableContent\">\r\n                                "));
            System.Web.UI.WebControls.Label __ctrl2;
            __ctrl2 = this.__BuildControl__control6();
            __parser.AddParsedSubObject(__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </td>\r\n                            <td class=\"headerTableContent\">\r\n                                "));
            System.Web.UI.WebControls.Label __ctrl3;
            __ctrl3 = this.__BuildControl__control7();
            __parser.AddParsedSubObject(__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </td>\r\n                        </tr>\r\n                    "));
        }
        
        /// <summary>
        /// Builds the list of existing swipes. The bindable item template has a null extract
        /// method, so its rows supply no two-way binding values. DataSourceID makes the ListView
        /// look up SqlDataSource2 by ID when it binds, which works even though that data source is
        /// added to the tree after the ListView. With no rows and no EmptyDataTemplate, the
        /// ListView renders nothing, not even its layout.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListView __BuildControlListView1() {
            System.Web.UI.WebControls.ListView @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListView();
            this.ListView1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.LayoutTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control2));
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control4), null);
            @__ctrl.DataSourceID = "SqlDataSource2";
            @__ctrl.ID = "ListView1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Data source control that renders no HTML. This builder gives it only an ID and the page
        /// as TemplateControl.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.SqlDataSource __BuildControlSqlDataSource1() {
            System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            this.SqlDataSource1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "SqlDataSource1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Source for ListView1 through DataSourceID. This builder sets no command or connection,
        /// so those have to be in place on the SqlDataSource2 field before the ListView binds.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.SqlDataSource __BuildControlSqlDataSource2() {
            System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            this.SqlDataSource2 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "SqlDataSource2";
            return @__ctrl;
        }
        
        /// <summary>
        /// Hidden field rendered as an input of type hidden. Its Value posts back with the form and
        /// is restored on each postback, so a value set by server code or by script in the browser
        /// is carried to the next request. The hidden fields below follow the same pattern, and all
        /// start with no value.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnTransNo() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnTransNo = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnTransNo";
            return @__ctrl;
        }
        
        /// <summary>
        /// Reading hdnIsEditable.Value before anything has set it gives an empty string, not null;
        /// the same holds for every hidden field here.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnIsEditable() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsEditable = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnIsEditable";
            return @__ctrl;
        }
        
        /// <summary>
        /// Like every control in the body, this field's rendered client id carries the content
        /// placeholder's naming prefix, so script has to use the server-generated id, not the bare
        /// ID hdnEmpCode.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnEmpCode() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnEmpCode = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnEmpCode";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same hidden-field pattern; hdnSwipeCalledFrom is built with an ID only and stays empty
        /// until code or script sets it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnSwipeCalledFrom() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnSwipeCalledFrom = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnSwipeCalledFrom";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same hidden-field pattern for hdnAddMode, added to the hidden block right after
        /// hdnSwipeCalledFrom.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnAddMode() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnAddMode = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnAddMode";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same pattern for hdnEmpEmail. Like every hidden field, its value is part of the posted
        /// form and comes back from the browser on each postback.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnEmpEmail() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnEmpEmail = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnEmpEmail";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnEmpTCode() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnEmpTCode = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnEmpTCode";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same pattern for hdnEmpName, placed between hdnEmpTCode and hdnEmpMobile in the hidden
        /// block.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnEmpName() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnEmpName = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnEmpName";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnEmpMobile() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnEmpMobile = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnEmpMobile";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same pattern for hdnApp_date. It holds whatever string is assigned to it and does no
        /// date parsing of its own.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnApp_date() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnApp_date = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnApp_date";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same pattern for hdnMaxReqAllow. Its value is a string, so any numeric use needs a
        /// conversion wherever it is read.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnMaxReqAllow() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnMaxReqAllow = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnMaxReqAllow";
            return @__ctrl;
        }
        
        /// <summary>
        /// First of three sibling hidden fields for the in, out and both modes. Each starts empty
        /// and is added to the hidden block in that order.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnShowSwipeModeIn() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnShowSwipeModeIn = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnShowSwipeModeIn";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnShowSwipeModeOut() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnShowSwipeModeOut = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnShowSwipeModeOut";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnShowSwipeModeBoth() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnShowSwipeModeBoth = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnShowSwipeModeBoth";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same pattern for hdnShowInOutModeforSwipecategory, added right after the three mode
        /// fields.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnShowInOutModeforSwipecategory() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnShowInOutModeforSwipecategory = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnShowInOutModeforSwipecategory";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same pattern for hdnAttenCycleEmp, followed directly by hdnAttenCycleSwipeCat.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnAttenCycleEmp() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnAttenCycleEmp = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnAttenCycleEmp";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnAttenCycleSwipeCat() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnAttenCycleSwipeCat = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnAttenCycleSwipeCat";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same pattern for hdnAllowShiftSelectForRegularization. It is a separate control from
        /// divSelectShift, which holds the shift row itself.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnAllowShiftSelectForRegularization() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnAllowShiftSelectForRegularization = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnAllowShiftSelectForRegularization";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same pattern for hdnAutoShiftKey, placed after the regularization flag.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnAutoShiftKey() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnAutoShiftKey = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnAutoShiftKey";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same pattern for hdnUploadedFile. It is a plain hidden input and holds only a string,
        /// separate from the FileUpload1 control.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnUploadedFile() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnUploadedFile = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnUploadedFile";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same hidden-field pattern, but the field and ID are IsNightShift, without the hdn prefix
        /// the others use, so code has to refer to it by that exact name.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlIsNightShift() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.IsNightShift = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "IsNightShift";
            return @__ctrl;
        }
        
        /// <summary>
        /// Last hidden field. The closing literal added after it ends the hidden block and the
        /// surrounding page divs.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnIsAllowSwipe() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsAllowSwipe = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnIsAllowSwipe";
            return @__ctrl;
        }
        
        /// <summary>
        /// Template method for BodyContentPlaceHolder, run when the master page instantiates the
        /// body content. It alternates literal HTML with controls from the builders above. The call
        /// order is the render order, and the literals open and close the divs around each control,
        /// so moving a call moves a control out of its wrapping div. The sections run from title
        /// and back link, note row and form rows, through messages, buttons and shift details, to
        /// the swipe list, data sources and hidden fields.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlBodyContent(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    <div class=\"container\">\r\n        <div class=\"titleLeaveList\">\r\n            <h3>\r\n                "));
            System.Web.UI.WebControls.Label __ctrl1;
            // Each builder returns its control and also assigns the matching field, so once this
            // method finishes every named body control is reachable through its field.
            __ctrl1 = this.__BuildControllblTopHeader();
            __parser.AddParsedSubObject(__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</h3>\r\n            "));
            System.Web.UI.WebControls.Label __ctrl2;
            __ctrl2 = this.__BuildControllblHeader();
            __parser.AddParsedSubObject(__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        </div>\r\n        <div class=\"backbutton padTop\">\r\n            "));
            System.Web.UI.WebControls.HyperLink __ctrl3;
            __ctrl3 = this.__BuildControlbtnBack();
            __parser.AddParsedSubObject(__ctrl3);
            // The hidden note span is wrapped in a b element within a leaveRow that has inline
            // bottom padding, inside its own leaveBox ahead of the form.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        </div>\r\n           <div class=\"leaveBox\">\r\n            <div class=\"leaveRow\" style=\"padding-bottom: 2% !important\">\r\n                \r\n               <b>"));
            System.Web.UI.HtmlControls.HtmlGenericControl __ctrl4;
            __ctrl4 = this.__BuildControlspNote();
            __parser.AddParsedSubObject(__ctrl4);
            // lvGrid2 is a plain HTML id inside the literal, so unlike server control ids it
            // renders with no naming prefix.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</b>\r\n                <div id=\"lvGrid2\">\r\n                    "));
            System.Web.UI.HtmlControls.HtmlIframe __ctrl5;
            __ctrl5 = this.__BuildControllvnote();
            __parser.AddParsedSubObject(__ctrl5);
            // The second leaveBox opens here; it holds the form rows, messages, buttons, shift
            // details, list and hidden fields until the final literal closes it.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n            </div>\r\n         </div>\r\n        <div class=\"leaveBox\">\r\n            \r\n            <div class=\"leaveRow\">\r\n                <div class=\"leaveLabel\">\r\n                    "));
            System.Web.UI.WebControls.Label __ctrl6;
            __ctrl6 = this.__BuildControllblSwipeTypeDisp();
            __parser.AddParsedSubObject(__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n                "));
            System.Web.UI.WebControls.DropDownList __ctrl7;
            __ctrl7 = this.__BuildControldrpSwipeType();
            __parser.AddParsedSubObject(__ctrl7);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            <div class=\"leaveRow\">\r\n                <div class=\"leaveLabel\">\r\n                    "));
            System.Web.UI.WebControls.Label __ctrl8;
            __ctrl8 = this.__BuildControllblSwipeCategoryDisp();
            __parser.AddParsedSubObject(__ctrl8);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n                "));
            System.Web.UI.WebControls.DropDownList __ctrl9;
            __ctrl9 = this.__BuildControldrpSwipeCategory();
            __parser.AddParsedSubObject(__ctrl9);
            // The date row holds two panelBlock divs side by side: the first has the marR class
            // and the request date, the second the in/out mode drop-down.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            <div class=\"leaveRow\">\r\n                <div class=\"panelBlock marR\">\r\n                    <div class=\"leaveLabel\">\r\n                        "));
            System.Web.UI.WebControls.Label __ctrl10;
            __ctrl10 = this.__BuildControlLabel1();
            __parser.AddParsedSubObject(__ctrl10);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    <div class=\"leaveInput\">\r\n                        "));
            System.Web.UI.WebControls.TextBox __ctrl11;
            __ctrl11 = this.__BuildControltxtFromDate();
            __parser.AddParsedSubObject(__ctrl11);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                </div>\r\n                <div class=\"panelBlock\">\r\n                    <div class=\"leaveInput\">\r\n                        <div class=\"leaveLabel\">\r\n                            "));
            System.Web.UI.WebControls.Label __ctrl12;
            __ctrl12 = this.__BuildControlLabel3();
            __parser.AddParsedSubObject(__ctrl12);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"leaveInput\">\r\n                            "));
            System.Web.UI.WebControls.DropDownList __ctrl13;
            __ctrl13 = this.__BuildControldpInout();
            __parser.AddParsedSubObject(__ctrl13);
            // The shift-selection div goes between the date row and the time row, so hiding it
            // closes the gap and leaves the other rows in place.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    </div>\r\n                </div>\r\n            </div>\r\n            "));
            System.Web.UI.HtmlControls.HtmlGenericControl __ctrl14;
            __ctrl14 = this.__BuildControldivSelectShift();
            __parser.AddParsedSubObject(__ctrl14);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            <div class=\"leaveRow\">\r\n                <div class=\"panelBlock marR\">\r\n                    <div class=\"leaveLabel\">\r\n                        "));
            System.Web.UI.WebControls.Label __ctrl15;
            __ctrl15 = this.__BuildControlLabel5();
            __parser.AddParsedSubObject(__ctrl15);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    <div class=\"leaveInput\">\r\n                        "));
            System.Web.UI.WebControls.TextBox __ctrl16;
            __ctrl16 = this.__BuildControltxtInTime();
            __parser.AddParsedSubObject(__ctrl16);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                </div>\r\n                <div class=\"panelBlock\">\r\n                    <div class=\"leaveLabel\">\r\n                        "));
            System.Web.UI.WebControls.Label __ctrl17;
            __ctrl17 = this.__BuildControlLabel4();
            __parser.AddParsedSubObject(__ctrl17);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    <div class=\"leaveInput\">\r\n                        "));
            System.Web.UI.WebControls.TextBox __ctrl18;
            __ctrl18 = this.__BuildControltxtOuttime();
            __parser.AddParsedSubObject(__ctrl18);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                </div>\r\n            </div>\r\n            <div class=\"leaveRow\">\r\n                <div class=\"leaveLabel\">\r\n                    "));
            System.Web.UI.WebControls.Label __ctrl19;
            __ctrl19 = this.__BuildControlLabel6();
            __parser.AddParsedSubObject(__ctrl19);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n                "));
            System.Web.UI.WebControls.TextBox __ctrl20;
            __ctrl20 = this.__BuildControltxtReason();
            __parser.AddParsedSubObject(__ctrl20);
            // The leftChar paragraph is plain HTML written in the literal, placed right after the
            // reason box inside the same leaveRow.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <p class=\"loginLabel\" id=\"leftChar\">\r\n                </p>\r\n            </div>\r\n            "));
            System.Web.UI.HtmlControls.HtmlGenericControl __ctrl21;
            __ctrl21 = this.__BuildControldivAttach();
            __parser.AddParsedSubObject(__ctrl21);
            // An empty div with the class clear comes before errorDivBlock, which holds the error,
            // message and shift-details labels.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            <div class=\"clear\">\r\n            </div>\r\n            <div class=\"errorDivBlock\">\r\n                "));
            System.Web.UI.WebControls.Label __ctrl22;
            __ctrl22 = this.__BuildControllblErrMsg();
            __parser.AddParsedSubObject(__ctrl22);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.Label __ctrl23;
            __ctrl23 = this.__BuildControllblMsg();
            __parser.AddParsedSubObject(__ctrl23);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <br />\r\n                "));
            System.Web.UI.WebControls.Label __ctrl24;
            __ctrl24 = this.__BuildControllblShiftDetails();
            __parser.AddParsedSubObject(__ctrl24);
            // The Save and Cancel buttons sit together in the leaveButton div, Save first.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n            </div>\r\n            <div class=\"leaveButton\">\r\n                "));
            System.Web.UI.WebControls.Button __ctrl25;
            __ctrl25 = this.__BuildControlbtnSave();
            __parser.AddParsedSubObject(__ctrl25);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.Button __ctrl26;
            __ctrl26 = this.__BuildControlbtnCancel();
            __parser.AddParsedSubObject(__ctrl26);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            "));
            System.Web.UI.HtmlControls.HtmlGenericControl __ctrl27;
            __ctrl27 = this.__BuildControldivShiftDetails();
            __parser.AddParsedSubObject(__ctrl27);
            // The divlistview section wraps the heading and the ListView so they render together
            // below the shift details.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            <div id=\"divlistview\">\r\n                <div class=\"titleLeaveList\">\r\n                    <h3>\r\n                        "));
            System.Web.UI.WebControls.Label __ctrl28;
            __ctrl28 = this.__BuildControllblSwipeHeading();
            __parser.AddParsedSubObject(__ctrl28);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</h3>\r\n                </div>\r\n                "));
            System.Web.UI.WebControls.ListView __ctrl29;
            __ctrl29 = this.__BuildControlListView1();
            __parser.AddParsedSubObject(__ctrl29);
            // Both data sources go into the gridFileds div; they write no HTML of their own, so
            // the div renders with only whitespace inside.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            <div class=\"gridFileds\">\r\n                "));
            System.Web.UI.WebControls.SqlDataSource __ctrl30;
            __ctrl30 = this.__BuildControlSqlDataSource1();
            __parser.AddParsedSubObject(__ctrl30);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.SqlDataSource __ctrl31;
            __ctrl31 = this.__BuildControlSqlDataSource2();
            __parser.AddParsedSubObject(__ctrl31);
            // All hidden fields go into the hiddenFileds div, in the order their builders are
            // called below.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            <div class=\"hiddenFileds\">\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl32;
            __ctrl32 = this.__BuildControlhdnTransNo();
            __parser.AddParsedSubObject(__ctrl32);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl33;
            __ctrl33 = this.__BuildControlhdnIsEditable();
            __parser.AddParsedSubObject(__ctrl33);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl34;
            __ctrl34 = this.__BuildControlhdnEmpCode();
            __parser.AddParsedSubObject(__ctrl34);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl35;
            __ctrl35 = this.__BuildControlhdnSwipeCalledFrom();
            __parser.AddParsedSubObject(__ctrl35);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl36;
            __ctrl36 = this.__BuildControlhdnAddMode();
            __parser.AddParsedSubObject(__ctrl36);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl37;
            __ctrl37 = this.__BuildControlhdnEmpEmail();
            __parser.AddParsedSubObject(__ctrl37);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl38;
            __ctrl38 = this.__BuildControlhdnEmpTCode();
            __parser.AddParsedSubObject(__ctrl38);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl39;
            __ctrl39 = this.__BuildControlhdnEmpName();
            __parser.AddParsedSubObject(__ctrl39);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl40;
            __ctrl40 = this.__BuildControlhdnEmpMobile();
            __parser.AddParsedSubObject(__ctrl40);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl41;
            __ctrl41 = this.__BuildControlhdnApp_date();
            __parser.AddParsedSubObject(__ctrl41);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl42;
            __ctrl42 = this.__BuildControlhdnMaxReqAllow();
            __parser.AddParsedSubObject(__ctrl42);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl43;
            __ctrl43 = this.__BuildControlhdnShowSwipeModeIn();
            __parser.AddParsedSubObject(__ctrl43);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl44;
            __ctrl44 = this.__BuildControlhdnShowSwipeModeOut();
            __parser.AddParsedSubObject(__ctrl44);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl45;
            __ctrl45 = this.__BuildControlhdnShowSwipeModeBoth();
            __parser.AddParsedSubObject(__ctrl45);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl46;
            __ctrl46 = this.__BuildControlhdnShowInOutModeforSwipecategory();
            __parser.AddParsedSubObject(__ctrl46);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl47;
            __ctrl47 = this.__BuildControlhdnAttenCycleEmp();
            __parser.AddParsedSubObject(__ctrl47);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl48;
            __ctrl48 = this.__BuildControlhdnAttenCycleSwipeCat();
            __parser.AddParsedSubObject(__ctrl48);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl49;
            __ctrl49 = this.__BuildControlhdnAllowShiftSelectForRegularization();
            __parser.AddParsedSubObject(__ctrl49);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl50;
            __ctrl50 = this.__BuildControlhdnAutoShiftKey();
            __parser.AddParsedSubObject(__ctrl50);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField __ctrl51;
            __ctrl51 = this.__BuildControlhdnUploadedFile();
            __parser.AddParsedSubObject(__ctrl51);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                 "));
            System.Web.UI.WebControls.HiddenField __ctrl52;
            __ctrl52 = this.__BuildControlIsNightShift();
            __parser.AddParsedSubObject(__ctrl52);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                 "));
            System.Web.UI.WebControls.HiddenField __ctrl53;
            __ctrl53 = this.__BuildControlhdnIsAllowSwipe();
            __parser.AddParsedSubObject(__ctrl53);
            // The final literal closes the hiddenFileds div, the second leaveBox and the container
            // div opened at the start of this method.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl(@"
            </div>
            
        </div>
    </div>
"));
        }
        
        /// <summary>
        /// Sets page-level settings and registers the content templates; FrameworkInitialize calls
        /// it with the page itself as __ctrl. MasterPageFile has to be assigned no later than
        /// PreInit, and this runs earlier. The two names passed to AddContentTemplate have to match
        /// ContentPlaceHolder IDs in MasterPg.master, or an error is raised when the master page
        /// builds its content.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlTree(global::ASP.atten_addswiperequest_aspx __ctrl) {
            __ctrl.MasterPageFile = "~/MasterPg.master";
            // Always makes the page encrypt its view state on every request, whether or not any
            // control asks for encryption.
            __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always;
            // Restores the browser's scroll position after each postback. Several drop-downs and
            // the date box post back on change, so this matters here.
            __ctrl.MaintainScrollPositionOnPostBack = true;
            // Calls the page's InitializeCulture before any content is built, so culture settings
            // made there are in effect when the list's Eval calls format month names and AM/PM
            // designators.
            this.InitializeCulture();
            // The templates are only stored here; their methods run later, when the master page
            // instantiates them. Until then, the fields for the head and body controls are still
            // null.
            this.AddContentTemplate("HeadContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControlHeaderContent)));
            this.AddContentTemplate("BodyContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControlBodyContent)));
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            // Only whitespace literals sit at the top level, because with a master page all
            // visible content comes through the two content templates.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }
        
        /// <summary>
        /// The order of steps matters. The base initialization runs first, and then the string
        /// resource pointer is set before __BuildControlTree, so every later
        /// CreateResourceBasedLiteralControl call can read the offsets it asks for. Last, the
        /// shared dependency list loaded by the constructor is attached to this instance.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.SetStringResourcePointer(global::ASP.atten_addswiperequest_aspx.__stringResource, 0);
            this.__BuildControlTree(this);
            this.AddWrappedFileDependencies(global::ASP.atten_addswiperequest_aspx.__fileDependencies);
            this.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled;
        }
        
        /// <summary>
        /// Returns a fixed constant instead of computing a value, so every instance of this page
        /// type reports the same hash code.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return 1568957656;
        }
        
        /// <summary>
        /// IHttpHandler entry point for the page. It adds no logic of its own and passes the
        /// context straight to the base class's ProcessRequest, which runs the page lifecycle,
        /// including FrameworkInitialize and the event handlers wired above.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}

/*
 * Builds the control tree of the master page at ~/Candidate/MasterPage.master in code. The tree is
 * a head with a title, a viewport meta tag, stylesheet links, script tags and a head placeholder,
 * then a form holding a script manager, an update panel, navigation items, a main content
 * placeholder and hidden fields. FrameworkInitialize points the instance at a string resource that
 * the constructor loads once, then calls __BuildControlTree, which calls one builder per element
 * in document order. Content pages supply templates through ContentTemplates, and the two
 * placeholder builders use them in place of their default whitespace. The form renders through
 * __Renderform1, which picks its children by index, so their order in __BuildControlform1 must not
 * change.
 */
namespace ASP {
    
    
    /// <summary>
    ///candidate_masterpage_master 的包装类
    ///</summary>
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    public class candidate_masterpage_master : global::MasterPage {
        
        /// <summary>
        /// Template for the "head" placeholder; __BuildControlhead overwrites it from
        /// ContentTemplates whenever that dictionary is non-null.
        /// </summary>
        private global::System.Web.UI.ITemplate __Template_head;

        /// <summary>
        /// Template for the main content placeholder, filled the same way by
        /// __BuildControlContentPlaceHolder1.
        /// </summary>
        private global::System.Web.UI.ITemplate __Template_ContentPlaceHolder1;

        /// <summary>
        /// Static, so the string resource is read by the first instance in the AppDomain and reused
        /// by every later one.
        /// </summary>
        private static bool @__initialized;

        /// <summary>
        /// Shared string resource: CreateResourceBasedLiteralControl and WriteUTF8ResourceString
        /// cut markup out of it by offset and length once FrameworkInitialize has set the pointer.
        /// </summary>
        private static object __stringResource;
        
        /// <summary>
        /// Sets the virtual path, loads the shared resource on first construction and registers the
        /// two placeholder names that content pages may fill.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public candidate_masterpage_master() {
            // The path sets the directory that ResolveUrl calls in __DataBind__control9 resolve
            // against, namely ~/Candidate/.
            this.AppRelativeVirtualPath = "~/Candidate/MasterPage.master";
            // Once the flag is true the resource is not read again, so every instance points at
            // the same object.
            if ((global::ASP.candidate_masterpage_master.@__initialized == false)) {
                global::ASP.candidate_masterpage_master.__stringResource = this.ReadStringResource();
                global::ASP.candidate_masterpage_master.@__initialized = true;
            }
            // The names are registered in lower case, while the builders look up ContentTemplates
            // with the IDs "head" and "ContentPlaceHolder1".
            this.ContentPlaceHolders.Add("head");
            this.ContentPlaceHolders.Add("contentplaceholder1");
        }
        
        /// <summary>
        /// Single instance lets controls declared in the head template be reached as members, and
        /// the container type is MasterPage; __BuildControlhead replaces any value set here when
        /// ContentTemplates exists.
        /// </summary>
        [global::System.Web.UI.TemplateInstanceAttribute(global::System.Web.UI.TemplateInstance.Single)]
        [global::System.Web.UI.TemplateContainerAttribute(typeof(global::System.Web.UI.MasterPage))]
        public virtual global::System.Web.UI.ITemplate Template_head {
            get {
                return this.@__Template_head;
            }
            set {
                this.@__Template_head = value;
            }
        }
        
        /// <summary>
        /// Same contract as Template_head, for the main content area. A value assigned before the
        /// tree is built survives only if ContentTemplates is null.
        /// </summary>
        [global::System.Web.UI.TemplateInstanceAttribute(global::System.Web.UI.TemplateInstance.Single)]
        [global::System.Web.UI.TemplateContainerAttribute(typeof(global::System.Web.UI.MasterPage))]
        public virtual global::System.Web.UI.ITemplate Template_ContentPlaceHolder1 {
            get {
                return this.@__Template_ContentPlaceHolder1;
            }
            set {
                this.@__Template_ContentPlaceHolder1 = value;
            }
        }
        
        /// <summary>
        /// Title element whose only child is a literal holding the fixed title text;
        /// __BuildControlHead1 adds it first among the head's children.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlTitle @__BuildControl__control2() {
            global::System.Web.UI.HtmlControls.HtmlTitle @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlTitle();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("Candidate OnBoard"));

            return @__ctrl;
        }
        
        /// <summary>
        /// Viewport meta tag: Name and Content render as attributes, so the layout uses the device
        /// width at scale 1.0.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlMeta @__BuildControl__control3() {
            global::System.Web.UI.HtmlControls.HtmlMeta @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlMeta();
            @__ctrl.Name = "viewport";

            @__ctrl.Content = "width=device-width, initial-scale=1.0";

            return @__ctrl;
        }
        
        /// <summary>
        /// This builder and the four below each create one stylesheet link, set rel through
        /// IAttributeAccessor and give a literal Href. The head lists them in the order control4 to
        /// control8, so later sheets override earlier ones on equal selectors.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlLink @__BuildControl__control4() {
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlLink();
            ((global::System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("rel", "stylesheet");

            @__ctrl.Href = "../navbar_files/Fonts/fontawesome-free-5.7.1-web/css/all.min.css?v=5.0.67";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlLink @__BuildControl__control5() {
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlLink();
            ((global::System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("rel", "stylesheet");

            @__ctrl.Href = "plugins/sweetalert2-theme-bootstrap-4/bootstrap-4.min.css?v=5.0.67";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlLink @__BuildControl__control6() {
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlLink();
            ((global::System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("rel", "stylesheet");

            @__ctrl.Href = "css/adminlte.min.css?v=1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlLink @__BuildControl__control7() {
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlLink();
            ((global::System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("rel", "stylesheet");

            @__ctrl.Href = "plugins/toastr/toastr.min.css?v=5.0.67";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlLink @__BuildControl__control8() {
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlLink();
            ((global::System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("rel", "stylesheet");

            @__ctrl.Href = "css/SpineStyleSheet.css?v=2";

            return @__ctrl;
        }
        
        /// <summary>
        /// Holds the script-tag block: six fixed strings interleaved with five URLs that are filled
        /// in only when DataBinding fires.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.DataBoundLiteralControl @__BuildControl__control9() {
            global::System.Web.UI.DataBoundLiteralControl @__ctrl;
            // The arguments are 6 static slots and 5 bound slots, rendered as static0, bound0,
            // static1, bound1 and so on to static4, bound4, static5. That gives five script tags,
            // each src value sitting between a closing and an opening quote.
            @__ctrl = new global::System.Web.UI.DataBoundLiteralControl(6, 5);
            @__ctrl.SetStaticString(0, "\r\n    \r\n    \r\n\r\n    \r\n    <script type=\"text/javascript\" src=\"");
            @__ctrl.SetStaticString(1, "\"></script>\r\n    \r\n    <script type=\"text/javascript\" src=\"");
            @__ctrl.SetStaticString(2, "\"></script>\r\n    <script type=\"text/javascript\" src=\"");
            @__ctrl.SetStaticString(3, "\"></script>\r\n    <script type=\"text/javascript\" src=\"");
            @__ctrl.SetStaticString(4, "\"></script>\r\n    \r\n    <script type=\"text/javascript\" src=\"");
            @__ctrl.SetStaticString(5, "\"></script>\r\n    \r\n\r\n    <!-- DataTables -->\r\n    \r\n\r\n    <!-- Select2 -->\r\n    \r\n\r\n\r\n\r\n    ");
            // Until DataBind runs on this control or an ancestor, this handler never runs and the
            // five bound slots render empty.
            @__ctrl.DataBinding += this.@__DataBind__control9;
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the five src slots with script URLs resolved against the master's own directory.
        /// The current culture passed to Convert.ToString does not change a string value.
        /// </summary>
        public void @__DataBind__control9(object sender, System.EventArgs e) {
            System.Web.UI.Control Container;
            global::System.Web.UI.DataBoundLiteralControl target = ((global::System.Web.UI.DataBoundLiteralControl)(sender));
            Container = target.BindingContainer;

            // Index 0 takes the "../" path. With the application at the site root,
            // "../navbar_files/jquery-3.2.1.min.js" resolves from /Candidate/ to
            // /navbar_files/jquery-3.2.1.min.js.
            target.SetDataBoundString(0, System.Convert.ToString(this.ResolveUrl("../navbar_files/jquery-3.2.1.min.js"), System.Globalization.CultureInfo.CurrentCulture));

            // Relative paths without "../" stay under the master's directory; "js/adminlte.min.js"
            // becomes /Candidate/js/adminlte.min.js when the application is at the root.
            target.SetDataBoundString(1, System.Convert.ToString(this.ResolveUrl("js/adminlte.min.js"), System.Globalization.CultureInfo.CurrentCulture));

            target.SetDataBoundString(2, System.Convert.ToString(this.ResolveUrl("js/demo.js"), System.Globalization.CultureInfo.CurrentCulture));

            target.SetDataBoundString(3, System.Convert.ToString(this.ResolveUrl("plugins/sweetalert2/sweetalert2.min.js"), System.Globalization.CultureInfo.CurrentCulture));

            target.SetDataBoundString(4, System.Convert.ToString(this.ResolveUrl("plugins/toastr/toastr.min.js"), System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// Creates the head placeholder and stores it in the inherited head member before any
        /// content goes in.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ContentPlaceHolder @__BuildControlhead() {
            global::System.Web.UI.WebControls.ContentPlaceHolder @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ContentPlaceHolder();
            this.@head = @__ctrl;
            @__ctrl.ID = "head";
            // If ContentTemplates exists but has no "head" entry, the lookup gives null and the
            // field is cleared, so the default branch below runs.
            if ((this.ContentTemplates != null)) {
                this.@__Template_head = ((global::System.Web.UI.ITemplate)(this.ContentTemplates["head"]));
            }
            // Template content is instantiated inside the placeholder; otherwise the placeholder
            // keeps only the whitespace literal from the else branch.
            if ((this.@__Template_head != null)) {
                this.InstantiateInContentPlaceHolder(@__ctrl, this.@__Template_head);
            }
            else {
                global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));

                @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            }
            return @__ctrl;
        }
        
        /// <summary>
        /// Assembles the head: title, meta, five links, the script block, the head placeholder,
        /// then the first slice of the resource. Children go in with AddParsedSubObject, so the
        /// order of these calls is the order they render.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlHead @__BuildControlHead1() {
            global::System.Web.UI.HtmlControls.HtmlHead @__ctrl;
            // The constructor argument is the tag name; the ID Head1 is set separately and the
            // control is kept in the inherited Head1 member.
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlHead("head");
            this.@Head1 = @__ctrl;
            @__ctrl.ID = "Head1";
            global::System.Web.UI.HtmlControls.HtmlTitle @__ctrl1 = this.@__BuildControl__control2();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
            global::System.Web.UI.HtmlControls.HtmlMeta @__ctrl2 = this.@__BuildControl__control3();
            @__parser.AddParsedSubObject(@__ctrl2);
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl3 = this.@__BuildControl__control4();
            @__parser.AddParsedSubObject(@__ctrl3);
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl4 = this.@__BuildControl__control5();
            @__parser.AddParsedSubObject(@__ctrl4);
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl5 = this.@__BuildControl__control6();
            @__parser.AddParsedSubObject(@__ctrl5);
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl6 = this.@__BuildControl__control7();
            @__parser.AddParsedSubObject(@__ctrl6);
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl7 = this.@__BuildControl__control8();
            @__parser.AddParsedSubObject(@__ctrl7);
            global::System.Web.UI.DataBoundLiteralControl @__ctrl8 = this.@__BuildControl__control9();
            @__parser.AddParsedSubObject(@__ctrl8);
            global::System.Web.UI.WebControls.ContentPlaceHolder @__ctrl9 = this.@__BuildControlhead();
            @__parser.AddParsedSubObject(@__ctrl9);
            // Offset 0, length 9237: the first slice of the shared resource. The render slices in
            // __Renderform1 continue from 9237, and the final body slice starts at 12351.
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(0, 9237, true));
            return @__ctrl;
        }
        
        /// <summary>
        /// Hidden field with no initial value, stored in hdnIsPostBack; it becomes child 0 of the
        /// form.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField @__BuildControlhdnIsPostBack() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.@hdnIsPostBack = @__ctrl;
            @__ctrl.ID = "hdnIsPostBack";
            return @__ctrl;
        }
        
        /// <summary>
        /// Script manager for partial-page updates; it becomes child 1 of the form and must come
        /// before UpdatePanel2, which needs a script manager on the page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::AjaxControlToolkit.ToolkitScriptManager @__BuildControlScriptManager1() {
            global::AjaxControlToolkit.ToolkitScriptManager @__ctrl;
            @__ctrl = new global::AjaxControlToolkit.ToolkitScriptManager();
            this.@ScriptManager1 = @__ctrl;
            // The skin is applied before ID and timeout are set, so those explicit values win over
            // anything the stylesheet skin supplies.
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "ScriptManager1";
            // The unit is seconds, so an asynchronous postback may run up to 10000 s, about 2 h 46
            // min, before the client gives up.
            @__ctrl.AsyncPostBackTimeout = 10000;
            // Exceptions thrown during partial-page postbacks are raised to
            // ScriptManager1_AsyncPostBackError.
            @__ctrl.AsyncPostBackError += new global::System.EventHandler<System.Web.UI.AsyncPostBackErrorEventArgs>(this.ScriptManager1_AsyncPostBackError);
            return @__ctrl;
        }
        
        /// <summary>
        /// Empty panel apart from a whitespace literal, stored in Panel1. Being built inside the
        /// update panel's template, it exists only once that template has been instantiated.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Panel @__BuildControlPanel1() {
            global::System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Panel();
            this.@Panel1 = @__ctrl;
            // TemplateControl is set explicitly, so the panel resolves relative paths and binding
            // against this master even though it is created through a template.
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Panel1";
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Template body for UpdatePanel2: whitespace, Panel1, whitespace, all added to the
        /// container the update panel passes in.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control10(System.Web.UI.Control @__ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                "));
            global::System.Web.UI.WebControls.Panel @__ctrl1 = this.@__BuildControlPanel1();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
        }
        
        /// <summary>
        /// Update panel whose content comes from __BuildControl__control10; it becomes child 2 of
        /// the form.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.UpdatePanel @__BuildControlUpdatePanel2() {
            global::System.Web.UI.UpdatePanel @__ctrl;
            @__ctrl = new global::System.Web.UI.UpdatePanel();
            this.@UpdatePanel2 = @__ctrl;
            // The delegate runs when the update panel instantiates its template, so Panel1 is
            // created at that moment and not earlier.
            @__ctrl.ContentTemplate = new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control10));
            @__ctrl.ID = "UpdatePanel2";
            return @__ctrl;
        }
        
        /// <summary>
        /// Image with a relative Src and an inline width of 65%; child 3 of the form.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlImage @__BuildControl__control11() {
            global::System.Web.UI.HtmlControls.HtmlImage @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlImage();
            @__ctrl.Src = "dist/img/SidebarMenu.png";
            ((global::System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "width:65%;");
            return @__ctrl;
        }
        
        /// <summary>
        /// Span with id VacancyCode, a nav-link class and an inline style. It is child 4 and is
        /// rendered inside a list item by __Renderform1.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControlVacancyCode() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlGenericControl("span");
            this.@VacancyCode = @__ctrl;
            @__ctrl.ID = "VacancyCode";
            ((global::System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "nav-link");
            ((global::System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "padding-left:0px;padding-right:0px; padding-top: 0px; color: black;font-siz" +
                    "e: 14px;");
            return @__ctrl;
        }
        
        /// <summary>
        /// Literal stored in LitMenusNew with no initial text; child 5. Whatever Text is assigned
        /// before render is written out as is.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Literal @__BuildControlLitMenusNew() {
            global::System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Literal();
            this.@LitMenusNew = @__ctrl;
            @__ctrl.ID = "LitMenusNew";
            return @__ctrl;
        }
        
        /// <summary>
        /// Label stored in lblMasterName1; child 6.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label @__BuildControllblMasterName1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.@lblMasterName1 = @__ctrl;
            // As with the script manager, the skin is applied first so that the Text and CssClass
            // set below override it.
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblMasterName1";
            // Placeholder text, shown until code replaces Text before render.
            @__ctrl.Text = "lblMasterName";
            @__ctrl.CssClass = "heading";
            return @__ctrl;
        }
        
        /// <summary>
        /// Main content placeholder, stored in ContentPlaceHolder1; it becomes child 7 of the form.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ContentPlaceHolder @__BuildControlContentPlaceHolder1() {
            global::System.Web.UI.WebControls.ContentPlaceHolder @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ContentPlaceHolder();
            this.@ContentPlaceHolder1 = @__ctrl;
            @__ctrl.ID = "ContentPlaceHolder1";
            // Same rule as the head placeholder: a missing "ContentPlaceHolder1" key leaves the
            // field null and the whitespace default is used.
            if ((this.ContentTemplates != null)) {
                this.@__Template_ContentPlaceHolder1 = ((global::System.Web.UI.ITemplate)(this.ContentTemplates["ContentPlaceHolder1"]));
            }
            if ((this.@__Template_ContentPlaceHolder1 != null)) {
                this.InstantiateInContentPlaceHolder(@__ctrl, this.@__Template_ContentPlaceHolder1);
            }
            else {
                global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));

                @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                "));
            }
            return @__ctrl;
        }
        
        /// <summary>
        /// This field and the next three are plain hidden fields with no initial value, children 8
        /// to 11 of the form. The value of hdnDomain (child 9) is also written into the logout
        /// link.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField @__BuildControlhdnSessTime() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.@hdnSessTime = @__ctrl;
            @__ctrl.ID = "hdnSessTime";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField @__BuildControlhdnDomain() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.@hdnDomain = @__ctrl;
            @__ctrl.ID = "hdnDomain";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField @__BuildControlhdnVacancyCode() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.@hdnVacancyCode = @__ctrl;
            @__ctrl.ID = "hdnVacancyCode";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField @__BuildControlhdnEmailAddress() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.@hdnEmailAddress = @__ctrl;
            @__ctrl.ID = "hdnEmailAddress";
            return @__ctrl;
        }
        
        /// <summary>
        /// Hidden field stored in ShomenuSlide; it is child 12, the last one the render delegate
        /// touches.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField @__BuildControlShomenuSlide() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.@ShomenuSlide = @__ctrl;
            @__ctrl.ID = "ShomenuSlide";
            // Starts as "No" on every request, unless view state or posted data replaces it.
            @__ctrl.Value = "No";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the form and adds thirteen children; __Renderform1 reads them as Controls[0]
        /// through Controls[12], so inserting, removing or reordering a child shifts every later
        /// index.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlForm @__BuildControlform1() {
            global::System.Web.UI.HtmlControls.HtmlForm @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlForm();
            this.@form1 = @__ctrl;
            @__ctrl.ID = "form1";
            // Each child is built, then added at once; the add order below fixes the indexes used
            // in __Renderform1.
            global::System.Web.UI.WebControls.HiddenField @__ctrl1 = this.@__BuildControlhdnIsPostBack();
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
            global::AjaxControlToolkit.ToolkitScriptManager @__ctrl2 = this.@__BuildControlScriptManager1();
            @__parser.AddParsedSubObject(@__ctrl2);
            global::System.Web.UI.UpdatePanel @__ctrl3 = this.@__BuildControlUpdatePanel2();
            @__parser.AddParsedSubObject(@__ctrl3);
            global::System.Web.UI.HtmlControls.HtmlImage @__ctrl4 = this.@__BuildControl__control11();
            @__parser.AddParsedSubObject(@__ctrl4);
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl5 = this.@__BuildControlVacancyCode();
            @__parser.AddParsedSubObject(@__ctrl5);
            global::System.Web.UI.WebControls.Literal @__ctrl6 = this.@__BuildControlLitMenusNew();
            @__parser.AddParsedSubObject(@__ctrl6);
            global::System.Web.UI.WebControls.Label @__ctrl7 = this.@__BuildControllblMasterName1();
            @__parser.AddParsedSubObject(@__ctrl7);
            global::System.Web.UI.WebControls.ContentPlaceHolder @__ctrl8 = this.@__BuildControlContentPlaceHolder1();
            @__parser.AddParsedSubObject(@__ctrl8);
            global::System.Web.UI.WebControls.HiddenField @__ctrl9 = this.@__BuildControlhdnSessTime();
            @__parser.AddParsedSubObject(@__ctrl9);
            global::System.Web.UI.WebControls.HiddenField @__ctrl10 = this.@__BuildControlhdnDomain();
            @__parser.AddParsedSubObject(@__ctrl10);
            global::System.Web.UI.WebControls.HiddenField @__ctrl11 = this.@__BuildControlhdnVacancyCode();
            @__parser.AddParsedSubObject(@__ctrl11);
            global::System.Web.UI.WebControls.HiddenField @__ctrl12 = this.@__BuildControlhdnEmailAddress();
            @__parser.AddParsedSubObject(@__ctrl12);
            global::System.Web.UI.WebControls.HiddenField @__ctrl13 = this.@__BuildControlShomenuSlide();
            @__parser.AddParsedSubObject(@__ctrl13);
            // With a render delegate in place, no literal controls sit between the children. All
            // markup between them is written by __Renderform1 instead.
            @__ctrl.SetRenderMethodDelegate(new global::System.Web.UI.RenderMethod(this.@__Renderform1));
            return @__ctrl;
        }
        
        /// <summary>
        /// Renders the form body: fixed strings and resource slices with each child rendered at its
        /// spot. parameterContainer is the form, so Controls[n] is the nth child added in
        /// __BuildControlform1.
        /// </summary>
        private void @__Renderform1(global::System.Web.UI.HtmlTextWriter @__w, System.Web.UI.Control parameterContainer) {
            @__w.Write("\r\n        ");
            // Controls[0] is hdnIsPostBack, followed by Controls[1], the script manager, and
            // Controls[2], the update panel.
            parameterContainer.Controls[0].RenderControl(@__w);
            @__w.Write("\r\n\r\n\r\n        \r\n\r\n        ");
            parameterContainer.Controls[1].RenderControl(@__w);
            @__w.Write("\r\n\r\n        ");
            parameterContainer.Controls[2].RenderControl(@__w);
            // Resource slices run back to back: 9237+311=9548, 9548+754=10302, 10302+573=10875,
            // 10875+533=11408, 11408+943=12351. Each call starts where the previous one ended.
            this.WriteUTF8ResourceString(@__w, 9237, 311, true);
            // Controls[3] is the image and Controls[4] the VacancyCode span; the closing anchor
            // and list-item text after them finish the markup the resource slice opened.
            parameterContainer.Controls[3].RenderControl(@__w);
            @__w.Write("</a>\r\n        </li>\r\n        <li class=\"nav-item  d-sm-inline-block\" style=\"paddin" +
                    "g-right:45px; padding-left:0px; width:100%;\">   \r\n            ");
            parameterContainer.Controls[4].RenderControl(@__w);
            @__w.Write("\r\n        </li>\r\n   \r\n        <li class=\'nav-item\'>    \r\n          <a id=\"liLogo" +
                    "ut\" href=\"");
            // The hidden field's current value goes straight into the href of the anchor with id
            // liLogout, so whatever hdnDomain holds at render time becomes the link target.
            @__w.Write(this.hdnDomain.Value);
            // The slice that follows closes that anchor. Then Controls[5] LitMenusNew, Controls[6]
            // lblMasterName1 and Controls[7] ContentPlaceHolder1 are each surrounded by further
            // slices.
            this.WriteUTF8ResourceString(@__w, 9548, 754, true);
            parameterContainer.Controls[5].RenderControl(@__w);
            this.WriteUTF8ResourceString(@__w, 10302, 573, true);
            parameterContainer.Controls[6].RenderControl(@__w);
            this.WriteUTF8ResourceString(@__w, 10875, 533, true);
            parameterContainer.Controls[7].RenderControl(@__w);
            this.WriteUTF8ResourceString(@__w, 11408, 943, true);
            // Controls[8] to Controls[12] are the remaining hidden fields, separated only by
            // whitespace.
            parameterContainer.Controls[8].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[9].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[10].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[11].RenderControl(@__w);
            @__w.Write("\r\n        ");
            parameterContainer.Controls[12].RenderControl(@__w);
            @__w.Write("\r\n    ");
        }
        
        /// <summary>
        /// Root of the build: doctype and html opening literal, the head, the body opening literal,
        /// the form, then the closing resource slice, added to the master itself in that order.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private  void @__BuildControlTree(global::ASP.candidate_masterpage_master __ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            // Fixed prolog: the XHTML 1.0 Transitional doctype and the opening html tag with its
            // namespace.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n<!DOCTYPE html PUBLIC \"-//W3C//DTD XHTML 1.0 Transitional//EN\" \"http://ww" +
                    "w.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd\">\r\n<html xmlns=\"http://www.w3.org" +
                    "/1999/xhtml\">\r\n\r\n"));
            global::System.Web.UI.HtmlControls.HtmlHead @__ctrl1 = this.@__BuildControlHead1();
            @__parser.AddParsedSubObject(@__ctrl1);
            // The body tag calls bodyclick on each click inside a try/catch, so a page that
            // defines no bodyclick function raises no script error.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n\r\n\r\n<body class=\"hold-transition sidebar-mini bgColor\" onclick=\"try{bodyclick()" +
                    "} catch(e) {}\">\r\n\r\n\r\n\r\n    "));
            global::System.Web.UI.HtmlControls.HtmlForm @__ctrl2 = this.@__BuildControlform1();
            @__parser.AddParsedSubObject(@__ctrl2);
            // Offset 12351, length 6183 continues straight on from the last render slice and ends
            // at 18534; it holds the markup after the form.
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(12351, 6183, true));
        }
        
        /// <summary>
        /// Runs the base setup, gives this instance the shared resource, then builds the tree. The
        /// pointer has to be set first because the build and later rendering both read slices from
        /// it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            // The second argument is an offset of 0, so every slice offset used in this class
            // counts from the start of the shared resource.
            this.SetStringResourcePointer(global::ASP.candidate_masterpage_master.@__stringResource, 0);
            // The master itself is passed as the root, and the DOCTYPE literal, head, body text
            // and form become its direct children.
            this.@__BuildControlTree(this);
        }
    }
}
namespace __ASP {
    using System;
    
    
    /// <summary>
    ///FastObjectFactory_app_web_masterpage_master_d11070e5 类
    ///</summary>
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    internal sealed class @FastObjectFactory_app_web_masterpage_master_d11070e5 {
        
        /// <summary>
        /// The private constructor blocks instances; the type is used only through its static
        /// method.
        /// </summary>
        private FastObjectFactory_app_web_masterpage_master_d11070e5() {
        }
        
        /// <summary>
        /// Returns a new master instance on every call; each instance then builds its own control
        /// tree in FrameworkInitialize.
        /// </summary>
        private static object Create_ASP_candidate_masterpage_master() {
            return new ASP.candidate_masterpage_master();
        }
    }
}

/*
 * Builds the control tree for the training request page on top of the Training_TrainingReq class.
 * The first construction reads the string resource and the file dependency list into static
 * fields; later instances reuse them. FrameworkInitialize then points the page at that resource,
 * builds the tree and registers the dependencies. __BuildControlTree attaches the master page and
 * registers two content templates. Their builder methods create each control, store it in the
 * matching protected base field, and add it between literal markup in render order. The topic list
 * and both buttons are wired to handlers in the base class, so postbacks reach that code.
 */
namespace ASP {
    using System;
    
    
    
    /// <summary>
    /// Deriving from Training_TrainingReq lets the builder methods assign the base class's
    /// protected control fields, which Page_Load and the click handlers then read. IHttpHandler
    /// lets the runtime serve requests directly through ProcessRequest.
    /// </summary>
    public class training_trainingreq_aspx : global::Training_TrainingReq, System.Web.IHttpHandler {
        /// <summary>
        /// Set once the first instance has loaded the shared resource and dependencies. Every later
        /// instance skips that work and reads the two static fields below.
        /// </summary>
        private static bool @__initialized;
        
        /// <summary>
        /// Holds the string resource read once and shared by all instances. FrameworkInitialize
        /// passes it to SetStringResourcePointer so resource-based literals can be cut from it.
        /// </summary>
        private static object @__stringResource;
        
        /// <summary>
        /// Wrapped list of the files this page depends on. It is filled on first construction and
        /// handed to AddWrappedFileDependencies for every request.
        /// </summary>
        private static object @__fileDependencies;
        
        [System.Diagnostics.DebuggerNonUserCode()]
        public training_trainingreq_aspx() {
            // The app-relative path is set before anything else. Master page resolution and
            // relative URLs for this page are computed from it.
            this.AppRelativeVirtualPath = "~/Training/TrainingReq.aspx";
            // The flag is checked, not locked. The loads inside run on the first construction, and
            // the results stay in static fields for the life of the type.
            if ((global::ASP.training_trainingreq_aspx.@__initialized == false)) {
                global::ASP.training_trainingreq_aspx.@__stringResource = this.ReadStringResource();
                // Lists the markup page, the master page and both code files. A change to any of
                // them marks this page's build as out of date.
                global::ASP.training_trainingreq_aspx.@__fileDependencies = this.GetWrappedFileDependencies(new string[] {
                            "~/Training/TrainingReq.aspx",
                            "~/MasterPg.master",
                            "~/MasterPg.master.cs",
                            "~/Training/TrainingReq.aspx.cs"});
                global::ASP.training_trainingreq_aspx.@__initialized = true;
            }
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControlHeaderContent(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Adds the head markup as one literal taken from the string resource that
            // FrameworkInitialize registered. The offset and length select the span, so the
            // resource pointer must be set before this template runs.
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(0, 3773, true));
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblTopHeader() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // Assigning the base field before returning is what makes lblTopHeader usable in the
            // base class. ApplyStyleSheetSkin applies the page theme chosen in Page_PreInit.
            base.lblTopHeader = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTopHeader";
            // Default text only. Page_Load replaces it with "Training " on the first request, and
            // the new value is kept across postbacks.
            @__ctrl.Text = "Training not enabled";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblHeader() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            base.lblHeader = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblHeader";
            @__ctrl.CssClass = "lblHeader";
            // Page_Load replaces this default with "Apply" on the first request.
            @__ctrl.Text = "request not enabled.";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HyperLink @__BuildControlbtnBack() {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HyperLink();
            base.btnBack = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "btnBack";
            @__ctrl.CssClass = "backArrow";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // The link's visible content is this literal text. Its target is set at run time from
            // Page_Load through NavigateUrl.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                Back\r\n            "));
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblTopic() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            base.lblTopic = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTopic";
            @__ctrl.Text = "Topic *";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.DropDownList @__BuildControldrpTrainingTopic() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            base.drpTrainingTopic = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "drpTrainingTopic";
            // AutoPostBack makes each change of topic post the page at once. The handler wired
            // next can then refill the training list before the user continues.
            @__ctrl.AutoPostBack = true;
            // Runs drpTrainingTopic_SelectedIndexChanged in the base class, which clears and
            // rebinds drpTrainingName for the chosen topic.
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.drpTrainingTopic_SelectedIndexChanged);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.DropDownList @__BuildControldrpTrainingName() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            base.drpTrainingName = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "drpTrainingName";
            // Added as a raw HTML attribute on the rendered select element. It has no effect on
            // the server-side list or on which value is posted.
            @__ctrl.Attributes["ReadOnly"] = "true";
            @__ctrl.CssClass = "input1";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblRemark() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            base.lblRemark = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblRemark";
            @__ctrl.Text = "Remark *";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxtRemark() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            base.txtRemark = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtRemark";
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine;
            @__ctrl.CssClass = "remarks input1";
            // MaxLength is set here, but btnSave_Click still cuts the trimmed remark to 255
            // characters before saving it.
            @__ctrl.MaxLength = 255;
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(84D, System.Web.UI.WebControls.UnitType.Pixel);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblMsg() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            base.lblMsg = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblMsg";
            // Blue bold text for lblMsg, against red for lblErr. Both labels are cleared at the
            // start of every Page_Load.
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(102)))), ((int)(((byte)(153))))) /* System.Drawing.Color.FromArgb(0, 102, 153) */;
            @__ctrl.Font.Bold = true;
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblErr() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            base.lblErr = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblErr";
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Button @__BuildControlbtnSave() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            base.btnSave = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 bgbutton";
            @__ctrl.ID = "btnSave";
            @__ctrl.Text = "Save";
            // The validation group is set to "groupSave". Only validators in that group are
            // checked when this button posts.
            @__ctrl.ValidationGroup = "groupSave";
            // The client function runs first. If it returns false, the browser does not post back
            // and btnSave_Click is never called.
            @__ctrl.OnClientClick = "return ValidateForm();";
            // Server-side handler in the base class. It runs only if the client check allowed the
            // postback.
            @__ctrl.Click += new System.EventHandler(this.btnSave_Click);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Button @__BuildControlbtnClear() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            base.btnClear = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 button";
            @__ctrl.ID = "btnClear";
            @__ctrl.Text = "Cancel";
            // The button reads "Cancel" and its ID is btnClear, but its click goes to
            // btnCancel_Click, which may redirect to the page in hdnBackPage.
            @__ctrl.Click += new System.EventHandler(this.btnCancel_Click);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnEmpEmail() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            base.hdnEmpEmail = @__ctrl;
            @__ctrl.TemplateControl = this;
            // Hidden fields are not passed through ApplyStyleSheetSkin, so theme skins do not
            // change them. Only their ID and owner are set.
            @__ctrl.ID = "hdnEmpEmail";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnEmpTCode() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            base.hdnEmpTCode = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnEmpTCode";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnEmpName() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            base.hdnEmpName = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnEmpName";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnEmpMobile() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            base.hdnEmpMobile = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnEmpMobile";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnBackPage() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            // Holds the URL that btnCancel_Click redirects to. That redirect only happens when
            // IsLocalUrl accepts the value.
            base.hdnBackPage = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnBackPage";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControlBodyContent(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // The order of AddParsedSubObject calls is the render order. Each literal supplies the
            // markup between two server controls, so moving a call moves that control in the HTML.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    <div class=\"container\">\r\n        <div class=\"titleLeaveList\">\r\n            <h" +
                        "3>"));
            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControllblTopHeader();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</h3>\r\n            "));
            System.Web.UI.WebControls.Label @__ctrl2 = this.@__BuildControllblHeader();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        </div>\r\n        <div class=\"backbutton padTop\">\r\n            "));
            System.Web.UI.WebControls.HyperLink @__ctrl3 = this.@__BuildControlbtnBack();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        </div>\r\n        <div class=\"leaveBox\">\r\n            <form name=\"myFo" +
                        "rm\" id=\"lAppl\">\r\n            <div class=\"leaveRow\">\r\n                <div class" +
                        "=\"leaveLabel\">\r\n                    "));
            System.Web.UI.WebControls.Label @__ctrl4 = this.@__BuildControllblTopic();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n                "));
            // The topic list is added before the training list. That matches the handler, which
            // rebuilds the second list from the first one's value.
            System.Web.UI.WebControls.DropDownList @__ctrl5 = this.@__BuildControldrpTrainingTopic();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            <div class=\"leaveRow\">\r\n                <div class" +
                        "=\"leaveLabel\">\r\n                    Training</div>\r\n                "));
            System.Web.UI.WebControls.DropDownList @__ctrl6 = this.@__BuildControldrpTrainingName();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            <div class=\"leaveRow\">\r\n                <div class" +
                        "=\"leaveLabel\">\r\n                    "));
            System.Web.UI.WebControls.Label @__ctrl7 = this.@__BuildControllblRemark();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n                "));
            System.Web.UI.WebControls.TextBox @__ctrl8 = this.@__BuildControltxtRemark();
            @__parser.AddParsedSubObject(@__ctrl8);
            // The empty paragraph with id "leftChar" sits right after the remark box. Page_Load
            // attaches a keyPress call to the box's onkeyup using its ClientID.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <p class=\"loginLabel\" id=\"leftChar\">\r\n                </p>\r\n            <" +
                        "/div>\r\n            <div class=\"clear\">\r\n            </div>\r\n\r\n            <di" +
                        "v class=\"errorDiv\">\r\n                "));
            System.Web.UI.WebControls.Label @__ctrl9 = this.@__BuildControllblMsg();
            @__parser.AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.Label @__ctrl10 = this.@__BuildControllblErr();
            @__parser.AddParsedSubObject(@__ctrl10);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n\r\n            <div class=\"leaveButton\">\r\n                "));
            System.Web.UI.WebControls.Button @__ctrl11 = this.@__BuildControlbtnSave();
            @__parser.AddParsedSubObject(@__ctrl11);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.Button @__ctrl12 = this.@__BuildControlbtnClear();
            @__parser.AddParsedSubObject(@__ctrl12);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            </form>\r\n        </div>\r\n      \r\n        <div" +
                        " class=\"hiddenFields\">\r\n            "));
            // The five hidden fields are rendered in one container after the form markup. The save
            // path fills the request's employee details from Session, not from these fields.
            System.Web.UI.WebControls.HiddenField @__ctrl13 = this.@__BuildControlhdnEmpEmail();
            @__parser.AddParsedSubObject(@__ctrl13);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            System.Web.UI.WebControls.HiddenField @__ctrl14 = this.@__BuildControlhdnEmpTCode();
            @__parser.AddParsedSubObject(@__ctrl14);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            System.Web.UI.WebControls.HiddenField @__ctrl15 = this.@__BuildControlhdnEmpName();
            @__parser.AddParsedSubObject(@__ctrl15);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            System.Web.UI.WebControls.HiddenField @__ctrl16 = this.@__BuildControlhdnEmpMobile();
            @__parser.AddParsedSubObject(@__ctrl16);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            System.Web.UI.WebControls.HiddenField @__ctrl17 = this.@__BuildControlhdnBackPage();
            @__parser.AddParsedSubObject(@__ctrl17);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        </div>\r\n    </div>\r\n"));
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControlTree(global::ASP.training_trainingreq_aspx @__ctrl) {
            @__ctrl.MasterPageFile = "~/MasterPg.master";
            // ViewStateEncryptionMode.Always encrypts this page's view state whether or not a
            // control asks for it.
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always;
            @__ctrl.MaintainScrollPositionOnPostBack = true;
            // Culture is set up before the content templates are registered and before any control
            // is built.
            this.InitializeCulture();
            // Binds the head template to the master page placeholder named
            // "HeadContentPlaceHolder". Builder methods run when the master page instantiates the
            // template, not here.
            this.AddContentTemplate("HeadContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlHeaderContent)));
            // The body builder creates every server control on the page. The protected base fields
            // stay null until the master page runs this template.
            this.AddContentTemplate("BodyContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlBodyContent)));
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Whitespace outside the content regions is added as plain literals to the page.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            // Must come before the control tree is built. The head template takes its markup from
            // this resource through CreateResourceBasedLiteralControl.
            this.SetStringResourcePointer(global::ASP.training_trainingreq_aspx.@__stringResource, 0);
            this.@__BuildControlTree(this);
            // Attaches the static dependency list from the constructor to this request's page.
            this.AddWrappedFileDependencies(global::ASP.training_trainingreq_aspx.@__fileDependencies);
            // Turns off ASP.NET request validation for this page. Posted values, such as the
            // remark text, reach the handlers without that check.
            this.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        public override int GetTypeHashCode() {
            // Returns a fixed value for this page type. The framework mixes it into view-state
            // checks, so changing it rejects view state from pages rendered before.
            return 1853903739;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            // Adds nothing to the base pipeline. It only exposes ProcessRequest through this
            // class.
            base.ProcessRequest(context);
        }
    }
}
namespace __ASP {
    
    
    /// <summary>
    ///FastObjectFactory_app_web_trainingreq_aspx_c7875b37 class.
    ///</summary>
    /// <internalonly/>    
    internal class FastObjectFactory_app_web_trainingreq_aspx_c7875b37 {
        
        /// <summary>
        /// The private constructor means the factory is used only through its static method.
        /// </summary>
        private FastObjectFactory_app_web_trainingreq_aspx_c7875b37() {
        }
        
        /// <internalonly/>
        private static object Create_ASP_training_trainingreq_aspx() {
            // Creates a page instance without reflection. On the first call, the page constructor
            // also fills the shared static fields.
            return new ASP.training_trainingreq_aspx();
        }
    }
}
#pragma warning restore 1591

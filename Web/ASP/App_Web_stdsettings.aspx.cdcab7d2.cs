/*
 * Builds the StdSettings page on top of the StdSettings base class, with warning 1591 (missing XML
 * comments on public members) silenced until the matching restore at the end. The constructor sets
 * the page's virtual path and, on the first construction only, loads a shared string resource and
 * a list of file dependencies into static fields. FrameworkInitialize then points the instance at
 * that resource, builds the control tree and registers the dependencies. __BuildControlTree sets
 * page-level options and registers two content templates, one for each of the master page's
 * placeholders. The body template's builder methods create each label, input, button and hidden
 * field, store it in the matching page field, and interleave it with literal HTML.
 */
#pragma warning disable 1591

namespace ASP {
    using System;
    using System.Configuration;
    using System.Drawing;
    using System.IO;
    using System.Linq;
    using System.Web;
    using System.Security;
    using System.Security.Principal;
    using System.Web.Security;
    using System.Web.Profile;
    using System.Web.SessionState;
    using System.Web.Caching;
    using System.Web.UI;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using System.Web.UI.HtmlControls;

    
    /// <summary>
    /// Every control field assigned below (Label3, lblErrMsg, btnSave and the rest) is inherited,
    /// because this class does not declare them and is not partial. The two click handlers come
    /// from the base class as well. Implementing IHttpHandler lets the runtime call ProcessRequest
    /// on an instance directly.
    /// </summary>
    public class stdsettings_aspx : global::StdSettings, System.Web.IHttpHandler {
        
        /// <summary>
        /// Guards the one-time setup in the constructor. It is read and written without a lock, and
        /// once it is set every instance shares the two static fields below.
        /// </summary>
        private static bool __initialized;

        /// <summary>
        /// Holds the result of ReadStringResource. FrameworkInitialize hands it to
        /// SetStringResourcePointer, and CreateResourceBasedLiteralControl later reads fixed slices
        /// of it by offset and length.
        /// </summary>
        private static object __stringResource;

        /// <summary>
        /// Holds the wrapped form of the four dependency paths, which FrameworkInitialize registers
        /// on every instance.
        /// </summary>
        private static object __fileDependencies;
        
        [System.Diagnostics.DebuggerNonUserCode()]
        public stdsettings_aspx() {
            string[] dependencies;
            // This is set before the static check, so each instance gets its path even when the
            // one-time setup is skipped.
            this.AppRelativeVirtualPath = "~/StdSettings.aspx";
            if ((ASP.stdsettings_aspx.__initialized == false)) {
                ASP.stdsettings_aspx.__stringResource = this.ReadStringResource();
                // The array size must match the number of entries assigned below: the page markup,
                // the master page, and the code file of each.
                dependencies = new string[4];
                dependencies[0] = "~/StdSettings.aspx";
                dependencies[1] = "~/MasterPg.master";
                dependencies[2] = "~/MasterPg.master.cs";
                dependencies[3] = "~/StdSettings.aspx.cs";
                ASP.stdsettings_aspx.__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                // The flag is set only after both statics are assigned, so an exception above
                // leaves it false and the next construction repeats the setup.
                ASP.stdsettings_aspx.__initialized = true;
            }
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControlHeaderContent(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            System.Web.UI.LiteralControl __ctrl1;
            // The literal is 844 bytes starting at offset 0 of the resource, and the final
            // argument marks that slice as ASCII-only. If the head markup's length changes, this
            // offset and size must change with the resource.
            __ctrl1 = this.CreateResourceBasedLiteralControl(0, 844, true);
            __parser.AddParsedSubObject(__ctrl1);
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControlLabel3() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // Storing the control in the field before returning means the base class's handlers
            // work on the same instance that is added to the tree.
            this.Label3 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label3";

            @__ctrl.Text = "Standard Settings";

            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblErrMsg() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblErrMsg = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblErrMsg";

            // Red text marks this label as the error line, which is kept apart from lblMsg in the
            // same block.
            @__ctrl.ForeColor = System.Drawing.Color.Red;

            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblMsg() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblMsg = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblMsg";

            // Styled by a CSS class instead of a fixed colour, which separates it from the red
            // error label.
            @__ctrl.CssClass = "noFound";

            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllbl() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lbl = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lbl";

            @__ctrl.CssClass = "lblHeader";

            @__ctrl.Text = "Geo-location for HRMS Mobile Application";

            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.DropDownList __BuildControlddlLocationKeyVendor() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.ddlLocationKeyVendor = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "ddlLocationKeyVendor";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtGeolocationKey() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtGeolocationKey = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtGeolocationKey";

            // MaxLength is rendered as the input's maxlength attribute, so a browser stops
            // accepting input after 255 characters.
            @__ctrl.MaxLength = 255;

            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("placeholder", "Geolocation Key");

            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControlLabel1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label1";

            @__ctrl.CssClass = "lblHeader";

            @__ctrl.Text = "Mobile login page logo";

            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblUpImage() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblUpImage = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblUpImage";

            @__ctrl.CssClass = "";

            @__ctrl.Text = "Logo Image Path";

            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtLogoImagePath() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtLogoImagePath = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtLogoImagePath";

            // This applies the same 255-character limit as the geolocation key box.
            @__ctrl.MaxLength = 255;

            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("placeholder", "Logo Image Path");

            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.CheckBox __BuildControlchkCaptchaCode() {
            System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CheckBox();
            this.chkCaptchaCode = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "chkCaptchaCode";

            // The check box renders its own caption from Text, so no separate label precedes it in
            // the body markup.
            @__ctrl.Text = "Set Captcha code for Authentication";
            // Font.Bold is set after the skin is applied, so the caption is bold even if the skin
            // says otherwise.
            @__ctrl.Font.Bold = true;

            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Button __BuildControlbtnGenerateSMTP() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.btnGenerateSMTP = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);

            // This is set after ApplyStyleSheetSkin, so these classes replace any CssClass the
            // skin supplies.
            @__ctrl.CssClass = "input1 bgbutton bgbuttonConfig";

            @__ctrl.ID = "btnGenerateSMTP";

            @__ctrl.Text = "Update Email / SMS Configuration from HR";

            // On a postback triggered by this button, the page raises Click and runs the base
            // class's btnGenerateSMTP_Click.
            @__ctrl.Click += new System.EventHandler(this.btnGenerateSMTP_Click);

            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Button __BuildControlbtnSave() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.btnSave = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);

            @__ctrl.CssClass = "input1 bgbutton";

            @__ctrl.ID = "btnSave";

            @__ctrl.Text = "Save";

            // On a postback triggered by this button, the page raises Click and runs the base
            // class's btnSave_Click.
            @__ctrl.Click += new System.EventHandler(this.btnSave_Click);

            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnMobileLogo() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnMobileLogo = @__ctrl;
            // Unlike the other builders, this one skips ApplyStyleSheetSkin and sets only
            // TemplateControl and ID. The field's value travels with each postback.
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnMobileLogo";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControlBodyContent(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            System.Web.UI.LiteralControl __ctrl1;
            System.Web.UI.WebControls.Label __ctrl2;
            System.Web.UI.LiteralControl __ctrl3;
            System.Web.UI.WebControls.Label __ctrl4;
            System.Web.UI.LiteralControl __ctrl5;
            System.Web.UI.WebControls.Label __ctrl6;
            System.Web.UI.LiteralControl __ctrl7;
            System.Web.UI.WebControls.Label __ctrl8;
            System.Web.UI.LiteralControl __ctrl9;
            System.Web.UI.WebControls.DropDownList __ctrl10;
            System.Web.UI.LiteralControl __ctrl11;
            System.Web.UI.WebControls.TextBox __ctrl12;
            System.Web.UI.LiteralControl __ctrl13;
            System.Web.UI.WebControls.Label __ctrl14;
            System.Web.UI.LiteralControl __ctrl15;
            System.Web.UI.WebControls.Label __ctrl16;
            System.Web.UI.LiteralControl __ctrl17;
            System.Web.UI.WebControls.TextBox __ctrl18;
            System.Web.UI.LiteralControl __ctrl19;
            System.Web.UI.WebControls.CheckBox __ctrl20;
            System.Web.UI.LiteralControl __ctrl21;
            System.Web.UI.WebControls.Button __ctrl22;
            System.Web.UI.LiteralControl __ctrl23;
            System.Web.UI.WebControls.Button __ctrl24;
            System.Web.UI.LiteralControl __ctrl25;
            System.Web.UI.WebControls.HiddenField __ctrl26;
            System.Web.UI.LiteralControl __ctrl27;
            // Opens the container div and the h3 that wraps Label3. The closing tags arrive in the
            // next literal.
            __ctrl1 = new System.Web.UI.LiteralControl("\r\n    <div class=\"container\">\r\n        <div class=\"titleLeaveList\">\r\n            <h3>\r\n                ");
            __parser.AddParsedSubObject(__ctrl1);
            __ctrl2 = this.__BuildControlLabel3();
            __parser.AddParsedSubObject(__ctrl2);
            __ctrl3 = new System.Web.UI.LiteralControl("</h3>\r\n        </div>\r\n\r\n        \r\n        <div class=\"errorDivBlock\">\r\n            <br />\r\n            ");
            __parser.AddParsedSubObject(__ctrl3);
            // The error label and the message label sit side by side inside the same errorDivBlock
            // div.
            __ctrl4 = this.__BuildControllblErrMsg();
            __parser.AddParsedSubObject(__ctrl4);
            __ctrl5 = new System.Web.UI.LiteralControl("\r\n            ");
            __parser.AddParsedSubObject(__ctrl5);
            __ctrl6 = this.__BuildControllblMsg();
            __parser.AddParsedSubObject(__ctrl6);
            __ctrl7 = new System.Web.UI.LiteralControl("\r\n        </div>\r\n        \r\n        <div class=\"leaveRow\" style=\"padding-left: 2%\">\r\n            \r\n            ");
            __parser.AddParsedSubObject(__ctrl7);
            __ctrl8 = this.__BuildControllbl();
            __parser.AddParsedSubObject(__ctrl8);
            __ctrl9 = new System.Web.UI.LiteralControl("\r\n\r\n            <br />\r\n            \r\n            <div class=\"leaveLabel\" style=\"float: revert;\">\r\n                Location Key Vendor\r\n            </div>\r\n            <div class=\"leaveInput h70\" style=\"width: 80%\">\r\n                ");
            __parser.AddParsedSubObject(__ctrl9);
            // The drop-down is added with no items; nothing in this file populates it.
            __ctrl10 = this.__BuildControlddlLocationKeyVendor();
            __parser.AddParsedSubObject(__ctrl10);
            __ctrl11 = new System.Web.UI.LiteralControl("\r\n            </div>\r\n            \r\n            <div class=\"leaveLabel\">\r\n                Geo-location Key\r\n            </div>\r\n            <div class=\"leaveInput h70\" style=\"width: 80%\">\r\n                ");
            __parser.AddParsedSubObject(__ctrl11);
            // The geolocation key box follows its "Geo-location Key" caption inside the same
            // leaveRow block.
            __ctrl12 = this.__BuildControltxtGeolocationKey();
            __parser.AddParsedSubObject(__ctrl12);
            __ctrl13 = new System.Web.UI.LiteralControl("\r\n            </div>\r\n            <hr class=\"hrDivider\" />\r\n            ");
            __parser.AddParsedSubObject(__ctrl13);
            // Label1 and lblUpImage are the heading and the caption for the logo-path box that
            // follows.
            __ctrl14 = this.__BuildControlLabel1();
            __parser.AddParsedSubObject(__ctrl14);
            __ctrl15 = new System.Web.UI.LiteralControl("\r\n            <div class=\"leaveLabel\">\r\n                ");
            __parser.AddParsedSubObject(__ctrl15);
            __ctrl16 = this.__BuildControllblUpImage();
            __parser.AddParsedSubObject(__ctrl16);
            __ctrl17 = new System.Web.UI.LiteralControl("\r\n            </div>\r\n            <div class=\"leaveInput h70\" style=\"width: 80%\">\r\n                ");
            __parser.AddParsedSubObject(__ctrl17);
            __ctrl18 = this.__BuildControltxtLogoImagePath();
            __parser.AddParsedSubObject(__ctrl18);
            __ctrl19 = new System.Web.UI.LiteralControl("\r\n                \r\n            </div>\r\n\r\n            <hr class=\"hrDivider\" />\r\n\r\n            <div class=\"dayBlock leaveLabel\" style=\"width: 80%\">\r\n                ");
            __parser.AddParsedSubObject(__ctrl19);
            // The captcha check box sits in its own dayBlock div between two dividers.
            __ctrl20 = this.__BuildControlchkCaptchaCode();
            __parser.AddParsedSubObject(__ctrl20);
            __ctrl21 = new System.Web.UI.LiteralControl("\r\n            </div>\r\n\r\n            <br />\r\n\r\n\r\n            ");
            __parser.AddParsedSubObject(__ctrl21);
            // The two buttons are separated only by line breaks, so they render one above the
            // other.
            __ctrl22 = this.__BuildControlbtnGenerateSMTP();
            __parser.AddParsedSubObject(__ctrl22);
            __ctrl23 = new System.Web.UI.LiteralControl("\r\n             <br />\r\n             <br />\r\n            ");
            __parser.AddParsedSubObject(__ctrl23);
            __ctrl24 = this.__BuildControlbtnSave();
            __parser.AddParsedSubObject(__ctrl24);
            __ctrl25 = new System.Web.UI.LiteralControl("\r\n            <div class=\"leaveInput\" style=\"height: 20px;\">\r\n                \r\n            </div>\r\n        </div>\r\n    </div>\r\n\r\n    <div class=\"hiddenFileds\">\r\n        ");
            __parser.AddParsedSubObject(__ctrl25);
            // The hidden field goes into a separate div after the main container closes.
            __ctrl26 = this.__BuildControlhdnMobileLogo();
            __parser.AddParsedSubObject(__ctrl26);
            __ctrl27 = new System.Web.UI.LiteralControl("\r\n    </div>\r\n\r\n");
            __parser.AddParsedSubObject(__ctrl27);
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControlTree(stdsettings_aspx __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            System.Web.UI.LiteralControl __ctrl1;
            System.Web.UI.LiteralControl __ctrl2;
            __ctrl.Title = "";
            // The master page is set during tree building, which is before the page's PreInit
            // stage, after which it can no longer be changed.
            __ctrl.MasterPageFile = "~/MasterPg.master";
            // With Always, view state is encrypted on every response, not only when a control asks
            // for it.
            __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always;

            // Postbacks from the buttons return the browser to its previous scroll position
            // instead of the top of the page.
            __ctrl.MaintainScrollPositionOnPostBack = true;

            this.InitializeCulture();
            // Each template name must match a ContentPlaceHolder ID in the master page. The
            // builder method it wraps runs only when the master page instantiates that
            // placeholder.
            this.AddContentTemplate("HeadContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControlHeaderContent)));
            this.AddContentTemplate("BodyContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControlBodyContent)));
            // A page with a master page may hold only Content controls and whitespace at its top
            // level, so the only direct children are these two newline literals.
            __ctrl1 = new System.Web.UI.LiteralControl("\r\n");
            __parser.AddParsedSubObject(__ctrl1);
            __ctrl2 = new System.Web.UI.LiteralControl("\r\n");
            __parser.AddParsedSubObject(__ctrl2);
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void FrameworkInitialize() {
            // The base setup runs first. The resource pointer must then be in place before any
            // resource-based literal is created from the tree built next.
            base.FrameworkInitialize();
            this.SetStringResourcePointer(ASP.stdsettings_aspx.__stringResource, 0);
            this.__BuildControlTree(this);
            // This adds the static dependency list to this instance.
            this.AddWrappedFileDependencies(ASP.stdsettings_aspx.__fileDependencies);
            this.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        public override int GetTypeHashCode() {
            return -1409018742;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            // Passes straight through to the base page's request processing, which runs the full
            // page life cycle for the context.
            base.ProcessRequest(context);
        }
    }
}
namespace __ASP {
    /// <summary>
    ///Used by System.Web.DynamicData.DynamicDataExtensions class to speed up reflection
    ///during data binding.
    ///This type supports the .NET Framework infrastructure and is not intended to be used directly from your code.
    ///</summary>
    internal class FastObjectFactory_app_web_stdsettings_aspx_cdcab7d2 {
        
        /// <summary>
        /// The private constructor prevents instances, so the class is used only through its static
        /// method.
        /// </summary>
        private FastObjectFactory_app_web_stdsettings_aspx_cdcab7d2() {
        }
        
        /// <summary>
        ///Used by System.Web.DynamicData.DynamicDataExtensions class to speed up reflection
        ///during data binding.
        ///This method supports the .NET Framework infrastructure and is not intended to be used directly from your code.
        ///</summary>
        private static object Create_ASP_stdsettings_aspx() {
            // Each call builds a new page. The first call in a process also runs the constructor's
            // one-time setup of the static fields.
            return new ASP.stdsettings_aspx();
        }
    }
}
#pragma warning restore 1591

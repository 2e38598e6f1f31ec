/*
 * Builds the control tree for the PreviousExp page on top of the SelfService_PreviousExp
 * code-behind class. The constructor sets the virtual path and, on first construction only, stores
 * a string resource and a four-entry dependency list in static fields that later instances share.
 * FrameworkInitialize points the page at that resource, builds the tree (master page, head and
 * body content templates) and registers the dependencies. The body holds header labels, a Back
 * link, Repeater1 bound to SqlDataSource1, and Label1. Each repeater item has seven labels that
 * DataBinding handlers fill before the code-behind's ItemDataBound reformats them.
 */
namespace ASP
{
    using System;
    using System.Web;
    using System.Web.Security;
    using System.Web.Profile;
    using System.Web.UI;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using System.Web.UI.HtmlControls;
    using System.Web.SessionState;
    using Microsoft.VisualBasic;
    using SpineCommon;
    using SpineHREss;
    
    
    /// <summary>
    /// Inheriting from the code-behind class lets the builder methods below assign its protected
    /// fields (Repeater1, SqlDataSource1, Label1, lblHeader, lblTopHeader, btnBack), which
    /// Page_Load and CallFill then use.
    /// </summary>
    public class selfservice_previousexp_aspx : global::SelfService_PreviousExp, System.Web.IHttpHandler {
        
        /// <summary>
        /// Guards the one-time setup in the constructor. It becomes true only after both static
        /// fields below are filled, so if ReadStringResource or GetWrappedFileDependencies throws,
        /// the next construction tries again.
        /// </summary>
        private static bool @__initialized;
        
        /// <summary>
        /// Text read once and shared by every instance. Each CreateResourceBasedLiteralControl call
        /// below cuts a piece out of it by offset and length.
        /// </summary>
        private static object @__stringResource;
        
        /// <summary>
        /// Wrapped form of the four paths listed in the constructor; FrameworkInitialize adds it to
        /// each instance.
        /// </summary>
        private static object @__fileDependencies;
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public selfservice_previousexp_aspx() {
            string[] dependencies;
            // Set on every instance, outside the one-time block, because the virtual path belongs
            // to the page object and not to the shared statics.
            this.AppRelativeVirtualPath = "~/SelfService/PreviousExp.aspx";
            if ((global::ASP.selfservice_previousexp_aspx.@__initialized == false)) {
                global::ASP.selfservice_previousexp_aspx.@__stringResource = this.ReadStringResource();
                // The page markup, the master page and both code files; every instance receives
                // this list through AddWrappedFileDependencies.
                dependencies = new string[4];
                dependencies[0] = "~/SelfService/PreviousExp.aspx";
                dependencies[1] = "~/MasterPg.master";
                dependencies[2] = "~/MasterPg.master.cs";
                dependencies[3] = "~/SelfService/PreviousExp.aspx.cs";
                global::ASP.selfservice_previousexp_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                global::ASP.selfservice_previousexp_aspx.@__initialized = true;
            }
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control1(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    <div class=\"qualiInfo\">\r\n                                                " +
                        ""));
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblco_name() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.WebControls.Label @__tmp__control4;
            @__tmp__control4 = @__ctrl;
            @__tmp__control4.TemplateControl = this;
            @__tmp__control4.ApplyStyleSheetSkin(((System.Web.UI.Page)(this)));
            @__tmp__control4.ID = "lblco_name";
            @__tmp__control4.DataBinding += new System.EventHandler(this.@__DataBinding__control4);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public void @__DataBinding__control4(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.RepeaterItem Container;
            Container = ((System.Web.UI.WebControls.RepeaterItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("co_name"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblco_add1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.WebControls.Label @__tmp__control5;
            @__tmp__control5 = @__ctrl;
            @__tmp__control5.TemplateControl = this;
            @__tmp__control5.ApplyStyleSheetSkin(((System.Web.UI.Page)(this)));
            @__tmp__control5.ID = "lblco_add1";
            @__tmp__control5.DataBinding += new System.EventHandler(this.@__DataBinding__control5);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public void @__DataBinding__control5(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.RepeaterItem Container;
            Container = ((System.Web.UI.WebControls.RepeaterItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("co_add1"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblco_add2() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.WebControls.Label @__tmp__control6;
            @__tmp__control6 = @__ctrl;
            @__tmp__control6.TemplateControl = this;
            @__tmp__control6.ApplyStyleSheetSkin(((System.Web.UI.Page)(this)));
            @__tmp__control6.ID = "lblco_add2";
            @__tmp__control6.DataBinding += new System.EventHandler(this.@__DataBinding__control6);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public void @__DataBinding__control6(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.RepeaterItem Container;
            Container = ((System.Web.UI.WebControls.RepeaterItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("co_add2"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblco_add3() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.WebControls.Label @__tmp__control7;
            @__tmp__control7 = @__ctrl;
            @__tmp__control7.TemplateControl = this;
            @__tmp__control7.ApplyStyleSheetSkin(((System.Web.UI.Page)(this)));
            @__tmp__control7.ID = "lblco_add3";
            @__tmp__control7.DataBinding += new System.EventHandler(this.@__DataBinding__control7);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public void @__DataBinding__control7(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.RepeaterItem Container;
            Container = ((System.Web.UI.WebControls.RepeaterItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("co_add3"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllbljoin_dt() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.WebControls.Label @__tmp__control8;
            @__tmp__control8 = @__ctrl;
            @__tmp__control8.TemplateControl = this;
            @__tmp__control8.ApplyStyleSheetSkin(((System.Web.UI.Page)(this)));
            @__tmp__control8.ID = "lbljoin_dt";
            @__tmp__control8.DataBinding += new System.EventHandler(this.@__DataBinding__control8);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public void @__DataBinding__control8(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.RepeaterItem Container;
            Container = ((System.Web.UI.WebControls.RepeaterItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("join_dt"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblleft_dt() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.WebControls.Label @__tmp__control9;
            @__tmp__control9 = @__ctrl;
            @__tmp__control9.TemplateControl = this;
            @__tmp__control9.ApplyStyleSheetSkin(((System.Web.UI.Page)(this)));
            @__tmp__control9.ID = "lblleft_dt";
            @__tmp__control9.DataBinding += new System.EventHandler(this.@__DataBinding__control9);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public void @__DataBinding__control9(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.RepeaterItem Container;
            Container = ((System.Web.UI.WebControls.RepeaterItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("left_dt"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllbldesig() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.WebControls.Label @__tmp__control10;
            @__tmp__control10 = @__ctrl;
            @__tmp__control10.TemplateControl = this;
            @__tmp__control10.ApplyStyleSheetSkin(((System.Web.UI.Page)(this)));
            @__tmp__control10.ID = "lbldesig";
            @__tmp__control10.DataBinding += new System.EventHandler(this.@__DataBinding__control10);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public void @__DataBinding__control10(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.RepeaterItem Container;
            Container = ((System.Web.UI.WebControls.RepeaterItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("desig"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control3(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    <div class=\"qualiTitleMain\">\r\n               " +
                            "                                         <div class=\"qualiTitle\">\r\n                               " +
                            "                                "));
            System.Web.UI.WebControls.Label @__ctrl__control4 = this.@__BuildControllblco_name();
            @__parser.AddParsedSubObject(@__ctrl__control4);
            // Piece of the string resource at offset 1867, length 263. It ends at 2130, exactly
            // where the body content's first piece begins.
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(1867, 263, true));
            System.Web.UI.WebControls.Label @__ctrl__control5 = this.@__BuildControllblco_add1();
            @__parser.AddParsedSubObject(@__ctrl__control5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                        "));
            System.Web.UI.WebControls.Label @__ctrl__control6 = this.@__BuildControllblco_add2();
            @__parser.AddParsedSubObject(@__ctrl__control6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                        "));
            System.Web.UI.WebControls.Label @__ctrl__control7 = this.@__BuildControllblco_add3();
            @__parser.AddParsedSubObject(@__ctrl__control7);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    </div>\r\n               " +
                            "                                     <div class=\"qualiOthers\">\r\n                              " +
                            "                          "));
            System.Web.UI.WebControls.Label @__ctrl__control8 = this.@__BuildControllbljoin_dt();
            @__parser.AddParsedSubObject(@__ctrl__control8);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    </div>\r\n               " +
                            "                                     <div class=\"qualiOthers\">\r\n                              " +
                            "                          "));
            System.Web.UI.WebControls.Label @__ctrl__control9 = this.@__BuildControllblleft_dt();
            @__parser.AddParsedSubObject(@__ctrl__control9);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    </div>\r\n               " +
                            "                                     <div class=\"qualiOthers\">\r\n                              " +
                            "                          "));
            System.Web.UI.WebControls.Label @__ctrl__control10 = this.@__BuildControllbldesig();
            @__parser.AddParsedSubObject(@__ctrl__control10);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    </div>\r\n\r\n\r\n                " +
                            "                                "));
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control11(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    <div class=\"qualiSep\">\r\n       " +
                            "                                             </div>\r\n                         " +
                            "                       "));
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control12(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    </div>\r\n                                     " +
                            "           "));
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Repeater @__BuildControlRepeater1() {
            System.Web.UI.WebControls.Repeater @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Repeater();
            this.Repeater1 = @__ctrl;
            System.Web.UI.WebControls.Repeater @__tmp__control1;
            @__tmp__control1 = @__ctrl;
            @__tmp__control1.TemplateControl = this;
            @__tmp__control1.HeaderTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control1));
            @__tmp__control1.ItemTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control3));
            @__tmp__control1.SeparatorTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control11));
            @__tmp__control1.FooterTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control12));
            @__tmp__control1.ID = "Repeater1";
            @__tmp__control1.DataSourceID = "SqlDataSource1";
            @__tmp__control1.ItemDataBound += new System.Web.UI.WebControls.RepeaterItemEventHandler(this.Repeater1_ItemDataBound);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.SqlDataSource @__BuildControlSqlDataSource1() {
            System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            this.SqlDataSource1 = @__ctrl;
            System.Web.UI.WebControls.SqlDataSource @__tmp__control2;
            @__tmp__control2 = @__ctrl;
            @__tmp__control2.TemplateControl = this;
            @__tmp__control2.ID = "SqlDataSource1";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabel1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            System.Web.UI.WebControls.Label @__tmp__control3;
            @__tmp__control3 = @__ctrl;
            @__tmp__control3.TemplateControl = this;
            @__tmp__control3.ApplyStyleSheetSkin(((System.Web.UI.Page)(this)));
            @__tmp__control3.ID = "Label1";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblHeader() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblHeader = @__ctrl;
            System.Web.UI.WebControls.Label @__tmp__control10;
            @__tmp__control10 = @__ctrl;
            @__tmp__control10.TemplateControl = this;
            @__tmp__control10.ApplyStyleSheetSkin(((System.Web.UI.Page)(this)));
            @__tmp__control10.ID = "lblHeader";
            @__tmp__control10.CssClass = "lblHeader";
            @__tmp__control10.Text = "";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblTopHeader() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTopHeader = @__ctrl;
            System.Web.UI.WebControls.Label @__tmp__control15;
            @__tmp__control15 = @__ctrl;
            @__tmp__control15.TemplateControl = this;
            @__tmp__control15.ApplyStyleSheetSkin(((System.Web.UI.Page)(this)));
            @__tmp__control15.ID = "lblTopHeader";
            @__tmp__control15.CssClass = "lblTopHeader";
            @__tmp__control15.Text = "Previous Experience";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HyperLink @__BuildControlbtnBack() {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HyperLink();
            this.btnBack = @__ctrl;
            System.Web.UI.WebControls.HyperLink @__tmp__control20;
            @__tmp__control20 = @__ctrl;
            @__tmp__control20.TemplateControl = this;
            @__tmp__control20.ApplyStyleSheetSkin(((System.Web.UI.Page)(this)));
            @__tmp__control20.ID = "btnBack";
            @__tmp__control20.CssClass = "backArrow";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__tmp__control20));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    Back\r\n                                    "));
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlBodyContent(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(2130, 363, true));
            System.Web.UI.WebControls.Label @__ctrl__control15 = this.@__BuildControllblTopHeader();
            @__parser.AddParsedSubObject(@__ctrl__control15);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl__control10 = this.@__BuildControllblHeader();
            @__parser.AddParsedSubObject(@__ctrl__control10);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</h3>\r\n                            </div>\r\n                            <div>\r\n     " +
                            "                           <div class=\"backbutton padTop\">\r\n              " +
                            "                      "));
            System.Web.UI.WebControls.HyperLink @__ctrl__control20 = this.@__BuildControlbtnBack();
            @__parser.AddParsedSubObject(@__ctrl__control20);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(2493, 517, true));
            System.Web.UI.WebControls.Repeater @__ctrl__control1 = this.@__BuildControlRepeater1();
            @__parser.AddParsedSubObject(@__ctrl__control1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                        </td>\r\n                                    </tr" +
                            ">\r\n                                    <tr>\r\n                                " +
                            "        <td>\r\n                                            "));
            System.Web.UI.WebControls.SqlDataSource @__ctrl__control2 = this.@__BuildControlSqlDataSource1();
            @__parser.AddParsedSubObject(@__ctrl__control2);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(3010, 332, true));
            System.Web.UI.WebControls.Label @__ctrl__control3 = this.@__BuildControlLabel1();
            @__parser.AddParsedSubObject(@__ctrl__control3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            <div class=\"hiddenFileds\">\r\n            " +
                            "</div>\r\n        </div>\r\n    </div>\r\n"));
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlContent1(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(0, 1867, true));
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(global::ASP.selfservice_previousexp_aspx @__ctrl) {
            this.Title = "";
            @__ctrl.MasterPageFile = "~/MasterPg.master";
            ((System.Web.UI.Page)(@__ctrl)).ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always;
            ((System.Web.UI.Page)(@__ctrl)).MaintainScrollPositionOnPostBack = true;
            // Gives the page its chance to set the request culture. The DataBinding handlers, and
            // Convert.ToDateTime in the code-behind, later format and parse with that culture.
            this.InitializeCulture();
            this.AddContentTemplate("HeadContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent1)));
            this.AddContentTemplate("BodyContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlBodyContent)));
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Only whitespace appears outside the content templates, because a page with a master
            // page allows no other top-level content.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n\r\n"));
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.SetStringResourcePointer(global::ASP.selfservice_previousexp_aspx.@__stringResource, 0);
            this.@__BuildControlTree(this);
            this.AddWrappedFileDependencies(global::ASP.selfservice_previousexp_aspx.@__fileDependencies);
            // Disables ASP.NET request validation for requests to this page.
            this.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return 1597390656;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
namespace __ASP {
    using System;
    using System.Web;
    using System.Web.Security;
    using System.Web.Profile;
    using System.Web.UI;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using System.Web.UI.HtmlControls;
    using System.Web.SessionState;
    using Microsoft.VisualBasic;
    using SpineCommon;
    using SpineHREss;
    
    
    /// <summary>
    /// Factory with a private constructor, so it is never instantiated; its static method returns a
    /// new page object on each call.
    /// </summary>
    internal class FastObjectFactory_app_web_previousexp_aspx_53eab20b {
        
        private FastObjectFactory_app_web_previousexp_aspx_53eab20b() {
        }
        
        private static object Create_ASP_selfservice_previousexp_aspx() {
            return new ASP.selfservice_previousexp_aspx();
        }
    }
}

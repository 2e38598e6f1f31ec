/*
 * Builds the server control tree for the HodReqHome page: a navigation block with four status
 * links, a fifth link wrapped in a panel, a message label, and seven hidden fields, all placed
 * into content templates of MasterPg.master. The first constructor call reads a shared string
 * resource and a file dependency list into static fields, and every later instance reuses them.
 * FrameworkInitialize points the page at that resource, builds the tree, and then attaches the
 * dependencies. Each builder method creates one control, stores it in a field inherited from
 * HodReqHome, and nests its children in markup order through IParserAccessor.
 */
#pragma warning disable 1591

namespace ASP {
    
    
    /// <summary>
    ///hodreqhome_aspx 
    /// </summary>
    
    
    public class hodreqhome_aspx : global::HodReqHome, global::System.Web.IHttpHandler {
        
        /// <summary>
        /// Becomes true at the end of the first constructor call, so later instances skip the
        /// resource read and the dependency setup and reuse the two statics below.
        /// </summary>
        private static bool __initialized;
        
        /// <summary>
        /// Shared string resource read once. FrameworkInitialize points each instance at it, and
        /// the resource-based literals in the head and body templates take their text from it.
        /// </summary>
        private static object __stringResource;
        
        /// <summary>
        /// Wrapped form of the four paths listed in the constructor; it is built once and attached
        /// to every instance in FrameworkInitialize.
        /// </summary>
        private static object __fileDependencies;
        
        /// <summary>
        /// Sets the app-relative path on every instance, but fills the static resource and
        /// dependency fields only while __initialized is false, so only the first instance pays for
        /// that setup.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public hodreqhome_aspx() {
            string[] dependencies;
            this.AppRelativeVirtualPath = "~/HodReqHome.aspx";
            if ((global::ASP.hodreqhome_aspx.__initialized == false)) {
                global::ASP.hodreqhome_aspx.__stringResource = this.ReadStringResource();
                // The page markup, the master page and the code file behind each of them; this
                // list is the set of files the page is tied to.
                dependencies = new string[] {
                        "~/HodReqHome.aspx",
                        "~/MasterPg.master",
                        "~/MasterPg.master.cs",
                        "~/HodReqHome.aspx.cs"};
                global::ASP.hodreqhome_aspx.__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                // The flag is set last, after both statics are assigned, so a true value means
                // both of them already hold data.
                global::ASP.hodreqhome_aspx.__initialized = true;
            }
        }
        
        /// <summary>
        /// Fills the HeadContentPlaceHolder template with a single literal read from the string
        /// resource at offset 0 for 1779 characters. The body template's closing literal starts at
        /// 1779, so the two slices sit back to back.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlHeaderContent(global::System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(0, 1779, true));
        }
        
        /// <summary>
        /// Label and anchor builders share one pattern: create the control, assign it to the field
        /// inherited from HodReqHome so page code can reach it, then set its ID and starting text.
        /// lblHeader starts with empty text, so the h3 heading renders empty unless its Text is
        /// assigned later.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblHeader() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblHeader = @__ctrl;
            @__ctrl.TemplateControl = this;
            // The skin is applied before the explicit property assignments that follow, so those
            // assignments win over any value the skin sets.
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblHeader";
            @__ctrl.Text = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Fixed caption for the Recent link. This label is not added to the body directly;
        /// navRecent nests it as its own child.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblRecApp() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblRecApp = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Text = "Recent Applications";
            @__ctrl.ID = "lblRecApp";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the Recent anchor, which has an onclick handler, an href of "#", and three
        /// children in order: a whitespace literal, the lblRecApp label and a count span.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor __BuildControlnavRecent() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            this.navRecent = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "navRecent";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onclick", "return CheckRecords(\'Recent\')");
            @__ctrl.HRef = "#";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            global::System.Web.UI.WebControls.Label __ctrl1 = this.__BuildControllblRecApp();
            __parser.AddParsedSubObject(__ctrl1);
            // The span is plain markup, not a server control, so no field on this class refers to
            // it. Only client code can find it, through the id spnRecentCount.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                <span id=\"spnRecentCount\" class=\"blue\"></span>"));
            return @__ctrl;
        }
        
        /// <summary>
        /// Fixed caption for the Approved link, nested inside navApproved.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblApprApp() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblApprApp = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Text = "Approved Applications";
            @__ctrl.ID = "lblApprApp";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same structure as navRecent, but with the key "Approved", the lblApprApp label and the
        /// spnApprovedCount span. Each link passes its own key to CheckRecords.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor __BuildControlnavApproved() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            this.navApproved = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "navApproved";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onclick", "return CheckRecords(\'Approved\')");
            @__ctrl.HRef = "#";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            global::System.Web.UI.WebControls.Label __ctrl1 = this.__BuildControllblApprApp();
            __parser.AddParsedSubObject(__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                 <span id=\"spnApprovedCount\" class=\"blue\"></span>\r\n                            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Fixed caption for the Rejected link, nested inside navRejected.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblRejApp() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblRejApp = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Text = "Rejected Applications";
            @__ctrl.ID = "lblRejApp";
            return @__ctrl;
        }
        
        /// <summary>
        /// Rejected variant of the same anchor structure, using the key "Rejected" and the span
        /// spnRejectedCount.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor __BuildControlnavRejected() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            this.navRejected = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "navRejected";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onclick", "return CheckRecords(\'Rejected\')");
            @__ctrl.HRef = "#";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            global::System.Web.UI.WebControls.Label __ctrl1 = this.__BuildControllblRejApp();
            __parser.AddParsedSubObject(__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                 <span id=\"spnRejectedCount\" class=\"blue\"></span>\r\n                            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Fixed caption for the Lapsed link, nested inside navLapsed.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblLapApp() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblLapApp = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Text = "Lapsed Applications";
            @__ctrl.ID = "lblLapApp";
            return @__ctrl;
        }
        
        /// <summary>
        /// Lapsed variant of the same anchor structure, using the key "Lapsed" and the span
        /// spnLapsedCount.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor __BuildControlnavLapsed() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            this.navLapsed = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "navLapsed";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onclick", "return CheckRecords(\'Lapsed\')");
            @__ctrl.HRef = "#";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            global::System.Web.UI.WebControls.Label __ctrl1 = this.__BuildControllblLapApp();
            __parser.AddParsedSubObject(__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                 <span id=\"spnLapsedCount\" class=\"blue\"></span>"));
            return @__ctrl;
        }
        
        /// <summary>
        /// lblExtraLink starts with empty text, so the fifth link shows no caption until code gives
        /// it one.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblExtraLink() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblExtraLink = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Text = "";
            @__ctrl.ID = "lblExtraLink";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the Extra link. Its onclick passes "Extra" to CheckRecords, and it nests
        /// lblExtraLink and spnExtraCount the same way as the four links above.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor __BuildControlnavExtra() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            this.navExtra = @__ctrl;
            @__ctrl.ID = "navExtra";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onclick", "return CheckRecords(\'Extra\')");
            @__ctrl.HRef = "#";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.Label __ctrl1 = this.__BuildControllblExtraLink();
            __parser.AddParsedSubObject(__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                     <span id=\"spnExtraCount\" class=\"blue\"></span>"));
            return @__ctrl;
        }
        
        /// <summary>
        /// Wraps the Extra link in a Panel, which renders as a div. The link div and its icon are
        /// literal children of the panel, so hiding pnlExtra removes the whole entry.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Panel __BuildControlpnlExtra() {
            global::System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Panel();
            this.pnlExtra = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "pnlExtra";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // The literal opens a div with the link class and adds the icon. The matching closing
            // div is the literal added after the anchor, so these two calls must stay paired.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            <div class=\"link\">\r\n                                <i class=\"iconMenuBlue extra" +
                        "\"></i>"));
            global::System.Web.UI.HtmlControls.HtmlAnchor __ctrl1 = this.__BuildControlnavExtra();
            __parser.AddParsedSubObject(__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                        "));
            return @__ctrl;
        }
        
        /// <summary>
        /// lblMsg sits inside the errorDivBlock div. It carries a CSS class and a fixed text
        /// colour, and it has no text until code sets one.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblMsg() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblMsg = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblMsg";
            @__ctrl.CssClass = "lblMsg";
            // The three-argument FromArgb takes red 0, green 102 and blue 153 at full opacity.
            // ForeColor renders as an inline style, and an inline style overrides a colour set by
            // the lblMsg class.
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(102)))), ((int)(((byte)(153)))));
            return @__ctrl;
        }
        
        /// <summary>
        /// The seven hidden-field builders differ only in their field and ID. Each HiddenField
        /// renders a hidden input whose Value is posted back with the form, so values can travel
        /// between browser and server across a postback.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField __BuildControlhdnRecentCount() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.hdnRecentCount = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnRecentCount";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same as hdnRecentCount, with the field and ID hdnApprovedCount.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField __BuildControlhdnApprovedCount() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.hdnApprovedCount = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnApprovedCount";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same as hdnRecentCount, with the field and ID hdnRejectedCount.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField __BuildControlhdnRejectedCount() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.hdnRejectedCount = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnRejectedCount";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same as hdnRecentCount, with the field and ID hdnLapsedCount.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField __BuildControlhdnLapsedCount() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.hdnLapsedCount = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnLapsedCount";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same as hdnRecentCount, with the field and ID hdnExtraCount.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField __BuildControlhdnExtraCount() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.hdnExtraCount = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnExtraCount";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same as hdnRecentCount, with the field and ID hdnCallFrom.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField __BuildControlhdnCallFrom() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.hdnCallFrom = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnCallFrom";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same as hdnRecentCount, with the field and ID hdnForModule.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField __BuildControlhdnForModule() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.hdnForModule = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnForModule";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the BodyContentPlaceHolder template by alternating literals and controls. The
        /// order of the AddParsedSubObject calls is the order of the rendered HTML, so moving a
        /// call moves that element in the output and can break the nesting of the divs around it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlBodyContent(global::System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            // Opens the container, navigation, linkTitle and LinkBox divs and the h3 element. The
            // literals after pnlExtra close all but the container, and the container is left open
            // for the closing resource literal.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    <div class=\"container\">\r\n        <div class=\"navigation\">\r\n            <div clas" +
                        "s=\"linkTitle\">\r\n                <div class=\"LinkBox PadTop10\">\r\n                    <h" +
                        "3>\r\n                        "));
            global::System.Web.UI.WebControls.Label __ctrl1 = this.__BuildControllblHeader();
            __parser.AddParsedSubObject(__ctrl1);
            // Closes the h3, opens the subLink div and the first link div, and adds the Recent
            // icon just before the anchor.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</h3>\r\n                    <div class=\"subLink\">\r\n                        <div class=\"l" +
                        "ink\">\r\n                            <i class=\"iconMenuBlue rec\"></i>"));
            global::System.Web.UI.HtmlControls.HtmlAnchor __ctrl2 = this.__BuildControlnavRecent();
            __parser.AddParsedSubObject(__ctrl2);
            // Each of these literals closes the previous link div and opens the next one with its
            // icon. The anchor added right after it therefore lands inside that new div.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"link\">\r\n   " +
                        "                         <i class=\"iconMenuBlue AppApproved\"></i>"));
            global::System.Web.UI.HtmlControls.HtmlAnchor __ctrl3 = this.__BuildControlnavApproved();
            __parser.AddParsedSubObject(__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"link\">\r\n   " +
                        "                         <i class=\"iconMenuBlue rejected\"></i>"));
            global::System.Web.UI.HtmlControls.HtmlAnchor __ctrl4 = this.__BuildControlnavRejected();
            __parser.AddParsedSubObject(__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"link\">\r\n   " +
                        "                         <i class=\"iconMenuBlue lapes\"></i>"));
            global::System.Web.UI.HtmlControls.HtmlAnchor __ctrl5 = this.__BuildControlnavLapsed();
            __parser.AddParsedSubObject(__ctrl5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        "));
            // pnlExtra goes inside the same subLink div, after the four fixed links.
            global::System.Web.UI.WebControls.Panel __ctrl6 = this.__BuildControlpnlExtra();
            __parser.AddParsedSubObject(__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                </div>\r\n            </div>\r\n        </div>\r\n  " +
                        "      <div class=\"errorDivBlock\">\r\n            "));
            // The message label is placed on its own in the errorDivBlock div, outside the
            // navigation block.
            global::System.Web.UI.WebControls.Label __ctrl7 = this.__BuildControllblMsg();
            __parser.AddParsedSubObject(__ctrl7);
            // Closes the error block and opens the hiddenFileds div that holds all seven hidden
            // fields.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        </div>\r\n        <div class=\"hiddenFileds\">\r\n            "));
            global::System.Web.UI.WebControls.HiddenField __ctrl8 = this.__BuildControlhdnRecentCount();
            __parser.AddParsedSubObject(__ctrl8);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField __ctrl9 = this.__BuildControlhdnApprovedCount();
            __parser.AddParsedSubObject(__ctrl9);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField __ctrl10 = this.__BuildControlhdnRejectedCount();
            __parser.AddParsedSubObject(__ctrl10);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField __ctrl11 = this.__BuildControlhdnLapsedCount();
            __parser.AddParsedSubObject(__ctrl11);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField __ctrl12 = this.__BuildControlhdnExtraCount();
            __parser.AddParsedSubObject(__ctrl12);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField __ctrl13 = this.__BuildControlhdnCallFrom();
            __parser.AddParsedSubObject(__ctrl13);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField __ctrl14 = this.__BuildControlhdnForModule();
            __parser.AddParsedSubObject(__ctrl14);
            // The closing literal is the resource slice that starts at 1779 and runs for 774
            // characters, directly after the head template's slice.
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(1779, 774, true));
        }
        
        /// <summary>
        /// Sets page-level options and registers the two content templates. The templates are
        /// stored here only as delegates; their builder methods run when the master page
        /// instantiates them into its placeholders.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlTree(global::ASP.hodreqhome_aspx __ctrl) {
            __ctrl.Title = "";
            // Binds the page to MasterPg.master, so the markup for the page comes from the content
            // templates registered below rather than from the direct children of the page.
            __ctrl.MasterPageFile = "~/MasterPg.master";
            // With Always, view state is encrypted whether or not any control asks for encryption.
            __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always;
            // The browser's scroll position is kept across postbacks instead of returning to the
            // top of the page.
            __ctrl.MaintainScrollPositionOnPostBack = true;
            this.InitializeCulture();
            // The first argument has to match a ContentPlaceHolder ID in the master page, or the
            // content has no place in the output.
            this.AddContentTemplate("HeadContentPlaceHolder", new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.__BuildControlHeaderContent)));
            this.AddContentTemplate("BodyContentPlaceHolder", new global::System.Web.UI.CompiledTemplateBuilder(new global::System.Web.UI.BuildTemplateMethod(this.__BuildControlBodyContent)));
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }
        
        /// <summary>
        /// Order matters here. The string resource pointer is set before the tree is built so the
        /// resource-based literals can read from it, and the dependencies are attached once the
        /// tree exists.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            // Passes the static resource read by the first constructor call, so every instance
            // reads from the same data.
            this.SetStringResourcePointer(global::ASP.hodreqhome_aspx.__stringResource, 0);
            this.__BuildControlTree(this);
            this.AddWrappedFileDependencies(global::ASP.hodreqhome_aspx.__fileDependencies);
            this.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled;
        }
        
        /// <summary>
        /// Returns the same fixed integer on every call; nothing about the instance affects it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return -714709892;
        }
        
        /// <summary>
        /// Passes the request to the base page unchanged, so request handling is entirely the base
        /// behaviour.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(global::System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
namespace __ASP {
    
    
    /// <summary>
    ///FastObjectFactory_app_web_hodreqhome_aspx_cdcab7d2 
    /// </summary>
    
    
    internal class FastObjectFactory_app_web_hodreqhome_aspx_cdcab7d2 {
        
        /// <summary>
        /// The private constructor prevents instances of the factory, so its only use is through
        /// its static member.
        /// </summary>
        private FastObjectFactory_app_web_hodreqhome_aspx_cdcab7d2() {
        }
        
        /// <summary>
        /// Returns a new page on every call. The first call runs the constructor's one-time static
        /// setup, and later calls reuse the cached resource and dependencies.
        /// </summary>
        private static object Create_ASP_hodreqhome_aspx() {
            return new global::ASP.hodreqhome_aspx();
        }
    }
}
#pragma warning restore 1591

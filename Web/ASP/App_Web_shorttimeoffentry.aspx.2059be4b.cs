/*
 * Builds the control tree of a short-time-off entry form that renders inside the MasterPg.master
 * layout. The form holds a request date box, a shift-details grid, a request-type list, a minutes
 * box, from/to dates and times, a remark, message labels, Save and Cancel buttons and a set of
 * hidden fields. The first instance constructed loads a string resource and a file-dependency list
 * into static fields. FrameworkInitialize then gives each instance that resource, builds the page
 * tree and attaches the dependencies. Head and body are handed to the master page as content
 * templates, whose build methods create each control through its own builder and store it in a
 * page member. Changes to the date box, request-type list, grid, buttons and two hidden fields are
 * routed to handlers on the base page class.
 */
namespace ASP {
    using System;
    using System.Diagnostics;
    using System.Drawing;
    using System.Web;
    using System.Web.Caching;
    using System.Web.DynamicData;
    using System.Web.SessionState;
    using System.Web.Security;
    using System.Web.Profile;
    using System.Web.UI;
    using System.Web.UI.Adapters;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    
    
    /// <summary>
    /// The page type that serves requests. It inherits its handlers and control members from
    /// ShortTime_ShortTimeOffEntry, and those members stay unset until the builders below assign
    /// them.
    /// </summary>
    public class shorttime_shorttimeoffentry_aspx : global::ShortTime_ShortTimeOffEntry, System.Web.IHttpHandler {
        
        /// <summary>
        /// Becomes true once the constructor has filled the two static fields below. While it is
        /// false, each new instance loads them again.
        /// </summary>
        private static bool __initialized;
        
        /// <summary>
        /// String resource read once by the constructor. FrameworkInitialize passes it to every
        /// instance through SetStringResourcePointer so resource-based literals can be cut from it.
        /// </summary>
        private static object __stringResource;
        
        /// <summary>
        /// Wrapped form of the four dependency paths, built once and attached to every instance in
        /// FrameworkInitialize.
        /// </summary>
        private static object __fileDependencies;
        
        [System.Diagnostics.DebuggerNonUserCode()]
        public shorttime_shorttimeoffentry_aspx() {
            // Relative paths used by the page are resolved against this app-relative path, so it
            // has to match where the markup file lives.
            this.AppRelativeVirtualPath = "~/ShortTime/ShortTimeOffEntry.aspx";
            // Only an instance that finds the flag false reads the resource and builds the
            // dependency list. Every later instance reuses the static values.
            if ((global::ASP.shorttime_shorttimeoffentry_aspx.@__initialized == false)) {
                global::ASP.shorttime_shorttimeoffentry_aspx.@__stringResource = this.ReadStringResource();
                string[] dependencies;
                // The four entries are the page markup, the master page and the two code files
                // behind them, in that order.
                dependencies = new string[4];
                dependencies[0] = "~/ShortTime/ShortTimeOffEntry.aspx";
                dependencies[1] = "~/MasterPg.master";
                dependencies[2] = "~/MasterPg.master.cs";
                dependencies[3] = "~/ShortTime/ShortTimeOffEntry.aspx.cs";
                global::ASP.shorttime_shorttimeoffentry_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                // The flag is set only after both statics are filled. If reading the resource or
                // wrapping the paths throws, the flag stays false and the next instance tries
                // again.
                global::ASP.shorttime_shorttimeoffentry_aspx.@__initialized = true;
            }
        }
        
        /// <summary>
        /// Builds the head placeholder's content for the master page.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControlHeaderContent(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            // The whole head section is one literal cut from the string resource, picked out by
            // the offset 0 and size 9704. SetStringResourcePointer must already have run, and
            // FrameworkInitialize calls it before the tree is built.
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(0, 9704, true));
        }
        
        /// <summary>
        /// Creates the label inside the h3 of the title block. Its text starts empty, so the
        /// heading shows nothing unless Text is assigned later.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblTopHeader() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            // Storing the control in the page member is what lets the handlers reach it. Before
            // this builder runs, the member is unset.
            this.lblTopHeader = @__ctrl;
            @__ctrl.TemplateControl = this;
            // The skin is applied before the local properties that follow, so ID, Text and
            // CssClass set here override anything the theme's skin supplies.
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTopHeader";
            @__ctrl.Text = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the second heading label, placed under the h3, with the lblHeader class and
        /// empty text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblHeader() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblHeader = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblHeader";
            @__ctrl.CssClass = "lblHeader";
            @__ctrl.Text = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the Back link at the top of the form. No NavigateUrl is set here, so the anchor
        /// has no target unless one is assigned before rendering.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HyperLink __BuildControlbtnBack() {
            System.Web.UI.WebControls.HyperLink @__ctrl = new System.Web.UI.WebControls.HyperLink();
            this.btnBack = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "btnBack";
            @__ctrl.CssClass = "backArrow";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // The caption is a child literal rather than the Text property, so the surrounding
            // line breaks and spaces are rendered inside the anchor along with the word Back.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                Back\r\n            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates a server-side span that holds the "Note :" caption and an icon.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlspNote() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("span");
            this.spNote = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "spNote";
            // A control with Visible false is not rendered at all. The note stays out of the HTML
            // until server code sets Visible to true.
            @__ctrl.Visible = false;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("data-toggleValue", "CLDetails");
            // The data-toggleValue attribute is written to the span unchanged, so any script or
            // style that selects on the value CLDetails depends on this exact text.
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("Note : <i class=\"fa fa-exclamation-circle\" aria-hidden=\"true\"></i>"));
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates an inline frame with the fixed inline style shown, filling the width at 100
        /// pixels high.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlIframe __BuildControllvnote() {
            System.Web.UI.HtmlControls.HtmlIframe @__ctrl = new System.Web.UI.HtmlControls.HtmlIframe();
            this.lvnote = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "lvnote";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "border: none; width: 100%;height:100px;font-family:Verdana;");
            // Like spNote, the frame starts invisible and has no source set here. Both must be
            // changed on the server before the browser receives the frame.
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the caption label for the request date row.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblRequestDate() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblRequestDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Text = "Request Date";
            @__ctrl.ID = "lblRequestDate";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the request date box, the only text box on the form that posts back on its own.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtReqDate() {
            System.Web.UI.WebControls.TextBox @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtReqDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            // The reqDate class is shared with txtFromTimeDate and txtToTimeDate, so any script or
            // style that targets it applies to all three date boxes.
            @__ctrl.CssClass = "input1 reqDate";
            @__ctrl.ID = "txtReqDate";
            // MaxLength is rendered as the browser's maxlength attribute, so at most nine
            // characters can be typed into the box.
            @__ctrl.MaxLength = 9;
            // With AutoPostBack, changing the text and leaving the box submits the form right
            // away, rather than waiting for Save.
            @__ctrl.AutoPostBack = true;
            // txtReqDate_TextChanged runs during that postback's event stage, after the page has
            // loaded, and only when the posted text differs from the text last rendered.
            @__ctrl.TextChanged += new System.EventHandler(this.txtReqDate_TextChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the highlighted label beside the request date, with empty text and a light
        /// yellow background from its inline style.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblUDAType() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblUDAType = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblUDAType";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "background-color:lightyellow;");
            @__ctrl.CssClass = "cUDAType";
            @__ctrl.Text = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the "Shift Details" caption shown above the grid.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblSwipeCategoryDisp() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblSwipeCategoryDisp = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Text = "Shift Details";
            @__ctrl.ID = "lblSwipeCategoryDisp";
            return @__ctrl;
        }
        
        /// <summary>
        /// Row style helper that sets the tablerow class. GridView1 calls it on RowStyle before
        /// __control4.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control2(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.CssClass = "tablerow";
        }
        
        /// <summary>
        /// Header style helper. It makes grid header cells bold and 20 pixels high on an
        /// AntiqueWhite background, with the gridTable class.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control3(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.CssClass = "gridTable";
            __ctrl.Font.Bold = true;
            __ctrl.Height = System.Web.UI.WebControls.Unit.Pixel(20);
            __ctrl.BackColor = System.Drawing.Color.AntiqueWhite;
        }
        
        /// <summary>
        /// Row style helper that sets the headerTableTitle class.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControl__control4(System.Web.UI.WebControls.TableItemStyle __ctrl) {
            __ctrl.CssClass = "headerTableTitle";
        }
        
        /// <summary>
        /// Creates the shift-details grid. Nothing here adds columns or sets a data source, so its
        /// rows come from whatever data is bound to it later.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.GridView __BuildControlGridView1() {
            System.Web.UI.WebControls.GridView @__ctrl = new System.Web.UI.WebControls.GridView();
            this.GridView1 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "GridView1";
            @__ctrl.BackColor = System.Drawing.Color.White;
            @__ctrl.CellPadding = 3;
            // FromArgb(204, 204, 204) is the same grey as the #cccccc used in the inline Style
            // attribute set two lines below.
            @__ctrl.BorderColor = System.Drawing.Color.FromArgb(204, 204, 204);
            @__ctrl.CssClass = "";
            @__ctrl.BorderStyle = System.Web.UI.WebControls.BorderStyle.None;
            @__ctrl.BorderWidth = System.Web.UI.WebControls.Unit.Pixel(1);
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("Style", "border-right: #cccccc 1px solid; border-top: #cccccc 1px solid; border-left: #cccc" +
                    "cc 1px solid; border-bottom: #cccccc 1px solid");
            // The 1-pixel height is a minimum for the table element, so the grid still grows to
            // fit its rows, while the width is fixed at 320 pixels.
            @__ctrl.Height = System.Web.UI.WebControls.Unit.Pixel(1);
            @__ctrl.Width = System.Web.UI.WebControls.Unit.Pixel(320);
            // Both row helpers write the same RowStyle, so the second one wins. Rows end up with
            // class headerTableTitle, not tablerow.
            this.__BuildControl__control2(@__ctrl.RowStyle);
            this.__BuildControl__control4(@__ctrl.RowStyle);
            // The header gets its own style object, so the bold, 20-pixel, AntiqueWhite settings
            // apply only to the header row.
            this.__BuildControl__control3(@__ctrl.HeaderStyle);
            // GridView1_RowDataBound runs once for each row as it is bound, including header and
            // footer rows.
            @__ctrl.RowDataBound += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridView1_RowDataBound);
            // GridView1_DataBound runs once after all rows are bound.
            @__ctrl.DataBound += new System.EventHandler(this.GridView1_DataBound);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates a data source control inside the grid's div. Only its ID is set here; no
        /// connection string or commands are assigned.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.SqlDataSource __BuildControlSqlDataSource3() {
            System.Web.UI.WebControls.SqlDataSource @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            this.SqlDataSource3 = @__ctrl;
            @__ctrl.ID = "SqlDataSource3";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the server-side div that holds the Shift Details caption, GridView1 and
        /// SqlDataSource3. Setting its Visible to false removes all three from the output together.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivGridDetails() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.divGridDetails = @__ctrl;
            @__ctrl.TemplateControl = this;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "leaveRow");
            @__ctrl.ID = "divGridDetails";
            // Children are added in the order they appear in the markup, with literal HTML between
            // them. This order is the render order and the order of the control tree.
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <div class=\"leaveLabel\">\r\n                    "));
            System.Web.UI.WebControls.Label @__ctrl1 = this.__BuildControllblSwipeCategoryDisp();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n                <div class=\"gridTable\">\r\n                    "));
            System.Web.UI.WebControls.GridView @__ctrl2 = this.__BuildControlGridView1();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
            System.Web.UI.WebControls.SqlDataSource @__ctrl3 = this.__BuildControlSqlDataSource3();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n              \r\n            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the "Request Type *" caption.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblLeaveRequestType() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblLeaveRequestType = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblLeaveRequestType";
            @__ctrl.Text = "Request Type *";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the request-type list. No items are added here, so the list is empty until items
        /// are supplied.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.DropDownList __BuildControlddlLeaveRequestType() {
            System.Web.UI.WebControls.DropDownList @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.ddlLeaveRequestType = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "ddlLeaveRequestType";
            // AutoPostBack makes a new selection submit the form at once.
            @__ctrl.AutoPostBack = true;
            // ddlLeaveRequestType_SelectedIndexChanged runs on that postback, and only when the
            // posted selection differs from the one last rendered.
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.ddlLeaveRequestType_SelectedIndexChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the server-side row that holds the request-type caption and list, so both can be
        /// shown or hidden as one block.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivSelectShift() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.divSelectShift = @__ctrl;
            @__ctrl.TemplateControl = this;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "leaveRow");
            @__ctrl.ID = "divSelectShift";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <div class=\"leaveLabel\">\r\n                    "));
            System.Web.UI.WebControls.Label @__ctrl1 = this.__BuildControllblLeaveRequestType();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n                <div class=\"leaveInput\">\r\n                    "));
            System.Web.UI.WebControls.DropDownList @__ctrl2 = this.__BuildControlddlLeaveRequestType();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the "Minutes *" caption.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControlLabel2() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label2 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label2";
            @__ctrl.Text = "Minutes *";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the minutes box, right-aligned and 100 pixels wide.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtMinutes() {
            System.Web.UI.WebControls.TextBox @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtMinutes = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtMinutes";
            @__ctrl.Width = System.Web.UI.WebControls.Unit.Pixel(100);
            // A maxlength of 3 allows at most three characters, for example 120 but not 1200. The
            // keypress handler returns onlyNumber's result, and a false return from an onkeypress
            // handler cancels that keystroke in the browser.
            @__ctrl.MaxLength = 3;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("Style", "text-align: right");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onkeypress", "return onlyNumber(\'txtMinutes\');");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the floated italic hint under the minutes box, telling the user to enter minutes
        /// as mm.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControltdNote() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.tdNote = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "tdNote";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "float: left;");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "cNoteItalic");
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("Enter value in minutes format (mm)"));
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the "From Date *" caption.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblFromTimeDate() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblFromTimeDate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblFromTimeDate";
            @__ctrl.Text = "From Date *";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the from-date box. It shares the reqDate class with txtReqDate but has no
        /// AutoPostBack or change handler, so its value is only read on a later postback.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtFromTimeDate() {
            System.Web.UI.WebControls.TextBox @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtFromTimeDate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtFromTimeDate";
            @__ctrl.CssClass = "input1 reqDate";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the "To Date *" caption.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControlLabel1() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label1";
            @__ctrl.Text = "To Date *";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the to-date box, set up the same way as txtFromTimeDate.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtToTimeDate() {
            System.Web.UI.WebControls.TextBox @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtToTimeDate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtToTimeDate";
            @__ctrl.CssClass = "input1 reqDate";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the server-side row holding both date panels. Hiding it hides the from and to
        /// dates together, and each panel keeps its own label and input blocks.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControltrNightShiftDate() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.trNightShiftDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "trNightShiftDate";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "leaveRow");
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // The literal HTML opens the first panelBlock. Later literals close it and open the
            // second, so the two text boxes sit in separate panels.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <div class=\"panelBlock\">\r\n                    <div class=\"leaveLabel\">" +
                        "\r\n                        "));
            System.Web.UI.WebControls.Label @__ctrl1 = this.__BuildControllblFromTimeDate();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    <div class=\"leaveInput\">\r\n  " +
                        "                      "));
            System.Web.UI.WebControls.TextBox @__ctrl2 = this.__BuildControltxtFromTimeDate();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                </div>\r\n                <div class=\"pane" +
                        "lBlock\">\r\n                    <div class=\"leaveLabel\">\r\n                        "));
            System.Web.UI.WebControls.Label @__ctrl3 = this.__BuildControlLabel1();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    <div class=\"leaveInput\">\r\n    " +
                        "                    "));
            System.Web.UI.WebControls.TextBox @__ctrl4 = this.__BuildControltxtToTimeDate();
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                </div>\r\n            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the "From Time" caption.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControlLabel5() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label5 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label5";
            @__ctrl.Text = "From Time";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the from-time box. The inTime class, paired with outTime on txtToTime, is what
        /// script or style can use to tell the two time boxes apart.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtFromTime() {
            System.Web.UI.WebControls.TextBox @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtFromTime = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime";
            @__ctrl.ID = "txtFromTime";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControlLabel4() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label4 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label4";
            @__ctrl.Text = "To Time";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the to-time box with the outTime class.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtToTime() {
            System.Web.UI.WebControls.TextBox @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtToTime = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtToTime";
            @__ctrl.CssClass = "input1 outTime";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the "Remark" caption.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblRemark() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblRemark = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblRemark";
            @__ctrl.Text = "Remark";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the remark box.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtRemark() {
            System.Web.UI.WebControls.TextBox @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtRemark = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 swipeRemarks";
            @__ctrl.ID = "txtRemark";
            // MultiLine renders the box as a textarea.
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine;
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the error label. Its red fore colour is set here, so any text later placed in it
        /// shows in red.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblErrMsg() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblErrMsg = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblErrMsg";
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the plain message label with the noFound class.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblMsg() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblMsg = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblMsg";
            @__ctrl.CssClass = "noFound";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the shift information label. It carries both noFound and cShiftInfo, so it picks
        /// up the message styling plus its own.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblShiftDetails() {
            System.Web.UI.WebControls.Label @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblShiftDetails = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblShiftDetails";
            @__ctrl.CssClass = "noFound cShiftInfo";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the Save button.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Button __BuildControlbtnSave() {
            System.Web.UI.WebControls.Button @__ctrl = new System.Web.UI.WebControls.Button();
            this.btnSave = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 bgbutton";
            @__ctrl.ID = "btnSave";
            // The browser first runs ValidateForm(). If that returns false, the click is cancelled
            // and no postback happens, so btnSave_Click is not reached.
            @__ctrl.OnClientClick = "return ValidateForm();";
            @__ctrl.Text = "Save";
            // The button belongs to validation group groupSave, so only validators in that group
            // are checked for this button.
            @__ctrl.ValidationGroup = "groupSave";
            // btnSave_Click runs on the postback raised by Save, after any change events such as
            // TextChanged or SelectedIndexChanged posted in the same request.
            @__ctrl.Click += new System.EventHandler(this.btnSave_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the Cancel button. It has no client script, so a click always posts back and
        /// reaches btnCancel_Click.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Button __BuildControlbtnCancel() {
            System.Web.UI.WebControls.Button @__ctrl = new System.Web.UI.WebControls.Button();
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
        /// Creates a data source placed in the gridFileds block. Only its ID is set here.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.SqlDataSource __BuildControlSqlDataSource1() {
            System.Web.UI.WebControls.SqlDataSource @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            this.SqlDataSource1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "SqlDataSource1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates a second data source, with only its ID set.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.SqlDataSource __BuildControlSqlDataSource2() {
            System.Web.UI.WebControls.SqlDataSource @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            this.SqlDataSource2 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "SqlDataSource2";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the HdnEmp hidden field.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField __BuildControlHdnEmp() {
            System.Web.UI.WebControls.HiddenField @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.HdnEmp = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "HdnEmp";
            // The handler attached here is named hdnEmpCode_ValueChanged but is bound to HdnEmp;
            // the hdnEmpCode field built below has no handler. A hidden field never posts back by
            // itself, so this runs on the next postback from any control, when the posted value
            // differs from the value last rendered.
            @__ctrl.ValueChanged += new System.EventHandler(this.hdnEmpCode_ValueChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates HdnEmpList. Its ValueChanged handler fires on the same terms as HdnEmp's, on
        /// whatever postback carries a changed value.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField __BuildControlHdnEmpList() {
            System.Web.UI.WebControls.HiddenField @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.HdnEmpList = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "HdnEmpList";
            @__ctrl.ValueChanged += new System.EventHandler(this.HdnEmpList_ValueChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates a hidden field even though the name begins with txt. It holds a posted string
        /// value and has no change handler.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField __BuildControltxtHFld() {
            System.Web.UI.WebControls.HiddenField @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.txtHFld = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "txtHFld";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the hdnEmpCode hidden field, with no handler and no initial value.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnEmpCode() {
            System.Web.UI.WebControls.HiddenField @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnEmpCode = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnEmpCode";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates a hidden field with no initial value, so it posts back an empty string until
        /// something sets it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnIsEditable() {
            System.Web.UI.WebControls.HiddenField @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsEditable = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnIsEditable";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the hdnCallFrom hidden field, with no handler and no initial value.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnCallFrom() {
            System.Web.UI.WebControls.HiddenField @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnCallFrom = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnCallFrom";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the hdnTransNo hidden field, with no handler and no initial value.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnTransNo() {
            System.Web.UI.WebControls.HiddenField @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnTransNo = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnTransNo";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates one of three hidden fields in a row, each starting with no value and no handler;
        /// this one is named for late coming.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnAllowForLateComing() {
            System.Web.UI.WebControls.HiddenField @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnAllowForLateComing = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnAllowForLateComing";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the hidden field named for early going, also with no initial value.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnAllowForEarlyGoing() {
            System.Web.UI.WebControls.HiddenField @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnAllowForEarlyGoing = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnAllowForEarlyGoing";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the hidden field named for breaks between working hours, also with no initial
        /// value.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnAllowBreakBtwnWrkHrs() {
            System.Web.UI.WebControls.HiddenField @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnAllowBreakBtwnWrkHrs = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnAllowBreakBtwnWrkHrs";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the hdnDAType hidden field, with no handler and no initial value.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnDAType() {
            System.Web.UI.WebControls.HiddenField @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnDAType = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnDAType";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the only hidden field with an initial value.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnNoDetailMsgShow() {
            System.Web.UI.WebControls.HiddenField @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnNoDetailMsgShow = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnNoDetailMsgShow";
            // "1" is what the first render sends. On a postback, the value the browser posts back
            // replaces it.
            @__ctrl.Value = "1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the last hidden field, spelled hdnIsRemarkMendatory, with no initial value.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnIsRemarkMendatory() {
            System.Web.UI.WebControls.HiddenField @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsRemarkMendatory = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnIsRemarkMendatory";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the body placeholder's content. Every page member from lblTopHeader to
        /// hdnIsRemarkMendatory is assigned only when this runs, which is when the master page
        /// instantiates the body template.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControlBodyContent(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    <div class=\"container\">\r\n        <div class=\"titleLeaveList\">\r\n            <h" +
                        "3>\r\n                "));
            // Each builder call both creates a control and stores it in its page member, and the
            // AddParsedSubObject that follows places it in the tree.
            System.Web.UI.WebControls.Label @__ctrl1 = this.__BuildControllblTopHeader();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</h3>\r\n            "));
            System.Web.UI.WebControls.Label @__ctrl2 = this.__BuildControllblHeader();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        </div>\r\n        <div class=\"backbutton padTop\">\r\n            "));
            System.Web.UI.WebControls.HyperLink @__ctrl3 = this.__BuildControlbtnBack();
            __parser.AddParsedSubObject(@__ctrl3);
            // This literal opens a bold tag that stays open until spNote has been added, so the
            // note's caption renders in bold.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        </div>\r\n           <div class=\"leaveBox\">\r\n            <div class=\"leaveRow\"" +
                        " style=\"padding-bottom: 2% !important\">\r\n               <b>"));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl4 = this.__BuildControlspNote();
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</b>\r\n                <div id=\"lvGrid2\">\r\n                    "));
            System.Web.UI.HtmlControls.HtmlIframe @__ctrl5 = this.__BuildControllvnote();
            __parser.AddParsedSubObject(@__ctrl5);
            // After the note box closes, a second leaveBox opens. It holds all the entry rows down
            // to the hidden fields.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n            </div>\r\n         </div>\r\n        <div class" +
                        "=\"leaveBox\">\r\n            <div class=\"leaveRow\">\r\n                <div class=\"" +
                        "leaveLabel\">\r\n                    "));
            System.Web.UI.WebControls.Label @__ctrl6 = this.__BuildControllblRequestDate();
            __parser.AddParsedSubObject(@__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n                <div class=\"leaveInput\">\r\n                    "));
            System.Web.UI.WebControls.TextBox @__ctrl7 = this.__BuildControltxtReqDate();
            __parser.AddParsedSubObject(@__ctrl7);
            // The literal "&nbsp &nbsp" is written into the HTML as-is, between the date box and
            // lblUDAType.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("  &nbsp &nbsp\r\n                    "));
            System.Web.UI.WebControls.Label @__ctrl8 = this.__BuildControllblUDAType();
            __parser.AddParsedSubObject(@__ctrl8);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n            </div>\r\n            "));
            // The grid block is inserted between the request date row and the request-type row, so
            // the shift details show right under the date that triggers a postback.
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl9 = this.__BuildControldivGridDetails();
            __parser.AddParsedSubObject(@__ctrl9);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n       \r\n            "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl10 = this.__BuildControldivSelectShift();
            __parser.AddParsedSubObject(@__ctrl10);
            // The minutes row opens a panelBlock for its caption. The literal that follows closes
            // it and opens a nested leaveRow for the box and hint.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            <div class=\"leaveRow\">\r\n                <div class=\"panelBlock marR\"" +
                        ">\r\n                    <div class=\"leaveLabel\">\r\n                        "));
            System.Web.UI.WebControls.Label @__ctrl11 = this.__BuildControlLabel2();
            __parser.AddParsedSubObject(@__ctrl11);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n\r\n                </div>\r\n                <div class=\"l" +
                        "eaveRow\">\r\n                    <div class=\"leaveInput\">\r\n                 " +
                        "       "));
            System.Web.UI.WebControls.TextBox @__ctrl12 = this.__BuildControltxtMinutes();
            __parser.AddParsedSubObject(@__ctrl12);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n                        "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl13 = this.__BuildControltdNote();
            __parser.AddParsedSubObject(@__ctrl13);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                </div>\r\n\r\n             \r\n         " +
                        "   </div>\r\n            "));
            // The date range row comes after the minutes row and before the time row.
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl14 = this.__BuildControltrNightShiftDate();
            __parser.AddParsedSubObject(@__ctrl14);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n            <div class=\"leaveRow\">\r\n                <div class=\"panelBlock marR\"" +
                        ">\r\n                    <div class=\"leaveLabel\">\r\n                        "));
            System.Web.UI.WebControls.Label @__ctrl15 = this.__BuildControlLabel5();
            __parser.AddParsedSubObject(@__ctrl15);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    <div class=\"leaveInput\">\r" +
                        "\n                        "));
            System.Web.UI.WebControls.TextBox @__ctrl16 = this.__BuildControltxtFromTime();
            __parser.AddParsedSubObject(@__ctrl16);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                </div>\r\n                <div class=\"pan" +
                        "elBlock\">\r\n                    <div class=\"leaveLabel\">\r\n                   " +
                        "     "));
            System.Web.UI.WebControls.Label @__ctrl17 = this.__BuildControlLabel4();
            __parser.AddParsedSubObject(@__ctrl17);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    <div class=\"leaveInput\">\r\n   " +
                        "                     "));
            System.Web.UI.WebControls.TextBox @__ctrl18 = this.__BuildControltxtToTime();
            __parser.AddParsedSubObject(@__ctrl18);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                </div>\r\n            </div>\r\n\r\n      " +
                        "      <div class=\"leaveRow\">\r\n                <div class=\"leaveLabel\">\r\n   " +
                        "                 "));
            System.Web.UI.WebControls.Label @__ctrl19 = this.__BuildControllblRemark();
            __parser.AddParsedSubObject(@__ctrl19);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n                "));
            System.Web.UI.WebControls.TextBox @__ctrl20 = this.__BuildControltxtRemark();
            __parser.AddParsedSubObject(@__ctrl20);
            // The leftChar paragraph is plain HTML with no server ID, so only client script can
            // write into it.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <p class=\"loginLabel\" id=\"leftChar\">\r\n                </p>\r\n    " +
                        "        </div>\r\n            <div class=\"clear\">\r\n            </div>\r\n    " +
                        "        <div class=\"errorDivBlock\">\r\n                "));
            System.Web.UI.WebControls.Label @__ctrl21 = this.__BuildControllblErrMsg();
            __parser.AddParsedSubObject(@__ctrl21);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.Label @__ctrl22 = this.__BuildControllblMsg();
            __parser.AddParsedSubObject(@__ctrl22);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <br />\r\n                "));
            System.Web.UI.WebControls.Label @__ctrl23 = this.__BuildControllblShiftDetails();
            __parser.AddParsedSubObject(@__ctrl23);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            <div class=\"leaveButton\">\r\n                "));
            System.Web.UI.WebControls.Button @__ctrl24 = this.__BuildControlbtnSave();
            __parser.AddParsedSubObject(@__ctrl24);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.Button @__ctrl25 = this.__BuildControlbtnCancel();
            __parser.AddParsedSubObject(@__ctrl25);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <div style=\"height: 20px\">\r\n                </div>\r\n     " +
                        "       </div>\r\n            <div class=\"gridFileds\">\r\n                "));
            // The data source controls sit in the gridFileds block. As data source controls they
            // render no visible markup.
            System.Web.UI.WebControls.SqlDataSource @__ctrl26 = this.__BuildControlSqlDataSource1();
            __parser.AddParsedSubObject(@__ctrl26);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.SqlDataSource @__ctrl27 = this.__BuildControlSqlDataSource2();
            __parser.AddParsedSubObject(@__ctrl27);
            // All thirteen hidden fields are grouped in the hiddenFileds block, in the order their
            // builders run.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            <div class=\"hiddenFileds\">\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl28 = this.__BuildControlHdnEmp();
            __parser.AddParsedSubObject(@__ctrl28);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl29 = this.__BuildControlHdnEmpList();
            __parser.AddParsedSubObject(@__ctrl29);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl30 = this.__BuildControltxtHFld();
            __parser.AddParsedSubObject(@__ctrl30);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl31 = this.__BuildControlhdnEmpCode();
            __parser.AddParsedSubObject(@__ctrl31);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl32 = this.__BuildControlhdnIsEditable();
            __parser.AddParsedSubObject(@__ctrl32);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl33 = this.__BuildControlhdnCallFrom();
            __parser.AddParsedSubObject(@__ctrl33);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl34 = this.__BuildControlhdnTransNo();
            __parser.AddParsedSubObject(@__ctrl34);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl35 = this.__BuildControlhdnAllowForLateComing();
            __parser.AddParsedSubObject(@__ctrl35);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl36 = this.__BuildControlhdnAllowForEarlyGoing();
            __parser.AddParsedSubObject(@__ctrl36);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl37 = this.__BuildControlhdnAllowBreakBtwnWrkHrs();
            __parser.AddParsedSubObject(@__ctrl37);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl38 = this.__BuildControlhdnDAType();
            __parser.AddParsedSubObject(@__ctrl38);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl39 = this.__BuildControlhdnNoDetailMsgShow();
            __parser.AddParsedSubObject(@__ctrl39);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                 "));
            System.Web.UI.WebControls.HiddenField @__ctrl40 = this.__BuildControlhdnIsRemarkMendatory();
            __parser.AddParsedSubObject(@__ctrl40);
            // The closing literal ends both leaveBox blocks' container and the outer container
            // opened at the start of the body.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            \r\n        </div>\r\n    </div>\r\n"));
        }
        
        /// <summary>
        /// Sets page-wide options and registers the two content templates with the master page.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControlTree(ASP.shorttime_shorttimeoffentry_aspx __ctrl) {
            // An empty Title is set here.
            __ctrl.Title = "";
            // The master page is set while the tree is being built, before the content templates
            // are instantiated into its placeholders.
            __ctrl.MasterPageFile = "~/MasterPg.master";
            // Always forces the page's view state to be encrypted.
            __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always;
            // After an automatic postback from the date box or the request-type list, the browser
            // is returned to the same scroll position.
            __ctrl.MaintainScrollPositionOnPostBack = true;
            // Culture is set up before any template runs, so anything those templates format sees
            // the culture chosen here.
            this.InitializeCulture();
            // The template names must match ContentPlaceHolder IDs in MasterPg.master. The head
            // builder runs only when the master page instantiates that placeholder.
            this.AddContentTemplate("HeadContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControlHeaderContent)));
            // The body template is built the same way, so the controls exist only after the master
            // page has placed this template.
            this.AddContentTemplate("BodyContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControlBodyContent)));
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            // These two line-break literals are the only direct children added to the page itself.
            // Everything visible comes through the two templates.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }
        
        /// <summary>
        /// Runs at the start of the page's life cycle for each request and sets up this instance
        /// from the shared statics.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void FrameworkInitialize() {
            // The base setup runs first, so the page's own state is ready before anything is added
            // to it.
            base.FrameworkInitialize();
            // The resource pointer is set before the tree is built, because the head template cuts
            // its literal from this resource.
            this.SetStringResourcePointer(global::ASP.shorttime_shorttimeoffentry_aspx.@__stringResource, 0);
            this.__BuildControlTree(this);
            // Every instance registers the same wrapped dependencies that the first constructor
            // built.
            this.AddWrappedFileDependencies(global::ASP.shorttime_shorttimeoffentry_aspx.@__fileDependencies);
            // Request validation is turned off for this page, so posted values such as the remark
            // text reach the handlers without being screened by it.
            this.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled;
        }
        
        /// <summary>
        /// Returns a fixed value that the framework uses to identify this page type. Being a
        /// constant, it stays the same from request to request.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        public override int GetTypeHashCode() {
            return -1682632950;
        }
        
        /// <summary>
        /// Handles the request by passing it to the base page's processing unchanged.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}

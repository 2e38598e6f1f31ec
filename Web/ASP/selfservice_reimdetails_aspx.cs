/*
 * Builds the server control tree of the ReimDetails self-service page on top of the
 * SelfService_ReimDetails base class, and hands each request to the page lifecycle. The
 * constructor fills shared static state once: a string resource and a file dependency list.
 * FrameworkInitialize then registers two content templates for the master page. When those
 * templates are instantiated, a chain of builder methods creates every label, drop-down, grid,
 * panel, data source and hidden field, in markup order. Each builder stores its control in a
 * base-class field and wires grid, drop-down and button events to handlers in the base class.
 * Styling is applied in each builder after the theme skin.
 */
namespace ASP {
    using System;
    using System.Drawing;
    using System.Web;
    using System.Web.Management;
    using System.Web.Security;
    using System.Web.Profile;
    using System.Web.Configuration;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using System.Data.SqlClient;
    
    
    /// <summary>
    /// Concrete page type that serves requests through IHttpHandler. It inherits the fields and
    /// event handlers it assigns, such as lblMsg, GridView1 and drpPeriod_SelectedIndexChanged,
    /// from SelfService_ReimDetails. The builder methods below fill those fields, so they hold null
    /// until the matching template has been instantiated.
    /// </summary>
    public class selfservice_reimdetails_aspx : global::SelfService_ReimDetails, System.Web.IHttpHandler {
        
        /// <summary>
        /// Set to true at the end of the first constructor run. Later instances then skip reading
        /// the resource and building the dependency list, and reuse the static values below.
        /// </summary>
        static bool @__initialized;
        
        /// <summary>
        /// Holds the page's string resource, read once and shared by all instances.
        /// FrameworkInitialize points each new instance at it, so that resource-based literals can
        /// slice their text out of it.
        /// </summary>
        static object @__stringResource;

        /// <summary>
        /// Wrapped form of the four virtual paths listed in the constructor, shared by all
        /// instances. FrameworkInitialize adds it to each page so that the page type is tied to
        /// changes in those files.
        /// </summary>
        static object @__fileDependencies;

        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public selfservice_reimdetails_aspx() {
            // The app-relative path of the page is set on every instance, before the one-time
            // block and regardless of whether it runs.
            this.AppRelativeVirtualPath = "~/SelfService/ReimDetails.aspx";
            // Only the first instance of this type runs this block. It fills both shared statics
            // and only then sets the flag, so a later instance finds both already in place.
            if ((ASP.selfservice_reimdetails_aspx.@__initialized == false)) {
                // The resource must be read before FrameworkInitialize, because that method passes
                // it to SetStringResourcePointer with offset 0.
                ASP.selfservice_reimdetails_aspx.@__stringResource = this.ReadStringResource();
                string[] dependencies;
                // Four entries: the page markup, the master page, the master's code file and the
                // page's code file. Changing the count means resizing this array to match.
                dependencies = new string[4];
                dependencies[0] = "~/SelfService/ReimDetails.aspx";
                dependencies[1] = "~/MasterPg.master";
                dependencies[2] = "~/MasterPg.master.cs";
                dependencies[3] = "~/SelfService/ReimDetails.aspx.cs";
                // Wraps the virtual paths in the form that AddWrappedFileDependencies expects in
                // FrameworkInitialize.
                ASP.selfservice_reimdetails_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                // Set last, so the flag only turns true after both static values have been
                // assigned.
                ASP.selfservice_reimdetails_aspx.@__initialized = true;
            }
        }
        
        /// <summary>
        /// Fills the content template for HeadContentPlaceHolder with a single literal taken from
        /// the string resource. The slice starts at offset 0 and is 1353 long. The body template
        /// later takes the next slice, at offset 1353 with length 370, so the two slices sit end to
        /// end (0–1352, then 1353–1722). Editing either offset or length without the other makes
        /// them overlap or leave a gap.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlContent1(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(0, 1353, true));
        }
        
        /// <summary>
        /// Creates the page's ScriptManager. BuildControlContent2 adds it before UpdatePanel1
        /// because an UpdatePanel needs a ScriptManager on the page that appears before it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.ScriptManager @__BuildControlScriptManager1() {
            System.Web.UI.ScriptManager @__ctrl;
            @__ctrl = new System.Web.UI.ScriptManager();
            // Stores the control in the inherited field, so base-class code can reach it once the
            // body template has been built.
            this.ScriptManager1 = @__ctrl;
            global::System.Web.UI.ScriptManager @__ctrl1 = @__ctrl;
            @__ctrl1.TemplateControl = this;
            @__ctrl1.ID = "ScriptManager1";
            return @__ctrl;
        }

        /// <summary>
        /// Creates the first heading label with empty text. It renders nothing visible until
        /// base-class code assigns Text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblTopHeader() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTopHeader = @__ctrl;
            global::System.Web.UI.WebControls.Label @__ctrl1 = @__ctrl;
            @__ctrl1.TemplateControl = this;
            // The theme skin is applied before the explicit settings below. As a result, ID, Text
            // and any CssClass given here take precedence over the skin's values for the same
            // properties.
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "lblTopHeader";
            @__ctrl1.Text = "";
            return @__ctrl;
        }

        /// <summary>
        /// Second heading label, inside the same h3 as lblTopHeader. It starts empty, and the
        /// lblHeader CSS class is set after the skin so that it wins.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblHeader() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblHeader = @__ctrl;
            global::System.Web.UI.WebControls.Label @__ctrl1 = @__ctrl;
            @__ctrl1.TemplateControl = this;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "lblHeader";
            @__ctrl1.CssClass = "lblHeader";
            @__ctrl1.Text = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the Back hyperlink. Its only child is a literal holding the word Back with the
        /// surrounding whitespace, and it gets the backArrow CSS class.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HyperLink @__BuildControlbtnBack() {
            global::System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HyperLink();
            this.btnBack = @__ctrl;
            global::System.Web.UI.WebControls.HyperLink @__ctrl1 = @__ctrl;
            @__ctrl1.TemplateControl = this;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "btnBack";
            @__ctrl1.CssClass = "backArrow";
            System.Web.UI.IParserAccessor @__parser1 = ((System.Web.UI.IParserAccessor)(@__ctrl1));
            // The link text is added as a parsed child literal rather than through the Text
            // property, so it renders as inner content of the anchor.
            @__parser1.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                Back\r\n            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption label for the period drop-down, with the fixed text For The Period.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblCalYear() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblCalYear = @__ctrl;
            global::System.Web.UI.WebControls.Label @__ctrl1 = @__ctrl;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "lblCalYear";
            @__ctrl1.Text = "For The Period";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the period drop-down at a fixed 250-pixel width. No items are added here, so the
        /// list is empty until base-class code fills it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList @__BuildControldrpPeriod() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.drpPeriod = @__ctrl;
            global::System.Web.UI.WebControls.DropDownList @__ctrl1 = @__ctrl;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "drpPeriod";
            @__ctrl1.CssClass = "input1";
            @__ctrl1.Width = new System.Web.UI.WebControls.Unit(250D, System.Web.UI.WebControls.UnitType.Pixel);
            // A new selection raises drpPeriod_SelectedIndexChanged in the base class.
            // AutoPostBack is not set in this method, so the event fires on the next postback
            // rather than at the moment of selection.
            @__ctrl1.SelectedIndexChanged += new System.EventHandler(this.drpPeriod_SelectedIndexChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the Refresh button, which posts back and runs btnRefresh_Click.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlbtnRefresh() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.btnRefresh = @__ctrl;
            global::System.Web.UI.WebControls.Button @__ctrl1 = @__ctrl;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.CssClass = "btnRefresh";
            @__ctrl1.ID = "btnRefresh";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl1)).SetAttribute("data-disable", "default");
            @__ctrl1.Text = "Refresh";
            // The Click handler lives in the base class. It runs on postback after the page has
            // rebuilt this control with the same ID, btnRefresh.
            @__ctrl1.Click += new System.EventHandler(this.btnRefresh_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the div with the leaveRow class. It holds the period caption in a leaveLabel div,
        /// then the drop-down and Refresh button together in a leaveInput h70 div.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControl__control5() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            @__ctrl.TemplateControl = this;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "leaveRow");
            System.Web.UI.IParserAccessor @__parser1 = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Literal markup and child controls are added in alternation, so the opening and
            // closing tags of the inner divs land in the right places around each control.
            @__parser1.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    <div class=\"leaveLabel\">\r\n                        "));
            // Each child builder runs at the point it is inserted, so its field is assigned while
            // this row is being built.
            System.Web.UI.WebControls.Label @__ctrl2 = this.@__BuildControllblCalYear();
            @__parser1.AddParsedSubObject(@__ctrl2);
            @__parser1.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    <div class=\"leaveInput h70\">\r\n                        "));
            System.Web.UI.WebControls.DropDownList @__ctrl3 = this.@__BuildControldrpPeriod();
            @__parser1.AddParsedSubObject(@__ctrl3);
            @__parser1.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            System.Web.UI.WebControls.Button @__ctrl4 = this.@__BuildControlbtnRefresh();
            @__parser1.AddParsedSubObject(@__ctrl4);
            @__parser1.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Footer style for GridView1: RGB background 186, 213, 237, black bold text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control6(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(186, 213, 237);
            @__ctrl.ForeColor = System.Drawing.Color.Black;
            @__ctrl.Font.Bold = true;
        }
        
        /// <summary>
        /// Row style for GridView1, set only through CSS classes.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control7(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.CssClass = "tablerow tblBorder";
        }

        /// <summary>
        /// Style for the row chosen with the select button in GridView1. Only a CSS class is set,
        /// so the selected look comes entirely from the stylesheet.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control8(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.CssClass = "SpineSelectorRowstyle";
        }
        
        /// <summary>
        /// Pager style for GridView1: RGB background 40, 71, 117, white text, centred. It shows
        /// only when paging produces a pager row.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control9(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(40, 71, 117);
            @__ctrl.ForeColor = System.Drawing.Color.White;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Header style for GridView1: CSS classes, bold black text, 28-pixel height and RGB
        /// background 238, 238, 238.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control10(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.CssClass = "SpineTDLight tblBorder";
            @__ctrl.Font.Bold = true;
            @__ctrl.ForeColor = System.Drawing.Color.Black;
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(28D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(238, 238, 238);
        }
        
        /// <summary>
        /// Edit-row style for GridView1: RGB background 153, 153, 153 and 28-pixel height.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control11(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(153, 153, 153);
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(28D, System.Web.UI.WebControls.UnitType.Pixel);
        }
        
        /// <summary>
        /// Builds the one declared column of GridView1: a select command shown as the
        /// ico_edit16.gif image. Clicking it selects that row and raises SelectedIndexChanged.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.CommandField @__BuildControl__control12() {
            System.Web.UI.WebControls.CommandField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CommandField();
            // Image buttons render as clickable images. SelectImageUrl is an app-relative path,
            // resolved against the application root.
            @__ctrl.ButtonType = System.Web.UI.WebControls.ButtonType.Image;
            @__ctrl.SelectImageUrl = "~/images/ico_edit16.gif";
            @__ctrl.ShowSelectButton = true;
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control13(System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            // Only this select column is declared. Any other columns come from the grid's column
            // generation over the bound data.
            System.Web.UI.WebControls.CommandField @__ctrl2 = this.@__BuildControl__control12();
            @__ctrl.Add(@__ctrl2);
        }

        /// <summary>
        /// Builds the summary grid. It binds to SqlDataSource1, is keyed on Col_Code and wires
        /// three handlers. The handlers run in this order on each bind: RowDataBound fires once per
        /// row, then DataBound fires once after all rows.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.GridView @__BuildControlGridView1() {
            global::System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.GridView();
            this.GridView1 = @__ctrl;
            global::System.Web.UI.WebControls.GridView @__ctrl1 = @__ctrl;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "GridView1";
            @__ctrl1.CellPadding = 4;
            // Two CSS classes are set here. The inline Style attribute on the next line adds a
            // 1-pixel grey border on all four sides.
            @__ctrl1.CssClass = "tblGrid cFreezeTbl";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl1)).SetAttribute("Style", "border-right: #cccccc 1px solid; border-left: #cccccc 1px solid; border-top: #cccccc 1px solid; border-bottom: #cccccc 1px solid");
            @__ctrl1.Width = new System.Web.UI.WebControls.Unit(98D, System.Web.UI.WebControls.UnitType.Percentage);
            @__ctrl1.ForeColor = System.Drawing.Color.Black;
            // Only vertical grid lines are drawn between cells.
            @__ctrl1.GridLines = System.Web.UI.WebControls.GridLines.Vertical;
            System.Web.UI.WebControls.GridView @__ctrl3 = @__ctrl1;
            string[] @__ctrl2 = new string[1];
            @__ctrl2[0] = "Col_Code";
            // With Col_Code as the single key, the grid keeps that column's value for each row.
            // Base-class code can then read the key of the selected row through the grid's data
            // key properties.
            @__ctrl3.DataKeyNames = @__ctrl2;
            // The data source is resolved by this ID when the grid binds, not at assignment time.
            // That lets SqlDataSource1 be added to the tree after the grid in
            // BuildControl__control2.
            @__ctrl1.DataSourceID = "SqlDataSource1";
            // Each item style object is configured by its own helper. The helpers for GridView2
            // and GridView3 are separate copies with the same values, so a change to one grid's
            // look does not carry over to the others.
            this.@__BuildControl__control6(@__ctrl1.FooterStyle);
            this.@__BuildControl__control7(@__ctrl1.RowStyle);
            this.@__BuildControl__control8(@__ctrl1.SelectedRowStyle);
            this.@__BuildControl__control9(@__ctrl1.PagerStyle);
            this.@__BuildControl__control10(@__ctrl1.HeaderStyle);
            this.@__BuildControl__control11(@__ctrl1.EditRowStyle);
            // Adds the select column before binding. Columns declared here appear to the left of
            // any generated columns.
            this.@__BuildControl__control13(@__ctrl1.Columns);
            @__ctrl1.DataBound += new System.EventHandler(this.GridView1_DataBound);
            // Selecting a row through the image button raises this event, which base-class code
            // handles, for instance to react to the chosen Col_Code.
            @__ctrl1.SelectedIndexChanged += new System.EventHandler(this.GridView1_SelectedIndexChanged);
            @__ctrl1.RowDataBound += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridView1_RowDataBound);
            return @__ctrl;
        }
        
        /// <summary>
        /// Scrollable panel that wraps GridView1 in three nested table100 divs.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel @__BuildControlpnlSummary() {
            global::System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            this.pnlSummary = @__ctrl;
            global::System.Web.UI.WebControls.Panel @__ctrl1 = @__ctrl;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "pnlSummary";
            // Auto scrollbars let a wide or tall grid scroll inside the panel instead of
            // stretching the page.
            @__ctrl1.ScrollBars = System.Web.UI.WebControls.ScrollBars.Auto;
            System.Web.UI.IParserAccessor @__parser2 = ((System.Web.UI.IParserAccessor)(@__ctrl1));
            @__parser2.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                <div class=\"container-table100\">\r\n                                    <div class=\"wrap-table100\">\r\n                                        <div class=\"table100 ver1 m-b-110\">\r\n                                            "));
            // The grid is built and stored in GridView1 while the panel is being assembled,
            // between the opening and closing div literals.
            System.Web.UI.WebControls.GridView @__ctrl2 = this.@__BuildControlGridView1();
            @__parser2.AddParsedSubObject(@__ctrl2);
            @__parser2.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                        </div>\r\n                                    </div>\r\n                                </div>\r\n                            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Bold caption with the text Used Amount. It starts hidden, so it renders no markup at all
        /// until base-class code sets Visible to true.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblUsedAmount() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblUsedAmount = @__ctrl;
            global::System.Web.UI.WebControls.Label @__ctrl1 = @__ctrl;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "lblUsedAmount";
            @__ctrl1.Font.Bold = true;
            @__ctrl1.Text = "Used Amount";
            @__ctrl1.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Footer style for GridView2, set to the same values as the GridView1 footer but on a
        /// separate object.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control14(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(186, 213, 237);
            @__ctrl.ForeColor = System.Drawing.Color.Black;
            @__ctrl.Font.Bold = true;
        }
        
        /// <summary>
        /// Row style for GridView2, set only through CSS classes.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control15(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.CssClass = "tablerow tblBorder";
        }

        /// <summary>
        /// Pager style for GridView2: dark blue background, white text, centred.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control16(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(40, 71, 117);
            @__ctrl.ForeColor = System.Drawing.Color.White;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Header style for GridView2: CSS classes, bold black text, 28-pixel height, light grey
        /// background.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control17(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.CssClass = "SpineTDLight tblBorder";
            @__ctrl.Font.Bold = true;
            @__ctrl.ForeColor = System.Drawing.Color.Black;
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(28D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(238, 238, 238);
        }
        
        /// <summary>
        /// Edit-row style for GridView2: grey background and 28-pixel height.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control18(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(153, 153, 153);
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(28D, System.Web.UI.WebControls.UnitType.Pixel);
        }
        
        /// <summary>
        /// Builds the detail grid bound to SqlDataSource2. It declares no columns and no data keys,
        /// so its columns come from the data it binds to.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.GridView @__BuildControlGridView2() {
            global::System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.GridView();
            this.GridView2 = @__ctrl;
            global::System.Web.UI.WebControls.GridView @__ctrl1 = @__ctrl;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "GridView2";
            // White background with a 1-pixel border in RGB 204, 204, 204. BorderStyle is None,
            // and the inline Style attribute below draws the visible solid border.
            @__ctrl1.BackColor = System.Drawing.Color.White;
            @__ctrl1.BorderColor = System.Drawing.Color.FromArgb(204, 204, 204);
            @__ctrl1.BorderStyle = System.Web.UI.WebControls.BorderStyle.None;
            @__ctrl1.BorderWidth = new System.Web.UI.WebControls.Unit(1D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl1.CellPadding = 3;
            @__ctrl1.Width = new System.Web.UI.WebControls.Unit(98D, System.Web.UI.WebControls.UnitType.Percentage);
            ((System.Web.UI.IAttributeAccessor)(@__ctrl1)).SetAttribute("Style", "border-right: #cccccc 1px solid; border-top: #cccccc 1px solid;\r\n                                                border-left: #cccccc 1px solid; border-bottom: #cccccc 1px solid");
            // Like GridView1, this ID is resolved at bind time against the sibling data source
            // added later in the template.
            @__ctrl1.DataSourceID = "SqlDataSource2";
            this.@__BuildControl__control14(@__ctrl1.FooterStyle);
            this.@__BuildControl__control15(@__ctrl1.RowStyle);
            this.@__BuildControl__control16(@__ctrl1.PagerStyle);
            this.@__BuildControl__control17(@__ctrl1.HeaderStyle);
            this.@__BuildControl__control18(@__ctrl1.EditRowStyle);
            // Both handlers live in the base class. RowDataBound runs for each row first, and
            // DataBound runs once when binding ends.
            @__ctrl1.DataBound += new System.EventHandler(this.GridView2_DataBound);
            @__ctrl1.RowDataBound += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridView2_RowDataBound);
            return @__ctrl;
        }
        
        /// <summary>
        /// Scrollable panel that wraps GridView2 in the same three-div table layout used for the
        /// summary grid.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel @__BuildControlpnlDetails() {
            global::System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            this.pnlDetails = @__ctrl;
            global::System.Web.UI.WebControls.Panel @__ctrl1 = @__ctrl;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "pnlDetails";
            @__ctrl1.ScrollBars = System.Web.UI.WebControls.ScrollBars.Auto;
            System.Web.UI.IParserAccessor @__parser1 = ((System.Web.UI.IParserAccessor)(@__ctrl1));
            @__parser1.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                <div class=\"container-table100\" >\r\n                                    <div class=\"wrap-table100\">\r\n                                        <div class=\"table100 ver1 m-b-110\">\r\n                                            "));
            System.Web.UI.WebControls.GridView @__ctrl2 = this.@__BuildControlGridView2();
            @__parser1.AddParsedSubObject(@__ctrl2);
            @__parser1.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                        </div>\r\n                                    </div>\r\n                                </div>\r\n                            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Bold black caption with the text Voucher Amount, hidden until base-class code makes it
        /// visible.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblVouch() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblVouch = @__ctrl;
            global::System.Web.UI.WebControls.Label @__ctrl1 = @__ctrl;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "lblVouch";
            @__ctrl1.Font.Bold = true;
            @__ctrl1.ForeColor = System.Drawing.Color.Black;
            @__ctrl1.Text = "Voucher Amount";
            @__ctrl1.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Footer style for GridView3, set to the same values as the other two grids.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control19(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(186, 213, 237);
            @__ctrl.ForeColor = System.Drawing.Color.Black;
            @__ctrl.Font.Bold = true;
        }
        
        /// <summary>
        /// Row style for GridView3, set only through CSS classes.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control20(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.CssClass = "tablerow tblBorder";
        }
        
        /// <summary>
        /// Pager style for GridView3: dark blue background, white text, centred.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control21(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(40, 71, 117);
            @__ctrl.ForeColor = System.Drawing.Color.White;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Header style for GridView3: CSS classes, bold black text, 28-pixel height, light grey
        /// background.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control22(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.CssClass = "SpineTDLight tblBorder";
            @__ctrl.Font.Bold = true;
            @__ctrl.ForeColor = System.Drawing.Color.Black;
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(28D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(238, 238, 238);
        }
        
        /// <summary>
        /// Edit-row style for GridView3: grey background and 28-pixel height.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control23(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(153, 153, 153);
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(28D, System.Web.UI.WebControls.UnitType.Pixel);
        }
        
        /// <summary>
        /// Builds the third grid bound to SqlDataSource3. Its styling matches GridView2, and it has
        /// no declared columns or data keys.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.GridView @__BuildControlGridView3() {
            global::System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.GridView();
            this.GridView3 = @__ctrl;
            global::System.Web.UI.WebControls.GridView @__ctrl1 = @__ctrl;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "GridView3";
            @__ctrl1.BackColor = System.Drawing.Color.White;
            @__ctrl1.BorderColor = System.Drawing.Color.FromArgb(204, 204, 204);
            @__ctrl1.BorderStyle = System.Web.UI.WebControls.BorderStyle.None;
            @__ctrl1.BorderWidth = new System.Web.UI.WebControls.Unit(1D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl1.CellPadding = 3;
            @__ctrl1.Width = new System.Web.UI.WebControls.Unit(98D, System.Web.UI.WebControls.UnitType.Percentage);
            ((System.Web.UI.IAttributeAccessor)(@__ctrl1)).SetAttribute("Style", "border-right: #cccccc 1px solid; border-top: #cccccc 1px solid;\r\n                                                border-left: #cccccc 1px solid; border-bottom: #cccccc 1px solid");
            // Resolved by ID when GridView3 binds, like the other grids' sources.
            @__ctrl1.DataSourceID = "SqlDataSource3";
            this.@__BuildControl__control19(@__ctrl1.FooterStyle);
            this.@__BuildControl__control20(@__ctrl1.RowStyle);
            this.@__BuildControl__control21(@__ctrl1.PagerStyle);
            this.@__BuildControl__control22(@__ctrl1.HeaderStyle);
            this.@__BuildControl__control23(@__ctrl1.EditRowStyle);
            // The DataBound and RowDataBound handlers in the base class post-process this grid's
            // rows and its whole bound result.
            @__ctrl1.DataBound += new System.EventHandler(this.GridView3_DataBound);
            @__ctrl1.RowDataBound += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridView3_RowDataBound);
            return @__ctrl;
        }
        
        /// <summary>
        /// Scrollable panel that wraps GridView3. It uses the same markup as the other two grid
        /// panels.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel @__BuildControlPanel1() {
            global::System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            this.Panel1 = @__ctrl;
            global::System.Web.UI.WebControls.Panel @__ctrl1 = @__ctrl;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "Panel1";
            @__ctrl1.ScrollBars = System.Web.UI.WebControls.ScrollBars.Auto;
            System.Web.UI.IParserAccessor @__parser1 = ((System.Web.UI.IParserAccessor)(@__ctrl1));
            @__parser1.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                <div class=\"container-table100\">\r\n                                    <div class=\"wrap-table100\">\r\n                                        <div class=\"table100 ver1 m-b-110\">\r\n                                            "));
            System.Web.UI.WebControls.GridView @__ctrl2 = this.@__BuildControlGridView3();
            @__parser1.AddParsedSubObject(@__ctrl2);
            @__parser1.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                        </div>\r\n                                    </div>\r\n                                </div>\r\n                            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the div with the clPC class, which holds a single-column table. The rows run, in
        /// order: summary panel, resource literal, Used Amount label, details panel, a 20-pixel
        /// spacer, Voucher Amount label, Panel1, and a 25-pixel spacer.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControldivPrintContent() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            // A generic server div, so base-class code can reach it as divPrintContent and change
            // its attributes or contents.
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.divPrintContent = @__ctrl;
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl1 = @__ctrl;
            @__ctrl1.TemplateControl = this;
            @__ctrl1.ID = "divPrintContent";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl1)).SetAttribute("class", "clPC");
            System.Web.UI.IParserAccessor @__parser2 = ((System.Web.UI.IParserAccessor)(@__ctrl1));
            @__parser2.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <table cellpadding=\"0\" cellspacing=\"0\" class=\"SpineTabBody\" width=\"100%\">\r\n                    <tr>\r\n                        <td>\r\n                            "));
            // Summary grid panel in the first table cell.
            System.Web.UI.WebControls.Panel @__ctrl2 = this.@__BuildControlpnlSummary();
            @__parser2.AddParsedSubObject(@__ctrl2);
            // Markup from the string resource, sliced at offset 1353 with length 370. It directly
            // follows the 0-to-1352 slice used in the head template and sits between the summary
            // panel and the Used Amount label.
            @__parser2.AddParsedSubObject(this.CreateResourceBasedLiteralControl(1353, 370, true));
            // Used Amount caption, hidden by default, placed under the summary grid.
            System.Web.UI.WebControls.Label @__ctrl3 = this.@__BuildControllblUsedAmount();
            @__parser2.AddParsedSubObject(@__ctrl3);
            @__parser2.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </td>\r\n                    </tr>\r\n                    <tr>\r\n                        <td>\r\n                            "));
            // Details panel with GridView2 in its own table row.
            System.Web.UI.WebControls.Panel @__ctrl4 = this.@__BuildControlpnlDetails();
            @__parser2.AddParsedSubObject(@__ctrl4);
            @__parser2.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </td>\r\n                    </tr>\r\n                    <tr style=\"height: 20px\">\r\n                        <td></td>\r\n                    </tr>\r\n                    <tr>\r\n                        <td>\r\n                            "));
            // Voucher Amount caption, hidden by default, placed above Panel1.
            System.Web.UI.WebControls.Label @__ctrl5 = this.@__BuildControllblVouch();
            @__parser2.AddParsedSubObject(@__ctrl5);
            @__parser2.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </td>\r\n                    </tr>\r\n                    <tr>\r\n                        <td>\r\n                            "));
            // Panel1 with GridView3 in the last content row, before the closing spacer row.
            System.Web.UI.WebControls.Panel @__ctrl6 = this.@__BuildControlPanel1();
            @__parser2.AddParsedSubObject(@__ctrl6);
            @__parser2.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </td>\r\n                    </tr>\r\n                    <tr style=\"height: 25px\">\r\n                        <td></td>\r\n                    </tr>\r\n                </table>\r\n            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Data source for GridView3. Only its ID and owning template are set in this builder, and
        /// the grid finds it through that ID.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.SqlDataSource @__BuildControlSqlDataSource3() {
            global::System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            this.SqlDataSource3 = @__ctrl;
            global::System.Web.UI.WebControls.SqlDataSource @__ctrl1 = @__ctrl;
            @__ctrl1.TemplateControl = this;
            @__ctrl1.ID = "SqlDataSource3";
            return @__ctrl;
        }
        
        /// <summary>
        /// Data source for GridView2, set up the same way with just its ID and owning template.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.SqlDataSource @__BuildControlSqlDataSource2() {
            global::System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            this.SqlDataSource2 = @__ctrl;
            global::System.Web.UI.WebControls.SqlDataSource @__ctrl1 = @__ctrl;
            @__ctrl1.TemplateControl = this;
            @__ctrl1.ID = "SqlDataSource2";
            return @__ctrl;
        }
        
        /// <summary>
        /// Data source for GridView1, found by the summary grid through DataSourceID at bind time.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.SqlDataSource @__BuildControlSqlDataSource1() {
            global::System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            this.SqlDataSource1 = @__ctrl;
            global::System.Web.UI.WebControls.SqlDataSource @__ctrl1 = @__ctrl;
            @__ctrl1.TemplateControl = this;
            @__ctrl1.ID = "SqlDataSource1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Hidden field that round-trips its Value between the browser and postbacks. Base-class
        /// code can keep an employee code there across requests.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnEmpCode() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnEmpCode = @__ctrl;
            global::System.Web.UI.WebControls.HiddenField @__ctrl1 = @__ctrl;
            @__ctrl1.TemplateControl = this;
            @__ctrl1.ID = "hdnEmpCode";
            return @__ctrl;
        }
        
        /// <summary>
        /// Second hidden field with the same round-trip behaviour, kept under the ID hdnCallFrom.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnCallFrom() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnCallFrom = @__ctrl;
            global::System.Web.UI.WebControls.HiddenField @__ctrl1 = @__ctrl;
            @__ctrl1.TemplateControl = this;
            @__ctrl1.ID = "hdnCallFrom";
            return @__ctrl;
        }
        
        /// <summary>
        /// Message label with a fixed blue foreground set after the skin, so it overrides any skin
        /// colour. It has no text until base-class code assigns some.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblMsg() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblMsg = @__ctrl;
            global::System.Web.UI.WebControls.Label @__ctrl1 = @__ctrl;
            @__ctrl1.TemplateControl = this;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "lblMsg";
            @__ctrl1.ForeColor = System.Drawing.Color.FromArgb(0, 102, 153);
            @__ctrl1.CssClass = "clMsg";
            return @__ctrl;
        }
        
        /// <summary>
        /// Error label styled only by the errorMsg CSS class, empty until base-class code sets
        /// Text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblErrMsg() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblErrMsg = @__ctrl;
            global::System.Web.UI.WebControls.Label @__ctrl1 = @__ctrl;
            @__ctrl1.TemplateControl = this;
            @__ctrl1.ApplyStyleSheetSkin(this.Page);
            @__ctrl1.ID = "lblErrMsg";
            @__ctrl1.CssClass = "errorMsg";
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the UpdatePanel's content template. It adds the period row, the print content div,
        /// the three data sources, the two hidden fields and the message labels, in that order.
        /// Everything built here lives in the UpdatePanel's content container, so a partial
        /// postback from inside it re-renders all of it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control2(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // Opens an outer div and the leaveBox div. The literal two steps later closes the
            // leaveBox div, and the final literal closes the outer div.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        <div>\r\n            <div class=\"leaveBox\">\r\n                "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl2 = this.@__BuildControl__control5();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl3 = this.@__BuildControldivPrintContent();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            \r\n            "));
            // The data sources come after the grids that use them. This works because grids look
            // up DataSourceID only when they bind.
            System.Web.UI.WebControls.SqlDataSource @__ctrl4 = this.@__BuildControlSqlDataSource3();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            System.Web.UI.WebControls.SqlDataSource @__ctrl5 = this.@__BuildControlSqlDataSource2();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            System.Web.UI.WebControls.SqlDataSource @__ctrl6 = this.@__BuildControlSqlDataSource1();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            // The hidden fields sit inside the update panel, so their values post back with
            // partial updates.
            System.Web.UI.WebControls.HiddenField @__ctrl7 = this.@__BuildControlhdnEmpCode();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            System.Web.UI.WebControls.HiddenField @__ctrl8 = this.@__BuildControlhdnCallFrom();
            @__parser.AddParsedSubObject(@__ctrl8);
            // Both message labels go in an errorDivBlock div at the bottom of the template.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n            <div class=\"errorDivBlock\">\r\n                "));
            System.Web.UI.WebControls.Label @__ctrl9 = this.@__BuildControllblMsg();
            @__parser.AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.Label @__ctrl10 = this.@__BuildControllblErrMsg();
            @__parser.AddParsedSubObject(@__ctrl10);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n        </div>\r\n                "));
        }
        
        /// <summary>
        /// Creates UpdatePanel1. Its content is built through BuildControl__control2 when the panel
        /// instantiates its template.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.UpdatePanel @__BuildControlUpdatePanel1() {
            global::System.Web.UI.UpdatePanel @__ctrl;
            @__ctrl = new System.Web.UI.UpdatePanel();
            this.UpdatePanel1 = @__ctrl;
            global::System.Web.UI.UpdatePanel @__ctrl1 = @__ctrl;
            @__ctrl1.TemplateControl = this;
            // The template builder defers the build of the inner controls until the panel
            // instantiates its template during initialization. The fields assigned inside, such as
            // lblMsg or GridView1, stay null until then.
            @__ctrl1.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control2));
            @__ctrl1.ID = "UpdatePanel1";
            return @__ctrl;
        }

        /// <summary>
        /// Fills the BodyContentPlaceHolder template: ScriptManager, a container div with the
        /// heading labels, the Back link, an anchor, UpdatePanel1 and an empty target div.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlContent2(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            // Added first in the body, ahead of UpdatePanel1, because the update panel needs the
            // ScriptManager to come before it on the page.
            System.Web.UI.ScriptManager @__ctrl2 = this.@__BuildControlScriptManager1();
            @__parser.AddParsedSubObject(@__ctrl2);
            // Opens the container div, the titleLeaveList div and the h3 that both heading labels
            // render into.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    <div class=\"container\">\r\n        <div class=\"titleLeaveList\">\r\n            <h3>\r\n                "));
            System.Web.UI.WebControls.Label @__ctrl3 = this.@__BuildControllblTopHeader();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.Label @__ctrl4 = this.@__BuildControllblHeader();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</h3>\r\n        </div>\r\n        <div class=\"backbutton padTop\">\r\n            "));
            System.Web.UI.WebControls.HyperLink @__ctrl5 = this.@__BuildControlbtnBack();
            @__parser.AddParsedSubObject(@__ctrl5);
            // The plain anchor a1 links to #target1, the empty div added after UpdatePanel1, so
            // following it jumps to the spot below the panel.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        </div>\r\n        <a id=\"a1\" class=\"aClick\" href=\"#target1\"></a>\r\n        "));
            // The update panel goes after the Back link and the anchor, so only the content inside
            // it takes part in partial postbacks.
            System.Web.UI.UpdatePanel @__ctrl6 = this.@__BuildControlUpdatePanel1();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        <div id=\"target1\">\r\n        </div>\r\n    </div>\r\n"));
        }

        /// <summary>
        /// Sets page-level options, then registers the two content templates by placeholder ID. The
        /// master page fills its placeholders from these templates, and the IDs must match the
        /// master's ContentPlaceHolder IDs.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(selfservice_reimdetails_aspx @__ctrl) {
            // An empty title is set here. Base-class code can still assign one later in the
            // lifecycle.
            @__ctrl.Title = "";
            // Setting the master file here, during initialization, applies it before PreInit
            // finishes. Setting it later would throw.
            @__ctrl.MasterPageFile = "~/MasterPg.master";
            // View state is always encrypted for this page, whether or not any control asks for
            // it.
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always;
            // Postbacks restore the browser's scroll position, which matters for long grids.
            @__ctrl.MaintainScrollPositionOnPostBack = true;
            // Culture is initialized before the content templates are registered and before any
            // controls are created.
            this.InitializeCulture();
            // Registers the head template. The master instantiates it into HeadContentPlaceHolder,
            // which runs BuildControlContent1.
            this.AddContentTemplate("HeadContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent1)));
            // Registers the body template. Its instantiation runs BuildControlContent2 and,
            // through UpdatePanel1, the rest of the tree.
            this.AddContentTemplate("BodyContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlContent2)));
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // These two whitespace literals are direct children of the page. A page with a master
            // keeps only its content templates, so they add nothing to the output.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n"));
        }
        
        /// <summary>
        /// Sets up each page instance before the lifecycle starts: it links the shared string
        /// resource, builds the control tree, adds the file dependencies and turns off request
        /// validation.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            // Base initialization runs first and must finish before the tree is built.
            base.FrameworkInitialize();
            // Must come before any resource-based literal is created. The literals for the head
            // and print-content sections read their text at the offsets and lengths given against
            // this pointer.
            this.SetStringResourcePointer(ASP.selfservice_reimdetails_aspx.@__stringResource, 0);
            // Builds the tree on this instance. Most controls appear later, when the master and
            // UpdatePanel1 instantiate their templates.
            this.@__BuildControlTree(this);
            // Ties this page to the four files listed in the constructor through the shared
            // wrapped list.
            this.AddWrappedFileDependencies(ASP.selfservice_reimdetails_aspx.@__fileDependencies);
            // Request validation is off for this page, so posted form values reach the handlers
            // without the framework's validation check.
            this.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled;
        }
        
        /// <summary>
        /// Returns a constant that identifies this page type. View-state processing uses this
        /// value, so the same page type must report the same number on every request.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return -577399902;
        }
        
        /// <summary>
        /// IHttpHandler entry point. It passes the request straight to the base Page processing,
        /// which runs the lifecycle, builds the tree, raises the wired events and renders.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            // All lifecycle work, including the event handlers wired above, happens inside this
            // base call.
            base.ProcessRequest(context);
        }
    }
}

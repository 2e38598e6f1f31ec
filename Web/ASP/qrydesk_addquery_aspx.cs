/*
 * Builds the control tree for the help desk query page on top of the QryDesk_AddQuery base class,
 * which supplies the control fields, the event handlers and helpers such as QueryTextHtml that are
 * referenced here. FrameworkInitialize points the page at a shared string resource and calls
 * __BuildControlTree, which sets master page and view state options and registers two content
 * templates. Those templates call the __BuildControl methods, which create, configure and nest
 * every control. The body holds a MultiView with two views: view1 lists queries in a paged
 * ListView with filters and a bulk close box, and view2 shows one query's details, an Accordion of
 * related rows, an entry form and a close panel. Template DataBinding handlers copy data-item
 * columns into labels and hidden fields, so they run only while the ListView or Accordion binds.
 * Static fields hold the string resource and the file dependency list; the first instance loads
 * them and every later instance reuses them.
 */
namespace ASP {
    using System;
    using System.Globalization;
    using System.Web;
    using System.Web.Caching;
    using System.Web.Profile;
    using System.Web.Security;
    using System.Web.SessionState;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    
    /// <summary>
    /// Page type served for ~/QryDesk/AddQuery.aspx. Implementing IHttpHandler lets the runtime
    /// hand each request straight to ProcessRequest. All page behaviour (click and selection
    /// handlers, data-bound handlers, QueryTextHtml) and every control field assigned below come
    /// from QryDesk_AddQuery, because this class defines none of them itself.
    /// </summary>
    public class qrydesk_addquery_aspx : global::QryDesk_AddQuery, global::System.Web.IHttpHandler {
        
        /// <summary>
        /// Becomes true once an instance has loaded the string resource and the dependency list.
        /// Being static, it is shared by every instance in the application domain, so only the
        /// first construction reaches the loading block; later requests skip it.
        /// </summary>
        private static bool __initialized;
        
        /// <summary>
        /// Holds the page's string resource. The CreateResourceBasedLiteralControl calls below read
        /// markup fragments from it by offset and length, which works only after
        /// FrameworkInitialize has passed this object to SetStringResourcePointer.
        /// </summary>
        private static object __stringResource;
        
        /// <summary>
        /// Wrapped list of the four files this page depends on. It is built once in the constructor
        /// and then added to every new instance in FrameworkInitialize.
        /// </summary>
        private static object __fileDependencies;

        /// <summary>
        /// Runs once for every page instance, which means once per request. The virtual path
        /// belongs to the instance and is set on every construction. The static loading sits behind
        /// the __initialized check, so only the first request pays for reading the resource and
        /// building the dependency list.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public qrydesk_addquery_aspx() {
            string[] dependencies;
            // The framework resolves ~ paths and relative URLs for this page from this value, so
            // it has to be set before any control asks for a resolved URL. That is why it is
            // assigned here, ahead of FrameworkInitialize.
            this.AppRelativeVirtualPath = "~/QryDesk/AddQuery.aspx";
            // A static flag guards this block, so its effect lasts for the life of the application
            // domain and is not repeated for each request.
            if ((global::ASP.qrydesk_addquery_aspx.__initialized == false)) {
                // This has to be filled before FrameworkInitialize runs, because that method hands
                // the stored object to SetStringResourcePointer. Without it, every resource-based
                // literal in the page would have nothing to read from.
                global::ASP.qrydesk_addquery_aspx.__stringResource = this.ReadStringResource();
                // The array has exactly four slots: the page markup, the master page, and the two
                // code files. Adding a dependency means growing the size as well, or the extra
                // index write throws IndexOutOfRangeException.
                dependencies = new string[4];
                dependencies[0] = "~/QryDesk/AddQuery.aspx";
                dependencies[1] = "~/MasterPg.master";
                dependencies[2] = "~/MasterPg.master.cs";
                dependencies[3] = "~/QryDesk/AddQuery.aspx.cs";
                // GetWrappedFileDependencies turns the plain path list into the form that
                // AddWrappedFileDependencies accepts later. The runtime can then watch these files
                // for changes.
                global::ASP.qrydesk_addquery_aspx.__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                // The flag is raised last, after both static fields have been assigned.
                global::ASP.qrydesk_addquery_aspx.__initialized = true;
            }
        }

        /// <summary>
        /// Fills the HeadContentPlaceHolder content with a single literal taken from the string
        /// resource, starting at offset 0 with length 4736, which covers characters 0 through 4735.
        /// The other slices used below continue exactly where the previous one ends: 4736+269=5005,
        /// 5005+272=5277, 5277+269=5546, 5546+260=5806, 5806+324=6130, and the last ends at
        /// 6130+1099=7229. Changing one length without shifting the following offsets would make
        /// the fragments overlap or leave gaps.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlContent1(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(0, 4736, true));
        }

        /// <summary>
        /// Builds the ListView LayoutTemplate: whitespace literals surrounding two divs, the item
        /// placeholder from __control3 and the pager box from __control4. The ListView calls this
        /// whenever it creates its layout, so each call produces new control instances rather than
        /// reusing earlier ones.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control2(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl1;
            // The placeholder is added before the pager box, so the rendered rows appear above the
            // page links. Swapping these two calls would move the pager to the top.
            @__ctrl1 = this.__BuildControl__control3();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl2;
            @__ctrl2 = this.__BuildControl__control4();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
        }

        /// <summary>
        /// Fills the DataPager's field collection in display order: first/previous links, then
        /// numbered links, then next/last links. For example, with five rows per page and 23 rows
        /// there are 5 pages, and the pager renders «, ‹, a block of up to three page numbers, then
        /// › and ». Reordering the Add calls reorders the links on screen.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control6(global::System.Web.UI.WebControls.DataPagerFieldCollection __ctrl) {
            global::System.Web.UI.WebControls.NextPreviousPagerField @__ctrl1;
            @__ctrl1 = this.__BuildControl__control7();
            __ctrl.Add(@__ctrl1);
            global::System.Web.UI.WebControls.NumericPagerField @__ctrl2;
            @__ctrl2 = this.__BuildControl__control8();
            __ctrl.Add(@__ctrl2);
            global::System.Web.UI.WebControls.NextPreviousPagerField @__ctrl3;
            @__ctrl3 = this.__BuildControl__control9();
            __ctrl.Add(@__ctrl3);
        }

        /// <summary>
        /// Builds the ListView ItemTemplate, which runs once for each data row. It adds only the
        /// divMQuery block from __control11 between whitespace, so all of a row's controls sit
        /// inside that div. Each row's ListViewDataItem acts as a naming container, which keeps IDs
        /// such as chkClose and hdnHRQueryId unique per row in the rendered page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control10(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl1;
            @__ctrl1 = this.__BuildControl__control11();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
        }

        /// <summary>
        /// Creates the ScriptManager that AJAX controls such as Accordion1 depend on. It is the
        /// first control added to the body content, which places it ahead of every control that
        /// needs it, as ASP.NET requires. A page can hold only one ScriptManager, so adding another
        /// here or in the master page makes the page throw at run time.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.ScriptManager __BuildControlScriptManager1() {
            System.Web.UI.ScriptManager @__ctrl;
            @__ctrl = new System.Web.UI.ScriptManager();
            
            #line 1 "qrydesk_addquery_aspx"
                // The new control is stored in the inherited field before it is configured, so
                // base-class code can reach it as ScriptManager1.
                this.ScriptManager1 = @__ctrl;
            
            #line default
            
            #line hidden
            // TemplateControl ties the control to this page, so URL resolution and
            // template-relative lookups for it use the page's own folder.
            @__ctrl.TemplateControl = this;
            
            #line 4 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ScriptManager1";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the title label. ApplyStyleSheetSkin runs before the explicit properties are set,
        /// so any CssClass or Text supplied by a stylesheet-theme skin is overwritten by the values
        /// assigned afterwards. Calling it after these assignments would let the skin win instead.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblTopHeader() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 11 "..\QryDesk\AddQuery.aspx"
            // Assigning the new control to the inherited lblTopHeader field is what lets handlers
            // in QryDesk_AddQuery address it by name. The builders below repeat this step, for
            // every control that has a field, before configuring it.
            this.lblTopHeader = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 11 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblTopHeader";
            
            #line default
            
            #line hidden
            
            #line 11 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "lblTopHeader";
            
            #line default
            
            #line hidden
            
            #line 11 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Help Desk";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the second header line, which starts with the text Raise Query. Only this initial
        /// text is fixed here, so base-class code can change it for later views.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblHeader() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 12 "..\QryDesk\AddQuery.aspx"
            this.lblHeader = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 12 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblHeader";
            
            #line default
            
            #line hidden
            
            #line 12 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "lblHeader";
            
            #line default
            
            #line hidden
            
            #line 12 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Raise Query";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the button at the top of view1. Its Click is wired to btnAdd_Click in the base
        /// class. With no OnClientClick, every press posts the form back and no client check can
        /// stop it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button __BuildControlbtnAdd() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            
            #line 18 "..\QryDesk\AddQuery.aspx"
            this.btnAdd = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 18 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Add New Query";
            
            #line default
            
            #line hidden
            
            #line 18 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "btnAdd";
            
            #line default
            
            #line hidden
            
            #line 18 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "input1 bgbutton";
            
            #line default
            
            #line hidden
            
            #line 18 "..\QryDesk\AddQuery.aspx"
            // The handler runs during postback event processing, after Load, and only when this
            // button caused the postback.
            @__ctrl.Click += new System.EventHandler(this.btnAdd_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the from-date filter box. TextMode Date renders an HTML input of type date, whose
        /// submitted value uses the yyyy-MM-dd form whatever the browser shows on screen, so code
        /// reading Text after a postback sees that form. The placeholder is written through
        /// Attributes and renders as a plain HTML attribute.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtfltrFromDate() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 22 "..\QryDesk\AddQuery.aspx"
            this.txtfltrFromDate = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 22 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "frmDate form-control";
            
            #line default
            
            #line hidden
            
            #line 22 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "txtfltrFromDate";
            
            #line default
            
            #line hidden
            
            #line 22 "..\QryDesk\AddQuery.aspx"
            // MaxLength renders as the input's maxlength attribute. Only the browser applies it;
            // the server accepts whatever text is posted.
            @__ctrl.MaxLength = 9;
            
            #line default
            
            #line hidden
            
            #line 22 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Attributes["placeholder"] = "From Date";
            
            #line default
            
            #line hidden
            
            #line 22 "..\QryDesk\AddQuery.aspx"
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.Date;
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the to-date box, the counterpart of the from-date box, with the toDate class
        /// instead of frmDate. The two are independent controls, and nothing here checks that the
        /// end date falls after the start date.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtfltrToDate() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 24 "..\QryDesk\AddQuery.aspx"
            this.txtfltrToDate = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 24 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "txtfltrToDate";
            
            #line default
            
            #line hidden
            
            #line 24 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "toDate form-control";
            
            #line default
            
            #line hidden
            
            #line 24 "..\QryDesk\AddQuery.aspx"
            @__ctrl.MaxLength = 9;
            
            #line default
            
            #line hidden
            
            #line 24 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Attributes["placeholder"] = "To Date";
            
            #line default
            
            #line hidden
            
            #line 24 "..\QryDesk\AddQuery.aspx"
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.Date;
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the caption for the category filter. With no AssociatedControlID, a Label renders
        /// as a span rather than as a label element tied to the drop-down.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblfltrCat() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 29 "..\QryDesk\AddQuery.aspx"
            this.lblfltrCat = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 29 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblfltrCat";
            
            #line default
            
            #line hidden
            
            #line 29 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Category";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the category filter. AutoPostBack makes each change of selection submit the form
        /// at once, so dpfltrQueHRCategory_SelectedIndexChanged runs on that same postback. The
        /// event fires only when the posted value differs from the value saved in view state, so
        /// re-selecting the current item raises nothing.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControldpfltrQueHRCategory() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            
            #line 31 "..\QryDesk\AddQuery.aspx"
            this.dpfltrQueHRCategory = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 33 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "dpfltrQueHRCategory";
            
            #line default
            
            #line hidden
            
            #line 33 "..\QryDesk\AddQuery.aspx"
            // Without this, a new category choice would travel only with the next postback, and
            // the handler would fire then instead of immediately.
            @__ctrl.AutoPostBack = true;
            
            #line default
            
            #line hidden
            
            #line 33 "..\QryDesk\AddQuery.aspx"
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.dpfltrQueHRCategory_SelectedIndexChanged);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds a data source placed beside the category filter. Only its ID is set in this
        /// builder. The connection string, select command and parameters must all be present on the
        /// SqlDataSource4 instance before anything selects from it, or the select fails.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.SqlDataSource __BuildControlSqlDataSource4() {
            System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            
            #line 32 "..\QryDesk\AddQuery.aspx"
            this.SqlDataSource4 = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 35 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "SqlDataSource4";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the caption for the sub category filter, in the second row of pnlApprMenu.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblfltrSubCat() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 40 "..\QryDesk\AddQuery.aspx"
            this.lblfltrSubCat = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 40 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblfltrSubCat";
            
            #line default
            
            #line hidden
            
            #line 40 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Sub Category";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the sub category filter. Unlike the category list, it has no AutoPostBack and no
        /// handler, so a changed choice reaches the server only with the next postback, for example
        /// a Refresh click. No items are added here.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControldpfltrQueHRSubCategory() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            
            #line 42 "..\QryDesk\AddQuery.aspx"
            this.dpfltrQueHRSubCategory = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 44 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "dpfltrQueHRSubCategory";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Refresh button, which posts the filter selections back and runs
        /// btnRefresh_Click. By the time that handler runs, the drop-downs and text boxes already
        /// hold the posted values, because postback data is loaded before click events are raised.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button __BuildControlbtnRefresh() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            
            #line 45 "..\QryDesk\AddQuery.aspx"
            this.btnRefresh = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 48 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "btnRefresh";
            
            #line default
            
            #line hidden
            
            #line 48 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "bgbutton";
            
            #line default
            
            #line hidden
            
            #line 48 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Refresh";
            
            #line default
            
            #line hidden
            
            #line 48 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Click += new System.EventHandler(this.btnRefresh_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Reset button. It does nothing by itself; all its behaviour on postback lies
        /// in btnReset_Click in the base class.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button __BuildControlbtnReset() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            
            #line 49 "..\QryDesk\AddQuery.aspx"
            this.btnReset = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 51 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "btnReset";
            
            #line default
            
            #line hidden
            
            #line 51 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "bgbutton";
            
            #line default
            
            #line hidden
            
            #line 51 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Reset";
            
            #line default
            
            #line hidden
            
            #line 51 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Click += new System.EventHandler(this.btnReset_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the panel grouping the filter rows. Its children are added in markup order, with
        /// literal HTML fragments opening and closing the div rows around each control. The order
        /// of these calls is therefore the render order, and moving a call outside its surrounding
        /// pair of fragments breaks the div nesting. Setting Visible false on pnlApprMenu hides all
        /// of these filters at once.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel __BuildControlpnlApprMenu() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            
            #line 27 "..\QryDesk\AddQuery.aspx"
            this.pnlApprMenu = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 27 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "pnlApprMenu";
            
            #line default
            
            #line hidden
            // A Panel accepts parsed children through IParserAccessor, the same route used for
            // every container below. AddParsedSubObject appends each child in turn.
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        <div class=\"leaveRow\">\r\n                            <div class=\"leaveLabel\">\r\n                                "));
            global::System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.__BuildControllblfltrCat();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div>\r\n                                "));
            global::System.Web.UI.WebControls.DropDownList @__ctrl2;
            @__ctrl2 = this.__BuildControldpfltrQueHRCategory();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            "));
            global::System.Web.UI.WebControls.SqlDataSource @__ctrl3;
            @__ctrl3 = this.__BuildControlSqlDataSource4();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"leaveRow\">\r\n                            <div class=\"leaveLabel\">\r\n                                "));
            global::System.Web.UI.WebControls.Label @__ctrl4;
            @__ctrl4 = this.__BuildControllblfltrSubCat();
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div>\r\n                                "));
            global::System.Web.UI.WebControls.DropDownList @__ctrl5;
            @__ctrl5 = this.__BuildControldpfltrQueHRSubCategory();
            __parser.AddParsedSubObject(@__ctrl5);
            // The markup between the sub category list and the Refresh button comes from the
            // resource slice at offset 4736, 269 characters long, which starts right where the
            // head content's slice ends.
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(4736, 269, true));
            global::System.Web.UI.WebControls.Button @__ctrl6;
            @__ctrl6 = this.__BuildControlbtnRefresh();
            __parser.AddParsedSubObject(@__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class=\"panelBlock\">\r\n                                <div class=\"dayBlock\">\r\n                                    "));
            global::System.Web.UI.WebControls.Button @__ctrl7;
            @__ctrl7 = this.__BuildControlbtnReset();
            __parser.AddParsedSubObject(@__ctrl7);
            // This last fragment closes the divs opened earlier in the panel. Its opening and
            // closing tags have to balance against the fragments before it for the layout to stay
            // valid.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                        </" +
                        "div>\r\n                    "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the caption Is Closed for the drpIsClosed filter beside it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabel1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 52 "..\QryDesk\AddQuery.aspx"
            this.Label1 = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 52 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "Label1";
            
            #line default
            
            #line hidden
            
            #line 52 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Is Closed";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the open/closed filter. AutoPostBack makes a change run
        /// drpIsClosed_SelectedIndexChanged on the same postback. No items are added in this
        /// builder, so the list renders empty until code adds some.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControldrpIsClosed() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            
            #line 54 "..\QryDesk\AddQuery.aspx"
            this.drpIsClosed = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 57 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "drpIsClosed";
            
            #line default
            
            #line hidden
            
            #line 54 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "form-control";
            
            #line default
            
            #line hidden
            
            #line 57 "..\QryDesk\AddQuery.aspx"
            @__ctrl.AutoPostBack = true;
            
            #line default
            
            #line hidden
            
            #line 57 "..\QryDesk\AddQuery.aspx"
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.drpIsClosed_SelectedIndexChanged);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the div that marks where the ListView inserts its rows. The ListView locates this
        /// placeholder by ID inside the layout and replaces it with the rendered items, so the
        /// whitespace literal inside it never reaches the output.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControl__control3() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            @__ctrl.TemplateControl = this;
            
            #line 63 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "itemPlaceHolder";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the numbered page links. ButtonCount 3 shows at most three page numbers at a
        /// time, in fixed blocks. For example, on page 5 of 9 the block 4, 5, 6 is shown
        /// (zero-based index 4, and 4/3=1 gives the block starting at index 3), with ellipsis links
        /// leading to the neighbouring blocks.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.NumericPagerField __BuildControl__control8() {
            System.Web.UI.WebControls.NumericPagerField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.NumericPagerField();
            
            #line 86 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ButtonCount = 3;
            
            #line default
            
            #line hidden
            
            #line 86 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ButtonType = System.Web.UI.WebControls.ButtonType.Link;
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the leading pager field, which shows only the first-page « and previous-page ‹
        /// links and renders them as links rather than buttons. Next and last are switched off here
        /// because the trailing field supplies them; turning them on would show those links twice.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.NextPreviousPagerField __BuildControl__control7() {
            System.Web.UI.WebControls.NextPreviousPagerField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.NextPreviousPagerField();
            
            #line 83 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ButtonType = System.Web.UI.WebControls.ButtonType.Link;
            
            #line default
            
            #line hidden
            
            #line 83 "..\QryDesk\AddQuery.aspx"
            @__ctrl.FirstPageText = "«";
            
            #line default
            
            #line hidden
            
            #line 83 "..\QryDesk\AddQuery.aspx"
            @__ctrl.PreviousPageText = "‹";
            
            #line default
            
            #line hidden
            
            #line 83 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ShowFirstPageButton = true;
            
            #line default
            
            #line hidden
            
            #line 83 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ShowNextPageButton = false;
            
            #line default
            
            #line hidden
            
            #line 83 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ShowPreviousPageButton = true;
            
            #line default
            
            #line hidden
            
            #line 83 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ShowLastPageButton = false;
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the trailing pager field, the mirror of the leading one: only the next-page › and
        /// last-page » links are shown. Together with the leading field and the numbered links,
        /// each kind of link appears exactly once.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.NextPreviousPagerField __BuildControl__control9() {
            System.Web.UI.WebControls.NextPreviousPagerField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.NextPreviousPagerField();
            
            #line 88 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ButtonType = System.Web.UI.WebControls.ButtonType.Link;
            
            #line default
            
            #line hidden
            
            #line 88 "..\QryDesk\AddQuery.aspx"
            @__ctrl.LastPageText = "»";
            
            #line default
            
            #line hidden
            
            #line 88 "..\QryDesk\AddQuery.aspx"
            @__ctrl.NextPageText = "›";
            
            #line default
            
            #line hidden
            
            #line 88 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ShowFirstPageButton = false;
            
            #line default
            
            #line hidden
            
            #line 88 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ShowNextPageButton = true;
            
            #line default
            
            #line hidden
            
            #line 88 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ShowPreviousPageButton = false;
            
            #line default
            
            #line hidden
            
            #line 88 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ShowLastPageButton = true;
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the DataPager with five rows per page. No PagedControlID is set; a DataPager
        /// without one searches its parents for an IPageableItemContainer, and inside the layout
        /// template that parent is ListView1. With 12 rows, for example, the pages hold rows 1-5,
        /// 6-10 and 11-12. Changing PageSize changes how many rows each page shows, and with it the
        /// number of pages.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DataPager __BuildControl__control5() {
            System.Web.UI.WebControls.DataPager @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DataPager();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "DataPager1";
            @__ctrl.PageSize = 5;
            // Fields are filled in directly on the pager's own collection instead of through a
            // returned object, so they belong to this pager instance from the start.
            this.__BuildControl__control6(@__ctrl.Fields);
            return @__ctrl;
        }

        /// <summary>
        /// Builds the pager box with class paginationBox and ID divPager. Because it follows the
        /// item placeholder in the layout, the page links render below the rows.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControl__control4() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            @__ctrl.TemplateControl = this;
            
            #line 79 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Attributes["class"] = "paginationBox";
            
            #line default
            
            #line hidden
            
            #line 79 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "divPager";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            global::System.Web.UI.WebControls.DataPager @__ctrl1;
            @__ctrl1 = this.__BuildControl__control5();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the per-row check box chkClose. It has no AutoPostBack and no handler, so ticking
        /// it sends nothing; its state is read only when a later postback arrives. The ToolTip
        /// renders as a title attribute.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.CheckBox __BuildControl__control12() {
            System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CheckBox();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "chkClose";
            @__ctrl.ToolTip = "Select Query";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrPostedBy, which has no binding expression. It renders empty unless
        /// code finds it in the row and sets Text after the row is created.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControl__control13() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            @__ctrl.ID = "ltrPostedBy";
            return @__ctrl;
        }

        /// <summary>
        /// Builds a Label with ID ltrPriority. Although its ID begins like the Literal IDs nearby,
        /// it is a Label, so casting the found control to Literal would throw InvalidCastException.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControl__control16() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "ltrPriority";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the div tdPriority that wraps the priority label in an inner NewlabelLeave div.
        /// Because it has an ID, code can find it per row and hide or restyle the whole priority
        /// block at once.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControl__control15() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            @__ctrl.ID = "tdPriority";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                        <div class=\"NewlabelLeave\">\r\n                                                            "));
            global::System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.__BuildControl__control16();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                        </div>\r\n                                                    "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Label lblReqId. Its text is set while the row binds, through
        /// __DataBinding__control18.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControl__control18() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblReqId";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control18);
            return @__ctrl;
        }
        
        /// <summary>
        /// Runs when the ListView binds this row. The cast requires the label's BindingContainer to
        /// be a ListViewDataItem, so the same handler in another kind of template throws
        /// InvalidCastException. Eval reads HRQueryId from the row's data item and throws if the
        /// item has no such field. Convert.ToString turns null or DBNull into an empty string and
        /// formats numbers with the current culture, so 1042 becomes the text 1042. The value goes
        /// into Text without HTML encoding.
        /// </summary>
        public void __DataBinding__control18(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("HRQueryId"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the per-row Delete button. It has no Click handler; its CommandName deleteRep
        /// bubbles up to ListView1_ItemCommand, which has to compare CommandName to tell it apart
        /// from the reply command on lnkData. Because deleteRep is not one of the ListView's
        /// built-in command names, the ListView deletes nothing on its own and only raises
        /// ItemCommand.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button __BuildControl__control19() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Text = "Delete";
            @__ctrl.CommandName = "deleteRep";
            @__ctrl.ID = "lnkDelete";
            @__ctrl.CssClass = "btnlink fa-pull-right";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the subject label lblSub with class h6. Its text is bound from QuerySub through
        /// __DataBinding__control20.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControl__control20() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblSub";
            @__ctrl.CssClass = "h6";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control20);
            return @__ctrl;
        }
        
        /// <summary>
        /// HTML-encodes the QuerySub value before assigning it, so a subject such as a&lt;b&gt;
        /// renders as the visible text a&lt;b&gt; rather than as a tag. A null or DBNull subject
        /// gives an empty label.
        /// </summary>
        public void __DataBinding__control20(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(this.Eval("QuerySub"), System.Globalization.CultureInfo.CurrentCulture));
        }

        /// <summary>
        /// Builds the pin image beside the subject, one per row. The relative Src begins with ../,
        /// which the browser resolves against the page's own folder, so it points one level above
        /// QryDesk.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlImage __BuildControl__control21() {
            System.Web.UI.HtmlControls.HtmlImage @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlImage();
            @__ctrl.Src = "../images/PushpinHS.png";
            @__ctrl.ID = "imgAttachment";
            @__ctrl.Attributes["style"] = "height: 14px; width: 14px";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Label lblPostedDt, which has no binding expression and is empty until code
        /// sets its text for the row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControl__control22() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblPostedDt";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Label lblQuery, which is also left empty here and filled only by code that
        /// finds it in the row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControl__control23() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblQuery";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the right-hand detail block of a row. It holds four rightContentRow divs, each
        /// built from literal fragments around its controls: the request id with the Delete button,
        /// the subject with the pin image, the posted date, and the query text. The fragment
        /// strings open and close those divs, so the calls must stay in this order.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControl__control17() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            @__ctrl.Attributes["class"] = "rightProfileContent text-black";
            @__ctrl.ID = "divQuery";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            <div class=\"rightContentRow\">\r\n                                                <b>Req. ID:\r\n                                    "));
            global::System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.__BuildControl__control18();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                </b>\r\n                                                "));
            global::System.Web.UI.WebControls.Button @__ctrl2;
            @__ctrl2 = this.__BuildControl__control19();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            </div>\r\n                                            <div class=\"rightContentRow\">\r\n                                                "));
            global::System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.__BuildControl__control20();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.HtmlControls.HtmlImage @__ctrl4;
            @__ctrl4 = this.__BuildControl__control21();
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            </div>\r\n                                            <div class=\"rightContentRow\">\r\n                                                "));
            global::System.Web.UI.WebControls.Label @__ctrl5;
            @__ctrl5 = this.__BuildControl__control22();
            __parser.AddParsedSubObject(@__ctrl5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            </div>\r\n                                            <div class=\"rightContentRow\">\r\n                                                "));
            global::System.Web.UI.WebControls.Label @__ctrl6;
            @__ctrl6 = this.__BuildControl__control23();
            __parser.AddParsedSubObject(@__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            </div>\r\n                                        "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrPendingTime, filled by code. A Literal adds no markup of its own,
        /// so it renders only its text, with no span around it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControl__control24() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            @__ctrl.ID = "ltrPendingTime";
            return @__ctrl;
        }

        /// <summary>
        /// Builds the LinkButton lnkData that wraps most of a row. Clicking it raises the reply
        /// command, which bubbles up to ListView1_ItemCommand with the row's ListViewDataItem in
        /// the event args, so the handler can read that row's hidden fields. Its content alternates
        /// resource slices (offset 5005 for 272 characters, then 5277 for 269) with the priority
        /// div, the detail block and ltrPendingTime, in that fixed order.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.LinkButton __BuildControl__control14() {
            System.Web.UI.WebControls.LinkButton @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.LinkButton();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lnkData";
            @__ctrl.CommandName = "reply";
            @__ctrl.CssClass = "text-black-50";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(5005, 272, true));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl1;
            @__ctrl1 = this.__BuildControl__control15();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                </div>\r\n                                            </div>\r\n                                        </div>\r\n                                        "));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl2;
            @__ctrl2 = this.__BuildControl__control17();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(5277, 269, true));
            global::System.Web.UI.WebControls.Literal @__ctrl3;
            @__ctrl3 = this.__BuildControl__control24();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            </div>\r\n                                        </div>\r\n                                    "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the hidden field hdnHRQueryId. It puts the row's id into the form, so the value
        /// is posted back on every submit and can be read per row on later postbacks, such as
        /// inside ItemCommand.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control25() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnHRQueryId";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control25);
            return @__ctrl;
        }
        
        /// <summary>
        /// Uses the same conversion as the label handler: HRQueryId read from the data item and
        /// converted with the current culture, empty when null. Because it is a form field, its
        /// value on postback is whatever the browser sends back.
        /// </summary>
        public void __DataBinding__control25(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("HRQueryId"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnQueryDate, which keeps each row's QueryDate in the posted
        /// form.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control26() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnQueryDate";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control26);
            return @__ctrl;
        }
        
        /// <summary>
        /// Formats QueryDate with CurrentCulture, so the stored text depends on the culture active
        /// while binding. Parsing it back on a later request with a different culture can fail, or
        /// can swap day and month.
        /// </summary>
        public void __DataBinding__control26(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("QueryDate"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnemp_t_code, which holds the emp_t_code value of the row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control27() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnemp_t_code";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control27);
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies emp_t_code as text. A missing field in the selected rows makes Eval throw during
        /// binding, so the select behind ListView1 has to return a column with this name.
        /// </summary>
        public void __DataBinding__control27(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("emp_t_code"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnemp_name, which holds the row's emp_name.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control28() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnemp_name";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control28);
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies emp_name into the hidden value; null becomes an empty string, so code reading it
        /// cannot tell a missing name from a blank one.
        /// </summary>
        public void __DataBinding__control28(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("emp_name"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnQueryText, which holds the full query text of the row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control29() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnQueryText";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control29);
            return @__ctrl;
        }
        
        /// <summary>
        /// Puts the whole QueryText of every rendered row into the form, so all of it is posted
        /// back with each submit. Long texts enlarge every postback from this view.
        /// </summary>
        public void __DataBinding__control29(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("QueryText"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnIsEditMode for the row's IsEditMode value.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control30() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnIsEditMode";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control30);
            return @__ctrl;
        }
        
        /// <summary>
        /// If IsEditMode is a boolean, Convert.ToString yields True or False with a capital letter
        /// in every culture, so code comparing the value has to match that casing or compare
        /// ignoring case.
        /// </summary>
        public void __DataBinding__control30(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("IsEditMode"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnQuePriority for the row's priority value.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control31() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnQuePriority";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control31);
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies QuePriority as text. An integer priority converts with its plain digits, so 2
        /// becomes 2, with no group separators.
        /// </summary>
        public void __DataBinding__control31(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("QuePriority"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnQueAttachFile for the row's attachment value.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control32() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnQueAttachFile";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control32);
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies QueAttachFile. When the field is null or DBNull the value is an empty string,
        /// which is the only sign here that a row has no attachment.
        /// </summary>
        public void __DataBinding__control32(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("QueAttachFile"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnNoOfReplies for the row's reply count.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control33() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnNoOfReplies";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control33);
            return @__ctrl;
        }
        
        /// <summary>
        /// Converts NoOfReplies with the current culture. The general format Convert.ToString uses
        /// for integers adds no thousands separators, so 1234 stays 1234.
        /// </summary>
        public void __DataBinding__control33(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("NoOfReplies"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnNoOfUnReadReplies for the row's unread count.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control34() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnNoOfUnReadReplies";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control34);
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies NoOfUnReadReplies as text; a row whose count is null gets an empty value rather
        /// than 0.
        /// </summary>
        public void __DataBinding__control34(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("NoOfUnReadReplies"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnPendingDt for the row's PendingDt value.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control35() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnPendingDt";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control35);
            return @__ctrl;
        }
        
        /// <summary>
        /// Formats PendingDt with the current culture, just as QueryDate is formatted, so the same
        /// culture has to be in effect when the value is read back.
        /// </summary>
        public void __DataBinding__control35(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("PendingDt"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnphoto for the row's photo value.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control36() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnphoto";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control36);
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies the photo field as text. A value that is neither a string nor IConvertible is
        /// converted through its ToString, so the result depends on the field's type.
        /// </summary>
        public void __DataBinding__control36(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("photo"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnIsClosed for the row's closed flag.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control37() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnIsClosed";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control37);
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies IsClosed as text: a boolean gives True or False, and a number gives its digits,
        /// such as 0 or 1.
        /// </summary>
        public void __DataBinding__control37(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("IsClosed"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnCloseRemark for the row's closing remark.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control38() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnCloseRemark";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control38);
            return @__ctrl;
        }
        
        /// <summary>
        /// Reads the data field IsCloseRemark, so the rows bound to ListView1 must carry a field
        /// with exactly that name, or Eval throws during binding.
        /// </summary>
        public void __DataBinding__control38(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("IsCloseRemark"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnQueHRCategoryId for the row's category id.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control39() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnQueHRCategoryId";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control39);
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies QueHRCategoryId as text, for comparison with category values on later postbacks.
        /// </summary>
        public void __DataBinding__control39(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("QueHRCategoryId"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnQueryHRSubCategoryId for the row's sub category id.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control40() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnQueryHRSubCategoryId";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control40);
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies QueryHRSubCategoryId as text; it is empty when the row has no sub category.
        /// </summary>
        public void __DataBinding__control40(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("QueryHRSubCategoryId"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the hidden field hdnTotalQueryCount. Because it sits in the item template, one
        /// copy exists for each rendered row, and only the rows of the current page are rendered.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control41() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.ID = "hdnTotalQueryCount";
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control41);
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies TotalQueryCount from the row. Since the value is read separately for each row,
        /// every copy holds whatever the data source returned for its own row.
        /// </summary>
        public void __DataBinding__control41(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("TotalQueryCount"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the root div divMQuery of each row. Inside rowContentEmp it holds the check box
        /// and posted-by literal in the left column, then lnkData, then seventeen hidden fields,
        /// from hdnHRQueryId through hdnTotalQueryCount. Every ID here is scoped by the row's
        /// naming container, so e.Item.FindControl finds them by these plain IDs.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControl__control11() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            // Setting TemplateControl to the page makes controls inside the row resolve URLs and
            // bindings against this page, even though the ListView instantiates them.
            @__ctrl.TemplateControl = this;
            @__ctrl.Attributes["class"] = "boxContent";
            @__ctrl.ID = "divMQuery";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                <div class=\"rowContentEmp\">\r\n                                    <div class=\"leftContentRow\">\r\n                                        "));
            global::System.Web.UI.WebControls.CheckBox @__ctrl1;
            @__ctrl1 = this.__BuildControl__control12();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                        "));
            global::System.Web.UI.WebControls.Literal @__ctrl2;
            @__ctrl2 = this.__BuildControl__control13();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    </div>\r\n                                    "));
            global::System.Web.UI.WebControls.LinkButton @__ctrl3;
            @__ctrl3 = this.__BuildControl__control14();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl4;
            @__ctrl4 = this.__BuildControl__control25();
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl5;
            @__ctrl5 = this.__BuildControl__control26();
            __parser.AddParsedSubObject(@__ctrl5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl6;
            @__ctrl6 = this.__BuildControl__control27();
            __parser.AddParsedSubObject(@__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl7;
            @__ctrl7 = this.__BuildControl__control28();
            __parser.AddParsedSubObject(@__ctrl7);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl8;
            @__ctrl8 = this.__BuildControl__control29();
            __parser.AddParsedSubObject(@__ctrl8);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl9;
            @__ctrl9 = this.__BuildControl__control30();
            __parser.AddParsedSubObject(@__ctrl9);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl10;
            @__ctrl10 = this.__BuildControl__control31();
            __parser.AddParsedSubObject(@__ctrl10);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl11;
            @__ctrl11 = this.__BuildControl__control32();
            __parser.AddParsedSubObject(@__ctrl11);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl12;
            @__ctrl12 = this.__BuildControl__control33();
            __parser.AddParsedSubObject(@__ctrl12);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl13;
            @__ctrl13 = this.__BuildControl__control34();
            __parser.AddParsedSubObject(@__ctrl13);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl14;
            @__ctrl14 = this.__BuildControl__control35();
            __parser.AddParsedSubObject(@__ctrl14);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl15;
            @__ctrl15 = this.__BuildControl__control36();
            __parser.AddParsedSubObject(@__ctrl15);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl16;
            @__ctrl16 = this.__BuildControl__control37();
            __parser.AddParsedSubObject(@__ctrl16);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl17;
            @__ctrl17 = this.__BuildControl__control38();
            __parser.AddParsedSubObject(@__ctrl17);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl18;
            @__ctrl18 = this.__BuildControl__control39();
            __parser.AddParsedSubObject(@__ctrl18);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl19;
            @__ctrl19 = this.__BuildControl__control40();
            __parser.AddParsedSubObject(@__ctrl19);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl20;
            @__ctrl20 = this.__BuildControl__control41();
            __parser.AddParsedSubObject(@__ctrl20);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the ListView that lists queries. LayoutTemplate supplies the frame and pager, and
        /// ItemTemplate supplies one block per row. With DataSourceID set, the ListView binds
        /// itself when it first needs data and again after paging, raising ItemDataBound for each
        /// row and then DataBound once after all rows.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListView __BuildControlListView1() {
            System.Web.UI.WebControls.ListView @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListView();
            
            #line 60 "..\QryDesk\AddQuery.aspx"
            this.ListView1 = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 60 "..\QryDesk\AddQuery.aspx"
            // The layout builder is wrapped as a template, so __BuildControl__control2 runs only
            // when the ListView creates its layout, not here.
            @__ctrl.LayoutTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control2));
            
            #line default
            
            #line hidden
            
            #line 60 "..\QryDesk\AddQuery.aspx"
            // The item template is bindable, but it is given a null extraction method, so no
            // values are pulled back out of the row controls for two-way binding.
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control10), null);
            
            #line default
            
            #line hidden
            
            #line 60 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ListView1";
            
            #line default
            
            #line hidden
            
            #line 60 "..\QryDesk\AddQuery.aspx"
            // The ID is resolved when binding starts, and it must match the SqlDataSource1 control
            // that divlistview places beside the ListView.
            @__ctrl.DataSourceID = "SqlDataSource1";
            
            #line default
            
            #line hidden
            
            #line 60 "..\QryDesk\AddQuery.aspx"
            // PagePropertiesChanged fires after the DataPager changes StartRowIndex or
            // MaximumRows, before the rebind for the new page.
            @__ctrl.PagePropertiesChanged += new System.EventHandler(this.ListView1_PagePropertiesChanged);
            
            #line default
            
            #line hidden
            
            #line 60 "..\QryDesk\AddQuery.aspx"
            // ItemDataBound is raised for each row after that row's DataBinding handlers have
            // filled its labels and hidden fields, so the handler can read those values.
            @__ctrl.ItemDataBound += new System.EventHandler<System.Web.UI.WebControls.ListViewItemEventArgs>(this.ListView1_ItemDataBound);
            
            #line default
            
            #line hidden
            
            #line 60 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBound += new System.EventHandler(this.ListView1_DataBound);
            
            #line default
            
            #line hidden
            
            #line 60 "..\QryDesk\AddQuery.aspx"
            // ItemCommand receives both row commands, deleteRep and reply, together with the row
            // that raised them.
            @__ctrl.ItemCommand += new System.EventHandler<System.Web.UI.WebControls.ListViewCommandEventArgs>(this.ListView1_ItemCommand);
            
            #line default
            
            #line hidden
            
            #line 60 "..\QryDesk\AddQuery.aspx"
            // SelectedIndexChanged fires only for a Select command. The row buttons here raise
            // deleteRep and reply, and neither of those selects a row.
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.ListView1_SelectedIndexChanged);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds a server div that groups ListView1 with its data source, so both can be shown or
        /// hidden together through the divlistview field. A plain div is not a naming container, so
        /// the ListView still finds SqlDataSource1 by ID.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivlistview() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            
            #line 77 "..\QryDesk\AddQuery.aspx"
            this.divlistview = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 77 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "divlistview";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
            global::System.Web.UI.WebControls.ListView @__ctrl1;
            @__ctrl1 = this.__BuildControlListView1();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
            global::System.Web.UI.WebControls.SqlDataSource @__ctrl2;
            @__ctrl2 = this.__BuildControlSqlDataSource1();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the data source for ListView1. After each select it raises Selected, giving
        /// SqlDataSource1_Selected1 the number of affected rows and any exception. If the handler
        /// sets ExceptionHandled, a select error is not rethrown. The connection and commands are
        /// not set in this builder.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.SqlDataSource __BuildControlSqlDataSource1() {
            System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            
            #line 93 "..\QryDesk\AddQuery.aspx"
            this.SqlDataSource1 = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 93 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "SqlDataSource1";
            
            #line default
            
            #line hidden
            
            #line 93 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Selected += new System.Web.UI.WebControls.SqlDataSourceStatusEventHandler(this.SqlDataSource1_Selected1);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the message label in view1's errorDivBlock. It is a separate control from lblMsg
        /// in view2, so text set on one does not appear in the other view.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblMsg1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 97 "..\QryDesk\AddQuery.aspx"
            this.lblMsg1 = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 97 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblMsg1";
            
            #line default
            
            #line hidden
            
            #line 97 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "lblMsg noFound";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the error label for view1. ForeColor renders as an inline color style, which
        /// takes precedence over colors from a plain stylesheet rule.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblErr1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 98 "..\QryDesk\AddQuery.aspx"
            this.lblErr1 = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 98 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblErr1";
            
            #line default
            
            #line hidden
            
            #line 98 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the caption for the bulk close remark. The asterisk is only part of the text;
        /// nothing in this builder requires a value.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblCloseAllRemark() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 104 "..\QryDesk\AddQuery.aspx"
            this.lblCloseAllRemark = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 104 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblCloseAllRemark";
            
            #line default
            
            #line hidden
            
            #line 104 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "CloseRemark: *";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the remark box for closing several queries at once. MultiLine renders a textarea
        /// with three visible rows. A MaxLength would have no effect in this mode, so the length of
        /// the remark is not limited here.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtCloseQueryRemark() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 107 "..\QryDesk\AddQuery.aspx"
            this.txtCloseQueryRemark = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 108 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "txtCloseQueryRemark";
            
            #line default
            
            #line hidden
            
            #line 108 "..\QryDesk\AddQuery.aspx"
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine;
            
            #line default
            
            #line hidden
            
            #line 108 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Rows = 3;
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the bulk close button. OnClientClick returns the result of validateselection(),
        /// so when that script returns false the browser cancels the submit and
        /// btnCloseAllQuery_Click never runs. When it returns true the form posts and the handler
        /// runs. The script check runs only in the browser; the server handler runs for any
        /// postback that names this button.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button __BuildControlbtnCloseAllQuery() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            
            #line 109 "..\QryDesk\AddQuery.aspx"
            this.btnCloseAllQuery = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 117 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "btnCloseAllQuery";
            
            #line default
            
            #line hidden
            
            #line 117 "..\QryDesk\AddQuery.aspx"
            @__ctrl.OnClientClick = "return validateselection()";
            
            #line default
            
            #line hidden
            
            #line 111 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Close Queries";
            
            #line default
            
            #line hidden
            
            #line 117 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "input1 bgbutton";
            
            #line default
            
            #line hidden
            
            #line 117 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Click += new System.EventHandler(this.btnCloseAllQuery_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the first view: the add button, the two date filters, the filter panel, the
        /// is-closed filter, the query list, the messages and the bulk close controls. These
        /// controls are created on every request even while view2 is active, but a MultiView
        /// renders only the active view's contents.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.View __BuildControlview1() {
            System.Web.UI.WebControls.View @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.View();
            
            #line 17 "..\QryDesk\AddQuery.aspx"
            this.view1 = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 17 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "view1";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // The fragments here open the leaveBox and leaveRow divs; each later fragment closes
            // what the previous one opened, so the calls have to stay in this sequence.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <div class=\"leaveBox\">\r\n                    <div class=\"leaveRow\">\r\n                        "));
            global::System.Web.UI.WebControls.Button @__ctrl1;
            @__ctrl1 = this.__BuildControlbtnAdd();
            __parser.AddParsedSubObject(@__ctrl1);
            // The date filter rows carry the class hidden in their markup. How that class is
            // styled is decided by the stylesheet, not here.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    <div class=\"leaveRow hidden\">\r\n                        <div class=\"leaveLabel\">\r\n                            From Date\r\n                        </div>\r\n                        "));
            global::System.Web.UI.WebControls.TextBox @__ctrl2;
            @__ctrl2 = this.__BuildControltxtfltrFromDate();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    <div class=\"leaveRow hidden\">\r\n                        <div class=\"leaveLabel\">\r\n                            To Date\r\n                        </div>\r\n                        "));
            global::System.Web.UI.WebControls.TextBox @__ctrl3;
            @__ctrl3 = this.__BuildControltxtfltrToDate();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    "));
            global::System.Web.UI.WebControls.Panel @__ctrl4;
            @__ctrl4 = this.__BuildControlpnlApprMenu();
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    <div class=\"leaveRow\">\r\n                        <div class=\"leaveLabel\">\r\n                            "));
            global::System.Web.UI.WebControls.Label @__ctrl5;
            @__ctrl5 = this.__BuildControlLabel1();
            __parser.AddParsedSubObject(@__ctrl5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div>\r\n                            "));
            global::System.Web.UI.WebControls.DropDownList @__ctrl6;
            @__ctrl6 = this.__BuildControldrpIsClosed();
            __parser.AddParsedSubObject(@__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    </div>\r\n                </di" +
                        "v>\r\n                "));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl7;
            @__ctrl7 = this.__BuildControldivlistview();
            __parser.AddParsedSubObject(@__ctrl7);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <div class=\"clear\">\r\n                </div>\r\n                <div class=" +
                        "\"errorDivBlock\">\r\n                    "));
            global::System.Web.UI.WebControls.Label @__ctrl8;
            @__ctrl8 = this.__BuildControllblMsg1();
            __parser.AddParsedSubObject(@__ctrl8);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
            global::System.Web.UI.WebControls.Label @__ctrl9;
            @__ctrl9 = this.__BuildControllblErr1();
            __parser.AddParsedSubObject(@__ctrl9);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n                <div class=\"leaveRow\">\r\n                    <div class" +
                        "=\"leaveLabel\">\r\n                        "));
            global::System.Web.UI.WebControls.Label @__ctrl10;
            @__ctrl10 = this.__BuildControllblCloseAllRemark();
            __parser.AddParsedSubObject(@__ctrl10);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    <div class=\"leaveInput\"  style=\"margin: 3% 0%;\">\r\n                        "));
            global::System.Web.UI.WebControls.TextBox @__ctrl11;
            @__ctrl11 = this.__BuildControltxtCloseQueryRemark();
            __parser.AddParsedSubObject(@__ctrl11);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                    "));
            global::System.Web.UI.WebControls.Button @__ctrl12;
            @__ctrl12 = this.__BuildControlbtnCloseAllQuery();
            __parser.AddParsedSubObject(@__ctrl12);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n                </div>\r\n            "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Back link at the top of view2. No NavigateUrl is set here, so until code
        /// assigns one, it renders as an anchor without an href.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HyperLink __BuildControlbtnBack() {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HyperLink();
            
            #line 128 "..\QryDesk\AddQuery.aspx"
            this.btnBack = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 132 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "btnBack";
            
            #line default
            
            #line hidden
            
            #line 132 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "backArrow";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 130 "..\QryDesk\AddQuery.aspx"
            // Convert.ToString of a string returns the same string, so the link text is the word
            // Back with its surrounding whitespace. Assigning the link's Text in code would
            // replace this child.
            __parser.AddParsedSubObject(new LiteralControl(System.Convert.ToString("\r\n                        Back\r\n                    ", System.Globalization.CultureInfo.CurrentCulture)));
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal for the selected query's priority in view2. It sits inside
        /// tdDispPriority, so the whole row can be hidden with one Visible switch.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControlltrDispPriority() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            
            #line 136 "..\QryDesk\AddQuery.aspx"
            this.ltrDispPriority = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 137 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrDispPriority";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the div tdDispPriority with class leaveRow. Because it has an ID and a field,
        /// code can hide the priority line without touching the other details.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControltdDispPriority() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            
            #line 134 "..\QryDesk\AddQuery.aspx"
            this.tdDispPriority = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 134 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Attributes["class"] = "leaveRow";
            
            #line default
            
            #line hidden
            
            #line 137 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "tdDispPriority";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            global::System.Web.UI.WebControls.Literal @__ctrl1;
            @__ctrl1 = this.__BuildControlltrDispPriority();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the label for the query id in the details panel, in 12 point text. It starts with
        /// empty text and shows nothing until code sets it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblDisHRQueryId() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 142 "..\QryDesk\AddQuery.aspx"
            this.lblDisHRQueryId = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 142 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblDisHRQueryId";
            
            #line default
            
            #line hidden
            
            #line 142 "..\QryDesk\AddQuery.aspx"
            // The size is set in points through a FontUnit, and it renders as an inline font-size
            // style that overrides stylesheet sizes.
            @__ctrl.Font.Size = new System.Web.UI.WebControls.FontUnit(new System.Web.UI.WebControls.Unit(12D, System.Web.UI.WebControls.UnitType.Point));
            
            #line default
            
            #line hidden
            
            #line 142 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the label for the selected query's subject, also 12 point and empty at first.
        /// Text assigned to a Label renders without encoding, so whatever is assigned appears in
        /// the page as is.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblDispQuerySub() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 143 "..\QryDesk\AddQuery.aspx"
            this.lblDispQuerySub = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 143 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblDispQuerySub";
            
            #line default
            
            #line hidden
            
            #line 143 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Font.Size = new System.Web.UI.WebControls.FontUnit(new System.Web.UI.WebControls.Unit(12D, System.Web.UI.WebControls.UnitType.Point));
            
            #line default
            
            #line hidden
            
            #line 143 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the pin image in the details panel. Its relative Src has no leading ../, so the
        /// browser resolves it inside the page's own folder. Code can set Visible on
        /// imgDispAttachment to show it only when an attachment exists.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlImage __BuildControlimgDispAttachment() {
            System.Web.UI.HtmlControls.HtmlImage @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlImage();
            
            #line 144 "..\QryDesk\AddQuery.aspx"
            this.imgDispAttachment = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 144 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Src = "images/PushpinHS.png";
            
            #line default
            
            #line hidden
            
            #line 144 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "imgDispAttachment";
            
            #line default
            
            #line hidden
            
            #line 144 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Attributes["style"] = "height: 14px; width: 14px";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrDispPosted for the posted-by line of the details panel, empty
        /// until code fills it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControlltrDispPosted() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            
            #line 145 "..\QryDesk\AddQuery.aspx"
            this.ltrDispPosted = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 146 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrDispPosted";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrDispCategory. It shares a leaveRow with the sub category and
        /// branch literals, so their texts render next to each other without separators unless the
        /// assigned text includes them.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControlltrDispCategory() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            
            #line 147 "..\QryDesk\AddQuery.aspx"
            this.ltrDispCategory = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 148 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrDispCategory";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrDispSubCategory, which renders right after the category text in
        /// the same row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControlltrDispSubCategory() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            
            #line 149 "..\QryDesk\AddQuery.aspx"
            this.ltrDispSubCategory = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 150 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrDispSubCategory";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrDispBranch, the last of the three values in that row.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControlltrDispBranch() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            
            #line 151 "..\QryDesk\AddQuery.aspx"
            this.ltrDispBranch = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 152 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrDispBranch";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrDispAttachCaption, which renders directly before the attachment
        /// link.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControlltrDispAttachCaption() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            
            #line 153 "..\QryDesk\AddQuery.aspx"
            this.ltrDispAttachCaption = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 154 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrDispAttachCaption";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the attachment link in the details panel, with class DocLink. Neither a URL nor a
        /// text is set here, so the link renders empty until code assigns them.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HyperLink __BuildControllnkDispQueAttachFile() {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HyperLink();
            
            #line 155 "..\QryDesk\AddQuery.aspx"
            this.lnkDispQueAttachFile = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 155 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lnkDispQueAttachFile";
            
            #line default
            
            #line hidden
            
            #line 155 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "DocLink";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrDispCloseDt for the closing date, inside pnlDispQueryClosed.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControlltrDispCloseDt() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            
            #line 163 "..\QryDesk\AddQuery.aspx"
            this.ltrDispCloseDt = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 164 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrDispCloseDt";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrDispCloseRemark for the closing remark, in the row below the close
        /// date.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControlltrDispCloseRemark() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            
            #line 165 "..\QryDesk\AddQuery.aspx"
            this.ltrDispCloseRemark = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 166 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrDispCloseRemark";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the panel grouping the close date and remark. Setting Visible on
        /// pnlDispQueryClosed shows or hides both lines together, for example for a query that is
        /// still open.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel __BuildControlpnlDispQueryClosed() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            
            #line 161 "..\QryDesk\AddQuery.aspx"
            this.pnlDispQueryClosed = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 162 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "pnlDispQueryClosed";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            <div class=\"leaveRow\">\r\n                                "));
            global::System.Web.UI.WebControls.Literal @__ctrl1;
            @__ctrl1 = this.__BuildControlltrDispCloseDt();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"leaveRow" +
                        "\">\r\n                                "));
            global::System.Web.UI.WebControls.Literal @__ctrl2;
            @__ctrl2 = this.__BuildControlltrDispCloseRemark();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                        "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal for the query description. In the default mode a Literal emits its
        /// text unchanged, so any HTML in the assigned text is sent to the browser as HTML.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControlltrDispQueryDesc() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            
            #line 169 "..\QryDesk\AddQuery.aspx"
            this.ltrDispQueryDesc = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 169 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrDispQueryDesc";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the source for Accordion1, which refers to it through DataSourceID. It is added
        /// just before the accordion in the same panel. The connection and commands have to be
        /// present on SqlDataSource3 before the accordion binds.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.SqlDataSource __BuildControlSqlDataSource3() {
            System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            
            #line 198 "..\QryDesk\AddQuery.aspx"
            this.SqlDataSource3 = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 198 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "SqlDataSource3";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrRPriority in each accordion header; code has to find it in the
        /// pane to fill it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControl__control44() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            
            #line 217 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrRPriority";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the cell-like div tdRPriority, with an inline 30px width and centred alignment.
        /// It has an ID, so code can hide a pane's priority cell.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControl__control43() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            @__ctrl.TemplateControl = this;
            
            #line 211 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "tdRPriority";
            
            #line default
            
            #line hidden
            
            #line 216 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Attributes["style"] = "width: 30px; vertical-align: middle; text-align: center";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    "));
            global::System.Web.UI.WebControls.Literal @__ctrl1;
            @__ctrl1 = this.__BuildControl__control44();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrRPostedBy for each header; it is not bound, so it stays empty
        /// unless code sets it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControl__control45() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            @__ctrl.TemplateControl = this;
            
            #line 222 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrRPostedBy";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrRPostedDt, which renders right after the posted-by text in the
        /// same cell.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControl__control46() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            @__ctrl.TemplateControl = this;
            
            #line 223 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrRPostedDt";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the pin image in each accordion header, with the same relative Src and 14px size
        /// as the details image. It is followed by a line break.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlImage __BuildControl__control47() {
            System.Web.UI.HtmlControls.HtmlImage @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlImage();
            @__ctrl.TemplateControl = this;
            
            #line 225 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Src = "images/PushpinHS.png";
            
            #line default
            
            #line hidden
            
            #line 226 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "imgRAttachment";
            
            #line default
            
            #line hidden
            
            #line 226 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Attributes["style"] = "height: 14px; width: 14px";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrRSubject, bound from QuerySub through __DataBinding__control48.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControl__control48() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            @__ctrl.TemplateControl = this;
            
            #line 227 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrRSubject";
            
            #line default
            
            #line hidden
            
            #line 227 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control48);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Runs when the Accordion binds a pane. The cast needs an AccordionContentPanel as binding
        /// container; both the header and the content of a pane are built inside one. QuerySub is
        /// HTML-encoded before assignment, so markup in a subject shows as text, and a null subject
        /// gives an empty string.
        /// </summary>
        public void __DataBinding__control48(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Literal)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));

            #line 227 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(this.Eval("QuerySub"), System.Globalization.CultureInfo.CurrentCulture));
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds the attachment link in each accordion content pane, with class DocLink and no URL
        /// set here.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HyperLink __BuildControl__control59() {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HyperLink();
            @__ctrl.TemplateControl = this;
            
            #line 237 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line default
            
            #line hidden
            
            #line 238 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lnkRQueAttachFile";
            
            #line default
            
            #line hidden
            
            #line 237 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "DocLink";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrRQueryDesc, bound through __DataBinding__control60.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControl__control60() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            @__ctrl.TemplateControl = this;
            
            #line 241 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrRQueryDesc";
            
            #line default
            
            #line hidden
            
            #line 240 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control60);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Converts QueryText to a string, empty when null, passes it through QueryTextHtml from
        /// the base class, and assigns the result unchanged. A Literal does not encode its text, so
        /// whatever QueryTextHtml returns is exactly what the browser receives as markup.
        /// </summary>
        public void __DataBinding__control60(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Literal)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));

            #line 241 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = QueryTextHtml(System.Convert.ToString(this.Eval("QueryText"), System.Globalization.CultureInfo.CurrentCulture));
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds the hidden field hdnRQueryDate in each accordion header.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control49() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.TemplateControl = this;
            
            #line 229 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnRQueryDate";
            
            #line default
            
            #line hidden
            
            #line 228 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control49);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Formats QueryDate with the current culture, like the ListView copy, so reading it back
        /// depends on the same culture.
        /// </summary>
        public void __DataBinding__control49(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));
            
            #line 228 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Value = System.Convert.ToString(this.Eval("QueryDate"), System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds the hidden field hdnRQueAttachFile1 in the header. Its ID differs from
        /// hdnRQueAttachFile in the content template, even though both are bound from the same
        /// field.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control50() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.TemplateControl = this;
            
            #line 230 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnRQueAttachFile1";
            
            #line default
            
            #line hidden
            
            #line 229 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control50);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies QueAttachFile into the header pane; it is empty when the row has no attachment.
        /// </summary>
        public void __DataBinding__control50(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));
            
            #line 229 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Value = System.Convert.ToString(this.Eval("QueAttachFile"), System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds the hidden field hdnRemp_name for the header pane.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control51() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.TemplateControl = this;
            
            #line 231 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnRemp_name";
            
            #line default
            
            #line hidden
            
            #line 230 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control51);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies emp_name; the select behind SqlDataSource3 has to return this field or Eval
        /// throws while the accordion binds.
        /// </summary>
        public void __DataBinding__control51(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));
            
            #line 230 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Value = System.Convert.ToString(this.Eval("emp_name"), System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds the hidden field hdnRemp_t_code1 in the header, separate from hdnRemp_t_code in
        /// the content pane.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control52() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.TemplateControl = this;
            
            #line 232 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnRemp_t_code1";
            
            #line default
            
            #line hidden
            
            #line 231 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control52);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies emp_t_code into the header copy of the value.
        /// </summary>
        public void __DataBinding__control52(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));
            
            #line 231 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Value = System.Convert.ToString(this.Eval("emp_t_code"), System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds the hidden field hdnRIsEditMode for each pane.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control53() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.TemplateControl = this;
            
            #line 233 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnRIsEditMode";
            
            #line default
            
            #line hidden
            
            #line 232 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control53);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies IsEditMode; a boolean becomes True or False regardless of culture.
        /// </summary>
        public void __DataBinding__control53(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));
            
            #line 232 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Value = System.Convert.ToString(this.Eval("IsEditMode"), System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds a header hidden field with ID hdnQuePriority, the same ID used in the ListView
        /// rows. The two do not clash, because each sits in a different naming container.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control54() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.TemplateControl = this;
            
            #line 234 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnQuePriority";
            
            #line default
            
            #line hidden
            
            #line 233 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control54);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies QuePriority for the pane. For an integer priority the text is its plain digits.
        /// </summary>
        public void __DataBinding__control54(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));
            
            #line 233 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Value = System.Convert.ToString(this.Eval("QuePriority"), System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds the Accordion HeaderTemplate once for each pane. A resource slice (offset 5546,
        /// 260 characters) opens a table. Then come the priority cell, the posted-by and
        /// posted-date literals, the pin image, the subject and six hidden fields holding row
        /// values. The final fragment closes the cell, row and table opened by the slice, so the
        /// two must stay matched.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control42(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(5546, 260, true));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl1;
            @__ctrl1 = this.__BuildControl__control43();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            </td>\r\n                                            <td>\r\n" +
                        "                                                "));
            global::System.Web.UI.WebControls.Literal @__ctrl2;
            @__ctrl2 = this.__BuildControl__control45();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.WebControls.Literal @__ctrl3;
            @__ctrl3 = this.__BuildControl__control46();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.HtmlControls.HtmlImage @__ctrl4;
            @__ctrl4 = this.__BuildControl__control47();
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n                                                "));
            global::System.Web.UI.WebControls.Literal @__ctrl5;
            @__ctrl5 = this.__BuildControl__control48();
            __parser.AddParsedSubObject(@__ctrl5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl6;
            @__ctrl6 = this.__BuildControl__control49();
            __parser.AddParsedSubObject(@__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl7;
            @__ctrl7 = this.__BuildControl__control50();
            __parser.AddParsedSubObject(@__ctrl7);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl8;
            @__ctrl8 = this.__BuildControl__control51();
            __parser.AddParsedSubObject(@__ctrl8);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl9;
            @__ctrl9 = this.__BuildControl__control52();
            __parser.AddParsedSubObject(@__ctrl9);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl10;
            @__ctrl10 = this.__BuildControl__control53();
            __parser.AddParsedSubObject(@__ctrl10);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl11;
            @__ctrl11 = this.__BuildControl__control54();
            __parser.AddParsedSubObject(@__ctrl11);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            </td>\r\n                                        </" +
                        "tr>\r\n                                    </table>\r\n                                "));
        }

        /// <summary>
        /// Builds the Literal ltrRQueHRCategoryName in the content pane. It is unbound; the name
        /// also reaches the page through hdnRQueHRCategoryName.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControl__control56() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            @__ctrl.TemplateControl = this;
            
            #line 253 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrRQueHRCategoryName";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrRQueryHRSubCategoryName, which has its bound counterpart in
        /// hdnRQueryHRSubCategoryName.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControl__control57() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            @__ctrl.TemplateControl = this;
            
            #line 254 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrRQueryHRSubCategoryName";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrRAttachCaption, which renders directly before the pane's
        /// attachment link.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControl__control58() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            @__ctrl.TemplateControl = this;
            
            #line 255 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrRAttachCaption";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the hidden field hdnRQueHRCategoryName in the content pane.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control61() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.TemplateControl = this;
            
            #line 247 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnRQueHRCategoryName";
            
            #line default
            
            #line hidden
            
            #line 246 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control61);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies QueHRCategoryName. Code handling the pane after binding can read it here and copy
        /// it into the matching literal.
        /// </summary>
        public void __DataBinding__control61(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));
            
            #line 246 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Value = System.Convert.ToString(this.Eval("QueHRCategoryName"), System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds the hidden field hdnRQueryHRSubCategoryName in the content pane.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control62() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.TemplateControl = this;
            
            #line 248 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnRQueryHRSubCategoryName";
            
            #line default
            
            #line hidden
            
            #line 247 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control62);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies QueryHRSubCategoryName; it is empty when null.
        /// </summary>
        public void __DataBinding__control62(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));
            
            #line 247 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Value = System.Convert.ToString(this.Eval("QueryHRSubCategoryName"), System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds the hidden field hdnRQueAttachFile in the content pane.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control63() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.TemplateControl = this;
            
            #line 249 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnRQueAttachFile";
            
            #line default
            
            #line hidden
            
            #line 248 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control63);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies QueAttachFile; an empty value is the only sign here that the pane has no file to
        /// link to.
        /// </summary>
        public void __DataBinding__control63(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));
            
            #line 248 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Value = System.Convert.ToString(this.Eval("QueAttachFile"), System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds the hidden field hdnRemp_t_code in the content pane.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control64() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.TemplateControl = this;
            
            #line 250 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnRemp_t_code";
            
            #line default
            
            #line hidden
            
            #line 249 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control64);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies emp_t_code for the content pane; the header holds the same value in
        /// hdnRemp_t_code1.
        /// </summary>
        public void __DataBinding__control64(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));
            
            #line 249 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Value = System.Convert.ToString(this.Eval("emp_t_code"), System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds the hidden field hdnRIsClosed for each pane.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control65() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.TemplateControl = this;
            
            #line 251 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnRIsClosed";
            
            #line default
            
            #line hidden
            
            #line 250 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control65);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Copies IsClosed: a boolean gives True or False, and a number gives its digits.
        /// </summary>
        public void __DataBinding__control65(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));
            
            #line 250 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Value = System.Convert.ToString(this.Eval("IsClosed"), System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds the hidden field hdnRCloseDt for the pane's closing date.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control66() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.TemplateControl = this;
            
            #line 252 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnRCloseDt";
            
            #line default
            
            #line hidden
            
            #line 251 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control66);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Formats CloseDt with the current culture, and yields an empty string for a pane that was
        /// never closed and so has a null date.
        /// </summary>
        public void __DataBinding__control66(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));
            
            #line 251 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Value = System.Convert.ToString(this.Eval("CloseDt"), System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds the hidden field hdnRCloseRemark for the pane's remark.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control67() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            @__ctrl.TemplateControl = this;
            
            #line 253 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnRCloseRemark";
            
            #line default
            
            #line hidden
            
            #line 252 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataBinding += new System.EventHandler(this.__DataBinding__control67);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Reads the field CloseRemark, whereas the ListView rows read IsCloseRemark; each data
        /// source has to supply the name its template asks for.
        /// </summary>
        public void __DataBinding__control67(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            AjaxControlToolkit.AccordionContentPanel Container;
            Container = ((AjaxControlToolkit.AccordionContentPanel)(@__ctrl.BindingContainer));
            
            #line 252 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Value = System.Convert.ToString(this.Eval("CloseRemark"), System.Globalization.CultureInfo.CurrentCulture);
            
            #line default
            
            #line hidden
        }

        /// <summary>
        /// Builds the Accordion ContentTemplate for each pane. A small table holds category, sub
        /// category, and attachment caption with link. Then a resource slice (offset 5806, 324
        /// characters) leads into the description literal, followed by seven hidden fields. The
        /// last fragment closes the table, so new controls have to be inserted before it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control55(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    <table width=\"100%\" border=\"0\">\r\n                                        <tr>\r\n                                            <td>\r\n                                                "));
            global::System.Web.UI.WebControls.Literal @__ctrl1;
            @__ctrl1 = this.__BuildControl__control56();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            </td>\r\n                                        </tr>\r\n                                        <tr>\r\n                                            <td>\r\n                                                "));
            global::System.Web.UI.WebControls.Literal @__ctrl2;
            @__ctrl2 = this.__BuildControl__control57();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            </td>\r\n                                        </tr>\r\n                                        <tr>\r\n                                            <td>\r\n                                                "));
            global::System.Web.UI.WebControls.Literal @__ctrl3;
            @__ctrl3 = this.__BuildControl__control58();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.WebControls.HyperLink @__ctrl4;
            @__ctrl4 = this.__BuildControl__control59();
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(5806, 324, true));
            global::System.Web.UI.WebControls.Literal @__ctrl5;
            @__ctrl5 = this.__BuildControl__control60();
            __parser.AddParsedSubObject(@__ctrl5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                </div>\r\n                                                "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl6;
            @__ctrl6 = this.__BuildControl__control61();
            __parser.AddParsedSubObject(@__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl7;
            @__ctrl7 = this.__BuildControl__control62();
            __parser.AddParsedSubObject(@__ctrl7);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl8;
            @__ctrl8 = this.__BuildControl__control63();
            __parser.AddParsedSubObject(@__ctrl8);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl9;
            @__ctrl9 = this.__BuildControl__control64();
            __parser.AddParsedSubObject(@__ctrl9);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl10;
            @__ctrl10 = this.__BuildControl__control65();
            __parser.AddParsedSubObject(@__ctrl10);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl11;
            @__ctrl11 = this.__BuildControl__control66();
            __parser.AddParsedSubObject(@__ctrl11);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl12;
            @__ctrl12 = this.__BuildControl__control67();
            __parser.AddParsedSubObject(@__ctrl12);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            </td>\r\n                                        </tr>\r\n                                    </table>\r\n                                "));
        }

        /// <summary>
        /// Builds the Accordion bound to SqlDataSource3; each data row becomes one pane made from
        /// the header and content templates. RequireOpenedPane false lets the user collapse every
        /// pane, and FadeTransitions animates switching between panes. Accordion1_ItemDataBound
        /// runs for each pane after it binds.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private AjaxControlToolkit.Accordion __BuildControlAccordion1() {
            AjaxControlToolkit.Accordion @__ctrl;
            @__ctrl = new AjaxControlToolkit.Accordion();
            
            #line 205 "..\QryDesk\AddQuery.aspx"
            this.Accordion1 = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 208 "..\QryDesk\AddQuery.aspx"
            // The header builder is wrapped as a template, so __BuildControl__control42 runs once
            // per pane during binding, not when the accordion is created.
            @__ctrl.HeaderTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control42));
            
            #line default
            
            #line hidden
            
            #line 213 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control55));
            
            #line default
            
            #line hidden
            
            #line 205 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "Accordion1";
            
            #line default
            
            #line hidden
            
            #line 200 "..\QryDesk\AddQuery.aspx"
            @__ctrl.DataSourceID = "SqlDataSource3";
            
            #line default
            
            #line hidden
            
            #line 204 "..\QryDesk\AddQuery.aspx"
            @__ctrl.FadeTransitions = true;
            
            #line default
            
            #line hidden
            
            #line 201 "..\QryDesk\AddQuery.aspx"
            @__ctrl.HeaderCssClass = "accordionHeader";
            
            #line default
            
            #line hidden
            
            #line 202 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ContentCssClass = "accordionContent";
            
            #line default
            
            #line hidden
            
            #line 203 "..\QryDesk\AddQuery.aspx"
            // With this false, no pane has to stay open, so clicking the open header closes it.
            @__ctrl.RequireOpenedPane = false;
            
            #line default
            
            #line hidden
            
            #line 210 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ItemDataBound += new System.EventHandler<AjaxControlToolkit.AccordionItemEventArgs>(this.Accordion1_ItemDataBound);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the read-only details panel of view2. Top to bottom it holds the priority row,
        /// the id and subject with pin image, the posted line, category/sub category/branch, the
        /// attachment, the closing panel, the description, and the accordion of related rows with
        /// its data source.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel __BuildControlpnlDispQueryDetails() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            
            #line 133 "..\QryDesk\AddQuery.aspx"
            this.pnlDispQueryDetails = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 135 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "pnlDispQueryDetails";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    <div class=\"leaveBox\">\r\n                        "));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl1;
            @__ctrl1 = this.__BuildControltdDispPriority();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        <div class=\"leaveRow\">\r\n                            <div class=" +
                        "\"leaveLabel\">\r\n                                Req. Id:\r\n                            </div>\r\n        " +
                        "                    "));
            global::System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.__BuildControllblDisHRQueryId();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            <br />\r\n                            "));
            global::System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.__BuildControllblDispQuerySub();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            global::System.Web.UI.HtmlControls.HtmlImage @__ctrl4;
            @__ctrl4 = this.__BuildControlimgDispAttachment();
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"leaveRow" +
                        "\">\r\n                            "));
            global::System.Web.UI.WebControls.Literal @__ctrl5;
            @__ctrl5 = this.__BuildControlltrDispPosted();
            __parser.AddParsedSubObject(@__ctrl5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"leaveRow" +
                        "\">\r\n                            "));
            global::System.Web.UI.WebControls.Literal @__ctrl6;
            @__ctrl6 = this.__BuildControlltrDispCategory();
            __parser.AddParsedSubObject(@__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            global::System.Web.UI.WebControls.Literal @__ctrl7;
            @__ctrl7 = this.__BuildControlltrDispSubCategory();
            __parser.AddParsedSubObject(@__ctrl7);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            global::System.Web.UI.WebControls.Literal @__ctrl8;
            @__ctrl8 = this.__BuildControlltrDispBranch();
            __parser.AddParsedSubObject(@__ctrl8);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"leaveRow" +
                        "\">\r\n                            "));
            global::System.Web.UI.WebControls.Literal @__ctrl9;
            @__ctrl9 = this.__BuildControlltrDispAttachCaption();
            __parser.AddParsedSubObject(@__ctrl9);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            global::System.Web.UI.WebControls.HyperLink @__ctrl10;
            @__ctrl10 = this.__BuildControllnkDispQueAttachFile();
            __parser.AddParsedSubObject(@__ctrl10);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        "));
            global::System.Web.UI.WebControls.Panel @__ctrl11;
            @__ctrl11 = this.__BuildControlpnlDispQueryClosed();
            __parser.AddParsedSubObject(@__ctrl11);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        <div class=\"leaveRow\">\r\n                            "));
            global::System.Web.UI.WebControls.Literal @__ctrl12;
            @__ctrl12 = this.__BuildControlltrDispQueryDesc();
            __parser.AddParsedSubObject(@__ctrl12);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"leaveRow" +
                        "\">\r\n                            "));
            global::System.Web.UI.WebControls.SqlDataSource @__ctrl13;
            @__ctrl13 = this.__BuildControlSqlDataSource3();
            __parser.AddParsedSubObject(@__ctrl13);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            AjaxControlToolkit.Accordion @__ctrl14;
            @__ctrl14 = this.__BuildControlAccordion1();
            __parser.AddParsedSubObject(@__ctrl14);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    </div>\r\n                "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the caption label Emp. Code inside trEmployeeName.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblEmployeeNameTitle() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 188 "..\QryDesk\AddQuery.aspx"
            this.lblEmployeeNameTitle = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 188 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblEmployeeNameTitle";
            
            #line default
            
            #line hidden
            
            #line 188 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Emp. Code : ";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the bold label for the employee value, empty at first and shown only if its row
        /// becomes visible.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblEmployeeName() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 190 "..\QryDesk\AddQuery.aspx"
            this.lblEmployeeName = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 194 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblEmployeeName";
            
            #line default
            
            #line hidden
            
            #line 192 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the employee row, which starts hidden. With Visible false, neither the row nor
        /// its labels render, although the controls exist and can be filled. Code has to set
        /// Visible true on trEmployeeName for the value to appear.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControltrEmployeeName() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            
            #line 181 "..\QryDesk\AddQuery.aspx"
            this.trEmployeeName = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 183 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Attributes["class"] = "leaveRow";
            
            #line default
            
            #line hidden
            
            #line 187 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "trEmployeeName";
            
            #line default
            
            #line hidden
            
            #line 189 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Visible = false;
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            <div class=\"leaveLabel\" >\r\n                                "));
            global::System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.__BuildControllblEmployeeNameTitle();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div style=" +
                        "\"padding-top:2px;\">\r\n                                <b>"));
            global::System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.__BuildControllblEmployeeName();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</b>\r\n                            </div>\r\n                        "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the caption Category *; the asterisk is only text.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblCat() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 198 "..\QryDesk\AddQuery.aspx"
            this.lblCat = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 198 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblCat";
            
            #line default
            
            #line hidden
            
            #line 198 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Category *";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the category list of the entry form. AutoPostBack runs
        /// ddlQueHRCategory_SelectedIndexChanged on each change, so work that depends on the
        /// category, such as refilling sub categories, can happen on that postback. The mandatory
        /// class carries no server-side check.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControldpQueHRCategory() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            
            #line 207 "..\QryDesk\AddQuery.aspx"
            this.dpQueHRCategory = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 208 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "dpQueHRCategory";
            
            #line default
            
            #line hidden
            
            #line 208 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "form-control mandatory";
            
            #line default
            
            #line hidden
            
            #line 208 "..\QryDesk\AddQuery.aspx"
            @__ctrl.AutoPostBack = true;
            
            #line default
            
            #line hidden
            
            #line 208 "..\QryDesk\AddQuery.aspx"
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.ddlQueHRCategory_SelectedIndexChanged);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the caption Sub Category *.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblSubCat() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 202 "..\QryDesk\AddQuery.aspx"
            this.lblSubCat = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 202 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblSubCat";
            
            #line default
            
            #line hidden
            
            #line 202 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Sub Category *";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the sub category list of the entry form. It has no AutoPostBack, so its value
        /// reaches the server only with the next submit, such as Save.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControldpQueHRSubCategory() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            
            #line 204 "..\QryDesk\AddQuery.aspx"
            this.dpQueHRSubCategory = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 204 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "dpQueHRSubCategory";
            
            #line default
            
            #line hidden
            
            #line 204 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "form-control mandatory";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the data source that sits beside the sub category list. Only its ID is set here;
        /// the connection and commands have to be present before anything selects from it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.SqlDataSource __BuildControlSqlDataSource2() {
            System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            
            #line 200 "..\QryDesk\AddQuery.aspx"
            this.SqlDataSource2 = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 203 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "SqlDataSource2";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Subject caption. The row template also contains a label with ID lblSub; they
        /// do not clash, because the row copy lives inside each ListViewDataItem.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblSub() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 210 "..\QryDesk\AddQuery.aspx"
            this.lblSub = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 210 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblSub";
            
            #line default
            
            #line hidden
            
            #line 210 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Subject *";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the subject box. MaxLength 92 renders a maxlength attribute, so the browser stops
        /// typing at 92 characters; the server does not trim or reject longer posted values because
        /// of this setting.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtSubject() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 212 "..\QryDesk\AddQuery.aspx"
            this.txtSubject = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 214 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "txtSubject";
            
            #line default
            
            #line hidden
            
            #line 213 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "mandatory";
            
            #line default
            
            #line hidden
            
            #line 212 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Attributes["placeholder"] = "Subject";
            
            #line default
            
            #line hidden
            
            #line 213 "..\QryDesk\AddQuery.aspx"
            @__ctrl.MaxLength = 92;
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the caption Request *.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblRequest() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 216 "..\QryDesk\AddQuery.aspx"
            this.lblRequest = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 216 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblRequest";
            
            #line default
            
            #line hidden
            
            #line 216 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Request *";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the request text box, a five-row textarea. A multi-line TextBox takes no length
        /// limit from MaxLength, so the text length here is bounded only by the request size.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtrQuery() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 217 "..\QryDesk\AddQuery.aspx"
            this.txtrQuery = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 217 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "txtrQuery";
            
            #line default
            
            #line hidden
            
            #line 217 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "form-control content mandatory";
            
            #line default
            
            #line hidden
            
            #line 217 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Attributes["placeholder"] = "Request";
            
            #line default
            
            #line hidden
            
            #line 217 "..\QryDesk\AddQuery.aspx"
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine;
            
            #line default
            
            #line hidden
            
            #line 217 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Rows = 5;
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the caption Attach Document.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblAttachDoc() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 220 "..\QryDesk\AddQuery.aspx"
            this.lblAttachDoc = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 220 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblAttachDoc";
            
            #line default
            
            #line hidden
            
            #line 220 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Attach Document";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the file picker. The onchange attribute makes the browser call the page script
        /// SaveDocument each time the chosen file changes. The file itself reaches the server only
        /// with a form postback, and the FileUpload control switches the form to multipart encoding
        /// so that the bytes are included.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.FileUpload __BuildControlFileUpload1() {
            System.Web.UI.WebControls.FileUpload @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.FileUpload();
            
            #line 222 "..\QryDesk\AddQuery.aspx"
            this.FileUpload1 = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 222 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "FileUpload1";
            
            #line default
            
            #line hidden
            
            #line 222 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Attributes["onchange"] = "SaveDocument();";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Literal ltrFileSize, which renders between line breaks under the picker.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal __BuildControlltrFileSize() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            
            #line 223 "..\QryDesk\AddQuery.aspx"
            this.ltrFileSize = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 224 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ltrFileSize";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the link to an uploaded document, with class DocLink. Its placeholder child text
        /// shows until code assigns Text, which replaces the child.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HyperLink __BuildControllnkQueryHRDoc() {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HyperLink();
            
            #line 225 "..\QryDesk\AddQuery.aspx"
            this.lnkQueryHRDoc = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 225 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lnkQueryHRDoc";
            
            #line default
            
            #line hidden
            
            #line 225 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "DocLink";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            
            #line 226 "..\QryDesk\AddQuery.aspx"
            // This literal is the link's visible text only while no Text has been set in code.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("[lnkQueryHRDoc]"));
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the image button that removes the attachment. A click posts back and runs
        /// imgDelFile_Click with ImageClickEventArgs carrying the click coordinates. The 14px size
        /// and the tooltip render as attributes, and the Style entry adds inline vertical
        /// alignment.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ImageButton __BuildControlimgDelFile() {
            System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ImageButton();
            
            #line 230 "..\QryDesk\AddQuery.aspx"
            this.imgDelFile = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 234 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "imgDelFile";
            
            #line default
            
            #line hidden
            
            #line 232 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ImageUrl = "../images/remove.jpg";
            
            #line default
            
            #line hidden
            
            #line 233 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(14D, System.Web.UI.WebControls.UnitType.Pixel);
            
            #line default
            
            #line hidden
            
            #line 233 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(14D, System.Web.UI.WebControls.UnitType.Pixel);
            
            #line default
            
            #line hidden
            
            #line 232 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ToolTip = "Remove Attachment";
            
            #line default
            
            #line hidden
            
            #line 234 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Attributes["Style"] = "vertical-align: middle;";
            
            #line default
            
            #line hidden
            
            #line 230 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Click += new System.Web.UI.ImageClickEventHandler(this.imgDelFile_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the attachment row divAttach, which groups the caption, picker, size text, link
        /// and remove button. Hiding divAttach hides all of them together.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivAttach() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            
            #line 219 "..\QryDesk\AddQuery.aspx"
            this.divAttach = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 220 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Attributes["class"] = "leaveRow";
            
            #line default
            
            #line hidden
            
            #line 231 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "divAttach";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            <div class=\"leaveLabel\">\r\n                                "));
            global::System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.__BuildControllblAttachDoc();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            "));
            global::System.Web.UI.WebControls.FileUpload @__ctrl2;
            @__ctrl2 = this.__BuildControlFileUpload1();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            <b" +
                        "r />\r\n                            "));
            global::System.Web.UI.WebControls.Literal @__ctrl3;
            @__ctrl3 = this.__BuildControlltrFileSize();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            <b" +
                        "r />\r\n                            "));
            global::System.Web.UI.WebControls.HyperLink @__ctrl4;
            @__ctrl4 = this.__BuildControllnkQueryHRDoc();
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            global::System.Web.UI.WebControls.ImageButton @__ctrl5;
            @__ctrl5 = this.__BuildControlimgDelFile();
            __parser.AddParsedSubObject(@__ctrl5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the caption Priority.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblpriority() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 237 "..\QryDesk\AddQuery.aspx"
            this.lblpriority = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 238 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblpriority";
            
            #line default
            
            #line hidden
            
            #line 238 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Priority";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the priority list. No items are added here, so it renders empty until code fills
        /// it, and it does not post back on change.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControlddlQuePriority() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            
            #line 239 "..\QryDesk\AddQuery.aspx"
            this.ddlQuePriority = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 241 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "ddlQuePriority";
            
            #line default
            
            #line hidden
            
            #line 240 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "form-control";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the priority row. It has no ID, so code cannot find it by name; the label and
        /// list inside still have their own fields.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControl__control68() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            
            #line 238 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Attributes["class"] = "leaveRow";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            <div class=\"leaveLabel\">\r\n                                "));
            global::System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.__BuildControllblpriority();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            "));
            global::System.Web.UI.WebControls.DropDownList @__ctrl2;
            @__ctrl2 = this.__BuildControlddlQuePriority();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the hidden field hdnWorkModule_id. Like every hidden field in this form, it keeps
        /// its value across postbacks by sending it through the browser.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnWorkModule_id() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            
            #line 235 "..\QryDesk\AddQuery.aspx"
            this.hdnWorkModule_id = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 244 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnWorkModule_id";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the hidden field hdnPrefix. Its value stays the same across postbacks only as
        /// long as nothing in the browser changes it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnPrefix() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            
            #line 245 "..\QryDesk\AddQuery.aspx"
            this.hdnPrefix = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 247 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnPrefix";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the hidden field hdnEmpCode. Code reading it on postback gets the value the
        /// browser returned.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnEmpCode() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            
            #line 248 "..\QryDesk\AddQuery.aspx"
            this.hdnEmpCode = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 250 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnEmpCode";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the hidden field hdnDisplayReqPrefix, which starts empty until code assigns it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnDisplayReqPrefix() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            
            #line 251 "..\QryDesk\AddQuery.aspx"
            this.hdnDisplayReqPrefix = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 253 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnDisplayReqPrefix";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the hidden field hdnEmpTCode, which is separate from the per-row hdnemp_t_code
        /// copies in the list.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnEmpTCode() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            
            #line 254 "..\QryDesk\AddQuery.aspx"
            this.hdnEmpTCode = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 256 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnEmpTCode";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the hidden field hdnUploadedFile, a place to carry file information between
        /// postbacks once code sets it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnUploadedFile() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            
            #line 257 "..\QryDesk\AddQuery.aspx"
            this.hdnUploadedFile = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 259 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnUploadedFile";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the hidden field hdnDo_Upload. Client script can change its value before a
        /// submit, and the server sees the changed value.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnDo_Upload() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            
            #line 260 "..\QryDesk\AddQuery.aspx"
            this.hdnDo_Upload = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 262 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnDo_Upload";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the hidden field hdnSelectedHRQueryId. Because it is a form field, the id read
        /// from it after a postback is whatever the browser sent.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnSelectedHRQueryId() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            
            #line 263 "..\QryDesk\AddQuery.aspx"
            this.hdnSelectedHRQueryId = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 265 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnSelectedHRQueryId";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the hidden field hdnCallFrm, empty until code assigns it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnCallFrm() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            
            #line 266 "..\QryDesk\AddQuery.aspx"
            this.hdnCallFrm = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 268 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnCallFrm";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the hidden field hdnRole. Its value on postback is the one posted with the form.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnRole() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            
            #line 269 "..\QryDesk\AddQuery.aspx"
            this.hdnRole = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 271 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnRole";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the hidden field hdnTotalRecordCount, which belongs to the entry panel rather
        /// than to the list rows.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnTotalRecordCount() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            
            #line 272 "..\QryDesk\AddQuery.aspx"
            this.hdnTotalRecordCount = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 274 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "hdnTotalRecordCount";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the entry form panel of view2. It holds the hidden employee row, category and sub
        /// category with their data source, subject, request, the attachment row, the priority row,
        /// and eleven hidden fields. The literal fragments open and close each leaveRow, so the
        /// call order is also the layout order. Hiding pnlQueryEntry hides the whole form.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel __BuildControlpnlQueryEntry() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            
            #line 186 "..\QryDesk\AddQuery.aspx"
            this.pnlQueryEntry = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 189 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "pnlQueryEntry";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl1;
            @__ctrl1 = this.__BuildControltrEmployeeName();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        <div class=\"leaveRow\">\r\n                            <div class=" +
                        "\"leaveLabel\">\r\n                                "));
            global::System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.__BuildControllblCat();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div>\r\n      " +
                        "                          "));
            global::System.Web.UI.WebControls.DropDownList @__ctrl3;
            @__ctrl3 = this.__BuildControldpQueHRCategory();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                        </div>\r\n                 " +
                        "       <div class=\"leaveRow\">\r\n                            <div class=\"leaveLabel\">" +
                        "\r\n                                "));
            global::System.Web.UI.WebControls.Label @__ctrl4;
            @__ctrl4 = this.__BuildControllblSubCat();
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div>\r\n      " +
                        "                          "));
            global::System.Web.UI.WebControls.DropDownList @__ctrl5;
            @__ctrl5 = this.__BuildControldpQueHRSubCategory();
            __parser.AddParsedSubObject(@__ctrl5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            global::System.Web.UI.WebControls.SqlDataSource @__ctrl6;
            @__ctrl6 = this.__BuildControlSqlDataSource2();
            __parser.AddParsedSubObject(@__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                        </div>\r\n                 " +
                        "       <div class=\"leaveRow\">\r\n                            <div class=\"leaveLabel\">" +
                        "\r\n                                "));
            global::System.Web.UI.WebControls.Label @__ctrl7;
            @__ctrl7 = this.__BuildControllblSub();
            __parser.AddParsedSubObject(@__ctrl7);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"lea" +
                        "veInput\">\r\n                                "));
            global::System.Web.UI.WebControls.TextBox @__ctrl8;
            @__ctrl8 = this.__BuildControltxtSubject();
            __parser.AddParsedSubObject(@__ctrl8);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                        </div>\r\n                 " +
                        "       <div class=\"leaveRow\">\r\n                            <div class=\"leaveLabel\">" +
                        "\r\n                                "));
            global::System.Web.UI.WebControls.Label @__ctrl9;
            @__ctrl9 = this.__BuildControllblRequest();
            __parser.AddParsedSubObject(@__ctrl9);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            "));
            global::System.Web.UI.WebControls.TextBox @__ctrl10;
            @__ctrl10 = this.__BuildControltxtrQuery();
            __parser.AddParsedSubObject(@__ctrl10);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        "));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl11;
            @__ctrl11 = this.__BuildControldivAttach();
            __parser.AddParsedSubObject(@__ctrl11);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl12;
            @__ctrl12 = this.__BuildControl__control68();
            __parser.AddParsedSubObject(@__ctrl12);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n                        "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl13;
            @__ctrl13 = this.__BuildControlhdnWorkModule_id();
            __parser.AddParsedSubObject(@__ctrl13);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl14;
            @__ctrl14 = this.__BuildControlhdnPrefix();
            __parser.AddParsedSubObject(@__ctrl14);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl15;
            @__ctrl15 = this.__BuildControlhdnEmpCode();
            __parser.AddParsedSubObject(@__ctrl15);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl16;
            @__ctrl16 = this.__BuildControlhdnDisplayReqPrefix();
            __parser.AddParsedSubObject(@__ctrl16);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl17;
            @__ctrl17 = this.__BuildControlhdnEmpTCode();
            __parser.AddParsedSubObject(@__ctrl17);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl18;
            @__ctrl18 = this.__BuildControlhdnUploadedFile();
            __parser.AddParsedSubObject(@__ctrl18);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl19;
            @__ctrl19 = this.__BuildControlhdnDo_Upload();
            __parser.AddParsedSubObject(@__ctrl19);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl20;
            @__ctrl20 = this.__BuildControlhdnSelectedHRQueryId();
            __parser.AddParsedSubObject(@__ctrl20);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl21;
            @__ctrl21 = this.__BuildControlhdnCallFrm();
            __parser.AddParsedSubObject(@__ctrl21);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl22;
            @__ctrl22 = this.__BuildControlhdnRole();
            __parser.AddParsedSubObject(@__ctrl22);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl23;
            @__ctrl23 = this.__BuildControlhdnTotalRecordCount();
            __parser.AddParsedSubObject(@__ctrl23);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n                    "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the caption Closed for the close drop-down.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblClosed() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 276 "..\QryDesk\AddQuery.aspx"
            this.lblClosed = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 276 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblClosed";
            
            #line default
            
            #line hidden
            
            #line 276 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Closed";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the close drop-down. AutoPostBack runs drpClose_SelectedIndexChanged on each
        /// change. No items are added here, so it renders empty until code fills it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControldrpClose() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            
            #line 280 "..\QryDesk\AddQuery.aspx"
            this.drpClose = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 281 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "drpClose";
            
            #line default
            
            #line hidden
            
            #line 280 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "form-control mandatory";
            
            #line default
            
            #line hidden
            
            #line 281 "..\QryDesk\AddQuery.aspx"
            @__ctrl.AutoPostBack = true;
            
            #line default
            
            #line hidden
            
            #line 280 "..\QryDesk\AddQuery.aspx"
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.drpClose_SelectedIndexChanged);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the caption Close remark.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblCloseRmk() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 285 "..\QryDesk\AddQuery.aspx"
            this.lblCloseRmk = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 284 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblCloseRmk";
            
            #line default
            
            #line hidden
            
            #line 285 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Close remark";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the closing remark box, a three-row textarea with no length limit taken from
        /// MaxLength.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtCloseRemark() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 286 "..\QryDesk\AddQuery.aspx"
            this.txtCloseRemark = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 287 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "txtCloseRemark";
            
            #line default
            
            #line hidden
            
            #line 286 "..\QryDesk\AddQuery.aspx"
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine;
            
            #line default
            
            #line hidden
            
            #line 287 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "form-control";
            
            #line default
            
            #line hidden
            
            #line 286 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Rows = 3;
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the close panel, which groups the close drop-down and its remark so code can show
        /// or hide both through pnlClose.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel __BuildControlpnlClose() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            
            #line 278 "..\QryDesk\AddQuery.aspx"
            this.pnlClose = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 279 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "pnlClose";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        <div class=\"leaveRow\">\r\n                            <div class=" +
                        "\"leaveLabel\">\r\n                                "));
            global::System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.__BuildControllblClosed();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div>\r\n      " +
                        "                          "));
            global::System.Web.UI.WebControls.DropDownList @__ctrl2;
            @__ctrl2 = this.__BuildControldrpClose();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                        </div>\r\n                 " +
                        "       <div class=\"leaveRow\">\r\n                            <div class=\"leaveLabel\">" +
                        "\r\n                                "));
            global::System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.__BuildControllblCloseRmk();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div>\r\n      " +
                        "                          "));
            global::System.Web.UI.WebControls.TextBox @__ctrl4;
            @__ctrl4 = this.__BuildControltxtCloseRemark();
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                        </div>\r\n   " +
                        "                 "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the message label for view2, separate from lblMsg1 in view1.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblMsg() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 290 "..\QryDesk\AddQuery.aspx"
            this.lblMsg = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 290 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblMsg";
            
            #line default
            
            #line hidden
            
            #line 290 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "lblMsg noFound";
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the red error label for view2; ForeColor renders as an inline color style.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblErrMsg() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 292 "..\QryDesk\AddQuery.aspx"
            this.lblErrMsg = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 292 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "lblErrMsg";
            
            #line default
            
            #line hidden
            
            #line 293 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Save button. OnClientClick runs ValidateForm() first, so a false result
        /// cancels the submit and btnSave_Click does not run. A true result posts the form,
        /// carrying the uploaded file if one was chosen. The mandatory classes on the inputs have
        /// effect only through client script; nothing here checks them on the server.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button __BuildControlbtnSave() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            
            #line 294 "..\QryDesk\AddQuery.aspx"
            this.btnSave = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 296 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "btnSave";
            
            #line default
            
            #line hidden
            
            #line 296 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Save";
            
            #line default
            
            #line hidden
            
            #line 294 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "bgbutton";
            
            #line default
            
            #line hidden
            
            #line 299 "..\QryDesk\AddQuery.aspx"
            @__ctrl.OnClientClick = "return ValidateForm();";
            
            #line default
            
            #line hidden
            
            #line 297 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Click += new System.EventHandler(this.btnSave_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the Cancel button, whose ID is btnClear. It has no client check, so every press
        /// posts back and runs btnClear_Click.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button __BuildControlbtnClear() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            
            #line 302 "..\QryDesk\AddQuery.aspx"
            this.btnClear = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 304 "..\QryDesk\AddQuery.aspx"
            @__ctrl.CssClass = "button";
            
            #line default
            
            #line hidden
            
            #line 304 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "btnClear";
            
            #line default
            
            #line hidden
            
            #line 304 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Text = "Cancel";
            
            #line default
            
            #line hidden
            
            #line 303 "..\QryDesk\AddQuery.aspx"
            @__ctrl.Click += new System.EventHandler(this.btnClear_Click);
            
            #line default
            
            #line hidden
            return @__ctrl;
        }

        /// <summary>
        /// Builds the second view: the Back link, the details panel, the entry form, the close
        /// panel, messages, and the Save and Cancel buttons. These panels share one view, so code
        /// decides which of them are visible when view2 is active.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.View __BuildControlview2() {
            System.Web.UI.WebControls.View @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.View();
            
            #line 127 "..\QryDesk\AddQuery.aspx"
            this.view2 = @__ctrl;
            
            #line default
            
            #line hidden
            
            #line 127 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "view2";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <div class=\"backbutton padTop hidden\">\r\n                    "));
            global::System.Web.UI.WebControls.HyperLink @__ctrl1;
            @__ctrl1 = this.__BuildControlbtnBack();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n           " +
                        "     "));
            global::System.Web.UI.WebControls.Panel @__ctrl2;
            @__ctrl2 = this.__BuildControlpnlDispQueryDetails();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <div class=\"leaveBox\">\r\n                    "));
            global::System.Web.UI.WebControls.Panel @__ctrl3;
            @__ctrl3 = this.__BuildControlpnlQueryEntry();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
            global::System.Web.UI.WebControls.Panel @__ctrl4;
            @__ctrl4 = this.__BuildControlpnlClose();
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </di" +
                        "v>\r\n                <div class=\"clear\">\r\n                </div>\r\n               " +
                        " <div class=\"errorDivBlock\">\r\n                    "));
            global::System.Web.UI.WebControls.Label @__ctrl5;
            @__ctrl5 = this.__BuildControllblMsg();
            __parser.AddParsedSubObject(@__ctrl5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
            global::System.Web.UI.WebControls.Label @__ctrl6;
            @__ctrl6 = this.__BuildControllblErrMsg();
            __parser.AddParsedSubObject(@__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n   " +
                        "             <div class=\"leaveRow\">\r\n                    <div class=\"leaveButto" +
                        "n\">\r\n                        "));
            global::System.Web.UI.WebControls.Button @__ctrl7;
            @__ctrl7 = this.__BuildControlbtnSave();
            __parser.AddParsedSubObject(@__ctrl7);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            global::System.Web.UI.WebControls.Button @__ctrl8;
            @__ctrl8 = this.__BuildControlbtnClear();
            __parser.AddParsedSubObject(@__ctrl8);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                </div>\r\n            "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the MultiView with view1 and view2, in that order, which makes their indexes 0
        /// and 1. Nothing here sets ActiveViewIndex; a MultiView renders no view until code sets
        /// ActiveViewIndex or calls SetActiveView.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.MultiView __BuildControlMultiview1() {
            System.Web.UI.WebControls.MultiView @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.MultiView();
            
            #line 123 "..\QryDesk\AddQuery.aspx"
            this.Multiview1 = @__ctrl;
            
            #line default
            
            #line hidden
            @__ctrl.TemplateControl = this;
            
            #line 123 "..\QryDesk\AddQuery.aspx"
            @__ctrl.ID = "Multiview1";
            
            #line default
            
            #line hidden
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.View @__ctrl1;
            @__ctrl1 = this.__BuildControlview1();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.View @__ctrl2;
            @__ctrl2 = this.__BuildControlview2();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the BodyContentPlaceHolder content: the ScriptManager first, then the title
        /// block, then the MultiView, and finally the resource slice from offset 6130 for 1099
        /// characters, which ends the string resource's used range at 7229.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlContent2(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            global::System.Web.UI.ScriptManager @__ctrl1;
            @__ctrl1 = this.__BuildControlScriptManager1();
            __parser.AddParsedSubObject(@__ctrl1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    \r\n    <div class=\"container\" style=\"margin-bottom: 75px;\">\r\n        <div class=\"titleLeaveList\">\r\n            <h3>\r\n                "));
            global::System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.__BuildControllblTopHeader();
            __parser.AddParsedSubObject(@__ctrl2);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </h3>\r\n            "));
            global::System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.__BuildControllblHeader();
            __parser.AddParsedSubObject(@__ctrl3);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        </div>\r\n        "));
            global::System.Web.UI.WebControls.MultiView @__ctrl4;
            @__ctrl4 = this.__BuildControlMultiview1();
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(6130, 1099, true));
        }

        /// <summary>
        /// Sets page-level options and registers the two content templates. Neither template runs
        /// here; the master page instantiates each into its ContentPlaceHolder when it is applied
        /// early in the page life cycle, so the body controls exist by Init. The placeholder names
        /// must match IDs in MasterPg.master, or the page fails when the master is applied.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlTree(qrydesk_addquery_aspx __ctrl) {
            // Sets an empty page title.
            __ctrl.Title = "";
            // MasterPageFile may only be set up to PreInit; setting it here, during
            // FrameworkInitialize, comes before that point.
            __ctrl.MasterPageFile = "~/MasterPg.master";
            // With Always, view state is encrypted on every response, not only when a control
            // requests encryption.
            __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always;
            // After a postback, the page returns the browser to the scroll position it had before
            // submitting, which matters for the long list and form.
            __ctrl.MaintainScrollPositionOnPostBack = true;
            // InitializeCulture runs before any content is built, so the culture it sets is the
            // one every CurrentCulture conversion in the binding handlers uses.
            this.InitializeCulture();
            this.AddContentTemplate("HeadContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControlContent1)));
            this.AddContentTemplate("BodyContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControlContent2)));
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n"));
        }

        /// <summary>
        /// Entry point of control creation for each request. base.FrameworkInitialize runs first.
        /// The string resource pointer is set before the tree is built, so resource-based literals
        /// can read from it whenever their templates are instantiated. Then the file dependencies
        /// are registered.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            // The second argument is the starting offset in the resource, 0, which is the base
            // that all the slice offsets above count from.
            this.SetStringResourcePointer(global::ASP.qrydesk_addquery_aspx.__stringResource, 0);
            this.__BuildControlTree(this);
            // Adds the four watched files to this instance, so ASP.NET notices when the markup,
            // the master page or either code file changes.
            this.AddWrappedFileDependencies(global::ASP.qrydesk_addquery_aspx.__fileDependencies);
            // Request validation is switched off for this page, so posted values containing
            // markup, such as a tag typed into txtrQuery, are not rejected with
            // HttpRequestValidationException before the base-class handlers read them.
            this.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled;
        }

        /// <summary>
        /// Returns a fixed value for this page type. ASP.NET includes it in the view state check
        /// for this page, so it has to stay the same for postbacks to be accepted.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return 1901365234;
        }

        /// <summary>
        /// The runtime calls this for each request; passing straight to the base ProcessRequest
        /// runs the full page life cycle, which begins with FrameworkInitialize.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}

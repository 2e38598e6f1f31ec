/*
 * Builds the control tree of the add-timesheet page, which renders inside the MasterPg.master
 * layout through one head template and one body template. The first instance created loads a
 * shared string resource and a list of file dependencies into static fields. On every instance,
 * FrameworkInitialize then points the page at that resource, builds the tree and registers the
 * dependencies, in that order. The body holds a timesheet selector, disabled date boxes, message
 * labels, hidden fields, Add and Reset buttons, and a ListView bound to SqlDataSource1 that lists
 * entries five per page. The event handlers wired here are reached through this but are not
 * defined in this class, so they come from the Atten_AddTimeSheet base page.
 */
namespace ASP {
    /// <summary>
    /// Adds only control construction on top of Atten_AddTimeSheet. Implementing IHttpHandler lets
    /// the runtime hand a request straight to an instance through ProcessRequest.
    /// </summary>
    public class atten_addtimesheet_aspx : global::Atten_AddTimeSheet, System.Web.IHttpHandler {
        /// <summary>
        /// Shared by all instances. The first constructor sets it to true, so the resource and
        /// dependency list are built once per application domain rather than once per request.
        /// </summary>
        private static bool @__initialized;

        /// <summary>
        /// The page's block of literal markup, read once by ReadStringResource. FrameworkInitialize
        /// passes it to SetStringResourcePointer so that CreateResourceBasedLiteralControl can cut
        /// offset and length slices out of it.
        /// </summary>
        private static object @__stringResource;

        /// <summary>
        /// Wrapped form of the four dependency paths. FrameworkInitialize adds it to each instance
        /// so the runtime can track changes to those files for this page.
        /// </summary>
        private static object @__fileDependencies;

        [System.Diagnostics.DebuggerNonUserCode()]
        public atten_addtimesheet_aspx() {
            // Set on every instance before the static check, because each page object carries its
            // own virtual path; only the shared data below is guarded.
            this.AppRelativeVirtualPath = "~/Atten/AddTimeSheet.aspx";
            // Later instances skip this block and reuse the static values the first instance
            // stored.
            if ((global::ASP.atten_addtimesheet_aspx.@__initialized == false)) {
                global::ASP.atten_addtimesheet_aspx.@__stringResource = this.ReadStringResource();
                string[] dependencies;
                // Four entries: the page markup, the master page, the master page's code file and
                // this page's code file. The array size must change whenever the list does.
                dependencies = new string[4];
                dependencies[0] = "~/Atten/AddTimeSheet.aspx";
                dependencies[1] = "~/MasterPg.master";
                dependencies[2] = "~/MasterPg.master.cs";
                dependencies[3] = "~/Atten/AddTimeSheet.aspx.cs";
                // GetWrappedFileDependencies turns the app-relative paths into the form that
                // AddWrappedFileDependencies accepts in FrameworkInitialize.
                global::ASP.atten_addtimesheet_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                // Set only after both statics are assigned, so the block is not skipped while
                // either static is still unset.
                global::ASP.atten_addtimesheet_aspx.@__initialized = true;
            }
        }

        /// <summary>
        /// Fills the HeadContentPlaceHolder template with a single literal: characters 0 to 1345 of
        /// the string resource. The body's resource slices start at 1346, so together the offsets
        /// form one unbroken run through the resource.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControlHeaderContent(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));

            // Offset 0, length 1346. The true argument marks the slice as ASCII-only text.
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(0, 1346, true));
        }

        /// <summary>
        /// Creates the top heading label and stores it in the lblTopHeader field so page code can
        /// set its text; Text starts empty. ApplyStyleSheetSkin runs before ID and Text are
        /// assigned, so those explicit values override any theme skin. The same order holds in
        /// every builder below that applies a skin.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblTopHeader() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@lblTopHeader = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblTopHeader";
            @__ctrl.Text = "";
            return @__ctrl;
        }

        /// <summary>
        /// Creates the second heading label, stored in lblHeader, with an empty Text and the
        /// lblHeader CSS class.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblHeader() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@lblHeader = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblHeader";
            @__ctrl.CssClass = "lblHeader";
            @__ctrl.Text = "";
            return @__ctrl;
        }

        /// <summary>
        /// Creates the Back link and stores it in btnBack. No NavigateUrl is set here, and a
        /// HyperLink with an empty NavigateUrl renders an anchor without an href.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HyperLink @__BuildControlbtnBack() {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HyperLink();
            this.@btnBack = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "btnBack";
            @__ctrl.CssClass = "backArrow";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            // The parsed literal, the word Back with surrounding line breaks and spaces, becomes
            // the link's displayed content.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                Back\r\n            "));
            return @__ctrl;
        }

        /// <summary>
        /// Creates the timesheet selector. With AutoPostBack, changing the selection submits the
        /// form at once, and drpTimeSheet_SelectedIndexChanged runs on that postback after the
        /// page's load stage. The list gets no items here, so it is empty until other page code
        /// fills it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.DropDownList @__BuildControldrpTimeSheet() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.@drpTimeSheet = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "drpTimeSheet";
            @__ctrl.AutoPostBack = true;
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.drpTimeSheet_SelectedIndexChanged);
            return @__ctrl;
        }

        /// <summary>
        /// Visible false keeps this list out of the rendered HTML, so the browser never sees or
        /// posts it. It still stays in the control tree and keeps its view state, so server code
        /// can read any items stored in it across postbacks.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.DropDownList @__BuildControldrpTimeSheetProjId() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.@drpTimeSheetProjId = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.Visible = false;
            @__ctrl.ID = "drpTimeSheetProjId";
            return @__ctrl;
        }

        /// <summary>
        /// Caption label for the first date box; its text is fixed here.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControlLabel1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@Label1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Label1";
            @__ctrl.Text = "Form Date";
            return @__ctrl;
        }

        /// <summary>
        /// The first date box is disabled. Browsers do not post values of disabled inputs, so after
        /// a postback its Text comes from view state rather than from the user, and only server
        /// code can change it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxtFromDate() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.@txtFromDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "txtFromDate";
            @__ctrl.Enabled = false;
            return @__ctrl;
        }

        /// <summary>
        /// A second from-date control that is both hidden and disabled. It is not rendered at all,
        /// but server code can still read and set it through drpFromDate.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.DropDownList @__BuildControldrpFromDate() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.@drpFromDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "drpFromDate";
            @__ctrl.Visible = false;
            @__ctrl.Enabled = false;
            return @__ctrl;
        }

        /// <summary>
        /// Caption label for the second date box, with the fixed text To Date.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControlLabel2() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@Label2 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Label2";
            @__ctrl.Text = "To Date";
            return @__ctrl;
        }

        /// <summary>
        /// Disabled for the same reason as txtFromDate: its posted value is never sent, so the text
        /// shown is the one kept in view state.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxtToDate() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.@txtToDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "txtToDate";
            @__ctrl.Enabled = false;
            return @__ctrl;
        }

        /// <summary>
        /// Hidden, disabled counterpart of drpFromDate for the end date, reachable only from server
        /// code through drpToDate.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.DropDownList @__BuildControldrpToDate() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.@drpToDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "drpToDate";
            @__ctrl.Enabled = false;
            @__ctrl.Visible = false;
            return @__ctrl;
        }

        /// <summary>
        /// Error label. ForeColor red renders as an inline colour style, and the label stays empty
        /// until page code assigns text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblErrMsg() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@lblErrMsg = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblErrMsg";
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            return @__ctrl;
        }

        /// <summary>
        /// General message label with no styling of its own beyond any theme skin.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblMsg() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.@lblMsg = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblMsg";
            return @__ctrl;
        }

        /// <summary>
        /// HiddenField renders an input of type hidden. Unlike the disabled boxes, its Value is
        /// posted back, so client script and server code can both read and change it between
        /// requests. No skin is applied to it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnDoValidateActualHours() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.@hdnDoValidateActualHours = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnDoValidateActualHours";
            return @__ctrl;
        }

        /// <summary>
        /// Another posted hidden value, stored in hdnCallFrom; it starts empty.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnCallFrom() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.@hdnCallFrom = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnCallFrom";
            return @__ctrl;
        }

        /// <summary>
        /// Creates the Add button. OnClientClick runs validateData in the browser first; if that
        /// returns false, the submit is cancelled and btnSave_Click does not run. The validateData
        /// function has to exist in script the page emits.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Button @__BuildControlbtnSave() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.@btnSave = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "btnSave";
            @__ctrl.CssClass = "bgbutton";
            @__ctrl.Text = "Add";
            @__ctrl.OnClientClick = "return validateData()";
            @__ctrl.Click += new System.EventHandler(this.btnSave_Click);
            return @__ctrl;
        }

        /// <summary>
        /// Creates the Reset button. It has no client-side check, so every click posts back and
        /// runs btnClear_Click.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Button @__BuildControlbtnClear() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.@btnClear = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "btnClear";
            @__ctrl.CssClass = "button";
            @__ctrl.Text = "Reset";
            @__ctrl.Click += new System.EventHandler(this.btnClear_Click);
            return @__ctrl;
        }

        /// <summary>
        /// Column caption in the ListView layout header. It is not stored in a page field, so
        /// server code can reach it only with FindControl on the instantiated layout.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControl__control3() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblProjHeadG";
            @__ctrl.Text = "Project";
            return @__ctrl;
        }

        /// <summary>
        /// Date column caption in the layout header; like the other header captions, it is not
        /// stored in a field.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControl__control4() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblActDateG";
            @__ctrl.Text = "Date";
            return @__ctrl;
        }

        /// <summary>
        /// A Label writes its Text without HTML encoding, so the br tag in this caption renders as
        /// a line break between the two words.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControl__control6() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblClaimedAmtHeader";
            @__ctrl.Text = "From Time<br/>To Time";
            return @__ctrl;
        }

        /// <summary>
        /// Server-side div with ID Div1 and class BoxContentTime. It wraps the two-line time
        /// caption so the header cell lines up with the item cells that use the same class.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControl__control5() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "Div1";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "BoxContentTime");
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            // Whitespace literals around the label keep the div's inner markup shaped the way the
            // page source lays it out.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));

            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControl__control6();

            __parser.AddParsedSubObject(@__ctrl1);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            return @__ctrl;
        }

        /// <summary>
        /// Caption for the work-hours column, placed inside Div2 by the method below.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControl__control8() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblApprovedAmtHeader";
            @__ctrl.Text = "Work Hours";
            return @__ctrl;
        }

        /// <summary>
        /// Server-side div with ID Div2 and class BoxContentDiff, matching the class of the
        /// work-hours cell in each item.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControl__control7() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "Div2";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "BoxContentDiff");
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));

            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControl__control8();

            __parser.AddParsedSubObject(@__ctrl1);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            return @__ctrl;
        }

        /// <summary>
        /// The div with ID itemPlaceHolder marks where the ListView inserts one instantiated item
        /// template per data row. The ListView finds this spot by ID, so renaming it would break
        /// item placement.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControl__control9() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "itemPlaceHolder";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            return @__ctrl;
        }

        /// <summary>
        /// First and Previous links only; Next and Last are turned off because the third pager
        /// field supplies them.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.NextPreviousPagerField @__BuildControl__control13() {
            System.Web.UI.WebControls.NextPreviousPagerField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.NextPreviousPagerField();
            @__ctrl.ButtonType = System.Web.UI.WebControls.ButtonType.Link;
            @__ctrl.FirstPageText = "«";
            @__ctrl.PreviousPageText = "‹";
            @__ctrl.ShowFirstPageButton = true;
            @__ctrl.ShowNextPageButton = false;
            @__ctrl.ShowPreviousPageButton = true;
            @__ctrl.ShowLastPageButton = false;
            return @__ctrl;
        }

        /// <summary>
        /// Shows at most three page numbers at once. For example, 23 rows at 5 per page give
        /// ceil(23 / 5) = 5 pages, so the pager shows a window of three numbers plus ellipsis links
        /// that shift the window.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.NumericPagerField @__BuildControl__control14() {
            System.Web.UI.WebControls.NumericPagerField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.NumericPagerField();
            @__ctrl.ButtonCount = 3;
            @__ctrl.ButtonType = System.Web.UI.WebControls.ButtonType.Link;
            return @__ctrl;
        }

        /// <summary>
        /// Next and Last links only, mirroring the first field so the pager reads first, previous,
        /// numbers, next, last.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.NextPreviousPagerField @__BuildControl__control15() {
            System.Web.UI.WebControls.NextPreviousPagerField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.NextPreviousPagerField();
            @__ctrl.ButtonType = System.Web.UI.WebControls.ButtonType.Link;
            @__ctrl.LastPageText = "»";
            @__ctrl.NextPageText = "›";
            @__ctrl.ShowFirstPageButton = false;
            @__ctrl.ShowNextPageButton = true;
            @__ctrl.ShowPreviousPageButton = false;
            @__ctrl.ShowLastPageButton = true;
            return @__ctrl;
        }

        /// <summary>
        /// Fields render in the order they are added, so the order of these three Add calls sets
        /// the left-to-right layout of the pager.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control12(System.Web.UI.WebControls.DataPagerFieldCollection __ctrl) {
            System.Web.UI.WebControls.NextPreviousPagerField @__ctrl1 = this.@__BuildControl__control13();

            __ctrl.Add(@__ctrl1);

            System.Web.UI.WebControls.NumericPagerField @__ctrl2 = this.@__BuildControl__control14();

            __ctrl.Add(@__ctrl2);

            System.Web.UI.WebControls.NextPreviousPagerField @__ctrl3 = this.@__BuildControl__control15();

            __ctrl.Add(@__ctrl3);
        }

        /// <summary>
        /// Pager with five rows per page. No PagedControlID is set, and because the pager sits
        /// inside the ListView's layout template, it finds the ListView by walking up its
        /// containers. A page change raises the ListView's PagePropertiesChanged event.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.DataPager @__BuildControl__control11() {
            System.Web.UI.WebControls.DataPager @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DataPager();
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "DataPager1";
            @__ctrl.PageSize = 5;
            // The field collection must be filled before the pager renders; passing Fields lets
            // the helper add to the existing collection instead of creating a new one.
            this.@__BuildControl__control12(@__ctrl.Fields);
            return @__ctrl;
        }

        /// <summary>
        /// Server-side div with class paginationBox that holds the pager below the items.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControl__control10() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            @__ctrl.TemplateControl = this;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "paginationBox");
            @__ctrl.ID = "divPager";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));

            System.Web.UI.WebControls.DataPager @__ctrl1 = this.@__BuildControl__control11();

            __parser.AddParsedSubObject(@__ctrl1);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds the ListView layout each time the ListView instantiates it. In render order it
        /// adds a header row of four column captions, the item placeholder div and the pager div.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control2(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));

            // Opens the header row and its first cell as plain markup. The header row's closing
            // tag comes later in the literal that follows Div2.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        <div class=\"listBox TimeSheetDetailViewHeader\">\r\n                            <div class=\"BoxContentProject\">\r\n                                "));

            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControl__control3();

            __parser.AddParsedSubObject(@__ctrl1);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"BoxContentDate\">\r\n                                "));

            System.Web.UI.WebControls.Label @__ctrl2 = this.@__BuildControl__control4();

            __parser.AddParsedSubObject(@__ctrl2);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            "));

            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl3 = this.@__BuildControl__control5();

            __parser.AddParsedSubObject(@__ctrl3);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));

            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl4 = this.@__BuildControl__control7();

            __parser.AddParsedSubObject(@__ctrl4);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        "));

            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl5 = this.@__BuildControl__control9();

            __parser.AddParsedSubObject(@__ctrl5);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));

            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl6 = this.@__BuildControl__control10();

            __parser.AddParsedSubObject(@__ctrl6);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
        }

        /// <summary>
        /// Project-name cell of each item. The text is filled during data binding, not at
        /// construction.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControl__control18() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblMasterName";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control18);
            return @__ctrl;
        }

        /// <summary>
        /// Runs once for each item as it is bound. Eval reads MasterName from the data row
        /// currently being bound, and Convert.ToString formats it with the current culture. A null
        /// or DBNull value becomes an empty string, and a row without that column makes Eval throw.
        /// </summary>
        public void @__DataBinding__control18(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl = ((System.Web.UI.WebControls.Label)(sender));

            System.Web.UI.WebControls.ListViewDataItem Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));

            @__ctrl.Text = System.Convert.ToString(this.Eval("MasterName"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Cell for the EffectiveDt column, filled by the binding handler below.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControl__control19() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblEffectiveDt";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control19);
            return @__ctrl;
        }

        /// <summary>
        /// Same binding pattern for EffectiveDt. If the column holds a DateTime, the current
        /// culture's short date and long time patterns decide how it prints.
        /// </summary>
        public void @__DataBinding__control19(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl = ((System.Web.UI.WebControls.Label)(sender));

            System.Web.UI.WebControls.ListViewDataItem Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));

            @__ctrl.Text = System.Convert.ToString(this.Eval("EffectiveDt"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Cell for the ActualDt column, shown under the Date caption.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControl__control20() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblActualDt";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control20);
            return @__ctrl;
        }

        /// <summary>
        /// Same binding pattern for ActualDt, with culture-dependent formatting of any date value.
        /// </summary>
        public void @__DataBinding__control20(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl = ((System.Web.UI.WebControls.Label)(sender));

            System.Web.UI.WebControls.ListViewDataItem Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));

            @__ctrl.Text = System.Convert.ToString(this.Eval("ActualDt"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// From-time part of the time cell; a br literal places the to-time label under it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControl__control21() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblFromTime";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control21);
            return @__ctrl;
        }

        /// <summary>
        /// Same binding pattern for FromTime.
        /// </summary>
        public void @__DataBinding__control21(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl = ((System.Web.UI.WebControls.Label)(sender));

            System.Web.UI.WebControls.ListViewDataItem Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));

            @__ctrl.Text = System.Convert.ToString(this.Eval("FromTime"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// To-time part of the time cell, shown below the from-time.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControl__control22() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblToTime";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control22);
            return @__ctrl;
        }

        /// <summary>
        /// Same binding pattern for ToTime.
        /// </summary>
        public void @__DataBinding__control22(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl = ((System.Web.UI.WebControls.Label)(sender));

            System.Web.UI.WebControls.ListViewDataItem Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));

            @__ctrl.Text = System.Convert.ToString(this.Eval("ToTime"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Work-hours cell, under the Work Hours caption.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControl__control23() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblworkHrs";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control23);
            return @__ctrl;
        }

        /// <summary>
        /// Same binding pattern for workHrs. The column name is case-sensitive only as far as the
        /// data row's lookup is, so it must match the query's column name.
        /// </summary>
        public void @__DataBinding__control23(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl = ((System.Web.UI.WebControls.Label)(sender));

            System.Web.UI.WebControls.ListViewDataItem Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));

            @__ctrl.Text = System.Convert.ToString(this.Eval("workHrs"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Remark cell. Mode Encode HTML-encodes the bound text, so angle brackets or ampersands in
        /// a remark show as literal characters instead of becoming markup.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Literal @__BuildControl__control24() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            @__ctrl.Mode = System.Web.UI.WebControls.LiteralMode.Encode;
            @__ctrl.ID = "lblTSRemark";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control24);
            return @__ctrl;
        }

        /// <summary>
        /// Same binding pattern for TSRemark. The encoding set by Mode is applied when the Literal
        /// renders, after this assignment.
        /// </summary>
        public void @__DataBinding__control24(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Literal @__ctrl = ((System.Web.UI.WebControls.Literal)(sender));

            System.Web.UI.WebControls.ListViewDataItem Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));

            @__ctrl.Text = System.Convert.ToString(this.Eval("TSRemark"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds one row box per data item. Its six cells are ordered project, effective date,
        /// date, times, hours and remark, and the literals supply the cell divs and their classes.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControl__control17() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            @__ctrl.TemplateControl = this;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "listBox");
            @__ctrl.ID = "divBox";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            <div class=\"BoxContentProject\">\r\n                                "));

            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControl__control18();

            __parser.AddParsedSubObject(@__ctrl1);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div>\r\n                                "));

            System.Web.UI.WebControls.Label @__ctrl2 = this.@__BuildControl__control19();

            __parser.AddParsedSubObject(@__ctrl2);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"BoxContentDate\">\r\n                                "));

            System.Web.UI.WebControls.Label @__ctrl3 = this.@__BuildControl__control20();

            __parser.AddParsedSubObject(@__ctrl3);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"BoxContentTime\">\r\n                                "));

            System.Web.UI.WebControls.Label @__ctrl4 = this.@__BuildControl__control21();

            __parser.AddParsedSubObject(@__ctrl4);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                <br />\r\n                                "));

            System.Web.UI.WebControls.Label @__ctrl5 = this.@__BuildControl__control22();

            __parser.AddParsedSubObject(@__ctrl5);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"BoxContentDiff\">\r\n                                "));

            System.Web.UI.WebControls.Label @__ctrl6 = this.@__BuildControl__control23();

            __parser.AddParsedSubObject(@__ctrl6);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"BoxContentRemark\">\r\n                                \r\n                                \r\n                                "));

            System.Web.UI.WebControls.Literal @__ctrl7 = this.@__BuildControl__control24();

            __parser.AddParsedSubObject(@__ctrl7);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                        "));
            return @__ctrl;
        }

        /// <summary>
        /// Item template builder. The ListView calls it once per data row and puts the result where
        /// the itemPlaceHolder div stood.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control16(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));

            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl1 = this.@__BuildControl__control17();

            __parser.AddParsedSubObject(@__ctrl1);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
        }

        /// <summary>
        /// Creates the list of timesheet entries and stores it in ListView1. The layout template is
        /// built once per binding and the item template once per row.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.ListView @__BuildControlListView1() {
            System.Web.UI.WebControls.ListView @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListView();
            this.@ListView1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.LayoutTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control2));
            // The null second argument means no extraction method is supplied, so no bound values
            // are pulled back out of the items for two-way updates.
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control16), null);
            @__ctrl.ID = "ListView1";
            // The ListView looks up the data source by ID when it binds, after the whole body
            // exists, so SqlDataSource1 may be added after the ListView.
            @__ctrl.DataSourceID = "SqlDataSource1";
            // ItemDataBound fires per row after its Eval bindings run; DataBound fires once after
            // all rows; PagePropertiesChanged fires after the pager changes the start row or page
            // size.
            @__ctrl.ItemDataBound += new System.EventHandler<System.Web.UI.WebControls.ListViewItemEventArgs>(this.ListView1_ItemDataBound);
            @__ctrl.PagePropertiesChanged += new System.EventHandler(this.ListView1_PagePropertiesChanged);
            @__ctrl.DataBound += new System.EventHandler(this.ListView1_DataBound);
            return @__ctrl;
        }

        /// <summary>
        /// Creates the data source stored in SqlDataSource1. Only its ID and Selected handler are
        /// set in this builder. Selected runs after the select command executes, and its event
        /// arguments carry the affected row count and any exception.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.SqlDataSource @__BuildControlSqlDataSource1() {
            System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            this.@SqlDataSource1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "SqlDataSource1";
            @__ctrl.Selected += new System.Web.UI.WebControls.SqlDataSourceStatusEventHandler(this.SqlDataSource1_Selected);
            return @__ctrl;
        }

        /// <summary>
        /// Posted hidden value kept in hdnTotalRecordCount.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnTotalRecordCount() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.@hdnTotalRecordCount = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnTotalRecordCount";
            return @__ctrl;
        }

        /// <summary>
        /// Posted hidden value kept in hdnTimesheetAutoApprove.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnTimesheetAutoApprove() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.@hdnTimesheetAutoApprove = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnTimesheetAutoApprove";
            return @__ctrl;
        }

        /// <summary>
        /// Posted hidden value kept in hdnTSShowEffectiveDate.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnTSShowEffectiveDate() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.@hdnTSShowEffectiveDate = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnTSShowEffectiveDate";
            return @__ctrl;
        }

        /// <summary>
        /// Posted hidden value kept in hdnTSShowFrmTimeToTime.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnTSShowFrmTimeToTime() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.@hdnTSShowFrmTimeToTime = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnTSShowFrmTimeToTime";
            return @__ctrl;
        }

        /// <summary>
        /// Posted hidden value kept in hdnTSGrpCaption.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnTSGrpCaption() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.@hdnTSGrpCaption = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnTSGrpCaption";
            return @__ctrl;
        }

        /// <summary>
        /// Fills the BodyContentPlaceHolder template. The order of AddParsedSubObject calls is the
        /// render order, and the literals between controls carry the surrounding markup. Each
        /// control builder also stores its control in a page field, so all those fields are set
        /// once this template is instantiated.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControlBodyContent(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    <div class=\"container\">\r\n        <div class=\"titleLeaveList\">\r\n            <h3>\r\n                "));

            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControllblTopHeader();

            __parser.AddParsedSubObject(@__ctrl1);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</h3>\r\n            "));

            System.Web.UI.WebControls.Label @__ctrl2 = this.@__BuildControllblHeader();

            __parser.AddParsedSubObject(@__ctrl2);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        </div>\r\n        <div class=\"backbutton padTop\">\r\n            "));

            System.Web.UI.WebControls.HyperLink @__ctrl3 = this.@__BuildControlbtnBack();

            __parser.AddParsedSubObject(@__ctrl3);

            // Resource slice at offset 1346, length 312, which continues where the head slice (0
            // plus 1346) ended.
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(1346, 312, true));

            System.Web.UI.WebControls.DropDownList @__ctrl4 = this.@__BuildControldrpTimeSheet();

            __parser.AddParsedSubObject(@__ctrl4);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));

            System.Web.UI.WebControls.DropDownList @__ctrl5 = this.@__BuildControldrpTimeSheetProjId();

            __parser.AddParsedSubObject(@__ctrl5);

            // Resource slice at offset 1658, length 280. Since 1346 plus 312 is 1658, the slices
            // stay contiguous and this one ends at 1938.
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(1658, 280, true));

            System.Web.UI.WebControls.Label @__ctrl6 = this.@__BuildControlLabel1();

            __parser.AddParsedSubObject(@__ctrl6);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"leaveInput\">\r\n                            "));

            System.Web.UI.WebControls.TextBox @__ctrl7 = this.@__BuildControltxtFromDate();

            __parser.AddParsedSubObject(@__ctrl7);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));

            System.Web.UI.WebControls.DropDownList @__ctrl8 = this.@__BuildControldrpFromDate();

            __parser.AddParsedSubObject(@__ctrl8);

            // The markup here closes the from-date block and opens the to-date block. Changing
            // these literals changes the page layout but not the controls.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    </div>\r\n                </div>\r\n                <div class=\"panelBlock\">\r\n                    <div class=\"dayBlock2\">\r\n                        <div class=\"leaveLabel\">\r\n                            "));

            System.Web.UI.WebControls.Label @__ctrl9 = this.@__BuildControlLabel2();

            __parser.AddParsedSubObject(@__ctrl9);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"leaveInput\">\r\n                            "));

            System.Web.UI.WebControls.TextBox @__ctrl10 = this.@__BuildControltxtToDate();

            __parser.AddParsedSubObject(@__ctrl10);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));

            System.Web.UI.WebControls.DropDownList @__ctrl11 = this.@__BuildControldrpToDate();

            __parser.AddParsedSubObject(@__ctrl11);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    </div>\r\n                </div>\r\n            </div>\r\n            <div class=\"clear\">\r\n            </div>\r\n            <div class=\"errorDivBlock\">\r\n                "));

            System.Web.UI.WebControls.Label @__ctrl12 = this.@__BuildControllblErrMsg();

            __parser.AddParsedSubObject(@__ctrl12);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));

            System.Web.UI.WebControls.Label @__ctrl13 = this.@__BuildControllblMsg();

            __parser.AddParsedSubObject(@__ctrl13);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            <div class=\"hiddenFileds\">\r\n                "));

            System.Web.UI.WebControls.HiddenField @__ctrl14 = this.@__BuildControlhdnDoValidateActualHours();

            __parser.AddParsedSubObject(@__ctrl14);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));

            System.Web.UI.WebControls.HiddenField @__ctrl15 = this.@__BuildControlhdnCallFrom();

            __parser.AddParsedSubObject(@__ctrl15);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            <div class=\"leaveButton\">\r\n                "));

            System.Web.UI.WebControls.Button @__ctrl16 = this.@__BuildControlbtnSave();

            __parser.AddParsedSubObject(@__ctrl16);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));

            System.Web.UI.WebControls.Button @__ctrl17 = this.@__BuildControlbtnClear();

            __parser.AddParsedSubObject(@__ctrl17);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            <div id=\"divlistview\">\r\n                "));

            // Added inside the divlistview div, so the list and its pager render there.
            System.Web.UI.WebControls.ListView @__ctrl18 = this.@__BuildControlListView1();

            __parser.AddParsedSubObject(@__ctrl18);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));

            // A data source renders no markup of its own; it sits in the tree only so the ListView
            // can find it by ID.
            System.Web.UI.WebControls.SqlDataSource @__ctrl19 = this.@__BuildControlSqlDataSource1();

            __parser.AddParsedSubObject(@__ctrl19);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n        </div>\r\n        <div class=\"hiddenFileds\">\r\n            "));

            System.Web.UI.WebControls.HiddenField @__ctrl20 = this.@__BuildControlhdnTotalRecordCount();

            __parser.AddParsedSubObject(@__ctrl20);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));

            System.Web.UI.WebControls.HiddenField @__ctrl21 = this.@__BuildControlhdnTimesheetAutoApprove();

            __parser.AddParsedSubObject(@__ctrl21);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n              "));

            System.Web.UI.WebControls.HiddenField @__ctrl22 = this.@__BuildControlhdnTSShowEffectiveDate();

            __parser.AddParsedSubObject(@__ctrl22);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));

            System.Web.UI.WebControls.HiddenField @__ctrl23 = this.@__BuildControlhdnTSShowFrmTimeToTime();

            __parser.AddParsedSubObject(@__ctrl23);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));

            System.Web.UI.WebControls.HiddenField @__ctrl24 = this.@__BuildControlhdnTSGrpCaption();

            __parser.AddParsedSubObject(@__ctrl24);

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        </div>\r\n    </div>\r\n"));
        }

        /// <summary>
        /// Sets page-level options and registers the two content templates. It runs inside
        /// FrameworkInitialize, early enough that setting MasterPageFile is still allowed.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControlTree(global::ASP.atten_addtimesheet_aspx @__ctrl) {
            @__ctrl.Title = "";
            @__ctrl.MasterPageFile = "~/MasterPg.master";
            // Always encrypts view state on every response. That covers the text of the disabled
            // date boxes and the items of the hidden lists, which live only in view state.
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always;
            @__ctrl.MaintainScrollPositionOnPostBack = true;
            // Runs before any control is created or bound, so any culture set here governs the
            // Convert.ToString formatting in the item bindings.
            this.InitializeCulture();

            // The names must match ContentPlaceHolder IDs in MasterPg.master. The master page
            // instantiates each template into the placeholder with the same ID.
            this.AddContentTemplate("HeadContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlHeaderContent)));

            this.AddContentTemplate("BodyContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlBodyContent)));

            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            // Whitespace literals that sit outside the two content regions.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));

            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }

        /// <summary>
        /// The order matters. The string resource pointer must be set before the tree is built,
        /// because the head and body templates read slices from it, and dependencies are added once
        /// the tree exists.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            // Offset 0 makes the slice offsets used by CreateResourceBasedLiteralControl count
            // from the start of the shared resource.
            this.SetStringResourcePointer(global::ASP.atten_addtimesheet_aspx.@__stringResource, 0);
            this.@__BuildControlTree(this);
            this.AddWrappedFileDependencies(global::ASP.atten_addtimesheet_aspx.@__fileDependencies);
            // Switches request validation off for this page. Posted values that contain
            // markup-like text then do not raise HttpRequestValidationException, and controls
            // inherit the setting unless they set their own.
            this.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled;
        }

        /// <summary>
        /// Returns a fixed constant that is the same for every instance, rather than computing
        /// anything per request.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        public override int GetTypeHashCode() {
            return 371275469;
        }

        /// <summary>
        /// Delegates straight to the base Page, which runs the full page life cycle for the
        /// request.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}

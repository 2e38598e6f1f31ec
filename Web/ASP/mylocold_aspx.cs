/*
 * Builds the control tree for a page that shows a visitor's location history and lets them edit or
 * capture a location, inside the content areas of a master page. The framework calls
 * FrameworkInitialize, which points the page at a shared string resource and then calls
 * BuildControlTree. BuildControlTree registers the header and body content templates. Their
 * builder methods create controls top-down and add them, between literal HTML, to their parent.
 * Some controls are stored in page fields so event handlers can reach them. Static fields hold the
 * resource and file dependencies, loaded by the first instance and reused by later ones.
 */
#pragma warning disable 1591

using System;
using System.Drawing;
using System.Globalization;
using System.Web;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

namespace ASP {

    public class mylocold_aspx : global::myLoc, IHttpHandler {

        /// <summary>
        /// Set by the first constructor that runs, so the resource read and dependency wrapping
        /// happen once per application domain rather than per request.
        /// </summary>
        private static bool initialized;
        /// <summary>
        /// Holds the page's large literal HTML, which CreateResourceBasedLiteralControl slices by
        /// offset and length once SetStringResourcePointer has pointed the page at it.
        /// </summary>
        private static object stringResource;
        /// <summary>
        /// Files whose change invalidates this page: its markup, its code-behind, and the master
        /// page with its code.
        /// </summary>
        private static object fileDependencies;

        public mylocold_aspx() {
            AppRelativeVirtualPath = "~/myLocOLD.aspx";
            if (!initialized) {
                stringResource = ReadStringResource();
                fileDependencies = GetWrappedFileDependencies(new string[] {
                    "~/myLocOLD.aspx",
                    "~/MasterPg.master",
                    "~/MasterPg.master.cs",
                    "~/myLocOLD.aspx.cs"
                });
                initialized = true;
            }
        }

        /// <summary>
        /// Wraps raw HTML or whitespace in a LiteralControl so it renders verbatim between real
        /// controls.
        /// </summary>
        private static void AddText(IParserAccessor parent, string text) {
            parent.AddParsedSubObject(new LiteralControl(text));
        }

        /// <summary>
        /// ownedByPage is true for controls parented outside the fence and list area; in every case
        /// the control gets this page's theme skin applied before its other properties are set.
        /// </summary>
        private T Skinned<T>(T control, bool ownedByPage) where T : Control {
            if (ownedByPage) {
                control.TemplateControl = this;
            }
            control.ApplyStyleSheetSkin(this);
            return control;
        }

        /// <summary>
        /// Eval only works while a template item is being data-bound, so call this only from
        /// DataBinding handlers; Convert.ToString turns a null field into an empty string.
        /// </summary>
        private string EvalText(string field) {
            return Convert.ToString(Eval(field), CultureInfo.CurrentCulture);
        }

        private void BuildHeaderContent(Control container) {
            IParserAccessor parser = container;
            // Offsets 0 and 22885 cover the first slice of the shared resource; the item and edit
            // templates continue exactly where each earlier slice ends.
            parser.AddParsedSubObject(CreateResourceBasedLiteralControl(0, 22885, true));
        }

        private Label BuildHeaderLabel(string id, string cssClass) {
            Label label = Skinned(new Label(), true);
            label.ID = id;
            label.CssClass = cssClass;
            label.Text = "";
            return label;
        }

        private HyperLink BuildBackLink() {
            // Stored in the btnBack field so page code can set its target URL; its visible text
            // comes from the child literal, not the Text property.
            btnBack = Skinned(new HyperLink(), true);
            btnBack.ID = "btnBack";
            btnBack.CssClass = "backArrow";
            AddText(btnBack, "\r\n                Back\r\n            ");
            return btnBack;
        }

        private Button BuildAddNewButton() {
            btnAddNew = Skinned(new Button(), true);
            btnAddNew.ID = "btnAddNew";
            btnAddNew.CssClass = "bgbutton";
            btnAddNew.Text = "View Current Location";
            // The client function runs first, and the postback that raises btnAddNew_Click happens
            // only if it returns true.
            btnAddNew.OnClientClick = "return take_snapshot();";
            btnAddNew.Click += btnAddNew_Click;
            return btnAddNew;
        }

        private HtmlImage BuildEmployeeImage() {
            // HtmlImage has no skin support, so TemplateControl is set directly instead of going
            // through Skinned.
            imgEmp = new HtmlImage();
            imgEmp.TemplateControl = this;
            imgEmp.ID = "imgEmp";
            imgEmp.Alt = "Image";
            imgEmp.Src = "";
            return imgEmp;
        }

        private HtmlGenericControl BuildFenceDiv() {
            Label14 = Skinned(new Label(), false);
            Label14.ID = "Label14";
            Label14.Text = "Select fence";

            ddlFence = Skinned(new DropDownList(), false);
            ddlFence.ID = "ddlFence";

            divFence = new HtmlGenericControl("div");
            ((IAttributeAccessor)divFence).SetAttribute("class", "leaveRow");
            divFence.ID = "divFence";
            IParserAccessor parser = divFence;
            AddText(parser, "\r\n                        <div class=\"panelBlock marR\">\r\n                            <div class=\"leaveLabel\">\r\n                                ");
            parser.AddParsedSubObject(Label14);
            AddText(parser, "\r\n                            </div>\r\n                            <div class=\"leaveInput\">\r\n                                ");
            parser.AddParsedSubObject(ddlFence);
            AddText(parser, "\r\n                            </div>\r\n                        </div>\r\n                    ");
            return divFence;
        }

        private HtmlGenericControl BuildItemPlaceHolder() {
            // itemPlaceHolder is ListView's default placeholder id; the ListView replaces this div
            // with one rendered ItemTemplate per data row, so renaming it breaks item rendering.
            HtmlGenericControl placeHolder = new HtmlGenericControl("div");
            placeHolder.TemplateControl = this;
            placeHolder.ID = "itemPlaceHolder";
            AddText(placeHolder, "\r\n                            ");
            return placeHolder;
        }

        private DataPager BuildDataPager() {
            // No PagedControlID is set, so the pager finds the ListView that hosts this layout
            // template and pages it, five rows per page.
            DataPager pager = Skinned(new DataPager(), false);
            pager.ID = "DataPager1";
            pager.PageSize = 5;

            // The pager is split into three fields: first and previous links, then a numeric
            // window of three page links, then next and last links.
            NextPreviousPagerField firstPrevious = new NextPreviousPagerField();
            firstPrevious.ButtonType = ButtonType.Link;
            firstPrevious.FirstPageText = "«";
            firstPrevious.PreviousPageText = "‹";
            firstPrevious.ShowFirstPageButton = true;
            firstPrevious.ShowNextPageButton = false;
            firstPrevious.ShowPreviousPageButton = true;
            firstPrevious.ShowLastPageButton = false;
            pager.Fields.Add(firstPrevious);

            NumericPagerField numeric = new NumericPagerField();
            // With ButtonCount 3, on page 7 of 10 the links show a group of three pages that
            // includes 7, plus an ellipsis link to the neighbouring group.
            numeric.ButtonCount = 3;
            numeric.ButtonType = ButtonType.Link;
            pager.Fields.Add(numeric);

            NextPreviousPagerField nextLast = new NextPreviousPagerField();
            nextLast.ButtonType = ButtonType.Link;
            nextLast.LastPageText = "»";
            nextLast.NextPageText = "›";
            nextLast.ShowFirstPageButton = false;
            nextLast.ShowNextPageButton = true;
            nextLast.ShowPreviousPageButton = false;
            nextLast.ShowLastPageButton = true;
            pager.Fields.Add(nextLast);

            return pager;
        }

        private HtmlGenericControl BuildPagerDiv() {
            HtmlGenericControl pagerDiv = new HtmlGenericControl("div");
            pagerDiv.TemplateControl = this;
            ((IAttributeAccessor)pagerDiv).SetAttribute("class", "paginationBox");
            pagerDiv.ID = "divPager";
            IParserAccessor parser = pagerDiv;
            AddText(parser, "\r\n                                ");
            parser.AddParsedSubObject(BuildDataPager());
            AddText(parser, "\r\n                            ");
            return pagerDiv;
        }

        private void BuildLayoutTemplate(Control container) {
            IParserAccessor parser = container;
            AddText(parser, "\r\n                            ");
            parser.AddParsedSubObject(BuildItemPlaceHolder());
            AddText(parser, "\r\n                            ");
            parser.AddParsedSubObject(BuildPagerDiv());
            AddText(parser, "\r\n                        ");
        }

        private Label BuildBoundLabel(string id, string field, bool ownedByPage) {
            Label label = Skinned(new Label(), ownedByPage);
            label.ID = id;
            // The lambda captures field, so each label re-evaluates its own column every time its
            // item binds.
            label.DataBinding += (sender, e) => ((Label)sender).Text = EvalText(field);
            return label;
        }

        private HiddenField BuildBoundHiddenField(string id, string field) {
            HiddenField hidden = new HiddenField();
            hidden.TemplateControl = this;
            hidden.ID = id;
            // Hidden fields carry each row's coordinates and in/out flag into the rendered HTML
            // without displaying them.
            hidden.DataBinding += (sender, e) => ((HiddenField)sender).Value = EvalText(field);
            return hidden;
        }

        private HtmlGenericControl BuildTimeSection(string id, Label content) {
            HtmlGenericControl section = new HtmlGenericControl("div");
            section.TemplateControl = this;
            ((IAttributeAccessor)section).SetAttribute("class", "timeSection");
            section.ID = id;
            IParserAccessor parser = section;
            AddText(parser, "\r\n                                                <p class=\"label\">\r\n                                                    ");
            parser.AddParsedSubObject(content);
            AddText(parser, "\r\n                                                </p>\r\n                                            ");
            return section;
        }

        private void BuildItemTemplate(Control container) {
            IParserAccessor parser = container;
            // Resource slices follow on without gaps: 22885 + 556 = 23441, where the next slice
            // starts, and 23441 + 519 = 23960 starts the edit view's HTML.
            parser.AddParsedSubObject(CreateResourceBasedLiteralControl(22885, 556, true));
            // Both labels bind the same locationInfo column; IDs repeat per row but stay unique on
            // the client because each ListView item is its own naming container.
            parser.AddParsedSubObject(BuildBoundLabel("lbllocationInfo", "locationInfo", true));
            parser.AddParsedSubObject(CreateResourceBasedLiteralControl(23441, 519, true));
            parser.AddParsedSubObject(BuildBoundLabel("lbllocationInfo1", "locationInfo", true));
            AddText(parser, "\r\n                                                ");
            parser.AddParsedSubObject(BuildBoundHiddenField("hdnLatiCoords", "LatiCoords"));
            AddText(parser, "\r\n                                                ");
            parser.AddParsedSubObject(BuildBoundHiddenField("hdnLangCoords", "LangCoords"));
            AddText(parser, "\r\n                                                ");
            parser.AddParsedSubObject(BuildBoundHiddenField("hdnInOutFlag", "InOutFlag"));
            AddText(parser, "\r\n                                            </div>\r\n                                            <div class=\"clear\">\r\n                                            </div>\r\n                                            ");
            // The date and time labels pass ownedByPage false, unlike the two location labels
            // above, so only skinning is applied to them.
            parser.AddParsedSubObject(BuildTimeSection("pEntryDt", BuildBoundLabel("lblEntryDt", "EntryDt", false)));
            AddText(parser, "\r\n                                            ");
            parser.AddParsedSubObject(BuildTimeSection("pEntryTime", BuildBoundLabel("lblEntryTime", "EntryTime", false)));
            AddText(parser, "\r\n                                        </div>\r\n                                    </div>\r\n                                </div>\r\n                            </div>\r\n                        ");
        }

        private ListView BuildListView() {
            ListView1 = Skinned(new ListView(), false);
            // The layout template renders once around all items; the item template is instantiated
            // per data row.
            ListView1.LayoutTemplate = new CompiledTemplateBuilder(BuildLayoutTemplate);
            // A null extractor means the item template supplies no two-way bound values back to
            // the data source.
            ListView1.ItemTemplate = new CompiledBindableTemplateBuilder(BuildItemTemplate, null);
            ListView1.ID = "ListView1";
            // Resolved by ID among controls in the same naming container, which is why the data
            // source is added to the same View just after the ListView.
            ListView1.DataSourceID = "SqlDataSource1";
            ListView1.PagePropertiesChanged += ListView1_PagePropertiesChanged;
            ListView1.ItemDataBound += ListView1_ItemDataBound;
            ListView1.DataBound += ListView1_DataBound;
            return ListView1;
        }

        private SqlDataSource BuildDataSource() {
            SqlDataSource1 = new SqlDataSource();
            SqlDataSource1.ID = "SqlDataSource1";
            // Selected fires after the query runs, giving page code a place to read the returned
            // row count.
            SqlDataSource1.Selected += SqlDataSource1_Selected;
            return SqlDataSource1;
        }

        private View BuildListViewPanel() {
            listView = new View();
            listView.ID = "listView";
            IParserAccessor parser = listView;
            AddText(parser, "\r\n                <div id=\"divlistview\">\r\n                    ");
            parser.AddParsedSubObject(BuildFenceDiv());
            AddText(parser, "\r\n                    ");
            parser.AddParsedSubObject(BuildListView());
            AddText(parser, "\r\n                    ");
            parser.AddParsedSubObject(BuildDataSource());
            AddText(parser, "\r\n                </div>\r\n            ");
            return listView;
        }

        private Label BuildCaption(string id, string text) {
            Label label = Skinned(new Label(), false);
            label.ID = id;
            label.Text = text;
            return label;
        }

        /// <summary>
        /// Enabled is changed only when false, leaving the default true untouched; a disabled
        /// TextBox renders a disabled input that the user cannot edit and that browsers leave out
        /// of a submitted form.
        /// </summary>
        private TextBox BuildTextBox(string id, bool enabled) {
            TextBox textBox = Skinned(new TextBox(), false);
            textBox.ID = id;
            if (!enabled) {
                textBox.Enabled = false;
            }
            return textBox;
        }

        private Button BuildButton(string id, string text, EventHandler onClick) {
            Button button = Skinned(new Button(), false);
            button.ID = id;
            button.CssClass = "button";
            button.Text = text;
            button.Click += onClick;
            return button;
        }

        private View BuildEditViewPanel() {
            // The controls are created before the View so the fields are set before they are
            // placed between the resource slices below.
            txtlocationInfo = BuildTextBox("txtlocationInfo", true);
            Label1 = BuildCaption("Label1", "Latitude");
            txtLatiCoords = BuildTextBox("txtLatiCoords", false);
            Label2 = BuildCaption("Label2", "Longitude");
            txtLangCoords = BuildTextBox("txtLangCoords", false);
            btnSave = BuildButton("btnSave", "Update my location", btnSave_Click);
            btnCancel = BuildButton("btnCancel", "Cancel", btnCancel_Click);

            editView = new View();
            editView.ID = "editView";
            IParserAccessor parser = editView;
            // Each slice starts where the last ended: 23960 + 364 = 24324, + 268 = 24592, + 308 =
            // 24900, and 24900 + 278 = 25178 is where the shared resource text used here ends.
            parser.AddParsedSubObject(CreateResourceBasedLiteralControl(23960, 364, true));
            parser.AddParsedSubObject(txtlocationInfo);
            parser.AddParsedSubObject(CreateResourceBasedLiteralControl(24324, 268, true));
            parser.AddParsedSubObject(Label1);
            AddText(parser, "\r\n                                </div>\r\n                                <div class=\"leaveInput\">\r\n                                    ");
            parser.AddParsedSubObject(txtLatiCoords);
            parser.AddParsedSubObject(CreateResourceBasedLiteralControl(24592, 308, true));
            parser.AddParsedSubObject(Label2);
            AddText(parser, "\r\n                                </div>\r\n                                <div class=\"leaveInput\">\r\n                                    ");
            parser.AddParsedSubObject(txtLangCoords);
            parser.AddParsedSubObject(CreateResourceBasedLiteralControl(24900, 278, true));
            parser.AddParsedSubObject(btnSave);
            AddText(parser, "\r\n                        ");
            parser.AddParsedSubObject(btnCancel);
            AddText(parser, "\r\n                    </div>\r\n                </div>\r\n            ");
            return editView;
        }

        private MultiView BuildMultiView() {
            MultiView1 = new MultiView();
            MultiView1.TemplateControl = this;
            MultiView1.ID = "MultiView1";
            // MultiView keeps only View children, so the whitespace literals added here are
            // dropped, leaving the list panel at index 0 and the edit panel at index 1.
            IParserAccessor parser = MultiView1;
            AddText(parser, "\r\n            ");
            parser.AddParsedSubObject(BuildListViewPanel());
            AddText(parser, "\r\n            ");
            parser.AddParsedSubObject(BuildEditViewPanel());
            AddText(parser, "\r\n        ");
            return MultiView1;
        }

        private Label BuildMessageLabel(string id) {
            Label label = Skinned(new Label(), true);
            label.ID = id;
            return label;
        }

        private HiddenField BuildHiddenField(string id) {
            HiddenField hidden = new HiddenField();
            hidden.TemplateControl = this;
            hidden.ID = id;
            return hidden;
        }

        private void BuildBodyContent(Control container) {
            lblTopHeader = BuildHeaderLabel("lblTopHeader", "lblTopHeader");
            lblHeader = BuildHeaderLabel("lblHeader", "lblHeader");
            lblDateTime = BuildHeaderLabel("lblDateTime", "lblHeader dispDate");
            lblMsg = BuildMessageLabel("lblMsg");
            lblErrMsg = BuildMessageLabel("lblErrMsg");
            // Separating error text from lblMsg by color lets both labels sit in the same message
            // block.
            lblErrMsg.ForeColor = Color.Red;

            IParserAccessor parser = container;
            AddText(parser, "\r\n    <div class=\"container\">\r\n        <div class=\"titleLeaveList\">\r\n            <h3>\r\n                ");
            parser.AddParsedSubObject(lblTopHeader);
            AddText(parser, "</h3>\r\n           \r\n        </div>\r\n        <div class=\"backbuttonNoWidth padTop\">\r\n        </div>\r\n        <div class=\"backbutton padTop\">\r\n            ");
            parser.AddParsedSubObject(BuildBackLink());
            AddText(parser, "\r\n        </div>\r\n        <div class=\"titleLeaveList\">\r\n            ");
            parser.AddParsedSubObject(lblHeader);
            AddText(parser, "\r\n            ");
            parser.AddParsedSubObject(lblDateTime);
            AddText(parser, "\r\n        </div>\r\n        <div class=\"leaveRow noPadBottom\">\r\n            <div class=\"dayBlock padLeft\">\r\n                ");
            parser.AddParsedSubObject(BuildAddNewButton());
            AddText(parser, "\r\n            </div>\r\n        </div>\r\n        <div class=\"leaveRow noPadBottom\">\r\n            <div id=\"my_camera\">\r\n            </div>\r\n            \r\n            ");
            parser.AddParsedSubObject(BuildEmployeeImage());
            AddText(parser, "\r\n        </div>\r\n        ");
            parser.AddParsedSubObject(BuildMultiView());
            AddText(parser, "\r\n        <div class=\"errorDivBlock\">\r\n            ");
            parser.AddParsedSubObject(lblMsg);
            AddText(parser, "\r\n            ");
            parser.AddParsedSubObject(lblErrMsg);
            AddText(parser, "\r\n        </div>\r\n        <div class=\"hiddenFileds\">\r\n            ");

            // These hidden fields are page-level, not per row, and are stored in fields so page
            // code and client script can share values through the form post.
            hdnLog = BuildHiddenField("hdnLog");
            hdnLat = BuildHiddenField("hdnLat");
            hdnCity = BuildHiddenField("hdnCity");
            hdnTotalRecordCount = BuildHiddenField("hdnTotalRecordCount");
            hdnCallFrom = BuildHiddenField("hdnCallFrom");
            hdnSaveEmpImgMobile = BuildHiddenField("hdnSaveEmpImgMobile");
            hdnImage = BuildHiddenField("hdnImage");
            hdnAllowEmpfence = BuildHiddenField("hdnAllowEmpfence");
            hdnMobileIOApproval = BuildHiddenField("hdnMobileIOApproval");

            HiddenField[] hiddenFields = {
                hdnLog, hdnLat, hdnCity, hdnTotalRecordCount, hdnCallFrom,
                hdnSaveEmpImgMobile, hdnImage, hdnAllowEmpfence, hdnMobileIOApproval
            };
            for (int i = 0; i < hiddenFields.Length; i++) {
                // The separator goes only between fields, because the text added just before the
                // loop already ends with the indentation for the first one.
                if (i > 0) {
                    AddText(parser, "\r\n            ");
                }
                parser.AddParsedSubObject(hiddenFields[i]);
            }
            AddText(parser, "\r\n        </div>\r\n    </div>\r\n");
        }

        private void BuildControlTree(mylocold_aspx page) {
            // The master page must be set before the content templates are added, because they
            // fill its HeadContentPlaceHolder and BodyContentPlaceHolder.
            page.MasterPageFile = "~/MasterPg.master";
            // Forces view state to be encrypted on every request, whether or not any control asks
            // for it.
            page.ViewStateEncryptionMode = ViewStateEncryptionMode.Always;
            page.MaintainScrollPositionOnPostBack = true;
            // Runs the culture hook before any templates are built, so later culture-sensitive
            // formatting, such as in EvalText, uses the chosen culture.
            InitializeCulture();
            AddContentTemplate("HeadContentPlaceHolder", new CompiledTemplateBuilder(BuildHeaderContent));
            AddContentTemplate("BodyContentPlaceHolder", new CompiledTemplateBuilder(BuildBodyContent));
            IParserAccessor parser = page;
            AddText(parser, "\r\n");
            AddText(parser, "\r\n");
        }

        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            // Must come before BuildControlTree, since every CreateResourceBasedLiteralControl
            // call reads through this pointer.
            SetStringResourcePointer(stringResource, 0);
            BuildControlTree(this);
            AddWrappedFileDependencies(fileDependencies);
            // Set after the tree is built, so request validation is off for this page and every
            // control in it.
            ValidateRequestMode = ValidateRequestMode.Disabled;
        }

        public override int GetTypeHashCode() {
            // A fixed value, so it is identical across requests and server restarts; the page
            // framework uses it when checking posted view state.
            return -1746792650;
        }

        public override void ProcessRequest(HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}

#pragma warning restore 1591

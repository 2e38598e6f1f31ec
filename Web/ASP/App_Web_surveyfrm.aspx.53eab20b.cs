/*
 * Builds the control tree for the survey page and wires its events to handlers in the base class
 * SelfService_Surveyfrm. On each request FrameworkInitialize points the page at its shared string
 * resource, then __BuildControlTree registers two content templates for the master page's
 * placeholders. The body template places a ScriptManager first, then a survey picker, a question
 * card and a message area, most of them inside UpdatePanels so postbacks refresh them in place.
 * Each builder method creates one control, stores it in the inherited field of the same name, sets
 * its markup properties and attaches handlers for the picker, answer radio buttons, grid and
 * navigation buttons. Static fields filled by the first constructor call hold the string resource
 * and file dependency list, which later instances reuse.
 */
namespace ASP {
    using System;
    using System.Web;
    using System.Web.Security;
    using System.Web.UI;
    using System.Web.UI.WebControls;
    using System.Web.UI.HtmlControls;
    using System.Web.Profile;
    using System.Web.SessionState;
    using System.Drawing;
    
    
    /// <summary>
    /// Page type served for ~/SelfService/Surveyfrm.aspx. It inherits SelfService_Surveyfrm, which
    /// supplies the control fields assigned below and every event handler they reference, and it
    /// also acts as its own IHttpHandler.
    /// </summary>
    [System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class selfservice_surveyfrm_aspx : SelfService_Surveyfrm, System.Web.IHttpHandler {
        /// <summary>
        /// Guards the one-time setup in the constructor; once true, later instances skip reading
        /// the resource and wrapping the dependencies.
        /// </summary>
        private static bool @__initialized;
        /// <summary>
        /// The page's string resource. FrameworkInitialize hands it to SetStringResourcePointer,
        /// and every CreateResourceBasedLiteralControl call then takes its markup from it by offset
        /// and length.
        /// </summary>
        private static object @__stringResource;
        /// <summary>
        /// Wrapped form of the four dependency paths, added to each new page instance in
        /// FrameworkInitialize.
        /// </summary>
        private static object @__fileDependencies;
        
        /// <summary>
        /// Sets the app-relative path on every instance, but fills the statics only while
        /// __initialized is false. The first construction reads the resource and wraps the
        /// dependencies; every later one reuses them.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        public selfservice_surveyfrm_aspx() {
            string[] dependencies;
            this.AppRelativeVirtualPath = "~/SelfService/Surveyfrm.aspx";
            if ((ASP.selfservice_surveyfrm_aspx.@__initialized == false)) {
                ASP.selfservice_surveyfrm_aspx.@__stringResource = this.ReadStringResource();
                // Four files make up this page: its markup, the master page markup and the two
                // code-behind files. All four are registered as dependencies of the page.
                dependencies = new string[4];
                dependencies[0] = "~/SelfService/Surveyfrm.aspx";
                dependencies[1] = "~/MasterPg.master";
                dependencies[2] = "~/MasterPg.master.cs";
                dependencies[3] = "~/SelfService/Surveyfrm.aspx.cs";
                ASP.selfservice_surveyfrm_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                // The flag is set only after both statics have been assigned.
                ASP.selfservice_surveyfrm_aspx.@__initialized = true;
            }
        }
        
        /// <summary>
        /// Fills HeadContentPlaceHolder with two consecutive slices of the string resource. The
        /// first covers offset 0 with length 494, and the second starts at 494 with length 3062.
        /// The slices across the whole page are contiguous in the order they appear: 494 + 3062 =
        /// 3556, which is where panel2's first slice begins. Moving or resizing one slice would
        /// shift every later offset.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControlContent1(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(0, 494, true));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(494, 3062, true));
        }
        
        /// <summary>
        /// Creates the page's ScriptManager. Content2 adds it before the three UpdatePanels, which
        /// need one on the page.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.ScriptManager @__BuildControlScriptManager1() {
            System.Web.UI.ScriptManager @__ctrl;
            @__ctrl = new System.Web.UI.ScriptManager();
            // Storing the instance in the inherited field lets code-behind reach the control.
            // Every builder that assigns a field follows this pattern.
            this.ScriptManager1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "ScriptManager1";
            // With partial rendering on, postbacks raised inside an UpdatePanel are sent
            // asynchronously and refresh only the panels instead of reloading the page.
            @__ctrl.EnablePartialRendering = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Heading label with the fixed text Survey, placed inside the h3 of the body content.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblTopHeader() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTopHeader = @__ctrl;
            @__ctrl.TemplateControl = this;
            // The stylesheet skin is applied before the properties below are set, so the ID,
            // CssClass and Text given here override any skin values.
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblTopHeader";
            @__ctrl.CssClass = "lblTopHeader";
            @__ctrl.Text = "Survey";
            return @__ctrl;
        }
        
        /// <summary>
        /// Second heading label, rendered right after lblTopHeader in the same h3. It starts empty,
        /// so the heading reads only Survey until code sets its text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblHeader() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblHeader = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblHeader";
            @__ctrl.CssClass = "lblHeader";
            @__ctrl.Text = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Link shown in the back-button area with CSS class backArrow.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HyperLink @__BuildControlbtnBack() {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HyperLink();
            this.btnBack = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "btnBack";
            @__ctrl.CssClass = "backArrow";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            // The child literal becomes the link's text, so the link reads Back with surrounding
            // whitespace.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    Back\r\n                            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Start Survey button. It starts hidden, and a control with Visible false renders nothing,
        /// so it appears only on a request where code sets Visible to true.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Button @__BuildControlbtnStartSur() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.btnStartSur = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.CssClass = "input1";
            @__ctrl.Text = "Start Survey";
            @__ctrl.ID = "btnStartSur";
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the survey picker, placed in the left cell of the picker row.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControlLabel2() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label2 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "Label2";
            @__ctrl.Text = "Survey :";
            return @__ctrl;
        }
        
        /// <summary>
        /// Left cell of the picker row, 25% wide. It wraps Label2 in a floated bold div coloured
        /// #006699, the same colour lblMsg uses.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlTableCell @__BuildControl__control6() {
            System.Web.UI.HtmlControls.HtmlTableCell @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlTableCell("td");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "width: 25%;");
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                        <div style=\"float: left; margin: 0% 0%; padding: 0.5% 0.5%; font-weight: bold; color: #006699;\">\r\n                                                            "));
            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControlLabel2();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                        </div>\r\n                                                    "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Survey picker. AutoPostBack posts back as soon as the selection changes. Because the
        /// list sits in UpdatePanel4 with partial rendering on, that post is asynchronous and
        /// raises cboSurvey_SelectedIndexChanged in the base class.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.DropDownList @__BuildControlcboSurvey() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.cboSurvey = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "cboSurvey";
            @__ctrl.AutoPostBack = true;
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.cboSurvey_SelectedIndexChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Right cell of the picker row, 75% wide with padding forced to zero. It holds only
        /// cboSurvey.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlTableCell @__BuildControl__control7() {
            System.Web.UI.HtmlControls.HtmlTableCell @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlTableCell("td");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "width: 75%; padding: 0px !important;");
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                        "));
            System.Web.UI.WebControls.DropDownList @__ctrl1 = this.@__BuildControlcboSurvey();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                        \r\n                                                    "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the two cells in order, so the caption renders to the left of the picker.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control5(System.Web.UI.HtmlControls.HtmlTableCellCollection @__ctrl) {
            System.Web.UI.HtmlControls.HtmlTableCell @__ctrl1 = this.@__BuildControl__control6();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.HtmlControls.HtmlTableCell @__ctrl2 = this.@__BuildControl__control7();
            @__ctrl.Add(@__ctrl2);
        }
        
        /// <summary>
        /// The only row of tblSurvey. Its Cells collection is filled by __BuildControl__control5.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlTableRow @__BuildControl__control4() {
            System.Web.UI.HtmlControls.HtmlTableRow @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlTableRow();
            this.@__BuildControl__control5(@__ctrl.Cells);
            return @__ctrl;
        }
        
        /// <summary>
        /// tblSurvey gets exactly one row.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control3(System.Web.UI.HtmlControls.HtmlTableRowCollection @__ctrl) {
            System.Web.UI.HtmlControls.HtmlTableRow @__ctrl1 = this.@__BuildControl__control4();
            @__ctrl.Add(@__ctrl1);
        }
        
        /// <summary>
        /// Server-side table for the picker. Rows are built through the chain
        /// __BuildControl__control3, __BuildControl__control4, __BuildControl__control5, which
        /// yields one row with two cells.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlTable @__BuildControltblSurvey() {
            System.Web.UI.HtmlControls.HtmlTable @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlTable();
            this.tblSurvey = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "tblSurvey";
            this.@__BuildControl__control3(@__ctrl.Rows);
            return @__ctrl;
        }
        
        /// <summary>
        /// Template body of UpdatePanel4: tblSurvey between two whitespace literals. It runs only
        /// when the panel instantiates its template, so tblSurvey, Label2 and cboSurvey are
        /// assigned to their fields at that point, not when UpdatePanel4 is created.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control2(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.HtmlControls.HtmlTable @__ctrl1 = this.@__BuildControltblSurvey();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                        "));
        }
        
        /// <summary>
        /// Panel around the survey picker. No UpdateMode is set, so the default Always applies, and
        /// this panel is re-rendered on every asynchronous postback of the page, whichever control
        /// raised it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.UpdatePanel @__BuildControlUpdatePanel4() {
            System.Web.UI.UpdatePanel @__ctrl;
            @__ctrl = new System.Web.UI.UpdatePanel();
            this.UpdatePanel4 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(this.@__BuildControl__control2);
            @__ctrl.ID = "UpdatePanel4";
            return @__ctrl;
        }
        
        /// <summary>
        /// Survey title label in panel2 at 15 points. Its text is not set here.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblTitle() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTitle = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblTitle";
            @__ctrl.Font.Size = new System.Web.UI.WebControls.FontUnit(new System.Web.UI.WebControls.Unit(15D, System.Web.UI.WebControls.UnitType.Point));
            return @__ctrl;
        }
        
        /// <summary>
        /// Description label in panel2 at 10 points. Bold is turned off explicitly so it contrasts
        /// with the title.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblDescription() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblDescription = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblDescription";
            @__ctrl.Font.Bold = false;
            @__ctrl.Font.Size = new System.Web.UI.WebControls.FontUnit(new System.Web.UI.WebControls.Unit(10D, System.Web.UI.WebControls.UnitType.Point));
            return @__ctrl;
        }
        
        /// <summary>
        /// Header block of the question area, 99% wide. It holds a slice at 3556 with length 427,
        /// then lblTitle, then a slice at 3983 (3556 + 427) with length 436, then lblDescription. A
        /// final literal closes a td, a tr and a table.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Panel @__BuildControlpanel2() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            this.panel2 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "panel2";
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(99D, System.Web.UI.WebControls.UnitType.Percentage);
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(3556, 427, true));
            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControllblTitle();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(3983, 436, true));
            System.Web.UI.WebControls.Label @__ctrl2 = this.@__BuildControllblDescription();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n                                                            </td>\r\n                                                        </tr>\r\n                                                    </table>\r\n\r\n                                                "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Label at 11 points that heads the question card, before the progress bar.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblTotalQue() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTotalQue = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblTotalQue";
            @__ctrl.Font.Size = new System.Web.UI.WebControls.FontUnit(new System.Web.UI.WebControls.Unit(11D, System.Web.UI.WebControls.UnitType.Point));
            return @__ctrl;
        }
        
        /// <summary>
        /// Text shown inside the progress bar. It starts empty.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblprogress() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblprogress = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblprogress";
            @__ctrl.Text = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Progress bar element. It is a server control, so its inline width, starting at 0%, can
        /// be changed on each request. lblprogress is its only server-side child.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControldivprogress() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.divprogress = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "progress-bar progress-bar-striped bg-info");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("role", "progressbar");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "width: 0%;");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("aria-valuenow", "25");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("aria-valuemin", "0");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("aria-valuemax", "100");
            // The ID is set after the attributes and before the children; the attributes above are
            // written straight into the element's attribute collection.
            @__ctrl.ID = "divprogress";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                                    "));
            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControllblprogress();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                                "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Bold question-number label. It starts hidden, so nothing renders for it until code makes
        /// it visible.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblQueNo() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblQueNo = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblQueNo";
            @__ctrl.Font.Bold = true;
            @__ctrl.Text = "";
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Bold label for the question text, starting empty.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblQuestion() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblQuestion = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblQuestion";
            @__ctrl.Font.Bold = true;
            @__ctrl.Text = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Hidden field for a question id. Because Visible is false it is not rendered to the
        /// browser at all, so its Value travels between postbacks only through view state, which
        /// this page always encrypts.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnQueID() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnQueID = @__ctrl;
            @__ctrl.ID = "hdnQueID";
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Answer radio button for one grid row. onclick calls the client function SelectOne with
        /// the clicked element, and AutoPostBack also posts the change so rdoSelect_CheckedChanged
        /// runs on the server. Each row gets its own instance with ID rdoSelect, and the grid row
        /// acts as naming container, so the rendered IDs still differ per row.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.RadioButton @__BuildControl__control12() {
            System.Web.UI.WebControls.RadioButton @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.RadioButton();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "rdoSelect";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onclick", "SelectOne(this)");
            @__ctrl.CssClass = "MyStyleRdo";
            @__ctrl.AutoPostBack = true;
            // Text is set during data binding, so the label appears only when the grid is bound,
            // not on creation.
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control12);
            @__ctrl.CheckedChanged += new System.EventHandler(this.rdoSelect_CheckedChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Runs as each grid row binds. Eval reads the PossibleAns value of that row's data item
        /// and Convert.ToString formats it with the current culture; a null value becomes an empty
        /// string. For example, a row whose PossibleAns is Agree gets a radio button labelled
        /// Agree.
        /// </summary>
        public void @__DataBinding__control12(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.RadioButton Target = ((System.Web.UI.WebControls.RadioButton)(sender));
            System.Web.UI.IDataItemContainer Container = ((System.Web.UI.IDataItemContainer)(Target.BindingContainer));
            Target.Text = System.Convert.ToString(this.Eval("PossibleAns"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Item template body: the radio button between two whitespace literals. It is instantiated
        /// once per data row.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control11(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                                                "));
            System.Web.UI.WebControls.RadioButton @__ctrl1 = this.@__BuildControl__control12();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                                            "));
        }
        
        /// <summary>
        /// The grid's only column, left-aligned. No extract-values delegate is passed, so the
        /// template only displays data and returns no values for two-way binding.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TemplateField @__BuildControl__control10() {
            System.Web.UI.WebControls.TemplateField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TemplateField();
            // Each data row instantiates __BuildControl__control11 to create its radio button.
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(this.@__BuildControl__control11, null);
            @__ctrl.ItemStyle.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Left;
            return @__ctrl;
        }
        
        /// <summary>
        /// GridView1 gets exactly one column.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control9(System.Web.UI.WebControls.DataControlFieldCollection @__ctrl) {
            System.Web.UI.WebControls.TemplateField @__ctrl1 = this.@__BuildControl__control10();
            @__ctrl.Add(@__ctrl1);
        }
        
        /// <summary>
        /// Answer list. With the header and grid lines turned off, it renders as a plain column of
        /// radio buttons.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.GridView @__BuildControlGridView1() {
            System.Web.UI.WebControls.GridView @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.GridView();
            this.GridView1 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "GridView1";
            @__ctrl.GridLines = System.Web.UI.WebControls.GridLines.None;
            @__ctrl.ShowHeader = false;
            this.@__BuildControl__control9(@__ctrl.Columns);
            // DataBound fires once after all rows are bound. RowDataBound, on the next line, fires
            // for each row after that row's controls have bound, so by then the radio button's
            // Text is already set. Both go to base-class handlers.
            @__ctrl.DataBound += new System.EventHandler(this.GridView1_DataBound);
            @__ctrl.RowDataBound += new System.Web.UI.WebControls.GridViewRowEventHandler(this.GridView1_RowDataBound);
            return @__ctrl;
        }
        
        /// <summary>
        /// Free-text answer box, 250 px wide. It starts hidden and renders only once code sets
        /// Visible to true.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox @__BuildControltxtOther() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtOther = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "txtOther";
            @__ctrl.Text = "";
            // MaxLength only becomes a maxlength attribute on the rendered input, so the server
            // still receives whatever text the browser posts.
            @__ctrl.MaxLength = 255;
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(250D, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.CssClass = "MyStyleRdo form-control";
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Previous button, 110 px wide. It has no client-side check, so a click always posts back
        /// to btnPrevious_Click.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Button @__BuildControlbtnPrevious() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.btnPrevious = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "btnPrevious";
            @__ctrl.CssClass = "btn btn-info";
            @__ctrl.Text = "<< Previous";
            @__ctrl.ToolTip = "Go to previous question.";
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(110D, System.Web.UI.WebControls.UnitType.Pixel);
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("Style", "cursor: pointer");
            @__ctrl.Click += new System.EventHandler(this.btnPrevious_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Next button. It carries the same btn btn-info class as Previous and Finish but no fixed
        /// width.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Button @__BuildControlbtnNext() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.btnNext = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "btnNext";
            @__ctrl.CssClass = "btn btn-info";
            @__ctrl.Text = "Next >>";
            // The client click returns chkRdo()'s result. If that script returns false, the
            // browser cancels the postback and btnNext_Click never runs.
            @__ctrl.OnClientClick = "return chkRdo()";
            @__ctrl.ToolTip = "Go to next question.";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("Style", "cursor: pointer");
            @__ctrl.Click += new System.EventHandler(this.btnNext_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Finish button. It starts hidden, so it renders only after code makes it visible.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Button @__BuildControlbtnFinish() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.btnFinish = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "btnFinish";
            @__ctrl.CssClass = "btn btn-info";
            // As with Next, a false return from phide() cancels the postback, so btnFinish_Click
            // runs only when the script lets the click through.
            @__ctrl.OnClientClick = "return phide()";
            @__ctrl.Text = "Finish";
            @__ctrl.Visible = false;
            @__ctrl.ToolTip = "End survey.";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("Style", "cursor: pointer");
            @__ctrl.Click += new System.EventHandler(this.btnFinish_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Question card. Resource slices at 4419 (length 276), 4695 (length 367) and 5062 (length
        /// 414) follow one another: 4419 + 276 = 4695 and 4695 + 367 = 5062. Between them sit
        /// lblTotalQue, the progress bar, the question number and text, the hidden id, the answer
        /// grid, the free-text box and the buttons in Previous, Next, Finish order.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Panel @__BuildControlpanel1() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            this.panel1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "panel1";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("Style", "width: inherit !important;");
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(4419, 276, true));
            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControllblTotalQue();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                            <div class=\"progress\">\r\n                                                                "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl2 = this.@__BuildControldivprogress();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(4695, 367, true));
            System.Web.UI.WebControls.Label @__ctrl3 = this.@__BuildControllblQueNo();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                                "));
            System.Web.UI.WebControls.Label @__ctrl4 = this.@__BuildControllblQuestion();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                                "));
            System.Web.UI.WebControls.HiddenField @__ctrl5 = this.@__BuildControlhdnQueID();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                            </div>\r\n                                                            <p class=\"card-text\">\r\n                                                                "));
            System.Web.UI.WebControls.GridView @__ctrl6 = this.@__BuildControlGridView1();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                            </p>\r\n                                                             "));
            System.Web.UI.WebControls.TextBox @__ctrl7 = this.@__BuildControltxtOther();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(5062, 414, true));
            System.Web.UI.WebControls.Button @__ctrl8 = this.@__BuildControlbtnPrevious();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                                "));
            System.Web.UI.WebControls.Button @__ctrl9 = this.@__BuildControlbtnNext();
            @__parser.AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                                "));
            System.Web.UI.WebControls.Button @__ctrl10 = this.@__BuildControlbtnFinish();
            @__parser.AddParsedSubObject(@__ctrl10);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                            </p>\r\n                                                        </div>\r\n                                                    </div>\r\n\r\n                                                "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Data source created with only an ID; no connection or command is set here.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.SqlDataSource @__BuildControlSqlDataSource1() {
            System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            this.SqlDataSource1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "SqlDataSource1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Hidden field left visible, so unlike hdnQueID it renders as a hidden input and its value
        /// is posted with the form.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnQSheetID() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnQSheetID = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnQSheetID";
            return @__ctrl;
        }
        
        /// <summary>
        /// Template body of UpdatePanel1: panel2, panel1, SqlDataSource1 and hdnQSheetID. Every
        /// control field these builders assign is set only when UpdatePanel1 instantiates this
        /// template.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control8(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            System.Web.UI.WebControls.Panel @__ctrl1 = this.@__BuildControlpanel2();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            System.Web.UI.WebControls.Panel @__ctrl2 = this.@__BuildControlpanel1();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                \r\n                                                "));
            System.Web.UI.WebControls.SqlDataSource @__ctrl3 = this.@__BuildControlSqlDataSource1();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                "));
            System.Web.UI.WebControls.HiddenField @__ctrl4 = this.@__BuildControlhdnQSheetID();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
        }
        
        /// <summary>
        /// Panel around the whole question area. The radio buttons and navigation buttons live
        /// inside it, so their postbacks are asynchronous and the area refreshes in place. It keeps
        /// the default UpdateMode of Always.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.UpdatePanel @__BuildControlUpdatePanel1() {
            System.Web.UI.UpdatePanel @__ctrl;
            @__ctrl = new System.Web.UI.UpdatePanel();
            this.UpdatePanel1 = @__ctrl;
            @__ctrl.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(this.@__BuildControl__control8);
            @__ctrl.ID = "UpdatePanel1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Server-side div wrapping UpdatePanel1, giving the question area one outer element with
        /// ID div1.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControldiv1() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.div1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "div1";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                        "));
            System.Web.UI.UpdatePanel @__ctrl1 = this.@__BuildControlUpdatePanel1();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblMsg() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblMsg = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblMsg";
            // Colour with red 0, green 102 and blue 153, which is #006699, the same colour as the
            // picker caption.
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(102)))), ((int)(((byte)(153)))));
            return @__ctrl;
        }
        
        /// <summary>
        /// Label for error text, shown in red.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label @__BuildControllblErrMsg() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblErrMsg = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lblErrMsg";
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            return @__ctrl;
        }
        
        /// <summary>
        /// Template body of UpdatePanel3: lblMsg and lblErrMsg in that order.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControl__control13(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControllblMsg();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.Label @__ctrl2 = this.@__BuildControllblErrMsg();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                        "));
        }
        
        /// <summary>
        /// Separate panel for messages. With the default UpdateMode it is re-rendered on every
        /// asynchronous postback, so a message set by any handler appears without a full page
        /// reload.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.UpdatePanel @__BuildControlUpdatePanel3() {
            System.Web.UI.UpdatePanel @__ctrl;
            @__ctrl = new System.Web.UI.UpdatePanel();
            this.UpdatePanel3 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ContentTemplate = new System.Web.UI.CompiledTemplateBuilder(this.@__BuildControl__control13);
            @__ctrl.ID = "UpdatePanel3";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds BodyContentPlaceHolder in order: the ScriptManager, the heading, the back link
        /// and a resource slice at 5476 with length 437 (5062 + 414 = 5476, the last slice). After
        /// that come the Start button, UpdatePanel4 with the picker, div1 with the question area,
        /// UpdatePanel3 with messages and the closing markup.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControlContent2(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            // The ScriptManager goes in first, ahead of every UpdatePanel that needs it.
            System.Web.UI.ScriptManager @__ctrl1 = this.@__BuildControlScriptManager1();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    <div class=\"container \">\r\n        <form class=\"form-horizontal\">\r\n            <div class=\"row\">\r\n                <div class=\"col-sm-12\">\r\n                    <div class=\"titleLeaveList\">\r\n                        <h3>\r\n                            "));
            System.Web.UI.WebControls.Label @__ctrl2 = this.@__BuildControllblTopHeader();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n                            "));
            System.Web.UI.WebControls.Label @__ctrl3 = this.@__BuildControllblHeader();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</h3>\r\n                    </div>\r\n                    <div>\r\n                        <div class=\"backbutton padTop\">\r\n                            "));
            System.Web.UI.WebControls.HyperLink @__ctrl4 = this.@__BuildControlbtnBack();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(5476, 437, true));
            System.Web.UI.WebControls.Button @__ctrl5 = this.@__BuildControlbtnStartSur();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </td>\r\n                            </tr>\r\n                            <tr>\r\n                                <td>\r\n                                    "));
            System.Web.UI.UpdatePanel @__ctrl6 = this.@__BuildControlUpdatePanel4();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </td>\r\n                            </tr>\r\n                            <tr>\r\n                                <td>\r\n                                    "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl7 = this.@__BuildControldiv1();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.UpdatePanel @__ctrl8 = this.@__BuildControlUpdatePanel3();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </td>\r\n                            </tr>\r\n                        </table>\r\n                    </div>\r\n                </div>\r\n            </div>\r\n\r\n        </form>\r\n    </div>\r\n"));
        }
        
        /// <summary>
        /// Applies page-level settings and registers content for the master page.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private void @__BuildControlTree(ASP.selfservice_surveyfrm_aspx @__ctrl) {
            @__ctrl.Title = "";
            @__ctrl.MasterPageFile = "~/MasterPg.master";
            // View state is encrypted on every render. This also covers values kept only in view
            // state, such as hdnQueID.
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always;
            @__ctrl.MaintainScrollPositionOnPostBack = true;
            // Called here so a culture chosen in InitializeCulture is in place before the content
            // templates are registered.
            this.InitializeCulture();
            // The templates are only registered here. The master page instantiates each one into
            // the ContentPlaceHolder whose ID matches the name, so these names must match the IDs
            // in MasterPg.master.
            @__ctrl.AddContentTemplate("HeadContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(this.@__BuildControlContent1));
            @__ctrl.AddContentTemplate("BodyContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(this.@__BuildControlContent2));
            // Only whitespace is added outside the two content regions, since a content page may
            // hold nothing else at its top level.
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n\r\n\r\n"));
        }
        
        /// <summary>
        /// Sets up each page instance before its life cycle continues.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            // Must come before __BuildControlTree, because every CreateResourceBasedLiteralControl
            // call in the builders reads the shared resource through this pointer.
            this.SetStringResourcePointer(ASP.selfservice_surveyfrm_aspx.@__stringResource, 0);
            this.@__BuildControlTree(this);
            // Adds the dependency list prepared by the first constructor to this instance.
            this.AddWrappedFileDependencies(ASP.selfservice_surveyfrm_aspx.@__fileDependencies);
            this.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled;
        }
        
        /// <summary>
        /// Returns a fixed value that identifies this page type to the Page base, which uses it
        /// when checking view state posted back to the page.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        public override int GetTypeHashCode() {
            return -1806555838;
        }
        
        /// <summary>
        /// Entry point as an IHttpHandler. It passes the request straight to the Page base, which
        /// runs the life cycle, including FrameworkInitialize and the control builders.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}

/*
 * Builds part of the control tree of the candidate page from the declarative markup in
 * candidatemaster.aspx. The #line directives point compile errors and debugger locations at that
 * markup instead of at this C#. One builder assembles the ExperienceTab div, which holds three
 * repeated experience blocks (prefixed C, S and T). Each block is a sequence of label and text box
 * pairs, date boxes with calendar extenders, and literal HTML, added as children in a fixed order.
 * The other builders each create one label or text box, store it in the matching page field, apply
 * the stylesheet skin, set its properties, and return it so a caller can attach it to a parent.
 * All of them write into fields of the partial class candidate_candidatemaster_aspx, so the
 * code-behind can read and set the controls directly.
 */
namespace ASP {
    #line 1 "..\..\candidatemaster.aspx"
    
    #line default
    #line hidden
    
    #line 5 "..\..\candidatemaster.aspx"
    
    #line default
    #line hidden
    
    #line 3 "..\..\candidatemaster.aspx"
    
    #line default
    #line hidden
    
    #line 1 "..\..\candidatemaster.aspx"
    
    #line default
    #line hidden
    
    #line 7 "..\..\candidatemaster.aspx"
    
    #line default
    #line hidden
    
    #line 8 "..\..\candidatemaster.aspx"
    using System.Web;
    
    #line default
    #line hidden
    
    #line 6 "..\..\candidatemaster.aspx"
    using System.Web.Profile;
    
    #line default
    #line hidden
    
    #line 9 "..\..\candidatemaster.aspx"
    using System.Web.Security;
    
    #line default
    #line hidden
    
    #line 12 "..\..\candidatemaster.aspx"
    using System.Web.UI;
    
    #line default
    #line hidden
    
    #line 13 "..\..\candidatemaster.aspx"
    using System.Web.UI.HtmlControls;
    
    #line default
    #line hidden
    
    #line 11 "..\..\candidatemaster.aspx"
    using System.Web.UI.WebControls;
    
    #line default
    #line hidden
    
    #line 10 "..\..\candidatemaster.aspx"
    using System.Web.UI.WebControls.WebParts;
    
    #line default
    #line hidden
    
    #line 2 "..\..\candidatemaster.aspx"
    
    #line default
    #line hidden
    using System.Diagnostics;
    using System.Security;
    using System.Security.Permissions;
    using AjaxControlToolkit;
    
    
    public partial class candidate_candidatemaster_aspx : global::CandidateMaster, System.Web.IHttpHandler {
        /// <summary>
        /// Builds the ExperienceTab div and its whole subtree, then returns it. The div is created
        /// first; then the builder for each child control is called and each result is appended,
        /// interleaved with literal HTML. The DebuggerNonUserCode attribute makes the debugger step
        /// over this method when Just My Code is on.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlExperienceTab() {
            // One local is reused as the return value: the same div instance goes into the page
            // field, collects children, and is handed back to the caller.
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            // The page field is assigned before any child is added, so the code-behind sees the
            // same instance that is later placed in the tree. A second call would replace the
            // field with a new, different div.
            this.ExperienceTab = @__ctrl;
            // Sets the owning template so the div resolves relative paths and similar context
            // against this page.
            @__ctrl.TemplateControl = this;
            // The ID gives the div its UniqueID and ClientID within the naming container.
            // FindControl lookups, client scripts and CSS that use this ID depend on it not
            // changing.
            @__ctrl.ID = "ExperienceTab";
            ((global::System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "form-steps job-application-form");
            // AddParsedSubObject appends to the div's Controls collection in call order, and the
            // children render in that same order. The sequence of calls below therefore is the
            // HTML layout; reordering two calls moves those pieces in the output.
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            // The opening markup of the tab is not inlined as a string literal; it is read from
            // the page's resource block by offset and length. Editing the markup means rebuilding
            // the page so these arguments match the stored bytes again.
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(43138, 440, true));
            // Label4 is the first child control after the opening markup. Its content and styling
            // come from its own builder.
            System.Web.UI.WebControls.Label @__ctrl1 = this.__BuildControlLabel4();
            @__parser.AddParsedSubObject(@__ctrl1);
            // The HTML is split across many literals, and a closing tag in one piece matches an
            // opening tag in an earlier piece. Here two divs are closed and a new row with a
            // half-width column is opened. Tags only balance when every piece is emitted in this
            // order.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-6'>\r\n                                    "));
            // The first block starts with an organization-name label and text box in the left
            // half-width column.
            System.Web.UI.WebControls.Label @__ctrl2 = this.__BuildControllblCOrgName();
            @__parser.AddParsedSubObject(@__ctrl2);
            // Only whitespace separates the label from its text box. Whitespace between inline
            // elements can render as a small gap in the browser.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // txtCOrgName is created by its builder, which also assigns the page field that the
            // code-behind uses to read the posted value.
            System.Web.UI.WebControls.TextBox @__ctrl3 = this.__BuildControltxtCOrgName();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class='col-md-6'>\r\n                                    "));
            // The right half-width column of the same row holds the designation label and text
            // box.
            System.Web.UI.WebControls.Label @__ctrl4 = this.__BuildControllblCDesignation();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // The builder name pairs lblCDesignation with txtCDesigName. These differing names are
            // what the rest of the page refers to, so they cannot be renamed independently.
            System.Web.UI.WebControls.TextBox @__ctrl5 = this.__BuildControltxtCDesigName();
            @__parser.AddParsedSubObject(@__ctrl5);
            // The date row uses col-md-5/col-md-1 pairs at medium width and col-sm-9/col-sm-3 at
            // small width. The inline width:auto style overrides the grid width, so each column
            // shrinks to fit its content.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class=\"col-md-5 col-sm-9\" style=\"width:auto;\">\r\n                                    "));
            // __control23 is a label without an ID-based field name; the page refers to it only
            // through its position in this tree.
            System.Web.UI.WebControls.Label @__ctrl6 = this.__BuildControl__control23();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    \r\n                                    "));
            // txtCFromDate is the from-date text box of the first block. The extender added a few
            // steps later sits next to it in the narrow column.
            System.Web.UI.WebControls.TextBox @__ctrl7 = this.__BuildControltxtCFromDate();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"col-md-1 col-sm-3\" style=\"width:auto;\">\r\n                                    "));
            // imgCFromDate is an HtmlGenericControl placed alone in the narrow column beside the
            // from-date box. Its tag and attributes come from its own builder.
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl8 = this.__BuildControlimgCFromDate();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // A CalendarExtender renders no visible content of its own. It registers client script
            // that attaches a popup calendar to another control, and its target and trigger
            // settings come from its own builder. It must still be in the control tree to emit
            // that script.
            AjaxControlToolkit.CalendarExtender @__ctrl9 = this.__BuildControlCalendarExtender2();
            @__parser.AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"col-md-5 col-sm-9\" style=\"width:auto;\">\r\n                                    "));
            // The to-date half of the row repeats the from-date layout, using __control24,
            // txtCToDate, imgCToDate and CalendarExtender3.
            System.Web.UI.WebControls.Label @__ctrl10 = this.__BuildControl__control24();
            @__parser.AddParsedSubObject(@__ctrl10);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    \r\n                                    "));
            System.Web.UI.WebControls.TextBox @__ctrl11 = this.__BuildControltxtCToDate();
            @__parser.AddParsedSubObject(@__ctrl11);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"col-md-1 col-sm-3\" style=\"width:auto;\">\r\n                                    "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl12 = this.__BuildControlimgCToDate();
            @__parser.AddParsedSubObject(@__ctrl12);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // CalendarExtender3 follows the same rule as the extender for the from date: it has to
            // be in the tree to emit its script.
            AjaxControlToolkit.CalendarExtender @__ctrl13 = this.__BuildControlCalendarExtender3();
            @__parser.AddParsedSubObject(@__ctrl13);
            // This literal closes the date row and opens a full-width row for the amount field.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            // lblCDispCTC and txtCCTCAmt form a single full-width row.
            System.Web.UI.WebControls.Label @__ctrl14 = this.__BuildControllblCDispCTC();
            @__parser.AddParsedSubObject(@__ctrl14);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.TextBox @__ctrl15 = this.__BuildControltxtCCTCAmt();
            @__parser.AddParsedSubObject(@__ctrl15);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            // lblCTotExp stands alone in its row with no text box. The years and months boxes in
            // the next row are the inputs it heads.
            System.Web.UI.WebControls.Label @__ctrl16 = this.__BuildControllblCTotExp();
            @__parser.AddParsedSubObject(@__ctrl16);
            // The literal closes the total-experience row and opens a row split into two
            // half-width columns, one for years and one for months.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n\r\n                                <div class='col-md-6'>\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl17 = this.__BuildControllblCYears();
            @__parser.AddParsedSubObject(@__ctrl17);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // txtCYears takes the left column; its length and input rules are set in its builder.
            System.Web.UI.WebControls.TextBox @__ctrl18 = this.__BuildControltxtCYears();
            @__parser.AddParsedSubObject(@__ctrl18);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class='col-md-6'>\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl19 = this.__BuildControllblCMonths();
            @__parser.AddParsedSubObject(@__ctrl19);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // txtCMonths takes the right column beside the years box.
            System.Web.UI.WebControls.TextBox @__ctrl20 = this.__BuildControltxtCMonths();
            @__parser.AddParsedSubObject(@__ctrl20);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            // The remark label and text box fill the last full-width row of the first block.
            System.Web.UI.WebControls.Label @__ctrl21 = this.__BuildControllblCRemark();
            @__parser.AddParsedSubObject(@__ctrl21);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.TextBox @__ctrl22 = this.__BuildControltxtCRemark();
            @__parser.AddParsedSubObject(@__ctrl22);
            // The markup between the first and second blocks is also read from the resource block,
            // by offset and length. The offsets of the three resource reads increase, and each one
            // depends on the bytes stored for the page.
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(43578, 313, true));
            // Label5 heads the second block in the same way that Label4 heads the first.
            System.Web.UI.WebControls.Label @__ctrl23 = this.__BuildControlLabel5();
            @__parser.AddParsedSubObject(@__ctrl23);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-6'>\r\n                                    "));
            // The second block repeats the first block's structure, with S-prefixed controls and
            // CalendarExtender4 and CalendarExtender5.
            System.Web.UI.WebControls.Label @__ctrl24 = this.__BuildControllblSOrgName();
            @__parser.AddParsedSubObject(@__ctrl24);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.TextBox @__ctrl25 = this.__BuildControltxtSOrgName();
            @__parser.AddParsedSubObject(@__ctrl25);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class='col-md-6'>\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl26 = this.__BuildControllblSDesignation();
            @__parser.AddParsedSubObject(@__ctrl26);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.TextBox @__ctrl27 = this.__BuildControltxtSDesigName();
            @__parser.AddParsedSubObject(@__ctrl27);
            // The same width:auto date columns are used here as in the first block.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class=\"col-md-5 col-sm-9\" style=\"width:auto;\">\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl28 = this.__BuildControl__control25();
            @__parser.AddParsedSubObject(@__ctrl28);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    \r\n                                    "));
            System.Web.UI.WebControls.TextBox @__ctrl29 = this.__BuildControltxtSFromDate();
            @__parser.AddParsedSubObject(@__ctrl29);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"col-md-1 col-sm-3\" style=\"width:auto;\">\r\n                                    "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl30 = this.__BuildControlimgSFromDate();
            @__parser.AddParsedSubObject(@__ctrl30);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // CalendarExtender4 sits beside txtSFromDate in the narrow column, in the same way
            // that CalendarExtender2 sits beside the first block's from date.
            AjaxControlToolkit.CalendarExtender @__ctrl31 = this.__BuildControlCalendarExtender4();
            @__parser.AddParsedSubObject(@__ctrl31);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"col-md-5 col-sm-9\" style=\"width:auto;\">\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl32 = this.__BuildControl__control26();
            @__parser.AddParsedSubObject(@__ctrl32);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    \r\n                                    "));
            System.Web.UI.WebControls.TextBox @__ctrl33 = this.__BuildControltxtSToDate();
            @__parser.AddParsedSubObject(@__ctrl33);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"col-md-1 col-sm-3\" style=\"width:auto;\">\r\n                                    "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl34 = this.__BuildControlimgSToDate();
            @__parser.AddParsedSubObject(@__ctrl34);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // CalendarExtender5 completes the to-date half of the second block's date row.
            AjaxControlToolkit.CalendarExtender @__ctrl35 = this.__BuildControlCalendarExtender5();
            @__parser.AddParsedSubObject(@__ctrl35);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl36 = this.__BuildControllblSDispCTC();
            @__parser.AddParsedSubObject(@__ctrl36);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // txtSCTCAmt is the second block's amount box, in its own full-width row.
            System.Web.UI.WebControls.TextBox @__ctrl37 = this.__BuildControltxtSCTCAmt();
            @__parser.AddParsedSubObject(@__ctrl37);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            // lblSTotExp heads the years and months row of the second block.
            System.Web.UI.WebControls.Label @__ctrl38 = this.__BuildControllblSTotExp();
            @__parser.AddParsedSubObject(@__ctrl38);
            // Unlike the first and third blocks, this literal begins with a br element, so an
            // extra line break appears after the second block's total-experience label.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br />\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-6'>\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl39 = this.__BuildControllblSYears();
            @__parser.AddParsedSubObject(@__ctrl39);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // txtSYears and txtSMonths share one row as two half-width columns.
            System.Web.UI.WebControls.TextBox @__ctrl40 = this.__BuildControltxtSYears();
            @__parser.AddParsedSubObject(@__ctrl40);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class='col-md-6'>\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl41 = this.__BuildControllblSMonths();
            @__parser.AddParsedSubObject(@__ctrl41);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.TextBox @__ctrl42 = this.__BuildControltxtSMonths();
            @__parser.AddParsedSubObject(@__ctrl42);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl43 = this.__BuildControllblSRemark();
            @__parser.AddParsedSubObject(@__ctrl43);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // txtSRemark is the last input of the second block. The resource-based markup that
            // follows closes it and opens the third block.
            System.Web.UI.WebControls.TextBox @__ctrl44 = this.__BuildControltxtSRemark();
            @__parser.AddParsedSubObject(@__ctrl44);
            // This resource read has the same length as the one between the first and second
            // blocks, at the next offset.
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(43891, 313, true));
            // Label6 heads the third block.
            System.Web.UI.WebControls.Label @__ctrl45 = this.__BuildControlLabel6();
            @__parser.AddParsedSubObject(@__ctrl45);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-6'>\r\n                                    "));
            // The third block repeats the structure once more, with T-prefixed controls and
            // CalendarExtender6 and CalendarExtender7.
            System.Web.UI.WebControls.Label @__ctrl46 = this.__BuildControllblTOrgName();
            @__parser.AddParsedSubObject(@__ctrl46);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.TextBox @__ctrl47 = this.__BuildControltxtTOrgName();
            @__parser.AddParsedSubObject(@__ctrl47);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class='col-md-6'>\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl48 = this.__BuildControllblTDesignation();
            @__parser.AddParsedSubObject(@__ctrl48);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.TextBox @__ctrl49 = this.__BuildControltxtTDesigName();
            @__parser.AddParsedSubObject(@__ctrl49);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class=\"col-md-5 col-sm-9\" style=\"width:auto;\">\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl50 = this.__BuildControl__control27();
            @__parser.AddParsedSubObject(@__ctrl50);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    \r\n                                    "));
            System.Web.UI.WebControls.TextBox @__ctrl51 = this.__BuildControltxtTFromDate();
            @__parser.AddParsedSubObject(@__ctrl51);
            // This literal has an extra blank line before the closing div. Whitespace inside the
            // column does not change the layout.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n                                </div>\r\n                                <div class=\"col-md-1 col-sm-3\" style=\"width:auto;\">\r\n                                    "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl52 = this.__BuildControlimgTFromDate();
            @__parser.AddParsedSubObject(@__ctrl52);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // CalendarExtender6 belongs to the third block's from date.
            AjaxControlToolkit.CalendarExtender @__ctrl53 = this.__BuildControlCalendarExtender6();
            @__parser.AddParsedSubObject(@__ctrl53);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"col-md-5 col-sm-9\" style=\"width:auto;\">\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl54 = this.__BuildControl__control28();
            @__parser.AddParsedSubObject(@__ctrl54);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    \r\n                                    "));
            System.Web.UI.WebControls.TextBox @__ctrl55 = this.__BuildControltxtTToDate();
            @__parser.AddParsedSubObject(@__ctrl55);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"col-md-1 col-sm-3\" style=\"width:auto;\">\r\n                                    "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl56 = this.__BuildControlimgTToDate();
            @__parser.AddParsedSubObject(@__ctrl56);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // CalendarExtender7 belongs to the third block's to date.
            AjaxControlToolkit.CalendarExtender @__ctrl57 = this.__BuildControlCalendarExtender7();
            @__parser.AddParsedSubObject(@__ctrl57);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl58 = this.__BuildControllblTDispCTC();
            @__parser.AddParsedSubObject(@__ctrl58);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // txtTCTCAmt is the third block's amount box.
            System.Web.UI.WebControls.TextBox @__ctrl59 = this.__BuildControltxtTCTCAmt();
            @__parser.AddParsedSubObject(@__ctrl59);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl60 = this.__BuildControllblTTotExp();
            @__parser.AddParsedSubObject(@__ctrl60);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-6'>\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl61 = this.__BuildControllblTYears();
            @__parser.AddParsedSubObject(@__ctrl61);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // txtTYears and txtTMonths take the two half-width columns of the third block.
            System.Web.UI.WebControls.TextBox @__ctrl62 = this.__BuildControltxtTYears();
            @__parser.AddParsedSubObject(@__ctrl62);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class='col-md-6'>\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl63 = this.__BuildControllblTMonths();
            @__parser.AddParsedSubObject(@__ctrl63);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.TextBox @__ctrl64 = this.__BuildControltxtTMonths();
            @__parser.AddParsedSubObject(@__ctrl64);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl65 = this.__BuildControllblTRemark();
            @__parser.AddParsedSubObject(@__ctrl65);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            // txtTRemark is the final input in the tab.
            System.Web.UI.WebControls.TextBox @__ctrl66 = this.__BuildControltxtTRemark();
            @__parser.AddParsedSubObject(@__ctrl66);
            // The closing literal ends the last row, adds a br and trailing whitespace, and closes
            // the open container tags. That leaves the div's inner HTML balanced only when every
            // earlier piece was emitted.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            \r\n\r\n                            <br />\r\n                            \r\n\r\n                            \r\n                        "));
            // The div is returned without being attached to anything; the caller adds it to its
            // own parent. The page field already points to it.
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the "Total Experience:" label and stores it in LblTotalexp. Every builder from
        /// here to the end follows one order: create, assign field, apply skin, set ID and
        /// properties, return.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControlLblTotalexp() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 723 "..\..\candidatemaster.aspx"
            // Assigning the page field here is what makes LblTotalexp non-null for the code-behind
            // once the tree has been built.
            this.LblTotalexp = @__ctrl;
            
            #line default
            #line hidden
            // The stylesheet skin for this control type is applied before the explicit properties
            // below are set. Values set afterwards override the skin's values. If the page has no
            // stylesheet theme, nothing changes.
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            // HTML attributes that Label does not expose as properties, such as for, are added
            // through IAttributeAccessor and rendered as written.
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 723 "..\..\candidatemaster.aspx"
            // The ID sets the control's UniqueID. View state and postback data are matched to the
            // control by that UniqueID on each request.
            @__ctrl.ID = "LblTotalexp";
            
            #line default
            #line hidden
            
            #line 723 "..\..\candidatemaster.aspx"
            // The label's text is a fixed string. Text set by the code-behind later in the request
            // replaces it for that response.
            @__ctrl.Text = "Total Experience:";
            
            #line default
            #line hidden
            
            #line 723 "..\..\candidatemaster.aspx"
            // The for attribute is passed through verbatim with the value exampleInputEmail1.
            // AssociatedControlID is not set, so the label renders as a span carrying this
            // attribute and is not linked to any text box ID given here.
            @__attrAccessor.SetAttribute("for", "exampleInputEmail1");
            
            #line default
            #line hidden
            // The caller attaches the returned label to its parent.
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the "Years" label stored in Lblyear, following the same steps as LblTotalexp.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControlLblyear() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 739 "..\..\candidatemaster.aspx"
            this.Lblyear = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 739 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "Lblyear";
            
            #line default
            #line hidden
            
            #line 739 "..\..\candidatemaster.aspx"
            // The label text is the plain word Years. Any wording change is made here or later by
            // the code-behind.
            @__ctrl.Text = "Years";
            
            #line default
            #line hidden
            
            #line 739 "..\..\candidatemaster.aspx"
            // Every label in this section carries the same for value, so several rendered elements
            // share it.
            @__attrAccessor.SetAttribute("for", "exampleInputEmail1");
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds txtYears, a single-line input for years of experience that is limited to two
        /// characters.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtYears() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 755 "..\..\candidatemaster.aspx"
            // The code-behind reads the posted value through this field, as txtYears.Text.
            this.txtYears = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            // The accessor is needed only for the onkeypress attribute; the other settings are
            // regular TextBox properties.
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 755 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "txtYears";
            
            #line default
            #line hidden
            
            #line 755 "..\..\candidatemaster.aspx"
            // MaxLength renders as the maxlength attribute, so the browser accepts at most two
            // characters; if only digits are typed, that means 0 to 99. The limit is applied in
            // the browser, and Text holds whatever was actually posted.
            @__ctrl.MaxLength = 2;
            
            #line default
            #line hidden
            
            #line 755 "..\..\candidatemaster.aspx"
            // form-control is the only CSS class set on the box here.
            @__ctrl.CssClass = "form-control";
            
            #line default
            #line hidden
            
            #line 755 "..\..\candidatemaster.aspx"
            // The browser cancels a keystroke when this handler returns false. Which keys get
            // through therefore depends on the page's CheckNumber script.
            @__attrAccessor.SetAttribute("onkeypress", "return CheckNumber();");
            
            #line default
            #line hidden
            
            #line 755 "..\..\candidatemaster.aspx"
            // ReadOnly is false, so the box renders without the readonly attribute and posted
            // values are loaded into Text. Setting it to true would make the control keep its
            // previous value on postback.
            @__ctrl.ReadOnly = false;
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the "Month" label stored in Lblmonth, following the same steps as the Years
        /// label.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControlLblmonth() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 770 "..\..\candidatemaster.aspx"
            this.Lblmonth = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 770 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "Lblmonth";
            
            #line default
            #line hidden
            
            #line 770 "..\..\candidatemaster.aspx"
            // The text is singular, "Month", while the matching text box is named txtMonths.
            @__ctrl.Text = "Month";
            
            #line default
            #line hidden
            
            #line 770 "..\..\candidatemaster.aspx"
            @__attrAccessor.SetAttribute("for", "exampleInputEmail1");
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds txtMonths with the same two-character limit and keypress handler as txtYears.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtMonths() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 786 "..\..\candidatemaster.aspx"
            this.txtMonths = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 786 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "txtMonths";
            
            #line default
            #line hidden
            
            #line 786 "..\..\candidatemaster.aspx"
            // Two characters allow values up to 99, for example 45. No check here limits the value
            // to a calendar month count, so any such range check has to happen in the code that
            // reads txtMonths.Text.
            @__ctrl.MaxLength = 2;
            
            #line default
            #line hidden
            
            #line 786 "..\..\candidatemaster.aspx"
            @__ctrl.CssClass = "form-control";
            
            #line default
            #line hidden
            
            #line 786 "..\..\candidatemaster.aspx"
            // txtYears and txtMonths use the same CheckNumber handler, so both follow one
            // client-side key rule.
            @__attrAccessor.SetAttribute("onkeypress", "return CheckNumber();");
            
            #line default
            #line hidden
            
            #line 786 "..\..\candidatemaster.aspx"
            @__ctrl.ReadOnly = false;
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the "skill Set" label stored in LblSkillSets.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControlLblSkillSets() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 799 "..\..\candidatemaster.aspx"
            this.LblSkillSets = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 799 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "LblSkillSets";
            
            #line default
            #line hidden
            
            #line 799 "..\..\candidatemaster.aspx"
            // The text is written in lower case at the start, "skill Set", and renders exactly as
            // shown.
            @__ctrl.Text = "skill Set";
            
            #line default
            #line hidden
            
            #line 799 "..\..\candidatemaster.aspx"
            @__attrAccessor.SetAttribute("for", "exampleInputEmail1");
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds txtSkillSet, a multi-line free-text box. It sets no custom HTML attribute, so no
        /// IAttributeAccessor is taken.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtSkillSet() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 815 "..\..\candidatemaster.aspx"
            this.txtSkillSet = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 815 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "txtSkillSet";
            
            #line default
            #line hidden
            
            #line 815 "..\..\candidatemaster.aspx"
            // MaxLength is 2000, far larger than the two-character numeric fields, for free-form
            // text.
            @__ctrl.MaxLength = 2000;
            
            #line default
            #line hidden
            
            #line 815 "..\..\candidatemaster.aspx"
            @__ctrl.CssClass = "form-control";
            
            #line default
            #line hidden
            
            #line 815 "..\..\candidatemaster.aspx"
            // Posted text is loaded on postback because ReadOnly is false.
            @__ctrl.ReadOnly = false;
            
            #line default
            #line hidden
            
            #line 815 "..\..\candidatemaster.aspx"
            // With TextMode set to MultiLine, the control renders as a textarea instead of an
            // input element.
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine;
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the "Notice Period (In Days)" label stored in LblNoticeperoid; the field name
        /// keeps that spelling.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControlLblNoticeperoid() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 829 "..\..\candidatemaster.aspx"
            this.LblNoticeperoid = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 829 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "LblNoticeperoid";
            
            #line default
            #line hidden
            
            #line 829 "..\..\candidatemaster.aspx"
            // The label text states that the unit is days; the text box below does not convert or
            // check the unit.
            @__ctrl.Text = "Notice Period (In Days)";
            
            #line default
            #line hidden
            
            #line 829 "..\..\candidatemaster.aspx"
            @__attrAccessor.SetAttribute("for", "exampleInputEmail1");
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds txtNoticePeriod. Unlike txtYears, it has no onkeypress handler, so in the browser
        /// only the length is limited.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtNoticePeriod() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 846 "..\..\candidatemaster.aspx"
            this.txtNoticePeriod = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 846 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "txtNoticePeriod";
            
            #line default
            #line hidden
            
            #line 846 "..\..\candidatemaster.aspx"
            // Two characters allow at most 99 days if only digits are typed; a three-digit period
            // such as 120 cannot be entered.
            @__ctrl.MaxLength = 2;
            
            #line default
            #line hidden
            
            #line 846 "..\..\candidatemaster.aspx"
            @__ctrl.CssClass = "form-control";
            
            #line default
            #line hidden
            
            #line 846 "..\..\candidatemaster.aspx"
            @__ctrl.ReadOnly = false;
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the "Previous Organization Name" label stored in lblPrveOrg; the field spelling
        /// differs from txtPrevOrg.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblPrveOrg() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 860 "..\..\candidatemaster.aspx"
            this.lblPrveOrg = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 860 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "lblPrveOrg";
            
            #line default
            #line hidden
            
            #line 860 "..\..\candidatemaster.aspx"
            // The label text is fixed here and shown unchanged unless the code-behind overwrites
            // it.
            @__ctrl.Text = "Previous Organization Name";
            
            #line default
            #line hidden
            
            #line 860 "..\..\candidatemaster.aspx"
            @__attrAccessor.SetAttribute("for", "exampleInputEmail1");
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds txtPrevOrg, a single-line box limited to 100 characters, with no keypress
        /// handler.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtPrevOrg() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 876 "..\..\candidatemaster.aspx"
            this.txtPrevOrg = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 876 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "txtPrevOrg";
            
            #line default
            #line hidden
            
            #line 876 "..\..\candidatemaster.aspx"
            // A 100-character cap in the browser; longer text has to be cut before it can be
            // typed.
            @__ctrl.MaxLength = 100;
            
            #line default
            #line hidden
            
            #line 876 "..\..\candidatemaster.aspx"
            @__ctrl.CssClass = "form-control";
            
            #line default
            #line hidden
            
            #line 876 "..\..\candidatemaster.aspx"
            @__ctrl.ReadOnly = false;
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the "Last Position" label stored in lblLastPosition.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblLastPosition() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 890 "..\..\candidatemaster.aspx"
            this.lblLastPosition = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 890 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "lblLastPosition";
            
            #line default
            #line hidden
            
            #line 890 "..\..\candidatemaster.aspx"
            @__ctrl.Text = "Last Position";
            
            #line default
            #line hidden
            
            #line 890 "..\..\candidatemaster.aspx"
            @__attrAccessor.SetAttribute("for", "exampleInputEmail1");
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds txtLastPosition, a single-line text box with a 255-character limit.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtLastPosition() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 906 "..\..\candidatemaster.aspx"
            this.txtLastPosition = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 906 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "txtLastPosition";
            
            #line default
            #line hidden
            
            #line 906 "..\..\candidatemaster.aspx"
            // A 255-character cap in the browser. Text holds whatever is posted, so code that
            // stores it must handle longer values itself.
            @__ctrl.MaxLength = 255;
            
            #line default
            #line hidden
            
            #line 906 "..\..\candidatemaster.aspx"
            @__ctrl.CssClass = "form-control";
            
            #line default
            #line hidden
            
            #line 906 "..\..\candidatemaster.aspx"
            @__ctrl.ReadOnly = false;
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the "Last salary" label stored in lblLastSal.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblLastSal() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 922 "..\..\candidatemaster.aspx"
            this.lblLastSal = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 922 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "lblLastSal";
            
            #line default
            #line hidden
            
            #line 922 "..\..\candidatemaster.aspx"
            @__ctrl.Text = "Last salary";
            
            #line default
            #line hidden
            
            #line 922 "..\..\candidatemaster.aspx"
            @__attrAccessor.SetAttribute("for", "exampleInputEmail1");
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds txtLastSal, a ten-character field with the same CheckNumber keypress handler as
        /// the years and months boxes.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtLastSal() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 939 "..\..\candidatemaster.aspx"
            this.txtLastSal = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 939 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "txtLastSal";
            
            #line default
            #line hidden
            
            #line 939 "..\..\candidatemaster.aspx"
            // Ten characters allow up to 9999999999 if only digits are typed. Code that parses the
            // value needs a type wide enough for that.
            @__ctrl.MaxLength = 10;
            
            #line default
            #line hidden
            
            #line 939 "..\..\candidatemaster.aspx"
            @__ctrl.CssClass = "form-control";
            
            #line default
            #line hidden
            
            #line 939 "..\..\candidatemaster.aspx"
            // Keystrokes are filtered by the same client-side CheckNumber return value as in
            // txtYears.
            @__attrAccessor.SetAttribute("onkeypress", "return CheckNumber();");
            
            #line default
            #line hidden
            
            #line 939 "..\..\candidatemaster.aspx"
            @__ctrl.ReadOnly = false;
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the "Expected Salary" label stored in lblExpectedSal.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblExpectedSal() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 956 "..\..\candidatemaster.aspx"
            this.lblExpectedSal = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 956 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "lblExpectedSal";
            
            #line default
            #line hidden
            
            #line 956 "..\..\candidatemaster.aspx"
            @__ctrl.Text = "Expected Salary";
            
            #line default
            #line hidden
            
            #line 956 "..\..\candidatemaster.aspx"
            @__attrAccessor.SetAttribute("for", "exampleInputEmail1");
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds txtExpectedSal with exactly the same settings as txtLastSal: ten characters,
        /// CheckNumber on keypress, and editable.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtExpectedSal() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 973 "..\..\candidatemaster.aspx"
            this.txtExpectedSal = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 973 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "txtExpectedSal";
            
            #line default
            #line hidden
            
            #line 973 "..\..\candidatemaster.aspx"
            // The same ten-character bound as the last salary box, so the two salary values have
            // the same maximum width.
            @__ctrl.MaxLength = 10;
            
            #line default
            #line hidden
            
            #line 973 "..\..\candidatemaster.aspx"
            @__ctrl.CssClass = "form-control";
            
            #line default
            #line hidden
            
            #line 973 "..\..\candidatemaster.aspx"
            @__attrAccessor.SetAttribute("onkeypress", "return CheckNumber();");
            
            #line default
            #line hidden
            
            #line 973 "..\..\candidatemaster.aspx"
            @__ctrl.ReadOnly = false;
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the "Prefer Job Location" label stored in lbl_PrefLocation; the underscore form
        /// is the name used by the page.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllbl_PrefLocation() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 990 "..\..\candidatemaster.aspx"
            this.lbl_PrefLocation = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 990 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "lbl_PrefLocation";
            
            #line default
            #line hidden
            
            #line 990 "..\..\candidatemaster.aspx"
            @__ctrl.Text = "Prefer Job Location";
            
            #line default
            #line hidden
            
            #line 990 "..\..\candidatemaster.aspx"
            @__attrAccessor.SetAttribute("for", "exampleInputEmail1");
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds txt_PrefLocation, a free-text single-line box capped at 100 characters, with no
        /// keypress handler.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxt_PrefLocation() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 1006 "..\..\candidatemaster.aspx"
            this.txt_PrefLocation = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 1006 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "txt_PrefLocation";
            
            #line default
            #line hidden
            
            #line 1006 "..\..\candidatemaster.aspx"
            @__ctrl.MaxLength = 100;
            
            #line default
            #line hidden
            
            #line 1006 "..\..\candidatemaster.aspx"
            @__ctrl.CssClass = "form-control";
            
            #line default
            #line hidden
            
            #line 1006 "..\..\candidatemaster.aspx"
            @__ctrl.ReadOnly = false;
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the "Remark" label stored in LblRefRemark.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControlLblRefRemark() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 1018 "..\..\candidatemaster.aspx"
            this.LblRefRemark = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 1018 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "LblRefRemark";
            
            #line default
            #line hidden
            
            #line 1018 "..\..\candidatemaster.aspx"
            @__ctrl.Text = "Remark";
            
            #line default
            #line hidden
            
            #line 1018 "..\..\candidatemaster.aspx"
            @__attrAccessor.SetAttribute("for", "exampleInputEmail1");
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds txtRefRemark. It is single-line even though its limit is 1000 characters, because
        /// TextMode is not set and stays at its default.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtRefRemark() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            
            #line 1034 "..\..\candidatemaster.aspx"
            this.txtRefRemark = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            
            #line 1034 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "txtRefRemark";
            
            #line default
            #line hidden
            
            #line 1034 "..\..\candidatemaster.aspx"
            // A 1000-character cap on a single-line input; long text scrolls horizontally inside
            // the box.
            @__ctrl.MaxLength = 1000;
            
            #line default
            #line hidden
            
            #line 1034 "..\..\candidatemaster.aspx"
            @__ctrl.CssClass = "form-control";
            
            #line default
            #line hidden
            
            #line 1034 "..\..\candidatemaster.aspx"
            @__ctrl.ReadOnly = false;
            
            #line default
            #line hidden
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the "Medical Remark" label stored in LblMediRemark, using the same create,
        /// assign, skin and property steps as the other labels.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControlLblMediRemark() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            
            #line 1045 "..\..\candidatemaster.aspx"
            this.LblMediRemark = @__ctrl;
            
            #line default
            #line hidden
            @__ctrl.ApplyStyleSheetSkin(this);
            global::System.Web.UI.IAttributeAccessor @__attrAccessor;
            @__attrAccessor = ((global::System.Web.UI.IAttributeAccessor)(@__ctrl));
            
            #line 1045 "..\..\candidatemaster.aspx"
            @__ctrl.ID = "LblMediRemark";
            
            #line default
            #line hidden
            
            #line 1045 "..\..\candidatemaster.aspx"
            // The label text is fixed here, and the code-behind can replace it through
            // LblMediRemark.
            @__ctrl.Text = "Medical Remark";
            
            #line default
            #line hidden
            
            #line 1045 "..\..\candidatemaster.aspx"
            // The same for value as all the other labels is rendered on this span.
            @__attrAccessor.SetAttribute("for", "exampleInputEmail1");
            
            #line default
            #line hidden
            // The label is returned unattached, and the calling builder places it in the tree.
            return @__ctrl;
        }
    }
}

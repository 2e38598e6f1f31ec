/*
 * Builds the control tree of an expense list page inside the MasterPg master page, filling its
 * head and body regions. The body holds ListView1, bound to SqlDataSource1 and paged five items at
 * a time, whose items are clickable summary boxes. After it come a details panel of labels with no
 * bound text and ListView2, which lists expense rows under a header row. Each bound control has a
 * DataBinding handler that reads one field of the current row with Eval and formats it with the
 * current culture. Statics filled by the first constructor call supply the string resource and
 * file dependencies that FrameworkInitialize applies.
 */
namespace ASP {
    using System;
    using System.Web;
    using System.Web.Security;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using System.Drawing;
    
    
    /// <summary>
    /// The class derives from the Expense_ExpenseEmpList code-behind class. The fields the builders
    /// below assign, such as ListView1, lblTopHeader and SqlDataSource1, therefore belong to that
    /// base class, as do the handlers they wire up, such as ListView1_SelectedIndexChanged.
    /// Implementing IHttpHandler lets the runtime hand a request straight to an instance through
    /// ProcessRequest.
    /// </summary>
    public class expense_expenseemplist_aspx : global::Expense_ExpenseEmpList, System.Web.IHttpHandler {
        
        /// <summary>
        /// Gate shared by every instance of this page type in the application domain. It is raised
        /// once, after both other statics are filled, and after that the constructor skips their
        /// setup.
        /// </summary>
        private static bool __initialized;

        /// <summary>
        /// Holds the object returned by ReadStringResource. FrameworkInitialize passes it to
        /// SetStringResourcePointer so that each CreateResourceBasedLiteralControl call can take
        /// its markup slice by offset and size.
        /// </summary>
        private static object __stringResource;
        
        /// <summary>
        /// Holds the wrapped list of the four files this page depends on. It is built once and
        /// added to every instance in FrameworkInitialize.
        /// </summary>
        private static object __fileDependencies;
        
        /// <summary>
        /// Every instance sets its own virtual path, but only the first instance fills the shared
        /// statics. It reads the string resource once, wraps the dependency list once, and then
        /// raises the flag. Later instances skip the block and reuse both objects.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public expense_expenseemplist_aspx() {
            string[] dependencies;
            // The path is set before the gate on purpose, so that every page instance carries it,
            // not only the first one.
            this.AppRelativeVirtualPath = "~/Expense/ExpenseEmpList.aspx";
            if ((expense_expenseemplist_aspx.__initialized == false)) {
                expense_expenseemplist_aspx.__stringResource = this.ReadStringResource();
                // The four entries are this page, its master page, the master's code-behind and
                // this page's code-behind. The framework therefore ties this page to changes in
                // any of them.
                dependencies = new string[4];
                dependencies[0] = "~/Expense/ExpenseEmpList.aspx";
                dependencies[1] = "~/MasterPg.master";
                dependencies[2] = "~/MasterPg.master.cs";
                dependencies[3] = "~/Expense/ExpenseEmpList.aspx.cs";
                expense_expenseemplist_aspx.__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                // The flag is set last, after both statics are assigned, so a later constructor
                // that sees true finds both objects already in place.
                expense_expenseemplist_aspx.__initialized = true;
            }
        }
        
        /// <summary>
        /// Creates the hdnVouchDoc hidden field inside each ListView2 item. It starts empty and
        /// only gets its value when the item's data binding raises DataBinding, which runs the
        /// handler attached here.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControl__control58() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnVouchDoc";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control58);
            return @__ctrl;
        }
        
        /// <summary>
        /// Every DataBinding handler in this class follows the same steps: cast sender to its
        /// control type, read one field of the current data item with Eval, and turn it into text
        /// with CurrentCulture. Convert.ToString yields an empty string for null, and DBNull also
        /// converts to empty, so a missing VouchDoc value leaves the field blank. A field name that
        /// the row does not have makes Eval throw instead.
        /// </summary>
        public void @__DataBinding__control58(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            // The hidden value keeps the unencoded text. The visible lnkVouchDoc in the same item
            // shows the same field through HtmlEncode.
            @__ctrl.Value = System.Convert.ToString(this.Eval("VouchDoc"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Fills one ListView2 item each time the ItemTemplate is instantiated, which happens once
        /// per bound row. Children are added in render order: a row box with the date label, the
        /// name label with two document links beneath it, three amount columns and the remarks
        /// literal, then a separate div of seven hidden fields. Literal markup and controls render
        /// in the order they are added, so moving an AddParsedSubObject call moves that piece in
        /// the HTML too.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control37(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        <div class=\"boxContent\">\r\n                            <div class" +
                        "=\"rowContent\">\r\n                                <div class=\"ExpenseDt\">\r\n                       " +
                        "             "));
            // The date column comes first, matching the Date caption that opens the header row in
            // ListView2's layout.
            System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control38();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"Exp" +
                        "enseName\">\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control39();
            @__parser.AddParsedSubObject(@__ctrl2);
            // The name column stacks lblExpenseName over the two document links, lnkVouchDoc and
            // lnkPayBillDoc. This markup gives neither link a NavigateUrl, only text.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    </br>\r\n                                    "));
            System.Web.UI.WebControls.HyperLink @__ctrl3;
            @__ctrl3 = this.@__BuildControl__control40();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.HyperLink @__ctrl4;
            @__ctrl4 = this.@__BuildControl__control41();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                "));
            // The three amount columns always appear in the order claimed, approved, disapproved.
            // Each comes from its own builder, which pairs a plain amount label with a bold
            // converted label.
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl5;
            @__ctrl5 = this.@__BuildControl__control42();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl6;
            @__ctrl6 = this.@__BuildControl__control45();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl7;
            @__ctrl7 = this.@__BuildControl__control48();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                <div class=\"ExpenseRemarks\">\r\n                                " +
                        "    "));
            System.Web.UI.WebControls.Literal @__ctrl8;
            @__ctrl8 = this.@__BuildControl__control51();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                " +
                        "        </div>\r\n                        <div>\r\n                            "));
            // The seven hidden fields that close each item carry ExpenseID, SerialNo, VouchNo,
            // Remarks, CurrencyId, ConvRate and VouchDoc. They render as hidden inputs, so those
            // values post back with the form. Each item is its own naming container, which lets
            // the same IDs repeat in every row without clashing.
            System.Web.UI.WebControls.HiddenField @__ctrl9;
            @__ctrl9 = this.@__BuildControl__control52();
            @__parser.AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            System.Web.UI.WebControls.HiddenField @__ctrl10;
            @__ctrl10 = this.@__BuildControl__control53();
            @__parser.AddParsedSubObject(@__ctrl10);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            System.Web.UI.WebControls.HiddenField @__ctrl11;
            @__ctrl11 = this.@__BuildControl__control54();
            @__parser.AddParsedSubObject(@__ctrl11);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            \r\n                            "));
            System.Web.UI.WebControls.HiddenField @__ctrl12;
            @__ctrl12 = this.@__BuildControl__control55();
            @__parser.AddParsedSubObject(@__ctrl12);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            System.Web.UI.WebControls.HiddenField @__ctrl13;
            @__ctrl13 = this.@__BuildControl__control56();
            @__parser.AddParsedSubObject(@__ctrl13);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            System.Web.UI.WebControls.HiddenField @__ctrl14;
            @__ctrl14 = this.@__BuildControl__control57();
            @__parser.AddParsedSubObject(@__ctrl14);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            "));
            System.Web.UI.WebControls.HiddenField @__ctrl15;
            @__ctrl15 = this.@__BuildControl__control58();
            @__parser.AddParsedSubObject(@__ctrl15);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    "));
        }
        
        /// <summary>
        /// Builds the bold converted label in the approved column. ApplyStyleSheetSkin runs before
        /// ForeColor and Font.Bold are set, so a stylesheet theme skin supplies defaults that these
        /// explicit values then override. Reversing the order would let the skin values win.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control47() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            // The same fixed RGB triple and bold weight are repeated in lblConvClaimedAmt and
            // lblConvDisApproveAmt, so changing the look of one converted label means editing all
            // three builders.
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(15)))), ((int)(((byte)(50)))), ((int)(((byte)(5)))));
            @__ctrl.Font.Bold = true;
            @__ctrl.ID = "lblConvApproveAmt";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control47);
            return @__ctrl;
        }
        
        /// <summary>
        /// Shows the ConvRate field as text, not an amount field. A rate of 82.5 gives "82.5" under
        /// an en-US current culture and "82,5" under a culture with comma decimals.
        /// lblConvClaimedAmt, lblConvDisApproveAmt and hdnConvRate get the same string from the
        /// same field, so any code that parses hdnConvRate back has to use the same culture.
        /// </summary>
        public void @__DataBinding__control47(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("ConvRate"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds lblDisApproveAmt, the first label of the disapproved column, which is filled from
        /// the DisApproveAmt field when the item binds.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control49() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblDisApproveAmt";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control49);
            return @__ctrl;
        }
        
        /// <summary>
        /// Amounts go into Label.Text without HTML encoding, and a Label writes its Text out as it
        /// is. The text fields of this page instead pass through HtmlEncode or an Encode-mode
        /// Literal. A decimal 1250.5 becomes "1250.5" under en-US or "1250,5" under a comma-decimal
        /// culture, with no thousands separator because no format string is given.
        /// </summary>
        public void @__DataBinding__control49(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("DisApproveAmt"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Builds lblApproveAmt, the plain label at the top of the approved column. Its partner
        /// lblConvApproveAmt sits below it after a line break inside divApproveAmt.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control46() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblApproveAmt";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control46);
            return @__ctrl;
        }
        
        /// <summary>
        /// Reads ApproveAmt for the current row. For null or DBNull the label is left empty rather
        /// than showing zero.
        /// </summary>
        public void @__DataBinding__control46(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("ApproveAmt"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Builds lblConvClaimedAmt, the bold converted label under the claimed amount, styled the
        /// same way as the other two converted labels.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control44() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(15)))), ((int)(((byte)(50)))), ((int)(((byte)(5)))));
            @__ctrl.Font.Bold = true;
            @__ctrl.ID = "lblConvClaimedAmt";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control44);
            return @__ctrl;
        }
        
        /// <summary>
        /// Like lblConvApproveAmt and lblConvDisApproveAmt, this label is filled from ConvRate, so
        /// all three converted labels in a row show the identical rate string.
        /// </summary>
        public void @__DataBinding__control44(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("ConvRate"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Builds lblClaimedAmt, the plain label at the top of the claimed column inside
        /// divClaimedAmt.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control43() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblClaimedAmt";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control43);
            return @__ctrl;
        }
        
        /// <summary>
        /// ClaimedAmt is converted with CurrentCulture and the default format, so trailing decimal
        /// zeros depend on the value's type. A decimal 100.00 gives "100.00", while a double 100.0
        /// gives "100".
        /// </summary>
        public void @__DataBinding__control43(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("ClaimedAmt"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds the remarks Literal. Encode mode makes the Literal HTML-encode its Text when it
        /// renders, so a remark such as a&lt;b appears on screen as typed instead of starting a
        /// tag. PassThrough mode would write the text raw.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal @__BuildControl__control51() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.Mode = System.Web.UI.WebControls.LiteralMode.Encode;
            @__ctrl.ID = "lblRemarks";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control51);
            return @__ctrl;
        }
        
        public void @__DataBinding__control51(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Literal)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            // The same Remarks field also fills hdnRemarks in this item, so the visible remark and
            // the posted hidden value start out identical for every row.
            @__ctrl.Text = System.Convert.ToString(this.Eval("Remarks"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds lnkVouchDoc, a HyperLink whose text is the VouchDoc field. ForeColor is set after
        /// the skin is applied, so the blue colour takes precedence over any skin colour.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HyperLink @__BuildControl__control40() {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HyperLink();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lnkVouchDoc";
            @__ctrl.ForeColor = System.Drawing.Color.Blue;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control40);
            return @__ctrl;
        }
        
        public void @__DataBinding__control40(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HyperLink)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            // HtmlEncode runs before the assignment because HyperLink writes Text as the link's
            // inner content without encoding it. A value such as A&B.pdf therefore renders as
            // A&amp;B.pdf and displays as typed.
            @__ctrl.Text = System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(this.Eval("VouchDoc"), System.Globalization.CultureInfo.CurrentCulture));
        }
        
        /// <summary>
        /// Builds lblExpenseName, the first control of the name column, which sits above the two
        /// document links.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control39() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblExpenseName";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control39);
            return @__ctrl;
        }
        
        public void @__DataBinding__control39(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            // ExpenseName is free text, so it is HTML-encoded before it reaches Label.Text, which
            // renders unencoded. An expense named Taxi & Food therefore shows as typed rather than
            // as broken markup.
            @__ctrl.Text = System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(this.Eval("ExpenseName"), System.Globalization.CultureInfo.CurrentCulture));
        }

        /// <summary>
        /// Builds divClaimedAmt, a server-side div with class ExpenseAmt that holds lblClaimedAmt,
        /// a line break and lblConvClaimedAmt in that order. Its ID makes the div a control of its
        /// own inside each item, reachable from that item by ID.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControl__control42() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "ExpenseAmt");
            @__ctrl.ID = "divClaimedAmt";
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control43();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    <br />\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control44();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds divApproveAmt with the same structure as divClaimedAmt: lblApproveAmt, a line
        /// break, then the bold lblConvApproveAmt.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControl__control45() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "ExpenseAmt");
            @__ctrl.ID = "divApproveAmt";
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control46();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    <br />\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control47();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds divDisApproveAmt, the third amount column: lblDisApproveAmt, a line break, then
        /// lblConvDisApproveAmt, which reads the same ConvRate field as the other converted labels.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControl__control48() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "ExpenseAmt");
            @__ctrl.ID = "divDisApproveAmt";
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control49();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    <br />\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control50();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds hdnExpenseID, the first hidden field of each ListView2 item. Its value comes from
        /// the ExpenseID field and only ever renders as a hidden input, never as visible text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControl__control52() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnExpenseID";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control52);
            return @__ctrl;
        }
        
        public void @__DataBinding__control52(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            // An integer key such as 1042 becomes "1042" in any culture, since integers are
            // written without group separators by default. The culture only matters here if the
            // field holds a non-integral value.
            @__ctrl.Value = System.Convert.ToString(this.Eval("ExpenseID"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Builds hdnSerialNo, filled from SerialNo. Together with hdnExpenseID and hdnVouchNo it
        /// keeps these row values in the posted form.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControl__control53() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnSerialNo";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control53);
            return @__ctrl;
        }
        
        public void @__DataBinding__control53(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("SerialNo"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Builds hdnVouchNo for ListView2 items. ListView1 items have a hidden field with the same
        /// ID. The two never clash because each ListViewDataItem is its own naming container, so
        /// their rendered names differ by the item's prefix.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControl__control54() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnVouchNo";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control54);
            return @__ctrl;
        }
        
        public void @__DataBinding__control54(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("VouchNo"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Builds hdnRemarks, which carries the raw Remarks text, while the visible copy goes
        /// through the Encode-mode lblRemarks literal.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControl__control55() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnRemarks";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control55);
            return @__ctrl;
        }
        
        public void @__DataBinding__control55(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("Remarks"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Builds hdnCurrencyId, filled from CurrencyId. No control in the item displays the
        /// currency, so this hidden input is the only place the row's currency value appears in the
        /// page.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControl__control56() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnCurrencyId";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control56);
            return @__ctrl;
        }
        
        public void @__DataBinding__control56(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("CurrencyId"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Builds hdnConvRate, which holds the same ConvRate string that the three converted labels
        /// show.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControl__control57() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnConvRate";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control57);
            return @__ctrl;
        }
        
        public void @__DataBinding__control57(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("ConvRate"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds lnkViewDetail, the LinkButton that wraps the whole divBox summary of a ListView1
        /// item, so a click anywhere on the box posts back. The ListView handles the Select command
        /// itself: it sets SelectedIndex to the clicked item and raises SelectedIndexChanged, which
        /// is wired to ListView1_SelectedIndexChanged when ListView1 is built. Changing the command
        /// name would stop that selection.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.LinkButton @__BuildControl__control11() {
            System.Web.UI.WebControls.LinkButton @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.LinkButton();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lnkViewDetail";
            @__ctrl.CommandName = "Select";
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control12();
            System.Web.UI.IParserAccessor @__parser1 = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser1.AddParsedSubObject(@__ctrl1);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds hdnVouchNo inside a ListView1 item, filled from VouchNo. The same field also
        /// feeds the visible lblVouchNo in the summary box, which shows it encoded.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControl__control21() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnVouchNo";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control21);
            return @__ctrl;
        }
        
        public void @__DataBinding__control21(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("VouchNo"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Builds hdnEmp_code, the only place in a ListView1 item that keeps the Emp_code field.
        /// The summary box does not show it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControl__control22() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnEmp_code";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control22);
            return @__ctrl;
        }
        
        public void @__DataBinding__control22(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("Emp_code"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Builds hdnTotApproveAmt from the TotApproveAmt field. The visible lblTotAppAmt reads
        /// TotAppAmt, a different field name, so the two are filled independently.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControl__control23() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnTotApproveAmt";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control23);
            return @__ctrl;
        }
        
        public void @__DataBinding__control23(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("TotApproveAmt"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Builds hdnTotDissallowAmt from the TotDissallowAmt field. No visible label in the item
        /// shows this value.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControl__control24() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnTotDissallowAmt";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control24);
            return @__ctrl;
        }
        
        public void @__DataBinding__control24(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("TotDissallowAmt"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Builds hdnAppDate from AppDate. A DateTime value is turned into text with the current
        /// culture's default date and time pattern, so reading it back needs that same culture.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControl__control25() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "hdnAppDate";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control25);
            return @__ctrl;
        }
        
        public void @__DataBinding__control25(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Value = System.Convert.ToString(this.Eval("AppDate"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Fills one ListView1 item per bound row: the lnkViewDetail button holding the summary
        /// box, then a plain div of five hidden fields. The hidden fields sit outside the button
        /// but inside the same item container, so a lookup by ID on the selected item reaches both
        /// the visible labels and these values.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control10(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
            System.Web.UI.WebControls.LinkButton @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control11();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    <div>\r\n                        "));
            System.Web.UI.WebControls.HiddenField @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control21();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            System.Web.UI.WebControls.HiddenField @__ctrl3;
            @__ctrl3 = this.@__BuildControl__control22();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            System.Web.UI.WebControls.HiddenField @__ctrl4;
            @__ctrl4 = this.@__BuildControl__control23();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            System.Web.UI.WebControls.HiddenField @__ctrl5;
            @__ctrl5 = this.@__BuildControl__control24();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            System.Web.UI.WebControls.HiddenField @__ctrl6;
            @__ctrl6 = this.@__BuildControl__control25();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                "));
        }
        
        /// <summary>
        /// Builds lnkPayBillDoc, the second document link under the expense name, styled like
        /// lnkVouchDoc with blue text set after the skin.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HyperLink @__BuildControl__control41() {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HyperLink();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lnkPayBillDoc";
            @__ctrl.ForeColor = System.Drawing.Color.Blue;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control41);
            return @__ctrl;
        }
        
        public void @__DataBinding__control41(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.HyperLink)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            // Bound to VouchPayBillDoc, not VouchDoc. It is encoded for the same reason as
            // lnkVouchDoc, since HyperLink writes its text without encoding.
            @__ctrl.Text = System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(this.Eval("VouchPayBillDoc"), System.Globalization.CultureInfo.CurrentCulture));
        }

        /// <summary>
        /// Builds ListView2 and stores it in the ListView2 field at once, so server code can reach
        /// it. Its layout template draws the header row and holds groupPlaceholder1, its group
        /// template holds itemPlaceholder1, and its item template draws one expense row.
        /// GroupPlaceholderID and ItemPlaceholderID must equal the IDs of those PlaceHolders,
        /// because ListView looks them up by ID and throws if one is missing.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListView @__BuildControlListView2() {
            System.Web.UI.WebControls.ListView @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListView();
            this.ListView2 = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.LayoutTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control27));
            @__ctrl.GroupTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control35));
            // The bindable template builder gets no extract method. The item template therefore
            // supports one-way Eval binding only, and no two-way Bind values are read back from
            // these items.
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control37), null);
            @__ctrl.ID = "ListView2";
            @__ctrl.GroupPlaceholderID = "groupPlaceholder1";
            @__ctrl.ItemPlaceholderID = "itemPlaceholder1";
            // ListView2 has no DataSourceID, so it shows rows only when server code assigns a
            // DataSource and calls DataBind. ItemDataBound then fires once per row, after that
            // row's controls are bound, and DataBound fires once after all rows.
            @__ctrl.ItemDataBound += new System.EventHandler<System.Web.UI.WebControls.ListViewItemEventArgs>(this.ListView2_ItemDataBound);
            @__ctrl.DataBound += new System.EventHandler(this.ListView2_DataBound);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds itemPlaceholder1, the spot in each group where ListView2 inserts its items. The
        /// ListView replaces the PlaceHolder itself with the items, so it adds no markup of its
        /// own.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.PlaceHolder @__BuildControl__control36() {
            System.Web.UI.WebControls.PlaceHolder @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.PlaceHolder();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "itemPlaceholder1";
            return @__ctrl;
        }
        
        /// <summary>
        /// ListView2's group template is only whitespace around itemPlaceholder1. GroupItemCount is
        /// never set, so the ListView default of one item per group applies. With four rows there
        /// are four groups, each wrapping a single item and adding no visible markup.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control35(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            System.Web.UI.WebControls.PlaceHolder @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control36();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
        }
        
        /// <summary>
        /// Fixed caption for the approved column. The header cells reuse the ExpenseDt, ExpenseName
        /// and ExpenseAmt classes of the item rows, so header and rows line up only while both
        /// sides keep the same class names.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control33() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblApprovedAmtHeader";
            @__ctrl.Text = "Approved Amount";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds divHeadApproveAmt, the second ExpenseAmt header cell, which holds only the
        /// approved-amount caption.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControl__control32() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "ExpenseAmt");
            @__ctrl.ID = "divHeadApproveAmt";
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control33();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Fixed caption for the claimed column. It has no binding, so the text stays the same on
        /// every request.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control31() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblClaimedAmtHeader";
            @__ctrl.Text = "Claimed Amount";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds divHeadClaimedAmt, the first ExpenseAmt header cell, which holds only the
        /// claimed-amount caption.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControl__control30() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "ExpenseAmt");
            @__ctrl.ID = "divHeadClaimedAmt";
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control31();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Fixed caption over the name column. Like the date caption it sets TemplateControl and is
        /// created fresh each time the layout template is instantiated.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control29() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblExpenseNameHeader";
            @__ctrl.Text = "Expense Name";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control28() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblExpenseDtHeader";
            @__ctrl.Text = "Date";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds groupPlaceholder1, the point in the layout where ListView2 inserts its groups,
        /// after the header box.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.PlaceHolder @__BuildControl__control34() {
            System.Web.UI.WebControls.PlaceHolder @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.PlaceHolder();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "groupPlaceholder1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds ListView2's layout: a header box with a date caption, a name caption and two
        /// amount captions, followed by groupPlaceholder1. The placeholder comes after the header
        /// markup, so every group and its row render below the header.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control27(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        <div class=\"boxContent ExpenseHeader\">\r\n                  " +
                        "          <div class=\"rowContent\">\r\n                                <div class=" +
                        "\"ExpenseDt\">\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control28();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"Exp" +
                        "enseName\">\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control29();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl3;
            @__ctrl3 = this.@__BuildControl__control30();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl4;
            @__ctrl4 = this.@__BuildControl__control32();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                        </div>\r\n         " +
                        "               "));
            System.Web.UI.WebControls.PlaceHolder @__ctrl5;
            @__ctrl5 = this.@__BuildControl__control34();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
        }
        
        /// <summary>
        /// Caption for the travel type row of the details panel. It has no ID, so no field refers
        /// to it and it cannot be found by ID. Its text only changes by editing this builder.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control26() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Text = "Travel Type :";
            return @__ctrl;
        }

        /// <summary>
        /// Builds divExpenseDetails and stores it in its field, so server code can reach the whole
        /// panel. None of the labels inside it is data-bound here: lblVouchNoD, lblTotAppAmtD, the
        /// date, travel, city, group and narration labels all start with no text. The markup
        /// between them comes partly from inline literals and partly from slices of the page string
        /// resource.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControldivExpenseDetails() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.divExpenseDetails = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "ExpenseDetails");
            @__ctrl.ID = "divExpenseDetails";
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <div class=\"expGridLayout\">\r\n                    <div class=\"gridT" +
                        "able\">\r\n                        <div class=\"headerTableContentfull\">\r\n               " +
                        "             "));
            System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.@__BuildControllblVouchNoD();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    </div>\r\n            " +
                        "        <div class=\"gridTable\">\r\n                        <div class=\"headerTableC" +
                        "ontentfull\">\r\n                            \r\n                                "));
            System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.@__BuildControllblTotAppAmtD();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            \r\n                        </div>\r\n           " +
                        "         </div>\r\n                    <div class=\"gridTable\">\r\n                     " +
                        "   <div class=\"headerTableContenthalf\">\r\n                            "));
            System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.@__BuildControllblExpFromDateD();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"headerTa" +
                        "bleContenthalf\">\r\n                            "));
            System.Web.UI.WebControls.Label @__ctrl4;
            @__ctrl4 = this.@__BuildControllblExpToDateD();
            @__parser.AddParsedSubObject(@__ctrl4);
            // CreateResourceBasedLiteralControl takes markup from the string resource by offset
            // and size, here 607 units from offset 3479. The slices follow one another: 3479 + 607
            // = 4086 is where the next slice starts, and 4086 + 457 = 4543 starts the last one.
            // These numbers are tied to the resource contents and cannot be edited on their own.
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(3479, 607, true));
            System.Web.UI.WebControls.Label @__ctrl5;
            @__ctrl5 = this.@__BuildControllblToD();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(4086, 457, true));
            System.Web.UI.WebControls.Label @__ctrl6;
            @__ctrl6 = this.@__BuildControllblTravelReq();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>" +
                        "\r\n                            <div class=\"rightContentRow\">\r\n                     " +
                        "           <div class=\"remarksApprover\">\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl7;
            @__ctrl7 = this.@__BuildControl__control26();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl8;
            // lblTravelType shows a value, while lblTravelTypeID next to it is built invisible.
            // Neither gets text from this markup. Visible false keeps the ID label out of the HTML
            // while server code can still read and set its Text.
            @__ctrl8 = this.@__BuildControllblTravelType();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl9;
            @__ctrl9 = this.@__BuildControllblTravelTypeID();
            @__parser.AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>" +
                        "\r\n                            <div class=\"rightContentRow\">\r\n                    " +
                        "            <div class=\"remarkApprover\">\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl10;
            // Label1 carries the City caption. lblCity and the invisible lblCityID follow it, in
            // the same pattern as the travel type row.
            @__ctrl10 = this.@__BuildControlLabel1();
            @__parser.AddParsedSubObject(@__ctrl10);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl11;
            @__ctrl11 = this.@__BuildControllblCity();
            @__parser.AddParsedSubObject(@__ctrl11);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            System.Web.UI.WebControls.Label @__ctrl12;
            @__ctrl12 = this.@__BuildControllblCityID();
            @__parser.AddParsedSubObject(@__ctrl12);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>" +
                        "\r\n\r\n                            <div class=\"rightContentRow\">\r\n          " +
                        "                      <div class=\"remarksApprover\">\r\n                                   " +
                        " "));
            System.Web.UI.WebControls.Label @__ctrl13;
            @__ctrl13 = this.@__BuildControllblGroupNameD();
            @__parser.AddParsedSubObject(@__ctrl13);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>" +
                        "\r\n                            <div class=\"rightContentRow\">\r\n                     " +
                        "           <div class=\"remarksApprover\">\r\n                                    "));
            System.Web.UI.WebControls.Literal @__ctrl14;
            @__ctrl14 = this.@__BuildControllblNarrrationD();
            @__parser.AddParsedSubObject(@__ctrl14);
            // The closing slice runs from offset 4543 for 403 units and ends at 4946, the furthest
            // point that any slice in this page reaches.
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(4543, 403, true));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds lblExpenseDt, the first column of each ListView2 row.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control38() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblExpenseDt";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control38);
            return @__ctrl;
        }
        
        public void @__DataBinding__control38(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            // No format string is given, so a DateTime ExpenseDt is written with the current
            // culture's general pattern, which includes the time part even when it is midnight.
            @__ctrl.Text = System.Convert.ToString(this.Eval("ExpenseDt"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds ListView1, bound through DataSourceID to SqlDataSource1, so the ListView asks the
        /// data source for rows itself when it binds. Its layout template holds the item
        /// placeholder div and the pager, and its item template is the clickable summary. Four
        /// handlers are wired: PagePropertiesChanged after the pager moves to another page,
        /// ItemDataBound per row, DataBound after all rows, and SelectedIndexChanged after a Select
        /// command from lnkViewDetail.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListView @__BuildControlListView1() {
            System.Web.UI.WebControls.ListView @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ListView();
            this.ListView1 = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.LayoutTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control2));
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control10), null);
            @__ctrl.ID = "ListView1";
            @__ctrl.DataSourceID = "SqlDataSource1";
            @__ctrl.PagePropertiesChanged += new System.EventHandler(this.ListView1_PagePropertiesChanged);
            @__ctrl.ItemDataBound += new System.EventHandler<System.Web.UI.WebControls.ListViewItemEventArgs>(this.ListView1_ItemDataBound);
            @__ctrl.DataBound += new System.EventHandler(this.ListView1_DataBound);
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.ListView1_SelectedIndexChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// First pager field: first-page and previous-page links only. Its next and last buttons
        /// are turned off, since the third field supplies those.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.NextPreviousPagerField @__BuildControl__control7() {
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
        /// Numeric pager field with three page links at a time. Pages are shown in blocks of three,
        /// so with nine pages and page 5 current the links read 4, 5, 6, plus ellipsis links to the
        /// neighbouring blocks.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.NumericPagerField @__BuildControl__control8() {
            System.Web.UI.WebControls.NumericPagerField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.NumericPagerField();
            @__ctrl.ButtonCount = 3;
            @__ctrl.ButtonType = System.Web.UI.WebControls.ButtonType.Link;
            return @__ctrl;
        }
        
        /// <summary>
        /// Last pager field: next-page and last-page links. It mirrors the first field, so the bar
        /// reads first, previous, page numbers, next, last.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.NextPreviousPagerField @__BuildControl__control9() {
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
        /// Adds the three fields in the order they render, so swapping the Add calls swaps their
        /// positions in the pager bar.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control6(System.Web.UI.WebControls.DataPagerFieldCollection @__ctrl) {
            System.Web.UI.WebControls.NextPreviousPagerField @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control7();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.WebControls.NumericPagerField @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control8();
            @__ctrl.Add(@__ctrl2);
            System.Web.UI.WebControls.NextPreviousPagerField @__ctrl3;
            @__ctrl3 = this.@__BuildControl__control9();
            @__ctrl.Add(@__ctrl3);
        }
        
        /// <summary>
        /// Builds DataPager1 with five items per page, so 12 rows give pages of 5, 5 and 2. No
        /// PagedControlID is set, so the pager attaches to the ListView whose layout template
        /// contains it, ListView1. It has to stay inside that template for the link to hold.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DataPager @__BuildControl__control5() {
            System.Web.UI.WebControls.DataPager @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DataPager();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "DataPager1";
            @__ctrl.PageSize = 5;
            this.@__BuildControl__control6(@__ctrl.Fields);
            return @__ctrl;
        }

        /// <summary>
        /// Builds divPager, the paginationBox div that wraps DataPager1 after the item placeholder
        /// in ListView1's layout.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControl__control4() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "paginationBox");
            @__ctrl.ID = "divPager";
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            System.Web.UI.WebControls.DataPager @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control5();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds lblTotAppAmt in the summary box, filled from the TotAppAmt field.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control14() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTotAppAmt";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control14);
            return @__ctrl;
        }
        
        public void @__DataBinding__control14(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            // The total is written with CurrentCulture and no format, the same way as the amount
            // labels of ListView2.
            @__ctrl.Text = System.Convert.ToString(this.Eval("TotAppAmt"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds lblVouchNo, the first bound label inside the summary box.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control13() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblVouchNo";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control13);
            return @__ctrl;
        }
        
        public void @__DataBinding__control13(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            // VouchNo is HTML-encoded before it reaches the label, like the other text fields,
            // while hdnVouchNo in the same item keeps the unencoded value.
            @__ctrl.Text = System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(this.Eval("VouchNo"), System.Globalization.CultureInfo.CurrentCulture));
        }

        /// <summary>
        /// Builds ListView1's layout: the itemPlaceHolder div, then the pager div. ListView1 sets
        /// no ItemPlaceholderID, so items are placed where the layout has a control with the
        /// ListView default placeholder ID. The itemPlaceHolder div comes before the pager in this
        /// layout.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control2(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control3();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control4();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
        }
        
        /// <summary>
        /// Builds divBox, the summary box that forms the content of lnkViewDetail. Seven labels and
        /// one Literal are interleaved with markup slices from the string resource, and each slice
        /// starts where the previous one ends. For example, 270 + 478 = 748 and 748 + 585 = 1333,
        /// up to 2975 + 504 = 3479, where the details panel's slices continue.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControl__control12() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "boxContent");
            @__ctrl.ID = "divBox";
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(270, 478, true));
            System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.@__BuildControl__control13();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(748, 585, true));
            System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.@__BuildControl__control14();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(1333, 322, true));
            System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.@__BuildControl__control15();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(1655, 442, true));
            System.Web.UI.WebControls.Label @__ctrl4;
            @__ctrl4 = this.@__BuildControl__control16();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(2097, 326, true));
            System.Web.UI.WebControls.Label @__ctrl5;
            @__ctrl5 = this.@__BuildControl__control17();
            @__parser.AddParsedSubObject(@__ctrl5);
            // The one separator in this box that is an inline literal rather than a resource slice
            // sits here, between lblTravelReq and the hidden lblTravelReqid.
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.Label @__ctrl6;
            @__ctrl6 = this.@__BuildControl__control18();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(2423, 276, true));
            System.Web.UI.WebControls.Label @__ctrl7;
            @__ctrl7 = this.@__BuildControl__control19();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(2699, 276, true));
            System.Web.UI.WebControls.Literal @__ctrl8;
            @__ctrl8 = this.@__BuildControl__control20();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(2975, 504, true));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds lblConvDisApproveAmt, the bold converted label of the disapproved column, with
        /// the same colour, weight and skin-before-style order as the other two converted labels.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control50() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(15)))), ((int)(((byte)(50)))), ((int)(((byte)(5)))));
            @__ctrl.Font.Bold = true;
            @__ctrl.ID = "lblConvDisApproveAmt";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control50);
            return @__ctrl;
        }
        
        public void @__DataBinding__control50(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            // Reads ConvRate like the other converted labels, so the three columns repeat one rate
            // string per row.
            @__ctrl.Text = System.Convert.ToString(this.Eval("ConvRate"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds lblExpToDate. Together with lblExpFromDate it shows the ExpFromDate and ExpToDate
        /// fields one after the other in the summary box.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control16() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblExpToDate";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control16);
            return @__ctrl;
        }
        
        public void @__DataBinding__control16(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            // Both dates use the current culture's general DateTime pattern with no format string.
            // Their length and their order of day and month follow the culture in effect when the
            // page binds.
            @__ctrl.Text = System.Convert.ToString(this.Eval("ExpToDate"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control15() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblExpFromDate";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control15);
            return @__ctrl;
        }
        
        public void @__DataBinding__control15(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("ExpFromDate"), System.Globalization.CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Builds lblGroupName, filled from GroupName. The value is HTML-encoded in the handler
        /// because Label writes its text unencoded.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control19() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblGroupName";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control19);
            return @__ctrl;
        }
        
        public void @__DataBinding__control19(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(this.Eval("GroupName"), System.Globalization.CultureInfo.CurrentCulture));
        }

        /// <summary>
        /// Builds lblTravelReqid with Visible false. It is still created and data-bound like the
        /// visible labels, so server code holding the item can read the TravelReqId text, but none
        /// of it is written to the HTML.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control18() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTravelReqid";
            @__ctrl.Visible = false;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control18);
            return @__ctrl;
        }
        
        public void @__DataBinding__control18(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Convert.ToString(this.Eval("TravelReqId"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Builds lblTravelReq in the summary box. It is filled from the TravelLocation field,
        /// while the TravelReqId value goes to the hidden label right after it. The details panel
        /// has a separate lblTravelReq in a different naming container.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControl__control17() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTravelReq";
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control17);
            return @__ctrl;
        }
        
        public void @__DataBinding__control17(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Label)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            @__ctrl.Text = System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(this.Eval("TravelLocation"), System.Globalization.CultureInfo.CurrentCulture));
        }

        /// <summary>
        /// Builds lblNarrration, an Encode-mode Literal, so the narration text is escaped when
        /// rendered rather than by HtmlEncode in the handler.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal @__BuildControl__control20() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ID = "lblNarrration";
            @__ctrl.Mode = System.Web.UI.WebControls.LiteralMode.Encode;
            @__ctrl.DataBinding += new System.EventHandler(this.@__DataBinding__control20);
            return @__ctrl;
        }
        
        public void @__DataBinding__control20(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = ((System.Web.UI.WebControls.Literal)(sender));
            System.Web.UI.WebControls.ListViewDataItem Container;
            Container = ((System.Web.UI.WebControls.ListViewDataItem)(@__ctrl.BindingContainer));
            // Eval matches the field name Narrration exactly as spelled against the data item. The
            // spelling here has to agree with the column the data source returns, or Eval throws.
            @__ctrl.Text = System.Convert.ToString(this.Eval("Narrration"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        /// <summary>
        /// Sets page-level options and registers the two content templates. With a master page,
        /// only the content placed into the master's placeholders reaches the browser, so
        /// HeadContentPlaceHolder and BodyContentPlaceHolder must match placeholder IDs in
        /// MasterPg.master. The two newline literals added directly to the page sit outside any
        /// content template.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(expense_expenseemplist_aspx @__ctrl) {
            @__ctrl.Title = "";
            @__ctrl.MasterPageFile = "~/MasterPg.master";
            // Always forces view state encryption whether or not any control asks for it, so the
            // hidden view state field carries encrypted rather than merely encoded data.
            @__ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always;
            // After a postback, such as selecting a ListView1 item or moving to another page, the
            // browser scrolls back to where the user was.
            @__ctrl.MaintainScrollPositionOnPostBack = true;
            // InitializeCulture runs here, during framework initialization, before any data
            // binding. The culture it sets up is therefore the CurrentCulture used by every
            // Convert.ToString in the binding handlers.
            this.InitializeCulture();
            this.AddContentTemplate("HeadContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlHeaderContent)));
            this.AddContentTemplate("BodyContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControlBodyContent)));
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
        }
        
        /// <summary>
        /// Fills the head content region with a single 270-unit slice from the start of the string
        /// resource. The summary box's slices begin right where it ends, at offset 270.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlHeaderContent(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(0, 270, true));
        }
        
        /// <summary>
        /// Builds lblTopHeader with empty text and its own CSS class. It sits in the h3 of the
        /// title area and gets text only through the lblTopHeader field.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblTopHeader() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTopHeader = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTopHeader";
            @__ctrl.CssClass = "lblTopHeader";
            @__ctrl.Text = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds lblHeader, the second title line below the h3, which is also empty until server
        /// code fills it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblHeader() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblHeader = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblHeader";
            @__ctrl.CssClass = "lblHeader";
            @__ctrl.Text = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds btnBack, a HyperLink whose content is the literal Back text. This markup sets no
        /// NavigateUrl, so without one set by server code the link renders without a target.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HyperLink @__BuildControlbtnBack() {
            System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HyperLink();
            this.btnBack = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "btnBack";
            @__ctrl.CssClass = "backArrow";
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                Back\r\n            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the itemPlaceHolder div of ListView1's layout, which holds only whitespace.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControl__control3() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "itemPlaceHolder";
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
            return @__ctrl;
        }

        /// <summary>
        /// Builds SqlDataSource1 with only its ID and a Selected handler. Neither a connection
        /// string nor a select command is set in this markup, so both have to be in place before
        /// ListView1 binds. Selected fires after the select runs, and its
        /// SqlDataSourceStatusEventArgs carry the affected row count and any exception to
        /// SqlDataSource1_Selected1.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.SqlDataSource @__BuildControlSqlDataSource1() {
            System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.SqlDataSource();
            this.SqlDataSource1 = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ID = "SqlDataSource1";
            @__ctrl.Selected += new System.Web.UI.WebControls.SqlDataSourceStatusEventHandler(this.SqlDataSource1_Selected1);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds lblMsg in the errorDivBlock area. It starts empty and keeps the default colour,
        /// unlike lblErrMsg beside it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblMsg() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblMsg = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblMsg";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds lblErrMsg. Red is set after the skin is applied, so it wins over any skin colour.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblErrMsg() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblErrMsg = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblErrMsg";
            @__ctrl.ForeColor = System.Drawing.Color.Red;
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds lblVouchNoD, the first label of the details panel. Like the other detail labels
        /// it is only assigned to its field here, with no text and no binding.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblVouchNoD() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblVouchNoD = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblVouchNoD";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds lblTotAppAmtD, the second detail label. It is not bound, unlike lblTotAppAmt in
        /// the summary box, so its text depends entirely on server code.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblTotAppAmtD() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTotAppAmtD = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTotAppAmtD";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds lblExpFromDateD, the first of the two half-width date labels in the details
        /// panel.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblExpFromDateD() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblExpFromDateD = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblExpFromDateD";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblExpToDateD() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblExpToDateD = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblExpToDateD";
            return @__ctrl;
        }
        
        /// <summary>
        /// lblToD is built invisible, so it exists in the details panel on the server but renders
        /// nothing unless server code sets Visible to true.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblToD() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblToD = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Visible = false;
            @__ctrl.ID = "lblToD";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds lblTravelReq in the details panel, stored in the page field of that name. It is
        /// distinct from the same-named label inside each ListView1 item.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblTravelReq() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTravelReq = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTravelReq";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblTravelType() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTravelType = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTravelType";
            return @__ctrl;
        }
        
        /// <summary>
        /// lblTravelTypeID is invisible from the start, so any value it holds stays on the server
        /// side of the details panel.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblTravelTypeID() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTravelTypeID = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTravelTypeID";
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLabel1() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label1";
            @__ctrl.Text = "City :";
            return @__ctrl;
        }

        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblCity() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblCity = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblCity";
            return @__ctrl;
        }
        
        /// <summary>
        /// lblCityID is built invisible, in the same way as lblTravelTypeID, next to the visible
        /// lblCity.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblCityID() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblCityID = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblCityID";
            @__ctrl.Visible = false;
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControllblGroupNameD() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblGroupNameD = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblGroupNameD";
            return @__ctrl;
        }
        
        /// <summary>
        /// lblNarrrationD is a Literal in Encode mode, so narration text that server code assigns
        /// is escaped when it renders, like lblNarrration in the summary box.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Literal @__BuildControllblNarrrationD() {
            System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Literal();
            this.lblNarrrationD = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.Mode = System.Web.UI.WebControls.LiteralMode.Encode;
            @__ctrl.ID = "lblNarrrationD";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds divEditView, which holds only ListView2, and stores it in its field so server
        /// code can reach the whole block through that field.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControldivEditView() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.divEditView = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ID = "divEditView";
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.ListView @__ctrl1;
            @__ctrl1 = this.@__BuildControlListView2();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds hdnReqestFilter. This field and the next three page-level hidden fields are not
        /// bound; their values come from server code or from the posted form. They sit outside any
        /// ListView item, so each exists once per page.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnReqestFilter() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnReqestFilter = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ID = "hdnReqestFilter";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlHiddenField1() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.HiddenField1 = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ID = "HiddenField1";
            return @__ctrl;
        }
        
        /// <summary>
        /// hdnTotalRecordCount is one of these unbound page-level fields, and nothing in this
        /// markup fills it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnTotalRecordCount() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnTotalRecordCount = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ID = "hdnTotalRecordCount";
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField @__BuildControlhdnIsShowCurrency() {
            System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsShowCurrency = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.ID = "hdnIsShowCurrency";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds divlistview, the body's main block, in render order: ListView1, SqlDataSource1,
        /// the message labels, the details panel, the ListView2 block and the four page-level
        /// hidden fields. SqlDataSource1 renders no HTML, so its position affects only the order of
        /// the control tree, not the layout.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControldivlistview() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.divlistview = @__ctrl;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "divlistview";
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            System.Web.UI.WebControls.ListView @__ctrl1;
            @__ctrl1 = this.@__BuildControlListView1();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            System.Web.UI.WebControls.SqlDataSource @__ctrl2;
            @__ctrl2 = this.@__BuildControlSqlDataSource1();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            <div class=\"errorDivBlock\">\r\n                "));
            System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.@__BuildControllblMsg();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.Label @__ctrl4;
            @__ctrl4 = this.@__BuildControllblErrMsg();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n            \r\n            "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl5;
            @__ctrl5 = this.@__BuildControldivExpenseDetails();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl6;
            @__ctrl6 = this.@__BuildControldivEditView();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            <div>\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl7;
            @__ctrl7 = this.@__BuildControlhdnReqestFilter();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl8;
            @__ctrl8 = this.@__BuildControlHiddenField1();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl9;
            @__ctrl9 = this.@__BuildControlhdnTotalRecordCount();
            @__parser.AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                "));
            System.Web.UI.WebControls.HiddenField @__ctrl10;
            @__ctrl10 = this.@__BuildControlhdnIsShowCurrency();
            @__parser.AddParsedSubObject(@__ctrl10);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n            </div>\r\n        "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the body content region: a container div with the two title labels, the back link,
        /// and then the divlistview block that holds everything else.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlBodyContent(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    <div class=\"container\">\r\n        <div class=\"titleLeaveList\">\r\n            <h3" +
                        ">\r\n                "));
            System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.@__BuildControllblTopHeader();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</h3>\r\n            "));
            System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.@__BuildControllblHeader();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        </div>\r\n        <div class=\"backbutton padTop\">\r\n            "));
            System.Web.UI.WebControls.HyperLink @__ctrl3;
            @__ctrl3 = this.@__BuildControlbtnBack();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        </div>\r\n        "));
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl4;
            @__ctrl4 = this.@__BuildControldivlistview();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    </div>\r\n"));
        }
        
        /// <summary>
        /// Runs before the page lifecycle. The string resource pointer is set before the tree is
        /// built because the builders call CreateResourceBasedLiteralControl, which reads markup
        /// through that pointer. The dependencies added afterwards come from the statics filled by
        /// the first constructor call.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.SetStringResourcePointer(expense_expenseemplist_aspx.__stringResource, 0);
            this.@__BuildControlTree(this);
            this.AddWrappedFileDependencies(expense_expenseemplist_aspx.__fileDependencies);
            // Turns request validation off for this page, so posted and query-string values reach
            // server code without the framework's markup check. The HtmlEncode calls and
            // Encode-mode literals in this page are where bound text gets escaped on output.
            this.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled;
        }
        
        /// <summary>
        /// Returns a fixed integer for this page type. The framework uses the page's type hash when
        /// checking that posted view state belongs to this page.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return -706829141;
        }
        
        /// <summary>
        /// Hands the request straight to the base page pipeline, which calls FrameworkInitialize
        /// and then runs the page lifecycle.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}

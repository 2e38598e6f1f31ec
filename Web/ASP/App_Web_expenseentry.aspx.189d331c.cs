/*
 * Builds the controls of an expense entry form and hands each one to the Expense_ExpenseEntry base
 * class. Each private builder creates one control, stores it in the matching base-class field so
 * the page's handlers can read and change it, applies the page's style-sheet skin, and then sets
 * the ID, CSS classes, browser-script attributes and any server event subscription. The two row
 * builders, divJobID and divInvoiceNo, call the label and text box builders themselves and place
 * the results between literal HTML fragments, so those four controls exist only inside their rows.
 * Changes to the city, expense and currency lists and to the date, conversion-rate and unit-value
 * boxes post back at once and run base-class handlers. The GST fields, file pickers and limit
 * button act only through the browser scripts named in their attributes. The two SqlDataSource
 * controls are tied to the expense and currency lists only by ID strings.
 */
namespace ASP {
    using System;
    using System.Drawing;
    using System.Web;
    using System.Web.Security;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    
    
    public partial class expense_expenseentry_aspx : global::Expense_ExpenseEntry, System.Web.IHttpHandler {
        
        /// <summary>
        /// Builds the city list and assigns it to base.ddlCity, the field that
        /// ddlCity_SelectedIndexChanged and other base-class code read. ApplyStyleSheetSkin runs
        /// before the property assignments below, so the ID, AutoPostBack and CssClass values set
        /// here override any value the skin supplies for the same property. No items and no data
        /// source are set in this builder, so the list renders empty unless other code fills it
        /// before rendering.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList __BuildControlddlCity() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            base.ddlCity = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "ddlCity";
            // Each change of selection submits the form at once, and ddlCity_SelectedIndexChanged
            // runs during that postback. Without AutoPostBack the event would only be raised on
            // the next postback that happened for some other reason.
            @__ctrl.AutoPostBack = true;
            @__ctrl.CssClass = "select2";
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.ddlCity_SelectedIndexChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the date box. The asterisk is only part of the text; nothing in these
        /// builders makes the field required.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label1 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label1";
            @__ctrl.Text = "Date *";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the date box. Storing it in base.txtDate is what lets txtDate_TextChanged and the
        /// rest of the page read the entered text.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtDate() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtDate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            // Both classes, input1 and reqDate, are written into a single class attribute, so
            // styles or scripts can select the box by either class.
            @__ctrl.CssClass = "input1 reqDate";
            @__ctrl.ID = "txtDate";
            // MaxLength is rendered as the HTML maxlength attribute, which caps typing in the
            // browser at 9 characters. The server receives whatever text is actually posted.
            @__ctrl.MaxLength = 9;
            @__ctrl.Attributes.Add("placeholder", "Date");
            // After an edit, leaving the box submits the form. txtDate_TextChanged is raised when
            // the posted text differs from the value kept from the previous request.
            @__ctrl.AutoPostBack = true;
            @__ctrl.TextChanged += new System.EventHandler(this.txtDate_TextChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Label with no Text. It renders as an empty span until page code assigns it text.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblAttenType() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.lblAttenType = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblAttenType";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the expense list; as with the date, the asterisk is plain text.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel3() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label3 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label3";
            @__ctrl.Text = "Expense *";
            return @__ctrl;
        }
        
        /// <summary>
        /// Data source behind ddExpense. Only its ID is set here, and no skin is applied because it
        /// renders nothing. That ID string is what ddExpense.DataSourceID looks up, so renaming one
        /// without the other makes the list throw when it binds.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.SqlDataSource __BuildControlSqlDataSource2() {
            global::System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.SqlDataSource();
            base.SqlDataSource2 = @__ctrl;
            @__ctrl.ID = "SqlDataSource2";
            return @__ctrl;
        }
        
        /// <summary>
        /// Expense list bound by ID to SqlDataSource2. For each row, the ExpenseName column becomes
        /// the shown text and ExpenseID becomes the item value, so SelectedValue yields the ID. For
        /// example, a row with ExpenseID 5 and ExpenseName Travel produces an option that displays
        /// Travel and posts 5.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList __BuildControlddExpense() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            base.ddExpense = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "ddExpense";
            // Because the list is bound through DataSourceID, it fetches its rows itself before
            // rendering and needs no explicit DataBind call. The two column names set below must
            // exist in the result, or binding throws.
            @__ctrl.DataSourceID = "SqlDataSource2";
            @__ctrl.DataTextField = "ExpenseName";
            @__ctrl.DataValueField = "ExpenseID";
            // A new selection posts back immediately and runs ddExpense_SelectedIndexChanged on
            // the server.
            @__ctrl.AutoPostBack = true;
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.ddExpense_SelectedIndexChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// This is a plain HTML input button rather than a web control, so no skin is applied and
        /// no server Click handler is subscribed. Pressing it runs only the ShowLimitPopup()
        /// browser script.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlInputButton __BuildControlbtnLimit() {
            System.Web.UI.HtmlControls.HtmlInputButton @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlInputButton();
            base.btnLimit = @__ctrl;
            // The button type keeps a press from submitting the surrounding form, so the popup
            // script runs without a postback.
            @__ctrl.Attributes.Add("type", "button");
            @__ctrl.ID = "btnLimit";
            @__ctrl.Value = "Exp. Limit";
            @__ctrl.Attributes.Add("onclick", "ShowLimitPopup()");
            // The inline width fixes the button at 60 pixels, whatever the length of its caption.
            @__ctrl.Attributes.Add("style", "width:60px;");
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the currency list. Setting Visible to true matches the default, so the label
        /// renders normally.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel2() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label2 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label2";
            @__ctrl.Text = "Currency Type";
            @__ctrl.Visible = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Data source behind ddCurrencyName. As with SqlDataSource2, only the ID is set here, and
        /// ddCurrencyName refers to it by that exact string.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.SqlDataSource __BuildControlSqlDataSource1() {
            global::System.Web.UI.WebControls.SqlDataSource @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.SqlDataSource();
            base.SqlDataSource1 = @__ctrl;
            @__ctrl.ID = "SqlDataSource1";
            return @__ctrl;
        }
        
        /// <summary>
        /// Currency list filled from SqlDataSource1. CurrencyName is the shown text and CurrencyId
        /// is each item's posted value. A change posts back at once and runs
        /// ddCurrencyName_SelectedIndexChanged.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList __BuildControlddCurrencyName() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            base.ddCurrencyName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "ddCurrencyName";
            @__ctrl.DataSourceID = "SqlDataSource1";
            @__ctrl.DataTextField = "CurrencyName";
            @__ctrl.DataValueField = "CurrencyId";
            @__ctrl.AutoPostBack = true;
            // Visible true is the default, so the list renders unless page code later sets it to
            // false.
            @__ctrl.Visible = true;
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.ddCurrencyName_SelectedIndexChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the conversion rate box; the text is kept exactly as written, including its
        /// spelling and asterisk.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel4() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label4 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label4";
            @__ctrl.Text = "Coversion Rate *";
            @__ctrl.Visible = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Conversion-rate box that has both a browser handler and a server handler.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtExpConvRate() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtExpConvRate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime";
            @__ctrl.AutoPostBack = true;
            @__ctrl.ID = "txtExpConvRate";
            // Attribute keys are matched without regard to case. With AutoPostBack on, the TextBox
            // merges this script ahead of its own delayed postback call in the rendered onchange,
            // so FormatConvRate() finishes first. txtExpConvRate_TextChanged therefore sees the
            // value as that script left it.
            @__ctrl.Attributes.Add("onChange", "FormatConvRate()");
            // The box starts empty, so the first postback that carries any typed rate counts as a
            // change and raises TextChanged.
            @__ctrl.Text = "";
            @__ctrl.Visible = true;
            @__ctrl.TextChanged += new System.EventHandler(this.txtExpConvRate_TextChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Label with no Text. It stays an empty span until page code assigns a value.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblRate() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.lblRate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblRate";
            return @__ctrl;
        }
        
        /// <summary>
        /// Also starts with no Text; it is filled only by page code.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblUnit() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.lblUnit = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblUnit";
            return @__ctrl;
        }
        
        /// <summary>
        /// Unit value box that posts back after each edit.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtUnitVale() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtUnitVale = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtUnitVale";
            // OnlyPNumber() runs on every key press, and because its result is returned, a false
            // result cancels that key.
            @__ctrl.Attributes.Add("onkeypress", "return OnlyPNumber();");
            @__ctrl.CssClass = "input1 inTime";
            @__ctrl.Attributes.Add("placeholder", "Unit Value *");
            // The browser accepts at most 10 characters here.
            @__ctrl.MaxLength = 10;
            @__ctrl.Attributes.Add("Style", "text-align: right");
            // Leaving the box after a change submits the form and raises txtUnitVale_TextChanged
            // on the server.
            @__ctrl.AutoPostBack = true;
            @__ctrl.TextChanged += new System.EventHandler(this.txtUnitVale_TextChanged);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the amount box; the asterisk is only text.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel5() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label5 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label5";
            @__ctrl.Text = "Amount *";
            return @__ctrl;
        }
        
        /// <summary>
        /// Amount box with the same right-aligned style and key filter as txtUnitVale, but it has
        /// no AutoPostBack and no server event.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtAmount() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtAmount = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime";
            @__ctrl.ID = "txtAmount";
            // calcFinalAmt() runs in the browser whenever a user edit to this box is committed.
            @__ctrl.Attributes.Add("onChange", "calcFinalAmt()");
            @__ctrl.Attributes.Add("onkeypress", "return OnlyPNumber();");
            @__ctrl.Attributes.Add("Style", "text-align: right");
            @__ctrl.Attributes.Add("placeholder", "Amount");
            // The browser accepts at most 7 characters here.
            @__ctrl.MaxLength = 7;
            // The box is rendered disabled, so the browser neither accepts typing in it nor
            // includes it in the posted form. It keeps whatever text server code assigns to it.
            @__ctrl.Enabled = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the final amount. Extra entries in a Label's Attributes are rendered onto
        /// its span.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblFinalAmount() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.lblFinalAmount = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblFinalAmount";
            @__ctrl.Attributes.Add("Style", "text-align: right");
            @__ctrl.Text = "Final Amount *";
            @__ctrl.Visible = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Final amount box, shaded grey by its inline style. Unlike txtAmount, it is neither
        /// disabled nor read-only, so it can be edited and its value is posted. It has no
        /// AutoPostBack and no script, so the server sees a change only on the next postback.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtExpFnlAmt() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtExpFnlAmt = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime";
            @__ctrl.Attributes.Add("Style", "text-align: right; background-color:LightGrey;");
            @__ctrl.ID = "txtExpFnlAmt";
            @__ctrl.Visible = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the project list, built hidden.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblProjectExpItem() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.lblProjectExpItem = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblProjectExpItem";
            // When Visible is false, the control is left out of the HTML entirely rather than
            // hidden by CSS, so browser script cannot find it until server code sets Visible to
            // true.
            @__ctrl.Visible = false;
            @__ctrl.Text = "Project *";
            return @__ctrl;
        }
        
        /// <summary>
        /// Project list built hidden, with no items, no data source, no AutoPostBack and no event
        /// handler. Its selection can only be read on a postback made while it is visible.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.DropDownList __BuildControlddlProjectExpItem() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            base.ddlProjectExpItem = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "ddlProjectExpItem";
            @__ctrl.Visible = false;
            @__ctrl.CssClass = "select2";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the Job ID row. It is built only from inside __BuildControldivJobID, which
        /// places it in the row's label cell.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel9() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label9 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label9";
            @__ctrl.Text = "Job ID ";
            return @__ctrl;
        }
        
        /// <summary>
        /// Job ID box, limited by the browser to 50 characters and carrying no script or server
        /// event.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtJobID() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtJobID = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime";
            @__ctrl.ID = "txtJobID";
            @__ctrl.Attributes.Add("placeholder", "Job ID");
            @__ctrl.MaxLength = 50;
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the Job ID row as a server-side div held in base.divJobID. Page code can
        /// therefore show or hide the label and the box together through that one field.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivJobID() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlGenericControl("div");
            base.divJobID = @__ctrl;
            @__ctrl.ID = "divJobID";
            @__ctrl.Attributes.Add("class", "leaveRow");
            // Children are added through IParserAccessor in the order they must render. First
            // comes literal markup that opens the panel and label cell, then the label, then
            // markup that closes that cell and opens the input cell, then the text box, then the
            // closing markup. Changing the order of these calls reorders the HTML and breaks the
            // nesting of the inner divs.
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        <div class=\"panelBlock marR\">\r\n                            <div class=" +
                        "\"leaveLabel\">\r\n                                "));
            global::System.Web.UI.WebControls.Label @__ctrl1;
            // The child builders are called here, so Label9 and txtJobID exist only as descendants
            // of this div. Setting divJobID.Visible to false also removes both of them from the
            // output.
            @__ctrl1 = this.__BuildControlLabel9();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"le" +
                        "aveInput\">\r\n                                "));
            global::System.Web.UI.WebControls.TextBox @__ctrl2;
            @__ctrl2 = this.__BuildControltxtJobID();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                        </div>\r\n              " +
                        "      "));
            // The caller receives the finished row, with all five children already attached.
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the invoice row, built only from inside __BuildControldivInvoiceNo.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel10() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label10 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label10";
            @__ctrl.Text = "Invoice No.";
            return @__ctrl;
        }
        
        /// <summary>
        /// Invoice number box, limited by the browser to 50 characters and carrying no script or
        /// server event.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtInvoiceNo() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtInvoiceNo = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime";
            @__ctrl.ID = "txtInvoiceNo";
            @__ctrl.Attributes.Add("placeholder", "Invoice No.");
            @__ctrl.MaxLength = 50;
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the invoice row with the same structure as divJobID: Label10 goes in the label
        /// cell and txtInvoiceNo in the input cell. The whole row can be hidden through
        /// base.divInvoiceNo.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivInvoiceNo() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlGenericControl("div");
            base.divInvoiceNo = @__ctrl;
            @__ctrl.ID = "divInvoiceNo";
            @__ctrl.Attributes.Add("class", "leaveRow");
            // The children are added in rendering order, as in divJobID; the order of the literal
            // fragments keeps the inner divs balanced.
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        <div class=\"panelBlock marR\">\r\n                            <div class=" +
                        "\"leaveLabel\">\r\n                                "));
            global::System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.__BuildControlLabel10();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"le" +
                        "aveInput\">\r\n                                "));
            global::System.Web.UI.WebControls.TextBox @__ctrl2;
            @__ctrl2 = this.__BuildControltxtInvoiceNo();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                        </div>\r\n              " +
                        "      "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Label with no Text; page code fills it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblAttachment() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.lblAttachment = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblAttachment";
            return @__ctrl;
        }
        
        /// <summary>
        /// File picker for the attachment. Its onchange runs SaveDocument() in the browser, and no
        /// server event is subscribed, so the file reaches the server only when a form submission
        /// carries it. There, fileUpload1.HasFile and PostedFile expose it. When a FileUpload
        /// renders inside a form that has no encoding set, ASP.NET switches the form to
        /// multipart/form-data so that file bytes can be posted.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.FileUpload __BuildControlfileUpload1() {
            global::System.Web.UI.WebControls.FileUpload @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.FileUpload();
            base.fileUpload1 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "fileUpload1";
            @__ctrl.Attributes.Add("onchange", "SaveDocument()");
            return @__ctrl;
        }
        
        /// <summary>
        /// Link to the saved attachment. Neither NavigateUrl nor Text is set here, so it renders as
        /// an empty anchor with no href until page code fills them in.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HyperLink __BuildControllnkExpVouchDoc() {
            global::System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HyperLink();
            base.lnkExpVouchDoc = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lnkExpVouchDoc";
            @__ctrl.Font.Bold = false;
            // The color is built from red 0, green 102 and blue 102, the same values
            // lnkPAymentbill uses, and is rendered as an inline color style.
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(102)))), ((int)(((byte)(102)))));
            @__ctrl.Font.Underline = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Remove button beside the attachment link. An ImageButton renders as an image input that
        /// submits the form, so every click posts back and raises imgDelFile1_Click. Its
        /// ImageClickEventArgs carry the X and Y pixel position of the click inside the 14 by 14
        /// image.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ImageButton __BuildControlimgDelFile1() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            base.imgDelFile1 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "imgDelFile1";
            // The image path is relative, so the file it resolves to depends on the folder of the
            // page.
            @__ctrl.ImageUrl = "../images/remove.jpg";
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(14, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(14, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.ToolTip = "Remove Attachment";
            @__ctrl.Attributes.Add("Style", "vertical-align: middle;");
            @__ctrl.Click += new System.Web.UI.ImageClickEventHandler(this.imgDelFile1_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the payment bill upload.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblPaymentBill() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.lblPaymentBill = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblPaymentBill";
            @__ctrl.Text = "Payment Bill";
            return @__ctrl;
        }
        
        /// <summary>
        /// Second file picker, with the same behavior as fileUpload1, but its onchange calls
        /// SavePaymentDocument(). Its file is read on the server through fileUpload2.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.FileUpload __BuildControlfileUpload2() {
            global::System.Web.UI.WebControls.FileUpload @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.FileUpload();
            base.fileUpload2 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "fileUpload2";
            @__ctrl.Attributes.Add("onchange", "SavePaymentDocument()");
            return @__ctrl;
        }
        
        /// <summary>
        /// Link for the saved payment bill. Like lnkExpVouchDoc, it has no URL or text until page
        /// code assigns them, and it uses the same red 0, green 102, blue 102 color.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HyperLink __BuildControllnkPAymentbill() {
            global::System.Web.UI.WebControls.HyperLink @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HyperLink();
            base.lnkPAymentbill = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lnkPAymentbill";
            @__ctrl.Font.Bold = false;
            @__ctrl.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(102)))), ((int)(((byte)(102)))));
            @__ctrl.Font.Underline = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Remove button for the payment bill. Each click posts back and raises
        /// imgDelPAyFile_Click, which receives the click position within the 14 by 14 image.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ImageButton __BuildControlimgDelPAyFile() {
            global::System.Web.UI.WebControls.ImageButton @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.ImageButton();
            base.imgDelPAyFile = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "imgDelPAyFile";
            @__ctrl.ImageUrl = "../images/remove.jpg";
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(14, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(14, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.ToolTip = "Remove Payment Bill";
            @__ctrl.Attributes.Add("Style", "vertical-align: middle;");
            @__ctrl.Click += new System.Web.UI.ImageClickEventHandler(this.imgDelPAyFile_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the remarks box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabelRemarks() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.LabelRemarks = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "LabelRemarks";
            @__ctrl.Text = "Remarks";
            return @__ctrl;
        }
        
        /// <summary>
        /// Remarks box. Setting TextMode to MultiLine makes it render as a textarea. No MaxLength
        /// is set, and the countRemarks class is its only CSS class.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtRemarks() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtRemarks = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "countRemarks";
            @__ctrl.ID = "txtRemarks";
            @__ctrl.Attributes.Add("placeholder", "Remarks");
            @__ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine;
            return @__ctrl;
        }
        
        /// <summary>
        /// Check box for the GST credit section. On a CheckBox, CssClass and entries in Attributes
        /// are rendered on the span that wraps the input and its label, so the style and the
        /// onchange script sit on that span. The script receives the change event as it bubbles up
        /// from the inner input. No AutoPostBack is set, so the checked state reaches the server
        /// only with the next postback.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.CheckBox __BuildControlchkshowGSTCreditdetails() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            base.chkshowGSTCreditdetails = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "chkshowGSTCreditdetails";
            @__ctrl.Text = "GST Credit details - our company gst appear in BILLS";
            @__ctrl.Attributes.Add("style", "align-items:center; background-color:white;");
            @__ctrl.CssClass = "leaveRow";
            // chkUncheckGST receives the literal string 'GSTCD'; the escaped quotes render as
            // plain single quotes in the attribute.
            @__ctrl.Attributes.Add("onchange", "chkUncheckGST(\'GSTCD\');");
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the vendor name box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel11() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label11 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label11";
            @__ctrl.Text = "Vendor Name";
            return @__ctrl;
        }
        
        /// <summary>
        /// Vendor name box with no length limit, no script and no server event; its text is read on
        /// the next postback.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtVendorName() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtVendorName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime";
            @__ctrl.ID = "txtVendorName";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the location box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel12() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label12 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label12";
            @__ctrl.Text = "Location";
            return @__ctrl;
        }
        
        /// <summary>
        /// Location box, configured like txtVendorName with only the shared input classes.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtLocation() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtLocation = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime";
            @__ctrl.ID = "txtLocation";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the GST number box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel13() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label13 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label13";
            @__ctrl.Text = "GST No";
            return @__ctrl;
        }
        
        /// <summary>
        /// GST number box whose script runs on every input.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtGSTNo() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtGSTNo = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime";
            // oninput fires on every change to the value, including typing, deleting and pasting.
            // Passing this gives chkGSTLen the input element itself.
            @__ctrl.Attributes.Add("oninput", "chkGSTLen(this)");
            @__ctrl.ID = "txtGSTNo";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the gross amount box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel14() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label14 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label14";
            @__ctrl.Text = "Gross Amount";
            return @__ctrl;
        }
        
        /// <summary>
        /// First of five amount boxes: gross, IGST, SGST, CGST and UGST. All five share the
        /// GstDetails class and the same onchange calcGSTVal(), so a committed edit to any one of
        /// them reruns the one calculation in the browser.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtGrossAmt() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtGrossAmt = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime GstDetails";
            // onchange fires when the box loses focus after its value has changed, not on each key
            // press.
            @__ctrl.Attributes.Add("onchange", "calcGSTVal()");
            @__ctrl.ID = "txtGrossAmt";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the IGST box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel15() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label15 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label15";
            @__ctrl.Text = "IGST Amount";
            return @__ctrl;
        }
        
        /// <summary>
        /// IGST amount box. It has the same class and the same calcGSTVal() trigger as txtGrossAmt,
        /// with no server event.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtIGST() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtIGST = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime GstDetails";
            @__ctrl.Attributes.Add("onchange", "calcGSTVal()");
            @__ctrl.ID = "txtIGST";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the SGST box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel16() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label16 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label16";
            @__ctrl.Text = "SGST Amount";
            return @__ctrl;
        }
        
        /// <summary>
        /// SGST amount box. It is part of the same GstDetails group and reruns calcGSTVal() when
        /// changed.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtSGST() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtSGST = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime GstDetails";
            @__ctrl.Attributes.Add("onchange", "calcGSTVal()");
            @__ctrl.ID = "txtSGST";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the CGST box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel17() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label17 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label17";
            @__ctrl.Text = "CGST Amount";
            return @__ctrl;
        }
        
        /// <summary>
        /// CGST amount box. It is part of the same GstDetails group and reruns calcGSTVal() when
        /// changed.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtCGST() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtCGST = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime GstDetails";
            @__ctrl.Attributes.Add("onchange", "calcGSTVal()");
            @__ctrl.ID = "txtCGST";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the UGST box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel18() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label18 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label18";
            @__ctrl.Text = "UGST Amount";
            return @__ctrl;
        }
        
        /// <summary>
        /// UGST amount box, the last of the five inputs that trigger calcGSTVal().
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtUGST() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.txtUGST = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime GstDetails";
            @__ctrl.Attributes.Add("onchange", "calcGSTVal()");
            @__ctrl.ID = "txtUGST";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the total box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel19() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            base.Label19 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label19";
            @__ctrl.Text = "Total Amount";
            return @__ctrl;
        }
        
        /// <summary>
        /// This builder returns a TextBox, so the total is editable and is posted with the form. It
        /// carries the GstDetails class like the five inputs above, so any script that selects by
        /// that class includes it as well. It has no onchange, though, so editing it does not rerun
        /// calcGSTVal().
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControllblTotal() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            base.lblTotal = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 inTime GstDetails";
            @__ctrl.ID = "lblTotal";
            // The inline background color is the only thing that sets the total apart visually
            // from the other GstDetails boxes.
            @__ctrl.Attributes.Add("style", "background-color:#f9f6f6");
            return @__ctrl;
        }
    }
}

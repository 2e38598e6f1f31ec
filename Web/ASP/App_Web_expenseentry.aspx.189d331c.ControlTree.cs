/*
 * Builds the server control tree of the expense entry page. Each private builder method creates
 * one control, stores it in the page member of the same name, applies the stylesheet skin and its
 * declared properties, and returns it to a parent builder. The parent appends it between fixed
 * markup literals, in render order. FrameworkInitialize first points the page at its string
 * resource, then runs __BuildControlTree, which sets page-level options and registers the head and
 * body content templates for the master page. A small factory class in a second namespace creates
 * new page instances.
 */
namespace ASP {
    using System;
    using System.Web;
    using System.Web.Caching;
    using System.Web.DynamicData;
    using System.Web.Profile;
    using System.Web.Security;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    
    
    public partial class expense_expenseentry_aspx : Expense_ExpenseEntry, System.Web.IHttpHandler {
        
        /// <summary>
        /// Pointer to the page's string resource block, handed to SetStringResourcePointer in
        /// FrameworkInitialize. The CreateResourceBasedLiteralControl calls read their markup
        /// chunks through it.
        /// </summary>
        private static object __stringResource;
        
        /// <summary>
        /// File dependency list passed to AddWrappedFileDependencies in FrameworkInitialize; being
        /// static, it is shared by every instance of the page.
        /// </summary>
        private static object __fileDependencies;
        
        /// <summary>
        /// Creates the lblMonthlyAmt label with starting text "0". The lblMonthInstance,
        /// lblYearlyAmt and lblYearInstance builders below follow the same steps.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private System.Web.UI.WebControls.Label __BuildControllblMonthlyAmt() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // Assigning the member before returning lets page code reach this label by name once
            // the body template has been instantiated.
            this.lblMonthlyAmt = @__ctrl;
            // The skin is applied before ID and Text are set, so the values set after it are the
            // ones kept over anything the skin supplies.
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblMonthlyAmt";
            @__ctrl.Text = "0";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds lblMonthInstance, shown in the right-aligned cell next to lblMonthlyAmt in the
        /// expense-limit table; it reads "0" until page code sets it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label __BuildControllblMonthInstance() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblMonthInstance = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblMonthInstance";
            @__ctrl.Text = "0";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds lblYearlyAmt, which __BuildControldivExpenseLimit places in the yearly row of the
        /// limit table with a starting text of "0".
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblYearlyAmt() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblYearlyAmt = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblYearlyAmt";
            @__ctrl.Text = "0";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds lblYearInstance, the yearly counterpart of lblMonthInstance, in the right-aligned
        /// cell after lblYearlyAmt; it also starts at "0".
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblYearInstance() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblYearInstance = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblYearInstance";
            @__ctrl.Text = "0";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds lblIsAllowAdditionalAmt with empty text. It sits in the small-font line under the
        /// limit table, so nothing shows there until page code fills it.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblIsAllowAdditionalAmt() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblIsAllowAdditionalAmt = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblIsAllowAdditionalAmt";
            @__ctrl.Text = "";
            return @__ctrl;
        }
        
        /// <summary>
        /// Assembles the divExpenseLimit panel, a server div with class leaveRow. Children are
        /// appended in render order: the ltrOtherDetails literal, then three label pairs (daily,
        /// monthly, yearly amount followed by its instance count), each wrapped in table-cell
        /// markup, then the lblIsAllowAdditionalAmt note. Some of the markup between them is read
        /// from the string resource by offset and length rather than held inline.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivExpenseLimit() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.divExpenseLimit = @__ctrl;
            @__ctrl.TemplateControl = this;
            ((global::System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "leaveRow");
            @__ctrl.ID = "divExpenseLimit";
            // Visible starts true; page code can turn the whole limit panel off, which hides every
            // label built into it at once.
            @__ctrl.Visible = true;
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            // Opens the row and content wrappers. Their closing tags come in the last literal of
            // this method, so any control inserted in between must keep the two in step.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                    <div class=\"rightContentRow\">\r\n                        <div class=\"rowC" +
                        "ontent\">\r\n                            "));
            global::System.Web.UI.WebControls.Literal @__ctrl1;
            @__ctrl1 = this.__BuildControlltrOtherDetails();
            @__parser.AddParsedSubObject(@__ctrl1);
            // Markup is pulled from the page's string resource instead of an inline string. The
            // offset and length must match that resource, so neither can be edited on its own.
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(39744, 969, true));
            global::System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.__BuildControllblDailyAmt();
            @__parser.AddParsedSubObject(@__ctrl2);
            // Closes the amount cell and opens the right-aligned, 40%-width cell that holds the
            // matching instance label. The same literal is repeated for the month and year rows.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("</td>\r\n                                <td class=\"headerTableContent\" style=\"" +
                        "width:40%;text-align: right;\"\">\r\n                                    "));
            global::System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.__BuildControllblDayInstance();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(40713, 382, true));
            global::System.Web.UI.WebControls.Label @__ctrl4;
            @__ctrl4 = this.__BuildControllblMonthlyAmt();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("</td>\r\n                                <td class=\"headerTableContent\" style=\"" +
                        "width:40%;text-align: right;\"\">\r\n                                    "));
            global::System.Web.UI.WebControls.Label @__ctrl5;
            @__ctrl5 = this.__BuildControllblMonthInstance();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(41095, 381, true));
            global::System.Web.UI.WebControls.Label @__ctrl6;
            @__ctrl6 = this.__BuildControllblYearlyAmt();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("</td>\r\n                                <td class=\"headerTableContent\" style=\"" +
                        "width:40%;text-align: right;\"\">\r\n                                    "));
            global::System.Web.UI.WebControls.Label @__ctrl7;
            @__ctrl7 = this.__BuildControllblYearInstance();
            @__parser.AddParsedSubObject(@__ctrl7);
            // Closes the row and table, then opens the 12px note div that holds
            // lblIsAllowAdditionalAmt.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("</td>\r\n                            </tr>\r\n                        </table>\r\n        " +
                        "                <div style=\"font-size:12px; padding-top:8px;\">\r\n               " +
                        "             "));
            global::System.Web.UI.WebControls.Label @__ctrl8;
            @__ctrl8 = this.__BuildControllblIsAllowAdditionalAmt();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    </div>\r\n                "));
            // The div is returned with all its children already parsed in, so the caller only has
            // to append it once.
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds Literal1, an empty Literal with no text set here. div1 shows whatever page code
        /// writes into it above the warning lines.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Literal __BuildControlLiteral1() {
            global::System.Web.UI.WebControls.Literal @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Literal();
            this.Literal1 = @__ctrl;
            @__ctrl.ID = "Literal1";
            return @__ctrl;
        }
        
        /// <summary>
        /// The two warning labels carry fixed prompt texts. div1 renders them in red inside an h6,
        /// one per line, ahead of the Yes and No buttons that __BuildControlBodyContent adds after
        /// div1.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblwarningMsg() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblwarningMsg = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblwarningMsg";
            @__ctrl.Text = "Additional Amount Claimed ";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblwarningMsg1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblwarningMsg1 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblwarningMsg1";
            @__ctrl.Text = "Do you want to continue ?";
            return @__ctrl;
        }
        
        /// <summary>
        /// Assembles div1, the additional-amount confirmation panel. It holds Literal1 inside the
        /// row wrappers, then the red h6 with lblwarningMsg and lblwarningMsg1 separated by line
        /// breaks. The Yes and No buttons are siblings appended after this div, not its children,
        /// so setting div1 invisible alone does not hide them.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldiv1() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.div1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            ((global::System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "leaveRow");
            @__ctrl.ID = "div1";
            // Visible starts true, so the confirmation text renders unless page code turns this
            // div off.
            @__ctrl.Visible = true;
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                    <div class=\"rightContentRow\">\r\n                        <div class=\"rowC" +
                        "ontent\">\r\n                            "));
            global::System.Web.UI.WebControls.Literal @__ctrl1;
            @__ctrl1 = this.__BuildControlLiteral1();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    </div>\r\n                " +
                        "   <div>\r\n                        <h6 style=\"font-size: 11px; padding-left: 15" +
                        "px; color:red;\"><br />\r\n                        "));
            global::System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.__BuildControllblwarningMsg();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n                        "));
            global::System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.__BuildControllblwarningMsg1();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n                    </h6>\r\n                   </div>\r\n              " +
                        "  "));
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the Yes button; a click posts back and runs btnSave_Click.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button __BuildControlbtnSaveEpense() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.btnSaveEpense = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            // Both buttons share the ExpenseSmlbutton and popuButton classes, so they are styled
            // as a pair.
            @__ctrl.CssClass = "ExpenseSmlbutton popuButton";
            @__ctrl.ID = "btnSaveEpense";
            @__ctrl.Text = "Yes";
            // The handler is attached while the tree is built, so it is in place before postback
            // events are raised later in the page life cycle.
            @__ctrl.Click += new System.EventHandler(this.btnSave_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the No button beside Yes; its click posts back and runs btnCancle_Click.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Button __BuildControlbtnCancle() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.btnCancle = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "btnCancle";
            @__ctrl.CssClass = "ExpenseSmlbutton popuButton";
            // Attributes.Add writes the 8px left margin straight into the rendered tag as an
            // inline style, alongside the CssClass classes.
            @__ctrl.Attributes.Add("style", "margin-left:8px");
            @__ctrl.Text = "No";
            @__ctrl.Click += new System.EventHandler(this.btnCancle_Click);
            return @__ctrl;
        }
        
        /// <summary>
        /// Fills the BodyContentPlaceHolder template in page order. The script manager comes first,
        /// then the header labels, back link, note iframe, the list, edit and final view panels,
        /// the error labels and a run of hidden fields. Last come the expense-limit panel, the
        /// confirmation panel div1 and its Yes and No buttons. The order of the calls is the order
        /// of the rendered page.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlBodyContent(System.Web.UI.Control __ctrl) {
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    "));
            global::System.Web.UI.ScriptManager @__ctrl1;
            // ScriptManager1 is added before every other control in the body, as it has to precede
            // the controls on the page that rely on it.
            @__ctrl1 = this.__BuildControlScriptManager1();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n    <div class=\"container\">\r\n        <div class=\"titleLeaveList\">\r\n            <" +
                        "h3>\r\n                "));
            global::System.Web.UI.WebControls.Label @__ctrl2;
            @__ctrl2 = this.__BuildControllblTopHeader();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            </h3>\r\n            "));
            global::System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.__BuildControllblHeader();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n        </div>\r\n        <div class=\"backbutton padTop\">\r\n            "));
            global::System.Web.UI.WebControls.HyperLink @__ctrl4;
            @__ctrl4 = this.__BuildControlbtnBack();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n        </div>\r\n         <div class=\"leaveBox\">\r\n            <div class=" +
                        "\"leaveRow\" style=\"padding-bottom: 2% !important\">\r\n               <b>"));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl5;
            @__ctrl5 = this.__BuildControlspNote();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("</b>\r\n                <div id=\"lvGrid2\">\r\n                    "));
            global::System.Web.UI.HtmlControls.HtmlIframe @__ctrl6;
            @__ctrl6 = this.__BuildControllvnote();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                </div>\r\n            </div>\r\n         </div>\r\n        <d" +
                        "iv class=\"leaveBox\">\r\n            "));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl7;
            @__ctrl7 = this.__BuildControldivListView();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl8;
            @__ctrl8 = this.__BuildControldivEditView();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            <div class=\"errorDivBlock\">\r\n                "));
            global::System.Web.UI.WebControls.Label @__ctrl9;
            @__ctrl9 = this.__BuildControllblError1();
            @__parser.AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                "));
            global::System.Web.UI.WebControls.Label @__ctrl10;
            @__ctrl10 = this.__BuildControllblMsgEdit();
            @__parser.AddParsedSubObject(@__ctrl10);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            </div>\r\n            \r\n            "));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl11;
            @__ctrl11 = this.__BuildControldivFinalView();
            @__parser.AddParsedSubObject(@__ctrl11);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            \r\n            "));
            // The hidden fields carry values between browser and server across postbacks. They
            // render as hidden input tags with no visible output, so their order here only changes
            // the order of those tags.
            global::System.Web.UI.WebControls.HiddenField @__ctrl12;
            @__ctrl12 = this.__BuildControlhdntravelReqID();
            @__parser.AddParsedSubObject(@__ctrl12);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl13;
            @__ctrl13 = this.__BuildControlhdnCityTypeID();
            @__parser.AddParsedSubObject(@__ctrl13);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl14;
            @__ctrl14 = this.__BuildControlhdnGetAttnProcCheck();
            @__parser.AddParsedSubObject(@__ctrl14);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl15;
            @__ctrl15 = this.__BuildControlhdnJobID();
            @__parser.AddParsedSubObject(@__ctrl15);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl16;
            @__ctrl16 = this.__BuildControlhdnInvoiceNo();
            @__parser.AddParsedSubObject(@__ctrl16);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl17;
            @__ctrl17 = this.__BuildControlhdnShowCurrConv();
            @__parser.AddParsedSubObject(@__ctrl17);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl18;
            @__ctrl18 = this.__BuildControlhdnLockCurRate();
            @__parser.AddParsedSubObject(@__ctrl18);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl19;
            @__ctrl19 = this.__BuildControlhdnDefaultCurrency();
            @__parser.AddParsedSubObject(@__ctrl19);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl20;
            @__ctrl20 = this.__BuildControlhdnShowProjectExpItem();
            @__parser.AddParsedSubObject(@__ctrl20);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl21;
            @__ctrl21 = this.__BuildControlhdnIsNarrationOrRemarkMandatory();
            @__parser.AddParsedSubObject(@__ctrl21);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl22;
            @__ctrl22 = this.__BuildControlhdnForAllowAddAmt();
            @__parser.AddParsedSubObject(@__ctrl22);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl23;
            @__ctrl23 = this.__BuildControlhdnForConfirmAddAmt();
            @__parser.AddParsedSubObject(@__ctrl23);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl24;
            @__ctrl24 = this.__BuildControlhdnAction();
            @__parser.AddParsedSubObject(@__ctrl24);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl25;
            @__ctrl25 = this.__BuildControlhdnForCkeckAllowAddAmt();
            @__parser.AddParsedSubObject(@__ctrl25);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl26;
            @__ctrl26 = this.__BuildControlhdnExpFileUpload();
            @__parser.AddParsedSubObject(@__ctrl26);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl27;
            @__ctrl27 = this.__BuildControlhdnExpPayFileUpload();
            @__parser.AddParsedSubObject(@__ctrl27);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl28;
            @__ctrl28 = this.__BuildControlhdnShowGSTDetails();
            @__parser.AddParsedSubObject(@__ctrl28);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n            "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl29;
            @__ctrl29 = this.__BuildControlhdnIsFilterVisible();
            @__parser.AddParsedSubObject(@__ctrl29);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n             "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl30;
            @__ctrl30 = this.__BuildControlhdnClaimType();
            @__parser.AddParsedSubObject(@__ctrl30);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n              "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl31;
            @__ctrl31 = this.__BuildControlhdnClaimFromDate();
            @__parser.AddParsedSubObject(@__ctrl31);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n              "));
            global::System.Web.UI.WebControls.HiddenField @__ctrl32;
            @__ctrl32 = this.__BuildControlhdnClaimToDate();
            @__parser.AddParsedSubObject(@__ctrl32);
            // Markup ahead of divExpenseLimit comes from the string resource; this offset and
            // length pair must stay matched to that resource.
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(41476, 559, true));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl33;
            @__ctrl33 = this.__BuildControldivExpenseLimit();
            @__parser.AddParsedSubObject(@__ctrl33);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(42035, 605, true));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl34;
            @__ctrl34 = this.__BuildControldiv1();
            @__parser.AddParsedSubObject(@__ctrl34);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                   <table style=\"margin-left: 15px;\" class=\"padTop10\">\r\n\r\n " +
                        "                   <tr>\r\n                        <td class=\"padTop10 pad" +
                        "Botm10\">\r\n                            "));
            // The Yes and No buttons follow div1 directly, inside a small table, as the answers to
            // its prompt.
            global::System.Web.UI.WebControls.Button @__ctrl35;
            @__ctrl35 = this.__BuildControlbtnSaveEpense();
            @__parser.AddParsedSubObject(@__ctrl35);
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            "));
            global::System.Web.UI.WebControls.Button @__ctrl36;
            @__ctrl36 = this.__BuildControlbtnCancle();
            @__parser.AddParsedSubObject(@__ctrl36);
            // Closes the button table and the container divs opened earlier in this method and in
            // the resource-based literals.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n\r\n                        </td>\r\n                    </tr>\r\n                </t" +
                        "able>\r\n            </div>\r\n        </div>\r\n    </div>\r\n    </div>\r\n"));
        }
        
        /// <summary>
        /// Sets page-level options and registers content for the master page. Both placeholders get
        /// a CompiledTemplateBuilder wrapping a builder method, so their controls are created when
        /// the master page instantiates the templates, not in this method.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlTree(expense_expenseentry_aspx __ctrl) {
            __ctrl.Title = "";
            // The master page is chosen here, during construction of the tree, because ASP.NET
            // does not allow MasterPageFile to change once the page has passed its pre-init stage.
            __ctrl.MasterPageFile = "~/MasterPg.master";
            // Always forces view state encryption whether or not any control asks for it.
            __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always;
            __ctrl.MaintainScrollPositionOnPostBack = true;
            // InitializeCulture runs during the build, so culture settings are in place before
            // controls format any text.
            this.InitializeCulture();
            this.AddContentTemplate("HeadContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControlHeaderContent)));
            this.AddContentTemplate("BodyContentPlaceHolder", new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControlBodyContent)));
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(__ctrl));
            // Only whitespace is added at this level; on a page with a master page, the visible
            // content comes from the two registered templates.
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n"));
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            // The string resource pointer is set before __BuildControlTree, because the
            // resource-based literals in the templates read their markup through it.
            this.SetStringResourcePointer(expense_expenseentry_aspx.__stringResource, 0);
            this.__BuildControlTree(this);
            // Registers the files the page depends on, taken from the shared static list.
            this.AddWrappedFileDependencies(expense_expenseentry_aspx.__fileDependencies);
            this.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled;
        }
        
        /// <summary>
        /// Returns a fixed hash for this page type. The framework uses it when checking posted-back
        /// view state, so it must stay the same for view state issued by this page to be accepted.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return 250486130;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}
namespace __ASP {
    /// <summary>
    ///FastObjectFactory_app_web_expenseentry_aspx_189d331c class.  This class is used to
    ///strogly type the return type of ASP.expense_expenseentry_aspx.Create method.
    ///</summary>
    internal sealed class FastObjectFactory_app_web_expenseentry_aspx_189d331c {
        
        /// <summary>
        /// The constructor is private, so this class is never instantiated; it only offers its
        /// static creation method.
        /// </summary>
        private FastObjectFactory_app_web_expenseentry_aspx_189d331c() {
        }
        
        /// <summary>
        ///Create method for ASP.expense_expenseentry_aspx.
        ///</summary>
        private static object Create_ASP_expense_expenseentry_aspx() {
            // Creates a new page instance with a direct constructor call and returns it as object.
            return new ASP.expense_expenseentry_aspx();
        }
    }
}

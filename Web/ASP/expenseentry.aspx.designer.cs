namespace ASP {
    public partial class expense_expenseentry_aspx : global::Expense_ExpenseEntry, System.Web.IHttpHandler {
        public void __DataBinding__control47(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField c = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem k = ((System.Web.UI.WebControls.ListViewDataItem)(c.BindingContainer));
            c.Value = System.Convert.ToString(this.Eval("UGSTAmt"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control48() {
            System.Web.UI.WebControls.HiddenField c = new System.Web.UI.WebControls.HiddenField();

            c.TemplateControl = this;
            c.ID = "hdnGSTRegVendor";
            c.DataBinding += new System.EventHandler(this.__DataBinding__control48);
            return c;
        }
        
        public void __DataBinding__control48(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField c = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem k = ((System.Web.UI.WebControls.ListViewDataItem)(c.BindingContainer));
            c.Value = System.Convert.ToString(this.Eval("GSTRegVendor"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control49() {
            System.Web.UI.WebControls.HiddenField c = new System.Web.UI.WebControls.HiddenField();

            c.TemplateControl = this;
            c.ID = "hdnUnRegVendor";
            c.DataBinding += new System.EventHandler(this.__DataBinding__control49);
            return c;
        }
        
        public void __DataBinding__control49(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField c = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem k = ((System.Web.UI.WebControls.ListViewDataItem)(c.BindingContainer));
            c.Value = System.Convert.ToString(this.Eval("UnRegVendor"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControl__control50() {
            System.Web.UI.WebControls.HiddenField c = new System.Web.UI.WebControls.HiddenField();

            c.TemplateControl = this;
            c.ID = "hdnCompRegVendor";
            c.DataBinding += new System.EventHandler(this.__DataBinding__control50);
            return c;
        }
        
        public void __DataBinding__control50(object sender, System.EventArgs e) {
            System.Web.UI.WebControls.HiddenField c = ((System.Web.UI.WebControls.HiddenField)(sender));
            System.Web.UI.WebControls.ListViewDataItem k = ((System.Web.UI.WebControls.ListViewDataItem)(c.BindingContainer));
            c.Value = System.Convert.ToString(this.Eval("CompRegVendor"), System.Globalization.CultureInfo.CurrentCulture);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control8(System.Web.UI.Control __ctrl) {
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));

            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(31276, 264, true));
            System.Web.UI.WebControls.CheckBox chkExpenseAllow = this.__BuildControl__control9();
            __parser.AddParsedSubObject(chkExpenseAllow);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                </div>\r\n                                                <div class=\"ExpenseDt1\">\r\n                                                    "));
            System.Web.UI.WebControls.Label lblInvDate = this.__BuildControl__control10();
            __parser.AddParsedSubObject(lblInvDate);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                </div>\r\n                                                <div class=\"ExpenseName1\">\r\n                                                    "));
            System.Web.UI.WebControls.Label ExpName = this.__BuildControl__control11();
            __parser.AddParsedSubObject(ExpName);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    <br />\r\n                                                    "));
            System.Web.UI.WebControls.Label lblCategory = this.__BuildControl__control12();
            __parser.AddParsedSubObject(lblCategory);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    <br />\r\n                                                    "));
            System.Web.UI.WebControls.HyperLink lnkInvoice = this.__BuildControl__control13();
            __parser.AddParsedSubObject(lnkInvoice);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    "));
            System.Web.UI.WebControls.ImageButton btnDelInvoice = this.__BuildControl__control14();
            __parser.AddParsedSubObject(btnDelInvoice);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n                                                     "));
            System.Web.UI.WebControls.HyperLink lnkPayment = this.__BuildControl__control15();
            __parser.AddParsedSubObject(lnkPayment);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    "));
            System.Web.UI.WebControls.ImageButton btnDelPayment = this.__BuildControl__control16();
            __parser.AddParsedSubObject(btnDelPayment);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    \r\n                                                    "));
            System.Web.UI.WebControls.HiddenField hdnFileName = this.__BuildControl__control17();
            __parser.AddParsedSubObject(hdnFileName);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    "));
            System.Web.UI.WebControls.HiddenField hdnMatrTypeMandId = this.__BuildControl__control18();
            __parser.AddParsedSubObject(hdnMatrTypeMandId);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                     "));
            System.Web.UI.WebControls.HiddenField hdnSupporting = this.__BuildControl__control19();
            __parser.AddParsedSubObject(hdnSupporting);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    "));
            System.Web.UI.WebControls.HiddenField hdnCategoryMandId = this.__BuildControl__control20();
            __parser.AddParsedSubObject(hdnCategoryMandId);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                </div>\r\n\r\n                                                <div class=\"ExpenseAmt1\">\r\n                                                    "));
            System.Web.UI.WebControls.Label lblInvAmt = this.__BuildControl__control21();
            __parser.AddParsedSubObject(lblInvAmt);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    "));
            System.Web.UI.WebControls.Label lblUom = this.__BuildControl__control22();
            __parser.AddParsedSubObject(lblUom);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                    <br />\r\n                                                    \r\n                                                    "));
            System.Web.UI.WebControls.Label lblCompAmt = this.__BuildControl__control23();
            __parser.AddParsedSubObject(lblCompAmt);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                                </div>\r\n                                                <div class=\"ExpenseRemarks\">\r\n                                                    "));
            System.Web.UI.WebControls.Literal lblRemarks = this.__BuildControl__control24();
            __parser.AddParsedSubObject(lblRemarks);
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(31540, 299, true));
            System.Web.UI.WebControls.HiddenField hdnExpenseAtSourceMandId = this.__BuildControl__control25();
            __parser.AddParsedSubObject(hdnExpenseAtSourceMandId);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnUserId = this.__BuildControl__control26();
            __parser.AddParsedSubObject(hdnUserId);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnUOMID = this.__BuildControl__control27();
            __parser.AddParsedSubObject(hdnUOMID);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnOrderAmount = this.__BuildControl__control28();
            __parser.AddParsedSubObject(hdnOrderAmount);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnClosureAllow = this.__BuildControl__control29();
            __parser.AddParsedSubObject(hdnClosureAllow);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnExpAllow = this.__BuildControl__control30();
            __parser.AddParsedSubObject(hdnExpAllow);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnExpCategory = this.__BuildControl__control31();
            __parser.AddParsedSubObject(hdnExpCategory);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnExpcheckoutId = this.__BuildControl__control32();
            __parser.AddParsedSubObject(hdnExpcheckoutId);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnExpEdit = this.__BuildControl__control33();
            __parser.AddParsedSubObject(hdnExpEdit);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnInvDate = this.__BuildControl__control34();
            __parser.AddParsedSubObject(hdnInvDate);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnInvAmt = this.__BuildControl__control35();
            __parser.AddParsedSubObject(hdnInvAmt);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnOrderEligibilty = this.__BuildControl__control36();
            __parser.AddParsedSubObject(hdnOrderEligibilty);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnDocketEligibilty = this.__BuildControl__control37();
            __parser.AddParsedSubObject(hdnDocketEligibilty);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnFileExtenstion = this.__BuildControl__control38();
            __parser.AddParsedSubObject(hdnFileExtenstion);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                             "));
            System.Web.UI.WebControls.HiddenField hdnDefCurId = this.__BuildControl__control39();
            __parser.AddParsedSubObject(hdnDefCurId);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                             "));
            System.Web.UI.WebControls.HiddenField hdnAmtHC = this.__BuildControl__control40();
            __parser.AddParsedSubObject(hdnAmtHC);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                             "));
            System.Web.UI.WebControls.HiddenField hdnClmAmt = this.__BuildControl__control41();
            __parser.AddParsedSubObject(hdnClmAmt);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                             "));
            System.Web.UI.WebControls.HiddenField hdnInvCurId = this.__BuildControl__control42();
            __parser.AddParsedSubObject(hdnInvCurId);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                             "));
            System.Web.UI.WebControls.HiddenField hdnCAmtInvHC = this.__BuildControl__control43();
            __parser.AddParsedSubObject(hdnCAmtInvHC);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                             "));
            System.Web.UI.WebControls.HiddenField hdnLatAmt = this.__BuildControl__control44();
            __parser.AddParsedSubObject(hdnLatAmt);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                             "));
            System.Web.UI.WebControls.HiddenField hdnLongAmt = this.__BuildControl__control45();
            __parser.AddParsedSubObject(hdnLongAmt);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                             "));
            System.Web.UI.WebControls.HiddenField hdnExpenseAtSourceWOCheck = this.__BuildControl__control46();
            __parser.AddParsedSubObject(hdnExpenseAtSourceWOCheck);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnUGSTAmt = this.__BuildControl__control47();
            __parser.AddParsedSubObject(hdnUGSTAmt);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnGSTRegVendor = this.__BuildControl__control48();
            __parser.AddParsedSubObject(hdnGSTRegVendor);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnUnRegVendor = this.__BuildControl__control49();
            __parser.AddParsedSubObject(hdnUnRegVendor);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                            "));
            System.Web.UI.WebControls.HiddenField hdnCompRegVendor = this.__BuildControl__control50();
            __parser.AddParsedSubObject(hdnCompRegVendor);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                        </div>\r\n                                    "));
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ListView __BuildControlListView1() {
            System.Web.UI.WebControls.ListView c = new System.Web.UI.WebControls.ListView();
            this.ListView1 = c;
            c.ApplyStyleSheetSkin(this);
            c.LayoutTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control2));
            c.GroupTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control6));
            c.ItemTemplate = new System.Web.UI.CompiledBindableTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.__BuildControl__control8), null);
            c.ID = "ListView1";
            ((System.Web.UI.IAttributeAccessor)(c)).SetAttribute("style", "margin-bottom:50px !important;");
            c.DataSourceID = "SqlDataSource5";
            c.GroupPlaceholderID = "grpplaceholderId1";
            c.ItemPlaceholderID = "itmplaceholderId1";
            c.PagePropertiesChanging += new System.EventHandler<System.Web.UI.WebControls.PagePropertiesChangingEventArgs>(this.OnPagePropertiesChanging);
            c.SelectedIndexChanged += new System.EventHandler(this.ListView1_SelectedIndexChanged);
            c.ItemDataBound += new System.EventHandler<System.Web.UI.WebControls.ListViewItemEventArgs>(this.ListView1_ItemDataBound);
            c.DataBound += new System.EventHandler(this.ListView1_DataBound);
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.SqlDataSource __BuildControlSqlDataSource5() {
            System.Web.UI.WebControls.SqlDataSource c = new System.Web.UI.WebControls.SqlDataSource();

            this.SqlDataSource5 = c;
            c.ID = "SqlDataSource5";
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button __BuildControlbtnFinalSubmit() {
            System.Web.UI.WebControls.Button c = new System.Web.UI.WebControls.Button();
            this.btnFinalSubmit = c;
            c.ApplyStyleSheetSkin(this);
            c.ID = "btnFinalSubmit";
            c.CssClass = "ExpenseSmlbutton";
            c.Text = "Final Submit";
            c.OnClientClick = "return chkSelection();";
            ((System.Web.UI.IAttributeAccessor)(c)).SetAttribute("style", "margin-top: 10px;margin-bottom: 20px;padding-left:16%;padding-right:16%;");
            c.Click += new System.EventHandler(this.btnFinalSubmit_Click);
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivForChecking() {
            System.Web.UI.HtmlControls.HtmlGenericControl c = new System.Web.UI.HtmlControls.HtmlGenericControl("div");

            this.divForChecking = c;
            ((System.Web.UI.IAttributeAccessor)(c)).SetAttribute("class", "cl1");
            c.ClientIDMode = System.Web.UI.ClientIDMode.Static;
            ((System.Web.UI.IAttributeAccessor)(c)).SetAttribute("style", "text-align: center; vertical-align: middle; display:none;");
            c.ID = "divForChecking";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(c));
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(31839, 948, true));
            System.Web.UI.WebControls.ListView ListView1 = this.__BuildControlListView1();
            __parser.AddParsedSubObject(ListView1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            System.Web.UI.WebControls.SqlDataSource SqlDataSource5 = this.__BuildControlSqlDataSource5();
            __parser.AddParsedSubObject(SqlDataSource5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                        </div>\r\n                    </div>\r\n                    <div class=\"leaveButton\" style=\"text-align: center;\">\r\n                        "));
            System.Web.UI.WebControls.Button btnFinalSubmit = this.__BuildControlbtnFinalSubmit();
            __parser.AddParsedSubObject(btnFinalSubmit);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                "));
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivListView() {
            System.Web.UI.HtmlControls.HtmlGenericControl c = new System.Web.UI.HtmlControls.HtmlGenericControl("div");

            this.divListView = c;
            c.TemplateControl = this;
            c.ID = "divListView";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(c));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                <div class=\"leaveButton\">\r\n                    "));
            System.Web.UI.WebControls.Button btnAddExpense = this.__BuildControlbtnAddExpense();
            __parser.AddParsedSubObject(btnAddExpense);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
            System.Web.UI.WebControls.Button btnRemove = this.__BuildControlbtnRemove();
            __parser.AddParsedSubObject(btnRemove);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    \r\n                     "));
            System.Web.UI.HtmlControls.HtmlGenericControl iFilter = this.__BuildControliFilter();
            __parser.AddParsedSubObject(iFilter);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    \r\n                </div>\r\n                \r\n                <div class=\"leaveRow\">\r\n                </div>\r\n                <div class=\"errorDivBlock\">\r\n                    "));
            System.Web.UI.WebControls.Label lblErrMsg = this.__BuildControllblErrMsg();
            __parser.AddParsedSubObject(lblErrMsg);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    "));
            System.Web.UI.WebControls.Label lblMsg = this.__BuildControllblMsg();
            __parser.AddParsedSubObject(lblMsg);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                </div>\r\n                \r\n                \r\n                \r\n\r\n                "));
            System.Web.UI.HtmlControls.HtmlGenericControl divFilter = this.__BuildControldivFilter();
            __parser.AddParsedSubObject(divFilter);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n                \r\n                \r\n                \r\n                 \r\n                "));
            System.Web.UI.HtmlControls.HtmlGenericControl divForChecking = this.__BuildControldivForChecking();
            __parser.AddParsedSubObject(divForChecking);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                \r\n            "));
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnDo_Upload() {
            System.Web.UI.WebControls.HiddenField c = new System.Web.UI.WebControls.HiddenField();

            this.hdnDo_Upload = c;
            c.ID = "hdnDo_Upload";
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.HiddenField __BuildControlhdnDo_Payment_Upload() {
            System.Web.UI.WebControls.HiddenField c = new System.Web.UI.WebControls.HiddenField();

            this.hdnDo_Payment_Upload = c;
            c.ID = "hdnDo_Payment_Upload";
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.RadioButton __BuildControlrdWithTravel() {
            System.Web.UI.WebControls.RadioButton c = new System.Web.UI.WebControls.RadioButton();
            this.rdWithTravel = c;
            c.ApplyStyleSheetSkin(this);
            c.ID = "rdWithTravel";
            c.GroupName = "TravelRequest";
            c.Text = "Claim With Travel Request";
            c.AutoPostBack = true;
            c.CheckedChanged += new System.EventHandler(this.rdWithTravel_CheckedChanged);
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.RadioButton __BuildControlrdWithoutTravel() {
            System.Web.UI.WebControls.RadioButton c = new System.Web.UI.WebControls.RadioButton();
            this.rdWithoutTravel = c;
            c.ApplyStyleSheetSkin(this);
            c.ID = "rdWithoutTravel";
            c.GroupName = "TravelRequest";
            c.Text = "Claim Without Travel Request";
            c.AutoPostBack = true;
            c.CheckedChanged += new System.EventHandler(this.rdWithoutTravel_CheckedChanged);
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivWithRadionOption() {
            System.Web.UI.HtmlControls.HtmlGenericControl c = new System.Web.UI.HtmlControls.HtmlGenericControl("div");

            this.divWithRadionOption = c;
            ((System.Web.UI.IAttributeAccessor)(c)).SetAttribute("class", "leaveRow");
            c.ID = "divWithRadionOption";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(c));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    <div class=\"panelBlock marR\"  style=\"width: auto !important;\">\r\n                        <div>\r\n                            "));
            System.Web.UI.WebControls.RadioButton rdWithTravel = this.__BuildControlrdWithTravel();
            __parser.AddParsedSubObject(rdWithTravel);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    </div>\r\n                    <div class=\"panelBlock marR\"  style=\"width: auto !important;\">\r\n                        "));
            System.Web.UI.WebControls.RadioButton rdWithoutTravel = this.__BuildControlrdWithoutTravel();
            __parser.AddParsedSubObject(rdWithoutTravel);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    </div>\r\n                "));
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblClaimType1() {
            System.Web.UI.WebControls.Label c = new System.Web.UI.WebControls.Label();
            this.lblClaimType1 = c;
            c.ApplyStyleSheetSkin(this);
            c.ID = "lblClaimType1";
            c.Text = "Claim Type";
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControldrpClaimType1() {
            System.Web.UI.WebControls.DropDownList c = new System.Web.UI.WebControls.DropDownList();
            this.drpClaimType1 = c;
            c.ApplyStyleSheetSkin(this);
            c.ID = "drpClaimType1";
            c.AutoPostBack = true;
            c.SelectedIndexChanged += new System.EventHandler(this.drpClaimType1_SelectedIndexChanged);
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivClaimType1() {
            System.Web.UI.HtmlControls.HtmlGenericControl c = new System.Web.UI.HtmlControls.HtmlGenericControl("div");

            this.divClaimType1 = c;
            ((System.Web.UI.IAttributeAccessor)(c)).SetAttribute("class", "leaveRow");
            c.ID = "divClaimType1";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(c));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    <div class=\"panelBlock marR\">\r\n                        <div class=\"leaveLabel\">\r\n                            "));
            System.Web.UI.WebControls.Label lblClaimType1 = this.__BuildControllblClaimType1();
            __parser.AddParsedSubObject(lblClaimType1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"leaveInput\">\r\n                            "));
            System.Web.UI.WebControls.DropDownList drpClaimType1 = this.__BuildControldrpClaimType1();
            __parser.AddParsedSubObject(drpClaimType1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    </div>\r\n                "));
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabel7() {
            System.Web.UI.WebControls.Label c = new System.Web.UI.WebControls.Label();
            this.Label7 = c;
            c.ApplyStyleSheetSkin(this);
            c.ID = "Label7";
            c.Text = "Travel Request *";
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControlddlTravelReq() {
            System.Web.UI.WebControls.DropDownList c = new System.Web.UI.WebControls.DropDownList();
            this.ddlTravelReq = c;
            c.ApplyStyleSheetSkin(this);
            c.ID = "ddlTravelReq";
            c.AutoPostBack = true;
            c.SelectedIndexChanged += new System.EventHandler(this.ddlTravelReq_SelectedIndexChanged);
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivTravelReq() {
            System.Web.UI.HtmlControls.HtmlGenericControl c = new System.Web.UI.HtmlControls.HtmlGenericControl("div");

            this.divTravelReq = c;
            ((System.Web.UI.IAttributeAccessor)(c)).SetAttribute("class", "leaveRow");
            c.ID = "divTravelReq";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(c));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    <div class=\"panelBlock marR\">\r\n                        <div class=\"leaveLabel\">\r\n                            "));
            System.Web.UI.WebControls.Label Label7 = this.__BuildControlLabel7();
            __parser.AddParsedSubObject(Label7);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"leaveInput\">\r\n                            \r\n                            "));
            System.Web.UI.WebControls.DropDownList ddlTravelReq = this.__BuildControlddlTravelReq();
            __parser.AddParsedSubObject(ddlTravelReq);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    </div>\r\n                "));
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblTravelType() {
            System.Web.UI.WebControls.Label c = new System.Web.UI.WebControls.Label();
            this.lblTravelType = c;
            c.ApplyStyleSheetSkin(this);
            c.Text = "TravelType *";
            c.ID = "lblTravelType";
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList __BuildControlddlTravelType() {
            System.Web.UI.WebControls.DropDownList c = new System.Web.UI.WebControls.DropDownList();
            this.ddlTravelType = c;
            c.ApplyStyleSheetSkin(this);
            c.ID = "ddlTravelType";
            c.AutoPostBack = true;
            c.SelectedIndexChanged += new System.EventHandler(this.ddlTravelType_SelectedIndexChanged);
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblFromCity1() {
            System.Web.UI.WebControls.Label c = new System.Web.UI.WebControls.Label();
            this.lblFromCity1 = c;
            c.ApplyStyleSheetSkin(this);
            c.Text = "From City : ";
            c.ID = "lblFromCity1";
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblFromCity() {
            System.Web.UI.WebControls.Label c = new System.Web.UI.WebControls.Label();
            this.lblFromCity = c;
            c.ApplyStyleSheetSkin(this);
            ((System.Web.UI.IAttributeAccessor)(c)).SetAttribute("style", "padding-left: 5px;");
            c.ID = "lblFromCity";
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivFromCity() {
            System.Web.UI.HtmlControls.HtmlGenericControl c = new System.Web.UI.HtmlControls.HtmlGenericControl("div");

            this.divFromCity = c;
            ((System.Web.UI.IAttributeAccessor)(c)).SetAttribute("class", "leaveRow");
            c.ID = "divFromCity";
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(c));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    <div class=\"panelBlock marR\">\r\n                        <div class=\"leaveLabel\">\r\n                            "));
            System.Web.UI.WebControls.Label lblFromCity1 = this.__BuildControllblFromCity1();
            __parser.AddParsedSubObject(lblFromCity1);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>   \r\n                         <div class=\"leaveInput\">\r\n                             "));
            System.Web.UI.WebControls.Label lblFromCity = this.__BuildControllblFromCity();
            __parser.AddParsedSubObject(lblFromCity);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    </div>\r\n                "));
            return c;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblCity() {
            System.Web.UI.WebControls.Label c = new System.Web.UI.WebControls.Label();
            this.lblCity = c;
            c.ApplyStyleSheetSkin(this);
            c.Text = "City *";
            c.ID = "lblCity";
            return c;
        }
    }
}

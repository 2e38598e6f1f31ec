namespace ASP {
    
    
    public partial class expense_expenseentry_aspx : global::Expense_ExpenseEntry, global::System.Web.IHttpHandler {
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldvGSTDetails() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.dvGSTDetails = @__ctrl;
            @__ctrl.ID = "dvGSTDetails";
            @__ctrl.Attributes.Add("style", "display:none; padding-top:25px;");
            @__ctrl.Attributes.Add("class", "modal-dvgstContent");
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(32787, 405, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.__BuildControlLabel11();
            @__parser.AddParsedSubObject(@__ctrl1);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"leaveInput\">\r\n                                    "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl2;
            @__ctrl2 = this.__BuildControltxtVendorName();
            @__parser.AddParsedSubObject(@__ctrl2);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(33192, 338, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.__BuildControlLabel12();
            @__parser.AddParsedSubObject(@__ctrl3);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"leaveInput\">\r\n                                    "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl4;
            @__ctrl4 = this.__BuildControltxtLocation();
            @__parser.AddParsedSubObject(@__ctrl4);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(33530, 337, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl5;
            @__ctrl5 = this.__BuildControlLabel13();
            @__parser.AddParsedSubObject(@__ctrl5);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"leaveInput\">\r\n                                    "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl6;
            @__ctrl6 = this.__BuildControltxtGSTNo();
            @__parser.AddParsedSubObject(@__ctrl6);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(33867, 337, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl7;
            @__ctrl7 = this.__BuildControlLabel14();
            @__parser.AddParsedSubObject(@__ctrl7);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"leaveInput\">\r\n                                    "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl8;
            @__ctrl8 = this.__BuildControltxtGrossAmt();
            @__parser.AddParsedSubObject(@__ctrl8);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(34204, 337, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl9;
            @__ctrl9 = this.__BuildControlLabel15();
            @__parser.AddParsedSubObject(@__ctrl9);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"leaveInput\">\r\n                                    "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl10;
            @__ctrl10 = this.__BuildControltxtIGST();
            @__parser.AddParsedSubObject(@__ctrl10);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(34541, 323, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl11;
            @__ctrl11 = this.__BuildControlLabel16();
            @__parser.AddParsedSubObject(@__ctrl11);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"leaveInput\">\r\n                                "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl12;
            @__ctrl12 = this.__BuildControltxtSGST();
            @__parser.AddParsedSubObject(@__ctrl12);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(34864, 322, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl13;
            @__ctrl13 = this.__BuildControlLabel17();
            @__parser.AddParsedSubObject(@__ctrl13);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"leaveInput\">\r\n                                    "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl14;
            @__ctrl14 = this.__BuildControltxtCGST();
            @__parser.AddParsedSubObject(@__ctrl14);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(35186, 323, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl15;
            @__ctrl15 = this.__BuildControlLabel18();
            @__parser.AddParsedSubObject(@__ctrl15);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"leaveInput\">\r\n                                "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl16;
            @__ctrl16 = this.__BuildControltxtUGST();
            @__parser.AddParsedSubObject(@__ctrl16);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(35509, 311, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl17;
            @__ctrl17 = this.__BuildControlLabel19();
            @__parser.AddParsedSubObject(@__ctrl17);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"leaveInput\" >\r\n                                "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl18;
            @__ctrl18 = this.__BuildControllblTotal();
            @__parser.AddParsedSubObject(@__ctrl18);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            </div>\r\n                        </div>\r\n                    </div>\r\n                    </div>\r\n                    "));
            
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.CheckBox __BuildControlchkGstRegvendor() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            this.chkGstRegvendor = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "chkGstRegvendor";
            @__ctrl.Attributes.Add("onchange", "chkUncheckGST(\'GSTRV\');");
            @__ctrl.Attributes.Add("style", "background-color:white;");
            @__ctrl.CssClass = "leaveRow";
            @__ctrl.Text = "GST Registered vendor -our company gst not  avaialable in BILLS";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.CheckBox __BuildControlchkUnRegvendor() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            this.chkUnRegvendor = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "chkUnRegvendor";
            @__ctrl.Attributes.Add("onchange", "chkUncheckGST(\'GSTUV\');");
            @__ctrl.Attributes.Add("style", "background-color:white;");
            @__ctrl.CssClass = "leaveRow";
            @__ctrl.Text = "UNRegistered vendor";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.CheckBox __BuildControlchkCompRegvendor() {
            global::System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.CheckBox();
            this.chkCompRegvendor = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "chkCompRegvendor";
            @__ctrl.Attributes.Add("onchange", "chkUncheckGST(\'GSTCV\');");
            @__ctrl.Attributes.Add("style", "background-color:white;");
            @__ctrl.CssClass = "leaveRow";
            @__ctrl.Text = "COMPOSITE Registered vendor";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivVendor() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.divVendor = @__ctrl;
            @__ctrl.Attributes.Add("class", "divMain");
            @__ctrl.ID = "divVendor";
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl(" \r\n                    "));
            
            global::System.Web.UI.WebControls.CheckBox @__ctrl1;
            @__ctrl1 = this.__BuildControlchkshowGSTCreditdetails();
            @__parser.AddParsedSubObject(@__ctrl1);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n                        "));
            
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl2;
            @__ctrl2 = this.__BuildControldvGSTDetails();
            @__parser.AddParsedSubObject(@__ctrl2);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                    "));
            
            global::System.Web.UI.WebControls.CheckBox @__ctrl3;
            @__ctrl3 = this.__BuildControlchkGstRegvendor();
            @__parser.AddParsedSubObject(@__ctrl3);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n                    "));
            
            global::System.Web.UI.WebControls.CheckBox @__ctrl4;
            @__ctrl4 = this.__BuildControlchkUnRegvendor();
            @__parser.AddParsedSubObject(@__ctrl4);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("<br />\r\n                    "));
            
            global::System.Web.UI.WebControls.CheckBox @__ctrl5;
            @__ctrl5 = this.__BuildControlchkCompRegvendor();
            @__parser.AddParsedSubObject(@__ctrl5);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                    "));
            
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label __BuildControllblAddedAmt() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblAddedAmt = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblAddedAmt";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Button __BuildControlbtnSave() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.btnSave = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 bgbutton";
            @__ctrl.ID = "btnSave";
            @__ctrl.OnClientClick = "return ValidateForm();";
            @__ctrl.Text = "Save";
            @__ctrl.ValidationGroup = "groupSave";
            @__ctrl.Attributes.Add("Style", "width: 29% !important");
            @__ctrl.Click += new global::System.EventHandler(this.btnSave_Click);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Button __BuildControlbtnCancel() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.btnCancel = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "input1 button";
            @__ctrl.ID = "btnCancel";
            @__ctrl.Text = "Cancel";
            @__ctrl.Click += new global::System.EventHandler(this.btnCancel_Click);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Button __BuildControlbtnDone() {
            global::System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Button();
            this.btnDone = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Text = "Back to List";
            @__ctrl.ID = "btnDone";
            @__ctrl.CssClass = "input1 bgbutton";
            @__ctrl.Attributes.Add("Style", "width: 32% !important;padding: 12px 3% !important;");
            @__ctrl.Click += new global::System.EventHandler(this.btnDone_Click);
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Panel __BuildControlpnlExpenseItem() {
            global::System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Panel();
            this.pnlExpenseItem = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "pnlExpenseItem";
            @__ctrl.Visible = false;
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                    <div class=\"leaveRow\">\r\n                        <div class=\"panelBlock marR\">\r\n                            <div class=\"leaveLabel\">\r\n                                "));
            
            global::System.Web.UI.WebControls.Label @__ctrl1;
            @__ctrl1 = this.__BuildControlLabel1();
            @__parser.AddParsedSubObject(@__ctrl1);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"leaveInput\">\r\n                                "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl2;
            @__ctrl2 = this.__BuildControltxtDate();
            @__parser.AddParsedSubObject(@__ctrl2);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                "));
            
            global::System.Web.UI.WebControls.Label @__ctrl3;
            @__ctrl3 = this.__BuildControllblAttenType();
            @__parser.AddParsedSubObject(@__ctrl3);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(35820, 382, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl4;
            @__ctrl4 = this.__BuildControlLabel3();
            @__parser.AddParsedSubObject(@__ctrl4);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(36202, 308, true));
            
            global::System.Web.UI.WebControls.SqlDataSource @__ctrl5;
            @__ctrl5 = this.__BuildControlSqlDataSource2();
            @__parser.AddParsedSubObject(@__ctrl5);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                        "));
            
            global::System.Web.UI.WebControls.DropDownList @__ctrl6;
            @__ctrl6 = this.__BuildControlddExpense();
            @__parser.AddParsedSubObject(@__ctrl6);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                       </div>                                       \r\n                                       <div class=\"col-4\">\r\n                                           \r\n                                           "));
            
            global::System.Web.UI.HtmlControls.HtmlInputButton @__ctrl7;
            @__ctrl7 = this.__BuildControlbtnLimit();
            @__parser.AddParsedSubObject(@__ctrl7);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(36510, 551, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl8;
            @__ctrl8 = this.__BuildControlLabel2();
            @__parser.AddParsedSubObject(@__ctrl8);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"leaveInput\">\r\n                                "));
            
            global::System.Web.UI.WebControls.SqlDataSource @__ctrl9;
            @__ctrl9 = this.__BuildControlSqlDataSource1();
            @__parser.AddParsedSubObject(@__ctrl9);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                "));
            
            global::System.Web.UI.WebControls.DropDownList @__ctrl10;
            @__ctrl10 = this.__BuildControlddCurrencyName();
            @__parser.AddParsedSubObject(@__ctrl10);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(37061, 285, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl11;
            @__ctrl11 = this.__BuildControlLabel4();
            @__parser.AddParsedSubObject(@__ctrl11);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"leaveInput\">\r\n                                "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl12;
            @__ctrl12 = this.__BuildControltxtExpConvRate();
            @__parser.AddParsedSubObject(@__ctrl12);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(37346, 338, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl13;
            @__ctrl13 = this.__BuildControllblRate();
            @__parser.AddParsedSubObject(@__ctrl13);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    <span>Unit: </span>\r\n                                    "));
            
            global::System.Web.UI.WebControls.Label @__ctrl14;
            @__ctrl14 = this.__BuildControllblUnit();
            @__parser.AddParsedSubObject(@__ctrl14);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </b>\r\n                            </div>\r\n                            <" +
                        "div class=\"leaveInput\">\r\n                                "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl15;
            @__ctrl15 = this.__BuildControltxtUnitVale();
            @__parser.AddParsedSubObject(@__ctrl15);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(37684, 283, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl16;
            @__ctrl16 = this.__BuildControlLabel5();
            @__parser.AddParsedSubObject(@__ctrl16);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"leaveInput\">\r\n                                "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl17;
            @__ctrl17 = this.__BuildControltxtAmount();
            @__parser.AddParsedSubObject(@__ctrl17);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(37967, 283, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl18;
            @__ctrl18 = this.__BuildControllblFinalAmount();
            @__parser.AddParsedSubObject(@__ctrl18);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"leaveInput\">\r\n                                "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl19;
            @__ctrl19 = this.__BuildControltxtExpFnlAmt();
            @__parser.AddParsedSubObject(@__ctrl19);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(38250, 283, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl20;
            @__ctrl20 = this.__BuildControllblProjectExpItem();
            @__parser.AddParsedSubObject(@__ctrl20);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"leaveInput\">\r\n                                "));
            
            global::System.Web.UI.WebControls.DropDownList @__ctrl21;
            @__ctrl21 = this.__BuildControlddlProjectExpItem();
            @__parser.AddParsedSubObject(@__ctrl21);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            </div>\r\n                        </div>\r\n                    </div>\r\n\r\n\r\n                    \r\n                    "));
            
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl22;
            @__ctrl22 = this.__BuildControldivJobID();
            @__parser.AddParsedSubObject(@__ctrl22);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                    "));
            
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl23;
            @__ctrl23 = this.__BuildControldivInvoiceNo();
            @__parser.AddParsedSubObject(@__ctrl23);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                    \r\n                    <div class=\"leaveRow\">\r\n                        <d" +
                        "iv class=\"panelBlock marR\">\r\n                            <div class=\"leaveLabel" +
                        "\">\r\n                                "));
            
            global::System.Web.UI.WebControls.Label @__ctrl24;
            @__ctrl24 = this.__BuildControllblAttachment();
            @__parser.AddParsedSubObject(@__ctrl24);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"leaveInput\">\r\n                                "));
            
            global::System.Web.UI.WebControls.FileUpload @__ctrl25;
            @__ctrl25 = this.__BuildControlfileUpload1();
            @__parser.AddParsedSubObject(@__ctrl25);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                               \r\n                            </div>\r\n                  " +
                        "          <div class=\"leaveLabel\">\r\n                                 "));
            
            global::System.Web.UI.WebControls.HyperLink @__ctrl26;
            @__ctrl26 = this.__BuildControllnkExpVouchDoc();
            @__parser.AddParsedSubObject(@__ctrl26);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                "));
            
            global::System.Web.UI.WebControls.ImageButton @__ctrl27;
            @__ctrl27 = this.__BuildControlimgDelFile1();
            @__parser.AddParsedSubObject(@__ctrl27);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(38533, 287, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl28;
            @__ctrl28 = this.__BuildControllblPaymentBill();
            @__parser.AddParsedSubObject(@__ctrl28);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"leaveInput\">\r\n                                "));
            
            global::System.Web.UI.WebControls.FileUpload @__ctrl29;
            @__ctrl29 = this.__BuildControlfileUpload2();
            @__parser.AddParsedSubObject(@__ctrl29);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                               \r\n                            </div>\r\n                  " +
                        "          <div class=\"leaveLabel\">\r\n                                 "));
            
            global::System.Web.UI.WebControls.HyperLink @__ctrl30;
            @__ctrl30 = this.__BuildControllnkPAymentbill();
            @__parser.AddParsedSubObject(@__ctrl30);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                "));
            
            global::System.Web.UI.WebControls.ImageButton @__ctrl31;
            @__ctrl31 = this.__BuildControlimgDelPAyFile();
            @__parser.AddParsedSubObject(@__ctrl31);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(38820, 317, true));
            
            global::System.Web.UI.WebControls.Label @__ctrl32;
            @__ctrl32 = this.__BuildControlLabelRemarks();
            @__parser.AddParsedSubObject(@__ctrl32);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            <div class=\"leaveInput\">\r\n                                "));
            
            global::System.Web.UI.WebControls.TextBox @__ctrl33;
            @__ctrl33 = this.__BuildControltxtRemarks();
            @__parser.AddParsedSubObject(@__ctrl33);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(39137, 338, true));
            
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl34;
            @__ctrl34 = this.__BuildControldivVendor();
            @__parser.AddParsedSubObject(@__ctrl34);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("   \r\n                    </div>\r\n                      <div class=\"leaveRow\">\r\n     " +
                        "                   <div class=\"panelBlock marR\">\r\n                             " +
                        " <div class=\"leaveLabel\">\r\n                                 "));
            
            global::System.Web.UI.WebControls.Label @__ctrl35;
            @__ctrl35 = this.__BuildControllblAddedAmt();
            @__parser.AddParsedSubObject(@__ctrl35);
            
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(39475, 269, true));
            
            global::System.Web.UI.WebControls.Button @__ctrl36;
            @__ctrl36 = this.__BuildControlbtnSave();
            @__parser.AddParsedSubObject(@__ctrl36);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                        "));
            
            global::System.Web.UI.WebControls.Button @__ctrl37;
            @__ctrl37 = this.__BuildControlbtnCancel();
            @__parser.AddParsedSubObject(@__ctrl37);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                        "));
            
            global::System.Web.UI.WebControls.Button @__ctrl38;
            @__ctrl38 = this.__BuildControlbtnDone();
            @__parser.AddParsedSubObject(@__ctrl38);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                    </div>\r\n                "));
            
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldivEditView() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.divEditView = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "divEditView";
            global::System.Web.UI.IParserAccessor @__parser = ((global::System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n               \r\n                "));
            
            global::System.Web.UI.WebControls.HiddenField @__ctrl1;
            @__ctrl1 = this.__BuildControlhdnDo_Upload();
            @__parser.AddParsedSubObject(@__ctrl1);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                 "));
            
            global::System.Web.UI.WebControls.HiddenField @__ctrl2;
            @__ctrl2 = this.__BuildControlhdnDo_Payment_Upload();
            @__parser.AddParsedSubObject(@__ctrl2);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                "));
            
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl3;
            @__ctrl3 = this.__BuildControldivWithRadionOption();
            @__parser.AddParsedSubObject(@__ctrl3);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                 "));
            
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl4;
            @__ctrl4 = this.__BuildControldivClaimType1();
            @__parser.AddParsedSubObject(@__ctrl4);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                "));
            
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl5;
            @__ctrl5 = this.__BuildControldivTravelReq();
            @__parser.AddParsedSubObject(@__ctrl5);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n                <div class=\"leaveRow\">\r\n                    <div class=\"panelBlock marR\">\r\n                        <div class=\"leaveLabel\">\r\n                            "));
            
            global::System.Web.UI.WebControls.Label @__ctrl6;
            @__ctrl6 = this.__BuildControllblTravelType();
            @__parser.AddParsedSubObject(@__ctrl6);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"leaveInput\">\r\n  " +
                        "                          "));
            
            global::System.Web.UI.WebControls.DropDownList @__ctrl7;
            @__ctrl7 = this.__BuildControlddlTravelType();
            @__parser.AddParsedSubObject(@__ctrl7);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    </div>\r\n                </div>\r\n               "));
            
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl8;
            @__ctrl8 = this.__BuildControldivFromCity();
            @__parser.AddParsedSubObject(@__ctrl8);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                <div class=\"leaveRow\">\r\n                    <div class=\"panelBlock marR\">\r\n                        <div class=\"leaveLabel\">\r\n                            "));
            
            global::System.Web.UI.WebControls.Label @__ctrl9;
            @__ctrl9 = this.__BuildControllblCity();
            @__parser.AddParsedSubObject(@__ctrl9);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                        </div>\r\n                        <div class=\"leaveInput" +
                        "\">\r\n                            "));
            
            global::System.Web.UI.WebControls.DropDownList @__ctrl10;
            @__ctrl10 = this.__BuildControlddlCity();
            @__parser.AddParsedSubObject(@__ctrl10);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                        </div>\r\n                    </div>\r\n                </div>\r\n                "));
            
            global::System.Web.UI.WebControls.Panel @__ctrl11;
            @__ctrl11 = this.__BuildControlpnlExpenseItem();
            @__parser.AddParsedSubObject(@__ctrl11);
            
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n               \r\n            "));
            
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label __BuildControllblError1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblError1 = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblError1";
            @__ctrl.ForeColor = global::System.Drawing.Color.Red;
            @__ctrl.Attributes.Add("style", "margin-bottom:50px;");
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label __BuildControllblMsgEdit() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblMsgEdit = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblMsgEdit";
            @__ctrl.CssClass = "noFound";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label __BuildControllblAppDate() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblAppDate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblAppDate";
            @__ctrl.Text = "Application Date:   ";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label __BuildControllblApplicationDate() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblApplicationDate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Attributes.Add("class", "leaveLabel");
            @__ctrl.ID = "lblApplicationDate";
            @__ctrl.Text = "";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label __BuildControllblFrmDt() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblFrmDt = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblFrmDt";
            @__ctrl.Text = "From Date:   ";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label __BuildControllblFromDate() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblFromDate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblFromDate";
            @__ctrl.Text = "Label";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label __BuildControllblTDt() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblTDt = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTDt";
            @__ctrl.Text = "To Date:   ";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label __BuildControllblToDate() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblToDate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblToDate";
            @__ctrl.Text = "Label";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label __BuildControllblProject() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblProject = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblProject";
            @__ctrl.Text = "Project *";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.HiddenField __BuildControlhdnproject() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.hdnproject = @__ctrl;
            @__ctrl.ID = "hdnproject";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.DropDownList __BuildControldrpProject() {
            global::System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.DropDownList();
            this.drpProject = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "drpProject";
            @__ctrl.CssClass = "select2";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.Label __BuildControllblNarration() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.Label();
            this.lblNarration = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblNarration";
            @__ctrl.Text = "Narration";
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtNarr() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new global::System.Web.UI.WebControls.TextBox();
            this.txtNarr = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.CssClass = "countRemarks";
            @__ctrl.ID = "txtNarr";
            @__ctrl.Attributes.Add("placeholder", "Narration");
            @__ctrl.TextMode = global::System.Web.UI.WebControls.TextBoxMode.MultiLine;
            return @__ctrl;
        }
    }
}

#pragma warning disable 1591

namespace ASP {
    
    
    /// <summary>
    /// candidate_candidatemaster_aspx class.
    /// </summary>
    /// <remarks>
    /// Auto-generated class.
    /// </remarks>
    public partial class candidate_candidatemaster_aspx : global::CandidateMaster, System.Web.IHttpHandler {
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlPersonalTab() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.PersonalTab = @__ctrl;
            
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = @"PersonalTab";
            @__ctrl.Attributes["class"] = @"form-steps job-application-form active";
            
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(39922, 293, true));
            @__parser.AddParsedSubObject(this.__BuildControllblTitle());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControldp_CanTitle());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class='col-md-6'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControlLblGender());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControldp_Gender());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControllbl_CanName());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxt_CanName());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            \r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControllbl_CanMiddleName());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxt_CanMiddleName());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControllbl_CanLastName());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxt_CanLastName());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            \r\n                            "));
            @__parser.AddParsedSubObject(this.__BuildControltrCanCode());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                             \r\n                            <div class='row'>\r\n                                <div class=\"col-md-5\" style=\"width:auto;\">\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControl__control14());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxt_CanDob());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"col-md-1\" style=\"width:auto;\">\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControlimgDOB());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControlCalendarExtenderDOB());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class='col-md-6'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControllbl_Age());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxt_Age());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-6'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControllbl_HasPassport());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControldp_HasPassport());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class='col-md-5' style='width:auto;'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControllblPassportExpDt());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxtPassportExpDt());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class=\"col-md-1\" style=\"width:auto;\">\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControlimgExpiryDt());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControlCalendarExtender1());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControlLblvisastatus());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxtVisaStatus());
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(40215, 447, true));
            @__parser.AddParsedSubObject(this.__BuildControllblDispUniqueField1());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                        "));
            @__parser.AddParsedSubObject(this.__BuildControltxtPanNo());
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(40662, 280, true));
            @__parser.AddParsedSubObject(this.__BuildControllblDispUniqueField2());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                        "));
            @__parser.AddParsedSubObject(this.__BuildControltxtAadharNo());
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(40942, 280, true));
            @__parser.AddParsedSubObject(this.__BuildControllblDispUniqueField3());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                        "));
            @__parser.AddParsedSubObject(this.__BuildControltxtUniqueInfo3());
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(41222, 266, true));
            @__parser.AddParsedSubObject(this.__BuildControllblReferencyBy());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControlddlReferenceBy());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                <div class='col-md-6'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControllblRefBy());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControlddl_SocialMedia());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControlSqlDataSource5());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                                \r\n                            </div>\r\n                            <br />\r\n                            \r\n                            \r\n                        "));
            
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllbl_CanMobile1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lbl_CanMobile1 = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "lbl_CanMobile1";
            
            @__ctrl.Text = "Mobile Number 1";
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxt_CanMobile1() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txt_CanMobile1 = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "txt_CanMobile1";
            
            @__ctrl.MaxLength = 15;
            
            @__ctrl.Attributes["onkeypress"] = "return OnlyNumber()";
            
            @__ctrl.CssClass = "form-control";
            
            @__ctrl.ReadOnly = false;

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllbl_CanEmail() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lbl_CanEmail = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "lbl_CanEmail";
            
            @__ctrl.Text = "Email-id";
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxt_CanEmail() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txt_CanEmail = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "txt_CanEmail";
            
            @__ctrl.MaxLength = 80;
            
            @__ctrl.CssClass = "form-control";
            
            @__ctrl.ReadOnly = false;

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllbl_CanLiLink() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lbl_CanLiLink = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "lbl_CanLiLink";
            
            @__ctrl.Text = "Linkedin URL";
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxt_CanLiLink() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txt_CanLiLink = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "txt_CanLiLink";
            
            @__ctrl.MaxLength = 2000;
            
            @__ctrl.CssClass = "form-control";
            
            @__ctrl.ReadOnly = false;

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlContactTab() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.ContactTab = @__ctrl;
            
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = @"ContactTab";
            @__ctrl.Attributes["class"] = @"form-steps job-application-form";
            
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(41488, 321, true));
            @__parser.AddParsedSubObject(this.__BuildControllbl_CanMobile1());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxt_CanMobile1());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControllbl_CanEmail());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxt_CanEmail());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControllbl_CanLiLink());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxt_CanLiLink());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <br />\r\n                            \r\n                            \r\n                        "));
            
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllbl_CanAdd1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lbl_CanAdd1 = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "lbl_CanAdd1";
            
            @__ctrl.Text = "Address 1.";
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxt_CanAdd1() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txt_CanAdd1 = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "txt_CanAdd1";
            
            @__ctrl.MaxLength = 50;
            
            @__ctrl.CssClass = "form-control";
            
            @__ctrl.ReadOnly = false;

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllbl_CanAdd2() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lbl_CanAdd2 = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "lbl_CanAdd2";
            
            @__ctrl.Text = "Address 2.";
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxt_CanAdd2() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txt_CanAdd2 = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "txt_CanAdd2";
            
            @__ctrl.MaxLength = 50;
            
            @__ctrl.CssClass = "form-control";
            
            @__ctrl.ReadOnly = false;

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllbl_CanAdd3() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lbl_CanAdd3 = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "lbl_CanAdd3";
            
            @__ctrl.Text = "Address 3.";
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxt_CanAdd3() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txt_CanAdd3 = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "txt_CanAdd3";
            
            @__ctrl.MaxLength = 50;
            
            @__ctrl.CssClass = "form-control";
            
            @__ctrl.ReadOnly = false;

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblNationality() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblNationality = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "lblNationality";
            
            @__ctrl.Text = "Nationality";
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtNationality() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtNationality = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "txtNationality";
            
            @__ctrl.MaxLength = 50;
            
            @__ctrl.CssClass = "form-control";
            
            @__ctrl.ReadOnly = false;

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllbl_CanCity() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lbl_CanCity = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "lbl_CanCity";
            
            @__ctrl.Text = "City";
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxt_CanCity() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txt_CanCity = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "txt_CanCity";
            
            @__ctrl.MaxLength = 50;
            
            @__ctrl.CssClass = "form-control";
            
            @__ctrl.ReadOnly = false;

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllbl_CanPinCode() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lbl_CanPinCode = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "lbl_CanPinCode";
            
            @__ctrl.Text = "Pin Code";
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxt_CanPinCode() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txt_CanPinCode = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "txt_CanPinCode";
            
            @__ctrl.MaxLength = 10;
            
            @__ctrl.CssClass = "form-control";
            
            @__ctrl.ReadOnly = false;

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlAddressTab() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.AddressTab = @__ctrl;
            
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = @"AddressTab";
            @__ctrl.Attributes["class"] = @"form-steps job-application-form";
            
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(41809, 321, true));
            @__parser.AddParsedSubObject(this.__BuildControllbl_CanAdd1());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxt_CanAdd1());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControllbl_CanAdd2());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxt_CanAdd2());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControllbl_CanAdd3());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxt_CanAdd3());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControllblNationality());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxtNationality());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControllbl_CanCity());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxt_CanCity());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControllbl_CanPinCode());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                    "));
            @__parser.AddParsedSubObject(this.__BuildControltxt_CanPinCode());
            @__parser.AddParsedSubObject(new global::System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <br />\r\n                            \r\n\r\n                            \r\n                        "));
            
            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControlLabel1() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label1 = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "Label1";
            
            @__ctrl.Text = "1.";
            
            @__ctrl.ForeColor = System.Drawing.Color.Blue;
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblHighestQuali() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblHighestQuali = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "lblHighestQuali";
            
            @__ctrl.Text = "Degree";
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtHighestQuali() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtHighestQuali = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "txtHighestQuali";
            
            @__ctrl.MaxLength = 100;
            
            @__ctrl.CssClass = "form-control";
            
            @__ctrl.ReadOnly = false;

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblHUniversity() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblHUniversity = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "lblHUniversity";
            
            @__ctrl.Text = "University";
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtHUniversity() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtHUniversity = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "txtHUniversity";
            
            @__ctrl.MaxLength = 100;
            
            @__ctrl.CssClass = "form-control";
            
            @__ctrl.ReadOnly = false;

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblHSpecification() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblHSpecification = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "lblHSpecification";
            
            @__ctrl.Text = "Specification";
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtHSpecification() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtHSpecification = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "txtHSpecification";
            
            @__ctrl.MaxLength = 100;
            
            @__ctrl.CssClass = "form-control";
            
            @__ctrl.ReadOnly = false;

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblHYear() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblHYear = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "lblHYear";
            
            @__ctrl.Text = "Year";
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.TextBox __BuildControltxtHYear() {
            global::System.Web.UI.WebControls.TextBox @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtHYear = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "txtHYear";
            
            @__ctrl.MaxLength = 10;
            
            @__ctrl.CssClass = "form-control";
            
            @__ctrl.ReadOnly = false;

            return @__ctrl;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.Label __BuildControllblHPercentage() {
            global::System.Web.UI.WebControls.Label @__ctrl;
            
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblHPercentage = @__ctrl;
            
            @__ctrl.ApplyStyleSheetSkin(this);
            
            @__ctrl.ID = "lblHPercentage";
            
            @__ctrl.Text = "Percentage";
            
            @__ctrl.Attributes["for"] = "exampleInputEmail1";

            return @__ctrl;
        }
    }
}

#pragma warning restore 1591

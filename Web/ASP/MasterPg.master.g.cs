namespace ASP {
    using System;
    using System.Linq;
    using System.Web;
    using System.Web.Security;
    using System.Web.SessionState;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Web.UI.WebControls.WebParts;
    using System.Diagnostics;
    using System.Web.Profile;


    public class masterpg_master : global::MasterPg {
        
        private global::System.Web.UI.ITemplate __Template_HeadContentPlaceHolder;
        
        private global::System.Web.UI.ITemplate __Template_BodyContentPlaceHolder;

        private static bool __initialized;

        private static object __stringResource;
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public masterpg_master() {
            this.AppRelativeVirtualPath = "~/MasterPg.master";
            if ((global::ASP.masterpg_master.__initialized == false)) {
                global::ASP.masterpg_master.__stringResource = this.ReadStringResource();
                global::ASP.masterpg_master.__initialized = true;
            }
            this.ContentPlaceHolders.Add("headcontentplaceholder");
            this.ContentPlaceHolders.Add("bodycontentplaceholder");
        }

        [global::System.Web.UI.TemplateInstanceAttribute(global::System.Web.UI.TemplateInstance.Single)]
        [global::System.Web.UI.TemplateContainer(typeof(System.Web.UI.MasterPage))]
        public virtual global::System.Web.UI.ITemplate Template_HeadContentPlaceHolder {
            get {
                return this.__Template_HeadContentPlaceHolder;
            }
            set {
                this.__Template_HeadContentPlaceHolder = value;
            }
        }
        
        [global::System.Web.UI.TemplateInstanceAttribute(global::System.Web.UI.TemplateInstance.Single)]
        [global::System.Web.UI.TemplateContainer(typeof(System.Web.UI.MasterPage))]
        public virtual global::System.Web.UI.ITemplate Template_BodyContentPlaceHolder {
            get {
                return this.__Template_BodyContentPlaceHolder;
            }
            set {
                this.__Template_BodyContentPlaceHolder = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlMeta __BuildControl__control3() {
            global::System.Web.UI.HtmlControls.HtmlMeta @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlMeta();
            @__ctrl.Name = "google";
            @__ctrl.Content = "notranslate";
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlMeta __BuildControl__control4() {
            global::System.Web.UI.HtmlControls.HtmlMeta @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlMeta();
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("http-equiv", "Content-Language");
            @__ctrl.Content = "en";
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlTitle __BuildControl__control5() {
            global::System.Web.UI.HtmlControls.HtmlTitle @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlTitle();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("Spine HR Mobile 6.0.9"));
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlLink __BuildControl__control6() {
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlLink();
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("rel", "Shortcut Icon");
            @__ctrl.Href = "Images/Spinepay3.ico";
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlMeta __BuildControl__control7() {
            global::System.Web.UI.HtmlControls.HtmlMeta @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlMeta();
            @__ctrl.Name = "viewport";
            @__ctrl.Content = "width=device-width, initial-scale=1, maximum-scale=1";
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlLink __BuildControl__control8() {
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlLink();
            @__ctrl.Href = "navbar_files/all.min.css?v=7.0";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("rel", "stylesheet");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("type", "text/css");
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlLink __BuildControl__control9() {
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlLink();
            @__ctrl.Href = "navbar_files/bootstrap.min.css?v=5.0";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("rel", "stylesheet");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("type", "text/css");
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlLink __BuildControl__control10() {
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlLink();
            @__ctrl.Href = "navbar_files/HomePage.css?v=5.0";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("rel", "stylesheet");
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlLink __BuildControl__control11() {
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlLink();
            @__ctrl.Href = "App_Themes/SpineMobiV501/jquery-ui.css?v=5.0";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("rel", "stylesheet");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("type", "text/css");
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlLink __BuildControl__control12() {
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlLink();
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("rel", "stylesheet");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("type", "text/css");
            @__ctrl.Href = "navbar_files/style.css?v=5.0";
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlLink __BuildControl__control13() {
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlLink();
            @__ctrl.Href = "navbar_files/common.css?v=7.5";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("rel", "stylesheet");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("type", "text/css");
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ContentPlaceHolder __BuildControlHeadContentPlaceHolder() {
            global::System.Web.UI.WebControls.ContentPlaceHolder @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.ContentPlaceHolder();
            this.HeadContentPlaceHolder = @__ctrl;
            @__ctrl.ID = "HeadContentPlaceHolder";
            if ((this.ContentTemplates != null)) {
                this.__Template_HeadContentPlaceHolder = ((global::System.Web.UI.ITemplate)(this.ContentTemplates["HeadContentPlaceHolder"]));
            }
            if ((this.__Template_HeadContentPlaceHolder != null)) {
                this.InstantiateInContentPlaceHolder(@__ctrl, this.__Template_HeadContentPlaceHolder);
            }
            else {
                System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

                @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(0, 672, true));
            }
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlHead __BuildControl__control2() {
            global::System.Web.UI.HtmlControls.HtmlHead @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlHead("head");
            global::System.Web.UI.HtmlControls.HtmlMeta @__ctrl1 = this.__BuildControl__control3();

            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(@__ctrl1);
            global::System.Web.UI.HtmlControls.HtmlMeta @__ctrl2 = this.__BuildControl__control4();

            @__parser.AddParsedSubObject(@__ctrl2);
            global::System.Web.UI.HtmlControls.HtmlTitle @__ctrl3 = this.__BuildControl__control5();

            @__parser.AddParsedSubObject(@__ctrl3);
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl4 = this.__BuildControl__control6();

            @__parser.AddParsedSubObject(@__ctrl4);
            global::System.Web.UI.HtmlControls.HtmlMeta @__ctrl5 = this.__BuildControl__control7();

            @__parser.AddParsedSubObject(@__ctrl5);
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl6 = this.__BuildControl__control8();

            @__parser.AddParsedSubObject(@__ctrl6);
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl7 = this.__BuildControl__control9();

            @__parser.AddParsedSubObject(@__ctrl7);
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl8 = this.__BuildControl__control10();

            @__parser.AddParsedSubObject(@__ctrl8);
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl9 = this.__BuildControl__control11();

            @__parser.AddParsedSubObject(@__ctrl9);
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl10 = this.__BuildControl__control12();

            @__parser.AddParsedSubObject(@__ctrl10);
            global::System.Web.UI.HtmlControls.HtmlLink @__ctrl11 = this.__BuildControl__control13();

            @__parser.AddParsedSubObject(@__ctrl11);
            global::System.Web.UI.WebControls.ContentPlaceHolder @__ctrl12 = this.__BuildControlHeadContentPlaceHolder();

            @__parser.AddParsedSubObject(@__ctrl12);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(672, 1100, true));
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlAnchor __BuildControllnkMoodoID() {
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlAnchor();
            this.lnkMoodoID = @__ctrl;
            @__ctrl.ID = "lnkMoodoID";
            @__ctrl.HRef = "#";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "color: white !important; font-weight: normal; padding-left:5px; font-size: 14px; float:left; margin-top: -2px;");
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onclick", "ShowMoodoMeter()");
            @__ctrl.SetRenderMethodDelegate(new System.Web.UI.RenderMethod(this.__RenderlnkMoodoID));
            
            return @__ctrl;
        }
        
        private void __RenderlnkMoodoID(System.Web.UI.HtmlTextWriter __w, System.Web.UI.Control parameterContainer) {
            __w.Write("\r\n                    <img border=\"0\" alt=\"Moodo\" id=\"imgMoodometer\" class=\"img\" style=\"margin:0px !im" +
                    "portant;\"  src=\"");
            __w.Write(this.hdnDomain.Value);
            __w.Write("/images/MoodMeter1.png\" height=\"25px\" width=\"30px;\" /> \r\n                    ");
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlInputHidden __BuildControlhdnGeoAPIval() {
            global::System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlInputHidden();
            this.hdnGeoAPIval = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("type", "hidden");
            @__ctrl.ID = "hdnGeoAPIval";
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ContentPlaceHolder __BuildControlBodyContentPlaceHolder() {
            global::System.Web.UI.WebControls.ContentPlaceHolder @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.ContentPlaceHolder();
            this.BodyContentPlaceHolder = @__ctrl;
            @__ctrl.ID = "BodyContentPlaceHolder";
            if ((this.ContentTemplates != null)) {
                this.__Template_BodyContentPlaceHolder = ((global::System.Web.UI.ITemplate)(this.ContentTemplates["BodyContentPlaceHolder"]));
            }
            if ((this.__Template_BodyContentPlaceHolder != null)) {
                this.InstantiateInContentPlaceHolder(@__ctrl, this.__Template_BodyContentPlaceHolder);
            }
            else {
                System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

                @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n        "));
            }
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField __BuildControlhdnDomain() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.hdnDomain = @__ctrl;
            @__ctrl.ID = "hdnDomain";
            @__ctrl.EnableViewState = true;
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField __BuildControlhdnCurrentMenu() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.hdnCurrentMenu = @__ctrl;
            @__ctrl.ID = "hdnCurrentMenu";
            @__ctrl.EnableViewState = true;
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField __BuildControlhdnFirstMenuID() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.hdnFirstMenuID = @__ctrl;
            @__ctrl.ID = "hdnFirstMenuID";
            @__ctrl.EnableViewState = true;
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.HiddenField __BuildControlhdnThirdMenuID() {
            global::System.Web.UI.WebControls.HiddenField @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.HiddenField();
            this.hdnThirdMenuID = @__ctrl;
            @__ctrl.ID = "hdnThirdMenuID";
            @__ctrl.EnableViewState = true;
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlLiSelID() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.LiSelID = @__ctrl;
            @__ctrl.ID = "LiSelID";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("style", "visibility: hidden");
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.LinkButton __BuildControllnkSelfService() {
            global::System.Web.UI.WebControls.LinkButton @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.LinkButton();
            this.lnkSelfService = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lnkSelfService";
            @__ctrl.ToolTip = "Self Service";
            @__ctrl.PostBackUrl = "~/EmpProf.aspx";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("Self Service"));
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlimgSettings() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlGenericControl("i");
            this.imgSettings = @__ctrl;
            @__ctrl.ID = "imgSettings";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "fas fa-cog");
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.LinkButton __BuildControllnkSettings() {
            global::System.Web.UI.WebControls.LinkButton @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.LinkButton();
            this.lnkSettings = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lnkSettings";
            @__ctrl.ToolTip = "Standard Settings";
            @__ctrl.PostBackUrl = "~/StdSettings.aspx";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("Standard Settings"));
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlliSettings() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlGenericControl("li");
            this.liSettings = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "demo_li h27");
            @__ctrl.ID = "liSettings";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n                                "));
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl1 = this.__BuildControlimgSettings();

            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                "));
            global::System.Web.UI.WebControls.LinkButton @__ctrl2 = this.__BuildControllnkSettings();

            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n                            "));
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.LinkButton __BuildControllnkChangePass() {
            global::System.Web.UI.WebControls.LinkButton @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.LinkButton();
            this.lnkChangePass = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lnkChangePass";
            @__ctrl.ToolTip = "Change Password";
            @__ctrl.PostBackUrl = "~/ChangePassword.aspx";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(" Change Password"));
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ListItem __BuildControl__control15() {
            global::System.Web.UI.WebControls.ListItem @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "Blue";
            @__ctrl.Text = "\r" +
                "\n                                        <i class=\"fas fa-circle font-25 color-blue2-dark" +
                "\"></i>\r\n                                    ";

            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ListItem __BuildControl__control16() {
            global::System.Web.UI.WebControls.ListItem @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "Orange";
            @__ctrl.Text = "\r" +
                "\n                                        <i class=\"fas fa-circle color-orange-dark fon" +
                "t-25\"></i>\r\n                                    ";

            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ListItem __BuildControl__control17() {
            global::System.Web.UI.WebControls.ListItem @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "Red";
            @__ctrl.Text = "\r" +
                "\n                                        <i class=\"fas fa-circle color-red1-dark font-2" +
                "5\"></i>\r\n                                    ";

            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.ListItem __BuildControl__control18() {
            global::System.Web.UI.WebControls.ListItem @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.ListItem();
            @__ctrl.Value = "Maroon";
            @__ctrl.Text = "\r" +
                "\n                                        <i class=\"fas fa-circle color-maroon-dark font-" +
                "25\"></i>\r\n                                    ";

            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControl__control14(global::System.Web.UI.WebControls.ListItemCollection @__ctrl) {
            global::System.Web.UI.WebControls.ListItem @__ctrl1 = this.__BuildControl__control15();

            @__ctrl.Add(@__ctrl1);
            global::System.Web.UI.WebControls.ListItem @__ctrl2 = this.__BuildControl__control16();

            @__ctrl.Add(@__ctrl2);
            global::System.Web.UI.WebControls.ListItem @__ctrl3 = this.__BuildControl__control17();

            @__ctrl.Add(@__ctrl3);
            global::System.Web.UI.WebControls.ListItem @__ctrl4 = this.__BuildControl__control18();

            @__ctrl.Add(@__ctrl4);
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.RadioButtonList __BuildControlrdoColList() {
            global::System.Web.UI.WebControls.RadioButtonList @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.RadioButtonList();
            this.rdoColList = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "rdoColList";
            @__ctrl.RepeatColumns = 4;
            @__ctrl.CssClass = "list-unstyled rdColList";
            @__ctrl.AutoPostBack = true;
            this.__BuildControl__control14(@__ctrl.Items);
            @__ctrl.SelectedIndexChanged += new System.EventHandler(this.rdoColList_SelectedIndexChanged);
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlGenericControl __BuildControldemo_ul() {
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlGenericControl("ul");
            this.demo_ul = @__ctrl;
            @__ctrl.ID = "demo_ul";
            global::System.Web.UI.WebControls.LinkButton @__ctrl1 = this.__BuildControllnkSelfService();

            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(@__ctrl1);
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl2 = this.__BuildControlliSettings();

            @__parser.AddParsedSubObject(@__ctrl2);
            global::System.Web.UI.WebControls.LinkButton @__ctrl3 = this.__BuildControllnkChangePass();

            @__parser.AddParsedSubObject(@__ctrl3);
            global::System.Web.UI.WebControls.RadioButtonList @__ctrl4 = this.__BuildControlrdoColList();

            @__parser.AddParsedSubObject(@__ctrl4);
            @__ctrl.SetRenderMethodDelegate(new System.Web.UI.RenderMethod(this.__Renderdemo_ul));
            
            return @__ctrl;
        }
        
        private void __Renderdemo_ul(System.Web.UI.HtmlTextWriter __w, System.Web.UI.Control parameterContainer) {
            __w.Write("\r\n                            <li class=\"demo_li hidden\">\r\n                               " +
                    " <i class=\"fas fa-user\"></i>\r\n                                ");
            parameterContainer.Controls[0].RenderControl(__w);
            __w.Write("\r\n                            </li>\r\n                            ");
            parameterContainer.Controls[1].RenderControl(__w);
            __w.Write("\r\n                            ");
 if (Convert.ToString(this.Session["HideChangePasswordOption"]) != "Y") { 
            __w.Write("\r\n                            <li class=\"demo_li\">\r\n                               " +
                    " <i class=\"fas fa-key\"></i>\r\n                                ");
            parameterContainer.Controls[2].RenderControl(__w);
            __w.Write("\r\n                            </li>\r\n                            ");
 } 
            __w.Write("\r\n                            <li class=\"demo_li\">\r\n                               " +
                    " <i class=\"fas fa-user-cog\"></i>\r\n                                <a>Theme Col" +
                    "our\r\n                                </a>\r\n                                ");
            parameterContainer.Controls[3].RenderControl(__w);
            __w.Write("\r\n                            </li>\r\n                        ");
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.LinkButton __BuildControllnkHome() {
            global::System.Web.UI.WebControls.LinkButton @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.LinkButton();
            this.lnkHome = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "lnkHome";
            @__ctrl.CssClass = "text-white";
            @__ctrl.PostBackUrl = "~/homepage.aspx";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        <i class=\"fa fa-home footerICon\" ></i>\r\n       " +
                        "             "));
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.WebControls.LinkButton __BuildControlLinkButton1() {
            global::System.Web.UI.WebControls.LinkButton @__ctrl;
            
            @__ctrl = new global::System.Web.UI.WebControls.LinkButton();
            this.LinkButton1 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this.Page);
            @__ctrl.ID = "LinkButton1";
            @__ctrl.CssClass = "text-white";
            @__ctrl.PostBackUrl = "~/logoff.aspx";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        <i class=\"cSignOut fa fa-sign-out-alt footerICon\" ></i" +
                        ">\r\n                    "));
            
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private global::System.Web.UI.HtmlControls.HtmlForm __BuildControlform1() {
            global::System.Web.UI.HtmlControls.HtmlForm @__ctrl;
            
            @__ctrl = new global::System.Web.UI.HtmlControls.HtmlForm();
            this.form1 = @__ctrl;
            @__ctrl.ID = "form1";
            global::System.Web.UI.HtmlControls.HtmlAnchor @__ctrl1 = this.__BuildControllnkMoodoID();

            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(@__ctrl1);
            global::System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl2 = this.__BuildControlhdnGeoAPIval();

            @__parser.AddParsedSubObject(@__ctrl2);
            global::System.Web.UI.WebControls.ContentPlaceHolder @__ctrl3 = this.__BuildControlBodyContentPlaceHolder();

            @__parser.AddParsedSubObject(@__ctrl3);
            global::System.Web.UI.WebControls.HiddenField @__ctrl4 = this.__BuildControlhdnDomain();

            @__parser.AddParsedSubObject(@__ctrl4);
            global::System.Web.UI.WebControls.HiddenField @__ctrl5 = this.__BuildControlhdnCurrentMenu();

            @__parser.AddParsedSubObject(@__ctrl5);
            global::System.Web.UI.WebControls.HiddenField @__ctrl6 = this.__BuildControlhdnFirstMenuID();

            @__parser.AddParsedSubObject(@__ctrl6);
            global::System.Web.UI.WebControls.HiddenField @__ctrl7 = this.__BuildControlhdnThirdMenuID();

            @__parser.AddParsedSubObject(@__ctrl7);
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl8 = this.__BuildControlLiSelID();

            @__parser.AddParsedSubObject(@__ctrl8);
            global::System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl9 = this.__BuildControldemo_ul();

            @__parser.AddParsedSubObject(@__ctrl9);
            global::System.Web.UI.WebControls.LinkButton @__ctrl10 = this.__BuildControllnkHome();

            @__parser.AddParsedSubObject(@__ctrl10);
            global::System.Web.UI.WebControls.LinkButton @__ctrl11 = this.__BuildControlLinkButton1();

            @__parser.AddParsedSubObject(@__ctrl11);
            @__ctrl.SetRenderMethodDelegate(new System.Web.UI.RenderMethod(this.__Renderform1));
            
            return @__ctrl;
        }
        
        private void __Renderform1(System.Web.UI.HtmlTextWriter __w, System.Web.UI.Control parameterContainer) {
            __w.Write("\r\n        <div class=\"headerBlock\">\r\n\r\n            \r\n            \r\n          " +
                    "  \r\n\r\n            <div class=\"homeIcon hidden\">\r\n                <a href=\"");
            __w.Write(this.hdnDomain.Value);
            __w.Write("/homepage.aspx\" title=\"\" class=\"Home\">Home</a>\r\n            </div>\r\n            <" +
                    "div class=\"headerTitle\">\r\n                <div class=\"greetings\">                " +
                    "                              \r\n                    <p title=\"");
            __w.Write(this.Session["CompanyName"]);
            __w.Write("\" class=\"welcome fbold\">");
            __w.Write(this.Session["CompanyName"]);
            __w.Write("</p>\r\n                    \r\n                     ");
            parameterContainer.Controls[0].RenderControl(__w);
            __w.Write("  \r\n                    <p title=\"");
            __w.Write(this.Session["EmpGreet"]);
            __w.Write(":");
            __w.Write(this.Session["NickName"]);
            __w.Write("\" class=\"welcome\" style=\"padding-top:0px;padding-bottom:0px;\">");
            __w.Write(this.Session["EmpGreet"]);
            __w.Write(":");
            __w.Write(this.Session["NickName"]);
            this.WriteUTF8ResourceString(__w, 1772, 352, true);
            parameterContainer.Controls[1].RenderControl(__w);
            __w.Write("\r\n\r\n        ");
            parameterContainer.Controls[2].RenderControl(__w);
            __w.Write("\r\n\r\n        ");
            parameterContainer.Controls[3].RenderControl(__w);
            __w.Write("\r\n        ");
            parameterContainer.Controls[4].RenderControl(__w);
            __w.Write("\r\n        ");
            parameterContainer.Controls[5].RenderControl(__w);
            __w.Write("\r\n\r\n        ");
            parameterContainer.Controls[6].RenderControl(__w);
            __w.Write("\r\n        ");
            parameterContainer.Controls[7].RenderControl(__w);
            __w.Write("\r\n        <!--/demo-html -->\r\n\r\n\r\n\r\n        <div clas" +
                    "s=\"mobile-bottom-nav\">\r\n            <div class=\"mobile-bottom-nav__item\">\r\n                " +
                    "<div class=\"mobile-bottom-nav__item-content\">\r\n                    <a href=\'");
            __w.Write(this.hdnDomain.Value);
            this.WriteUTF8ResourceString(__w, 2124, 571, true);
            parameterContainer.Controls[8].RenderControl(__w);
            this.WriteUTF8ResourceString(__w, 2695, 323, true);
            parameterContainer.Controls[9].RenderControl(__w);
            __w.Write("\r\n                </div>\r\n                <span class=\"footercolor\">Home</span>\r\n  " +
                    "          </div>\r\n            <div class=\"mobile-bottom-nav__item\">\r\n              " +
                    "  <div class=\"mobile-bottom-nav__item-content\">\r\n                    ");
            parameterContainer.Controls[10].RenderControl(__w);
            this.WriteUTF8ResourceString(__w, 3018, 383, true);
            __w.Write(this.hdnDomain.Value);
            __w.Write("/UserControls/spnInfo.ashx\" /></a>\r\n                </div>\r\n\r\n            </div" +
                    ">\r\n            \r\n        </div>\r\n    ");
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void __BuildControlTree(global::ASP.masterpg_master @__ctrl) {
            global::System.Web.UI.HtmlControls.HtmlHead @__ctrl2 = this.__BuildControl__control2();

            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));

            @__parser.AddParsedSubObject(@__ctrl2);
            global::System.Web.UI.HtmlControls.HtmlForm @__ctrl3 = this.__BuildControlform1();

            @__parser.AddParsedSubObject(@__ctrl3);
            @__ctrl.SetRenderMethodDelegate(new System.Web.UI.RenderMethod(this.__Render__control1));
        }
        
        private void __Render__control1(System.Web.UI.HtmlTextWriter __w, System.Web.UI.Control parameterContainer) {
            __w.Write("\r\n\r\n<!DOCTYPE html PUBLIC \"-//W3C//DTD XHTML 1.0 Transitional//EN\" \"http://ww" +
                    "w.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd\">\r\n<html lang=\"en\" xml:lang=\"en" +
                    "\" xmlns=\"http://www.w3.org/1999/xhtml\">\r\n");
            parameterContainer.Controls[0].RenderControl(__w);
            __w.Write("\r\n<body style=\"margin-top: 0; margin-left: 0; margin-right: 0\">\r\n    ");
            parameterContainer.Controls[1].RenderControl(__w);
            this.WriteUTF8ResourceString(__w, 3401, 1697, true);
            __w.Write(this.Page.ResolveClientUrl("~/navbar_files/jquery.popmenu.js"));
            this.WriteUTF8ResourceString(__w, 5098, 639, true);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            this.SetStringResourcePointer(global::ASP.masterpg_master.__stringResource, 0);
            this.__BuildControlTree(this);
        }
    }
}

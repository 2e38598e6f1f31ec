// Builders the generated page calls and no piece holds: the current organisation (as the second and third ones are built) and the qualification tab.
namespace ASP {
    public partial class candidate_candidatemaster_aspx {
        // The qualification tab, built like the other tabs from its controls' builders.
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlQualificationTab() {
            // The tab is a div with the form-steps job-application-form classes, stored in its
            // field so page code can reach it.
            var @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.QualificationTab = @__ctrl;
            @__ctrl.TemplateControl = this;
            @__ctrl.ID = "QualificationTab";
            @__ctrl.Attributes["class"] = "form-steps job-application-form";
            // Children go through AddParsedSubObject in the array's order, which is their order on
            // the page: label, highest qualification, specification, university, year, then the
            // percentage label.
            System.Web.UI.IParserAccessor @__parser = @__ctrl;
            foreach (System.Web.UI.Control c in new System.Web.UI.Control[] { __BuildControlLabel1(), __BuildControllblHighestQuali(), __BuildControltxtHighestQuali(), __BuildControllblHSpecification(), __BuildControltxtHSpecification(),
                __BuildControllblHUniversity(), __BuildControltxtHUniversity(), __BuildControllblHYear(), __BuildControltxtHYear(), __BuildControllblHPercentage() })
                @__parser.AddParsedSubObject(c);
            return @__ctrl;
        }

        /// <summary>
        /// DebuggerNonUserCode makes the debugger step over this builder.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabel4() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label4 = @__ctrl;
            // The skin is applied before the explicit properties below, so those values win over
            // the skin's.
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label4";
            // This is the numbering label of the first entry, shown in blue.
            @__ctrl.Text = "1.";
            @__ctrl.ForeColor = System.Drawing.Color.Blue;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblCOrgName() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            // lblCOrgName and txtCOrgName form the label and box pair for the current
            // organisation's name.
            this.lblCOrgName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblCOrgName";
            @__ctrl.Text = "Organization";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtCOrgName() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtCOrgName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtCOrgName";
            // MaxLength makes the browser stop typed input at 100 characters.
            @__ctrl.MaxLength = 100;
            @__ctrl.CssClass = "form-control";
            // ReadOnly false leaves the box editable.
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblCDesignation() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblCDesignation = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblCDesignation";
            @__ctrl.Text = "Designation";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtCDesigName() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            // txtCDesigName is the designation box paired with lblCDesignation.
            this.txtCDesigName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtCDesigName";
            @__ctrl.MaxLength = 100;
            @__ctrl.CssClass = "form-control";
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControl__control23() {
            // This label gets no ID and no field, so code can reach it only through its parent's
            // Controls.
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Text = "From Date";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtCFromDate() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtCFromDate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtCFromDate";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onchange", "OnDateTextCurrentChanged()");
            @__ctrl.CssClass = "form-control";
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlimgCFromDate() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            // An i element shown as a calendar icon; its ID is the one CalendarExtender2 names as
            // PopupButtonID.
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("i");
            this.imgCFromDate = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "fas fa-calendar-alt fa-2x");
            @__ctrl.ID = "imgCFromDate";
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private AjaxControlToolkit.CalendarExtender __BuildControlCalendarExtender2() {
            AjaxControlToolkit.CalendarExtender @__ctrl;
            @__ctrl = new AjaxControlToolkit.CalendarExtender();
            this.CalendarExtender2 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "CalendarExtender2";
            // PopupButtonID and TargetControlID refer to the IDs imgCFromDate and txtCFromDate, so
            // renaming either control breaks the popup.
            @__ctrl.PopupButtonID = "imgCFromDate";
            // Picked dates are written as dd-MMM-yyyy; the fifth of March appears as 05-Mar
            // followed by the four-digit year.
            @__ctrl.Format = "dd-MMM-yyyy";
            @__ctrl.Enabled = true;
            @__ctrl.TargetControlID = "txtCFromDate";
            return @__ctrl;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControl__control24() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this);
            // The To Date label pairs with the From Date label above.
            @__ctrl.Text = "To Date";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
    }
}

#pragma warning disable 1591

namespace ASP {
    
    
    /// <summary>
    /// candidatemaster_aspx class.
    /// </summary>
    /// <remarks>
    /// Auto-generated class.
    /// </remarks>
    public partial class candidate_candidatemaster_aspx : global::CandidateMaster, System.Web.IHttpHandler {
        
        /// <summary>
        /// Creates the to-date text box of the C set. DebuggerNonUserCode makes the debugger step
        /// over this builder, like every other builder here, when only user code is being debugged.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtCToDate() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            // A fresh instance is made on every call, so calling the builder twice would leave the
            // field pointing at the second box.
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            // Storing the instance in the page field lets the page's own code read and write this
            // box by name, and the returned reference is the same object.
            this.txtCToDate = @__ctrl;
            // Skin values are applied first, so the ID and CssClass set below override any skin
            // setting for the same properties rather than being overwritten by it.
            @__ctrl.ApplyStyleSheetSkin(this);
            // This ID must match the TargetControlID string in __BuildControlCalendarExtender3,
            // which finds the box by it.
            @__ctrl.ID = "txtCToDate";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onchange", "OnDateTextCurrentChanged()");
            // Because this is set after the skin, it replaces any CssClass the skin supplied
            // rather than adding to it.
            @__ctrl.CssClass = "form-control";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates an i element that serves as the clickable popup button for CalendarExtender3.
        /// Unlike the WebControls builders it makes no skin call, so only the attributes set here
        /// apply.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlimgCToDate() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            // The tag name passed to the constructor decides the rendered element, here an i
            // element with no content.
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("i");
            this.imgCToDate = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "fas fa-calendar-alt fa-2x");
            // This ID must equal the PopupButtonID string in __BuildControlCalendarExtender3, or
            // the popup loses its button.
            @__ctrl.ID = "imgCToDate";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the calendar extender for the C to-date box. It renders no visible markup of its
        /// own and instead attaches client behavior to the two controls it names by ID.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private AjaxControlToolkit.CalendarExtender __BuildControlCalendarExtender3() {
            AjaxControlToolkit.CalendarExtender @__ctrl;
            @__ctrl = new AjaxControlToolkit.CalendarExtender();
            this.CalendarExtender3 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "CalendarExtender3";
            // Clicking imgCToDate opens the popup. The value is resolved as a control ID, so
            // renaming that icon without changing this string detaches the button.
            @__ctrl.PopupButtonID = "imgCToDate";
            // A picked date is written as a two-digit day, an abbreviated month name and a
            // four-digit year joined by hyphens. Every date box on the page uses this same
            // pattern, so code that parses their text must expect it.
            @__ctrl.Format = "dd-MMM-yyyy";
            // With Enabled false the extender would attach nothing, and the box would keep working
            // only as a plain text field.
            @__ctrl.Enabled = true;
            // The chosen date is written into txtCToDate, so this string must match that box's ID
            // exactly.
            @__ctrl.TargetControlID = "txtCToDate";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the caption label for the C CTC amount box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblCDispCTC() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblCDispCTC = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblCDispCTC";
            @__ctrl.Text = "CTC Amount";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the C CTC amount box. It has no keypress script, unlike the years and months
        /// boxes, so any characters up to the length cap can be typed.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtCCTCAmt() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtCCTCAmt = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtCCTCAmt";
            // MaxLength renders as the input's maxlength attribute, which stops the browser from
            // accepting more than 50 characters as the user types.
            @__ctrl.MaxLength = 50;
            @__ctrl.CssClass = "form-control";
            // ReadOnly stays false because a read-only TextBox ignores the value posted back, and
            // edits to the amount would then be lost on the server.
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the C set's total experience, which is entered as two boxes, one for years
        /// and one for months.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblCTotExp() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblCTotExp = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblCTotExp";
            @__ctrl.Text = "Total Experience";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the C years box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblCYears() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblCYears = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblCYears";
            @__ctrl.Text = "Years";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the years half of the C total experience.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtCYears() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtCYears = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtCYears";
            // Two characters allow values from 0 up to 99 when only digits get through. For
            // example, 12 fits, but 120 is cut off at the third keystroke.
            @__ctrl.MaxLength = 2;
            @__ctrl.CssClass = "form-control";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onkeypress", "return CheckNumber();");
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the C months box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblCMonths() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblCMonths = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblCMonths";
            @__ctrl.Text = "Months";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the months half of the C total experience. It is built the same way as the years
        /// box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtCMonths() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtCMonths = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtCMonths";
            // Nothing in this builder limits months to 0 through 11. Two characters still allow a
            // value such as 18 to be typed.
            @__ctrl.MaxLength = 2;
            @__ctrl.CssClass = "form-control";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onkeypress", "return CheckNumber();");
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the C remark box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblCRemark() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblCRemark = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblCRemark";
            @__ctrl.Text = "Remark";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the C remark box as a single-line input, because no TextMode is set.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtCRemark() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtCRemark = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtCRemark";
            // The 255-character browser cap is the largest on this page. The name and designation
            // boxes allow 100 characters, and the amount boxes allow 50.
            @__ctrl.MaxLength = 255;
            @__ctrl.CssClass = "form-control";
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the blue "2." label, which is built immediately before the S set's builders.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabel5() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label5 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label5";
            // The label text is fixed here and is not derived from any count of sets.
            @__ctrl.Text = "2.";
            // ForeColor renders as an inline color style. Because it is set after the skin call,
            // it overrides any skin color.
            @__ctrl.ForeColor = System.Drawing.Color.Blue;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the S organization box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblSOrgName() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblSOrgName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblSOrgName";
            @__ctrl.Text = "Organization";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the S organization name box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtSOrgName() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtSOrgName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtSOrgName";
            // A 100-character cap, shared with the designation boxes and the T organization box.
            @__ctrl.MaxLength = 100;
            @__ctrl.CssClass = "form-control";
            // Kept editable so that the posted value is accepted on postback.
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the S designation box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblSDesignation() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblSDesignation = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblSDesignation";
            @__ctrl.Text = "Designation";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the S designation box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtSDesigName() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtSDesigName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtSDesigName";
            @__ctrl.MaxLength = 100;
            @__ctrl.CssClass = "form-control";
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the S set's From Date caption. It gets no ID and is not stored in a field, so
        /// page code cannot reach it by name, and ASP.NET assigns an automatic ID only if rendering
        /// needs one.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControl__control25() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Text = "From Date";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the S from-date box. It shares its onchange script with the S to-date box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtSFromDate() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtSFromDate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtSFromDate";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onchange", "OnDateTextSecondChanged()");
            @__ctrl.CssClass = "form-control";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the icon that opens the S from-date calendar.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlimgSFromDate() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("i");
            this.imgSFromDate = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "fas fa-calendar-alt fa-2x");
            // This ID must match PopupButtonID in __BuildControlCalendarExtender4.
            @__ctrl.ID = "imgSFromDate";
            return @__ctrl;
        }
        
        /// <summary>
        /// Pairs imgSFromDate with txtSFromDate. Each date box has its own extender, so the popups
        /// open and write independently.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private AjaxControlToolkit.CalendarExtender __BuildControlCalendarExtender4() {
            AjaxControlToolkit.CalendarExtender @__ctrl;
            @__ctrl = new AjaxControlToolkit.CalendarExtender();
            this.CalendarExtender4 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "CalendarExtender4";
            // The button ID here and the target ID below must both name controls that the extender
            // can find by ID.
            @__ctrl.PopupButtonID = "imgSFromDate";
            @__ctrl.Format = "dd-MMM-yyyy";
            @__ctrl.Enabled = true;
            // A picked date replaces whatever text was in txtSFromDate.
            @__ctrl.TargetControlID = "txtSFromDate";
            return @__ctrl;
        }
        
        /// <summary>
        /// S set To Date caption, which has no ID and no field, like the From Date caption.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControl__control26() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Text = "To Date";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the S to-date box. It uses the same script hook as the S from-date box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtSToDate() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtSToDate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtSToDate";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onchange", "OnDateTextSecondChanged()");
            @__ctrl.CssClass = "form-control";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the icon that opens the S to-date calendar.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlimgSToDate() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("i");
            this.imgSToDate = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "fas fa-calendar-alt fa-2x");
            // This ID must match PopupButtonID in __BuildControlCalendarExtender5.
            @__ctrl.ID = "imgSToDate";
            return @__ctrl;
        }
        
        /// <summary>
        /// Pairs imgSToDate with txtSToDate in the same dd-MMM-yyyy pattern as the other extenders.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private AjaxControlToolkit.CalendarExtender __BuildControlCalendarExtender5() {
            AjaxControlToolkit.CalendarExtender @__ctrl;
            @__ctrl = new AjaxControlToolkit.CalendarExtender();
            this.CalendarExtender5 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "CalendarExtender5";
            @__ctrl.PopupButtonID = "imgSToDate";
            @__ctrl.Format = "dd-MMM-yyyy";
            @__ctrl.Enabled = true;
            // It targets the S to-date box, not the from-date box, so swapping these strings
            // between extenders would cross the popups.
            @__ctrl.TargetControlID = "txtSToDate";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the S CTC amount box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblSDispCTC() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblSDispCTC = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblSDispCTC";
            @__ctrl.Text = "CTC Amount";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the S CTC amount box, with the same 50-character cap and no keypress filter, as
        /// in the C set.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtSCTCAmt() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtSCTCAmt = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtSCTCAmt";
            @__ctrl.MaxLength = 50;
            @__ctrl.CssClass = "form-control";
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the S total experience pair.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblSTotExp() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblSTotExp = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblSTotExp";
            @__ctrl.Text = "Total Experience";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the S years box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblSYears() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblSYears = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblSYears";
            @__ctrl.Text = "Years";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the S years box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtSYears() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtSYears = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtSYears";
            @__ctrl.MaxLength = 2;
            @__ctrl.CssClass = "form-control";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onkeypress", "return CheckNumber();");
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the S months box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblSMonths() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblSMonths = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblSMonths";
            @__ctrl.Text = "Months";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the S months box. Its two-character cap allows up to 99.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtSMonths() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtSMonths = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtSMonths";
            @__ctrl.MaxLength = 2;
            @__ctrl.CssClass = "form-control";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onkeypress", "return CheckNumber();");
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the S remark box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblSRemark() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblSRemark = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblSRemark";
            @__ctrl.Text = "Remark";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the S remark box with the same 255-character cap as the other remark boxes.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtSRemark() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtSRemark = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtSRemark";
            @__ctrl.MaxLength = 255;
            @__ctrl.CssClass = "form-control";
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the blue "3." label, which is built immediately before the T set's builders.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControlLabel6() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Label6 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Label6";
            @__ctrl.Text = "3.";
            // The inline blue color overrides any skin color because it is set after
            // ApplyStyleSheetSkin.
            @__ctrl.ForeColor = System.Drawing.Color.Blue;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the T organization box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblTOrgName() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTOrgName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTOrgName";
            @__ctrl.Text = "Organization";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the T organization name box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtTOrgName() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtTOrgName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtTOrgName";
            // A 100-character browser cap, the same as the S organization box.
            @__ctrl.MaxLength = 100;
            @__ctrl.CssClass = "form-control";
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the T designation box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblTDesignation() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTDesignation = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTDesignation";
            @__ctrl.Text = "Designation";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the T designation box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtTDesigName() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtTDesigName = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtTDesigName";
            @__ctrl.MaxLength = 100;
            @__ctrl.CssClass = "form-control";
            // Left editable so that a postback keeps the user's typed designation.
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// T set From Date caption. Without an ID or field it is reachable only through the control
        /// tree, not by name.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControl__control27() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Text = "From Date";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the T from-date box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtTFromDate() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtTFromDate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtTFromDate";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onchange", "OnDateTextThirdChanged()");
            @__ctrl.CssClass = "form-control";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the icon that opens the T from-date calendar.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlimgTFromDate() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("i");
            this.imgTFromDate = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "fas fa-calendar-alt fa-2x");
            // This ID must match PopupButtonID in __BuildControlCalendarExtender6.
            @__ctrl.ID = "imgTFromDate";
            return @__ctrl;
        }
        
        /// <summary>
        /// Pairs imgTFromDate with txtTFromDate.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private AjaxControlToolkit.CalendarExtender __BuildControlCalendarExtender6() {
            AjaxControlToolkit.CalendarExtender @__ctrl;
            @__ctrl = new AjaxControlToolkit.CalendarExtender();
            this.CalendarExtender6 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "CalendarExtender6";
            @__ctrl.PopupButtonID = "imgTFromDate";
            // The same date pattern as the C and S extenders, so all dates on the page share one
            // text form.
            @__ctrl.Format = "dd-MMM-yyyy";
            @__ctrl.Enabled = true;
            @__ctrl.TargetControlID = "txtTFromDate";
            return @__ctrl;
        }
        
        /// <summary>
        /// T set To Date caption, with no ID and no field.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControl__control28() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Text = "To Date";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the T to-date box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtTToDate() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtTToDate = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtTToDate";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onchange", "OnDateTextThirdChanged()");
            @__ctrl.CssClass = "form-control";
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the icon that opens the T to-date calendar.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlimgTToDate() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("i");
            this.imgTToDate = @__ctrl;
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("class", "fas fa-calendar-alt fa-2x");
            // This ID must match PopupButtonID in __BuildControlCalendarExtender7.
            @__ctrl.ID = "imgTToDate";
            return @__ctrl;
        }
        
        /// <summary>
        /// Pairs imgTToDate with txtTToDate. It is the last date extender built here.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private AjaxControlToolkit.CalendarExtender __BuildControlCalendarExtender7() {
            AjaxControlToolkit.CalendarExtender @__ctrl;
            @__ctrl = new AjaxControlToolkit.CalendarExtender();
            this.CalendarExtender7 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "CalendarExtender7";
            @__ctrl.PopupButtonID = "imgTToDate";
            @__ctrl.Format = "dd-MMM-yyyy";
            @__ctrl.Enabled = true;
            // The target must be txtTToDate. Pointing it at the from-date box would give that box
            // two popups and leave this box with none.
            @__ctrl.TargetControlID = "txtTToDate";
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the T CTC amount box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblTDispCTC() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTDispCTC = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTDispCTC";
            @__ctrl.Text = "CTC Amount";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the T CTC amount box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtTCTCAmt() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtTCTCAmt = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtTCTCAmt";
            // The 50-character cap applies only to typing in the browser. Unlike the years and
            // months boxes, no keypress script limits the characters.
            @__ctrl.MaxLength = 50;
            @__ctrl.CssClass = "form-control";
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the T total experience pair.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblTTotExp() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTTotExp = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTTotExp";
            @__ctrl.Text = "Total Experience";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the T years box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblTYears() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTYears = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTYears";
            @__ctrl.Text = "Years";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the T years box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtTYears() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtTYears = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtTYears";
            @__ctrl.MaxLength = 2;
            @__ctrl.CssClass = "form-control";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onkeypress", "return CheckNumber();");
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the T months box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblTMonths() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTMonths = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTMonths";
            @__ctrl.Text = "Months";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the T months box, which is built exactly like the T years box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtTMonths() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtTMonths = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtTMonths";
            @__ctrl.MaxLength = 2;
            @__ctrl.CssClass = "form-control";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("onkeypress", "return CheckNumber();");
            return @__ctrl;
        }
        
        /// <summary>
        /// Caption for the T remark box.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label __BuildControllblTRemark() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.lblTRemark = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "lblTRemark";
            @__ctrl.Text = "Remark";
            ((System.Web.UI.IAttributeAccessor)(@__ctrl)).SetAttribute("for", "exampleInputEmail1");
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates the T remark box. It is the last control built here.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox __BuildControltxtTRemark() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.txtTRemark = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "txtTRemark";
            // A 255-character browser cap, the same as the C and S remark boxes.
            @__ctrl.MaxLength = 255;
            @__ctrl.CssClass = "form-control";
            // Kept editable so that the remark posted back is accepted by the server.
            @__ctrl.ReadOnly = false;
            return @__ctrl;
        }
    }
}

#pragma warning restore 1591

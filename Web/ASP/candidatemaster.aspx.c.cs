/*
 * Builds part of the candidate page's control tree in code. One method assembles an upload
 * section: a div holding six rows of label, file upload, hyperlink and image button, then a check
 * box and a submit button. Every other method creates a single control, stores it in a page field,
 * sets TemplateControl to the page and gives it an ID. Inside the section builder, order matters:
 * children render in the order they are added, and literal strings carry the markup that closes
 * one row and opens the next. The hidden fields start empty except three with initial values,
 * which a postback replaces with the posted value.
 */
using System;
using System.Data.SqlClient;
using System.Web;
using System.Web.UI;
using System.Web.Services;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;


namespace ASP
{
    public partial class candidate_candidatemaster_aspx : global::CandidateMaster, System.Web.IHttpHandler
    {

        // -------------------Page UI creation---------------------//
        private System.Web.UI.HtmlControls.HtmlGenericControl __BuildControlUploadTab()
        {
            // Builds the section div with ID UploadTab and two CSS classes. It stores the div in
            // the page's UploadTab field, then returns the same object, so the field and the
            // returned control are one instance.
            System.Web.UI.HtmlControls.HtmlGenericControl __ctrl;
            __ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("div");
            this.UploadTab = __ctrl;
            // TemplateControl points the control at this page, so relative paths and resources
            // resolve against it.
            __ctrl.TemplateControl = this;
            __ctrl.ID = "UploadTab";
            __ctrl.Attributes.Add("class", "form-steps job-application-form");
            // AddParsedSubObject is the page parser's entry point; for this div it appends each
            // object to Controls in call order, which becomes the render order.
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            // These locals hold each child only between its build call and its add call; nothing
            // reads them afterwards.
            System.Web.UI.WebControls.Label resumeLabel;
            System.Web.UI.WebControls.FileUpload resumeUpload;
            System.Web.UI.WebControls.HyperLink resumeLink;
            System.Web.UI.WebControls.ImageButton resumeDelete;
            System.Web.UI.WebControls.Label canDoc1Label;
            System.Web.UI.WebControls.FileUpload canDoc1Upload;
            System.Web.UI.WebControls.HyperLink canDoc1Link;
            System.Web.UI.WebControls.ImageButton canDoc1Delete;
            System.Web.UI.WebControls.Label canDoc2Label;
            System.Web.UI.WebControls.FileUpload canDoc2Upload;
            System.Web.UI.WebControls.HyperLink canDoc2Link;
            System.Web.UI.WebControls.ImageButton canDoc2Delete;
            System.Web.UI.WebControls.Label canDoc3Label;
            System.Web.UI.WebControls.FileUpload canDoc3Upload;
            System.Web.UI.WebControls.HyperLink canDoc3Link;
            System.Web.UI.WebControls.ImageButton canDoc3Delete;
            System.Web.UI.WebControls.Label canDoc4Label;
            System.Web.UI.WebControls.FileUpload canDoc4Upload;
            System.Web.UI.WebControls.HyperLink canDoc4Link;
            System.Web.UI.WebControls.ImageButton canDoc4Delete;
            System.Web.UI.WebControls.Label canDoc5Label;
            System.Web.UI.WebControls.FileUpload canDoc5Upload;
            System.Web.UI.WebControls.HyperLink canDoc5Link;
            System.Web.UI.WebControls.ImageButton canDoc5Delete;
            System.Web.UI.WebControls.CheckBox declarationCheck;
            System.Web.UI.WebControls.Button submitButton;
            // The markup before the first row comes from the page's resource block rather than an
            // inline string. The two numbers are an offset and size into that block and must stay
            // in step with it.
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(44518, 289, true));
            // First row: whatever the label, upload, link and image-button builders return is
            // added unchanged, so any settings or event wiring on those controls live in those
            // builders.
            resumeLabel = this.__BuildControllbl_ResumeFile();
            __parser.AddParsedSubObject(resumeLabel);
            // Whitespace literals between controls only reproduce the markup's line breaks;
            // removing them changes spacing in the rendered HTML, not behaviour.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            resumeUpload = this.__BuildControltxt_ResumeFile();
            __parser.AddParsedSubObject(resumeUpload);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            resumeLink = this.__BuildControllnktxt_ResumeFile();
            __parser.AddParsedSubObject(resumeLink);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            resumeDelete = this.__BuildControlimgDelFile();
            __parser.AddParsedSubObject(resumeDelete);
            // Closes the current row's two divs and opens the next row with a full-width column.
            // The closing tags pair with markup opened earlier, so moving a control across one of
            // these literals moves it into another row.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            // The second row repeats the same four-control pattern with builders numbered 1. Rows
            // numbered 2 to 5 below follow it exactly, each separated by the same close-and-open
            // literal.
            canDoc1Label = this.__BuildControllblCanDocument1();
            __parser.AddParsedSubObject(canDoc1Label);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc1Upload = this.__BuildControlfuCanDocument1();
            __parser.AddParsedSubObject(canDoc1Upload);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc1Link = this.__BuildControlhlCanDoc1();
            __parser.AddParsedSubObject(canDoc1Link);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc1Delete = this.__BuildControlimgbtnCanDoc1();
            __parser.AddParsedSubObject(canDoc1Delete);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            // Row numbered 2, same layout as the row above.
            canDoc2Label = this.__BuildControllblCanDocument2();
            __parser.AddParsedSubObject(canDoc2Label);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc2Upload = this.__BuildControlfuCanDocument2();
            __parser.AddParsedSubObject(canDoc2Upload);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc2Link = this.__BuildControlhlCanDoc2();
            __parser.AddParsedSubObject(canDoc2Link);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc2Delete = this.__BuildControlimgbtnCanDoc2();
            __parser.AddParsedSubObject(canDoc2Delete);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            // Row numbered 3; its literal before and after match the others, so the rows stay the
            // same height and nesting.
            canDoc3Label = this.__BuildControllblCanDocument3();
            __parser.AddParsedSubObject(canDoc3Label);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc3Upload = this.__BuildControlfuCanDocument3();
            __parser.AddParsedSubObject(canDoc3Upload);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc3Link = this.__BuildControlhlCanDoc3();
            __parser.AddParsedSubObject(canDoc3Link);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc3Delete = this.__BuildControlimgbtnCanDoc3();
            __parser.AddParsedSubObject(canDoc3Delete);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            // Row numbered 4.
            canDoc4Label = this.__BuildControllblCanDocument4();
            __parser.AddParsedSubObject(canDoc4Label);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc4Upload = this.__BuildControlfuCanDocument4();
            __parser.AddParsedSubObject(canDoc4Upload);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc4Link = this.__BuildControlhlCanDoc4();
            __parser.AddParsedSubObject(canDoc4Link);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc4Delete = this.__BuildControlimgbtnCanDoc4();
            __parser.AddParsedSubObject(canDoc4Delete);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            // Row numbered 5, the last upload row; the literal after it differs from the earlier
            // separators.
            canDoc5Label = this.__BuildControllblCanDocument5();
            __parser.AddParsedSubObject(canDoc5Label);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc5Upload = this.__BuildControlfuCanDocument5();
            __parser.AddParsedSubObject(canDoc5Upload);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc5Link = this.__BuildControlhlCanDoc5();
            __parser.AddParsedSubObject(canDoc5Link);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                    "));
            canDoc5Delete = this.__BuildControlimgbtnCanDoc5();
            __parser.AddParsedSubObject(canDoc5Delete);
            // After the fifth row, this literal adds a line break before opening the row for the
            // check box, setting it apart from the upload rows.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <br />\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    "));
            // The check box is added after all upload rows and before the button, so it renders
            // between them.
            declarationCheck = this.__BuildControlchkDeclaration();
            __parser.AddParsedSubObject(declarationCheck);
            // Closes the check-box row and opens a plain div with no column class to hold the
            // submit button.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </div>\r\n                            </div>\r\n                            <div>\r\n                                "));
            submitButton = this.__BuildControlbtnSubmit();
            __parser.AddParsedSubObject(submitButton);
            // Closes the button's div and leaves trailing whitespace. The closing tag of UploadTab
            // itself is written by HtmlGenericControl when it renders, not by these literals.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                            </div>\r\n                            \r\n                        "));
            // The returned div carries every child added above; the caller places it in its own
            // parent.
            return __ctrl;
        }

        private System.Web.UI.WebControls.Button __BuildControlbtnNext()
        {
            // Creates the Next button and stores it in btnNext. ApplyStyleSheetSkin applies the
            // page's stylesheet theme skin first, so the explicit width, class and text set below
            // override any matching skin values.
            System.Web.UI.WebControls.Button __ctrl;
            __ctrl = new System.Web.UI.WebControls.Button();
            this.btnNext = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ApplyStyleSheetSkin(this);
            // The ID feeds the button's UniqueID, which is the key its postback arrives under. If
            // the ID differs between requests, the Click event is not matched to this button.
            __ctrl.ID = "btnNext";
            // Fixed at 115 pixels and rendered as an inline width style.
            __ctrl.Width = new System.Web.UI.WebControls.Unit(115D, System.Web.UI.WebControls.UnitType.Pixel);
            // The two space-separated classes are written as a single class attribute.
            __ctrl.CssClass = "nextbtn btn";
            __ctrl.Text = "Next";
            // With an empty ToolTip, no title attribute is written.
            __ctrl.ToolTip = "";
            // The cursor style goes through the Attributes collection rather than the typed Style
            // property.
            __ctrl.Attributes.Add("Style", "cursor: pointer");
            // Visible is already true by default; page code can still hide the button later in the
            // request.
            __ctrl.Visible = true;
            // When this button posts the form, ASP.NET raises Click during postback event
            // handling, which calls btnNext_Click on this page. That happens after the posted
            // values of the hidden fields below are loaded.
            __ctrl.Click += new System.EventHandler(this.btnNext_Click);
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnPhotoFileName()
        {
            // Hidden field stored in hdnPhotoFileName with no initial value. Like every
            // HiddenField here, it is written as an input in the form and takes the posted value
            // on postback.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnPhotoFileName = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnPhotoFileName";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnPhoto()
        {
            // Hidden field stored in hdnPhoto. It starts empty, so on the first request page code
            // reading Value sees an empty string unless it assigns one.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnPhoto = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnPhoto";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnCandidateID()
        {
            // Hidden field stored in hdnCandidateID. Its value is whatever page code assigns or
            // the browser posts back.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnCandidateID = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnCandidateID";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnUploadedFile()
        {
            // Hidden field stored in hdnUploadedFile, empty at creation.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnUploadedFile = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnUploadedFile";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnClnkAttach1()
        {
            // Hidden field stored in hdnClnkAttach1; it is one of three fields whose IDs differ
            // only in their first letter after hdn.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnClnkAttach1 = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnClnkAttach1";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnSlnkAttach1()
        {
            // Hidden field stored in hdnSlnkAttach1, empty at creation.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnSlnkAttach1 = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnSlnkAttach1";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnTlnkAttach1()
        {
            // Hidden field stored in hdnTlnkAttach1, empty at creation.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnTlnkAttach1 = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnTlnkAttach1";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnTabName()
        {
            // Hidden field stored in hdnTabName. It is separate from hdnTab below, which is the
            // one with an initial value.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnTabName = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnTabName";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControltxtHFld()
        {
            // Hidden field stored in txtHFld. Despite the txt prefix, it is a HiddenField, not a
            // text box.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.txtHFld = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "txtHFld";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnOrgName()
        {
            // Hidden field stored in hdnOrgName, empty at creation.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnOrgName = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnOrgName";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnAction()
        {
            // Hidden field stored in hdnAction.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnAction = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnAction";
            // Starts as edit. On a postback that includes this field, the posted value replaces
            // it, so the default is only certain on the first render.
            __ctrl.Value = "edit";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnIsMobileMandatory()
        {
            // Hidden field stored in hdnIsMobileMandatory. It has no default, so code reading it
            // must handle an empty string.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsMobileMandatory = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnIsMobileMandatory";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnTab()
        {
            // Hidden field stored in hdnTab.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnTab = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnTab";
            // Starts as the string 1, not a number. Code comparing it numerically must parse it,
            // and a posted value can replace it on any postback.
            __ctrl.Value = "1";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnIsEmailMandatory()
        {
            // Hidden field stored in hdnIsEmailMandatory, empty until assigned or posted.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsEmailMandatory = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnIsEmailMandatory";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnIsAddressMandatory()
        {
            // Hidden field stored in hdnIsAddressMandatory, empty until assigned or posted.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsAddressMandatory = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnIsAddressMandatory";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnIsCityMandatory()
        {
            // Hidden field stored in hdnIsCityMandatory, empty until assigned or posted.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsCityMandatory = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnIsCityMandatory";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnIsPincodeMandatory()
        {
            // Hidden field stored in hdnIsPincodeMandatory, empty until assigned or posted.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsPincodeMandatory = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnIsPincodeMandatory";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnIsCanDoc1Mandatory()
        {
            // First of five hidden fields whose IDs carry the numbers 1 to 5, the same numbers as
            // the upload rows' builders.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsCanDoc1Mandatory = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnIsCanDoc1Mandatory";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnIsCanDoc2Mandatory()
        {
            // Hidden field stored in hdnIsCanDoc2Mandatory, empty at creation.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsCanDoc2Mandatory = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnIsCanDoc2Mandatory";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnIsCanDoc3Mandatory()
        {
            // Hidden field stored in hdnIsCanDoc3Mandatory, empty at creation.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsCanDoc3Mandatory = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnIsCanDoc3Mandatory";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnIsCanDoc4Mandatory()
        {
            // Hidden field stored in hdnIsCanDoc4Mandatory, empty at creation.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsCanDoc4Mandatory = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnIsCanDoc4Mandatory";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnIsCanDoc5Mandatory()
        {
            // Hidden field stored in hdnIsCanDoc5Mandatory, the last of the numbered set.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnIsCanDoc5Mandatory = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnIsCanDoc5Mandatory";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnDeleteResume()
        {
            // Hidden field stored in hdnDeleteResume, empty at creation.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnDeleteResume = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnDeleteResume";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnCanDoc1()
        {
            // Starts a set of five hidden fields, hdnCanDoc1 to hdnCanDoc5. Each is built the same
            // way and differs only in field and ID.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnCanDoc1 = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnCanDoc1";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnCanDoc2()
        {
            // Hidden field stored in hdnCanDoc2.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnCanDoc2 = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnCanDoc2";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnCanDoc3()
        {
            // Hidden field stored in hdnCanDoc3.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnCanDoc3 = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnCanDoc3";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnCanDoc4()
        {
            // Hidden field stored in hdnCanDoc4.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnCanDoc4 = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnCanDoc4";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnCanDoc5()
        {
            // Hidden field stored in hdnCanDoc5.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnCanDoc5 = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnCanDoc5";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnDelCanDoc1()
        {
            // Starts a second set of five, hdnDelCanDoc1 to hdnDelCanDoc5. All are empty at
            // creation and filled only by page code or by the post.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnDelCanDoc1 = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnDelCanDoc1";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnDelCanDoc2()
        {
            // Hidden field stored in hdnDelCanDoc2.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnDelCanDoc2 = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnDelCanDoc2";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnDelCanDoc3()
        {
            // Hidden field stored in hdnDelCanDoc3.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnDelCanDoc3 = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnDelCanDoc3";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnDelCanDoc4()
        {
            // Hidden field stored in hdnDelCanDoc4.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnDelCanDoc4 = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnDelCanDoc4";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnDelCanDoc5()
        {
            // Hidden field stored in hdnDelCanDoc5.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnDelCanDoc5 = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnDelCanDoc5";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnAllowNoOfDigitforMobile()
        {
            // Hidden field stored in hdnAllowNoOfDigitforMobile. Its value is a string, so a digit
            // count read from it must be parsed, and an empty value must be handled.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnAllowNoOfDigitforMobile = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnAllowNoOfDigitforMobile";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnCanUniqueKeyValidate()
        {
            // Hidden field stored in hdnCanUniqueKeyValidate, empty at creation.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnCanUniqueKeyValidate = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnCanUniqueKeyValidate";
            return __ctrl;
        }

        private System.Web.UI.WebControls.HiddenField __BuildControlhdnProgressWidth()
        {
            // Hidden field stored in hdnProgressWidth.
            System.Web.UI.WebControls.HiddenField __ctrl;
            __ctrl = new System.Web.UI.WebControls.HiddenField();
            this.hdnProgressWidth = __ctrl;
            __ctrl.TemplateControl = this;
            __ctrl.ID = "hdnProgressWidth";
            // Starts as the string 20. Any numeric use must parse it, and a posted value replaces
            // it on postback, so later requests may carry a different number.
            __ctrl.Value = "20";
            return __ctrl;
        }
    }
}

/*
 * Builds the server controls for the candidate form's preference tab, the resume upload and five
 * document upload slots, and the declaration checkbox and submit button. Each builder here creates
 * its control through one of the shared factory helpers, assigns it to the page field of the same
 * name, and returns that same instance, so the field is usable once the builder has run. The
 * preference tab builder calls the field builders in a fixed order and puts literal markup between
 * them through AddField, so the call order is the order of fields in the rendered page. The remove
 * buttons are wired to the CandidateMaster click handlers that reset the matching upload slot.
 */
using System.Drawing;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

namespace ASP
{
    public partial class candidate_candidatemaster_aspx : CandidateMaster
    {
        /// <summary>
        /// Pure whitespace placed between a label and its input so the rendered HTML keeps its
        /// indentation; it opens and closes no element.
        /// </summary>
        private const string FieldIndent = "\r\n                                    ";
        /// <summary>
        /// Closes the current col-md-12 column and its row, then opens a new full-width row and
        /// column, so it assumes the field before it sits inside exactly one such open pair and
        /// leaves the next field inside a fresh one.
        /// </summary>
        private const string NextRow = "\r\n                                </div>\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    ";
        /// <summary>
        /// Same div structure as NextRow; only the extra blank line between the rows differs in the
        /// output.
        /// </summary>
        private const string NextRowAfterGap = "\r\n                                </div>\r\n                            </div>\r\n\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    ";
        /// <summary>
        /// Relative path, so the browser resolves it against the page's own URL.
        /// </summary>
        private const string AttachmentRemoveImage = "../images/remove.jpg";

        #region Builder Helpers

        /// <summary>
        /// The skin is applied before the properties are set, so the explicit ID, MaxLength and
        /// CssClass win over any skin values; a maxLength of 0 would mean no limit for a TextBox.
        /// </summary>
        private TextBox CreateFormTextBox(string id, int maxLength)
        {
            TextBox textBox = new TextBox();
            textBox.ApplyStyleSheetSkin(this);
            textBox.ID = id;
            textBox.MaxLength = maxLength;
            textBox.CssClass = "form-control";
            textBox.ReadOnly = false;
            return textBox;
        }

        /// <summary>
        /// Every label made here gets the same fixed for attribute value, whatever its id.
        /// </summary>
        private Label CreateFieldLabel(string id, string text)
        {
            Label label = new Label();
            label.ApplyStyleSheetSkin(this);
            label.ID = id;
            label.Text = text;
            label.Attributes["for"] = "exampleInputEmail1";
            return label;
        }

        /// <summary>
        /// All five document labels start with the same text, and the class is set through CssClass
        /// rather than a for attribute.
        /// </summary>
        private Label CreateDocumentLabel(string id)
        {
            Label label = new Label();
            label.ApplyStyleSheetSkin(this);
            label.ID = id;
            label.CssClass = "exampleInputEmail1";
            label.Text = "Document 1";
            return label;
        }

        /// <summary>
        /// Only the skin, class and ID are set here.
        /// </summary>
        private FileUpload CreateFileUpload(string id)
        {
            FileUpload upload = new FileUpload();
            upload.ApplyStyleSheetSkin(this);
            upload.CssClass = "form-control";
            upload.ID = id;
            return upload;
        }

        /// <summary>
        /// Through the parser interface a lone literal child becomes the link's Text, so the
        /// bracketed placeholder is shown until other code assigns Text; the colour is RGB
        /// 0,102,153 and the link opens in a new window.
        /// </summary>
        private HyperLink CreateAttachmentLink(string id, string placeholderText)
        {
            HyperLink link = new HyperLink();
            link.ApplyStyleSheetSkin(this);
            link.Font.Bold = false;
            link.ForeColor = Color.FromArgb(0, 102, 153);
            link.ID = id;
            link.Target = "_blank";
            ((IParserAccessor)link).AddParsedSubObject(new LiteralControl(placeholderText));
            return link;
        }

        /// <summary>
        /// The 14 by 14 pixel image is aligned to the middle so it sits inline with the attachment
        /// link; onClick is attached here, so a click posts back and runs the given handler.
        /// </summary>
        private ImageButton CreateRemoveButton(string id, ImageClickEventHandler onClick)
        {
            ImageButton button = new ImageButton();
            button.ApplyStyleSheetSkin(this);
            button.ID = id;
            button.ImageUrl = AttachmentRemoveImage;
            button.Height = Unit.Pixel(14);
            button.Width = Unit.Pixel(14);
            button.ToolTip = "Remove Attachment";
            button.Attributes["Style"] = "vertical-align: middle;";
            button.Click += onClick;
            return button;
        }

        /// <summary>
        /// Appends label, indent, input and then closingMarkup in that order; closingMarkup must
        /// close whatever column or row was open before the label and open the next one, or the
        /// rendered divs no longer balance.
        /// </summary>
        private static void AddField(IParserAccessor parent, Control label, Control input, string closingMarkup)
        {
            parent.AddParsedSubObject(label);
            parent.AddParsedSubObject(new LiteralControl(FieldIndent));
            parent.AddParsedSubObject(input);
            parent.AddParsedSubObject(new LiteralControl(closingMarkup));
        }

        #endregion

        #region Preference Tab

        /// <summary>
        /// The field is assigned before the return so the page field and the control added to the
        /// tab are the same instance; the remark allows up to 1000 characters.
        /// </summary>
        private TextBox __BuildControltxtMediRemark()
        {
            txtMediRemark = CreateFormTextBox("txtMediRemark", 1000);
            return txtMediRemark;
        }

        private Label __BuildControllblEmergCPName()
        {
            lblEmergCPName = CreateFieldLabel("lblEmergCPName", "Reference Contact Person Name");
            return lblEmergCPName;
        }

        private TextBox __BuildControltxtEmergCPName()
        {
            // Contact person name is limited to 40 characters.
            txtEmergCPName = CreateFormTextBox("txtEmergCPName", 40);
            return txtEmergCPName;
        }

        private Label __BuildControllblEmergCPNo()
        {
            lblEmergCPNo = CreateFieldLabel("lblEmergCPNo", "Reference Contact Number");
            return lblEmergCPNo;
        }

        private TextBox __BuildControltxtEmergCPNo()
        {
            // Contact number is limited to 10 characters.
            txtEmergCPNo = CreateFormTextBox("txtEmergCPNo", 10);
            return txtEmergCPNo;
        }

        private Label __BuildControllblEmergCPRelation()
        {
            lblEmergCPRelation = CreateFieldLabel("lblEmergCPRelation", "Reference Relation");
            return lblEmergCPRelation;
        }

        private TextBox __BuildControltxtEmergCPRelation()
        {
            // Relation is limited to 20 characters.
            txtEmergCPRelation = CreateFormTextBox("txtEmergCPRelation", 20);
            return txtEmergCPRelation;
        }

        private Label __BuildControllblLanguagesKnwn()
        {
            lblLanguagesKnwn = CreateFieldLabel("lblLanguagesKnwn", "Language known");
            return lblLanguagesKnwn;
        }

        private TextBox __BuildControltxtLanguagesKnwn()
        {
            // Languages are limited to 100 characters.
            txtLanguagesKnwn = CreateFormTextBox("txtLanguagesKnwn", 100);
            return txtLanguagesKnwn;
        }

        /// <summary>
        /// Assigns PreferenceTab before any children are added and sets TemplateControl to this
        /// page; every child is added in rendering order, so reordering AddField calls reorders the
        /// form.
        /// </summary>
        private HtmlGenericControl __BuildControlPreferenceTab()
        {
            HtmlGenericControl tab = new HtmlGenericControl("div");
            PreferenceTab = tab;
            tab.TemplateControl = this;
            tab.ID = "PreferenceTab";
            tab.Attributes["class"] = "form-steps job-application-form";

            IParserAccessor parser = tab;
            // The opening markup comes from the page's resource block; the literal after the
            // total-experience control closes two divs, so this markup has to leave a row and a
            // column open.
            parser.AddParsedSubObject(CreateResourceBasedLiteralControl(44204, 314, true));
            parser.AddParsedSubObject(__BuildControlLblTotalexp());
            // Opens a row with a col-md-6 column so that years and months sit side by side.
            parser.AddParsedSubObject(new LiteralControl("\r\n                                </div>\r\n                            </div>\r\n\r\n                            <div class='row'>\r\n                                <div class='col-md-6'>\r\n                                    "));

            // Closes the years column and opens the second half-width column for months in the
            // same row.
            AddField(parser, __BuildControlLblyear(), __BuildControltxtYears(),
                "\r\n                                </div>\r\n                                <div class='col-md-6'>\r\n                                    ");
            // Closes the months column and the half-width row, then opens the full-width row that
            // all later fields use.
            AddField(parser, __BuildControlLblmonth(), __BuildControltxtMonths(),
                "\r\n                                </div>\r\n\r\n                            </div>\r\n                            <div class='row'>\r\n                                <div class='col-md-12'>\r\n                                    ");
            AddField(parser, __BuildControlLblSkillSets(), __BuildControltxtSkillSet(), NextRow);
            // Notice period is the only field followed by the extra blank line of NextRowAfterGap.
            AddField(parser, __BuildControlLblNoticeperoid(), __BuildControltxtNoticePeriod(), NextRowAfterGap);
            AddField(parser, __BuildControllblPrveOrg(), __BuildControltxtPrevOrg(), NextRow);
            AddField(parser, __BuildControllblLastPosition(), __BuildControltxtLastPosition(), NextRow);
            AddField(parser, __BuildControllblLastSal(), __BuildControltxtLastSal(), NextRow);
            AddField(parser, __BuildControllblExpectedSal(), __BuildControltxtExpectedSal(), NextRow);
            AddField(parser, __BuildControllbl_PrefLocation(), __BuildControltxt_PrefLocation(), NextRow);
            AddField(parser, __BuildControlLblRefRemark(), __BuildControltxtRefRemark(), NextRow);
            AddField(parser, __BuildControlLblMediRemark(), __BuildControltxtMediRemark(), NextRow);
            AddField(parser, __BuildControllblEmergCPName(), __BuildControltxtEmergCPName(), NextRow);
            AddField(parser, __BuildControllblEmergCPNo(), __BuildControltxtEmergCPNo(), NextRow);
            AddField(parser, __BuildControllblEmergCPRelation(), __BuildControltxtEmergCPRelation(), NextRow);
            // The last field closes its row without opening a new one and ends with a line break,
            // so a field added after it needs this tail moved to the new last call and NextRow
            // used here.
            AddField(parser, __BuildControllblLanguagesKnwn(), __BuildControltxtLanguagesKnwn(),
                "\r\n                                </div>\r\n                            </div>\r\n\r\n\r\n                            <br />\r\n                            \r\n\r\n                            \r\n                        ");
            return tab;
        }

        #endregion

        #region Resume And Documents

        private Label __BuildControllbl_ResumeFile()
        {
            // The asterisk is part of the label text itself.
            lbl_ResumeFile = CreateFieldLabel("lbl_ResumeFile", "Resume File *");
            return lbl_ResumeFile;
        }

        private FileUpload __BuildControltxt_ResumeFile()
        {
            txt_ResumeFile = CreateFileUpload("txt_ResumeFile");
            return txt_ResumeFile;
        }

        private HyperLink __BuildControllnktxt_ResumeFile()
        {
            // The bracketed text stays as the link text until a resume link is assigned.
            lnktxt_ResumeFile = CreateAttachmentLink("lnktxt_ResumeFile", "[lnktxt_ResumeFile]");
            return lnktxt_ResumeFile;
        }

        private ImageButton __BuildControlimgDelFile()
        {
            // Clicking runs imgDelFile_Click, which clears the resume and shows the upload control
            // again.
            imgDelFile = CreateRemoveButton("imgDelFile", imgDelFile_Click);
            return imgDelFile;
        }

        /// <summary>
        /// Slots 1 to 5 each use the same four controls (label, upload, link, remove button), and
        /// the number in each ID matches the number in its click handler's name.
        /// </summary>
        private Label __BuildControllblCanDocument1()
        {
            lblCanDocument1 = CreateDocumentLabel("lblCanDocument1");
            return lblCanDocument1;
        }

        private FileUpload __BuildControlfuCanDocument1()
        {
            fuCanDocument1 = CreateFileUpload("fuCanDocument1");
            return fuCanDocument1;
        }

        private HyperLink __BuildControlhlCanDoc1()
        {
            // The placeholder text differs from the control ID; it is only the text shown before a
            // link is set.
            hlCanDoc1 = CreateAttachmentLink("hlCanDoc1", "[lnktxt_CanDoc1]");
            return hlCanDoc1;
        }

        private ImageButton __BuildControlimgbtnCanDoc1()
        {
            // Bound to imgbtnCanDoc1_Click; the other slots bind to their own numbered handler.
            imgbtnCanDoc1 = CreateRemoveButton("imgbtnCanDoc1", imgbtnCanDoc1_Click);
            return imgbtnCanDoc1;
        }

        private Label __BuildControllblCanDocument2()
        {
            lblCanDocument2 = CreateDocumentLabel("lblCanDocument2");
            return lblCanDocument2;
        }

        private FileUpload __BuildControlfuCanDocument2()
        {
            fuCanDocument2 = CreateFileUpload("fuCanDocument2");
            return fuCanDocument2;
        }

        private HyperLink __BuildControlhlCanDoc2()
        {
            hlCanDoc2 = CreateAttachmentLink("hlCanDoc2", "[lnktxt_CanDoc2]");
            return hlCanDoc2;
        }

        private ImageButton __BuildControlimgbtnCanDoc2()
        {
            imgbtnCanDoc2 = CreateRemoveButton("imgbtnCanDoc2", imgbtnCanDoc2_Click);
            return imgbtnCanDoc2;
        }

        private Label __BuildControllblCanDocument3()
        {
            lblCanDocument3 = CreateDocumentLabel("lblCanDocument3");
            return lblCanDocument3;
        }

        private FileUpload __BuildControlfuCanDocument3()
        {
            fuCanDocument3 = CreateFileUpload("fuCanDocument3");
            return fuCanDocument3;
        }

        private HyperLink __BuildControlhlCanDoc3()
        {
            hlCanDoc3 = CreateAttachmentLink("hlCanDoc3", "[lnktxt_CanDoc3]");
            return hlCanDoc3;
        }

        private ImageButton __BuildControlimgbtnCanDoc3()
        {
            imgbtnCanDoc3 = CreateRemoveButton("imgbtnCanDoc3", imgbtnCanDoc3_Click);
            return imgbtnCanDoc3;
        }

        private Label __BuildControllblCanDocument4()
        {
            lblCanDocument4 = CreateDocumentLabel("lblCanDocument4");
            return lblCanDocument4;
        }

        private FileUpload __BuildControlfuCanDocument4()
        {
            fuCanDocument4 = CreateFileUpload("fuCanDocument4");
            return fuCanDocument4;
        }

        private HyperLink __BuildControlhlCanDoc4()
        {
            hlCanDoc4 = CreateAttachmentLink("hlCanDoc4", "[lnktxt_CanDoc4]");
            return hlCanDoc4;
        }

        private ImageButton __BuildControlimgbtnCanDoc4()
        {
            imgbtnCanDoc4 = CreateRemoveButton("imgbtnCanDoc4", imgbtnCanDoc4_Click);
            return imgbtnCanDoc4;
        }

        private Label __BuildControllblCanDocument5()
        {
            lblCanDocument5 = CreateDocumentLabel("lblCanDocument5");
            return lblCanDocument5;
        }

        private FileUpload __BuildControlfuCanDocument5()
        {
            fuCanDocument5 = CreateFileUpload("fuCanDocument5");
            return fuCanDocument5;
        }

        private HyperLink __BuildControlhlCanDoc5()
        {
            hlCanDoc5 = CreateAttachmentLink("hlCanDoc5", "[lnktxt_CanDoc5]");
            return hlCanDoc5;
        }

        private ImageButton __BuildControlimgbtnCanDoc5()
        {
            imgbtnCanDoc5 = CreateRemoveButton("imgbtnCanDoc5", imgbtnCanDoc5_Click);
            return imgbtnCanDoc5;
        }

        #endregion

        #region Declaration And Submit

        /// <summary>
        /// Submitting with this box unchecked stops btnSubmit_Click before any lookup or save.
        /// </summary>
        private CheckBox __BuildControlchkDeclaration()
        {
            CheckBox checkBox = new CheckBox();
            chkDeclaration = checkBox;
            checkBox.ApplyStyleSheetSkin(this);
            checkBox.ID = "chkDeclaration";
            checkBox.Attributes["class"] = "indented-checkbox-text";
            checkBox.Attributes["Style"] = "float: right";
            checkBox.Text = "I confirm that the information given is true and to the best of my knowledge";
            return checkBox;
        }

        /// <summary>
        /// The button starts hidden, so it is not rendered until other code makes it visible;
        /// OnClientClick returns FunctionValidate's result, and a false result cancels the postback
        /// before btnSubmit_Click runs.
        /// </summary>
        private Button __BuildControlbtnSubmit()
        {
            Button button = new Button();
            btnSubmit = button;
            button.ApplyStyleSheetSkin(this);
            button.ID = "btnSubmit";
            button.Attributes["class"] = "btn btn-primary";
            button.OnClientClick = "return FunctionValidate();";
            button.Text = "Submit";
            button.Visible = false;
            button.Click += btnSubmit_Click;
            return button;
        }

        #endregion
    }
}

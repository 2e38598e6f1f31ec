/*
 * Assembles the server-control tree for a candidate entry page that is shown through a master
 * page. FrameworkInitialize runs first: it attaches a shared string resource, then calls
 * __BuildControlTree, which sets page-level options and registers two content templates keyed by
 * placeholder name. The "ContentPlaceHolder1" template, __BuildControlContent2, appends literal
 * markup and controls from builder methods in exactly the order they render: a link button, two
 * buttons, seven tab containers and a long run of hidden fields. Two of its literals are read from
 * the string resource, so that resource has to be attached before any template runs. A small
 * factory class creates page instances.
 */
namespace ASP {
    using System.Web;
    using System.Web.Caching;
    using System.Web.Hosting;
    using System.Web.Profile;
    using System.Web.Security;
    using System.Web.SessionState;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    #line default

    public partial class candidate_candidatemaster_aspx : global::CandidateMaster, System.Web.IHttpHandler {
        
        /// <summary>
        /// Fills the container that the master page supplies for the "ContentPlaceHolder1" region.
        /// It runs through the CompiledTemplateBuilder registered in __BuildControlTree and is not
        /// called directly. Children are appended one at a time, so their order here is their
        /// render order, and moving a builder call moves that control in the page markup. Each
        /// literal holds the whitespace and HTML that sit between two server controls.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControlContent2(System.Web.UI.Control __ctrl) {
            // Appending through IParserAccessor adds each literal or control to the container's
            // Controls collection by the same route the parser uses for markup children.
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            
            // Opens the wrapper, container, row and column divs. They stay open until the closing
            // literal after the Next button, so every control added in between renders inside this
            // layout.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    <div class=\"ugf-wrapper\">\r\n        <div class=\"container containerstyle\">\r" +
                        "\n            <div class=\'row rowCss\'>\r\n                <div class=\"col-lg-5 o" +
                        "ffset-lg-1\">\r\n                    "));
            
            #line 20 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            // The link button is built and added before the Save button, so it comes first in the
            // column.
            System.Web.UI.WebControls.LinkButton @__ctrl1 = __BuildControllnkPrevious();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl1);
            // Only whitespace separates the two buttons, and browsers render that as a small gap
            // between inline elements.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                    \r\n                    "));
            
            #line 21 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.Button @__ctrl2 = __BuildControlbtnSave();

#line default
#line hidden
            // Appended right after its builder returns, so it precedes the resource-based markup
            // block that follows.
            __parser.AddParsedSubObject(@__ctrl2);
            
            #line 31 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            // Builds a literal from a 658-character block of static markup that starts at offset
            // 44807 of the string resource, rather than from an inline string. The last argument
            // marks the block as ASCII-only. FrameworkInitialize sets the resource pointer before
            // building the tree so that this read can succeed.
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(44807, 658, true));

#line default
#line hidden
            
            #line 50 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            // The seven tab containers are appended in a fixed order: Personal, Contact, Address,
            // Qualification, Experience, Preference and Upload. Each one comes back as an
            // HtmlGenericControl and is separated from the next by a whitespace literal.
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl3 = __BuildControlPersonalTab();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl3);
            // Whitespace only; it sets the indentation of the next tab in the markup and has no
            // effect on behaviour.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            
            #line 53 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl4 = __BuildControlContactTab();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl4);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            
            #line 55 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl5 = __BuildControlAddressTab();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl5);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            
            #line 57 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl6 = __BuildControlQualificationTab();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl6);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            
            #line 59 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl7 = __BuildControlExperienceTab();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl7);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                        "));
            
            #line 61 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl8 = __BuildControlPreferenceTab();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl8);
            // An extra blank line comes before the Upload tab container. It changes only the
            // markup spacing.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n                        "));
            
            #line 65 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            // The Upload tab is the last tab container. The resource block that follows it is the
            // next markup the browser receives.
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl9 = __BuildControlUploadTab();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl9);
            // This second block starts at offset 45465, which is 44807 + 658, so it begins exactly
            // where the first block ended. It runs for 313 characters, to offset 45778. Changing
            // either offset or length without changing the resource to match would cut or overlap
            // the markup.
            __parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(45465, 313, true));
            
            #line 93 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            // The Next button lands inside the table cell that the preceding resource markup
            // leaves open, because the literal after it is what closes that cell.
            System.Web.UI.WebControls.Button @__ctrl10 = __BuildControlbtnNext();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl10);
            // Closes the table cell, the row and the table, then the surrounding divs, including
            // the four opened at the start of this region. Every control added after this point
            // renders outside the wrapper layout.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n                                </td>\r\n                            </tr>" +
                        "\r\n                        </table>\r\n                    </div>\r\n      " +
                        "          </div>\r\n            </div>\r\n        </div>\r\n    </div>\r\n    " +
                        ""));
            
            #line 99 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            // From here on only hidden fields are added, each followed by a newline-and-indent
            // literal. A HiddenField renders as an input of type hidden, so these fields carry
            // values through the form post without being displayed. Their relative order affects
            // only the markup, not how each value is read back on postback.
            System.Web.UI.WebControls.HiddenField @__ctrl11 = __BuildControlhdnPhotoFileName();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl11);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 100 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl12 = __BuildControlhdnPhoto();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl12);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 101 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl13 = __BuildControlhdnCandidateID();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl13);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 102 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl14 = __BuildControlhdnUploadedFile();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl14);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 104 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            // Three hidden fields that share the Attach1 suffix are added together as one group.
            System.Web.UI.WebControls.HiddenField @__ctrl15 = __BuildControlhdnClnkAttach1();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl15);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 105 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl16 = __BuildControlhdnSlnkAttach1();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl16);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 106 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl17 = __BuildControlhdnTlnkAttach1();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl17);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 107 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            // hdnTabName sits between the Attach1 group and txtHFld. Keeping it in place keeps the
            // markup order unchanged.
            System.Web.UI.WebControls.HiddenField @__ctrl18 = __BuildControlhdnTabName();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl18);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 108 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            // Despite its txt prefix, the builder returns a HiddenField, so it renders as a hidden
            // input and not as a text box.
            System.Web.UI.WebControls.HiddenField @__ctrl19 = __BuildControltxtHFld();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl19);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 109 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl20 = __BuildControlhdnOrgName();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl20);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 110 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl21 = __BuildControlhdnAction();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl21);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 111 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            // The hidden fields whose names end in Mandatory are interleaved here with hdnTab,
            // which is added between the mobile and email fields.
            System.Web.UI.WebControls.HiddenField @__ctrl22 = __BuildControlhdnIsMobileMandatory();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl22);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 112 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl23 = __BuildControlhdnTab();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl23);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 113 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl24 = __BuildControlhdnIsEmailMandatory();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl24);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 114 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl25 = __BuildControlhdnIsAddressMandatory();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl25);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 115 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl26 = __BuildControlhdnIsCityMandatory();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl26);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 116 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl27 = __BuildControlhdnIsPincodeMandatory();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl27);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 117 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            // The fields numbered 1 to 5 appear in three parallel groups: the Mandatory fields,
            // hdnCanDoc and hdnDelCanDoc. Each group is added in ascending number order, 1 through
            // 5.
            System.Web.UI.WebControls.HiddenField @__ctrl28 = __BuildControlhdnIsCanDoc1Mandatory();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl28);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 118 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl29 = __BuildControlhdnIsCanDoc2Mandatory();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl29);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 119 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl30 = __BuildControlhdnIsCanDoc3Mandatory();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl30);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 120 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl31 = __BuildControlhdnIsCanDoc4Mandatory();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl31);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 121 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl32 = __BuildControlhdnIsCanDoc5Mandatory();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl32);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 123 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            // hdnDeleteResume is added between the numbered Mandatory group and the hdnCanDoc
            // group.
            System.Web.UI.WebControls.HiddenField @__ctrl33 = __BuildControlhdnDeleteResume();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl33);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 125 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl34 = __BuildControlhdnCanDoc1();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl34);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 126 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl35 = __BuildControlhdnCanDoc2();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl35);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 127 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl36 = __BuildControlhdnCanDoc3();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl36);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 128 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl37 = __BuildControlhdnCanDoc4();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl37);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 129 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl38 = __BuildControlhdnCanDoc5();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl38);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 131 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            // The hdnDelCanDoc group follows the hdnCanDoc group and uses the same 1 to 5 order.
            System.Web.UI.WebControls.HiddenField @__ctrl39 = __BuildControlhdnDelCanDoc1();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl39);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 132 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl40 = __BuildControlhdnDelCanDoc2();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl40);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 133 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl41 = __BuildControlhdnDelCanDoc3();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl41);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 134 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl42 = __BuildControlhdnDelCanDoc4();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl42);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 135 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl43 = __BuildControlhdnDelCanDoc5();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl43);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 137 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl44 = __BuildControlhdnAllowNoOfDigitforMobile();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl44);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 138 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            System.Web.UI.WebControls.HiddenField @__ctrl45 = __BuildControlhdnCanUniqueKeyValidate();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl45);
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n    "));
            
            #line 141 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            
            // hdnProgressWidth is the last control added to this region.
            System.Web.UI.WebControls.HiddenField @__ctrl46 = __BuildControlhdnProgressWidth();

#line default
#line hidden
            __parser.AddParsedSubObject(@__ctrl46);
            // Closing whitespace literal; nothing follows it in this region.
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n\r\n    \r\n    \r\n"));
        }
        
        /// <summary>
        /// Sets page-level options and registers the content templates. It runs from
        /// FrameworkInitialize, before the PreInit stage. The page's own direct children are only
        /// whitespace, because its visible content reaches the output through the master page's
        /// placeholders.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        private void __BuildControlTree(candidate_candidatemaster_aspx __ctrl) {
            
            #line 4 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            this.Title = "";
            
            #line default
            #line hidden
            
            #line 2 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            // Set here, this early, because MasterPageFile can only be assigned up to PreInit. The
            // leading "~/" resolves the path from the application root.
            this.MasterPageFile = "~/Candidate/MasterPage.master";
            
            #line default
            #line hidden
            
            #line 1 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
            // Always forces encryption of this page's view state, whether or not any control asks
            // for it.
            this.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Always;
            
            #line default
            #line hidden
            // After a postback, the browser's scroll position is restored instead of the page
            // jumping back to the top.
            this.MaintainScrollPositionOnPostBack = true;
            // Called ahead of template registration, so any culture it sets is already in place
            // before content controls are created.
            this.InitializeCulture();
            // Each template key must match the ID of a ContentPlaceHolder in the master page; the
            // master instantiates the template into that placeholder.
            this.AddContentTemplate("head", new System.Web.UI.CompiledTemplateBuilder(this.__BuildControlContent1));
            // The page body comes from __BuildControlContent2. It is bound here as a delegate and
            // runs only when the master page instantiates the template.
            this.AddContentTemplate("ContentPlaceHolder1", new System.Web.UI.CompiledTemplateBuilder(this.__BuildControlContent2));
            // The page's direct children are two whitespace literals taken from the text between
            // top-level elements. With a master page in use, the rendered output is produced
            // through the master's placeholders.
            System.Web.UI.IParserAccessor __parser = ((System.Web.UI.IParserAccessor)(__ctrl));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            __parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\r\n"));
        }
        
        #line 1 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
        
        #line default
        #line hidden
        
        #line 1 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
        /// <summary>
        /// Runs once per page instance, before the lifecycle stages. The order is fixed: the base
        /// setup first, then the string resource pointer, because the templates read literal blocks
        /// from that resource by offset, then the tree build, then registration of the files the
        /// page depends on.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            // Has to come before __BuildControlTree, because the resource-based literals read
            // their markup from this resource at fixed offsets.
            this.SetStringResourcePointer(__stringResource, 0);
            this.__BuildControlTree(this);
            this.AddWrappedFileDependencies(__fileDependencies);
            this.ValidateRequestMode = System.Web.UI.ValidateRequestMode.Disabled;
        }
        
        /// <summary>
        /// Returns a fixed value for this page type instead of computing one at run time, so the
        /// result never depends on the request.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        public override int GetTypeHashCode() {
            return 843274395;
        }
        
        /// <summary>
        /// The IHttpHandler entry point. It passes the context straight to the base page, which
        /// runs the page lifecycle for this request, including FrameworkInitialize.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}

namespace __ASP {
    #line 3 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
    
    #line default
    #line hidden
    
    #line 7 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
    using System.Web.UI.WebControls;
    
    #line default
    #line hidden
    
    #line 6 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
    using System.Web.UI.HtmlControls;
    
    #line default
    #line hidden
    
    #line 4 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
    using System.Web.SessionState;
    
    #line default
    #line hidden
    
    #line 9 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
    using System.Web.UI;
    
    #line default
    #line hidden
    
    #line 11 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
    using System.Web.Security;
    
    #line default
    #line hidden
    
    #line 8 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
    using System.Web;
    
    #line default
    #line hidden
    
    #line 14 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
    using System.Web.Caching;
    
    #line default
    #line hidden
    
    #line 19 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
    
    #line default
    #line hidden
    
    #line 15 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
    using System.Web.Profile;
    
    #line default
    #line hidden
    
    #line 12 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
    using System.Web.Hosting;
    
    #line default
    #line hidden
    
    #line 17 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
    
    #line default
    #line hidden
    
    #line 10 "C:\Users\user\Desktop\Coordinator UAT Site\Candidate\candidatemaster.aspx"
    
    #line default
    #line hidden
    
    
    /// <summary>
    /// Holds a static creation method for the page. Its private constructor keeps other types from
    /// instantiating the class.
    /// </summary>
    internal class FastObjectFactory_app_web_candidatemaster_aspx_d11070e5 {
        
        private FastObjectFactory_app_web_candidatemaster_aspx_d11070e5() {
        }
        
        /// <summary>
        /// Returns a new page on every call, typed as object. No instance is reused between calls,
        /// so each caller gets its own control tree.
        /// </summary>
        private static object Create_ASP_candidate_candidatemaster_aspx() {
            ASP.candidate_candidatemaster_aspx @__o = new ASP.candidate_candidatemaster_aspx();
            return @__o;
        }
    }
}

/*
 * Builds a mobile-themed page that lists an employee's downloadable PDFs (payslips, tax
 * projections with Form 16 parts, or CTC), chosen by the encoded "reqfr" query value. On the first
 * request Page_Load reads the session provider, loads settings and employee data into hidden
 * fields, sets the header and calls FillDocs. FillDocs derives candidate file paths from database
 * periods or from year folders on disk, and keeps a row only when SearchFileNew finds the file.
 * The table is bound to ListView1, whose ItemDataBound handler relabels each row by its type code
 * and turns its stored path into a download link through SearchFileNew again. Paging re-runs
 * FillDocs with the request type saved in hdnCallFrm, so that field must be set before any page
 * change.
 */
#pragma warning disable 1591

using System;
using System.Data;
using System.Text;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using Microsoft.VisualBasic;

namespace ASP {
    
    
    /// <summary>
    /// DownloadDocs_Pay class.
    /// </summary>
    public class DownloadDocs_Pay : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState {
        protected new global::System.Web.Profile.DefaultProfile Profile {
            get {
                return ((global::System.Web.Profile.DefaultProfile)(this.Context.Profile));
            }
        }
        
        /// <summary>
        /// lblTopHeader control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        protected global::System.Web.UI.WebControls.Label lblTopHeader;
        
        /// <summary>
        /// lblHeader control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        protected global::System.Web.UI.WebControls.Label lblHeader;
        
        /// <summary>
        /// btnBack control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        protected global::System.Web.UI.WebControls.HyperLink btnBack;
        
        /// <summary>
        /// ListView1 control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        protected global::System.Web.UI.WebControls.ListView ListView1;
        
        /// <summary>
        /// lblMsg control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        protected global::System.Web.UI.WebControls.Label lblMsg;
        
        /// <summary>
        /// lblErrMsg control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        protected global::System.Web.UI.WebControls.Label lblErrMsg;
        
        /// <summary>
        /// hdnReqestFilter control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        protected global::System.Web.UI.WebControls.HiddenField hdnReqestFilter;
        
        /// <summary>
        /// hdnTotalRecordCount control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        protected global::System.Web.UI.WebControls.HiddenField hdnTotalRecordCount;
        
        /// <summary>
        /// hdnCallFrm control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        protected global::System.Web.UI.WebControls.HiddenField hdnCallFrm;
        
        /// <summary>
        /// hdnCompCode control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        protected global::System.Web.UI.WebControls.HiddenField hdnCompCode;
        
        /// <summary>
        /// hdnEmpPanNo control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        protected global::System.Web.UI.WebControls.HiddenField hdnEmpPanNo;
        
        /// <summary>
        /// hdnShowDigiSignedForm16B control.
        /// </summary>
        /// <remarks>
        /// Auto-generated field.
        /// To modify move field declaration from designer file to code-behind file.
        /// </remarks>
        protected global::System.Web.UI.WebControls.HiddenField hdnShowDigiSignedForm16B;
        
        /// <summary>
        /// Gets the ApplicationInstance property.
        /// </summary>
        /// <remarks>
        /// Auto-generated property.
        /// </remarks>
        protected new global::ASP.global_asax ApplicationInstance {
            get {
                return ((global::ASP.global_asax)(this.Context.ApplicationInstance));
            }
        }

        /// <summary>
        /// Helpers built from the session provider. Each is recreated inside Page_Load or FillDocs
        /// before use, so none of them carries state from one request into the next.
        /// </summary>
        private SpineHREss.Payslip objPayslip = null;
        private SpineHREss.EmpInfo objEmpinfo = null;
        private HRUserSetup.PayslipUserSetUp objUserSetUp = null;

        public DownloadDocs_Pay() {
        }

        /// <summary>
        /// Runs before the controls are built, the stage at which ASP.NET accepts a change to the
        /// page Theme. The theme name comes from General.MobileTheme.
        /// </summary>
        private void Page_PreInit(object sender, EventArgs e) {
            this.Page.Theme = General.MobileTheme;
        }

        /// <summary>
        /// Both message labels are cleared on every request, postbacks included, so a message lasts
        /// only for the request that set it. The list is filled only on the first request; later
        /// fills come from the paging handler.
        /// </summary>
        protected void Page_Load(object sender, EventArgs e) {
            lblMsg.Text = "";
            lblErrMsg.Text = "";
            try {
                if (!IsPostBack) {
                    string provider = Convert.ToString(Session["Provider"]);
                    hdnCompCode.Value = string.Empty;
                    // dbProvider is the decoded provider and is used only to look up the database
                    // name. The still-encoded value is what the helper constructors receive.
                    string dbProvider = SpineCommon.GlobalFunctions.ServerDecodeData(provider);
                    objPayslip = new SpineHREss.Payslip(provider);
                    hdnCompCode.Value = objPayslip.GetDatabaseName(dbProvider);

                    objUserSetUp = new HRUserSetup.PayslipUserSetUp(provider);
                    objUserSetUp.getWebStdSetting();
                    // The null-coalescing keeps the hidden field at an empty string when the
                    // setting is absent.
                    hdnShowDigiSignedForm16B.Value = Convert.ToString(objUserSetUp.ShowDigiSignedForm16B ?? "");

                    btnBack.NavigateUrl = Convert.ToString(Session["AppBaseUrl"]) + "/EmpProf.aspx";
                    lblTopHeader.Text = "Download ";

                    // Nothing is listed without a non-blank reqfr value. The decoded value picks
                    // both the header text and the branch taken in FillDocs.
                    if (Convert.ToString(Request.QueryString["reqfr"] ?? "").Trim() != "") {
                        hdnCallFrm.Value = General.DecodeData(Request.QueryString["reqfr"]);

                        objEmpinfo = new SpineHREss.EmpInfo(provider);
                        objEmpinfo.CallFill_EmpInfo(General.GetCurrentEmp());
                        hdnEmpPanNo.Value = Convert.ToString(objEmpinfo.PanNo ?? "");

                        // The comparisons are case-sensitive: "payslip" and "taxprojection" are
                        // lower case while "CTC" is upper case. Any other value leaves the header
                        // unchanged, and FillDocs then binds an empty table, which shows "No
                        // details available".
                        if (hdnCallFrm.Value == "payslip") {
                            lblHeader.Text += "Payslip";
                        } else if (hdnCallFrm.Value == "taxprojection") {
                            lblHeader.Text += "Tax projection";
                        } else if (hdnCallFrm.Value == "CTC") {
                            lblHeader.Text += "CTC";
                        }

                        FillDocs(hdnCallFrm.Value);
                    }
                }

                // Within this handler lblMsg can only be non-empty when ListView1_DataBound,
                // raised from FillDocs above, found no items.
                if (lblMsg.Text.Trim() != "") {
                    lblMsg.Attributes.Add("class", "DisMsg");
                }
            } catch (Exception) {
            }
        }

        /// <summary>
        /// Runs once per bound row. On entry, hlnkDwn.Text is expected to hold the row's stored
        /// file path and lblPeriod.Text its period. The handler rebuilds the download URL from that
        /// path, then swaps the path for the period as the visible link text.
        /// </summary>
        protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e) {
            // Header, separator and empty-data items carry no document row, so only data items are
            // handled.
            if (e.Item.ItemType != ListViewItemType.DataItem) {
                return;
            }

            string fileUrl = "";
            Label lblPeriod = (Label)e.Item.FindControl("lblPeriod");
            HyperLink hlnkDwn = (HyperLink)e.Item.FindControl("hlnkDwn");
            Label lblDocTitle = (Label)e.Item.FindControl("lblDocTitle");
            Label lblReqType = (Label)e.Item.FindControl("lblReqType");

            // Rows lacking either the link or the period label are left exactly as bound.
            if (hlnkDwn == null || lblPeriod == null) {
                return;
            }

            hlnkDwn.Target = "_blank";
            hlnkDwn.Font.Bold = false;
            // The period label is hidden because its text is moved into the link further down.
            lblPeriod.Visible = false;

            // Maps the DocType code written by FillDocs back to the pagetype sent to the download
            // page. For example, "F.B" gives the title "Form 16 Part B" and pagetype
            // "form16-partb". "P" and "CTC" leave lblDocTitle as bound, and an unknown code leaves
            // pageType empty.
            string pageType = "";
            if (lblReqType.Text == "T") {
                lblDocTitle.Text = "Tax Projection";
                pageType = "taxprojection";
            } else if (lblReqType.Text == "F.A") {
                lblDocTitle.Text = "Form 16 Part A";
                pageType = "form16-parta";
            } else if (lblReqType.Text == "F.B") {
                lblDocTitle.Text = "Form 16 Part B";
                pageType = "form16-partb";
            } else if (lblReqType.Text == "F.B I.Tax Format") {
                lblDocTitle.Text = "Form 16 Part B I.Tax Format";
                pageType = "form16-partb-gov";
            } else if (lblReqType.Text == "P") {
                pageType = "payslip";
            } else if (lblReqType.Text == "CTC") {
                pageType = "ctc";
            }

            // The existence check is repeated at bind time. A file removed after FillDocs ran
            // leaves the link without a URL and shown in the second colour.
            if (SearchFileNew(hlnkDwn.Text, pageType, ref fileUrl)) {
                hlnkDwn.NavigateUrl = fileUrl;
                hlnkDwn.ForeColor = System.Drawing.Color.FromName("#006699");
            } else {
                hlnkDwn.ForeColor = System.Drawing.Color.FromName("#FF5555");
            }

            // Must come after the SearchFileNew call above, because until here the link text is
            // the file path.
            hlnkDwn.Text = lblPeriod.Text;
            // Font.Bold was set to false above, so bolding on hover is done with inline script on
            // the rendered link.
            hlnkDwn.Attributes.Add("onmouseover", "this.style.fontWeight='bold'");
            hlnkDwn.Attributes.Add("onmouseout", "this.style.fontWeight='normal'");
        }

        /// <summary>
        /// Fires after each DataBind in FillDocs. The pager is hidden when the whole table's row
        /// count, stored in hdnTotalRecordCount, is 5 or less. Conversion.Val turns a blank value
        /// into 0, which also hides it.
        /// </summary>
        protected void ListView1_DataBound(object sender, EventArgs e) {
            if (ListView1.Items.Count == 0) {
                lblMsg.Text = "No details available";
            } else if (Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5d) {
                HtmlControl divPager = (HtmlControl)ListView1.FindControl("divPager");
                if (divPager != null) {
                    divPager.Visible = false;
                }
            }
        }

        /// <summary>
        /// Rebuilds the whole table from disk and the database on each page change. It uses the
        /// request type kept in hdnCallFrm, which the hidden field carries across postbacks.
        /// </summary>
        protected void ListView1_PagePropertiesChanged(object sender, EventArgs e) {
            FillDocs(hdnCallFrm.Value);
        }

        /// <summary>
        /// Every branch builds a DataTable with DocType, Period and DownloadLink columns and adds a
        /// row only for files that SearchFileNew confirms exist. It then stores the row count and
        /// binds the table, which raises the ListView events above. A "taxprojection" request lists
        /// both tax projection and Form 16 files.
        /// </summary>
        private void FillDocs(string mReqFor) {
            try {
                DataSet dsData = null;
                DataTable dtDocs = new DataTable();
                dtDocs.Columns.Add(new DataColumn("DocType", typeof(string)));
                dtDocs.Columns.Add(new DataColumn("Period", typeof(string)));
                dtDocs.Columns.Add(new DataColumn("DownloadLink", typeof(string)));

                DataRow newRow = null;
                string filePath = "";
                string fileUrl = "";
                string empCode = Convert.ToString(Session["EmpTCode"]);

                string provider = Convert.ToString(Session["Provider"]);
                objPayslip = new SpineHREss.Payslip(provider);

                // A trailing '-' on the database name is removed for compCode, while dbCompCode
                // keeps it. Tax projection file names use dbCompCode; all other documents use
                // compCode. For example, "ABC-" gives compCode "ABC" and tax file names starting
                // "ABC-Tax-".
                string dbCompCode = Convert.ToString(objPayslip.GetDatabaseName(SpineCommon.GlobalFunctions.ServerDecodeData(provider)) ?? "");
                string compCode = dbCompCode;
                if (dbCompCode != string.Empty && dbCompCode.EndsWith("-")) {
                    compCode = dbCompCode.Remove(dbCompCode.Length - 1);
                }

                // PanNo is loaded only for the tax branch, where the Form 16 Part A and
                // government-format file names start with it. In every other branch it stays
                // empty.
                string empPanNo = string.Empty;
                if (mReqFor == "taxprojection") {
                    objEmpinfo = new SpineHREss.EmpInfo(provider);
                    objEmpinfo.CallFill_EmpInfo(General.GetCurrentEmp());
                    empPanNo = Convert.ToString(objEmpinfo.PanNo ?? "");
                }

                objUserSetUp = new HRUserSetup.PayslipUserSetUp(provider);
                objUserSetUp.getWebStdSetting();
                string showDigiSigned = Convert.ToString(objUserSetUp.ShowDigiSignedForm16B ?? "");

                // When the ShowDigiSignedForm16B setting is exactly "Y", Part B files are looked
                // for in a DigiSigned subfolder. Part A and the government-format paths are
                // unaffected.
                string digiSignedFolder = string.Empty;
                if (showDigiSigned == "Y") {
                    digiSignedFolder = "DigiSigned/";
                }

                // Each period from FillPeriod is read as text whose first four characters are the
                // year and next two the month. For "202403" this gives year "2024", month "03",
                // the full month name for 3, and the file {compCode}_{empCode}_202403.pdf in
                // folder 202403. A shorter or non-numeric value throws inside the loop, and the
                // outer catch then skips the binding below.
                if (mReqFor == "payslip") {
                    dsData = objPayslip.FillPeriod(General.GetCurrentEmp());
                    if (dsData != null && dsData.Tables.Count > 0 && dsData.Tables[0].Rows.Count > 0) {
                        foreach (DataRow row in dsData.Tables[0].Rows) {
                            string period = Convert.ToString(row[0]);
                            string month = period.Substring(4, 2);
                            string monthName = DateAndTime.MonthName(Convert.ToInt32(period.Substring(4, 2)), false);
                            string year = period.Substring(0, 4);

                            string fileName = compCode + "_" + empCode + "_" + year + month + ".pdf";
                            // The same relative path is used for the existence check and stored as
                            // DownloadLink, so ItemDataBound can check it again later.
                            filePath = General.getSubDirectoryPath("payslip") + "/" + year + month + "/" + fileName;

                            if (SearchFileNew(filePath, "payslip", ref fileUrl)) {
                                newRow = dtDocs.NewRow();
                                newRow["DocType"] = "P";
                                newRow["Period"] = monthName + ", " + year;
                                newRow["DownloadLink"] = filePath;
                                dtDocs.Rows.Add(newRow);
                            }
                        }
                    }
                } else if (mReqFor == "taxprojection") {
                    // Each subfolder of the TaxProjection directory is treated as one year range.
                    // A failure on one folder is caught inside the loop, so the remaining folders
                    // are still tried.
                    string taxPath = General.getSubDirectoryPath("TaxProjection") + "/";
                    if (General.CheckDirectoryExists(General.GetUserDataPath(taxPath))) {
                        string[] directories = System.IO.Directory.GetDirectories(General.GetUserDataPath(taxPath));
                        if (directories != null && directories.Length > 0) {
                            foreach (string directory in directories) {
                                try {
                                    // Only the last segment of the directory path is kept as the
                                    // folder name. For "...\2023-2024" that yields "2023-2024",
                                    // whose split on '-' gives at least two parts; a folder
                                    // without '-' falls through to its last 8 characters read as
                                    // two four-digit years.
                                    string folder = System.IO.Path.GetFileName(directory);
                                    int fromYear;
                                    int toYear;
                                    string[] parts = folder.Split('-');
                                    if (parts.Length >= 2) {
                                        // Conversion.Val reads leading digits and stops at the
                                        // first other character, so any letters in the folder
                                        // name before the digits make the parsed year 0,
                                        // and the folder is then skipped by the zero check below.
                                        fromYear = Convert.ToInt32(Conversion.Val(parts[0] ?? ""));
                                        toYear = Convert.ToInt32(Conversion.Val(parts[1]));
                                    } else {
                                        // Reassigning folder here means the file path below uses
                                        // the 8-character name, whereas the split branch keeps the
                                        // full folder name.
                                        folder = folder.Substring(folder.Length - 8);
                                        fromYear = Convert.ToInt32(Conversion.Val(folder.Substring(0, 4) ?? ""));
                                        toYear = Convert.ToInt32(Conversion.Val(folder.Substring(4, 4) ?? ""));
                                    }

                                    // A zero year means the name could not be read as years, and
                                    // the folder is skipped. The period is rebuilt from the parsed
                                    // numbers, so "2023-2024" is shown as "2023 - 2024".
                                    if (fromYear != 0 && toYear != 0) {
                                        string period = fromYear + " - " + toYear;
                                        filePath = taxPath + folder + "/" + dbCompCode + "Tax-" + empCode + ".pdf";

                                        if (SearchFileNew(filePath, "taxprojection", ref fileUrl)) {
                                            newRow = dtDocs.NewRow();
                                            newRow["DocType"] = "T";
                                            newRow["Period"] = period;
                                            newRow["DownloadLink"] = filePath;
                                            dtDocs.Rows.Add(newRow);
                                        }
                                    }
                                } catch (Exception) {
                                }
                            }
                        }
                    }

                    // Each Form 16 subfolder is read as YYYY-YYYY: characters 0-3 and 5-8 of its
                    // last nine characters give the years, and the character at index 4 is not
                    // checked. Up to three rows may be added per folder.
                    string form16Path = General.getSubDirectoryPath("Form16") + "/";
                    if (General.CheckDirectoryExists(General.GetUserDataPath(form16Path))) {
                        string[] directories = System.IO.Directory.GetDirectories(General.GetUserDataPath(form16Path));
                        if (directories != null && directories.Length > 0) {
                            foreach (string directory in directories) {
                                try {
                                    // Uses the last nine characters of the full directory path
                                    // rather than Path.GetFileName, so only the end of a longer
                                    // folder name is read. The catch below skips a folder that
                                    // makes any step throw.
                                    string folder = directory.Substring(directory.Length - 9);
                                    int fromYear = Convert.ToInt32(Conversion.Val(folder.Substring(0, 4) ?? ""));
                                    int toYear = Convert.ToInt32(Conversion.Val(folder.Substring(5, 4) ?? ""));

                                    if (fromYear != 0 && toYear != 0) {
                                        string period = folder;
                                        // nextYearShort is the last two digits of toYear + 1. For
                                        // folder "2023-2024", toYear is 2024, giving "25", so Part
                                        // A is looked up as PartA/{PanNo}_2024-25.pdf.
                                        string nextYearShort = Convert.ToString(toYear + 1).Substring(2, 2);

                                        string partAPath = form16Path + folder + "/PartA/" + empPanNo + "_" + toYear + "-" + nextYearShort + ".pdf";
                                        // Part B keeps the full folder text in its name, as in
                                        // {compCode}_{empCode}_2023-2024.pdf, under DigiSigned/
                                        // when that setting is on.
                                        string partBPath = form16Path + folder + "/" + digiSignedFolder + compCode + "_" + empCode + "_" + period + ".pdf";
                                        string partBGovPath = form16Path + folder + "/Form16_GOV/" + empPanNo + "_PARTB_" + toYear + "-" + nextYearShort + ".pdf";

                                        // The three checks are independent, so one folder can
                                        // yield zero to three rows sharing the same Period.
                                        if (SearchFileNew(partAPath, "Form16-PartA", ref fileUrl)) {
                                            newRow = dtDocs.NewRow();
                                            newRow["DocType"] = "F.A";
                                            newRow["Period"] = period;
                                            newRow["DownloadLink"] = partAPath;
                                            dtDocs.Rows.Add(newRow);
                                        }

                                        if (SearchFileNew(partBPath, "Form16-PartB", ref fileUrl)) {
                                            newRow = dtDocs.NewRow();
                                            newRow["DocType"] = "F.B";
                                            newRow["Period"] = period;
                                            newRow["DownloadLink"] = partBPath;
                                            dtDocs.Rows.Add(newRow);
                                        }

                                        if (SearchFileNew(partBGovPath, "Form16-PartB-Gov", ref fileUrl)) {
                                            newRow = dtDocs.NewRow();
                                            newRow["DocType"] = "F.B I.Tax Format";
                                            newRow["Period"] = period;
                                            newRow["DownloadLink"] = partBGovPath;
                                            dtDocs.Rows.Add(newRow);
                                        }
                                    }
                                } catch (Exception) {
                                }
                            }
                        }
                    }
                } else if (mReqFor == "CTC") {
                    // FillYear takes no employee argument. Each returned year's folder is checked
                    // for {compCode}_{empCode}.pdf, and the file name is the same for every year.
                    dsData = objPayslip.FillYear();
                    if (dsData != null && dsData.Tables.Count > 0 && dsData.Tables[0].Rows.Count > 0) {
                        foreach (DataRow row in dsData.Tables[0].Rows) {
                            string year = Convert.ToString(row[0]);
                            string fileName = compCode + "_" + empCode + ".pdf";
                            filePath = General.getSubDirectoryPath("CTC") + "/" + year + "/" + fileName;

                            if (SearchFileNew(filePath, "ctc", ref fileUrl)) {
                                newRow = dtDocs.NewRow();
                                newRow["DocType"] = "CTC";
                                // The period text starts with " for ", so it reads as a suffix to
                                // the title, e.g. " for 2023".
                                newRow["Period"] = " for " + year;
                                newRow["DownloadLink"] = filePath;
                                dtDocs.Rows.Add(newRow);
                            }
                        }

                        if (dtDocs.Rows.Count > 0) {
                            // The sort is on the Period string, descending; since all CTC periods
                            // share the " for " prefix, later years come first. Binding a
                            // DataTable uses its DefaultView, so the sort applies to the list. The
                            // payslip and tax branches keep the order in which rows were added.
                            dtDocs.DefaultView.Sort = "Period Desc";
                        }
                    }
                }

                // Stored before binding because ListView1_DataBound, raised by DataBind, reads
                // this count to decide whether to hide the pager.
                hdnTotalRecordCount.Value = Convert.ToString(dtDocs.Rows.Count);
                ListView1.DataSource = dtDocs;
                ListView1.DataBind();
            } catch (Exception) {
            }
        }

        /// <summary>
        /// Returns true with a URL to fdmMgr.aspx only when the relative path, mapped through
        /// GetUserDataPath, names an existing file. Otherwise, and whenever any step throws, it
        /// returns false with an empty URL. FillDocs uses only the true/false result;
        /// ListView1_ItemDataBound also uses the URL.
        /// </summary>
        private bool SearchFileNew(string mFileName, string mPageType, ref string mFileUrl) {
            try {
                string filePath = mFileName;
                if (General.CheckFileExists(General.GetUserDataPath(filePath))) {
                    // The path is split on '/' only to take its last segment as the file name sent
                    // in the query.
                    string[] pathParts = mFileName.Split('/');

                    StringBuilder url = new StringBuilder();
                    // Each query value is passed through General.EncodeData: the relative path,
                    // the file name, the page type and the session employee code. For
                    // "payslip/202403/A_1_202403.pdf" the fname value is the encoded
                    // "A_1_202403.pdf".
                    url.Append("~/fdmMgr.aspx?fpath=");
                    url.Append(General.EncodeData(filePath));
                    url.Append("&fname=");
                    url.Append(General.EncodeData(Convert.ToString(pathParts[pathParts.Length - 1])));
                    url.Append("&pagetype=");
                    url.Append(General.EncodeData(mPageType));
                    url.Append("&cdInfo=");
                    url.Append(General.EncodeData(Convert.ToString(Session["EmpTCode"])));
                    mFileUrl = url.ToString();
                    return true;
                }

                mFileUrl = "";
                return false;
            } catch (Exception) {
                mFileUrl = "";
                return false;
            }
        }
    }
}

#pragma warning restore 1591

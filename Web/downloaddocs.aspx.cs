/*
 * Lists an employee's payslip or tax document files that exist on disk, on a mobile-themed page.
 * Page_Load decodes the reqfr query value into hdnCallFrm. It then either redirects to
 * DownloadDocs_Pay.aspx, when the session marks a web payroll database, or calls FillDocs.
 * FillDocs builds candidate file names from payslip periods or from year-named folders, keeps
 * those that SearchFile finds, and binds them to ListView1. ListView1_ItemDataBound calls
 * SearchFile again for each row to turn the stored file name into a download URL, while the hidden
 * fields hdnCompCode, hdnCallFrm and hdnTotalRecordCount carry state between these steps.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using SpineHREss;
using System.Data;
using System.IO;
using System.Data.SqlClient;
using Microsoft.VisualBasic;
using System.Drawing;
using SpineCommon;

public partial class DownloadDocs : System.Web.UI.Page
{
    /// <summary>
    /// Holds the Payslip helper only for the current request; each handler that needs it builds a
    /// new one from Session["Provider"], since a page instance does not survive between requests.
    /// </summary>
    Payslip objPayslip = null;
    
    #region "EVENTS"
    /// <summary>
    /// The theme is set here because ASP.NET accepts a Page.Theme change only up to PreInit;
    /// setting it later throws.
    /// </summary>
    private void Page_PreInit(Object sender, EventArgs e)
    {
        this.Page.Theme = General.MobileTheme;
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Both labels are cleared on every request, postbacks included, so a message shows only if
        // this request sets it, as ListView1_DataBound does when nothing is bound.
        lblMsg.Text = "";
        lblErrMsg.Text = "";

        try
        {
            if (!IsPostBack)
            {
                string mCompCode = null;
                hdnCompCode.Value = string.Empty;
                // The decoded provider value is mapped by GetDatabaseName to the value kept in
                // hdnCompCode, which FillDocs uses as the prefix of payslip and tax file names.
                mCompCode = GlobalFunctions.ServerDecodeData(Convert.ToString(Session["Provider"]));
                objPayslip = new Payslip(Convert.ToString(Session["Provider"]));
                hdnCompCode.Value = objPayslip.GetDatabaseName(mCompCode);

                btnBack.NavigateUrl = Session["AppBaseUrl"] + "/EmpProf.aspx";
                lblTopHeader.Text = "Download ";
                // Without a non-blank reqfr value nothing is bound and the header keeps its
                // initial text.
                if (Convert.ToString(Request.QueryString["reqfr"] ?? "").Trim() != "")
                {
                    hdnCallFrm.Value = General.DecodeData(Request.QueryString["reqfr"]);

                    // Only these three decoded values change the header; any other value still
                    // reaches FillDocs, which then binds an empty table.
                    if (hdnCallFrm.Value == "payslip")
                    {
                        lblHeader.Text += "Payslip";
                    }
                    else if (hdnCallFrm.Value == "taxprojection")
                    {
                        lblHeader.Text += "Tax projection";
                    }
                    else if (hdnCallFrm.Value == "CTC")
                    {
                        lblHeader.Text += "CTC";
                    }

                    // Response.Redirect with one argument ends the response, so for these three
                    // values FillDocs below is not reached; any other value falls through to it.
                    if (Convert.ToBoolean(Session["IsWebPayrollDB"]))
                    {
                        if (hdnCallFrm.Value == "payslip")
                        {
                            Response.Redirect("DownloadDocs_Pay.aspx?reqfr=" + General.EncodeData("payslip"));
                        }
                        else if (hdnCallFrm.Value == "taxprojection")
                        {
                            Response.Redirect("DownloadDocs_Pay.aspx?reqfr=" + General.EncodeData("taxprojection"));
                        }
                        else if (hdnCallFrm.Value == "CTC")
                        {
                            Response.Redirect("DownloadDocs_Pay.aspx?reqfr=" + General.EncodeData("CTC"));
                        }
                    }
                    FillDocs(hdnCallFrm.Value);
                }
            }

            // On first load, FillDocs's DataBind has already run ListView1_DataBound, so an empty
            // list's message gets the DisMsg class here.
            if (lblMsg.Text.Trim() != "")
            {
                lblMsg.Attributes.Add("class", "DisMsg");
            }
        }
        catch (Exception Ex)
        {

        }
    }

    /// <summary>
    /// Runs for each bound row. The link's current text is treated as the stored file name:
    /// SearchFile turns it into a URL, and only then is the text replaced by the period label, so
    /// these steps must stay in this order.
    /// </summary>
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        if (e.Item.ItemType == ListViewItemType.DataItem)
        {
            Label mlblPeriod = null;
            HyperLink mhlnkDwn = null;
            string mFileUrl = "";

            mlblPeriod = (Label)e.Item.FindControl("lblPeriod");
            mhlnkDwn = (HyperLink)e.Item.FindControl("hlnkDwn");

            Label mlblDocTitle = null;
            Label mlblReqType = null;
            
            mlblDocTitle = (Label)e.Item.FindControl("lblDocTitle");
            mlblReqType = (Label)e.Item.FindControl("lblReqType");
            if (mhlnkDwn != null && mlblPeriod != null)
            {
                mhlnkDwn.Target = "_blank";
                mhlnkDwn.Font.Bold = false;
                mlblPeriod.Visible = false;

                // FillDocs keeps only file names, not URLs, so the URL is rebuilt here; a file
                // that is no longer found leaves the link without a URL and colored red.
                if (SearchFile(mhlnkDwn.Text, ref mFileUrl, hdnCompCode.Value))
                {
                    mhlnkDwn.NavigateUrl = mFileUrl;
                    mhlnkDwn.ForeColor = Color.FromName("#006699");
                }
                else
                {
                    mhlnkDwn.ForeColor = Color.FromName("#FF5555");
                }


                mhlnkDwn.Text = mlblPeriod.Text;
                mhlnkDwn.Attributes.Add("onmouseover", "this.style.fontWeight='bold'");
                mhlnkDwn.Attributes.Add("onmouseout", "this.style.fontWeight='normal'");


                // Maps the DocType codes written by FillDocs to readable titles; other codes, such
                // as "P", keep whatever title the item template gives.
                if (mlblReqType.Text == "T")
                {
                    mlblDocTitle.Text = "Tax Projection";
                }
                else if (mlblReqType.Text == "F.A")
                {
                    mlblDocTitle.Text = "Form 16 Part A";
                }
                else if (mlblReqType.Text == "F.B")
                {
                    mlblDocTitle.Text = "Form 16 Part B";
                }
                else if (mlblReqType.Text == "F.B I.Tax Format")
                {
                    mlblDocTitle.Text = "Form 16 Part B I.Tax Format";
                }
            }
        }
    }
    
    /// <summary>
    /// Shows a message when no rows were bound. Otherwise the pager is hidden when the count stored
    /// by FillDocs is 5 or less; Conversion.Val yields 0 for a blank value, which also hides it.
    /// </summary>
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        if (ListView1.Items.Count == 0)
        {
            lblMsg.Text = "No details available";
        }
        else
        {
            if (Conversion.Val(hdnTotalRecordCount.Value ?? "") <= 5)
            {
                HtmlControl mdivPager = null;
                mdivPager = (HtmlControl)ListView1.FindControl("divPager");

                if (mdivPager != null)
                {
                    mdivPager.Visible = false;
                }
            }
        }
    }

    /// <summary>
    /// A paging postback runs on a new page instance, so the helper, the company prefix and the
    /// request type are rebuilt from the session and the query string before the list is bound
    /// again.
    /// </summary>
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        objPayslip = new Payslip(Convert.ToString(Session["Provider"]));
        hdnCompCode.Value = objPayslip.GetDatabaseName(GlobalFunctions.ServerDecodeData(Convert.ToString(Session["Provider"])));
        hdnCallFrm.Value = Convert.ToString(Request.QueryString["reqfr"] ?? "").Trim() != "" ? General.DecodeData(Request.QueryString["reqfr"]) : "";
        FillDocs(hdnCallFrm.Value);
    }
    #endregion

    /// <summary>
    /// Builds a table of DocType, Period and DownloadLink rows, adding only files that SearchFile
    /// finds, then records the row count and binds ListView1. An exception escaping this work
    /// leaves the list unbound.
    /// </summary>
    private void FillDocs(string mReqFor)
    {
        DataSet mDS = null;
        DataTable mDT = new System.Data.DataTable();
        mDT.Columns.Add(new System.Data.DataColumn("DocType", System.Type.GetType("System.String")));
        mDT.Columns.Add(new System.Data.DataColumn("Period", System.Type.GetType("System.String")));
        mDT.Columns.Add(new System.Data.DataColumn("DownloadLink", System.Type.GetType("System.String")));
        DataRow mDR = null;
        string mFileUrl = "";

        string mFileName = "";
        string mMonth = "";
        string mMonthName = "";
        string mYear = "";
        
        string[] mDirList = null;
        string mYearCode = "";

        int mStFinYear = 0;
        int mEndFinYear = 0;

        try
        {
            objPayslip = new Payslip(Convert.ToString(Session["Provider"]));
            if (mReqFor == "payslip")
            {
                // Each period's first column is read as text starting with yyyyMM. For "202304",
                // the month is "04" and MonthName(4) gives "April". The file name becomes prefix +
                // "SP-" + EmpTCode + "^202304.pdf", and the Period is "April, 2023".
                mDS = objPayslip.FillPeriod(General.GetCurrentEmp());
                if (mDS != null)
                {
                    if (mDS.Tables.Count > 0)
                    {
                        if (mDS.Tables[0].Rows.Count > 0)
                        {
                            foreach (DataRow mDr in mDS.Tables[0].Rows)
                            {
                                mMonth = Convert.ToString(mDr[0]).Substring(4, 2);
                                mMonthName = Microsoft.VisualBasic.DateAndTime.MonthName(Convert.ToInt32(Convert.ToString(mDr[0]).Substring(4, 2)), false);
                                mYear = Convert.ToString(mDr[0]).Substring(0, 4);
                                mFileName = hdnCompCode.Value + "SP-" + Convert.ToString(Session["EmpTCode"]) + "^" + mYear + mMonth + ".pdf";

                                if (SearchFile(mFileName, ref mFileUrl, hdnCompCode.Value))
                                {
                                    mDR = mDT.NewRow();
                                    mDR["DocType"] = "P";
                                    mDR["Period"] = mMonthName + ", " + mYear;
                                    mDR["DownloadLink"] = mFileName;
                                    mDT.Rows.Add(mDR);
                                }
                            }
                        }
                    }
                }
            }
            else if (mReqFor == "taxprojection")
            {
                // Each subfolder of the TaxProjection data path whose name ends in eight digits,
                // the start year then the end year, can yield up to five documents.
                string mPath = General.GetUserDataPath(General.getSubDirectoryPath("TaxProjection") + "/");
                string mFormA = string.Empty;
                string mFormB = string.Empty;
                string mFormBTaxFormat = string.Empty;
                string mDwnUrl = "";
                
                SpineHREss.EmpInfo objEmpInfo=new EmpInfo(Convert.ToString(Session["Provider"]));
                objEmpInfo.CallFill_EmpInfo(General.GetCurrentEmp());
                // The PAN number starts the Form A and Part B income tax format file names built
                // below.
                hdnEmpPanNo.Value = Convert.ToString(objEmpInfo.PanNo ?? "");

                if (General.CheckDirectoryExists(mPath))
                {
                    mDirList = Directory.GetDirectories(mPath);
                    string mCurDir = string.Empty;
                    if (mDirList != null)
                    {
                        if (mDirList.Length > 0)
                        {
                            foreach (string mDirName in mDirList)
                            {
                                // The inner try lets a folder whose name is shorter than eight
                                // characters or not numeric be skipped without stopping the loop.
                                try
                                {
                                    mCurDir = string.Empty;
                                    // For a folder ending in "20232024", the start year is 2023,
                                    // the end year is 2024, and mYearCode is "2023 - 2024".
                                    mCurDir = mDirName.Substring(mDirName.Length - 8);

                                    mStFinYear = 0;
                                    mEndFinYear = 0;

                                    mFileName = string.Empty;
                                    mFormA = string.Empty;
                                    mFormB = string.Empty;
                                    mFormBTaxFormat = string.Empty;

                                    mYearCode = "";
                                    mStFinYear = Convert.ToInt32(mCurDir.Substring(0, 4));
                                    mEndFinYear = Convert.ToInt32(mCurDir.Substring(4, 4));

                                    if (mStFinYear != 0 && mEndFinYear != 0)
                                    {
                                        mYearCode =  mStFinYear + " - " + mEndFinYear;                                        
                                        // With 2023 and 2024 this gives prefix + "Tax-" + EmpTCode
                                        // + "^20232024.pdf". Each name built here ends with "^",
                                        // the eight-digit folder name and ".pdf", which SearchFile
                                        // relies on to find the folder and strip the suffix.
                                        mFileName = hdnCompCode.Value + "Tax-" + Convert.ToString(Session["EmpTCode"]) + "^" + Convert.ToString(mStFinYear).Substring(0, 4) + Convert.ToString(mEndFinYear).Substring(0, 4) + ".pdf";

                                        // For 2023-2024, Form A becomes PAN +
                                        // "_2024-25^20232024.pdf"; "25" is the last two digits of
                                        // the end year plus one. The Form B names embed the start
                                        // year followed by "04", e.g. "F16-" + EmpTCode +
                                        // "^202304^20232024.pdf".
                                        mFormA = hdnEmpPanNo.Value + "_" + Convert.ToString(mEndFinYear).Substring(0, 4) + "-" + Convert.ToString(mEndFinYear + 1).Substring(2, 2) + "^" + Convert.ToString(mStFinYear).Substring(0, 4) + Convert.ToString(mEndFinYear).Substring(0, 4) + ".pdf";
                                        mFormB = "F16-" + Convert.ToString(Session["EmpTCode"]) + "^" + mStFinYear + "04^" + Convert.ToString(mStFinYear).Substring(0, 4) + Convert.ToString(mEndFinYear).Substring(0, 4) + ".pdf";
                                        mFormBTaxFormat = "T_F16-" + Convert.ToString(Session["EmpTCode"]) + "^" + mStFinYear + "04^" + Convert.ToString(mStFinYear).Substring(0, 4) + Convert.ToString(mEndFinYear).Substring(0, 4) + ".pdf";
                                        
                                        mDwnUrl = hdnEmpPanNo.Value + "_PARTB_" + Convert.ToString(mEndFinYear).Substring(0, 4) + "-" + Convert.ToString(mEndFinYear + 1).Substring(2, 2) + "^" + Convert.ToString(mStFinYear).Substring(0, 4) + Convert.ToString(mEndFinYear).Substring(0, 4) + ".pdf";
                                        
                                        if (SearchFile(mFileName, ref mFileUrl, hdnCompCode.Value))
                                        {
                                            mDR = mDT.NewRow();
                                            mDR["DocType"] = "T";
                                            mDR["Period"] = mYearCode;
                                            mDR["DownloadLink"] = mFileName;
                                            mDT.Rows.Add(mDR);
                                        }

                                        if (SearchFile(mFormA, ref mFileUrl, hdnCompCode.Value))
                                        {
                                            mDR = mDT.NewRow();
                                            mDR["DocType"] = "F.A";
                                            mDR["Period"] = mYearCode;
                                            mDR["DownloadLink"] = mFormA;
                                            mDT.Rows.Add(mDR);
                                        }


                                        if (SearchFile(mFormB, ref mFileUrl, hdnCompCode.Value))
                                        {
                                            mDR = mDT.NewRow();
                                            mDR["DocType"] = "F.B";
                                            mDR["Period"] = mYearCode;
                                            mDR["DownloadLink"] = mFormB;
                                            mDT.Rows.Add(mDR);
                                        }

                                        if (SearchFile(mFormBTaxFormat, ref mFileUrl, hdnCompCode.Value))
                                        {
                                            mDR = mDT.NewRow();
                                            mDR["DocType"] = "F.B2";
                                            mDR["Period"] = mYearCode;
                                            mDR["DownloadLink"] = mFormBTaxFormat;
                                            mDT.Rows.Add(mDR);
                                        }
                                        if (SearchFile(mDwnUrl, ref mFileUrl, hdnCompCode.Value))
                                        {
                                            mDR = mDT.NewRow();
                                            mDR["DocType"] = "F.B I.Tax Format";
                                            mDR["Period"] = mYearCode;
                                            mDR["DownloadLink"] = mDwnUrl;
                                            mDT.Rows.Add(mDR);
                                        }
                                    }
                                }
                                catch (Exception ex)
                                {
                                }
                            }
                        }
                    }
                }
            }

            // The total count is stored for ListView1_DataBound, which hides the pager at 5 or
            // fewer rows.
            hdnTotalRecordCount.Value = Convert.ToString(mDT.Rows.Count);

            ListView1.DataSource = mDT;
            ListView1.DataBind();
        }
        catch (Exception Ex)
        { }
    }


    /// <summary>
    /// Maps a file name to its folder under the user data path, checks that the file exists and
    /// returns its download URL through mFileUrl. It returns false with an empty URL when the file
    /// is missing, and false when anything throws, such as a name too short for the substrings.
    /// </summary>
    private bool SearchFile(string mFileName, ref string mFileUrl, string mCompCode)
    {
        string mFilePath = "";

        try
        {
            mFilePath = "";

            if (Convert.ToString(hdnCallFrm.Value ?? "") == "payslip")
            {
                // Payslip names end in "^yyyyMM.pdf"; starting ten characters from the end takes
                // the six digits, so "...^202304.pdf" resolves to "/Payslip/202304/".
                mFilePath = mFilePath + "/Payslip/" + mFileName.Substring(mFileName.Length-10, 6) + "/";
            }
            else if (Convert.ToString(hdnCallFrm.Value ?? "") == "taxprojection")
            {
                // Tax names end in "^", eight digits and ".pdf"; starting twelve characters from
                // the end takes the digits, e.g. "/TaxProjection/20232024/".
                mFilePath = mFilePath + "/TaxProjection/" +  mFileName.Substring(mFileName.Length-12, 8) + "/";
            }

            if (hdnCallFrm.Value == "taxprojection")
            {
                // Dropping the last 13 characters removes "^20232024.pdf", so "F16-" + EmpTCode +
                // "^202304^20232024.pdf" is looked up as "F16-" + EmpTCode + "^202304.pdf". This
                // must follow the folder step, which reads that suffix.
                mFileName = mFileName.Substring(0, mFileName.Length - 13) + ".pdf";
            }

            // For any other request type the folder stays empty and the name is checked as given.
            if (General.CheckFileExists(General.GetUserDataPath(mFilePath + mFileName)))
            {
                mFileUrl = General.GetDownloadURL(mFilePath, mFileName, "", "~/", true);
                return true;
            }
            else
            {
                mFileUrl = "";
                return false;
            }
        }
        catch (Exception Ex)
        {
            return false;
        }
    }
    
    #region "SESSION OBJECTS"
    /// <summary>
    /// Typed accessors that cast Context.Profile and Context.ApplicationInstance for use by this
    /// page.
    /// </summary>
    protected System.Web.Profile.DefaultProfile Profile
    {
        get { return (System.Web.Profile.DefaultProfile)this.Context.Profile; }
    }
    protected ASP.global_asax ApplicationInstance
    {
        get
        {
            return ((ASP.global_asax)(this.Context.ApplicationInstance));
        }
    }
    #endregion
}

/*
 * Renders the signed-in employee's virtual ID card page. On first load, Page_Load copies a set of
 * Y/N display settings from the HR mobile setup into hidden fields. CallFillDetails then reads one
 * row of employee and company data and shows only the parts whose setting is "Y". It hands the
 * labelled extra fields to FillOtherDetails, which builds an HTML grid. GenerateQR may then add a
 * QR image to phQR. Any failure, or no field enabled at all, hides divMainBody and puts a message
 * in lblErrMsg.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Web.UI;
using System.Web.UI.WebControls;
using QRCoder;
using WebConnection;
using General = SpineCommon.General;

public partial class VirtualIdCard : System.Web.UI.Page
{
    #region "Declarations"

    /// <summary>
    /// Maps the stored sex code to a label. CallFillDetails upper-cases the code before the lookup,
    /// so "f" shows "Female", and a code not listed here shows "NA".
    /// </summary>
    Dictionary<String, String> dictGender = new Dictionary<String, String> { { "M", "Male" },{ "F", "Female" },{ "O", "Other"} };
    /// <summary>
    /// Folder passed to the path helpers in getEmpPhoto for both the real photo and the fallback
    /// image.
    /// </summary>
    string EmpPhotos = "/EmpPhotoes/";
    /// <summary>
    /// Prefixed to the Logo1 file name from the data row, e.g. "CompanyLogo/" + "logo.png".
    /// </summary>
    string CompanyLogo = "CompanyLogo/";

    #endregion

    #region "Page Event"
    protected void Page_PreInit(object sender, EventArgs e)
    {
        // The theme has to be set in PreInit; ASP.NET rejects changes to Page.Theme later in the
        // page lifecycle.
        this.Page.Theme = General.MobileTheme;
    }
    protected void Page_Load(object sender, EventArgs e)
    {
        // The card is built only on the first request; postbacks do not rebuild it.
        if (!IsPostBack)
        {
            HRUserSetup.PayslipUserSetUp obj = new HRUserSetup.PayslipUserSetUp();
            obj.GetHRMobileSett();
            // Each `?? ""` turns a missing setting into an empty string, which never equals "Y",
            // so that part of the card stays hidden.
            hdnBloodGrp.Value = Convert.ToString(obj.VirtualEmployeeBloodGroup ?? "");
            hdnCmpAdd.Value = Convert.ToString(obj.VirtualCompanyAddress ?? "");
            hdnCmpEmail_No.Value = Convert.ToString(obj.VirtualCompContactNoAndEmail ?? "");
            hdnCmpLogo.Value = Convert.ToString(obj.VirtualCompanyLogo ?? "");
            hdnCmpName.Value = Convert.ToString(obj.VirtualCompanyName ?? "");
            hdnDept.Value = Convert.ToString(obj.VirtualEmployeeDepartment ?? "");
            hdnDesign.Value = Convert.ToString(obj.VirtualEmployeeDesignation ?? "");
            hdnEmpCodeName.Value = Convert.ToString(obj.VirtualEmpCodeAndName ?? "");
            hdnEmpGender.Value = Convert.ToString(obj.VirtualEmployeeGender ?? "");
            hdnEmpPhoto.Value = Convert.ToString(obj.VirtualEmployeePhoto ?? "");
            hdnBranch.Value = Convert.ToString(obj.VirtualEmployeeBranch ?? "");
            hdnOfficeNo.Value = Convert.ToString(obj.VirtualEmpOfficeNo ?? "");
            hdnJoiningDate.Value = Convert.ToString(obj.VirtualJoiningDate ?? "");

            // Must run after the hidden fields are assigned, because CallFillDetails reads them to
            // decide what to show.
            CallFillDetails();

            if (Convert.ToString(obj.GenerateQRCode ?? "") == "Y")
            {
                // Runs after CallFillDetails because, for "EmpCode", GenerateQR reads the code
                // already written into lblEmpCode.
                GenerateQR(Convert.ToString(obj.GenerateQRCodeFor ?? ""));
                phQR.Visible = true;
            }
            else
            {
                phQR.Visible = false;
            }
        }
    }
    #endregion

    #region "Methods"

    /// <summary>
    /// Emits one row with a half-width column per entry, using the key as the header and the value
    /// as the data, both HTML-encoded. An empty dictionary still produces an empty row div.
    /// </summary>
    private void FillOtherDetails(Dictionary<String, String> dictOtherDetails)
    {
        try
        {
            var sbTable = new System.Text.StringBuilder();
            sbTable.Append(" <div class='row'>");

            foreach (KeyValuePair<String, String> Item in dictOtherDetails)
            {
                sbTable.Append("<div class='col-xs-6'> <div class='cInfoHeader'>");
                sbTable.Append(System.Web.HttpUtility.HtmlEncode(Item.Key));
                sbTable.Append("</div>");
                sbTable.Append("<div class='cInfoData'>");
                sbTable.Append(System.Web.HttpUtility.HtmlEncode(Item.Value));
                sbTable.Append("</div></div>");
            }

            sbTable.Append("</div>");

            litOtherDetails.Text = sbTable.ToString();
        }
        catch (Exception ex)
        {
            // On failure the whole card body is hidden rather than left partly drawn.
            lblErrMsg.Text = "Something Went Wrong!";
            divMainBody.Visible = false;
        }
    }
    private void CallFillDetails()
    {
        try
        {
            // Becomes true as soon as any display setting is "Y"; if it stays false, the
            // configuration message is shown even when data exists.
            bool Flag = false;
            string strCmpName = "";
            string strCmpLogo = "";
            string strPhoto = "";
            string strEmpCode = "";
            string strEmpName = "";
            string strGender = "";
            string strBloodGrp = "";
            string strDept = "";
            string strDeg = "";
            string strCmpAdd = "";
            string strPincode = "";
            string strCmpEmail = "";
            string strCmpPhone = "";
            string strBr_Code = "";
            string strOffTel = "";
            string strJoinDate = "";
            string strCity = "";

            // Reads through the connection named in Session["Provider"] for the current employee;
            // only row 0 of the result is used.
            SpinePayMaster.empinfo spEmp = new SpinePayMaster.empinfo(Convert.ToString(Session["Provider"]));
            spEmp.emp_code = General.GetCurrentEmp();
            System.Data.DataTable udt = spEmp.GetVirtualEmpIDCard();
            if (udt != null && udt.Rows.Count > 0)
            {
                // Appending "" makes a DBNull value become an empty string instead of throwing in
                // the later Trim and comparisons.
                strCmpName = Convert.ToString(udt.Rows[0]["com_name"] + "");
                strPhoto = Convert.ToString(udt.Rows[0]["photo"] + "");
                strEmpCode = Convert.ToString(udt.Rows[0]["emp_T_code"] + "");
                strEmpName = Convert.ToString(udt.Rows[0]["Emp_Name"] + "");
                strGender = Convert.ToString(udt.Rows[0]["sex"] + "");
                strBloodGrp = Convert.ToString(udt.Rows[0]["BloodGroup"] + "");
                strDept = Convert.ToString(udt.Rows[0]["dept"] + "");
                strDeg = Convert.ToString(udt.Rows[0]["DesigName"] + "");
                strCmpAdd = Convert.ToString(udt.Rows[0]["add1"] + "");
                // The address parts are joined with single spaces, so an empty add2 leaves a
                // double space, e.g. "12 Main St" + " " + "" + " " + "Block B".
                strCmpAdd = strCmpAdd + " " + Convert.ToString(udt.Rows[0]["add2"] + "");
                strCmpAdd = strCmpAdd + " " + Convert.ToString(udt.Rows[0]["add3"] + "");
                strCity = Convert.ToString(udt.Rows[0]["City"] + "");
                strPincode = Convert.ToString(udt.Rows[0]["Pin_code"] + "");
                strCmpEmail = Convert.ToString(udt.Rows[0]["Email"] + "");
                strCmpPhone = Convert.ToString(udt.Rows[0]["Phone"] + "");
                strBr_Code = Convert.ToString(udt.Rows[0]["br_code"] + "");
                strOffTel = Convert.ToString(udt.Rows[0]["off_tel"] + "");
                strJoinDate = Convert.ToString(udt.Rows[0]["do_join"] + "");

                if (hdnCmpLogo.Value == "Y")
                {
                    Flag = true;
                    imgLogo.Visible = true;
                    imgLogo.ImageUrl = General.GetImagePath(Convert.ToString(CompanyLogo + Convert.ToString(udt.Rows[0]["Logo1"] + "")), "", "~/");
                }

                if (hdnCmpName.Value == "Y")
                {
                    Flag = true;
                    lblComapnyName.Text = System.Web.HttpUtility.HtmlEncode(strCmpName);
                }

                if (hdnEmpPhoto.Value == "Y")
                {
                    Flag = true;
                    imgEmpPhoto.Visible = true;
                    // The name is trimmed so padded database values still match a file on disk.
                    imgEmpPhoto.ImageUrl = getEmpPhoto(strPhoto.Trim());
                }

                if (hdnEmpCodeName.Value == "Y")
                {
                    Flag = true;
                    lblEmpName.Text = System.Web.HttpUtility.HtmlEncode(strEmpName);
                    lblEmpCode.Text = System.Web.HttpUtility.HtmlEncode(strEmpCode);
                }

                // Each field is added at most once under a fixed key, so Add never meets a
                // duplicate key.
                Dictionary<String, String> dicOtherDetails = new Dictionary<String, String>();

                if (hdnEmpGender.Value == "Y")
                {
                    Flag = true;
                    dicOtherDetails.Add("Gender", dictGender.ContainsKey(strGender.ToUpper()) ? dictGender[strGender.ToUpper()] : "NA");
                }

                if (hdnBloodGrp.Value == "Y")
                {
                    Flag = true;
                    // A blank or whitespace-only blood group shows "NA". Department, Branch and
                    // Contact No are shown as they are, even when empty.
                    dicOtherDetails.Add("Blood Group", ((strBloodGrp.Trim() == "") ? "NA" : strBloodGrp));
                }

                if (hdnDept.Value == "Y")
                {
                    Flag = true;
                    dicOtherDetails.Add("Department", strDept);
                }

                if (hdnDesign.Value == "Y")
                {
                    Flag = true;
                    dicOtherDetails.Add("Designation", ((strDeg.Trim() == "") ? "NA" : strDeg));
                }

                if (hdnBranch.Value == "Y")
                {
                    Flag = true;
                    dicOtherDetails.Add("Branch", strBr_Code);
                }
                if (hdnOfficeNo.Value == "Y")
                {
                    Flag = true;
                    dicOtherDetails.Add("Contact No", strOffTel);
                }
                if (hdnJoiningDate.Value == "Y")
                {
                    Flag = true;
                    // The raw do_join text is passed to FormatDate along with the format code 133.
                    dicOtherDetails.Add("Joining Date", SpineCommon.GlobalFunctions.FormatDate(strJoinDate, 133));
                }

                // Called even when no extra field is enabled, which renders an empty row.
                FillOtherDetails(dicOtherDetails);
                if (hdnCmpAdd.Value == "Y")
                {
                    Flag = true;
                    litAdd.Text = System.Web.HttpUtility.HtmlEncode(strCmpAdd + " " + strCity + " ");
                    litAdd.Text += System.Web.HttpUtility.HtmlEncode(strPincode);
                }

                if (hdnCmpEmail_No.Value == "Y")
                {
                    Flag = true;
                    litEmail_No.Text = System.Web.HttpUtility.HtmlEncode(strCmpPhone);
                    // With phone "123" and email "a@b" this gives "123 | Email: a@b"; an empty
                    // email leaves just the phone.
                    litEmail_No.Text += (strCmpEmail != "") ? " | Email: " + System.Web.HttpUtility.HtmlEncode(strCmpEmail) : "";
                }
            }
            else
            {
                lblErrMsg.Text = "Data not found.";
                divMainBody.Visible = false;
            }

            // Also reached when no row was found, since Flag is still false there, so this message
            // replaces "Data not found.".
            if (!Flag)
            {
                lblErrMsg.Text = "Virtual Id Card setup is not configured, contact your administrator.";
                divMainBody.Visible = false;
            }

        }
        catch (Exception ex)
        {
            lblErrMsg.Text = "Something Went Wrong!";
            divMainBody.Visible = false;
        }
    }
    //get logo from admin mobile settings
    private string getLogo()
    {
        // Returns the admin mobile logo URL, or "" when no logo is set or any exception occurs.
        string imagepath = "";
        try
        {
            HRUserSetup.WebSetUp webObj = new HRUserSetup.WebSetUp(WebConnection.SpineGlobal.GAdminProvider);
            webObj.getMobileSettings();

            string MobileLogo = webObj.MobileLogo == "" ? "" : Path.GetFileName(webObj.MobileLogo);
            if (webObj.MobileLogo != "")
            {
                string imgPath = webObj.MobileLogo;
                if (Convert.ToString(Session["UseCommonUserData"]) == "Y")
                {
                    // For common user data, a path containing "https" is used as given; every
                    // other path is resolved through GetImagePath.
                    if (imgPath.Contains("https"))
                    {
                        imagepath = Convert.ToString(imgPath ?? "");
                    }
                    else
                    {
                        imagepath = General.GetImagePath(Convert.ToString(imgPath ?? ""), "", "~/");
                    }
                }
                else
                {
                    imagepath = General.GetImagePath(Convert.ToString(imgPath ?? ""), "", "~/");
                }
            }
            return imagepath;
        }
        catch (Exception ex)
        {
            imagepath = "";
            return imagepath;
        }
    }
    #endregion
    //Get employee photo
    private string getEmpPhoto(string Photo)
    {
        string imgPath = "";

        // If the name is empty or the file is missing, the code falls back to EmpPhoto.jpg in the
        // same folder, so the card always gets an image URL.
        if (Photo != "" && General.CheckFileExists(General.GetUserDataPath(EmpPhotos, Photo)))
        {
            imgPath = Convert.ToString(General.GetImagePath(EmpPhotos, Photo.Trim(), "~/"));
        }
        else
        {
            imgPath = Convert.ToString(General.GetImagePath(EmpPhotos, "EmpPhoto.jpg", "~/"));
        }
        return imgPath;
    }

    private void GenerateQR(string strQRCodeFor)
    {
        try
        {
            // Encodes the employee code, decoded back from the label's HTML-encoded text. Any
            // setting other than "EmpCode" encodes today's date as day, short month name and
            // four-digit year.
            string strData = strQRCodeFor == "EmpCode" ? System.Web.HttpUtility.HtmlDecode(lblEmpCode.Text) : DateTime.Now.ToString("dd-MMM-yyyy");
            QRCodeGenerator qrGenerator = new QRCodeGenerator();
            // ECC level Q lets a scanner recover roughly a quarter of the symbol if it is damaged.
            QRCodeData qrCodeData = qrGenerator.CreateQrCode(strData, QRCodeGenerator.ECCLevel.Q);
            System.Web.UI.WebControls.Image imgBarCode = new System.Web.UI.WebControls.Image();
            // Fixes the displayed size at 100 by 100 whatever the bitmap size.
            imgBarCode.Height = 100;
            imgBarCode.Width = 100;
            using (QRCode qrCode = new QRCode(qrCodeData))
            {
                // Draws 20 pixels per module, so the bitmap is larger than 100 pixels and the
                // browser scales it down.
                Bitmap bitMap = qrCode.GetGraphic(20);
                using (MemoryStream ms = new MemoryStream())
                {
                    bitMap.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                    byte[] byteImage = ms.ToArray();
                    // A data URI embeds the PNG in the page, so no image file or extra request is
                    // needed.
                    imgBarCode.ImageUrl = "data:image/png;base64," + Convert.ToBase64String(byteImage);
                }
                // The image lands in phQR, which Page_Load makes visible after this call; if
                // anything throws, the catch leaves the placeholder empty.
                phQR.Controls.Add(imgBarCode);
            }
        }
        catch (Exception ex)
        {
        }
    }
}

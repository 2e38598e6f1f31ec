/*
 * Lists a signed-in approver's pending mobile swipe in/out requests for a date range, shows one
 * request's details, and approves or rejects the checked ones in bulk. Page_Load decodes the
 * query-string range and caller into hidden fields on first load, reads attendance settings, and
 * fills the list through filldata. Later postbacks read those hidden fields, because the class
 * fields are rebuilt on every request. MultiView1 switches between the list (view 0) and the
 * detail view (view 1). btnSave_Click checks day-lock data before each approval and refreshes the
 * list afterwards.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Linq;

using System.IO;
using Microsoft.VisualBasic;

using SpineAttendance;
using SpineCommon;

public partial class Atten_MobileIOApproval : System.Web.UI.Page
{
    #region Class level declaration

    /// <summary>
    /// Recreated in each method that queries, since page fields do not survive a postback.
    /// </summary>
    DailyAttendance objDailyAtten;
    DataView dvCount = null;
    SqlDataSource objSqlDataSource = null;
    string Attendance_ImgDocPath = "EmpMobImg";
    /// <summary>
    /// Only set on first load and in the reject path, so it is null on other postbacks.
    /// </summary>
    HRUserSetup.PayslipUserSetUp objUserSetup;
    #endregion

    #region Default Functions
    protected void Page_Load(object sender, EventArgs e)
    {
        // Cleared on every request so a message shows only for the postback that set it.
        lblErrMsg.Text = "";
        // Query-string values are decoded only on first load and kept in hidden fields, which
        // carry them across postbacks to filldata, filldataDetails and btnSave_Click.
        if (!IsPostBack)
        {
       
            lblTopHeader.Text = "Approve Mobile Swipe In/Out";

            //Request
            hdnFrmDate.Value = Convert.ToString(Request.QueryString["frmdt"] ?? "");
            // An absent parameter stays as an empty string rather than being passed to DecodeData.
            if (hdnFrmDate.Value != "")
            {
                hdnFrmDate.Value = General.DecodeData(hdnFrmDate.Value);
            }
            hdnToDate.Value = Convert.ToString(Request.QueryString["Todt"] ?? "");
            if (hdnToDate.Value != "")
            {
                hdnToDate.Value = General.DecodeData(hdnToDate.Value);
            }
            if (Convert.ToString(Request.QueryString["CallFrom"] ?? "") != "")
            {
                hdnCallfrom.Value = General.DecodeData(Convert.ToString(Request.QueryString["CallFrom"] ?? ""));
            }
            lblHeader.Text = hdnFrmDate.Value + " - " + hdnToDate.Value;
         
            // The caller value is re-encoded into the back link so the home page receives it in
            // the same encoded form.
            btnBack.NavigateUrl = "" + Session["AppBaseUrl"] + "/HodReqHome.aspx?cl=" + General.EncodeData("attendance") + "&callfrom="
                                   + General.EncodeData(hdnCallfrom.Value);
            objUserSetup = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
            objUserSetup.GetAttenSett();
            hdnSaveEmpImgMobile.Value = Convert.ToString(objUserSetup.SaveEmpImgMobile ?? "");
            hdnShowCovid.Value = Convert.ToString(objUserSetup.ShowCovid ?? "");
            hdnSaveEmpHDImg.Value = "Y";
            filldata();
            MultiView1.ActiveViewIndex = 0;
            
        }

        // Registered on every request, postbacks included, so FilterData runs again after each
        // partial or full render.
        ScriptManager.RegisterStartupScript(this.Page, this.GetType(), "script", "FilterData();", true);
    }

    void Page_PreInit(Object sender, EventArgs e)
    {
        // The theme must be assigned in PreInit; ASP.NET throws if it is set later in the page
        // life cycle.
        this.Page.Theme = General.MobileTheme;
    }
    protected void Repeater1_ItemDataBound(object sender, RepeaterItemEventArgs e)
    {
        Label lbldT = (Label)e.Item.FindControl("lbldT");
        Label lblIO = (Label)e.Item.FindControl("lblIO");

        HiddenField hdnDt = (HiddenField)e.Item.FindControl("hdnDt");
        // Rebinds each row's raw timestamp from hdnDt into a display form such as day, abbreviated
        // month, year and a 12-hour time with AM/PM.
        lbldT.Text = Convert.ToDateTime(hdnDt.Value).ToString("dd-MMM-yyyy hh:mm tt");     

    }
    
    #endregion

    #region Other Function
    private void filldata()
    {
        try
        {
            DataTable dt = null;
            objDailyAtten = new DailyAttendance(Convert.ToString(Session["Provider"]));
            bool blnflag = false;
            // Callers identified as "HR" pass true as the flag argument of MobileIORequest; every
            // other caller passes false.
            if(hdnCallfrom.Value=="HR"){
                blnflag = true;
            }
            objSqlDataSource = new SqlDataSource();
            objDailyAtten.MobileIORequest(ref objSqlDataSource, General.GetCurrentEmp(), hdnFrmDate.Value, hdnToDate.Value, "I", "",
                "1", 0, blnflag, "1", "", false);
            if (objSqlDataSource != null)
            {
                // SqlDataSource.Select returns a DataView in its default DataSet mode, which is
                // copied to a table for binding.
                dt = ((DataView)objSqlDataSource.Select(DataSourceSelectArguments.Empty)).ToTable();
            }
            // The list panel is hidden when the query returns no rows.
            if (dt.Rows.Count > 0)
                pnlList.Visible = true;
            else
                pnlList.Visible = false;

            Repeater1.DataSource = dt;
            Repeater1.DataBind();
        }
        catch (Exception ex)
        { 
        }
    }
    /// <summary>
    /// Runs the same query as filldata with FilterCondtn appended, and shows only the first
    /// returned row.
    /// </summary>
    private void filldataDetails(string FilterCondtn)
    {
        try
        {
            DataTable dt = null;
            objDailyAtten = new DailyAttendance(Convert.ToString(Session["Provider"]));
            bool blnflag = false;
            if(hdnCallfrom.Value=="HR"){
                blnflag = true;
            }
            objSqlDataSource = new SqlDataSource();
            objDailyAtten.MobileIORequest(ref objSqlDataSource, General.GetCurrentEmp(), hdnFrmDate.Value, hdnToDate.Value, "I", FilterCondtn,
                "1", 0, blnflag, "1", "", false);
            if (objSqlDataSource != null)
            {
                dt = ((DataView)objSqlDataSource.Select(DataSourceSelectArguments.Empty)).ToTable();
            }
            if (dt != null && dt.Rows.Count > 0)
            {
                try
                {
                    string img_name = Convert.ToString(dt.Rows[0]["EmpImage"]);

                    lblEmpName_code.Text = Convert.ToString(dt.Rows[0]["emp_name"] + " - ") + Convert.ToString(dt.Rows[0]["emp_t_code"]);
                    lblShiftdtl.Text = Convert.ToString(dt.Rows[0]["shiftcode"]);
                    lblDept.Text = Convert.ToString(dt.Rows[0]["dept"]);
                    lblDt.Text = Convert.ToString(Convert.ToDateTime(dt.Rows[0]["EntryDate"]).ToString("dd-MMM-yyyy hh:mm tt"));
                    lblIO.Text = Convert.ToString(dt.Rows[0]["OriIn_Out"]);
                    // The label renders raw markup, so the employee remark and location are
                    // HTML-encoded before being placed between the bold captions.
                    lblRemark.Text = "<b> Emp. Remark: </b> " + HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[0]["MobEmpRemark"])) + " </br> <b> Location: </b> " +
                        HttpUtility.HtmlEncode(Convert.ToString(dt.Rows[0]["UserMacName"]));

                     imgEmpPhoto.Visible = false;
                    // The photo block shows only when the SaveEmpImgMobile setting is "Y".
                    if (hdnSaveEmpImgMobile.Value == "Y")
                    {
                        imgEmpPhoto.Visible = true;
                        if (img_name != "")
                        {

                            img_name = GetEmpMobImageDataFromOrcl(img_name);
                            imgEmpPhoto.Text = "<img src='" + HttpUtility.HtmlAttributeEncode(img_name) + "' class='maxImgSize' />";
                        }
                    }

                    pnlCovid.Visible = false;
                    if (hdnShowCovid.Value == "Y")
                    {
                        pnlCovid.Visible = true;
                       // Maps the stored zone code to text through SetContainmentZoneVal.
                       lblZone.Text=SetContainmentZoneVal(Convert.ToString(dt.Rows[0]["ContainmentZone"])).Trim();
                       // The temperature is shown with two decimals, so a stored 98.6 displays as
                       // "98.60".
                       lblTemp.Text = Convert.ToString(string.Format("{0:0.00}",Convert.ToDecimal(dt.Rows[0]["BodyTemp"])));
                    }

                }
                catch (Exception ex)
                {}
            }
        }
        catch (Exception ex)
        {  }
    }
    #endregion

    #region Control Events

    protected void Repeater1_ItemCommand(object source, RepeaterCommandEventArgs e)
    {
        try
        {

            if (e.CommandName == "details")
            {
                HiddenField hdnSrNo = (HiddenField)e.Item.FindControl("hdnSrNo");
                // Conversion.Val reads the leading number of the hidden value, so "12abc" gives 12
                // and non-numeric text gives 0. The filter below is then built from that integer.
                int srNo = Convert.ToInt32(Conversion.Val(hdnSrNo.Value ?? ""));
                filldataDetails(" AND Attendence.SrNo in ('" + srNo + "')");
                // The detail view is shown only after filldataDetails has filled its labels.
                MultiView1.ActiveViewIndex = 1;
            }

        }
        catch (Exception ex)
        {

        }
  

    }

    protected void btnBack1_Click(object sender, EventArgs e)
    {
        try
        {

            // Returns to the list without requerying; the repeater keeps its rows from view state.
            MultiView1.ActiveViewIndex = 0;

        }
        catch (Exception ex)
        {
        }
  

    }

    protected void btnSave_Click(object sender, EventArgs e)
    {
        try
        {
            objDailyAtten = new DailyAttendance(Convert.ToString(Session["Provider"]));
            string strIO;
            int SrNo;
            CheckBox chkItem = null;
            bool blnflag = false, blnflagReject = true, blnSendMail = false;
            DataSet objDs = null;
            HiddenField hdnSrNo, hdnDt, hdnEmpCode;
            Label lblIO, lblEmpName, lblEmpCode, lbldT;

            // An over-long remark stops the whole save before any row is processed; 101 characters
            // is rejected.
            if (txtRemarkBottom.Text.Length > 100)
            {
                lblErrMsg.Text = "* Please enter Remark less than 100 characters.";
                return;
            }

            // Every repeater row is visited, and only rows with chkItem checked are processed.
            for (int i = 0; i <= Repeater1.Items.Count - 1; i++)
            {
                chkItem = (CheckBox)Repeater1.Items[i].FindControl("chkItem");
                if (chkItem.Checked)
                {
                    hdnSrNo = (HiddenField)Repeater1.Items[i].FindControl("hdnSrNo");
                    hdnDt = (HiddenField)Repeater1.Items[i].FindControl("hdnDt");
                    hdnEmpCode = (HiddenField)Repeater1.Items[i].FindControl("hdnEmpCode");
                    lblIO = (Label)Repeater1.Items[i].FindControl("lblIO");
                    lblEmpName = (Label)Repeater1.Items[i].FindControl("lblEmpName");
                    lblEmpCode = (Label)Repeater1.Items[i].FindControl("lblEmpCode");
                    lbldT = (Label)Repeater1.Items[i].FindControl("lbldT");

                    // Day-lock data for the whole date range is fetched once, on the first checked
                    // row. blnflag then also records that at least one row was selected.
                    if (!blnflag)
                    {
                        objDs = objDailyAtten.getDayLockedData(hdnFrmDate.Value, hdnToDate.Value, "");
                    }
                    blnflag = true;
                  
                    SrNo = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val((hdnSrNo.Value ?? "")));
                    int empCode = Convert.ToInt32(Microsoft.VisualBasic.Conversion.Val((hdnEmpCode.Value ?? "")));
                    strIO = lblIO.Text;
                    DateTime EntryDateTime = Convert.ToDateTime(hdnDt.Value);

                    if (ddlActionBot.SelectedValue == "A")
                    {
                        if (objDs != null && objDs.Tables.Count > 0 && objDs.Tables[0].Rows.Count > 0)
                        {
                            // A row is locked when its emp_code matches and its dt equals the date
                            // part of the entry. For example, an entry at 09:15 matches that day's
                            // dt at midnight.
                            if (objDs.Tables[0].AsEnumerable()
                                .Where(x => Convert.ToInt32(Conversion.Val(x["emp_code"] + "")) == empCode && 
                                    Convert.ToDateTime(x["dt"] + "") == EntryDateTime.Date).Any())
                            {

                                lblErrMsg.Text = "Cannot approve request for " + lblEmpName.Text + "-" + 
                                    lblEmpCode.Text + " for " + SpineCommon.GlobalFunctions.FormatDate(lbldT.Text, 6)
                                    + " " + SpineCommon.GlobalFunctions.FormatTime(lbldT.Text, 106) + " as day is locked.";

                                // Processing stops at the first locked entry. Rows approved before
                                // it stay approved, and later checked rows are left untouched.
                                break;
                            }
                        }
                        objDailyAtten.ApproveMobileIORequest(SrNo, empCode, EntryDateTime, strIO, General.GetCurrentEmp(), txtRemarkBottom.Text);
                    }
                    else if (ddlActionBot.SelectedValue == "R")
                    {
                        // Settings are reloaded here because objUserSetup from first load is not
                        // kept across postbacks.
                        objUserSetup = new HRUserSetup.PayslipUserSetUp(Convert.ToString(Session["Provider"]));
                        objUserSetup.GetAttenSett();
                        // Rejection mail is sent only when MobClockIORejEmail is "Y".
                        blnSendMail = Convert.ToString(objUserSetup.MobClockIORejEmail??"") == "Y" ? true : false;
                        if (objDailyAtten.RejectMobileIORequest(SrNo, empCode, EntryDateTime, strIO, General.GetCurrentEmp(), blnSendMail, txtRemarkBottom.Text) == false)
                        {
                            blnflagReject = false;
                            // The first failed rejection ends the loop, and the message below
                            // reports it.
                            break;
                        }
                    }
                }
            }

            if (!blnflag)
            {
                lblErrMsg.Text = "Select a record to Approve";
                return;
            }
            if (blnflagReject == false)
            {
                lblErrMsg.Text = "* Unable to reject some application";
            }
            
            // The list is requeried even after a lock or reject stop, so processed requests
            // reflect their new state.
            filldata();
            txtRemarkBottom.Text = "";
        }
        catch (Exception ex)
        {
            string strMsg = ex.Message;
        }
    }
    /// <summary>
    /// Resolves an image source from a stored name. A name ending in ".txt" is treated as a file
    /// under the EmpMobImg user-data folder, and its first line is returned. Any other name is
    /// returned unchanged. A missing file or a read error yields an empty string.
    /// </summary>
    private string GetEmpMobImageDataFromOrcl(string EmpImgFile)
    {
        string ImagePath= General.GetUserDataPath(Attendance_ImgDocPath);
        string strImageData = "";
        try
        {
            if (EmpImgFile.EndsWith(".txt"))
            {
            if (General.CheckFileExists(ImagePath + "/" + EmpImgFile) == true)
            {
                using (TextReader tr = new StreamReader(ImagePath + "/" + EmpImgFile))
                {
                    strImageData = tr.ReadLine();
                }
            }
            }
            else{
                strImageData=EmpImgFile;
            }
            return strImageData;

        }
        catch (Exception ex)
        {
            return strImageData;
        }

    }

    /// <summary>
    /// Turns a zone code into display text. "1" gives "Non Containtment" and "2" gives
    /// "Containtment". Any other value, such as "3" or "", gives "N.A".
    /// </summary>
    private string SetContainmentZoneVal(string ZoneVal)
    {
        string strval = "N.A";

        switch (Convert.ToString(ZoneVal))
        {
            case "1":
                strval = "Non Containtment";
                break;
            case "2":
                strval = "Containtment";
                break;
            default:
                strval = "N.A";
                break;
        }

      return strval;
    }


    #endregion
}

/*
 * Lists a user's pending mobile in/out punch records in a repeater, shows one record's details
 * with the employee photo, and applies the chosen action to every checked row through stored
 * procedures. Page_Load creates the helper objects on every request. On first load only, it copies
 * configuration into hidden fields and binds the list, either for a date range passed in the query
 * string or with no range. SaveData runs the action for each checked row, runs follow-up
 * procedures after a reject, and then redirects either back to this page with a date range or to
 * the dashboard. ExecuteCommand and GetDataTable bind their values by position as @p0, @p1 and
 * onward.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Collections.Generic;
using System.Text;
using System.Data;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.IO;
using SpineUserSetup;
using SpineCommon;
using SpineUserSetup.PRDUtilities;
using SpineSalary.PRDUtilities;
using SpineAttendance.PRDUtilities;
using System.Web.Services;
using System.Web.Script.Serialization;
using MobileSpine;
using SpineAttendance;
using System.Web.Script.Services;
using SpineSalary;

public partial class Atten_MobileIOApproval : System.Web.UI.Page
{
    Class_Attendance cls_attendance;
    AttandanceManagement objAttMgmt;
    Class_Connection _cls;
    ClsEmpMaster objClsEmpMaster;
    ClsMobileApproval objMobileApproval;
    /// <summary>
    /// These are filled only from the query string on the first load when l=maa. They start empty
    /// on every other request, including postbacks.
    /// </summary>
    string dtFrmDateM = "";
    string dtToDateM = "";
    protected void Page_Load(object sender, EventArgs e)
    {
        // Fields are not kept between requests, so the helpers are rebuilt each time, postbacks
        // included.
        cls_attendance = new Class_Attendance();
        _cls = new Class_Connection();
        objAttMgmt = new AttandanceManagement();
        objClsEmpMaster = new ClsEmpMaster();
        objMobileApproval = new ClsMobileApproval();
        if (!IsPostBack)
        {
            lblErrMsg.Text = "";
            MultiView1.ActiveViewIndex = 0;
            // The configuration values are kept in hidden fields so that Repeater1_ItemCommand can
            // read them on later postbacks without looking them up again.
            hdnSaveEmpImgMobile.Value = objClsCommon.GetConfigValue("SaveEmpImgMobile");
            hdnShowCovid.Value = objClsCommon.GetConfigValue("ShowCovidStatus");
            hdnSaveEmpHDImg.Value = objClsCommon.GetConfigValue("SaveEmpHDImg");

            // The same allowAll flag also decides where SaveData redirects after saving.
            if (objClsGV.allowAll == "1")
            {
                lblTopHeader.Text = "Pending List";
                lblHeader.Text = lblTopHeader.Text;
            }
            else
            {
                lblTopHeader.Text = "I/O Approval";
                lblHeader.Text = lblTopHeader.Text;
            }
            chkAll.Attributes.Add("onclick", "CheckUnCheck_Rep()");
            // l=maa, df and dt match the URL that SaveData builds when it redirects back here. The
            // dates are HTML-encoded for the label but are passed to the query as raw strings.
            if (Request.QueryString["l"] != null && Request.QueryString["l"] == "maa")
            {
                dtFrmDateM = Request.QueryString["df"];
                dtToDateM = Request.QueryString["dt"];
                lblHeader.Text = lblTopHeader.Text + " Date : " + HttpUtility.HtmlEncode(dtFrmDateM) + " to " + HttpUtility.HtmlEncode(dtToDateM);
                // "MA" makes LoadData request the "MultipleAuthorize" list limited to dtFrmDateM
                // through dtToDateM.
                LoadData("MA");
            }
            else
            {
                LoadData();
            }
        }
    }

    private void LoadData(string callfrom = "")
    {
        try
        {
            DataTable dt = new DataTable();
            if(callfrom=="MA")
                dt = objMobileApproval.Get_MobileIOApproval(objClsLoginInfo.UserName, "MultipleAuthorize", "IO", dtFrmDateM, dtToDateM);
            else
                dt = objMobileApproval.Get_MobileIOApproval(objClsLoginInfo.UserName, "", "IO");
            Repeater1.DataSource = dt;
            Repeater1.DataBind();
        }
        catch (Exception ex)
        {

        }
    }
    protected void btnSave_Click(object sender, EventArgs e)
    {
        SaveData();
    }

    private void SaveData()
    {
        string cmdStr = "";
        try
        {
            string userName = objClsLoginInfo.UserName;
            // Every checked item gets the same action from ddlActionBot and the same bottom
            // remark. Each call opens its own connection, so rows already processed stay applied
            // if a later row throws.
            for (int i = 0; i < Repeater1.Items.Count; i++)
            {
                CheckBox chkItem = (CheckBox)Repeater1.Items[i].FindControl("chkItem");

                HiddenField hdnEmpCode = (HiddenField)Repeater1.Items[i].FindControl("hdnEmpCode");
                HiddenField hdnDt = (HiddenField)Repeater1.Items[i].FindControl("hdnDt");

                if (chkItem.Checked)
                {
                   HiddenField hdnSrNo = (HiddenField)Repeater1.Items[i].FindControl("hdnSrNo");
                    // The arguments are positional: employee code, date, action, user, remark,
                    // serial number.
                    cmdStr = "Exec Pro_MobileIOApproval @p0, @p1, @p2, @p3, @p4, @p5";
                    ExecuteCommand(cmdStr, hdnEmpCode.Value, hdnDt.Value, ddlActionBot.SelectedValue, userName, txtRemarkBottom.Text, hdnSrNo.Value);
                }
            }
            string query = "";
            string query1 = "";

            // After all rows are done, a reject also runs both follow-up procedures once for the
            // current user with Call_from 'All'.
            if (ddlActionBot.SelectedValue == "R")
            {
                query = "Exec Pro_UpdateIOAfterIOReject @User_ID=@p0, @Call_from='All'";
                query1 = "Exec Pro_UpdateIONightAfterIOReject @User_ID=@p0, @Call_from='All'";
                ExecuteCommand(query, objClsLoginInfo.UserName);
                ExecuteCommand(query1, objClsLoginInfo.UserName);
            }

            //////Common - for Multiple Authorize List

            if (objClsGV.allowAll == "1")
            {
                // When callFrom is "I", the list procedure runs with no argument; otherwise it
                // gets 1. If the list returns any rows, the user goes back to this page with the
                // stored date pair; otherwise to the dashboard.
                if (objClsGV.callFrom == "I")
                {
                    query = "Pro_Get_MultipleAuthorize_List";
                }
                else
                {
                    query = "Pro_Get_MultipleAuthorize_List 1";
                }
                SqlDataAdapter da = new SqlDataAdapter(query, objClsConnection.ConnectionString);
                DataSet ds = new DataSet();
                da.Fill(ds);
                if (ds.Tables[0].Rows.Count > 0)
                {
                    Response.Redirect("Atten_MobileIOApproval.aspx?l=maa" + "&df=" + objClsGV.mobileDate1 + "&dt=" + objClsGV.mobileDate2);
                }
                else
                {
                    Response.Redirect("MobileDashboard.aspx?Authorize=Y");
                }
            }
            else
            {
                Response.Redirect("MobileDashboard.aspx?Authorize=Y");
            }
        }
        catch (Exception ex)
        {
            // The full exception text, stack trace included, is shown on the page.
            lblErrMsg.Text = ex.ToString();
        }
    }

    private void ExecuteCommand(string query, params object[] values)
    {
        using (SqlConnection con = new SqlConnection(objClsConnection.ConnectionString))
        using (SqlCommand cmd = new SqlCommand(query, con))
        {
            for (int i = 0; i < values.Length; i++)
            {
                cmd.Parameters.AddWithValue("@p" + i, values[i] ?? (object)DBNull.Value);
            }
            con.Open();
            cmd.ExecuteNonQuery();
        }
    }

    private DataTable GetDataTable(string query, params object[] values)
    {
        DataTable dt = new DataTable();
        using (SqlDataAdapter da = new SqlDataAdapter(query, objClsConnection.ConnectionString))
        {
            for (int i = 0; i < values.Length; i++)
            {
                da.SelectCommand.Parameters.AddWithValue("@p" + i, values[i] ?? (object)DBNull.Value);
            }
            da.Fill(dt);
        }
        return dt;
    }

    protected void btnBack1_Click(object sender, EventArgs e)
    {
        // This only switches back to the list view; the list is not queried again here.
        MultiView1.ActiveViewIndex = 0;
    }
    protected void Repeater1_ItemCommand(object source, RepeaterCommandEventArgs e)
    {
        string cmdName = e.CommandName;
        HiddenField hdnEmpCode = (HiddenField)e.Item.FindControl("hdnEmpCode");
        HiddenField hdnDt = (HiddenField)e.Item.FindControl("hdnDt");

        // Only the "details" command is handled; any other command name does nothing.
        if (cmdName == "details")
        {
            try
            {
                lblErrMsg.Text = "";

                MultiView1.ActiveViewIndex = 1;

                // The photo control's Text receives HTML markup. When SaveEmpHDImg is configured,
                // its value is used as a directory to search for an extra image.
                imgEmpPhoto.Text = objAttMgmt.GetEmpImage(hdnEmpCode.Value, hdnSaveEmpImgMobile.Value);
                if (hdnSaveEmpHDImg.Value != null && hdnSaveEmpHDImg.Value != "")
                {
                    imgEmpPhoto.Text += FrameHTMLImgTag(hdnSaveEmpHDImg.Value, hdnEmpCode.Value);
                }

                // This shows "name - T code", or a blank when the employee code has no match.
                DataTable dtName = GetDataTable("Select Emp_name + ' - ' + Emp_T_Code from EmpMaster_NEW where Emp_code=@p0", hdnEmpCode.Value);
                lblEmpName_code.Text = dtName.Rows.Count > 0 ? Convert.ToString(dtName.Rows[0][0]) : "";

                string cmdstr = "Exec Pro_Get_MobileIOApprovalDetails @p0, @p1";
                DataTable dt = GetDataTable(cmdstr, hdnEmpCode.Value, hdnDt.Value);
                if (dt.Rows.Count > 0)
                {       
                    lblShiftdtl.Text = dt.Rows[0]["Shift+DateTime"].ToString();                     
                    // The value is turned into a string and parsed with the current culture, then
                    // shown in the configured date-time format.
                    lblDt.Text = Convert.ToDateTime(dt.Rows[0]["OriDate_Time"].ToString()).ToString(objClsGV.datetimeformat_ddmmyyyy_hhmmss_s_AMPM);                    
                    lblIO.Text = dt.Rows[0]["OriIn_Out"].ToString();
                    lblDept.Text = dt.Rows[0]["Dept_Name"].ToString();
                    // The stored reason is encoded because the label puts raw bold markup in front
                    // of it.
                    lblRemark.Text = "<b>Reason : </b>" + HttpUtility.HtmlEncode(dt.Rows[0]["Authorised_Remarks"].ToString());

                    string showCovid = hdnShowCovid.Value;
                    // The zone and temperature panel appears only when the setting is exactly
                    // "YA".
                    if (showCovid == "YA")
                    {
                        lblZone.Text = dt.Rows[0]["Zone"].ToString();
                        lblTemp.Text = dt.Rows[0]["BodyTemperature"].ToString();
                        pnlCovid.Visible = true;
                    }
                    else
                    {
                        pnlCovid.Visible = false;
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure while loading details sends the user to the dashboard and ends the
                // request.
                Response.Redirect(ERPGlobal.ApplicationPath + "MobileDashboard.aspx", true);
            }
        }
    }
    protected void Repeater1_ItemDataBound(object sender, RepeaterItemEventArgs e)
    {
    }

    /// <summary>
    /// Searches the top level of dir for the first file whose full path contains photoId. The src
    /// is built from dir, photoId and the matching extension rather than from the found file name.
    /// For example, with dir "Photos", photoId "E5", found file "Photos\E5.jpg" and ".jpg" in the
    /// list, the result is &lt;image src='Photos/E5.jpg' ...&gt;. A missing directory or any other
    /// error returns an empty string.
    /// </summary>
    public string FrameHTMLImgTag(string dir, string photoId)
    {
        StringBuilder sb = new StringBuilder();
        try
        {
            string dirpath = @"" + dir + "\\";
            string[] validFileTypes;
            string[] files;
            validFileTypes = objClsGV.validImageFileTypes;
            files = Directory.GetFiles(dirpath, "*.*", SearchOption.TopDirectoryOnly);
            foreach (string path in files)
            {
                if (path.IndexOf(photoId) != -1)
                {
                    for (int i = 0; i < validFileTypes.Length; i++)
                    {
                        // The extension check is an exact string comparison, so letter case must
                        // match the configured types.
                        if (Path.GetExtension(path) == validFileTypes[i])
                        {
                            sb.Append("<image src='" + dir + "/" + photoId + validFileTypes[i] + "' Width='200' Height='225'></image>");
                            break;
                        }
                    }
                    // The search stops at the first file that matches, even if its extension
                    // matched none of the valid types, in which case no tag is added.
                    break;
                }
            }
        }
        catch (Exception ex)
        {

        }
        return sb.ToString();
    }
}

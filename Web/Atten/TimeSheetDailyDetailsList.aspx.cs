/*
 * Shows the daily timesheet detail listing for the user whose code is in the session. On first
 * load the date range is taken from a session table, and then a timesheet list and a hidden
 * parallel id list are filled from the same query. The dates are then overwritten from the
 * selected timesheet, the employee number is looked up, and the project list is filled from that
 * number and the selected id. Changing the visible timesheet copies its index to the hidden list
 * and refreshes the dates. ListView1 and SqlDataSource1 events toggle the pager, record or report
 * the row count, and blank out columns that the hidden flags switch off.
 */
using System;
using System.Web;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Data.SqlClient;
using System.Data;
using SpineCommon;
using SpineUserSetup;
using SpineAttendance;
public partial class Atten_TimeSheetDailyDetailsList : System.Web.UI.Page
{
    /// <summary>
    /// Only FillEmployeeDetails opens and closes this connection; the other lookups go through
    /// objProc.
    /// </summary>
    SqlConnection SqlCon = new SqlConnection(ApplicationSettK.StrettkSPINEglobal);

    string strUserId, rCode = "";
    /// <summary>
    /// This is a per-request field set only during the first load, so it is null on postbacks. It
    /// also stays null when the lookup returns no row or an empty EmployeeNo.
    /// </summary>
    string _ActiveEmployeeNo;

    CommonFunctions objCom = new CommonFunctions();
    CommonProcessAtten objProc = new CommonProcessAtten();

    #region PageEvents
    protected void Page_Load(object sender, EventArgs e)
    {
        rCode = Request.QueryString["R"];
        // Convert.ToString turns a missing session value into an empty string rather than null.
        strUserId = Convert.ToString(Session["EmpTCode"]);
        // The label is reset on every request, so it appears only when SqlDataSource1_Selected
        // turns it on during this request.
        lblErrMsg.Visible = false;
        if (!IsPostBack)
        {
            // A missing session entry casts to null, which the next check handles.
            DataTable TimeSheetProjIds = (DataTable)Session["TimeSheetProjIds"];

            if (TimeSheetProjIds != null && TimeSheetProjIds.Rows.Count > 0)
            {
                this.txtFromDate.Text = TimeSheetProjIds.Rows[0]["weekFromDt"].ToString();
                this.txtToDate.Text = TimeSheetProjIds.Rows[0]["weekToDt"].ToString();
            }


            // This must run before FillTimeSheetProject, because it binds drpTimeSheetProjId,
            // whose SelectedValue that method reads.
            FillTimeSheet();
            // When this returns rows, it replaces the dates copied from the session table.
            FillTimeSheetProject();
            // Runs before FillProjectList so that _ActiveEmployeeNo is set when the project list
            // is requested.
            FillEmployeeDetails();
            
            FillProjectList();
            // This runs outside any try block, so the from date text must be parseable by
            // Convert.ToDateTime. It is rewritten in yyyy-MM-dd form.
            this.txtActualDate.Text = Convert.ToDateTime(this.txtFromDate.Text).ToString("yyyy-MM-dd");
        }


    }
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        // The pager lives inside the ListView layout, so it is found through ListView1 rather than
        // the page.
        DataPager lvPager = (DataPager)ListView1.FindControl("DataPager1");

        // For example, with a page size of 10, 10 rows hide the pager and 11 rows show it.
        if (lvPager.TotalRowCount <= lvPager.PageSize)
        {
            lvPager.Visible = false;
        }
        else
        {
            lvPager.Visible = true;
        }
    }

    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        // The source and list are rebound so that the rows for the newly selected page are
        // fetched.
        SqlDataSource1.DataBind();
        ListView1.DataBind();
    }
    #endregion

    #region UserDefindesFunction
    public void FillEmployeeDetails()
    {
        try
        {
            SqlCon.Open();
            SqlCommand cmd = new SqlCommand("SP_Atten_Get_Employee_Details", SqlCon);
            cmd.CommandType = CommandType.StoredProcedure;
            // The second parameter is an output string, which needs its Size set. The employee
            // number is read from the first row of the result set, not from this parameter.
            SqlParameter[] objParam = new SqlParameter[2];
            objParam[0] = new SqlParameter("@P_UserId", strUserId); ;
            objParam[1] = new SqlParameter("@R_EmployeeNo", "");
            objParam[0].DbType = DbType.String;
            objParam[1].DbType = DbType.String;
            objParam[1].Size = 50;
            objParam[1].Direction = ParameterDirection.Output;
            for (int i = 0; i < objParam.Length; i++)
            {
                cmd.Parameters.Add(objParam[i]);
            }
            SqlDataAdapter da = new SqlDataAdapter(cmd);
            dsAttenCore objParmeterSet = new dsAttenCore();
            da.Fill(objParmeterSet.SP_Atten_Get_Employee_Details);
            if (objParmeterSet.SP_Atten_Get_Employee_Details.Rows.Count > 0)
            {
                if (string.IsNullOrEmpty(objParmeterSet.SP_Atten_Get_Employee_Details.Rows[0]["EmployeeNo"].ToString()) == false)
                {
                    _ActiveEmployeeNo = (objParmeterSet.SP_Atten_Get_Employee_Details.Rows[0]["EmployeeNo"]).ToString();
                }
            }

        }
        catch (Exception ex)
        {
            objProc.ExceptionLog(ex.Message);
        }
        finally
        {
            // The finally block closes the connection whether Open, the fill or the row check
            // failed.
            SqlCon.Close();
        }
    }
    public void FillTimeSheet()
    {
        SqlDataAdapter objSqlData;
        DataTable dtTime = new DataTable();

        try
        {
            // The R query string value is passed straight through here; rCode is not used.
            objSqlData = objProc.SP_Atten_Get_TSProjId(strUserId, Request.QueryString["R"]);
            objSqlData.Fill(dtTime);

            if (dtTime.Rows.Count > 0)
            {
                // Both lists are bound to the same rows with the same value field, so their
                // indexes line up one to one. With no rows neither list is bound, and
                // SelectedValue is empty.
                this.drpTimeSheet.DataSource = dtTime;
                this.drpTimeSheet.DataTextField = "timesheetNo";
                this.drpTimeSheet.DataValueField = "attenTimesheetProjId";
                this.drpTimeSheet.DataBind();

                this.drpTimeSheetProjId.DataSource = dtTime;
                this.drpTimeSheetProjId.DataTextField = "attenTimesheetId";
                this.drpTimeSheetProjId.DataValueField = "attenTimesheetProjId";
                this.drpTimeSheetProjId.DataBind();
            }
        }
        catch (Exception ex)
        {
            objProc.ExceptionLog(ex.Message);
        }
        finally
        {
            // DataBind has already copied the items into the lists, so disposing the table
            // afterwards leaves them intact.
            dtTime.Dispose();
        }


    }

    /// <summary>
    /// Fill Time sheet project 
    /// </summary>
    public void FillTimeSheetProject()
    {
        SqlDataAdapter objfillProId;
        DataTable objdidTable = new DataTable();

        try
        {
            // Reads the hidden list, whose selection follows drpTimeSheet when the user changes it.
            objfillProId = objProc.FillDrpTS_ProjectList(drpTimeSheetProjId.SelectedValue);

            objfillProId.Fill(objdidTable);

            if (objdidTable.Rows.Count > 0)
            {
                // Only the first returned row supplies the week range.
                txtFromDate.Text = objdidTable.Rows[0]["weekFromDt"].ToString();
                txtToDate.Text = objdidTable.Rows[0]["weekToDt"].ToString();
            }



        }catch(Exception ex)
        {
            objProc.ExceptionLog(ex.Message);
        }
        finally
        {
            objdidTable.Dispose();
        }
        
    }

    /// <summary>
    /// Fill the project list based on the time sheet project Id
    /// </summary>
    public void FillProjectList()
    {
        string AttenTimesheetProjId;
        string EmployeeNo;


        SqlDataAdapter objfillProList;
        DataTable objTable = new DataTable();

        try
        {
            EmployeeNo = _ActiveEmployeeNo;
            AttenTimesheetProjId = drpTimeSheetProjId.SelectedValue;

            // EmployeeNo may be null here if FillEmployeeDetails found nothing.
            objfillProList = objProc.SP_Atten_TS_GetTSProjectId(EmployeeNo, AttenTimesheetProjId);

            objfillProList.Fill(objTable);
            if (objTable.Rows.Count > 0)
            {
                this.drpProjectList.DataSource = objTable;
                this.drpProjectList.DataTextField = "projectName";
                this.drpProjectList.DataValueField = "projId";
                this.drpProjectList.DataBind();
            }
        }catch(Exception ex)
        {
            objProc.ExceptionLog(ex.Message);
        }
        finally
        {
            objTable.Dispose();
        }
        
    }
    #endregion

    #region DropDownSelectedIndexChangedEvent
    /// <summary>
    /// project drop down list select index change event
    /// </summary>
    protected void drpProjectList_SelectedIndexChanged(object sender, EventArgs e)
    {

    }
    #endregion

    protected void txtActualDate_TextChanged(object sender, EventArgs e)
    {

    }

    protected void drpTimeSheet_SelectedIndexChanged(object sender, EventArgs e)
    {
        // Because both lists hold the same rows in the same order, copying the index selects the
        // matching id. The project list is not refilled here.
        drpTimeSheetProjId.SelectedIndex = drpTimeSheet.SelectedIndex;
        FillTimeSheetProject();
    }

    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {
        // With zero rows the message is shown and hdnTotalRecordCount keeps its earlier value.
        // Otherwise the hidden field stores the count.
        if (Convert.ToDecimal(e.AffectedRows) == 0)
        {
            lblErrMsg.Visible = true;
            lblErrMsg.Text = "No Rows Found";
        }
        else
        {
            hdnTotalRecordCount.Value = e.AffectedRows.ToString();
        }

    }
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        // A flag value of "0" blanks the effective date label for each item.
        if (hdnTSShowEffectiveDate.Value == "0")
        {
            Label lblEffectiveDt = ((Label)e.Item.FindControl("lblEffectiveDt"));
            lblEffectiveDt.Text = "";
        }

        if (hdnTSShowFrmTimeToTime.Value == "0")
        {

            Label lblFromTime = ((Label)e.Item.FindControl("lblFromTime"));
            lblFromTime.Text = "";
            Label lblToTime = ((Label)e.Item.FindControl("lblToTime"));
            lblToTime.Text = "";
            // Only data items reach the shared header. Parent.Parent is the container that holds
            // the layout header, so the header text and CSS class are cleared once for each data
            // row.
            if (e.Item.ItemType == ListViewItemType.DataItem)
            {
                Label lblTimeHeader = ((Label)e.Item.Parent.Parent.FindControl("lblClaimedAmtHeader"));
                lblTimeHeader.Text = "";
                HtmlGenericControl divTimeHeader = ((HtmlGenericControl)e.Item.Parent.Parent.FindControl("divTimeHeader"));
                divTimeHeader.Attributes["class"] = "";
                HtmlGenericControl divTime = ((HtmlGenericControl)e.Item.FindControl("divTime"));
                divTime.Attributes["class"] = "";
            }


        }
    }

    /// <summary>
    /// Searches depth first, checking the starting control itself before its children. It returns
    /// the first control whose ID matches, or null if none matches.
    /// </summary>
    public Control FindControl(Control control, string name)
    {
        if (control.ID == name)
        {
            return control;
        }
        else
        {
            foreach (Control childctrl in control.Controls)
            {
                Control foundctrl = FindControl(childctrl, name);
                if (foundctrl != null)
                {
                    return foundctrl;
                }
            }
            return null;
        }
    }
}

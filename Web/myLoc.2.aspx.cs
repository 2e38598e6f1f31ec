/*
 * Records a mobile clock-in or clock-out for an employee and lists earlier punches. Page load
 * chooses the list or map view from the SHOWMAPVIEW setting and blocks guest users.
 * btnAddNew_Click validates the input and rejects a punch already stored for the same time. It
 * then inserts the punch into attmarkio under a fresh MI_ unit number and runs the punch
 * authorisation in the same transaction. The in/out direction comes from the clock label; the
 * authorised and cancelled flags come from Mstatus, which the location dropdown sets. When the
 * list binds, each out punch shows the time spent since the matching earlier in punch.
 */
using System;
using System.Data;
using System.Configuration;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.SqlClient;
using Microsoft.VisualBasic;
using System.Web.Configuration;
using System.Web.UI.WebControls.Expressions;
using System.Security.Cryptography;
using System.Timers;
using SpineERP;
using SpineAttendance;
using SpineUserSetup;
using SpineWorkFlow;
using SpineERP.Util;
using System.Web.UI.WebControls.Expressions;
public partial class myLoc : CommonPage
{
    #region Global Variables
    wflowrequest Myflowrequest = new wflowrequest();
    ClsLog _Log = new ClsLog();
    ClsEmployee _Emp = new ClsEmployee();
    ClsEmail _Email = new ClsEmail();
    flwApprovalTran _Flw = new flwApprovalTran();
    ClsDashboard _Dashboard = new ClsDashboard();

    #endregion

    #region Events
    protected void Page_Load(object sender, EventArgs e)
    {
        // First-request setup refreshes the employee session, sets the upload panel mode and
        // records which employees this user may act for. It shows view 1 (map) when SHOWMAPVIEW is
        // "Y" and view 0 (list) otherwise.
        if (!IsPostBack)
        {
            _Emp.empRefreshsession();
            PnlUploadImg(2);
            hdnSelectedEmp.Value = _Emp.privilChkEmp(ClsCommon.GetMenuScreenUnitNo());
            hdnIsMapVisible.Value = Convert.ToString((ConfigurationManager.AppSettings["SHOWMAPVIEW"]));
            if (hdnIsMapVisible.Value == "Y")
            {
                this.MultiView1.ActiveViewIndex = 1;   //SHOW MAP VIEW 
                _Log.MobileLog(" From myLoc  Page_Load", "SHOWMAPVIEW", "");
            }
            else
            {
                _Log.MobileLog(" From myLoc  Page_Load", "SHOWLISTVIEW", "");
                this.MultiView1.ActiveViewIndex = 0;   //SHOW LIST VIEW 
            }

        }
        // Both message labels start hidden on every request, so a message appears only if this
        // request sets it again.
        lblMsg.Visible = false;
        lblGenErr.Visible = false;

        // For the Guest login, the list, filter and pager are hidden behind an authorization
        // message. Panel does this when Username is also Guest, and the block below does it when
        // Panel did not.
        if(Convert.ToString(Session["egov_username"])=="Guest")
        {
            Panel();
            
            if(lblGenErr.Visible==false)
            {
                ListView1.Visible = false;
                divFilter.Visible = false;
                DataPager1.Visible = false;
                lblGenErr.Visible = true;
                lblGenErr.Text = "Page authorization failed";
            }
        }
    }

    protected void btnAddNew_Click(object sender, EventArgs e)
    {
        #region Clock IN OUt
        // A failed validation or a missing device time stops the punch before any database work.
        if (ValidationError() == true) return;

        if (hdnMacdatetime.Value == "") { showAlert("Get Mac Time before clocking In/Out, Clock IN blocked!", hdnMessage); return; }
        
        SqlTransaction trns;
        _Log.MobileLog("btnAddNew_Click START", hdnEmpTCode.Value, "");
        string macDate = ""; int MaxNo = 0, count = 0;
        // The label shows the next action, so "CLOCK OUT" makes this an out punch (O) and any
        // other text an in punch (I).
        string InOutflag = lblClockstats.Text.ToUpper() == "CLOCK OUT" ? "O" : "I", status = "", statusmsg = "", time = "";
        // A cancelled flag of "Y" gives the message "Promptly Updated"; "N" or anything else gives
        // "Saved, submitted for Authorisation". The message is stored with the punch and shown
        // after the save.
        switch (Mstatus.clmarkio_cancelled)
        {
            case "N": status = "P"; statusmsg = "Saved, submitted for Authorisation"; break;
            case "Y": status = "Y"; statusmsg = "Promptly Updated"; break;
            default: status = "P"; statusmsg = "Saved, submitted for Authorisation"; break;
        }
        if (InOutflag == "I") {  time = Convert.ToString(Mashineclock1.Value);}
        else {time = Convert.ToString(Mashineclock1.Value);  }
        // The device time must be in dd/MM/yyyy hh:mm:ss tt form or ParseExact throws; only its
        // dd/MM/yyyy date part is kept as macDate.
        macDate = DateTime.ParseExact(time, "dd/MM/yyyy hh:mm:ss tt", null).ToString("dd/MM/yyyy");


        // Counts stored punches of this employee whose joined date and time, cut to 19 characters,
        // match the device date joined with the 24-hour form of its time.
        SqlCommand cmdCheckClock = new SqlCommand("select count(1) from attmarkio where clmarkio_emp_tcode=" + SafeString(hdnEmpTCode.Value) + " and CONVERT(VARCHAR(19),clmarkio_date+' '+clmarkio_time) =CONVERT(VARCHAR(19),@clockdt,120)");
        cmdCheckClock.Parameters.AddWithValue("@clockdt", macDate + " " + ConvertAmPmtoTime(time));

        using (SqlConnection ScrCon = new SqlConnection(Session["REFConnectionString"].ToString()))
        {
            ScrCon.Open();
            cmdCheckClock.Connection = ScrCon;
            count = Convert.ToInt32(cmdCheckClock.ExecuteScalar());
            ScrCon.Close();
        }
        // A match blocks the punch: the label is set to the opposite action and the view is chosen
        // from the direction before returning.
        if (count > 0)
        {
            showAlert("Clock-IN/OUT blocked as duplicate entries found!", hdnMessage);
            lblClockstats.Text = (InOutflag == "O") ? "CLOCK IN" : "CLOCK OUT";
            MultiView1.ActiveViewIndex = (InOutflag == "O") ? 0 : 1;
            return;
        }

        using (SqlConnection Con = new SqlConnection(Session["REFConnectionString"].ToString()))
        {
            // The next unit number takes the part after the three-character "MI_" prefix (from
            // character 4 on) of every unit whose tail is numeric, adds one to the maximum, and
            // gives 1 for an empty table. For example, MI_7 and MI_12 give 13 and the unit
            // "MI_13".
            SqlCommand cmd = new SqlCommand("Select ISNULL(max(convert(int,Substring(clmarkio_unit,4, len(clmarkio_unit)))),0)+1 from attmarkio where ISNumeric(Substring(clmarkio_unit,4, len(clmarkio_unit)))=1", Con);
            cmd.CommandType = CommandType.Text;
            Con.Open();
            MaxNo = (int)cmd.ExecuteScalar();
            Con.Close();
        }
        string unitid = "MI_" + MaxNo;
        
        using (SqlConnection Con = new SqlConnection(Session["REFConnectionString"].ToString()))
        {
            // The record's date and time come from the database server's clock, while the device
            // date and time are stored separately as macdate and macin; the source is fixed as
            // Mobile, with entry via M.
            SqlCommand cmd1 = new SqlCommand("INSERT INTO attmarkio(clmarkio_unit,clmarkio_emp_tcode,clmarkio_date,clmarkio_time, clmarkio_cancelled,clmarkio_authorised,clmarkio_entryby,clmarkio_empip,clmarkio_remark,clmarkio_locid,clmarkio_latitude,clmarkio_longitude,clmarkio_inoutflag,clmarkio_macdate,clmarkio_macin,clmarkio_statusmsg, clmarkio_filename,clmarkio_source,clmarkio_locname,clmarkio_fenceid,clmarkio_entry_via,clmarkio_entry_foo,clmarkio_inp9,clmarkio_dec1,clmarkio_dec2) "
                                               + " values (@unit," + SafeString(hdnEmpTCode.Value) + ",CONVERT(date,GETDATE(),111),CONVERT(time, GETDATE()),@cancelled,@authorised," + SafeString(Session["Username"]) + ",@empip,@remark,@locid,@lat,@log,@inoutflag,@macdate,@macin,@statusmsg"
                                               + "," + SafeString(hdnUploadedFile.Value) + ",'Mobile',@locname,@fenceid,'M','A'," + SafeString(hdnEmpTCode.Value) + "," + _Emp.SafeDecimal(txtBodyTemp.Text) + ",@zone)", Con);
            cmd1.Parameters.AddWithValue("@cancelled", Convert.ToString(Mstatus.clmarkio_cancelled));
            cmd1.Parameters.AddWithValue("@authorised", Convert.ToString(Mstatus.clmarkio_authorised));
            cmd1.Parameters.AddWithValue("@inoutflag", InOutflag);
            cmd1.Parameters.AddWithValue("@macdate", macDate);
            cmd1.Parameters.AddWithValue("@statusmsg", statusmsg);
            cmd1.Parameters.AddWithValue("@zone", rdConZone.SelectedValue);
            cmd1.Parameters.AddWithValue("@empip", Convert.ToString(Request.UserHostAddress));
            // The location dropdown's text is stored as the remark and its value as the location
            // ID.
            cmd1.Parameters.AddWithValue("@remark", ddlTimeZones.SelectedItem.Text);
            cmd1.Parameters.AddWithValue("@locid", ddlTimeZones.SelectedValue);
            cmd1.Parameters.AddWithValue("@lat", hdnLat.Value);
            cmd1.Parameters.AddWithValue("@log", hdnLog.Value);
            cmd1.Parameters.AddWithValue("@macin", Convert.ToString(Mashineclock1.Value));
            cmd1.Parameters.AddWithValue("@locname", hdnCity.Value);
            cmd1.Parameters.AddWithValue("@fenceid", ddlFence.SelectedValue);


            Con.Open();
            trns = Con.BeginTransaction();
            try
            {
                cmd1.Transaction = trns;
                // The number is read again inside the transaction with UPDLOCK and HOLDLOCK, which
                // keep the range read locked until commit, so two concurrent punches cannot take
                // the same unit number.
                SqlCommand cmdMax = new SqlCommand("Select ISNULL(max(convert(int,Substring(clmarkio_unit,4, len(clmarkio_unit)))),0)+1 from attmarkio WITH (UPDLOCK, HOLDLOCK) where ISNumeric(Substring(clmarkio_unit,4, len(clmarkio_unit)))=1", Con, trns);
                MaxNo = (int)cmdMax.ExecuteScalar();
                unitid = "MI_" + MaxNo;
                cmd1.Parameters.AddWithValue("@unit", unitid);
                count = cmd1.ExecuteNonQuery();
                // Authorisation runs only if the insert added a row, and it shares the insert's
                // transaction, so a rollback removes both the punch and its authorisation.
                if (count > 0)
                {
                    _Emp.MobPunchAuthorisation(unitid, Session["Username"].ToString(), Session["FoYearF"].ToString(), trns);
                }
                trns.Commit();
                showAlert(statusmsg, hdnMessage);
                // The label flips from the value kept in view state: CLOCK IN becomes CLOCK OUT,
                // and anything else becomes CLOCK IN.
                lblClockstats.Text = (ViewState["lblClockstats"].ToString() == "CLOCK IN") ? "CLOCK OUT" : "CLOCK IN";
                lblMsgErrClock.Text = statusmsg;
                MultiView1.ActiveViewIndex = 0;
            }
            catch (Exception exc)
            {
                trns.Rollback();
                lblGenErr.Text = exc.Message;
                lblGenErr.Visible = true;
                lblMsgErrClock.Visible = false;
            }
            finally
            {
                Con.Close();
                cmd1.Cancel();
            }
        }
        #endregion
    }
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        // Items are copied to an array before the loop, which opens its own connection and runs
        // one query for each out punch.
        ListViewDataItem[] dItems = new ListViewDataItem[ListView1.Items.Count];
        ListView1.Items.CopyTo(dItems, 0);

        foreach (ListViewItem lvitem in dItems)
        {
            HiddenField ltl_InOutFlag = ((HiddenField)lvitem.FindControl("hdnInOutFlag"));
            Label EntryTime = ((Label)lvitem.FindControl("lblEntryTime"));
            Label HIDEntryDtId = ((Label)lvitem.FindControl("lblEntryDt"));
            Label HIDEntryTimeId = ((Label)lvitem.FindControl("lblEntryTime"));
            Label HIDDiffTimeId = ((Label)lvitem.FindControl("lblDiffTime"));


            // Out punches show the location as plain text instead of a link and get a time-spent
            // line; in punches hide their date and time labels.
            if (ltl_InOutFlag.Value == "O")
            {
                HyperLink a1 = (HyperLink)lvitem.FindControl("hlnkINLocation");
                if (a1 != null) a1.Visible = false;
                Label t1 = (Label)lvitem.FindControl("lblINLocation");
                if (t1 != null) t1.Visible = true;


                // DateTime.Parse reads the entry time text using the server's current culture.
                DateTime date1 = DateTime.Parse(EntryTime.Text);


                using (SqlConnection Con = new SqlConnection(Session["REFConnectionString"].ToString()))
                {


                    // Finds the latest in punch with macin 'N' at or before this out time for the
                    // employee in Session["Username"]. It compares the date and time joined and
                    // converted with style 103 (dd/mm/yyyy).
                    string query = "Select Top 1 convert(datetime, clmarkio_date+' '+clmarkio_time, 103) as clmarkio_time from attmarkio where clmarkio_emp_tcode=@emptcode and clmarkio_inoutflag='I' AND clmarkio_macin='N' and convert(datetime, clmarkio_date+' '+clmarkio_time, 103) <= @outtime order by clmarkio_date desc,clmarkio_time desc";
                    SqlCommand cmdTimeOut2 = new SqlCommand(query, Con);
                    cmdTimeOut2.Parameters.AddWithValue("@emptcode", Convert.ToString(Session["Username"]));
                    cmdTimeOut2.Parameters.AddWithValue("@outtime", date1);


                    Con.Open();
                    object sqlScalar = cmdTimeOut2.ExecuteScalar();
                    // When there is no earlier in punch, the scalar is null and the time-spent
                    // label keeps its template text.
                    if (sqlScalar != null)
                    {
                        DateTime date2 = (DateTime)sqlScalar;
                        TimeSpan time = (TimeSpan)(date1 - date2);
                        HIDDiffTimeId.Visible = true;

                        // A gap under an hour shows only minutes, e.g. "45 Mins". Under a day it
                        // shows hours and minutes, so 8 h 25 m becomes "8hour 25 Mins". Otherwise
                        // days are included, e.g. "1 day 2 hours 5 Mins".
                        if (Convert.ToString(time.Days) == "0")
                        {

                            if (time.Hours < 1)
                            {
                                HIDDiffTimeId.Text = "Time Spent : " + Convert.ToString(time.Minutes) + " Mins";

                            }

                            else
                            {
                                HIDDiffTimeId.Text = "Time Spent : " + Convert.ToString(time.Hours) + "hour " + Convert.ToString(time.Minutes) + " Mins";

                            }

                        }

                        else
                        {

                            HIDDiffTimeId.Text = "Time Spent : " + Convert.ToString(time.Days) + " day " + Convert.ToString(time.Hours) + " hours " + Convert.ToString(time.Minutes) + " Mins";
                        }
                    }
                    Con.Close();

                }
            }
            else
            {
                HIDEntryDtId.Visible = false;
                HIDEntryTimeId.Visible = false;

            }
        }

    }
    protected void btnRefresh_Click(object sender, EventArgs e)
    {
        // Binding, then resetting the pager to row 0 with six rows a page and binding again, shows
        // the first page of the current filter.
        ListView1.DataBind();
        DataPager1.SetPageProperties(0, 6, true);
        ListView1.DataBind();
    }
    protected void ddlClockIn_SelectedIndexChanged(object sender, EventArgs e)
    {
        ListView1.DataBind();
        DataPager1.SetPageProperties(0, 6, true);
        ListView1.DataBind();
    }
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {

    }
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {

    }

    //TIME ZONE START CODE
    protected void ddlTimeZones_SelectedIndexChanged(object sender, EventArgs e)
    {
        // Choosing a location resets the authorised flag to N. Value "1" marks the punch as not
        // cancelled (N) and any other value as Y, which btnAddNew_Click turns into the status
        // message.
        Mstatus.clmarkio_authorised = "N";
        Mstatus.clmarkio_cancelled = ddlTimeZones.SelectedValue == "1" ? "N" : "Y";
    }
    //TIME ZONE END CODE

    //EMPLOYEE LIST START CODE
    protected void ddlEmplist_SelectedIndexChanged(object sender, EventArgs e)
    {
        // In view 2, the choice loads that employee's details. Otherwise the chosen employee,
        // after the privilege check, becomes the one punched for, and his profile image is shown.
        if (MultiView1.ActiveViewIndex == 2) { getNEmpDetails(ConvertStringToInt(ddlEmplist.SelectedValue)); return; }
        hdnEmpTCode.Value = _Emp.privileEmp(ddlEmplist.SelectedValue, hdnSelectedEmp.Value);
        _Emp.CheckEmpProfileImg(hdnEmpTCode.Value, imgEmp);
    }

    #endregion

    #region Functions
    /// <summary>
    /// Hides the list, filter and pager behind an authorization message when Username is Guest; on
    /// an exception, the message and stack trace are shown instead.
    /// </summary>
    private void Panel()
    {

        try
        {

            if (Convert.ToString(Session["Username"]) == "Guest")
            {
                ListView1.Visible = false;
                divFilter.Visible = false;
                DataPager1.Visible = false;
                lblGenErr.Visible = true;
                lblGenErr.Text = "Page authorization failed";
            }


        }
        catch (Exception exc)
        {
            lblGenErr.Text = exc.Message.ToString() + "<BR>" + exc.StackTrace.Trim();
            return;
        }
    }

    #endregion
}

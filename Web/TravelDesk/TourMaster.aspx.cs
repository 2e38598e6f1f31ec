/*
 * Runs a tour master page where ListView1 lists tours through SqlDataSource1 and an entry panel
 * adds or edits one tour at a time. Page_Load checks the login and form rights on the first
 * request only. The add, select and cancel handlers switch between the list panel and the entry
 * panel and fill the hidden fields hdnTourId and hdnTourCode. btnSave_Click passes those hidden
 * fields and the form values to a save stored procedure, and btnDelete_Click calls a delete
 * procedure for each checked row. The handlers share Session["UID"] and Session["CurSessionID"],
 * and the hidden fields carry the tour being edited from one postback to the next.
 */
using ASP;
using System;
using System.Configuration;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

public partial class TravelDesk_TourMaster : System.Web.UI.Page
{
    /// <summary>
    /// The access checks run only on the first GET, so postbacks skip them.
    /// </summary>
    protected void Page_Load(object sender, EventArgs e)
    {
        try
        {
            if (!IsPostBack)
            {
                lblErrMsg.Text = "";
                lblMsg.Text = "";
                if (Session["UID"] == null)
                {
                    // Redirect with false does not end the request, so the return that follows is
                    // what stops the handler.
                    Response.Redirect("~/login.aspx", false);
                    return;
                }
                // Common.FormId gets the session id and the upper-cased page file name. A FormID
                // that is still null after that call is treated as having no rights.
                if (Session["FormID"] == null)
                {
                    // For Creating Session["FormID"] :START
                    Common.FormId(Session["CurSessionID"].ToString(), System.IO.Path.GetFileName(this.AppRelativeVirtualPath).ToUpper());
                    // For Creating Session["FormID"] :END
                    if (Session["FormID"] == null)
                    {
                        // The error title and message are passed to the error page in encrypted
                        // form through Common.EncryptString.
                        Response.Redirect("ErrorPage.aspx?errtitle=" + Common.EncryptString("Form Rights") + "&message=" + Common.EncryptString("You do not have rights to access this page, Please contact admin"), false);
                        return;
                    }
                }
            }
        }
        catch (Exception ex)
        {
            // Exceptions are shown in lblErrMsg rather than thrown. For example, a null
            // Session["CurSessionID"] makes ToString throw here.
            lblErrMsg.Text = ex.Message;
        }
    }

    #region BTN CLICK
    protected void btnSave_Click(object sender, EventArgs e)
    {

        SqlConnection SqlCon;
        try
        {
            SqlCon = new SqlConnection(ConfigurationManager.ConnectionStrings["theDB"].ConnectionString);
            SqlCommand SqlCmd = new SqlCommand();
            int reVal;

            // The handler only acts on a postback.
            if (!IsPostBack) return;
            lblErrMsg.Text = "";
            // Both dates are required, and To is checked first, so an empty To date is reported
            // before an empty From date.
            if (txtToDt.Text == "")
            {
                lblErrMsg.Text = "Please enter to date";
                return;
            }
            if (txtFromDt.Text == "")
            {
                lblErrMsg.Text = "Please enter from date";
                return;
            }
            if (txtToDt.Text != "" && txtToDt.Text.ToString() != "")
            {
                if (Common.CheckDate(txtToDt.Text) == false)
                {
                    lblErrMsg.Text = "Entered To Date is not valid";
                    return;
                }
            }
            if (txtFromDt.Text != "" && txtFromDt.Text.ToString() != "")
            {
                if (Common.CheckDate(txtFromDt.Text) == false)
                {
                    lblErrMsg.Text = "Entered From Date is not valid";
                    return;
                }
            }


            // A From date later than the To date is rejected. Equal dates pass: a From and To of
            // the same day reaches the save.
            if (txtFromDt.Text != "" && txtFromDt.Text.ToString() != "" && txtToDt.Text != "" && txtToDt.Text.ToString() != "")
            {
                if (Convert.ToDateTime(txtFromDt.Text) > Convert.ToDateTime(txtToDt.Text))
                {
                    lblErrMsg.Text = "To date should be later than From date";
                    return;
                }
            }

            if (txtRemark.Text != "")
            {
                // A remark over 250 characters is rejected before the call, although the @REMARK
                // parameter is declared with size 500.
                if (txtRemark.Text.Length > 250)
                {
                    lblErrMsg.Text = "Previous Day Work can not be more than 250 characters";
                    return;
                }
            }

            SqlCmd.CommandType = CommandType.StoredProcedure;
            SqlCmd.CommandText = "NEWTRAVELDESK_SET_TOURMASTER";
            SqlCmd.Connection = SqlCon;

            // @RETVAL is an output parameter and is read only after the adapter has run the
            // procedure.
            SqlCmd.Parameters.Add("@RETVAL", SqlDbType.Int);
            SqlCmd.Parameters["@RETVAL"].Direction = ParameterDirection.Output;

            SqlCmd.Parameters.Add("@TOURID", SqlDbType.Int);
            // The tour id and code come from the hidden fields, which were set by the select, add
            // or cancel handlers on an earlier request.
            SqlCmd.Parameters["@TOURID"].Value =Common.ToInteger( hdnTourId.Value);

            SqlCmd.Parameters.Add("@TOURCODE", SqlDbType.VarChar, 50);
            SqlCmd.Parameters["@TOURCODE"].Value = Common.ToString(hdnTourCode.Value);

            SqlCmd.Parameters.Add("@FROMDT", SqlDbType.DateTime);
            SqlCmd.Parameters["@FROMDT"].Value = Common.ConvertDate(txtFromDt.Text);

            SqlCmd.Parameters.Add("@TODT", SqlDbType.DateTime);
            SqlCmd.Parameters["@TODT"].Value = Common.ConvertDate(txtToDt.Text);

            SqlCmd.Parameters.Add("@REMARK", SqlDbType.VarChar, 500);
            SqlCmd.Parameters["@REMARK"].Value = Common.ToFormatString(txtRemark.Text);

            SqlCmd.Parameters.Add("@IS_COMPLETED", SqlDbType.Bit);
            // The drop-down value "0" or "1" is turned into an integer for the bit parameter.
            SqlCmd.Parameters["@IS_COMPLETED"].Value = Common.ToInteger(ddlIsCompleted.SelectedValue);

            SqlCmd.Parameters.Add("@CREATED_BY", SqlDbType.Int);
            // The logged-in user from Session["UID"] is recorded as the creator.
            SqlCmd.Parameters["@CREATED_BY"].Value = Session["UID"];

            SqlDataAdapter sqlDa;
            DataSet Ds = new DataSet();
            sqlDa = new SqlDataAdapter(SqlCmd);
            // Fill opens and closes the connection itself. The DataSet is never read; the call is
            // used for its side effect and its output parameter.
            sqlDa.Fill(Ds);
            reVal = Common.ToInteger(SqlCmd.Parameters["@RETVAL"].Value);
            lblErrMsg.Text = "Record saved successfuly.";
            // The saved message is set first, so it stays for every result other than 1 and 2.
            if (reVal == 1)
            {
                lblErrMsg.Text = "";
                // The pager is hidden only if ListView1 has a divPager control.
                if (ListView1.FindControl("divPager") != null) ListView1.FindControl("divPager").Visible = false;
                btnAddTour.Visible = false;

                pnlListView.Visible = false;
                pnlListEntry.Visible = true;
                btnSave.Visible = true;
                btnCancel.Visible = true;

                return;
            }
            else if(reVal == 2) { lblErrMsg.Text = "Record Updated successfuly."; }
            // The list is rebound so it shows the saved row before the list panel is shown again.
            ListView1.DataBind();
            pnlListView.Visible = true;
            pnlListEntry.Visible = false;
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
            return;
        }
    }

    /// <summary>
    /// Returns to the list and sets both hidden fields to "0", which clears the tour that was being
    /// edited.
    /// </summary>
    protected void btnCancel_Click(object sender, EventArgs e)
    {
        try
        {
            pnlListView.Visible = true;
            pnlListEntry.Visible = false;

            hdnTourCode.Value = "0";
            hdnTourId.Value = "0";

            ListView1.DataBind();
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    protected void btnAddTour_Click(object sender, EventArgs e)
    {
        try
        {
            lblErrMsg.Text = "";
            pnlListEntry.Visible = true;
            pnlListView.Visible = false;
            btnSave.Visible = true;
            btnCancel.Visible = true;

            // A new tour code is made with Common.GetUniqueSeqNo using the TourCode format, and
            // the date and remark boxes are cleared.
            hdnTourCode.Value = Common.GetUniqueSeqNo("TOURCODE", GlobalVeriables.FormatNo.TourCode).ToString();
            txtToDt.Text = "";
            txtFromDt.Text = "";
            txtRemark.Text = "";
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }

    /// <summary>
    /// The command object is reused for each checked row: its parameters are cleared, the command
    /// is rebuilt, and the connection is opened and closed around each single delete. If a row
    /// fails, the rows deleted before it stay deleted and the exception message is shown.
    /// </summary>
    protected void btnDelete_Click(object sender, EventArgs e)
    {
        SqlConnection SqlCon;
        try
        {
            SqlCon = new SqlConnection(ConfigurationManager.ConnectionStrings["theDB"].ConnectionString);
            SqlCommand SqlCmd = new SqlCommand();
            int reVal;

            if (!IsPostBack) return;
            lblErrMsg.Text = "";

            foreach (ListViewItem items in ListView1.Items)
            {
                // Each item template must contain chkItem and hdnTourID; a missing control gives a
                // null reference that the catch block reports.
                CheckBox chk = (CheckBox)items.FindControl("chkItem");

                if (chk.Checked == true)
                {
                    SqlCmd.Parameters.Clear();
                    SqlCmd.CommandType = CommandType.StoredProcedure;
                    SqlCmd.CommandText = "NEWTRAVELDESK_DEL_TOURMASTER";
                    SqlCmd.Connection = SqlCon;

                    SqlCmd.Parameters.Add("@RETVAL", SqlDbType.Int);
                    SqlCmd.Parameters["@RETVAL"].Direction = ParameterDirection.Output;

                    // This local variable hides the page field of the same name and reads the
                    // hidden id inside the row.
                    HiddenField hdnTourId = (HiddenField)items.FindControl("hdnTourID");

                    SqlCmd.Parameters.Add("@TOURID", SqlDbType.Int);
                    SqlCmd.Parameters["@TOURID"].Value = Common.ToInteger(hdnTourId.Value);

                    SqlCmd.Parameters.Add("@DELETED_BY", SqlDbType.Int);
                    SqlCmd.Parameters["@DELETED_BY"].Value = Session["UID"];

                    SqlCon.Open();
                    SqlCmd.ExecuteNonQuery();
                    SqlCon.Close();
                }
            }
            // The success message is shown even when no row was checked.
            ListView1.DataBind();
            lblErrMsg.Text = "Tour deleted successfully";
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
            return;
        }
    }

    #endregion

    #region LIST VIEW CALLS
    /// <summary>
    /// Resets the data source before rebinding. Existing CALLFROM and EMP_CODE parameters are
    /// removed first, so paging more than once does not add them twice.
    /// </summary>
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e)
    {
        try
        {
            SqlDataSource1.ConnectionString = ConfigurationManager.ConnectionStrings["theDB"].ConnectionString;
            SqlDataSource1.SelectCommand = "NEWTRAVELDESK_GET_TOURMASTER";
            SqlDataSource1.SelectCommandType = SqlDataSourceCommandType.StoredProcedure;
            if (SqlDataSource1.SelectParameters["CALLFROM"] != null) SqlDataSource1.SelectParameters.Remove(SqlDataSource1.SelectParameters["CALLFROM"]);
            if (SqlDataSource1.SelectParameters["EMP_CODE"] != null) SqlDataSource1.SelectParameters.Remove(SqlDataSource1.SelectParameters["EMP_CODE"]);
            // Only UID 1 gets "ADMIN"; for example, UID 7 gets "USER".
            SqlDataSource1.SelectParameters.Add("CALLFROM", Common.ToInteger(Session["UID"]) == 1 ? "ADMIN" : "USER");
            SqlDataSource1.SelectParameters.Add("EMP_CODE", Common.ToString(Session["CurSessionID"]));
           
            ListView1.DataBind();
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        try
        {
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    /// <summary>
    /// Runs after each bind, so both the message and the Delete button follow the current number of
    /// rows.
    /// </summary>
    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        try
        {
            if (ListView1.Items.Count == 0)
            {
                lblMsg.Text = "Tour not found";
                btnDelete.Visible = false;
            }
            else
            {
                lblMsg.Text = "";
                btnDelete.Visible = true;
            }

        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    /// <summary>
    /// Copies the selected row's labels into the entry form. If any label is missing, the resulting
    /// null reference is shown in lblErrMsg.
    /// </summary>
    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e)
    {
        try
        {
            lblErrMsg.Text = "";
            Label lblTourID = (ListView1.SelectedItem.FindControl("lblTourID") as Label);
            Label lblTourCode = (ListView1.SelectedItem.FindControl("lblTourCode") as Label);
            Label lblFrom = (ListView1.SelectedItem.FindControl("lblFromDate") as Label);
            Label lblTo = (ListView1.SelectedItem.FindControl("lblToDate") as Label);
            Label IsCompleted = (ListView1.SelectedItem.FindControl("lblIsCompleted") as Label);

            hdnTourCode.Value =Common.ToString(lblTourCode.Text.ToString());
            hdnTourId.Value = Common.ToString(lblTourID.Text.ToString());
            txtFromDt.Text = Common.ToString(lblFrom.Text.ToString());
            txtToDt.Text = Common.ToString(lblTo.Text.ToString());
            // Only the text "False" maps to "0"; any other text, such as "True", maps to "1".
            ddlIsCompleted.SelectedValue = Common.ToString(IsCompleted.Text.ToString()=="False"?"0":"1");
            
            pnlListEntry.Visible = true;
            pnlListView.Visible = false;
            btnSave.Visible = true;
            btnCancel.Visible = true;
        }
        catch (Exception ex)
        {
            lblErrMsg.Text = ex.Message;
        }
    }
    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e)
    {

    }
    #endregion
}

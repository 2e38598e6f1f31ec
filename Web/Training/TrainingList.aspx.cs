/*
 * Lists the signed-in employee's own trainings, filtered by topic, status, attendance and year,
 * and edits one training at a time in a detail area. OnInit builds the query and its parameters.
 * Page_Load copies the filter lists into those parameters on every request, so any binding uses
 * the current selections. A row link calls Open, which reads that training into the detail
 * controls and hidden fields. ShowMode then picks the visible rows and stores the mode in
 * hdnProcessUpdate for btnSave_Click. Every write goes through Update, which changes no row of a
 * locked training, and a zero count is reported as a lock. Questionnaires open in a modal through
 * QList1 using the sheet ids stored by Open.
 */
using System;
using System.Configuration;
using System.Data;
using System.Data.SqlClient;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

/// <summary>~/Training/TrainingList.aspx: the employee's trainings (TrainingTrans): accept an invitation, record attendance and feedback, post-training commitments.</summary>
public partial class Training_TrainingList : Page, System.Web.SessionState.IRequiresSessionState
{
    protected ScriptManager ScriptManager1;
    protected Label lblTopHeader, lblHeader, lblTrainingTitle, lblTrainingCode, lblTrainingTopic, lblHeaderTitle, Label6, lbl6, lbl4, lblAttachDoc, Label1, lbl9, lbl10, lbl8, lblQASNote, lblNote, Label2, Label3, Label4, Label5, lblMsg, lblErr;
    protected HyperLink btnBack, lnkExpVouchDoc1;
    protected HtmlTableRow trTraningNote, trTrainingtitle, trTrainingCode, trTrainingTopic, trTrainingHeadingTitle, trTrainingHeadinBorder, tr1, trTrainingInterest, tr2, trAttendedFeedback, trTrainingAttended, trTrainingAccepteedFeed, trTrainingAttachDocument, trbtnDelete, trCommitments, trTrainingCommitmentDate, trTrainingDeadlineDate, trTrainingCommitmentNote, trTrainingbtn;
    protected HtmlGenericControl divFilter, div6, div7, div8, div9, div10, div12, div5, div11, div13, divAcceptReq, divFromCity, div2, div3, div4, filterForm, div1, divFilter1, divlistview;
    protected TextBox txtFeedback, txtCommitDt, txtdedlineDt, txtCommitNote;
    protected DropDownList cboWilling, cboAttened1, cboAttened, cboTrainingTopic, cboYrWiseFilter, cboYear, drpcalendarYear, cboReports;
    protected LinkButton LinkButton3, LinkButton2, LinkButton4, LinkButton1;
    protected AjaxControlToolkit.ModalPopupExtender LinkButton2_ModalPopupExtender, LinkButton1_ModalPopupExtender;
    protected FileUpload FileUpload1;
    protected Button btnUpdate, btnSave, btnClear;
    protected ImageButton imgDelFile1;
    protected ListView ListView1;
    protected SqlDataSource SqlDataSource1;
    protected HiddenField hdnReqestFilter, hdnTotalRecordCount, hdnIsFilterVisible, hdnTempIndexGird1, hdnTT_Doc, hdnTrid, hdnEndDate, hdnProcessUpdate, hdnQsheetId, hdnTransID, hdnGUID, hdnPreQsheetId;
    protected global::ASP.usercontrols_qlist_ascx QList1;
    protected Panel Panel3;

    /// <summary>
    /// Reads the "theDB" connection string each time it is used, for the data source and for every
    /// direct query.
    /// </summary>
    static string Cs => ConfigurationManager.ConnectionStrings["theDB"].ConnectionString;

    protected override void OnInit(EventArgs e)
    {
        base.OnInit(e);
        // Configured in OnInit so the data source is complete before load and before any binding.
        SqlDataSource1.ConnectionString = Cs;
        // QList1's Saved event only sets the confirmation text; the detail area is left as it is.
        QList1.Saved += (s, a) => lblMsg.Text = "Your answers are saved.";
        // An empty string or 0 in a parameter disables its clause. ISNULL makes a missing
        // attendance count as 'N' and a missing answer count as 'P'. So the "Pending" filter
        // (@Status = 'P') matches trainings whose TT_WILLING is still NULL.
        SqlDataSource1.SelectCommand = "SELECT t.TR_ID, m.TR_NAME, m.TrainingCode, p.TopicName, t.TT_WILLING, t.TT_INVDATE, t.TT_ATTENDED, t.TT_CommitDt, t.islocked, t.TT_Certificate, t.TT_Doc " +
            "FROM TrainingTrans t INNER JOIN TrainingMast m ON m.TR_ID = t.TR_ID INNER JOIN TrainingTopic p ON p.TopicId = m.TopicId " +
            "WHERE t.Emp_code = @EmpCode AND (@Attended = '' OR ISNULL(t.TT_ATTENDED, 'N') = @Attended) AND (@TopicId = 0 OR m.TopicId = @TopicId) " +
            "AND (@Status = '' OR ISNULL(t.TT_WILLING, 'P') = @Status) AND (@InvYear = 0 OR DATEPART(year, t.TT_INVDATE) = @InvYear) " +
            "AND (@CalYear = 0 OR DATEPART(year, m.FromDate) = @CalYear) ORDER BY t.TT_INVDATE DESC";
        // The integer parameters start at "0", meaning no filter, until Page_Load sets them.
        foreach (var p in new[] { "EmpCode", "TopicId", "InvYear", "CalYear" }) SqlDataSource1.SelectParameters.Add(p, TypeCode.Int32, "0");
        // Keeping "" instead of NULL matters here. With NULL, "@Attended = ''" and the ISNULL
        // comparison are both unknown in SQL, and the query would return no rows.
        foreach (var p in new[] { "Attended", "Status" }) SqlDataSource1.SelectParameters.Add(new Parameter(p, TypeCode.String, "") { ConvertEmptyStringToNull = false });
    }

    protected void Page_Load(object sender, EventArgs e)
    {
        // Both message labels are cleared on every request, so a message lasts for one response
        // only.
        lblErr.Text = "";
        lblMsg.Text = "";
        int emp = General.GetCurrentEmp();
        if (!IsPostBack)
        {
            lblTopHeader.Text = "Training ";
            lblHeader.Text = "My Trainings";
            btnBack.NavigateUrl = "~/EmpReqHome.aspx?cl=" + General.EncodeData("training");
            Fill(cboWilling, "Yes", "Y", "No", "N");
            Fill(cboAttened1, "Yes", "Y", "No", "N");
            // The filter lists start with "All" mapped to "", which the query treats as no filter.
            // The detail lists cboWilling and cboAttened1 offer only Y and N.
            Fill(cboAttened, "All", "", "Yes", "Y", "No", "N");
            Fill(cboReports, "All", "", "Pending", "P", "Accepted", "Y", "Declined", "N");
            // "Y" applies cboYear to the invitation date and "C" applies drpcalendarYear to the
            // training's FromDate; "" applies neither.
            Fill(cboYrWiseFilter, "All", "", "Invitation year", "Y", "Calendar year", "C");
            // "0" matches the query's "@TopicId = 0" clause, so All shows every topic.
            cboTrainingTopic.Items.Add(new ListItem("All", "0"));
            using (var con = new SqlConnection(Cs))
            using (var cmd = new SqlCommand("SELECT TopicName, TopicId FROM TrainingTopic ORDER BY TopicName", con))
            {
                con.Open();
                // The topic id goes through Convert.ToString, so the list value works whatever
                // numeric type the column has.
                using (var r = cmd.ExecuteReader()) while (r.Read()) cboTrainingTopic.Items.Add(new ListItem(r.GetString(0), Convert.ToString(r[1])));
            }
            // Offers the current year and the four before it, newest first, in both year lists.
            for (int y = DateTime.Today.Year; y > DateTime.Today.Year - 5; y--)
            {
                cboYear.Items.Add(y.ToString());
                drpcalendarYear.Items.Add(y.ToString());
            }
            cboYear.Visible = drpcalendarYear.Visible = false;
            ShowMode("");
        }
        // Runs on postbacks too. Posted selections are already loaded at this point, so the
        // parameters reflect them before any change event calls Refilter.
        var ps = SqlDataSource1.SelectParameters;
        ps["EmpCode"].DefaultValue = emp.ToString();
        ps["Attended"].DefaultValue = cboAttened.SelectedValue;
        ps["TopicId"].DefaultValue = cboTrainingTopic.SelectedValue;
        ps["Status"].DefaultValue = cboReports.SelectedValue;
        // A year takes effect only for the matching filter type; otherwise 0 turns that clause
        // off.
        ps["InvYear"].DefaultValue = cboYrWiseFilter.SelectedValue == "Y" ? cboYear.SelectedValue : "0";
        ps["CalYear"].DefaultValue = cboYrWiseFilter.SelectedValue == "C" ? drpcalendarYear.SelectedValue : "0";
    }

    /// <summary>
    /// Arguments are read as text/value pairs, so their count must be even or the last pair's value
    /// index falls outside the array.
    /// </summary>
    static void Fill(DropDownList d, params string[] textValues)
    {
        for (int i = 0; i < textValues.Length; i += 2) d.Items.Add(new ListItem(textValues[i], textValues[i + 1]));
    }

    /// <summary>Shows the detail rows of one action: I invitation, A attendance/feedback, C commitments, S details only, "" none.</summary>
    void ShowMode(string mode)
    {
        // btnSave_Click reads this value to choose which columns to update.
        hdnProcessUpdate.Value = mode;
        // The training heading rows show for every mode except "", so an empty mode hides the
        // whole detail area.
        trTrainingtitle.Visible = trTrainingCode.Visible = trTrainingTopic.Visible = trTrainingHeadingTitle.Visible = trTrainingHeadinBorder.Visible = mode != "";
        tr1.Visible = trTrainingInterest.Visible = mode == "I";
        // The questionnaires of the training: the pre-training one with the invitation, the feedback one with the attendance.
        tr2.Visible = mode == "I" && hdnPreQsheetId.Value != "0";
        // The sheet ids come from Open, where ISNULL turns a missing questionnaire into "0", which
        // hides the link.
        LinkButton1.Visible = mode == "A" && hdnQsheetId.Value != "0";
        trAttendedFeedback.Visible = trTrainingAttended.Visible = trTrainingAccepteedFeed.Visible = trTrainingAttachDocument.Visible = mode == "A";
        // The delete row and button appear only while a document path is stored for the training.
        trbtnDelete.Visible = imgDelFile1.Visible = mode == "A" && hdnTT_Doc.Value != "";
        trCommitments.Visible = trTrainingCommitmentDate.Visible = trTrainingDeadlineDate.Visible = trTrainingCommitmentNote.Visible = mode == "C";
        trTrainingbtn.Visible = mode == "I" || mode == "A" || mode == "C";
        lblHeaderTitle.Text = mode == "I" ? "Accept Invitation" : mode == "A" ? "Attended / Feedback" : mode == "C" ? "Commitments" : "";
    }

    /// <summary>Loads the training of a list row into the detail area and shows the rows of the action.</summary>
    void Open(ListViewDataItem item, string mode)
    {
        // The row's own hidden TR_ID becomes the id that Update and the questionnaires use
        // afterwards.
        hdnTrid.Value = ((HiddenField)item.FindControl("hdnTR_ID")).Value;
        using (var con = new SqlConnection(Cs))
        using (var cmd = new SqlCommand("SELECT m.TR_NAME, m.TrainingCode, p.TopicName, t.TT_WILLING, t.TT_ATTENDED, t.TT_Feedback, t.TT_Doc, t.TT_CommitDt, t.TT_DeadlineDt, t.TT_CommitNote, m.ToDate, " +
            "ISNULL(m.PreQsheetId, 0), ISNULL(m.QsheetId, 0) " +
            "FROM TrainingTrans t INNER JOIN TrainingMast m ON m.TR_ID = t.TR_ID INNER JOIN TrainingTopic p ON p.TopicId = m.TopicId WHERE t.TR_ID = @tr AND t.Emp_code = @emp", con))
        {
            cmd.Parameters.AddWithValue("@tr", Convert.ToInt32(hdnTrid.Value));
            cmd.Parameters.AddWithValue("@emp", General.GetCurrentEmp());
            con.Open();
            using (var r = cmd.ExecuteReader())
            {
                // With no match for this training and employee, the method returns before
                // ShowMode, so the detail rows stay as they were.
                if (!r.Read()) return;
                lblTrainingTitle.Text = r.GetString(0);
                lblTrainingCode.Text = r.GetString(1);
                lblTrainingTopic.Text = r.GetString(2);
                // An unanswered invitation or attendance shows "Y" as the preselected choice.
                cboWilling.SelectedValue = r.IsDBNull(3) ? "Y" : r.GetString(3);
                cboAttened1.SelectedValue = r.IsDBNull(4) ? "Y" : r.GetString(4);
                txtFeedback.Text = Convert.ToString(r[5]);
                // One stored path serves as the hidden value, the link target and the link text.
                hdnTT_Doc.Value = lnkExpVouchDoc1.NavigateUrl = lnkExpVouchDoc1.Text = Convert.ToString(r[6]);
                // Dates use the dd/MM/yyyy pattern that Date parses on save, so unchanged text
                // round-trips to the same value.
                txtCommitDt.Text = r.IsDBNull(7) ? "" : r.GetDateTime(7).ToString("dd/MM/yyyy");
                txtdedlineDt.Text = r.IsDBNull(8) ? "" : r.GetDateTime(8).ToString("dd/MM/yyyy");
                txtCommitNote.Text = Convert.ToString(r[9]);
                hdnEndDate.Value = r.IsDBNull(10) ? "" : r.GetDateTime(10).ToString("dd/MM/yyyy");
                hdnPreQsheetId.Value = Convert.ToString(r[11]);
                hdnQsheetId.Value = Convert.ToString(r[12]);
                // The questionnaire handlers pass hdnTransID to QList1.ShowSheet; here it is the
                // same value as the training id.
                hdnTransID.Value = hdnTrid.Value;
            }
        }
        ShowMode(mode);
    }

    /// <summary>
    /// The clicked link's NamingContainer is its ListView item, which gives Open access to that
    /// row's controls.
    /// </summary>
    static ListViewDataItem Row(object sender) => (ListViewDataItem)((Control)sender).NamingContainer;

    /// <summary>
    /// Selecting a row uses mode "S", which shows the training heading rows but no editable rows
    /// and no Save row.
    /// </summary>
    protected void ListView1_SelectedIndexChanged(object sender, EventArgs e) => Open(ListView1.Items[ListView1.SelectedIndex], "S");
    protected void lnkAccetInvitation_Click(object sender, EventArgs e) => Open(Row(sender), "I");
    protected void lnkAttended_Click(object sender, EventArgs e) => Open(Row(sender), "A");
    protected void lnkCommitments_Click(object sender, EventArgs e) => Open(Row(sender), "C");

    /// <summary>
    /// Appends the caller's SET text and always limits the update to the current training, the
    /// current employee and unlocked rows. Null values are sent as DBNull. The return value is the
    /// number of rows changed, which is 0 when the training is locked or not the employee's.
    /// </summary>
    int Update(string set, params (string, object)[] values)
    {
        using (var con = new SqlConnection(Cs))
        using (var cmd = new SqlCommand("UPDATE TrainingTrans SET " + set + " WHERE TR_ID = @tr AND Emp_code = @emp AND islocked = 0", con))
        {
            cmd.Parameters.AddWithValue("@tr", Convert.ToInt32(hdnTrid.Value));
            cmd.Parameters.AddWithValue("@emp", General.GetCurrentEmp());
            foreach (var (n, v) in values) cmd.Parameters.AddWithValue(n, v ?? DBNull.Value);
            con.Open();
            return cmd.ExecuteNonQuery();
        }
    }

    /// <summary>
    /// Returns the parsed date, or null for empty or badly formatted text, which Update then stores
    /// as NULL.
    /// </summary>
    static object Date(string s) => DateTime.TryParseExact(s, "dd/MM/yyyy", null, System.Globalization.DateTimeStyles.None, out var d) ? (object)d : null;

    protected void btnSave_Click(object sender, EventArgs e)
    {
        string mode = hdnProcessUpdate.Value;
        int n = mode == "I" ? Update("TT_WILLING = @w", ("@w", cboWilling.SelectedValue))
            : mode == "A" ? Update("TT_ATTENDED = @a, TT_Feedback = @f", ("@a", cboAttened1.SelectedValue), ("@f", txtFeedback.Text))
            : mode == "C" ? Update("TT_CommitDt = @c, TT_DeadlineDt = @d, TT_CommitNote = @n", ("@c", Date(txtCommitDt.Text)), ("@d", Date(txtdedlineDt.Text)), ("@n", txtCommitNote.Text))
            : 0;
        // n is 0 when no row changed: the training is locked or not the employee's, or no mode was
        // active. All three cases show the lock message.
        if (n == 0)
        {
            lblErr.Text = "Training Lock Entry: this training can no longer be changed.";
            return;
        }
        lblMsg.Text = "Saved successfully.";
        ShowMode("");
        // Closing the detail area and rebinding shows the saved values in the list.
        ListView1.DataBind();
    }

    protected void btnClear_Click(object sender, EventArgs e)
    {
        // Clears the inputs and the selected training id, then hides the detail area.
        txtFeedback.Text = txtCommitDt.Text = txtdedlineDt.Text = txtCommitNote.Text = hdnTrid.Value = "";
        ShowMode("");
    }

    protected void btnUpdate_Click(object sender, EventArgs e)
    {
        if (!FileUpload1.HasFile) { lblErr.Text = "Select a file to attach."; return; }
        // The file name is prefixed with the employee code and training id, so equal names from
        // different trainings do not collide. Uploading the same name again for the same training
        // replaces the file.
        string url = "~/TrainingDocs/" + General.GetCurrentEmp() + "_" + hdnTrid.Value + "_" + System.IO.Path.GetFileName(FileUpload1.FileName);
        // CreateDirectory does nothing if the folder already exists.
        System.IO.Directory.CreateDirectory(Server.MapPath("~/TrainingDocs"));
        FileUpload1.SaveAs(Server.MapPath(url));
        if (Update("TT_Doc = @d, TT_Certificate = @c", ("@d", url), ("@c", System.IO.Path.GetFileName(FileUpload1.FileName))) == 0) { lblErr.Text = "Training Lock Entry: this training can no longer be changed."; return; }
        hdnTT_Doc.Value = lnkExpVouchDoc1.NavigateUrl = lnkExpVouchDoc1.Text = url;
        ShowMode("A");
        ListView1.DataBind();
    }

    protected void imgDelFile1_Click(object sender, ImageClickEventArgs e)
    {
        string msg = "";
        // The file is removed from disk only after the database row was cleared and when the path
        // lies under ~/TrainingDocs/.
        if (Update("TT_Doc = NULL, TT_Certificate = NULL") > 0 && hdnTT_Doc.Value.StartsWith("~/TrainingDocs/"))
            General.CheckFileExists_Delete(Server.MapPath(hdnTT_Doc.Value), ref msg);
        // The stored path and link text are cleared on the page either way. ShowMode then hides
        // the delete button because hdnTT_Doc is empty.
        hdnTT_Doc.Value = lnkExpVouchDoc1.Text = "";
        ShowMode("A");
        ListView1.DataBind();
    }

    // The questionnaires open in the modal (Panel3, QList1): the feedback sheet (LinkButton1), the pre-training sheet (LinkButton2); the detail rows stay as they are.
    protected void LinkButton1_Click(object sender, EventArgs e)
    {
        // Loads the feedback sheet for this training into QList1 before the modal opens.
        QList1.ShowSheet(Convert.ToInt32(hdnQsheetId.Value), Convert.ToInt32(hdnTransID.Value));
        LinkButton1_ModalPopupExtender.Show();
    }

    protected void LinkButton2_Click(object sender, EventArgs e)
    {
        QList1.ShowSheet(Convert.ToInt32(hdnPreQsheetId.Value), Convert.ToInt32(hdnTransID.Value));
        LinkButton2_ModalPopupExtender.Show();
    }

    /// <summary>
    /// Feedback can be typed only while attendance is "Y".
    /// </summary>
    protected void cboAttened1_SelectedIndexChanged(object sender, EventArgs e) => txtFeedback.Enabled = cboAttened1.SelectedValue == "Y";

    /// <summary>
    /// Closes the detail area, clears the selection and resets the list to the first page of five.
    /// Resetting the page properties rebinds with the parameters Page_Load already set.
    /// </summary>
    void Refilter()
    {
        ShowMode("");
        ListView1.SelectedIndex = -1;
        ((IPageableItemContainer)ListView1).SetPageProperties(0, 5, true);
    }

    protected void cboAttened_SelectedIndexChanged(object sender, EventArgs e) => Refilter();
    protected void cboTrainingTopic_SelectedIndexChanged(object sender, EventArgs e) => Refilter();
    protected void cboReports_SelectedIndexChanged(object sender, EventArgs e) => Refilter();
    protected void cboYear_SelectedIndexChanged(object sender, EventArgs e) => Refilter();
    protected void drpcalendarYear_SelectedIndexChanged(object sender, EventArgs e) => Refilter();
    protected void cboYrWiseFilter_SelectedIndexChanged(object sender, EventArgs e)
    {
        // Only the year list that matches the chosen filter type is shown; "" hides both.
        cboYear.Visible = cboYrWiseFilter.SelectedValue == "Y";
        drpcalendarYear.Visible = cboYrWiseFilter.SelectedValue == "C";
        Refilter();
    }

    /// <summary>
    /// Changing page closes the detail area, whose training may not be on the new page.
    /// </summary>
    protected void ListView1_PagePropertiesChanged(object sender, EventArgs e) => ShowMode("");

    /// <summary>Locked trainings are greyed and offer no action; each action shows once its step is due.</summary>
    protected void ListView1_ItemDataBound(object sender, ListViewItemEventArgs e)
    {
        // SqlDataSource returns rows as DataRowView in its default DataSet mode, so columns are
        // read by name.
        var row = (DataRowView)((ListViewDataItem)e.Item).DataItem;
        bool locked = Convert.ToInt32(row["islocked"]) == 1;
        // Convert.ToString turns a NULL column into "", so an unanswered invitation has willing
        // "".
        string willing = Convert.ToString(row["TT_WILLING"]), attended = Convert.ToString(row["TT_ATTENDED"]);
        if (locked) ((HtmlGenericControl)e.Item.FindControl("divBox")).Style["color"] = "#aaa";
        // For unlocked rows, willing "" offers Accept and "Y" offers Attended. Attended "Y" adds
        // Commitments. Willing "N" shows neither of the first two links.
        e.Item.FindControl("lnkAccetInvitation").Visible = !locked && willing == "";
        e.Item.FindControl("lnkAttended").Visible = !locked && willing == "Y";
        e.Item.FindControl("lnkCommitments").Visible = !locked && attended == "Y";
        var cert = (HyperLink)e.Item.FindControl("lnkCertificateDoc");
        cert.NavigateUrl = Convert.ToString(row["TT_Doc"]);
        // The certificate link shows only when a document path is stored.
        cert.Visible = cert.NavigateUrl != "";
    }

    /// <summary>
    /// AffectedRows here is the number of rows the select returned.
    /// </summary>
    protected void SqlDataSource1_Selected(object sender, SqlDataSourceStatusEventArgs e) => hdnTotalRecordCount.Value = e.AffectedRows.ToString();

    protected void ListView1_DataBound(object sender, EventArgs e)
    {
        // An empty result shows a message instead of leaving the list blank.
        if (ListView1.Items.Count == 0) lblMsg.Text = "No trainings found.";
    }
}

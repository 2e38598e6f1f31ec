/*
 * Runs the candidate profile form as a seven-step wizard over one CandidateMaster row. The current
 * step is kept in hdnTab and read through Tab, the saved row's id is kept in Session CandidateId,
 * and every query goes through Sql, which binds values by position as @p0, @p1 and so on. OnInit
 * adds message labels after btnSave. OnLoad refills the fields from the saved row on a first
 * request, the click handlers move the step or save, and OnPreRender shows the current step's
 * panel and buttons.
 */
using System;
using System.Configuration;
using System.Data;
using System.Data.SqlClient;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;

// What the profile form's code-behind calls and no file holds: the saved candidate, the tab steps, the save and the form's own handlers.
public partial class CandidateMaster
{
    protected bool success;
    protected Label lblCandidateId, lbl_UserMessage, lbl_MsgArea;
    /// <summary>
    /// Set to "Y" in OnInit, which is what lets btnSave_Click go on to UpdatePreferenceTab.
    /// </summary>
    protected HiddenField hdnPreferTabInUse;
    // The mobile number the acknowledgement goes to: the contact tab's.
    protected TextBox mobileno => txt_CanMobile1;

    /// <summary>
    /// Entry i is the code of tab number i+1 and of Tabs[i], so both arrays must keep the same
    /// order; "PT", the sixth, is the code btnSave_Click checks.
    /// </summary>
    static readonly string[] TabCodes = { "PI", "CI", "AI", "QT", "ET", "PT", "UT" };
    HtmlGenericControl[] Tabs => new[] { PersonalTab, ContactTab, AddressTab, QualificationTab, ExperienceTab, PreferenceTab, UploadTab };
    /// <summary>
    /// Clamps hdnTab to 1..7: an empty or non-numeric value gives 1, "0" gives 1 and "9" gives 7.
    /// </summary>
    int Tab => Math.Max(1, Math.Min(7, int.TryParse(hdnTab.Value, out int t) ? t : 1));

    /// <summary>The saved candidate's id (Session CandidateId), -1 before the first save.</summary>
    protected int candidateId => Session["CandidateId"] == null ? -1 : Convert.ToInt32(Session["CandidateId"]);
    /// <summary>
    /// For example, Tab 6 gives "PT".
    /// </summary>
    protected string CandTabValue => TabCodes[Tab - 1];

    protected override void OnInit(EventArgs e)
    {
        base.OnInit(e);
        // These are created on every request, postbacks included, so they exist before
        // btnSave_Click uses them.
        lblCandidateId = new Label { ID = "lblCandidateId", Visible = false };
        lbl_UserMessage = new Label { ID = "lbl_UserMessage" };
        lbl_MsgArea = new Label { ID = "lbl_MsgArea" };
        hdnPreferTabInUse = new HiddenField { ID = "hdnPreferTabInUse", Value = "Y" };
        int at = btnSave.Parent.Controls.IndexOf(btnSave) + 1;
        // Each control goes in at the same index, so they end up after btnSave in reverse order:
        // hdnPreferTabInUse, lblCandidateId, lbl_UserMessage, lbl_MsgArea.
        foreach (Control c in new Control[] { lbl_MsgArea, lbl_UserMessage, lblCandidateId, hdnPreferTabInUse }) btnSave.Parent.Controls.AddAt(at, c);
        SqlDataSource5.ConnectionString = ConfigurationManager.ConnectionStrings["theDB"].ConnectionString;
        SqlDataSource5.SelectCommand = "SELECT AdvId, NewsPaperName FROM CandidateAdvertisement";
    }

    /// <summary>
    /// There are seventeen columns. Their order must match the values array in btnSave_Click and
    /// the first seventeen entries of the fields array in OnLoad, because values are bound by
    /// position.
    /// </summary>
    const string cols = "Title, CandidateName, MiddleName, LastName, Gender, DOB, PanNumber, AadharNo, MobileNo, EmailId, Address1, City, PinCode, HighestQualification, ExpYears, ExpMonths, SkillSet";

    /// <summary>A saved candidate's form opens with what was saved (the columns the save writes).</summary>
    protected override void OnLoad(EventArgs e)
    {
        base.OnLoad(e);
        // Only a first request with a saved candidate is refilled; postbacks keep what the user
        // typed.
        if (IsPostBack || candidateId == -1) return;
        // Selects 23 columns in the same order as the fields array below, and the loop pairs them
        // by index.
        DataTable saved = Sql("SELECT " + cols + ", PrefLocation, MedicalRemark, RefContactName, RefContactNo, RefRelation, LanguagesKnown FROM CandidateMaster WHERE CandidateId = @p0", candidateId);
        if (saved.Rows.Count == 0) return;
        Control[] fields = { dp_CanTitle, txt_CanName, txt_CanMiddleName, txt_CanLastName, dp_Gender, txt_CanDob, txtPanNo, txtAadharNo, txt_CanMobile1, txt_CanEmail, txt_CanAdd1, txt_CanCity, txt_CanPinCode,
            txtHighestQuali, txtYears, txtMonths, txtSkillSet, txt_PrefLocation, txtMediRemark, txtEmergCPName, txtEmergCPNo, txtEmergCPRelation, txtLanguagesKnwn };
        for (int i = 0; i < fields.Length; i++)
        {
            // Convert.ToString turns DBNull into an empty string, so a null column clears its
            // field.
            string value = Convert.ToString(saved.Rows[0][i]);
            // Any control that isn't a TextBox is taken to be a DropDownList; a saved value
            // missing from its items leaves the current selection.
            if (fields[i] is TextBox box) box.Text = value;
            else if (((DropDownList)fields[i]).Items.FindByValue(value) != null) ((DropDownList)fields[i]).SelectedValue = value;
        }
    }

    protected override void OnPreRender(EventArgs e)
    {
        base.OnPreRender(e);
        for (int i = 0; i < 7; i++) Tabs[i].Visible = i == Tab - 1;
        lnkPrevious.Visible = Tab > 1;
        btnNext.Visible = Tab < 7;
        btnSubmit.Visible = Tab == 7;
    }

    /// <summary>
    /// Past the last tab, the 8 written here reads back as 7 through Tab's clamp.
    /// </summary>
    protected void btnNext_Click(object sender, EventArgs e) => hdnTab.Value = (Tab + 1).ToString();

    protected void lnkPrevious_Click(object sender, EventArgs e) => hdnTab.Value = (Tab - 1).ToString();

    protected void txt_CanDob_TextChanged(object sender, EventArgs e)
    {
        DateTime dob;
        if (!DateTime.TryParse(txt_CanDob.Text, out dob)) { txt_Age.Text = ""; return; }
        int age = DateTime.Today.Year - dob.Year;
        // Subtracts one while this year's birthday is still ahead: for a June birthday checked in
        // March 24 years later, age 24 becomes 23. An unparsable date clears the age.
        txt_Age.Text = (dob.AddYears(age) > DateTime.Today ? age - 1 : age).ToString();
    }

    protected void dp_HasPassport_SelectedIndexChanged(object sender, EventArgs e) =>
        lblPassportExpDt.Visible = txtPassportExpDt.Visible = imgExpiryDt.Visible = dp_HasPassport.SelectedValue == "1";

    /// <summary>
    /// Stores the chosen item's text, or null when the item with an empty value is picked.
    /// </summary>
    protected void ddl_SocialMedia_SelectedIndexChanged(object sender, EventArgs e) =>
        Session["CandidateSource"] = ddl_SocialMedia.SelectedValue == "" ? null : ddl_SocialMedia.SelectedItem.Text;

    /// <summary>Saves the form (a new candidate gets an id and reference number) and keeps the step.</summary>
    protected void btnSave_Click(object sender, EventArgs e)
    {
        // Starts as the session id, which is -1 for a new candidate; after the insert it holds the
        // new id.
        object id = candidateId;
        object[] values = { dp_CanTitle.SelectedValue, txt_CanName.Text.Trim(), txt_CanMiddleName.Text.Trim(), txt_CanLastName.Text.Trim(), dp_Gender.SelectedValue, txt_CanDob.Text.Trim(),
            txtPanNo.Text.Trim().ToUpper(), txtAadharNo.Text.Trim(), txt_CanMobile1.Text.Trim(), txt_CanEmail.Text.Trim(), txt_CanAdd1.Text.Trim(), txt_CanCity.Text.Trim(), txt_CanPinCode.Text.Trim(),
            txtHighestQuali.Text.Trim(), txtYears.Text.Trim(), txtMonths.Text.Trim(), txtSkillSet.Text.Trim() };
        if (candidateId == -1)
        {
            // The INSERT returns no rows, so the first cell of the filled table is the SELECT
            // MAX(CandidateId) value, which is taken as the new id.
            id = Sql("INSERT INTO CandidateMaster (" + cols + ") VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16); SELECT MAX(CandidateId) FROM CandidateMaster", values).Rows[0][0];
            // For example, id 42 gets ReferenceNo "CAN42".
            Sql("UPDATE CandidateMaster SET ReferenceNo = 'CAN' + CAST(CandidateId AS varchar(10)) WHERE CandidateId = @p0", id);
            // From here on candidateId reads this id, so later saves take the update branch and
            // UpdatePreferenceTab sees a saved candidate.
            Session["CandidateId"] = Convert.ToInt32(id);
        }
        else
        {
            var set = Array.ConvertAll(cols.Split(','), c => c.Trim());
            // Builds "Title = @p0", "CandidateName = @p1" and so on up to @p16; the id is appended
            // as @p17 for the WHERE clause.
            for (int i = 0; i < set.Length; i++) set[i] += " = @p" + i;
            Array.Resize(ref values, values.Length + 1);
            values[values.Length - 1] = id;
            Sql("UPDATE CandidateMaster SET " + string.Join(", ", set) + " WHERE CandidateId = @p" + (values.Length - 1), values);
        }
        Session["MobNo"] = txt_CanMobile1.Text.Trim();
        Session["EmailId"] = txt_CanEmail.Text.Trim() == "" ? null : txt_CanEmail.Text.Trim();
        // Runs after the insert or update, so a new candidate saved on the preference tab also
        // gets those six columns written.
        if (hdnPreferTabInUse.Value == "Y") UpdatePreferenceTab(CandTabValue == "PT");
        lbl_UserMessage.Text = "Saved (Candidate Id: " + id + ")";
    }

    /// <summary>Saves the preference tab of the saved candidate when that tab is the one being edited.</summary>
    protected void UpdatePreferenceTab(bool tabEditMode)
    {
        // Does nothing before the first save or when the current tab isn't "PT".
        if (candidateId == -1 || !tabEditMode) return;
        Sql("UPDATE CandidateMaster SET PrefLocation = @p0, MedicalRemark = @p1, RefContactName = @p2, RefContactNo = @p3, RefRelation = @p4, LanguagesKnown = @p5 WHERE CandidateId = @p6",
            txt_PrefLocation.Text.Trim(), txtMediRemark.Text.Trim(), txtEmergCPName.Text.Trim(), txtEmergCPNo.Text.Trim(), txtEmergCPRelation.Text.Trim(), txtLanguagesKnwn.Text.Trim(), candidateId);
    }

    static DataTable Sql(string sql, params object[] values)
    {
        using (var con = new SqlConnection(ConfigurationManager.ConnectionStrings["theDB"].ConnectionString))
        {
            var cmd = new SqlCommand(sql, con);
            // Names each parameter by its array index and sends null as DBNull.
            for (int i = 0; i < values.Length; i++) cmd.Parameters.AddWithValue("@p" + i, values[i] ?? DBNull.Value);
            var t = new DataTable();
            // Fill opens the closed connection and closes it again, and the using block disposes
            // it.
            new SqlDataAdapter(cmd).Fill(t);
            return t;
        }
    }
}

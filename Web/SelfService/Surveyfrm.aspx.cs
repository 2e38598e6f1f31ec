/*
 * Runs an employee survey as a wizard that shows one question at a time. Page_Load fills the
 * survey dropdown. Picking a survey runs getSurvey, which checks whether the employee has already
 * answered and is allowed to take it, and then startsurvey loads the question and option tables
 * into ViewState along with an empty answer table. Next, Previous and Finish first call SaveDT to
 * record the checked option in that answer table; fillquestion then draws the requested question
 * and restoreSelection re-checks any earlier answer. Finish passes every recorded row to
 * SaveAnswer, and all state between postbacks lives in ViewState and hidden fields.
 */
using System;
using System.Data;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Web.UI.HtmlControls;
using System.Data.Sql;
using System.Data.SqlClient;
using SpineHREss;
using System.Drawing;
using Microsoft.VisualBasic;

public partial class SelfService_Surveyfrm : System.Web.UI.Page
{
    /// <summary>
    /// Rebuilt in Page_Load on every request from the session's Provider value, so no data-access
    /// state carries over between postbacks.
    /// </summary>
    private SpineWorkFlow.AnswerMast objAns = null;
    private SpineWorkFlow.QuestionSheet objQSheet = null;
    private SpineHREss.HomePageComp objHomePageComp = null;
    private bool allAttempted = false;
    /// <summary>
    /// Scratch table that several methods reassign from different ViewState entries, so its
    /// contents depend on whichever method ran last.
    /// </summary>
    private DataTable dt = null;
    private DataTable dtoption = null;
    private DataTable dtList = null;
    /// <summary>
    /// Set back to true on every request because the page object is new each time; only SaveDT sets
    /// it to false, and the button handlers then stay on the current question.
    /// </summary>
    public bool IfOther_Selected = true;

    //Column index of the options grid
    private const int cPossibleAns = 1;
    /// <summary>
    /// These indexes must match the column order of GridView1, because SaveDT and restoreSelection
    /// read the answer and question ids from the cells by these positions.
    /// </summary>
    private const int cAnsOrderNo = 2;
    private const int cIsAnswer = 3;
    private const int cOthers = 4;
    private const int cAns_id = 5;
    private const int cQue_id = 6;

    protected void Page_Load(object sender, EventArgs e)
    {
        // Created before the IsPostBack check because event handlers such as getSurvey and
        // SaveAnswer run later in the same request and need these objects.
        objAns = new SpineWorkFlow.AnswerMast(Convert.ToString(Session["Provider"]));
        objQSheet = new SpineWorkFlow.QuestionSheet(Convert.ToString(Session["Provider"]));
        objHomePageComp = new SpineHREss.HomePageComp();
        lblErrMsg.Text = "";
        lblMsg.Text = "";
        lblErrMsg.Text = "";
        if (!IsPostBack)
        {
            General.GetCurrentEmp();
            panel2.Visible = false;
            btnBack.NavigateUrl = Session["AppBaseUrl"] + "/homepage.aspx";
            // The hidden sheet id set here is overwritten by getSurvey once a survey is chosen
            // from the dropdown.
            hdnQSheetID.Value = objQSheet.GetActiveQuestionSheet(3000).ToString();
           
            dtList = new DataTable();
            dtList = objQSheet.GetActiveSurveyQuestionSheet(3000);           
            cboSurvey.DataSource = dtList;
            cboSurvey.DataValueField = "Qsheet_id";
            cboSurvey.DataTextField = "Qtitle";
            cboSurvey.DataBind();
            // The placeholder has value "0", which getSurvey reads as no survey chosen.
            cboSurvey.Items.Insert(0, new ListItem("Select", "0"));

            panel1.Visible = false;
        }
    }
    private void Page_PreInit(object sender, EventArgs e)
    {
        // The theme must be assigned in PreInit, before controls are created, or ASP.NET rejects
        // the change.
        this.Page.Theme = General.MobileTheme;
    }
    /// <summary>
    /// Loads the chosen sheet's title, questions and options, stores them in ViewState for later
    /// postbacks, and shows question 0; nothing is stored or shown if the sheet has no questions.
    /// </summary>
    private void startsurvey()
    {
        panel2.Visible = true;
        if (hdnQSheetID.Value != "")
        {
            objQSheet.CallFillQuestionSheet(Convert.ToInt32(hdnQSheetID.Value)); //Fills Question Sheet Properties
            lblTitle.Text = objQSheet.Qtitle;
            lblDescription.Text = objQSheet.Qdesc;
        }

        dt = new DataTable();
            if (hdnQSheetID.Value != "")
            {
                dt = objQSheet.FillQuestionSheetDef("", hdnQSheetID.Value);
                dtoption = objAns.FillAnswerMast(Convert.ToInt32(hdnQSheetID.Value));
            }
            if (dt != null && dt.Rows.Count > 0)
            {
                ViewState["dtQuestion"] = dt;
                ViewState["QSheetID"] = hdnQSheetID.Value;
                // Columns added by name only are string-typed, so ids are kept as text and
                // converted back to integers in SaveAnswer.
                DataTable dtSurveysave = new DataTable();
                dtSurveysave.Columns.Add("Emp_code");
                dtSurveysave.Columns.Add("Qsheet_id");
                dtSurveysave.Columns.Add("Que_id");
                dtSurveysave.Columns.Add("Ans_id");
                dtSurveysave.Columns.Add("OtherValue");

                ViewState["dtSurveysave"] = dtSurveysave;
                lblTotalQue.Text = "Questions : " + dt.Rows.Count;
                if (dtoption != null && dtoption.Rows.Count > 0)
                {
                    ViewState["dtoptions"] = dtoption;
                }
                fillquestion(0);  //On start of the survey shows first question
            }
     
    }
    /// <summary>
    /// Shows the question at the given zero-based index and builds its option list; an index
    /// outside the question table leaves the page as it is, which is how Next past the last
    /// question or Previous before the first does nothing.
    /// </summary>
    private void fillquestion(int rowid)
    {
        try
        {
            if (ViewState["dtQuestion"] != null)
            {
                dt = new DataTable();
                dt = (DataTable)ViewState["dtQuestion"];  //Fill Datatable dt from its View State
                if (rowid <= dt.Rows.Count - 1 && rowid >= 0)
                {
                    DataRow dr = dt.Rows[rowid]; //Whichever question is on string it is fetched in datarow.
                    lblTotalQue.Text = "Question(s) : " + (rowid + 1).ToString() + "/" + dt.Rows.Count;
                    lblQueNo.Text = (rowid + 1) + ")";
                    // Integer division gives the share of questions already passed, not including
                    // the current one; for example the third of five questions (rowid 2) gives
                    // 2*100/5 = 40%.
                    int per = ((rowid) * 100) / dt.Rows.Count;
                    divprogress.Attributes["style"] = "width:" + per.ToString() + "%";
                    ViewState["rowid"] = rowid;   // Stores the index of datarow,can be altered
                    lblQuestion.Text = dr["Question"].ToString();  //Show Question from datarow
                    hdnQueID.Value = dr["Que_id"].ToString();      //Store Question_id to hidden value
                    if (ViewState["dtoptions"] != null)
                    {
                        dtoption = (DataTable)ViewState["dtoptions"];
                        DataView dv = dtoption.DefaultView;
                        // Filtering the shared option table for this question and copying it with
                        // ToTable lets the extra row below be added without changing the table in
                        // ViewState.
                        dv.RowFilter = "Que_id=" + hdnQueID.Value; //Filters only those option whose Que_id is equal to question id.Only these options will be shown to user. 
                        dtoption = dv.ToTable();
                        try
                        {
                            // Adds an "others" choice with Ans_id 0 after the real options, so it
                            // is always the last grid row; if the table lacks any of these columns
                            // the add fails quietly and the grid shows only the real options.
                            DataRow drOption = dtoption.NewRow();
                            drOption["PossibleAns"] = "If others,please specify";
                            drOption["AnsOrderNo"] = "3";
                            drOption["IsAnswer"] = "0";
                            drOption["Others"] = "";
                            drOption["Ans_id"] = "0";
                            drOption["Que_id"] = Convert.ToString(hdnQueID.Value);
                            dtoption.Rows.Add(drOption);
                        }
                        catch (Exception)
                        {
                        }
                        GridView1.DataSource = dtoption;  //Datatable dtOption is assigned as datasourec to Gridview
                        GridView1.DataBind();             //Shows the options i.e. Possible Answers
                        txtOther.Text = "";
                        txtOther.Visible = false;
                    }
                    // With one question, rowid 0 shows Next and Finish here, and the check below
                    // then hides Next, leaving only Finish.
                    if (rowid == 0)                      //If question is first , then code works for edge condition.
                    {
                        btnPrevious.Visible = false;
                        btnNext.Visible = true;
                        btnFinish.Visible = false;
                        if (dt.Rows.Count == 1)          //If only one question is present
                        {
                            btnFinish.Visible = true;
                        }
                    }
                    else if (rowid > 0 && rowid < dt.Rows.Count - 1)  //If other than first edge and last edge cases.
                    {
                        btnPrevious.Visible = true;
                        btnNext.Visible = true;
                        btnFinish.Visible = false;
                    }
                    else
                    {
                        btnPrevious.Visible = true;
                        btnNext.Visible = false;
                        btnFinish.Visible = true;

                    }
                    DataTable dtTemp = new DataTable();
                    if (ViewState["dtSurveysave"] != null)
                    {
                        dtTemp = (DataTable)ViewState["dtSurveysave"];
                        // Once the answer table has as many rows as there are questions, Finish is
                        // shown on any question, so the user can finish without going back to the
                        // last one.
                        if (dtTemp.Rows.Count == dt.Rows.Count)  //All questions are answered
                        {
                            btnFinish.Visible = true;
                        }
                    }
                    if (dt.Rows.Count == 1)  //If only one question is present then next button is hidden,only finish is shown.
                    {
                        btnNext.Visible = false;
                    }
                }
            }
           
           
        }
        catch (Exception ex)
        {
            lblMsg.Text = ex.Message;
        }
    }
    protected void GridView1_DataBound(object sender, EventArgs e)
    {
        if (GridView1.Rows.Count == 0)
        {
            lblMsg.Text = "No details available";
        }
        else
        {
            lblMsg.Text = "";
        }
    }
    protected void GridView1_RowDataBound(object sender, GridViewRowEventArgs e)
    {
        if (e.Row.RowType == DataControlRowType.DataRow) //Mouse Hover handles
        {
            // The radio button in each row carries the option text, and SaveDT, restoreSelection
            // and rdoSelect_CheckedChanged compare that text to spot the "others" row.
            RadioButton rb = (RadioButton)e.Row.FindControl("rdoSelect");
            rb.Attributes.Add("onmouseover", "this.style.fontWeight='Bold'");
            rb.Attributes.Add("onmouseout", "this.style.fontWeight='Normal'");
            // Hides every data column so that only the radio button column shows, while the cells
            // still hold the ids read back by index on postback.
            e.Row.Cells[cPossibleAns].Visible = false;
            e.Row.Cells[cAnsOrderNo].Visible = false;
            e.Row.Cells[cIsAnswer].Visible = false;
            e.Row.Cells[cOthers].Visible = false;
            e.Row.Cells[cAns_id].Visible = false;
            e.Row.Cells[cQue_id].Visible = false;
        }
    }
    /// <summary>
    /// Records the first checked option of the current grid as this question's answer, replacing
    /// any earlier answer for the same Que_id, so each question keeps at most one row; if no option
    /// is checked, nothing is recorded.
    /// </summary>
    private void SaveDT()
    {
        try
        {
            dt = new DataTable();
            if (ViewState["dtSurveysave"] != null)
            {

                dt = (DataTable)ViewState["dtSurveysave"];
                RadioButton rd;
                DataRow dr;
                String queid = "";
                String ansid = "";
                Boolean ifExits = false;
                Boolean selected = false;
                foreach (GridViewRow row in GridView1.Rows)
                {
                    rd = (RadioButton)row.FindControl("rdoSelect");
                    if (rd.Checked == true)
                    {
                        // An "others" choice with empty text stops here before anything is
                        // recorded, and the cleared flag keeps the user on the same question with
                        // an error.
                        if(rd.Text == "If others,please specify")
                        {
                            if(txtOther.Text.Trim() == "" || txtOther.Text.Trim() == null)
                            {
                                IfOther_Selected = false;
                                lblErrMsg.Text = "Others option can't be blank.";
                                return;
                            }
                        }
                        queid = row.Cells[cQue_id].Text;
                        ansid = row.Cells[cAns_id].Text;
                        // The row filter finds an existing answer for this question; it is cleared
                        // right after so that later lookups and the row count in fillquestion see
                        // all rows.
                        dt.DefaultView.RowFilter = "Que_id=" + queid;
                        if (dt.DefaultView.Count > 0)
                        {
                            ifExits = true;
                            // The table from ViewState is edited in place, so the change is saved
                            // with the page state without storing it again.
                            dt.DefaultView[0].Row["Emp_code"] = General.GetCurrentEmp().ToString();
                            dt.DefaultView[0].Row["Qsheet_id"] = Convert.ToString(ViewState["QSheetID"]);
                            dt.DefaultView[0].Row["Que_id"] = row.Cells[cQue_id].Text;
                            dt.DefaultView[0].Row["Ans_id"] = row.Cells[cAns_id].Text;
                            if (rd.Text == "If others,please specify")
                            {
                                dt.DefaultView[0].Row["OtherValue"] = txtOther.Text;
                            }
                        }
                        dt.DefaultView.RowFilter = "";
                        if (!ifExits)
                        {
                            dr = dt.NewRow();
                            dr["Emp_code"] = General.GetCurrentEmp().ToString();
                            dr["Qsheet_id"] = Convert.ToString(ViewState["QSheetID"]);
                            dr["Que_id"] = row.Cells[cQue_id].Text;
                            dr["Ans_id"] = row.Cells[cAns_id].Text;
                            if (rd.Text == "If others,please specify")
                            {
                                dr["OtherValue"] = txtOther.Text;
                            }
                            dt.Rows.Add(dr);
                        }
                        break;
                    }
                }
            }
        }
        catch (Exception ex)
        {
            lblMsg.Text = ex.Message;
        }
    }
    /// <summary>
    /// Sends each recorded answer row to the question sheet object by setting its properties and
    /// calling SaveEmpAnswers once per row; any exception during conversion or saving makes it
    /// return false, and it returns true when no answer table exists.
    /// </summary>
    private bool SaveAnswer()
    {
        dt = new DataTable();
        bool passflag = false;
        try
        {
            if (ViewState["dtSurveysave"] != null)
            {
                dt = (DataTable)ViewState["dtSurveysave"];
                foreach (DataRow dr in dt.Rows)
                {
                    objQSheet.Empcode = Convert.ToInt32(dr["Emp_code"].ToString());
                    objQSheet.QsheetId = Convert.ToInt32(dr["Qsheet_id"].ToString());
                    objQSheet.QuestionId = Convert.ToInt32(dr["Que_id"].ToString());
                    objQSheet.AnswerId = Convert.ToInt32(dr["Ans_id"].ToString());
                    // OtherValue is unset for ordinary options, and Convert.ToString turns that
                    // missing value into an empty string.
                    objQSheet.OtherValue = Convert.ToString(dr["OtherValue"]);
                    objQSheet.SaveEmpAnswers();
                }
          }
            passflag = true;
        }
        catch (Exception)
        {
            passflag = false;
        }
        return passflag;
    }
    /// <summary>
    /// Checks the radio button whose Ans_id matches the saved answer for the question in hdnQueID,
    /// and for the "others" row also restores and shows its text; it must run after fillquestion,
    /// because rebinding the grid clears every selection and hides txtOther.
    /// </summary>
    private void restoreSelection()
    {
        try
        {
            dt = new DataTable();
            if (ViewState["dtSurveysave"] != null)
            {
                RadioButton rd;

                dt = (DataTable)ViewState["dtSurveysave"];
                int queid = 0;
                // An empty hidden question id becomes 0, which matches no saved row, so nothing is
                // checked.
                queid = hdnQueID.Value != "" ? Convert.ToInt32(hdnQueID.Value) : 0;
                dt.DefaultView.RowFilter = "Que_id=" + queid;
                txtOther.Visible = false;
                if (dt.DefaultView.Count > 0)
                {
                    if ((Convert.ToInt32(dt.DefaultView[0].Row["Que_id"].ToString()) == queid))
                    {
                        foreach (GridViewRow row in GridView1.Rows)
                        {
                            rd = (RadioButton)row.FindControl("rdoSelect");

                            if (row.Cells[cAns_id].Text == dt.DefaultView[0].Row["Ans_id"].ToString())
                            {
                                rd.Checked = true;
                                if(rd.Text == "If others,please specify" && rd.Checked)
                                {
                                    txtOther.Text = dt.DefaultView[0].Row["OtherValue"].ToString();
                                    txtOther.Visible = true;
                                }
                                break;
                            }
                        }
                    }
                }
                dt.DefaultView.RowFilter = "";
            }
        }
        catch (Exception ex)
        {
            lblMsg.Text = ex.Message;
        }
    }
    /// <summary>
    /// Saves the current answer before moving, so going back later can restore it; ViewState rowid
    /// is the question now shown.
    /// </summary>
    protected void btnNext_Click(object sender, EventArgs e)
    {
        SaveDT();
        if (IfOther_Selected == true)
        {
            if (ViewState["rowid"] != null)
            {
                fillquestion(Convert.ToInt32(ViewState["rowid"].ToString()) + 1);
            }
            else
            {
                fillquestion(1);
            }
            restoreSelection();
        }
    }
    protected void btnPrevious_Click(object sender, EventArgs e)
    {
        SaveDT();
        if (IfOther_Selected == true)
        {
            if (ViewState["rowid"] != null)
            {
                // From the first question, rowid 0 gives -1, which fillquestion ignores, leaving
                // the page as it is.
                fillquestion(Convert.ToInt32(ViewState["rowid"].ToString()) - 1);
            }
            else
            {
                fillquestion(0);
            }
            restoreSelection();
        }
    }
    protected void btnFinish_Click(object sender, EventArgs e)
    {
        // The last answer must be recorded before SaveAnswer, because SaveAnswer writes only rows
        // already in the answer table.
        SaveDT();
        if (IfOther_Selected == true)
        {
            if (SaveAnswer() == true)
            {
                panel1.Visible = false;
                panel2.Visible = false;
                lblErrMsg.Text = "Thank you for your participation, <br /> We hope you will continue to contribute your valuable suggestions further.";
                
            }
            else
            {
                lblErrMsg.Font.Italic = false;
                lblErrMsg.Text = "Survey not completed....";
            }
        }
    }

    protected void cboSurvey_SelectedIndexChanged(object sender, EventArgs e)
    {
        
        // panel1 is shown before getSurvey, which hides it again when the choice is the
        // placeholder, the survey is already done or it is not assigned to the employee.
        div1.Visible = true;
        panel1.Visible = true;
        getSurvey();
    }
    protected void getSurvey()
    {
        hdnQSheetID.Value = cboSurvey.SelectedValue;
        // Conversion.Val reads the leading number of the value and gives 0 for the "Select"
        // entry's value "0" or for text with no number.
        if (Conversion.Val(hdnQSheetID.Value ?? "") == 0)
        {
                panel1.Visible = false;
                panel2.Visible = false;
                lblErrMsg.Text = "Please selet Survey";
        }
        else
        {
            if (!objAns.checkSurveyDone(General.GetCurrentEmp(),hdnQSheetID.Value!="" ? Convert.ToInt32(hdnQSheetID.Value) : 0))
            {
                // The module id and the sheet id tell the restriction check which survey to test
                // for the current employee before the survey starts.
                objHomePageComp.RestrictModuleId = 2;
                objHomePageComp.SubModId = Convert.ToInt32(Conversion.Val(hdnQSheetID.Value ?? ""));
                if (objHomePageComp.SurveyMastRestriction(General.GetCurrentEmp()))
                {
                    startsurvey();
                }
                else
                {

                    panel1.Visible = false;
                    panel2.Visible = false;
                    lblErrMsg.Text = "Survey is not define for you.";
                }
            }
            else
            {
                panel1.Visible = false;
                panel2.Visible = false;
                lblErrMsg.Text = "Thank you for your participation, <br /> We hope you will continue to contribute your valuable suggestions further.";
            }
        }
    }
    /// <summary>
    /// The "others" row is the last grid row, so the final pass of the loop decides whether
    /// txtOther is shown: it appears with cleared text only when that row is checked.
    /// </summary>
    protected void rdoSelect_CheckedChanged(object sender, EventArgs e)
    {
        RadioButton rb;
        foreach(GridViewRow row in GridView1.Rows)
        {
            rb = (RadioButton)row.FindControl("rdoSelect");
            if(rb.Text == "If others,please specify" && rb.Checked)
            {
                txtOther.Text = "";
                txtOther.Visible = true;
            }
            else
            {
                txtOther.Visible = false;
            }
        }
    }
}

/*
 * Builds a training questionnaire entirely in code. ShowSheet stores the sheet and training IDs in
 * view state and rebuilds the controls. CreateChildControls adds the sheet title and then, unless
 * the current employee has already answered the sheet for that training, one label and radio list
 * per question plus a Save button. Saving stores each chosen answer, rebuilds the control so that
 * it shows the saved message, and raises Saved.
 */
using System;
using System.Data;
using System.Web;
using System.Web.UI.WebControls;

namespace ASP
{
    /// <summary>~/UserControls/QList.ascx, the training questionnaire of the modal (QList1): the questions of a question sheet with their possible answers,
    /// saved as the employee's answers for one training. Its markup was not shipped: the controls are built in code.</summary>
    public class usercontrols_qlist_ascx : System.Web.UI.UserControl
    {
        string Provider => Convert.ToString(Session["Provider"]);
        /// <summary>
        /// Kept in view state so that on a postback CreateChildControls rebuilds the same radio
        /// lists and button, which must exist for the posted answers and the Save click to reach
        /// them.
        /// </summary>
        int QsheetId { get => (int)(ViewState["QsheetId"] ?? 0); set => ViewState["QsheetId"] = value; }
        int TransId { get => (int)(ViewState["TransId"] ?? 0); set => ViewState["TransId"] = value; }

        /// <summary>Raised once the answers are saved.</summary>
        public event EventHandler Saved;

        /// <summary>Shows the questions of the sheet for the training transId (or that they are answered).</summary>
        public void ShowSheet(int qsheetId, int transId)
        {
            QsheetId = qsheetId;
            TransId = transId;
            Rebuild();
        }

        void Rebuild()
        {
            // Clearing the controls and resetting ChildControlsCreated makes EnsureChildControls
            // run CreateChildControls again with the current IDs.
            Controls.Clear();
            ChildControlsCreated = false;
            EnsureChildControls();
        }

        protected override void CreateChildControls()
        {
            if (QsheetId == 0) return;
            var sheet = new SpineWorkFlow.QuestionSheet(Provider);
            var answers = new SpineWorkFlow.AnswerMast(Provider);
            sheet.CallFillQuestionSheet(QsheetId);
            Controls.Add(new Label { ID = "lblQTitle", Text = HttpUtility.HtmlEncode(sheet.Qtitle), CssClass = "trHeadingTitle" });
            if (answers.checkSurveyDone(General.GetCurrentEmp(), QsheetId, TransId))
            {
                Controls.Add(new Label { ID = "lblQMsg", Text = "<p>Your answers are saved.</p>" });
                return;
            }
            DataTable options = answers.FillAnswerMast(QsheetId);
            foreach (DataRow q in sheet.FillQuestionSheetDef("", QsheetId.ToString()).Rows)
            {
                Controls.Add(new Label { ID = "lblQ" + q["Que_id"], Text = "<p>" + HttpUtility.HtmlEncode(Convert.ToString(q["Question"])) + "</p>" });
                var list = new RadioButtonList { ID = "rdoQ" + q["Que_id"] };
                // Each question's options come from the one answer table, filtered by its Que_id
                // and ordered by AnsOrderNo; each item's value is the Ans_id.
                foreach (DataRow a in options.Select("Que_id = " + q["Que_id"], "AnsOrderNo"))
                    list.Items.Add(new ListItem(Convert.ToString(a["PossibleAns"]), Convert.ToString(a["Ans_id"])));
                Controls.Add(list);
            }
            var save = new Button { ID = "btnSaveAnswers", Text = "Save", CssClass = "btn" };
            save.Click += btnSaveAnswers_Click;
            Controls.Add(save);
        }

        void btnSaveAnswers_Click(object sender, EventArgs e)
        {
            var sheet = new SpineWorkFlow.QuestionSheet(Provider) { Empcode = General.GetCurrentEmp(), QsheetId = QsheetId, TransId = TransId };
            foreach (var c in Controls)
            {
                var list = c as RadioButtonList;
                // Unanswered questions are skipped, so a partial set of answers can be saved.
                if (list == null || list.SelectedValue == "") continue;
                // The question ID is read back from the list ID, e.g. "rdoQ17" gives 17 once the
                // four-character prefix is cut off.
                sheet.QuestionId = Convert.ToInt32(list.ID.Substring(4));
                sheet.AnswerId = Convert.ToInt32(list.SelectedValue);
                sheet.SaveEmpAnswers();
            }
            Rebuild();
            Saved?.Invoke(this, EventArgs.Empty);
        }
    }
}

using System;
using System.Data;
using SpineDBCommon.Interface;

namespace SpineWorkFlow
{
    /// <summary>Question sheets (surveys) of a type, their questions, and the employees' answers.</summary>
    public class QuestionSheet
    {
        readonly DBCommon db;

        public QuestionSheet(string provider) { db = new DBCommon(provider); }

        public string Qtitle { get; set; } = "";
        public string Qdesc { get; set; } = "";
        public int Empcode { get; set; }
        public int QsheetId { get; set; }
        public int QuestionId { get; set; }
        public int AnswerId { get; set; }
        public string OtherValue { get; set; } = "";
        /// <summary>The training (TR_ID) a training questionnaire is answered for; 0 for a survey.</summary>
        public int TransId { get; set; }

        /// <summary>The latest active sheet of the type ("" if none).</summary>
        public object GetActiveQuestionSheet(int qsheetType)
        {
            return db.Scalar("SELECT Qsheet_id FROM QuestionSheet WHERE QsheetType = @p0 AND IsActive = 1 ORDER BY Qsheet_id DESC", qsheetType) ?? "";
        }

        public DataTable GetActiveSurveyQuestionSheet(int qsheetType)
        {
            return db.Table("SELECT Qsheet_id, Qtitle FROM QuestionSheet WHERE QsheetType = @p0 AND IsActive = 1 ORDER BY Qsheet_id", qsheetType);
        }

        public void CallFillQuestionSheet(int qsheetId)
        {
            var t = db.Table("SELECT Qtitle, Qdesc FROM QuestionSheet WHERE Qsheet_id = @p0", qsheetId);
            if (t.Rows.Count == 0) return;
            Qtitle = Convert.ToString(t.Rows[0]["Qtitle"]);
            Qdesc = Convert.ToString(t.Rows[0]["Qdesc"]);
        }

        /// <summary>The sheet's questions in order; the filter, when given, is added to the WHERE clause.</summary>
        public DataTable FillQuestionSheetDef(string filter, string qsheetId)
        {
            return db.Table("SELECT Que_id, Question FROM QuestionSheetDef WHERE Qsheet_id = @p0 " + filter + " ORDER BY QueOrderNo, Que_id", Convert.ToInt32(qsheetId));
        }

        public void SaveEmpAnswers()
        {
            db.Exec("INSERT INTO EmpSurveyAnswer (Emp_code, Qsheet_id, Que_id, Ans_id, OtherValue, AnsDate, TransId) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)", Empcode, QsheetId, QuestionId, AnswerId, OtherValue ?? "", DateTime.Now, TransId);
        }
    }
}

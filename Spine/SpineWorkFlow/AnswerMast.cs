using System;
using System.Data;
using SpineDBCommon.Interface;

namespace SpineWorkFlow
{
    /// <summary>The possible answers of a survey's questions and whether an employee answered a survey.</summary>
    public class AnswerMast
    {
        readonly DBCommon db;

        public AnswerMast(string provider) { db = new DBCommon(provider); }

        public DataTable FillAnswerMast(int qsheetId)
        {
            return db.Table("SELECT a.PossibleAns, a.AnsOrderNo, a.IsAnswer, a.Others, a.Ans_id, a.Que_id FROM AnswerMast a INNER JOIN QuestionSheetDef q ON q.Que_id = a.Que_id WHERE q.Qsheet_id = @p0 ORDER BY a.Que_id, a.AnsOrderNo", qsheetId);
        }

        public bool checkSurveyDone(int empCode, int qsheetId)
        {
            return Convert.ToInt32(db.Scalar("SELECT COUNT(*) FROM EmpSurveyAnswer WHERE Emp_code = @p0 AND Qsheet_id = @p1", empCode, qsheetId)) > 0;
        }

        /// <summary>Whether the employee answered the training questionnaire for the training transId.</summary>
        public bool checkSurveyDone(int empCode, int qsheetId, int transId)
        {
            return Convert.ToInt32(db.Scalar("SELECT COUNT(*) FROM EmpSurveyAnswer WHERE Emp_code = @p0 AND Qsheet_id = @p1 AND TransId = @p2", empCode, qsheetId, transId)) > 0;
        }
    }
}

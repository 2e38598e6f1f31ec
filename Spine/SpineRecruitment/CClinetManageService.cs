/*
 * Reads and updates a candidate's CandidateMaster row by corporate id. Each call opens DBCommon
 * with the provider that the FirstLogin carries.
 */
using System;
using SpineDBCommon.Interface;

namespace SpineRecruitment
{
    /// <summary>Candidate sign-in by corporate id (CandidateMaster).</summary>
    public static class CClinetManageService
    {
        public static FirstLoginResult GetFirstLogin(FirstLogin login)
        {
            var t = new DBCommon(login.ProviderName).Table("SELECT CandidateId, VacancyCode, PanNumber, FatherName, OrgId FROM CandidateMaster WHERE CorporateId = @p0", login.CorporateId);
            // An unknown corporate id returns null rather than throwing, so callers must check for
            // it. With duplicate ids, only the first row the query returns is used.
            if (t.Rows.Count == 0) return null;
            var r = t.Rows[0];
            return new FirstLoginResult { Candidateid = Convert.ToInt32(r["CandidateId"]), Vacancycode = Convert.ToString(r["VacancyCode"]), PanNumber = Convert.ToString(r["PanNumber"]), FatherName = Convert.ToString(r["FatherName"]), Orgid = Convert.ToString(r["OrgId"]) };
        }

        public static int UpdateFirstLogin(FirstLogin login) =>
            new DBCommon(login.ProviderName).Exec("UPDATE CandidateMaster SET VacancyCode = @p0 WHERE CorporateId = @p1", login.VacancyCode, login.CorporateId);
    }
}

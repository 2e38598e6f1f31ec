/*
 * Looks up a candidate source by its job-board key in the database named theDB in the
 * configuration and returns the matching rows as a recruitment data set.
 */
using System.Data;
using System.Data.SqlClient;
using System.Configuration;

namespace SpineRecruit.DAL
{
    /// <summary>Where a candidate came from: the job-board key ("MerJobBoard" + mobile or e-mail) of CandidateSource.</summary>
    public class clsTestResult_IJP_CandidateSource
    {
        public dsReqforRecruitment checkCandidateSource(string key)
        {
            var ds = new dsReqforRecruitment();
            using (var con = new SqlConnection(ConfigurationManager.ConnectionStrings["theDB"].ConnectionString))
            {
                var cmd = new SqlCommand("SELECT JobBoardId, CandidateId FROM CandidateSource WHERE JobBoardId = @key", con);
                cmd.Parameters.AddWithValue("@key", key);
                // Fill opens and closes the connection itself; an unmatched key gives a table with
                // no rows.
                new SqlDataAdapter(cmd).Fill(ds);
            }
            return ds;
        }
    }
}

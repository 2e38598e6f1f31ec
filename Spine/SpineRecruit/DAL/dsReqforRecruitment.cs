namespace SpineRecruit.DAL
{
    /// <summary>Recruitment data set (candidate sources: JobBoardId, CandidateId).</summary>
    public class dsReqforRecruitment : System.Data.DataSet { }
}

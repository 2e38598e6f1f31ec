namespace SpineRecruitment
{
    /// <summary>The candidate dashboard's report (the dashboard holds one but calls nothing on it).</summary>
    public class DashBoardReport { }
}

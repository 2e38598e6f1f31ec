namespace SpineHREss
{
    /// <summary>An employee's processed leave (LeaveBalanceDetail.aspx declares one and calls nothing on it).</summary>
    public class EmpLeave
    {
    }
}

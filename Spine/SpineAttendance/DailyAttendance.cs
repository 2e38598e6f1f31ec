namespace SpineAttendance
{
    /// <summary>Attendance marks and requests of the employees.</summary>
    public class DailyAttendance
    {
    }
}

namespace SpineCommon
{
    /// <summary>Styles of GlobalFunctions.FormatDate: Date3 the date (dd/MM/yyyy), Date10 the time (HH:mm:ss).</summary>
    public enum DateType { Date3 = 103, Date10 = 108 }
}

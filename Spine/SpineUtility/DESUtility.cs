namespace SpineUtility
{
    /// <summary>The signed-in staff user (Session["UserInfo"]).</summary>
    public class DESUtility
    {
        public string EmpCode { get; set; }
    }
}

namespace HRLeave
{
    /// <summary>The employee's menus of the mobile site.</summary>
    public class HRMenu
    {
        readonly string provider;

        /// <summary>The licence key of the signed-in session (Session ModuleKey).</summary>
        public string UserKey { get; set; } = "";

        public HRMenu(string provider)
        {
            this.provider = provider;
        }
    }
}

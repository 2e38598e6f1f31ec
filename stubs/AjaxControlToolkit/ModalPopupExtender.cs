// Stand-in for AjaxControlToolkit (not served by NuGet here): a click on the target shows the popup panel over a background.
namespace AjaxControlToolkit
{
    public class ModalPopupExtender : ExtenderControlBase
    {
        public string PopupControlID { get; set; }
        public string BackgroundCssClass { get; set; }
        public string DynamicServicePath { get; set; }
        bool shown;

        /// <summary>Shows the popup as the page loads.</summary>
        public void Show() => shown = true;

        protected override string ClientCall()
        {
            var target = Find(TargetControlID);
            var popup = Find(PopupControlID);
            if (target == null || popup == null) return null;
            return "AjaxControlToolkit.modal(" + Js(target.ClientID) + "," + Js(popup.ClientID) + "," + Js(BackgroundCssClass) + ");"
                + (shown ? "AjaxControlToolkit.show(" + Js(target.ClientID) + ");" : "");
        }
    }
}

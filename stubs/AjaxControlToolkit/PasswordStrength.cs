// Stand-in for AjaxControlToolkit (not served by NuGet here): shows the strength of the password typed in the target box.
namespace AjaxControlToolkit
{
    public enum DisplayPosition { RightSide, LeftSide, AboveRight, AboveLeft, BelowRight, BelowLeft }

    public enum StrengthIndicatorTypes { Text, BarIndicator }

    /// <summary>
    /// This stub has no PrefixText or TextCssClass, which the toolkit's PasswordStrength offers for
    /// the text indicator.
    /// </summary>
    public class PasswordStrength : ExtenderControlBase
    {
        public DisplayPosition DisplayPosition { get; set; }
        public StrengthIndicatorTypes StrengthIndicatorType { get; set; }
        public int PreferredPasswordLength { get; set; }
        public int MinimumNumericCharacters { get; set; }
        public int MinimumSymbolCharacters { get; set; }
        public bool RequiresUpperAndLowerCaseCharacters { get; set; }
        public string TextStrengthDescriptions { get; set; } = "Very Poor;Weak;Average;Strong;Excellent";
        public string StrengthStyles { get; set; }
        public string BarBorderCssClass { get; set; }
        public string HelpStatusLabelID { get; set; }

        protected override string ClientCall()
        {
            var target = Find(TargetControlID);
            if (target == null) return null;
            var help = string.IsNullOrEmpty(HelpStatusLabelID) ? null : Find(HelpStatusLabelID);
            return "AjaxControlToolkit.strength(" + Js(target.ClientID) + ",{id:" + Js(ClientID)
                + ",position:" + Js(DisplayPosition.ToString()) + ",bar:" + (StrengthIndicatorType == StrengthIndicatorTypes.BarIndicator ? "true" : "false")
                + ",length:" + PreferredPasswordLength + ",numerics:" + MinimumNumericCharacters + ",symbols:" + MinimumSymbolCharacters
                + ",cases:" + (RequiresUpperAndLowerCaseCharacters ? "true" : "false")
                + ",texts:" + Js(TextStrengthDescriptions) + ",styles:" + Js(StrengthStyles) + ",border:" + Js(BarBorderCssClass)
                + ",help:" + Js(help?.ClientID) + "});";
        }
    }
}

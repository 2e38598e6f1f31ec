// What the page compiler gives a page class and the generated class here lacks: session state (the page's default),
// and a ValidateRequestMode that Mono's Page has not (.NET 4.5); web.config validates no request anyway.
public partial class SelfService_Surveyfrm : System.Web.SessionState.IRequiresSessionState
{
    public new System.Web.UI.ValidateRequestMode ValidateRequestMode { get; set; }
}

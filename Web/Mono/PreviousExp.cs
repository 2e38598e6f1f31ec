// The ValidateRequestMode the generated class sets and Mono's Page has not (.NET 4.5); web.config validates no request anyway.
public partial class SelfService_PreviousExp
{
    public new System.Web.UI.ValidateRequestMode ValidateRequestMode { get; set; }
}

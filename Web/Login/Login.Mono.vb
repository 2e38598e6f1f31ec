' What the page compiler gives a page class and the generated class here lacks: session state (the page's default),
' and a ValidateRequestMode that Mono's Page has not (.NET 4.5); the page validates no request anyway (ValidateRequest="false").
Partial Public Class Login
    Implements System.Web.SessionState.IRequiresSessionState
    Public Shadows Property ValidateRequestMode As ValidateRequestMode
End Class

' What the page compiler gives a page class and the generated class here lacks: a ValidateRequestMode that Mono's Page has not (.NET 4.5),
' web.config validates no request anyway; the wiring of events by name turned off.
Partial Public Class EmpLeaveApp
    Public Shadows Property ValidateRequestMode As ValidateRequestMode

    ' The page's events are bound by Handles (the markup's AutoEventWireup="false"), so Page_Load runs once.
    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property
End Class

Namespace Global.System.Web.UI.HtmlControls
    ' Mono's System.Web has no HtmlIframe (.NET 4.5): the note's iframe as a generic control of that tag.
    Public Class HtmlIframe
        Inherits HtmlGenericControl
        Public Sub New()
            MyBase.New("iframe")
        End Sub
    End Class
End Namespace

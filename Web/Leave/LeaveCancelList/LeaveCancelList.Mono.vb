' What the page compiler gives a page class and the generated class here lacks: session state (the page's default),
' and a ValidateRequestMode that Mono's Page has not (.NET 4.5).
Partial Class Leave_LeaveCancelList
    Implements System.Web.SessionState.IRequiresSessionState
    Public Shadows Property ValidateRequestMode As ValidateRequestMode

    ' Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
    Private Sub CreateParameterCollections(sender As Object, e As EventArgs) Handles Me.Init
        Dim created = SqlDataSource1.SelectParameters
    End Sub
End Class

Namespace Global.System.Web.UI.HtmlControls
    ' Mono's System.Web has no HtmlIframe (.NET 4.5): the page's iframe (lvnote) as a generic control of that tag.
    Public Class HtmlIframe
        Inherits HtmlGenericControl
        Public Sub New()
            MyBase.New("iframe")
        End Sub
    End Class
End Namespace

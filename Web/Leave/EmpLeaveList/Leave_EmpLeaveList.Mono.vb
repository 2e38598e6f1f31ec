' What the page compiler gives a page class and the generated class here lacks: session state (the page's default),
' a ValidateRequestMode that Mono's Page has not (.NET 4.5), and the public access the generated class needs.
Partial Public Class Leave_EmpLeaveList
    Implements System.Web.SessionState.IRequiresSessionState
    Public Shadows Property ValidateRequestMode As ValidateRequestMode

    ' Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
    Private Sub CreateParameterCollections(sender As Object, e As EventArgs) Handles Me.Init
        Dim created = SqlDataSource1.SelectParameters
    End Sub
End Class

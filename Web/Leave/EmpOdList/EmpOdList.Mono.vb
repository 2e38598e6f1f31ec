' Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
Partial Class Leave_EmpOdList
    Private Sub CreateParameterCollections(sender As Object, e As EventArgs) Handles Me.Init
        Dim created = SqlDataSource1.SelectParameters
    End Sub
End Class

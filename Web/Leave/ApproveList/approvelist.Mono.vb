' Where Mono's System.Web differs from .NET's.
Partial Class Leave_ApproveList
    ' Mono's SqlDataSourceView.LoadViewState reads the parameter collections without creating them: they are created before the view state is loaded.
    Private Sub CreateParameterCollections(sender As Object, e As EventArgs) Handles Me.Init
        Dim created = SqlDataSource1.SelectParameters
    End Sub

    ' Mono's SqlDataSource opens a connection (and keeps it, with the connection string of that moment) for a select without a command,
    ' where .NET returns no data: a row's category list (SqlDataSource3) is bound with its row, before ListView1_ItemDataBound gives it its command.
    Private Sub ListView1_ItemCreated(sender As Object, e As ListViewItemEventArgs) Handles ListView1.ItemCreated
        Dim source As SqlDataSource = CType(e.Item.FindControl("SqlDataSource3"), SqlDataSource)
        If source Is Nothing Then Return
        source.ConnectionString = SpineCommon.GlobalFunctions.ServerDecodeData(Convert.ToString(Session("Provider")))
        AddHandler source.Selecting, Sub(s As Object, a As SqlDataSourceSelectingEventArgs) a.Cancel = (source.SelectCommand = "")
    End Sub
End Class

' Returns a new forgotpass_aspx page from a shared method; the private constructor prevents
' instantiation.
Namespace __ASP
 Friend Class FastObjectFactory_app_web_forgotpass_aspx_cdcab7d2
    
    Private Sub New()
        MyBase.New
    End Sub
    
    Public Shared Function Create_ASP_forgotpass_aspx() As Object
        Return New ASP.forgotpass_aspx
    End Function
End Class
End Namespace

' Builds a new Orange theme instance on each call to its shared method.
Option Strict On
Option Explicit On

Namespace __ASP
Friend Class FastObjectFactory_app_theme_orange
    Private Sub New()
    End Sub

    Public Shared Function Create_ASP_Orange() As [Object]
        Return New ASP.Orange()
    End Function

End Class
End Namespace

' Mono's Page has no ValidateRequestMode (a .NET 4.5 member) that the generated class sets; web.config validates no request anyway.
Partial Public Class ErrorPage
    Public Shadows Property ValidateRequestMode As ValidateRequestMode
End Class

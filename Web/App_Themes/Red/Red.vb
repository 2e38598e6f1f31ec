' Provides an ASP.NET page theme with no control skins and a single linked style sheet under the
' Red theme folder, plus a factory that creates new instances of it.
Namespace ASP
    Public Class Red
        Inherits System.Web.UI.PageTheme

        Private Shared __initialized As Boolean

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            If Not __initialized Then __initialized = True
        End Sub

        Protected Overrides ReadOnly Property AppRelativeTemplateSourceDirectory() As String
            Get
                Return "/TeldaDorMobileNew603/App_Themes/Red/"
            End Get
        End Property

        ''' <summary>
        ''' Created empty with initial capacity zero and never filled, so the theme applies no skins
        ''' to controls.
        ''' </summary>
        Private __controlSkins As New System.Collections.Specialized.HybridDictionary(0)

        Protected Overrides ReadOnly Property ControlSkins() As System.Collections.IDictionary
            Get
                Return Me.__controlSkins
            End Get
        End Property

        ''' <summary>
        ''' The bound (1) - 1 gives an upper index of 0, so the array holds exactly one app-relative
        ''' path.
        ''' </summary>
        Private __linkedStyleSheets() As String = New String((1) - 1) {"~/App_Themes/Red/mobired.css"}

        Protected Overrides ReadOnly Property LinkedStyleSheets() As String()
            Get
                Return Me.__linkedStyleSheets
            End Get
        End Property
    End Class
End Namespace

Namespace __ASP
    Class FastObjectFactory_app_theme_red
        ''' <summary>
        ''' The private constructor means the class is only used through its shared function.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Each call returns a new theme instance, typed as Object.
        ''' </summary>
        Shared Function Create_ASP_Red() As Object
            Return New ASP.Red()
        End Function
    End Class
End Namespace

' Defines a page theme that supplies no control skins and a single linked stylesheet. It also
' provides a factory that constructs the theme. The theme's paths and stylesheet come from the
' overridden properties.
Imports System
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Namespace ASP
Public Class Green
    Inherits System.Web.UI.PageTheme
    Private Shared __initialized As Boolean
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' The shared flag is set on the first construction and never cleared; nothing else
        ' changes.
        If Not __initialized Then __initialized = True
    End Sub
    Protected Overrides ReadOnly Property AppRelativeTemplateSourceDirectory() As String
        Get
            Return "/SpineHRMobileNew603/App_Themes/Green/"
        End Get
    End Property
    Protected Overrides ReadOnly Property ControlSkins() As System.Collections.IDictionary
        Get
            Return __controlSkins
        End Get
    End Property
    ''' <summary>
    ''' Starts empty with capacity zero, so ControlSkins yields no skins.
    ''' </summary>
    Private __controlSkins As New System.Collections.Specialized.HybridDictionary(0)
    Protected Overrides ReadOnly Property LinkedStyleSheets() As String()
        Get
            Return __linkedStyleSheets
        End Get
    End Property
    ''' <summary>
    ''' Lists exactly one stylesheet, given as a "~" app-relative path.
    ''' </summary>
    Private __linkedStyleSheets() As String = New String() {"~/App_Themes/Green/mobigreen.css"}
End Class
End Namespace
Namespace __ASP
Friend Class FastObjectFactory_app_theme_green
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Returns a new Green on every call, typed as Object.
    ''' </summary>
    Public Shared Function Create_ASP_Green() As Object
        Return New ASP.Green()
    End Function
End Class
End Namespace

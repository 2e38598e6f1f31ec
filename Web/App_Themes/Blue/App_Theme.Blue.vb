' Defines an ASP.NET page theme that links one stylesheet and supplies an empty skin table, plus a
' factory that builds instances of it. The theme's overridden properties return fixed values held
' in instance fields.
Imports System
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Namespace ASP
Public Class Blue
    Inherits System.Web.UI.PageTheme
    
    ''' <summary>
    ''' Shared by all instances; the first construction sets it, and later ones find it already
    ''' true.
    ''' </summary>
    Private Shared __initialized As Boolean
    
    ''' <summary>
    ''' Created with zero initial capacity and never filled, so this theme applies no control skins.
    ''' </summary>
    Private __controlSkins As System.Collections.Specialized.HybridDictionary = New System.Collections.Specialized.HybridDictionary(0)
    
    ''' <summary>
    ''' The tilde makes this path relative to the application root.
    ''' </summary>
    Private __linkedStyleSheets() As String = New String() {"~/App_Themes/Blue/mobiblue.css"}
    
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        If (Not (__initialized)) Then
            __initialized = true
        End If
    End Sub
    
    Protected Overrides ReadOnly Property AppRelativeTemplateSourceDirectory() As String
        Get
            Return "/SpineHRMobileNew603/App_Themes/Blue/"
        End Get
    End Property
    
    Protected Overrides ReadOnly Property ControlSkins() As System.Collections.IDictionary
        Get
            Return Me.__controlSkins
        End Get
    End Property
    
    Protected Overrides ReadOnly Property LinkedStyleSheets() As String()
        Get
            Return Me.__linkedStyleSheets
        End Get
    End Property
End Class
End Namespace
Namespace __ASP
Class FastObjectFactory_app_theme_blue
    
    ''' <summary>
    ''' Private, so the class serves only through its shared method.
    ''' </summary>
    Private Sub New()
        MyBase.New
    End Sub
    
    Public Shared Function Create_ASP_Blue() As Object
        ' Each call builds a new theme object.
        Return New ASP.Blue
    End Function
End Class
End Namespace

' Defines an ASP.NET page theme that adds one linked stylesheet and no control skins to the pages
' using it. The base PageTheme reads the overridden properties below.
Option Strict On
Option Explicit On


Namespace ASP
    
    Public Class Orange
        Inherits System.Web.UI.PageTheme

        Protected Overrides ReadOnly Property AppRelativeTemplateSourceDirectory() As String
            Get
                ' The fixed path is returned as written, so it goes stale if the theme folder or
                ' application root moves.
                Return "/TeldaDorMobileNew603/App_Themes/Orange/"
            End Get
        End Property

        ''' <summary>
        ''' Created with capacity zero and never filled here, so the theme supplies no control
        ''' skins.
        ''' </summary>
        Private __controlSkins As System.Collections.Specialized.HybridDictionary = New System.Collections.Specialized.HybridDictionary(0)
        Protected Overrides ReadOnly Property ControlSkins() As System.Collections.IDictionary
            Get
                Return Me.__controlSkins
            End Get
        End Property

        ''' <summary>
        ''' The same array instance is returned on every read.
        ''' </summary>
        Private __linkedStyleSheets() As String = New String() {"~/App_Themes/Orange/mobiorange.css"}
        Protected Overrides ReadOnly Property LinkedStyleSheets() As String()
            Get
                Return Me.__linkedStyleSheets
            End Get
        End Property

        Shared __initialized As Boolean
        <System.Diagnostics.DebuggerNonUserCode()>
        Sub New()
            If Not (__initialized) Then
                __initialized = True
            End If
        End Sub
    End Class
End Namespace

' Provides write-only text targets that show a string either in a text box or in a web browser
' control. Each target prepares the string through a different mUtil routine before showing it.
Option Strict On
Imports System.Windows.Forms
''' <summary>
''' Callers hold this base type and set Text without knowing which control displays it.
''' </summary>
Public MustInherit Class clsTextView
    Public MustOverride WriteOnly Property Text() As String
End Class

Public Class clsTextViewTB
    Inherits clsTextView
    Private m_tb As TextBox

    Public Sub New(ByVal tb As TextBox)
        m_tb = tb
    End Sub

    Overrides WriteOnly Property Text() As String
        Set(ByVal Value As String)
            m_tb.Text = mUtil.CleanupHtmlText(Value)
        End Set
    End Property

End Class

Public Class clsTextViewWB
    Inherits clsTextView
    Private m_wb As WebBrowser

    Public Sub New(ByVal wb As WebBrowser)
        m_wb = wb
    End Sub

    Overrides WriteOnly Property Text() As String
        Set(ByVal Value As String)
            ' The browser control renders the altered text as its whole document.
            m_wb.DocumentText = mUtil.AlterHtmlText(Value)
        End Set
    End Property

End Class

' Provides message boxes for the user and debug-output routines. `UsrMsg` uses the fixed caption,
' and `ConfirmYesNo` returns True only when Yes is chosen. `DebMsg` and the one-argument `DebPri`
' have empty bodies, so debug calls produce no output. The two-argument `DebPri` still builds a
' class-name prefix before handing off.
Option Strict On
Option Explicit On

Imports System.Text.RegularExpressions

Module mMessage

    Private Const m_strCaption As String = "Amazon Book/CD/Video Search"

    Public Sub UsrMsg(ByVal strMsg As String)
        MsgBox(strMsg, MsgBoxStyle.OkOnly, m_strCaption)
    End Sub
    Public Sub UsrMsgWithCaption(ByVal strMsg As String, strCaption As String)
        MsgBox(strMsg, MsgBoxStyle.OkOnly, strCaption)
    End Sub
    Public Function ConfirmYesNo(strMsg As String, Optional icon As System.Windows.Forms.MessageBoxIcon = MessageBoxIcon.None) As Boolean
        Dim result As DialogResult = MessageBox.Show(strMsg, "AmazonBCVSearch", MessageBoxButtons.YesNo, icon)
        If result = Windows.Forms.DialogResult.Yes Then
            Return True
        End If
        Return False
    End Function

    Public Sub DebMsg(ByVal strMsg As String)
    End Sub
    Public Sub DebMsg(ByVal obj As Object, ByVal strMsg As String)
    End Sub

    Public Sub DebPri(ByVal obj As Object, ByVal strMsg As String)
        Dim strName As String = GetClassName(obj)
        DebPri(strName & "." & strMsg)
    End Sub
    Public Sub DebPri(ByVal strMsg As String)
    End Sub

    ''' <summary>
    ''' Removes the leading `AmazonSearchNet.` namespace from the object's text, for example
    ''' `AmazonSearchNet.clsFoo` becomes `clsFoo`; text without that prefix is returned as it is.
    ''' </summary>
    Private Function GetClassName(obj As Object) As String
        Dim r As New Regex("^AmazonSearchNet\.")
        GetClassName = obj.ToString
        GetClassName = r.Replace(GetClassName, "")
    End Function

End Module

' Pairs a menu item's name with the command it runs.
Option Strict On
Public Class clsTagMenuItem
    Public strName As String
    Public oCommand As clsCommand
    Public Sub New(ByVal p_strName As String, Optional ByVal p_oCommand As clsCommand = Nothing)
        strName = p_strName
        ' Without a command, a clsCmdNull is stored, so the constructor never leaves oCommand as
        ' Nothing.
        If p_oCommand Is Nothing Then
            oCommand = New clsCmdNull
        Else
            oCommand = p_oCommand
        End If
    End Sub
End Class

' Creates a fresh Windows Forms Timer on every call.
Imports System.Windows.Forms

Public Class clsTimerHolder

    Private Shared m_oTimer As Timer

    Public Shared Function GetTimer() As Timer
        Return New Timer
    End Function


End Class

' Groups menu items so that Show checks the one whose Tag, a clsTagMenuItem, has the given strName
' and unchecks the rest, like a radio group. Every added item's Tag must hold a clsTagMenuItem.
' When no item matches, or more than one does, the count is logged.
Imports System.Windows.Forms
Imports System.Collections.Generic

Public Class clsMenuGroup
    Private m_lstMenus As New List(Of ToolStripMenuItem)

    Public Sub New()
    End Sub

    Public Sub Add(ByVal mnu As Windows.Forms.ToolStripMenuItem)
        m_lstMenus.Add(mnu)
    End Sub

    Public Sub Show(ByVal strName As String)
        Dim i As Integer = 0
        Dim tmi As clsTagMenuItem
        Dim mnu As ToolStripMenuItem
        For Each mnu In m_lstMenus
            tmi = CType(mnu.Tag, clsTagMenuItem)
            If tmi.strName = strName Then
                mnu.Checked = True
                i = i + 1
            Else
                mnu.Checked = False
            End If
        Next
        If i <> 1 Then
            mMessage.DebMsg(Me, "Show : cnt=" + CStr(i))
        End If
    End Sub

End Class

' Pops up a throwaway context menu at screen point pt with one entry per string, and every entry
' raises the same dlgMenuItemClick. An empty list shows a single disabled (None) entry instead.
' The menu is referenced only by its own Closed handler, which disposes of it.
Imports System.Windows.Forms
Imports System.Collections.Generic

Module mMenuDrop

    Public Sub MenuDrop(ByVal dlgMenuItemClick As [Delegate], ByVal lst As List(Of String), _
    ByVal pt As Point)
        Dim menu As ContextMenuStrip

        Dim i As Integer = 0
        menu = New ContextMenuStrip
        menu.ShowImageMargin = False
        For Each str As String In lst
            i = i + 1
            menu.Items.Add(mMenuCreate.CreateMenuItem(str, dlgMenuItemClick))
        Next
        If i = 0 Then
            Dim menuParent As New ToolStripMenuItem
            menuParent.Text = "  (None)"
            menuParent.Enabled = False
            menu.Items.Add(menuParent)
        End If
        ' Released once closed and the clicked entry's Click has run.
        AddHandler menu.Closed, Sub() menu.BeginInvoke(New MethodInvoker(AddressOf menu.Dispose))
        menu.Show(pt, ToolStripDropDownDirection.Right)
    End Sub


End Module

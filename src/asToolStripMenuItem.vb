''' <summary>
''' A menu item whose text constructor gives it its own ContextMenuStrip drop-down without an image
''' margin, and which reacts to mouse buttons pressed on it.
''' </summary>
Public Class asToolStripMenuItem
    Inherits ToolStripMenuItem
    Public Sub New()
    End Sub
    Public Sub New(ByVal strText As String)
        Me.Text = strText
        DropDown = New ContextMenuStrip
        DirectCast(DropDown, ContextMenuStrip).ShowImageMargin = False
    End Sub
    Private Sub asToolStripMenuItem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        DebPri(Me, "asToolStripMenuItem_MouseDown : e.Button=" & CStr(e.Button))

        ' A left click keeps the default behaviour, a right click only shows a debug message, and
        ' other buttons do nothing.
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                '   既定の動作のまま
            Case Windows.Forms.MouseButtons.Right
                DebMsg("You've got it.")
        End Select
    End Sub

End Class

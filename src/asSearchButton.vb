''' <summary>
''' A button that shows the state of a search through its caption: Restore, Continued and Paused set
''' the caption and re-enable it, and Disabled only turns it off. Only Continued attaches a hint
''' through gfrmMain's shared ToolTip1; the others clear it.
''' </summary>
Public Class asSearchButton
    Inherits Button
    '   表示文字列中の半角スペースは、日本語なので目に付くがじつは半角。混乱を避けるため控える。
    '   Restore は、表示文字列の復元のみ。他の動作命令はこちらですることになる。

    Public Sub Restore()
        Text = "Search"
        CrearToolTip()
        Enabled = True
    End Sub
    Public Sub Continued()
        Text = "Continue"
        SetToolTip()
        Enabled = True
    End Sub
    Public Sub Paused()
        Text = "Pause"
        CrearToolTip()
        Enabled = True
    End Sub
    Public Sub Disabled()
        Enabled = False
    End Sub
    '--------------------------------------------------
    'クラス内利用関数

    Public Sub SetToolTip()
        ' The delay is in milliseconds and set on the shared tooltip, so it also affects other
        ' controls using ToolTip1.
        gfrmMain.ToolTip1.AutoPopDelay = 10000
        DebPri(Me, "ToolTip1.AutoPopDelay=" & CStr(gfrmMain.ToolTip1.AutoPopDelay))
        Dim ToolTip_txt As String = "To start a new search, select 'Clear List' from popup menu."
        gfrmMain.ToolTip1.SetToolTip(Me, ToolTip_txt)
    End Sub
    Public Sub CrearToolTip()
        gfrmMain.ToolTip1.SetToolTip(Me, "")
    End Sub

End Class

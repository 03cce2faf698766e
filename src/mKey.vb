Option Explicit On

Module mKey
    Public Sub Key_Down(e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            ' Control's own press does nothing; it matters only as a modifier.
            Case Keys.ControlKey
                'nop
            Case Keys.F1
                FoldColumn1()
            Case Keys.F2
                FoldColumn2()
            Case Keys.I
                If e.Control Then
                    ShowInfo()
                End If
            Case Keys.R
                If e.Control Then
                    cview.Refresh()
                End If
            Case Else
                'nop
        End Select
    End Sub
    ''' <summary>
    ''' Every key release falls into an empty branch, so nothing changes.
    ''' </summary>
    Public Sub Key_Up(e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.ControlKey
                'nop
            Case Else
                'nop
        End Select
    End Sub
End Module

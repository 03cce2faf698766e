' Turns right clicks on a ListView into a delayed callback. A right mouse-down or click starts a
' 150 interval timer. On its tick the timer stops, and the delegate gets the Tag of the last
' selected item, cast to T, plus the cursor position. Selection changes keep that Tag current, and
' a deselect clears it to Nothing.
Imports System.Windows.Forms

Public Class clsMouseEventManager(Of T)

    Private WithEvents m_oTimer As Timer
    Private WithEvents m_LV As ListView

    Private Const m_intTimerInterval As Integer = 150

    Private m_intLastTimerOnTime As Integer  ' 連続クリックを無視するために使用

    Private m_oTag As T

    ''' <summary>
    ''' マウスイベント実行プロシージャー
    ''' </summary>
    Delegate Sub MouseEventProc(ByVal oTag As T, ByVal pt As System.Drawing.Point)
    ''' <summary>
    ''' マウスイベント実行プロシージャー
    ''' </summary>
    Private m_dlgMouseEventProc As MouseEventProc

    Public Sub New(ByVal LV As ListView, ByVal dlgMouseEventProc As MouseEventProc)
        m_dlgMouseEventProc = dlgMouseEventProc
        m_LV = LV
        m_oTimer = clsTimerHolder.GetTimer
    End Sub

    Public Sub Init()
        m_oTag = Nothing
        SetTimerOff()
    End Sub

    Private Sub SetTimerOn()
        ' A right press fires both MouseDown and MouseClick. The second call falls inside the
        ' interval and is ignored, so one press gives one callback.
        If mUtil.GetCpuTime() - m_intLastTimerOnTime <= m_intTimerInterval Then
            Exit Sub
        End If
        m_intLastTimerOnTime = mUtil.GetCpuTime()

        ' Timerの設定
        With m_oTimer
            .Interval = m_intTimerInterval
            .Enabled = True
        End With
    End Sub

    Private Sub SetTimerOff()
        mMessage.DebPri(Me, "SetTimerOff")
        With m_oTimer
            .Enabled = False
        End With
    End Sub

    ' イベントハンドラ
    Private Sub m_oTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_oTimer.Tick
        ' The timer is stopped first so each start produces exactly one callback.
        SetTimerOff()

        ' マウスイベント発生ルーチンを実行
        m_dlgMouseEventProc.Invoke(m_oTag, Cursor.Position)
    End Sub

    ' イベントハンドラ
    Private Sub m_LV_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles m_LV.ItemSelectionChanged

        If e.IsSelected = False Then
            m_oTag = Nothing
        Else
            m_oTag = CType(m_LV.Items.Item(e.ItemIndex).Tag, T)
        End If

    End Sub

    Private Sub m_LV_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_LV.MouseClick

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Right
                SetTimerOn()
            Case Else
        End Select

    End Sub

    Private Sub m_LV_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_LV.MouseDown
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Right
                SetTimerOn()
            Case Else
        End Select
    End Sub

End Class

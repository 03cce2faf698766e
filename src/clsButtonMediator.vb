''' <summary>
''' Keeps the form's three search buttons and two filter buttons in step with the current view's
''' search state. Init copies the buttons from frmAmazonSearch and has to run before any other
''' member, because until then every button field is Nothing. ViewChange refreshes all five buttons
''' at once. Filter1Change and Filter2Change refresh one filter button each, reading the view from
''' clview.
''' </summary>
Public Class clsButtonMediator
    ' ボタンの状態を管理する
    Private m_cmdBookSearch As asSearchButton
    Private m_cmdCDSearch As asSearchButton
    Private m_cmdVideoSearch As asSearchButton
    Private m_cmdFilter1 As Button
    Private m_cmdFilter2 As Button
    Private m_blnFirst As Boolean = True

    Public Sub New()

    End Sub

    Public Sub Init()
        With frmAmazonSearch
            m_cmdBookSearch = .cmdBookSearch
            m_cmdCDSearch = .cmdCDSearch
            m_cmdVideoSearch = .cmdVideoSearch
            m_cmdFilter1 = .cmdFilter1
            m_cmdFilter2 = .cmdFilter2
        End With
    End Sub

    Public Sub ViewChange(ByVal cur_view As clsViewList)
        Dim si As clsSearchInfo = cur_view.si
        SetSearchButtonCaption(m_cmdBookSearch, si)
        SetSearchButtonCaption(m_cmdCDSearch, si)
        SetSearchButtonCaption(m_cmdVideoSearch, si)
        SetFilterButtonStatus(m_cmdFilter1, si, cur_view.oFilter1)
        SetFilterButtonStatus(m_cmdFilter2, si, cur_view.oFilter2)
    End Sub

    Private Sub SetSearchButtonCaption(ByVal cmd As asSearchButton, ByVal si As clsSearchInfo)
        If si Is Nothing Then
            '検索ボタンに戻す
            cmd.Restore()
        Else
            ' Only the button that started the search shows Pause or Continue, and every other
            ' search button is restored, so switching views moves those captions onto that view's
            ' button. A status outside the three cases below leaves the caption unchanged.
            If cmd Is si.cmdSearch Then
                Select Case si.enumStatus
                Case SearchStatus.Done
                    '検索ボタンに戻す
                    cmd.Restore()
                Case SearchStatus.inSearch
                    '一時停止をつける
                    cmd.Text = "Pause"
                Case SearchStatus.atPause
                    '再開をつける
                    cmd.Continued()
                End Select
            Else
                '検索ボタンに戻す
                cmd.Restore()
            End If
        End If
    End Sub

    Public Sub Filter1Change()
        SetFilterButtonStatus(m_cmdFilter1, clview.si, clview.oFilter1)
    End Sub

    Public Sub Filter2Change()
        SetFilterButtonStatus(m_cmdFilter2, clview.si, clview.oFilter2)
    End Sub

    Private Sub SetFilterButtonStatus(ByVal cmd As Button, ByVal si As clsSearchInfo, _
    ByVal oFilter As clsFilter)
        If si Is Nothing Then
            cmd.Enabled = False
        Else
            ' With search info present, the button is enabled only while isParamChanged reports
            ' changed filter parameters. With no search info it is disabled and oFilter is never
            ' read.
            cmd.Enabled = oFilter.isParamChanged()
        End If
    End Sub
End Class

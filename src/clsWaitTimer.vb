''' <summary>
''' Enforces a minimum gap between timed actions. setTime records the current mUtil.GetCpuTime, and
''' waitInterval sleeps in steps of 100 until the configured interval has passed since then.
''' waitInterval never updates the stored time itself, so callers call setTime after each action.
''' </summary>
Public Class clsWaitTimer

    Private m_intWaitIntervalTime As Integer = 1000
    Private m_intSleepIntervalTime As Integer = 100
    Private m_intLastRequestTime As Integer

    Public Sub New(ByVal intWaitIntervalTime As Integer)
        m_intWaitIntervalTime = intWaitIntervalTime
    End Sub

    Public Sub setTime()
        m_intLastRequestTime = mUtil.GetCpuTime
    End Sub

    Public Sub waitInterval()
        Do While mUtil.GetCpuTime - m_intLastRequestTime < m_intWaitIntervalTime
            System.Threading.Thread.Sleep(m_intSleepIntervalTime)
        Loop

        mMessage.DebPri("")

    End Sub

End Class

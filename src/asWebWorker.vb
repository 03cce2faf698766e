' Runs queued search jobs on a background thread, one web request at a time, and hands each XML
' response back to the thread that started the worker. AddSearchJob pushes onto a locked stack.
' OnDoWork repeatedly peeks at the newest job, drops it once its status is atPause or Done, waits
' out a minimum gap since the last request, fetches the job's URL and posts the result through
' ReportProgress. OnProgressChanged feeds the response to the job and then clears
' m_callInProgress, which the loop waits on before each pass, so responses are processed strictly
' one after another. OnRunWorkerCompleted either restarts the worker for leftover jobs or tells
' every remaining job that an error occurred.
Imports System.ComponentModel
Imports System.Threading
Imports System.Xml

Public Class asWebWorker
    Inherits BackgroundWorker

    Private m_oss As New clsSearchStack
    ''' <summary>
    ''' Minimum gap between the starts of two requests, in mUtil.GetCpuTime units. It is compared
    ''' against m_intLastRequestTime, which starts at zero.
    ''' </summary>
    Private Const m_intIntervalTime As Integer = 1000
    Private m_intLastRequestTime As Integer
    ''' <summary>
    ''' Shared between two threads: the worker sets it just before ReportProgress, and the progress
    ''' handler clears it after the job has consumed the response.
    ''' </summary>
    Private m_callInProgress As Boolean = False

    Public Sub New()
        MyBase.New()
        ' ReportProgress and cancellation only work with these flags on, and OnDoWork relies on
        ' both.
        WorkerReportsProgress = True
        WorkerSupportsCancellation = True
    End Sub

    Public Sub AddSearchJob(ByVal isearch As ISearch)
        m_oss.Push(isearch)
    End Sub

    Protected Overrides Sub OnDoWork(ByVal e As System.ComponentModel.DoWorkEventArgs)

        MyBase.OnDoWork(e)

        Dim sr As New clsSearchResult
        Dim thr As New clsThreadResult
        m_callInProgress = False
        thr.enumThreadResult = ThreadResult.trNormal
        thr.intProcessCount = 0

        '
        ' メインループ
        '
        While True

            '
            ' 前回の結果を処理中の場合、終わるまで待つ
            '
            Do While m_callInProgress
                System.Threading.Thread.Sleep(100)
            Loop

            '
            ' m_ Stack からジョブを取り出す
            '

            mMessage.DebPri("")
            ' Top only peeks at the most recently pushed job and leaves it on the stack. An
            ' inSearch job is therefore requested again on every pass until its status turns
            ' atPause or Done.
            Dim isearch As ISearch = m_oss.Top
            If isearch Is Nothing Then
                mMessage.DebPri(Me, "OnDoWork : isearch is nothing.")
                Exit While
            Else
                mMessage.DebPri(Me, "OnDoWork : gss.Count=" & m_oss.Count)
            End If


            ' Any status other than atPause or Done, including inSearch, falls through to the
            ' request below.
            Select Case isearch.enumStatus
                Case SearchStatus.atPause
                    m_oss.Remove(isearch)
                    mMessage.DebPri(Me, "OnDoWork : " & isearch.Info & " Paused.")
                    Continue While
                Case SearchStatus.Done
                    m_oss.Remove(isearch)
                    mMessage.DebPri(Me, "OnDoWork : " & isearch.Info & " Done.")
                    Continue While
                Case SearchStatus.inSearch
            End Select

            '
            ' インターバルタイマー
            '


            While mUtil.GetCpuTime - m_intLastRequestTime < m_intIntervalTime
                ' Example: with the last request at 5000 and the time now 5400, the gap is 400,
                ' which is under 1000. The loop sleeps in steps of 100 until the difference
                ' reaches 1000.
                Thread.Sleep(100)
            End While

            Dim response_xml As XmlDocument

            mMessage.DebPri("")

            m_intLastRequestTime = mUtil.GetCpuTime

            ' A fresh result object is made each pass, because the previous one may still be in
            ' the progress handler's hands on the other thread.
            sr = New clsSearchResult

            If CancellationPending Then
                thr.enumThreadResult = ThreadResult.trCancel
                e.Result = thr
                Return
            End If
            Try
                ' Only signature failures are caught here. The user is told, and the loop ends
                ' with trError.
                response_xml = mWebRequest_New.DoWebRequest(isearch.MakeRequestUrl)
            Catch ex As SignatureCalculatingException
                mMessage.UsrMsgWithCaption(ex.Message, "Signature Calculating Exception")
                thr.enumThreadResult = ThreadResult.trError
                Exit While
            End Try

            If response_xml Is Nothing Then
                thr.enumThreadResult = ThreadResult.trError
                Exit While
            End If

            sr.isearch = isearch
            sr.response_xml = response_xml

            ' The flag is set before ReportProgress, not after. The handler may run and clear it
            ' before this thread continues, and setting it afterwards would leave it True and
            ' stall the wait at the top of the loop.
            m_callInProgress = True

            ReportProgress(0, sr)

            thr.intProcessCount += 1

            If CancellationPending Then
                thr.enumThreadResult = ThreadResult.trCancel
                e.Result = thr
                Return
            End If

        End While

        ' Reached when the stack is empty (trNormal) or a request failed (trError). Cancellation
        ' returns earlier with trCancel.
        e.Result = thr

    End Sub

    Protected Overrides Sub OnProgressChanged(ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        MyBase.OnProgressChanged(e)

        Dim sr As clsSearchResult
        sr = CType(e.UserState, clsSearchResult)

        ' This runs on the thread that started the worker, so the job's Progress handles the
        ' response there. Clearing the flag last lets the worker fetch the next response only
        ' after this one is done.
        sr.isearch.Progress(sr.response_xml)
        Application.DoEvents()
        m_callInProgress = False

    End Sub

    ''' <summary>
    ''' スレッド終了時に実行されるメソッド
    ''' </summary>
    Protected Overrides Sub OnRunWorkerCompleted(ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        MyBase.OnRunWorkerCompleted(e)

        Dim thr As clsThreadResult
        thr = CType(e.Result, clsThreadResult)

        Dim strProcessCount As String = "(ProcessCount=" & thr.intProcessCount & ")"

        Select Case thr.enumThreadResult

            Case ThreadResult.trNormal
                mMessage.DebPri(Me, "OnRunWorkerCompleted : スレッドは正常終了しました。" & strProcessCount)
                ' A search queued after the loop found the stack empty, while IsBusy still held
                ' back its start, is left here: the worker runs again for it.
                If m_oss.Count <> 0 Then
                    mMessage.DebMsg(Me, "OnRunWorkerCompleted : gss.Count=" & m_oss.Count)
                    RunWorkerAsync()
                End If
            Case ThreadResult.trError
                mMessage.DebPri(Me, "OnRunWorkerCompleted : スレッド処理中にエラーが発生しました。" & strProcessCount)
                If m_oss.Count = 0 Then
                    mMessage.DebMsg(Me, "OnRunWorkerCompleted : gss.Count=" & m_oss.Count)
                End If
                ' Jobs are not removed here, so each job still on the stack is notified and stays
                ' queued.
                For Each isearch As ISearch In m_oss
                    isearch.ErrorOccured()
                Next
            Case Else
                mMessage.DebPri(Me, "OnRunWorkerCompleted :  enumThreadResult=" & thr.enumThreadResult & " unknown." & strProcessCount)

        End Select

    End Sub

End Class

Public Class clsSearchResult
    Public response_xml As XmlDocument
    Public isearch As ISearch
End Class

Public Class clsThreadResult
    Public enumThreadResult As ThreadResult
    Public intProcessCount As Integer
End Class

Public Class clsSearchStack
    Implements Collections.IEnumerable

    Private m_lstSearchStack As _
        New Generic.List(Of ISearch)

    ' The UI thread pushes while the worker thread reads and removes, so each step holds the lock.
    Public Sub Push(ByVal isearch As ISearch)
        SyncLock m_lstSearchStack
            ' Inserting at index zero makes Top return the last job pushed, giving last-in,
            ' first-out order.
            m_lstSearchStack.Insert(0, isearch)
        End SyncLock
    End Sub

    Public Function Top() As ISearch
        SyncLock m_lstSearchStack
            If m_lstSearchStack.Count > 0 Then
                Return m_lstSearchStack(0)
            End If
        End SyncLock
        Return Nothing
    End Function

    Public Sub Remove(ByVal isearch As ISearch)
        SyncLock m_lstSearchStack
            ' A job that is already gone is only logged, so removing the same job twice has no
            ' further effect.
            If Not m_lstSearchStack.Contains(isearch) Then
                mMessage.DebMsg(Me, "Remove : isearch not found.")
                Exit Sub
            End If

            m_lstSearchStack.Remove(isearch)
        End SyncLock

    End Sub

    Public Function Count() As Integer
        SyncLock m_lstSearchStack
            Return m_lstSearchStack.Count
        End SyncLock
    End Function

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.m_lstSearchStack.GetEnumerator
    End Function
End Class

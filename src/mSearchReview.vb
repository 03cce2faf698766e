''' ------------------------------------------------------------------
''' <version>2.0.0</version>
''' <date> 8/16/2006 </date>
''' <history>
''' 1.7.0m : Review機能を追加する。
''' 1.7.5 : 性能向上のための改善を行う。
''' 2.0.0 : オペコード機能を追加する。
'''         ReviewSearchをオペコードReviews機能の専用とする。
''' </history>
''' ------------------------------------------------------------------
Module mSearchReview

    ''' -----------------------------------------------------------
    ''' <summary>
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------
    ''' <version>1.7.0m</version>
    ''' <history>
    ''' 1.7.0m : 新規。
    ''' </history>
    Public Delegate Sub ReviewSearch_callback(ByVal oItem As clsItem)

    ''' <summary>
    ''' Holds "SingleItem" or "AllItem"; ReviewSearch sets it, and DoReviewSearch reads it only once
    ''' the queue is empty.
    ''' </summary>
    Private m_strMode As String                         '// 1.7.0m
    ''' <summary>
    ''' Holds the items still to search; the head is the item in flight, and only ReviewSearch_cb
    ''' removes it.
    ''' </summary>
    Private m_lstItem As New List(Of clsItem)
    ' listmania 検索処理用の呼び出し間隔をコントロールするためのタイミング
    Private m_oTimer As New clsWaitTimer(1000)

    ''' -----------------------------------------------------------
    ''' <summary>
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------
    ''' <version>1.7.0m</version>
    ''' <history>
    ''' 1.7.0m : 新規。
    ''' </history>
    Public Sub ReviewSearch(Optional ByVal oSelectedItem As clsItem = Nothing)

        ' Each call starts a fresh queue, discarding whatever an earlier call left.
        m_lstItem.Clear()

        If oSelectedItem IsNot Nothing Then
            m_strMode = "SingleItem"
            m_lstItem.Add(oSelectedItem)
        Else
            m_strMode = "AllItem"

            Dim lvi As ListViewItem
            Dim oItem As clsItem
            Dim ltLvi As clsTagItemListViewItem

            ' For example, rows whose CustomerReview values are "-", "4.5" and "-" queue the first
            ' and third items only.
            For Each lvi In clview.LV.Items
                ltLvi = lvi.Tag
                oItem = ltLvi.oItem

                ' LV リストに表示している項目を検索し、対象の項目を整理する
                If oItem.GetValue("CustomerReview") = "-" Then
                    m_lstItem.Add(ltLvi.oItem)
                End If

            Next lvi

            ' When nothing qualifies, the user is told and no chain starts.
            If m_lstItem.Count <= 0 Then
                UsrMsg("No need to search.")
                Exit Sub
            End If
        End If

        DoReviewSearch()

    End Sub

    Public Sub ReviewSearchAll()
        ReviewSearch()
    End Sub


    ''' <summary>
    ''' Runs one step of a callback-driven loop: it searches the head item, and ReviewSearch_cb
    ''' removes that item and calls back in here until the queue is empty.
    ''' </summary>
    Private Sub DoReviewSearch()
        Dim oItem As clsItem

        If m_lstItem.Count <= 0 Then
            Select Case m_strMode
                Case "SingleItem"
                    Exit Sub
                Case "AllItem"
                    DebMsg("ReviewSearch done.")
                    Exit Sub
                Case Else
                    DebMsg("DoReviewSearch : Unknown mode=" & m_strMode)
            End Select

            Exit Sub
        End If

        ' Pairs with the setTime call in ReviewSearch_cb to pace successive requests.
        m_oTimer.waitInterval()

        ' The item is not removed here; it stays at the head until its callback removes it.
        oItem = m_lstItem.Item(0)

        oItem.oReviews.oiframe.search(oItem, AddressOf ReviewSearch_cb)

    End Sub

    Private Sub ReviewSearch_cb(ByVal oItem As clsItem)

        ' The time is stamped first, so the next waitInterval is measured from this completion.
        m_oTimer.setTime()
        oItem.oReviews.si.UpdateViewColumn(oItem, "CustomerReview")
        ' An item that a later ReviewSearch dropped belongs to a chain that has ended; the new
        ' chain goes on from its own callback.
        If Not m_lstItem.Remove(oItem) Then
            DebMsg("ReviewSearch_cb : oItem not found - title=" & oItem.GetValue("Title"))
            Exit Sub
        End If

        DoReviewSearch()
    End Sub

End Module

' Keeps one view's tab control of sub-list tabs in step with its sub-list model. It holds a fixed
' array of sub-views, where slot i always serves sub-list i, and inserts the pages of visible
' sub-lists only. Init rebuilds all tabs from a model, and Clear resets to a single empty tab. The
' model's Changed event adds or removes one page at the position found by counting the visible
' sub-lists before it. TabIndexChanged records the selected tab, and Current maps it back to a
' sub-view with the same visibility count.
Option Explicit On
Option Strict On

Public Class clsSubViews

   ' Book and Video have the most sub-lists, gintMaxSubListCnt.
   Private Const cintMaxSubView As Integer = gintMaxSubListCnt
   ''' <summary>
   ''' View 0 uses the form's tabSubList1; views 1 to 3 each get their own asTabControlEx built from
   ''' it.
   ''' </summary>
   Private m_tabSubList As TabControl
   ''' <summary>
   ''' Number of pages now in the tab control; Attach and Remove keep it in step with TabPages.
   ''' </summary>
   Private m_intTabPageCnt As Integer = 0
   ''' <summary>
   ''' WithEvents so m_oSubLists_Changed runs on model changes; setting it to Nothing in Clear stops
   ''' those calls.
   ''' </summary>
   Private WithEvents m_oSubLists As clsSubLists

   ''' <summary>
   ''' Indexed by sub-list index, not by tab index, because hidden sub-lists have no page.
   ''' </summary>
   Private m_arrSubView(cintMaxSubView - 1) As clsSubView
   Private m_intCurrentTabIndex As Integer

   Public Sub New(ByVal intViewIndex As Integer)
      ' Sub-views are numbered from 1 but stored from slot 0.
      For count As Integer = 1 To cintMaxSubView
         m_arrSubView(count - 1) = New clsSubView(intViewIndex, count)
      Next
      Select Case intViewIndex
         Case 0
            m_tabSubList = gfrmMain.tabSubList1
         Case 1, 2, 3
            ' For example, view 2 gets asTabControlEx number 3, since view 0 already uses the
            ' first sub-list tab control.
            Dim intSubIndex As Integer = intViewIndex + 1
            m_tabSubList = New asTabControlEx(intSubIndex, gfrmMain.tabSubList1)
         Case Else
            DebMsg(Me, "New : intViewIndex=" & intViewIndex & " 未対応。")
            Exit Sub
      End Select
      ' View 0 is not cleared here, so its designer tab control keeps its pages until Init or
      ' Clear is called.
      If intViewIndex > 0 Then Clear()
      m_intCurrentTabIndex = 0
   End Sub

   Public Sub Show()
      m_tabSubList.BringToFront()
   End Sub

   Public Sub Hide()
   End Sub

   Public Sub Clear()
      m_oSubLists = Nothing
      m_tabSubList.TabPages.Clear()
      Dim oSubView As clsSubView = m_arrSubView(0)
      ' Slot 0 with no sub-list serves as the single placeholder tab.
      oSubView.Init(Nothing, 0, 0)
      Attach(oSubView, 0)
      ' Set explicitly because TabPages.Clear does not touch the counter, so the Attach above
      ' added 1 to the old count.
      m_intTabPageCnt = 1
      m_intCurrentTabIndex = 0
   End Sub

   ''' <summary>
   ''' アイテム変更後のタブ初期化
   ''' </summary>
   ''' <param name="oSubLists"></param>
   ''' <remarks></remarks>
   Public Sub Init(ByVal oSubLists As clsSubLists)
      ' タブページをいったん全部削除。

      m_oSubLists = oSubLists
      ' All pages go first, and the loop below re-inserts the visible ones in sub-list order.
      m_tabSubList.TabPages.Clear()
      m_intTabPageCnt = 0
      m_intCurrentTabIndex = 0

      ' rwItem から SubList のデータを取得してタブリスト作成
      Dim intSubListCnt As Integer = oSubLists.Count

      ' Sub-lists beyond the array size are dropped and logged.
      If intSubListCnt > cintMaxSubView Then
         DebMsg(Me, "Init : intSubListCnt=" & intSubListCnt)
         intSubListCnt = cintMaxSubView
      End If

      For intSubListIndex As Integer = 0 To intSubListCnt - 1
         Dim oSubList As clsSubList = oSubLists.Item(intSubListIndex)
         Dim oSubView As clsSubView = m_arrSubView(intSubListIndex)
         ' At this point m_intTabPageCnt equals the number of visible sub-lists before this one,
         ' which is the tab position this sub-view would take.
         oSubView.Init(oSubList, intSubListIndex, m_intTabPageCnt)
         ' Hidden sub-lists keep an initialized sub-view but get no page. For example, visibility
         ' T,F,T gives tabs 0 and 1 to slots 0 and 2.
         If oSubView.oSubList.blnVisible Then Attach(oSubView, m_intTabPageCnt)
      Next

   End Sub

   ''' <summary>
   ''' タブに追加
   ''' </summary>
   ''' <param name="oSubView"></param>
   ''' <param name="intTabIndex"></param>
   ''' <remarks></remarks>
   Private Sub Attach(ByVal oSubView As clsSubView, ByVal intTabIndex As Integer)
      ' Insert rather than Add, so a page that reappears in the middle lands at its ordered
      ' position.
      m_tabSubList.TabPages.Insert(intTabIndex, oSubView.tpg)
      m_intTabPageCnt += 1
   End Sub

   ''' <summary>
   ''' タブから削除
   ''' </summary>
   ''' <param name="intTabIndex"></param>
   ''' <remarks></remarks>
   Private Sub Remove(ByVal intTabIndex As Integer)
      m_tabSubList.TabPages.RemoveAt(intTabIndex)
      m_intTabPageCnt -= 1
   End Sub

   Public Sub Update()
      For Each oSubView As clsSubView In m_arrSubView
         ' Slots past the loaded sub-list count have no sub-list and are skipped.
         If oSubView.oSubList Is Nothing Then Continue For
         If oSubView.oSubList.blnVisible Then
            oSubView.Update()
         End If
      Next
   End Sub

   ''' <summary>
   ''' A negative index, which a TabControl reports with no selection, is ignored; an out-of-range
   ''' index is logged and the old index is kept.
   ''' </summary>
   Public Sub TabIndexChanged(ByVal intTabIndex As Integer)
      Select Case intTabIndex
         Case Is < 0
         Case 0 To m_intTabPageCnt - 1
            m_intCurrentTabIndex = intTabIndex
         Case Else
            DebMsg(Me, "TabIndexChanged : intTabIndex=" & intTabIndex & " は不正。m_intTabPageCnt=" & m_intTabPageCnt)
      End Select
   End Sub

   Public Function Current() As clsSubView
      If m_oSubLists Is Nothing Then Return Nothing
      If m_intTabPageCnt <= 0 Then Return Nothing
      Return GetSubView(m_intCurrentTabIndex)
   End Function

   ''' <summary>
   ''' Walks the sub-lists counting the visible ones; the first slot where the count passes the tab
   ''' index is the one on that tab. For example, visibility F,T,T and tab 1 gives counts 0,1,2 and
   ''' returns slot 2.
   ''' </summary>
   Private Function GetSubView(ByVal intTabIndex As Integer) As clsSubView
      Dim visibleCount As Integer = 0
      For i As Integer = 0 To m_oSubLists.Count - 1
         If m_oSubLists.Item(i).blnVisible Then visibleCount += 1
         If visibleCount > intTabIndex Then Return m_arrSubView(i)
      Next

      DebMsg(Me, "GetSubView : intTabIndex=" & intTabIndex & " - SubView is noting")
      Return Nothing

   End Function

   ''' <summary>
   ''' Every slot is checked, but only slots holding a sub-list are refreshed.
   ''' </summary>
   Public Sub CheckAll()
      For Each oSubView As clsSubView In m_arrSubView
         oSubView.CheckAll()
         If oSubView.oSubList IsNot Nothing Then oSubView.Update()
      Next
   End Sub

   ' #### Model からの変更通知処理 ####
   Private Sub m_oSubLists_Changed(ByVal sender As Object, ByVal e As SubListInfoChangedEventArgs) Handles m_oSubLists.Changed
      Dim intIndex As Integer = e.intSubListIndex
      ' The event's sub-list index addresses the array directly.
      Dim oSubView As clsSubView = m_arrSubView(intIndex)
      ' The loop stops before the changed sub-list itself, so the position is the same whether it
      ' is now being shown or hidden.
      Dim intTabIndex As Integer = GetTabIndex(intIndex)

      If e.blnVisible = False Then
         ' Visible が False の場合は非表示にする
         ' The selection is read before the page goes, which shifts the pages after it.
         Dim blnSelected As Boolean = (intTabIndex = m_tabSubList.SelectedIndex)
         Remove(intTabIndex)

         ' A value of -1 leaves the selection to the tab control.
         Dim intSelectedTab As Integer = -1
         If blnSelected Then
            ' 非表示になるタブを選択中の場合
            'カーソルを先のタブに移す
            If intTabIndex > 0 Then
               ' For example, removing the selected tab 2 selects tab 1, and removing tab 0
               ' selects the new tab 0.
               intSelectedTab = intTabIndex - 1
            Else
               intSelectedTab = 0
            End If
         End If

         If intSelectedTab >= 0 Then m_tabSubList.SelectedIndex = intSelectedTab
      Else
         ' Visible が True の場合は表示する
         Attach(oSubView, intTabIndex)

         ' Only the active list view's sub-views move the selection; other views just gain the
         ' page.
         If clview.oSubViews Is Me Then
            m_tabSubList.SelectedIndex = intTabIndex
            m_intCurrentTabIndex = intTabIndex
         End If

         oSubView.Update()
      End If

   End Sub
   ' #### Model からの変更通知処理 ####

   Private Function GetTabIndex(ByVal intSubListIndex As Integer) As Integer
      ' Counts the visible sub-lists before intSubListIndex. For example, visibility T,F,T and
      ' index 2 gives tab 1.
      Dim intTabIndex As Integer = 0
      For i As Integer = 0 To intSubListIndex - 1
         If m_oSubLists.Item(i).blnVisible Then intTabIndex += 1
      Next
      Return intTabIndex
   End Function


End Class

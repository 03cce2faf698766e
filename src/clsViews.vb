' Owns every view of the main form: gintMaxViewListCount list views, a review view, a reviewer
' view and an item view. ViewChange maps a tab index to a view and sets the global current view
' (cview). For list tabs it also sets the current list view (clview), shows that list view and
' hides the others. The remaining methods pass option changes to the list view (LV) of each list
' view.
Option Explicit On
Option Strict On

Public Class clsViews

   Private m_view_lists As New List(Of clsViewList)
   Private m_view_review As clsViewReview
   Private m_view_reviewer As clsViewReviewer
   Private m_view_item As clsViewItem

   Public Sub New()

      ' Each list view gets its index, 0 to 3, so it can tell itself apart.
      For intViewCount As Integer = 0 To gintMaxViewListCount - 1
         m_view_lists.Add(New clsViewList(intViewCount))
      Next

      m_view_review = ReviewViewFactory()

      ' Built from the controls that TabPageFactory creates, which Init_View calls before
      ' constructing this class.
      m_view_reviewer = Reviewer2ViewFactory()

      m_view_item = New clsViewItem

   End Sub

   Public Sub ViewChange(ByVal intViewIndex As Integer)
      Select Case intViewIndex
         Case 0 To gintMaxViewListCount - 1
            clview = m_view_lists(intViewIndex)
            cview = m_view_lists(intViewIndex)
            ' bmed is told of the change only once gblnFormLoaded is set.
            If gblnFormLoaded Then
               bmed.ViewChange(clview)
            End If
            For intIndex As Integer = 0 To gintMaxViewListCount - 1
               If intIndex = intViewIndex Then
                  m_view_lists.Item(intIndex).Show()
               Else
                  m_view_lists.Item(intIndex).Hide()
               End If
            Next
         ' Review and reviewer tabs leave clview pointing at the last list view shown.
         Case g_intTabIndex_Review
            cview = m_view_review
         Case g_intTabIndex_Reviewer
            cview = m_view_reviewer
         ' Tabs 6 to 16 all share one item view; any other index is logged and leaves the current
         ' views unchanged.
         Case 6 To 16
            cview = m_view_item
         Case Else
            DebMsg(Me, "ViewChange : intViewIndex=" & intViewIndex & " 未対応。")
            Exit Sub
      End Select
   End Sub

   Public Sub FoldColumnColorChange()
      For Each view_list As clsViewList In m_view_lists
         view_list.LV.FoldColumnColorChange(mOption.opt.FoldColumnColor)
      Next
   End Sub

   Public Sub TreatCollectibleAsUsedChange()
      For Each tempview As clsViewList In m_view_lists
         ' Views whose si is not yet set are skipped.
         If tempview.si IsNot Nothing Then
            tempview.LV.UpdateColumn("LowestUsedPrice", Nothing)
            tempview.LV.UpdateColumn("TotalUsed", Nothing)
         End If
      Next
   End Sub

   Public Sub ShowJpBookNewChange(ByVal blnValue As Boolean)
      Dim strColumn() As String = New String() {"LowestNewPrice", "TotalNew"}

      For Each tempview As clsViewList In m_view_lists
         '' 2015/12/28 追加 m_connMWSClient 未作成でコールされるケースがあるため追加
         If tempview.si IsNot Nothing Then
            tempview.LV.UpdateColumnWidth(strColumn)
         Else
            DebPri(Me, "ShowJpBookNewChange : View " & tempview.intViewIndex & " - si is nothing.")
         End If
      Next
   End Sub

#Region " Property procedures"

   Public Function getViewLists() As IEnumerable(Of clsViewList)
      Return m_view_lists
   End Function

   ''' <summary>
   ''' Counts the list views whose isActive is set.
   ''' </summary>
   Public Function ActiveViewListCount() As Integer
      Dim intActiveCount As Integer = 0
      For Each view As clsViewList In m_view_lists
         If view.isActive Then intActiveCount += 1
      Next
      Return intActiveCount
   End Function

   Public ReadOnly Property rv() As clsViewReview
      Get
         Return m_view_review
      End Get
   End Property

   Public ReadOnly Property rvw() As clsViewReviewer
      Get
         Return m_view_reviewer
      End Get
   End Property

   Public ReadOnly Property item() As clsViewItem
      Get
         Return m_view_item
      End Get
   End Property

#End Region

End Class

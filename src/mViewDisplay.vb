''' <summary>
''' Switches the main item tab control to the review, reviewer or item-info tab, then shows the
''' given item or reviewer in the matching view; the reviewer is looked up through the review view
''' by customer id.
''' </summary>
Module mViewDisplay
	Public Const g_intTabIndex_Review As Integer = 4
	Public Const g_intTabIndex_Reviewer As Integer = 5
	Public Const g_intTabIndex_ItemBase As Integer = 7
	Public Const g_intMaxViewItemCount As Integer = 9

   Public Sub DisplayViewReview(ByVal oItem As clsItem)
		gfrmMain.tabItemList.SelectedIndex = g_intTabIndex_Review
		gviews.rv.Show(oItem)
	End Sub

	Public Sub DisplayViewReviewer(ByVal strCustomerId As String)
      gfrmMain.tabItemList.SelectedIndex = g_intTabIndex_Reviewer
      Dim oCustomer As clsCustomer = gviews.rv.GetReviewer(strCustomerId)
      gviews.rvw.Show(oCustomer)
	End Sub

	Public Sub DisplayViewItemInfo(ByVal oItem As clsItem)
		gfrmMain.tabItemList.SelectedIndex = g_intTabIndex_ItemBase
		gviews.item.Show(oItem)
	End Sub

End Module

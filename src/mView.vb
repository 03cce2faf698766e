' Global view state; Init_View builds the reviewer page controls before clsViews needs them, then
' selects view 0.
Option Explicit On
Option Strict On

Module mView
   Public Const gintMaxViewListCount As Integer = 4
   Public gviews As clsViews
	Public clview As clsViewList
	Public cview As clsView
   Public Sub Init_View()
		TabPageFactory()
		gviews = New clsViews
		gviews.ViewChange(0)
	End Sub
End Module

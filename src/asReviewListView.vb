''' <summary>
''' The review list; everything it needs is in asListView.
''' </summary>
Public Class asReviewListView : Inherits asListView
End Class

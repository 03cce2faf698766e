' Empty tag class for sub-list view rows; it holds no data.
Option Strict On
Public Class clsTagSubListViewItem
    Public Sub New()

    End Sub
End Class

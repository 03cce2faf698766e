''' <summary>
''' Tag object for an item list view row, holding its clsItem.
''' </summary>
Public Class clsTagItemListViewItem
    Public oItem As clsItem
    Public Sub New(ByVal p_oItem As clsItem)
        oItem = p_oItem
    End Sub
End Class

''' <summary>
''' Tag object for a list view row, holding its data source.
''' </summary>
Public Class clsTagListViewItem
    Public oDataSource As IDataSource
    Public Sub New(ByVal p_oDataSource As IDataSource)
        oDataSource = p_oDataSource
    End Sub
End Class

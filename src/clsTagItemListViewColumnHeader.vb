''' <summary>
''' Tag object for a list view column header, holding its clsColumn.
''' </summary>
Public Class clsTagItemListViewColumnHeader
    Public oColumn As clsColumn
    Public Sub New(ByVal p_oColumn As clsColumn)
        oColumn = p_oColumn
    End Sub
End Class

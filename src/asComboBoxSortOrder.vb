''' <summary>
''' Sort order box: holds the locale's clsSortOrderItem entries and starts on the default one.
''' </summary>
Public Class asComboBoxSortOrder : Inherits asComboBox

    Public Sub UpdateList(ByVal lst As List(Of clsSortOrderItem))
        Items.Clear()
        Items.AddRange(lst.ToArray())
        SetDefault()
    End Sub

End Class

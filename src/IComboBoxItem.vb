''' <summary>
''' Read-only item texts (upper and related) plus a flag marking the default choice.
''' </summary>
Public Interface IComboBoxItem
    ReadOnly Property strUpperText() As String
    ReadOnly Property strRelatedText() As String
    ReadOnly Property blnDefault() As Boolean
End Interface

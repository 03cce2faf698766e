''' <summary>
''' Wraps one remembered input text for combo-box lists. ToString and strRelatedText return the text
''' as given, strUpperText returns its upper-case form, and blnDefault is always False.
''' </summary>
Public Class clsRecentInput
    Implements IComboBoxItem

    Private m_strText As String

    Sub New(ByVal strInputText As String)
        m_strText = strInputText
    End Sub

    Public Overrides Function ToString() As String
        Return m_strText
    End Function

    ' IComboBoxItem

    Public ReadOnly Property blnDefault As Boolean Implements IComboBoxItem.blnDefault
        Get
            Return False
        End Get
    End Property


    Public ReadOnly Property strRelatedText As String Implements IComboBoxItem.strRelatedText
        Get
            Return m_strText
        End Get
    End Property

    Public ReadOnly Property strUpperText As String Implements IComboBoxItem.strUpperText
        Get
            ' clsRecentInputs compares this with UCase of a new text to find duplicates, so "abc"
            ' and "ABC" count as the same entry.
            Return UCase(m_strText)
        End Get
    End Property

End Class

''' <summary>
''' Represents one distinct value in a sub-list, with how often it occurred, whether it is checked,
''' and a changed flag. A new entry starts with count 1, checked and changed. AddCount and
''' ResetBooleanChanged set changed again, only Updated clears it, and SetCheck leaves the flag as
''' it is.
''' </summary>
Public Class clsSubListArticle
    Private m_strName As String
    Private m_intCount As Integer
    Private m_blnChecked As Boolean
    Private m_blnChanged As Boolean

    Public Sub New(ByVal l_strName As String)
        m_strName = l_strName
        m_intCount = 1
        m_blnChecked = True
        m_blnChanged = True
    End Sub

    Public Sub AddCount(ByVal p_intCount As Integer)
        m_intCount = m_intCount + p_intCount
        m_blnChanged = True
    End Sub

    Public Sub SetCheck(ByVal blnValue As Boolean)
        m_blnChecked = blnValue
    End Sub

    Public Sub Updated()
        m_blnChanged = False
    End Sub

    Public Sub ResetBooleanChanged()
        m_blnChanged = True
    End Sub

    Public ReadOnly Property strName() As String
        Get
            Return m_strName
        End Get
    End Property

    Public ReadOnly Property intCount() As Integer
        Get
            Return m_intCount
        End Get
    End Property

    Public ReadOnly Property blnChecked() As Boolean
        Get
            Return m_blnChecked
        End Get
    End Property

    Public ReadOnly Property blnChanged() As Boolean
        Get
            Return m_blnChanged
        End Get
    End Property

End Class

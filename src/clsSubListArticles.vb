''' <summary>
''' Stores sub-list entries in a dictionary keyed by the upper-cased name, so names that differ only
''' in letter case share one entry, which keeps the spelling first added. Add creates a checked
''' entry with count 1, or adds 1 to an existing entry. Check, IsChecked and Get_ upper-case their
''' argument in the same way before the lookup. For an unknown name, Check logs it and does nothing,
''' IsChecked logs it and reports true, and Get_ returns Nothing. Articles returns the dictionary
''' itself rather than a copy, and IsAllChecked is true for an empty collection.
''' </summary>
Public Class clsSubListArticles
    Private m_dicArticle As New Dictionary(Of String, clsSubListArticle)

    Public Sub New()

    End Sub

    Public Sub Add(ByVal strArticle As String)
        Dim strKey As String

        strKey = StrConv(strArticle, VbStrConv.Uppercase)
        If m_dicArticle.ContainsKey(strKey) Then
            m_dicArticle(strKey).AddCount(1)
        Else
            Dim oSubListArticle As New clsSubListArticle(strArticle)
            m_dicArticle.Add(strKey, oSubListArticle)
        End If
    End Sub

    Public Sub Check(ByVal strName As String, ByVal blnChecked As Boolean)
        Dim strKey As String

        strKey = StrConv(strName, VbStrConv.Uppercase)
        If m_dicArticle.ContainsKey(strKey) Then
            m_dicArticle(strKey).SetCheck(blnChecked)
        Else
            DebMsg(Me, "Check : strKey=" & strKey & " not found.")
        End If
    End Sub

    Public Function IsChecked(ByVal strName As String) As Boolean
        Dim strKey As String

        strKey = StrConv(strName, VbStrConv.Uppercase)
        If m_dicArticle.ContainsKey(strKey) Then
            IsChecked = m_dicArticle(strKey).blnChecked
        Else
            DebMsg(Me, "IsChecked : strKey=" & strKey & " not found.")
            IsChecked = True
        End If
    End Function

    Public Function Get_(ByVal strName As String) As clsSubListArticle
        Dim strKey As String

        strKey = StrConv(strName, VbStrConv.Uppercase)
        If m_dicArticle.ContainsKey(strKey) Then
            Get_ = m_dicArticle(strKey)
        Else
            Get_ = Nothing
        End If
    End Function

    Public Function IsAllChecked() As Boolean
        Dim kvp As KeyValuePair(Of String, clsSubListArticle)
        For Each kvp In m_dicArticle
            If kvp.Value.blnChecked = False Then
                IsAllChecked = False
                Exit Function
            End If
        Next
        Return True
    End Function

    Public Function Articles() As Dictionary(Of String, clsSubListArticle)
        Return m_dicArticle
    End Function

    Public Sub ResetBooleanChangedAll()
        Dim kvp As KeyValuePair(Of String, clsSubListArticle)
        Dim oArticle As clsSubListArticle

        For Each kvp In m_dicArticle
            oArticle = kvp.Value
            oArticle.ResetBooleanChanged()
        Next
    End Sub

    Public Sub CheckAll()
        Dim kvp As KeyValuePair(Of String, clsSubListArticle)
        Dim oArticle As clsSubListArticle

        For Each kvp In m_dicArticle
            oArticle = kvp.Value
            oArticle.SetCheck(True)
        Next
    End Sub

End Class

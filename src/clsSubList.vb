' Keeps one named sub-list of distinct values gathered from items under a key, with a check state
' for each value. AddItemData feeds each item's values into a clsSubListArticles collection, which
' counts repeats, and the check and query methods pass straight through to it. CheckedInfo
' summarizes the selection as text, listing whichever side is shorter.
Option Strict Off
Public Class clsSubList
    Private m_oArticles As New clsSubListArticles
    Protected m_strKey As String
    Protected m_blnVisible As Boolean

    Public Sub New(ByVal strKey As String, ByVal blnVisible As Boolean)
        m_strKey = strKey
        m_blnVisible = blnVisible
    End Sub

    Public Sub AddItemData(ByVal oItem As clsItem)
        Dim s As String
        ' Each string returned for this sub-list's key is added, so a value already present raises
        ' its count instead of adding an entry.
        For Each s In oItem.GetValueByArray(strKey, True)
            m_oArticles.Add(s)
        Next
    End Sub

    Public Sub CheckArticle(ByVal strName As String, ByVal blnChecked As Boolean)
        m_oArticles.Check(strName, blnChecked)
    End Sub

    Public Function isArticleChecked(ByVal strName As String) As Boolean
        Return m_oArticles.IsChecked(strName)
    End Function

    Public Function GetArticle(ByVal strName As String) As clsSubListArticle
        Return m_oArticles.Get_(strName)
    End Function

    Public Function Articles() As Dictionary(Of String, clsSubListArticle)
        Return m_oArticles.Articles
    End Function

    Public Sub ResetArticleBooleanChanged()
        m_oArticles.ResetBooleanChangedAll()
    End Sub

    Public Sub CheckAllArticle()
        m_oArticles.CheckAll()
    End Sub

    Public Function CheckedInfo() As String
        Dim kvp As KeyValuePair(Of String, clsSubListArticle)
        Dim strInfo As String
        Dim intChecked As Integer
        Dim intNotChecked As Integer
        Dim strListChecked As String
        Dim strListNotChecked As String

        strInfo = ""
        intChecked = 0
        intNotChecked = 0
        strListChecked = ""
        strListNotChecked = ""
        For Each kvp In m_oArticles.Articles()
            Select Case kvp.Value.blnChecked
                Case True
                    intChecked = intChecked + 1
                    strListChecked = addList(strListChecked, kvp.Value.strName)
                Case False
                    intNotChecked = intNotChecked + 1
                    strListNotChecked = addList(strListNotChecked, kvp.Value.strName)
            End Select
        Next
        ' Example: 2 checked and 3 unchecked return the checked names; 3 checked and 1 unchecked
        ' return the one unchecked name plus the "excluding" suffix; nothing unchecked, including
        ' an empty list, returns an empty string.
        If intNotChecked = 0 Then
            strInfo = ""
        ElseIf intChecked <= intNotChecked Then
            strInfo = strListChecked
        Else
            strInfo = strListNotChecked & " を除く"
        End If
        Return strInfo
    End Function

    ''' <summary>
    ''' The first name starts the list with no separator, and later names are joined with a comma
    ''' and a space.
    ''' </summary>
    Private Function addList(ByVal strList As String, ByVal strAdd As String) As String
        Dim strResult As String

        strResult = ""
        If Len(strList) <= 0 Then
            strResult = strAdd
        Else
            strResult = strList & ", " & strAdd
        End If
        Return strResult
    End Function

    Public ReadOnly Property strKey() As String
        Get
            Return m_strKey
        End Get
    End Property

    Public Property blnVisible() As Boolean
        Get
            Return m_blnVisible
        End Get
        Set(ByVal Value As Boolean)
            m_blnVisible = Value
        End Set
    End Property

End Class

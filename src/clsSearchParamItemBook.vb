''' <summary>
''' Book search parameters: sets the item type and the "Book" prefix used for history keys, and
''' rejects a search in which every book field is empty.
''' </summary>
Public Class clsSearchParamItemBook
    Inherits clsSearchParamItem

    Public Sub New()
        enumItemType = ItemType.Book
        strItem = "Book"
    End Sub

    ''' <summary>
    ''' Len of Nothing is 0, so unset fields count as empty, and the check fails only when all nine
    ''' fields are empty.
    ''' </summary>
    Public Overrides Function InputCheck() As Boolean
        If Len(strKeywords) <= 0 _
            AndAlso Len(strAuthor) <= 0 _
            AndAlso Len(strAuthor2) <= 0 _
            AndAlso Len(strTitle) <= 0 _
            AndAlso Len(strTitle2) <= 0 _
            AndAlso Len(strPower) <= 0 _
            AndAlso Len(strPublisher) <= 0 _
        AndAlso Len(strBrowseNode) <= 0 _
        AndAlso Len(strSubject) <= 0 _
        Then
            DisplayInputError(New String() {"Keywords", "Author", "Title", "Publisher", "BrowseNode"})
            Return False
        End If
        Return True
    End Function

End Class

''' <summary>
''' Holds search parameters for a CD item search. The constructor sets the item type and label, and
''' InputCheck rejects the search and lists the five accepted fields when all of them are empty.
''' </summary>
Public Class clsSearchParamItemCD
    Inherits clsSearchParamItem

    Public Sub New()
        enumItemType = ItemType.CD
        strItem = "CD"
    End Sub

    Public Overrides Function InputCheck() As Boolean
        If Len(strKeywords) <= 0 AndAlso Len(strArtist) <= 0 AndAlso Len(strTitle) <= 0 AndAlso Len(strMusicLabel) <= 0 AndAlso Len(strBrowseNode) <= 0 Then
            Dim strInputs() As String = {"Keywords", "Artist", "Title", "Label", "BrowseNode"}
            DisplayInputError(strInputs)
            Return False
        End If
        Return True
    End Function

End Class

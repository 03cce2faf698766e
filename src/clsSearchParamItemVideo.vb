''' <summary>
''' Holds video search parameters: the constructor sets the item type and name, and InputCheck
''' passes only when at least one of the six inputs is non-empty, otherwise reporting all six
''' through DisplayInputError and returning False.
''' </summary>
Public Class clsSearchParamItemVideo
    Inherits clsSearchParamItem

    Public Sub New()
        enumItemType = ItemType.Video
        strItem = "Video"
    End Sub

    Public Overrides Function InputCheck() As Boolean
        If Len(strKeywords) <= 0 AndAlso Len(strDirector) <= 0 AndAlso Len(strActor) <= 0 AndAlso Len(strTitle) <= 0 AndAlso Len(strPublisher) <= 0 AndAlso Len(strBrowseNode) <= 0 Then
            Dim strInputs() As String = {"Keywords", "Director", "Actor", "Title", "Publisher", "BrowseNode"}
            DisplayInputError(strInputs)
            Return False
        End If
        Return True
    End Function

End Class

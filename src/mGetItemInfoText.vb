''' <summary>
''' Returns an item's value for a key prefixed with ", " for appending, or an empty value unchanged.
''' </summary>
Module mGetItemInfoText
    Public Function GetItemInfoText(oItem As clsItem, strKey As String) As String
        Dim strResult As String

        strResult = oItem.GetValue(strKey)
        If Len(strResult) > 0 Then
            strResult = ", " & strResult
        End If

        Return strResult
    End Function

End Module

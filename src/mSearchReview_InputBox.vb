''' ------------------------------------------------------------------
''' <version>2.0.0</version>
''' <date> 8/16/2006 </date>
''' <history>
''' 1.7.0m : Review機能を追加する。
''' 2.0.0 : オペコード機能を追加する。
'''         ReviewSearchをオペコードReviews機能の専用とする。
''' </history>
''' ------------------------------------------------------------------
Module mSearchReview_InputBox

    ''' <summary>
    ''' Shows an item's number, title and review iframe URL in an input box prefilled with the URL,
    ''' so it can be selected and copied; oSelectedItem and its oReviews must not be Nothing.
    ''' </summary>
    Public Sub ReviewSearch_InputBox(ByVal oSelectedItem As clsItem)
        Dim strURL As String
        Dim strMsg As String
        Dim strTitle As String

        DebPri("ReviewSearch : ** Start **")

        ' 1.7.0m
        strURL = oSelectedItem.oReviews.oiframe.strUrl

        strMsg = "No: " & oSelectedItem.strItemNum & vbCrLf
        strMsg = strMsg & "Title: " & oSelectedItem.GetValue("Title") & vbCrLf
        strMsg = strMsg & vbCrLf
        strMsg = strMsg & "IFrameURL is ..."

        strTitle = ""

        ' The returned text is discarded.
        InputBox(strMsg, strTitle, strURL)
        Exit Sub

    End Sub

End Module

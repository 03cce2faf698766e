''' <summary>
''' Holds the fields of one item search and is the input that clsAwsRequestItem turns into request
''' parameters. The constructor copies the service version and locale from opt. SaveHistory records
''' the non-empty fields through ric, and GetInfo formats them as "Name : value" lines for display.
''' </summary>
Public Class clsSearchParamItem
    Inherits clsSearchParam
    Public enumItemType As ItemType            'この情報は保存するよさそう．
    Public enumItemCode As ItemCode
    Public strItem As String        'xml parse
    Public strKeywords As String
    ''' <summary>
    ''' When both titles are set, the request sends them as one Power expression instead of Title;
    ''' the author pair works the same way.
    ''' </summary>
    Public strTitle As String       'ＯＲ検索かもしれない
    Public strTitle2 As String      '  （Titleはリクエストがmulti valueに出来ない）
    Public strSortOrder As String
    Public strBrowseNode As String
    Public strSubject As String
    Public strArtist As String      'CD
    Public blnTarckAnd As Boolean   '不要
    Public strMusicLabel As String
    '.. for Book
    Public strAuthor As String
    Public strAuthor2 As String
    Public blnAuthorAnd As Boolean
    Public blnAuthorExact As Boolean  '指定なし(False)のとき search Begin with, Trueのとき Exact Matchと推測   2010.8.4
    Public blnTitleBegins As Boolean                 'Title begins with: を使いたい False
    Public blnTitleAnd As Boolean
    Public strPublisher As String
    Public strPower As String  'Power Search
    '.. for Video
    Public strDirector As String
    Public strActor As String

    Public Sub New()
        strAwsVersion = opt.strAwsVersion
        oLocale = opt.GetLocale
    End Sub

    ''' <summary>
    ''' Each non-empty field is saved under strItem plus a key, e.g. "BookTitle"; both titles share
    ''' "Title" and both authors share "Author".
    ''' </summary>
    Public Sub SaveHistory()
        If Len(strKeywords) > 0 Then SaveIt("Keywords", strKeywords)
        If Len(strTitle) > 0 Then SaveIt("Title", strTitle)
        If Len(strTitle2) > 0 Then SaveIt("Title", strTitle2)
        If Len(strBrowseNode) > 0 Then SaveIt("BrowseNode", strBrowseNode)
        If Len(strSubject) > 0 Then SaveIt("Subject", strSubject)
        If Len(strArtist) > 0 Then SaveIt("Artist", strArtist)
        If Len(strMusicLabel) > 0 Then SaveIt("MusicLabel", strMusicLabel)
        If Len(strAuthor) > 0 Then SaveIt("Author", strAuthor)
        If Len(strAuthor2) > 0 Then SaveIt("Author", strAuthor2)
        If Len(strPublisher) > 0 Then SaveIt("Publisher", strPublisher)
        If Len(strDirector) > 0 Then SaveIt("Director", strDirector)
        If Len(strActor) > 0 Then SaveIt("Actor", strActor)
        If Len(strPower) > 0 Then SaveIt("Power", strPower)
    End Sub

    ''' <summary>
    ''' The key depends on strItem, which subclasses such as the book parameters set in their
    ''' constructor.
    ''' </summary>
    Private Sub SaveIt(ByVal strKey As String, ByVal strValue As String)
        ric.NewInput(strItem & strKey, strValue, False)
    End Sub

    ''' <summary>
    ''' Starts with the locale and an item label, and merges the author and title pairs with
    ''' mShowInfo.EditArray using their and-flags. The title line is labelled TitleBegins when
    ''' blnTitleBegins is set, and an unlisted item code only logs and adds no Item line.
    ''' </summary>
    Function GetInfo() As String
        Dim strEditedInfomation As String = ""
        Dim strTotal As String = ""

        strTotal &= "Locale : " & oLocale.strValue & vbCrLf
        Select Case enumItemCode
            Case ItemCode.CD
                strTotal &= "Item : CD" & vbCrLf
            Case ItemCode.Book
                strTotal &= "Item : Book" & vbCrLf
            Case ItemCode.ForeignBooks
                strTotal &= "Item : ForeignBooks" & vbCrLf
            Case ItemCode.Video
                strTotal &= "Item : Video" & vbCrLf
            Case ItemCode.DVD
                strTotal &= "Item : DVD" & vbCrLf
            Case ItemCode.VHS
                strTotal &= "Item : VHS" & vbCrLf
            Case ItemCode.Software
                strTotal &= "Item : Software" & vbCrLf
            Case ItemCode.Others
                strTotal &= "Item : Others" & vbCrLf
            Case ItemCode.Any
                strTotal &= "Item : Any" & vbCrLf
            Case Else
                DebMsg(Me, "GetInfo : enumItemCode=" & enumItemCode & " 未対応。")
        End Select
        If Len(strKeywords) > 0 Then
            strTotal &= "Keywords : " & strKeywords & vbCrLf
        End If
        If Len(strArtist) > 0 Then
            strTotal &= "Artist : " & strArtist & vbCrLf
        End If
        strEditedInfomation = mShowInfo.EditArray(New String() {strAuthor, strAuthor2}, blnAuthorAnd)
        If Len(strEditedInfomation) > 0 Then
            strTotal &= "Author : " & strEditedInfomation & vbCrLf
        End If

        If Len(strDirector) > 0 Then
            strTotal &= "Director : " & strDirector & vbCrLf
        End If
        If Len(strActor) > 0 Then
            strTotal &= "Actor : " & strActor & vbCrLf
        End If
        strEditedInfomation = mShowInfo.EditArray(New String() {strTitle, strTitle2}, blnTitleAnd)
        If Len(strEditedInfomation) > 0 Then
            If blnTitleBegins Then
                strTotal &= "TitleBegins : " & strEditedInfomation & vbCrLf
            Else
                strTotal &= "Title : " & strEditedInfomation & vbCrLf
            End If
        End If
        If Len(strSortOrder) > 0 Then
            strTotal &= "SortOrder : " & strSortOrder & vbCrLf
        End If
        If Len(strBrowseNode) > 0 Then
            strTotal &= "BrowseNode : " & strBrowseNode & vbCrLf
        End If
        If Len(strSubject) > 0 Then
            strTotal &= "Subject : " & strSubject & vbCrLf
        End If

        Return strTotal
    End Function

End Class

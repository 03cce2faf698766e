''' <summary>
''' Prepares an ItemSearch request from item search parameters. The constructor maps the item code
''' to a SearchIndex and sets a fixed response group. It then copies each non-empty search field in
''' as a shared parameter, and paired author or title fields become Power expressions. Page stores
''' the ItemPage pair and, through Page_1, chooses whether the plain or the batch dictionary is
''' signed.
''' </summary>
Public Class clsAwsRequestItem
    Inherits clsAwsRequest

    Private Const m_strResponseGroupLarge As String = "Large"
    Private Const m_strResponseGroupMixed As String = "SalesRank,ItemAttributes,OfferSummary,Offers,Tracks,Reviews,Similarities,BrowseNodes"
    ''' <summary>
    ''' Passed to the base constructor, which keeps its own copy as the batch key prefix.
    ''' </summary>
    Private Const m_strOperation As String = "ItemSearch"

    Public Sub New(sp As clsSearchParamItem)
        MyBase.New(m_strOperation, sp)

        ' Item codes without a case here, such as Software, still get a SearchIndex key, with an
        ' empty value, after a debug message.
        Select Case sp.enumItemCode
            Case ItemCode.Book
                SetSharedParam("SearchIndex", "Books")
            Case ItemCode.ForeignBooks
                SetSharedParam("SearchIndex", "ForeignBooks")
            Case ItemCode.CD
                SetSharedParam("SearchIndex", "Music")
            Case ItemCode.Video
                SetSharedParam("SearchIndex", "Video")
            Case ItemCode.VHS
                SetSharedParam("SearchIndex", "VHS")
            Case ItemCode.DVD
                SetSharedParam("SearchIndex", "DVD")
            Case Else
                DebMsg(Me, "New : enumItemCode=" & sp.enumItemCode & " 未対応")
                SetSharedParam("SearchIndex", "")
        End Select

        ' Together with ",AlternateVersions" appended on the next line, this forms one
        ' comma-separated ResponseGroup value in both dictionaries.
        SetSharedParam("ResponseGroup", m_strResponseGroupMixed)   'もし、Mixedでエラーになったら解析に回す．
        AddSharedParam("ResponseGroup", ",AlternateVersions", False)
        AddSearchParam(sp)
    End Sub

    ''' <summary>
    ''' A field is added only when its length is above zero; Len of Nothing is 0, so unset fields
    ''' are skipped. Batch keys take the form "ItemSearch.Shared.&lt;name&gt;".
    ''' </summary>
    Private Sub AddSearchParam(sp As clsSearchParamItem)
        Dim strEncoded As String

        If Len(sp.strKeywords) > 0 Then
            strEncoded = UrlEncodeUtf8_NoEncode(sp.strKeywords)
            SetSharedParam("Keywords", strEncoded)
        End If

        If Len(sp.strArtist) > 0 Then
            strEncoded = UrlEncodeUtf8_NoEncode(sp.strArtist)
            SetSharedParam("Artist", strEncoded)
        End If

        Dim strEncoded1 As String
        Dim strEncoded2 As String
        ' Two author names become one Power expression, e.g. A and B with blnAuthorAnd False give
        ' "author:A or author:B"; a single name uses the plain Author parameter.
        If Len(sp.strAuthor) > 0 And Len(sp.strAuthor2) > 0 Then
            strEncoded1 = UrlEncodeUtf8_NoEncode(sp.strAuthor)
            strEncoded2 = UrlEncodeUtf8_NoEncode(sp.strAuthor2)
            If sp.blnAuthorAnd Then
                SetSharedParam("Power", "author:" & strEncoded1 & " and author:" & strEncoded2)   'Power Search
            Else
                SetSharedParam("Power", "author:" & strEncoded1 & " or author:" & strEncoded2)
            End If

        ElseIf Len(sp.strAuthor) > 0 Then
            strEncoded1 = UrlEncodeUtf8_NoEncode(sp.strAuthor)
            SetSharedParam("Author", strEncoded1)
        ElseIf Len(sp.strAuthor2) > 0 Then
            strEncoded2 = UrlEncodeUtf8_NoEncode(sp.strAuthor2)
            SetSharedParam("Author", strEncoded2)
        End If

        If Len(sp.strDirector) > 0 Then
            strEncoded1 = UrlEncodeUtf8_NoEncode(sp.strDirector)
            SetSharedParam("Director", strEncoded1)
        End If

        If Len(sp.strActor) > 0 Then
            strEncoded1 = UrlEncodeUtf8_NoEncode(sp.strActor)
            SetSharedParam("Actor", strEncoded1)
        End If

        If Len(sp.strTitle) > 0 And Len(sp.strTitle2) > 0 Then
            strEncoded1 = UrlEncodeUtf8_NoEncode(sp.strTitle)
            strEncoded2 = UrlEncodeUtf8_NoEncode(sp.strTitle2)
            If sp.blnTitleAnd Then
                SetSharedParam("Power", "title:" & strEncoded1 & " and title:" & strEncoded2)
            Else
                SetSharedParam("Power", "title:" & strEncoded1 & " or title:" & strEncoded2)
            End If
        ElseIf Len(sp.strTitle) > 0 Then
            strEncoded1 = UrlEncodeUtf8_NoEncode(sp.strTitle)
            SetSharedParam("Title", strEncoded1)
        ElseIf Len(sp.strTitle2) > 0 Then
            strEncoded2 = UrlEncodeUtf8_NoEncode(sp.strTitle2)
            SetSharedParam("Title", strEncoded2)
        End If

        If Len(sp.strPublisher) > 0 Then
            strEncoded = UrlEncodeUtf8_NoEncode(sp.strPublisher)
            SetSharedParam("Publisher", strEncoded)
        End If

        If Len(sp.strMusicLabel) > 0 Then
            strEncoded = UrlEncodeUtf8_NoEncode(sp.strMusicLabel)
            SetSharedParam("MusicLabel", strEncoded)
        End If

        If Len(sp.strBrowseNode) > 0 Then
            strEncoded = UrlEncodeUtf8_NoEncode(sp.strBrowseNode)
            SetSharedParam("BrowseNode", strEncoded)
        End If

        ' The author pair, the title pair, strPower and strSubject can all set Power, in that
        ' order, and each later value is joined to the existing one, e.g. "(author:A or author:B)
        ' and (subject:S)".
        If Len(sp.strPower) > 0 Then
            strEncoded = UrlEncodeUtf8_NoEncode(sp.strPower)
            SetSharedParam("Power", strEncoded)
        End If

        If Len(sp.strSubject) > 0 Then
            strEncoded = UrlEncodeUtf8_NoEncode(sp.strSubject)
            SetSharedParam("Power", "subject:" & strEncoded)
        End If

        If Len(sp.strSortOrder) > 0 Then
            strEncoded = UrlEncodeUtf8_NoEncode(sp.strSortOrder)
            SetSharedParam("Sort", strEncoded)
        End If

    End Sub

    ''' <summary>
    ''' Returns its argument unchanged, so every search value enters the dictionaries exactly as
    ''' given.
    ''' </summary>
    Public Function UrlEncodeUtf8_NoEncode(strText As String) As String
        UrlEncodeUtf8_NoEncode = strText
    End Function

    Public Overrides Function Page(ByVal intPage As Integer, ByVal intTotalPages As Integer, ByVal blnBatchRequest As Boolean) As String
        Return Page_1(intPage, intTotalPages, blnBatchRequest)
    End Function

    ''' <summary>
    ''' Like Page_1 without the page 1 case: with batching on, the batch dictionary is always
    ''' signed.
    ''' </summary>
    Private Function Page_1_20091217(intPage As Integer, intTotalPages As Integer, blnBatchRequest As Boolean) As String
        SetParam("ItemPage", intPage, intPage + 1)  'ページじゃなくても問題ないといってた
        If Not blnBatchRequest Then Return mSign.SignRequest(m_strLocale, m_dicRequest)
        Return mSign.SignRequest(m_strLocale, m_dicRequest_Batch)
    End Function

    ''' <summary>
    ''' ItemPage is stored first as intPage, with intPage+1 as its batch pair. Example with 5 total
    ''' pages and batching on: pages 1 and 3 go out as batches covering 1-2 and 3-4, and page 5
    ''' reaches intTotalPages and goes out alone. With batching off, every page is a single request.
    ''' </summary>
    Private Function Page_1(intPage As Integer, intTotalPages As Integer, blnBatchRequest As Boolean) As String
        SetParam("ItemPage", intPage, intPage + 1)  'ページじゃなくても問題ないといってた
        If intPage = 1 Then
            If Not blnBatchRequest Then Return mSign.SignRequest(m_strLocale, m_dicRequest)
        ElseIf ((Not blnBatchRequest) Or (intPage >= intTotalPages)) Then
            Return mSign.SignRequest(m_strLocale, m_dicRequest)
        End If
        Return mSign.SignRequest(m_strLocale, m_dicRequest_Batch)

    End Function

    ''' <summary>
    ''' Unlike Page_1, page 1 is signed from the plain dictionary before any ItemPage is stored;
    ''' later pages follow the same rule as Page_1.
    ''' </summary>
    Private Function Page_0(intPage As Integer, intTotalPages As Integer, blnBatchRequest As Boolean) As String
        If intPage = 1 Then
            Return mSign.SignRequest(m_strLocale, m_dicRequest)
        End If
        SetParam("ItemPage", intPage, intPage + 1)  'ページじゃなくても問題ないといってた
        If ((Not blnBatchRequest) Or (intPage >= intTotalPages)) Then Return mSign.SignRequest(m_strLocale, m_dicRequest)
        Return mSign.SignRequest(m_strLocale, m_dicRequest_Batch)
    End Function
End Class

' Parses an ItemSearch response into the search state held by clsSearchInfo: the result totals,
' the page count and one clsItem per Item element. ParseItemSearchResponse walks the root,
' ParseItems walks each Items block, and ParseRequest handles the Errors inside each block's
' Request. The three share module fields: a per-block error flag, an error count and the list of
' codes already seen. ParseItemSearchResponse must run first on each response, because it resets
' the count and the list. ParseRequest is also called from mParseItemLookupResponse, where these
' fields are not reset.
Imports System.Windows.Forms.Keys
Imports System.Diagnostics
Imports System.Collections.Generic
Imports System.Web

Module mParseItemSearchResponse
    ''' <summary>
    ''' ParseRequest sets this when a Request holds Errors, and it is cleared before each Items
    ''' block, so it tells whether the current block failed.
    ''' </summary>
    Private m_blnRequestError As Boolean = False '検証要求　エラーがあればtrue。
    ''' <summary>
    ''' Counts failed OperationRequest parses and Errors elements that contain a code other than
    ''' NoExactMatches; it decides the return value.
    ''' </summary>
    Private m_intErrorCount As Integer = 0
    ''' <summary>
    ''' Holds the codes from every Errors element seen so far in this response, so repeats are not
    ''' shown again.
    ''' </summary>
    Private m_lstPrevError As New List(Of String) '直前のエラー情報群
#Region " ParseItemSearchResponse "
    ' http://webservices.amazon.co.jp/onca/xml?Service=AWSECommerceService 
    '    &SubscriptionId=< 開発者のSubscriptionId > 
    '    &Operation=ItemSearch 
    '    &SearchIndex=< 商品分野ID > 
    '    &Keywords=< キーワード > 
    ' ItemSearchResponse
    '   OperationRequest                キーワード処理　HTTP Parameter
    '   Items                           検索結果群
    '		Request                     検索要求
    '		Item                        検索結果１件の集合 OffersSummaryエレメントの集合
    '			ASIN                        Amazon Product ID
    '			DetailPageURL               
    '			SalesRank                   
    '			ItemAttributes              製品情報
    '			Offers                      販売情報
    'Referer : 小テキスト　複数タグはＣＤＡＴＡ囲い
    ' ParseItemSearchResponse : Node http://xml.amazon.co.jp/ECS/2003-01-14,Type=Element Value=
    ' ParseItemSearchResponse : Node OperationRequest,Type=Element Value=
    ' ParseItemSearchResponse : Child Node Type is illegal - Element 

    ''' <summary>
    ''' ItemSearchレスポンスを解析する
    ''' </summary>
    ''' <param name="xmldoc"></param>
    ''' <param name="si"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ParseItemSearchResponse(ByVal xmldoc As Xml.XmlDocument, ByVal si As clsSearchInfo) As Integer
        'メモ
        Dim oChild As Xml.XmlNode           '子要素
        Dim intResult As Integer

        ' Both are reset once per response; the request flag is reset per Items block below
        ' instead.
        m_intErrorCount = 0 '初期化
        m_lstPrevError.Clear() '初期化

        Dim tgtElement As Xml.XmlElement = xmldoc.DocumentElement
        If tgtElement Is Nothing Then
            UsrMsg("ParseItemSearchResponse : Root Document is nothing.")
            Return -1
        End If

        ' The result is -1 for a missing root, for an Errors root handed to ParseErrors, or for an
        ' unexpected root name.
        Select Case tgtElement.Name
            Case "ItemSearchResponse"
            Case "Errors" '2022/2/2-最新API用
                ParseErrors(tgtElement, False)
                Return -1
            Case Else
                UsrMsg("ParseItemSearchResponse : Root Document Name is illegal - " & tgtElement.Name)
                Return -1
        End Select

        Dim intItemsCount As Integer = 0
        For Each oChild In tgtElement.ChildNodes
            Select Case oChild.NodeType
                Case Xml.XmlNodeType.Element
                    Select Case oChild.Name
                        Case "OperationRequest"
                            intResult = ParseOperationRequest(oChild, si.oOperationRequest)
                            ' A non-zero result from ParseOperationRequest is counted as an error,
                            ' but parsing goes on.
                            If intResult <> 0 Then m_intErrorCount += 1
                        Case "Items" ''アイテムが複数存在する毎に、Itemsが追加される。
                            m_blnRequestError = False 'リセット
                            intItemsCount += 1
                            ' Block numbers start at 1, so from the second Items block onward
                            ' ParseRequest hides NoExactMatches errors.
                            ParseItems(oChild, si, intItemsCount)
                            ' Only blocks whose Request had no Errors count as received pages; an
                            ' error in one block does not stop later blocks from being parsed.
                            If m_blnRequestError = False Then
                                'エラーが無ければカウント
                                'Req1:エラー無し、Req2:エラー(アイテムが存在しない)、Req3:エラー無し→2ページ
                                si.intReceivedPages += 1
                            Else
                                DebPri("ParseItemSearchResponse : m_blnRequestError = True")
                            End If
                        Case Else
                            DebMsg("ParseItemSearchResponse : " & oChild.Name & " 未対応")
                    End Select
                Case Else
                    DebMsg("ParseItemSearchResponse : Child Node Type is illegal - " & oChild.NodeType)
            End Select
        Next

        ' Any counted error gives -1 even if items were parsed; the count only grows from 0 within
        ' a response.
        Select Case m_intErrorCount
            Case 0
                Return 0
            Case Is > 0
                Return -1
            Case Else
                DebMsg("ParseItemSearchResponse : m_intErrorCount=" & m_intErrorCount & " は想定外。")
                Return -1
        End Select

    End Function

#Region " ParseItems "
    ' Items
    '		経過　Total=838 ,PageNo=2/21
    '		Request                     検索要求
    '		TotalResults                検索productの数
    '		TotalPages                  product1セットあたり　1行収まり。
    '		Item                        検索結果１件の集合 OffersSummaryエレメントの集合
    '			ASIN                        Amazon Product ID
    '			DetailPageURL               
    '			SalesRank                   
    '			ItemAttributes              製品情報
    '			Offers                      販売情報
    '			MoreSearchResultsURL        Top of tagList の直後にのみ出現。
    ' ParseItems : Node Request,Type=Element 
    ' ParseItems : Node TotalResults,Type=Element Value=
    ' ParseItems : Node TotalPages,Type=Element Value=
    ' ParseItems : Node Item,Type=Element Value=

    ''' <summary>
    ''' アイテム検索、ブラウジングノードID検索、リスト検索で使用する。
    ''' </summary>
    ''' <param name="node">ItemsノードのXMLノード</param>
    ''' <param name="si">clsSearchInfoインスタンス</param>
    ''' <remarks></remarks>
    Public Sub ParseItems(ByVal node As Xml.XmlNode, ByVal si As clsSearchInfo, ByVal intItemsCount As Integer)
        Dim child As Xml.XmlNode
        Dim intTotalResults As Integer 'キーワードに関連した商品の総数。
        Dim intTotalPages As Integer   '1ページ当りの商品数10に対し、requestしたpage数
        For Each child In node.ChildNodes
            Select Case child.NodeType
                Case Xml.XmlNodeType.Element
                    Select Case child.Name
                        Case "Request"
                            ParseRequest(child, si, intItemsCount)
                        Case "TotalResults"
                            ' A zero in si means the total is not yet set: the first value is
                            ' stored, an equal one is left alone, and a different one replaces it,
                            ' so the last block wins. With 838 stored and 840 received, a message
                            ' is logged and 840 is kept.
                            intTotalResults = Cint2(child.InnerText)
                            'ゼロから始まってセットされれば、セットする。
                            Select Case si.intTotalResults
                                Case 0 'セットされていない時
                                    si.intTotalResults = intTotalResults
                                Case intTotalResults '前回とおなじ
                                Case Else '前回と異なっていれば上書きする
                                    DebMsg("ParseItems : TotalResults Differ - " & intTotalResults & ", " & si.intTotalResults)
                                    si.intTotalResults = intTotalResults
                            End Select
                        Case "TotalPages"
                            ' TotalPages follows the same rule: 0 in si means unset, and a
                            ' differing later value overwrites it.
                            intTotalPages = Cint2(child.InnerText)
                            Select Case si.intTotalPages
                                Case 0
                                    si.intTotalPages = intTotalPages
                                Case intTotalPages
                                Case Else
                                    DebMsg("ParseItems : TotalPages Differ - " & intTotalPages & ", " & si.intTotalPages)
                                    si.intTotalPages = intTotalPages
                            End Select
                        Case "Item"
                            ' ItemFactory numbers the item from si.oItems.Count, so the item must
                            ' be added right after it is created for the numbers to run 1, 2, 3
                            ' without gaps.
                            Dim oItem As clsItem = ItemFactory(child, si)
                            si.oItems.Add(oItem)
                            si.oSubLists.AddItem(oItem)
                        Case "MoreSearchResultsUrl"
                            '未対応
                        Case Else
                            DebMsg("ParseItems : " & child.Name & " 未対応")
                    End Select
                Case Else
                    DebMsg("ParseItems : Child Node Type is illegal - " & child.NodeType)
            End Select
        Next
    End Sub


#End Region


    ' ParseItemSearchResponse : Node Request,Type=Element 
    ''' <summary>
    ''' アイテム検索、ブラウジングノードID検索、リスト検索で使用する。
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="isearch"></param>
    ''' <remarks></remarks>
    Public Sub ParseRequest(ByVal node As Xml.XmlNode, ByVal isearch As ISearch, ByVal intItemsCount As Integer)
        Dim child As Xml.XmlNode
        For Each child In node.ChildNodes
            Select Case child.NodeType
                Case Xml.XmlNodeType.Element
                    ' Only Errors elements are read; other Request children are skipped silently.
                    Select Case child.Name
                        Case "Errors"
                            ' The flag marks the whole current Items block as failed, whatever the
                            ' codes are.
                            m_blnRequestError = True
                            Dim errors As New clsAwsErrors(child)
                            Dim lstErr As New List(Of String)
                            ' The exclusion list starts with every code already seen in this
                            ' response, whether it was shown or hidden, so a repeated code is
                            ' shown at most once.
                            lstErr.AddRange(m_lstPrevError)
                            ' For example, NoExactMatches in block 1 is shown but not counted; in
                            ' block 2 or later it is hidden.
                            If intItemsCount >= 2 Then
                                'amazonは2ページ目及び、それ以降、該当無しの場合エラーを返すが無視する。
                                lstErr.Add("AWS.ECommerceService.NoExactMatches")
                            End If
                            ' Hiding affects display only; a hidden code other than NoExactMatches
                            ' still counts as an error below.
                            errors.ShowMessage(lstErr) 'NoExactMatchesを除いて表示
                            ' An Errors element that holds only NoExactMatches codes, or no Error
                            ' elements at all, is not counted, so a search that runs out of
                            ' matches can still return 0.
                            If errors.IsNoExactMatchesError = False Then
                                'NoExactMatches のみなら m_intErrorCount にカウントしない。
                                m_intErrorCount += 1
                            End If
                            ' All codes are appended, including ones already present, and only
                            ' after display, so codes within this same element do not hide each
                            ' other.
                            m_lstPrevError.AddRange(errors.GetErrorList) '全てのエラーコードを対象とする。
                    End Select
                Case Else
                    DebMsg("ParseRequest : Child Node Type is illegal - " & child.NodeType)
            End Select
        Next
    End Sub

#End Region

End Module

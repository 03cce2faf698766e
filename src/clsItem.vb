' Represents one search-result item built from XML. A parser calls RegistNode (or RegistNodeBN for
' browse nodes) once per node; each call records the node's name and kind in m_dicNodeInfo and
' stores the value in the store for that kind. GetValue, the IDataSource entry point, answers by
' name: some names are served from reviews, lists or tracks, and the rest go through
' GetValue_main, which uses the recorded kind to pick a store and turn its value into text.
' GetValueByArray supplies value lists for menus and expands "Keywords" and "Person" into several
' node names. clsBook, clsCD and clsVideo override only Description, clsItems is a list of items,
' and clsUnitValue and mUnits handle values that carry units.
Imports System.Xml

Public Class clsItem
    Implements IDataSource

    ''' <summary>
    ''' Maps each registered node name to the kind it was first registered with. GetValue_main and
    ''' GetValueByArray check this map before touching any store, so a name that is not registered
    ''' reads as empty.
    ''' </summary>
    Private m_dicNodeInfo As New Dictionary(Of String, NodeType)
    Private m_intItemNum As Integer
    Private m_oLocale As clsAmazonLocale
    Private m_enumItemType As ItemType
    Private m_enumItemCode As ItemCode
    '表示用カラムのcheck状態 intColumn:0=User 1=Auto
    Public blnIsTranslate As Boolean
    ''' <summary>
    ''' Set by RegistNode when a Format node's text is "Import". Nothing in this class ever sets it
    ''' back to False.
    ''' </summary>
    Public blnIsImport As Boolean
    Public blnIsSingleMaxi As Boolean   'フォーマットがSingleかMaxiか

    ''' <summary>
    ''' Holds one check state per list view, for indexes 0 to gintMaxViewListCount - 1. The Tmp
    ''' array holds a pending state, and UpdateChecked copies it into the committed array that the
    ''' default property reads.
    ''' </summary>
    Private m_blnChecked() As Boolean = New Boolean(gintMaxViewListCount - 1) {}
    Private m_blnCheckedTmp() As Boolean = New Boolean(gintMaxViewListCount - 1) {}
    'Xmlから取得した値を格納
    Private m_dicString As New asDicString
    Private m_dicStrings As New asDicStrings
    Private m_dicUnitValue As New Dictionary(Of String, clsUnitValue)
    Private m_dicPrice As New Dictionary(Of String, clsPrice)
    Private m_oReviews As clsReviews
    Private m_oListmaniaLists As New clsListmaniaLists
    Private m_oSimilarProducts As New clsSimilarProducts
    Private m_oDiscs As New clsDiscs_v1
    Private m_oTracks As New clsTracks
    Private m_oImage As New clsImage
    Private m_oItemLinks As clsItemLinks = Nothing
    Public ofs As New clsFilterStatus       'Filter状態

    Public lvitem As ListViewItem
    Private m_si As clsSearchInfo

    '■検索キーワードはこれを使う でないと著者が翻訳者にヒットしない等の問題が出る 私が自分で使う上で困る
    Private arrKeywords() As String = {"Author", "Artist", "Director", "Actor", "Title"}
    '■話題の人名を議論する は著者、翻訳、監督、俳優を含む
    Private arrPerson() As String = {"Author", "Artist", "Director", "Actor"}

    ''' <summary>
    ''' Leaves m_oReviews, m_oLocale and m_si as Nothing; only the objects created by field
    ''' initializers exist.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Sub New(ByVal si As clsSearchInfo)
        m_oReviews = New clsReviews(si)

        '初期化
        m_oLocale = si.sp.oLocale
        If si Is Nothing Then
            DebMsg(Me, "New : si is nothing.")
        Else
            m_si = si
        End If

        ' The item type copied here is what DoSearchSampleMusic checks.
        m_enumItemType = si.enumItemType
        m_enumItemCode = si.enumItemCode
    End Sub
    ''' <summary>
    ''' Returns an empty string in the base class. The subclasses build a one-line summary from the
    ''' title plus GetItemInfoText pieces.
    ''' </summary>
    Public Overridable Function Description() As String
        Return ""
    End Function
    ''' <summary>
    ''' The number is read back as an integer through intItemNum and as text through
    ''' GetValue("ItemNum").
    ''' </summary>
    Public Sub SetItemNum(ByVal intItemNum As Integer)
        m_intItemNum = intItemNum
    End Sub
    'RegistNodeと違う点は何も取得しない点
    Public Sub RegistNodeBN(ByVal enumNodeType As NodeType, ByVal strName As String, ByVal strValue As String)
        ' Only "BrowseNode" is accepted. Any other name is logged and returns before anything is
        ' registered.
        If strName <> "BrowseNode" Then
            DebMsg(Me, "RegistNodeBN : strName=" & strName & " 未対応")
            Return
        End If
        'Node名,NodeTypeを登録する
        RegistNodeInfo(enumNodeType, strName)

        '種類ごとにNodeを処理する
        Select Case enumNodeType
            Case NodeType.ntStrings
                m_dicStrings.Add_bn(strName, strValue)
            Case Else
                DebMsg(Me, "RegistNodeBN : enumNodeType=" & enumNodeType & " 未対応")
        End Select
    End Sub

    ''' <summary>Nodeを検査して利用するもの, 対象なら記録する</summary>
    ''' <param name="enumNodeType">Nodeの種類</param>
    ''' <param name="strName">Node名</param>
    ''' <param name="node">取得するNode</param>
    Public Sub RegistNode(ByVal enumNodeType As NodeType, ByVal strName As String, ByVal node As XmlNode)
        'Node名,NodeTypeを登録する
        RegistNodeInfo(enumNodeType, strName)

        'フォーマットを記録する
        If strName = "Format" Then
            ' The Format check runs before the kind switch and for every kind, so the flags are
            ' set even when the same node is also stored as a string.
            Dim strFormat As String = node.InnerText
            Select Case strFormat
                Case "Import"
                    blnIsImport = True
                Case "Single", "Maxi"
                    blnIsSingleMaxi = True
            End Select
        End If

        '種類ごとにNodeを処理する
        Select Case enumNodeType
            Case NodeType.ntString
                Dim strValue As String = node.InnerText
                m_dicString.Add(strName, strValue)

            Case NodeType.ntUnitValue
                ' Dictionary.Add throws on a second node with the same name, so each unit-value
                ' name can arrive only once per item. Prices below follow the same rule.
                m_dicUnitValue.Add(strName, New clsUnitValue(node))

            Case NodeType.ntStrings
                Dim strValue As String = node.InnerText
                m_dicStrings.Add(strName, strValue)

            Case NodeType.ntPrice
                m_dicPrice.Add(strName, New clsPrice(node))

            Case NodeType.ntListmania
                m_oListmaniaLists.ParseXml(node, Me)

            Case NodeType.ntSimilarProduct
                m_oSimilarProducts.ParseXml(node, Me)

            Case NodeType.ntReview
                ' Passes the search info and this item so each review can refer back to the item
                ' it belongs to.
                m_oReviews.Add(node, m_si, Me)

            Case NodeType.ntTrack
                m_oTracks.ParseXml(node)

            Case NodeType.ntImageInfo
                m_oImage.ParseXml(node)

            Case NodeType.ntItemLink
                '■Audioを含めDVDでは使われない
                m_oItemLinks = New clsItemLinks(node)

            Case NodeType.ntCreator
                'NodeAttributeを得る
                Dim strRole As String = GetNodeAttribute(node, "Role")
                Select Case strRole
                    Case "原著"
                        Dim strValue As String = node.InnerText
                        m_dicStrings.Add("Author", strValue)
                        '■これだとRegistNodeInfoの引数がなくて良い
                        '   リストには一緒に入れているけど、なんかちょっと
                        RegistNodeInfo(NodeType.ntStrings, "Author")
                        blnIsTranslate = True
                    Case "翻訳"
                        blnIsTranslate = True
                    Case "著", "監修", "編集", "監督",
                         "俳優", "アーティスト", "プロデュース", "演奏",
                         "指揮", "作曲", "その他", "Lyricist",
                         "ナレーション", "編曲", "Performer", "Writer"
                    Case Else
                        DebPri(Me, "RegistNode : strRole=" & strRole & " 未対応")
                End Select

            Case Else
                DebMsg(Me, "RegistNode : enumNodeType=" & enumNodeType & " 未対応")
        End Select
    End Sub
    Private Sub RegistNodeInfo(ByVal enumNodeType As NodeType, ByVal strName As String)
        ' The first registration wins and later kinds for the same name are ignored. This also
        ' lets "Author" be registered repeatedly without Dictionary.Add throwing.
        If Not m_dicNodeInfo.ContainsKey(strName) Then
            m_dicNodeInfo.Add(strName, enumNodeType)
        End If
    End Sub

    ''' <summary>
    ''' Returns text for display columns. A count of zero gives "" rather than "0", and a name with
    ''' no recorded node also gives "".
    ''' </summary>
    Public Function GetValue(ByVal strName As String) As String Implements IDataSource.GetValue
        Dim strValue As String = ""
        Select Case strName
            Case "ItemNum"
                ' strItemNum turns the integer into text through implicit conversion.
                strValue = strItemNum
                'GestureやLookInside等は処理しない
            Case "LookInside", "SampleMusic", "YahooSearchResult"
                strValue = ""
            Case "Rating"
                strValue = m_oReviews.strAverageRating
            Case "CustomerReview"
                strValue = m_oReviews.GetReviewCountString()
            Case "EditorialReview"
                If m_oReviews.intEditorialReviewCnt > 0 Then
                    strValue = m_oReviews.intEditorialReviewCnt
                End If
            Case "Listmania"
                If m_oListmaniaLists.Count > 0 Then
                    strValue = m_oListmaniaLists.Count
                End If
            Case "SimilarProduct"
                If m_oSimilarProducts.Count > 0 Then
                    strValue = m_oSimilarProducts.Count
                End If
            Case "Track"
                If m_oTracks.Count > 0 Then
                    strValue = m_oTracks.Count
                End If

            Case "LowestUsedPrice", "TotalUsed"
                'コレクタブル加算したものを考慮する
                If mOption.opt.blnTreatCollectibleAsUsed = True Then
                    strValue = AddCollectible(strName)
                Else
                    strValue = GetValue_main(strName)
                End If

            Case Else
                strValue = GetValue_main(strName)
        End Select

        'NGカ値をチェックする
        If strValue = "0" Then
            Select Case strName
                Case "TotalNew", "TotalUsed"
                    strValue = ""
                Case "RegionCode"
                Case Else
                    DebMsg(Me, "GetValue : strName=" & strName & " で「0」が出現。")
            End Select
        End If

        Return strValue
    End Function
    ''' <summary>
    ''' blnFormatted only matters for price nodes: True returns FormattedPrice and False returns the
    ''' raw strAmount used for numeric comparison. String-list values are joined by GetList.
    ''' </summary>
    Private Function GetValue_main(ByVal strName As String, Optional ByVal blnFormatted As Boolean = True) As String
        'Nodeが存在しないときは空値を返す
        If Not m_dicNodeInfo.ContainsKey(strName) Then Return ""

        Select Case m_dicNodeInfo.Item(strName)
            Case NodeType.ntString
                Return m_dicString.Item(strName)
            Case NodeType.ntUnitValue
                Return m_dicUnitValue.Item(strName).GetValue()
            Case NodeType.ntStrings
                Return GetList(m_dicStrings.Item(strName))
            Case NodeType.ntPrice
                ' A price name can be registered without a stored price; in that case the code
                ' falls through to the empty result.
                If m_dicPrice.ContainsKey(strName) Then
                    With m_dicPrice.Item(strName)
                        If blnFormatted Then
                            Return .FormattedPrice
                        Else
                            Return .strAmount
                        End If
                    End With
                End If
            Case Else
                DebMsg(Me, "GetValue_main : NodeType=" & m_dicNodeInfo.Item(strName) & " 未対応。")
        End Select
        Return ""
    End Function
    ''' <summary>
    ''' If TotalCollectible gives a count of zero or less, or is absent, the plain value is
    ''' returned. Otherwise raw amounts are compared through Cint2. Example: used 1200 and
    ''' collectible 900 returns the formatted collectible price. If only one price exists, that one
    ''' is returned.
    ''' </summary>
    Private Function AddCollectible(ByVal strName As String) As String
        Dim strCollectible As String = GetValue_main("TotalCollectible", False)
        If Cint2(strCollectible) <= 0 Then Return GetValue_main(strName)

        'Collectibleと同じPriceを比較するものに対して行う
        Dim strOne As String = ""
        Dim strTwo As String = ""
        Select Case strName
            Case "LowestUsedPrice"
                'Usedの現状、Collectibleの現状を比較し安い方を返す
                'intValue1がnullだとCIntできない
                strOne = GetValue_main("LowestUsedPrice", False)
                strTwo = GetValue_main("LowestCollectiblePrice", False)
                '両方ない
                If Len(strOne) = 0 And Len(strTwo) = 0 Then Return ""
                ' A missing price never wins the comparison.
                If Len(strTwo) = 0 Or (Len(strOne) > 0 And Cint2(strOne) < Cint2(strTwo)) Then
                    Return GetValue_main("LowestUsedPrice")
                Else
                    Return GetValue_main("LowestCollectiblePrice")
                End If
            Case "TotalUsed"
                'Usedの数量、Collectibleの数量の多い方を返す
                strOne = GetValue_main("TotalUsed", False)
                strTwo = strCollectible
                If Len(strOne) = 0 And Len(strTwo) = 0 Then Return ""
                ' The sum is returned as text. Example: when Cint2 gives 3 used and 2 collectible,
                ' the result is "5".
                Return (Cint2(strOne) + Cint2(strTwo))
            Case Else
                DebMsg(Me, "AddCollectible : strName=" & strName & " 未対応。")
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' A variant that compares the formatted LowestUsedPrice strings and returns whichever one
    ''' Cint2 ranks lower. For TotalUsed it always adds the collectible count, without the
    ''' positive-count gate used by AddCollectible.
    ''' </summary>
    Private Function AddCollectible_NG(ByVal strName As String) As String
        Dim strOne As String = ""
        Dim strTwo As String = ""
        Select Case strName
            Case "LowestUsedPrice"
                'Usedの現状、Collectibleの現状を比較し安い方を返す
                'intValue1がnullだとCIntできない
                strOne = GetValue_main("LowestUsedPrice")
                strTwo = GetValue_main("LowestCollectiblePrice")
                '両方ない
                If Len(strOne) = 0 And Len(strOne) = 0 Then Return ""
                If Cint2(strOne) < Cint2(strTwo) Then
                    Return strOne
                Else
                    Return strTwo
                End If
            Case "TotalUsed"
                'Usedの数量、Collectibleの数量の多い方を返す
                strOne = GetValue_main("TotalUsed", False)
                strTwo = GetValue_main("TotalCollectible", False)
                If Len(strOne) = 0 And Len(strOne) = 0 Then Return ""
                Return (Cint2(strOne) + Cint2(strTwo))
            Case Else
                DebMsg(Me, "AddCollectible : strName=" & strName & " 未対応。")
        End Select
        Return ""
    End Function

    ''' <summary>Xmlに記載させた順番で値を格納</summary>
    Private Function GetList(ByVal arrValue As List(Of String)) As String
        Dim blnMoreThanOne As Boolean = False
        Dim str As String = ""
        For Each strValue As String In arrValue
            If blnMoreThanOne Then
                str &= ", "
            End If
            str &= strValue
            blnMoreThanOne = True
        Next
        Return str
    End Function

    ''' <summary>
    ''' Example: "Keywords" looks up Author, Artist, Director, Actor and Title in that order. Names
    ''' that are not registered are skipped silently. When blnFolMenuUse is True, a menu separator
    ''' goes between groups, and Title is split by SeparateTitle. Unit-value and price nodes are
    ''' logged and skipped.
    ''' </summary>
    Public Function GetValueByArray(ByVal strName As String, Optional ByVal blnFolMenuUse As Boolean = True) As List(Of String)
        '配列を作る
        Dim arr As New List(Of String)
        If strName = "Keywords" Then
            arr.AddRange(arrKeywords)
        ElseIf strName = "Person" Then
            arr.AddRange(arrPerson)
        Else
            arr.Add(strName)
        End If

        Dim arrReturn As New List(Of String)
        For Each strValue As String In arr
            If (Not m_dicNodeInfo.ContainsKey(strValue)) Then
                Continue For
            End If
            Select Case m_dicNodeInfo.Item(strValue)
                Case NodeType.ntString
                    If blnFolMenuUse Then
                        AddMenuSeparatorString(arrReturn) '区切りを入れる
                    End If
                    If strValue = "Title" Then
                        arrReturn.AddRange(SeparateTitle(m_dicString.Item(strValue)))
                    Else
                        arrReturn.Add(m_dicString.Item(strValue))
                    End If

                Case NodeType.ntStrings
                    If blnFolMenuUse Then
                        AddMenuSeparatorString(arrReturn) '区切りを入れる
                    End If
                    arrReturn.AddRange(m_dicStrings.Item(strValue))

                Case NodeType.ntListmania
                    If blnFolMenuUse Then
                        AddMenuSeparatorString(arrReturn) '区切りを入れる
                    End If
                    arrReturn.AddRange(m_oListmaniaLists.GetList)

                Case Else
                    DebMsg(Me, "GetValueByArray : NodeType=" & m_dicNodeInfo.Item(strValue) & " 未対応。")
            End Select
        Next
        Return arrReturn
    End Function
    Sub AddMenuSeparatorString(ByVal arr As List(Of String))
        ' Adding a separator only when the list already has entries means the result never starts
        ' with one.
        If arr.Count() > 0 Then
            arr.Add(mMenuCreate.gstrMenuSeparator)
        End If
    End Sub
    Function SeparateTitle(ByVal strTitle As String) As List(Of String)
        '区切り文字で分離する（主にDVD）
        Dim arr As New List(Of String)
        ' Splits only at the first "―", or at the first ":" if there is no "―". Example: "Movie:
        ' Part 2" finds ":" at position 6 and gives "Movie" and "Part 2" after trimming. A title
        ' with neither character is returned whole.
        Dim i As Integer = InStr(1, strTitle, "―")
        If i = 0 Then i = InStr(1, strTitle, ":")
        If i > 0 Then
            Dim strMain As String = Left(strTitle, i - 1)
            Dim strSub As String = Mid(strTitle, i + 1)
            arr.Add(Trim(strMain))
            arr.Add(Trim(strSub))
        Else
            arr.Add(strTitle)
        End If
        Return arr
    End Function
    Public Function DoSearchSampleMusic() As Boolean
        'SampleMusicは、選択された種類がCD単体の場合のみ検索
        If m_enumItemType <> ItemType.CD Then
            Return False
        End If
        Select Case GetValue("Binding")
            Case "LP", "Cassette"
            Case Else
                '■たまに音が入っていないものがある IMPORT等？
                If m_oTracks.Count > 0 Then
                    Return True
                End If
        End Select
        Return False
    End Function
    ''' <summary>
    ''' Prefers URLs from the ItemLink node. Without it, reviews fall back to the review iframe URL
    ''' and offers fall back to the locale's offer-listing URL built from the ASIN. Any other
    ''' description is logged and returns "".
    ''' </summary>
    Public Function GetUrl(ByVal strDescription As String) As String
        Dim strUrl As String = ""
        Select Case strDescription
            Case "Reviews"
                If m_oItemLinks Is Nothing Then
                    strUrl = m_oReviews.oiframe.strUrl
                Else
                    strUrl = m_oItemLinks.GetUrl(clsItemLinks.DESCRIPTION_ALL_CUSTOMER_REVIEWS)
                End If
            Case "Offers"
                If m_oItemLinks Is Nothing Then
                    strUrl = m_oLocale.GetOfferListingPageURL(GetValue("ASIN"))
                Else
                    strUrl = m_oItemLinks.GetUrl(clsItemLinks.DESCRIPTION_ALL_OFFERS)
                End If
            Case Else
                DebMsg(Me, "GetUrl : strDescription=" & strDescription & " 未対応。")
        End Select
        Return strUrl
    End Function
#Region "【プロパティ】"
    'ItemNumber
    Public ReadOnly Property intItemNum() As Integer
        Get
            Return m_intItemNum
        End Get
    End Property
    Public ReadOnly Property strItemNum() As String
        Get
            Return m_intItemNum
        End Get
    End Property
    'Locale
    Public ReadOnly Property oLocale() As clsAmazonLocale
        Get
            Return m_oLocale
        End Get
    End Property
    'Listmania
    Public ReadOnly Property olists() As clsListmaniaLists
        Get
            Return m_oListmaniaLists
        End Get
    End Property
    'Similar
    Public ReadOnly Property osims() As clsSimilarProducts
        Get
            Return m_oSimilarProducts
        End Get
    End Property
    Public ReadOnly Property oReviews() As clsReviews
        Get
            Return m_oReviews
        End Get
    End Property
    Public ReadOnly Property oTracks() As clsTracks
        Get
            Return m_oTracks
        End Get
    End Property
    Public ReadOnly Property si() As clsSearchInfo
        Get
            Return m_si
        End Get
    End Property
    Public ReadOnly Property oImage() As clsImage
        Get
            Return m_oImage
        End Get
    End Property
    ''' <summary>
    ''' Default property, so item(i) reads the committed check state. i must lie in 0 to
    ''' gintMaxViewListCount - 1, or the array access throws.
    ''' </summary>
    Default Public ReadOnly Property blnChecked(ByVal intViewIndex As Integer) As Boolean
        Get
            Return m_blnChecked(intViewIndex)
        End Get
    End Property
    Public Property blnCheckedTmp(ByVal intViewIndex As Integer) As Boolean
        Get
            Return m_blnCheckedTmp(intViewIndex)
        End Get
        Set(ByVal value As Boolean)
            m_blnCheckedTmp(intViewIndex) = value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Commits the pending state for one view. Until this is called, writes to blnCheckedTmp are
    ''' not visible through the default property.
    ''' </summary>
    Public Sub UpdateChecked(ByVal intViewIndex As Integer)
        m_blnChecked(intViewIndex) = m_blnCheckedTmp(intViewIndex)
    End Sub
End Class
'■以下現在分離不可能

Public Class clsBook
    Inherits clsItem
    Public Sub New(ByVal si As clsSearchInfo)
        MyBase.New(si)
    End Sub
    ''' <summary>
    ''' Concatenates the title with the publication date, binding, publisher and average rating,
    ''' each formatted by GetItemInfoText.
    ''' </summary>
    Public Overrides Function Description() As String
        Dim str As String = ""
        str &= GetValue("Title")
        str &= GetItemInfoText(Me, "PublicationDate")
        str &= GetItemInfoText(Me, "Binding")
        str &= GetItemInfoText(Me, "Publisher")
        str &= GetItemInfoText(Me, "AverageRating")
        Return str
    End Function
End Class
Public Class clsCD
    Inherits clsItem
    Public Sub New(ByVal si As clsSearchInfo)
        MyBase.New(si)
    End Sub
    ''' <summary>
    ''' Same shape as clsBook, but uses the release date and label instead of the publication date
    ''' and publisher.
    ''' </summary>
    Public Overrides Function Description() As String
        Dim str As String = ""
        str &= GetValue("Title")
        str &= GetItemInfoText(Me, "ReleaseDate")
        str &= GetItemInfoText(Me, "Binding")
        str &= GetItemInfoText(Me, "Label")
        str &= GetItemInfoText(Me, "AverageRating")
        Return str
    End Function
End Class
Public Class clsVideo
    Inherits clsItem
    Public Sub New(ByVal si As clsSearchInfo)
        MyBase.New(si)
    End Sub
    ''' <summary>
    ''' Uses the release date like clsCD, but keeps the publisher like clsBook.
    ''' </summary>
    Public Overrides Function Description() As String
        Dim str As String = ""
        str &= GetValue("Title")
        str &= GetItemInfoText(Me, "ReleaseDate")
        str &= GetItemInfoText(Me, "Binding")
        str &= GetItemInfoText(Me, "Publisher")
        str &= GetItemInfoText(Me, "AverageRating")
        Return str
    End Function
End Class
Public Class clsItems
    Implements IEnumerable
    Private m_arrItems As New List(Of clsItem)
    Public Sub New()
    End Sub
    Public Sub Add(ByVal oItem As clsItem)
        m_arrItems.Add(oItem)
    End Sub
    Public Function Item(ByVal intIndex As Integer) As clsItem
        ' On Error Resume Next swallows the error from an out-of-range index, so the function
        ' returns Nothing instead of throwing.
        On Error Resume Next
        Item = m_arrItems.Item(intIndex)
    End Function
    Public Function Count() As Integer
        Return m_arrItems.Count
    End Function
    ''' <summary>
    ''' Enumerates the items in the order they were added.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator _
    Implements System.Collections.IEnumerable.GetEnumerator
        Return m_arrItems.GetEnumerator()
    End Function
End Class
'③戻り値クラス
Public Class clsUnitValue
    Private m_strName As String
    Private m_strValue As String
    Private m_strUnit As String
    ''' <summary>
    ''' Reads the value from the node text and the unit from the Units attribute. GetValue joins
    ''' them with a space, so "300" and "pixels" give "300 pixels".
    ''' </summary>
    Public Sub New(ByVal node As XmlNode)
        m_strName = node.Name
        m_strValue = node.InnerText
        m_strUnit = GetNodeAttribute(node, "Units")
    End Sub
    Public Function GetValue() As String
        Return m_strValue & " " & m_strUnit
    End Function
End Class

'単位登録
Module mUnits
    Private m_lstUnits As New List(Of String)
    ''' <summary>
    ''' Keeps each distinct unit name once and logs it only when first seen. IndexOf makes every
    ''' call a linear search of the list.
    ''' </summary>
    Public Sub RegistUnit(ByVal strName As String)
        If m_lstUnits.IndexOf(strName) >= 0 Then Return
        DebMsg("RegistUnit : New Unit Found. strName=" & strName)
        m_lstUnits.Add(strName)
    End Sub
End Module

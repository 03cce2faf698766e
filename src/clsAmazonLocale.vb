' Maps a locale code to a ready-made storefront object that builds shop page URLs and supplies
' sort-order choices for each item category. The abstract locale class holds a base URL, an
' associate ID and a sort-order table, which each of the three subclasses fills in its
' constructor. Every URL builder goes through one private helper that appends the associate ID.
' The sort-order tables are dictionaries from item type to ordered lists of entries, and each
' entry pairs a display label with a request parameter and a default flag. The module holds one
' shared instance per locale, and GetLocale hands these out, falling back to JP for unknown codes.
Option Strict On
Option Explicit On 
Imports System.Collections.Generic
Imports System.Windows.Forms

''' <summary>
''' amazon のロケールクラス
''' </summary>
''' <remarks>抽象クラス</remarks>
Public MustInherit Class clsAmazonLocale
    ''' <summary>
    ''' 値
    ''' </summary>
    ''' <remarks>クラスは、JP, US, UK に遷移する。</remarks>
    Protected m_strValue As String
    ''' <summary>
    ''' shop 基底URL
    ''' </summary>
    ''' <remarks>通常は、"http://www.amazon" + m_Value + ".com"  だが、
    ''' 例外を吸収するために変数化している。</remarks>
    Protected m_strShopBaseUrl As String
    ''' <summary>
    ''' sort order 要素
    ''' </summary>
    ''' <remarks></remarks>
    Protected m_oSortOrderItems As clsSortOrderItems
    ''' <summary>
    ''' [Get] ロケール値を返す。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property strValue() As String
        Get
            Return m_strValue
        End Get
    End Property
    ''' <summary>
    ''' Associate ID
    ''' </summary>
    ''' <remarks></remarks>
    Protected m_strAssociateID As String
    ''' <summary>
    ''' [Get] Associate ID を返す。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property strAssociateID() As String
        Get
            Return m_strAssociateID
        End Get
    End Property
    ''' <summary>
    ''' 商品ページURL を返す。
    ''' </summary>
    ''' <param name="strAsin"> ASIN 番号</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetItemPageUrl(ByVal strAsin As String) As String
        Dim strUrl As String
        strUrl = m_strShopBaseUrl & "/exec/obidos/ASIN/" & strAsin
        Return AddAssociateTag(strUrl)
    End Function
    ''' <summary>
    ''' ListMani ページURL を返す
    ''' </summary>
    ''' <param name="strListId"> リストID </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetListmaniaUrl(ByVal strListId As String) As String
        Dim strUrl As String
        ' Uses the same base URL and tagging path as the other builders, so a change to
        ' m_strShopBaseUrl affects all four URL kinds at once.
        strUrl = m_strShopBaseUrl & "/exec/obidos/tg/listmania/list-browse/-/" & strListId
        Return AddAssociateTag(strUrl)
    End Function
    ''' <summary>
    ''' public プロフィ－ルページ URL を返す
    ''' </summary>
    ''' <param name="strCustomerId"> Public プロフィ－ル ID </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCustomerURL(ByVal strCustomerId As String) As String
        Dim strUrl As String
        ' The customer ID is appended directly after "/gp/pdp/profile/", so the caller must pass a
        ' bare ID with no leading slash or the path gets a double slash.
        strUrl = m_strShopBaseUrl & "/gp/pdp/profile/" & strCustomerId
        Return AddAssociateTag(strUrl)
    End Function
    ''' <summary>
    ''' マーケットプレイスページのURL を返す。
    ''' </summary>
    ''' <param name="strAsin"> ASIN 番号</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOfferListingPageURL(ByVal strAsin As String) As String
        Dim strUrl As String
        ' Uses the same pattern as GetItemPageUrl but a different path. The associate ID still
        ' goes on as a trailing path segment, not a query parameter.
        strUrl = m_strShopBaseUrl & "/gp/offer-listing/" & strAsin
        Return AddAssociateTag(strUrl)
    End Function
    ''' <summary>
    ''' URL に Associate ID を付加する。
    ''' </summary>
    ''' <param name="strUrl"> UEL</param>
    ''' <returns>Associate ID を設定していない場合は、URL をのままを返す。</returns>
    ''' <remarks></remarks>
    Private Function AddAssociateTag(ByVal strUrl As String) As String
        ' Len returns 0 for both Nothing and an empty string, so a locale with no associate ID
        ' returns the URL untouched rather than with a dangling "/".
        If Len(m_strAssociateID) > 0 Then
            ' The ID is added as an extra path segment, so every builder must produce a URL that
            ' ends in its own identifier and has no query string or trailing slash.
            Return strUrl & "/" & m_strAssociateID
        End If
        Return strUrl
    End Function
    ''' <summary>
    ''' ソート順要素 List を返す
    ''' </summary>
    ''' <param name="enumItemType"> 商品種別 </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSortOrderItemList(ByVal enumItemType As ItemType) As List(Of clsSortOrderItem)
        ' Delegates to the table that the subclass constructor assigned. If a subclass left
        ' m_oSortOrderItems unset, this line would raise NullReferenceException.
        Return m_oSortOrderItems.GetSortOrderItemList(enumItemType)
    End Function
End Class

''' <summary>
''' JP ロケール クラス
''' </summary>
''' <remarks></remarks>
Public Class clsAmazonJP
    Inherits clsAmazonLocale
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Each locale constructor must set all four protected fields, because the base class has
        ' no constructor to give them defaults and every public member reads them.
        m_strValue = "JP"
        m_strShopBaseUrl = "http://www.amazon.co.jp"
        ' Each locale instance builds its own sort-order table once here. Later lookups return
        ' lists from this table rather than building new ones.
        m_oSortOrderItems = New clsSortOrderItemsJP
        m_strAssociateID = "YOUR_ASSOCIATE_ID_JP"
    End Sub
End Class
''' <summary>
''' US  ロケール クラス
''' </summary>
''' <remarks></remarks>
Public Class clsAmazonUS
    Inherits clsAmazonLocale
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' "US" is the code that GetLocale matches, and strValue returns it. The two must stay
        ' identical for the US instance to be selectable.
        m_strValue = "US"
        m_strShopBaseUrl = "http://www.amazon.com"
        m_oSortOrderItems = New clsSortOrderItemsUS
        m_strAssociateID = "YOUR_ASSOCIATE_ID_US"
    End Sub
End Class
''' <summary>
''' UK  ロケール クラス
''' </summary>
''' <remarks></remarks>
Public Class clsAmazonUK
    Inherits clsAmazonLocale
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        m_strValue = "UK"
        ' The UK base URL differs in form from the US ".com" host, which is why the host is stored
        ' per locale instead of being built from m_strValue.
        m_strShopBaseUrl = "http://www.amazon.co.uk"
        m_oSortOrderItems = New clsSortOrderItemsUK
        m_strAssociateID = "YOUR_ASSOCIATE_ID_UK"
    End Sub
End Class
''' <summary>
''' ソート順要素クラス
''' </summary>
''' <remarks>このクラスは、リードオンリー とする。</remarks>
Public Class clsSortOrderItem
    Implements IComboBoxItem
    ''' <summary>
    ''' インスタンス変数 : 画面に表示するテキスト
    ''' </summary>
    ''' <remarks></remarks>
    Private m_strDisplayText As String
    ''' <summary>
    ''' インスタンス変数 : AWS に指定するパラメータ
    ''' </summary>
    ''' <remarks></remarks>
    Private m_strAwsParameter As String
    ''' <summary>
    ''' インスタンス変数 : デフォルト か否か
    ''' </summary>
    ''' <remarks></remarks>
    Private m_blnDefault As Boolean
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="p_strAwsParameter"> AWS に指定するパラメータ</param>
    ''' <param name="p_strDisplayText"> 表示テキスト</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal p_strAwsParameter As String, ByVal p_strDisplayText As String, Optional ByVal p_blnDefault As Boolean = False)
        ' Init.
        m_strDisplayText = p_strDisplayText
        ' The constructor takes the AWS parameter first and the display text second. Mixing them
        ' up would show the request string in the combo box and send the label to the service.
        m_strAwsParameter = p_strAwsParameter
        ' Defaults to False when omitted, so only entries that pass True explicitly are marked as
        ' the default.
        m_blnDefault = p_blnDefault
    End Sub
    ''' <summary>
    ''' 画面に表示する文字列を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ToString() As String
        ' Returns the label rather than the parameter. A WinForms ComboBox shows an item's
        ' ToString by default, so this is the text the user sees.
        Return m_strDisplayText
    End Function
    ''' <summary>
    ''' [get] デフォルト か否か
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property blnDefault() As Boolean Implements IComboBoxItem.blnDefault
        Get
            ' Each list built by the three subclasses marks exactly one entry True, so a caller
            ' looking for the default finds a single match.
            Return m_blnDefault
        End Get
    End Property
    ''' <summary>
    ''' AWS に指定するパラーメータを返す。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property strRelatedText() As String Implements IComboBoxItem.strRelatedText
        Get
            ' Exposes the request parameter, not the display text, through strRelatedText. For the
            ' "(none)" entries this is an empty string.
            Return m_strAwsParameter
        End Get
    End Property
    ''' <summary>
    ''' [get]大文字の文字列 を返す
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property strUpperText() As String Implements IComboBoxItem.strUpperText
        Get
            ' Upper-cases the parameter, not the label. "inverse-pricerank" becomes
            ' "INVERSE-PRICERANK", and "" stays "".
            Return UCase(m_strAwsParameter)
        End Get
    End Property
End Class
''' <summary>
''' ソート順要素 親クラス
''' </summary>
''' <remarks></remarks>
Public Class clsSortOrderItems
    ''' <summary>
    ''' Sort Order のディクショナリー
    ''' </summary>
    ''' <remarks></remarks>
    Protected m_dicSortOrderItems As Dictionary(Of ItemType, List(Of clsSortOrderItem))
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' The base constructor runs before each subclass constructor body, so the dictionary
        ' exists when the subclass calls Add. A bare clsSortOrderItems stays empty.
        m_dicSortOrderItems = New Dictionary(Of ItemType, List(Of clsSortOrderItem))
    End Sub
    ''' <summary>
    ''' ソート順要素 List を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSortOrderItemList(ByVal enumItemType As ItemType) As List(Of clsSortOrderItem)
        If m_dicSortOrderItems.ContainsKey(enumItemType) = True Then
            ' Returns the stored list itself, so any caller that adds to or removes from it
            ' changes the shared table that later lookups see.
            Return m_dicSortOrderItems.Item(enumItemType)
        End If
        DebMsg(Me, "GetSortOrderItemList : enumItemType=" + CStr(enumItemType) + " 未対応 - ItemType.Bookを使用。")
        ' Unregistered item types get the Book list, which works only because every subclass
        ' registers ItemType.Book.
        Return m_dicSortOrderItems.Item(ItemType.Book)
    End Function
End Class

''' <summary>
''' JP の Sort Order のディクショナリー クラス
''' </summary>
''' <remarks></remarks>
Public Class clsSortOrderItemsJP
    Inherits clsSortOrderItems
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' One local variable is reused for all three categories but reassigned to a new List
        ' before each block, so every dictionary key gets its own list.
        Dim lstSortOrderItems As List(Of clsSortOrderItem)

        ' 本
        lstSortOrderItems = New List(Of clsSortOrderItem)
        ' Parameter strings are category-specific and are passed through unchanged. Book uses
        ' "inverse-pricerank" for descending price, while CD and Video below use "-pricerank".
        lstSortOrderItems.Add(New clsSortOrderItem("salesrank", "Bestselling"))
        lstSortOrderItems.Add(New clsSortOrderItem("pricerank", "Price: low to high"))
        lstSortOrderItems.Add(New clsSortOrderItem("inverse-pricerank", "Price: high to low"))
        lstSortOrderItems.Add(New clsSortOrderItem("daterank", "Publication date: newer to older", True))
        lstSortOrderItems.Add(New clsSortOrderItem("titlerank", "Alphabetical: A to Z"))
        lstSortOrderItems.Add(New clsSortOrderItem("-titlerank", "Alphabetical: Z to A"))
        ' Every list ends with an entry whose parameter is empty, labelled "(none)". Callers get
        ' this as a choice that sends no sort value.
        lstSortOrderItems.Add(New clsSortOrderItem("", "(none)"))
        ' Dictionary.Add throws on a duplicate key, so each item type may be registered only once
        ' per constructor.
        m_dicSortOrderItems.Add(ItemType.Book, lstSortOrderItems)

        ' CD
        lstSortOrderItems = New List(Of clsSortOrderItem)
        lstSortOrderItems.Add(New clsSortOrderItem("salesrank", "Bestselling"))
        lstSortOrderItems.Add(New clsSortOrderItem("pricerank", "Price: low to high"))
        lstSortOrderItems.Add(New clsSortOrderItem("-pricerank", "Price: high to low"))
        lstSortOrderItems.Add(New clsSortOrderItem("titlerank", "Alphabetical: A to Z"))
        lstSortOrderItems.Add(New clsSortOrderItem("-titlerank", "Alphabetical: Z to A"))
        lstSortOrderItems.Add(New clsSortOrderItem("-orig-rel-date", "Release date: newer to older", True))
        lstSortOrderItems.Add(New clsSortOrderItem("orig-rel-date", "Release date: older to newer"))
        lstSortOrderItems.Add(New clsSortOrderItem("", "(none)"))
        m_dicSortOrderItems.Add(ItemType.CD, lstSortOrderItems)

        ' DVD, VHS
        lstSortOrderItems = New List(Of clsSortOrderItem)
        lstSortOrderItems.Add(New clsSortOrderItem("salesrank", "Bestselling"))
        lstSortOrderItems.Add(New clsSortOrderItem("pricerank", "Price: low to high"))
        lstSortOrderItems.Add(New clsSortOrderItem("-pricerank", "Price: high to low"))
        lstSortOrderItems.Add(New clsSortOrderItem("titlerank", "Alphabetical: A to Z"))
        lstSortOrderItems.Add(New clsSortOrderItem("-titlerank", "Alphabetical: Z to A"))
        ' In the JP tables, CD and Video have identical entries and the same default, newest
        ' release first. They are still built as separate list instances.
        lstSortOrderItems.Add(New clsSortOrderItem("-orig-rel-date", "Release date: newer to older", True))
        lstSortOrderItems.Add(New clsSortOrderItem("orig-rel-date", "Release date: older to newer"))
        lstSortOrderItems.Add(New clsSortOrderItem("", "(none)"))
        m_dicSortOrderItems.Add(ItemType.Video, lstSortOrderItems)
    End Sub
End Class
''' <summary>
''' US の Sort Order のディクショナリー クラス
''' </summary>
''' <remarks></remarks>
Public Class clsSortOrderItemsUS
    Inherits clsSortOrderItems
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Dim lstSortOrderItems As List(Of clsSortOrderItem)

        ' Book
        lstSortOrderItems = New List(Of clsSortOrderItem)
        lstSortOrderItems.Add(New clsSortOrderItem("salesrank", "Bestselling"))
        lstSortOrderItems.Add(New clsSortOrderItem("pricerank", "Price: low to high"))
        lstSortOrderItems.Add(New clsSortOrderItem("inverse-pricerank", "Price: high to low"))
        lstSortOrderItems.Add(New clsSortOrderItem("daterank", "Publication date: newer to older", True))
        lstSortOrderItems.Add(New clsSortOrderItem("titlerank", "Alphabetical: A to Z"))
        lstSortOrderItems.Add(New clsSortOrderItem("-titlerank", "Alphabetical: Z to A"))
        lstSortOrderItems.Add(New clsSortOrderItem("", "(none)"))
        m_dicSortOrderItems.Add(ItemType.Book, lstSortOrderItems)

        ' CD
        lstSortOrderItems = New List(Of clsSortOrderItem)
        lstSortOrderItems.Add(New clsSortOrderItem("salesrank", "Bestselling"))
        lstSortOrderItems.Add(New clsSortOrderItem("price", "Price: low to high"))
        lstSortOrderItems.Add(New clsSortOrderItem("-price", "Price: high to low"))
        lstSortOrderItems.Add(New clsSortOrderItem("titlerank", "Alphabetical: A to Z"))
        lstSortOrderItems.Add(New clsSortOrderItem("-titlerank", "Alphabetical: Z to A"))
        lstSortOrderItems.Add(New clsSortOrderItem("orig-rel-date", "Original Release date: newer to older"))
        lstSortOrderItems.Add(New clsSortOrderItem("release-date", "Latest Release date: older to newer"))
        lstSortOrderItems.Add(New clsSortOrderItem("releasedate", "Release date: most recent to oldest"))
        ' The US CD list has nine entries, with the descending release-date entry as default. Its
        ' price entries use "price" and "-price", unlike the US Book list.
        lstSortOrderItems.Add(New clsSortOrderItem("-releasedate", "Release date: oldest to most recent", True))
        lstSortOrderItems.Add(New clsSortOrderItem("", "(none)"))
        m_dicSortOrderItems.Add(ItemType.CD, lstSortOrderItems)

        ' DVD, VHS
        lstSortOrderItems = New List(Of clsSortOrderItem)
        ' The US Video list has only five entries and no "salesrank" option. Its default is
        ' "-video-release-date".
        lstSortOrderItems.Add(New clsSortOrderItem("price", "Price: low to high"))
        lstSortOrderItems.Add(New clsSortOrderItem("-price", "Price: high to low"))
        lstSortOrderItems.Add(New clsSortOrderItem("titlerank", "Alphabetical: A to Z"))
        lstSortOrderItems.Add(New clsSortOrderItem("-video-release-date", "Release date: newer to older", True))
        lstSortOrderItems.Add(New clsSortOrderItem("", "(none)"))
        m_dicSortOrderItems.Add(ItemType.Video, lstSortOrderItems)
    End Sub
End Class
''' <summary>
''' UK の Sort Order のディクショナリー クラス
''' </summary>
''' <remarks></remarks>
Public Class clsSortOrderItemsUK
    Inherits clsSortOrderItems
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Dim lstSortOrderItems As List(Of clsSortOrderItem)

        ' Book
        lstSortOrderItems = New List(Of clsSortOrderItem)
        lstSortOrderItems.Add(New clsSortOrderItem("salesrank", "Bestselling"))
        lstSortOrderItems.Add(New clsSortOrderItem("pricerank", "Price: low to high"))
        lstSortOrderItems.Add(New clsSortOrderItem("inverse-pricerank", "Price: high to low"))
        lstSortOrderItems.Add(New clsSortOrderItem("daterank", "Publication date: newer to older", True))
        lstSortOrderItems.Add(New clsSortOrderItem("titlerank", "Alphabetical: A to Z"))
        lstSortOrderItems.Add(New clsSortOrderItem("-titlerank", "Alphabetical: Z to A"))
        lstSortOrderItems.Add(New clsSortOrderItem("", "(none)"))
        m_dicSortOrderItems.Add(ItemType.Book, lstSortOrderItems)

        ' CD
        lstSortOrderItems = New List(Of clsSortOrderItem)
        lstSortOrderItems.Add(New clsSortOrderItem("salesrank", "Bestselling"))
        ' The UK CD list puts the release-date pair second and third, and uses "price" ascending
        ' with "inverse-pricerank" descending.
        lstSortOrderItems.Add(New clsSortOrderItem("releasedate", "Release date: most recent to oldest"))
        lstSortOrderItems.Add(New clsSortOrderItem("-releasedate", "Release date: oldest to most recent", True))
        lstSortOrderItems.Add(New clsSortOrderItem("price", "Price: low to high"))
        lstSortOrderItems.Add(New clsSortOrderItem("inverse-pricerank", "Price: high to low"))
        lstSortOrderItems.Add(New clsSortOrderItem("titlerank", "Alphabetical: A to Z"))
        lstSortOrderItems.Add(New clsSortOrderItem("-titlerank", "Alphabetical: Z to A"))
        lstSortOrderItems.Add(New clsSortOrderItem("", "(none)"))
        m_dicSortOrderItems.Add(ItemType.CD, lstSortOrderItems)

        ' DVD, VHS
        lstSortOrderItems = New List(Of clsSortOrderItem)
        ' The UK Video list is the only one whose default is Bestselling rather than a date
        ' ordering.
        lstSortOrderItems.Add(New clsSortOrderItem("salesrank", "Bestselling", True))
        lstSortOrderItems.Add(New clsSortOrderItem("price", "Price: low to high"))
        lstSortOrderItems.Add(New clsSortOrderItem("inverse-pricerank", "Price: high to low"))
        lstSortOrderItems.Add(New clsSortOrderItem("daterank", "Publication date: newer to older"))
        lstSortOrderItems.Add(New clsSortOrderItem("titlerank", "Alphabetical: A to Z"))
        lstSortOrderItems.Add(New clsSortOrderItem("-titlerank", "Alphabetical: Z to A"))
        lstSortOrderItems.Add(New clsSortOrderItem("", "(none)"))
        m_dicSortOrderItems.Add(ItemType.Video, lstSortOrderItems)
    End Sub
End Class

''' <summary>
''' AmazonLocate モジュール
''' </summary>
''' <remarks></remarks>
Module mAmazonLocale
    ''' <summary>
    ''' JP クラスのインスタンス
    ''' </summary>
    ''' <remarks></remarks>
    Private m_oAmazonJP As New clsAmazonJP
    ''' <summary>
    ''' US クラスのインスタンス
    ''' </summary>
    ''' <remarks></remarks>
    Private m_oAmazonUS As New clsAmazonUS
    ''' <summary>
    ''' UK クラスのインスタンス
    ''' </summary>
    ''' <remarks></remarks>
    Private m_oAmazonUK As New clsAmazonUK
    ''' <summary>
    ''' ロケール取得
    ''' </summary>
    ''' <param name="strLocale"> ロケール文字列 </param>
    ''' <returns>ロケールに対応する AmaonLocate クラスのインスタンス。</returns>
    ''' <remarks></remarks>
    Public Function GetLocale(ByVal strLocale As String) As clsAmazonLocale
        ' Matches the exact codes "JP", "US" and "UK". The module-level instances are returned, so
        ' every caller shares the same locale objects and their tables.
        Select Case strLocale
            Case "JP" : Return m_oAmazonJP
            Case "US" : Return m_oAmazonUS
            Case "UK" : Return m_oAmazonUK
        End Select
        ' Any other value, including an empty string, is logged and then served the JP instance,
        ' so callers never receive Nothing.
        DebMsg("GetLocale : strLocale=" + strLocale + " 未対応 - Return AmazonJP")
        Return m_oAmazonJP
    End Function

End Module
    

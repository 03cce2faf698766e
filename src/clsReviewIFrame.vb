' Collects a product's editorial and customer reviews from item-lookup XML and drives a paged
' review fetch through the ISearch interface. Add sends each review section node to a parser. Each
' customer-review section counts as one received page, and the first page's TotalReviewPages
' decides whether the status becomes atPause. MakeRequestUrl asks the stored request object for
' the next page. Progress hands the reply, with this object, to the item-lookup parser, marks the
' search Done once received pages reach the total, and raises Changed. clsReviewsNull always
' reports Done, and clsReviewIFrame loads an HTML review frame and pulls a review-count string
' from it.
Option Strict On

Public Class clsReviews
	Implements Collections.IEnumerable
	Implements ISearch

	''' <summary>
	''' Starts as Done, so a collection with nothing fetched reports no pending work; only a first
	''' customer page with more than one page total moves it to atPause.
	''' </summary>
	Private m_enumStatus As SearchStatus = SearchStatus.Done
	''' <summary>
	''' Editorial reviews stay ahead of customer reviews. Editorial ones are inserted at index
	''' intEditorialReviewCnt and customer ones are appended, so with one editorial and two customer
	''' reviews [E0, C0, C1], the next editorial review gives [E0, E1, C0, C1].
	''' </summary>
	Private m_arrReview As List(Of clsReview) = New List(Of clsReview)()
	Public intEditorialReviewCnt As Integer = 0
	Public intCustomerReviewCnt As Integer = 0
	''' <summary>
	''' Counts parsed CustomerReviews sections; MakeRequestUrl asks for page intReceivedPages + 1
	''' and Progress compares it with the total page count.
	''' </summary>
	Public intReceivedPages As Integer = 0
	''' <summary>
	''' These three totals keep the raw XML text and are converted with Cint2 wherever they are
	''' compared or passed on.
	''' </summary>
	Public strAverageRating As String
	Public strTotalReviews As String
	Public strTotalReviewPages As String
	Private m_oAwsReviewRequest As IAwsRequest
	Private m_si As clsSearchInfo
	Public oiframe As New clsReviewIFrame
	''' <summary>
	''' Tri-state that stays ebUnknown until a HasReviews element or an actual Review element is
	''' seen.
	''' </summary>
	Private m_enumHasCustomerReviews As EnumBoolean = EnumBoolean.ebUnknown
	Public Event Changed As EventHandler

	Public Sub New(si As clsSearchInfo)
		m_si = si
	End Sub

	''' <summary>
	''' Unknown node names are logged and ignored; only a CustomerReviews section advances the page
	''' count, and only after its contents are parsed.
	''' </summary>
	Public Sub Add(node As Xml.XmlNode, si As clsSearchInfo, oItem As clsItem)
		Select Case node.Name
			Case "EditorialReviews"
				Me.parse_EditorialReview(node)
			Case "CustomerReviews"
				Me.parse_CustomerReview(node, si, oItem)
				Me.intReceivedPages += 1
			Case Else
				DebMsg(Me, "Add : node.Name " & node.Name & " 未対応。")
				Return
		End Select

	End Sub

	Private Sub parse_EditorialReview(node As Xml.XmlNode)
		Dim cnode As Xml.XmlNode
		For Each cnode In node.ChildNodes
			Select Case cnode.NodeType
				Case Xml.XmlNodeType.Element
					Select Case cnode.Name
						Case "EditorialReview"
							m_arrReview.Insert(intEditorialReviewCnt, New clsEditorialReview(cnode))
							intEditorialReviewCnt += 1
						Case Else
							DebMsg(Me, "parse_EditorialReview : " & cnode.Name & " 未対応")
					End Select
				Case Else
					DebMsg(Me, "parse_EditorialReview : Child Node Type is illegal - " & cnode.NodeType)
			End Select
		Next cnode
	End Sub

	Private Sub parse_CustomerReview(node As Xml.XmlNode, si As clsSearchInfo, oItem As clsItem)
		Dim objReview As clsCustomerReview = Nothing
		Dim cnode As Xml.XmlNode
		For Each cnode In node.ChildNodes
			Select Case cnode.NodeType
				Case Xml.XmlNodeType.Element
					Select Case cnode.Name
						Case "AverageRating"
							strAverageRating = cnode.InnerText
						Case "TotalReviews"
							strTotalReviews = cnode.InnerText
						Case "TotalReviewPages"
							strTotalReviewPages = cnode.InnerText
							' Only the first page decides on pausing: a TotalReviewPages of 2 or
							' more sets atPause, and later pages leave the status alone here.
							If intReceivedPages = 0 Then
								If Cint2(strTotalReviewPages) > 1 Then
									m_enumStatus = SearchStatus.atPause
								End If
							End If
						Case "Review"
							objReview = New clsCustomerReview(cnode, si, oItem)
							m_arrReview.Add(objReview)
							intCustomerReviewCnt += 1
							' A parsed review implies reviews exist even when no HasReviews
							' element arrives.
							m_enumHasCustomerReviews = EnumBoolean.ebTrue
						Case "IFrameURL"
							Me.oiframe.strUrl = cnode.InnerText
						Case "HasReviews"
							Select Case cnode.InnerText
								Case "true"
									Me.m_enumHasCustomerReviews = EnumBoolean.ebTrue
								Case "false"
									Me.m_enumHasCustomerReviews = EnumBoolean.ebFalse
								Case Else
									DebMsg(Me, "parse_CustomerReview : HasReviews.InnerText=" & cnode.InnerText & " 未対応。")
							End Select
						Case Else
							DebMsg(Me, "parse_CustomerReview : " & cnode.Name & " 未対応")
					End Select
				Case Else
					DebMsg(Me, "parse_CustomerReview : Child Node Type is illegal - " & cnode.NodeType)
			End Select
		Next cnode
	End Sub

	''' <summary>
	''' Equals the list length, because every insertion into m_arrReview bumps exactly one of the
	''' two counters.
	''' </summary>
	Public Function Count() As Integer
		Return Me.intEditorialReviewCnt + Me.intCustomerReviewCnt
	End Function
	Public Function HasCustomerReviews() As EnumBoolean
		Return Me.m_enumHasCustomerReviews
	End Function

	Public Function GetEnumerator() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
		Dim ie As Collections.IEnumerator

		ie = m_arrReview.GetEnumerator

		Return ie
	End Function

	Public Function Item(intIndex As Integer) As clsReview
		Dim objReview As clsReview

		objReview = m_arrReview(intIndex)

		Item = objReview
	End Function

	Public Sub Start()
		m_enumStatus = SearchStatus.inSearch
	End Sub

	Public Sub Done()
		m_enumStatus = SearchStatus.Done
	End Sub

	Private Sub UpdateView()
		RaiseEvent Changed(Me, EventArgs.Empty)
	End Sub

	''' <summary>
	''' For 2 editorial reviews and TotalReviews "15" this gives "2+15"; editorial only gives "2",
	''' customer total only gives "15", and neither gives "0".
	''' </summary>
	Public Function EditMenuText() As String
		Dim StrMenuText As String = ""
	   If Me.intEditorialReviewCnt > 0 And Cint2(strTotalReviews) > 0 Then
		   StrMenuText = Me.intEditorialReviewCnt & "+" & Me.strTotalReviews
	   ElseIf Me.intEditorialReviewCnt > 0 Then
		   StrMenuText = CStr(Me.intEditorialReviewCnt)
	   ElseIf Cint2(strTotalReviews) > 0 Then
		   StrMenuText = strTotalReviews
	   Else
		   StrMenuText = "0"
	   End If
		Return StrMenuText
	End Function

	''' <summary>
	''' Once any customer review is parsed, the total text is returned. Otherwise the tri-state
	''' picks a marker: "-" when unknown, a circle mark when reviews exist but none are loaded, and
	''' empty when there are none.
	''' </summary>
	Public Function GetReviewCountString() As String
		If Me.intCustomerReviewCnt > 0 Then
			Return strTotalReviews
		Else
			Select Case m_enumHasCustomerReviews
				Case EnumBoolean.ebUnknown
					Return "-"
				Case EnumBoolean.ebTrue
					Return "○"	'	マーク
				Case EnumBoolean.ebFalse
					Return ""
				Case Else
					DebMsg(Me, "GetReviewCountString : m_enumBooleanHasCustomerReviews=" & m_enumHasCustomerReviews & " は想定外。")
					Return ""
			End Select
		End If
	End Function

	Public Property oAwsReviewRequest() As IAwsRequest
		Get
			oAwsReviewRequest = Me.m_oAwsReviewRequest
		End Get
		Set(ByVal value As IAwsRequest)
			m_oAwsReviewRequest = value
		End Set
	End Property
	Public ReadOnly Property si() As clsSearchInfo
		Get
			si = m_si
		End Get
	End Property
	''' <summary>
	''' Requests the page after the last one received; with 1 page received and TotalReviewPages
	''' "3", it asks for page 2 of 3.
	''' </summary>
	Public Function MakeRequestUrl() As String Implements ISearch.MakeRequestUrl
		Return Me.oAwsReviewRequest.Page(Me.intReceivedPages + 1, Cint2(Me.strTotalReviewPages), opt.blnBatchRequest)
	End Function

	Public Sub Progress(xmldoc As Xml.XmlDocument) Implements ISearch.Progress
		' A non-zero result code is logged and returns early, so no Done check runs and no Changed
		' event is raised.
		Dim rc As Integer = mParseItemLookupResponse.ParseItemLookupResponse(xmldoc, Me)
		If rc <> 0 Then
			DebMsg(Me, "Progress : rc=" & rc)
			Return
		End If
		' After the third page with a total of "3", 3 >= 3 marks the search Done; the view update
		' follows either way.
		If Me.intReceivedPages >= Cint2(Me.strTotalReviewPages) Then
			Done()
		End If
		UpdateView()
	End Sub

	Public Sub Pause()
		m_enumStatus = SearchStatus.atPause
	End Sub

	''' <summary>
	''' A failed request leaves the search paused rather than Done.
	''' </summary>
	Public Sub ErrorOccured() Implements ISearch.ErrorOccured
		Pause()
	End Sub

	Public Overridable ReadOnly Property enumStatus() As SearchStatus Implements ISearch.enumStatus
		Get
			Return m_enumStatus
		End Get
	End Property

	Public Function Info() As String Implements ISearch.Info
		Dim strInfo As String
		strInfo = Me.ToString & ".Info : Not Implemented yet."
		Return strInfo
	End Function

	Public Function TotalPages() As Integer Implements ISearch.TotalPages
		Return Cint2(strTotalReviewPages)
	End Function

	Public Function ReceivedPages() As Integer Implements ISearch.ReceivedPages
		Return Me.intReceivedPages
	End Function

End Class

''' <summary>
''' Overrides only the status, so checks on enumStatus treat this instance as finished whatever
''' state the base class holds.
''' </summary>
Public Class clsReviewsNull
	Inherits clsReviews
	Public Sub New(si As clsSearchInfo)
		MyBase.New(si)
	End Sub
	Overrides ReadOnly Property enumStatus As SearchStatus
		Get
			Return SearchStatus.Done
		End Get
	End Property
End Class

''' <summary>
''' Holds the frame URL set from IFrameURL and the review-count text read from the loaded page,
''' which is "-" until a page has been parsed.
''' </summary>
Public Class clsReviewIFrame
	Private m_strURL As String
	Private m_strAsin As String
	Private m_oItem As clsItem
	Private m_doc As HtmlDocument
	Private m_strNumberOfReviews As String = "-"
	Private m_reviewsearch_callback As mSearchReview.ReviewSearch_callback
	Function GetNumberOfReviews() As String
		Return m_strNumberOfReviews
	End Function
	''' <summary>
	''' Without a URL it logs and returns, and the callback is never invoked. Otherwise it stores
	''' the item, its ASIN and the callback, then starts an asynchronous load through the shared
	''' helper, with search_cb run on completion.
	''' </summary>
	Friend Sub search(oItem As clsItem, callback As mSearchReview.ReviewSearch_callback)
		If Len(m_strURL) <= 0 Then
			DebMsg(Me, "search : m_strURL=" & m_strURL)
			Return
		End If
		m_oItem = oItem
		m_strAsin = oItem.GetValue("ASIN")
		m_reviewsearch_callback = callback
		mReviewIFrameHelper.GetHtmlDocument(m_strURL, AddressOf search_cb)
	End Sub
	Private Sub search_cb(doc As HtmlDocument)
		' When the title equals the browser's "cannot display this page" text, parsing is skipped
		' and the stored callback is not called.
		If doc.Title = "Internet Explorer ではこのページは表示できません" Then
			DebMsg(Me, "search_callback : " & doc.Title)
			Return
		End If
		m_strNumberOfReviews = mReviewIFrameParser.ParseReviewIFrame(doc)
		m_reviewsearch_callback(m_oItem)
	End Sub

	Property strUrl() As String
		Get
			Return m_strURL
		End Get
		Set(ByVal value As String)
			m_strURL = value
		End Set
	End Property
End Class

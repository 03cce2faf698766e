' Extracts a customer-review count and five histogram rows from an HTML review frame.
' clsReviewIFrameParser scans every div and gives the first div of each of two known class names
' to its own sub-parser, logging later duplicates. Each parse call starts with fresh sub-parsers,
' so results never carry over between documents. ParseReviewIFrame runs one shared parser and
' returns only the count text; the histogram values appear only through ShowResult. All text
' cleanup is regex deletion through RemoveREString.
Option Strict On

Public Class clsReviewIFrameParser
	Private Const m_strClassNameOfNumberOfReviews As String = "crIFrameNumCustReviews"
	Private Const m_strClassNameOfHeaderHistogram As String = "crIFrameHeaderHistogram"

	Private m_parserNumberOfReviews As New clsReviewIFrameParserNumberOfReviews
	Private m_parserHistogram As New clsReviewIFrameParserHistogram

	Sub parse(doc As HtmlDocument)
		m_parserNumberOfReviews = New clsReviewIFrameParserNumberOfReviews
		m_parserHistogram = New clsReviewIFrameParserHistogram
		Dim collection As HtmlElementCollection
		Dim element As HtmlElement
		Dim strClassName As String
		Dim intCountNumberOfReviews As Integer = 0
		Dim intCountHeaderHistogram As Integer = 0
		collection = doc.GetElementsByTagName("div")
		For Each element In collection
			' The whole attribute value must match a class constant exactly, so a div carrying
			' extra class names is not recognised.
			strClassName = GetAttribute(element, "classname")
			Select Case strClassName
				Case m_strClassNameOfNumberOfReviews
					intCountNumberOfReviews += 1
					' These counters let only the first matching div of each kind be parsed.
					If intCountNumberOfReviews > 1 Then
						DebMsg("clsReviewIFrameParser.parse1 : crIFrameNumCustReviews タグが複数存在しますが最初のタグを使用します。")
					Else
						m_parserNumberOfReviews.parse(element)
					End If
				Case m_strClassNameOfHeaderHistogram
					intCountHeaderHistogram += 1
					If intCountHeaderHistogram > 1 Then
						DebMsg("clsReviewIFrameParser.parse1 : crIFrameHeaderHistogram タグが複数存在しますが最初のタグを使用します。")
					Else
						m_parserHistogram.parse(element)
					End If
				Case Else
			End Select
		Next
	End Sub

	Private Function GetAttribute(element As HtmlElement, strAttributeName As String) As String
		Dim strRc As String
		strRc = element.GetAttribute(strAttributeName)
		Return strRc
	End Function

	Function GetNumberOfReviews() As String
		Return m_parserNumberOfReviews.GetResult
	End Function

	Sub ShowResult()
		m_parserNumberOfReviews.ShowResult()
		m_parserHistogram.ShowResult()
	End Sub
End Class

Public Class clsReviewIFrameParserHistogram
	Private m_element As HtmlElement
	''' <summary>
	''' Six slots (indices 0-5); parse fills 0-4 from the first five rows and never writes slot 5.
	''' </summary>
	Private m_strResult(5) As String
	Sub parse(element As HtmlElement)
		If element Is Nothing Then
			DebMsg("clsReviewIFrameParserHistogram.parse : element Is Nothing")
			Return
		End If
		m_element = element
		Dim collection As HtmlElementCollection
		Dim elem As HtmlElement
		collection = element.GetElementsByTagName("tr")
		' Six rows are expected, but another count is only logged and parsing continues on
		' whatever rows exist.
		If collection.Count <> 6 Then DebMsg("clsReviewIFrameParserHistogram.parse : elements.Count=" & collection.Count)
		Dim intCount As Integer = 0
		For Each elem In collection
			intCount += 1
			Select Case intCount
				Case 1, 2, 3, 4, 5
					m_strResult(intCount - 1) = parse2(elem)
				' The sixth row is skipped on purpose; any further rows are only logged.
				Case 6
				Case Else
					DebMsg("clsReviewIFrameParserHistogram.parse : > 6")
			End Select
		Next

	End Sub
	''' <summary>
	''' Takes the third cell's text and deletes spaces and parentheses, so a cell reading " (12)"
	''' yields "12"; a row with fewer than three cells yields "".
	''' </summary>
	Private Function parse2(element As HtmlElement) As String
		If element Is Nothing Then
			DebMsg("clsReviewIFrameParserHistogram.parse2 : element Is Nothing")
			Return ""
		End If
		' Overwrites the element that parse stored, so afterwards it holds the last row;
		' ShowResult only tests it for Nothing.
		m_element = element
		Dim collection As HtmlElementCollection
		Dim elem As HtmlElement
		collection = element.GetElementsByTagName("td")
		If collection.Count < 3 Then
			DebMsg("clsReviewIFrameParserHistogram.parse2 : elements.Count=" & collection.Count)
			Return ""
		End If
		If collection.Count > 3 Then
			DebMsg("clsReviewIFrameParserHistogram.parse2 : elements.Count=" & collection.Count)
		End If
		Dim strText As String
		elem = collection(2)
		strText = elem.InnerText
		strText = mReviewIFrameParserHelper.RemoveREString(strText, "[ \(\)]")
		Return strText
	End Function
	Sub ShowResult()
		If m_element Is Nothing Then
			DebMsg("clsReviewIFrameParserHistogram.ShowResult : element Is Nothing")
			Return
		End If
		Dim strText As String = ""
		For i As Integer = 0 To m_strResult.Length - 1
			strText &= m_strResult(i) & vbNewLine
		Next
		DebMsg("clsReviewIFrameParserHistogram.ShowResult :" & vbNewLine & strText)
	End Sub
End Class

Public Class clsReviewIFrameParserNumberOfReviews
	Private m_element As HtmlElement
	Private m_strResult As String
	Sub parse(element As HtmlElement)
		If element Is Nothing Then
			DebMsg("clsReviewIFrameParserNumberOfReviews.parse : element Is Nothing")
			Return
		End If
		m_element = element

		' The longer Japanese phrase is removed before its shorter suffix, since the reverse order
		' would leave its first character behind. Then the English phrase, spaces and parentheses
		' go, so "(42 customer reviews)" becomes "42".
		Dim strText As String = m_element.InnerText
		strText = mReviewIFrameParserHelper.RemoveREString(strText, "件のカスタマーレビュー")
		strText = mReviewIFrameParserHelper.RemoveREString(strText, "カスタマーレビュー")
		strText = mReviewIFrameParserHelper.RemoveREString(strText, "customer reviews")
		strText = mReviewIFrameParserHelper.RemoveREString(strText, "[ \(\)]")
		m_strResult = strText

	End Sub

	Function GetResult() As String
		' Returns "" when no matching div was parsed into this instance.
		If m_element Is Nothing Then Return ""
		Return m_strResult
	End Function

	Sub ShowResult()
		If m_element Is Nothing Then
			DebMsg("clsReviewIFrameParserNumberOfReviews.ShowResult : element Is Nothing")
			Return
		End If

		Dim strMessage As String = ""
		strMessage &= "clsReviewIFrameParserNumberOfReviews.ShowResult : " & vbNewLine
		strMessage &= " m_element.InnerText=" & m_element.InnerText & vbNewLine
		strMessage &= " m_intResult        =" & m_strResult & vbNewLine
		DebMsg(strMessage)
	End Sub
End Class

Module mReviewIFrameParser
	''' <summary>
	''' One parser is shared by every call; its parse method replaces the sub-parsers each time.
	''' </summary>
	Private m_parser As New clsReviewIFrameParser
	Function ParseReviewIFrame(doc As HtmlDocument) As String
		m_parser.parse(doc)
		Return m_parser.GetNumberOfReviews
	End Function
End Module

Module mReviewIFrameParserHelper
	''' <summary>
	''' strREText is a regular-expression pattern rather than literal text, and every match is
	''' deleted; a new Regex is built on each call.
	''' </summary>
	Function RemoveREString(strText As String, strREText As String) As String
		Dim re As New System.Text.RegularExpressions.Regex(strREText)
		Dim strText2 As String = re.Replace(strText, "")
		Return strText2
	End Function
End Module

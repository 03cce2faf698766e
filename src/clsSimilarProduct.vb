' Builds a dropdown menu of similar products from item XML. ParseXml walks the SimilarProduct
' children, and ParseXml_SimilarProduct keeps an entry only when both an ASIN and a Title were
' found. Each kept entry becomes a menu item, labelled with its title, that opens the item page
' for its ASIN in the locale of the source item.
Option Strict On
Public Class clsSimilarProduct
	Implements IMenuItem
	Public strASIN As String
	Public strTitle As String
	Public oLocale As clsAmazonLocale
	Sub New(p_strASIN As String, p_strTitle As String, p_oLocale As clsAmazonLocale)
		strASIN = p_strASIN
		strTitle = p_strTitle
		oLocale = p_oLocale
	End Sub

	Public Function getMenuText() As String Implements IMenuItem.getMenuText
		Return strTitle
	End Function

	Public Function getMenuCommand() As clsCommand Implements IMenuItem.getMenuCommand
		' The page URL is built when the command is requested, from the locale captured at parse
		' time.
		Return New clsCmdOpenUrl(oLocale.GetItemPageUrl(strASIN))
	End Function

	Public ReadOnly Property blnEnable As Boolean Implements IMenuItem.blnEnable
		Get
			Return True
		End Get
	End Property
End Class

Public Class clsSimilarProducts
	Implements Collections.IEnumerable
	Implements IDropdownMenu

	Private m_lstSimilarProduct As New List(Of clsSimilarProduct)

	Sub Add(strASIN As String, strTitle As String, oLocale As clsAmazonLocale)
		m_lstSimilarProduct.Add(New clsSimilarProduct(strASIN, strTitle, oLocale))
	End Sub

	Sub ParseXml(node As Xml.XmlNode, oItem As clsItem)
		Dim cnode As Xml.XmlNode
		For Each cnode In node.ChildNodes
			Select Case cnode.NodeType
				Case Xml.XmlNodeType.Element
					Select Case cnode.Name
						Case "SimilarProduct"
							Me.ParseXml_SimilarProduct(cnode, oItem)
						Case Else
							DebMsg(Me, "ParseXml : " & cnode.Name & " 未対応")
					End Select
				Case Else
					DebMsg(Me, "ParseXml : Child Node Type is illegal - " & cnode.NodeType)
			End Select
		Next cnode
	End Sub

	''' <summary>
	''' intErrorCount tallies missing fields, so a missing ASIN or a missing Title drops the whole
	''' entry; unknown children are only logged.
	''' </summary>
	Sub ParseXml_SimilarProduct(node As Xml.XmlNode, oItem As clsItem)
		Dim intErrorCount As Integer
		Dim strASIN As String = ""
		Dim strTitle As String = ""
		intErrorCount = 0
		Dim cnode As Xml.XmlNode
		For Each cnode In node.ChildNodes
			Select Case cnode.NodeType
				Case Xml.XmlNodeType.Element
					Select Case cnode.Name
						Case "ASIN"
							strASIN = cnode.InnerText
						Case "Title"
							strTitle = cnode.InnerText
						Case Else
							DebMsg(Me, "ParseXml_SimilarProduct : " & cnode.Name & " 未対応")
					End Select
				Case Else
					DebMsg(Me, "ParseXml_SimilarProduct : Child Node Type is illegal - " & cnode.NodeType)
			End Select
		Next cnode
		' Len treats Nothing as length 0, so an absent element and empty text are handled alike.
		If Len(strASIN) = 0 Then
			DebMsg(Me, "ParseXml_SimilarProduct : ASIN is nothing.")
			intErrorCount += 1
		End If
		If Len(strTitle) = 0 Then
			DebMsg(Me, "ParseXml_SimilarProduct : Title is nothing.")
			intErrorCount += 1
		End If
		If intErrorCount = 0 Then
			Me.Add(strASIN, strTitle, oItem.oLocale)
		End If
	End Sub

	Public Function GetEnumerator() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
		Dim ie As Collections.IEnumerator
		ie = m_lstSimilarProduct.GetEnumerator
		Return ie
	End Function
	Public Function Count() As Integer Implements IDropdownMenu.Count
		Return Me.m_lstSimilarProduct.Count
	End Function
	'
	'	IDropdownMenu Interface
	'
	Public Function getMenuText() As String Implements IDropdownMenu.getMenuText
		' The label is fixed and does not depend on how many products were parsed.
		Return "SimilarProduct"
	End Function

	Public Function getMenuItem(index As Integer) As IMenuItem Implements IDropdownMenu.getMenuItem
		' An out-of-range index is logged and yields Nothing; for example, index 3 of a three-item
		' list.
		If index < 0 Or index >= m_lstSimilarProduct.Count Then
			DebMsg(Me, "getMenuItem : index=" & index & " は不正。")
			Return Nothing
		End If
		Return m_lstSimilarProduct(index)
	End Function
End Class

' Holds a customer's identity fields and the reviews credited to them. The fields come either from
' an ID alone or from the child elements of an XML node. Reviews are grouped in a sorted
' dictionary keyed by the reviewed item's number, so GetReviewList returns them ordered by item
' number, and in the order added within each item. intReviewCnt counts every AddReview call.
Imports System.Xml

Public Class clsCustomer
    Public strCustomerId As String
    Public strName As String
    Public strNickname As String
    Public strLocation As String
    Public Sub New(ByVal strCustomerId As String)
        Me.strCustomerId = strCustomerId
    End Sub
    ''' <summary>
    ''' Only element children named CustomerId, Name, Nickname or Location set a field. Other
    ''' elements and non-element children are logged through DebMsg and skipped, and an unmatched
    ''' field stays Nothing. If a name repeats, the last one wins.
    ''' </summary>
    Public Sub New(ByVal node As XmlNode)
        For Each node2 As XmlNode In node.ChildNodes
            Select Case node2.NodeType
                Case XmlNodeType.Element
                    Select Case node2.Name
                        Case "CustomerId"
                            strCustomerId = node2.InnerText
                        Case "Name"
                            strName = node2.InnerText
                        Case "Nickname"
                            strNickname = node2.InnerText
                        Case "Location"
                            strLocation = node2.InnerText
                        Case Else
                            DebMsg(Me, "New : " & node2.Name & " 未対応")
                    End Select
                Case Else
                    DebMsg(Me, "New : Child Node Type is illegal - " & node2.NodeType)
            End Select
        Next
    End Sub
    Private m_dicReviewList As New SortedDictionary(Of Integer, List(Of clsCustomerReview))
    Private m_intReviewCnt As Integer = 0
    ''' <summary>
    ''' oCustomerReview.oItem must be set. Duplicates are not detected, so adding the same review
    ''' twice stores it twice and counts it twice.
    ''' </summary>
    Public Sub AddReview(ByVal oCustomerReview As clsCustomerReview)
        Dim arr As List(Of clsCustomerReview)
        If m_dicReviewList.ContainsKey(oCustomerReview.oItem.intItemNum) Then
            arr = m_dicReviewList.Item(oCustomerReview.oItem.intItemNum)
        Else
            arr = New List(Of clsCustomerReview)
            m_dicReviewList.Add(oCustomerReview.oItem.intItemNum, arr)
        End If
        arr.Add(oCustomerReview)
        m_intReviewCnt += 1
    End Sub
    ''' <summary>
    ''' Example: reviews added for items 5, 2 and 5 come back as the item 2 review first, then both
    ''' item 5 reviews in the order they were added. A new list is built on each call, and it is
    ''' empty when nothing has been added.
    ''' </summary>
    Public Function GetReviewList() As List(Of clsCustomerReview)
        Dim arrListReviews As New List(Of clsCustomerReview)
        For Each arr As KeyValuePair(Of Integer, List(Of clsCustomerReview)) In m_dicReviewList
            'ItemNumごとに並べ直したものを1Dimに並べる
            arrListReviews.AddRange(arr.Value)
        Next
        Return arrListReviews
    End Function
    Public ReadOnly Property intReviewCnt() As Integer
        Get
            Return m_intReviewCnt
        End Get
    End Property
End Class

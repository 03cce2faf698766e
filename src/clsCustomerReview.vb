' Builds one customer review from an XML review element and exposes its fields as keyed strings
' for display. The constructor copies the text of each recognised child element and builds a
' reviewer from a Reviewer element. If a customer ID was found, it then registers the review with
' the shared customer collection in the search info, which returns the single customer object kept
' for that ID. GetValue answers the review's own keys and passes any other key to the owning item,
' so a review row can also show item columns.
Imports System
Imports System.Xml

Public Class clsCustomerReview
    Inherits clsReview

    Private m_strASIN As String
    ''' <summary>
    ''' Owning item; GetValue falls back to it for keys the review does not handle.
    ''' </summary>
    Private m_oItem As clsItem
    ''' <summary>
    ''' Rating and vote counts are kept as raw element text; only HelpfulPerTotalVotes converts
    ''' them, and only when asked.
    ''' </summary>
    Private m_strRating As String
    Private m_strHelpfulVotes As String
    Private m_strTotalVotes As String
    Private m_strDate As String
    Private m_strSummary As String
    Private m_strLocale As String

    Private m_strCustomerId As String
    ''' <summary>
    ''' Customer object shared through the customer collection; stays Nothing when the review had no
    ''' CustomerId.
    ''' </summary>
    Private m_oReviewer As clsCustomer

    Public Sub New(ByVal node As XmlNode, ByVal si As clsSearchInfo, ByVal oItem As clsItem)
        m_oItem = oItem
        ' Locale text is copied at construction and returned unchanged for the Locale key.
        m_strLocale = si.sp.oLocale.strValue
        ' Holds the parsed Reviewer, if any, until registration after the loop; the review itself
        ' does not store it.
        Dim oReviwer As clsCustomer = Nothing
        For Each e As XmlNode In node.ChildNodes
            Select Case e.NodeType
                Case XmlNodeType.Element
                    Select Case e.Name
                        Case "ASIN"
                            m_strASIN = e.InnerText
                        Case "Rating"
                            m_strRating = e.InnerText
                        Case "HelpfulVotes"
                            m_strHelpfulVotes = e.InnerText
                        Case "CustomerId"
                            m_strCustomerId = e.InnerText
                        Case "Reviewer"
                            oReviwer = New clsCustomer(e)
                        Case "TotalVotes"
                            m_strTotalVotes = e.InnerText
                        Case "Date"
                            m_strDate = e.InnerText
                        Case "Summary"
                            m_strSummary = e.InnerText
                        Case "Content"
                            ' The review body goes to the base class field that EditContent places
                            ' below the header.
                            p_strContent = e.InnerText
                        Case Else
                            DebMsg(Me, "New : " + e.Name + " 未対応")
                    End Select
                Case Else
                    DebMsg(Me, "New : Child Node Type is illegal - " & e.NodeType)
            End Select
        Next

        ' Registration waits until all children are read because CustomerId and Reviewer may
        ' appear in either order. Len of Nothing is 0, so a review without a CustomerId is not
        ' registered and m_oReviewer stays Nothing.
        If (Len(m_strCustomerId) > 0) Then
            ' AddReview returns the customer already held for this ID when there is one, so
            ' several reviews by one customer share one object and oReviwer may be dropped.
            m_oReviewer = si.oCustomers.AddReview(m_strCustomerId, oReviwer, Me)
        End If
    End Sub
    Public ReadOnly Property oItem() As clsItem
        Get
            Return m_oItem
        End Get
    End Property
    Public ReadOnly Property strCustomerId() As String
        Get
            Return m_strCustomerId
        End Get
    End Property

    ''' <summary>
    ''' Maps a display key to a string; for keys not listed here the result is whatever the item
    ''' returns, which may be empty.
    ''' </summary>
    Public Overrides Function GetValue(ByVal strKey As String) As String
        Dim strValue As String = ""
        Dim strBuf As String

        Select Case strKey
            Case "ReviewDate", "ReviewDateOn1stColumn"
                strValue = m_strDate
            Case "Rating"
                strValue = m_strRating
            Case "Summary"
                strValue = m_strSummary
            Case "HelpfulVotes"
                strValue = m_strHelpfulVotes
            Case "TotalVotes"
                strValue = m_strTotalVotes
            Case "HelpfulPerTotalVotes"
                ' The percentage is computed only when the total is positive, which avoids
                ' division by zero. For example, 7 helpful of 9 total gives 7/9*100 = 77.7...,
                ' which Int truncates to "77 %".
                If (Cint2(m_strTotalVotes) > 0) Then
                    strValue = Int(CDbl(m_strHelpfulVotes) / CDbl(m_strTotalVotes) * 100) & " %"
                Else
                    strValue = ""
                End If
            Case "CustomerId"
                strValue = m_strCustomerId
            Case "NameOrCustomerId"
                ' Prefers the reviewer's name. With no reviewer or an empty name it shows the ID
                ' in brackets, e.g. "[A1B2]", or "" when there is no ID.
                If (m_oReviewer Is Nothing) Then
                    strValue = EditCustomerID(m_strCustomerId)
                ElseIf (Len(m_oReviewer.strName) > 0) Then
                    strValue = m_oReviewer.strName
                Else
                    strValue = EditCustomerID(m_strCustomerId)
                End If
            Case "ReviewCount"
                If (m_oReviewer Is Nothing) Then
                    strValue = ""
                Else
                    ' A count of zero or less is shown as blank rather than 0.
                    If (m_oReviewer.intReviewCnt > 0) Then
                        strValue = CStr(m_oReviewer.intReviewCnt)
                    Else
                        strValue = ""
                    End If
                End If
            Case "Content"
                strBuf = ""
                ' The header always starts with the summary. A name line, or failing that an ID
                ' line, is added only when a reviewer object exists. EditContent then appends the
                ' separator and body.
                strBuf += "Summary: " + m_strSummary + vbCrLf
                If (m_oReviewer IsNot Nothing) Then
                    If (Len(m_oReviewer.strName) > 0) Then
                        strBuf += "Name: " + m_oReviewer.strName + vbCrLf
                    ElseIf (Len(m_strCustomerId) > 0) Then
                        strBuf += "CustomerID: " + m_strCustomerId + vbCrLf
                    End If
                End If
                strValue = EditContent(strBuf)
            Case "Locale"
                strValue = m_strLocale
            Case Else
                ' Any other key goes to the owning item; an empty answer is only logged.
                strValue = m_oItem.GetValue(strKey)
                If (Len(strValue) <= 0) Then
                    DebMsg(Me, "GetValue : strKey=" + strKey + " 未対応。")
                End If
        End Select
        Return strValue
    End Function

    ''' <summary>
    ''' Returns the customer ID in brackets, or an empty string when the argument is empty or
    ''' Nothing.
    ''' </summary>
    Private Function EditCustomerID(ByVal strCustomerId As String) As String
        Dim strValue As String = ""
        If (Len(strCustomerId) > 0) Then
            strValue = "[" + m_strCustomerId + "]"
        End If
        Return strValue
    End Function

End Class

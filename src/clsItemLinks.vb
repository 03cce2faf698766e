' Collects an item's links from an ItemLinks element into a dictionary keyed by link description,
' so a caller can fetch a URL by description. The constructor builds a clsItemLink for each
' ItemLink child, logs descriptions outside the known set and stores each description once. GetUrl
' looks up the description and returns its URL or an empty string.
Imports System
Imports System.Xml

Public Class clsItemLinks
    Private m_dicItemLink As Dictionary(Of String, clsItemLink)

    ''' <summary>
    ''' Known link descriptions; they must match the Description text exactly to count as known, and
    ''' they suit as keys for GetUrl.
    ''' </summary>
    Public Shared DESCRIPTION_ADD_TO_WISHLIST As String = "Add To Wishlist"
    Public Shared DESCRIPTION_TELL_A_FRIEND As String = "Tell A Friend"
    Public Shared DESCRIPTION_ALL_CUSTOMER_REVIEWS As String = "All Customer Reviews"
    Public Shared DESCRIPTION_ALL_OFFERS As String = "All Offers"
    Public Shared DESCRIPTION_TECHNICAL_DETAILS As String = "Technical Details"

    Public Shared DESCRIPTION_ADD_TO_BABY_REGISTRY As String = "Add To Baby Registry"
    Public Shared DESCRIPTION_ADD_TO_WEDDING_REGISTRY As String = "Add To Wedding Registry"

    Public Sub New(ByVal node As XmlNode)
        ' The dictionary is created before the name check, so a rejected node still leaves an
        ' empty collection and GetUrl returns "" instead of failing.
        m_dicItemLink = New Dictionary(Of String, clsItemLink)

        If (node.Name <> "ItemLinks") Then
            DebMsg(Me, "New : node.Name=" + node.Name + " は不正。")
            Return
        End If
        For Each e As XmlNode In node.ChildNodes
            Select Case (e.NodeType)
                Case XmlNodeType.Element
                    Select Case e.Name
                        Case "ItemLink"
                            Dim oItemLink As New clsItemLink(e)
                            ' Known descriptions pass silently; unknown ones are only logged and
                            ' are still stored below.
                            Select Case (oItemLink.strDescription)
                                Case clsItemLinks.DESCRIPTION_ADD_TO_WISHLIST
                                Case clsItemLinks.DESCRIPTION_TELL_A_FRIEND
                                Case clsItemLinks.DESCRIPTION_ALL_CUSTOMER_REVIEWS
                                Case clsItemLinks.DESCRIPTION_ALL_OFFERS
                                Case clsItemLinks.DESCRIPTION_TECHNICAL_DETAILS
                                Case clsItemLinks.DESCRIPTION_ADD_TO_BABY_REGISTRY
                                Case clsItemLinks.DESCRIPTION_ADD_TO_WEDDING_REGISTRY
                                Case Else
                                    DebMsg(Me, "New : oItemLink.strDescription=" + oItemLink.strDescription + " 未対応")
                            End Select
                            ' On a duplicate description the first link is kept and later ones are
                            ' only logged.
                            If (m_dicItemLink.ContainsKey(oItemLink.strDescription)) Then
                                DebMsg(Me, "New : oItemLink.strDescription=" + oItemLink.strDescription + " exsists.")
                            Else
                                m_dicItemLink.Add(oItemLink.strDescription, oItemLink)
                            End If
                        Case Else
                            DebMsg(Me, "New : " + e.Name + " 未対応")
                    End Select
                Case Else
                    DebMsg(Me, "New : Child Node Type is illegal - " & e.NodeType)

            End Select

        Next
    End Sub

    ''' <summary>
    ''' Returns the URL for an exact, case-sensitive description match, or "" when there is none.
    ''' </summary>
    Public Function GetUrl(ByVal strDescription As String) As String
        If (m_dicItemLink.ContainsKey(strDescription)) Then
            Return m_dicItemLink.Item(strDescription).strURL
        Else
            DebMsg(Me, "GetUrl : strDescription=" + strDescription + " not found.")
            Return ""
        End If
    End Function

End Class

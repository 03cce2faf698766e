' Walks the offers of an item, keeps only those whose merchant identifiers are all among the three
' constants below, and registers each kept listing's Price on the clsItem. ParseOffers picks out
' the Offer elements, ParseOffer filters them by merchant, and ParseOfferListing does the
' registration.
Imports System.Xml

Module mParseOffers
    Const strMerchantId_JP As String = "AN1VRQENFRJN5"
    Const strMerchantId_US As String = "ATVPDKIKX0DER"
    Const strMerchantId_UK As String = "A3P5ROKL5A1OLE"

    Sub ParseOffers(ByVal node As XmlNode, ByVal oItem As clsItem)
        Dim cnode As XmlNode
        For Each cnode In node.ChildNodes
            Select Case cnode.NodeType
                Case XmlNodeType.Element
                    ' The cast holds because the node type was just checked to be Element.
                    ' ParseOffer needs an XmlElement so it can call GetElementsByTagName.
                    Dim el As XmlElement = CType(cnode, XmlElement)
                    Select Case cnode.Name

                        Case "Offer"
                            ParseOffer(el, oItem)
                    End Select
                Case Else
                    mMessage.DebPri("ParseOffers : Node " & cnode.Name & ",Type=" & cnode.NodeType & ", Value=" & cnode.Value)
            End Select
        Next
    End Sub

    Sub ParseOffer(ByVal node As XmlElement, ByVal oItem As clsItem)

        ' GetElementsByTagName searches all descendants, not only direct children, so a nested
        ' MerchantId also counts.
        Dim nl As XmlNodeList = node.GetElementsByTagName("MerchantId")
        If nl.Count > 1 Then
            mMessage.DebMsg("ParseOffer : MerchantId ノードが複数存在します")
        End If

        Dim cnode As XmlNode

        For Each cnode In nl
            Select Case cnode.InnerText
                ' A single unlisted identifier rejects the whole offer. An offer with no
                ' MerchantId at all passes, since this loop never runs for it.
                Case strMerchantId_JP, strMerchantId_US, strMerchantId_UK
                Case Else
                    mMessage.DebMsg("ParseOffer : MerchantId=" & cnode.InnerText & " は処理しません。")
                    Exit Sub
            End Select
        Next

        For Each cnode In node.ChildNodes
            Select Case cnode.NodeType
                Case XmlNodeType.Element
                    Select Case cnode.Name
                        Case "OfferListing"
                            ParseOfferListing(cnode, oItem)
                    End Select
                Case Else
                    mMessage.DebPri("ParseOffer : Node " & cnode.Name & ",Type=" & cnode.NodeType & ", Value=" & cnode.Value)
            End Select
        Next
    End Sub

    Sub ParseOfferListing(ByVal node As XmlNode, ByVal oItem As clsItem)
        For Each cnode As XmlNode In node.ChildNodes
            Select Case cnode.NodeType
                Case XmlNodeType.Element
                    Select Case cnode.Name
                        Case "Price"
                            ' Every Price inside an accepted listing is registered under the key
                            ' "Price", the same key ParseOfferSummary uses for its Price.
                            oItem.RegistNode(NodeType.ntPrice, cnode.Name, cnode)
                    End Select
                Case Else
                    mMessage.DebPri("ParseOfferListing : Node " & cnode.Name & ",Type=" & cnode.NodeType & ", Value=" & cnode.Value)
            End Select
        Next
    End Sub

End Module

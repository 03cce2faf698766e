' Registers the lowest-price and offer-count elements of an offer summary on a clsItem. Prices are
' registered as ntPrice and the totals as plain strings. Other elements are ignored, and
' non-element children are logged.
Imports System.Xml

Module mParseOfferSummary

    Sub ParseOfferSummary(ByVal node As XmlNode, ByVal oItem As clsItem)
        For Each cnode As XmlNode In node.ChildNodes
            Select Case cnode.NodeType
                Case XmlNodeType.Element
                    Select Case cnode.Name
                        Case "LowestNewPrice", "LowestUsedPrice", "LowestCollectiblePrice", "Price"
                            oItem.RegistNode(NodeType.ntPrice, cnode.Name, cnode)
                        Case "TotalNew", "TotalUsed", "TotalCollectible"
                            oItem.RegistNode(NodeType.ntString, cnode.Name, cnode)
                    End Select
                Case Else
                    mMessage.DebPri("ParseOfferSummary : Node " & cnode.Name & ",Type=" & cnode.NodeType & ", Value=" & cnode.Value)
            End Select
        Next
    End Sub

End Module

''' <summary>
''' Walks the direct children of an item's XML node in document order and files each recognised
''' element into the shared clsItem instance. Simple values and several whole sub-trees go to
''' RegistNode with a NodeType tag that selects how they are stored. BrowseNodes, ItemAttributes,
''' Offers, OfferSummary and Subjects are handed to their own parse routines, which fill the same
''' item. Non-element children are only logged.
''' </summary>
Module mParseItem
    ''' <summary>
    ''' アイテム検索、ブラウジングノードID検索、リスト検索で使用する。
    ''' </summary>
    ''' <param name="node">ItemノードのXMLノード</param>
    ''' <param name="oItem">clsItemインスタンス</param>
    ''' <remarks></remarks>
    Public Sub ParseItem(ByVal node As Xml.XmlNode, ByVal oItem As clsItem)
        ' Only direct children are examined here; anything nested deeper is left to RegistNode or
        ' the sub-parsers.
        For Each child As Xml.XmlNode In node.ChildNodes
            Select Case child.NodeType
                Case Xml.XmlNodeType.Element
                    ' Name matching is case-sensitive, and an unlisted element name falls through
                    ' with no action and no log entry.
                    Select Case child.Name
                        Case "ASIN"
                            oItem.RegistNode(NodeType.ntString, child.Name, child)
                        ' These share ASIN's handling: each is stored as ntString under its own
                        ' element name.
                        Case "Binding", "DetailPageURL", "SalesRank"
                            oItem.RegistNode(NodeType.ntString, child.Name, child)
                        Case "ListmaniaLists"
                            ' This is registered under the singular name ListmaniaList, unlike the
                            ' other entries, which use the element name.
                            oItem.RegistNode(NodeType.ntListmania, "ListmaniaList", child)
                        ' Both review kinds use ntReview but stay apart, because the element name
                        ' is the key they are registered under.
                        Case "CustomerReviews", "EditorialReviews"
                            oItem.RegistNode(NodeType.ntReview, child.Name, child)
                        Case "SimilarProducts"
                            oItem.RegistNode(NodeType.ntSimilarProduct, child.Name, child)
                        Case "Tracks"
                            oItem.RegistNode(NodeType.ntTrack, child.Name, child)
                        Case "MediumImage"
                            oItem.RegistNode(NodeType.ntImageInfo, child.Name, child)
                        Case "ItemLinks"
                            oItem.RegistNode(NodeType.ntItemLink, child.Name, child)
                        Case "BrowseNodes"
                            ' These five elements are broken down by their own parsers instead of
                            ' being stored as a single node.
                            ParseBrowseNodes(child, oItem)
                        Case "ItemAttributes"
                            ParseItemAttributes(child, oItem)
                        Case "Offers"
                            ParseOffers(child, oItem)
                        Case "OfferSummary"
                            ParseOfferSummary(child, oItem)
                        Case "Subjects"
                            ParseSubjects(child, oItem)
                    End Select
                Case Else
                    ' Text, whitespace, comment and other non-element children are never stored;
                    ' only their name, node type and value are written to DebPri.
                    DebPri("ParseItem : Node " & child.Name & ",Type=" & child.NodeType & ", Value=" & child.Value)
            End Select
        Next
    End Sub

End Module

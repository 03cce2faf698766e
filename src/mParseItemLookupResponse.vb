' Parses an ItemLookup response to collect customer reviews into a clsReviews.
' ParseItemLookupResponse checks the root element, numbers each Items child from 1 and hands it to
' ParseReviewItems. That method routes Request children to ParseRequest in
' mParseItemSearchResponse and Item children to ParseReviewItem, where each CustomerReviews
' element is added to oReviews.
Imports System.Windows.Forms.Keys
Imports System.Web

Module mParseItemLookupResponse
    Public Function ParseItemLookupResponse(ByVal xmldoc As Xml.XmlDocument, ByVal oReviews As clsReviews) As Integer
        'メモ
        '  以下タグと、内部の解析    Item
        Dim oChild As Xml.XmlNode           '子要素
        Dim intItemsCount As Integer        'Itemsタグ要素カウント

        Dim tgtElement As Xml.XmlElement = xmldoc.DocumentElement
        ' The result is -1 for a document with no root, for an Errors root after handing it to
        ' ParseErrors, and for any other unexpected root name; otherwise it is 0.
        If tgtElement Is Nothing Then
            UsrMsg("ParseItemLookupResponse : Root Document is nothing.")
            Return -1
        End If
        Select Case tgtElement.Name
            Case "ItemLookupResponse"
            Case "Errors" '2022/2/2-最新API用
                ParseErrors(tgtElement, False)
                Return -1
            Case Else
                UsrMsg("ParseItemLookupResponse : Root Document Name is illegal - " & tgtElement.Name)
                Return -1
        End Select

        intItemsCount = 0
        For Each oChild In tgtElement.ChildNodes
            Select Case oChild.NodeType
                Case Xml.XmlNodeType.Element
                    Select Case oChild.Name
                        Case "OperationRequest"
                        Case "Items"
                            intItemsCount += 1
                            ' Errors found by ParseRequest update fields in
                            ' mParseItemSearchResponse, which only ParseItemSearchResponse resets,
                            ' and they do not change the 0 returned here.
                            ParseReviewItems(oChild, oReviews, intItemsCount)
                        Case Else
                            DebMsg("ParseItemLookupResponse : " & oChild.Name & " 未対応")
                    End Select
                Case Else
                    DebMsg("ParseItemLookupResponse : Child Node Type is illegal - " & oChild.NodeType)
            End Select
        Next
        Return 0
    End Function

    Private Sub ParseReviewItems(ByVal node As Xml.XmlNode, ByVal oReviews As clsReviews, ByVal intItemsCount As Integer)
        Dim child As Xml.XmlNode
        'ParseReviewItems : Node Items,Type=Element Type=Element Request=1 Item=2


        For Each child In node.ChildNodes
            Select Case child.NodeType
                Case Xml.XmlNodeType.Element
                    Select Case child.Name
                        Case "Request"
                            ' An intItemsCount of 2 or more makes ParseRequest hide NoExactMatches
                            ' errors for this Items block.
                            ParseRequest(child, oReviews, intItemsCount)
                        Case "Item"
                            ParseReviewItem(child, oReviews) '結果は INPUT だけ。OUT無し。
                        Case Else
                            DebMsg("ParseReviewItems : " & child.Name & " 未対応")
                    End Select
                Case Else
                    DebMsg("ParseReviewItems : Child Node Type is illegal - " & child.NodeType)
            End Select
        Next
    End Sub

    Private Sub ParseReviewItem(ByVal node As Xml.XmlNode, ByVal oReviews As clsReviews)
        Dim child As Xml.XmlNode
        For Each child In node.ChildNodes
            Select Case child.NodeType
                Case Xml.XmlNodeType.Element
                    Select Case child.Name
                        ' ASIN is accepted and ignored.
                        Case "ASIN"

                        Case "CustomerReviews"
                            ' The item argument comes from the global gviews, not from this
                            ' response.
                            oReviews.Add(child, oReviews.si, gviews.rv.oItem)
                        Case Else
                            ' Unhandled nodes here go to DebPri instead of DebMsg.
                            DebPri("ParseReviewItem : Node=" & child.Name & " 未対応。")
                    End Select
                Case Else
                    DebPri("ParseReviewItem : Node " & child.Name & ",Type=" & child.NodeType & ", Value=" & child.Value)
            End Select
        Next
    End Sub


End Module

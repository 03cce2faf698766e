''' <summary>
''' Extracts an item's category nodes and registers each one on the clsItem as an id-and-name
''' string. ParseBrowseNodes hands every BrowseNode child to ParseBrowseNode, which reads the id and
''' name and passes any Ancestors child to ParseBrowseNodeAncestors. That method calls
''' ParseBrowseNode again for each ancestor, so the two methods recurse up the whole ancestor chain.
''' </summary>
Module mParseBrowseNodes
    ' ParseItem : Node BrowseNodes,Type=Element Value=
    ''' <summary>
    ''' BrowseNodesノードを解析する
    ''' </summary>
    ''' <param name="node">BrowseNodesノードのXMLノード</param>
    ''' <param name="oItem">clsItemインスタンス</param>
    ''' <remarks></remarks>
    Public Sub ParseBrowseNodes(ByVal node As Xml.XmlNode, ByVal oItem As clsItem)
        Dim child As Xml.XmlNode
        For Each child In node.ChildNodes
            Select Case child.NodeType
                Case Xml.XmlNodeType.Element
                    Select Case child.Name
                        Case "BrowseNode"
                            ParseBrowseNode(child, oItem)
                        Case Else
                            DebMsg("ParseBrowseNodes : Node " & child.Name & " は処理しません。")
                    End Select
                Case Else
                    DebMsg("ParseBrowseNodes : Node " & child.Name & ",Type=" & child.NodeType & ", Value=" & child.Value)
            End Select
        Next
    End Sub

    'ParseItem : Node BrowseNode,Type=Element Value=
    'ParseItem : Node BrowseNode,Type=Element Value=
    'ParseItem : Node BrowseNode,Type=Element Value=

    ' BrowseNode
    '   BrowseNodeId                商品分野ID
    '   Name                        商品分野名
    '   Ancestors                   ルートノードからのパス
    '     BrowseNode                *
    '       BrowseNodeId            商品分野ID
    '       Name                    商品分野名
    Public Sub ParseBrowseNode(ByVal node As Xml.XmlNode, ByVal oItem As clsItem)
        Dim strBrowseNodeId As String = ""  '商品分野ID
        Dim strName As String = ""          '商品分野名
        Dim child As Xml.XmlNode
        For Each child In node.ChildNodes
            Select Case child.NodeType
                Case Xml.XmlNodeType.Element
                    Select Case child.Name
                        Case "BrowseNodeId"
                            ' Only the first non-empty BrowseNodeId is kept; an empty first value
                            ' leaves the variable empty, so a later tag can still fill it.
                            If Len(strBrowseNodeId) > 0 Then
                                DebMsg("ParseBrowseNode : BrowseNodeId タグが複数存在します。")
                            Else
                                strBrowseNodeId = child.InnerText
                            End If
                        Case "Name"
                            If Len(strName) > 0 Then
                                DebMsg("ParseBrowseNode : Name タグが複数存在します。")
                            Else
                                strName = child.InnerText
                            End If
                        Case "Ancestors"
                            ' Ancestors are registered inside this loop, while the node itself is
                            ' registered after it. So for a chain nested as
                            ' leaf/Ancestors/parent/Ancestors/root, the registration order is
                            ' root, parent, leaf.
                            ParseBrowseNodeAncestors(child, oItem)
                        ' These children are accepted without any message and without being read.
                        Case "Children", "IsCategoryRoot"
                        Case Else
                            DebMsg("ParseBrowseNode : Node " & child.Name & " は処理しません。")
                    End Select
                Case Else
                    DebMsg("ParseBrowseNode : Node " & child.Name & ",Type=" & child.NodeType & ", Value=" & child.Value)
            End Select
        Next
        Dim intError As Integer = 0
        ' A node missing either its id or its name is not registered, although its ancestors
        ' already have been.
        If Len(strBrowseNodeId) = 0 Then
            DebMsg("ParseBrowseNode : BrowseNodeId タグが存在しません。")
            intError += 1
        End If
        If Len(strName) = 0 Then
            DebMsg("ParseBrowseNode : Name タグが存在しません。(BrowseNodeId=" & strBrowseNodeId & ")")
            intError += 1
        End If

        If intError = 0 Then
            ' The string is the id, a tab, a space, then the name: id 100 and name Books give
            ' "100", a tab, then " Books".
            Dim strTemp As String = strBrowseNodeId & vbTab & " " & strName
            oItem.RegistNodeBN(NodeType.ntStrings, "BrowseNode", strTemp)
        End If
    End Sub

    ' ParseItem : Node Ancestors,Type=Element Value=
    Public Sub ParseBrowseNodeAncestors(ByVal node As Xml.XmlNode, ByVal oItem As clsItem)
        Dim child As Xml.XmlNode
        For Each child In node.ChildNodes
            Select Case child.NodeType
                Case Xml.XmlNodeType.Element
                    Select Case child.Name
                        Case "BrowseNode"
                            ' Each ancestor is parsed as a full BrowseNode, so its own Ancestors
                            ' child, if present, recurses further.
                            ParseBrowseNode(child, oItem)
                        Case Else
                            DebMsg("ParseBrowseNodeAncestors : Node " & child.Name & " は処理しません。")
                    End Select
                Case Else
                    DebMsg("ParseBrowseNodeAncestors : Node " & child.Name & ",Type=" & child.NodeType & ", Value=" & child.Value)
            End Select
        Next
    End Sub
End Module

' Copies item attribute elements into a clsItem. For each known element name it chooses how
' RegistNode should read the node: as a plain string, a value with a unit, repeated strings, a
' creator or a price. Element names not listed here are skipped without a log entry, while
' non-element children are logged.
Imports System.Xml

Module mParseItemAttributes

    Sub ParseItemAttributes(ByVal node As XmlNode, ByVal oItem As clsItem)
        For Each cnode As XmlNode In node.ChildNodes
            Select Case cnode.NodeType
                Case XmlNodeType.Element
                    Select Case cnode.Name
                        Case "Binding", "Title", "Label", "Publisher"
                            oItem.RegistNode(NodeType.ntString, cnode.Name, cnode)
                        Case "NumberOfDiscs", "NumberOfPages", "ReleaseDate", "PublicationDate", "RegionCode", "OperatingSystem", "Platform", "Manufacturer", "Model"
                            oItem.RegistNode(NodeType.ntString, cnode.Name, cnode)
                        Case "RunningTime"
                            oItem.RegistNode(NodeType.ntUnitValue, cnode.Name, cnode)
                        ' These names can occur several times for one item, so they are registered
                        ' as a string list rather than a single value.
                        Case "Author", "Artist", "Director", "Actor", "Format"
                            oItem.RegistNode(NodeType.ntStrings, cnode.Name, cnode)
                        Case "Creator"
                            oItem.RegistNode(NodeType.ntCreator, cnode.Name, cnode)
                        Case "ListPrice"
                            oItem.RegistNode(NodeType.ntPrice, cnode.Name, cnode)
                    End Select
                Case Else
                    mMessage.DebPri("ParseItemAttributes : Node " & cnode.Name & ",Type=" & cnode.NodeType & ", Value=" & cnode.Value)
            End Select
        Next
    End Sub
End Module

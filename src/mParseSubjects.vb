' Registers every Subject element of a subject list on a clsItem as a string list under the key
' "Subject". Anything else, element or not, is logged rather than stored.
Imports System.Xml

Module mParseSubjects

    Sub ParseSubjects(ByVal node As XmlNode, ByVal oItem As clsItem)
        For Each cnode As XmlNode In node.ChildNodes
            Select Case cnode.NodeType
                Case XmlNodeType.Element
                    Select Case cnode.Name
                        Case "Subject"
                            oItem.RegistNode(NodeType.ntStrings, cnode.Name, cnode)
                        Case Else
                            mMessage.DebMsg("ParseSubjects : Node " & cnode.Name & ",Type=" & cnode.NodeType & ", Value=" & cnode.Value)
                    End Select
                Case Else
                    mMessage.DebMsg("ParseSubjects : Node " & cnode.Name & ",Type=" & cnode.NodeType & ", Value=" & cnode.Value)
            End Select
        Next
    End Sub

End Module

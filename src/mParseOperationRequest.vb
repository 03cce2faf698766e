' Reads the OperationRequest element of a response into a clsOperationRequest and returns how many
' Errors blocks it held. Each call increments the request's intCount, so arguments are collected
' only the first time a given object is parsed. ParseArguments then stores each Argument's Name
' and Value through oArguments.AddValue.
Imports System.Xml

Module mParseOperationRequest

    Function ParseOperationRequest(ByVal node As XmlNode, ByVal oOperationRequest As clsOperationRequest) As Integer
        Dim intErrorCount As Integer = 0
        Dim cnode As XmlNode
        oOperationRequest.intCount += 1
        For Each cnode In node.ChildNodes
            Select Case cnode.NodeType
                Case XmlNodeType.Element
                    Select Case cnode.Name
                        ' Header, request id and timing elements are recognised and skipped. Only
                        ' unlisted names reach the log.
                        Case "HTTPHeaders"
                        Case "RequestId"
                        Case "Arguments"
                            ' 最初の Argument を覚えておく。他のをパースされるのが煩わしいため
                            If oOperationRequest.intCount = 1 Then
                                ParseArguments(cnode, oOperationRequest)
                            End If
                        Case "RequestProcessingTime"
                        Case "Errors"
                            Dim awsErrors As New clsAwsErrors(cnode)
                            awsErrors.ShowMessage()
                            ' This counts Errors elements, not individual errors: one block
                            ' holding three errors adds one. A return of zero means no Errors
                            ' element was found.
                            intErrorCount += 1

                        Case Else
                            mMessage.DebMsg("ParseOperationRequest : " & cnode.Name & " 未対応")
                    End Select
                Case Else
                    mMessage.DebMsg("ParseOperationRequest : Child Node Type is illegal - " & cnode.NodeType)
            End Select
        Next

        Return intErrorCount

    End Function

    Private Sub ParseArguments(ByVal node As XmlNode, ByVal oOperationRequest As clsOperationRequest)
        Dim cnode As XmlNode
        Dim strName As String
        Dim strValue As String
        For Each cnode In node.ChildNodes
            Select Case cnode.NodeType
                Case XmlNodeType.Element
                    Select Case cnode.Name
                        Case "Argument"
                            ' Name and Value are read from the element's attributes, not from its
                            ' child text.
                            strName = mParseHelper.GetNodeAttribute(cnode, "Name")
                            strValue = mParseHelper.GetNodeAttribute(cnode, "Value")
                            oOperationRequest.oArguments.AddValue(strName, strValue)
                        Case Else
                            mMessage.DebMsg("ParseArguments : " & cnode.Name & " 未対応")
                    End Select
                Case Else
                    mMessage.DebMsg("ParseArguments : Child Node Type is illegal - " & cnode.NodeType)

            End Select
        Next
    End Sub

End Module

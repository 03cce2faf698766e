' Turns an Errors element into user feedback. ParseErrors hands each Error child to ParseError,
' which reads its Code and Message and then does one of three things: suppresses the error, routes
' an invalid signature to ConfirmInvalidSignature, or shows a message box.
' gblnInvalidSignatureOccured stays set once any invalid signature has been seen.
Imports System.Xml

Module mParseErrors
    Public gblnInvalidSignatureOccured As Boolean = False

    Sub ParseErrors(ByVal node As XmlNode, Optional ByVal blnIgnoreNoExactMatches As Boolean = False)

        ' Element children other than Error are ignored silently. Text, comments and other
        ' non-element nodes are only logged.
        For Each cnode As XmlNode In node.ChildNodes
            Select Case cnode.NodeType
                Case XmlNodeType.Element
                    Select Case cnode.Name
                        Case "Error"
                            ParseError(cnode, blnIgnoreNoExactMatches)
                    End Select
                Case Else
                    mMessage.DebMsg("ParseErrors : Child Node Type is illegal - " & cnode.NodeType)
            End Select
        Next
    End Sub

    Private Sub ParseError(ByVal node As XmlNode, ByVal blnIgnoreNoExactMatches As Boolean)
        Dim strCode As String = ""
        Dim strMessage As String = ""
        For Each cnode As XmlNode In node.ChildNodes
            Select Case cnode.NodeType
                Case XmlNodeType.Element
                    Select Case cnode.Name
                        Case "Code"
                            ' If Code or Message appears more than once, the last one wins. A
                            ' missing one keeps its initial value.
                            strCode = cnode.InnerText
                        Case "Message"
                            strMessage = cnode.InnerText
                    End Select
                Case Else
                    mMessage.DebMsg("ParseError : Child Node Type is illegal - " & cnode.NodeType)
            End Select
        Next

        '
        ' エラーのフィルタリング
        '

        Select Case strCode
            Case "AWS.ECommerceService.NoExactMatches"
                ' With the flag off, NoExactMatches falls through to the ordinary message box.
                If blnIgnoreNoExactMatches Then
                    Exit Sub
                End If
            Case "AWS.InvalidSignature"
                ConfirmInvalidSignature()
                Exit Sub
        End Select

        Const strCaption = "AWS Error"

        ' Example: code X and message Y display as "[X]", a line break, then "Y".
        Dim s As String = "[" & strCode & "]" & vbCrLf & strMessage
        MessageBox.Show(s, strCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    End Sub

    Public Sub ConfirmInvalidSignature()
        ' The flag is raised before the user is asked, so it stays set whatever the answer.
        gblnInvalidSignatureOccured = True
        Dim s As String = ""
        s &= "アクセスキーが変更されている可能性があります。" & vbCrLf
        s &= "本プログラムのホームページで最新情報を確認してください。" & vbCrLf
        s &= "本プログラムのホームページを表示しますか。" & vbCrLf

        If mMessage.ConfirmYesNo(s, MessageBoxIcon.Hand) Then
            mHomePage.BrowseHomepage()
        End If

    End Sub

End Module

' Turns an AWS error response into objects and shows them. clsAwsErrors reads an Errors node and
' builds one clsAwsError for each Error element child, and each of those reads its own Code and
' Message children. Callers choose which codes to show by passing an exclusion list to
' ShowMessage. IsNoExactMatchesError tests whether every code is the NoExactMatches code, and
' GetErrorList collects the codes so later repeats can be hidden.
Option Explicit On

Imports System.Collections.Generic

Public Class clsAwsError
    Public strCode As String
    Public strMessage As String

    Sub New(ByVal node As Xml.XmlNode)
        ' Both fields start empty, so a node with the wrong name, or one lacking Code or Message,
        ' still yields an object; ShowMessage then shows "[]" and a blank message.
        strCode = ""
        strMessage = ""

        If node.Name <> "Error" Then
            DebMsg(Me, "New : node.Name=" & node.Name & " は不正。")
            Exit Sub
        End If

        Dim child As Xml.XmlNode
        For Each child In node.ChildNodes
            Select Case child.NodeType
                Case Xml.XmlNodeType.Element
                    Select Case child.Name
                        Case "Code"
                            strCode = child.InnerText
                        Case "Message"
                            strMessage = child.InnerText
                        Case Else
                            DebMsg(Me, "New : " & child.Name & " 未対応")
                    End Select
                Case Else
                    DebMsg(Me, "New : Child Node Type is illegal - " & child.NodeType)
            End Select
        Next
    End Sub

    Sub ShowMessage()
        Dim strTitle As String = "AWS Error"
        Dim strMsg As String

        strMsg = "[" & strCode & "]" & ControlChars.CrLf & strMessage

        MessageBox.Show(strMsg, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub
End Class

Public Class clsAwsErrors
    ''' <summary>
    ''' Nothing ever adds to this list, so the no-argument ShowMessage excludes nothing and shows
    ''' every error.
    ''' </summary>
    Private m_lstAwsError As New List(Of clsAwsError)
    Private m_lst As New List(Of String)

    Sub New(ByVal node As Xml.XmlNode)
        If node.Name <> "Errors" Then
            DebMsg(Me, "New : node.Name=" & node.Name & " は不正。")
            Exit Sub
        End If
        Dim child As Xml.XmlNode
        For Each child In node.ChildNodes
            Select Case child.NodeType
                Case Xml.XmlNodeType.Element
                    Select Case child.Name
                        ' Other element children are skipped without any message, unlike
                        ' non-element children.
                        Case "Error"
                            m_lstAwsError.Add(New clsAwsError(child))
                    End Select
                Case Else
                    DebMsg(Me, "New : Child Node Type is illegal - " & child.NodeType)
            End Select
        Next
    End Sub

    Sub Clear()
        m_lstAwsError.Clear()
    End Sub

    '全てのエラーを表示
    Sub ShowMessage()
        ShowMessage(m_lst)
    End Sub

    '引数で指定されたエラーを除いてエラーを表示
    Sub ShowMessage(ByVal lstExceptCode As List(Of String))
        For Each err As clsAwsError In m_lstAwsError
            If lstExceptCode.Contains(err.strCode) = False Then
                err.ShowMessage()
            End If
        Next
    End Sub

    '特定エラーならtrue
    Function IsNoExactMatchesError() As Boolean
        ' The result is True only if every code equals NoExactMatches; with no errors at all the
        ' loop never runs and the result is also True.
        For Each err As clsAwsError In m_lstAwsError
            If err.strCode <> "AWS.ECommerceService.NoExactMatches" Then
                Return False
            End If
        Next
        Return True
    End Function

    '全てのエラーコードをListで返す（他のエラーと同じエラーが連続した場合の対応）
    Function GetErrorList() As List(Of String)
        ' Codes come back in document order, duplicates included.
        Dim lstErr As New List(Of String)
        For Each err As clsAwsError In m_lstAwsError
            lstErr.Add(err.strCode)
        Next
        Return lstErr
    End Function
End Class

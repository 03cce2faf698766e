' Reads one ItemLink element into a description and URL pair, exposed read-only for lookup by
' clsItemLinks.
Imports System
Imports System.Xml

Public Class clsItemLink
    ''' <summary>
    ''' Both fields start as "", so a missing child or a rejected node yields empty strings rather
    ''' than Nothing; a Nothing description would make the dictionary in clsItemLinks throw when
    ''' used as a key.
    ''' </summary>
    Private m_strDescription As String = ""
    Private m_strURL As String = ""

    Public Sub New(ByVal node As XmlNode)
        ' A node with another name returns early with both fields empty.
        If (node.Name <> "ItemLink") Then
            DebMsg(Me, "New : node.Name=" + node.Name + " は不正。")
            Return
        End If
        For Each e As XmlNode In node.ChildNodes
            Select Case e.NodeType
                Case XmlNodeType.Element
                    Select Case e.Name
                        Case "Description"
                            m_strDescription = e.InnerText
                        Case "URL"
                            m_strURL = e.InnerText
                        Case Else
                            DebMsg(Me, "New : " + e.Name + " 未対応")
                    End Select
                Case Else
                    DebMsg(Me, "New : Child Node Type is illegal - " & e.NodeType)
            End Select
        Next
    End Sub

    Public ReadOnly Property strDescription() As String
        Get
            Return m_strDescription
        End Get
    End Property

    Public ReadOnly Property strURL() As String
        Get
            Return m_strURL
        End Get
    End Property

End Class

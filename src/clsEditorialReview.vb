' Builds an editorial review from an XML element, storing its source, body and link-suppression
' flag, and answers two display keys. The body goes to the base class so that EditContent can
' place it under a Source header.
Imports System
Imports System.Xml

Public Class clsEditorialReview
    Inherits clsReview

    Private m_strSource As String
    Private m_IsLinkSuppressed As String

    Public Sub New(ByVal node As XmlNode)
        For Each e As XmlNode In node.ChildNodes
            Select Case e.NodeType
                Case XmlNodeType.Element
                    Select Case e.Name
                        Case "Source"
                            m_strSource = e.InnerText
                        Case "Content"
                            p_strContent = e.InnerText
                        Case "IsLinkSuppressed"
                            m_IsLinkSuppressed = e.InnerText
                            ' Only "0" is expected; any other value is logged but still kept.
                            Select Case (m_IsLinkSuppressed)
                                Case "0"
                                Case Else
                                    DebMsg(Me, "New : IsLinkSuppressed value found - " + m_IsLinkSuppressed)
                            End Select
                        Case Else
                            DebMsg(Me, "New : " + e.Name + " 未対応")
                    End Select
                Case Else
                    DebMsg(Me, "New : Child Node Type is illegal - " & e.NodeType)
            End Select
        Next
    End Sub
    ''' <summary>
    ''' There is no fallback: any key other than Summary and Content returns an empty string.
    ''' Summary shows the source name.
    ''' </summary>
    Public Overrides Function GetValue(ByVal strKey As String) As String
        Dim strValue As String = ""
        Dim strBuf As String

        Select Case strKey
            Case "Summary"
                strValue = m_strSource
            Case "Content"
                strBuf = ""
                strBuf += "Source: " + m_strSource + vbCrLf
                strValue = EditContent(strBuf)
        End Select
        Return strValue
    End Function
End Class

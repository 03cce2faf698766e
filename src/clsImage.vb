' Holds the URL and size text of a medium-size image parsed from XML. ParseXml accepts only a
' MediumImage element and copies its URL, Height and Width children. It runs UnitCheck on each
' dimension to log the unit attribute.
Imports System
Imports System.Xml
Imports System.Drawing

Public Class clsImage
    Private m_strUrl As String
    Private m_strHeight As String
    Private m_strWidth As String
    ''' <summary>
    ''' Image data is not assigned by ParseXml.
    ''' </summary>
    Public image_data As Image

    Public Sub ParseXml(ByVal node As XmlNode)
        ' Any other element name leaves every field unset.
        If (node.Name <> "MediumImage") Then
            DebMsg(Me, "ParseXml : node.Name=" + node.Name + " 未対応。")
            Return
        End If
        For Each e As XmlNode In node.ChildNodes
            Select Case e.NodeType
                Case XmlNodeType.Element
                    Select Case e.Name
                        Case "URL"
                            m_strUrl = e.InnerText
                        Case "Height"
                            UnitCheck(e)
                            ' Dimensions are kept as text, without conversion to numbers.
                            m_strHeight = e.InnerText
                        Case "Width"
                            UnitCheck(e)
                            m_strWidth = e.InnerText
                        Case Else
                            DebMsg(Me, "ParseXml : " + e.Name + " 未対応")
                    End Select
                Case Else
                    DebMsg(Me, "ParseXml : Child Node Type is illegal - " & e.NodeType)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Logs when the element has exactly one attribute and its value is "Pixels", and logs the
    ''' count when there is not exactly one attribute; it never stops parsing.
    ''' </summary>
    Private Sub UnitCheck(ByVal node As XmlNode)
        Dim intCnt As Integer = node.Attributes.Count
        If (intCnt = 1) Then
            If (node.Attributes(0).Value = "Pixels") Then
                DebMsg(Me, "UnitCheck : e.Attributes(0).Value=" + node.Attributes(0).Value)
            End If
        Else
            DebMsg(Me, "UnitCheck : e.Attributes.Count=" + CStr(node.Attributes.Count))
        End If
    End Sub

    Public ReadOnly Property strUrl() As String
        Get
            Return m_strUrl
        End Get
    End Property

End Class

' Reads one price element into its amount, currency code and formatted text, all kept as strings.
Imports System
Imports System.Xml

Public Class clsPrice
    Public strName As String
    Public strAmount As String
    Public strCurrencyCode As String
    Public FormattedPrice As String

    Public Sub New(ByVal node As XmlNode)
        ' The element's own name is stored, so one class serves differently named price elements
        ' and callers can tell them apart.
        strName = node.Name
        For Each e As XmlNode In node.ChildNodes
            Select Case e.NodeType
                Case XmlNodeType.Element
                    Select Case e.Name
                        Case "Amount"
                            strAmount = e.InnerText
                        Case "CurrencyCode"
                            strCurrencyCode = e.InnerText
                        Case "FormattedPrice"
                            FormattedPrice = e.InnerText
                            ' The full-width yen sign in the formatted price is replaced by a
                            ' backslash; all other text is left as it is.
                            FormattedPrice = Replace(FormattedPrice, "￥", "\")
                        Case Else
                            DebMsg(Me, "New : " + e.Name + " 未対応")
                    End Select
                Case Else
                    DebMsg(Me, "New : Child Node Type is illegal - " & e.NodeType)
            End Select
        Next
    End Sub
End Class

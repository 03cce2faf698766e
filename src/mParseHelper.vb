' Reads one attribute of an XML node as a string and returns an empty string when the attribute is
' absent. Callers cannot tell an absent attribute from an empty one.
Option Explicit On
Option Strict On
Imports System.Xml
Module mParseHelper
    ''' <summary>
    ''' XmlNodeから属性値を取得
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="strAttributeName"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 属性を取得するネストが深かったのでXMLの主に属性を取得するための関数を作成,整理しました
    ''' </remarks>
    Public Function GetNodeAttribute(ByVal node As XmlNode, ByVal strAttributeName As String) As String
        Dim xnAttribute As XmlNode
        ' Attributes is Nothing for nodes that are not elements, so node must be an element.
        xnAttribute = node.Attributes.GetNamedItem(strAttributeName)
        If xnAttribute IsNot Nothing Then
            Return xnAttribute.Value
        Else
            Return ""
        End If
    End Function

End Module

' Builds one version record from an XML element and later answers whether the program may run. The
' Number attribute becomes the version string. A Message child supplies the text, and its Level
' attribute picks the message box icon. An Excutable child of 0 or 1 decides whether running is
' allowed. Every field starts with a default, so an element with no children shows nothing and
' permits running.
Imports System.Xml

''' ------------------------------------------------------------------
''' <version>1.7.0m</version>
''' <date> 9/12/2006 </date>
''' <history></history>
''' ------------------------------------------------------------------
Public Class clsVersionInfo

#Region "Member"
    Private m_strVersion As String
    Private m_strMessage As String
    Private m_oMessageBoxIcon As MessageBoxIcon
    Private m_blnExcutable As Boolean
#End Region

#Region "Property"
    Public ReadOnly Property strVersion() As String
        Get
            strVersion = m_strVersion
        End Get
    End Property
#End Region

    Public Sub New(ByVal node As XmlNode)
        Dim child As XmlNode

        m_strVersion = ""
        m_strMessage = ""
        m_oMessageBoxIcon = MessageBoxIcon.None
        ' These defaults hold unless a matching child element overrides them.
        m_blnExcutable = True

        ' バージョン Number 属性を取り出し
        m_strVersion = GetNodeAttribute(node, "Number")

        ' 子ノード処理
        For Each child In node.ChildNodes
            Select Case child.NodeType
                Case XmlNodeType.Element
                    Select Case child.Name
                        Case "Message"
                            Dim strLevel As String

                            '　メッセージ処理
                            m_strMessage = child.InnerText
                            strLevel = GetNodeAttribute(child, "Level")
                            Select Case strLevel
                                Case "Information"
                                    m_oMessageBoxIcon = MessageBoxIcon.Information
                                Case "Warning"
                                    m_oMessageBoxIcon = MessageBoxIcon.Warning
                                Case "Error"
                                    m_oMessageBoxIcon = MessageBoxIcon.Error
                                ' An unknown or missing Level is only logged; the icon stays None,
                                ' or keeps an earlier Message child's icon, and the text is still
                                ' kept.
                                Case Else
                                    DebMsg(Me, "New : strLevel=" & strLevel & " 未対応。")
                            End Select

                        Case "Excutable" ' 実行可不可情報
                            Select Case child.InnerText
                                Case "0"
                                    m_blnExcutable = False
                                Case "1"
                                    m_blnExcutable = True
                                ' Anything other than exactly "0" or "1" is logged and treated as
                                ' runnable; for example, "2", "yes" or " 0" with a space all allow
                                ' running.
                                Case Else
                                    DebMsg(Me, "New : child.Name=" & child.Name _
                                        & ", child.InnerText=" & child.InnerText & " は不正。")
                                    m_blnExcutable = True
                            End Select


                        ' Unknown element names are ignored without logging.
                        Case Else ' 未定義のタグ
                    End Select

                ' Comments are skipped silently; any other node type, such as text directly inside
                ' the element, is logged with its numeric node type.
                Case XmlNodeType.Comment ' コメント タグ
                Case Else
                    DebMsg(Me, "New : Child Node Type is illegal - " & child.NodeType)
            End Select

        Next child
    End Sub

    Public Sub ShowMessage()
        ' An empty message shows no box at all, so an entry can carry only the Excutable flag.
        If Len(m_strMessage) > 0 Then
            MessageBox.Show(m_strMessage, "AmazonBCVSearch", _
                MessageBoxButtons.OK, m_oMessageBoxIcon)
        End If
    End Sub

    Public Function isExcutable() As Boolean
        isExcutable = m_blnExcutable
    End Function

End Class

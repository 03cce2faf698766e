''' <summary>
''' Menu commands that change options. clsCmdSetOptionLocale passes the names JP, US or UK to
''' mOption.opt.SetLocale and only logs other names. clsCmdSetOptionSubList is built with an item
''' and name; each excute sets that sub list option to the opposite of the menu item's current
''' Checked state through mOption.opt.SetSubList.
''' </summary>
Public Class clsCmdSetOptionLocale
    Inherits clsCommand
    Public Overrides Sub excute(ByVal strName As String, ByVal oMenuItem As System.Windows.Forms.ToolStripMenuItem)
        Select Case strName
            Case "JP", "US", "UK"
                mOption.opt.SetLocale(strName)
            Case Else
                mMessage.DebMsg(Me, "excute : strName=" & strName & " 未対応。")
        End Select
    End Sub
End Class
Public Class clsCmdSetOptionSubList
    Inherits clsCommand
    Private m_strItem As String
    Private m_strName As String

    Public Sub New(ByVal strItem As String, ByVal strName As String)
        m_strItem = strItem
        m_strName = strName
    End Sub
    Public Overrides Sub excute(ByVal strTag As String, ByVal oMenuItem As System.Windows.Forms.ToolStripMenuItem)
        Dim blnNewValue As Boolean
        ' An unknown tag is only logged and the toggle below still runs; the tag is never passed
        ' to SetSubList.
        Select Case strTag
            Case "BookAuthor"
            Case "BookPublisher"
            Case "BookFormat"
            Case "BookBinding"
            Case "BookSubject"
            Case "BookBrowseNode"
            Case "CDArtist"
            Case "CDLabel"
            Case "CDFormat"
            Case "CDBinding"
            Case "CDBrowseNode"
            Case "VideoDirector"
            Case "VideoActor"
            Case "VideoPublisher"
            Case "VideoFormat"
            Case "VideoBinding"
            Case "VideoBrowseNode"
            Case Else
                mMessage.DebMsg(Me, "excute : strName=" & strTag & " 未対応。")
        End Select

        ' An unchecked item turns the option on and a checked one turns it off; the menu check
        ' mark itself is not changed here.
        If oMenuItem.Checked Then
            blnNewValue = False
        Else
            blnNewValue = True
        End If

        mOption.opt.SetSubList(m_strItem, m_strName, blnNewValue)

    End Sub
End Class

' Represents user-created lists attached to an item and offers them as a dropdown menu.
' clsListmaniaLists.ParseXml reads each ListmaniaList child, keeps only entries with both an ID
' and a name, and pairs each entry with the item's locale. Each clsListmaniaList then serves as a
' menu item. Its text is the list name, and its command opens the URL that the locale builds from
' the list ID. The menu side reads entries by index through getMenuItem, in the order they were
' added.
Imports System
Imports System.Xml

Public Class clsListmaniaList
    Implements IMenuItem

    ''' <summary>
    ''' Public fields set by the constructor; the locale is kept so that the URL can be built each
    ''' time getMenuCommand is called.
    ''' </summary>
    Public strListId As String
    Public strListName As String
    Public oLocale As clsAmazonLocale

    Public Sub New(ByVal p_strListId As String, ByVal p_strListName As String, ByVal p_oLocale As clsAmazonLocale)
        strListId = p_strListId
        strListName = p_strListName
        oLocale = p_oLocale
    End Sub

    Public Function getMenuText() As String Implements IMenuItem.getMenuText
        Return strListName
    End Function

    ''' <summary>
    ''' Builds a new open-URL command on every call from the stored list ID and locale.
    ''' </summary>
    Public Function getMenuCommand() As clsCommand Implements IMenuItem.getMenuCommand
        Return New clsCmdOpenUrl(oLocale.GetListmaniaUrl(strListId))
    End Function

    ''' <summary>
    ''' Every list entry is always enabled.
    ''' </summary>
    Public ReadOnly Property blnEnable() As Boolean Implements IMenuItem.blnEnable
        Get
            Return True
        End Get
    End Property

End Class
Public Class clsListmaniaLists
    Implements System.Collections.IEnumerable, IDropdownMenu

    ''' <summary>
    ''' Entries in insertion order, which is document order when filled by ParseXml.
    ''' </summary>
    Private m_arrListmaniaList As List(Of clsListmaniaList)

    Public Sub New()
        m_arrListmaniaList = New List(Of clsListmaniaList)
    End Sub

    Public Sub Add(ByVal strListId As String, ByVal strListName As String, ByVal oLocale As clsAmazonLocale)
        m_arrListmaniaList.Add(New clsListmaniaList(strListId, strListName, oLocale))
    End Sub

    ''' <summary>
    ''' Walks the children of a lists element; only ListmaniaList children are parsed and others are
    ''' logged. The item supplies the locale for every entry.
    ''' </summary>
    Public Sub ParseXml(ByVal node As XmlNode, ByVal oItem As clsItem)
        For Each e As XmlNode In node.ChildNodes
            Select Case (e.NodeType)
                Case XmlNodeType.Element
                    Select Case (e.Name)
                        Case "ListmaniaList"
                            ParseXml_ListmaniaList(e, oItem)
                        Case Else
                            DebMsg(Me, "ParseXml : " + e.Name + " 未対応")
                    End Select
                Case Else
                    DebMsg(Me, "ParseXml : Child Node Type is illegal - " & e.NodeType)
            End Select
        Next
    End Sub

    Public Sub ParseXml_ListmaniaList(ByVal node As XmlNode, ByVal oItem As clsItem)
        Dim intErrCnt As Integer
        Dim strListId As String = ""
        Dim strListName As String = ""

        ' Both the ID and the name are checked before deciding, so each missing part gets its own
        ' log line; for example, an entry with a name but no ID logs once and is skipped.
        intErrCnt = 0
        For Each e As XmlNode In node.ChildNodes
            Select Case (e.NodeType)
                Case XmlNodeType.Element
                    Select Case (e.Name)
                        Case "ListId"
                            strListId = e.InnerText
                        Case "ListName"
                            strListName = e.InnerText
                        Case Else
                            DebMsg(Me, "ParseXml_ListmaniaList : " + e.Name + " 未対応")
                    End Select
                Case Else
                    DebMsg(Me, "ParseXml_ListmaniaList : Child Node Type is illegal - " & e.NodeType)
            End Select
        Next
        If (Len(strListId) = 0) Then
            DebMsg(Me, "ParseXml_ListmaniaList : ListId is nothing.")
            intErrCnt += 1
        End If
        If (Len(strListName) = 0) Then
            DebMsg(Me, "ParseXml_ListmaniaList : ListName is nothing.")
            intErrCnt += 1
        End If
        ' Entries are added only when both values are non-empty. If a child tag repeats, the later
        ' value has already overwritten the earlier one.
        If (intErrCnt = 0) Then
            Add(strListId, strListName, oItem.oLocale)
        End If
    End Sub

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Dim oEnum As System.Collections.IEnumerator
        oEnum = m_arrListmaniaList.GetEnumerator
        Return oEnum
    End Function

    ''' <summary>
    ''' Returns a new list of the names in entry order; changing it does not affect the collection.
    ''' </summary>
    Public Function GetList() As List(Of String)
        Dim arr As New List(Of String)
        Dim oListmaniaList As clsListmaniaList
        For Each oListmaniaList In m_arrListmaniaList
            arr.Add(oListmaniaList.strListName)
        Next
        Return arr
    End Function

    Public Function Count() As Integer Implements IDropdownMenu.Count
        Return m_arrListmaniaList.Count
    End Function

    ''' <summary>
    ''' The menu caption is a fixed string, independent of the entries.
    ''' </summary>
    Public Function getMenuText() As String Implements IDropdownMenu.getMenuText
        Return "ListmaniaList"
    End Function

    ''' <summary>
    ''' Indexes that are negative or at least Count are logged and return Nothing, so valid indexes
    ''' run from 0 to Count - 1.
    ''' </summary>
    Public Function getMenuItem(ByVal index As Integer) As IMenuItem Implements IDropdownMenu.getMenuItem
        If (index < 0) Or (index >= m_arrListmaniaList.Count) Then
            DebMsg(Me, "getMenuItem : index=" + CStr(index) + " は不正。")
            Return Nothing
        End If
        Return m_arrListmaniaList(index)
    End Function
End Class

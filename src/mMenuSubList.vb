' Builds and shows a Check All / Uncheck All popup for the current sub list directly on a
' ContextMenuStrip, with items tagged by plain strings. MenuSubList stores the sub list's view in
' m_lvwSubList, and MenuItemClick acts on that stored view. The menu must therefore be shown
' before any click is handled.
Option Explicit On
Option Strict On
Imports System.Windows.Forms
''' <summary>
''' ListDelegateモジュールから分離
''' </summary>
''' <remarks></remarks>
Module mMenuSubList
    '定数
    Private Const strTagCheckAll As String = "CheckAll"
    Private Const strTagUncheckAll As String = "UncheckAll"

    '汎用変数
    Private m_lvwSubList As asListView 'メニュー処理用のsublist
    ''' <summary>
    ''' SubList(lvwSubList)を右クリックした時に表示するメニュー
    ''' </summary>
    ''' <param name="dummy">使用しない</param>
    ''' <param name="pt"></param>
    Public Sub MenuSubList(ByVal dummy As Object, ByVal pt As Point)
        Dim EventHandlerDelegate As System.EventHandler


        Dim objContextMenuStrip As New ContextMenuStrip

        EventHandlerDelegate = New System.EventHandler(AddressOf MenuItemClick)

        Dim cur_sub_view As clsSubView
        cur_sub_view = clview.csub()
        ' With no current sub view, the menu is not shown at all.
        If cur_sub_view Is Nothing Then Exit Sub
        m_lvwSubList = cur_sub_view.LV
        ' Check All is disabled when isCheckedAll(True) holds, and Uncheck All is disabled when
        ' isCheckedAll(False) holds.
        objContextMenuStrip.ShowImageMargin = False
        'Enableか？
        objContextMenuStrip.Items.Add(CreateMenuItem("Check All", EventHandlerDelegate, _
                                                     strTagCheckAll, Not m_lvwSubList.isCheckedAll(True)))
        objContextMenuStrip.Items.Add(CreateMenuItem("Uncheck All", EventHandlerDelegate, _
                                                     strTagUncheckAll, Not m_lvwSubList.isCheckedAll(False)))

        ' Released once closed and the clicked entry's Click has run.
        AddHandler objContextMenuStrip.Closed, Sub() objContextMenuStrip.BeginInvoke(New MethodInvoker(AddressOf objContextMenuStrip.Dispose))
        objContextMenuStrip.Show(pt, ToolStripDropDownDirection.Right)
    End Sub


    ''' <summary>
    ''' メニュークリック時に呼ばれる関数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub MenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim menuItem As ToolStripItem = CType(sender, ToolStripItem)
        Dim strTagName As String = CStr(menuItem.Tag)

        ' Tags are matched against the constants used to build the items. An unknown tag is
        ' reported and returns before the filter button status is refreshed.
        Select Case strTagName
            Case strTagCheckAll
                'Check All
                m_lvwSubList.CheckAll(True)
            Case strTagUncheckAll
                'Uncheck All
                m_lvwSubList.CheckAll(False)
            Case Else
                DebMsg("MenuItemClick : Tag=" & strTagName & " 未対応。")
                Exit Sub
        End Select
        ' The sub view is fetched again here rather than reused from MenuSubList.
        clview.csub().SetFilterButtonStatus()
    End Sub
End Module

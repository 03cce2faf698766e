' Builds and shows a one-shot popup menu in which each clickable entry runs a clsCommand. Callers
' fill it with AddMenu, AddSeparator, AddDropdownMenu or AddFoldColumnMenu, then call Show. Every
' clickable item comes from CreateMenuItem, which stores the name and command in a clsTagMenuItem
' tag and hooks the shared click handler. MenuItemClick reads that tag back and runs the command.
' The strip is disposed after it closes, so an instance is filled and shown once.
Option Explicit On
Option Strict On
Imports System.Windows.Forms
''' <summary>
''' ポップアップメニューを作成・表示
''' </summary>
Public Class clsPopupMenu
    Private m_oContextMenuStrip As New ContextMenuStrip
    ''' <summary>
    ''' One delegate instance is reused for every item, dropdown children included. All clicks
    ''' therefore reach MenuItemClick and are told apart only by their tags.
    ''' </summary>
    Private m_dlg As New System.EventHandler(AddressOf MenuItemClick)

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="blnShowImageMargin">アイコンを表示するか？</param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal blnShowImageMargin As Boolean = False)
        'アイコンを表示するか？
        m_oContextMenuStrip.ShowImageMargin = blnShowImageMargin
        AddHandler m_oContextMenuStrip.Closed, AddressOf MenuClosed
    End Sub
    ''' <summary>
    ''' Closed comes before the clicked entry's Click, so the strip is released from the message
    ''' queue once that has run.
    ''' </summary>
    Private Sub MenuClosed(ByVal sender As Object, ByVal e As ToolStripDropDownClosedEventArgs)
        m_oContextMenuStrip.BeginInvoke(New MethodInvoker(AddressOf m_oContextMenuStrip.Dispose))
    End Sub
    ''' <summary>
    ''' メニューを表示
    ''' </summary>
    ''' <param name="pt"></param>
    ''' <remarks></remarks>
    Public Sub Show(ByVal pt As Point)
        Dim count As Integer
        count = m_oContextMenuStrip.Items.Count
        ' An empty strip is not shown; its count goes to DebMsg instead. Calling Show before any
        ' entry is added does nothing visible.
        If count > 0 Then
            'OK
            m_oContextMenuStrip.Show(pt, ToolStripDropDownDirection.Right)
        Else
            DebMsg(Me, "Show : m_oContextMenuStrip.Items.Count=" & count)
        End If
    End Sub
    ''' <summary>
    ''' 文字列と関数を指定してメニューを追加する
    ''' </summary>
    ''' <param name="strMenuText">メニュー項目名</param>
    ''' <param name="oCommand">メニュークリック時に実行するコマンドへの参照</param>
    ''' <param name="blnEnabled">メニュークリック時に有効化するか</param>
    ''' <param name="blnCheck"></param>
    ''' <remarks></remarks>
    Public Sub AddMenu(ByVal strMenuText As String, ByVal oCommand As clsCommand, Optional ByVal blnEnabled As Boolean = True, Optional ByVal blnCheck As Boolean = False, Optional ByVal strShortcutKeyText As String = "")
        'メニュー項目作成
        Dim curMenuItem As ToolStripMenuItem
        ' The menu text doubles as the tag name. The command therefore receives the string the
        ' user sees, without the escaping and leading space that CreateMenuItem adds.
        curMenuItem = CreateMenuItem(strMenuText, oCommand, strMenuText)
        curMenuItem.Enabled = blnEnabled
        curMenuItem.Checked = blnCheck
        curMenuItem.ShortcutKeyDisplayString = strShortcutKeyText
        m_oContextMenuStrip.Items.Add(curMenuItem)
    End Sub
    ''' <summary>
    ''' IMenuItem2を指定してメニューを追加する
    ''' </summary>
    ''' <param name="iMenuItem"></param>
    ''' <remarks></remarks>
    Public Sub AddMenu(ByVal iMenuItem As IMenuItem2)
        Dim curMenuItem As ToolStripMenuItem
        'iMenuItemをもとにメニュー作成
        curMenuItem = CreateMenuItem(iMenuItem.getMenuText, iMenuItem.getMenuCommand, iMenuItem.getMenuText)
        curMenuItem.Enabled = iMenuItem.isEnable
        curMenuItem.Checked = iMenuItem.isChecked
        curMenuItem.ShortcutKeyDisplayString = iMenuItem.getShortcutKeyDisplayString
        ' If the entry has sub-entries, each one is added recursively at the top level of this
        ' strip and the entry itself is dropped. Nested levels come out flattened, and only leaf
        ' entries become items.
        If iMenuItem.getSubMenu.Length > 0 Then
            Dim intCounter As Integer
            For intCounter = 0 To iMenuItem.getSubMenu.Length - 1
                AddMenu(iMenuItem.getSubMenu()(intCounter))
            Next
        Else
            m_oContextMenuStrip.Items.Add(curMenuItem)
        End If
    End Sub
    ''' <summary>
    ''' FoldColumnのメニュー項目を追加
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddFoldColumnMenu(ByVal viewlist As clsViewList)
        Dim blnEnabled As Boolean
        Dim fsOfMenuColumn1, fsOfMenuColumn2 As ColumnFoldStatus
        ' Without si, both fold entries are built for stNoFold and disabled. Otherwise they
        ' describe stFold1 and stFold2 and are enabled.
        If viewlist.si Is Nothing Then
            fsOfMenuColumn1 = ColumnFoldStatus.stNoFold
            fsOfMenuColumn2 = ColumnFoldStatus.stNoFold
            blnEnabled = False
        Else
            fsOfMenuColumn1 = ColumnFoldStatus.stFold1
            fsOfMenuColumn2 = ColumnFoldStatus.stFold2
            blnEnabled = True
        End If
        ' The text comes from the list view's EditFoldColumnInfo for the chosen status. "F1" and
        ' "F2" are only displayed as shortcut hints.
        Me.AddMenu(viewlist.LV.EditFoldColumnInfo(fsOfMenuColumn1), New clsCmdExecFunc(AddressOf FoldColumn1), blnEnabled, False, "F1")
        Me.AddMenu(viewlist.LV.EditFoldColumnInfo(fsOfMenuColumn2), New clsCmdExecFunc(AddressOf FoldColumn2), blnEnabled, False, "F2")
    End Sub

    ''' <summary>
    ''' セパレータ追加
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AddSeparator()
        Dim sep As New ToolStripSeparator
        m_oContextMenuStrip.Items.Add(sep)
    End Sub

    ''' <summary>
    ''' [ドロップダウンメニュー] を追加
    ''' </summary>
    ''' <param name="creator"></param>
    ''' <remarks></remarks>
    Public Sub AddDropdownMenu(ByVal creator As IDropdownMenu, Optional ByVal blnShowCount As Boolean = True, Optional ByVal blnEnable As Boolean = True)
        Dim strMenuText As String = "" 'メニュー名
        Dim intCount As Integer

        intCount = creator.Count()

        ' A non-empty creator becomes a parent item whose children come from CreateMenuItemArray.
        ' For a creator named "Compare List" with three entries, the label is " Compare List (3)".
        If intCount > 0 Then
            strMenuText = " " & creator.getMenuText()
            If blnShowCount Then
                'メニュー名に件数を付ける
                strMenuText = strMenuText & " (" & intCount & ")"
            End If

            ' The parent is created directly rather than through CreateMenuItem. It has no tag or
            ' click handler and only opens its children.
            Dim menuitem As New asToolStripMenuItem(strMenuText)
            menuitem.Enabled = blnEnable
            'ドロップダウンメニューに子メニューを追加
            menuitem.DropDownItems.AddRange(CreateMenuItemArray(creator))
            m_oContextMenuStrip.Items.Add(menuitem)
        Else
            ' An empty creator still gets a disabled placeholder. With blnShowCount it reads "No
            ' Compare List". Without it, strMenuText stays empty and the label is just the leading
            ' space.
            If blnShowCount Then
                strMenuText = "No " & creator.getMenuText()
            End If
            Dim mnuNoIT As asToolStripMenuItem
            mnuNoIT = CreateMenuItem(strMenuText, New clsCmdNull(), strMenuText, False)
            mnuNoIT.Enabled = False
            m_oContextMenuStrip.Items.Add(mnuNoIT)
        End If
    End Sub
    ''' <summary>
    ''' ドロップダウンメニューの子になるメニューを作成する
    ''' </summary>
    ''' <param name="icreator">ドロップダウンメニュークラスのインスタンス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateMenuItemArray(ByVal icreator As IDropdownMenu) As ToolStripItem()
        '戻り値
        Dim lstItems As List(Of ToolStripItem)

        Dim i1 As Integer '汎用カウンタ
        Dim oCommand As clsCommand
        Dim menuitem As asToolStripMenuItem
        Dim strItemName As String

        lstItems = New List(Of ToolStripItem)()
        ' Children keep each IMenuItem's text and enabled flag and get the same tag and shared
        ' handler as top-level items. A click on a child therefore runs its own command.
        For i1 = 0 To icreator.Count - 1
            oCommand = icreator.getMenuItem(i1).getMenuCommand
            strItemName = icreator.getMenuItem(i1).getMenuText
            menuitem = CreateMenuItem(strItemName, oCommand, strItemName) 'コマンド選択の原理でデリゲート不要
            'Enabled
            menuitem.Enabled = icreator.getMenuItem(i1).blnEnable()
            lstItems.Add(menuitem)
        Next i1
        Return lstItems.ToArray 'ListからArrayへ
    End Function
    ''' <summary>
    ''' Builds children the same way as the IDropdownMenu overload, but walks any enumerable and
    ''' converts each element to IMenuItem as it is read.
    ''' </summary>
    Private Function CreateMenuItemArray(ByVal ienum As System.Collections.IEnumerable, ByVal strTagName As String) As ToolStripItem()
        '戻り値(格納しているのはToolStripMenuItem)
        Dim lstItems As List(Of ToolStripItem)

        Dim imenu As IMenuItem
        Dim oCommand As clsCommand
        Dim menuitem As asToolStripMenuItem
        Dim strItemName As String

        lstItems = New List(Of ToolStripItem)()
        For Each imenu In ienum
            oCommand = imenu.getMenuCommand
            strItemName = imenu.getMenuText
            menuitem = CreateMenuItem(strItemName, oCommand, strItemName) 'コマンド選択の原理でデリゲート不要
            'Enabled
            menuitem.Enabled = imenu.blnEnable()
            lstItems.Add(menuitem)
        Next imenu

        Return lstItems.ToArray 'ListからArrayへ
    End Function
    ''' <summary>
    ''' メニューを作成する
    ''' </summary>
    ''' <param name="strMenuText"></param>
    ''' <param name="oCommand">メニュークリック時に実行するコマンドへの参照</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateMenuItem(ByVal strMenuText As String, ByVal oCommand As clsCommand, ByVal strTagName As String, Optional ByVal blnEnabled As Boolean = True) As asToolStripMenuItem
        Dim menuitem As New asToolStripMenuItem()
        menuitem.Enabled = blnEnabled
        'スペースインデントはこっちで入れる
        menuitem.Text = " " & Replace(strMenuText, "&", "&&") 'アンパサンド対策
        menuitem.Name = strMenuText
        ' The tag carries the unescaped name and the command, which is all MenuItemClick needs to
        ' run the entry.
        menuitem.Tag = New clsTagMenuItem(strTagName, oCommand)
        AddHandler menuitem.Click, m_dlg
        Return menuitem
    End Function

    ''' <summary>
    ''' メニュークリック時に呼ばれる関数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oToolStripItem As ToolStripItem = CType(sender, ToolStripItem)
        Dim oTag As clsTagMenuItem = CType(oToolStripItem.Tag, clsTagMenuItem)

        'メニューアイテムがクリックされたら、対応するCommandオブジェクトのexcute関数を実行
        If oTag.oCommand IsNot Nothing Then
            ' The stored name is passed to the command, so one command object can serve several
            ' items and tell them apart by name.
            oTag.oCommand.excute(oTag.strName)
        Else
            DebMsg(Me, "MenuItemClick : oTag.oCommand Is Nothing")
        End If
    End Sub
End Class

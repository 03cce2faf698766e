' Fills the main window's column dropdown with one entry per modifiable column of each item type,
' grouped by item with separators between groups. Each entry carries a clsSetOptionColumn-style
' command, clsCmdSetOptionColumn, built from the item and column names, and clicks go through
' CommonMenuDelegate.
Option Explicit On
Option Strict On
Imports System.Windows.Forms
''' <summary>
''' 動的に設定用のメニュー項目を作成するモジュール
''' </summary>
Module mMenuFactoryColumn
    ''' <summary>
    ''' The dropdown is cleared first, so running this again rebuilds the entries instead of
    ''' appending duplicates.
    ''' </summary>
    Public Sub FactoryColumnMenu()
        'カラムのメニュー項目作成
        gfrmMain.ColumnToolStripMenuItem.DropDownItems.Clear()

        Dim intItemColumnMenuCount As Integer = 0 'Itemあたりカラムメニュー追加メニュー数ぶんインクリメントするカウンタ
        Dim intTotalColumnMenuCount As Integer = 0 'カラムメニュー追加総数ぶんインクリメントする
        Dim iteminfo As clsItemInfo
        Dim strItemName As String
        Dim strColumnName As String
        For Each iteminfo In mItemInfo.GetAllItemInfos()
            'カラム名を追加するためカウンタ0に初期化
            intItemColumnMenuCount = 0
            strItemName = iteminfo.strName
            For Each strColumnName In iteminfo.oColumnInfo.GetModifiableColumnList("YahooSearchResult")
                'カラム名前追加Before処理
                If intTotalColumnMenuCount > 0 And intItemColumnMenuCount = 0 Then
                    ' A separator goes before the first column of an item only after an earlier
                    ' item has produced columns. Items without columns add nothing. With A having
                    ' two columns, B none and C one, the order is A1, A2, separator, C1.
                    AddColumnMenu_main("-", "-")
                End If

                'カラム名前追加
                AddColumnMenu_main(strItemName, strColumnName)

                'カラム名前追加After処理
                intItemColumnMenuCount = intItemColumnMenuCount + 1
            Next
            intTotalColumnMenuCount = intTotalColumnMenuCount + intItemColumnMenuCount
        Next

    End Sub
    Private Sub AddColumnMenu_main(ByVal strItem As String, ByVal strColumnName As String)
        ' A column name of "-" becomes a separator, which is how FactoryColumnMenu asks for one.
        If strColumnName = "-" Then
            'セパレータの場合
            Dim menuitem As New ToolStripSeparator()
            gfrmMain.ColumnToolStripMenuItem.DropDownItems.Add(menuitem)
        Else
            'メニュー生成
            Dim strMenuName As String '無駄な気がしないでもない
            Dim strMenuText As String 'メニューの表示
            Dim strTagName As String

            strMenuName = strItem & strColumnName & "ToolStripMenuItem"
            strMenuText = strItem & " " & strColumnName

            ' The tag name joins item and column with no space. Item "Book" and column "Title"
            ' give tag "BookTitle", text "Book Title" and name "BookTitleToolStripMenuItem".
            ' CheckSubMenu matches entries by this tag name.
            strTagName = strItem & strColumnName
            Dim oCommand As clsCommand
            oCommand = New clsCmdSetOptionColumn(strItem, strColumnName)
            Dim oTag As New clsTagMenuItem(strTagName, oCommand)
            Dim eventhandler As System.EventHandler
            eventhandler = New System.EventHandler(AddressOf CommonMenuDelegate)
            Dim menuitem As New asToolStripMenuItemEx(strMenuName, oTag, strMenuText, eventhandler)
            gfrmMain.ColumnToolStripMenuItem.DropDownItems.Add(menuitem)
        End If
    End Sub
End Module

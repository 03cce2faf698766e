' Shared click handler for the menu items built by the factory modules. It reads the
' clsTagMenuItem in the clicked item's tag and runs its command.
Option Explicit On
Option Strict On
Imports System.Windows.Forms
''' <summary>
''' イベントハンドラーをまとめたモジュール
''' </summary>
''' <remarks></remarks>
Module mMenuDelegate
    ''' <summary>
    ''' メニュー用、クリック時にコマンドを実行するイベントハンドラー
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub CommonMenuDelegate(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim mnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim oTag As clsTagMenuItem = CType(mnu.Tag, clsTagMenuItem)

        ' The clicked item is passed along, so the command's excute receives both the stored name
        ' and the menu item.
        ExcuteMenu(oTag, mnu)
    End Sub

    ''' <summary>
    ''' わりとMenu共通操作なんでまとめた
    ''' </summary>
    ''' <param name="oTagMenuItem">含む名称とcommandオブジェクト</param>
    ''' <param name="menu_item">Option Menu用メニュー操作</param>
    Private Sub ExcuteMenu(ByVal oTagMenuItem As clsTagMenuItem, Optional ByVal menu_item As ToolStripMenuItem = Nothing)
        ' CommonMenuDelegate passes the sender as the item, so the name-only call is reached only
        ' when that sender is Nothing.
        If menu_item Is Nothing Then
            oTagMenuItem.oCommand.excute(oTagMenuItem.strName)
        Else
            oTagMenuItem.oCommand.excute(oTagMenuItem.strName, menu_item)
        End If

    End Sub

End Module

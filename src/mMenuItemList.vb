Option Explicit On
Option Strict On
Imports System.Windows.Forms
Module mMenuItemList
    ''' <summary>
    ''' ItemListで表示されるPopupメニュー
    ''' </summary>
    ''' <param name="oTag">選択中の行、なければ Nothing</param>
    ''' <param name="pt"></param>
    Public Sub MenuItemList(ByVal oTag As clsTagItemListViewItem, ByVal pt As Point)
        ' Entries appear in the order they are added below.
        Dim oPopupMenu As New clsPopupMenu()

        oPopupMenu.AddFoldColumnMenu(clview)
        oPopupMenu.AddSeparator()
        ' This dropdown and Clear List both receive clview.isActive as an extra argument. The fold
        ' menu and the per-item entries do not.
        oPopupMenu.AddDropdownMenu(New clsCompareListDropdownMenu(clview), True, clview.isActive)
        ' The entries for one item appear only when a row is selected.
        If oTag IsNot Nothing Then
            Dim oItem As clsItem = oTag.oItem
            oPopupMenu.AddDropdownMenu(oItem.osims)
            oPopupMenu.AddDropdownMenu(oItem.olists)
            oPopupMenu.AddSeparator()
            ' The URLs are read from the item when the menu is built, not when an entry is
            ' clicked.
            oPopupMenu.AddMenu("Browse Offers Page", New clsCmdOpenUrl(oItem.GetUrl("Offers")))
            oPopupMenu.AddMenu("Browse Reviews Page", New clsCmdOpenUrl(oItem.GetUrl("Reviews")))
        End If
        oPopupMenu.AddSeparator()
        ' Clear List runs clview.Clear through a clsCmdExecFunc command.
        oPopupMenu.AddMenu("Clear List", New clsCmdExecFunc(AddressOf clview.Clear), clview.isActive)

        'メニュー表示
        oPopupMenu.Show(pt)
    End Sub
End Module

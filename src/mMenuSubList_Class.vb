' Shows the same Check All / Uncheck All popup as mMenuSubList, but through clsPopupMenu. Each
' entry runs a clsCmdCheckAllSubList bound to the list view and the wanted state. No module state
' is needed, because each command carries its own list view.
Option Explicit On
Option Strict On
Imports System.Windows.Forms
''' <summary>
''' ListDelegateモジュールから分離
''' </summary>
''' <remarks></remarks>
Module mMenuSubList_Class
    '定数
    Private Const strTagCheckAll As String = "CheckAll"
    Private Const strTagUncheckAll As String = "UncheckAll"

    ''' <summary>
    ''' SubList(lvwSubList)を右クリックした時に表示するメニュー
    ''' </summary>
    ''' <param name="dummy">使用しない</param>
    ''' <param name="pt"></param>
    Public Sub MenuSubList_Class(ByVal dummy As Object, ByVal pt As Point)
        Dim lvwSubList As asListView
        Dim blnEnableCheck, blnEnableUncheck As Boolean
        'EventHandler対応メニュー生成
        Dim oPopupMenu As New clsPopupMenu()

        Dim cur_sub_view As clsSubView
        cur_sub_view = clview.csub()
        ' Unlike mMenuSubList, a missing sub view still shows the menu. Both entries are disabled
        ' and their commands hold Nothing as the list view.
        If cur_sub_view Is Nothing Then
            lvwSubList = Nothing
            blnEnableCheck = False
            blnEnableUncheck = False
        Else
            lvwSubList = cur_sub_view.LV
            blnEnableCheck = Not lvwSubList.isCheckedAll(True)
            blnEnableUncheck = Not lvwSubList.isCheckedAll(False)
        End If

        'メニュー項目をPopupMenuオブジェクトに登録
        'Enableについて：全部チェックされてたら[Check All]を無効。1つもチェックされてなかったら[Uncheck All]を無効
        oPopupMenu.AddMenu("Check All", New clsCmdCheckAllSubList(lvwSubList, True), blnEnableCheck)
        oPopupMenu.AddMenu("Uncheck All", New clsCmdCheckAllSubList(lvwSubList, False), blnEnableUncheck)

        'サブメニュー表示
        oPopupMenu.Show(pt)
    End Sub

End Module

' Sets the check mark of a named entry in a menu's dropdown, optionally unchecking all other
' entries so that only one appears selected. Entries are matched by the name in their tag, which
' is either a plain String or a clsTagMenuItem's strName. The number of matches is counted and
' sent to DebMsg when it is not exactly one. The second routine only compares String tags and
' changes the first match.
Option Explicit On
Option Strict On
Imports System.Windows.Forms
Module mCheckSubMenu
    ''' <summary>
    ''' メニュー選択状況を変更する
    ''' </summary>
    ''' <param name="mnuMain">メインメニューのメニューアイテム</param>
    ''' <param name="strMenuName">選択状況を変更したいメニュー名</param>
    ''' <param name="blnCheck">選択・非選択にするか？</param>
    ''' <param name="blnUncheckOtherMenu">strMenuName以外のメニューは選択解除するか？</param>
    ''' <remarks></remarks>
    Public Sub CheckSubMenu(ByVal mnuMain As ToolStripMenuItem, ByVal strMenuName As String, ByVal blnCheck As Boolean, Optional ByVal blnUncheckOtherMenu As Boolean = False)
        ' Unchecking the target while clearing all others leaves nothing checked. That combination
        ' is reported but still carried out.
        If blnCheck = False And blnUncheckOtherMenu = True Then
            DebMsg("CheckSubMenu : (blnCheck = False) And (blnUncheckOtherMenu = True)")
        End If

        Dim intFoundItems As Integer = 0 '見つかった個数
        Dim item As ToolStripItem
        Dim strTagName As String '見つかったitemのメニュー名(書き換えがあるので参照)

        For Each item In mnuMain.DropDownItems
            strTagName = ""

            'itemのメニュー名を取得
            Dim strTypeName As String
            ' TypeName returns "Nothing" for an empty tag, which is how separators and other
            ' untagged items are skipped. Items with any other tag type are skipped as well.
            strTypeName = TypeName(item.Tag)
            Select Case strTypeName
                Case "String"
                    strTagName = CStr(item.Tag)
                Case "clsTagMenuItem"
                    strTagName = CType(item.Tag, clsTagMenuItem).strName
                Case "Nothing"
                    'セパレータの場合
                    Continue For
                Case Else
                    DebMsg("CheckSubMenu : strTypeName=" & strTypeName & " 未対応。")
                    Continue For
            End Select

            'メニュー項目ごとにTrue/Falseセット
            Dim menu_item As ToolStripMenuItem
            menu_item = CType(item, ToolStripMenuItem)

            ' A match is checked or unchecked as asked. Non-matching entries are unchecked only in
            ' exclusive mode, so checking "BookTitle" exclusively among three entries leaves only
            ' that one checked.
            If strTagName = strMenuName Then
                intFoundItems = intFoundItems + 1
                menu_item.Checked = blnCheck
                ' In exclusive mode the loop continues, so later entries are cleared and
                ' duplicates are counted. Otherwise it stops at the first match, and intFoundItems
                ' is at most 1.
                If blnUncheckOtherMenu Then
                    Continue For
                Else
                    Exit For
                End If
            End If

            '[strMenuName]以外のメニュー項目
            If blnUncheckOtherMenu Then
                'すべてのメニュー項目を対象とする場合
                menu_item.Checked = False
            End If
        Next item

        'DebugMsgでエラーチェック
        Select Case intFoundItems
            Case 0
                DebMsg("CheckSubMenu : strMenuName=" & strMenuName & " not found.")
            Case 1
                'OK
            Case Else
                'Error
                DebMsg("CheckSubMenu : strMenuName=" & strMenuName & " Have " & intFoundItems & " Items.")
        End Select
    End Sub
    ''' <summary>
    ''' 2009/12/19以前のスタイル
    ''' </summary>
    ''' <param name="mnuMain"></param>
    ''' <param name="strTagName"></param>
    ''' <param name="blnCheck"></param>
    ''' <remarks></remarks>
    Public Sub CheckSubMenu_091219(ByVal mnuMain As ToolStripMenuItem, ByVal strTagName As String, ByVal blnCheck As Boolean)
        Dim intFoundItems As Integer = 0

        Dim item As ToolStripItem

        For Each item In mnuMain.DropDownItems
            ' Exit For means only the first matching entry is changed.
            If CStr(item.Tag) = strTagName Then
                intFoundItems = intFoundItems + 1
                Dim menu_item As ToolStripMenuItem
                menu_item = CType(item, ToolStripMenuItem)
                menu_item.Checked = blnCheck
                Exit For
            End If
        Next item
        'DebugMsgでエラーチェック
        Select Case intFoundItems
            Case 0
                DebMsg("CheckSubMenu : strTagName=" & strTagName & " not found.")
            Case 1
                'OK
            Case Else
                'Error
                DebMsg("CheckSubMenu : strTagName=" & strTagName & " Have " & intFoundItems & " Items.")
        End Select
    End Sub

End Module

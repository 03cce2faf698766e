' Adds one entry per colour name to the fold column colour dropdown, each drawn in its own colour.
' All entries share one clsCmdSetOptionFoldColumnColor command and CommonMenuDelegate. The colour
' name in each tag tells the command which colour was picked.
Option Explicit On
Option Strict On
Imports System.Windows.Forms
Module mMenuFactoryFoldColumn
    ''' <summary>
    ''' フォールドカラムの色メニュー作成
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FactoryFoldColumnMenu()
        'メニュークリック時のイベントハンドラー
        Dim EventHandlerDelegate As New System.EventHandler(AddressOf CommonMenuDelegate)

        'メニュー 設定変更の処理
        Dim oCommand As clsCommand = New clsCmdSetOptionFoldColumnColor()

        Dim mnuitem As ToolStripItem

        For Each strColorName As String In GetColorArray()
            mnuitem = CreateMenuItem(strColorName, EventHandlerDelegate, New clsTagMenuItem(strColorName, oCommand), True)
            mnuitem.ForeColor = GetColor(strColorName)

            'ドロップダウンメニューにFore Colorメニューをつくってスイッチつける
            gfrmMain.FoldColumnColorToolStripMenuItem.DropDownItems.Add(mnuitem)
        Next
    End Sub
End Module

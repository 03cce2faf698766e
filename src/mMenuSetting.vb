' Enables or disables the main window's Look Inside, Sample Music and Cancel Search items
' according to the current list's search.
Option Explicit On
Option Strict On
Imports System.Windows.Forms
Module mMenuSetting
    ''' <summary>
    ''' Yahoo関連メニュー項目のEnableを決定
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub YahooMenuSetting()
        Dim blnLookInside, blnSampleMusic, blnYahooCancel As Boolean
        blnLookInside = False
        blnSampleMusic = False
        blnYahooCancel = False
        'BookPreviewとYahooAPI関連は常に一対一
        If cview Is clview Then
            If clview.si IsNot Nothing Then
                Select Case clview.si.enumItemType
                    Case ItemType.Book
                        blnLookInside = True
                        blnYahooCancel = True
                    Case ItemType.CD
                        blnSampleMusic = True
                        blnYahooCancel = True
                End Select
            End If
        Else
            '非表示中
            'DoNothing
        End If
        With gfrmMain
            .SearchLookInsideToolStripMenuItem.Enabled = blnLookInside
            .SearchSampleMusicToolStripMenuItem.Enabled = blnSampleMusic
            .CancelSearchToolStripMenuItem.Enabled = blnYahooCancel
        End With
    End Sub

End Module

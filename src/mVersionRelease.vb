''' -----------------------------------------------------------
''' <summary>
''' </summary>
''' <remarks>
''' リリースバージョン用のもの。
''' </remarks>
''' -----------------------------------------------------------
''' <history>
''' </history>
''' <version>2.0.0</version>
''' -----------------------------------------------------------
Module mVersionRelease

    ''' ------------------------------------------------------------------
    ''' <summary>
    ''' Releaseモードにおいて、特定の機能を削除する。
    ''' </summary>
    ''' <remarks>
    ''' フォーム起動後に、Releaseモードにおいて、
    ''' 外部に見せてはいけない機能を封鎖する。
    ''' </remarks>
    Public Sub SetReleaseVersion()
        Dim intX As Integer
        Dim intY As Integer
        Dim intOldY As Integer

        ' Hides menu items, a filter checkbox and tab pages on the main form, which must already
        ' exist.
        With gfrmMain
            ' 1.7.1 メニューのbookpowerを一旦隠す
            ' 1.7.1 メニューのBookSubjectも一旦隠す
            ' 1.7.2m 全てのmenuItemを隠す。
            '        フォームのエレメントが増えるたびに、
            '        これも更新する必要がある
            .BookPowerToolStripMenuItem.Visible = False
            .BookSubjectToolStripMenuItem.Visible = False
            .BookSubjectToolStripMenuItem1.Visible = False
            .BatchRequestToolStripMenuItem.Visible = False
            .YahooToolStripMenuItem.Visible = False
            ' 1.7.0m Filterは一旦隠す
            .chkFilterListmania.Visible = False
            ' Moves chkFilterSimilarProduct to 10 pixels above the hidden box and shifts
            ' chkFilterChecked up by the same distance. For example, with boxes at Y 100, 130 and
            ' 160, SimilarProduct moves to 90, a shift of 40, and Checked moves to 120.
            intX = .chkFilterSimilarProduct.Location.X
            intY = .chkFilterListmania.Location.Y - 10
            ' The old Y must be read before the move, because the shift is the old position minus
            ' the new one.
            intOldY = .chkFilterSimilarProduct.Location.Y
            .chkFilterSimilarProduct.Location = New System.Drawing.Point(intX, intY)
            intX = .chkFilterChecked.Location.X
            ' On a repeat call SimilarProduct is already in place, so the shift is 0 and Checked
            ' stays put.
            intY = .chkFilterChecked.Location.Y - (intOldY - .chkFilterSimilarProduct.Location.Y)
            .chkFilterChecked.Location = New System.Drawing.Point(intX, intY)
            'タグ除去（Revisionタグ）
            RemoveTabPage(.tabItemList, .tpgReview)
            RemoveTabPage(.tabItemList, .tpgReviewer2)
            RemoveTabPage(.tabItemList, .tpgReviewer)
            RemoveTabPage(.tabItemList, .tpgItem1)

        End With
        Exit Sub


    End Sub

    Private Sub RemoveTabPage(ByVal tab As TabControl, ByVal tbp As TabPage)
        tab.TabPages.Remove(tbp)
    End Sub

    'Debug用のタグページを印刷する関数
    Private Sub PrintTagPages(ByVal tab As TabControl)

        Dim i As Integer
        Dim intNum As Integer


        intNum = tab.TabPages.Count
        DebPri("**PrintTagPages**")
        ' Names are logged in current tab order, so after the removals only the remaining pages
        ' appear.
        For i = 0 To intNum - 1
            DebPri(tab.TabPages(i).Name)
        Next
    End Sub

End Module

' Handles the main search window's events and passes each one to the shared objects that do the
' work. Window size, location, state and pause mode go into the options object `opt`. Filter edits
' go to `bmed`, searches to `cview`, and filter buttons and sub-list tabs to `clview`. Most
' handlers return early until `gblnFormLoaded` is set at the end of the Load handler, so control
' changes made during `Init` do not trigger filtering. The button `Text` and `Tag` values, and
' each tab's `Text` or `Tag`, choose the action, so renaming them in the designer changes
' behaviour.
Option Explicit On


Partial Public Class frmAmazonSearch
    Inherits System.Windows.Forms.Form

    Public WithEvents optVideo As System.Windows.Forms.RadioButton
    Public WithEvents optVHS As System.Windows.Forms.RadioButton
    Public WithEvents optDVD As System.Windows.Forms.RadioButton
#Region "System"
    Private Sub frmAmazonSearch_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' `Init` must run before `gblnFormLoaded` becomes True, because the guarded handlers rely
        ' on everything `Init` sets up.
        Init()
        gblnFormLoaded = True
    End Sub

    Private Sub frmAmazonSearch_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saves the profile while the form still holds its final size and option values.
        Terminate()
    End Sub

    Private Sub frmAmazonSearch_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Resize can fire while the designer code is still building the form, before `opt` exists.
        If opt Is Nothing Then
            Exit Sub
        End If

        ' Only the Normal state updates the stored size, so a maximized or minimized window keeps
        ' the last normal bounds for the next start; the state itself is always recorded.
        Select Case Me.WindowState
            Case FormWindowState.Normal
                opt.szWindow = Me.Size
            Case FormWindowState.Minimized
                'nop
        End Select
        opt.wsWindow = Me.WindowState
    End Sub

    Private Sub frmAmazonSearch_Move(sender As Object, e As System.EventArgs) Handles Me.Move
        If opt Is Nothing Then
            Exit Sub
        End If

        ' Same rule as Resize: the location is saved only in the Normal state, so minimizing,
        ' which moves the window off-screen, does not overwrite it.
        Select Case Me.WindowState
            Case FormWindowState.Normal
                opt.ptWindow = Me.Location
            Case FormWindowState.Minimized
                'nop
        End Select
        opt.wsWindow = Me.WindowState
    End Sub

    Private Sub frmAmazonSearch_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Key_Down(e)
    End Sub

    Private Sub frmAmazonSearch_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Key_Up(e)
    End Sub
#End Region
    Private Sub Filter1_Changed(sender As Object, e As System.EventArgs) _
    Handles _
        chkFilterZaiko.CheckedChanged, _
        chkFilterChecked.CheckedChanged, _
        chkFilterListmania.CheckedChanged, _
        chkFilterReview.CheckedChanged, _
        chkFilterZaikoUsed.CheckedChanged, _
        chkFilterZaikoNew.CheckedChanged, _
        chkFilterZaikoAmazon.CheckedChanged, _
        chkFilterTitleExclude2.CheckedChanged, _
        chkFilterTitleExclude1.CheckedChanged, _
        optFilterTitleAnd.CheckedChanged, _
        cboFilterTitle2.TextChanged, _
        cboFilterTitle1.TextChanged, _
        chkFilterSimilarProduct.CheckedChanged

        ' Ignores changes made while `Init` fills the controls.
        If Not gblnFormLoaded Then Exit Sub

        If bmed IsNot Nothing Then
            bmed.Filter1Change()
            ' Compares against the controls on the global form instance; checking the stock filter
            ' turns its sub-options group on, and unchecking turns it off.
            If sender Is gfrmMain.chkFilterZaiko Then
                Dim c As CheckBox = CType(sender, CheckBox)
                gfrmMain.grpFilterZaiko.Enabled = c.Checked
            End If
        Else
            DebMsg(Me, "Filter1_Changed : bmed is nothing.")
        End If
    End Sub

    Private Sub Filter2_Changed(sender As Object, e As System.EventArgs) Handles cboFilterTrack1.TextChanged, cboFilterTrack2.TextChanged, cboFilterTrack3.TextChanged
        If Not gblnFormLoaded Then Exit Sub

        bmed.Filter2Change()
    End Sub

    Private Sub Filter2_Changed_RB(sender As Object, e As System.EventArgs) _
    Handles _
        optFilterTrackAnd.CheckedChanged, _
        optFilterTrackOr.CheckedChanged, _
        optFilterImport.CheckedChanged, _
        optFilterImportEx.CheckedChanged, _
        optFilterImportAll.CheckedChanged, _
        optFilterSingleMaxi.CheckedChanged, _
        optFilterSingleMaxiEx.CheckedChanged, _
        optFilterSingleMaxiAll.CheckedChanged, _
        optFilterTranslate.CheckedChanged, _
        optFilterTranslateEx.CheckedChanged, _
        optFilterTranslateAll.CheckedChanged

        ' CheckedChanged fires on both the button that was cleared and the one that was set.
        If Not gblnFormLoaded Then Exit Sub

        Dim c As RadioButton = CType(sender, RadioButton)
        ' Keeps the third track label matching the And/Or choice; this runs for both events so the
        ' label follows either way.
        If c.Name = "optFilterTrackAnd" Then
            If c.Checked Then
                lblFilterTrack3.Text = "and"
            Else
                lblFilterTrack3.Text = "or"
            End If
        End If

        ' Only the newly checked button refreshes the filter, so one click causes one refresh, not
        ' two.
        If c.Checked Then
            bmed.Filter2Change()
        End If
    End Sub

    Private Sub chkPauseMode_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkPauseMode1.CheckedChanged, chkPauseMode2.CheckedChanged, chkPauseMode3.CheckedChanged
        If Not gblnFormLoaded Then Exit Sub

        ' The three pause checkboxes mirror one another on different tabs.
        Dim objAry() As CheckBox = {chkPauseMode1, chkPauseMode2, chkPauseMode3}
        ' Counts the events caused by this handler's own syncing. Example: when the user ticks box
        ' 1, the counter becomes 2 and setting boxes 2 and 3 raises two events. Each of those
        ' lowers the counter by one and exits, so only the first event stores the value.
        Static intSkipUpdate As Integer = 0
        Dim chkPauseMode As CheckBox = CType(sender, CheckBox)
        DebPri(Me, "chkPauseMode_CheckedChanged called. sender's Name=" & chkPauseMode.Name)
        If intSkipUpdate > 0 Then
            intSkipUpdate -= 1
            Exit Sub
        Else
            intSkipUpdate = objAry.Length - 1
            Dim chkSync As CheckBox
            For Each chkSync In objAry
                If chkSync IsNot chkPauseMode Then
                    chkSync.Checked = chkPauseMode.Checked
                End If
            Next
        End If
        opt.blnPausemode = chkPauseMode.Checked
    End Sub

    Private Sub optBook_CheckedChanged(sender As Object, e As System.EventArgs) Handles optForeignBook.CheckedChanged, optBook.CheckedChanged
        If Not gblnFormLoaded Then Exit Sub

        Dim opt_sender As RadioButton = CType(sender, RadioButton)
        If opt_sender.Checked Then
            Dim locale As clsAmazonLocale = opt.GetLocale()
            ' The book kind is only recorded for the JP locale; other locales ignore it.
            If locale.strValue <> "JP" Then
                'nop
            Else
                Select Case opt_sender.Name
                    Case "optBook"
                        opt.enumJPBookSearchIndex = SearchIndex.Books 'Bookを書籍・マンガとする
                    Case "optForeignBook"
                        opt.enumJPBookSearchIndex = SearchIndex.ForeignBooks 'Bookを洋書とする
                    Case Else
                        If (Not gblnFormLoaded) And opt_sender.Name = "" Then
                            'nop
                        Else
                            DebMsg(Me, "optBook_CheckedChanged : option_button.Name=" & opt_sender.Name & " 未対応。")
                        End If
                End Select
            End If
        End If ' opt_sender.Checked
    End Sub

    ''' <summary>
    ''' Unlike the other handlers this has no `gblnFormLoaded` guard, so the value set in the
    ''' designer is also written to `opt` during start-up.
    ''' </summary>
    Private Sub optVideo_CheckedChanged(sender As Object, e As System.EventArgs) Handles optVideo.CheckedChanged, optDVD.CheckedChanged, optVHS.CheckedChanged
        Dim opt_sender As RadioButton = CType(sender, RadioButton)
        If opt_sender.Checked Then
            Select Case opt_sender.Name
                Case "optVideo"
                    opt.enumVideoSearchIndex = SearchIndex.Video
                Case "optDVD"
                    opt.enumVideoSearchIndex = SearchIndex.DVD
                Case "optVHS"
                    opt.enumVideoSearchIndex = SearchIndex.VHS
                Case Else
                    If (Not gblnFormLoaded) And opt_sender.Name = "" Then
                        'nop
                    Else
                        DebMsg(Me, "optVideo_CheckedChanged : option_button.Name=" & opt_sender.Name & " 未対応。")
                    End If
            End Select
        End If ' opt_sender.Checked
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As System.EventArgs) Handles cmdCDSearch.Click, cmdBookSearch.Click, cmdVideoSearch.Click
        Dim cmd As asSearchButton = CType(sender, asSearchButton)
        Dim sp As clsSearchParamItem
        ' The button text shows its current state. "Pause" and "Continue" pass no parameters, so
        ' `cview.Search` treats the click as a pause or resume of the running search.
        Select Case cmd.Text
            Case "Pause", "Continue"
                sp = Nothing
            Case "Search"
                Dim enumItemType As ItemType
                Select Case CStr(cmd.Tag)
                    Case "Book"
                        enumItemType = ItemType.Book
                    Case "CD"
                        enumItemType = ItemType.CD
                    Case "Video"
                        enumItemType = ItemType.Video
                    Case Else
                        DebMsg("cmdSearch_Click : Tag=" & CStr(cmd.Tag) & " 未対応。")
                        Exit Sub
                End Select
                ' `CheckParamItem` builds parameters from the tab matching the button's Tag;
                ' Nothing means the input was rejected and no search starts.
                sp = CheckParamItem(enumItemType)
                If sp Is Nothing Then
                    Exit Sub
                End If
                ' History is saved before the search starts, so it is kept even if the search
                ' fails.
                sp.SaveHistory()
            Case Else
                DebMsg(Me, "cmdSearch_Click : cmd.Text=" & cmd.Text & "は不正。")
                Exit Sub
        End Select

        cview.Search(sp, cmd)
    End Sub

    Public Sub cmdFilter_Click(sender As Object, e As System.EventArgs) Handles cmdFilter1.Click, cmdFilter2.Click, cmdSubListFilter11.Click
        Dim cmd As Button = CType(sender, Button)

        clview.Filter(cmd)

    End Sub

    Private Sub cmdClear_Click(sender As Object, e As EventArgs) Handles cmdFilter1Clear.Click, cmdFilter2Clear.Click, cmdClearBookSearch.Click, cmdClearCDSearch.Click, cmdClearVideoSearch.Click
        Dim cmd As Button = CType(sender, Button)
        Dim tp As TabPage
        ' The Tag picks the tab page whose inputs `ClearTab` resets; both the filter and search
        ' clear buttons share this path.
        Select Case CStr(cmd.Tag)
            Case "Book"
                tp = tpgSearchBook
            Case "CD"
                tp = tpgSearchCD
            Case "Video"
                tp = tpgSearchVideo
            Case "Filter1"
                tp = tpgFilter1
            Case "Filter2"
                tp = tpgFilter2
            Case Else
                DebMsg("cmdClearSearch_Click : Tag=" & CStr(cmd.Tag) & " 未対応。")
                Exit Sub
        End Select
        ClearTab(tp)
    End Sub

    Private Sub cmdReviewDL_Click(sender As Object, e As System.EventArgs) Handles cmdReviewDL.Click
        AmazonReviewSearch(gviews.rv.oItem)
    End Sub


    Private Sub tabSearch_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles tabSearch.SelectedIndexChanged
        Dim strName As String = Me.tabSearch.SelectedTab.Text
        Select Case strName
            ' Search tabs are remembered in the options; choosing a filter tab reapplies that
            ' filter right away.
            Case "Book", "CD", "Video"
                opt.strSearchTab = strName
            Case "Filter1"
                bmed.Filter1Change()
            Case "Filter2"
                bmed.Filter2Change()
            Case Else
                DebMsg(Me, "tabSearch_SelectedIndexChanged : strName=" & strName & " unknown.")
        End Select

    End Sub

    Private Sub tabItemList_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles tabItemList.SelectedIndexChanged

        ' The item-list tab index selects which view `gviews` shows, so tab order must match the
        ' view order.
        gviews.ViewChange(tabItemList.SelectedIndex)
    End Sub

    Public Sub tabSubList_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles tabSubList1.SelectedIndexChanged
        Dim tabSender As TabControl = CType(sender, TabControl)
        DebPri(Me, "tabSubList1_SelectedIndexChanged : sender.Name" & tabSender.Name & ", SelectedIndex=" & tabSender.SelectedIndex)
        clview.SubViewTabIndexChange(tabSender.SelectedIndex)
    End Sub

    Private Sub tabItemList_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles tabItemList.DragOver
        Dim tabSender As TabControl = CType(sender, TabControl)

        Dim pt As New Point(e.X - Me.Location.X - tabSender.Location.X, e.X - Me.Location.Y - tabSender.Location.Y)
        Dim tpg As TabPage = GetTabPage(tabSender, pt.X, pt.Y)

        If tpg IsNot Nothing Then
            ' The page's Tag tells `dndm` which kinds of dragged data that page accepts; the
            ' cursor shows Copy only where a drop will be handled.
            If dndm.isAllowDrop(CStr(tpg.Tag), e.Data) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub

    Private Sub tabItemList_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles tabItemList.DragDrop
        Dim tabSender As TabControl = CType(sender, TabControl)

        Dim pt As New Point(e.X - Me.Location.X - tabSender.Location.X, e.X - Me.Location.Y - tabSender.Location.Y)
        Dim tpg As TabPage = GetTabPage(tabSender, pt.X, pt.Y)

        If tpg IsNot Nothing Then
            ' Checks again on drop, because DragOver only sets the cursor and does not block the
            ' drop.
            If dndm.isAllowDrop(CStr(tpg.Tag), e.Data) Then
            Else
                Exit Sub
            End If

            Dim data As IDataObject = e.Data
            Dim strTag As String = CStr(tpg.Tag)
            ' Review and item pages take the dragged item, while the reviewer page takes a string.
            Select Case strTag
                Case "ReviewInfo"
                    DisplayViewReview(dndm.GetItem(data))
                Case "ReviewerInfo"
                    DisplayViewReviewer(dndm.GetString(data))
                Case "ItemInfo"
                    DisplayViewItemInfo(dndm.GetItem(data))
                Case Else
                    DebMsg("tabItemList_DragDrop : strTag=" & strTag & " 未対応。")
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Finds the tab whose header spans horizontal position x. If no header matches, the For loop
    ''' ends with i equal to TabCount, which gives Nothing. Example: with three tabs and x to the
    ''' right of all headers, i = 3 &gt; 2, so the result is Nothing.
    ''' </summary>
    Private Function GetTabPage(tab As TabControl, x As Integer, y As Integer) As TabPage
        Dim i As Integer
        For i = 0 To tab.TabCount - 1
            Dim rect As Rectangle = tab.GetTabRect(i)
            If x >= rect.Left And x <= rect.Right Then
                Exit For
            End If
        Next i
        If i > tab.TabCount - 1 Then
            Return Nothing
        End If
        Return tab.TabPages(i)

    End Function

    Private Sub VersionInfoToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles VersionInfoToolStripMenuItem.Click

        ShowVersion()
    End Sub

    Private Sub BrowseHomePageToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles BrowseHomePageToolStripMenuItem.Click
        BrowseHomepage()
    End Sub

    Private Sub YahooToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles YahooToolStripMenuItem.Click

        YahooMenuSetting()

    End Sub
End Class

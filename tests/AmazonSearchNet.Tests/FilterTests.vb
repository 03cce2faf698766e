''' <summary>
''' Checks how the form's two filter tabs and its sub-list tabs narrow a result list, and how the
''' Compare List command ticks rows, by counting the rows left after each step. Each test first
''' fills a list with FormFixture.SearchAll. It then drives the form only through FormFixture.Run,
''' Press and Rows, so every change happens on the form's own thread. Filter and FilterSubList reset
''' their tab or sub-list before applying a new setup, so each count is measured against the whole
''' list rather than the previous filter. The "Form" collection gives these tests the single form
''' started by FormFixture and keeps them from running in parallel with the other test classes that
''' share it.
''' </summary>
<Collection("Form")>
Public Class FilterTests

    ' Clears the filter tab, sets it up, presses its Filter button and counts the rows left.
    Private Function Filter(ByVal cmdClear As Button, ByVal cmdFilter As Button, ByVal setup As Action) As Integer
        ' Clear, setup and Filter run inside one Invoke, in that order, on the form's thread; the
        ' row count is read in a second Invoke only after the filter has finished.
        FormFixture.Run(Sub()
                            ' Clearing first means each call's count depends only on its own
                            ' setup, with the exception noted above InStock.
                            FormFixture.Press(cmdClear)
                            setup()
                            FormFixture.Press(cmdFilter)
                        End Sub)
        Return FormFixture.Rows()
    End Function

    ''' <summary>
    ''' Uses the first filter tab's Clear and Filter buttons.
    ''' </summary>
    Private Function Filter1(ByVal setup As Action) As Integer
        Return Filter(gfrmMain.cmdFilter1Clear, gfrmMain.cmdFilter1, setup)
    End Function

    ''' <summary>
    ''' Uses the second filter tab's Clear and Filter buttons; in the tests it acts on the same list
    ''' in front as Filter1.
    ''' </summary>
    Private Function Filter2(ByVal setup As Action) As Integer
        Return Filter(gfrmMain.cmdFilter2Clear, gfrmMain.cmdFilter2, setup)
    End Function

    ' Clear leaves the stock sources as they are, so each is set.
    Private Sub InStock(ByVal blnAmazon As Boolean, ByVal blnNew As Boolean, ByVal blnUsed As Boolean)
        ' All three sources are written on every call, false as well as true, so a source ticked
        ' by the previous InStock call does not carry into the next one.
        gfrmMain.chkFilterZaiko.Checked = True
        gfrmMain.chkFilterZaikoAmazon.Checked = blnAmazon
        gfrmMain.chkFilterZaikoNew.Checked = blnNew
        gfrmMain.chkFilterZaikoUsed.Checked = blnUsed
    End Sub

    <Fact>
    Public Sub Filter1LeavesTheItemsThatQualifyAndClearBringsTheRestBack()
        ' List 1 gets every page of a keyword search; its 22 rows are the baseline that each
        ' Filter1 count below starts from.
        FormFixture.SearchAll(1, gfrmMain.cmdBookSearch, Sub() gfrmMain.cboBookKeywords.Text = "物語")
        Dim frm As frmAmazonSearch = gfrmMain
        Assert.Equal(22, FormFixture.Rows())
        Assert.Equal(15, Filter1(Sub() frm.chkFilterReview.Checked = True))
        Assert.Equal(6, Filter1(Sub() frm.chkFilterSimilarProduct.Checked = True))
        ' The three single-source stock counts (15, 16, 11) each come from the full 22 rows,
        ' because the other two sources are written false and Clear runs first.
        Assert.Equal(15, Filter1(Sub()
                                     InStock(True, False, False)
                                 End Sub))
        Assert.Equal(16, Filter1(Sub()
                                     InStock(False, True, False)
                                 End Sub))
        Assert.Equal(11, Filter1(Sub()
                                     InStock(False, False, True)
                                 End Sub))
        Assert.Equal(1, Filter1(Sub() frm.cboFilterTitle1.Text = "海"))
        ' With Or, the two title words leave 2 rows, which is at least as many as the one row left
        ' by the first word alone.
        Assert.Equal(2, Filter1(Sub()
                                    frm.cboFilterTitle1.Text = "海"
                                    frm.cboFilterTitle2.Text = "猫"
                                    frm.optFilterTitleOr.Checked = True
                                End Sub))
        ' Every row came from a search on this same keyword. Requiring it and excluding the second
        ' word leaves 21, which is the 22 rows minus the one row the second word alone matched
        ' above.
        Assert.Equal(21, Filter1(Sub()
                                     frm.cboFilterTitle1.Text = "物語"
                                     frm.cboFilterTitle2.Text = "海"
                                     frm.chkFilterTitleExclude2.Checked = True
                                     frm.optFilterTitleAnd.Checked = True
                                 End Sub))
        ' An empty setup clears and re-filters with nothing set, so all 22 rows return; the
        ' earlier filters hid rows rather than dropping them.
        Assert.Equal(22, Filter1(Sub() Return))
        Assert.Equal(4, Filter2(Sub() frm.optFilterTranslate.Checked = True))
        Assert.Equal(22, Filter2(Sub() Return))
    End Sub

    <Fact>
    Public Sub Filter2LeavesTheCdsThatQualify()
        ' List 2 is filled from a CD keyword search with 5 rows, and that count is the baseline
        ' for the Filter2 checks.
        FormFixture.SearchAll(2, gfrmMain.cmdCDSearch, Sub() gfrmMain.cboCDKeywords.Text = "Love")
        Dim frm As frmAmazonSearch = gfrmMain
        Assert.Equal(5, FormFixture.Rows())
        Assert.Equal(1, Filter2(Sub() frm.optFilterImport.Checked = True))
        Assert.Equal(3, Filter2(Sub() frm.optFilterSingleMaxi.Checked = True))
        ' With Or, the two track words leave 2 CDs; with And, only the 1 CD that matches both
        ' remains.
        Assert.Equal(2, Filter2(Sub()
                                    frm.cboFilterTrack1.Text = "Christmas"
                                    frm.cboFilterTrack2.Text = "Automatic"
                                    frm.optFilterTrackOr.Checked = True
                                End Sub))
        Assert.Equal(1, Filter2(Sub()
                                    frm.cboFilterTrack1.Text = "Christmas"
                                    frm.cboFilterTrack2.Text = "Automatic"
                                    frm.optFilterTrackAnd.Checked = True
                                End Sub))
    End Sub

    ' Ticks only the given values in the sub-list tab in front and presses its Filter button.
    Private Function FilterSubList(ByVal ParamArray strValues() As String) As Integer
        ' The sub-list used is whichever sub-list tab is in front, as returned by clview.csub().
        FormFixture.Run(Sub()
                            Dim oSubView As clsSubView = clview.csub()
                            Call New clsCmdCheckAllSubList(oSubView.LV, False).excute("Uncheck All")
                            ' Confirms the uncheck worked, so afterwards only the given values can
                            ' be ticked.
                            Assert.True(oSubView.LV.isCheckedAll(False))
                            For Each lvi As ListViewItem In oSubView.LV.Items
                                ' Values are matched against the row text exactly; a value with no
                                ' matching row ticks nothing.
                                If strValues.Contains(lvi.Text) Then lvi.Checked = True
                            Next
                            ' The first Button on the sub-list's tab page is taken as its Filter
                            ' button.
                            FormFixture.Press(oSubView.tpg.Controls.OfType(Of Button)().First())
                        End Sub)
        Return FormFixture.Rows()
    End Function

    <Fact>
    Public Sub SubListsFilterTheirListAndTheSubListMenuShowsAndHidesTabs()
        FormFixture.SearchAll(1, gfrmMain.cmdBookSearch, Sub() gfrmMain.cboBookKeywords.Text = "物語")
        Assert.Equal("Author", FormFixture.Run(Function() clview.csub().tpg.Text))
        ' Ticking two author values in the Author sub-list leaves 10 of the 22 rows.
        Assert.Equal(10, FilterSubList("夏目 漱石", "村上 春樹"))
        ' Ticks the whole sub-list again so that list 1's sub-list ends the test fully ticked.
        FormFixture.Run(Sub() Call New clsCmdCheckAllSubList(clview.csub().LV, True).excute("Check All"))
        Assert.True(FormFixture.Run(Function() clview.csub().LV.isCheckedAll(True)))

        FormFixture.SearchAll(2, gfrmMain.cmdCDSearch, Sub() gfrmMain.cboCDKeywords.Text = "Love")
        ' The sub-list tab control is reached through the parent of the sub-list page in front.
        Dim tab As TabControl = FormFixture.Run(Function() CType(clview.csub().tpg.Parent, TabControl))
        Assert.Equal({"Artist", "Label", "Binding", "Format"}, FormFixture.Run(Function() (From p As TabPage In tab.TabPages Select p.Text).ToArray()))
        ' Selecting the second tab changes what clview.csub() returns, so the Label sub-list is
        ' the one used next.
        FormFixture.Run(Sub() tab.SelectedIndex = 1)
        Assert.Equal("Label", FormFixture.Run(Function() clview.csub().tpg.Text))
        Assert.Equal(2, FilterSubList("ソニー"))

        ' Each click on the Label menu item toggles its tab, removing it and then restoring it in
        ' its old place.
        FormFixture.Run(Sub() gfrmMain.CDLabelToolStripMenuItem.PerformClick())
        Assert.Equal({"Artist", "Binding", "Format"}, FormFixture.Run(Function() (From p As TabPage In tab.TabPages Select p.Text).ToArray()))
        FormFixture.Run(Sub() gfrmMain.CDLabelToolStripMenuItem.PerformClick())
        Assert.Equal({"Artist", "Label", "Binding", "Format"}, FormFixture.Run(Function() (From p As TabPage In tab.TabPages Select p.Text).ToArray()))
        ' The browse-node menu item adds a fifth tab, and the second click takes it away again.
        FormFixture.Run(Sub() gfrmMain.CDBrowseNodeToolStripMenuItem.PerformClick())
        Assert.Equal(5, FormFixture.Run(Function() tab.TabCount))
        FormFixture.Run(Sub() gfrmMain.CDBrowseNodeToolStripMenuItem.PerformClick())
    End Sub

    <Fact>
    Public Sub TickedItemsStayUnderTheCheckedFilterAndCompareListTicksTheCommonItems()
        ' List 3 is filled by an author search first, so Compare List has a list to compare list 1
        ' against.
        FormFixture.SearchAll(3, gfrmMain.cmdBookSearch, Sub() gfrmMain.cboBookAuthor.Text = "村上")
        FormFixture.SearchAll(1, gfrmMain.cmdBookSearch, Sub() gfrmMain.cboBookKeywords.Text = "物語")
        FormFixture.Run(Sub()
                            For i As Integer = 0 To 2
                                ' Ticks rows 0, 5 and 10, which gives three ticked rows.
                                clview.LV.Items(i * 5).Checked = True
                            Next
                        End Sub)
        ' The Checked filter leaves exactly the 3 ticked rows, and Clear brings back all 22 with
        ' the ticks kept.
        Assert.Equal(3, Filter1(Sub() gfrmMain.chkFilterChecked.Checked = True))
        Assert.Equal(22, Filter1(Sub() Return))
        Assert.Equal(3, FormFixture.Run(Function() clview.LV.CheckedItems.Count))

        ' Right-click > Compare List > 3
        FormFixture.Run(Sub() Call New clsCompareListDropdownMenu(clview).getMenuItem(1).getMenuCommand().excute("3"))
        ' Column index 2 of each ticked row is read after comparing list 1 with list 3. There are
        ' 5 such rows, and each contains the author that list 3 was searched by.
        Dim strTicked() As String = FormFixture.Run(Function() (From lvi As ListViewItem In clview.LV.CheckedItems Select lvi.SubItems(2).Text).ToArray())
        Assert.Equal(5, strTicked.Length)
        Assert.All(strTicked, Sub(s) Assert.Contains("村上 春樹", s))
    End Sub

End Class

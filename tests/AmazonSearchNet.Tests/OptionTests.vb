Imports System.IO

<Collection("Form")>
Public Class OptionTests

    ''' <summary>
    ''' Reads strRelatedText from each sort-order item, in the order of the combo box.
    ''' </summary>
    Private Function SortOrders(ByVal cbo As ComboBox) As String()
        Return FormFixture.Run(Function() (From o As clsSortOrderItem In cbo.Items Select o.strRelatedText).ToArray())
    End Function

    <Fact>
    Public Sub SiteMenuChangesSortOrdersAndForeignBookAndARestartOnComSearchesBooks()
        ' Choosing UK reloads the CD sort orders, which end with an empty entry, disables Foreign
        ' Book and saves the site at once.
        FormFixture.Run(Sub() gfrmMain.UKToolStripMenuItem.PerformClick())
        Assert.Equal({"salesrank", "releasedate", "-releasedate", "price", "inverse-pricerank", "titlerank", "-titlerank", ""}, SortOrders(gfrmMain.cboCDSortOrder))
        Assert.False(FormFixture.Run(Function() gfrmMain.optForeignBook.Enabled))
        Assert.Contains("AmazonLocale=UK", File.ReadAllText(FormFixture.strIniFile))
        FormFixture.Run(Sub()
                            ' Back on JP, Foreign Book is ticked. Terminate writes the remaining
                            ' settings, which is why JPBookSearchIndex appears in the file only
                            ' after it runs.
                            gfrmMain.JPToolStripMenuItem.PerformClick()
                            gfrmMain.optForeignBook.Checked = True
                            Terminate()
                        End Sub)
        Assert.Contains("JPBookSearchIndex=ForeignBooks", File.ReadAllText(FormFixture.strIniFile))
        ' A restart reads the site first and the Book / Foreign Book choice after it.
        FormFixture.Run(Sub()
                            ' Writes the profile values a restart would read: the US site, with
                            ' Foreign Books saved from JP.
                            opt.SetProfile("AmazonLocale", "US")
                            opt.SetProfile("JPBookSearchIndex", "ForeignBooks")
                            gfrmMain.cboBookKeywords.Text = "Sea"
                            ' Under the US site a book search still uses the Book item code even
                            ' though ForeignBooks is saved.
                            Assert.Equal(ItemCode.Book, CheckParamItem(ItemType.Book).enumItemCode)
                            ' Switching to JP brings back the saved Foreign Book choice. Book is
                            ' then ticked again for later tests.
                            gfrmMain.JPToolStripMenuItem.PerformClick()
                            Assert.True(gfrmMain.optForeignBook.Checked)
                            gfrmMain.optBook.Checked = True
                        End Sub)
    End Sub

    <Fact>
    Public Sub InputMenuSwapsTheBoxesAndTheSearchUsesThem()
        FormFixture.Run(Sub()
                            gfrmMain.tabSearch.SelectedTab = gfrmMain.tpgSearchBook
                            ' The Author input menu shows a second author box in the publisher
                            ' box's place and saves BookInput=Author.
                            gfrmMain.BookAuthorToolStripMenuItem.PerformClick()
                        End Sub)
        Dim cboAuthor2 As ComboBox = FormFixture.Run(Function() CType(gfrmMain.Controls.Find("cboBookAuthor2", True)(0), ComboBox))
        Assert.True(FormFixture.Run(Function() cboAuthor2.Visible AndAlso Not gfrmMain.cboBookPublisher.Visible AndAlso cboAuthor2.Location = gfrmMain.cboBookPublisher.Location))
        Assert.Contains("BookInput=Author", File.ReadAllText(FormFixture.strIniFile))
        ' The search into list 4 uses both author boxes and a title word, which gives 12 rows.
        FormFixture.SearchAll(4, gfrmMain.cmdBookSearch, Sub()
                                                             gfrmMain.cboBookAuthor.Text = "夏目"
                                                             cboAuthor2.Text = "村上"
                                                             gfrmMain.cboBookTitle.Text = "の"
                                                         End Sub)
        Assert.Equal(12, FormFixture.Rows())
        FormFixture.Run(Sub()
                            ' Shows the video browse-node box, then sets both the video and the
                            ' book input to Publisher, which is how later tests find them.
                            gfrmMain.tabSearch.SelectedTab = gfrmMain.tpgSearchVideo
                            gfrmMain.VideoBrowseNodeToolStripMenuItem.PerformClick()
                            Assert.True(gfrmMain.Controls.Find("cboVideoBrowseNode", True)(0).Visible)
                            gfrmMain.VideoPublisherToolStripMenuItem.PerformClick()
                            gfrmMain.BookPublisherToolStripMenuItem.PerformClick()
                        End Sub)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheBoxesAndSetsTheSortOrderBack()
        FormFixture.Run(Sub()
                            Dim frm As frmAmazonSearch = gfrmMain
                            frm.cboCDKeywords.Text = "Love"
                            ' Choosing index 0 moves away from the default sort order, which is
                            ' what lets the check after Clear show that Clear set it back.
                            frm.cboCDSortOrder.SelectedIndex = 0
                            FormFixture.Press(frm.cmdClearCDSearch)
                            Assert.Equal("", frm.cboCDKeywords.Text)
                            Assert.True(CType(frm.cboCDSortOrder.SelectedItem, clsSortOrderItem).blnDefault)
                            frm.chkFilterReview.Checked = True
                            frm.cboFilterTitle1.Text = "海"
                            ' The filter tab's Clear unticks Review and empties the title word.
                            FormFixture.Press(frm.cmdFilter1Clear)
                            Assert.False(frm.chkFilterReview.Checked)
                            Assert.Equal("", frm.cboFilterTitle1.Text)
                        End Sub)
    End Sub

    <Fact>
    Public Sub RecentInputsComeNewestFirstAndAreWrittenWhole()
        ' Three keyword searches into list 4, in this order, fill the recent-input list.
        For Each strWord As String In {"村上", "森", "海辺"}
            FormFixture.SearchAll(4, gfrmMain.cmdBookSearch, Sub() gfrmMain.cboBookKeywords.Text = strWord)
        Next
        ' The newest keyword comes first, so the order is the reverse of the searches.
        Assert.Equal({"海辺", "森", "村上"}, FormFixture.Run(Function() (From o In gfrmMain.cboBookKeywords.Items Select strText = o.ToString()).Take(3).ToArray()))
        ' Terminate writes the recent inputs as numbered keys starting at 01, newest first. It
        ' also keeps the publisher entries that were in the starting .ini.
        FormFixture.Run(Sub() Terminate())
        Dim strIni As String = File.ReadAllText(FormFixture.strIniFile)
        Assert.Contains("BookKeywords01=海辺" & vbCrLf & "BookKeywords02=森" & vbCrLf & "BookKeywords03=村上", strIni)
        Assert.Contains("BookPublisher01=新潮社", strIni)
    End Sub

    <Fact>
    Public Sub OptionMenuChangesThePriceColumnsAndIsKept()
        FormFixture.SearchAll(4, gfrmMain.cmdBookSearch, Sub() gfrmMain.cboBookAuthor.Text = "夏目")
        ' The width of the column that shows the lowest new price.
        Dim width As Func(Of Integer) = Function() FormFixture.Run(Function() clview.LV.Columns("LowestNewPrice").Width)
        ' For the first row whose column index 1 equals the title, this joins the lowest used
        ' price and the used count with "/".
        Dim row As Func(Of String, String) = Function(strTitle) FormFixture.Run(Function() (From lvi As ListViewItem In clview.LV.Items Where lvi.SubItems(1).Text = strTitle
                                                                                             Select lvi.SubItems(clview.LV.Columns.IndexOfKey("LowestUsedPrice")).Text & "/" & lvi.SubItems(clview.LV.Columns.IndexOfKey("TotalUsed")).Text).First())
        ' Before the options are changed, the new-price column is hidden and this title shows
        ' neither a used price nor a count.
        Assert.Equal(0, width())
        Assert.Equal("/", row("古書の手帖"))
        FormFixture.Run(Sub()
                            ' Showing JP book new prices and counting collectible copies as used
                            ' changes both the column and the used figures.
                            gfrmMain.ShowJPBookNewToolStripMenuItem.PerformClick()
                            gfrmMain.TreatCollectibleAsUsedToolStripMenuItem.PerformClick()
                        End Sub)
        Try
            ' The column now has a width of 57. The title that had no used price shows "\
            ' 1,800/2", and another title shows "\ 315/1".
            Assert.Equal(57, width())
            Assert.Equal("\ 1,800/2", row("古書の手帖"))
            Assert.Equal("\ 315/1", row("花の物語"))
            Dim strIni As String = File.ReadAllText(FormFixture.strIniFile)
            Assert.Contains("ShowJpBookNew=1", strIni)
            Assert.Contains("TreatCollectibleAsUsed=1", strIni)
        Finally
            FormFixture.Run(Sub()
                                gfrmMain.ShowJPBookNewToolStripMenuItem.PerformClick()
                                gfrmMain.TreatCollectibleAsUsedToolStripMenuItem.PerformClick()
                            End Sub)
        End Try
        Assert.Equal(0, width())
    End Sub

    <Fact>
    Public Sub HelpShowsTheVersionsAndHandsTheHomePageOn()
        ' The version box is modal, so the menu click is posted and the box is answered with OK.
        FormFixture.Post(Sub() gfrmMain.VersionInfoToolStripMenuItem.PerformClick())
        Dim strMsg As String = FormFixture.AnswerBox()
        Assert.Contains("APL : 0.1d", strMsg)
        Assert.Contains("DLL : 1.0.0", strMsg)
        Assert.Contains("AWS : 2011-08-01", strMsg)
        Assert.Contains(".NET : ", strMsg)
        ' Opening the home page ends in a message box reporting that the specified file cannot be
        ' found, and the test answers that box too.
        FormFixture.Post(Sub() gfrmMain.BrowseHomePageToolStripMenuItem.PerformClick())
        Assert.Contains("Cannot find the specified file", FormFixture.AnswerBox())
    End Sub

End Class

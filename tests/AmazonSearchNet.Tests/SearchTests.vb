Imports System.IO
Imports System.Net
Imports System.Reflection

''' <summary>
''' The "Form" collection makes xUnit run these tests one at a time with the other tests of that
''' collection, so they share one main form, and any setting a test changes must be put back.
''' </summary>
<Collection("Form")>
Public Class SearchTests

    <Fact>
    Public Sub BookSearchComesPageByPageWithPauseModeAndAllAtOnceWithout()
        ' With pause mode on, one press stops after 20 of the 22 results (2 of 3 pages) and turns
        ' the button into Continue; the second press fetches the last page, which brings the list
        ' to 22 and the button back to Search.
        FormFixture.UseList(1)
        FormFixture.Run(Sub()
                            FormFixture.Press(gfrmMain.cmdClearBookSearch)
                            gfrmMain.chkPauseMode1.Checked = True
                            gfrmMain.cboBookKeywords.Text = "物語"
                        End Sub)
        FormFixture.Search(gfrmMain.cmdBookSearch)
        Assert.Equal(20, FormFixture.Column("Title").Length)
        Assert.Equal("Total Pages 3 Received Pages 2 Total Results 22 20 Items", FormFixture.Strip())
        Assert.Equal("Continue", FormFixture.Run(Function() gfrmMain.cmdBookSearch.Text))
        ' The search kind is still recorded as Book while the search waits to be continued.
        Assert.Equal(ItemCode.Book, FormFixture.Run(Function() clview.si.enumItemCode))
        FormFixture.Search(gfrmMain.cmdBookSearch)
        Assert.Equal(22, FormFixture.Column("Title").Length)
        Assert.All(FormFixture.Column("Title"), Sub(s) Assert.Contains("物語", s))
        Assert.Equal("Search", FormFixture.Run(Function() gfrmMain.cmdBookSearch.Text))

        ' Without pause mode, a single press receives all 3 pages, so the strip reports 3 received
        ' pages and 22 items.
        FormFixture.UseList(1)
        FormFixture.Run(Sub() gfrmMain.chkPauseMode1.Checked = False)
        FormFixture.Search(gfrmMain.cmdBookSearch)
        ' Pause mode is switched back on for the tests that follow on the shared form.
        FormFixture.Run(Sub() gfrmMain.chkPauseMode1.Checked = True)
        Assert.Equal(22, FormFixture.Column("Title").Length)
        Assert.Equal("Total Pages 3 Received Pages 3 Total Results 22 22 Items", FormFixture.Strip())
    End Sub

    <Fact>
    Public Sub BookSearchWithAuthorTwoTitlesAndSortOrder()
        FormFixture.UseList(4)
        FormFixture.Run(Sub()
                            FormFixture.Press(gfrmMain.cmdClearBookSearch)
                            gfrmMain.cboBookAuthor.Text = "村上"
                            gfrmMain.cboBookTitle.Text = "森"
                            gfrmMain.cboBookTitle2.Text = "物語"
                            gfrmMain.optBookTitleOr.Checked = True
                            ' The titlerank entry is found by its strRelatedText, not by its
                            ' position in the combo box.
                            gfrmMain.cboBookSortOrder.SelectedItem = (From o As clsSortOrderItem In gfrmMain.cboBookSortOrder.Items Where o.strRelatedText = "titlerank").First()
                        End Sub)
        FormFixture.Search(gfrmMain.cmdBookSearch)
        Dim strTitles() As String = FormFixture.Column("Title")
        ' With Or, any title that contains 森 or 物語 by an author that contains 村上 matches, which
        ' gives six rows that must arrive in ordinal title order.
        Assert.Equal({"ノルウェイの森", "庭の物語", "星の物語", "月の物語", "海辺の物語", "川の物語"}.OrderBy(Function(s) s, StringComparer.Ordinal), strTitles)
        Assert.All(FormFixture.Column("Author"), Sub(s) Assert.Contains("村上", s))

        FormFixture.UseList(4)
        FormFixture.Run(Sub()
                            ' With And, both title words must appear, so of the six titles above
                            ' only ノルウェイの森 contains both の and 森.
                            gfrmMain.cboBookTitle.Text = "の"
                            gfrmMain.cboBookTitle2.Text = "森"
                            gfrmMain.optBookTitleAnd.Checked = True
                        End Sub)
        FormFixture.Search(gfrmMain.cmdBookSearch)
        Assert.Equal({"ノルウェイの森"}, FormFixture.Column("Title"))
    End Sub

    <Fact>
    Public Sub SearchWithEveryFieldEmptyNamesTheFieldsAndSendsNothing()
        FormFixture.UseList(1)
        FormFixture.Run(Sub() FormFixture.Press(gfrmMain.cmdClearBookSearch))
        ' Post is used wherever the press raises a message box; AnswerBox then reads and closes
        ' that box and returns its text.
        FormFixture.Post(Sub() FormFixture.Press(gfrmMain.cmdBookSearch))
        Dim strMsg As String = FormFixture.AnswerBox()
        Assert.Contains("Keywords", strMsg)
        Assert.Contains("Publisher", strMsg)
        ' clview.si stays Nothing, which shows that no search was started.
        Assert.Null(FormFixture.Run(Function() clview.si))
    End Sub

    <Fact>
    Public Sub CdSearchAndDvdSearchFillTheirOwnListsAndTheStripsFollowTheTabs()
        FormFixture.UseList(2)
        FormFixture.Run(Sub()
                            FormFixture.Press(gfrmMain.cmdClearCDSearch)
                            gfrmMain.cboCDKeywords.Text = "Love"
                            gfrmMain.cboCDLabel.Text = "ソニー"
                        End Sub)
        FormFixture.Search(gfrmMain.cmdCDSearch)
        Assert.Equal({"Love Again", "Love Letter"}, FormFixture.Column("Title").OrderBy(Function(s) s))
        Dim strCdStrip As String = FormFixture.Strip()

        FormFixture.UseList(3)
        FormFixture.Run(Sub()
                            FormFixture.Press(gfrmMain.cmdClearVideoSearch)
                            gfrmMain.optDVD.Checked = True
                            gfrmMain.cboVideoDirector.Text = "黒澤"
                            gfrmMain.cboVideoActor.Text = "三船"
                        End Sub)
        FormFixture.Search(gfrmMain.cmdVideoSearch)
        Assert.Equal({"七人の侍", "羅生門"}, FormFixture.Column("Title").OrderBy(Function(s) s))
        Assert.Contains("Total Results 2", FormFixture.Strip())

        ' Selecting List 2 again must restore the CD strip text and the CD column headers, such as
        ' Artist, kept from the CD search.
        FormFixture.Run(Sub() gfrmMain.tabItemList.SelectedIndex = 1)
        Assert.Equal(strCdStrip, FormFixture.Strip())
        Assert.Equal(2, FormFixture.Column("Title").Length)
        Assert.Equal("Artist", FormFixture.Run(Function() clview.csub().tpg.Text))

        ' A new search into the filled list asks first; No keeps the rows.
        FormFixture.Post(Sub() FormFixture.Press(gfrmMain.cmdCDSearch))
        ' Answering No leaves List 2 untouched, so its two rows remain.
        Assert.Contains("List 2", FormFixture.AnswerBox("No"))
        Assert.Equal(2, FormFixture.Column("Title").Length)
    End Sub

    <Fact>
    Public Sub OtherSitesSearchTheirOwnItems()
        ' The second argument picks the UK site, whose list prices are in pounds.
        FormFixture.UseList(4, "UK")
        FormFixture.Run(Sub()
                            FormFixture.Press(gfrmMain.cmdClearBookSearch)
                            gfrmMain.cboBookAuthor.Text = "Dickens"
                        End Sub)
        FormFixture.Search(gfrmMain.cmdBookSearch)
        Assert.Equal(3, FormFixture.Column("Title").Length)
        Assert.All(FormFixture.Column("ListPrice"), Sub(s) Assert.StartsWith("£", s))
    End Sub

    <Fact>
    Public Sub NoMatchShowsTheServiceMessage()
        FormFixture.UseList(4)
        FormFixture.Run(Sub()
                            FormFixture.Press(gfrmMain.cmdClearBookSearch)
                            gfrmMain.cboBookKeywords.Text = "nothing-like-this"
                        End Sub)
        FormFixture.Post(Sub() FormFixture.Press(gfrmMain.cmdBookSearch))
        Assert.Contains("We did not find any matches", FormFixture.AnswerBox())
        ' The list is read only after the search has ended, once the message box has been
        ' answered.
        FormFixture.WaitSearch()
        Assert.Empty(FormFixture.Column("Title"))
    End Sub

    <Fact>
    Public Sub InfoFileThatStopsTheVersionStopsTheSearch()
        ' The version information is held in a private static field, which is cleared so that the
        ' next search does not reuse what was loaded before the file was edited.
        Dim infoDB As FieldInfo = GetType(mVersionInfoDB).GetField("m_infoDB", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim strInfo As String = File.ReadAllText(FormFixture.strInfoFile)
        Try
            ' The edit turns the version's Excutable value from 1 to 0 and adds an error message,
            ' and the search must show that message instead of searching.
            File.WriteAllText(FormFixture.strInfoFile, strInfo.Replace("<Excutable>1</Excutable>" & vbLf & "    </Version>",
                "<Message Level=""Error"">0.1d may no longer be used.</Message><Excutable>0</Excutable></Version>"))
            infoDB.SetValue(Nothing, Nothing)
            FormFixture.UseList(4)
            FormFixture.Run(Sub() gfrmMain.cboBookKeywords.Text = "物語")
            FormFixture.Post(Sub() FormFixture.Press(gfrmMain.cmdBookSearch))
            Assert.Contains("0.1d may no longer be used.", FormFixture.AnswerBox())
            Assert.Null(FormFixture.Run(Function() clview.si))
        Finally
            ' The original file and a cleared field are restored even when an assertion fails, so
            ' later tests see the normal version data.
            File.WriteAllText(FormFixture.strInfoFile, strInfo)
            infoDB.SetValue(Nothing, Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub BadSignatureShowsThePromptAndStopsLaterSearches()
        FormFixture.UseList(4)
        FormFixture.Run(Sub()
                            FormFixture.Press(gfrmMain.cmdClearBookSearch)
                            gfrmMain.cboBookKeywords.Text = "物語"
                        End Sub)
        ' Requests go through proxyWrongKey, whose answers raise the access key prompt.
        WebRequest.DefaultWebProxy = FormFixture.proxyWrongKey
        Try
            FormFixture.Post(Sub() FormFixture.Press(gfrmMain.cmdBookSearch))
            Assert.Contains("アクセスキー", FormFixture.AnswerBox("No"))
            FormFixture.WaitSearch()
            ' Even with the good proxy back, the next search shows the prompt again and starts
            ' nothing, because gblnInvalidSignatureOccured stays set until it is reset.
            WebRequest.DefaultWebProxy = FormFixture.proxyGood
            FormFixture.UseList(4)
            FormFixture.Post(Sub() FormFixture.Press(gfrmMain.cmdBookSearch))
            Assert.Contains("アクセスキー", FormFixture.AnswerBox("No"))
            Assert.Null(FormFixture.Run(Function() clview.si))
        Finally
            ' The proxy and the flag are reset here so that a failure cannot leave the shared form
            ' unable to search.
            WebRequest.DefaultWebProxy = FormFixture.proxyGood
            gblnInvalidSignatureOccured = False
        End Try
    End Sub

End Class

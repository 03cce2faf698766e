Imports System.IO
Imports System.Reflection

<Collection("Form")>
Public Class ListTests

    ''' <summary>
    ''' Calls the ListView's protected OnColumnClick through reflection, passing the column's index
    ''' looked up by key, so the list's own sort handling runs as it would on a real header click.
    ''' </summary>
    Private Sub ClickHeader(ByVal strName As String)
        FormFixture.Run(Sub() GetType(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(clview.LV, {New ColumnClickEventArgs(clview.LV.Columns.IndexOfKey(strName))}))
    End Sub

    Private Function Numbers(ByVal strName As String) As Integer()
        ' Keeps only the digits of each cell and parses them, so a price such as "\ 1,800" becomes
        ' 1800. A cell with no digits at all makes CInt fail on the empty string, so every cell in
        ' the column needs at least one digit.
        Return (From s In FormFixture.Column(strName) Select CInt(New String(s.Where(AddressOf Char.IsDigit).ToArray()))).ToArray()
    End Function

    Private Function Widths() As Integer()
        ' Reads the width of every column in display order; a folded column shows up as width 0.
        Return FormFixture.Run(Function() (From ch As ColumnHeader In clview.LV.Columns Select ch.Width).ToArray())
    End Function

    <Fact>
    Public Sub HeaderClicksSortAsTextOrNumbersAndASecondClickReverses()
        ' UseList empties list 1 first. Search is used here instead of SearchAll, so Pause Mode is
        ' not turned off for this search.
        FormFixture.UseList(1)
        FormFixture.Run(Sub()
                            FormFixture.Press(gfrmMain.cmdClearBookSearch)
                            gfrmMain.cboBookKeywords.Text = "物語"
                        End Sub)
        FormFixture.Search(gfrmMain.cmdBookSearch)
        ClickHeader("Title")
        ' Title sorts as text under the current culture, and a second click on the same header
        ' reverses the order.
        Assert.Equal(FormFixture.Column("Title").OrderBy(Function(s) s, StringComparer.CurrentCulture), FormFixture.Column("Title"))
        ClickHeader("Title")
        Assert.Equal(FormFixture.Column("Title").OrderByDescending(Function(s) s, StringComparer.CurrentCulture), FormFixture.Column("Title"))
        ' SalesRank is compared as numbers, so a rank of 9 must come before a rank of 10.
        ClickHeader("SalesRank")
        Assert.Equal(Numbers("SalesRank").OrderBy(Function(i) i), Numbers("SalesRank"))
        ' Two clicks on ListPrice leave it descending.
        ClickHeader("ListPrice")
        ClickHeader("ListPrice")
        Assert.Equal(Numbers("ListPrice").OrderByDescending(Function(i) i), Numbers("ListPrice"))

        ' Searching the same list again brings the total to 22 rows, and the descending ListPrice
        ' order still holds with the new rows included.
        FormFixture.Search(gfrmMain.cmdBookSearch)
        Assert.Equal(22, FormFixture.Rows())
        Assert.Equal(Numbers("ListPrice").OrderByDescending(Function(i) i), Numbers("ListPrice"))
        ' Once the list has been emptied and searched again, ItemNum runs from 1 to 20 in row
        ' order.
        FormFixture.UseList(1)
        FormFixture.Search(gfrmMain.cmdBookSearch)
        Assert.Equal(Enumerable.Range(1, 20), Numbers("ItemNum"))
    End Sub

    <Fact>
    Public Sub F1AndF2FoldTheColumnsAndTheColourIsKept()
        FormFixture.SearchAll(1, gfrmMain.cmdBookSearch, Sub() gfrmMain.cboBookKeywords.Text = "物語")
        Dim before() As Integer = Widths()
        ' F1 sets the columns at indices 3 to 6 to width 0, which are shown as columns 4 to 7. The
        ' fold info then offers to show them again.
        FormFixture.Run(Sub() Key_Down(New KeyEventArgs(Keys.F1)))
        Assert.Equal({0, 0, 0, 0}, Widths().Skip(3).Take(4))
        Assert.Equal("Show Column [4-7]", FormFixture.Run(Function() clview.LV.EditFoldColumnInfo(ColumnFoldStatus.stFold1)))
        ' A second F1 restores every width exactly as it was, and F2 folds the wider range of
        ' indices 3 to 12.
        FormFixture.Run(Sub() Key_Down(New KeyEventArgs(Keys.F1)))
        Assert.Equal(before, Widths())
        FormFixture.Run(Sub() Key_Down(New KeyEventArgs(Keys.F2)))
        Assert.All(Widths().Skip(3).Take(10), Sub(w) Assert.Equal(0, w))

        ' The chosen colour is applied to column index 13, which is just past the F2 fold. It is
        ' also written to the .ini file at once.
        FormFixture.Run(Sub() gfrmMain.FoldColumnColorToolStripMenuItem.DropDownItems("Red").PerformClick())
        Assert.Equal(Color.Red, FormFixture.Run(Function() clview.LV.Items(0).SubItems(13).ForeColor))
        Assert.Contains("FoldColumnColor=Red", File.ReadAllText(FormFixture.strIniFile))
        FormFixture.Run(Sub()
                            ' F2 unfolds the columns, so the widths match the ones saved at the
                            ' start; Blue is then chosen as the fold colour.
                            Key_Down(New KeyEventArgs(Keys.F2))
                            gfrmMain.FoldColumnColorToolStripMenuItem.DropDownItems("Blue").PerformClick()
                        End Sub)
        Assert.Equal(before, Widths())
    End Sub

    <Fact>
    Public Sub ColumnMenuChangesTheOpenListAndTheNextSearchAndIsKept()
        FormFixture.SearchAll(1, gfrmMain.cmdBookSearch, Sub() gfrmMain.cboBookKeywords.Text = "物語")
        ' This menu item hides and shows the Binding column of book lists.
        Dim menu As ToolStripMenuItem = FormFixture.Run(Function() CType(gfrmMain.ColumnToolStripMenuItem.DropDownItems("BookBindingToolStripMenuItem"), ToolStripMenuItem))
        ' The expected widths are the starting widths with Binding's width removed.
        Dim before As List(Of Integer) = Widths().ToList()
        before.RemoveAt(FormFixture.Run(Function() clview.LV.Columns.IndexOfKey("Binding")))
        Try
            FormFixture.Run(Sub()
                                ' Hides the column while the list is folded, then unfolds it,
                                ' checking that both changes give the right widths for the columns
                                ' that remain.
                                Key_Down(New KeyEventArgs(Keys.F1))
                                menu.PerformClick()
                                Key_Down(New KeyEventArgs(Keys.F1))
                            End Sub)
            Assert.Equal(before, Widths())
            Assert.False(FormFixture.Run(Function() clview.LV.Columns.ContainsKey("Binding")))
            ' The hidden column's next visible column is the one that took its place.
            Assert.Equal(FormFixture.Run(Function() clview.LV.Columns.IndexOfKey("NumberOfPages")), FormFixture.Run(Function() clview.si.oItemInfo.oColumnInfo.GetList()("Binding").intNextVisibleIndex))
            Assert.Equal(22, FormFixture.Column("NumberOfPages").Length)
            ' Matching up to the line break checks the whole saved value, so no other column name
            ' can follow NumberOfPages.
            Assert.Contains("BookColumn=NumberOfPages" & vbCrLf, File.ReadAllText(FormFixture.strIniFile))
            ' A new search into list 2 also leaves out Binding, so the setting applies to later
            ' searches and not just the open list.
            FormFixture.SearchAll(2, gfrmMain.cmdBookSearch, Sub() gfrmMain.cboBookKeywords.Text = "物語")
            Assert.False(FormFixture.Run(Function() clview.LV.Columns.ContainsKey("Binding")))
        Finally
            ' Runs even when an assertion fails, so Binding is shown again for every later test.
            FormFixture.Run(Sub() menu.PerformClick())
        End Try
        ' After the click, list 2 has its Binding column back, holding 3 different values.
        Assert.Equal(3, FormFixture.Column("Binding").Distinct().Count())
    End Sub

    <Fact>
    Public Sub RightClickMenuOffersTheItemsEntriesAndClearList()
        FormFixture.SearchAll(1, gfrmMain.cmdBookSearch, Sub() gfrmMain.cboBookKeywords.Text = "海辺")
        Dim strItems() As String = FormFixture.Run(Function()
                                                       ' Opens the row menu for the first row at a fixed
                                                       ' point; OpenMenu then finds that menu among the
                                                       ' visible context menus.
                                                       mMenuItemList.MenuItemList(CType(clview.LV.Items(0).Tag, clsTagItemListViewItem), New Point(100, 100))
                                                       Return (From item As ToolStripItem In FormFixture.OpenMenu().Items Select item.Text.Trim()).ToArray()
                                                   End Function)
        ' Empty strings are separators. The counts in brackets come from the first row's item.
        Assert.Equal({"Hide Column [4-7]", "Hide Column [4-13]", "", "Compare List (3)", "SimilarProduct (1)", "No ListmaniaList", "",
                      "Browse Offers Page", "Browse Reviews Page", "", "Clear List"}, strItems)
        Dim oItem As clsItem = FormFixture.Run(Function() CType(clview.LV.Items(0).Tag, clsTagItemListViewItem).oItem)
        Assert.Contains(oItem.GetValue("ASIN"), oItem.GetUrl("Reviews"))
        ' Clear List opens a Yes/No box. Post keeps the form thread free so AnswerBox can answer
        ' it, whereas Run would wait for the box to close.
        FormFixture.Post(Sub() FormFixture.OpenMenu().Items("Clear List").PerformClick())
        Assert.Contains("List 1", FormFixture.AnswerBox("Yes"))
        Assert.Null(FormFixture.Run(Function() clview.si))
        Assert.Equal(0, FormFixture.Rows())
        ' An emptied list leaves only the status strip's labels, with no numbers.
        Assert.Equal("Total Pages Received Pages Total Results", FormFixture.Strip())
    End Sub

    <Fact>
    Public Sub DraggedRowsAndSubListValuesFillTheInputBoxAndTickTheSubList()
        FormFixture.SearchAll(1, gfrmMain.cmdBookSearch, Sub() gfrmMain.cboBookKeywords.Text = "物語")
        FormFixture.Run(Sub()
                            Dim items = (From lvi As ListViewItem In clview.LV.Items Select CType(lvi.Tag, clsTagItemListViewItem).oItem).ToList()
                            ' A dropped item is passed as "Item|" plus the key from dndm.SetItem,
                            ' and it fills the author box with that item's author.
                            FormFixture.Drop(gfrmMain.cboBookAuthor, "Item|" & dndm.SetItem(items.First(Function(o) o.GetValue("Title") = "庭の物語")))
                            Assert.Equal("村上 春樹", gfrmMain.cboBookAuthor.Text)
                            ' A value with the "Author|" prefix is dropped straight into the box.
                            FormFixture.Drop(gfrmMain.cboBookAuthor, "Author|夏目 漱石")
                            Assert.Equal("夏目 漱石", gfrmMain.cboBookAuthor.Text)
                            ' Dropping this item opens a pop-up of author names, and the one
                            ' clicked goes into the box.
                            FormFixture.Drop(gfrmMain.cboBookAuthor, "Item|" & dndm.SetItem(items.First(Function(o) o.GetValue("Title") = "港の物語")))
                            FormFixture.OpenMenu().Items("芥川 龍之介").PerformClick()
                            Assert.Equal("芥川 龍之介", gfrmMain.cboBookAuthor.Text)

                            Dim oSubView As clsSubView = clview.csub()
                            ' Unticks the whole sub-list, so after the drop only the author picked
                            ' from the pop-up is ticked.
                            oSubView.LV.CheckAll(False)
                            FormFixture.Drop(oSubView.LV, "Item|" & dndm.SetItem(items.First(Function(o) o.GetValue("Title") = "港の物語")))
                            FormFixture.OpenMenu().Items("夏目 漱石").PerformClick()
                            Assert.Equal({"夏目 漱石"}, (From lvi As ListViewItem In oSubView.LV.CheckedItems Select lvi.Text).ToArray())
                        End Sub)
    End Sub

    <Fact>
    Public Sub CtrlIShowsTheSearchAndCtrlRRedrawsTheList()
        FormFixture.SearchAll(1, gfrmMain.cmdBookSearch, Sub() gfrmMain.cboBookKeywords.Text = "海辺")
        FormFixture.Post(Sub() Key_Down(New KeyEventArgs(Keys.I Or Keys.Control)))
        Assert.Contains("海辺", FormFixture.AnswerBox())
        ' After Ctrl+R redraws the list, it still holds the single matching row.
        FormFixture.Run(Sub() Key_Down(New KeyEventArgs(Keys.R Or Keys.Control)))
        Assert.Equal({"海辺の物語"}, FormFixture.Column("Title"))
    End Sub

End Class

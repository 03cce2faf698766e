''' <summary>
''' Drives one sub-list tab, made of a tab page, a two-column list view of articles with counts, a
''' status label and a filter button. Init binds a clsSubList, or none, and resets the headers and
''' rows. Update then adds or refreshes rows for articles flagged as changed. Check states move both
''' ways: UpdateListViewCheckStatus and CheckAll push them to the sub list, and
''' SetFilterButtonStatus compares the rows with the stored article checks. UnregistPage, Update and
''' SetFilterButtonStatus read m_oSubList directly, so they need a prior Init with a non-Nothing sub
''' list.
''' </summary>
Public Class clsSubView
  '===== Field =====
  '   User
  Private m_tpgSubList As TabPage
  Private m_lvwSubList As asSubListView
  Private m_lblSubListStatus As Label
  Private m_cmdFilter As Button   ' Button filter sub listview line check status.

  Private m_intSubListIndex As Integer
  Private m_oSubList As clsSubList

  Public Sub New(ByVal intViewIndex As Integer,
                 ByVal num As Integer)
    ' The view and slot numbers combine into one index; for example, view 0 slot 1 gives 11 and
    ' view 2 slot 3 gives 33.
    Dim intSubViewIndex As Integer = (intViewIndex + 1) * 10 + num

    ' Each wrapper gets this index together with the matching control on the main form.
    m_lvwSubList = New asSubListViewEx(intSubViewIndex, gfrmMain.lvwSubList11)
    m_lblSubListStatus = New asLabelEx(intSubViewIndex, gfrmMain.lblSubListStatus11)
    m_cmdFilter = New asButtonEx(intSubViewIndex, gfrmMain.cmdSubListFilter11)
    ' The tab page takes the three controls built just above, so it must be created last.
    m_tpgSubList = New asTabPageEx(intSubViewIndex, gfrmMain.tpgSubList11,
                                    m_lvwSubList, m_lblSubListStatus, m_cmdFilter)
  End Sub

  ''' <summary>
  ''' clsSubView.Init
  ''' </summary>
  ''' <remarks>
  ''' Display version of Register()
  ''' </remarks>
  Public Sub Init(ByVal oSubList As clsSubList,
                  ByVal intSubListIndex As Integer,
                  ByVal intTabIndex As Integer)
    m_lvwSubList.Init2()

    m_oSubList = oSubList
    m_intSubListIndex = intSubListIndex

    Dim strKey As String
    Dim strCount As String
    ' With no sub list, the tab title and both headers are blank, and UpdateStatus is skipped
    ' because it reads m_oSubList.strKey.
    If oSubList Is Nothing Then
      strKey = ""
      strCount = ""
    Else
      strKey = oSubList.strKey
      strCount = "Cnt"
    End If
    m_tpgSubList.Text = strKey
    m_lvwSubList.Columns(0).Text = strKey
    m_lvwSubList.Columns(1).Text = strCount

    m_lvwSubList.Items.Clear()
    m_lvwSubList.ResetColumn1Width()

    m_lblSubListStatus.Text = ""

    If oSubList IsNot Nothing Then UpdateStatus()
  End Sub

  Public Sub UnregistPage(ByVal tab As TabControl,
                          ByVal intTabIndex As Integer)
    ' Article changed flags are reset through the bound sub list before the reference is dropped,
    ' so a sub list must be bound.
    m_oSubList.ResetArticleBooleanChanged()

    m_oSubList = Nothing

    Dim strKey As String
    Dim strCount As String
    strKey = ""
    strCount = ""
    m_tpgSubList.Text = strKey
    m_lvwSubList.Columns(0).Text = strKey
    m_lvwSubList.Columns(1).Text = strCount

    m_lvwSubList.Items.Clear()
    m_lvwSubList.ResetColumn1Width()

    m_lblSubListStatus.Text = ""
    ' Besides blanking the controls, the page is taken off the given tab control.
    tab.TabPages.Remove(m_tpgSubList)
  End Sub
  Public Sub Update()
    Dim pair As KeyValuePair(Of String, clsSubListArticle)
    Dim art As clsSubListArticle
    ' Only articles flagged blnChanged are touched, and rows are keyed by article name.
    For Each pair In m_oSubList.Articles
      art = pair.Value

      If art.blnChanged Then
        ' An existing row only has its count cell rewritten.
        If m_lvwSubList.Items.ContainsKey(art.strName) Then
          Dim lvwi As ListViewItem
          lvwi = m_lvwSubList.Items(art.strName)
          lvwi.SubItems(1).Text = art.intCount
          lvwi = Nothing
        Else
          ' Add new line to m_LV.Items => If change m_LV.Items to copyed Its, code must change.
          m_lvwSubList.CheckColumn1Width()
          Dim lvwi As ListViewItem
          lvwi = m_lvwSubList.Items.Add(art.strName, art.strName, "")
          lvwi.Checked = art.blnChecked
          lvwi.SubItems.Add(art.intCount)
          lvwi.Tag = New clsTagSubListViewItem()
          lvwi = Nothing

          ' The status is recounted only here, because only an added row changes the row count.
          UpdateStatus()
        End If

        ' Updated runs on every changed article, whichever branch handled it.
        art.Updated()
      End If
    Next
  End Sub

  Private Sub UpdateStatus()
    Dim cnt As Integer = m_lvwSubList.Items.Count

    ' The key is pluralised above one row, so with key "Tag", 1 row gives "1 Tag" and 3 rows give
    ' "3 Tags". Case Else is unreachable because Count is never negative.
    Select Case cnt
      Case 0, 1
        m_lblSubListStatus.Text = cnt & " " & m_oSubList.strKey
      Case Is > 1
        m_lblSubListStatus.Text = cnt & " " & m_oSubList.strKey & "s"
      Case Else
        m_lblSubListStatus.Text = ""
    End Select
  End Sub

  ''' <summary>
  ''' Copy SubListLVW CheckStatus to SubListArticles
  ''' </summary>
  Public Sub UpdateListViewCheckStatus()
    Dim lvwi As ListViewItem
    For Each lvwi In m_lvwSubList.Items
      ' The row text serves as the article key.
      m_oSubList.CheckArticle(lvwi.Text, lvwi.Checked)
    Next
  End Sub

  Public Sub SetFilterButtonStatus()
    Dim blnEnable As Boolean = False
    Dim blnChecked As Boolean
    Dim strKey As String
    Dim arc As clsSubListArticle

    For Each lvwi As ListViewItem In m_lvwSubList.Items
      blnChecked = lvwi.Checked
      strKey = lvwi.Text
      arc = m_oSubList.GetArticle(strKey)

      ' The button is enabled at the first row whose check differs from its article's stored
      ' check, and it stays disabled when every row matches.
      If blnChecked = arc.blnChecked Then
      Else
        blnEnable = True : Exit For
      End If
    Next
    m_cmdFilter.Enabled = blnEnable
  End Sub

  Public Sub CheckAll()
    ' cmdFilterSubList.Enabled is Enabled or not to use m_lvw3.CheckAll
    m_lvwSubList.CheckAll(True)

    ' The list view rows are checked even when no sub list is bound; the articles are checked only
    ' when one is.
    If m_oSubList Is Nothing Then Exit Sub
    m_oSubList.CheckAllArticle()
  End Sub

  Public ReadOnly Property intSubListIndex() As Integer
    Get
      Return m_intSubListIndex
    End Get
  End Property

  Public ReadOnly Property oSubList() As clsSubList
    Get
      Return m_oSubList
    End Get
  End Property

#Region "User Property"
  Public ReadOnly Property LV() As asSubListView
    Get
      Return m_lvwSubList
    End Get
  End Property

  Public ReadOnly Property tpg() As TabPage
    Get
      Return m_tpgSubList
    End Get
  End Property
#End Region

End Class

''' <summary>
''' Drives one of up to four item-list views over a search result, each with its own list view,
''' status strip, sub views and three filters. Init binds a clsSearchInfo after a Clear. Update
''' appends items not yet shown or, when given a filter, rebuilds the list with only the items the
''' filter does not exclude. The per-item check and filter state is indexed by m_intViewIndex, so
''' each view keeps its own copy inside the shared items.
''' </summary>
Public Class clsViewList
  Inherits clsView
  Private m_intViewIndex As Integer                  ' 0 - (C_intViewListMax-1)
  Private m_si As clsSearchInfo                      ' Current ut=SearchInfo
  Private m_LV As asItemListView
  Private m_arrSubView As clsSubViews
  Private m_StatusStrip As StatusStrip

  ''' <summary>
  ''' This holds how many of m_si.oItems are already on the list view, so an unfiltered Update only
  ''' appends the rest.
  ''' </summary>
  Private m_intDisplayItemCnt As Integer = 0         ' Displayed Item count

  Private m_oFilter1 As clsFilter1
  Private m_oFilter2 As clsFilter2
  Private m_oFilterSubList As clsFilterSubList

  Public Sub New(ByVal intViewIndex As Integer)
    '     UT.ListView Add with Tag=UT  Assign for ut.lvwItemList

    m_intViewIndex = intViewIndex

    ' View 0 uses the main form's controls directly, while views 1 to 3 wrap them with list number
    ' index+1. Any other index logs a message and leaves every later field unset.
    Select Case intViewIndex
      Case 0
        m_LV = gfrmMain.lvwItemList1
        m_StatusStrip = gfrmMain.StatusStrip1
      Case 1, 2, 3
        Dim intListNum As Integer = intViewIndex + 1
        m_LV = New asItemListViewEx(intListNum, gfrmMain.lvwItemList1)

        Dim sst As New asStatusStripEx(intListNum, gfrmMain.StatusStrip1)
        sst.Init()
        m_StatusStrip = sst
      Case Else
        DebMsg(Me, "Nex : intViewIndex=" & intViewIndex & " 未対応。")
        Exit Sub
    End Select

    m_arrSubView = New clsSubViews(m_intViewIndex)

    m_oFilter1 = New clsFilter1(m_intViewIndex)
    m_oFilter2 = New clsFilter2(m_intViewIndex)
    m_oFilterSubList = New clsFilterSubList(m_intViewIndex)

    ' The view starts with the "Any" column layout until a search is bound.
    Dim oItemInfoTemp As clsItemInfo = GetItemInfo("Any")
    m_LV.Init(oItemInfoTemp.oColumnInfo, "Any", ItemCode.Any)
  End Sub

  Public Sub Show()
    m_arrSubView.Show()
    m_StatusStrip.Show()
  End Sub
  Public Sub Hide()
    m_StatusStrip.Hide()
  End Sub

  ''' <summary>
  ''' Clear All (List/Sub/Status)
  ''' </summary>
  Public Sub Clear()
    ' Confirmation is asked only while a search is bound, and answering no leaves everything as it
    ' was. Otherwise the search, rows, sub views, status and all three filters are reset, and bmed
    ' is told of the change.
    If m_si IsNot Nothing Then
      If ConfirmYesNo("List " & (m_intViewIndex + 1) & " をクリアしますか?", MessageBoxIcon.None) = False Then
        Exit Sub
      End If
    End If

    m_si = Nothing

    Dim oItemInfoTemp As clsItemInfo = GetItemInfo("Any")
    m_LV.Init(oItemInfoTemp.oColumnInfo, "Any", ItemCode.Any)

    m_intDisplayItemCnt = 0

    m_arrSubView.Clear()
    ClearStatus()

    m_oFilter1 = New clsFilter1(m_intViewIndex)
    m_oFilter2 = New clsFilter2(m_intViewIndex)
    m_oFilterSubList = New clsFilterSubList(m_intViewIndex)

    bmed.ViewChange(clview)
  End Sub

  Public Sub Init(ByVal si As clsSearchInfo)
    ' m_si is cleared first so that Clear skips its confirmation prompt.
    m_si = Nothing

    '     When Read File, m_lsi.pInit is not clear.
    Clear()

    m_si = si
    ' Columns, locale value and item code come from the new search's parameters.
    m_LV.Init(si.oItemInfo.oColumnInfo, si.sp.oLocale.strValue, si.sp.enumItemCode)
    m_arrSubView.Init(si.oSubLists)
  End Sub

  ''' <remarks>When [Done], UpdateSub() is needed.</remarks>
  Public Sub Update(Optional ByVal oFilter As clsFilter = Nothing)
    Dim i, n As Integer
    Dim oItem As clsItem
    ' A value of -1 means no filter was applied, and UpdateStatus then shows the plain item count.
    Dim intFilterMatchedCount As Integer = -1

    If m_si Is Nothing Then
      DebMsg(Me, "Update : si is nothing.")
      Exit Sub
    End If

    ' When the filter is m_oFilter1, row check states are copied into the items before the
    ' rebuild.
    If oFilter Is oFilter1 Then
      DebPri(Me, "Update : oFilter Is oFilter1")
      UpdateChecked()
    Else
      DebPri(Me, "Update : oFilter Is Not oFilter1")
    End If

    ' A filtered rebuild empties the list and restarts at item 0. The filter counts as enabled
    ' only if some item ends up excluded.
    If oFilter IsNot Nothing Then
      m_LV.ClearItems(False)
      m_intDisplayItemCnt = 0
      intFilterMatchedCount = 0
      oFilter.setEnable(False)
    Else
      ' A non-normal sort also restarts from item 0. If any filter is active, ClearFilter takes
      ' over, and its own filtered Update rebuilds the list.
      If m_LV.IsNormalSort Then
      Else
        ' Reset add-order-key.
        m_LV.ClearItems(True)
        m_intDisplayItemCnt = 0
      End If

      If IsFilterEnable() Then
        ClearFilter(False)
        Exit Sub
      End If
    End If

    n = m_si.oItems.Count

    '----- Main -----
    DebPri("")
    DebPri(Me, "Update : Loop Start")
    ' For example, with 20 items shown and 30 held, indices 20 to 29 are added.
    For i = m_intDisplayItemCnt To n - 1
      oItem = m_si.oItems.Item(i)

      If oFilter IsNot Nothing Then
        ' A True result excludes the item and marks the filter enabled; False counts the item as
        ' matched and displays it.
        If oFilter.SetAndCheckFilterStatus(oItem) = True Then
          oFilter.setEnable(True)
          Continue For
        Else
          intFilterMatchedCount += 1
        End If
      End If

      m_LV.Display_UseKey(oItem, m_intViewIndex)
    Next

    '----- After Main -----
    m_intDisplayItemCnt = n

    ' Only a filtered rebuild is re-sorted.
    If oFilter IsNot Nothing Then
      m_LV.ResortLV()
    End If

    UpdateStatus(m_si, intFilterMatchedCount)

    ' Sub views are refreshed only on unfiltered updates.
    If oFilter Is Nothing Then
      m_arrSubView.Update()
    End If
  End Sub

  ''' <remarks>毎度新しいViewListで作り直すので、使ってない</remarks>
  Public Sub UpdateColumn(ByVal oItem As clsItem, ByVal strColumnName As String)
    m_LV.UpdateColumn(strColumnName, oItem)
  End Sub
  Public Sub UpdateYS(ByVal oItem As clsItem)
    m_LV.UpdateYS(oItem)
  End Sub

  ''' <summary>
  ''' Statusbar
  ''' </summary>
  Private Sub UpdateStatus(ByVal si As clsSearchInfo,
                           ByVal intFilterMatchedCount As Integer)
    ' Slots 1, 3 and 5 show total pages, received pages and total results, and slot 6 shows the
    ' item count.
    m_StatusStrip.Items(1).Text = si.intTotalPages
    m_StatusStrip.Items(3).Text = si.intReceivedPages
    m_StatusStrip.Items(5).Text = si.intTotalResults


    Dim cnt As Integer = si.oItems.Count
    Dim strMaster As String
    If intFilterMatchedCount = -1 Then
      intFilterMatchedCount = cnt
      strMaster = ""
    Else
      strMaster = intFilterMatchedCount & " / "
    End If

    ' The plural follows the matched count: 4 of 10 matched gives "4 / 10 Items", 1 of 10 gives "1
    ' / 10 Item", and an unfiltered 1 gives "1 Item".
    If intFilterMatchedCount < 2 Then
      strMaster &= cnt & " Item"
    Else
      strMaster &= cnt & " Items"
    End If

    m_StatusStrip.Items(6).Text = strMaster
  End Sub
  Private Sub ClearStatus()
    ' The page and result slots are set to two spaces and the count slot to an empty string.
    m_StatusStrip.Items(1).Text = "  "
    m_StatusStrip.Items(3).Text = "  "
    m_StatusStrip.Items(5).Text = "  "
    m_StatusStrip.Items(6).Text = ""
  End Sub

  Public Sub SubViewTabIndexChange(ByVal intTabIndex As Integer)
    m_arrSubView.TabIndexChanged(intTabIndex)
  End Sub

  Public Function csub() As clsSubView
    Return m_arrSubView.Current
  End Function

  Public Function isActive() As Boolean
    Return Not (m_si Is Nothing)
  End Function

  Public Function isCheckStatusChanged() As Boolean
    Dim lvwi As ListViewItem
    Dim oItem As clsItem
    For Each lvwi In m_LV.Items
      oItem = CType(lvwi.Tag, clsTagItemListViewItem).oItem
      ' This returns True at the first row whose current check state differs from its temporary
      ' one for this view; each row's Tag must be a clsTagItemListViewItem.
      If oItem.blnChecked(m_intViewIndex) <> oItem.blnCheckedTmp(m_intViewIndex) Then Return True
    Next
    Return False
  End Function

  ''' <summary>
  ''' Copy the Check box status of m_LV.Items to clsSearchInfo.oItems
  ''' </summary>
  Public Sub UpdateChecked()
    Dim lvwi As ListViewItem
    Dim oItem As clsItem

    For Each lvwi In m_LV.Items
      oItem = CType(lvwi.Tag, clsTagItemListViewItem).oItem
      ' Each row's item copies its check state for this view index only.
      oItem.UpdateChecked(m_intViewIndex)
    Next
  End Sub

#Region "Properties"
  Public ReadOnly Property intViewIndex() As Integer
    Get
      Return m_intViewIndex
    End Get
  End Property

  Public ReadOnly Property LV() As asItemListView
    Get
      Return m_LV
    End Get
  End Property

  Public ReadOnly Property si() As clsSearchInfo
    Get
      Return m_si
    End Get
  End Property

  Public ReadOnly Property oSubViews() As clsSubViews
    Get
      Return m_arrSubView
    End Get
  End Property

  Public ReadOnly Property oFilter1() As clsFilter1
    Get
      Return m_oFilter1
    End Get
  End Property
  Public ReadOnly Property oFilter2() As clsFilter2
    Get
      Return m_oFilter2
    End Get
  End Property

#End Region

#Region "Filter"
  Public Overloads Overrides Sub Search(ByVal sp As clsSearchParamItem,
                                        ByVal cmdSearch As asSearchButton)
    ' The search itself is delegated to AmazonSearch with this view.
    AmazonSearch(Me, sp, cmdSearch)
  End Sub

  Public Overloads Overrides Sub Refresh()
    m_LV.Refresh()
    ' The current sub view's list is refreshed only when one exists.
    If csub() IsNot Nothing Then
      csub().LV.Refresh()
    End If
  End Sub

  Public Overloads Overrides Sub FoldColumn(ByVal enumColumnFoldType As ColumnFoldStatus)
    If m_si Is Nothing Then
      DebPri(Me, "FoldColumn : si is nothing.")
      Exit Sub
    End If

    m_LV.FoldColumn(enumColumnFoldType)
  End Sub

  Public Sub Filter(ByVal cmd As Button)
    Dim oFilter As clsFilter
    Dim strTag As String = cmd.Tag

    ' The button stays disabled once a filter runs. It is re-enabled for an unknown Tag, when
    ' SetParam returns False, or when no search is bound.
    cmd.Enabled = False

    Select Case strTag
      Case "Filter1"
        oFilter = m_oFilter1
      Case "Filter2"
        oFilter = m_oFilter2
      Case "FilterSubList"
        oFilter = m_oFilterSubList
      Case Else
        DebMsg(Me, "Filter : strTag=" & strTag & " 未対応。")
        cmd.Enabled = True
        Exit Sub
    End Select

    If oFilter.SetParam Then
    Else
      cmd.Enabled = True
      Exit Sub
    End If

    If si Is Nothing Then
      DebMsg(Me, "Filter : si is nothing.")
      cmd.Enabled = True
      Exit Sub
    End If

    oFilter.SaveHistory()
    Update(oFilter)
  End Sub

  Public Sub ClearFilter2()
    If ConfirmYesNo("すべてのフィルター条件をクリアしますか?", MessageBoxIcon.None) = False Then Exit Sub
    ClearFilter(False)
  End Sub

  Public Sub ClearFilter(ByVal blnClearFilterTab As Boolean)
    If m_si Is Nothing Then
      DebMsg(Me, "ClearFilter : si is nothing.")
      Exit Sub
    End If

    ' Every item's filter state for this view is wiped. Filters 1 and 2 are then replaced, their
    ' buttons disabled, and bmed notified; the filter tabs are cleared only on request.
    For Each oItem As clsItem In m_si.oItems
      oItem.ofs.Clear(intViewIndex)
    Next

    m_oFilter1 = New clsFilter1(m_intViewIndex)

    If blnClearFilterTab Then mClearTab.ClearTab(gfrmMain.tpgFilter1)
    gfrmMain.cmdFilter1.Enabled = False
    m_oFilter1.setEnable(False)
    bmed.Filter1Change()

    m_oFilter2 = New clsFilter2(m_intViewIndex)
    If blnClearFilterTab Then mClearTab.ClearTab(gfrmMain.tpgFilter2)
    gfrmMain.cmdFilter2.Enabled = False
    m_oFilter2.setEnable(False)
    bmed.Filter2Change()

    ' The sub-list filter is undone only when it is enabled: all sub views are checked again, and
    ' clview's current sub view refreshes its filter button.
    If m_oFilterSubList.getEnable Then
      m_arrSubView.CheckAll()

      If clview.csub IsNot Nothing Then clview.csub.SetFilterButtonStatus()

      m_oFilterSubList.setEnable(False)
    End If

    ' A non-Nothing filter forces the full rebuild path in Update.
    Update(New clsNullFilter)
  End Sub

  Public Function IsFilterEnable() As Boolean
    ' Select Case True returns at the first enabled filter, tested in the order 1, 2, sub list.
    Select Case True
      Case True = m_oFilter1.getEnable()
        Return True
      Case True = m_oFilter2.getEnable()
        Return True
      Case True = m_oFilterSubList.getEnable()
        Return True
    End Select

    Return False
  End Function
#End Region

End Class

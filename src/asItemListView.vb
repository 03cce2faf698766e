''' <summary>
''' The item list of a view: one row per clsItem, keyed by the item number, with folded columns
''' from its fold manager and the Column menu's changes followed through the column info.
''' </summary>
Public Class asItemListView : Inherits asListView

    ''' <summary>
    ''' Made once in the constructor and re-pointed by Init and by a column change. Each cell's
    ''' colour and each column's width in this list come from it.
    ''' </summary>
    Private m_oFoldManager As clsFoldColumnManager
    ''' <summary>
    ''' Held WithEvents so that the Changed event of the column info last given to Init updates this
    ''' list's columns and rows.
    ''' </summary>
    Private WithEvents m_oColumnInfo As clsColumnInfo
    ''' <summary>
    ''' The view slot that the last Display_UseKey call named. OnItemChecked writes a row's tick
    ''' back into that slot of the item's blnCheckedTmp, so all rows of one fill must share one view
    ''' index.
    ''' </summary>
    Private m_intViewIndex As Integer
    ''' <summary>
    ''' When True, Display_UseKey inserts each new row at its sorted place instead of at the end.
    ''' ClearItems sets it and Init turns it off.
    ''' </summary>
    Private m_blnKeepSort As Boolean
    Private m_oeventm As New clsMouseEventManager(Of clsTagItemListViewItem)(Me, AddressOf mMenuItemList.MenuItemList)

    Public Sub New()
        m_oFoldManager = New clsFoldColumnManager(Me)
    End Sub

    Public Overrides Sub Init(ByVal oColumnInfo As clsColumnInfo, ByVal strCountry As String, ByVal enumItemCode As ItemCode)
        MyBase.Init(oColumnInfo, strCountry, enumItemCode)
        m_blnKeepSort = False
        m_oColumnInfo = oColumnInfo
        m_oFoldManager.Init(oColumnInfo)
        m_oeventm.Init()
    End Sub

    ''' <summary>
    ''' True resets the add order: the rows added again go in at their place in the chosen sort.
    ''' </summary>
    Public Sub ClearItems(ByVal blnResetSort As Boolean)
        Items.Clear()
        ' It is kept only when a reset is asked for and the sort manager reports a sort other than
        ' its normal one. Otherwise the refilled rows are appended in the order they arrive.
        m_blnKeepSort = blnResetSort And Not IsNormalSort()
    End Sub

    Public Function IsNormalSort() As Boolean
        Return m_oSortManager.IsNormalSort()
    End Function

    Public Sub ResortLV()
        m_oSortManager.ResortLV()
    End Sub

    Public Sub Display_UseKey(ByVal oItem As clsItem, ByVal intViewIndex As Integer)
        m_intViewIndex = intViewIndex
        ' The row is keyed by the item number, so it can be found through the Items collection by
        ' name.
        Dim lvi As ListViewItem = NewLine(oItem, oItem.strItemNum)
        lvi.Tag = New clsTagItemListViewItem(oItem)
        lvi.Checked = oItem.blnCheckedTmp(intViewIndex)
        ' Without this, the row's own style would paint every cell and the per-column colours set
        ' below would not show.
        lvi.UseItemStyleForSubItems = False
        For i As Integer = 0 To lvi.SubItems.Count - 1
            lvi.SubItems(i).ForeColor = m_oFoldManager.GetColumnColor(i)
        Next
        ' This is an insertion step that walks back from the end while the row before sorts after
        ' the new one. For rows with keys 1, 3 and 5 and a new key 4, it starts at 3, steps to 2
        ' past 5, and stops at 3, so the row goes in at 2. Equal rows stay after the existing
        ' ones.
        Dim intIndex As Integer = Items.Count
        If m_blnKeepSort Then
            While intIndex > 0 AndAlso m_oSortManager.Compare(Items(intIndex - 1), lvi) > 0
                intIndex -= 1
            End While
        End If
        Items.Insert(intIndex, lvi)
    End Sub

    ''' <summary>
    ''' oItem Nothing rewrites the column in every row.
    ''' </summary>
    Public Sub UpdateColumn(ByVal strColumnName As String, ByVal oItem As clsItem)
        ' Headers are named after their column, so a column that is hidden gives -1 and nothing is
        ' changed.
        Dim intIndex As Integer = Columns.IndexOfKey(strColumnName)
        If intIndex < 0 Then Exit Sub
        For Each lvi As ListViewItem In Items
            Dim oRowItem As clsItem = CType(lvi.Tag, clsTagItemListViewItem).oItem
            If oItem Is Nothing OrElse oRowItem Is oItem Then
                ' SubItems(0) is the row's own text, so the first column is updated the same way.
                lvi.SubItems(intIndex).Text = oRowItem.GetValue(strColumnName)
            End If
        Next
    End Sub

    Public Sub UpdateYS(ByVal oItem As clsItem)
        UpdateColumn("YahooSearchResult", oItem)
    End Sub

    Public Sub UpdateColumnWidth(ByVal strColumnNames() As String)
        For Each strColumnName As String In strColumnNames
            Dim intIndex As Integer = Columns.IndexOfKey(strColumnName)
            If intIndex < 0 Then Continue For
            Dim oColumn As clsColumn = CType(Columns(intIndex).Tag, clsTagItemListViewColumnHeader).oColumn
            ' The fold manager gives the width, starting from the column's stored width.
            Columns(intIndex).Width = m_oFoldManager.GetColumnWidth(intIndex, oColumn.intWidth)
        Next
    End Sub

    Public Sub FoldColumn(ByVal enumColumnFoldType As ColumnFoldStatus)
        m_oFoldManager.DoFoldColumn(enumColumnFoldType)
    End Sub

    Public Sub FoldColumnColorChange(ByVal c As Color)
        m_oFoldManager.FoldColumnColorChange(c)
    End Sub

    Public Function EditFoldColumnInfo(ByVal enumColumnFoldStatus As ColumnFoldStatus) As String
        Return m_oFoldManager.EditFoldColumnInfo(enumColumnFoldStatus)
    End Function

    ' A column shown or hidden in the Column menu is put in or taken out of the open rows. A folded
    ' list is unfolded first, while the fold manager's indexes still fit the columns, and folded again after.
    Private Sub m_oColumnInfo_Changed(ByVal sender As Object, ByVal e As ColumnChangedEventArgs) Handles m_oColumnInfo.Changed
        Dim enumFold As ColumnFoldStatus = m_oFoldManager.enumFoldStatus
        If enumFold <> ColumnFoldStatus.stNoFold Then m_oFoldManager.DoFoldColumn(enumFold)
        ' BeginUpdate and EndUpdate keep the list from repainting once for each row.
        BeginUpdate()
        If e.oColumn.blnVisible Then
            ' The header goes in first and then each row gets a cell at the same index, so cell
            ' positions keep matching the headers.
            Columns.Insert(e.intIndex, NewColumnHeader(e.oColumn))
            For Each lvi As ListViewItem In Items
                Dim oItem As clsItem = CType(lvi.Tag, clsTagItemListViewItem).oItem
                lvi.SubItems.Insert(e.intIndex, New ListViewItem.ListViewSubItem(lvi, oItem.GetValue(e.oColumn.strName)))
            Next
        Else
            For Each lvi As ListViewItem In Items
                lvi.SubItems.RemoveAt(e.intIndex)
            Next
            Columns.RemoveAt(e.intIndex)
        End If
        EndUpdate()
        ' The fold manager's indexes are rebuilt from the changed column info before folding again
        ' with the saved status.
        m_oFoldManager.Init(m_oColumnInfo)
        If enumFold <> ColumnFoldStatus.stNoFold Then m_oFoldManager.DoFoldColumn(enumFold)
    End Sub

    Protected Overrides Sub OnItemChecked(ByVal e As System.Windows.Forms.ItemCheckedEventArgs)
        MyBase.OnItemChecked(e)
        ' Bulk ticks from CheckAll, and rows that have no Tag yet, are not written back and do not
        ' trigger Filter1Change.
        If m_blnIgnoreItemCheckEvent Or e.Item.Tag Is Nothing Then Exit Sub
        CType(e.Item.Tag, clsTagItemListViewItem).oItem.blnCheckedTmp(m_intViewIndex) = e.Item.Checked
        bmed.Filter1Change()
    End Sub

    Protected Overrides Sub OnItemDrag(ByVal e As System.Windows.Forms.ItemDragEventArgs)
        MyBase.OnItemDrag(e)
        Dim oItem As clsItem = CType(CType(e.Item, ListViewItem).Tag, clsTagItemListViewItem).oItem
        Dim dtbData As New DataObject
        ' The "Item|" prefix comes before whatever dndm.SetItem returns for the item. Drop targets
        ' read the data back through dndm.
        dtbData.SetData(DataFormats.Text, "Item|" & mMediator.dndm.SetItem(oItem))
        ' The drag offers only Copy, which is the effect that asComboBox grants in OnDragEnter.
        mInit.gfrmMain.DoDragDrop(dtbData, DragDropEffects.Copy)
    End Sub

End Class

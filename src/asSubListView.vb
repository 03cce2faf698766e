' A checkbox list view that works as a sub-list filter. Dragging an item out sends "first column
' header|item text". A drop from elsewhere becomes a popup menu, and the chosen entry checks
' matching items without regard to case. Any check change ends in
' mView.clview.csub().SetFilterButtonStatus(). While the menu checks items,
' m_blnIgnoreItemCheckEvent blocks the per-item refresh so the status refreshes once at the end.
' OnResize records the first column's starting width and how many rows fit, and CheckColumn1Width
' uses both to narrow that column.
Imports System.Windows.Forms

Public Class asSubListView : Inherits asListView

    Private m_arrMenuString() As String     ' ドロップされたデータ

    'AnchorStyles/Right
    '     ResizeCheck : Column 1 幅縮小。
    '     並列のリストビューが縮小のときAnchorプロパティによって幅が短くなる現象に対処する。
    'AnchorStyles/Top, Bottom
    '     縮小しないので、常に以下の条件
    '     ResizeCheck : Column 1 幅縮小。
    Private m_intColumn1Width As Integer    ' 1列目の幅

    Private m_intSubListRowCount As Integer

    ''' <summary>
    ''' The same 17 is the per-row height divisor in OnResize and the width CheckColumn1Width takes
    ''' off column 1.
    ''' </summary>
    Private Const m_intReduceSize As Integer = 17   ' 縮小する幅

    ''' <summary>
    ''' After a right click, the manager calls mMenuSubList_Class.MenuSubList_Class with the Tag of
    ''' the selected item.
    ''' </summary>
    Private m_oeventm As New clsMouseEventManager(Of Object)(Me, AddressOf mMenuSubList_Class.MenuSubList_Class)     ' This as Object

    Public Sub Init2()
        m_oeventm.Init()
    End Sub

    Public Sub ResetColumn1Width()
        Columns(0).Width = m_intColumn1Width
    End Sub

    Public Sub CheckColumn1Width()
        ' The column is narrowed only when the item count exactly equals the row count computed in
        ' OnResize; ResetColumn1Width restores the saved width.
        If Items.Count = m_intSubListRowCount Then
            mMessage.DebPri(Me, "ResizeCheck : Column 1 幅縮小。")
            Columns(0).Width = m_intColumn1Width - m_intReduceSize   ' intHorzScrollWidth
        End If
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)

        ' Zero means the width has not been captured yet, so only the first resize records it and
        ' later resizes keep that value.
        If m_intColumn1Width = 0 Then
            m_intColumn1Width = Columns(0).Width
        End If

        Dim dblVertAllItemsCount As Double
        ' Example: Height 196 gives (196 - 26) / 17 = 10, so 10 rows; Int truncates, so a partly
        ' visible row is not counted.
        dblVertAllItemsCount = (Height - 26) / m_intReduceSize
        m_intSubListRowCount = CInt(Int(dblVertAllItemsCount))

    End Sub

    Protected Overrides Sub OnItemDrag(ByVal e As System.Windows.Forms.ItemDragEventArgs)
        MyBase.OnItemDrag(e)

        Dim dtbData As New DataObject
        Dim lviSub As ListViewItem = DirectCast(e.Item, ListViewItem)
        Dim strKomoku As String = Columns(0).Text
        ' Example: header "Name" and item "abc" give "Name|abc".
        Dim strText As String = strKomoku & "|" & lviSub.Text
        mMessage.DebPri(Me, "asSubListView.OnItemDrag : strText=" & strText)

        dtbData.SetData(DataFormats.Text, strText)

        ' The drag starts from the main form and offers only a copy.
        mInit.gfrmMain.DoDragDrop(dtbData, DragDropEffects.Copy)

    End Sub

    Protected Overrides Sub OnDragEnter(ByVal drgevent As System.Windows.Forms.DragEventArgs)

        Dim strName As String = Columns(0).Text
        mMessage.DebPri(Me, "OnDragEnter : strName=" & strName)

        If mMediator.dndm.isAllowDrop(strName, drgevent.Data) Then
            drgevent.Effect = DragDropEffects.Copy
        Else
            drgevent.Effect = DragDropEffects.None
        End If

    End Sub

    Protected Overrides Sub OnDragDrop(ByVal drgevent As System.Windows.Forms.DragEventArgs)

        ' Without a column there is no header text to tell mMediator.dndm what kind of data this
        ' list holds.
        If Columns.Count <= 0 Then Exit Sub

        Dim strType1 As String = Columns(0).Text
        Dim lstString As List(Of String) = mMediator.dndm.GetStringList(drgevent.Data, strType1)

        ' With several values, they are saved for the "all" entry, and a separator plus the "all"
        ' entry are added to the menu. With one value or none, no "all" entry is offered and the
        ' saved array holds a single Nothing.
        If lstString.Count > 1 Then
            ReDim m_arrMenuString(lstString.Count - 1)
            lstString.CopyTo(m_arrMenuString)
            lstString.Add(mMenuCreate.gstrMenuSeparator)
            lstString.Add(mMenuCreate.gstrMenuAll)
        Else
            ReDim m_arrMenuString(0)
        End If

        mMenuDrop.MenuDrop(New EventHandler(AddressOf MenuItemClick), lstString, System.Windows.Forms.Cursor.Position)

    End Sub

    Private Sub MenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim curMenuItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        mMessage.DebPri(Me, "asSubListView.MenuItemClick: menuItem.Name=" & curMenuItem.Name)
        ' The menu item's Name carries the value to check.
        If curMenuItem.Name = mMenuCreate.gstrMenuAll Then
            CheckItem(m_arrMenuString)
        Else
            Dim arrString(0) As String
            arrString(0) = curMenuItem.Name
            CheckItem(arrString)
        End If
    End Sub

    Private Sub CheckItem(ByVal arrValue As String())
        m_blnIgnoreItemCheckEvent = True
        ' With a single item, a matching choice toggles its check instead of setting it.
        If Items.Count = 1 Then
            ' せっかく右マウス操作のメニューなのに全項目クリアにするとは思えない。
            '    このせいで部分検索の場合、0件の検索になる。
            Dim lviSub As ListViewItem = Items(0)
            If arrValue.Length <> 1 Then
                mMessage.DebMsg(Me, "CheckItem : arrValue.Length=" & arrValue.Length & " - not 1.")
            End If
            If isArrayContainsValue(arrValue, lviSub.Text) Then
                lviSub.Checked = Not lviSub.Checked
            Else
                mMessage.DebMsg(Me, "CheckItem : " & lviSub.Text & " not found.")
            End If
        Else
            ' If every item was checked, items that don't match are unchecked, narrowing the
            ' filter. Otherwise matches are added to the existing checks. Example: A, B and C all
            ' checked, choose B: only B stays checked. If only A was checked, choosing B leaves A
            ' and B checked.
            Dim blnIsAllCheck As Boolean = (CheckedItems.Count = Items.Count)
            For Each lviSub As ListViewItem In Items
                Dim strSub As String = lviSub.Text
                If isArrayContainsValue(arrValue, strSub) Then
                    lviSub.Checked = True
                Else
                    If blnIsAllCheck Then
                        lviSub.Checked = False
                    End If
                End If
            Next
        End If
        ' The flag is cleared before the single status refresh below.
        m_blnIgnoreItemCheckEvent = False

        mView.clview.csub().SetFilterButtonStatus()
    End Sub

    Private Function isArrayContainsValue(ByVal arrValue As String(), ByVal strText As String) As Boolean
        ' Both sides are uppercased, so "abc" matches "ABC".
        strText = StrConv(strText, VbStrConv.Uppercase)
        For Each strValue As String In arrValue
            strValue = StrConv(strValue, VbStrConv.Uppercase)
            If strValue = strText Then Return True
        Next

        Return False
    End Function

    Protected Overrides Sub OnItemChecked(ByVal e As System.Windows.Forms.ItemCheckedEventArgs)
        MyBase.OnItemChecked(e)

        Dim lvi As ListViewItem = e.Item

        ' Items without a Tag never update the filter status, and neither do changes made inside
        ' CheckItem.
        If IsNothing(lvi.Tag) Then Exit Sub                      ' Detailオブジェクトがない
        If m_blnIgnoreItemCheckEvent Then Exit Sub

        mView.clview.csub().SetFilterButtonStatus()
    End Sub


End Class

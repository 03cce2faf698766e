''' <summary>
''' List view base for the item, review and sub lists. Init builds the columns from a column info,
''' AddLine adds one row from a data source, and a header click sorts through the sort manager.
''' </summary>
Public Class asListView : Inherits ListView

    ' True while rows are ticked in bulk, so OnItemChecked in a subclass skips each single change.
    Protected m_blnIgnoreItemCheckEvent As Boolean = False
    Protected m_oSortManager As clsSortManager

    Public Sub New()
        m_oSortManager = New clsSortManager(Me)
    End Sub

    ''' <summary>
    ''' One header per visible column, named after the column so callers can find it by Name.
    ''' </summary>
    Public Overridable Sub Init(ByVal oColumnInfo As clsColumnInfo, ByVal strCountry As String, ByVal enumItemCode As ItemCode)
        Items.Clear()
        Columns.Clear()
        m_oSortManager.Reset()
        For Each pairColumn As KeyValuePair(Of String, clsColumn) In oColumnInfo.GetList(strCountry, enumItemCode)
            If pairColumn.Value.blnVisible Then Columns.Add(NewColumnHeader(pairColumn.Value))
        Next
    End Sub

    Protected Function NewColumnHeader(ByVal oColumn As clsColumn) As ColumnHeader
        Dim ch As New ColumnHeader
        ch.Name = oColumn.strName
        ch.Text = oColumn.strText
        ch.Width = oColumn.intWidth
        ch.TextAlign = oColumn.intAlignment
        ch.Tag = New clsTagItemListViewColumnHeader(oColumn)
        Return ch
    End Function

    Public Sub AddLine(ByVal oData As IDataSource)
        Dim lvi As ListViewItem = NewLine(oData)
        lvi.Tag = New clsTagListViewItem(oData)
        Items.Add(lvi)
    End Sub

    ''' <summary>
    ''' A row with one cell per column, each the data source's value for the column's name.
    ''' </summary>
    Protected Function NewLine(ByVal oData As IDataSource, Optional ByVal strKey As String = "") As ListViewItem
        Dim lvi As New ListViewItem
        lvi.Name = strKey
        For Each ch As ColumnHeader In Columns
            If ch.Index = 0 Then
                lvi.Text = oData.GetValue(ch.Name)
            Else
                lvi.SubItems.Add(oData.GetValue(ch.Name))
            End If
        Next
        Return lvi
    End Function

    Public Sub CheckAll(ByVal blnValue As Boolean)
        m_blnIgnoreItemCheckEvent = True
        For Each lvi As ListViewItem In Items
            lvi.Checked = blnValue
        Next
        m_blnIgnoreItemCheckEvent = False
    End Sub

    Public Function isCheckedAll(ByVal blnValue As Boolean) As Boolean
        For Each lvi As ListViewItem In Items
            If lvi.Checked <> blnValue Then Return False
        Next
        Return True
    End Function

    Protected Overrides Sub OnColumnClick(ByVal e As ColumnClickEventArgs)
        MyBase.OnColumnClick(e)
        m_oSortManager.SortLV(e.Column)
    End Sub

End Class

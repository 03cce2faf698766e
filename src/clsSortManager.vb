' Sorts a ListView by one column and remembers that column and order between calls. SortLV picks
' the order, decides from the list's type name or the column tag whether values compare as text or
' as numbers, then sets itself as ListViewItemSorter only long enough to sort. Compare builds one
' string key per item, optionally prefixed with a checked-state digit, and flips the sign for
' descending. ResortLV repeats the stored sort, Reset returns to column 0 ascending, and
' IsNormalSort reports whether that default is current.
Option Strict On

Public Class clsSortManager
    Implements System.Collections.IComparer          'クライアント側にも実装必要。
    'もとが ListView.ColumnClick からの呼び出しを前提として作成したもの。

    '   クラス内でのみ使用
    Private m_LV As ListView
    Private m_intSortColumnIndex As Integer = 0         'これまでソート⇒呼び出し側に通知の担保用
    Private m_intSortColumnType As ColumnType
    Private m_intSortOrder As System.Windows.Forms.SortOrder = SortOrder.Ascending

    '   クラス内での一時利用
    Private m_intCompareCnt As Integer                  '   クラス内での一時使用
    Private m_blnSenseCheckBox As Boolean

    Public Sub New(ByVal LV As ListView)
        m_LV = LV
    End Sub

    '⇒  ソート済の、同じ順序でのソートだけをする場合。
    '   m_LV.ColumnClick の、イベントハンドラの仮引数の値を与えてソート。
    Public Sub ResortLV()
        SortLV(m_intSortColumnIndex, m_intSortOrder)
    End Sub

    '   現在のソートに関係なく、ColumnType を取得しソート。
    Public Sub SortLV(ByVal intColumnIndex As Integer, Optional ByVal intSortOrder As SortOrder = SortOrder.None)
        ' With no order given, clicking a new column sorts ascending and clicking the same column
        ' again toggles, e.g. column 2 clicked twice gives Ascending, then Descending.
        If intSortOrder <> System.Windows.Forms.SortOrder.None Then
            m_intSortOrder = intSortOrder
        Else
            If intColumnIndex <> m_intSortColumnIndex Then
                m_intSortOrder = SortOrder.Ascending
            Else
                If m_intSortOrder = SortOrder.Ascending Then
                    m_intSortOrder = SortOrder.Descending
                Else
                    m_intSortOrder = SortOrder.Ascending
                End If
            End If
        End If
        m_intCompareCnt = 0
        m_intSortColumnIndex = intColumnIndex
        m_blnSenseCheckBox = False

        ' TypeName gives only the runtime class name, so a subclass with another name falls to
        ' Case Else and sorts as text.
        Select Case TypeName(m_LV)
            Case "asItemListView", "asItemListViewEx", "asListView", "asReviewListView"
                Dim oTag As Object = m_LV.Columns(intColumnIndex).Tag
                If oTag Is Nothing Then
                    DebMsg(Me, "SortLV : oTag is nothing.")
                    m_intSortColumnType = ColumnType.ctChar
                Else
                    m_intSortColumnType = DirectCast(oTag, clsTagItemListViewColumnHeader).oColumn.enumColumnType
                End If

                m_blnSenseCheckBox = False
            Case "asSubListView", "asSubListViewEx"
                Select Case m_intSortColumnIndex
                    Case 0
                        m_intSortColumnType = ColumnType.ctChar
                    Case 1
                        m_intSortColumnType = ColumnType.ctNum
                    Case Else
                        m_intSortColumnType = ColumnType.ctChar
                End Select
                m_blnSenseCheckBox = True
            Case Else
                DebMsg(Me, "SortLV : TypeName= " & TypeName(Me) & " 未対応。")
                m_intSortColumnType = ColumnType.ctChar
        End Select

        DebPri(Me, "asListView.SortLV : m_intSortColumnType=" & CStr(m_intSortColumnType))

        ' Assigning ListViewItemSorter makes the ListView sort at once, so Sort is called only
        ' when a sorter is already set; clearing it afterwards stops this comparer from re-sorting
        ' later item changes.
        If m_LV.ListViewItemSorter Is Nothing Then
            m_LV.ListViewItemSorter = Me
        Else
            m_LV.Sort()
        End If
        m_LV.ListViewItemSorter = Nothing
    End Sub
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        '   戻り値
        '       x < y ： 負の整数
        '       x = y ： 0
        '       x > y ： 正の整数
        m_intCompareCnt = m_intCompareCnt + 1
        Dim rtn As Integer
        Dim lviItem1 As ListViewItem = DirectCast(x, ListViewItem)
        Dim lviItem2 As ListViewItem = DirectCast(y, ListViewItem)

        Dim CkOrder1 As String = ""
        Dim CkOrder2 As String = ""
        If m_intSortOrder = SortOrder.Ascending Then
            rtn = 1
        Else
            rtn = -1
        End If

        ' The checked-state digit leads the key, so checked and unchecked rows form groups before
        ' the column text is compared.
        If m_blnSenseCheckBox = True Then
            CkOrder1 = GetCheckBoxValue(lviItem1.Checked, m_intSortOrder)
            CkOrder2 = GetCheckBoxValue(lviItem2.Checked, m_intSortOrder)
        End If

        Dim saCompare1, saCompare2 As String
        If m_intSortColumnIndex = 0 Then
            saCompare1 = lviItem1.Text
            saCompare2 = lviItem2.Text
        Else
            saCompare1 = lviItem1.SubItems(m_intSortColumnIndex).Text
            saCompare2 = lviItem2.SubItems(m_intSortColumnIndex).Text
        End If

        Select Case m_intSortColumnType
            Case ColumnType.ctChar
                '   有効事項なし
            Case ColumnType.ctNum
                saCompare1 = NumConvert(saCompare1)
                saCompare2 = NumConvert(saCompare2)
            Case Else
                If m_intCompareCnt = 1 Then
                    DebMsg(Me, "Compare : ColumnType=" & CStr(m_intSortColumnType) & " 未対応。")
                End If
                ' Unsupported types make all rows equal; SortLV resets the counter, so the message
                ' appears once per sort.
                Return 0
        End Select

        Return String.Compare(CkOrder1 & saCompare1, CkOrder2 & saCompare2) * rtn
    End Function
    ''' <summary>
    ''' The digit is reversed for descending so that, after Compare multiplies by -1, checked rows
    ''' lead in both orders: ascending gives checked "0" against "1", descending gives checked "1"
    ''' and the negation moves it first.
    ''' </summary>
    Private Function GetCheckBoxValue(ByVal blnChecked As Boolean, ByVal intSortOrder As SortOrder) As String
        'ListView でのセンスが逆なので、与えるべき値を逆にする。
        '   同じチェックを連続クリックする場合いう処理は、Compare を考慮してここで調節するとうまくいく。
        If blnChecked = True Then
            If intSortOrder = SortOrder.Ascending Then
                Return "0"
            Else
                Return "1"
            End If
        Else
            If intSortOrder = SortOrder.Ascending Then
                Return "1"
            Else
                Return "0"
            End If
        End If
    End Function
    Private Function NumConvert(ByVal strText As String) As String
        strText = Trim(strText)
        If strText = "-" Then
            strText = ""
        End If
        If strText = "" Then
            Return strText
        End If

        strText = RemoveExNum(strText)

        ' If CDbl fails on the stripped text, the assignment is skipped and the stripped text
        ' returns unformatted; otherwise "12.5" becomes "0000000012.500", so text order matches
        ' numeric order for values below ten billion.
        On Error Resume Next
        strText = Format(CDbl(strText), "0000000000.000")
        Return strText
    End Function
    Private Function RemoveExNum(ByVal strText As String) As String
        ' Narrow turns full-width digits into half-width ones first; then every character other
        ' than digits and dots, including minus signs and commas, is removed, e.g. "１,234" becomes
        ' "1234".
        Dim rpOut As New System.Text.RegularExpressions.Regex("[^0-9\.]")

        strText = StrConv(strText, VbStrConv.Narrow, 0)
        Return rpOut.Replace(strText, "")
    End Function
    Public Function IsNormalSort() As Boolean
        If m_intSortColumnIndex <> 0 Then
            Return False
        End If
        If m_intSortOrder <> SortOrder.Ascending Then
            Return False
        End If
        Return True
    End Function
    Public Sub Reset()
        m_intSortColumnIndex = 0
        m_intSortOrder = SortOrder.Ascending
    End Sub
End Class

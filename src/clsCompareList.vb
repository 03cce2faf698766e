' Marks which rows two list views share, matching rows by the text of each view's ASIN column.
' compare clears all check boxes and builds, for each view, a dictionary from ASIN to the rows
' holding it. It then sorts the rows into a common list and two one-side-only lists, and checks
' only the common ones. Rows with the same ASIN in one view share a key, so every copy gets
' checked. Any exception on the way is logged and turns into a False result.
Imports System.Windows.Forms
Imports System.Collections.Generic

Public Class clsCompareList
    ' LV1、2と一致を探す
    Private m_LV1 As ListView
    Private m_LV2 As ListView
    Private m_dic1 As Dictionary(Of String, List(Of ListViewItem))
    Private m_dic2 As Dictionary(Of String, List(Of ListViewItem))
    Private m_lstCommon As New List(Of ListViewItem)
    Private m_lstOnly1 As New List(Of ListViewItem)
    Private m_lstOnly2 As New List(Of ListViewItem)

    Public Sub New(ByVal LV1 As ListView, ByVal LV2 As ListView)
        m_LV1 = LV1
        m_LV2 = LV2
    End Sub

    ''' <summary>
    ''' Returns True when all three steps ran. A missing list view is raised through ThrowMsg so
    ''' that the same Catch logs it. An exception after Uncheck leaves the views with whatever check
    ''' state they had reached.
    ''' </summary>
    Public Function compare() As Boolean
        Try
            If m_LV1 Is Nothing Then
                ThrowMsg("CheckList : m_LV1 Is Nothing")
            End If
            If m_LV2 Is Nothing Then
                ThrowMsg("CheckList : m_LV2 Is Nothing")
            End If
            ' Unchecking first stops checks from an earlier comparison surviving on rows that are
            ' no longer common.
            Uncheck()
            MakeDictionary()
            CompareIt()

        Catch ex As Exception
            mMessage.DebMsg(Me, "compare :" & ex.Message)
            Return False
        End Try
        Return True
    End Function

    '----------------------------------------------------------------------------


    '------------------------------------------------------------------------------

    Private Sub ThrowMsg(ByVal msg As String)
        Dim strMsg As String = [ToString]() + "." + msg
        Throw New ApplicationException(strMsg)
    End Sub

    Private Sub CheckListViewItem(ByVal ienum As IEnumerable, ByVal blnValue As Boolean)
        Dim item As ListViewItem

        For Each item In ienum
            item.Checked = blnValue
        Next
    End Sub

    Private Sub Uncheck()
        CheckListViewItem(m_LV1.Items, False)
        CheckListViewItem(m_LV2.Items, False)
    End Sub

    Private Sub MakeDictionary()
        m_dic1 = makedic(m_LV1)
        m_dic2 = makedic(m_LV2)
    End Sub

    Private Function makedic(ByVal LV As ListView) As Dictionary(Of String, List(Of ListViewItem))
        Dim dic As New Dictionary(Of String, List(Of ListViewItem))
        Dim colHead As ColumnHeader
        Dim strKey As String = "ASIN"
        ' Without an ASIN column this dictionary stays empty, so every row of the other view lands
        ' in its only-list and no row is checked as common.
        If LV.Columns.ContainsKey(strKey) = False Then
            mMessage.DebMsg(Me, "makedic : strKey=" + strKey + "not found.")
            Return dic
        Else
            colHead = LV.Columns.Item(strKey)
        End If

        Dim item As ListViewItem
        For Each item In LV.Items
            Dim strAsin As String = GetValueFromItem(item, colHead.Index)
            ' Example: rows with ASINs A, B, A give {A: [row 1, row 3], B: [row 2]}.
            If dic.ContainsKey(strAsin) Then
                ' same key が複数存在することを許す
                mMessage.DebMsg(Me, "makedic : strAsin=" + strAsin + " が複数存在します。")
                dic(strAsin).Add(item)
            Else
                Dim lst As New List(Of ListViewItem)
                lst.Add(item)
                dic.Add(strAsin, lst)
            End If
        Next
        Return dic
    End Function

    Private Function GetValueFromItem(ByVal item As ListViewItem, ByVal intIndex As Integer) As String
        Dim strRtn As String = ""
        ' Column index 0 is the item's own Text, higher indexes read SubItems, and a negative
        ' index is logged and gives an empty string.
        Select Case intIndex
            Case 0
                ' メインテキストを取得
                strRtn = item.Text
            Case Is > 0
                ' サブテキストを取得
                If intIndex > item.SubItems.Count Then
                    mMessage.DebMsg(Me, "GetValue : intIndex=" + CStr(intIndex) + " は不正")
                Else
                    ' Any exception while reading the sub-item jumps to ie_end, which logs it and
                    ' returns an empty string instead.
                    On Error GoTo ie_end
                    strRtn = item.SubItems(intIndex).Text
                End If
            Case Else
                mMessage.DebMsg(Me, "GetValue : intIndex=" + CStr(intIndex) + " は不正")
        End Select
        Return strRtn
ie_end:
        mMessage.DebMsg("GetValueFromItem : " + Err.Description)
        Return ""
    End Function


    Private Sub CompareIt()
        Dim kv1, kv2 As KeyValuePair(Of String, List(Of ListViewItem))
        ' Both passes are needed, because each one collects only its own list's items. Example: an
        ' ASIN once in LV1 and twice in LV2 puts three items in m_lstCommon. An earlier run's
        ' items are dropped first.
        m_lstCommon.Clear()
        m_lstOnly1.Clear()
        m_lstOnly2.Clear()
        For Each kv1 In m_dic1
            If m_dic2.ContainsKey(kv1.Key) Then
                m_lstCommon.AddRange(kv1.Value.ToArray)
            Else
                m_lstOnly1.AddRange(kv1.Value.ToArray)
            End If
        Next
        For Each kv2 In m_dic2
            If m_dic1.ContainsKey(kv2.Key) Then
                m_lstCommon.AddRange(kv2.Value.ToArray)
            Else
                m_lstOnly2.AddRange(kv2.Value.ToArray)
            End If
        Next
        ' Common だけを選ぶ
        CheckListViewItem(m_lstCommon, True)
    End Sub



End Class

' Collects one menu entry for each view list other than the current one, so that a dropdown can
' offer to compare the current list against it. The constructor does all the work. getMenuText,
' Count and getMenuItem only expose the stored entries through IDropdownMenu, which
' clsPopupMenu.AddDropdownMenu reads.
Option Explicit On
Option Strict On

Public Class clsCompareListDropdownMenu
    Implements IDropdownMenu

    Private m_strMenuText As String
    Private m_lstMenu As New List(Of clsMenuItemCreator)()
    Public Sub New(ByVal cur_view As AmazonSearchNet.clsViewList)
        m_strMenuText = "Compare List"

        Dim intIndex As Integer
        Dim oViewList As clsViewList
        Dim blnEnable As Boolean
        Dim oCommand As clsCommand

        '有効になっているのリストをつくる
        For Each oViewList In gviews.getViewLists()
            intIndex = oViewList.intViewIndex

            ' The current view is skipped. If cur_view is among four view lists, Count returns
            ' three.
            If oViewList IsNot cur_view Then

                'リスト比較メニューの作成
                oCommand = New clsCmdExecFunc(Of clsViewList, clsViewList)(AddressOf CompareList, cur_view, oViewList)
                blnEnable = oViewList.isActive
                ' Each entry is labelled with the one-based view index, so a list with
                ' intViewIndex 2 shows as "3". Inactive lists are still added and counted, but
                ' they are disabled.
                m_lstMenu.Add(New clsMenuItemCreator(CStr(intIndex + 1), oCommand, blnEnable))

            End If
        Next
    End Sub
    ''' <summary>
    ''' ドロップダウンメニュー名称
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getMenuText() As String Implements IDropdownMenu.getMenuText
        Return m_strMenuText
    End Function
    ''' <summary>
    ''' 子要素の数
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Count() As Integer Implements IDropdownMenu.Count
        Return m_lstMenu.Count
    End Function
    ''' <summary>
    ''' 子要素を返す
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getMenuItem(ByVal index As Integer) As IMenuItem Implements IDropdownMenu.getMenuItem
        ' An out-of-range index returns Nothing, so callers must stay within 0 to Count - 1.
        If index < 0 Or index >= m_lstMenu.Count Then
            DebMsg(Me, "getMenuItem : index=" & index & " は不正。")
            Return Nothing
        Else
            Return m_lstMenu.Item(index)
        End If
    End Function
End Class

''' <summary>
''' Hides ranges of ListView columns by setting their widths to zero, and recolors the subitems to
''' their right. It tracks three states: no fold, fold1 (start to end1) and fold2 (start to end2).
''' Init finds the boundaries by matching column names, and Check resets to no fold unless all three
''' are nonzero and strictly increasing. DoFoldColumn moves between states, saving each width in the
''' column's intWidth_sv before zeroing it and restoring from there later. GetColumnWidth,
''' GetColumnColor and EditFoldColumnInfo report the current state, with one-based labels.
''' </summary>
Public Class clsFoldColumnManager

    Private m_LV As ListView
    Private m_enumColumnFoldStatus As ColumnFoldStatus = ColumnFoldStatus.stNoFold
    Private m_NormalColumnColor As Drawing.Color = Color.Black
    Private m_intStartColumn As Integer = 4
    Private m_intEndColumn1 As Integer = 7
    Private m_intEndColumn2 As Integer = 15

    Public Sub New(ByVal LV As ListView)
        m_LV = LV
    End Sub

    Public ReadOnly Property enumFoldStatus() As ColumnFoldStatus
        Get
            Return m_enumColumnFoldStatus
        End Get
    End Property

    ''' <summary>
    ''' 指定された項目の列折畳位置を設定する。
    ''' </summary>
    Public Sub Init(ByVal oColumnInfo As clsColumnInfo)

        If Len(oColumnInfo.strFoldStartColumn) > 0 Then
            Setting(oColumnInfo)
        Else
            Reset()
        End If
    End Sub

    Private Sub Reset()
        m_intStartColumn = 0                    ' clsColumn.intPrevVisibleIndex
        m_intEndColumn1 = 0                     ' clsColumn.intPrevVisibleIndex
        m_intEndColumn2 = 0                     ' clsColumn.intPrevVisibleIndex
        m_enumColumnFoldStatus = ColumnFoldStatus.stNoFold
    End Sub

    Private Sub Setting(ByVal oColumnInfo As clsColumnInfo)
        Reset()

        For Each pairColumn As KeyValuePair(Of String, clsColumn) In oColumnInfo.GetList("Any", ItemCode.Any)
            Dim oColumn As clsColumn = pairColumn.Value
            Dim strColumnName As String = oColumn.strName
            If strColumnName = oColumnInfo.strFoldStartColumn Then
                m_intStartColumn = oColumn.intNextVisibleIndex
            ElseIf strColumnName = oColumnInfo.strFoldEndColumn1 Then
                m_intEndColumn1 = oColumn.intPrevVisibleIndex
            ElseIf strColumnName = oColumnInfo.strFoldEndColumn2 Then
                m_intEndColumn2 = oColumn.intPrevVisibleIndex
            End If
        Next
        Check()
    End Sub

    Public Function Check() As Boolean
        If m_intStartColumn = 0 Or m_intEndColumn1 = 0 Or m_intEndColumn2 = 0 Then
        ElseIf m_intStartColumn < m_intEndColumn1 AndAlso m_intStartColumn < m_intEndColumn2 AndAlso m_intEndColumn1 < m_intEndColumn2 Then
            Return True
        End If
        '不正ならリセットしてエラーメッセージを表示
        mMessage.DebMsg(Me, "CheckFoldParam : m_intStartColumn=" & m_intStartColumn & ", m_intEndColumn1=" & m_intEndColumn1 & ", m_intEndColumn2=" & m_intEndColumn2)
        Reset()
        Return False
    End Function

    Public Sub DoFoldColumn(ByVal enumColumnFoldType As ColumnFoldStatus)
        If Not Check() Then Exit Sub

        Dim intValidColumns As Integer = m_LV.Columns.Count
        Dim FoldColumnColor As Color = mOption.opt.FoldColumnColor

        m_LV.BeginUpdate()  ' 再描画中止

        Dim intStartIndex As Integer
        Dim intEndIndex As Integer

        Select Case m_enumColumnFoldStatus
            Case ColumnFoldStatus.stNoFold
                Select Case enumColumnFoldType
                    Case ColumnFoldStatus.stFold1
                        intStartIndex = m_intStartColumn
                        intEndIndex = m_intEndColumn1
                    Case ColumnFoldStatus.stFold2
                        intStartIndex = m_intStartColumn
                        intEndIndex = m_intEndColumn2
                    Case Else
                        mMessage.DebMsg(Me, "DoFoldColumn : m_enumColumnFoldStatus=" & m_enumColumnFoldStatus & ", enumColumnFoldType=" & enumColumnFoldType)
                        m_LV.EndUpdate()
                        Exit Sub
                End Select
                FoldColumn(intStartIndex, intEndIndex)
                ChangeColumnColor(FoldColumnColor, intEndIndex + 1, intValidColumns - 1)

                m_enumColumnFoldStatus = enumColumnFoldType
            Case ColumnFoldStatus.stFold1
                Select Case enumColumnFoldType
                    Case ColumnFoldStatus.stFold1
                        intStartIndex = m_intStartColumn
                        intEndIndex = m_intEndColumn1
                        RestoreColumn(intStartIndex, intEndIndex)
                        ChangeColumnColor(m_NormalColumnColor, intEndIndex + 1, intValidColumns - 1)

                        m_enumColumnFoldStatus = ColumnFoldStatus.stNoFold
                    Case ColumnFoldStatus.stFold2
                        intStartIndex = m_intEndColumn1 + 1
                        intEndIndex = m_intEndColumn2
                        FoldColumn(intStartIndex, intEndIndex)

                        m_enumColumnFoldStatus = enumColumnFoldType
                    Case Else
                        mMessage.DebMsg(Me, "DoFoldColumn : m_enumColumnFoldStatus=" & m_enumColumnFoldStatus & ", enumColumnFoldType=" & enumColumnFoldType)
                        m_LV.EndUpdate()
                        Exit Sub
                End Select
            Case ColumnFoldStatus.stFold2
                Select Case enumColumnFoldType
                    Case ColumnFoldStatus.stFold1
                        intStartIndex = m_intEndColumn1 + 1
                        intEndIndex = m_intEndColumn2
                        RestoreColumn(intStartIndex, intEndIndex)
                        ChangeColumnColor(FoldColumnColor, m_intEndColumn1 + 1, m_intEndColumn2)

                        m_enumColumnFoldStatus = enumColumnFoldType
                    Case ColumnFoldStatus.stFold2
                        intStartIndex = m_intStartColumn
                        intEndIndex = m_intEndColumn2
                        RestoreColumn(intStartIndex, intEndIndex)
                        ChangeColumnColor(m_NormalColumnColor, intStartIndex, intValidColumns - 1)

                        m_enumColumnFoldStatus = ColumnFoldStatus.stNoFold
                    Case Else
                        mMessage.DebMsg(Me, "DoFoldColumn : m_enumColumnFoldStatus=" & m_enumColumnFoldStatus & ", enumColumnFoldType=" & enumColumnFoldType)
                        m_LV.EndUpdate()
                        Exit Sub
                End Select
            Case Else
                mMessage.DebMsg(Me, "DoFoldColumn : enumColumnFoldType=" & enumColumnFoldType & ", m_enumColumnFoldStatus=" & m_enumColumnFoldStatus)
                m_LV.EndUpdate()
                Exit Sub
        End Select
        m_LV.EndUpdate()  ' 再描画ON
    End Sub

    Private Sub RestoreColumn(ByVal intStartColumn As Integer, ByVal intEndColumn As Integer)

        For i As Integer = intStartColumn To intEndColumn
            Dim ch As ColumnHeader = m_LV.Columns(i)
            Dim oColumn As clsColumn = CType(ch.Tag, clsTagItemListViewColumnHeader).oColumn
            ch.Width = oColumn.intWidth_sv
            mMessage.DebPri(Me, "RestoreColumn : i=" & i & ", ch.Text=" & ch.Text & ", ch.Width=" & ch.Width)
        Next


    End Sub

    Private Sub FoldColumn(ByVal intStartColumn As Integer, ByVal intEndColumn As Integer)

        For i As Integer = intStartColumn To intEndColumn
            Dim ch As ColumnHeader = m_LV.Columns(i)
            Dim oColumn As clsColumn = CType(ch.Tag, clsTagItemListViewColumnHeader).oColumn
            oColumn.intWidth_sv = ch.Width
            ch.Width = 0
        Next

    End Sub

    Private Sub ChangeColumnColor(ByVal foldColor As Color, ByVal startColumn As Integer, ByVal endColumn As Integer)
        For Each lvi As ListViewItem In m_LV.Items
            lvi.UseItemStyleForSubItems = False
            For i As Integer = startColumn To endColumn
                Dim lvsub As ListViewItem.ListViewSubItem = lvi.SubItems(i)
                lvsub.ForeColor = foldColor
            Next
        Next
    End Sub

    Public Sub FoldColumnColorChange(ByVal c As Color)
        Dim startColumn As Integer
        Dim endColumn As Integer

        Select Case m_enumColumnFoldStatus
            Case ColumnFoldStatus.stNoFold
                Exit Sub
            Case ColumnFoldStatus.stFold1
                startColumn = m_intEndColumn1 + 1
                endColumn = m_LV.Columns.Count - 1
            Case ColumnFoldStatus.stFold2
                startColumn = m_intEndColumn2 + 1
                endColumn = m_LV.Columns.Count - 1
            Case Else
                mMessage.DebMsg(Me, "FoldColumnColorChange : m_enumColumnFoldStatus=" & m_enumColumnFoldStatus)
                Exit Sub
        End Select
        If Check() Then
            ChangeColumnColor(c, startColumn, endColumn)
        End If
    End Sub

    Public Function EditFoldColumnInfo(ByVal enumColumnFoldStatus As ColumnFoldStatus) As String
        Select Case enumColumnFoldStatus
            Case ColumnFoldStatus.stNoFold
                Return "Hide Column [ - ]"
            Case ColumnFoldStatus.stFold1
                If m_enumColumnFoldStatus = enumColumnFoldStatus Then
                    Return "Show Column [" & m_intStartColumn + 1 & "-" & m_intEndColumn1 + 1 & "]"
                Else
                    Return "Hide Column [" & m_intStartColumn + 1 & "-" & m_intEndColumn1 + 1 & "]"
                End If
            Case ColumnFoldStatus.stFold2
                If m_enumColumnFoldStatus = enumColumnFoldStatus Then
                    Return "Show Column [" & m_intStartColumn + 1 & "-" & m_intEndColumn2 + 1 & "]"
                Else
                    Return "Hide Column [" & m_intStartColumn + 1 & "-" & m_intEndColumn2 + 1 & "]"
                End If
            Case Else
                mMessage.DebMsg(Me, "enumColumnFoldStatus : enumColumnFoldStatus=" & m_enumColumnFoldStatus & " は不正。")
                Return "Hide Column [ - ]"
        End Select

    End Function

    ''' <summary>
    ''' 列折畳状態下での指定列の色を取得する。
    ''' </summary>
    Public Function GetColumnColor(ByVal intColumnIndex As Integer) As Color
        Dim c As Color = m_NormalColumnColor

        Select Case m_enumColumnFoldStatus
            Case ColumnFoldStatus.stNoFold
            Case ColumnFoldStatus.stFold1
                If intColumnIndex > m_intEndColumn1 Then
                    c = mOption.opt.FoldColumnColor
                End If
            Case ColumnFoldStatus.stFold2
                If intColumnIndex > m_intEndColumn2 Then
                    c = mOption.opt.FoldColumnColor
                End If
        End Select

        Return c
    End Function

    ''' <summary>
    ''' 列折畳状態下で指定列の幅を取得する。
    ''' </summary>
    Public Function GetColumnWidth(ByVal intColumnIndex As Integer, ByVal intNormalWidth As Integer) As Integer

        Select Case m_enumColumnFoldStatus
            Case ColumnFoldStatus.stNoFold
                Return intNormalWidth
            Case ColumnFoldStatus.stFold1
                If intColumnIndex >= m_intStartColumn And intColumnIndex <= m_intEndColumn1 Then
                    Return 0
                Else
                    Return intNormalWidth
                End If
            Case ColumnFoldStatus.stFold2
                If intColumnIndex >= m_intStartColumn And intColumnIndex <= m_intEndColumn2 Then
                    Return 0
                Else
                    Return intNormalWidth
                End If
            Case Else
                mMessage.DebMsg(Me, "GetColumnWidth : m_enumColumnFoldStatus" & m_enumColumnFoldStatus & " は不正。")
                Return 0
        End Select
    End Function



End Class

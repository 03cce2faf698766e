' Builds the column set for a reviewer list: fixed columns in a set order, with one date column
' whose name depends on the item type passed in. Reconstruct runs only after every column has been
' added.
Option Explicit On
Option Strict On

Public Class clsColumnInfoReviewerList
    Inherits clsColumnInfo

    Public Sub New(ByVal enumItemType As ItemType)

        '使用フィールド追加
        AddColumn("ItemNum", False, ItemType.Any)            '検索データ中の該当行番号
        AddColumn("Title", False, ItemType.Any)

        ' Book gets PublicationDate, CD and Video get ReleaseDate, and Any gets Date. Any other
        ' type, such as Null, logs a debug message and also falls back to Date, so the column
        ' count is the same for every type.
        Select Case enumItemType
            Case ItemType.Book
                AddColumn("PublicationDate", False, ItemType.Any)
            Case ItemType.CD, ItemType.Video
                AddColumn("ReleaseDate", False, ItemType.Any)
            Case ItemType.Any
                AddColumn("Date", False, ItemType.Any)
            Case Else
                DebMsg(Me, "New : enumItemType=" & CStr(enumItemType) & " 未対応。")
                AddColumn("Date", False, ItemType.Any)
        End Select


        AddColumn("ReviewDate", False, ItemType.Any)
        AddColumn("Rating", False, ItemType.Any)
        AddColumn("HelpfulVotes", False, ItemType.Any)
        AddColumn("TotalVotes", False, ItemType.Any)
        AddColumn("HelpfulPerTotalVotes", False, ItemType.Any)
        AddColumn("Summary", False, ItemType.Any)

        '一旦ターゲットにするフィールドを全てを選択状態にする（全てを選択した上で外部情報から復元する）
        Reconstruct()

    End Sub

End Class

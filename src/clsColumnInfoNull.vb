' Defines a column set that adds no columns before calling Reconstruct.
Option Explicit On
Option Strict On

Public Class clsColumnInfoNull
    Inherits clsColumnInfo

    Public Sub New()

        'なにも選択しない

        '一旦ターゲットにするフィールドを全てを選択状態にする（全てを選択した上で外部情報から復元する）
        Reconstruct()

    End Sub

End Class

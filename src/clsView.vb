' Base view whose overridable search, refresh and column-folding members only report: search asks
' the user to choose the List tab, and the others log a debug message.
Option Explicit On
Option Strict On

Public Class clsView

   Public Overloads Overridable Sub Search(ByVal sp As clsSearchParamItem, ByVal cmdSearch As asSearchButton)
      UsrMsg("Listタブを選択してください。")
   End Sub

   Public Overloads Overridable Sub Refresh()
      DebMsg(Me, "Refresh : 未実装")
   End Sub

   Public Overloads Overridable Sub FoldColumn(ByVal enumColumnFoldType As ColumnFoldStatus)
      DebMsg(Me, "FoldColumn : 未実装")
   End Sub

End Class

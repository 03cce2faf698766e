''' <summary>
''' The item list of lists 2 to 4: a copy of LV's layout placed on the page tpgItemList{num}.
''' </summary>
Public Class asItemListViewEx : Inherits asItemListView

    Public Sub New(ByVal num As Integer, ByVal LV As asItemListView)
        Me.AllowDrop = LV.AllowDrop
        Me.Anchor = LV.Anchor
        Me.CheckBoxes = LV.CheckBoxes
        Me.FullRowSelect = LV.FullRowSelect
        Me.GridLines = LV.GridLines
        Me.Location = LV.Location
        Me.MultiSelect = LV.MultiSelect
        Me.Name = "lvwItemList" & CStr(num)
        Me.Size = LV.Size
        Me.UseCompatibleStateImageBehavior = LV.UseCompatibleStateImageBehavior
        Me.View = LV.View
        gfrmMain.tabItemList.TabPages("tpgItemList" & CStr(num)).Controls.Add(Me)
    End Sub

End Class

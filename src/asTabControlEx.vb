''' <summary>
''' Sub-list tab control of lists 2 to 4: a copy of tab's layout, added to the form, whose page
''' changes go to the form's handler.
''' </summary>
Public Class asTabControlEx : Inherits TabControl

    Public Sub New(ByVal num As Integer, ByVal tab As TabControl)
        Me.Anchor = tab.Anchor
        Me.Location = tab.Location
        Me.Name = "tabSubList" & CStr(num)
        Me.Size = tab.Size
        Me.TabIndex = tab.TabIndex
        tab.Parent.Controls.Add(Me)
    End Sub

    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        MyBase.OnSelectedIndexChanged(e)
        ' Like the form's own handlers, changes made while Init builds the views are not passed on.
        If gblnFormLoaded Then gfrmMain.tabSubList_SelectedIndexChanged(Me, e)
    End Sub

End Class

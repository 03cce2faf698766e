''' <summary>
''' Sub-list Filter button of one sub view: a copy of cmd whose click goes to the form's filter
''' handler.
''' </summary>
Public Class asButtonEx : Inherits Button

    Public Sub New(ByVal num As Integer, ByVal cmd As Button)
        Me.Anchor = cmd.Anchor
        Me.Enabled = cmd.Enabled
        Me.Font = cmd.Font
        Me.Location = cmd.Location
        Me.Name = "cmdSubListFilter" & CStr(num)
        Me.Size = cmd.Size
        Me.TabIndex = cmd.TabIndex
        Me.Tag = cmd.Tag
        Me.Text = cmd.Text
        Me.UseVisualStyleBackColor = cmd.UseVisualStyleBackColor
        AddHandler Click, AddressOf gfrmMain.cmdFilter_Click
    End Sub

End Class

''' <summary>
''' Builds a sub-list view from an existing ListView. It copies the text, width and alignment of
''' that view's first two columns, along with its drop, multiselect, anchor, location, size and
''' state-image settings. It always turns on checkboxes, full-row select, grid lines and details
''' view. The control is named from num.
''' </summary>
Public Class asSubListViewEx : Inherits asSubListView

    Public Sub New(ByVal num As Integer, ByVal LV As Windows.Forms.ListView)

        Dim ch1 As New Windows.Forms.ColumnHeader
        Dim ch2 As New Windows.Forms.ColumnHeader

        ch1.Text = LV.Columns(0).Text
        ch1.Width = LV.Columns(0).Width
        ch1.TextAlign = LV.Columns(0).TextAlign

        ch2.Text = LV.Columns(1).Text
        ch2.Width = LV.Columns(1).Width
        ch2.TextAlign = LV.Columns(1).TextAlign

        Me.AllowDrop = LV.AllowDrop
        Me.MultiSelect = LV.MultiSelect
        Me.Anchor = LV.Anchor
        Me.CheckBoxes = True
        Me.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {ch1, ch2})
        Me.FullRowSelect = True
        Me.GridLines = True
        Me.Location = LV.Location
        Me.Name = "asSubListView" & CStr(num)
        Me.Size = LV.Size
        Me.TabIndex = 0
        Me.UseCompatibleStateImageBehavior = LV.UseCompatibleStateImageBehavior
        Me.View = System.Windows.Forms.View.Details

    End Sub

End Class

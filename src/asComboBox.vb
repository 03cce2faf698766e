''' <summary>
''' Input box that offers its recent inputs, selects its default entry, and takes the drops that
''' its Tag allows, a single value straight in and several through a pick menu.
''' </summary>
Public Class asComboBox : Inherits ComboBox

    Private WithEvents m_ri As clsRecentInputs

    ''' <summary>
    ''' Selects the first entry whose IComboBoxItem.blnDefault is True.
    ''' </summary>
    Public Sub SetDefault()
        For Each oItem As Object In Items
            If TypeOf oItem Is IComboBoxItem AndAlso CType(oItem, IComboBoxItem).blnDefault Then
                SelectedItem = oItem
                Exit Sub
            End If
        Next
    End Sub

    Public Sub RegistRecentInputs(ByVal ri As clsRecentInputs)
        m_ri = ri
        FillRecentInputs()
    End Sub

    ' Newest first, as the list holds them; the text being typed stays.
    Private Sub FillRecentInputs() Handles m_ri.Modified
        Dim strText As String = Text
        Items.Clear()
        If m_ri IsNot Nothing Then
            For Each oRecentInput As clsRecentInput In m_ri
                Items.Add(oRecentInput)
            Next
        End If
        Text = strText
    End Sub

    Protected Overrides Sub OnDragEnter(ByVal drgevent As System.Windows.Forms.DragEventArgs)
        MyBase.OnDragEnter(drgevent)
        If mMediator.dndm.isAllowDrop(CStr(Tag), drgevent.Data) Then
            drgevent.Effect = DragDropEffects.Copy
        Else
            drgevent.Effect = DragDropEffects.None
        End If
    End Sub

    Protected Overrides Sub OnDragDrop(ByVal drgevent As System.Windows.Forms.DragEventArgs)
        MyBase.OnDragDrop(drgevent)
        Dim lstString As List(Of String) = mMediator.dndm.GetStringList(drgevent.Data, CStr(Tag))
        If lstString.Count = 1 Then
            Text = lstString(0)
        Else
            mMenuDrop.MenuDrop(New EventHandler(AddressOf MenuItemClick), lstString, System.Windows.Forms.Cursor.Position)
        End If
    End Sub

    Private Sub MenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Text = DirectCast(sender, ToolStripMenuItem).Name
    End Sub

End Class

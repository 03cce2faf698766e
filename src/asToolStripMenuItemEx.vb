''' <summary>
''' Menu entry made at run time, carrying its command in the Tag; the command itself toggles
''' Checked, so the entry does not check on click.
''' </summary>
Public Class asToolStripMenuItemEx
    Inherits asToolStripMenuItem

    Public Sub New(ByVal strName As String, ByVal oTag As clsTagMenuItem, ByVal strText As String, ByVal eventhandler As System.EventHandler)
        Me.Name = strName
        Me.Tag = oTag
        Me.Text = strText
        AddHandler Click, eventhandler
    End Sub

End Class

''' <summary>
''' Input box that adds itself to tpgParent when constructed, in cboRefer's place, with its own name
''' and Tag, so the Input menu can swap it with the reference box.
''' </summary>
Public Class asComboBoxEx : Inherits asComboBox

    Public Sub New(ByVal strName As String, _
                   ByVal strTag As String, _
                   ByVal cboRefer As ComboBox, _
                   ByVal tpgParent As TabPage)
        Me.AllowDrop = cboRefer.AllowDrop
        Me.Cursor = cboRefer.Cursor
        Me.Location = cboRefer.Location
        Me.Name = strName
        Me.RightToLeft = cboRefer.RightToLeft
        Me.Size = cboRefer.Size
        Me.TabIndex = cboRefer.TabIndex
        Me.Tag = strTag
        tpgParent.Controls.Add(Me)
    End Sub

End Class

''' <summary>
''' Status strip of lists 2 to 4: a copy of sst with new labels like its own, added to its parent.
''' </summary>
Public Class asStatusStripEx : Inherits StatusStrip

    Private m_sst As StatusStrip

    Public Sub New(ByVal num As Integer, ByVal sst As StatusStrip)
        m_sst = sst
        Me.AutoSize = sst.AutoSize
        Me.Location = sst.Location
        Me.Name = "StatusStrip" & CStr(num)
        Me.Size = sst.Size
        Me.TabIndex = sst.TabIndex
    End Sub

    ''' <summary>
    ''' The labels are new ones, since moving the originals would empty the designer's strip.
    ''' </summary>
    Public Sub Init()
        For Each oRefer As ToolStripStatusLabel In m_sst.Items
            Dim lbl As New ToolStripStatusLabel
            lbl.AutoSize = oRefer.AutoSize
            lbl.BorderSides = oRefer.BorderSides
            lbl.BorderStyle = oRefer.BorderStyle
            lbl.Padding = oRefer.Padding
            lbl.Size = oRefer.Size
            lbl.Spring = oRefer.Spring
            lbl.Text = oRefer.Text
            lbl.TextAlign = oRefer.TextAlign
            Items.Add(lbl)
        Next
        m_sst.Parent.Controls.Add(Me)
    End Sub

End Class

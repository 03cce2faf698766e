' Label built from a template label: copies its anchor, location and size, takes a numbered name,
' starts empty and right-aligns its text.
Option Explicit On
Option Strict On

Imports System.Windows.Forms

Public Class asLabelEx
	Inherits Label

   Public Sub New(ByVal num As Integer, ByVal lbl As Label)
      MyBase.New()
      Me.Anchor = lbl.Anchor
      Me.Location = lbl.Location
      Me.Name = "lblSubListStatus" & num
      Me.Size = lbl.Size
      Me.Text = ""
      Me.TextAlign = System.Drawing.ContentAlignment.MiddleRight
   End Sub
End Class

' Tab page that copies location, padding, size and visual-style setting from a template page,
' names itself by number, and takes the given list view, label and button as its child controls.
Option Explicit On
Option Strict On

Imports System.Windows.Forms

Public Class asTabPageEx
	Inherits TabPage

   Public Sub New(ByVal num As Integer, ByVal tpg As TabPage, ByVal lvw As ListView, ByVal lbl As Label, ByVal cmd As Button)
      MyBase.New()
      lvw.SuspendLayout()
      lbl.SuspendLayout()

      Me.Location = tpg.Location
      Me.Name = "asTabPage" & num
      Me.Padding = tpg.Padding
      Me.Size = tpg.Size
      Me.UseVisualStyleBackColor = tpg.UseVisualStyleBackColor
      Me.Controls.Add(lvw)
      Me.Controls.Add(lbl)
      Me.Controls.Add(cmd)

      lvw.ResumeLayout(False)
      lbl.ResumeLayout(False)
   End Sub
End Class

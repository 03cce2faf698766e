' Label built from a template label and placed directly on a given tab page. The constructor
' copies position, size, right-to-left setting and tab index from the template, and takes name,
' tag and text from its arguments.
Option Explicit On
Option Strict On

Imports System.Windows.Forms.Label

Public Class asLabelEx2
	Inherits Label

   Public Sub New(ByVal strName As String, _
                  ByVal strTag As String, _
                  ByVal strText As String, _
                  ByVal lblRefer As Label, _
                  ByVal tpgParent As TabPage)
      MyBase.New()

      Me.Cursor = System.Windows.Forms.Cursors.Default
      Me.Location = lblRefer.Location
      Me.Name = strName
      Me.RightToLeft = lblRefer.RightToLeft
      Me.Size = lblRefer.Size
      Me.TabIndex = lblRefer.TabIndex
      Me.Text = strText
      Me.Tag = strTag
      ' Adding itself here makes tpgParent the parent, so callers only construct the label.
      tpgParent.Controls.Add(Me)
   End Sub

   ''' <summary>
   ''' An ordinary method, not a constructor: it sets the same properties on an existing label, but
   ''' with a fixed location (0, 144) and size 41×25 instead of the template's, then adds it to
   ''' tpgParent.
   ''' </summary>
   Public Sub New_1208(ByVal strName As String, _
                  ByVal strTag As String, _
                  ByVal strText As String, _
                  ByVal lblRefer As Label, _
                  ByVal tpgParent As TabPage)

      Me.Cursor = System.Windows.Forms.Cursors.Default
      Me.Location = New System.Drawing.Point(0, 144)
      Me.Name = strName
      Me.RightToLeft = lblRefer.RightToLeft
      Me.Size = New System.Drawing.Size(41, 25)
      Me.TabIndex = lblRefer.TabIndex
      Me.Text = strText
      Me.Tag = strTag
      tpgParent.Controls.Add(Me)
   End Sub
End Class

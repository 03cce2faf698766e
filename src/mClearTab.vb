' Resets the input controls on a tab page to their empty or default state. Combo boxes are
' blanked, or set to their default when tagged "SortOrder". Check boxes are unchecked, except the
' one labelled "Pause Mode". Group boxes go to ClearGroupBox, which checks the radio buttons
' tagged "default". Only direct children of the page are visited.
Option Explicit On
Option Strict On

Imports System.Windows.Forms

Module mClearTab

   Public Sub ClearTab(ByVal tbp As TabPage)
      DebPri("ClearTab : tbp.Name=" & tbp.Name)
      For Each ctr As Control In tbp.Controls
         ' TypeName gives the exact runtime class name, so subclasses not named in these cases are
         ' skipped.
         Select Case TypeName(ctr)
            Case "asComboBox", "asComboBoxEx", "asComboBoxSortOrder"
               Dim xcb As asComboBox = DirectCast(ctr, asComboBox)
               Select Case CStr(ctr.Tag)
                  Case "SortOrder"
                     xcb.SetDefault()
                  Case Else
                     xcb.Text = ""
               End Select
            Case "CheckBox"
               If ctr.Text = "Pause Mode" Then
                  'nop
               Else
                  Dim chk As CheckBox = DirectCast(ctr, CheckBox)
                  chk.Checked = False
               End If
            Case "GroupBox"
               Dim grp As GroupBox = DirectCast(ctr, GroupBox)
               ClearGroupBox(grp)
         End Select
      Next
   End Sub

   Private Sub ClearGroupBox(ByVal grp As GroupBox)
      Dim intCnt As Integer = 0
      For Each ctr As Control In grp.Controls
         Select Case TypeName(ctr)
            Case "RadioButton"
               ' Radio buttons not tagged "default" are left unchanged.
               If CStr(ctr.Tag) = "default" Then
                  Dim rbt As RadioButton = DirectCast(ctr, RadioButton)
                  rbt.Checked = True
                  intCnt += 1
               End If
            Case "CheckBox"
            Case Else
               DebMsg("ClearGroupBox : ctr=" & ctr.Name & " の TypeName=" & TypeName(ctr) & " は想定外。")
         End Select
      Next
      ' Zero or one default radio button per group is expected; more than one is logged.
      Select Case intCnt
         Case 0, 1
         Case Else
            DebMsg("ClearGroupBox : cnt=" & intCnt & " は不正。")
      End Select
   End Sub

End Module

' Builds one menu entry from a name, using marker names to request a separator or an ALL entry.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices


Module mMenuCreate

    Public gstrMenuSeparator As String = "**MenuSeparator**"
    Public gstrMenuAll As String = "**MenuAll**"

    Public Function CreateMenuItem(ByVal strName As String, _
    ByVal dlgMenuItemClick As [Delegate], _
    Optional ByVal oTag As Object = "", Optional ByVal blnEnable As Boolean = True) _
                                                    As ToolStripItem
        Dim item As ToolStripItem
        Select Case strName
            Case gstrMenuSeparator
                item = New ToolStripSeparator
            Case Else
                item = New asToolStripMenuItem()
                If strName = gstrMenuAll Then
                    item.Text = "ALL"
                    item.Name = strName
                Else
                    ' Doubling "&" shows it literally instead of as a mnemonic marker, so "Rock &
                    ' Roll" becomes " Rock && Roll".
                    item.Text = " " + Replace(strName, "&", "&&")
                    item.Name = strName
                End If
                ' Separators get no Click handler. dlgMenuItemClick must be of a type the Click
                ' event accepts, or AddHandler fails at run time.
                AddHandler item.Click, dlgMenuItemClick
        End Select
        item.Tag = oTag
        item.Enabled = blnEnable
        Return item
    End Function


End Module

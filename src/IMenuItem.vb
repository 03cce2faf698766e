''' <summary>
''' One menu entry: its caption, the clsCommand it returns, and a read-only enabled flag.
''' </summary>
Public Interface IMenuItem
    Function getMenuText() As String
    Function getMenuCommand() As clsCommand
    ReadOnly Property blnEnable() As Boolean
End Interface

''' <summary>
''' Like IMenuItem, but enablement is a method and it adds checked state, shortcut text and a nested
''' IMenuItem2 array for submenus.
''' </summary>
Public Interface IMenuItem2
    Function getMenuText() As String
    Function getMenuCommand() As clsCommand
    Function isEnable() As Boolean
    Function isChecked() As Boolean
    Function getShortcutKeyDisplayString() As String
    Function getSubMenu() As IMenuItem2() ' array of IMenuItem2 objects
End Interface

''' <summary>
''' A menu with a caption and an item count, whose entries are fetched by index as IMenuItem.
''' </summary>
Public Interface IDropdownMenu
    Function getMenuText() As String
    Function Count() As Integer
    Function getMenuItem(ByVal index As Integer) As IMenuItem
End Interface

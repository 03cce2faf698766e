' Turns the four `InputComboBox` members that name a search field into their enum names, for
' example `Author` becomes "Author"; every other member gives an empty string.
Option Explicit On

Module mEnum
    Public Function cenum_InputComboBox( _
            ByVal enumValue As InputComboBox) As String
        Select Case enumValue
            Case InputComboBox.Author, InputComboBox.BrowseNode, InputComboBox.Publisher, InputComboBox.Subject
                Return enumValue.ToString
            Case Else
                Return ""
        End Select
    End Function
End Module

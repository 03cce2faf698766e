Partial Class frmAmazonSearch
    Inherits System.Windows.Forms.Form

    Public WithEvents optBookTitleAnd As System.Windows.Forms.RadioButton
    Public WithEvents lblBookSortOrder As System.Windows.Forms.Label
    Public WithEvents lblBookKeywords As System.Windows.Forms.Label
    Public WithEvents lblBookAuthor As System.Windows.Forms.Label
    Public WithEvents lblBookTitle As System.Windows.Forms.Label
End Class

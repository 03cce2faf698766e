Partial Class frmAmazonSearch
    Inherits System.Windows.Forms.Form

    Public WithEvents cboBookPublisher As asComboBox
    Public WithEvents lblBookPublisher As System.Windows.Forms.Label
    Public WithEvents lblCDBrowseNode As System.Windows.Forms.Label
    Public WithEvents cboVideoPublisher As asComboBox
    Public WithEvents lblVideoPublisher As System.Windows.Forms.Label

End Class

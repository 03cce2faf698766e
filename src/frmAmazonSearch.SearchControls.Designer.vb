Partial Class frmAmazonSearch
    Inherits System.Windows.Forms.Form

    Public WithEvents cboCDTitle As AmazonSearchNet.asComboBox
    Public WithEvents cboCDSortOrder As AmazonSearchNet.asComboBoxSortOrder
    Public WithEvents cboCDLabel As AmazonSearchNet.asComboBox
    Public WithEvents cboCDBrowseNode As AmazonSearchNet.asComboBox
    Public WithEvents cboCDKeywords As AmazonSearchNet.asComboBox
    Public WithEvents cboCDArtist As AmazonSearchNet.asComboBox
    Public WithEvents cmdClearCDSearch As System.Windows.Forms.Button
    Public WithEvents lblCDKeywords As System.Windows.Forms.Label
    Public WithEvents lblCDArtist As System.Windows.Forms.Label
    Public WithEvents lblCDTitle As System.Windows.Forms.Label
    Public WithEvents lblCDSortOrder As System.Windows.Forms.Label
    Public WithEvents lblCDLabel As System.Windows.Forms.Label
    Public WithEvents cboVideoSortOrder As asComboBoxSortOrder
    Public WithEvents cboVideoTitle As asComboBox
    Public WithEvents cmdClearVideoSearch As System.Windows.Forms.Button
    Public WithEvents cboVideoKeywords As asComboBox
    Public WithEvents cboVideoDirector As asComboBox
    Public WithEvents cboVideoActor As asComboBox
    Public WithEvents lblVideoSortOrder As System.Windows.Forms.Label
    Public WithEvents lblVideoTitle As System.Windows.Forms.Label
    Public WithEvents lblVideoKeywords As System.Windows.Forms.Label
    Public WithEvents lblVideoDirector As System.Windows.Forms.Label
    Public WithEvents lblVideoActor As System.Windows.Forms.Label
    Public WithEvents pnlBookOrFBook As System.Windows.Forms.Panel
    Public WithEvents optForeignBook As System.Windows.Forms.RadioButton
    Public WithEvents optBook As System.Windows.Forms.RadioButton
    Public WithEvents cboBookTitle2 As asComboBox
    Public WithEvents cboBookKeywords As asComboBox
    Public WithEvents cboBookAuthor As asComboBox
    Public WithEvents cmdClearBookSearch As System.Windows.Forms.Button
    Public WithEvents cboBookTitle As asComboBox
    Public WithEvents cboBookSortOrder As AmazonSearchNet.asComboBoxSortOrder
    Public WithEvents fraTitleAndOr As System.Windows.Forms.Panel
    Public WithEvents optBookTitleOr As System.Windows.Forms.RadioButton
    Public WithEvents optBookTitleAnd As System.Windows.Forms.RadioButton
    Public WithEvents lblBookSortOrder As System.Windows.Forms.Label
    Public WithEvents lblBookKeywords As System.Windows.Forms.Label
    Public WithEvents lblBookAuthor As System.Windows.Forms.Label
    Public WithEvents lblBookTitle As System.Windows.Forms.Label
    Public WithEvents cboBookPublisher As asComboBox
    Public WithEvents lblBookPublisher As System.Windows.Forms.Label
    Public WithEvents lblCDBrowseNode As System.Windows.Forms.Label
    Public WithEvents cboVideoPublisher As asComboBox
    Public WithEvents lblVideoPublisher As System.Windows.Forms.Label

End Class

Partial Class frmAmazonSearch
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAmazonSearch))
		Me.tabSearch = New System.Windows.Forms.TabControl
		Me.tpgSearchBook = New System.Windows.Forms.TabPage
		Me.cboBookPublisher = New AmazonSearchNet.asComboBox
		Me.lblBookPublisher = New System.Windows.Forms.Label
		Me.cmdBookSearch = New AmazonSearchNet.asSearchButton
		Me.cmdClearBookSearch = New System.Windows.Forms.Button
		Me.chkPauseMode1 = New System.Windows.Forms.CheckBox
		Me.pnlBookOrFBook = New System.Windows.Forms.Panel
		Me.optForeignBook = New System.Windows.Forms.RadioButton
		Me.optBook = New System.Windows.Forms.RadioButton
		Me.cboBookTitle2 = New AmazonSearchNet.asComboBox
		Me.cboBookKeywords = New AmazonSearchNet.asComboBox
		Me.cboBookAuthor = New AmazonSearchNet.asComboBox
		Me.cboBookTitle = New AmazonSearchNet.asComboBox
		Me.cboBookSortOrder = New AmazonSearchNet.asComboBoxSortOrder
		Me.fraTitleAndOr = New System.Windows.Forms.Panel
		Me.optBookTitleOr = New System.Windows.Forms.RadioButton
		Me.optBookTitleAnd = New System.Windows.Forms.RadioButton
		Me.lblBookSortOrder = New System.Windows.Forms.Label
		Me.lblBookKeywords = New System.Windows.Forms.Label
		Me.lblBookAuthor = New System.Windows.Forms.Label
		Me.lblBookTitle = New System.Windows.Forms.Label
		Me.tpgSearchCD = New System.Windows.Forms.TabPage
		Me.cmdCDSearch = New AmazonSearchNet.asSearchButton
		Me.cboCDBrowseNode = New AmazonSearchNet.asComboBox
		Me.cboCDLabel = New AmazonSearchNet.asComboBox
		Me.cboCDSortOrder = New AmazonSearchNet.asComboBoxSortOrder
		Me.cboCDTitle = New AmazonSearchNet.asComboBox
		Me.cboCDArtist = New AmazonSearchNet.asComboBox
		Me.cboCDKeywords = New AmazonSearchNet.asComboBox
		Me.cmdClearCDSearch = New System.Windows.Forms.Button
		Me.chkPauseMode2 = New System.Windows.Forms.CheckBox
		Me.lblCDKeywords = New System.Windows.Forms.Label
		Me.lblCDArtist = New System.Windows.Forms.Label
		Me.lblCDTitle = New System.Windows.Forms.Label
		Me.lblCDSortOrder = New System.Windows.Forms.Label
		Me.lblCDLabel = New System.Windows.Forms.Label
		Me.lblCDBrowseNode = New System.Windows.Forms.Label
		Me.tpgSearchVideo = New System.Windows.Forms.TabPage
		Me.cboVideoSortOrder = New AmazonSearchNet.asComboBoxSortOrder
		Me.cboVideoPublisher = New AmazonSearchNet.asComboBox
		Me.cboVideoTitle = New AmazonSearchNet.asComboBox
		Me.cboVideoActor = New AmazonSearchNet.asComboBox
		Me.cboVideoDirector = New AmazonSearchNet.asComboBox
		Me.cboVideoKeywords = New AmazonSearchNet.asComboBox
		Me.lblVideoKeywords = New System.Windows.Forms.Label
		Me.cmdClearVideoSearch = New System.Windows.Forms.Button
		Me.chkPauseMode3 = New System.Windows.Forms.CheckBox
		Me.pnlVideoType = New System.Windows.Forms.Panel
		Me.optVHS = New System.Windows.Forms.RadioButton
		Me.optDVD = New System.Windows.Forms.RadioButton
		Me.optVideo = New System.Windows.Forms.RadioButton
		Me.lblVideoSortOrder = New System.Windows.Forms.Label
		Me.lblVideoDirector = New System.Windows.Forms.Label
		Me.lblVideoActor = New System.Windows.Forms.Label
		Me.lblVideoTitle = New System.Windows.Forms.Label
		Me.lblVideoPublisher = New System.Windows.Forms.Label
		Me.cmdVideoSearch = New AmazonSearchNet.asSearchButton
		Me.tpgFilter1 = New System.Windows.Forms.TabPage
		Me.cboFilterTitle2 = New AmazonSearchNet.asComboBox
		Me.cmdFilter1 = New System.Windows.Forms.Button
		Me.cmdFilter1Clear = New System.Windows.Forms.Button
		Me.chkFilterTitleExclude2 = New System.Windows.Forms.CheckBox
		Me.chkFilterTitleExclude1 = New System.Windows.Forms.CheckBox
		Me.optFilterTitleOr = New System.Windows.Forms.RadioButton
		Me.optFilterTitleAnd = New System.Windows.Forms.RadioButton
		Me.lblFilterTitle = New System.Windows.Forms.Label
		Me.chkFilterZaiko = New System.Windows.Forms.CheckBox
		Me.grpFilterZaiko = New System.Windows.Forms.GroupBox
		Me.chkFilterZaikoUsed = New System.Windows.Forms.CheckBox
		Me.chkFilterZaikoNew = New System.Windows.Forms.CheckBox
		Me.chkFilterZaikoAmazon = New System.Windows.Forms.CheckBox
		Me.chkFilterChecked = New System.Windows.Forms.CheckBox
		Me.chkFilterListmania = New System.Windows.Forms.CheckBox
		Me.chkFilterReview = New System.Windows.Forms.CheckBox
		Me.chkFilterSimilarProduct = New System.Windows.Forms.CheckBox
		Me.cboFilterTitle1 = New AmazonSearchNet.asComboBox
		Me.tpgFilter2 = New System.Windows.Forms.TabPage
		Me.cboFilterTrack3 = New AmazonSearchNet.asComboBox
		Me.cboFilterTrack2 = New AmazonSearchNet.asComboBox
		Me.cmdFilter2 = New System.Windows.Forms.Button
		Me.cmdFilter2Clear = New System.Windows.Forms.Button
		Me.optFilterTrackOr = New System.Windows.Forms.RadioButton
		Me.optFilterTrackAnd = New System.Windows.Forms.RadioButton
		Me.lblFilterTrack3 = New System.Windows.Forms.Label
		Me.lblFilterTrack1 = New System.Windows.Forms.Label
		Me.grpFilterSingleMaxi = New System.Windows.Forms.GroupBox
		Me.optFilterSingleMaxiAll = New System.Windows.Forms.RadioButton
		Me.optFilterSingleMaxiEx = New System.Windows.Forms.RadioButton
		Me.optFilterSingleMaxi = New System.Windows.Forms.RadioButton
		Me.grpFilterImport = New System.Windows.Forms.GroupBox
		Me.optFilterImportAll = New System.Windows.Forms.RadioButton
		Me.optFilterImportEx = New System.Windows.Forms.RadioButton
		Me.optFilterImport = New System.Windows.Forms.RadioButton
		Me.grpFilterTranslate = New System.Windows.Forms.GroupBox
		Me.optFilterTranslateAll = New System.Windows.Forms.RadioButton
		Me.optFilterTranslateEx = New System.Windows.Forms.RadioButton
		Me.optFilterTranslate = New System.Windows.Forms.RadioButton
		Me.cboFilterTrack1 = New AmazonSearchNet.asComboBox
		Me.tabItemList = New System.Windows.Forms.TabControl
		Me.tpgItemList1 = New System.Windows.Forms.TabPage
		Me.lvwItemList1 = New AmazonSearchNet.asItemListView
		Me.tpgItemList2 = New System.Windows.Forms.TabPage
		Me.tpgItemList3 = New System.Windows.Forms.TabPage
		Me.tpgItemList4 = New System.Windows.Forms.TabPage
		Me.tpgReview = New System.Windows.Forms.TabPage
		Me.lblReviewStatus2 = New System.Windows.Forms.Label
		Me.lblReviewStatus1 = New System.Windows.Forms.Label
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
		Me.txtReviewContent = New System.Windows.Forms.TextBox
		Me.lvwReviewList = New AmazonSearchNet.asReviewListView
		Me.cmdReviewDL = New System.Windows.Forms.Button
		Me.txtReviewInfo = New System.Windows.Forms.TextBox
		Me.tpgReviewer2 = New System.Windows.Forms.TabPage
		Me.tpgReviewer = New System.Windows.Forms.TabPage
		Me.lblReviewerStatus2 = New System.Windows.Forms.Label
		Me.lblReviewerStatus1 = New System.Windows.Forms.Label
		Me.lvwReviewerList = New AmazonSearchNet.asListView
		Me.txtReviewerInfo = New System.Windows.Forms.TextBox
		Me.brwReviwerContent = New System.Windows.Forms.WebBrowser
		Me.tpgItem1 = New System.Windows.Forms.TabPage
		Me.tabItemInfo = New System.Windows.Forms.TabControl
		Me.tpgItemInfo1 = New System.Windows.Forms.TabPage
		Me.lvwItemInfo1 = New AmazonSearchNet.asListView
		Me.txtItemDescription = New System.Windows.Forms.TextBox
		Me.picItemImage = New System.Windows.Forms.PictureBox
		Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
		Me.SiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.JPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.USToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.UKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.InputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.BookAuthorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.BookPublisherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.BookSubjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.BookBrowseNodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.BookPowerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
		Me.VideoPublisherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.VideoBrowseNodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.SubListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.BookAuthorToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
		Me.BookPublisherToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
		Me.BookBindingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.BookFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.BookSubjectToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
		Me.BookBrowseNodeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
		Me.CDArtistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.CDLabelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.CDBindingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.CDFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.CDBrowseNodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
		Me.VideoDirectorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.VideoActorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.VideoPublisherToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
		Me.VideoBindingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.VideoFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.VideoBrowseNodeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
		Me.OptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.FoldColumnColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ShowJPBookNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.TreatCollectibleAsUsedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.BatchRequestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.UseYahooSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.YahooToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.SearchLookInsideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.SearchSampleMusicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.CancelSearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.VersionInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.BrowseHomePageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.tabSubList1 = New System.Windows.Forms.TabControl
		Me.tpgSubList11 = New System.Windows.Forms.TabPage
		Me.cmdSubListFilter11 = New System.Windows.Forms.Button
		Me.lblSubListStatus11 = New System.Windows.Forms.Label
		Me.lvwSubList11 = New AmazonSearchNet.asSubListView
		Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
		Me.ToolStripStatusLabel11 = New System.Windows.Forms.ToolStripStatusLabel
		Me.ToolStripStatusLabel12 = New System.Windows.Forms.ToolStripStatusLabel
		Me.ToolStripStatusLabel13 = New System.Windows.Forms.ToolStripStatusLabel
		Me.ToolStripStatusLabel14 = New System.Windows.Forms.ToolStripStatusLabel
		Me.ToolStripStatusLabel15 = New System.Windows.Forms.ToolStripStatusLabel
		Me.ToolStripStatusLabel16 = New System.Windows.Forms.ToolStripStatusLabel
		Me.ToolStripStatusLabel17 = New System.Windows.Forms.ToolStripStatusLabel
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.tabSearch.SuspendLayout()
		Me.tpgSearchBook.SuspendLayout()
		Me.pnlBookOrFBook.SuspendLayout()
		Me.fraTitleAndOr.SuspendLayout()
		Me.tpgSearchCD.SuspendLayout()
		Me.tpgSearchVideo.SuspendLayout()
		Me.pnlVideoType.SuspendLayout()
		Me.tpgFilter1.SuspendLayout()
		Me.grpFilterZaiko.SuspendLayout()
		Me.tpgFilter2.SuspendLayout()
		Me.grpFilterSingleMaxi.SuspendLayout()
		Me.grpFilterImport.SuspendLayout()
		Me.grpFilterTranslate.SuspendLayout()
		Me.tabItemList.SuspendLayout()
		Me.tpgItemList1.SuspendLayout()
		Me.tpgReview.SuspendLayout()
		Me.SplitContainer1.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel2.SuspendLayout()
		Me.SplitContainer1.SuspendLayout()
		Me.tpgReviewer.SuspendLayout()
		Me.tpgItem1.SuspendLayout()
		Me.tabItemInfo.SuspendLayout()
		Me.tpgItemInfo1.SuspendLayout()
		CType(Me.picItemImage, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.MenuStrip1.SuspendLayout()
		Me.tabSubList1.SuspendLayout()
		Me.tpgSubList11.SuspendLayout()
		Me.StatusStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'tabSearch
		'
		Me.tabSearch.Controls.Add(Me.tpgSearchBook)
		Me.tabSearch.Controls.Add(Me.tpgSearchCD)
		Me.tabSearch.Controls.Add(Me.tpgSearchVideo)
		Me.tabSearch.Controls.Add(Me.tpgFilter1)
		Me.tabSearch.Controls.Add(Me.tpgFilter2)
		Me.tabSearch.ItemSize = New System.Drawing.Size(42, 17)
		Me.tabSearch.Location = New System.Drawing.Point(0, 27)
		Me.tabSearch.Name = "tabSearch"
		Me.tabSearch.Padding = New System.Drawing.Point(5, 3)
		Me.tabSearch.SelectedIndex = 0
		Me.tabSearch.Size = New System.Drawing.Size(210, 256)
		Me.tabSearch.TabIndex = 0
		Me.tabSearch.Tag = ""
		'
		'tpgSearchBook
		'
		Me.tpgSearchBook.Controls.Add(Me.cboBookPublisher)
		Me.tpgSearchBook.Controls.Add(Me.lblBookPublisher)
		Me.tpgSearchBook.Controls.Add(Me.cmdBookSearch)
		Me.tpgSearchBook.Controls.Add(Me.cmdClearBookSearch)
		Me.tpgSearchBook.Controls.Add(Me.chkPauseMode1)
		Me.tpgSearchBook.Controls.Add(Me.pnlBookOrFBook)
		Me.tpgSearchBook.Controls.Add(Me.cboBookTitle2)
		Me.tpgSearchBook.Controls.Add(Me.cboBookKeywords)
		Me.tpgSearchBook.Controls.Add(Me.cboBookAuthor)
		Me.tpgSearchBook.Controls.Add(Me.cboBookTitle)
		Me.tpgSearchBook.Controls.Add(Me.cboBookSortOrder)
		Me.tpgSearchBook.Controls.Add(Me.fraTitleAndOr)
		Me.tpgSearchBook.Controls.Add(Me.lblBookSortOrder)
		Me.tpgSearchBook.Controls.Add(Me.lblBookKeywords)
		Me.tpgSearchBook.Controls.Add(Me.lblBookAuthor)
		Me.tpgSearchBook.Controls.Add(Me.lblBookTitle)
		Me.tpgSearchBook.Location = New System.Drawing.Point(4, 21)
		Me.tpgSearchBook.Name = "tpgSearchBook"
		Me.tpgSearchBook.Padding = New System.Windows.Forms.Padding(3)
		Me.tpgSearchBook.Size = New System.Drawing.Size(202, 231)
		Me.tpgSearchBook.TabIndex = 0
		Me.tpgSearchBook.Text = "Book"
		Me.tpgSearchBook.UseVisualStyleBackColor = True
		'
		'cboBookPublisher
		'
		Me.cboBookPublisher.AllowDrop = True
		Me.cboBookPublisher.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboBookPublisher.Location = New System.Drawing.Point(40, 138)
		Me.cboBookPublisher.Name = "cboBookPublisher"
		Me.cboBookPublisher.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboBookPublisher.Size = New System.Drawing.Size(153, 20)
		Me.cboBookPublisher.TabIndex = 6
		Me.cboBookPublisher.Tag = "Publisher"
		'
		'lblBookPublisher
		'
		Me.lblBookPublisher.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBookPublisher.Location = New System.Drawing.Point(0, 138)
		Me.lblBookPublisher.Name = "lblBookPublisher"
		Me.lblBookPublisher.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBookPublisher.Size = New System.Drawing.Size(44, 25)
		Me.lblBookPublisher.TabIndex = 128
		Me.lblBookPublisher.Tag = "Publisher"
		Me.lblBookPublisher.Text = "Publisher:"
		'
		'cmdBookSearch
		'
		Me.cmdBookSearch.Location = New System.Drawing.Point(135, 202)
		Me.cmdBookSearch.Name = "cmdBookSearch"
		Me.cmdBookSearch.Size = New System.Drawing.Size(58, 25)
		Me.cmdBookSearch.TabIndex = 8
		Me.cmdBookSearch.Tag = "Book"
		Me.cmdBookSearch.Text = "Search"
		Me.cmdBookSearch.UseVisualStyleBackColor = True
		'
		'cmdClearBookSearch
		'
		Me.cmdClearBookSearch.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClearBookSearch.Location = New System.Drawing.Point(71, 202)
		Me.cmdClearBookSearch.Name = "cmdClearBookSearch"
		Me.cmdClearBookSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClearBookSearch.Size = New System.Drawing.Size(58, 25)
		Me.cmdClearBookSearch.TabIndex = 9
		Me.cmdClearBookSearch.Tag = "Book"
		Me.cmdClearBookSearch.Text = "Clear"
		Me.cmdClearBookSearch.UseVisualStyleBackColor = False
		'
		'chkPauseMode1
		'
		Me.chkPauseMode1.Checked = True
		Me.chkPauseMode1.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkPauseMode1.Location = New System.Drawing.Point(18, 198)
		Me.chkPauseMode1.Name = "chkPauseMode1"
		Me.chkPauseMode1.Size = New System.Drawing.Size(57, 35)
		Me.chkPauseMode1.TabIndex = 10
		Me.chkPauseMode1.Text = "Pause Mode"
		Me.chkPauseMode1.UseVisualStyleBackColor = True
		'
		'pnlBookOrFBook
		'
		Me.pnlBookOrFBook.Controls.Add(Me.optForeignBook)
		Me.pnlBookOrFBook.Controls.Add(Me.optBook)
		Me.pnlBookOrFBook.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlBookOrFBook.Location = New System.Drawing.Point(40, 0)
		Me.pnlBookOrFBook.Name = "pnlBookOrFBook"
		Me.pnlBookOrFBook.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnlBookOrFBook.Size = New System.Drawing.Size(153, 25)
		Me.pnlBookOrFBook.TabIndex = 0
		'
		'optForeignBook
		'
		Me.optForeignBook.Cursor = System.Windows.Forms.Cursors.Default
		Me.optForeignBook.Location = New System.Drawing.Point(59, 3)
		Me.optForeignBook.Name = "optForeignBook"
		Me.optForeignBook.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optForeignBook.Size = New System.Drawing.Size(91, 20)
		Me.optForeignBook.TabIndex = 1
		Me.optForeignBook.TabStop = True
		Me.optForeignBook.Text = "Foreign Book"
		Me.optForeignBook.UseVisualStyleBackColor = False
		'
		'optBook
		'
		Me.optBook.Checked = True
		Me.optBook.Cursor = System.Windows.Forms.Cursors.Default
		Me.optBook.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.optBook.Location = New System.Drawing.Point(8, 3)
		Me.optBook.Name = "optBook"
		Me.optBook.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optBook.Size = New System.Drawing.Size(50, 20)
		Me.optBook.TabIndex = 0
		Me.optBook.TabStop = True
		Me.optBook.Text = "Book"
		Me.optBook.UseVisualStyleBackColor = False
		'
		'cboBookTitle2
		'
		Me.cboBookTitle2.AllowDrop = True
		Me.cboBookTitle2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboBookTitle2.Location = New System.Drawing.Point(40, 110)
		Me.cboBookTitle2.Name = "cboBookTitle2"
		Me.cboBookTitle2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboBookTitle2.Size = New System.Drawing.Size(153, 20)
		Me.cboBookTitle2.TabIndex = 4
		Me.cboBookTitle2.Tag = "Title"
		'
		'cboBookKeywords
		'
		Me.cboBookKeywords.AllowDrop = True
		Me.cboBookKeywords.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboBookKeywords.Location = New System.Drawing.Point(40, 26)
		Me.cboBookKeywords.Margin = New System.Windows.Forms.Padding(6)
		Me.cboBookKeywords.Name = "cboBookKeywords"
		Me.cboBookKeywords.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboBookKeywords.Size = New System.Drawing.Size(153, 20)
		Me.cboBookKeywords.TabIndex = 1
		Me.cboBookKeywords.Tag = "Keywords"
		'
		'cboBookAuthor
		'
		Me.cboBookAuthor.AllowDrop = True
		Me.cboBookAuthor.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboBookAuthor.Location = New System.Drawing.Point(40, 54)
		Me.cboBookAuthor.Name = "cboBookAuthor"
		Me.cboBookAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboBookAuthor.Size = New System.Drawing.Size(153, 20)
		Me.cboBookAuthor.TabIndex = 2
		Me.cboBookAuthor.Tag = "Author"
		'
		'cboBookTitle
		'
		Me.cboBookTitle.AllowDrop = True
		Me.cboBookTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboBookTitle.Location = New System.Drawing.Point(40, 82)
		Me.cboBookTitle.Name = "cboBookTitle"
		Me.cboBookTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboBookTitle.Size = New System.Drawing.Size(153, 20)
		Me.cboBookTitle.TabIndex = 3
		Me.cboBookTitle.Tag = "Title"
		'
		'cboBookSortOrder
		'
		Me.cboBookSortOrder.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboBookSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboBookSortOrder.Location = New System.Drawing.Point(40, 166)
		Me.cboBookSortOrder.Name = "cboBookSortOrder"
		Me.cboBookSortOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboBookSortOrder.Size = New System.Drawing.Size(153, 20)
		Me.cboBookSortOrder.TabIndex = 7
		Me.cboBookSortOrder.Tag = "SortOrder"
		'
		'fraTitleAndOr
		'
		Me.fraTitleAndOr.Controls.Add(Me.optBookTitleOr)
		Me.fraTitleAndOr.Controls.Add(Me.optBookTitleAnd)
		Me.fraTitleAndOr.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraTitleAndOr.Location = New System.Drawing.Point(0, 97)
		Me.fraTitleAndOr.Name = "fraTitleAndOr"
		Me.fraTitleAndOr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraTitleAndOr.Size = New System.Drawing.Size(41, 42)
		Me.fraTitleAndOr.TabIndex = 5
		'
		'optBookTitleOr
		'
		Me.optBookTitleOr.Cursor = System.Windows.Forms.Cursors.Default
		Me.optBookTitleOr.Location = New System.Drawing.Point(3, 19)
		Me.optBookTitleOr.Name = "optBookTitleOr"
		Me.optBookTitleOr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optBookTitleOr.Size = New System.Drawing.Size(41, 20)
		Me.optBookTitleOr.TabIndex = 1
		Me.optBookTitleOr.TabStop = True
		Me.optBookTitleOr.Text = "or"
		Me.optBookTitleOr.UseVisualStyleBackColor = False
		'
		'optBookTitleAnd
		'
		Me.optBookTitleAnd.Checked = True
		Me.optBookTitleAnd.Cursor = System.Windows.Forms.Cursors.Default
		Me.optBookTitleAnd.Location = New System.Drawing.Point(3, 0)
		Me.optBookTitleAnd.Name = "optBookTitleAnd"
		Me.optBookTitleAnd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optBookTitleAnd.Size = New System.Drawing.Size(41, 24)
		Me.optBookTitleAnd.TabIndex = 0
		Me.optBookTitleAnd.TabStop = True
		Me.optBookTitleAnd.Text = "and"
		Me.optBookTitleAnd.UseVisualStyleBackColor = False
		'
		'lblBookSortOrder
		'
		Me.lblBookSortOrder.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBookSortOrder.Location = New System.Drawing.Point(0, 166)
		Me.lblBookSortOrder.Name = "lblBookSortOrder"
		Me.lblBookSortOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBookSortOrder.Size = New System.Drawing.Size(41, 25)
		Me.lblBookSortOrder.TabIndex = 125
		Me.lblBookSortOrder.Text = "Sort Order:"
		'
		'lblBookKeywords
		'
		Me.lblBookKeywords.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBookKeywords.Location = New System.Drawing.Point(0, 26)
		Me.lblBookKeywords.Name = "lblBookKeywords"
		Me.lblBookKeywords.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBookKeywords.Size = New System.Drawing.Size(41, 25)
		Me.lblBookKeywords.TabIndex = 122
		Me.lblBookKeywords.Text = "Key words:"
		'
		'lblBookAuthor
		'
		Me.lblBookAuthor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBookAuthor.Location = New System.Drawing.Point(0, 58)
		Me.lblBookAuthor.Name = "lblBookAuthor"
		Me.lblBookAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBookAuthor.Size = New System.Drawing.Size(41, 25)
		Me.lblBookAuthor.TabIndex = 123
		Me.lblBookAuthor.Text = "Author:"
		'
		'lblBookTitle
		'
		Me.lblBookTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBookTitle.Location = New System.Drawing.Point(0, 84)
		Me.lblBookTitle.Name = "lblBookTitle"
		Me.lblBookTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBookTitle.Size = New System.Drawing.Size(41, 25)
		Me.lblBookTitle.TabIndex = 0
		Me.lblBookTitle.Text = "Title:"
		'
		'tpgSearchCD
		'
		Me.tpgSearchCD.Controls.Add(Me.cmdCDSearch)
		Me.tpgSearchCD.Controls.Add(Me.cboCDBrowseNode)
		Me.tpgSearchCD.Controls.Add(Me.cboCDLabel)
		Me.tpgSearchCD.Controls.Add(Me.cboCDSortOrder)
		Me.tpgSearchCD.Controls.Add(Me.cboCDTitle)
		Me.tpgSearchCD.Controls.Add(Me.cboCDArtist)
		Me.tpgSearchCD.Controls.Add(Me.cboCDKeywords)
		Me.tpgSearchCD.Controls.Add(Me.cmdClearCDSearch)
		Me.tpgSearchCD.Controls.Add(Me.chkPauseMode2)
		Me.tpgSearchCD.Controls.Add(Me.lblCDKeywords)
		Me.tpgSearchCD.Controls.Add(Me.lblCDArtist)
		Me.tpgSearchCD.Controls.Add(Me.lblCDTitle)
		Me.tpgSearchCD.Controls.Add(Me.lblCDSortOrder)
		Me.tpgSearchCD.Controls.Add(Me.lblCDLabel)
		Me.tpgSearchCD.Controls.Add(Me.lblCDBrowseNode)
		Me.tpgSearchCD.Location = New System.Drawing.Point(4, 21)
		Me.tpgSearchCD.Name = "tpgSearchCD"
		Me.tpgSearchCD.Padding = New System.Windows.Forms.Padding(3)
		Me.tpgSearchCD.Size = New System.Drawing.Size(202, 231)
		Me.tpgSearchCD.TabIndex = 1
		Me.tpgSearchCD.Text = "CD"
		Me.tpgSearchCD.UseVisualStyleBackColor = True
		'
		'cmdCDSearch
		'
		Me.cmdCDSearch.Location = New System.Drawing.Point(135, 202)
		Me.cmdCDSearch.Name = "cmdCDSearch"
		Me.cmdCDSearch.Size = New System.Drawing.Size(58, 25)
		Me.cmdCDSearch.TabIndex = 101
		Me.cmdCDSearch.Tag = "CD"
		Me.cmdCDSearch.Text = "Search"
		Me.cmdCDSearch.UseVisualStyleBackColor = True
		'
		'cboCDBrowseNode
		'
		Me.cboCDBrowseNode.AllowDrop = True
		Me.cboCDBrowseNode.BackColor = System.Drawing.SystemColors.Window
		Me.cboCDBrowseNode.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCDBrowseNode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCDBrowseNode.Location = New System.Drawing.Point(40, 138)
		Me.cboCDBrowseNode.Name = "cboCDBrowseNode"
		Me.cboCDBrowseNode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCDBrowseNode.Size = New System.Drawing.Size(153, 20)
		Me.cboCDBrowseNode.TabIndex = 11
		Me.cboCDBrowseNode.Tag = "BrowseNode"
		'
		'cboCDLabel
		'
		Me.cboCDLabel.AllowDrop = True
		Me.cboCDLabel.BackColor = System.Drawing.SystemColors.Window
		Me.cboCDLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCDLabel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCDLabel.Location = New System.Drawing.Point(40, 110)
		Me.cboCDLabel.Name = "cboCDLabel"
		Me.cboCDLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCDLabel.Size = New System.Drawing.Size(153, 20)
		Me.cboCDLabel.TabIndex = 4
		Me.cboCDLabel.Tag = "Label"
		'
		'cboCDSortOrder
		'
		Me.cboCDSortOrder.BackColor = System.Drawing.SystemColors.Window
		Me.cboCDSortOrder.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCDSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboCDSortOrder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCDSortOrder.Location = New System.Drawing.Point(40, 166)
		Me.cboCDSortOrder.Name = "cboCDSortOrder"
		Me.cboCDSortOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCDSortOrder.Size = New System.Drawing.Size(153, 20)
		Me.cboCDSortOrder.TabIndex = 99
		Me.cboCDSortOrder.Tag = "SortOrder"
		'
		'cboCDTitle
		'
		Me.cboCDTitle.AllowDrop = True
		Me.cboCDTitle.BackColor = System.Drawing.SystemColors.Window
		Me.cboCDTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCDTitle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCDTitle.Location = New System.Drawing.Point(40, 82)
		Me.cboCDTitle.Name = "cboCDTitle"
		Me.cboCDTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCDTitle.Size = New System.Drawing.Size(153, 20)
		Me.cboCDTitle.TabIndex = 3
		Me.cboCDTitle.Tag = "Title"
		'
		'cboCDArtist
		'
		Me.cboCDArtist.AllowDrop = True
		Me.cboCDArtist.BackColor = System.Drawing.SystemColors.Window
		Me.cboCDArtist.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCDArtist.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCDArtist.Location = New System.Drawing.Point(40, 54)
		Me.cboCDArtist.Name = "cboCDArtist"
		Me.cboCDArtist.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCDArtist.Size = New System.Drawing.Size(153, 20)
		Me.cboCDArtist.TabIndex = 2
		Me.cboCDArtist.Tag = "Artist"
		'
		'cboCDKeywords
		'
		Me.cboCDKeywords.AllowDrop = True
		Me.cboCDKeywords.BackColor = System.Drawing.SystemColors.Window
		Me.cboCDKeywords.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCDKeywords.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCDKeywords.Location = New System.Drawing.Point(40, 26)
		Me.cboCDKeywords.Name = "cboCDKeywords"
		Me.cboCDKeywords.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCDKeywords.Size = New System.Drawing.Size(153, 20)
		Me.cboCDKeywords.TabIndex = 1
		Me.cboCDKeywords.Tag = "Keywords"
		'
		'cmdClearCDSearch
		'
		Me.cmdClearCDSearch.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClearCDSearch.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClearCDSearch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClearCDSearch.Location = New System.Drawing.Point(71, 202)
		Me.cmdClearCDSearch.Name = "cmdClearCDSearch"
		Me.cmdClearCDSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClearCDSearch.Size = New System.Drawing.Size(58, 25)
		Me.cmdClearCDSearch.TabIndex = 102
		Me.cmdClearCDSearch.Tag = "CD"
		Me.cmdClearCDSearch.Text = "Clear"
		Me.cmdClearCDSearch.UseVisualStyleBackColor = False
		'
		'chkPauseMode2
		'
		Me.chkPauseMode2.Checked = True
		Me.chkPauseMode2.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkPauseMode2.Location = New System.Drawing.Point(18, 198)
		Me.chkPauseMode2.Name = "chkPauseMode2"
		Me.chkPauseMode2.Size = New System.Drawing.Size(57, 35)
		Me.chkPauseMode2.TabIndex = 103
		Me.chkPauseMode2.Text = "Pause Mode"
		Me.chkPauseMode2.UseVisualStyleBackColor = True
		'
		'lblCDKeywords
		'
		Me.lblCDKeywords.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCDKeywords.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCDKeywords.Location = New System.Drawing.Point(0, 26)
		Me.lblCDKeywords.Name = "lblCDKeywords"
		Me.lblCDKeywords.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCDKeywords.Size = New System.Drawing.Size(41, 28)
		Me.lblCDKeywords.TabIndex = 119
		Me.lblCDKeywords.Text = "Key words:"
		'
		'lblCDArtist
		'
		Me.lblCDArtist.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCDArtist.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCDArtist.Location = New System.Drawing.Point(0, 58)
		Me.lblCDArtist.Name = "lblCDArtist"
		Me.lblCDArtist.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCDArtist.Size = New System.Drawing.Size(41, 25)
		Me.lblCDArtist.TabIndex = 120
		Me.lblCDArtist.Text = "Artist:"
		'
		'lblCDTitle
		'
		Me.lblCDTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCDTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCDTitle.Location = New System.Drawing.Point(0, 84)
		Me.lblCDTitle.Name = "lblCDTitle"
		Me.lblCDTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCDTitle.Size = New System.Drawing.Size(41, 16)
		Me.lblCDTitle.TabIndex = 121
		Me.lblCDTitle.Text = "Title:"
		'
		'lblCDSortOrder
		'
		Me.lblCDSortOrder.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCDSortOrder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCDSortOrder.Location = New System.Drawing.Point(0, 166)
		Me.lblCDSortOrder.Name = "lblCDSortOrder"
		Me.lblCDSortOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCDSortOrder.Size = New System.Drawing.Size(41, 25)
		Me.lblCDSortOrder.TabIndex = 122
		Me.lblCDSortOrder.Text = "Sort Order:"
		'
		'lblCDLabel
		'
		Me.lblCDLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCDLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCDLabel.Location = New System.Drawing.Point(0, 112)
		Me.lblCDLabel.Name = "lblCDLabel"
		Me.lblCDLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCDLabel.Size = New System.Drawing.Size(41, 22)
		Me.lblCDLabel.TabIndex = 123
		Me.lblCDLabel.Text = "Label:"
		'
		'lblCDBrowseNode
		'
		Me.lblCDBrowseNode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCDBrowseNode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCDBrowseNode.Location = New System.Drawing.Point(0, 138)
		Me.lblCDBrowseNode.Name = "lblCDBrowseNode"
		Me.lblCDBrowseNode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCDBrowseNode.Size = New System.Drawing.Size(43, 25)
		Me.lblCDBrowseNode.TabIndex = 124
		Me.lblCDBrowseNode.Text = "BrowseNode:"
		'
		'tpgSearchVideo
		'
		Me.tpgSearchVideo.Controls.Add(Me.cboVideoSortOrder)
		Me.tpgSearchVideo.Controls.Add(Me.cboVideoPublisher)
		Me.tpgSearchVideo.Controls.Add(Me.cboVideoTitle)
		Me.tpgSearchVideo.Controls.Add(Me.cboVideoActor)
		Me.tpgSearchVideo.Controls.Add(Me.cboVideoDirector)
		Me.tpgSearchVideo.Controls.Add(Me.cboVideoKeywords)
		Me.tpgSearchVideo.Controls.Add(Me.lblVideoKeywords)
		Me.tpgSearchVideo.Controls.Add(Me.cmdClearVideoSearch)
		Me.tpgSearchVideo.Controls.Add(Me.chkPauseMode3)
		Me.tpgSearchVideo.Controls.Add(Me.pnlVideoType)
		Me.tpgSearchVideo.Controls.Add(Me.lblVideoSortOrder)
		Me.tpgSearchVideo.Controls.Add(Me.lblVideoDirector)
		Me.tpgSearchVideo.Controls.Add(Me.lblVideoActor)
		Me.tpgSearchVideo.Controls.Add(Me.lblVideoTitle)
		Me.tpgSearchVideo.Controls.Add(Me.lblVideoPublisher)
		Me.tpgSearchVideo.Controls.Add(Me.cmdVideoSearch)
		Me.tpgSearchVideo.Location = New System.Drawing.Point(4, 21)
		Me.tpgSearchVideo.Name = "tpgSearchVideo"
		Me.tpgSearchVideo.Size = New System.Drawing.Size(202, 231)
		Me.tpgSearchVideo.TabIndex = 2
		Me.tpgSearchVideo.Text = "Video"
		Me.tpgSearchVideo.UseVisualStyleBackColor = True
		'
		'cboVideoSortOrder
		'
		Me.cboVideoSortOrder.BackColor = System.Drawing.SystemColors.Window
		Me.cboVideoSortOrder.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboVideoSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboVideoSortOrder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboVideoSortOrder.Location = New System.Drawing.Point(40, 166)
		Me.cboVideoSortOrder.Name = "cboVideoSortOrder"
		Me.cboVideoSortOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboVideoSortOrder.Size = New System.Drawing.Size(153, 20)
		Me.cboVideoSortOrder.TabIndex = 6
		Me.cboVideoSortOrder.Tag = "SortOrder"
		'
		'cboVideoPublisher
		'
		Me.cboVideoPublisher.AllowDrop = True
		Me.cboVideoPublisher.BackColor = System.Drawing.SystemColors.Window
		Me.cboVideoPublisher.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboVideoPublisher.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboVideoPublisher.Location = New System.Drawing.Point(40, 138)
		Me.cboVideoPublisher.Name = "cboVideoPublisher"
		Me.cboVideoPublisher.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboVideoPublisher.Size = New System.Drawing.Size(153, 20)
		Me.cboVideoPublisher.TabIndex = 5
		Me.cboVideoPublisher.Tag = "Publisher"
		'
		'cboVideoTitle
		'
		Me.cboVideoTitle.AllowDrop = True
		Me.cboVideoTitle.BackColor = System.Drawing.SystemColors.Window
		Me.cboVideoTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboVideoTitle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboVideoTitle.Location = New System.Drawing.Point(40, 110)
		Me.cboVideoTitle.Name = "cboVideoTitle"
		Me.cboVideoTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboVideoTitle.Size = New System.Drawing.Size(153, 20)
		Me.cboVideoTitle.TabIndex = 4
		Me.cboVideoTitle.Tag = "Title"
		'
		'cboVideoActor
		'
		Me.cboVideoActor.AllowDrop = True
		Me.cboVideoActor.BackColor = System.Drawing.SystemColors.Window
		Me.cboVideoActor.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboVideoActor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboVideoActor.Location = New System.Drawing.Point(40, 82)
		Me.cboVideoActor.Name = "cboVideoActor"
		Me.cboVideoActor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboVideoActor.Size = New System.Drawing.Size(153, 20)
		Me.cboVideoActor.TabIndex = 3
		Me.cboVideoActor.Tag = "Actor"
		'
		'cboVideoDirector
		'
		Me.cboVideoDirector.AllowDrop = True
		Me.cboVideoDirector.BackColor = System.Drawing.SystemColors.Window
		Me.cboVideoDirector.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboVideoDirector.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboVideoDirector.Location = New System.Drawing.Point(40, 54)
		Me.cboVideoDirector.Name = "cboVideoDirector"
		Me.cboVideoDirector.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboVideoDirector.Size = New System.Drawing.Size(153, 20)
		Me.cboVideoDirector.TabIndex = 2
		Me.cboVideoDirector.Tag = "Director"
		'
		'cboVideoKeywords
		'
		Me.cboVideoKeywords.AllowDrop = True
		Me.cboVideoKeywords.BackColor = System.Drawing.SystemColors.Window
		Me.cboVideoKeywords.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboVideoKeywords.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboVideoKeywords.Location = New System.Drawing.Point(40, 26)
		Me.cboVideoKeywords.Name = "cboVideoKeywords"
		Me.cboVideoKeywords.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboVideoKeywords.Size = New System.Drawing.Size(153, 20)
		Me.cboVideoKeywords.TabIndex = 1
		Me.cboVideoKeywords.Tag = "Keywords"
		'
		'lblVideoKeywords
		'
		Me.lblVideoKeywords.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVideoKeywords.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVideoKeywords.Location = New System.Drawing.Point(0, 26)
		Me.lblVideoKeywords.Name = "lblVideoKeywords"
		Me.lblVideoKeywords.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVideoKeywords.Size = New System.Drawing.Size(45, 25)
		Me.lblVideoKeywords.TabIndex = 40
		Me.lblVideoKeywords.Text = "Key words:"
		'
		'cmdClearVideoSearch
		'
		Me.cmdClearVideoSearch.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClearVideoSearch.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClearVideoSearch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClearVideoSearch.Location = New System.Drawing.Point(71, 202)
		Me.cmdClearVideoSearch.Name = "cmdClearVideoSearch"
		Me.cmdClearVideoSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClearVideoSearch.Size = New System.Drawing.Size(58, 25)
		Me.cmdClearVideoSearch.TabIndex = 8
		Me.cmdClearVideoSearch.Tag = "Video"
		Me.cmdClearVideoSearch.Text = "Clear"
		Me.cmdClearVideoSearch.UseVisualStyleBackColor = False
		'
		'chkPauseMode3
		'
		Me.chkPauseMode3.Checked = True
		Me.chkPauseMode3.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkPauseMode3.Location = New System.Drawing.Point(18, 198)
		Me.chkPauseMode3.Name = "chkPauseMode3"
		Me.chkPauseMode3.Size = New System.Drawing.Size(57, 35)
		Me.chkPauseMode3.TabIndex = 9
		Me.chkPauseMode3.Text = "Pause Mode"
		Me.chkPauseMode3.UseVisualStyleBackColor = True
		'
		'pnlVideoType
		'
		Me.pnlVideoType.Controls.Add(Me.optVHS)
		Me.pnlVideoType.Controls.Add(Me.optDVD)
		Me.pnlVideoType.Controls.Add(Me.optVideo)
		Me.pnlVideoType.Location = New System.Drawing.Point(40, 0)
		Me.pnlVideoType.Name = "pnlVideoType"
		Me.pnlVideoType.Size = New System.Drawing.Size(153, 25)
		Me.pnlVideoType.TabIndex = 0
		'
		'optVHS
		'
		Me.optVHS.Cursor = System.Windows.Forms.Cursors.Default
		Me.optVHS.Location = New System.Drawing.Point(95, 3)
		Me.optVHS.Name = "optVHS"
		Me.optVHS.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optVHS.Size = New System.Drawing.Size(49, 20)
		Me.optVHS.TabIndex = 2
		Me.optVHS.Text = "VHS"
		Me.optVHS.UseVisualStyleBackColor = False
		'
		'optDVD
		'
		Me.optDVD.Cursor = System.Windows.Forms.Cursors.Default
		Me.optDVD.Location = New System.Drawing.Point(48, 3)
		Me.optDVD.Name = "optDVD"
		Me.optDVD.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optDVD.Size = New System.Drawing.Size(49, 20)
		Me.optDVD.TabIndex = 1
		Me.optDVD.Text = "DVD"
		Me.optDVD.UseVisualStyleBackColor = False
		'
		'optVideo
		'
		Me.optVideo.Checked = True
		Me.optVideo.Cursor = System.Windows.Forms.Cursors.Default
		Me.optVideo.Location = New System.Drawing.Point(8, 3)
		Me.optVideo.Name = "optVideo"
		Me.optVideo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optVideo.Size = New System.Drawing.Size(46, 20)
		Me.optVideo.TabIndex = 0
		Me.optVideo.TabStop = True
		Me.optVideo.Text = "All"
		Me.optVideo.UseVisualStyleBackColor = False
		'
		'lblVideoSortOrder
		'
		Me.lblVideoSortOrder.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVideoSortOrder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVideoSortOrder.Location = New System.Drawing.Point(0, 166)
		Me.lblVideoSortOrder.Name = "lblVideoSortOrder"
		Me.lblVideoSortOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVideoSortOrder.Size = New System.Drawing.Size(47, 25)
		Me.lblVideoSortOrder.TabIndex = 44
		Me.lblVideoSortOrder.Text = "Sort Order:"
		'
		'lblVideoDirector
		'
		Me.lblVideoDirector.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVideoDirector.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVideoDirector.Location = New System.Drawing.Point(0, 54)
		Me.lblVideoDirector.Name = "lblVideoDirector"
		Me.lblVideoDirector.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVideoDirector.Size = New System.Drawing.Size(49, 25)
		Me.lblVideoDirector.TabIndex = 41
		Me.lblVideoDirector.Text = "Direct or:"
		'
		'lblVideoActor
		'
		Me.lblVideoActor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVideoActor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVideoActor.Location = New System.Drawing.Point(0, 84)
		Me.lblVideoActor.Name = "lblVideoActor"
		Me.lblVideoActor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVideoActor.Size = New System.Drawing.Size(47, 25)
		Me.lblVideoActor.TabIndex = 42
		Me.lblVideoActor.Text = "Actor:"
		'
		'lblVideoTitle
		'
		Me.lblVideoTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVideoTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVideoTitle.Location = New System.Drawing.Point(0, 112)
		Me.lblVideoTitle.Name = "lblVideoTitle"
		Me.lblVideoTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVideoTitle.Size = New System.Drawing.Size(47, 25)
		Me.lblVideoTitle.TabIndex = 43
		Me.lblVideoTitle.Text = "Title:"
		'
		'lblVideoPublisher
		'
		Me.lblVideoPublisher.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVideoPublisher.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVideoPublisher.Location = New System.Drawing.Point(0, 138)
		Me.lblVideoPublisher.Name = "lblVideoPublisher"
		Me.lblVideoPublisher.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVideoPublisher.Size = New System.Drawing.Size(47, 25)
		Me.lblVideoPublisher.TabIndex = 137
		Me.lblVideoPublisher.Tag = "Publisher"
		Me.lblVideoPublisher.Text = "Publisher:"
		'
		'cmdVideoSearch
		'
		Me.cmdVideoSearch.Location = New System.Drawing.Point(135, 202)
		Me.cmdVideoSearch.Name = "cmdVideoSearch"
		Me.cmdVideoSearch.Size = New System.Drawing.Size(58, 25)
		Me.cmdVideoSearch.TabIndex = 7
		Me.cmdVideoSearch.Tag = "Video"
		Me.cmdVideoSearch.Text = "Search"
		Me.cmdVideoSearch.UseVisualStyleBackColor = True
		'
		'tpgFilter1
		'
		Me.tpgFilter1.Controls.Add(Me.cboFilterTitle2)
		Me.tpgFilter1.Controls.Add(Me.cmdFilter1)
		Me.tpgFilter1.Controls.Add(Me.cmdFilter1Clear)
		Me.tpgFilter1.Controls.Add(Me.chkFilterTitleExclude2)
		Me.tpgFilter1.Controls.Add(Me.chkFilterTitleExclude1)
		Me.tpgFilter1.Controls.Add(Me.optFilterTitleOr)
		Me.tpgFilter1.Controls.Add(Me.optFilterTitleAnd)
		Me.tpgFilter1.Controls.Add(Me.lblFilterTitle)
		Me.tpgFilter1.Controls.Add(Me.chkFilterZaiko)
		Me.tpgFilter1.Controls.Add(Me.grpFilterZaiko)
		Me.tpgFilter1.Controls.Add(Me.chkFilterChecked)
		Me.tpgFilter1.Controls.Add(Me.chkFilterListmania)
		Me.tpgFilter1.Controls.Add(Me.chkFilterReview)
		Me.tpgFilter1.Controls.Add(Me.chkFilterSimilarProduct)
		Me.tpgFilter1.Controls.Add(Me.cboFilterTitle1)
		Me.tpgFilter1.Location = New System.Drawing.Point(4, 21)
		Me.tpgFilter1.Name = "tpgFilter1"
		Me.tpgFilter1.Size = New System.Drawing.Size(202, 231)
		Me.tpgFilter1.TabIndex = 3
		Me.tpgFilter1.Text = "Filter1"
		Me.tpgFilter1.UseVisualStyleBackColor = True
		'
		'cboFilterTitle2
		'
		Me.cboFilterTitle2.AllowDrop = True
		Me.cboFilterTitle2.FormattingEnabled = True
		Me.cboFilterTitle2.Location = New System.Drawing.Point(40, 158)
		Me.cboFilterTitle2.Name = "cboFilterTitle2"
		Me.cboFilterTitle2.Size = New System.Drawing.Size(153, 20)
		Me.cboFilterTitle2.TabIndex = 12
		Me.cboFilterTitle2.Tag = "Title"
		'
		'cmdFilter1
		'
		Me.cmdFilter1.Enabled = False
		Me.cmdFilter1.Location = New System.Drawing.Point(135, 202)
		Me.cmdFilter1.Name = "cmdFilter1"
		Me.cmdFilter1.Size = New System.Drawing.Size(58, 25)
		Me.cmdFilter1.TabIndex = 16
		Me.cmdFilter1.Tag = "Filter1"
		Me.cmdFilter1.Text = "Filter"
		Me.cmdFilter1.UseVisualStyleBackColor = True
		'
		'cmdFilter1Clear
		'
		Me.cmdFilter1Clear.Location = New System.Drawing.Point(71, 202)
		Me.cmdFilter1Clear.Name = "cmdFilter1Clear"
		Me.cmdFilter1Clear.Size = New System.Drawing.Size(58, 25)
		Me.cmdFilter1Clear.TabIndex = 17
		Me.cmdFilter1Clear.Tag = "Filter1"
		Me.cmdFilter1Clear.Text = "Clear"
		Me.cmdFilter1Clear.UseVisualStyleBackColor = True
		'
		'chkFilterTitleExclude2
		'
		Me.chkFilterTitleExclude2.AutoSize = True
		Me.chkFilterTitleExclude2.Location = New System.Drawing.Point(137, 180)
		Me.chkFilterTitleExclude2.Name = "chkFilterTitleExclude2"
		Me.chkFilterTitleExclude2.Size = New System.Drawing.Size(51, 16)
		Me.chkFilterTitleExclude2.TabIndex = 13
		Me.chkFilterTitleExclude2.Text = "を除く"
		Me.chkFilterTitleExclude2.UseVisualStyleBackColor = True
		'
		'chkFilterTitleExclude1
		'
		Me.chkFilterTitleExclude1.AutoSize = True
		Me.chkFilterTitleExclude1.Location = New System.Drawing.Point(137, 140)
		Me.chkFilterTitleExclude1.Name = "chkFilterTitleExclude1"
		Me.chkFilterTitleExclude1.Size = New System.Drawing.Size(51, 16)
		Me.chkFilterTitleExclude1.TabIndex = 11
		Me.chkFilterTitleExclude1.Text = "を除く"
		Me.chkFilterTitleExclude1.UseVisualStyleBackColor = True
		'
		'optFilterTitleOr
		'
		Me.optFilterTitleOr.AutoSize = True
		Me.optFilterTitleOr.Checked = True
		Me.optFilterTitleOr.Location = New System.Drawing.Point(4, 171)
		Me.optFilterTitleOr.Name = "optFilterTitleOr"
		Me.optFilterTitleOr.Size = New System.Drawing.Size(33, 16)
		Me.optFilterTitleOr.TabIndex = 15
		Me.optFilterTitleOr.TabStop = True
		Me.optFilterTitleOr.Text = "or"
		Me.optFilterTitleOr.UseVisualStyleBackColor = True
		'
		'optFilterTitleAnd
		'
		Me.optFilterTitleAnd.AutoSize = True
		Me.optFilterTitleAnd.Location = New System.Drawing.Point(4, 153)
		Me.optFilterTitleAnd.Name = "optFilterTitleAnd"
		Me.optFilterTitleAnd.Size = New System.Drawing.Size(41, 16)
		Me.optFilterTitleAnd.TabIndex = 14
		Me.optFilterTitleAnd.Text = "and"
		Me.optFilterTitleAnd.UseVisualStyleBackColor = True
		'
		'lblFilterTitle
		'
		Me.lblFilterTitle.AutoSize = True
		Me.lblFilterTitle.Location = New System.Drawing.Point(5, 121)
		Me.lblFilterTitle.Name = "lblFilterTitle"
		Me.lblFilterTitle.Size = New System.Drawing.Size(30, 12)
		Me.lblFilterTitle.TabIndex = 7
		Me.lblFilterTitle.Text = "Title:"
		'
		'chkFilterZaiko
		'
		Me.chkFilterZaiko.AutoSize = True
		Me.chkFilterZaiko.Location = New System.Drawing.Point(114, 7)
		Me.chkFilterZaiko.Name = "chkFilterZaiko"
		Me.chkFilterZaiko.Size = New System.Drawing.Size(66, 16)
		Me.chkFilterZaiko.TabIndex = 5
		Me.chkFilterZaiko.Text = "在庫あり"
		Me.chkFilterZaiko.UseVisualStyleBackColor = True
		'
		'grpFilterZaiko
		'
		Me.grpFilterZaiko.Controls.Add(Me.chkFilterZaikoUsed)
		Me.grpFilterZaiko.Controls.Add(Me.chkFilterZaikoNew)
		Me.grpFilterZaiko.Controls.Add(Me.chkFilterZaikoAmazon)
		Me.grpFilterZaiko.Enabled = False
		Me.grpFilterZaiko.Location = New System.Drawing.Point(107, 19)
		Me.grpFilterZaiko.Name = "grpFilterZaiko"
		Me.grpFilterZaiko.Size = New System.Drawing.Size(81, 93)
		Me.grpFilterZaiko.TabIndex = 6
		Me.grpFilterZaiko.TabStop = False
		'
		'chkFilterZaikoUsed
		'
		Me.chkFilterZaikoUsed.AutoSize = True
		Me.chkFilterZaikoUsed.Checked = True
		Me.chkFilterZaikoUsed.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkFilterZaikoUsed.Location = New System.Drawing.Point(7, 71)
		Me.chkFilterZaikoUsed.Name = "chkFilterZaikoUsed"
		Me.chkFilterZaikoUsed.Size = New System.Drawing.Size(50, 16)
		Me.chkFilterZaikoUsed.TabIndex = 9
		Me.chkFilterZaikoUsed.Text = "Used"
		Me.chkFilterZaikoUsed.UseVisualStyleBackColor = True
		'
		'chkFilterZaikoNew
		'
		Me.chkFilterZaikoNew.AutoSize = True
		Me.chkFilterZaikoNew.Checked = True
		Me.chkFilterZaikoNew.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkFilterZaikoNew.Location = New System.Drawing.Point(7, 43)
		Me.chkFilterZaikoNew.Name = "chkFilterZaikoNew"
		Me.chkFilterZaikoNew.Size = New System.Drawing.Size(46, 16)
		Me.chkFilterZaikoNew.TabIndex = 8
		Me.chkFilterZaikoNew.Text = "New"
		Me.chkFilterZaikoNew.UseVisualStyleBackColor = True
		'
		'chkFilterZaikoAmazon
		'
		Me.chkFilterZaikoAmazon.AutoSize = True
		Me.chkFilterZaikoAmazon.Checked = True
		Me.chkFilterZaikoAmazon.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkFilterZaikoAmazon.Location = New System.Drawing.Point(7, 15)
		Me.chkFilterZaikoAmazon.Name = "chkFilterZaikoAmazon"
		Me.chkFilterZaikoAmazon.Size = New System.Drawing.Size(64, 16)
		Me.chkFilterZaikoAmazon.TabIndex = 7
		Me.chkFilterZaikoAmazon.Tag = ""
		Me.chkFilterZaikoAmazon.Text = "Amazon"
		Me.chkFilterZaikoAmazon.UseVisualStyleBackColor = True
		'
		'chkFilterChecked
		'
		Me.chkFilterChecked.AutoSize = True
		Me.chkFilterChecked.Location = New System.Drawing.Point(10, 84)
		Me.chkFilterChecked.Name = "chkFilterChecked"
		Me.chkFilterChecked.Size = New System.Drawing.Size(68, 16)
		Me.chkFilterChecked.TabIndex = 4
		Me.chkFilterChecked.Text = "Checked"
		Me.chkFilterChecked.UseVisualStyleBackColor = True
		'
		'chkFilterListmania
		'
		Me.chkFilterListmania.AutoSize = True
		Me.chkFilterListmania.Location = New System.Drawing.Point(10, 29)
		Me.chkFilterListmania.Name = "chkFilterListmania"
		Me.chkFilterListmania.Size = New System.Drawing.Size(91, 16)
		Me.chkFilterListmania.TabIndex = 2
		Me.chkFilterListmania.Text = "Listmaniaあり"
		Me.chkFilterListmania.UseVisualStyleBackColor = True
		'
		'chkFilterReview
		'
		Me.chkFilterReview.AutoSize = True
		Me.chkFilterReview.Location = New System.Drawing.Point(10, 7)
		Me.chkFilterReview.Name = "chkFilterReview"
		Me.chkFilterReview.Size = New System.Drawing.Size(79, 16)
		Me.chkFilterReview.TabIndex = 1
		Me.chkFilterReview.Text = "Reviewあり"
		Me.chkFilterReview.UseVisualStyleBackColor = True
		'
		'chkFilterSimilarProduct
		'
		Me.chkFilterSimilarProduct.Location = New System.Drawing.Point(10, 38)
		Me.chkFilterSimilarProduct.Name = "chkFilterSimilarProduct"
		Me.chkFilterSimilarProduct.Size = New System.Drawing.Size(100, 41)
		Me.chkFilterSimilarProduct.TabIndex = 3
		Me.chkFilterSimilarProduct.Text = "SimilarProduct あり"
		Me.chkFilterSimilarProduct.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.chkFilterSimilarProduct.UseVisualStyleBackColor = True
		'
		'cboFilterTitle1
		'
		Me.cboFilterTitle1.AllowDrop = True
		Me.cboFilterTitle1.FormattingEnabled = True
		Me.cboFilterTitle1.Location = New System.Drawing.Point(40, 118)
		Me.cboFilterTitle1.Name = "cboFilterTitle1"
		Me.cboFilterTitle1.Size = New System.Drawing.Size(153, 20)
		Me.cboFilterTitle1.TabIndex = 10
		Me.cboFilterTitle1.Tag = "Title"
		'
		'tpgFilter2
		'
		Me.tpgFilter2.Controls.Add(Me.cboFilterTrack3)
		Me.tpgFilter2.Controls.Add(Me.cboFilterTrack2)
		Me.tpgFilter2.Controls.Add(Me.cmdFilter2)
		Me.tpgFilter2.Controls.Add(Me.cmdFilter2Clear)
		Me.tpgFilter2.Controls.Add(Me.optFilterTrackOr)
		Me.tpgFilter2.Controls.Add(Me.optFilterTrackAnd)
		Me.tpgFilter2.Controls.Add(Me.lblFilterTrack3)
		Me.tpgFilter2.Controls.Add(Me.lblFilterTrack1)
		Me.tpgFilter2.Controls.Add(Me.grpFilterSingleMaxi)
		Me.tpgFilter2.Controls.Add(Me.grpFilterImport)
		Me.tpgFilter2.Controls.Add(Me.grpFilterTranslate)
		Me.tpgFilter2.Controls.Add(Me.cboFilterTrack1)
		Me.tpgFilter2.Location = New System.Drawing.Point(4, 21)
		Me.tpgFilter2.Name = "tpgFilter2"
		Me.tpgFilter2.Size = New System.Drawing.Size(202, 231)
		Me.tpgFilter2.TabIndex = 4
		Me.tpgFilter2.Text = "Filter2"
		Me.tpgFilter2.UseVisualStyleBackColor = True
		'
		'cboFilterTrack3
		'
		Me.cboFilterTrack3.AllowDrop = True
		Me.cboFilterTrack3.FormattingEnabled = True
		Me.cboFilterTrack3.Location = New System.Drawing.Point(40, 173)
		Me.cboFilterTrack3.Name = "cboFilterTrack3"
		Me.cboFilterTrack3.Size = New System.Drawing.Size(153, 20)
		Me.cboFilterTrack3.TabIndex = 15
		Me.cboFilterTrack3.Tag = "Track"
		'
		'cboFilterTrack2
		'
		Me.cboFilterTrack2.AllowDrop = True
		Me.cboFilterTrack2.FormattingEnabled = True
		Me.cboFilterTrack2.Location = New System.Drawing.Point(40, 147)
		Me.cboFilterTrack2.Name = "cboFilterTrack2"
		Me.cboFilterTrack2.Size = New System.Drawing.Size(153, 20)
		Me.cboFilterTrack2.TabIndex = 14
		Me.cboFilterTrack2.Tag = "Track"
		'
		'cmdFilter2
		'
		Me.cmdFilter2.Enabled = False
		Me.cmdFilter2.Location = New System.Drawing.Point(135, 202)
		Me.cmdFilter2.Name = "cmdFilter2"
		Me.cmdFilter2.Size = New System.Drawing.Size(58, 25)
		Me.cmdFilter2.TabIndex = 18
		Me.cmdFilter2.Tag = "Filter2"
		Me.cmdFilter2.Text = "Filter"
		Me.cmdFilter2.UseVisualStyleBackColor = True
		'
		'cmdFilter2Clear
		'
		Me.cmdFilter2Clear.Location = New System.Drawing.Point(71, 202)
		Me.cmdFilter2Clear.Name = "cmdFilter2Clear"
		Me.cmdFilter2Clear.Size = New System.Drawing.Size(58, 25)
		Me.cmdFilter2Clear.TabIndex = 19
		Me.cmdFilter2Clear.Tag = "Filter2"
		Me.cmdFilter2Clear.Text = "Clear"
		Me.cmdFilter2Clear.UseVisualStyleBackColor = True
		'
		'optFilterTrackOr
		'
		Me.optFilterTrackOr.AutoSize = True
		Me.optFilterTrackOr.Checked = True
		Me.optFilterTrackOr.Location = New System.Drawing.Point(4, 157)
		Me.optFilterTrackOr.Name = "optFilterTrackOr"
		Me.optFilterTrackOr.Size = New System.Drawing.Size(33, 16)
		Me.optFilterTrackOr.TabIndex = 17
		Me.optFilterTrackOr.TabStop = True
		Me.optFilterTrackOr.Text = "or"
		Me.optFilterTrackOr.UseVisualStyleBackColor = True
		'
		'optFilterTrackAnd
		'
		Me.optFilterTrackAnd.AutoSize = True
		Me.optFilterTrackAnd.Location = New System.Drawing.Point(4, 141)
		Me.optFilterTrackAnd.Name = "optFilterTrackAnd"
		Me.optFilterTrackAnd.Size = New System.Drawing.Size(41, 16)
		Me.optFilterTrackAnd.TabIndex = 16
		Me.optFilterTrackAnd.Text = "and"
		Me.optFilterTrackAnd.UseVisualStyleBackColor = True
		'
		'lblFilterTrack3
		'
		Me.lblFilterTrack3.AutoSize = True
		Me.lblFilterTrack3.Location = New System.Drawing.Point(20, 176)
		Me.lblFilterTrack3.Name = "lblFilterTrack3"
		Me.lblFilterTrack3.Size = New System.Drawing.Size(15, 12)
		Me.lblFilterTrack3.TabIndex = 7
		Me.lblFilterTrack3.Text = "or"
		'
		'lblFilterTrack1
		'
		Me.lblFilterTrack1.AutoSize = True
		Me.lblFilterTrack1.Location = New System.Drawing.Point(4, 124)
		Me.lblFilterTrack1.Name = "lblFilterTrack1"
		Me.lblFilterTrack1.Size = New System.Drawing.Size(36, 12)
		Me.lblFilterTrack1.TabIndex = 6
		Me.lblFilterTrack1.Text = "Track:"
		'
		'grpFilterSingleMaxi
		'
		Me.grpFilterSingleMaxi.Controls.Add(Me.optFilterSingleMaxiAll)
		Me.grpFilterSingleMaxi.Controls.Add(Me.optFilterSingleMaxiEx)
		Me.grpFilterSingleMaxi.Controls.Add(Me.optFilterSingleMaxi)
		Me.grpFilterSingleMaxi.Location = New System.Drawing.Point(9, 76)
		Me.grpFilterSingleMaxi.Name = "grpFilterSingleMaxi"
		Me.grpFilterSingleMaxi.Size = New System.Drawing.Size(183, 39)
		Me.grpFilterSingleMaxi.TabIndex = 9
		Me.grpFilterSingleMaxi.TabStop = False
		'
		'optFilterSingleMaxiAll
		'
		Me.optFilterSingleMaxiAll.AutoSize = True
		Me.optFilterSingleMaxiAll.Checked = True
		Me.optFilterSingleMaxiAll.Location = New System.Drawing.Point(133, 15)
		Me.optFilterSingleMaxiAll.Name = "optFilterSingleMaxiAll"
		Me.optFilterSingleMaxiAll.Size = New System.Drawing.Size(37, 16)
		Me.optFilterSingleMaxiAll.TabIndex = 10
		Me.optFilterSingleMaxiAll.TabStop = True
		Me.optFilterSingleMaxiAll.Tag = "default"
		Me.optFilterSingleMaxiAll.Text = "All"
		Me.optFilterSingleMaxiAll.UseVisualStyleBackColor = True
		'
		'optFilterSingleMaxiEx
		'
		Me.optFilterSingleMaxiEx.AutoSize = True
		Me.optFilterSingleMaxiEx.Location = New System.Drawing.Point(72, 15)
		Me.optFilterSingleMaxiEx.Name = "optFilterSingleMaxiEx"
		Me.optFilterSingleMaxiEx.Size = New System.Drawing.Size(57, 16)
		Me.optFilterSingleMaxiEx.TabIndex = 11
		Me.optFilterSingleMaxiEx.Text = "Others"
		Me.optFilterSingleMaxiEx.UseVisualStyleBackColor = True
		'
		'optFilterSingleMaxi
		'
		Me.optFilterSingleMaxi.Location = New System.Drawing.Point(7, 8)
		Me.optFilterSingleMaxi.Name = "optFilterSingleMaxi"
		Me.optFilterSingleMaxi.Size = New System.Drawing.Size(67, 31)
		Me.optFilterSingleMaxi.TabIndex = 12
		Me.optFilterSingleMaxi.Text = "Single/Maxi盤"
		Me.optFilterSingleMaxi.UseVisualStyleBackColor = True
		'
		'grpFilterImport
		'
		Me.grpFilterImport.Controls.Add(Me.optFilterImportAll)
		Me.grpFilterImport.Controls.Add(Me.optFilterImportEx)
		Me.grpFilterImport.Controls.Add(Me.optFilterImport)
		Me.grpFilterImport.Location = New System.Drawing.Point(9, 36)
		Me.grpFilterImport.Name = "grpFilterImport"
		Me.grpFilterImport.Size = New System.Drawing.Size(183, 39)
		Me.grpFilterImport.TabIndex = 5
		Me.grpFilterImport.TabStop = False
		'
		'optFilterImportAll
		'
		Me.optFilterImportAll.AutoSize = True
		Me.optFilterImportAll.Checked = True
		Me.optFilterImportAll.Location = New System.Drawing.Point(133, 15)
		Me.optFilterImportAll.Name = "optFilterImportAll"
		Me.optFilterImportAll.Size = New System.Drawing.Size(37, 16)
		Me.optFilterImportAll.TabIndex = 6
		Me.optFilterImportAll.TabStop = True
		Me.optFilterImportAll.Tag = "default"
		Me.optFilterImportAll.Text = "All"
		Me.optFilterImportAll.UseVisualStyleBackColor = True
		'
		'optFilterImportEx
		'
		Me.optFilterImportEx.AutoSize = True
		Me.optFilterImportEx.Location = New System.Drawing.Point(72, 15)
		Me.optFilterImportEx.Name = "optFilterImportEx"
		Me.optFilterImportEx.Size = New System.Drawing.Size(57, 16)
		Me.optFilterImportEx.TabIndex = 7
		Me.optFilterImportEx.Text = "Others"
		Me.optFilterImportEx.UseVisualStyleBackColor = True
		'
		'optFilterImport
		'
		Me.optFilterImport.AutoSize = True
		Me.optFilterImport.Location = New System.Drawing.Point(7, 15)
		Me.optFilterImport.Name = "optFilterImport"
		Me.optFilterImport.Size = New System.Drawing.Size(67, 16)
		Me.optFilterImport.TabIndex = 8
		Me.optFilterImport.Text = "Import盤"
		Me.optFilterImport.UseVisualStyleBackColor = True
		'
		'grpFilterTranslate
		'
		Me.grpFilterTranslate.Controls.Add(Me.optFilterTranslateAll)
		Me.grpFilterTranslate.Controls.Add(Me.optFilterTranslateEx)
		Me.grpFilterTranslate.Controls.Add(Me.optFilterTranslate)
		Me.grpFilterTranslate.Location = New System.Drawing.Point(9, 0)
		Me.grpFilterTranslate.Name = "grpFilterTranslate"
		Me.grpFilterTranslate.Size = New System.Drawing.Size(183, 36)
		Me.grpFilterTranslate.TabIndex = 1
		Me.grpFilterTranslate.TabStop = False
		'
		'optFilterTranslateAll
		'
		Me.optFilterTranslateAll.AutoSize = True
		Me.optFilterTranslateAll.Checked = True
		Me.optFilterTranslateAll.Location = New System.Drawing.Point(133, 15)
		Me.optFilterTranslateAll.Name = "optFilterTranslateAll"
		Me.optFilterTranslateAll.Size = New System.Drawing.Size(37, 16)
		Me.optFilterTranslateAll.TabIndex = 2
		Me.optFilterTranslateAll.TabStop = True
		Me.optFilterTranslateAll.Tag = "default"
		Me.optFilterTranslateAll.Text = "All"
		Me.optFilterTranslateAll.UseVisualStyleBackColor = True
		'
		'optFilterTranslateEx
		'
		Me.optFilterTranslateEx.AutoSize = True
		Me.optFilterTranslateEx.Location = New System.Drawing.Point(72, 15)
		Me.optFilterTranslateEx.Name = "optFilterTranslateEx"
		Me.optFilterTranslateEx.Size = New System.Drawing.Size(57, 16)
		Me.optFilterTranslateEx.TabIndex = 3
		Me.optFilterTranslateEx.Text = "Others"
		Me.optFilterTranslateEx.UseVisualStyleBackColor = True
		'
		'optFilterTranslate
		'
		Me.optFilterTranslate.AutoSize = True
		Me.optFilterTranslate.Location = New System.Drawing.Point(7, 15)
		Me.optFilterTranslate.Name = "optFilterTranslate"
		Me.optFilterTranslate.Size = New System.Drawing.Size(59, 16)
		Me.optFilterTranslate.TabIndex = 4
		Me.optFilterTranslate.Text = "翻訳書"
		Me.optFilterTranslate.UseVisualStyleBackColor = True
		'
		'cboFilterTrack1
		'
		Me.cboFilterTrack1.AllowDrop = True
		Me.cboFilterTrack1.FormattingEnabled = True
		Me.cboFilterTrack1.Location = New System.Drawing.Point(40, 121)
		Me.cboFilterTrack1.Name = "cboFilterTrack1"
		Me.cboFilterTrack1.Size = New System.Drawing.Size(153, 20)
		Me.cboFilterTrack1.TabIndex = 13
		Me.cboFilterTrack1.Tag = "Track"
		'
		'tabItemList
		'
		Me.tabItemList.AllowDrop = True
		Me.tabItemList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tabItemList.Controls.Add(Me.tpgItemList1)
		Me.tabItemList.Controls.Add(Me.tpgItemList2)
		Me.tabItemList.Controls.Add(Me.tpgItemList3)
		Me.tabItemList.Controls.Add(Me.tpgItemList4)
		Me.tabItemList.Controls.Add(Me.tpgReview)
		Me.tabItemList.Controls.Add(Me.tpgReviewer2)
		Me.tabItemList.Controls.Add(Me.tpgReviewer)
		Me.tabItemList.Controls.Add(Me.tpgItem1)
		Me.tabItemList.Location = New System.Drawing.Point(212, 27)
		Me.tabItemList.Name = "tabItemList"
		Me.tabItemList.SelectedIndex = 0
		Me.tabItemList.Size = New System.Drawing.Size(580, 506)
		Me.tabItemList.TabIndex = 1
		Me.tabItemList.Tag = ""
		'
		'tpgItemList1
		'
		Me.tpgItemList1.Controls.Add(Me.lvwItemList1)
		Me.tpgItemList1.Location = New System.Drawing.Point(4, 21)
		Me.tpgItemList1.Name = "tpgItemList1"
		Me.tpgItemList1.Padding = New System.Windows.Forms.Padding(3)
		Me.tpgItemList1.Size = New System.Drawing.Size(572, 481)
		Me.tpgItemList1.TabIndex = 0
		Me.tpgItemList1.Tag = "ItemList"
		Me.tpgItemList1.Text = "List 1"
		Me.tpgItemList1.UseVisualStyleBackColor = True
		'
		'lvwItemList1
		'
		Me.lvwItemList1.AllowDrop = True
		Me.lvwItemList1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lvwItemList1.CheckBoxes = True
		Me.lvwItemList1.FullRowSelect = True
		Me.lvwItemList1.GridLines = True
		Me.lvwItemList1.Location = New System.Drawing.Point(0, 0)
		Me.lvwItemList1.MultiSelect = False
		Me.lvwItemList1.Name = "lvwItemList1"
		Me.lvwItemList1.Size = New System.Drawing.Size(576, 481)
		Me.lvwItemList1.TabIndex = 0
		Me.lvwItemList1.UseCompatibleStateImageBehavior = False
		Me.lvwItemList1.View = System.Windows.Forms.View.Details
		'
		'tpgItemList2
		'
		Me.tpgItemList2.Location = New System.Drawing.Point(4, 21)
		Me.tpgItemList2.Name = "tpgItemList2"
		Me.tpgItemList2.Padding = New System.Windows.Forms.Padding(3)
		Me.tpgItemList2.Size = New System.Drawing.Size(572, 521)
		Me.tpgItemList2.TabIndex = 1
		Me.tpgItemList2.Tag = "ItemList"
		Me.tpgItemList2.Text = "List 2"
		Me.tpgItemList2.UseVisualStyleBackColor = True
		'
		'tpgItemList3
		'
		Me.tpgItemList3.Location = New System.Drawing.Point(4, 21)
		Me.tpgItemList3.Name = "tpgItemList3"
		Me.tpgItemList3.Size = New System.Drawing.Size(572, 521)
		Me.tpgItemList3.TabIndex = 2
		Me.tpgItemList3.Tag = "ItemList"
		Me.tpgItemList3.Text = "List 3"
		Me.tpgItemList3.UseVisualStyleBackColor = True
		'
		'tpgItemList4
		'
		Me.tpgItemList4.Location = New System.Drawing.Point(4, 21)
		Me.tpgItemList4.Name = "tpgItemList4"
		Me.tpgItemList4.Size = New System.Drawing.Size(572, 521)
		Me.tpgItemList4.TabIndex = 3
		Me.tpgItemList4.Tag = "ItemList"
		Me.tpgItemList4.Text = "List 4"
		Me.tpgItemList4.UseVisualStyleBackColor = True
		'
		'tpgReview
		'
		Me.tpgReview.Controls.Add(Me.lblReviewStatus2)
		Me.tpgReview.Controls.Add(Me.lblReviewStatus1)
		Me.tpgReview.Controls.Add(Me.SplitContainer1)
		Me.tpgReview.Controls.Add(Me.txtReviewInfo)
		Me.tpgReview.Location = New System.Drawing.Point(4, 21)
		Me.tpgReview.Name = "tpgReview"
		Me.tpgReview.Size = New System.Drawing.Size(572, 521)
		Me.tpgReview.TabIndex = 4
		Me.tpgReview.Tag = "ReviewInfo"
		Me.tpgReview.Text = "Review"
		Me.tpgReview.UseVisualStyleBackColor = True
		'
		'lblReviewStatus2
		'
		Me.lblReviewStatus2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblReviewStatus2.Location = New System.Drawing.Point(121, 503)
		Me.lblReviewStatus2.Name = "lblReviewStatus2"
		Me.lblReviewStatus2.Size = New System.Drawing.Size(382, 18)
		Me.lblReviewStatus2.TabIndex = 55
		Me.lblReviewStatus2.Text = "lblReviewStatus2"
		Me.lblReviewStatus2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'lblReviewStatus1
		'
		Me.lblReviewStatus1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblReviewStatus1.Location = New System.Drawing.Point(3, 503)
		Me.lblReviewStatus1.Name = "lblReviewStatus1"
		Me.lblReviewStatus1.Size = New System.Drawing.Size(242, 18)
		Me.lblReviewStatus1.TabIndex = 54
		Me.lblReviewStatus1.Text = "lblReviewStatus1"
		Me.lblReviewStatus1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'SplitContainer1
		'
		Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.SplitContainer1.Location = New System.Drawing.Point(3, 59)
		Me.SplitContainer1.Name = "SplitContainer1"
		Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
		'
		'SplitContainer1.Panel1
		'
		Me.SplitContainer1.Panel1.Controls.Add(Me.txtReviewContent)
		'
		'SplitContainer1.Panel2
		'
		Me.SplitContainer1.Panel2.Controls.Add(Me.lvwReviewList)
		Me.SplitContainer1.Panel2.Controls.Add(Me.cmdReviewDL)
		Me.SplitContainer1.Size = New System.Drawing.Size(573, 441)
		Me.SplitContainer1.SplitterDistance = 171
		Me.SplitContainer1.TabIndex = 39
		'
		'txtReviewContent
		'
		Me.txtReviewContent.BackColor = System.Drawing.SystemColors.Window
		Me.txtReviewContent.Dock = System.Windows.Forms.DockStyle.Left
		Me.txtReviewContent.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtReviewContent.Location = New System.Drawing.Point(0, 0)
		Me.txtReviewContent.Multiline = True
		Me.txtReviewContent.Name = "txtReviewContent"
		Me.txtReviewContent.ReadOnly = True
		Me.txtReviewContent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtReviewContent.Size = New System.Drawing.Size(375, 171)
		Me.txtReviewContent.TabIndex = 41
		Me.txtReviewContent.Text = "txtReviewContents"
		'
		'lvwReviewList
		'
		Me.lvwReviewList.AllowDrop = True
		Me.lvwReviewList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lvwReviewList.CheckBoxes = True
		Me.lvwReviewList.FullRowSelect = True
		Me.lvwReviewList.GridLines = True
		Me.lvwReviewList.Location = New System.Drawing.Point(0, 3)
		Me.lvwReviewList.MinimumSize = New System.Drawing.Size(114, 4)
		Me.lvwReviewList.MultiSelect = False
		Me.lvwReviewList.Name = "lvwReviewList"
		Me.lvwReviewList.Size = New System.Drawing.Size(505, 260)
		Me.lvwReviewList.TabIndex = 52
		Me.lvwReviewList.UseCompatibleStateImageBehavior = False
		Me.lvwReviewList.View = System.Windows.Forms.View.Details
		'
		'cmdReviewDL
		'
		Me.cmdReviewDL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdReviewDL.Location = New System.Drawing.Point(511, 238)
		Me.cmdReviewDL.Name = "cmdReviewDL"
		Me.cmdReviewDL.Size = New System.Drawing.Size(56, 25)
		Me.cmdReviewDL.TabIndex = 49
		Me.cmdReviewDL.Text = "Done"
		Me.cmdReviewDL.UseVisualStyleBackColor = True
		'
		'txtReviewInfo
		'
		Me.txtReviewInfo.BackColor = System.Drawing.SystemColors.Window
		Me.txtReviewInfo.Location = New System.Drawing.Point(3, 3)
		Me.txtReviewInfo.Multiline = True
		Me.txtReviewInfo.Name = "txtReviewInfo"
		Me.txtReviewInfo.ReadOnly = True
		Me.txtReviewInfo.Size = New System.Drawing.Size(375, 53)
		Me.txtReviewInfo.TabIndex = 38
		Me.txtReviewInfo.Text = "txtReviewInfo"
		'
		'tpgReviewer2
		'
		Me.tpgReviewer2.Location = New System.Drawing.Point(4, 21)
		Me.tpgReviewer2.Name = "tpgReviewer2"
		Me.tpgReviewer2.Size = New System.Drawing.Size(572, 521)
		Me.tpgReviewer2.TabIndex = 7
		Me.tpgReviewer2.Tag = "ReviewerInfo"
		Me.tpgReviewer2.Text = "Reviewer2"
		Me.tpgReviewer2.UseVisualStyleBackColor = True
		'
		'tpgReviewer
		'
		Me.tpgReviewer.Controls.Add(Me.lblReviewerStatus2)
		Me.tpgReviewer.Controls.Add(Me.lblReviewerStatus1)
		Me.tpgReviewer.Controls.Add(Me.lvwReviewerList)
		Me.tpgReviewer.Controls.Add(Me.txtReviewerInfo)
		Me.tpgReviewer.Controls.Add(Me.brwReviwerContent)
		Me.tpgReviewer.Location = New System.Drawing.Point(4, 21)
		Me.tpgReviewer.Name = "tpgReviewer"
		Me.tpgReviewer.Size = New System.Drawing.Size(572, 521)
		Me.tpgReviewer.TabIndex = 5
		Me.tpgReviewer.Tag = "ReviewerInfo"
		Me.tpgReviewer.Text = "Reviewer"
		Me.tpgReviewer.UseVisualStyleBackColor = True
		'
		'lblReviewerStatus2
		'
		Me.lblReviewerStatus2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblReviewerStatus2.Location = New System.Drawing.Point(328, 502)
		Me.lblReviewerStatus2.Name = "lblReviewerStatus2"
		Me.lblReviewerStatus2.Size = New System.Drawing.Size(185, 17)
		Me.lblReviewerStatus2.TabIndex = 58
		Me.lblReviewerStatus2.Text = "lblReviwerStatus2"
		Me.lblReviewerStatus2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblReviewerStatus1
		'
		Me.lblReviewerStatus1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblReviewerStatus1.Location = New System.Drawing.Point(3, 502)
		Me.lblReviewerStatus1.Name = "lblReviewerStatus1"
		Me.lblReviewerStatus1.Size = New System.Drawing.Size(189, 17)
		Me.lblReviewerStatus1.TabIndex = 57
		Me.lblReviewerStatus1.Text = "lblReviwerStatus1"
		Me.lblReviewerStatus1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'lvwReviewerList
		'
		Me.lvwReviewerList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lvwReviewerList.CheckBoxes = True
		Me.lvwReviewerList.FullRowSelect = True
		Me.lvwReviewerList.GridLines = True
		Me.lvwReviewerList.Location = New System.Drawing.Point(2, 206)
		Me.lvwReviewerList.MultiSelect = False
		Me.lvwReviewerList.Name = "lvwReviewerList"
		Me.lvwReviewerList.Size = New System.Drawing.Size(505, 293)
		Me.lvwReviewerList.TabIndex = 56
		Me.lvwReviewerList.UseCompatibleStateImageBehavior = False
		Me.lvwReviewerList.View = System.Windows.Forms.View.Details
		'
		'txtReviewerInfo
		'
		Me.txtReviewerInfo.Location = New System.Drawing.Point(0, 0)
		Me.txtReviewerInfo.Multiline = True
		Me.txtReviewerInfo.Name = "txtReviewerInfo"
		Me.txtReviewerInfo.Size = New System.Drawing.Size(374, 69)
		Me.txtReviewerInfo.TabIndex = 39
		Me.txtReviewerInfo.Text = "txtReviewerInfo"
		'
		'brwReviwerContent
		'
		Me.brwReviwerContent.Location = New System.Drawing.Point(1, 75)
		Me.brwReviwerContent.MinimumSize = New System.Drawing.Size(20, 20)
		Me.brwReviwerContent.Name = "brwReviwerContent"
		Me.brwReviwerContent.Size = New System.Drawing.Size(376, 125)
		Me.brwReviwerContent.TabIndex = 16
		Me.brwReviwerContent.Url = New System.Uri("", System.UriKind.Relative)
		'
		'tpgItem1
		'
		Me.tpgItem1.Controls.Add(Me.tabItemInfo)
		Me.tpgItem1.Controls.Add(Me.txtItemDescription)
		Me.tpgItem1.Controls.Add(Me.picItemImage)
		Me.tpgItem1.Location = New System.Drawing.Point(4, 21)
		Me.tpgItem1.Name = "tpgItem1"
		Me.tpgItem1.Size = New System.Drawing.Size(572, 521)
		Me.tpgItem1.TabIndex = 6
		Me.tpgItem1.Tag = "ItemInfo"
		Me.tpgItem1.Text = "Item 1"
		Me.tpgItem1.UseVisualStyleBackColor = True
		'
		'tabItemInfo
		'
		Me.tabItemInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tabItemInfo.Controls.Add(Me.tpgItemInfo1)
		Me.tabItemInfo.Location = New System.Drawing.Point(15, 176)
		Me.tabItemInfo.Name = "tabItemInfo"
		Me.tabItemInfo.SelectedIndex = 0
		Me.tabItemInfo.Size = New System.Drawing.Size(545, 344)
		Me.tabItemInfo.TabIndex = 2
		'
		'tpgItemInfo1
		'
		Me.tpgItemInfo1.Controls.Add(Me.lvwItemInfo1)
		Me.tpgItemInfo1.Location = New System.Drawing.Point(4, 21)
		Me.tpgItemInfo1.Name = "tpgItemInfo1"
		Me.tpgItemInfo1.Padding = New System.Windows.Forms.Padding(3)
		Me.tpgItemInfo1.Size = New System.Drawing.Size(537, 319)
		Me.tpgItemInfo1.TabIndex = 0
		Me.tpgItemInfo1.UseVisualStyleBackColor = True
		'
		'lvwItemInfo1
		'
		Me.lvwItemInfo1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lvwItemInfo1.Location = New System.Drawing.Point(2, 1)
		Me.lvwItemInfo1.Name = "lvwItemInfo1"
		Me.lvwItemInfo1.Size = New System.Drawing.Size(534, 317)
		Me.lvwItemInfo1.TabIndex = 0
		Me.lvwItemInfo1.UseCompatibleStateImageBehavior = False
		'
		'txtItemDescription
		'
		Me.txtItemDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtItemDescription.BackColor = System.Drawing.SystemColors.Window
		Me.txtItemDescription.Location = New System.Drawing.Point(188, 16)
		Me.txtItemDescription.Multiline = True
		Me.txtItemDescription.Name = "txtItemDescription"
		Me.txtItemDescription.ReadOnly = True
		Me.txtItemDescription.Size = New System.Drawing.Size(373, 153)
		Me.txtItemDescription.TabIndex = 1
		'
		'picItemImage
		'
		Me.picItemImage.Image = CType(resources.GetObject("picItemImage.Image"), System.Drawing.Image)
		Me.picItemImage.Location = New System.Drawing.Point(14, 13)
		Me.picItemImage.Name = "picItemImage"
		Me.picItemImage.Size = New System.Drawing.Size(154, 154)
		Me.picItemImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
		Me.picItemImage.TabIndex = 0
		Me.picItemImage.TabStop = False
		'
		'MenuStrip1
		'
		Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SiteToolStripMenuItem, Me.InputToolStripMenuItem, Me.ColumnToolStripMenuItem, Me.SubListToolStripMenuItem, Me.OptionToolStripMenuItem, Me.YahooToolStripMenuItem, Me.FileToolStripMenuItem})
		Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
		Me.MenuStrip1.Name = "MenuStrip1"
		Me.MenuStrip1.Size = New System.Drawing.Size(792, 24)
		Me.MenuStrip1.TabIndex = 2
		Me.MenuStrip1.Text = "MenuStrip1"
		'
		'SiteToolStripMenuItem
		'
		Me.SiteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JPToolStripMenuItem, Me.USToolStripMenuItem, Me.UKToolStripMenuItem})
		Me.SiteToolStripMenuItem.Name = "SiteToolStripMenuItem"
		Me.SiteToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
		Me.SiteToolStripMenuItem.Tag = "Locale"
		Me.SiteToolStripMenuItem.Text = "Site"
		'
		'JPToolStripMenuItem
		'
		Me.JPToolStripMenuItem.Name = "JPToolStripMenuItem"
		Me.JPToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
		Me.JPToolStripMenuItem.Tag = "JP"
		Me.JPToolStripMenuItem.Text = "amazon.co.jp"
		'
		'USToolStripMenuItem
		'
		Me.USToolStripMenuItem.Name = "USToolStripMenuItem"
		Me.USToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
		Me.USToolStripMenuItem.Tag = "US"
		Me.USToolStripMenuItem.Text = "amazon.com"
		'
		'UKToolStripMenuItem
		'
		Me.UKToolStripMenuItem.Name = "UKToolStripMenuItem"
		Me.UKToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
		Me.UKToolStripMenuItem.Tag = "UK"
		Me.UKToolStripMenuItem.Text = "amazon.co.uk"
		'
		'InputToolStripMenuItem
		'
		Me.InputToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BookAuthorToolStripMenuItem, Me.BookPublisherToolStripMenuItem, Me.BookSubjectToolStripMenuItem, Me.BookBrowseNodeToolStripMenuItem, Me.BookPowerToolStripMenuItem, Me.ToolStripMenuItem2, Me.VideoPublisherToolStripMenuItem, Me.VideoBrowseNodeToolStripMenuItem})
		Me.InputToolStripMenuItem.Name = "InputToolStripMenuItem"
		Me.InputToolStripMenuItem.Size = New System.Drawing.Size(42, 20)
		Me.InputToolStripMenuItem.Tag = "Input"
		Me.InputToolStripMenuItem.Text = "Input"
		'
		'BookAuthorToolStripMenuItem
		'
		Me.BookAuthorToolStripMenuItem.Name = "BookAuthorToolStripMenuItem"
		Me.BookAuthorToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.BookAuthorToolStripMenuItem.Tag = "BookAuthor"
		Me.BookAuthorToolStripMenuItem.Text = "Book Author (or)"
		'
		'BookPublisherToolStripMenuItem
		'
		Me.BookPublisherToolStripMenuItem.Name = "BookPublisherToolStripMenuItem"
		Me.BookPublisherToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.BookPublisherToolStripMenuItem.Tag = "BookPublisher"
		Me.BookPublisherToolStripMenuItem.Text = "Book Publisher"
		'
		'BookSubjectToolStripMenuItem
		'
		Me.BookSubjectToolStripMenuItem.Name = "BookSubjectToolStripMenuItem"
		Me.BookSubjectToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.BookSubjectToolStripMenuItem.Tag = "BookSubject"
		Me.BookSubjectToolStripMenuItem.Text = "Book Subject"
		'
		'BookBrowseNodeToolStripMenuItem
		'
		Me.BookBrowseNodeToolStripMenuItem.Name = "BookBrowseNodeToolStripMenuItem"
		Me.BookBrowseNodeToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.BookBrowseNodeToolStripMenuItem.Tag = "BookBrowseNode"
		Me.BookBrowseNodeToolStripMenuItem.Text = "Book BrowseNode"
		'
		'BookPowerToolStripMenuItem
		'
		Me.BookPowerToolStripMenuItem.Name = "BookPowerToolStripMenuItem"
		Me.BookPowerToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.BookPowerToolStripMenuItem.Tag = "BookPower"
		Me.BookPowerToolStripMenuItem.Text = "Book Power"
		'
		'ToolStripMenuItem2
		'
		Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
		Me.ToolStripMenuItem2.Size = New System.Drawing.Size(164, 6)
		'
		'VideoPublisherToolStripMenuItem
		'
		Me.VideoPublisherToolStripMenuItem.Name = "VideoPublisherToolStripMenuItem"
		Me.VideoPublisherToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.VideoPublisherToolStripMenuItem.Tag = "VideoPublisher"
		Me.VideoPublisherToolStripMenuItem.Text = "Video Publisher"
		'
		'VideoBrowseNodeToolStripMenuItem
		'
		Me.VideoBrowseNodeToolStripMenuItem.Name = "VideoBrowseNodeToolStripMenuItem"
		Me.VideoBrowseNodeToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.VideoBrowseNodeToolStripMenuItem.Tag = "VideoBrowseNode"
		Me.VideoBrowseNodeToolStripMenuItem.Text = "Video BrowseNode"
		'
		'ColumnToolStripMenuItem
		'
		Me.ColumnToolStripMenuItem.Name = "ColumnToolStripMenuItem"
		Me.ColumnToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
		Me.ColumnToolStripMenuItem.Tag = "Column"
		Me.ColumnToolStripMenuItem.Text = "Column"
		'
		'SubListToolStripMenuItem
		'
		Me.SubListToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BookAuthorToolStripMenuItem1, Me.BookPublisherToolStripMenuItem1, Me.BookBindingToolStripMenuItem, Me.BookFormatToolStripMenuItem, Me.BookSubjectToolStripMenuItem1, Me.BookBrowseNodeToolStripMenuItem1, Me.ToolStripMenuItem1, Me.CDArtistToolStripMenuItem, Me.CDLabelToolStripMenuItem, Me.CDBindingToolStripMenuItem, Me.CDFormatToolStripMenuItem, Me.CDBrowseNodeToolStripMenuItem, Me.ToolStripMenuItem3, Me.VideoDirectorToolStripMenuItem, Me.VideoActorToolStripMenuItem, Me.VideoPublisherToolStripMenuItem1, Me.VideoBindingToolStripMenuItem, Me.VideoFormatToolStripMenuItem, Me.VideoBrowseNodeToolStripMenuItem1})
		Me.SubListToolStripMenuItem.Name = "SubListToolStripMenuItem"
		Me.SubListToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
		Me.SubListToolStripMenuItem.Text = "SubList"
		'
		'BookAuthorToolStripMenuItem1
		'
		Me.BookAuthorToolStripMenuItem1.Name = "BookAuthorToolStripMenuItem1"
		Me.BookAuthorToolStripMenuItem1.Size = New System.Drawing.Size(167, 22)
		Me.BookAuthorToolStripMenuItem1.Text = "Book Author"
		'
		'BookPublisherToolStripMenuItem1
		'
		Me.BookPublisherToolStripMenuItem1.Name = "BookPublisherToolStripMenuItem1"
		Me.BookPublisherToolStripMenuItem1.Size = New System.Drawing.Size(167, 22)
		Me.BookPublisherToolStripMenuItem1.Text = "Book Publisher"
		'
		'BookBindingToolStripMenuItem
		'
		Me.BookBindingToolStripMenuItem.Name = "BookBindingToolStripMenuItem"
		Me.BookBindingToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.BookBindingToolStripMenuItem.Text = "Book Binding"
		'
		'BookFormatToolStripMenuItem
		'
		Me.BookFormatToolStripMenuItem.Name = "BookFormatToolStripMenuItem"
		Me.BookFormatToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.BookFormatToolStripMenuItem.Text = "Book Format"
		'
		'BookSubjectToolStripMenuItem1
		'
		Me.BookSubjectToolStripMenuItem1.Name = "BookSubjectToolStripMenuItem1"
		Me.BookSubjectToolStripMenuItem1.Size = New System.Drawing.Size(167, 22)
		Me.BookSubjectToolStripMenuItem1.Text = "Book Subject"
		'
		'BookBrowseNodeToolStripMenuItem1
		'
		Me.BookBrowseNodeToolStripMenuItem1.Name = "BookBrowseNodeToolStripMenuItem1"
		Me.BookBrowseNodeToolStripMenuItem1.Size = New System.Drawing.Size(167, 22)
		Me.BookBrowseNodeToolStripMenuItem1.Text = "Book BrowseNode"
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		Me.ToolStripMenuItem1.Size = New System.Drawing.Size(164, 6)
		'
		'CDArtistToolStripMenuItem
		'
		Me.CDArtistToolStripMenuItem.Name = "CDArtistToolStripMenuItem"
		Me.CDArtistToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.CDArtistToolStripMenuItem.Text = "CD Artist"
		'
		'CDLabelToolStripMenuItem
		'
		Me.CDLabelToolStripMenuItem.Name = "CDLabelToolStripMenuItem"
		Me.CDLabelToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.CDLabelToolStripMenuItem.Text = "CD Label"
		'
		'CDBindingToolStripMenuItem
		'
		Me.CDBindingToolStripMenuItem.Name = "CDBindingToolStripMenuItem"
		Me.CDBindingToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.CDBindingToolStripMenuItem.Text = "CD Binding"
		'
		'CDFormatToolStripMenuItem
		'
		Me.CDFormatToolStripMenuItem.Name = "CDFormatToolStripMenuItem"
		Me.CDFormatToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.CDFormatToolStripMenuItem.Text = "CD Format"
		'
		'CDBrowseNodeToolStripMenuItem
		'
		Me.CDBrowseNodeToolStripMenuItem.Name = "CDBrowseNodeToolStripMenuItem"
		Me.CDBrowseNodeToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.CDBrowseNodeToolStripMenuItem.Text = "CD BrowseNode"
		'
		'ToolStripMenuItem3
		'
		Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
		Me.ToolStripMenuItem3.Size = New System.Drawing.Size(164, 6)
		'
		'VideoDirectorToolStripMenuItem
		'
		Me.VideoDirectorToolStripMenuItem.Name = "VideoDirectorToolStripMenuItem"
		Me.VideoDirectorToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.VideoDirectorToolStripMenuItem.Text = "Video Director"
		'
		'VideoActorToolStripMenuItem
		'
		Me.VideoActorToolStripMenuItem.Name = "VideoActorToolStripMenuItem"
		Me.VideoActorToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.VideoActorToolStripMenuItem.Text = "Video Actor"
		'
		'VideoPublisherToolStripMenuItem1
		'
		Me.VideoPublisherToolStripMenuItem1.Name = "VideoPublisherToolStripMenuItem1"
		Me.VideoPublisherToolStripMenuItem1.Size = New System.Drawing.Size(167, 22)
		Me.VideoPublisherToolStripMenuItem1.Text = "Video Publisher"
		'
		'VideoBindingToolStripMenuItem
		'
		Me.VideoBindingToolStripMenuItem.Name = "VideoBindingToolStripMenuItem"
		Me.VideoBindingToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.VideoBindingToolStripMenuItem.Text = "Video Binding"
		'
		'VideoFormatToolStripMenuItem
		'
		Me.VideoFormatToolStripMenuItem.Name = "VideoFormatToolStripMenuItem"
		Me.VideoFormatToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
		Me.VideoFormatToolStripMenuItem.Text = "Video Format"
		'
		'VideoBrowseNodeToolStripMenuItem1
		'
		Me.VideoBrowseNodeToolStripMenuItem1.Name = "VideoBrowseNodeToolStripMenuItem1"
		Me.VideoBrowseNodeToolStripMenuItem1.Size = New System.Drawing.Size(167, 22)
		Me.VideoBrowseNodeToolStripMenuItem1.Text = "Video BrowseNode"
		'
		'OptionToolStripMenuItem
		'
		Me.OptionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FoldColumnColorToolStripMenuItem, Me.ShowJPBookNewToolStripMenuItem, Me.TreatCollectibleAsUsedToolStripMenuItem, Me.BatchRequestToolStripMenuItem, Me.UseYahooSearchToolStripMenuItem})
		Me.OptionToolStripMenuItem.Name = "OptionToolStripMenuItem"
		Me.OptionToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
		Me.OptionToolStripMenuItem.Tag = "Option"
		Me.OptionToolStripMenuItem.Text = "Option"
		'
		'FoldColumnColorToolStripMenuItem
		'
		Me.FoldColumnColorToolStripMenuItem.Name = "FoldColumnColorToolStripMenuItem"
		Me.FoldColumnColorToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
		Me.FoldColumnColorToolStripMenuItem.Text = "Fold Column Color"
		'
		'ShowJPBookNewToolStripMenuItem
		'
		Me.ShowJPBookNewToolStripMenuItem.Name = "ShowJPBookNewToolStripMenuItem"
		Me.ShowJPBookNewToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
		Me.ShowJPBookNewToolStripMenuItem.Text = "Show JP-Book New"
		'
		'TreatCollectibleAsUsedToolStripMenuItem
		'
		Me.TreatCollectibleAsUsedToolStripMenuItem.Name = "TreatCollectibleAsUsedToolStripMenuItem"
		Me.TreatCollectibleAsUsedToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
		Me.TreatCollectibleAsUsedToolStripMenuItem.Text = "Treat Collectible As Used"
		'
		'BatchRequestToolStripMenuItem
		'
		Me.BatchRequestToolStripMenuItem.Name = "BatchRequestToolStripMenuItem"
		Me.BatchRequestToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
		Me.BatchRequestToolStripMenuItem.Tag = "BatchRequest"
		Me.BatchRequestToolStripMenuItem.Text = "Batch Request"
		'
		'UseYahooSearchToolStripMenuItem
		'
		Me.UseYahooSearchToolStripMenuItem.Name = "UseYahooSearchToolStripMenuItem"
		Me.UseYahooSearchToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
		Me.UseYahooSearchToolStripMenuItem.Tag = ""
		Me.UseYahooSearchToolStripMenuItem.Text = "Use Yahoo! Search"
		Me.UseYahooSearchToolStripMenuItem.Visible = False
		'
		'YahooToolStripMenuItem
		'
		Me.YahooToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SearchLookInsideToolStripMenuItem, Me.SearchSampleMusicToolStripMenuItem, Me.CancelSearchToolStripMenuItem})
		Me.YahooToolStripMenuItem.Name = "YahooToolStripMenuItem"
		Me.YahooToolStripMenuItem.Size = New System.Drawing.Size(51, 20)
		Me.YahooToolStripMenuItem.Tag = "Yahoo!"
		Me.YahooToolStripMenuItem.Text = "Yahoo!"
		'
		'SearchLookInsideToolStripMenuItem
		'
		Me.SearchLookInsideToolStripMenuItem.Name = "SearchLookInsideToolStripMenuItem"
		Me.SearchLookInsideToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
		Me.SearchLookInsideToolStripMenuItem.Text = "Search 'Look Inside'"
		'
		'SearchSampleMusicToolStripMenuItem
		'
		Me.SearchSampleMusicToolStripMenuItem.Name = "SearchSampleMusicToolStripMenuItem"
		Me.SearchSampleMusicToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
		Me.SearchSampleMusicToolStripMenuItem.Text = "Search Sample Music"
		'
		'CancelSearchToolStripMenuItem
		'
		Me.CancelSearchToolStripMenuItem.Name = "CancelSearchToolStripMenuItem"
		Me.CancelSearchToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
		Me.CancelSearchToolStripMenuItem.Text = "Cancel Search"
		'
		'FileToolStripMenuItem
		'
		Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VersionInfoToolStripMenuItem, Me.BrowseHomePageToolStripMenuItem})
		Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
		Me.FileToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
		Me.FileToolStripMenuItem.Tag = "File"
		Me.FileToolStripMenuItem.Text = "Help"
		'
		'VersionInfoToolStripMenuItem
		'
		Me.VersionInfoToolStripMenuItem.Name = "VersionInfoToolStripMenuItem"
		Me.VersionInfoToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
		Me.VersionInfoToolStripMenuItem.Text = "Version Info"
		'
		'BrowseHomePageToolStripMenuItem
		'
		Me.BrowseHomePageToolStripMenuItem.Name = "BrowseHomePageToolStripMenuItem"
		Me.BrowseHomePageToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
		Me.BrowseHomePageToolStripMenuItem.Text = "Browse Home Page"
		'
		'tabSubList1
		'
		Me.tabSubList1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.tabSubList1.Controls.Add(Me.tpgSubList11)
		Me.tabSubList1.Location = New System.Drawing.Point(0, 281)
		Me.tabSubList1.Name = "tabSubList1"
		Me.tabSubList1.SelectedIndex = 0
		Me.tabSubList1.Size = New System.Drawing.Size(212, 252)
		Me.tabSubList1.TabIndex = 3
		'
		'tpgSubList11
		'
		Me.tpgSubList11.Controls.Add(Me.cmdSubListFilter11)
		Me.tpgSubList11.Controls.Add(Me.lblSubListStatus11)
		Me.tpgSubList11.Controls.Add(Me.lvwSubList11)
		Me.tpgSubList11.Location = New System.Drawing.Point(4, 21)
		Me.tpgSubList11.Name = "tpgSubList11"
		Me.tpgSubList11.Padding = New System.Windows.Forms.Padding(3)
		Me.tpgSubList11.Size = New System.Drawing.Size(204, 227)
		Me.tpgSubList11.TabIndex = 0
		Me.tpgSubList11.UseVisualStyleBackColor = True
		'
		'cmdSubListFilter11
		'
		Me.cmdSubListFilter11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdSubListFilter11.Enabled = False
		Me.cmdSubListFilter11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdSubListFilter11.Location = New System.Drawing.Point(161, 207)
		Me.cmdSubListFilter11.Name = "cmdSubListFilter11"
		Me.cmdSubListFilter11.Size = New System.Drawing.Size(40, 20)
		Me.cmdSubListFilter11.TabIndex = 2
		Me.cmdSubListFilter11.Tag = "FilterSubList"
		Me.cmdSubListFilter11.Text = "Filter"
		Me.cmdSubListFilter11.UseVisualStyleBackColor = True
		'
		'lblSubListStatus11
		'
		Me.lblSubListStatus11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblSubListStatus11.Location = New System.Drawing.Point(3, 207)
		Me.lblSubListStatus11.Name = "lblSubListStatus11"
		Me.lblSubListStatus11.Size = New System.Drawing.Size(152, 20)
		Me.lblSubListStatus11.TabIndex = 1
		Me.lblSubListStatus11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'lvwSubList11
		'
		Me.lvwSubList11.AllowDrop = True
		Me.lvwSubList11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lvwSubList11.CheckBoxes = True
		Me.lvwSubList11.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
		Me.lvwSubList11.FullRowSelect = True
		Me.lvwSubList11.GridLines = True
		Me.lvwSubList11.Location = New System.Drawing.Point(0, 0)
		Me.lvwSubList11.MultiSelect = False
		Me.lvwSubList11.Name = "lvwSubList11"
		Me.lvwSubList11.Size = New System.Drawing.Size(204, 204)
		Me.lvwSubList11.TabIndex = 0
		Me.lvwSubList11.UseCompatibleStateImageBehavior = False
		Me.lvwSubList11.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = ""
		Me.ColumnHeader1.Width = 165
		'
		'ColumnHeader2
		'
		Me.ColumnHeader2.Text = ""
		Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ColumnHeader2.Width = 34
		'
		'StatusStrip1
		'
		Me.StatusStrip1.AutoSize = False
		Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel11, Me.ToolStripStatusLabel12, Me.ToolStripStatusLabel13, Me.ToolStripStatusLabel14, Me.ToolStripStatusLabel15, Me.ToolStripStatusLabel16, Me.ToolStripStatusLabel17})
		Me.StatusStrip1.Location = New System.Drawing.Point(0, 536)
		Me.StatusStrip1.Name = "StatusStrip1"
		Me.StatusStrip1.Size = New System.Drawing.Size(792, 30)
		Me.StatusStrip1.TabIndex = 4
		Me.StatusStrip1.Text = "StatusStrip1"
		'
		'ToolStripStatusLabel11
		'
		Me.ToolStripStatusLabel11.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.ToolStripStatusLabel11.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
		Me.ToolStripStatusLabel11.Name = "ToolStripStatusLabel11"
		Me.ToolStripStatusLabel11.Size = New System.Drawing.Size(70, 25)
		Me.ToolStripStatusLabel11.Text = "Total Pages"
		'
		'ToolStripStatusLabel12
		'
		Me.ToolStripStatusLabel12.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.ToolStripStatusLabel12.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.ToolStripStatusLabel12.Name = "ToolStripStatusLabel12"
		Me.ToolStripStatusLabel12.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
		Me.ToolStripStatusLabel12.Size = New System.Drawing.Size(24, 25)
		Me.ToolStripStatusLabel12.Text = "  "
		'
		'ToolStripStatusLabel13
		'
		Me.ToolStripStatusLabel13.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.ToolStripStatusLabel13.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
		Me.ToolStripStatusLabel13.Name = "ToolStripStatusLabel13"
		Me.ToolStripStatusLabel13.Size = New System.Drawing.Size(91, 25)
		Me.ToolStripStatusLabel13.Text = "Received Pages"
		'
		'ToolStripStatusLabel14
		'
		Me.ToolStripStatusLabel14.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.ToolStripStatusLabel14.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.ToolStripStatusLabel14.Name = "ToolStripStatusLabel14"
		Me.ToolStripStatusLabel14.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
		Me.ToolStripStatusLabel14.Size = New System.Drawing.Size(24, 25)
		Me.ToolStripStatusLabel14.Text = "  "
		'
		'ToolStripStatusLabel15
		'
		Me.ToolStripStatusLabel15.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.ToolStripStatusLabel15.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
		Me.ToolStripStatusLabel15.Name = "ToolStripStatusLabel15"
		Me.ToolStripStatusLabel15.Size = New System.Drawing.Size(78, 25)
		Me.ToolStripStatusLabel15.Text = "Total Results"
		'
		'ToolStripStatusLabel16
		'
		Me.ToolStripStatusLabel16.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me.ToolStripStatusLabel16.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.ToolStripStatusLabel16.Name = "ToolStripStatusLabel16"
		Me.ToolStripStatusLabel16.Padding = New System.Windows.Forms.Padding(7, 0, 0, 0)
		Me.ToolStripStatusLabel16.Size = New System.Drawing.Size(24, 25)
		Me.ToolStripStatusLabel16.Text = "  "
		'
		'ToolStripStatusLabel17
		'
		Me.ToolStripStatusLabel17.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ToolStripStatusLabel17.Name = "ToolStripStatusLabel17"
		Me.ToolStripStatusLabel17.Size = New System.Drawing.Size(466, 25)
		Me.ToolStripStatusLabel17.Spring = True
		Me.ToolStripStatusLabel17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'ToolTip1
		'
		Me.ToolTip1.ShowAlways = True
		'
		'frmAmazonSearch
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(792, 566)
		Me.Controls.Add(Me.StatusStrip1)
		Me.Controls.Add(Me.tabSubList1)
		Me.Controls.Add(Me.tabItemList)
		Me.Controls.Add(Me.tabSearch)
		Me.Controls.Add(Me.MenuStrip1)
		Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.KeyPreview = True
		Me.MainMenuStrip = Me.MenuStrip1
		Me.Name = "frmAmazonSearch"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.tabSearch.ResumeLayout(False)
		Me.tpgSearchBook.ResumeLayout(False)
		Me.pnlBookOrFBook.ResumeLayout(False)
		Me.fraTitleAndOr.ResumeLayout(False)
		Me.tpgSearchCD.ResumeLayout(False)
		Me.tpgSearchVideo.ResumeLayout(False)
		Me.pnlVideoType.ResumeLayout(False)
		Me.tpgFilter1.ResumeLayout(False)
		Me.tpgFilter1.PerformLayout()
		Me.grpFilterZaiko.ResumeLayout(False)
		Me.grpFilterZaiko.PerformLayout()
		Me.tpgFilter2.ResumeLayout(False)
		Me.tpgFilter2.PerformLayout()
		Me.grpFilterSingleMaxi.ResumeLayout(False)
		Me.grpFilterSingleMaxi.PerformLayout()
		Me.grpFilterImport.ResumeLayout(False)
		Me.grpFilterImport.PerformLayout()
		Me.grpFilterTranslate.ResumeLayout(False)
		Me.grpFilterTranslate.PerformLayout()
		Me.tabItemList.ResumeLayout(False)
		Me.tpgItemList1.ResumeLayout(False)
		Me.tpgReview.ResumeLayout(False)
		Me.tpgReview.PerformLayout()
		Me.SplitContainer1.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel1.PerformLayout()
		Me.SplitContainer1.Panel2.ResumeLayout(False)
		Me.SplitContainer1.ResumeLayout(False)
		Me.tpgReviewer.ResumeLayout(False)
		Me.tpgReviewer.PerformLayout()
		Me.tpgItem1.ResumeLayout(False)
		Me.tpgItem1.PerformLayout()
		Me.tabItemInfo.ResumeLayout(False)
		Me.tpgItemInfo1.ResumeLayout(False)
		CType(Me.picItemImage, System.ComponentModel.ISupportInitialize).EndInit()
		Me.MenuStrip1.ResumeLayout(False)
		Me.MenuStrip1.PerformLayout()
		Me.tabSubList1.ResumeLayout(False)
		Me.tpgSubList11.ResumeLayout(False)
		Me.StatusStrip1.ResumeLayout(False)
		Me.StatusStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

    End Sub
End Class

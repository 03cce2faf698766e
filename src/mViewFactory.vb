''' <summary>
''' Builds the review and reviewer views of the main form. ReviewViewFactory and ReviewerViewFactory
''' wire their views to designer controls. Reviewer2ViewFactory instead uses controls held in this
''' module, which TabPageFactory must first create and place on tpgReviewer2, with initctl setting
''' their layout. One flag chooses a WebBrowser or a read-only TextBox as the content pane, both for
''' what goes into the split container and for which text view wraps it.
''' </summary>
Module mViewFactory
   'UIオブジェクトを保持(branch.vb起動後に逐次vewで生成されるので変数で保持する)

   Private m_blnUseBrowserControl As Boolean = False

   ''' <summary>
   ''' These stay Nothing until TabPageFactory runs.
   ''' </summary>
   Private m_lblReviewerStatus2 As Label
   Private m_lblReviewerStatus1 As Label
   Private m_SplitContainer1 As SplitContainer
   Private m_txtReviewerContent As TextBox
   Private m_lvwReviewerList As asReviewListView
   Private m_txtReviewerInfo As TextBox
   Private m_brwReviwerContent As WebBrowser

   Public Function ReviewViewFactory() As clsViewReview
      Return New clsViewReview( _
          gfrmMain.txtReviewInfo _
         , New clsTextViewTB(gfrmMain.txtReviewContent) _
         , gfrmMain.lvwReviewList _
         , gfrmMain.lblReviewStatus1 _
         , gfrmMain.lblReviewStatus2 _
         , gfrmMain.cmdReviewDL _
      )
   End Function

   Public Function ReviewerViewFactory() As clsViewReviewer
      ' Uses the designer's browser control, wrapped in a web-browser text view.
      Return New clsViewReviewer( _
          gfrmMain.txtReviewerInfo _
         , New clsTextViewWB(gfrmMain.brwReviwerContent) _
         , gfrmMain.lvwReviewerList _
         , gfrmMain.lblReviewerStatus1 _
         , gfrmMain.lblReviewerStatus2 _
         )
   End Function

   Public Function Reviewer2ViewFactory() As clsViewReviewer
      Dim tempclsTextView As clsTextView
      If m_blnUseBrowserControl Then
         tempclsTextView = New clsTextViewWB(m_brwReviwerContent)
      Else
         tempclsTextView = New clsTextViewTB(m_txtReviewerContent)
      End If
      Return New clsViewReviewer( _
          m_txtReviewerInfo _
         , tempclsTextView _
         , m_lvwReviewerList _
         , m_lblReviewerStatus1 _
         , m_lblReviewerStatus2 _
         )
   End Function
   Public Sub TabPageFactory()
      'レビュー詳細
      m_lblReviewerStatus2 = New Label()
      m_lblReviewerStatus1 = New Label()
      m_SplitContainer1 = New SplitContainer()
      m_txtReviewerContent = New TextBox()
      m_lvwReviewerList = New asReviewListView()
      m_txtReviewerInfo = New TextBox()
      m_brwReviwerContent = New WebBrowser()

      initctl()
      ' Layout is suspended while the controls are added, so the page lays out once at
      ' PerformLayout.
      gfrmMain.tpgReviewer2.SuspendLayout()
      ' Only four controls go on the page; the content pane and the list sit inside the split
      ' container.
      gfrmMain.tpgReviewer2.Controls.Add(m_lblReviewerStatus2)
      gfrmMain.tpgReviewer2.Controls.Add(m_lblReviewerStatus1)
      gfrmMain.tpgReviewer2.Controls.Add(m_SplitContainer1)
      gfrmMain.tpgReviewer2.Controls.Add(m_txtReviewerInfo)
      gfrmMain.tpgReviewer2.Location = New System.Drawing.Point(4, 21)
      gfrmMain.tpgReviewer2.Name = "tpgReviewer2"
      gfrmMain.tpgReviewer2.Size = New System.Drawing.Size(442, 392)
      gfrmMain.tpgReviewer2.TabIndex = 4
      gfrmMain.tpgReviewer2.Tag = "ReviewerInfo"
      gfrmMain.tpgReviewer2.Text = "Reviewer2"
      gfrmMain.tpgReviewer2.UseVisualStyleBackColor = True
      gfrmMain.tpgReviewer2.ResumeLayout(False)
      gfrmMain.tpgReviewer2.PerformLayout()
   End Sub
   Private Sub initctl()
      '' lblReviewStatus2
      m_lblReviewerStatus2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
               Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      ' Both labels are at y 374 and 18 high, so they end at 392, the page height. Status 1 spans
      ' x 3 to 115, and status 2 starts at 121, leaving a 6 px gap.
      m_lblReviewerStatus2.Location = New System.Drawing.Point(121, 374)
      m_lblReviewerStatus2.Name = "lblReviewStatus2"
      m_lblReviewerStatus2.Size = New System.Drawing.Size(252, 18)
      m_lblReviewerStatus2.TabIndex = 55
      m_lblReviewerStatus2.Text = "lblReviewStatus2"
      m_lblReviewerStatus2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '' lblReviewStatus1
      m_lblReviewerStatus1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
               Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      m_lblReviewerStatus1.Location = New System.Drawing.Point(3, 374)
      m_lblReviewerStatus1.Name = "lblReviewStatus1"
      m_lblReviewerStatus1.Size = New System.Drawing.Size(112, 18)
      m_lblReviewerStatus1.TabIndex = 54
      m_lblReviewerStatus1.Text = "lblReviewStatus1"
      m_lblReviewerStatus1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '' SplitContainer1
      m_SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
               Or System.Windows.Forms.AnchorStyles.Left) _
               Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      ' Starts at y 59, just below the info box (3 + 53 = 56); a height of 312 ends at 371, above
      ' the status labels at 374.
      m_SplitContainer1.Location = New System.Drawing.Point(3, 59)
      m_SplitContainer1.Name = "SplitContainer1"
      ' Horizontal orientation stacks the panels: content above and list below. A SplitterDistance
      ' of 121 matches the text box height.
      m_SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
      '' SplitContainer1.Panel1
      If m_blnUseBrowserControl Then
         m_SplitContainer1.Panel1.Controls.Add(m_brwReviwerContent)
      Else
         m_SplitContainer1.Panel1.Controls.Add(m_txtReviewerContent)
      End If
      '' SplitContainer1.Panel2
      m_SplitContainer1.Panel2.Controls.Add(m_lvwReviewerList)
      m_SplitContainer1.Size = New System.Drawing.Size(443, 312)
      m_SplitContainer1.SplitterDistance = 121
      m_SplitContainer1.TabIndex = 39
      '' txtReviewContent
      m_txtReviewerContent.BackColor = System.Drawing.SystemColors.Window
      ' Dock Left fills the panel's height but keeps the 375 px width.
      m_txtReviewerContent.Dock = System.Windows.Forms.DockStyle.Left
      m_txtReviewerContent.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
      m_txtReviewerContent.Location = New System.Drawing.Point(0, 0)
      m_txtReviewerContent.Multiline = True
      m_txtReviewerContent.Name = "txtReviewContent"
      m_txtReviewerContent.ReadOnly = True
      m_txtReviewerContent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
      m_txtReviewerContent.Size = New System.Drawing.Size(375, 121)
      m_txtReviewerContent.TabIndex = 41
      m_txtReviewerContent.Text = "txtReviewContents"
      '' brwReviwerContent
      m_brwReviwerContent.Dock = System.Windows.Forms.DockStyle.Left
      m_brwReviwerContent.Location = New System.Drawing.Point(3, 3)
      m_brwReviwerContent.MinimumSize = New System.Drawing.Size(20, 20)
      m_brwReviwerContent.Name = "brwReviwerContent"
      m_brwReviwerContent.Size = New System.Drawing.Size(375, 53)
      m_brwReviwerContent.TabIndex = 16
      m_brwReviwerContent.Url = New System.Uri("", System.UriKind.Relative)
      '' lvwReviewList
      m_lvwReviewerList.AllowDrop = True
      ' Anchored on all sides so it stretches with panel 2.
      m_lvwReviewerList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
               Or System.Windows.Forms.AnchorStyles.Left) _
               Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      m_lvwReviewerList.CheckBoxes = True
      m_lvwReviewerList.FullRowSelect = True
      m_lvwReviewerList.GridLines = True
      m_lvwReviewerList.Location = New System.Drawing.Point(0, 3)
      m_lvwReviewerList.MinimumSize = New System.Drawing.Size(114, 4)
      m_lvwReviewerList.MultiSelect = False
      m_lvwReviewerList.Name = "lvwReviewList"
      m_lvwReviewerList.Size = New System.Drawing.Size(375, 181)
      m_lvwReviewerList.TabIndex = 52
      m_lvwReviewerList.UseCompatibleStateImageBehavior = False
      m_lvwReviewerList.View = System.Windows.Forms.View.Details
      '' txtReviewInfo
      m_txtReviewerInfo.BackColor = System.Drawing.SystemColors.Window
      ' The default top-left anchor keeps the info box at 375×53 when the page is resized.
      m_txtReviewerInfo.Location = New System.Drawing.Point(3, 3)
      m_txtReviewerInfo.Multiline = True
      m_txtReviewerInfo.Name = "txtReviewInfo"
      m_txtReviewerInfo.ReadOnly = True
      m_txtReviewerInfo.Size = New System.Drawing.Size(375, 53)
      m_txtReviewerInfo.TabIndex = 38
      m_txtReviewerInfo.Text = "txtReviewInfo"
   End Sub
End Module

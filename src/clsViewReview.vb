''' <summary>
''' Shows one item's description and its reviews through a text box, a text view, a list view, two
''' status labels and a button. Show loads the reviews already received. Because m_oReviews is
''' WithEvents, its Changed event appends reviews that arrive later, starting from
''' m_intDisplayCount. Selecting a row puts that review's content in the text view, and the button
''' text follows the reviews' search status. A shared counter lets only the first instance
''' initialise.
''' </summary>
Public Class clsViewReview
  Inherits clsView
  '================================================================================
  '*     ListView, TextBox, Label, Button Line originaly process for ur.


  '----- Field -----
  Private m_txtInfo As TextBox
  Private m_oTextView As clsTextView
  Private WithEvents m_LV As asListView
  Private m_lblStatus1 As Label
  Private m_lblStatus2 As Label
  Private m_cmd As Button

  '----- User -----
  Private m_oItem As clsItem
  Private WithEvents m_oReviews As clsReviews
  Private m_intDisplayCount As Integer = 0
  ''' <summary>
  ''' The counter is shared by all instances, so a second construction logs a message and returns
  ''' with every control field left Nothing.
  ''' </summary>
  Private Shared m_intInstantCount As Integer = 0

  Public Sub New(ByVal txtInfo As TextBox,
                 ByVal oTextView As clsTextView,
                 ByVal lvwList As asListView,
                 ByVal lblStatus1 As Label,
                 ByVal lblStatus2 As Label,
                 ByVal cmd As Button)
    m_intInstantCount += 1
    If m_intInstantCount > 1 Then
      DebMsg(Me, "New : m_intInstantCount=" & m_intInstantCount & " は不正。")
      Exit Sub
    End If

    Me.m_txtInfo = txtInfo
    m_oTextView = oTextView
    Me.m_LV = lvwList
    m_LV.Init(New clsColumnInfoReviewList, "Any", ItemCode.Any)

    Me.m_lblStatus1 = lblStatus1
    Me.m_lblStatus2 = lblStatus2

    m_cmd = cmd

    Clear()
  End Sub

  ''' <summary>
  ''' Clear all
  ''' </summary>
  Public Sub Clear()
    m_oItem = Nothing
    ' A clsReviewsNull stands in so that SetButtonStatus has an object to read. Reassigning a
    ' WithEvents field also detaches Changed from the previous item's reviews.
    Me.m_oReviews = New clsReviewsNull(Nothing)

    m_txtInfo.Text = ""
    m_oTextView.Text = ""
    m_LV.Items.Clear()

    m_lblStatus1.Text = ""
    m_lblStatus2.Text = ""

    m_intDisplayCount = 0

    SetButtonStatus()
  End Sub

  ''' <summary>
  ''' Show item
  ''' </summary>
  Public Sub Show(ByVal oItem As clsItem)
    ' Showing the same item again keeps its list and text untouched.
    If oItem Is m_oItem Then
      Exit Sub
    End If

    Clear()

    m_oItem = oItem
    ' This assignment attaches the Changed handler to the new item's reviews.
    Me.m_oReviews = oItem.oReviews

    m_txtInfo.Text = oItem.Description()

    '----- Reviews -----
    If Me.m_oReviews.Count = 0 Then
      m_oTextView.Text = "(No Review)"
    Else
      ' The first review's content is shown by default.
      SetText(0)

      Dim oReview As clsReview
      For Each oReview In m_oReviews
        m_LV.AddLine(oReview)
        m_intDisplayCount += 1
      Next
    End If

    ShowStatus()
    SetButtonStatus()
  End Sub

  Public Function GetReviewer(ByVal strCustomerId As String) As clsCustomer
    Return m_oItem.si.oCustomers.GetCustomer(strCustomerId)
  End Function

  Private Sub SetText(ByVal intIndex As Integer)
    ' An index outside 0 to Count-1 is logged and ignored.
    If intIndex < 0 OrElse intIndex >= m_oReviews.Count Then
      DebMsg(Me, "SetText : intIndex=" & intIndex & " は不正。")
      Exit Sub
    End If

    SetText(m_oReviews.Item(intIndex))
  End Sub
  Private Sub SetText(ByVal iDataSource As IDataSource)
    m_oTextView.Text = iDataSource.GetValue("Content")
  End Sub

  Private Sub ShowStatus()
    m_lblStatus1.Text = Set_Status1()
    m_lblStatus2.Text = Set_Status2()
  End Sub

  Private Function Set_Status1() As String
    Dim msg As String = ""
    ' For example, 2 received pages of 5 gives "2 / 5 Pages".
    msg = m_oItem.oReviews.intReceivedPages & " / " & m_oItem.oReviews.TotalPages() & " Page"

    msg = EditMsg(m_oItem.oReviews.intReceivedPages, msg)

    Return msg
  End Function

  Public Function Set_Status2() As String
    Dim pCnt As Integer   ' editorial reviews
    Dim cCnt As Integer   ' customer_reviews
    Dim msg As String = ""

    ' For example, 1 editorial review and 3 of "10" customer reviews give "1 Editorial Review,  3
    ' / 10 Customer Reviews"; a zero count omits its part.
    pCnt = m_oItem.oReviews.intEditorialReviewCnt
    cCnt = m_oItem.oReviews.intCustomerReviewCnt

    If pCnt > 0 Then
      msg = pCnt & " Editorial Review"
      msg = EditMsg(pCnt, msg)
    End If

    If m_oItem.oReviews.intCustomerReviewCnt > 0 Then
      If Len(msg) > 0 Then msg = msg & ",  "

      msg = msg & cCnt & " / " & m_oItem.oReviews.strTotalReviews & " Customer Review"
      msg = EditMsg(cCnt, msg)
    End If

    Return msg
  End Function

  Private Function EditMsg(ByVal intCount As Integer, ByVal msg As String) As String
    ' The "s" is added only above 1, so a count of 0 stays singular.
    If intCount > 1 Then msg = msg & "s"
    Return msg
  End Function

  Private Sub SetButtonStatus()
    ' Done disables the button, searching offers Pause, and paused offers More.
    Select Case m_oReviews.enumStatus
      Case SearchStatus.Done
        m_cmd.Text = "Done"
        m_cmd.Enabled = False
      Case SearchStatus.inSearch
        m_cmd.Text = "Pause"
        m_cmd.Enabled = True
      Case SearchStatus.atPause
        m_cmd.Text = "More"
        m_cmd.Enabled = True
      Case Else
        DebMsg(Me, "SetButtonStatus : enumStatus=" & m_oReviews.enumStatus & " は不正。")
    End Select
  End Sub

#Region "Properties"
  Public ReadOnly Property oItem() As clsItem
    Get
      Return m_oItem
    End Get
  End Property

  Public ReadOnly Property oReviews() As clsReviews
    Get
      Return m_oReviews
    End Get
  End Property
#End Region

#Region "Event"
  Private Sub m_oReviews_Changed(ByVal sender As Object,
                                 ByVal e As System.EventArgs) Handles m_oReviews.Changed
    Dim i As Integer

    '----- Disp -----
    ' The first reviews to arrive replace "(No Review)".
    If m_intDisplayCount = 0 Then SetText(0)
    ' Only reviews received since the last display are added, so the rows stay in step with
    ' m_oReviews.
    For i = m_intDisplayCount To m_oReviews.Count - 1
      m_LV.AddLine(m_oReviews.Item(i))
      m_intDisplayCount += 1
    Next

    '----- Status -----
    ShowStatus()
    SetButtonStatus()
  End Sub

  Private Sub m_lvwReview_ItemSelectionChanged(ByVal sender As Object,
                                               ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles m_LV.ItemSelectionChanged
    ' Deselection events are ignored, and the row's Tag must be a clsTagListViewItem.
    If e.IsSelected = False Then Exit Sub

    Dim tli As clsTagListViewItem = CType(e.Item.Tag, clsTagListViewItem)
    SetText(tli.oDataSource)
  End Sub
#End Region

End Class

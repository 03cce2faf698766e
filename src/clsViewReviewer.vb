''' <summary>
''' Shows the reviews written by one customer in a text box, a text view, a list view and two status
''' labels, with no button. Show fetches the customer's review list and sets the columns by the item
''' type of the first review. It then lists every review and shows the first review's content.
''' Selecting a row shows that review's content. As in the review view, a shared counter lets only
''' the first instance initialise.
''' </summary>
Public Class clsViewReviewer
  Inherits clsView
  '============================================================

  '----- Field -----
  Private m_txtInfo As TextBox
  Private m_oTextView As clsTextView
  Private WithEvents m_LV As asListView
  Private m_lblStatus1 As Label
  Private m_lblStatus2 As Label
  Private m_cmd As Button

  '----- Original -----
  Private m_oCustomer As clsCustomer
  Private m_lstCustomerReview As List(Of clsCustomerReview)
  Private m_intDisplayCount As Integer = 0
  ''' <summary>
  ''' This counter is shared across instances; a second construction logs a message and returns with
  ''' the control fields left Nothing.
  ''' </summary>
  Private Shared m_intInstantCount As Integer = 0

  Public Sub New(ByVal txtInfo As TextBox,
                 ByVal oTextView As clsTextView,
                 ByVal lvwList As asListView,
                 ByVal lblStatus1 As Label,
                 ByVal lblStatus2 As Label)
    m_intInstantCount += 1
    If m_intInstantCount > 1 Then
      DebMsg(Me, "New : m_intInstantCount=" & m_intInstantCount & " は不正。")
      Exit Sub
    End If

    Me.m_txtInfo = txtInfo
    m_oTextView = oTextView
    Me.m_LV = lvwList
    m_LV.Init(New clsColumnInfoReviewerList(ItemType.Any), "Any", ItemCode.Any)

    Me.m_lblStatus1 = lblStatus1
    Me.m_lblStatus2 = lblStatus2

    m_cmd = Nothing

    Clear()
  End Sub

  ''' <summary>
  ''' Clear all
  ''' </summary>
  Public Sub Clear()
    m_oCustomer = Nothing

    m_txtInfo.Text = ""
    m_oTextView.Text = ""
    m_LV.Items.Clear()

    m_intDisplayCount = 0

    Clear_status()
  End Sub

  ''' <summary>
  ''' Show customer
  ''' </summary>
  Public Sub Show(ByVal oCustomer As clsCustomer)
    ' A Nothing customer, or the customer already shown, is logged and ignored, so the current
    ' display stays.
    If oCustomer Is Nothing Then
      DebMsg(Me, "Show : oCustomer Is Nothing")
      Exit Sub
    End If

    If oCustomer Is m_oCustomer Then
      DebMsg(Me, "Show : oCustomer Is m_oCustomer")
      Exit Sub
    End If

    Clear()

    m_oCustomer = oCustomer

    m_lstCustomerReview = m_oCustomer.GetReviewList

    '----- Reviews -----
    If m_lstCustomerReview.Count = 0 Then
      ' An empty list falls back to the "Any" column layout and a placeholder text.
      m_LV.Init(New clsColumnInfoReviewerList(ItemType.Any), "Any", ItemCode.Any)
      m_oTextView.Text = "(No Review)"
    Else
      ' The columns follow the item type of the first review's search, on the assumption that all
      ' reviews share it.
      m_LV.Init(New clsColumnInfoReviewerList(m_lstCustomerReview(0).oItem.si.enumItemType), "Any", ItemCode.Any)
      SetTextByIndex(0)

      Dim oCustomerReview As clsCustomerReview
      For Each oCustomerReview In m_lstCustomerReview
        m_LV.AddLine(oCustomerReview)
        m_intDisplayCount += 1
      Next
    End If

    Show_status()
  End Sub

  Private Sub SetTextByIndex(ByVal intIndex As Integer)
    ' An index outside the list is logged and ignored.
    If intIndex < 0 OrElse intIndex >= m_lstCustomerReview.Count Then
      DebMsg(Me, "SetText : intIndex=" & intIndex & " は不正。")
      Exit Sub
    End If

    SetTextByDataSource(m_lstCustomerReview.Item(intIndex))
  End Sub

  Private Sub SetTextByDataSource(ByVal iDataSource As IDataSource)
    m_oTextView.Text = iDataSource.GetValue("Content")
  End Sub

  Private Sub Clear_status()
    Set_status("", "")
  End Sub

  Private Sub Show_status()
    Dim msg1 As String = ""
    Dim msg2 As String = ""

    ' Label 1 is always blank, and label 2 pluralises above one review: 0 gives "0 Review" and 3
    ' gives "3 Reviews".
    If m_intDisplayCount <= 1 Then
      msg2 = m_intDisplayCount & " Review"
    Else
      msg2 = m_intDisplayCount & " Reviews"
    End If

    Set_status(msg1, msg2)
  End Sub

  Private Sub Set_status(ByVal msg1 As String,
                         ByVal msg2 As String)
    m_lblStatus1.Text = msg1
    m_lblStatus2.Text = msg2
  End Sub

#Region "Event"
  Private Sub m_lvwReview_ItemSelectionChanged(ByVal sender As Object,
                                               ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles m_LV.ItemSelectionChanged
    ' Deselection events are ignored, and the row's Tag must be a clsTagListViewItem.
    If e.IsSelected = False Then Exit Sub

    Dim tli As clsTagListViewItem = CType(e.Item.Tag, clsTagListViewItem)
    SetTextByDataSource(tli.oDataSource)
  End Sub
#End Region

End Class

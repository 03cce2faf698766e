''' <summary>
''' Runs one item search and keeps its state. The constructor creates a clsAwsRequestItem from the
''' search parameters, and MakeRequestUrl asks it for the next page. Progress takes each response,
''' refreshes every attached view and then sets the status to Done or atPause. Start, Pause and Done
''' change the status, and they adjust the search button only when one of this search's views is
''' current.
''' </summary>
Public Class clsSearchInfo
    Implements ISearch

    Private m_enumStatus As SearchStatus
    Private m_enumItemType As ItemType
    Private m_enumItemCode As ItemCode
    Private m_oItemInfo As clsItemInfo
    ''' <summary>
    ''' Always holds at least the view given to the constructor, which Info relies on for index 0.
    ''' </summary>
    Private m_arrView As New List(Of clsViewList)
    Private m_oItems As New clsItems
    Private m_oSubLists As clsSubLists
    Private m_intTotalPages As Integer
    Private m_intTotalResults As Integer
    Private m_intReceivedPages As Integer
    Private m_sp As clsSearchParamItem
    Private m_oAwsRequest As IAwsRequest
    Private m_cmdSearch As asSearchButton
    Private m_oCustomers As New clsCustomers
    Public oOperationRequest As New clsOperationRequest

    Public Sub New(view As clsViewList, sp As clsSearchParamItem, cmdSearch As asSearchButton)

        m_cmdSearch = cmdSearch
        m_enumItemType = sp.enumItemType
        m_enumItemCode = sp.enumItemCode
        m_oItemInfo = mItemInfo.GetItemInfo(sp.strItem)
        m_sp = sp
        m_oAwsRequest = New clsAwsRequestItem(sp)
        m_arrView.Add(view)

        m_oSubLists = New clsSubLists(m_oItemInfo.oSubListInfos)
        ' Runs last, so every field, including the sub-lists, is set when the view receives this
        ' object.
        view.Init(Me)

    End Sub

    Public Sub Start()
        m_enumStatus = SearchStatus.inSearch

        If IsViewCurrent() Then
            m_cmdSearch.Paused()
        Else
            DebMsg(Me, "Start : IS Not Current View")
        End If

    End Sub

    Public Sub Done()
        m_enumStatus = SearchStatus.Done
        If IsViewCurrent() Then
            m_cmdSearch.Restore()
        End If
    End Sub

    ''' <summary>
    ''' Compares each attached view with clview by reference.
    ''' </summary>
    Public Function IsViewCurrent() As Boolean
        For Each view As clsViewList In m_arrView
            If view Is clview Then Return True
        Next
        Return False
    End Function

    Sub UpdateView()
        For Each view As clsViewList In m_arrView
            view.Update(Nothing)
        Next
    End Sub

    Sub UpdateViewColumn(oItem As clsItem, strColumnName As String)
        For Each view As clsViewList In m_arrView
            view.UpdateColumn(oItem, strColumnName)
        Next
    End Sub

    Sub UpdateViewYS(oItem As clsItem)
        For Each view As clsViewList In m_arrView
            view.UpdateYS(oItem)
        Next
    End Sub

    Public ReadOnly Property enumStatus As SearchStatus
        Get
            Return m_enumStatus
        End Get
    End Property

    Public ReadOnly Property enumItemType As ItemType
        Get
            Return m_enumItemType
        End Get
    End Property

    Public ReadOnly Property enumItemCode As ItemCode
        Get
            Return m_enumItemCode
        End Get
    End Property

    Public ReadOnly Property oItemInfo As clsItemInfo
        Get
            Return m_oItemInfo
        End Get
    End Property

    Public ReadOnly Property oItems As clsItems
        Get
            Return m_oItems
        End Get
    End Property

    Public ReadOnly Property oSubLists As clsSubLists
        Get
            Return m_oSubLists
        End Get
    End Property

    Public Property intTotalResults As Integer
        Get
            Return m_intTotalResults
        End Get
        Set(value As Integer)
            m_intTotalResults = value
        End Set
    End Property

    Public Property intTotalPages As Integer
        Get
            Return m_intTotalPages
        End Get
        Set(value As Integer)
            m_intTotalPages = value
        End Set
    End Property

    Public Property intReceivedPages As Integer
        Get
            Return m_intReceivedPages
        End Get
        Set(value As Integer)
            m_intReceivedPages = value
        End Set
    End Property

    Public ReadOnly Property oAwsRequest As IAwsRequest
        Get
            Return m_oAwsRequest
        End Get
    End Property

    Public ReadOnly Property sp As clsSearchParamItem
        Get
            Return m_sp
        End Get
    End Property

    Public ReadOnly Property cmdSearch As Button
        Get
            Return m_cmdSearch
        End Get
    End Property

    Public ReadOnly Property oCustomers As clsCustomers
        Get
            Return m_oCustomers
        End Get
    End Property

    ''' <summary>
    ''' Upper bound on received pages; with 25 total pages, Progress finishes after 10.
    ''' </summary>
    Const m_intMaxPageNumber As Integer = 10

    Public Function MakeRequestUrl() As String Implements ISearch.MakeRequestUrl
        ' Asks for the page after the last one received, so the first request is for page 1; the
        ' batch flag comes from opt.
        Return oAwsRequest.Page(m_intReceivedPages + 1, intTotalPages, opt.blnBatchRequest)     '再頭Pageは１
    End Function


    Public Sub Progress(xmldoc As System.Xml.XmlDocument) Implements ISearch.Progress
        Dim rc As Integer

        DebPri("")
        DebPri(Me, "Progress : Call ParseItemSearchResponse")
        rc = mParseItemSearchResponse.ParseItemSearchResponse(xmldoc, Me)
        ' A nonzero return code ends the search when no page has arrived yet and pauses it
        ' otherwise, keeping the pages already shown; the Else branch is reached only by a
        ' negative count.
        If rc <> 0 Then
            DebMsg(Me, "Progress : rc=" & rc)
            Select Case m_intReceivedPages
                Case 0
                    Done()
                    Exit Sub
                Case Is > 0
                    Pause()
                    Exit Sub
                Case Else
                    DebMsg(Me, "Progress : m_intReceivedPages=" & m_intReceivedPages & " は想定外。")
                    Done()
            End Select
            Exit Sub
        End If
        DebPri("")
        DebPri(Me, "Progress : Call UpdateView")
        UpdateView()
        ' Finishes when all pages or the cap are reached; otherwise pause mode stops after each
        ' page, and without it the status is left unchanged.
        If (m_intReceivedPages >= m_intTotalPages Or m_intReceivedPages >= m_intMaxPageNumber) Then
            Done()
        ElseIf opt.blnPausemode Then
            Pause()
        End If
    End Sub

    Public Sub Pause()
        m_enumStatus = SearchStatus.atPause
        If IsViewCurrent() Then
            m_cmdSearch.Continued()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless a view is current; otherwise it follows the same rule as a failed parse:
    ''' Done before the first page, Pause after it.
    ''' </summary>
    Public Sub ErrorOccured() Implements ISearch.ErrorOccured
        If IsViewCurrent() Then
            If m_intReceivedPages = 0 Then
                Done()
            Else
                Pause()
            End If
        End If
    End Sub

    Public Function Info() As String Implements ISearch.Info
        Info = "intViewIndex=" & m_arrView(0).intViewIndex
    End Function

    Private ReadOnly Property ISearch_enumStatus As SearchStatus Implements ISearch.enumStatus
        Get
            Return m_enumStatus
        End Get
    End Property

    Public Function TotalPages() As Integer Implements ISearch.TotalPages
        Return m_intTotalPages
    End Function

    Public Function ReceivedPages() As Integer Implements ISearch.ReceivedPages
        Return m_intReceivedPages
    End Function

End Class

''' <summary>
''' Links search combo boxes to recent-input lists and switches which extra Book or Video field is
''' shown. g_lstComboBoxInfo is built from gfrmMain's combo boxes and pairs each box with a
''' recent-input name; several boxes can share one name. The module creates extra labels and combo
''' boxes next to the Publisher controls on the Book and Video tabs and adds them to that pairing
''' list. Show_ComboBox then shows only the controls whose Tag matches the chosen field.
''' Init_RecentInput registers whatever boxes the list holds when it runs.
''' </summary>
Public Class clsComboBoxInfo

    Public cbo As asComboBox
    Public strName As String

    Sub New(ByVal cbo As asComboBox, ByVal strName As String)
        Me.cbo = cbo
        Me.strName = strName
    End Sub

End Class

Public Class clsComboBoxInfos

    Dim m_lstComboBoxInfo As List(Of clsComboBoxInfo)

    Sub New()

        m_lstComboBoxInfo = New List(Of clsComboBoxInfo)

        With gfrmMain
            Add(.cboBookKeywords, "BookKeywords")
            Add(.cboBookAuthor, "BookAuthor")
            Add(.cboBookTitle, "BookTitle")
            ' Two boxes share "BookTitle", so both are given the same recent-input list.
            Add(.cboBookTitle2, "BookTitle")
            Add(.cboBookPublisher, "BookPublisher")

            Add(.cboCDKeywords, "CDKeywords")
            Add(.cboCDArtist, "CDArtist")
            Add(.cboCDTitle, "CDTitle")
            Add(.cboCDLabel, "CDMusicLabel")
            Add(.cboCDBrowseNode, "CDBrowseNode")

            Add(.cboVideoKeywords, "VideoKeywords")
            Add(.cboVideoDirector, "VideoDirector")
            Add(.cboVideoActor, "VideoActor")
            Add(.cboVideoTitle, "VideoTitle")
            Add(.cboVideoPublisher, "VideoPublisher")

            Add(.cboFilterTitle1, "FilterTitle")
            Add(.cboFilterTitle2, "FilterTitle")
            Add(.cboFilterTrack1, "FilterTrack")
            Add(.cboFilterTrack2, "FilterTrack")
            Add(.cboFilterTrack3, "FilterTrack")
        End With

    End Sub

    Public Sub Add(ByVal cbo As asComboBox, ByVal strName As String)
        m_lstComboBoxInfo.Add(New clsComboBoxInfo(cbo, strName))
    End Sub

    Public Function getList() As List(Of clsComboBoxInfo)
        Return m_lstComboBoxInfo
    End Function

End Class

Module mComboBox

    Dim m_blnInitialized As Boolean = False

    Dim m_lstBookControl As New List(Of Control)
    Dim m_lstVideoControl As New List(Of Control)

    ''' <summary>
    ''' Built when the module is first used, reading controls from gfrmMain, so gfrmMain has to be
    ''' set by then.
    ''' </summary>
    Public g_lstComboBoxInfo As New clsComboBoxInfos

    Public Sub CreateAddtionalComboBox()

        If m_blnInitialized = True Then
            DebMsg("Init_ComboBox : Already Initilized.")
            Exit Sub
        End If

        ' The flag is set before building, so the Show_ComboBox calls inside the main routine do
        ' not try to create the controls again.
        m_blnInitialized = True
        CreateAddtionalComboBox_main()

    End Sub

    Private Sub CreateAddtionalComboBox_main()

        With gfrmMain


            ' create label
            Dim lblAuthor As New asLabelEx2("lblBookAuthor2", "Author", "Author:", .lblBookPublisher, .tpgSearchBook)
            Dim lblSubject As New asLabelEx2("lblBookSubject", "Subject", "Subject:", .lblBookPublisher, .tpgSearchBook)
            Dim lblBrowseNode As New asLabelEx2("lblBookBrowseNode", "BrowseNode", "BrowseNode:", .lblBookPublisher, .tpgSearchBook)
            Dim lblPower As New asLabelEx2("lblBookPower", "Power", "Power:", .lblBookPublisher, .tpgSearchBook)

            ' The existing Publisher label is added as well, so it is hidden and shown along with
            ' the new ones.
            m_lstBookControl.Add(.lblBookPublisher)
            m_lstBookControl.Add(lblAuthor)
            m_lstBookControl.Add(lblSubject)
            m_lstBookControl.Add(lblBrowseNode)
            m_lstBookControl.Add(lblPower)

            Dim lblVideoBrowseNode As New asLabelEx2("lblVideoBrowseNode", "BrowseNode", "BrowseNode:", .lblVideoPublisher, .tpgSearchVideo)

            m_lstVideoControl.Add(.lblVideoPublisher)
            m_lstVideoControl.Add(lblVideoBrowseNode)


            ' create combo
            Dim cboAuthor As New asComboBoxEx("cboBookAuthor2", "Author", .cboBookPublisher, .tpgSearchBook)
            Dim cboSubject As New asComboBoxEx("cboBookSubject", "Subject", .cboBookPublisher, .tpgSearchBook)
            Dim cboBrowseNode As New asComboBoxEx("cboBookBrowseNode", "BrowseNode", .cboBookPublisher, .tpgSearchBook)
            Dim cboPower As New asComboBoxEx("cboBookPower", "Power", .cboBookPublisher, .tpgSearchBook)

            m_lstBookControl.Add(.cboBookPublisher)
            m_lstBookControl.Add(cboAuthor)
            m_lstBookControl.Add(cboSubject)
            m_lstBookControl.Add(cboBrowseNode)
            m_lstBookControl.Add(cboPower)

            ' Starts with Publisher shown and the new Book controls hidden.
            Show_ComboBox(ItemType.Book, "Publisher")

            Dim cboVideoBrowseNode As New asComboBoxEx("cboVideoBrowseNode", "BrowseNode", .cboVideoPublisher, .tpgSearchVideo)

            m_lstVideoControl.Add(.cboVideoPublisher)
            m_lstVideoControl.Add(cboVideoBrowseNode)

            Show_ComboBox(ItemType.Video, "Publisher")


            ' add to list

            g_lstComboBoxInfo.Add(cboAuthor, "BookAuthor")
            g_lstComboBoxInfo.Add(cboSubject, "BookSubject")
            g_lstComboBoxInfo.Add(cboBrowseNode, "BookBrowseNode")
            g_lstComboBoxInfo.Add(cboPower, "BookPower")

            g_lstComboBoxInfo.Add(cboVideoBrowseNode, "VideoBrowseNode")

        End With

    End Sub

    ''' <summary>
    ''' Creates the extra controls first if needed, then applies the requested tag. The menu group
    ''' name is the item name plus the tag; for example, Book with "Subject" gives "BookSubject".
    ''' Item kinds other than Book and Video are only logged.
    ''' </summary>
    Public Sub Show_ComboBox(ByVal enumItemType As ItemType, ByVal strTagName As String)

        If m_blnInitialized = False Then
            DebMsg("Show_ComboBox : Not Initilized.")
            CreateAddtionalComboBox()
        End If

        Select Case enumItemType
            Case ItemType.Book
                SetVisible(m_lstBookControl, strTagName)
                gBookInputMenuGroup.Show("Book" & strTagName)
            Case ItemType.Video
                SetVisible(m_lstVideoControl, strTagName)
                gVideoInputMenuGroup.Show("Video" & strTagName)
            Case Else
                DebMsg("Show_ComboBox : enumItemType=" & CInt(enumItemType) & " 未対応。")
        End Select

    End Sub

    Private Sub SetVisible(ByVal ilist As IList(Of Control), strTagName As String)

        For Each ctrl As Control In ilist

            ' CStr of an untagged control gives an empty string, so such a control is hidden for
            ' any non-empty tag name; a shown control is also raised in the z-order.
            If CStr(ctrl.Tag) = strTagName Then
                ctrl.Visible = True
                ctrl.BringToFront()
            Else
                ctrl.Visible = False
            End If
        Next


    End Sub

End Module

''' <summary>
''' Builds search parameters for a book, CD or video search from the main form, and returns Nothing
''' for an unsupported type or a failed input check. CheckParamItem creates the matching parameter
''' object and picks the item code from the option buttons, falling back with a log message to Book
''' or Video. It then reads the type's tab page. SetInputComboBox routes each combo box's text to a
''' field by its Tag. An Author or Title box fills the main field while that field is empty, then
''' the second field, so control order matters. Sort order takes the selected item's related text.
''' </summary>
Module mCheckParamItem

    Public Function CheckParamItem(ByVal enumItemType As ItemType) As clsSearchParamItem
        Dim sp As clsSearchParamItem

        With gfrmMain
            Select Case enumItemType
                Case ItemType.Book
                    sp = New clsSearchParamItemBook
                    Select Case True
                        Case .optBook.Checked
                            sp.enumItemCode = ItemCode.Book
                        Case .optForeignBook.Checked
                            sp.enumItemCode = ItemCode.ForeignBooks
                        Case Else
                            DebMsg("CheckParamItem : ItemType.Book - enumItemCodeエラー")
                            sp.enumItemCode = ItemCode.Book
                    End Select
                    SetInputComboBox(.tpgSearchBook, sp)
                    sp.blnTitleAnd = .optBookTitleAnd.Checked
                Case ItemType.CD
                    sp = New clsSearchParamItemCD
                    sp.enumItemCode = ItemCode.CD
                    SetInputComboBox(.tpgSearchCD, sp)
                Case ItemType.Video
                    sp = New clsSearchParamItemVideo
                    Select Case True
                        Case .optVideo.Checked
                            sp.enumItemCode = ItemCode.Video
                        Case .optDVD.Checked
                            sp.enumItemCode = ItemCode.DVD
                        Case .optVHS.Checked
                            sp.enumItemCode = ItemCode.VHS
                        Case Else
                            DebMsg("CheckParamItem : ItemType.Video - enumItemCodeエラー")
                            sp.enumItemCode = ItemCode.Video
                    End Select
                    SetInputComboBox(.tpgSearchVideo, sp)
                Case Else
                    DebMsg("CheckParamItem : enumItemType=" & CInt(enumItemType) & " 未対応。")
                    Return Nothing
            End Select
        End With

        If Not sp.InputCheck() Then
            Return Nothing
        End If
        Return sp
    End Function

    Private Sub SetInputComboBox(ByVal tbp As TabPage, ByVal sp As clsSearchParamItem)
        For Each ctl As Control In tbp.Controls
            Dim cmb As ComboBox
            Select Case TypeName(ctl)
                Case "ComboBox", "asComboBox", "asComboBoxEx", "asComboBoxSortOrder"
                    Select Case CStr(ctl.Tag)
                        Case "SortOrder"
                            cmb = CType(ctl, ComboBox)
                            If cmb.SelectedItem IsNot Nothing Then
                                sp.strSortOrder = CType(cmb.SelectedItem, clsSortOrderItem).strRelatedText
                            End If
                        Case "Keywords"
                            sp.strKeywords = Trim(ctl.Text)
                        Case "Author"
                            If Len(sp.strAuthor) > 0 Then
                                sp.strAuthor2 = Trim(ctl.Text)
                            Else
                                sp.strAuthor = Trim(ctl.Text)
                            End If
                        Case "Artist"
                            sp.strArtist = Trim(ctl.Text)
                        Case "Director"
                            sp.strDirector = Trim(ctl.Text)
                        Case "Actor"
                            sp.strActor = Trim(ctl.Text)
                        Case "Title"
                            If Len(sp.strTitle) > 0 Then
                                sp.strTitle2 = Trim(ctl.Text)
                            Else
                                sp.strTitle = Trim(ctl.Text)
                            End If
                        Case "Publisher"
                            sp.strPublisher = Trim(ctl.Text)
                        Case "Label"
                            sp.strMusicLabel = Trim(ctl.Text)
                        Case "Subject"
                            sp.strSubject = Trim(ctl.Text)
                        Case "BrowseNode"
                            sp.strBrowseNode = Trim(ctl.Text)
                        Case "Power"
                            sp.strPower = Trim(ctl.Text)
                        Case Else
                            DebMsg("SetInputComboBox : Tag=" & CStr(ctl.Tag) & " unknwon.")
                    End Select
            End Select
        Next
    End Sub

End Module

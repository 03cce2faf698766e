''' <summary>
''' Controls which sub-list columns are shown for each item kind (Book, CD, Video). The column data
''' lives in the item's clsSubListInfos, obtained through mItemInfo. The matching entry under
''' gfrmMain.SubListToolStripMenuItem is labelled with the item name followed by the column name,
''' for example "CD" &amp; "Label" gives "CDLabel". SetVisible keeps the data, that menu entry and
''' the stored option in step. SetAllInvisible changes only the data and the menu.
''' </summary>
Public Class clsOptionSubList

    Dim m_oOption As clsOption

    Sub New(oOption As clsOption)
        m_oOption = oOption
    End Sub

    ''' <summary>
    ''' Each successful SetVisible call saves again, so the Book setting is rewritten three times
    ''' here and the Video setting five times.
    ''' </summary>
    Public Sub SetDefault()

        ' Book
        SetVisible("Book", "Author", True)
        SetVisible("Book", "Publisher", True)
        SetVisible("Book", "Binding", True)

        ' CD
        SetVisible("CD", "Artist", True)
        SetVisible("CD", "Label", True)
        SetVisible("CD", "Binding", True)
        SetVisible("CD", "Format", True)

        ' Video
        SetVisible("Video", "Director", True)
        SetVisible("Video", "Actor", True)
        SetVisible("Video", "Publisher", True)
        SetVisible("Video", "Binding", True)
        SetVisible("Video", "Format", True)

    End Sub

    ''' <summary>
    ''' Unlike SetVisible, this never calls Save, so the stored option keeps the old column list
    ''' until a later SetVisible for the same item writes it again.
    ''' </summary>
    Public Sub SetAllInvisible(ByVal strItem As String)


        Dim iteminfo As clsItemInfo = mItemInfo.GetItemInfo(strItem)
        If (iteminfo Is Nothing) = True Then
            DebMsg(Me, "SetAllInvisible : strItem=" & strItem & " 未対応。")
            Exit Sub
        End If

        Dim sublistinfos As clsSubListInfos = iteminfo.oSubListInfos
        For Each info As clsSubListInfo In sublistinfos.GetList()

            ' Only columns that are currently visible are touched; the result of ChangeVisible is
            ' ignored here.
            If info.blnVisible = True Then

                Dim strName As String = info.strName
                Dim strLabel As String = strItem & strName
                CheckSubMenu(gfrmMain.SubListToolStripMenuItem, strLabel, False, False)
                sublistinfos.ChangeVisible(strName, False)

            End If

        Next
    End Sub

    ''' <summary>
    ''' Returns -1 for an unknown item, passes on any nonzero code from ChangeVisible unchanged, and
    ''' returns 0 once data, menu and option are all updated.
    ''' </summary>
    Public Function SetVisible(ByVal strItem As String, ByVal strName As String, ByVal blnVisible As Boolean) As Integer

        Dim iteminfo As clsItemInfo = mItemInfo.GetItemInfo(strItem)
        If (iteminfo Is Nothing) = True Then
            DebMsg(Me, "SetVisible : strItem=" & strItem & " 未対応。")
            Return -1
        End If

        Dim sublistinfos As clsSubListInfos = iteminfo.oSubListInfos

        ' data
        Dim intRet As Integer = sublistinfos.ChangeVisible(strName, blnVisible)

        If intRet <> 0 Then
            Return intRet
        End If

        ' menu
        Dim strLabel As String = strItem & strName
        CheckSubMenu(gfrmMain.SubListToolStripMenuItem, strLabel, blnVisible, False)

        ' save
        Save(strItem, sublistinfos)

        Return 0
    End Function

    ''' <summary>
    ''' Writes through the clsOption given to the constructor, with a key such as "VideoSubList" and
    ''' the item's visible columns joined by commas as the value.
    ''' </summary>
    Private Sub Save(ByVal strItem As String, ByVal oSubListInfos As clsSubListInfos)

        ' Key
        Dim strKey As String = strItem & "SubList"

        ' Value
        Dim strValue As String = oSubListInfos.GetCommaSeparatedVisibleList()

        ' save
        m_oOption.Save(strKey, strValue)

    End Sub

End Class

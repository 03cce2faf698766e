''' <summary>
''' ItemFactoryモジュール
''' </summary>
''' <remarks></remarks>
Module mItemFactory
    ''' <summary>
    ''' clsItemインスタンスを生成する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ItemFactory(ByVal element As Xml.XmlNode, ByVal si As clsSearchInfo) As clsItem
        '2008/01/05 clsSearchInfo を渡すように
        Dim oItem As clsItem = Nothing
        ' An unknown item type falls back to clsBook, so oItem is never Nothing when SetItemNum
        ' runs.
        Select Case si.enumItemType
            Case ItemType.Book
                oItem = New clsBook(si)
            Case ItemType.CD
                oItem = New clsCD(si)
            Case ItemType.Video
                oItem = New clsVideo(si)
            Case Else
                DebMsg("ItemFactory : enumItemType=" & si.enumItemType & " 未対応 - clsBookを生成")
                oItem = New clsBook(si)
        End Select
        ' The number is the position the item takes when ParseItems adds it to si.oItems right
        ' afterwards: with 3 items already stored, this one gets 4.
        oItem.SetItemNum(si.oItems.Count() + 1)
        ParseItem(element, oItem)
        Return oItem
    End Function
End Module

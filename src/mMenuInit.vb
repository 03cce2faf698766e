Option Explicit On
Option Strict On
Imports System.Windows.Forms
''' <summary>
''' Holds two shared menu groups and registers each menu item with a tag that pairs a name with a
''' command, plus one common click handler for all of them.
''' </summary>
Module mMenuInit
    ''' <summary>
    ''' Receives the five book input-dialog items in MenuSetting. As a module field it is created
    ''' before first use, so Add can be called on it right away.
    ''' </summary>
    Public gBookInputMenuGroup As New clsMenuGroup()
    ''' <summary>
    ''' Receives the two video input-dialog items, which are the same objects that are later tagged
    ''' "VideoPublisher" and "VideoBrowseNode" with the input command.
    ''' </summary>
    Public gVideoInputMenuGroup As New clsMenuGroup()
    ''' <summary>
    ''' Calling this twice would run MenuSetting again, so the same items would be added to both
    ''' groups a second time.
    ''' </summary>
    Public Sub Init_Menu()
        ' MenuSetting wires the fixed menu entries; MenuFactory then builds the generated ones.
        MenuSetting()
        MenuFactory()
    End Sub


    Public Sub MenuSetting()

        ' Every item used here is a field of gfrmMain, so the main form must already exist when
        ' this runs.
        With gfrmMain
            '設定時押し下げステートにするメニューアイテムを登録しとく
            Dim oSetCommandLocale As New clsCmdSetOptionLocale()
            ' One command instance serves all three locales; the tag name tells it which locale
            ' was picked.
            MenuItemSetting(.JPToolStripMenuItem, "JP", oSetCommandLocale)
            MenuItemSetting(.USToolStripMenuItem, "US", oSetCommandLocale)
            MenuItemSetting(.UKToolStripMenuItem, "UK", oSetCommandLocale)

            '入力ダイアログ表示メニュー
            gBookInputMenuGroup.Add(.BookAuthorToolStripMenuItem)
            gBookInputMenuGroup.Add(.BookPublisherToolStripMenuItem)
            gBookInputMenuGroup.Add(.BookSubjectToolStripMenuItem)
            gBookInputMenuGroup.Add(.BookBrowseNodeToolStripMenuItem)
            gBookInputMenuGroup.Add(.BookPowerToolStripMenuItem)
            'gVideoInputMenuGroup
            gVideoInputMenuGroup.Add(.VideoPublisherToolStripMenuItem)
            gVideoInputMenuGroup.Add(.VideoBrowseNodeToolStripMenuItem)

            '入力ダイアログ表示メニューItemセット
            Dim InputMenuItem As New clsCmdSetOptionInput()
            ' All seven input items share one clsCmdSetOptionInput, and only the tag name tells
            ' them apart, for example "BookPower" versus "VideoPublisher".
            MenuItemSetting(.BookAuthorToolStripMenuItem, "BookAuthor", InputMenuItem)
            MenuItemSetting(.BookPublisherToolStripMenuItem, "BookPublisher", InputMenuItem)
            MenuItemSetting(.BookSubjectToolStripMenuItem, "BookSubject", InputMenuItem)
            MenuItemSetting(.BookBrowseNodeToolStripMenuItem, "BookBrowseNode", InputMenuItem)
            MenuItemSetting(.BookPowerToolStripMenuItem, "BookPower", InputMenuItem)

            MenuItemSetting(.VideoPublisherToolStripMenuItem, "VideoPublisher", InputMenuItem)
            MenuItemSetting(.VideoBrowseNodeToolStripMenuItem, "VideoBrowseNode", InputMenuItem)

            'SubList設定メニューItemセット
            MenuItemSetting(.BookAuthorToolStripMenuItem1, "BookAuthor", factorysmc("Book", "Author"))
            MenuItemSetting(.BookPublisherToolStripMenuItem1, "BookPublisher", factorysmc("Book", "Publisher"))
            MenuItemSetting(.BookFormatToolStripMenuItem, "BookFormat", factorysmc("Book", "Format"))
            MenuItemSetting(.BookBindingToolStripMenuItem, "BookBinding", factorysmc("Book", "Binding"))
            MenuItemSetting(.BookSubjectToolStripMenuItem1, "BookSubject", factorysmc("Book", "Subject"))
            MenuItemSetting(.BookBrowseNodeToolStripMenuItem1, "BookBrowseNode", factorysmc("Book", "BrowseNode"))

            ' CD has no input-dialog entries above, so it appears only in these sub-list settings.
            MenuItemSetting(.CDArtistToolStripMenuItem, "CDArtist", factorysmc("CD", "Artist"))
            MenuItemSetting(.CDLabelToolStripMenuItem, "CDLabel", factorysmc("CD", "Label"))
            MenuItemSetting(.CDFormatToolStripMenuItem, "CDFormat", factorysmc("CD", "Format"))
            MenuItemSetting(.CDBindingToolStripMenuItem, "CDBinding", factorysmc("CD", "Binding"))
            MenuItemSetting(.CDBrowseNodeToolStripMenuItem, "CDBrowseNode", factorysmc("CD", "BrowseNode"))

            MenuItemSetting(.VideoDirectorToolStripMenuItem, "VideoDirector", factorysmc("Video", "Director"))
            MenuItemSetting(.VideoActorToolStripMenuItem, "VideoActor", factorysmc("Video", "Actor"))
            MenuItemSetting(.VideoPublisherToolStripMenuItem1, "VideoPublisher", factorysmc("Video", "Publisher"))
            MenuItemSetting(.VideoFormatToolStripMenuItem, "VideoFormat", factorysmc("Video", "Format"))
            MenuItemSetting(.VideoBindingToolStripMenuItem, "VideoBinding", factorysmc("Video", "Binding"))
            MenuItemSetting(.VideoBrowseNodeToolStripMenuItem1, "VideoBrowseNode", factorysmc("Video", "BrowseNode"))

            'Option Boolean Menuセット
            Dim OptionBooleanMenuItem As New clsCmdSetOptionBoolean()
            MenuItemSetting(.ShowJPBookNewToolStripMenuItem, "ShowJpBookNew", OptionBooleanMenuItem)
            MenuItemSetting(.TreatCollectibleAsUsedToolStripMenuItem, "TreatCollectibleAsUsed", OptionBooleanMenuItem)
            MenuItemSetting(.BatchRequestToolStripMenuItem, "BatchRequest", OptionBooleanMenuItem)
        End With
    End Sub
    ''' <summary>
    ''' The handler is added on every call, so running MenuSetting twice would run each command
    ''' twice per click.
    ''' </summary>
    Private Sub MenuItemSetting(ByVal oMenuItem As ToolStripMenuItem, ByVal strName As String, ByVal oCommand As clsCommand)
        ' Assigning Tag replaces any earlier tag, so an item registered twice keeps only its last
        ' name and command.
        oMenuItem.Tag = New clsTagMenuItem(strName, oCommand)
        AddHandler oMenuItem.Click, AddressOf CommonMenuDelegate
    End Sub
    ''' <summary>
    ''' Each call builds a fresh clsCmdSetOptionSubList, so no two sub-list items share a command
    ''' instance, unlike the locale, input and boolean items.
    ''' </summary>
    Private Function factorysmc(ByVal strItem As String, ByVal strName As String) As clsCmdSetOptionSubList
        Return New clsCmdSetOptionSubList(strItem, strName)
    End Function
End Module

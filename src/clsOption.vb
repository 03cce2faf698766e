' Holds the application's user options, keeps the main form's menus and controls in step with
' them, and reads and writes them through the profile store. Loading goes through SetProfile,
' which turns each stored key into a call to the matching "set" method by name. Most property
' setters update the form and then call Save. Save writes nothing while load mode is on, so
' replaying stored values does not write them straight back. Column, sub-list and locale settings
' are handled by helper objects that receive this instance and call back into its Save, and
' SaveForTermination writes the values that are saved only at shutdown.
Option Explicit On

Public Class clsOption
    Implements IProfile

    ''' <summary>
    ''' Starts as True, so no setter writes to the profile until SetLoadMode(False) is called.
    ''' </summary>
    Private m_blnLoadMode As Boolean = True

    'Amazonのバージョン
    Public strAwsVersion As String = "2011-08-01"

    'ウィンドウの状態保存
    Public ptWindow As Point
    ''' <summary>
    ''' ptWindow and szWindow are written out by getWindowLocation at shutdown and are filled in by
    ''' setWindowLocation.
    ''' </summary>
    Public szWindow As Size
    Public wsWindow As FormWindowState

    '折り畳み列の色
    Private m_FoldColumnColor As Color

    '一括 on/off
    Private m_blnBatchRequest As Boolean

    'コレクタブルは中古扱い
    Private m_blnTreatCollectibleAsUsed As Boolean

    '日本の書籍の新品を表示
    Private m_blnShowJpBookNew As Boolean
    '一時停止モード
    Private m_blnPausemode As Boolean = True
    'Yahoo検索
    Private m_blnUseYahooSearch As Boolean

    '書籍の入力支援
    Private m_enumBookInput As InputComboBox
    'ビデオの入力支援
    Private m_enumVideoInput As InputComboBox

    '一覧表の各列の設定
    Private m_oOptionColumn As AmazonSearchNet.clsOptionColumn

    '小リストの各表示の設定
    Private m_oOptionSubList As clsOptionSubList

    'ローケール
    Private m_oOptionLocale As clsOptionLocale

    '検索タブ"Book","CD","Video",
    Private m_strSearchTab As String = "Book"
    '検索インデックス
    Private m_enumJPBookSearchIndex As SearchIndex = SearchIndex.Books
    ''' <summary>
    ''' Search tab and search index values change only in memory and reach the profile through
    ''' SaveForTermination.
    ''' </summary>
    Private m_enumVideoSearchIndex As SearchIndex = SearchIndex.Video

    '一時停止モード設定項の使用可否 (ローケールでJPしか選択できないようにしたい為)
    Public blnEnablePauseModeSetting As Boolean = True

    ''' <summary>
    ''' Each helper gets this instance so it can save through Save. clsOptionLocale reads gfrmMain's
    ''' radio buttons in its constructor, so the main form must already exist when this runs.
    ''' </summary>
    Sub New()
        'オプションの生成
        m_oOptionColumn = New AmazonSearchNet.clsOptionColumn(Me)
        m_oOptionSubList = New clsOptionSubList(Me)
        m_oOptionLocale = New clsOptionLocale(Me)
    End Sub

    ''' <summary>
    ''' Turns load mode on and leaves it on, so none of the defaults set here are written to the
    ''' profile.
    ''' </summary>
    Public Sub SetDefault()
        '読込モードにする
        SetLoadMode(True)

        '初期値を設定
        SetFoldColumnColor("Blue")
        blnBatchRequest = True
        blnTreatCollectibleAsUsed = False
        blnShowJpBookNew = False
        blnUseYahooSearch = False
        ' The enumBookInput setter returns early if the value is already Publisher, so in that
        ' case the combo box is not redrawn.
        enumBookInput = InputComboBox.Publisher

        m_oOptionColumn.SetDefault()
        m_oOptionSubList.SetDefault()
        ' Locale is set last. For JP it reads the stored JP book search index to choose which book
        ' radio button to tick.
        m_oOptionLocale.SetLocale("JP")
    End Sub

    '列の可視性の設定
    Public Sub SetColumn(ByVal strItem As String, ByVal strName As String, ByVal blnValue As Boolean)
        ' Returns nothing; SetVisible's status code is dropped.
        m_oOptionColumn.SetVisible(strItem, strName, blnValue)
    End Sub
    '表示の可否の設定
    Public Sub SetSubList(ByVal strItem As String, ByVal strName As String, ByVal blnValue As Boolean)
        m_oOptionSubList.SetVisible(strItem, strName, blnValue)
    End Sub

    'ローケールの設定
    Public Sub SetLocale(ByVal strLocale As String)
        m_oOptionLocale.SetLocale(strLocale)
    End Sub
    Public Function GetLocale() As clsAmazonLocale
        ' Returns the locale object currently held by clsOptionLocale. It starts as clsAmazonJP
        ' before any SetLocale call.
        Return m_oOptionLocale.oLocale
    End Function

    'Getter Setter ========================================================
    '折り畳み列の色の設定
    Public Sub SetFoldColumnColor(ByVal strColor As String)
        ' Names not in GetColorArray are logged and ignored, so the colour, views, menu and
        ' profile all stay as they were.
        Dim colorAry As String() = GetColorArray()

        If Array.IndexOf(colorAry, strColor) < 0 Then
            DebMsg(Me, "excute : strName=" & strColor & " は不正。")
            Exit Sub
        End If
        m_FoldColumnColor = GetColor(strColor)
        ' The field is set before the views are told to repaint, so they read the new colour.
        gviews.FoldColumnColorChange()

        '選択状態をチェック
        CheckSubMenu(gfrmMain.FoldColumnColorToolStripMenuItem, strColor, True, True)

        ' The name is stored rather than the Color, so the two-argument SetFoldColumnColor can
        ' check it against GetColorArray when it is read back.
        Save("FoldColumnColor", strColor)
    End Sub
    Public ReadOnly Property FoldColumnColor() As Color
        Get
            Return m_FoldColumnColor
        End Get
    End Property

    '一括 on/off
    Public Property blnBatchRequest() As Boolean
        Get
            Return m_blnBatchRequest
        End Get
        Set(ByVal blnValue As Boolean)
            ' Each boolean setter follows the same order: store the value, tick the menu item,
            ' then write "1" or "0" through SaveBooleanValue.
            m_blnBatchRequest = blnValue
            gfrmMain.BatchRequestToolStripMenuItem.Checked = blnValue
            SaveBooleanValue("BatchRequest", blnValue)
        End Set
    End Property

    'コレクタブルは中古扱い
    Public Property blnTreatCollectibleAsUsed() As Boolean
        Get
            Return m_blnTreatCollectibleAsUsed
        End Get
        Set(ByVal blnValue As Boolean)
            m_blnTreatCollectibleAsUsed = blnValue
            gfrmMain.TreatCollectibleAsUsedToolStripMenuItem.Checked = blnValue
            ' Views are told after the field changes, so they see the new setting.
            gviews.TreatCollectibleAsUsedChange()
            SaveBooleanValue("TreatCollectibleAsUsed", blnValue)
        End Set
    End Property

    '日本の書籍の新品を表示
    Public Property blnShowJpBookNew() As Boolean
        Get
            Return m_blnShowJpBookNew
        End Get
        Set(ByVal blnValue As Boolean)
            m_blnShowJpBookNew = blnValue
            gfrmMain.ShowJPBookNewToolStripMenuItem.Checked = blnValue
            gviews.ShowJpBookNewChange(blnValue)
            SaveBooleanValue("ShowJpBookNew", blnValue)
        End Set
    End Property

    '一時停止モード
    Public Property blnPausemode() As Boolean
        Get
            ' The setter only stores the value. The pause checkboxes are updated by setPauseMode,
            ' and the value is saved under PauseMode by SaveForTermination.
            Return m_blnPausemode
        End Get
        Set(ByVal blnValue As Boolean)
            'ｵﾌﾟｼｮﾝのプロパティに保存するだけ。
            m_blnPausemode = blnValue
        End Set
    End Property

    'Yahoo検索
    Public Property blnUseYahooSearch() As Boolean
        Get
            Return m_blnUseYahooSearch
        End Get
        Set(ByVal blnValue As Boolean)
            m_blnUseYahooSearch = blnValue
            gfrmMain.UseYahooSearchToolStripMenuItem.Checked = blnValue
            ' The Yahoo menu item is shown only while Yahoo search is on.
            gfrmMain.YahooToolStripMenuItem.Visible = blnValue
            ' No key of its own is saved here. The Book and CD column lists saved by SetColumn
            ' record the Yahoo column's visibility instead.
            SetColumn("Book", "YahooSearchResult", blnValue)
            SetColumn("CD", "YahooSearchResult", blnValue)
        End Set
    End Property
    '書籍の入力支援
    Public Property enumBookInput() As InputComboBox
        Get
            Return m_enumBookInput
        End Get
        Set(ByVal enumValue As InputComboBox)
            ' Setting the same value again does nothing, so the combo box is not shown again and
            ' nothing is saved.
            If enumValue = m_enumBookInput Then Exit Property

            Dim strType As String
            ' The enum is turned into the name passed to Show_ComboBox and saved under BookInput.
            ' Values not listed are logged and leave the field unchanged.
            Select Case enumValue
                Case InputComboBox.Author
                    strType = "Author"
                Case InputComboBox.Publisher
                    strType = "Publisher"
                Case InputComboBox.Subject
                    strType = "Subject"
                Case InputComboBox.BrowseNode
                    strType = "BrowseNode"
                Case InputComboBox.Power
                    strType = "Power"
                Case Else
                    DebMsg(Me, "enumBookInput : enumValue=" & enumValue & " 未対応。")
                    Exit Property
            End Select
            ' The field is assigned only after the value has been accepted.
            m_enumBookInput = enumValue

            ' comboを表示
            Show_ComboBox(ItemType.Book, strType)

            Save("BookInput", strType)
        End Set
    End Property

    'ビデオの入力支援
    Public Property enumVideoInput() As InputComboBox
        Get
            Return m_enumVideoInput
        End Get
        Set(ByVal enumValue As InputComboBox)
            ' Only Publisher and BrowseNode are accepted for video. Any other value is logged and
            ' leaves the field unchanged.
            If enumValue = m_enumVideoInput Then Exit Property

            Dim strType As String
            Select Case enumValue
                Case InputComboBox.Publisher
                    strType = "Publisher"
                Case InputComboBox.BrowseNode
                    strType = "BrowseNode"
                Case Else
                    DebMsg(Me, "enumVideoInput : enumValue=" & enumValue & " 未対応。")
                    Exit Property
            End Select
            m_enumVideoInput = enumValue

            ' comboを表示
            Show_ComboBox(ItemType.Video, strType)
            Save("VideoInput", strType)
        End Set
    End Property

    '検索タブ
    Public WriteOnly Property strSearchTab() As String
        Set(ByVal Value As String)
            ' Only "Book", "CD" and "Video" are kept. Any other value leaves the previous tab
            ' name, so SaveForTermination still writes a valid one.
            Select Case Value
                Case "Book", "CD", "Video"
                    m_strSearchTab = Value
                Case Else
                    DebPri("clsOption Property strSearchTab : value=" & Value & " は不正。")
            End Select
        End Set
    End Property

    '検索インデックス：書籍
    Public Property enumJPBookSearchIndex() As SearchIndex
        Get
            Return m_enumJPBookSearchIndex
        End Get
        Set(ByVal enumValue As SearchIndex)
            ' Book search accepts only Books or ForeignBooks. The value is stored but not saved
            ' here; getJPBookSearchIndex writes it at termination.
            If enumValue = m_enumJPBookSearchIndex Then Exit Property

            Select Case enumValue
                Case SearchIndex.Books, SearchIndex.ForeignBooks
                Case Else
                    DebMsg(Me, "blnJPBookSearchIndex : enumValue=" & enumValue & " 未対応。")
                    Exit Property
            End Select
            m_enumJPBookSearchIndex = enumValue
        End Set
    End Property

    '検索インデックス：Video
    Public Property enumVideoSearchIndex() As SearchIndex
        Get
            Return m_enumVideoSearchIndex
        End Get
        Set(ByVal enumValue As SearchIndex)
            ' Video search accepts Video, DVD or VHS. The value is saved at termination through
            ' getVideoSearchIndex.
            If enumValue = m_enumVideoSearchIndex Then Exit Property

            Select Case enumValue
                Case SearchIndex.Video, SearchIndex.DVD, SearchIndex.VHS
                Case Else
                    DebMsg(Me, "blnVideoSearchIndex : enumValue=" & enumValue & " 未対応。")
                    Exit Property
            End Select
            m_enumVideoSearchIndex = enumValue
        End Set
    End Property

    '読込モードの場合、プロフィールに保存しない。
    Public Sub SetLoadMode(ByVal blnValue As Boolean)
        ' Set to True while profile values are replayed so setters do not write them back. Set to
        ' False afterwards so later user changes are saved.
        m_blnLoadMode = blnValue
    End Sub
    Public Sub Save(ByVal strKey As String, ByVal strValue As String)
        ' This is the only place the profile is written, so load mode suppresses every save that
        ' comes from this class and its helpers.
        If m_blnLoadMode Then Return
        pf.SaveKey(strKey, strValue)
    End Sub

    ''' <summary>
    ''' Writes True as "1" and False as "0", the same text the set* parsers accept when loading.
    ''' </summary>
    Private Sub SaveBooleanValue(ByVal strKey As String, ByVal blnValue As Boolean)
        Const blnTrue As Boolean = True
        Select Case blnValue
            Case False
                Save(strKey, "0")
            Case blnTrue
                Save(strKey, "1")
            Case Else
                DebMsg(Me, "SaveBooleanValue : blnValue=" & blnValue & " は不正。")
        End Select
    End Sub
    '終了時の保存
    Public Sub SaveForTermination()
        ' The window keys are saved here, but SetProfile skips both on load.
        Save("WindowState", getWindowState)
        Save("WindowLocation", getWindowLocation)
        Save("SearchTab", m_strSearchTab)
        Save("JPBookSearchIndex", getJPBookSearchIndex)
        Save("VideoSearchIndex", getVideoSearchIndex)
        ' Pause mode is saved only here, because its setter does not save.
        Save("PauseMode", getBooleanValue(m_blnPausemode))
    End Sub
    Public Function GetProfileList() As System.Collections.Generic.IEnumerable(Of String) Implements IProfile.GetProfileList
        ' Logs a message and returns an empty list.
        DebMsg(Me, "GetProfileList : 本処理は使用すべきではない。")
        Dim lst As List(Of String) = New List(Of String)
        Return lst
    End Function

    ''' <summary>
    ''' Dispatches by name. For example, key "BookColumn" with value "Title,Author" becomes
    ''' CallByName(Me, "setBookColumn", "BookColumn", "Title,Author"), and that method's integer
    ''' result is returned. Because the call is late-bound, the "setFoldColumnColor" key resolves to
    ''' the two-string SetFoldColumnColor overload.
    ''' </summary>
    Public Function SetProfile(ByVal strKey As String, ByVal strValue As String) As Integer Implements IProfile.SetProfile
        Dim strFuncName As String
        Dim ret As Object
        Select Case strKey
            ' Window keys return 0 without calling any method.
            Case "WindowLocation", "WindowState"
                '無視
                Return 0
            Case Else
                strFuncName = "set" & strKey
                ' Any error raised by CallByName jumps to ErrorHandle, including a key with no
                ' matching set method. The caller then gets -1.
                On Error GoTo ErrorHandle
                ret = CallByName(Me, strFuncName, CallType.Method, strKey, strValue)
                'CallByName で use の様に return するには ret を変数でなくオブジェクトにする必要有
                On Error GoTo 0
                ' ret is an Object so it can hold whatever the late-bound call returns. It is
                ' converted to Integer on return.
                Return ret
        End Select
ErrorHandle:
        Return -1
    End Function
    ''' <summary>
    ''' Returns 0 for any input. SetProfile reaches it only for the key "xxxx".
    ''' </summary>
    Public Function setxxxx(ByVal strKey As String, ByVal strValue As String) As Integer
        Return 0
    End Function
    Public Function getxxxx() As String
        Const strDEFAULT As String = ""
        Return strDEFAULT
    End Function


    ''' <summary>
    ''' Produces "1" or "0" for the PauseMode value written by SaveForTermination. setPauseMode
    ''' reads the same text.
    ''' </summary>
    Public Function getBooleanValue(ByVal blnValue As Boolean) As String
        Const blnTrue As Boolean = True
        Dim strValue As String = ""
        Select Case blnValue
            Case False
                strValue = "0"
            Case blnTrue
                strValue = "1"
            Case Else
                DebMsg(Me, "getBooleanOption : blnValue=" & blnValue & " は不正。")
                strValue = "0"
        End Select
        Return strValue
    End Function

    ''' <summary>
    ''' "0" and "1" both restore a normal window and "2" restores a maximised one. Any other text
    ''' returns -1 and leaves the form as it is.
    ''' </summary>
    Public Function setWindowState(ByVal strValue As String) As Integer
        Select Case strValue
            Case "0", "1"
                gfrmMain.WindowState = FormWindowState.Normal
            Case "2"
                gfrmMain.WindowState = FormWindowState.Maximized
            Case Else
                Return -1
        End Select
        Return 0
    End Function
    ''' <summary>
    ''' A minimised window is saved as "0", so it comes back as a normal window rather than
    ''' minimised.
    ''' </summary>
    Public Function getWindowState() As String
        Dim strValue As String
        Select Case gfrmMain.WindowState
            Case FormWindowState.Normal
                strValue = "0"
            Case FormWindowState.Minimized
                strValue = "0"
            Case FormWindowState.Maximized
                strValue = "2"
            Case Else
                DebMsg(Me, "getWindowState : WindowState=" & gfrmMain.WindowState & " は不正。")
                strValue = "0"
        End Select
        Return strValue
    End Function
    Public Function getWindowLocation() As String
        Dim strValue As String
        ' For example, location (10,20) with size 800x600 gives "10,20,800,600", the format
        ' setWindowLocation reads back.
        strValue = ptWindow.X & "," & ptWindow.Y & "," & szWindow.Width & "," & szWindow.Height
        Return strValue
    End Function

    ''' <summary>
    ''' Reads "X,Y,Width,Height" back into the form and ptWindow/szWindow. An empty value keeps the
    ''' form's own place and size; malformed text returns -1.
    ''' </summary>
    Public Function setWindowLocation(ByVal strValue As String) As Integer
        If Len(strValue) > 0 Then
            Dim strAry() As String = Split(strValue, ",")
            ' UBound 3 means exactly four fields. "10,20,800" gives 2 and returns -1 before the
            ' form is touched.
            If UBound(strAry) <> 3 Then Return -1
            For Each strNum As String In strAry
                ' Every field is checked before any CInt runs, so text such as "a" rejects the
                ' whole value instead of moving the form halfway.
                If Not IsNumeric(strNum) Then Return -1
            Next
            gfrmMain.Location = New Point(CInt(strAry(0)), CInt(strAry(1)))
            gfrmMain.Size = New Size(CInt(strAry(2)), CInt(strAry(3)))
        End If
        ' These run on both the empty and the parsed path, so the saved fields always match the
        ' form.
        ptWindow = gfrmMain.Location
        szWindow = gfrmMain.Size
        Return 0
    End Function

    '検索先
    Public Function setAmazonLocale(ByVal strKey As String, ByVal strValue As String) As Integer
        ' Only JP, US and UK are accepted. SetLocale then updates the radio buttons, menus and
        ' sort-order combos, and saves the value unless load mode is on.
        Select Case strValue
            Case "JP", "US", "UK"
                SetLocale(strValue)
            Case Else
                DebMsg(Me, "setAmazonLocale : strValue=" & strValue & " は不正。")
                Return -1
        End Select
        Return 0
    End Function
    '書籍入力支援
    Public Function setBookInput(ByVal strKey As String, ByVal strValue As String) As Integer
        'combobox表示
        Select Case strValue
            ' Only Author, Publisher and BrowseNode can be loaded here, although the property
            ' setter also accepts Subject and Power.
            Case "Author"
                enumBookInput = InputComboBox.Author
            Case "Publisher"
                enumBookInput = InputComboBox.Publisher
            Case "BrowseNode"
                enumBookInput = InputComboBox.BrowseNode
            Case Else
                DebMsg(Me, "setBookInput : strValue=" & strValue & " は不正。")
                Return -1
        End Select
        Return 0
    End Function
    Public Function setVideoInput(ByVal strKey As String, ByVal strValue As String) As Integer
        'combobox表示
        Select Case strValue
            Case "Publisher"
                enumVideoInput = InputComboBox.Publisher
            Case "BrowseNode"
                enumVideoInput = InputComboBox.BrowseNode
            Case Else
                DebMsg(Me, "setVideoInput : strValue=" & strValue & " は不正。")
                Return -1
        End Select
        Return 0
    End Function
    '書籍一覧表の列選択
    Public Function setBookColumn(ByVal strKey As String, ByVal strValue As String) As Integer
        ' The three column loaders differ only in the item name, which matches the "<Item>Column"
        ' key written by SaveColumnProfile.
        Return setItemColumn("Book", strValue)
    End Function
    Public Function setCDColumn(ByVal strKey As String, ByVal strValue As String) As Integer
        Return setItemColumn("CD", strValue)
    End Function
    Public Function setVideoColumn(ByVal strKey As String, ByVal strValue As String) As Integer
        Return setItemColumn("Video", strValue)
    End Function
    '列選択 共通処理
    Private Function setItemColumn(ByVal strItem As String, ByVal strValue As String) As Integer
        '全項目を表示不可にする。
        m_oOptionColumn.SetAllInvisible(strItem)

        ' Everything is hidden first, so any column not named stays hidden. For "Title,,Bogus",
        ' the empty entry is skipped. If Bogus is rejected by SetVisible the result is 1, and
        ' Title is still shown.
        Dim strAry() As String = Split(strValue, ",")
        Dim intRet As Integer = 0
        Dim intFailCount As Integer = 0
        Dim strName As String
        For Each strName In strAry
            If Len(strName) > 0 Then
                ' Each successful SetVisible also calls Save for the whole list. Those calls are
                ' dropped while load mode is on.
                intRet = m_oOptionColumn.SetVisible(strItem, strName, True)
                If intRet <> 0 Then
                    intFailCount += 1
                End If
            End If
        Next
        ' The result counts failed names, so 0 means every name was applied. SetProfile passes
        ' this count back to its caller.
        Return intFailCount
    End Function
    Public Function setBookSubList(ByVal strKey As String, ByVal strValue As String) As Integer
        Return setItemSubList("Book", strValue)
    End Function
    Public Function setCDSubList(ByVal strKey As String, ByVal strValue As String) As Integer
        Return setItemSubList("CD", strValue)
    End Function
    Public Function setVideoSubList(ByVal strKey As String, ByVal strValue As String) As Integer
        Return setItemSubList("Video", strValue)
    End Function
    ' 小リスト選択 共通処理
    Private Function setItemSubList(ByVal strItem As String, ByVal strValue As String) As Integer
        '全非表示にする。
        m_oOptionSubList.SetAllInvisible(strItem)

        ' Works like setItemColumn but on the sub-list settings: hide all, show each named entry,
        ' and return the number that failed.
        Dim strAry() As String = Split(strValue, ",")
        Dim intRet As Integer = 0
        Dim intFailCount As Integer = 0
        Dim strName As String
        For Each strName In strAry
            If Len(strName) > 0 Then
                intRet = m_oOptionSubList.SetVisible(strItem, strName, True)
                If intRet <> 0 Then
                    intFailCount += 1
                End If
            End If
        Next
        Return intFailCount
    End Function

    '折り畳み列の色
    Public Function SetFoldColumnColor(ByVal strKey As String, ByVal strValue As String) As Integer
        Dim colorAry As String() = GetColorArray()

        ' The value is checked here so an unknown colour gives -1. The one-argument version only
        ' logs and ignores it.
        If Array.IndexOf(colorAry, strValue) < 0 Then
            DebMsg(Me, "setFoldColumnColor=" & strValue & " は不正。")
            Return -1
        End If
        SetFoldColumnColor(strValue)
        Return 0
    End Function
    '中古品扱い
    Public Function setTreatCollectibleAsUsed(ByVal strKey As String, ByVal strValue As String) As Integer
        ' Unknown text is logged and treated as "0", but 0 is still returned, so the caller cannot
        ' tell it was rejected.
        Dim blnValue As Boolean
        Select Case strValue
            Case "0"
                blnValue = False
            Case "1"
                blnValue = True
            Case Else
                DebMsg(Me, "setTreatCollectibleAsUsed : strValue=" & strValue & " は不正。")
                blnValue = False
        End Select
        blnTreatCollectibleAsUsed = blnValue
        Return 0
    End Function
    'JPBook New を表示
    Public Function setShowJpBookNew(ByVal strKey As String, ByVal strValue As String) As Integer
        ' Same rule as collectibles: unknown text becomes False and the result is still 0.
        Dim blnValue As Boolean
        Select Case strValue
            Case "0"
                blnValue = False
            Case "1"
                blnValue = True
            Case Else
                DebMsg(Me, "setShowJpBookNew : strValue=" & strValue & " は不正。")
                blnValue = False
        End Select
        blnShowJpBookNew = blnValue
        Return 0
    End Function
    Public Function setSearchTab(ByVal strKey As String, ByVal strValue As String) As Integer
        Dim intIndex As Integer
        ' The tab name is turned into a tab index: Book is 0, CD is 1, Video is 2.
        Select Case strValue
            Case "Book"
                intIndex = 0
            Case "CD"
                intIndex = 1
            Case "Video"
                intIndex = 2
            Case Else
                DebMsg(Me, "setSearchTab : strValue=" & strValue & " は不正。")
                Return -1
        End Select
        ' Only the tab control is changed here. m_strSearchTab, which SaveForTermination writes,
        ' is set only through strSearchTab.
        gfrmMain.tabSearch.SelectedIndex = intIndex
        Return 0
    End Function
    Public Function setJPBookSearchIndex(ByVal strKey As String, ByVal strValue As String) As Integer
        Select Case strValue
            Case "Books"
                enumJPBookSearchIndex = SearchIndex.Books
                ' The radio button is ticked directly, because the index setter only stores the
                ' value.
                gfrmMain.optBook.Checked = True
            Case "ForeignBooks"
                enumJPBookSearchIndex = SearchIndex.ForeignBooks
                ' Only JP offers Foreign Book; on the other sites Book stays ticked.
                If GetLocale().strValue = "JP" Then gfrmMain.optForeignBook.Checked = True
            Case Else
                DebMsg(Me, "setJPBookSearchIndex : strValue=" & strValue & " は不正。")
                Return -1
        End Select
        Return 0
    End Function
    Public Function getJPBookSearchIndex() As String
        Dim strValue As String = ""
        ' An unexpected value is logged and an empty string is returned, which is then saved as
        ' the value.
        Select Case m_enumJPBookSearchIndex
            Case SearchIndex.Books
                strValue = "Books"
            Case SearchIndex.ForeignBooks
                strValue = "ForeignBooks"
            Case Else
                DebMsg(Me, "getJPBookSearchIndex : m_enumJPBookSearchIndex=" & m_enumJPBookSearchIndex & " は不正。")
        End Select
        Return strValue
    End Function
    Public Function setVideoSearchIndex(ByVal strKey As String, ByVal strValue As String) As Integer
        ' Each accepted value both sets the index and ticks the matching radio button, so the form
        ' shows what was loaded.
        Select Case strValue
            Case "Video"
                enumVideoSearchIndex = SearchIndex.Video
                gfrmMain.optVideo.Checked = True
            Case "DVD"
                enumVideoSearchIndex = SearchIndex.DVD
                gfrmMain.optDVD.Checked = True
            Case "VHS"
                enumVideoSearchIndex = SearchIndex.VHS
                gfrmMain.optVHS.Checked = True
            Case Else
                DebMsg(Me, "setVideoSearchIndex : strValue=" & strValue & " は不正。")
                Return -1
        End Select
        Return 0
    End Function
    Public Function getVideoSearchIndex() As String
        Dim strValue As String = ""
        ' Gives the names that setVideoSearchIndex accepts, so a saved value loads back to the
        ' same option.
        Select Case m_enumVideoSearchIndex
            Case SearchIndex.Video
                strValue = "Video"
            Case SearchIndex.DVD
                strValue = "DVD"
            Case SearchIndex.VHS
                strValue = "VHS"
            Case Else
                DebMsg(Me, "getVideoSearchIndex : m_enumVideoSearchIndex=" & m_enumVideoSearchIndex & " は不正。")
                strValue = ""
        End Select
        Return strValue
    End Function

    '一時停止モード
    Public Function setPauseMode(ByVal strKey As String, ByVal strValue As String) As Integer
        ' Unknown text is logged and turns pause mode on, which matches the field's default of
        ' True.
        Dim blnValue As Boolean
        Select Case strValue
            Case "0"
                blnValue = False
            Case "1"
                blnValue = True
            Case Else
                DebMsg(Me, "setPauseMode : strValue=" & strValue & " は不正。")
                blnValue = True
        End Select
        blnPausemode = blnValue
        ' All three pause checkboxes get the same value.
        gfrmMain.chkPauseMode1.Checked = blnValue
        gfrmMain.chkPauseMode2.Checked = blnValue
        gfrmMain.chkPauseMode3.Checked = blnValue
        Return 0
    End Function

End Class

''' <summary>
''' Manages which list columns are visible for each item type, keeps the column menu ticks in step,
''' and saves each item's visible list through the owning clsOption.
''' </summary>
Public Class clsOptionColumn
    Private m_oOption As clsOption
    Sub New(ByVal oOption As clsOption)
        ' The owner is kept so SaveColumnProfile can call its Save, which respects load mode.
        m_oOption = oOption
    End Sub
    Public Sub SetDefault()
        ' Runs over every item type and sets columns visible through SetVisible. Each call saves,
        ' but SetDefault runs in load mode, so nothing is written.
        For Each oItemInfo As clsItemInfo In GetAllItemInfos()
            Dim strItemName As String = oItemInfo.strName
            ' For Book, Format is skipped, so it is left as it was instead of being made visible.
            For Each strColumnName As String In oItemInfo.oColumnInfo.GetModifiableColumnList("YahooSearchResult")
                ' Yahoo! デフォルトは、Format以外の全て
                If strItemName = "Book" And strColumnName = "Format" Then Continue For
                SetVisible(strItemName, strColumnName, True)
            Next
        Next
    End Sub
    '全表示不可にする。
    Public Sub SetAllInvisible(ByVal strItem As String)
        ' Unknown item names are logged and ignored.
        Dim oItemInfo As clsItemInfo = GetItemInfo(strItem)
        If oItemInfo Is Nothing Then
            DebMsg(Me, "SetAllInvisible : strItem=" & strItem & " 未対応。")
            Exit Sub
        End If

        ' Menu ticks are cleared here but nothing is saved. setItemColumn's following SetVisible
        ' calls save the final list.
        For Each strColumnName As String In oItemInfo.oColumnInfo.GetModifiableColumnList("YahooSearchResult")
            'freeze問題
            oItemInfo.oColumnInfo.ChangeVisible(strColumnName, False)

            '選択状態をチェック
            Dim strMenu As String = strItem & strColumnName
            CheckSubMenu(gfrmMain.ColumnToolStripMenuItem, strMenu, False, False)
        Next
    End Sub

    ''' <summary>
    ''' Returns -1 for an unknown item, passes on any nonzero code from ChangeVisible, and returns 0
    ''' once the column, menu and profile are updated.
    ''' </summary>
    Public Function SetVisible(ByVal strItem As String, ByVal strName As String, ByVal blnValue As Boolean) As Integer
        Dim oItemInfo As clsItemInfo = GetItemInfo(strItem)
        If oItemInfo Is Nothing Then
            DebMsg(Me, "SetVisible : strItem=" & strItem & " 未対応。")
            Return -1
        End If

        Dim intRet As Integer = oItemInfo.oColumnInfo.ChangeVisible(strName, blnValue)
        ' On failure, the menu and profile are left as they were.
        If intRet <> 0 Then Return intRet

        '選択状態をチェック
        If strName <> "YahooSearchResult" Then
            '列名：メニュー名
            Dim strMenu As String = strItem & strName
            ' The menu item name is the item joined to the column, for example "BookTitle".
            ' YahooSearchResult is left out because it is driven by the Yahoo option instead.
            CheckSubMenu(gfrmMain.ColumnToolStripMenuItem, strMenu, blnValue, False)
        End If

        SaveColumnProfile(strItem, oItemInfo)
        Return 0
    End Function
    ' 列の選択をプロファイルに保存
    Private Sub SaveColumnProfile(ByVal strItem As String, ByVal oItemInfo As clsItemInfo)
        ' The key is, for example, "BookColumn", which SetProfile sends back to setBookColumn when
        ' loading.
        Dim strKey As String = strItem & "Column"
        Dim strValue As String = oItemInfo.oColumnInfo.GetCommaSeparatedVisibleList()
        m_oOption.Save(strKey, strValue)
    End Sub
End Class

'  [clsOptionLocale]
Public Class clsOptionLocale
    ''' <summary>
    ''' Starts as the JP locale until SetLocale chooses another one.
    ''' </summary>
    Private m_oLocale As clsAmazonLocale = New clsAmazonJP
    Private m_optBook As RadioButton
    Private m_optForeignBook As RadioButton
    Private m_oOption As clsOption

    ''' <summary>
    ''' The two book radio buttons are read from gfrmMain once, here, so gfrmMain must exist when
    ''' clsOption is created.
    ''' </summary>
    Sub New(ByVal oOption As AmazonSearchNet.clsOption)
        m_oOption = oOption
        m_optBook = gfrmMain.optBook
        m_optForeignBook = gfrmMain.optForeignBook
    End Sub
    Public Sub SetLocale(ByVal strLocale As String)
        ' Unknown locales are logged and return before anything changes, so neither the form nor
        ' the profile is touched.
        Select Case strLocale
            Case "JP", "US", "UK"
                m_oLocale = GetLocale(strLocale)
            Case Else
                DebMsg(Me, "SetLocale : strLocale=" & strLocale & " 未対応。")
                Exit Sub
        End Select

        Select Case strLocale
            Case "JP"
                ' [洋書]は「日本」だけが対応している。
                SetEnable(m_optForeignBook, True)
                ' For JP, the stored book search index decides which radio button is ticked. An
                ' unexpected index falls back to Book.
                Select Case opt.enumJPBookSearchIndex
                    Case SearchIndex.Books
                        m_optBook.Checked = True
                    Case SearchIndex.ForeignBooks
                        m_optForeignBook.Checked = True
                    Case Else
                        DebMsg(Me, "SetLocale : opt.enumJPBookSearchIndex=" & opt.enumJPBookSearchIndex & " は不正。")
                        m_optBook.Checked = True
                End Select
            Case Else
                ' On other sites, Book is ticked before Foreign Book is disabled, so a disabled
                ' option is never left selected.
                m_optBook.Checked = True
                ' [洋書]は「日本」だけが対応している。
                SetEnable(m_optForeignBook, False)
        End Select

        '選択状態をチェック
        gfrmMain.JPToolStripMenuItem.Checked = (strLocale = "JP")
        ' Exactly one locale menu item stays ticked.
        gfrmMain.USToolStripMenuItem.Checked = (strLocale = "US")
        gfrmMain.UKToolStripMenuItem.Checked = (strLocale = "UK")

        '並び順comboを更新
        gfrmMain.cboBookSortOrder.UpdateList(m_oLocale.GetSortOrderItemList(ItemType.Book))
        ' Each sort-order combo is refilled from the new locale's list for its item type.
        gfrmMain.cboCDSortOrder.UpdateList(m_oLocale.GetSortOrderItemList(ItemType.CD))
        gfrmMain.cboVideoSortOrder.UpdateList(m_oLocale.GetSortOrderItemList(ItemType.Video))

        ' Saved through the owner, so this is dropped during load mode.
        m_oOption.Save("AmazonLocale", strLocale)
    End Sub
    Private Sub SetEnable(ByVal opt As RadioButton, ByVal blnValue As Boolean)
        ' SetEnable2 is used, so an unsupported option stays visible but is disabled and shown in
        ' italics. SetEnable1 would hide it instead.
        SetEnable2(opt, blnValue)
    End Sub
    Private Sub SetEnable1(ByVal opt As RadioButton, ByVal blnValue As Boolean)
        If blnValue Then
            opt.Visible = True
        Else
            opt.Visible = False
        End If
    End Sub
    Private Sub SetEnable2(ByVal opt As RadioButton, ByVal blnValue As Boolean)
        Dim style As System.Drawing.FontStyle
        If blnValue Then
            opt.Enabled = True
            style = FontStyle.Regular
        Else
            opt.Enabled = False
            style = FontStyle.Italic
        End If
        ' A new font is built each time so that only the style changes between Regular and Italic
        ' while the face and size stay the same.
        opt.Font = New Drawing.Font("MS UI Gothic", 9, style, GraphicsUnit.Point, CType(128, Byte))
    End Sub
    Public ReadOnly Property oLocale() As clsAmazonLocale
        Get
            Return m_oLocale
        End Get
    End Property
End Class

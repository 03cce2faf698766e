''' <summary>
''' Per-view item filters that hide items by setting bits in a per-item mask held by
''' clsFilterStatus, one integer per view index. Each concrete filter follows the same order:
''' isParamChanged compares its stored settings with the current input, SetParam copies that input
''' in, and SetAndCheckFilterStatus runs per item. On a match, SetAndCheckFilterStatus clears the
''' filter's own bit; otherwise it sets that bit. It returns True while any bit for that view stays
''' set, meaning some filter still excludes the item. Bit 1 belongs to clsFilter1, bit 2 to
''' clsFilter2, and higher bits to sub list filters.
''' </summary>
Public MustInherit Class clsFilter
    ' If you change FilterBit, you must analyze all point in code which use FilterBit.
    Protected Const m_intFilterBit1 As Integer = 1
    Protected Const m_intFilterBit2 As Integer = 2
    Protected Const m_intReservedFilterCount As Integer = 2

    ''' <summary>
    ''' The bit this filter owns in the item's mask, and the view whose mask it updates.
    ''' </summary>
    Protected m_intFilterBit As Integer
    Protected m_intViewIndex As Integer

    Private m_blnEnable As Boolean
    Public Sub setEnable(ByVal blnEnable As Boolean)
        m_blnEnable = blnEnable
    End Sub
    Public Function getEnable() As Boolean
        Return m_blnEnable
    End Function

    ''' <summary>
    ''' isParamChanged reports whether the input differs from what SetParam last stored; SetParam
    ''' returns False when the current input cannot be used.
    ''' </summary>
    Public MustOverride Function isParamChanged() As Boolean
    Public MustOverride Function SetParam() As Boolean
    Public MustOverride Function SetAndCheckFilterStatus(ByVal oItem As clsItem) As Boolean
    Public MustOverride Sub SaveHistory()
End Class

Public Class clsFilter1
    Inherits clsFilter
    Private m_frmMain As frmAmazonSearch

    Private m_blnHasReview As Boolean
    Private m_blnHasListmania As Boolean
    Private m_blnHasSimilarProduct As Boolean
    Private m_blnItemCheck As Boolean
    Private m_blnInStock As Boolean
    Private m_blnInStockAmazon As Boolean
    Private m_blnInStockNew As Boolean
    Private m_blnInStockUsed As Boolean
    Private m_strTitle As String
    Private m_strTitle2 As String
    Private m_blnTitleAnd As Boolean
    Private m_blnTitleExclude As Boolean
    Private m_blnTitleExclude2 As Boolean

    ''' <summary>
    ''' Reads the main form from mInit.gfrmMain once, so it must be set before any method here reads
    ''' controls; claims bit 1 for the given view.
    ''' </summary>
    Public Sub New(ByVal p_intIndex As Integer)
        m_frmMain = mInit.gfrmMain
        m_intViewIndex = p_intIndex
        m_intFilterBit = m_intFilterBit1
    End Sub

    Public Overrides Function isParamChanged() As Boolean
        Dim Cnum As Integer
        With m_frmMain
            If m_blnHasReview <> .chkFilterReview.Checked Then Return True
            If m_blnHasListmania <> .chkFilterListmania.Checked Then Return True
            If m_blnHasSimilarProduct <> .chkFilterSimilarProduct.Checked Then Return True

            ' With the checked-item filter on, a change in which items are checked in the view
            ' also counts as a change, even if this checkbox is unchanged.
            If m_blnItemCheck <> .chkFilterChecked.Checked Then Return True
            If .chkFilterChecked.Checked Then
                If mView.clview.isCheckStatusChanged Then Return True
            End If

            If m_blnInStock <> .chkFilterZaiko.Checked Then Return True
            If .chkFilterZaiko.Checked Then
                ' The stock source boxes are compared only while the stock filter is on, since
                ' they have no effect otherwise.
                If m_blnInStockAmazon <> .chkFilterZaikoAmazon.Checked Then Return True
                If m_blnInStockNew <> .chkFilterZaikoNew.Checked Then Return True
                If m_blnInStockUsed <> .chkFilterZaikoUsed.Checked Then Return True
            End If

            If m_strTitle <> .cboFilterTitle1.Text Then Return True
            If m_strTitle2 <> .cboFilterTitle2.Text Then Return True

            ' The AND/OR choice only affects results when both titles are non-empty, so it is
            ' compared only when Cnum > 1.
            Cnum = 0
            If Len(m_strTitle) > 0 Then Cnum += 1
            If Len(m_strTitle2) > 0 Then Cnum += 1
            If m_blnTitleAnd <> .optFilterTitleAnd.Checked And Cnum > 1 Then Return True

            ' An exclude flag counts only when its title is set, because an empty title never
            ' reads the flag.
            If m_blnTitleExclude <> .chkFilterTitleExclude1.Checked Then
                If Len(m_strTitle) > 0 Then Return True
            End If
            If m_blnTitleExclude2 <> .chkFilterTitleExclude2.Checked Then
                If Len(m_strTitle2) > 0 Then Return True
            End If
        End With
        Return False
    End Function

    Public Overrides Function SetParam() As Boolean
        With m_frmMain
            ' Select Case True stops at the first checked source, and the empty cases just accept
            ' it. With the stock filter on and no source chosen, the user is told and nothing is
            ' stored, so the earlier settings stay.
            If .chkFilterZaiko.Checked Then
                Select Case True
                    Case .chkFilterZaikoAmazon.Checked
                    Case .chkFilterZaikoNew.Checked
                    Case .chkFilterZaikoUsed.Checked
                    Case Else
                        mMessage.UsrMsg("Amazon, New または Used を選択してください。")
                        Return False
                End Select
            End If

            m_blnHasReview = .chkFilterReview.Checked
            m_blnHasListmania = .chkFilterListmania.Checked
            m_blnHasSimilarProduct = .chkFilterSimilarProduct.Checked

            m_blnItemCheck = .chkFilterChecked.Checked

            m_blnInStock = .chkFilterZaiko.Checked

            m_blnInStockAmazon = .chkFilterZaikoAmazon.Checked
            m_blnInStockNew = .chkFilterZaikoNew.Checked
            m_blnInStockUsed = .chkFilterZaikoUsed.Checked

            ' Titles are stored trimmed; matching, history and GetInfo all use the trimmed text.
            m_strTitle = Trim(.cboFilterTitle1.Text)
            m_strTitle2 = Trim(.cboFilterTitle2.Text)
            m_blnTitleAnd = .optFilterTitleAnd.Checked
            m_blnTitleExclude = .chkFilterTitleExclude1.Checked
            m_blnTitleExclude2 = .chkFilterTitleExclude2.Checked
        End With
        Return True
    End Function

    ''' <summary>
    ''' After updating this filter's bit, returns whether the view's mask is still non-zero.
    ''' Example: mask 3, this filter matches, bit 1 is cleared, mask becomes 2, and True is returned
    ''' because filter 2 still excludes the item.
    ''' </summary>
    Public Overrides Function SetAndCheckFilterStatus(ByVal oItem As clsItem) As Boolean
        Dim intFilterMask As Integer

        If m_blnHasReview Then
            Select Case oItem.oReviews.HasCustomerReviews
                Case EnumBoolean.ebFalse
                    GoTo NotMatch
                Case EnumBoolean.ebTrue

                ' Neither an unknown nor an unexpected review state excludes the item; both fall
                ' through as if reviews exist.
                Case EnumBoolean.ebUnknown
                    mMessage.DebMsg(Me, "SetAndCheckFilterStatus : レビュー有無が不明のItemが存在しますが、レビューありと判定します。")
                Case Else
                    mMessage.DebMsg(Me, "SetAndCheckFilterStatus : HasCustomerReviews=" & oItem.oReviews.HasCustomerReviews & " unknown.")
            End Select
        End If

        ' And does not short-circuit, so olists and osims are read even when their flags are off.
        If m_blnHasListmania And oItem.olists.Count = 0 Then GoTo NotMatch

        If m_blnHasSimilarProduct And oItem.osims.Count = 0 Then GoTo NotMatch

        If m_blnItemCheck And (Not oItem.blnChecked(m_intViewIndex)) Then GoTo NotMatch

        Dim TitleCheck1 As Boolean
        Dim TitleCheck2 As Boolean
        ' For AND, an empty title defaults to True so it does not restrict; for OR, it defaults to
        ' False so only the filled title decides. Xor with the exclude flag inverts a hit: a found
        ' title with exclude set gives False.
        If Len(m_strTitle) > 0 Or Len(m_strTitle2) > 0 Then
            Dim strTitle As String = oItem.GetValue("Title")
            If Len(m_strTitle) > 0 Then
                TitleCheck1 = mSearchString.SearchString(strTitle, m_strTitle) Xor m_blnTitleExclude
            Else
                If m_blnTitleAnd Then
                    TitleCheck1 = True
                Else
                    TitleCheck1 = False
                End If
            End If
            If Len(m_strTitle2) > 0 Then
                TitleCheck2 = mSearchString.SearchString(strTitle, m_strTitle2) Xor m_blnTitleExclude2
            Else
                If m_blnTitleAnd Then
                    TitleCheck2 = True
                Else
                    TitleCheck2 = False
                End If
            End If
            ' Example: OR mode, title1 "foo" not excluded, title2 empty. A title where
            ' SearchString finds foo gives True Or False, so the item matches.
            If m_blnTitleAnd Then
                If Not (TitleCheck1 And TitleCheck2) Then GoTo NotMatch
            Else
                If Not (TitleCheck1 Or TitleCheck2) Then GoTo NotMatch
            End If
        End If

        If m_blnInStock Then
            ' The item passes when at least one selected source has a non-empty price field. With
            ' Amazon and Used selected, an empty Price and a set LowestUsedPrice keep the item.
            If Not ((m_blnInStockAmazon And Len(oItem.GetValue("Price")) > 0) Or _
                   (m_blnInStockNew And Len(oItem.GetValue("LowestNewPrice")) > 0) Or _
                   (m_blnInStockUsed And Len(oItem.GetValue("LowestUsedPrice")) > 0)) Then GoTo NotMatch
        End If

        ' Matched
        intFilterMask = oItem.ofs.UnsetValue(m_intViewIndex, m_intFilterBit)
        Return Not (intFilterMask = 0)
NotMatch:
        ' SetValue with False as its third argument sets the bit rather than clearing it.
        intFilterMask = oItem.ofs.SetValue(m_intViewIndex, m_intFilterBit, False)
        Return Not (intFilterMask = 0)
    End Function

    ''' <summary>
    ''' Both titles are recorded under the same history key "FilterTitle".
    ''' </summary>
    Public Overrides Sub SaveHistory()
        If Len(m_strTitle) > 0 Then SaveIt("FilterTitle", m_strTitle)
        If Len(m_strTitle2) > 0 Then SaveIt("FilterTitle", m_strTitle2)
    End Sub

    Private Sub SaveIt(ByVal strKey As String, ByVal strValue As String)
        mRecentInput.ric.NewInput(strKey, strValue, False)
    End Sub

    ''' <summary>
    ''' Builds a multi-line summary from the stored settings, not the form, with one line per active
    ''' condition. The titles, with the exclude suffix where set, are joined by mShowInfo.EditArray
    ''' using the AND flag.
    ''' </summary>
    Public Function GetInfo() As String
        Dim strReturn As String = ""
        Dim strListTitle() As String
        Dim strTitle As String = ""
        Dim strTitle2 As String = ""

        If m_blnHasReview Then strReturn &= "Reviewあり" & vbCrLf
        If m_blnHasListmania Then strReturn &= "Listmaniaあり" & vbCrLf
        If m_blnHasSimilarProduct Then strReturn &= "SimilarProductあり" & vbCrLf
        If m_blnItemCheck Then strReturn &= "ItemCheckあり" & vbCrLf
        If m_blnInStock Then
            Select Case True
                Case m_blnInStockAmazon : strReturn &= "在庫あり(Amazon)" & vbCrLf
                Case m_blnInStockNew : strReturn &= "在庫あり(New)" & vbCrLf
                Case m_blnInStockUsed : strReturn &= "在庫あり(Used)" & vbCrLf
            End Select
        End If

        If Len(m_strTitle) > 0 Then
            If m_blnTitleExclude Then
                strTitle = m_strTitle & " を除く"
            Else
                strTitle = m_strTitle
            End If
        End If
        If Len(m_strTitle2) > 0 Then
            If m_blnTitleExclude2 Then
                strTitle2 = m_strTitle2 & " を除く"
            Else
                strTitle2 = m_strTitle2
            End If
        End If
        strListTitle = New String() {strTitle, strTitle2}
        strTitle = mShowInfo.EditArray(strListTitle, m_blnTitleAnd)
        If Len(strTitle) > 0 Then strReturn &= "Title : " & strTitle & vbCrLf

        If m_blnItemCheck Then strReturn &= "Checked" & vbCrLf
        Return strReturn
    End Function
End Class

Public Class clsFilter2
    Inherits clsFilter
    Private m_frmMain As frmAmazonSearch

    ''' <summary>
    ''' Three-way settings: 0 applies no restriction, 1 keeps only items with the property, and 2
    ''' drops items with it.
    ''' </summary>
    Private m_intTranslate As Integer
    Private m_intImport As Integer
    Private m_intSingleMaxi As Integer

    ''' <summary>
    ''' Up to three track search terms, passed together with m_blnTrackAnd to SongSearch.
    ''' </summary>
    Private m_blnTrackAnd As Boolean
    Private m_strTrack1 As String
    Private m_strTrack2 As String
    Private m_strTrack3 As String
    Private m_blnEnable As Boolean

    ''' <summary>
    ''' Same setup as clsFilter1, but claims bit 2.
    ''' </summary>
    Public Sub New(ByVal p_intIndex As Integer)
        m_frmMain = mInit.gfrmMain
        m_intViewIndex = p_intIndex
        m_intFilterBit = m_intFilterBit2
    End Sub

    Public Overrides Function isParamChanged() As Boolean
        Dim Cnum As Integer
        With m_frmMain
            ' A stored setting counts as changed when its matching option button is no longer
            ' checked; a value outside 0 to 2 matches no case and is not reported.
            Select Case m_intTranslate
                Case 1
                    If Not .optFilterTranslate.Checked Then Return True
                Case 2
                    If Not .optFilterTranslateEx.Checked Then Return True
                Case 0
                    If Not .optFilterTranslateAll.Checked Then Return True
            End Select

            Select Case m_intImport
                Case 1
                    If Not .optFilterImport.Checked Then Return True
                Case 2
                    If Not .optFilterImportEx.Checked Then Return True
                Case 0
                    If Not .optFilterImportAll.Checked Then Return True
            End Select

            Select Case m_intSingleMaxi
                Case 1
                    If Not .optFilterSingleMaxi.Checked Then Return True
                Case 2
                    If Not .optFilterSingleMaxiEx.Checked Then Return True
                Case 0
                    If Not .optFilterSingleMaxiAll.Checked Then Return True
            End Select

            If m_strTrack1 <> .cboFilterTrack1.Text Then Return True
            If m_strTrack2 <> .cboFilterTrack2.Text Then Return True
            If m_strTrack3 <> .cboFilterTrack3.Text Then Return True

            Cnum = 0
            If Len(m_strTrack1) > 0 Then Cnum += 1
            If Len(m_strTrack2) > 0 Then Cnum += 1
            If Len(m_strTrack3) > 0 Then Cnum += 1

            ' The AND/OR choice is compared only when at least two track fields are set.
            If Cnum > 1 Then
                If Not m_blnTrackAnd = .optFilterTrackAnd.Checked Then Return True
            End If
        End With
        Return False
    End Function

    Public Overrides Function SetParam() As Boolean
        With m_frmMain
            ' If several options were checked, the last assignment wins; if none is checked, the
            ' previous value stays. This method always returns True.
            If .optFilterTranslate.Checked Then m_intTranslate = 1
            If .optFilterTranslateEx.Checked Then m_intTranslate = 2
            If .optFilterTranslateAll.Checked Then m_intTranslate = 0

            If .optFilterImport.Checked Then m_intImport = 1
            If .optFilterImportEx.Checked Then m_intImport = 2
            If .optFilterImportAll.Checked Then m_intImport = 0

            If .optFilterSingleMaxi.Checked Then m_intSingleMaxi = 1
            If .optFilterSingleMaxiEx.Checked Then m_intSingleMaxi = 2
            If .optFilterSingleMaxiAll.Checked Then m_intSingleMaxi = 0

            m_strTrack1 = Trim(.cboFilterTrack1.Text)
            m_strTrack2 = Trim(.cboFilterTrack2.Text)
            m_strTrack3 = Trim(.cboFilterTrack3.Text)
            m_blnTrackAnd = .optFilterTrackAnd.Checked
        End With
        Return True
    End Function

    Public Overrides Function SetAndCheckFilterStatus(ByVal oItem As clsItem) As Boolean
        Dim intFilterMask As Integer
        ' Example: m_intTranslate = 2 with a translated item jumps to NotMatch; with 0, neither
        ' line applies.
        If m_intTranslate = 1 And Not oItem.blnIsTranslate Then GoTo NotMatch
        If m_intTranslate = 2 And oItem.blnIsTranslate Then GoTo NotMatch

        If m_intImport = 1 And Not oItem.blnIsImport Then GoTo NotMatch
        If m_intImport = 2 And oItem.blnIsImport Then GoTo NotMatch

        If m_intSingleMaxi = 1 And Not oItem.blnIsSingleMaxi Then GoTo NotMatch
        If m_intSingleMaxi = 2 And oItem.blnIsSingleMaxi Then GoTo NotMatch

        ' Only non-empty terms are searched; with none, the track condition is skipped and the
        ' three flags alone decide.
        Dim listTrack As New List(Of String)
        If Len(m_strTrack1) > 0 Then listTrack.Add(m_strTrack1)
        If Len(m_strTrack2) > 0 Then listTrack.Add(m_strTrack2)
        If Len(m_strTrack3) > 0 Then listTrack.Add(m_strTrack3)

        If listTrack.Count > 0 Then
            If Not oItem.oTracks.SongSearch(listTrack, m_blnTrackAnd) Then GoTo NotMatch
        End If

        ' Matched
        intFilterMask = oItem.ofs.UnsetValue(m_intViewIndex, m_intFilterBit)
        Return Not (intFilterMask = 0)
NotMatch:
        intFilterMask = oItem.ofs.SetValue(m_intViewIndex, m_intFilterBit, False)
        Return Not (intFilterMask = 0)
    End Function

    Public Overrides Sub SaveHistory()
        ' Each non-empty track term is recorded under the shared history key "FilterTrack".
        If Len(m_strTrack1) > 0 Then SaveIt("FilterTrack", m_strTrack1)
        If Len(m_strTrack2) > 0 Then SaveIt("FilterTrack", m_strTrack2)
        If Len(m_strTrack3) > 0 Then SaveIt("FilterTrack", m_strTrack3)
    End Sub

    Private Sub SaveIt(ByVal strKey As String, ByVal strValue As String)
        mRecentInput.ric.NewInput(strKey, strValue, False)
    End Sub

    ''' <summary>
    ''' Summarises the stored settings; values outside 0 to 2 add no text and are only logged. All
    ''' three track fields, including empty ones, go to mShowInfo.EditArray.
    ''' </summary>
    Public Function GetInfo() As String
        Dim strReturn As String = ""
        Dim strList(2) As String
        Dim strSongInfo As String = ""

        Select Case m_intTranslate
            Case 1 : strReturn &= "翻訳書" & vbCrLf
            Case 2 : strReturn &= "翻訳書以外" & vbCrLf
            Case 0
            Case Else
                mMessage.DebMsg(Me, "GetInfo : m_intTranslate=" & m_intTranslate & " 未対応。")
        End Select

        Select Case m_intImport
            Case 1 : strReturn &= "Import盤" & vbCrLf
            Case 2 : strReturn &= "Import盤以外" & vbCrLf
            Case 0
            Case Else
                mMessage.DebMsg(Me, "GetInfo : m_intImport=" & m_intImport & " 未対応。")
        End Select

        Select Case m_intSingleMaxi
            Case 1 : strReturn &= "Single/Maxi" & vbCrLf
            Case 2 : strReturn &= "Single/Maxi以外" & vbCrLf
            Case 0
            Case Else
                mMessage.DebMsg(Me, "GetInfo : m_intSingleMaxi=" & m_intSingleMaxi & " 未対応。")
        End Select

        strList(0) = m_strTrack1
        strList(1) = m_strTrack2
        strList(2) = m_strTrack3
        strSongInfo = mShowInfo.EditArray(strList, m_blnTrackAnd)
        If Len(strSongInfo) > 0 Then strReturn &= "Track : " & strSongInfo & vbCrLf

        Return strReturn
    End Function
End Class

''' <summary>
''' Takes its condition from the checked entries of the current sub list view rather than the main
''' form; its bit depends on which sub list is shown.
''' </summary>
Public Class clsFilterSubList
    Inherits clsFilter
    Private m_oSubList As clsSubList
    Private m_blnAllChecked As Boolean

    Public Sub New(ByVal p_intIndex As Integer)
        m_intViewIndex = p_intIndex
        ' The bit stays -1 until SetParam computes the real one, so SetParam must succeed before
        ' items are checked.
        m_intFilterBit = -1
    End Sub

    Public Overrides Function isParamChanged() As Boolean
        mMessage.DebMsg(Me, "isParamChanged : 想定外の呼び出し")
        Return False
    End Function

    Public Overrides Function SetParam() As Boolean
        Dim oSubView As clsSubView = mView.clview.csub
        If oSubView Is Nothing Then
            mMessage.DebMsg(Me, "SetParam : oSubView is nothing.")
            Return False
        End If
        m_oSubList = oSubView.oSubList

        Dim NumberChecked As Integer = oSubView.LV.CheckedItems.Count

        ' With nothing checked, the user is asked to choose; m_oSubList has already been replaced
        ' by this point.
        If NumberChecked = 0 Then
            mMessage.UsrMsg(m_oSubList.strKey & "を選択してください。")
            Return False
        End If

        ' When every entry is checked, the filter excludes nothing, so items skip the per-value
        ' lookup.
        If NumberChecked = oSubView.LV.Items.Count Then
            m_blnAllChecked = True
        Else
            m_blnAllChecked = False
        End If

        Dim SubListIndex As Integer = oSubView.intSubListIndex
        ' Places the bit above the reserved ones: index 0 gives 2^(2+0) = 4, and index 1 gives 8.
        ' The Double power is converted to Integer on assignment.
        m_intFilterBit = 2 ^ (m_intReservedFilterCount + SubListIndex)

        oSubView.UpdateListViewCheckStatus()

        Return True
    End Function

    Public Overrides Function SetAndCheckFilterStatus(ByVal oItem As clsItem) As Boolean
        Dim intFilterMask As Integer
        If m_blnAllChecked Then
            GoTo Matched
        Else
            Dim slistValue As List(Of String)

            ' The item matches if any of its values under the sub list key is checked; an item
            ' with no values is excluded unless every entry is checked.
            slistValue = oItem.GetValueByArray(m_oSubList.strKey, True)
            For Each strValue As String In slistValue
                If m_oSubList.isArticleChecked(strValue) Then GoTo Matched
            Next

        End If
        ' NotMatch
        intFilterMask = oItem.ofs.SetValue(m_intViewIndex, m_intFilterBit, False)
        Return Not (intFilterMask = 0)
Matched:
        intFilterMask = oItem.ofs.UnsetValue(m_intViewIndex, m_intFilterBit)
        Return Not (intFilterMask = 0)
    End Function

    Public Overrides Sub SaveHistory()
        ' No Action
    End Sub
End Class

''' <summary>
''' Per-item mask with one integer per view; a set bit means that filter currently excludes the
''' item, and zero means none does.
''' </summary>
Public Class clsFilterStatus
    Private m_intFilterBit(gintMaxViewListCount - 1) As Integer

    ''' <summary>
    ''' Clear range-checks the index and only logs a bad one. SetValue and isFilterOn index the
    ''' array directly, so a bad index raises IndexOutOfRangeException there.
    ''' </summary>
    Public Sub Clear(ByVal intViewIndex As Integer)
        If intViewIndex < 0 Or _
        intViewIndex >= gintMaxViewListCount Then
            mMessage.DebMsg(Me, "Clear : intViewIndex=" & intViewIndex & " は不正。")
        Else
            m_intFilterBit(intViewIndex) = 0
        End If
    End Sub

    ''' <summary>
    ''' Example: with mask 1, SetValue(v, 2) gives 1 Or 2 = 3; then UnsetValue(v, 1) gives 3 And Not
    ''' 1 = 2. The new mask is returned so callers can test for zero.
    ''' </summary>
    Public Function SetValue(ByVal intViewIndex As Integer, ByVal intFilterBit As Integer, Optional ByVal blnUnset As Boolean = False) As Integer
        If False = blnUnset Then
            m_intFilterBit(intViewIndex) = m_intFilterBit(intViewIndex) Or intFilterBit
        Else
            m_intFilterBit(intViewIndex) = m_intFilterBit(intViewIndex) And Not intFilterBit
        End If
        mMessage.DebPri(Me, "SetValue : m_intFilterBit(intViewIndex)=" & m_intFilterBit(intViewIndex))
        Return m_intFilterBit(intViewIndex)
    End Function

    Public Function UnsetValue(ByVal intViewIndex As Integer, ByVal intFilterBit As Integer) As Integer
        Return SetValue(intViewIndex, intFilterBit, True)
    End Function

    Public Function isFilterOn(ByVal intViewIndex As Integer) As Boolean
        ' True when the view's mask is greater than zero.
        Return m_intFilterBit(intViewIndex) > 0
    End Function

    Public Sub New()
    End Sub
End Class

''' <summary>
''' Placeholder filter: its methods only log, SetParam returns True, and SetAndCheckFilterStatus
''' returns False without reading or changing the item's mask.
''' </summary>
Public Class clsNullFilter
    Inherits clsFilter
    Private m_frmMain As frmAmazonSearch

    Private m_intTranslate As Integer
    Private m_intImport As Integer
    Private m_intSingleMaxi As Integer

    Private m_blnTrackAnd As Boolean
    Private m_strTrack1 As String
    Private m_strTrack2 As String
    Private m_strTrack3 As String

    Public Overrides Function isParamChanged() As Boolean
        mMessage.DebMsg(Me, "isParamChanged : 想定外の呼び出し")
        Return False
    End Function

    Public Overrides Function SetParam() As Boolean
        mMessage.DebMsg(Me, "isParamChanged : 想定外の呼び出し")
        Return True
    End Function

    Public Overrides Function SetAndCheckFilterStatus(ByVal oItem As clsItem) As Boolean
        Return False
    End Function

    Public Overrides Sub SaveHistory()
        mMessage.DebMsg(Me, "isParamChanged : 想定外の呼び出し")
    End Sub
End Class

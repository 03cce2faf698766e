''' <summary>
''' Holds one clsRecentInputs per named input field and implements IProfile, so the RecentInput
''' profile section can fill it and save it. SetProfile maps a key such as "BookTitle03" to field
''' "BookTitle", slot 2. MakeDictionary then has to run so the loaded slots become the lists.
''' NewInput records what the user typed, and Item hands a list to a combo box. GetProfileList turns
''' the lists back into numbered key=value lines.
''' </summary>
Public Class clsRecentInputsCollection
    Implements IProfile

    Dim m_dicRecentInputs As New Dictionary(Of String, clsRecentInputs)

    ''' <summary>
    ''' This fixed set of names is the only one SetProfile, NewInput and Item accept.
    ''' </summary>
    Sub New()
        m_dicRecentInputs.Add("BookKeywords", New clsRecentInputs())
        m_dicRecentInputs.Add("BookAuthor", New clsRecentInputs())
        m_dicRecentInputs.Add("BookTitle", New clsRecentInputs())
        m_dicRecentInputs.Add("BookPower", New clsRecentInputs())
        m_dicRecentInputs.Add("BookPublisher", New clsRecentInputs())
        m_dicRecentInputs.Add("BookBrowseNode", New clsRecentInputs())
        m_dicRecentInputs.Add("BookSubject", New clsRecentInputs())

        m_dicRecentInputs.Add("CDKeywords", New clsRecentInputs())
        m_dicRecentInputs.Add("CDArtist", New clsRecentInputs())
        m_dicRecentInputs.Add("CDTitle", New clsRecentInputs())
        m_dicRecentInputs.Add("CDMusicLabel", New clsRecentInputs())
        m_dicRecentInputs.Add("CDBrowseNode", New clsRecentInputs())

        m_dicRecentInputs.Add("VideoKeywords", New clsRecentInputs())
        m_dicRecentInputs.Add("VideoDirector", New clsRecentInputs())
        m_dicRecentInputs.Add("VideoActor", New clsRecentInputs())
        m_dicRecentInputs.Add("VideoTitle", New clsRecentInputs())
        m_dicRecentInputs.Add("VideoPublisher", New clsRecentInputs())
        m_dicRecentInputs.Add("VideoBrowseNode", New clsRecentInputs())

        m_dicRecentInputs.Add("FilterTitle", New clsRecentInputs())
        m_dicRecentInputs.Add("FilterTrack", New clsRecentInputs())
    End Sub

    Public Sub MakeDictionary()
        For Each item As KeyValuePair(Of String, clsRecentInputs) In m_dicRecentInputs
            item.Value.MakeDictionary()
        Next
    End Sub

    ' ****************************************************
    ' < user interface >
    ' ****************************************************

    ''' <summary>新しい入力値を追加</summary>
    Public Sub NewInput(ByVal strKey As String, ByVal strValue As String, Optional ByVal blnInitMode As Boolean = False)
        ' An unknown field name is only logged.
        If m_dicRecentInputs.ContainsKey(strKey) = True Then
            m_dicRecentInputs(strKey).Add(strValue, blnInitMode)
        Else
            DebMsg(Me, "NewInput : strKey=" & strKey & " not found.")
        End If
    End Sub

    ''' <summary>データ取得</summary>
    Public Function Item(ByVal strKey As String) As clsRecentInputs
        ' Returns Nothing for a name not registered in the constructor.
        If m_dicRecentInputs.ContainsKey(strKey) = True Then
            Return m_dicRecentInputs(strKey)
        Else
            DebMsg(Me, "Item : strKey=" & strKey & " not found.")
            Return Nothing
        End If
    End Function

    ' ****************************************************
    ' < system interface >
    ' ****************************************************

    ''' <summary>起動時にプロフィールから値を読み込み</summary>
    Public Function SetProfile(ByVal strKey As String, ByVal strValue As String) As Integer Implements IProfile.SetProfile
        Dim iret As Integer

        ' Exit Function leaves the Integer result at its default of 0, so a blank or whitespace
        ' value counts as success and is not reported.
        If Trim(strValue) = "" Then
            DebMsg(Me, "SetProfile : strKey=" & strKey & " - Value is blank, so not registrated.")
            Exit Function
        Else
            Dim strBase As String = ""
            Dim intNumber As Integer = 0
            iret = GetKeyAndNumber(strKey, strBase, intNumber)
            If iret <> 0 Then
                Return -1
            Else
                ' Numbers in the file start at 1 while slots start at 0, so "BookTitle01" fills
                ' slot 0.
                m_dicRecentInputs(strBase).AddArray(intNumber - 1, strValue)
            End If
        End If
    End Function

    ''' <summary>
    ''' The last two characters are the number and the rest is the field name. For example,
    ''' "VideoActor07" (length 12) gives base "VideoActor" and number 7. Returns 0 on success and -1
    ''' otherwise.
    ''' </summary>
    Private Function GetKeyAndNumber(ByVal strKey As String, ByRef strBase As String, ByRef intNumber As Integer) As Integer

        Dim i As Integer = Len(strKey)

        ' too short
        If i < 3 Then
            Return -1
        End If

        ' get base
        strBase = Left(strKey, i - 2)
        If m_dicRecentInputs.ContainsKey(strBase) = False Then
            Return -1
        End If

        ' get number
        Dim strNumber As String = Mid(strKey, i - 1)

        ' If the conversion raises an error, execution resumes at the next line with intNumber
        ' still 0 as SetProfile passed it, so the range check rejects the key.
        On Error Resume Next
        intNumber = CInt2(strNumber)
        ' Only numbers 1 to 10 are accepted, one per slot that AddArray allows.
        If intNumber < 1 Or intNumber > g_MAX_RECENT_INPUT_COUNT Then
            Return -1
        End If

        Return 0

    End Function

    Public Function GetProfileList() As IEnumerable(Of String) Implements IProfile.GetProfileList
        Dim lstSave As New List(Of String)

        ' Sort
        Dim dicSorted As New SortedDictionary(Of String, clsRecentInputs)(m_dicRecentInputs)

        ' add to list
        For Each oValuePair As KeyValuePair(Of String, clsRecentInputs) In dicSorted
            Dim i As Integer = 0
            For Each oRecentInput As clsRecentInput In oValuePair.Value
                i += 1
                ' The number is the position in the list, newest first, written with two digits;
                ' for example, the third BookTitle entry becomes "BookTitle03=...". On the next
                ' load it returns to slot 2, so the order survives the round trip.
                Dim strLine As String = oValuePair.Key & Format(i, "00") & "=" & oRecentInput.ToString

                lstSave.Add(strLine)
            Next
        Next

        Return lstSave

    End Function

End Class

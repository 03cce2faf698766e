''' <summary>
''' Keeps one list of recent inputs, newest first, capped at g_MAX_RECENT_INPUT_COUNT entries. While
''' loading, entries arrive by slot number into a fixed array through AddArray. MakeDictionary then
''' copies the filled slots, in slot order, into the list. After that, Add moves or inserts a text
''' at the front and trims the tail. Enumeration walks the list.
''' </summary>
Public Class clsRecentInputs
    Implements IEnumerable

    Public Event Modified As EventHandler

    Dim m_lstRecentInput As New List(Of clsRecentInput)
    ''' <summary>
    ''' A VB array bound is its upper index, so this has 11 slots, while AddArray accepts only
    ''' indexes 0 to 9.
    ''' </summary>
    Dim m_arrRecentInput(g_MAX_RECENT_INPUT_COUNT) As clsRecentInput

    Public Sub AddArray(ByVal intIndex As Integer, ByVal strText As String)

        ' boundary check
        If intIndex < 0 Or intIndex > g_MAX_RECENT_INPUT_COUNT - 1 Then
            DebMsg(Me, "AddByIndex : intIndex=" & intIndex & " は不正。")
            Exit Sub
        End If

        ' already registration
        Dim Target As clsRecentInput = m_arrRecentInput(intIndex)
        If Target Is Nothing = False Then
            DebMsg(Me, "AddByIndex : intIndex=" & intIndex & " - " & m_arrRecentInput(intIndex).ToString & " を上書きします。")
        End If

        m_arrRecentInput(intIndex) = New clsRecentInput(strText)

    End Sub

    ''' <summary>
    ''' Empty slots are skipped and the list is not cleared first, so the filled slots are appended
    ''' to whatever it already holds.
    ''' </summary>
    Public Sub MakeDictionary()

        For Each Target As clsRecentInput In m_arrRecentInput
            If (Target Is Nothing) = True Then
                Continue For
            End If
            m_lstRecentInput.Add(Target)
        Next

    End Sub

    Public Sub Add(ByVal strText As String, Optional ByVal blnInitMode As Boolean = False)

        Dim strUpper As String = UCase(strText)

        ' Init mode appends at the end without a duplicate check and without raising Modified.
        If blnInitMode = True Then
            ' normal
            m_lstRecentInput.Add(New clsRecentInput(strText))
            RemoveTail()
            Exit Sub
        End If

        ' order of input data
        For i As Integer = 0 To m_lstRecentInput.Count - 1
            ' For example, with ["Foo","bar"], Add("BAR") removes "bar" and then inserts "BAR" at
            ' the front, giving ["BAR","Foo"].
            If m_lstRecentInput(i).strUpperText = strUpper Then
                m_lstRecentInput.RemoveAt(i)
                Exit For
            End If
        Next

        m_lstRecentInput.Insert(0, New clsRecentInput(strText))
        RemoveTail()

        RaiseEvent Modified(Me, EventArgs.Empty)

    End Sub

    Private Sub RemoveTail()
        ' Drops the oldest entries from the end until at most 10 remain.
        While (m_lstRecentInput.Count > g_MAX_RECENT_INPUT_COUNT)
            DebPri(Me, "RemoveTail : " & m_lstRecentInput(m_lstRecentInput.Count - 1).ToString & " を除去。")
            m_lstRecentInput.RemoveAt(m_lstRecentInput.Count - 1)
        End While
    End Sub

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return m_lstRecentInput.GetEnumerator
    End Function

End Class

''' <summary>
''' Two string-keyed lookup tables that drop duplicate entries: asDicString maps each key to a
''' single value, and asDicStrings maps each key to a list of distinct values that is created on
''' first use. Reading an absent key returns an empty result instead of throwing. Duplicate adds are
''' reported through a debug message, except in Add_bn.
''' </summary>
Public Class asDicString
    Private m_dicString As Dictionary(Of String, String)

    Public Sub New()
        m_dicString = New Dictionary(Of String, String)
    End Sub

    Public Sub Add(ByVal strKey As String, ByVal strValue As String)
        ' A second Add for an existing key keeps the first value and only reports the new one;
        ' Add("A","1") then Add("A","2") leaves "1".
        If m_dicString.ContainsKey(strKey) Then
            Dim strOldvalue As String = m_dicString(strKey)
            Dim strError As String = "Add : Key " & strKey & " is already exist in m_dicString" & vbCrLf _
                & " Old Value=" & strOldvalue & ", New Value=" & strValue

            mMessage.DebMsg(Me, strError)
        Else
            m_dicString.Add(strKey, strValue)
        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal strKey As String) As String
        Get
            ' A missing key yields an empty string, so callers cannot tell an absent key from a
            ' stored empty value.
            If m_dicString.ContainsKey(strKey) Then
                Return m_dicString(strKey)
            Else
                Return ""
            End If
        End Get
    End Property
End Class

Public Class asDicStrings
    Private m_dicStrings As Dictionary(Of String, List(Of String))

    Public Sub New()
        m_dicStrings = New Dictionary(Of String, List(Of String))
    End Sub

    Public Sub Add(ByVal strKey As String, ByVal strValue As String)
        Dim slist As List(Of String)
        If m_dicStrings.ContainsKey(strKey) Then
            slist = m_dicStrings(strKey)
        Else
            slist = New List(Of String)
            m_dicStrings.Add(strKey, slist)
        End If

        If slist.Contains(strValue) Then
            mMessage.DebMsg(Me, "Add : strValue=" & strValue & " は既登録。")
        Else
            slist.Add(strValue)
        End If
    End Sub
    ''' <summary>
    ''' Behaves like Add, but a repeated value is skipped silently.
    ''' </summary>
    Public Sub Add_bn(ByVal strKey As String, ByVal strValue As String) 'by name String
        Dim slist As List(Of String)
        If m_dicStrings.ContainsKey(strKey) Then
            slist = m_dicStrings(strKey)
        Else
            slist = New List(Of String)
            m_dicStrings.Add(strKey, slist)
        End If

        If slist.Contains(strValue) Then
        Else
            slist.Add(strValue)
        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal strKey As String) As List(Of String)
        Get
            If m_dicStrings.ContainsKey(strKey) Then
                Return m_dicStrings(strKey)
            Else
                ' The empty list for a missing key is not stored, so adding to it is lost; an
                ' existing key returns the live stored list.
                Return New List(Of String)
            End If
        End Get
    End Property
End Class

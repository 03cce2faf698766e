' Keeps an ordered set of named sub-lists, each with a visibility flag, and reports visibility
' changes through the Changed event using the sub-list's position. Subclass constructors register
' names through AddSubList, and every sub-list starts hidden. Callers then switch sub-lists with
' ChangeVisible and read them back as a list or as a comma-separated string of visible names. The
' event index and the string both follow the dictionary's enumeration order.
Option Explicit On
Option Strict On
Imports System

Public Class SubListInfoChangedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Zero-based position of the changed entry in the dictionary's enumeration order.
    ''' </summary>
    Public intSubListIndex As Integer
    Public blnVisible As Boolean

    Public Sub New(ByVal intSubListIndex As Integer, ByVal blnVisible As Boolean)

        '値を保持する
        Me.intSubListIndex = intSubListIndex
        Me.blnVisible = blnVisible

    End Sub

End Class

Public Class clsSubListInfo

    Public strName As String
    Public blnVisible As Boolean

    ''' <summary>
    ''' Visibility defaults to True here, but AddSubList always passes False.
    ''' </summary>
    Public Sub New(ByVal p_strName As String, Optional ByVal p_blnVisible As Boolean = True)

        strName = p_strName
        blnVisible = p_blnVisible

    End Sub

End Class

Public Class clsSubListInfos

    Public Event Changed(ByVal sender As Object, ByVal e As SubListInfoChangedEventArgs)

    'フィールドリスト
    Protected m_dicSubListInfo As New Dictionary(Of String, clsSubListInfo)

    '列追加
    Protected Sub AddSubList(ByVal strName As String)

        ' The count is checked before adding, so up to gintMaxSubListCnt + 1 entries can be
        ' stored; any later call only logs.
        If m_dicSubListInfo.Count > gintMaxSubListCnt Then
            DebMsg(Me, "Add : m_dicSubListInfo.Count=" & m_dicSubListInfo.Count & " の値が " & gintMaxSubListCnt & " を越えています。")
            Exit Sub
        End If

        ' Dictionary.Add throws if the same name is registered twice.
        m_dicSubListInfo.Add(strName, New clsSubListInfo(strName, False))

    End Sub

    ''' <summary>
    ''' The new list holds the same clsSubListInfo objects, so setting blnVisible through it changes
    ''' this set without raising Changed.
    ''' </summary>
    Public Function GetList() As List(Of clsSubListInfo)

        Dim lisSubListInfo As New List(Of clsSubListInfo)

        For Each objKvp In m_dicSubListInfo

            lisSubListInfo.Add(objKvp.Value)

        Next

        Return lisSubListInfo

    End Function

    '列表示設定を変更
    Public Function ChangeVisible(ByVal strName As String, ByVal blnVisible As Boolean) As Integer

        ' Unknown names return -1. A return of 0 means the flag either changed or already matched.
        If m_dicSubListInfo.ContainsKey(strName) = False Then
            DebMsg(Me, "ChangeVisible :strName=" & strName & " Not Found.")
            Return -1
        End If

        Dim objSubListInfo As clsSubListInfo = Nothing
        Dim intSubListIndex As Integer = 0
        Dim blnFound As Boolean = False
        ' The loop counts entries to find the position for the event, because the dictionary
        ' cannot give a position by key. In the Book set, Format is reached at index 3.
        For Each objKvp In m_dicSubListInfo

            objSubListInfo = objKvp.Value

            If objSubListInfo.strName = strName Then
                ' No event is raised when the flag already has the requested value.
                If objSubListInfo.blnVisible = blnVisible Then
                    DebMsg(Me, "ChangeVisible : strName=" & strName & " は " & blnVisible & "です。")
                    Return 0
                End If
                blnFound = True
                Exit For
            End If

            intSubListIndex += 1
        Next

        If blnFound = False Then
            DebMsg(Me, "ChangeVisible : strColumnName=" & strName & " not found.")
            Return -1
        End If

        objSubListInfo.blnVisible = blnVisible

        ' Listeners receive only the index and the new flag, not the name.
        RaiseEvent Changed(Me, New SubListInfoChangedEventArgs(intSubListIndex:=intSubListIndex, blnVisible:=blnVisible))
        Return 0

    End Function

    '表示するリストをカンマ区切りで取得
    Public Function GetCommaSeparatedVisibleList() As String

        ' Returns an empty string when nothing is visible. With only Author and Format visible in
        ' the Book set, the result is "Author,Format".
        Dim strRet As String = ""

        For Each objKvp In m_dicSubListInfo

            If objKvp.Value.blnVisible Then

                ' A comma is added only after the first name, so the string never starts with a
                ' separator.
                If Len(strRet) > 0 Then
                    strRet &= ","
                End If

                strRet &= objKvp.Key

            End If

        Next

        Return strRet

    End Function

End Class

Public Class clsSubListInfosBook
    Inherits clsSubListInfos

    ''' <summary>
    ''' Registers seven entries, which is within the AddSubList limit.
    ''' </summary>
    Public Sub New()

        '使用フィールド追加
        AddSubList("Author")
        AddSubList("Publisher")
        AddSubList("Binding")
        AddSubList("Format")
        AddSubList("Subject")
        AddSubList("BrowseNode")
        AddSubList("Reviewer")          'レビューアのみでもってるプロパティは最後に記述すること

    End Sub

End Class

Public Class clsSubListInfosCD
    Inherits clsSubListInfos

    Public Sub New()

        '使用フィールド追加
        AddSubList("Artist")
        AddSubList("Label")
        AddSubList("Binding")
        AddSubList("Format")
        AddSubList("BrowseNode")
        AddSubList("Reviewer")          'レビューアのみでもってるプロパティは最後に記述すること

    End Sub

End Class

Public Class clsSubListInfosVideo
    Inherits clsSubListInfos

    Public Sub New()

        '使用フィールド追加
        AddSubList("Director")
        AddSubList("Actor")
        AddSubList("Binding")
        AddSubList("Publisher")
        AddSubList("Format")
        AddSubList("BrowseNode")
        AddSubList("Reviewer")          'レビューアのみでもってるプロパティは最後に記述すること

    End Sub

End Class

' Holds one shared instance per item category, keyed by name. Init_ItemInfo builds the instances
' and must run before any lookup. Unknown names in GetItemInfo fall back to the Any entry.
Option Explicit On
Option Strict On
Imports System

Module mItemInfo

    Public Const gintMaxSubListCnt As Integer = 7

    Private m_dicItemInfo As New Dictionary(Of String, clsItemInfo)

    Public Sub Init_ItemInfo()

        ' Calling Init_ItemInfo a second time throws, because Dictionary.Add rejects the keys
        ' already present.
        m_dicItemInfo.Add("Book", New clsItemBook)
        m_dicItemInfo.Add("CD", New clsItemCD)
        m_dicItemInfo.Add("Video", New clsItemVideo)
        m_dicItemInfo.Add("Any", New clsItemAny)
        m_dicItemInfo.Add("Null", New clsItemNull)

    End Sub

    Public Function GetAllItemInfos() As Dictionary(Of String, clsItemInfo).ValueCollection

        Return m_dicItemInfo.Values

    End Function

    Public Function GetItemInfo(ByVal strItem As String) As clsItemInfo

        If m_dicItemInfo.ContainsKey(strItem) Then
            Return m_dicItemInfo(strItem)
        End If

        DebMsg("GetItemInfo : strItem=" & strItem & " 未対応。")
        ' If Init_ItemInfo has not yet run, this fallback lookup throws KeyNotFoundException.
        Return m_dicItemInfo("Any")

    End Function

End Module

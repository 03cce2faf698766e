' Mediates drag and drop whose payload is text of the form key|value. isAllowDrop checks the key
' against clsDnDAllowTable, and GetString and GetStringList read the value. Whole items are not
' put in the data. Instead SetItem parks one clsItem here and returns a random key for the drag
' text. GetItem and the "Item" case of GetStringList hand the item back only when that key
' matches, and ClearItem forgets it.
Imports System.Windows.Forms
Imports System.Collections.Generic

Public Class clsDnDMediator
    Private m_oDnDAllowTbl As New clsDnDAllowTable
    Private m_strText As String
    Private m_oItem As clsItem
    Private m_strItemKey As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Malformed text leaves the source key empty, and no table entry lists an empty key, so such a
    ''' drop is refused.
    ''' </summary>
    Public Function isAllowDrop(ByVal strDestKey As String, ByVal oData As IDataObject) As Boolean
        Dim strText As String = oData.GetData(DataFormats.Text)
        Dim strSrcKey As String = ""
        Dim strValue As String = ""
        SpilitKeyAndValue(strText, strSrcKey, strValue)
        Return m_oDnDAllowTbl.isAllowDrop(strSrcKey, strDestKey)
    End Function

    Private Sub print_format(ByVal oData As IDataObject)
        Dim str As String = ""
        Dim fmt As String
        For Each fmt In oData.GetFormats
            If Len(str) > 0 Then
                str = str + ", "
            End If
            str = str + fmt
        Next
        mMessage.DebPri(Me, "print_format : " + str)
    End Sub


    Public Sub ClearItem()
        m_strText = ""
        m_strItemKey = ""
        m_oItem = Nothing
    End Sub

    Public Function SetItem(ByVal oItem As clsItem) As String
        m_oItem = oItem
        Randomize()
        ' Rnd lies in [0, 1), so the key is Int of a value in [1001, 10000), which gives 1001 to
        ' 9999. Each call replaces the parked item, so only the most recent one can be fetched.
        m_strItemKey = CStr(Int((9999 - 1000) * Rnd() + 1001))
        Return m_strItemKey
    End Function

    Private Function GetItem(ByVal strItemKey As String) As clsItem
        If strItemKey = m_strItemKey Then
            Return m_oItem
        Else
            mMessage.DebMsg(Me, "GetItem : Item Key is differ - strItemKey=" + strItemKey + _
                ", m_strItemKey" + m_strItemKey)
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Compares only the value part of the drag text with the stored key.
    ''' </summary>
    Public Function GetItem(ByVal oData As IDataObject) As clsItem
        Dim str As String = GetString(oData)
        Return GetItem(str)
    End Function

    Public Function GetStringList(ByVal oData As IDataObject, ByVal strKey As String) As List(Of String)
        Dim strText As String = oData.GetData(DataFormats.Text)
        Dim strDropKey As String = ""
        Dim strValue As String = ""
        SpilitKeyAndValue(strText, strDropKey, strValue)
        Select Case strDropKey
            Case "Item"
                Dim oItem As clsItem = GetItem(strValue)
                ' A stale or foreign key yields Nothing here, which becomes an empty list rather
                ' than an error.
                If oItem Is Nothing Then
                    Return New List(Of String)
                Else
                    Return oItem.GetValueByArray(strKey, True)
                End If
            ' Any other key stands for a plain value, which is returned as a one-element list.
            Case Else
                Dim lst As New List(Of String)
                lst.Add(strValue)
                Return lst
        End Select
    End Function

    Public Function GetString(ByVal oData As IDataObject) As String
        Dim strText As String = oData.GetData(DataFormats.Text)
        Dim strDropKey As String = ""
        Dim strValue As String = ""
        SpilitKeyAndValue(strText, strDropKey, strValue)
        Return strValue
    End Function

    Private Sub SpilitKeyAndValue(ByVal strText As String, _
    ByRef strKey As String, ByRef strValue As String)
        Dim strArray() As String
        Dim intUpper As Integer

        strKey = ""
        strValue = ""
        strArray = Split(strText, "|")
        intUpper = UBound(strArray)
        ' Exactly one "|" is required. "Author|Foo" gives key Author and value Foo, while "a|b|c"
        ' has upper bound 2 and leaves both empty.
        If intUpper <> 1 Then
            mMessage.DebPri(Me, _
            "SpilitKeyAndValue : Data Error. intUpper=" + CStr(intUpper))
            Exit Sub
        End If
        strKey = strArray(0)
        strValue = strArray(1)
    End Sub
End Class

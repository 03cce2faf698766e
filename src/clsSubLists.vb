''' <summary>
''' Holds one clsSubList for each entry of a clsSubListInfos, built in the constructor in the same
''' order, so list positions match the indexes carried by the infos' change events. AddItem hands
''' each item to every sub-list. When the infos raise Changed, the matching sub-list takes the new
''' visibility, and Changed is raised again for this class's listeners. If the visibility already
''' matches, the event is only logged and not passed on. Item returns Nothing for an index outside
''' the list.
''' </summary>
Public Class clsSubLists
    Implements System.Collections.IEnumerable

    Public Event Changed(ByVal sender As Object, ByVal e As SubListInfoChangedEventArgs)

    Private m_arrSubList As List(Of clsSubList)
    Private WithEvents m_oSubListInfos As clsSubListInfos

    Public Sub New(ByVal oSubListInfos As clsSubListInfos)
        m_oSubListInfos = oSubListInfos
        FactorySubList()
    End Sub

    Private Sub FactorySubList()
        m_arrSubList = New List(Of clsSubList)
        For Each oSubListInfo As clsSubListInfo In m_oSubListInfos.GetList
            m_arrSubList.Add(New clsSubList(oSubListInfo.strName, oSubListInfo.blnVisible))
        Next
    End Sub

    Public Sub AddItem(ByVal oItem As clsItem)
        Dim oSubList As clsSubList
        For Each oSubList In m_arrSubList
            oSubList.AddItemData(oItem)
        Next
    End Sub

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = m_arrSubList.GetEnumerator
    End Function

    Public Function Item(ByVal intIndex As Integer) As clsSubList
        If intIndex < 0 Or intIndex >= m_arrSubList.Count Then
            DebMsg(Me, "Item : intIndex=" & intIndex)
            Return Nothing
        Else
            Return m_arrSubList(intIndex)
        End If
    End Function

    Public Function Count() As Integer
        Return m_arrSubList.Count
    End Function

    Private Sub m_oSubListInfos_Changed(ByVal sender As Object, ByVal e As SubListInfoChangedEventArgs) Handles m_oSubListInfos.Changed
        If m_arrSubList(e.intSubListIndex).blnVisible = e.blnVisible Then
            DebMsg(Me, "m_oSubListInfos_Changed : e.intIndex=" & e.intSubListIndex & " は " & e.blnVisible & " です。")
        Else
            m_arrSubList(e.intSubListIndex).blnVisible = e.blnVisible
            RaiseEvent Changed(Me, e)
        End If
    End Sub

End Class

''' <summary>
''' Runs clsCompareList on the list views of two views and discards its success result.
''' </summary>
Module mCompareList

    Public Sub CompareList(ByVal view1 As clsViewList, ByVal view2 As clsViewList)
        Dim clist As New clsCompareList(view1.LV, view2.LV)
        clist.compare()
    End Sub


End Module

' Shows the current view's search parameters in a message box, and formats lists of terms joined
' by "and" or "or". `ShowInfo` reads `clview.si` and returns without any message when there is no
' search yet. `EditArray` skips empty entries and joins the rest through `AddString`.
Option Explicit On
Option Strict On


Module mShowInfo
    Public Sub ShowInfo()
        Dim si As clsSearchInfo = clview.si
        If si Is Nothing Then
            Exit Sub
        End If
        Dim strInfo As String = ""


        strInfo &= ShowInfo_SearchParam(si.sp)
        UsrMsg(strInfo)
    End Sub

    Private Function ShowInfo_SearchParam(sp As clsSearchParamItem) As String
        Dim strInfo As String = ""
        strInfo &= "** Search Parameter **" & vbCrLf
        strInfo &= sp.GetInfo() & vbCrLf
        Return strInfo
    End Function

    Private Function ShowInfo_FilterParam(view As clsViewList) As String
        Dim strInfo As String = ""
        strInfo &= "** Filter Parameter **" & vbCrLf
        strInfo &= view.oFilter1.GetInfo()
        strInfo &= view.oFilter2.GetInfo()

        Dim sl As clsSubList
        ' Only sub-lists with something checked add a line, in the form `key : info`.
        For Each sl In view.si.oSubLists
            Dim strSubInfo As String = sl.CheckedInfo()
            If Len(strSubInfo) > 0 Then
                strInfo &= sl.strKey & " : " & strSubInfo & vbCrLf
            End If
        Next
        Return strInfo
    End Function


    ''' <summary>
    ''' Example: `{"a", "", "b"}` with `blnAnd` True gives "a", a line break, then "and : b". An
    ''' array with no elements skips the loop and returns "".
    ''' </summary>
    Public Function EditArray(arr() As String, blnAnd As Boolean) As String
        Dim strResult As String = ""
        Dim i As Integer
        For i = LBound(arr) To UBound(arr)
            If Len(arr(i)) > 0 Then
                strResult = AddString(strResult, arr(i), blnAnd)
            End If
        Next i
        Return strResult
    End Function

    Public Function AddString(strBuf As String, strAdd As String, blnAnd As Boolean) As String
        ' The first piece has no operator; each later piece goes on a new line that starts with
        ' the operator.
        If Len(strBuf) > 0 Then
            Dim strOp As String
            If blnAnd Then
                strOp = "and :"
            Else
                strOp = "or :"
            End If
            strBuf = strBuf & vbCrLf & strOp & " " & strAdd
        Else
            strBuf = strAdd
        End If
        Return strBuf
    End Function
End Module

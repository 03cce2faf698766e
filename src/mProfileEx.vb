''' <summary>
''' Joins the strings with commas and no spaces; for example, {"a","b","c"} gives "a,b,c", and an
''' empty list gives "".
''' </summary>
Module mProfileEx

    Function EditProfile(ByVal lstColumn As List(Of String)) As String
        Dim strSeparatedList As String = ""

        Dim i As Integer
        For i = 0 To lstColumn.Count - 1
            strSeparatedList &= lstColumn(i)
            If i < lstColumn.Count - 1 Then ' 最後の項目以外の場合
                strSeparatedList &= ","
            End If
        Next

        Return strSeparatedList
    End Function

End Module

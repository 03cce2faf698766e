' Tests for a substring while ignoring case, by upper-casing both strings before `InStr`; an empty
' search string matches any target, because `InStr` then returns 1.
Option Explicit On
Option Strict On

Module mSearchString
    Public Function SearchString(strTarget As String, strSearch As String) As Boolean
        Dim ucstrTarget As String = UCase(strTarget)
        Dim ucstrSearch As String = UCase(strSearch)
        If InStr(ucstrTarget, ucstrSearch) > 0 Then
            Return True
        End If
        Return False
    End Function
End Module

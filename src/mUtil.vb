' Helper functions for timing, safe number parsing and HTML line breaks. `GetCpuTime` masks
' `Environment.TickCount` so the result is never negative, even after the counter wraps. `Cint2`
' turns empty or unparsable text into 0 instead of raising an error. `CleanupHtmlText` turns
' paragraph and break tags into CRLF, and `AlterHtmlText` turns CRLF back into `<br>`.
Option Explicit On
Option Strict On

Imports System.Web


Module mUtil
    Public Function GetCpuTimeWin32() As Integer
        Dim intCpuTime As Integer = GetTickCount()
        DebPri("GetCpuTimeWin32 : intCpuTime=" & intCpuTime)
        Return intCpuTime
    End Function
    Public Function GetCpuTime() As Integer
        ' Clearing the sign bit keeps the value non-negative after `TickCount` wraps; for example
        ' -5 becomes 2147483643.
        Dim intCpuTime As Integer = Environment.TickCount() And Integer.MaxValue
        DebPri("GetCpuTimeNet : intCpuTime=" & intCpuTime)
        Return intCpuTime
    End Function

    Public Function Cint2(strValue As String) As Integer
        If Len(strValue) <= 0 Then
            Return 0
        End If
        Dim intValue As Integer = 0
        ' Any conversion error jumps to L0, so text such as "abc" gives 0; `CInt` rounds fractions
        ' to the nearest even number, so "2.5" gives 2.
        On Error GoTo L0
        intValue = CInt(strValue)
        Return intValue
L0:
        DebMsg("Cint2 : " & Err.Description)
        Return 0
    End Function

    'デバッグ用
    Public Sub ShowColumnInfo(LV As ListView, intColumnIndex As Integer)
        With LV.Columns(intColumnIndex)
            Dim s As String = String.Format("Column Name={0}, Width={1}", .Name, .Width)
            DebMsg(s)
        End With
    End Sub


    Public Function CleanupHtmlText(ByVal strHtmlText As String) As String
        Dim strText As String = strHtmlText
        ' `Replace` compares with case, so upper-case tags such as `<BR>` are left as they are.
        strText = Replace(strText, "<p>", vbCrLf)
        strText = Replace(strText, "<br />", vbCrLf)
        strText = Replace(strText, "<br>", vbCrLf)
        Return strText
    End Function

    Public Function AlterHtmlText(ByVal strHtmlText As String) As String
        Dim strText As String = strHtmlText
        ' Does not restore `<p>`: text that went through `CleanupHtmlText` comes back with `<br>`
        ' wherever there was a paragraph tag.
        strText = Replace(strText, vbCrLf, "<br>")
        Return strText
    End Function

End Module

''' <summary>
''' Base for review types: holds the review body text and requires a GetValue that maps display keys
''' to strings. EditContent returns the given header, then a dashed rule line and CRLF, then the
''' body; for example, "Source: X" + CRLF + dashes + CRLF + body.
''' </summary>
Public MustInherit Class clsReview
    Implements IDataSource

    Protected p_strContent As String

    Public MustOverride Function GetValue(ByVal strKey As String) As String Implements IDataSource.GetValue

    Protected Function EditContent(ByVal strHeader As String) As String
        Dim strValue As String = ""
        strValue += strHeader
        strValue += "------------------------------------------------" + vbCrLf
        strValue += p_strContent
        Return strValue
    End Function

End Class

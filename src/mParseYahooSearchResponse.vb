' Checks that a search response's root element is ResultSet and returns its totalResultsAvailable
' attribute, converted by mUtil.Cint2. If the root is missing or has a different name, it shows a
' user message and returns -1 instead of a count.
Imports System.Xml

Module mParseYahooSearchResponse

    Function ParseYahooSearchResponse(ByVal doc As XmlDocument) As Integer

        Dim intTotalResultsAvailable As Integer

        Dim root As XmlElement
        root = doc.DocumentElement

        If root Is Nothing Then
            mMessage.UsrMsg("ParseYahooSearchResponse : Root Document is nothing.")
            Return -1
        End If

        If root.Name <> "ResultSet" Then
            mMessage.UsrMsg("ParseYahooSearchResponse : エラー - root.Name=" & root.Name)
            Return -1
        End If

        intTotalResultsAvailable = mUtil.Cint2(root.GetAttribute("totalResultsAvailable"))
        Return intTotalResultsAvailable
    End Function

End Module

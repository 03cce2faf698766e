' Fetches a URL as an XML document through clsWebRequest, logging the URL first. A Nothing from
' DoIt is passed straight through, and OnDoWork treats it as a request error.
Imports System.Xml

Module mWebRequest_New

    Public Function DoWebRequest(ByVal strUrl As String) As XmlDocument

        mMessage.DebPri("DoWebRequest : strUrl=" & strUrl)

        Dim objWebRequest As New clsWebRequest(strUrl)
        Dim xdoc As XmlDocument = objWebRequest.DoIt()

        If xdoc Is Nothing Then
            Return Nothing
        End If

        Return xdoc

    End Function

End Module

Imports System.Net
Imports System.Xml
Imports System.IO

''' <summary>
''' Fetches the stored URL and parses the reply body as XML. DoIt builds a fresh request on each
''' call and returns the loaded document, or returns Nothing after reporting the error through
''' mMessage.UsrMsg. Any response it obtained is closed on both paths.
''' </summary>
Public Class clsWebRequest

    Dim m_strUrl As String

    Public Sub New(ByVal strUrl As String)
        m_strUrl = strUrl
    End Sub

    Public Function DoIt() As System.Xml.XmlDocument
        Dim objRequest As WebRequest
        Dim objResponse As WebResponse = Nothing
        Dim stdrsp As Stream

        objRequest = WebRequest.Create(m_strUrl)
        Dim xdoc As New XmlDocument()
        ' With no resolver, DTDs and external entities referenced by the reply are not fetched.
        xdoc.XmlResolver = Nothing
        Try
            objResponse = objRequest.GetResponse()
            stdrsp = objResponse.GetResponseStream()
            xdoc.Load(stdrsp)
        Catch ex As WebException
            xdoc = Nothing
            mMessage.UsrMsg(ex.Status & " : " & ex.Message)
        Catch ex As Exception
            xdoc = Nothing
            mMessage.UsrMsg("ex.Data. : " & ex.Message)
        Finally
            ' If GetResponse throws, objResponse is never assigned and stays Nothing, so this
            ' check is needed.
            If objResponse IsNot Nothing Then
                objResponse.Close()
            End If
        End Try

        Return xdoc
    End Function

End Class

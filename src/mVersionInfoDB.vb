' Downloads the version information file info.xml from the home page location and keeps the parsed
' clsVersionInfoDB for later calls. GetVersionInfoDB builds the URL, and LoadInfofile fetches and
' parses it. Any network or parse error yields Nothing. A failed load is not stored, so the next
' call tries the download again.
Imports System.IO
Imports System.Net
Imports System.Xml

''' ------------------------------------------------------------------
''' <version>1.7.0m</version>
''' <date> 9/12/2006 </date>
''' <history>
''' </history>
''' ------------------------------------------------------------------
Module mVersionInfoDB

#Region "Module Member"
    Private Const m_VersionInfoFilename As String = "info.xml"
    ''' <summary>
    ''' Set only after a successful parse, so a Nothing here means no load has succeeded yet.
    ''' </summary>
    Private m_infoDB As clsVersionInfoDB = Nothing
#End Region

    Public Function GetVersionInfoDB() As clsVersionInfoDB
        Dim strInfofileUrl As String
        Dim oDoc As XmlDocument

        ' 取得済みならそれを返す
        If m_infoDB IsNot Nothing Then
            Return m_infoDB
        End If

        ' 非取得なら
        strInfofileUrl = GetHomePageLocationUrl() & m_VersionInfoFilename
        oDoc = LoadInfofile(strInfofileUrl)

        ' エラーなら
        If oDoc Is Nothing Then
            ' Nothing here lets VersionCheck report the file as unreachable with result 2.
            Return Nothing
        End If

        m_infoDB = New clsVersionInfoDB(oDoc)

        Return m_infoDB
    End Function

    Private Function LoadInfofile(ByVal strInfofileUrl As String) As XmlDocument
        Dim oRequest As WebRequest
        Dim oResponse As WebResponse = Nothing
        Dim oDoc As XmlDocument
        Dim oStream As Stream

        oRequest = WebRequest.Create(strInfofileUrl)

        oDoc = New XmlDocument
        ' With no resolver, the parser does not fetch external DTDs or entities that the
        ' downloaded file refers to.
        oDoc.XmlResolver = Nothing

        Try
            oResponse = oRequest.GetResponse()
            oStream = oResponse.GetResponseStream()
            oDoc.Load(oStream)
        Catch ex As WebException
            ' A WebException logs its status code as well as its message.
            oDoc = Nothing
            DebMsg("LoadInfofile : " & ex.Status & " : " & ex.Message)
        Catch ex As Exception
            oDoc = Nothing
            DebMsg("LoadInfofile : ex.Data. : " & ex.Message)
        Finally
            ' The response is closed after both success and failure; it stays Nothing if
            ' GetResponse threw.
            If oResponse IsNot Nothing Then
                oResponse.Close()
            End If
        End Try
        Return oDoc

    End Function

End Module

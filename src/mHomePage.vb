' Holds the application's home page address and opens it with the system's default handler,
' through `StartProcessByFile`.
Option Explicit On

Module mHomePage
    Private Const m_strHomePageUrl As String = "http://homepage.example/AmazonBCVSearch/"
    Public Sub BrowseHomepage()
        StartProcessByFile(m_strHomePageUrl)
    End Sub
    Public Function GetHomePageLocationUrl() As String
        Return m_strHomePageUrl
    End Function
End Module

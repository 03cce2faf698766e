' Loads an HTML page in one shared WebBrowser, created on first use, and passes the finished
' document to a callback. GetHtmlDocument stores the callback and target URI, then navigates.
' DocumentCompletedFunc ignores completions for other paths and any repeat completions, so the
' callback runs at most once per navigation. Only one request is tracked at a time, and a new call
' replaces the pending callback and URI.
Option Strict On
Module mReviewIFrameHelper
	Private m_browser As WebBrowser
	Private m_blnInitialized As Boolean = False
	Private m_uri As Uri
	Private m_intCountDocumentCompletedFunc As Integer
	Public Delegate Sub GetHtmlDocument_callback(param As HtmlDocument)
	Private m_callback As GetHtmlDocument_callback

	Public Sub GetHtmlDocument(strUrl As String, callback As GetHtmlDocument_callback)
		If m_blnInitialized = False Then
			Init_WebBrowser()
		End If
		' Resetting the counter lets the first completion of this navigation through.
		m_intCountDocumentCompletedFunc = 0
		m_callback = callback
		Try
			m_uri = New Uri(strUrl)
			m_browser.Navigate(m_uri)
		Catch ex As Exception
			UsrMsg("GetHtmlDocument : " + ex.Message)
		End Try
	End Sub

	Private Sub DocumentCompletedFunc(sender As Object, e As WebBrowserDocumentCompletedEventArgs)
		If e.Url.AbsolutePath <> m_uri.AbsolutePath Then Return
		m_intCountDocumentCompletedFunc += 1
		If m_intCountDocumentCompletedFunc > 1 Then
			DebMsg("DocumentCompletedFunc : m_intCountDocumentCompletedFunc=" & m_intCountDocumentCompletedFunc)
			Return
		End If
		Dim doc As HtmlDocument = m_browser.Document
		m_callback(doc)
	End Sub

	Public Sub Init_WebBrowser()
		If m_blnInitialized Then
			DebMsg("Init_WebBrowser : WebBrowserは初期化されています。")
			Return
		End If
		m_browser = New WebBrowser
		AddHandler m_browser.DocumentCompleted, AddressOf DocumentCompletedFunc
		m_blnInitialized = True
	End Sub

End Module

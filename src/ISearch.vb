' A paged search that builds its request URL, takes each received XmlDocument or an error, and
' reports its pages and status.
Imports System.Xml

Public Interface ISearch
    Function MakeRequestUrl() As String
    Sub Progress(ByVal xmldoc As XmlDocument)
    Sub ErrorOccured()
    Function Info() As String
    Function TotalPages() As Integer
    Function ReceivedPages() As Integer
    ReadOnly Property enumStatus As SearchStatus
End Interface

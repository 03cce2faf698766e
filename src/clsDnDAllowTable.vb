' Decides which kinds of dragged data a drop target accepts, using a table from each destination
' key to the source keys it allows. The constructor fills the table once. isAllowDrop answers
' False for any destination that is not in the table.
Imports System.Collections.Generic

Public Class clsDnDAllowTable
    Private m_dicAllowTbl As New Dictionary(Of String, String())

    Public Sub New()
        DefaultFactory("Keywords", "Author", "Artist", "Director", "Actor")
        DefaultFactory("Author")
        DefaultFactory("Artist")
        DefaultFactory("Director")
        DefaultFactory("Actor")
        DefaultFactory("Title")
        DefaultFactory("Track")
        DefaultFactory("Publisher")
        DefaultFactory("Label")
        DefaultFactory("BrowseNode")
        DefaultFactory("Subject")
        DefaultFactory("Binding")
        DefaultFactory("Format")
        DefaultFactory("ReviewInfo")
        SingleFactory("ReviewerInfo", "Reviewer")
        DefaultFactory("ItemInfo")
    End Sub

    ''' <summary>
    ''' Lets a destination take its own key, "Item" and any extra keys. Example: "Keywords" with
    ''' four extras gives {"Keywords", "Item", "Author", "Artist", "Director", "Actor"}, with pos at
    ''' 2 and ReDim raising the upper bound to 5.
    ''' </summary>
    Private Sub DefaultFactory(ByVal strKey As String, ByVal ParamArray args() As String)
        Dim array() As String = {strKey, "Item"}
        ' すべてに"Item"があればうまくいくんだけどね
        If args.Length > 0 Then
            Dim pos As Integer = array.Length
            ReDim Preserve array(array.Length + args.Length - 1)
            For i As Integer = 0 To args.Length - 1
                array(i + pos) = args(i)
            Next
        End If
        ' Dictionary.Add throws on a repeated key, so each destination can be registered only
        ' once.
        m_dicAllowTbl.Add(strKey, array)
    End Sub

    ''' <summary>
    ''' Unlike DefaultFactory, the destination accepts only strValue, not its own key and not
    ''' "Item".
    ''' </summary>
    Private Sub SingleFactory(ByVal strKey As String, ByVal strValue As String)
        Dim array() As String = {strValue}
        m_dicAllowTbl.Add(strKey, array)
    End Sub

    Public Function isAllowDrop(ByVal strSrcKey As String, ByVal strDestKey As String) As Boolean
        If m_dicAllowTbl.ContainsKey(strDestKey) = False Then
            Return False
        Else
            Dim arrKeys() As String = m_dicAllowTbl(strDestKey)
            If Array.IndexOf(arrKeys, strSrcKey) > -1 Then
                Return True
            End If
        End If
        Return False
    End Function
End Class

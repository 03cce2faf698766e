''' <summary>
''' Collects the tracks of an item from an XML Tracks element and answers title searches over them.
''' ParseXml walks the Disc children, numbering discs from 1 by position, and passes each one to
''' ParseXml_Disc. ParseXml_Disc numbers its Track children from 1 and stores one clsTrack per track
''' with its text, track number and disc number. Number attributes are only compared with these
''' positions, and mismatches are logged. The stored tracks are exposed through enumeration and
''' Count, and SongSearch tests titles against every track name.
''' </summary>
Public Class clsTracks
    Implements IEnumerable

    ''' <summary>
    ''' clsTrack objects in the order they were added or parsed; both Add and parsing append, and
    ''' nothing in this class clears the list.
    ''' </summary>
    Private m_arrTrack As ArrayList

    Public Sub New()
        m_arrTrack = New ArrayList
    End Sub

    Public Sub Add(strTrackame As String, intTrackNumber As Integer, intDiscNumber As Integer)
        m_arrTrack.Add(New clsTrack(strTrackame, intTrackNumber, intDiscNumber))
    End Sub

    Public Function Count() As Integer
        Return m_arrTrack.Count
    End Function

    ''' <summary>
    ''' Appends to the existing tracks instead of replacing them, so parsing the same node twice
    ''' doubles the list. Non-element nodes, such as whitespace or comments, and elements other than
    ''' Disc are logged and skipped.
    ''' </summary>
    Public Sub ParseXml(node As Xml.XmlNode)
        Dim nodeChild As Xml.XmlNode
        Dim intDiscNumber As Integer

        intDiscNumber = 0

        If node.Name <> "Tracks" Then
            DebMsg(Me, "ParseXml : node.Name=" & node.Name & " は不正。")
            Exit Sub
        End If

        For Each nodeChild In node.ChildNodes()
            Select Case nodeChild.NodeType
                Case Xml.XmlNodeType.Element
                    Select Case nodeChild.Name
                        Case "Disc"
                            ' Disc numbers come from position, so the third Disc element is disc 3
                            ' whatever its Number attribute says; a mismatch is only logged.
                            intDiscNumber += 1
                            ParseXml_Disc(nodeChild, intDiscNumber)
                            Dim strDiscNumber As String
                            strDiscNumber = GetNodeAttribute(nodeChild, "Number")
                            If Cint2(strDiscNumber) <> intDiscNumber Then
                                DebMsg(Me, "ParseXml : strDiscNumber=" & strDiscNumber & " は不正。")
                            End If
                        Case Else
                            DebMsg(Me, "ParseXml : " & nodeChild.Name & " 未対応")
                    End Select
                Case Else
                    DebMsg(Me, "ParseXml : Child Node Type is illegal - " & nodeChild.NodeType)
            End Select
        Next
    End Sub

    Public Sub ParseXml_Disc(node As Xml.XmlNode, intDiscNumber As Integer)
        Dim nodeChild As Xml.XmlNode
        Dim intTrackNumber As Integer

        If node.Name <> "Disc" Then
            DebMsg(Me, "ParseXml_Disc : node.Name=" & node.Name & " は不正。")
            Exit Sub
        End If

        ' Track numbering restarts at 1 for each disc.
        intTrackNumber = 0

        For Each nodeChild In node.ChildNodes()
            Select Case nodeChild.NodeType
                Case Xml.XmlNodeType.Element
                    Select Case nodeChild.Name
                        Case "Track"
                            intTrackNumber += 1
                            ' The track name is the element's whole inner text.
                            m_arrTrack.Add(New clsTrack(nodeChild.InnerText, intTrackNumber, intDiscNumber))
                            Dim strTrackNumber As String
                            strTrackNumber = GetNodeAttribute(nodeChild, "Number")
                            If Cint2(strTrackNumber) <> intTrackNumber Then
                                DebMsg(Me, "ParseXml_Disc : strTrackNumber=" & strTrackNumber & " は不正。")
                            End If
                        Case Else
                            DebMsg(Me, "ParseXml_Disc : " & nodeChild.Name & " 未対応")
                    End Select
                Case Else
                    DebMsg(Me, "ParseXml_Disc : Child Node Type is illegal - " & nodeChild.NodeType)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Yields the stored clsTrack objects, typed as Object, straight from the ArrayList's
    ''' enumerator.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Dim enumeratorTrack As System.Collections.IEnumerator = m_arrTrack.GetEnumerator()
        Return enumeratorTrack
    End Function

    ''' <summary>
    ''' Matches each title against every track name. With blnTrackAnd every title that is not blank
    ''' must match, and the first miss returns False; otherwise the first match returns True. An
    ''' empty title list returns False.
    ''' </summary>
    Public Function SongSearch(lstTitle As List(Of String), blnTrackAnd As Boolean) As Boolean
        Dim strTitle As String
        Dim intMatched As Integer

        If lstTitle.Count <= 0 Then
            DebMsg(Me, "SongSearch : lstTitle.Count=" & lstTitle.Count)
            Return False
        End If

        intMatched = 0

        For Each strTitle In lstTitle
            ' Blank titles are skipped in both modes. With blnTrackAnd and only blank titles, such
            ' as {"", ""}, intMatched stays 0 and the result is False.
            If Len(strTitle) <= 0 Then
                DebMsg(Me, "SongSearch : Len(strTitle)=" & Len(strTitle))
                Continue For
            End If

            If SongSearch_main(strTitle) Then
                intMatched += 1
                If blnTrackAnd Then
                    Continue For
                Else
                    Return True
                End If
            Else
                If blnTrackAnd Then
                    Return False
                End If
            End If
        Next

        If blnTrackAnd Then
            ' A miss has returned already, so every title that is not blank matched.
            If intMatched > 0 Then
                Return True
            Else
                Return False
            End If
        Else
            ' Reaching this point in OR mode means no title matched.
            If intMatched Then
                DebMsg(Me, "SongSearch : intMatched=" & intMatched)
            End If
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns True at the first track whose name SearchString accepts for strTitle; with no
    ''' tracks, the result is False.
    ''' </summary>
    Private Function SongSearch_main(strTitle As String) As Boolean
        Dim vTrack As Object

        For Each vTrack In m_arrTrack
            Dim oTrack As clsTrack = vTrack
            If SearchString(oTrack.strTrackame, strTitle) Then
                Return True
            End If
        Next

        Return False
    End Function
End Class

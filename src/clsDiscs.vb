' Parses a Tracks element into an ordered list of discs, each holding its own track list.
' clsDiscs_v1.ParseXml numbers its Disc children from 1 in document order and builds a clsDisc_v1
' for each. That constructor numbers its Track children the same way and adds each title to its
' track collection with the track and disc numbers. Number attributes in the XML are only compared
' with these positional numbers and logged when they differ; the positions are what get stored.
Imports System
Imports System.Xml

Public Class clsDisc_v1
    Private m_intDiscNumber As Integer
    ''' <summary>
    ''' Created with the object, so a rejected node still leaves an empty track collection.
    ''' </summary>
    Private m_oTracks As New clsTracks_v1

    Public Sub New(ByVal node As XmlNode, ByVal intDiscNumber As Integer)
        Dim intTrackNo As Integer = 0
        Dim strTrackNumber As String
        ' A node that is not Disc is rejected before any field is set, leaving the disc number at
        ' 0.
        If (node.Name <> "Disc") Then
            DebMsg(Me, "New : node.Name=" + node.Name + " は不正。")
            Return
        End If
        m_intDiscNumber = intDiscNumber
        Dim strDiscNumber As String = mParseHelper.GetNodeAttribute(node, "Number")
        ' The attribute is checked but not used; for example, the third Disc element with
        ' Number="5" still gets 3.
        If (Cint2(strDiscNumber) <> intDiscNumber) Then
            DebMsg(Me, "New : strDiscNumber=" + strDiscNumber + " は不正。")
        End If
        For Each e As XmlNode In node.ChildNodes
            Select Case e.NodeType
                Case XmlNodeType.Element
                    Select Case e.Name
                        Case "Track"
                            ' The counter is incremented before Add so the first track is 1.
                            intTrackNo += 1
                            m_oTracks.Add(e.InnerText, intTrackNo, intDiscNumber)
                            strTrackNumber = mParseHelper.GetNodeAttribute(e, "Number")
                            If (Cint2(strTrackNumber) <> intTrackNo) Then
                                DebMsg(Me, "New : strTrackNumber=" + strTrackNumber + " は不正。")
                            End If
                        Case Else
                            DebMsg(Me, "New : " + e.Name + " 未対応")
                    End Select
                Case Else
                    DebMsg(Me, "ParseXml_Disc : Child Node Type is illegal - " & e.NodeType)
            End Select
        Next
    End Sub

End Class
Public Class clsDiscs_v1
    Implements System.Collections.IEnumerable

    ''' <summary>
    ''' Holds clsDisc_v1 objects in document order; GetEnumerator yields them as untyped objects.
    ''' </summary>
    Private m_arrDisc As ArrayList

    Public Sub New()
        m_arrDisc = New ArrayList
    End Sub

    Public Sub ParseXml(ByVal node As XmlElement)
        Dim intDiscNo As Integer = 0
        ' Only a Tracks element is parsed; any other element leaves the list unchanged.
        If (node.Name <> "Tracks") Then
            DebMsg(Me, "ParseXml : node.Name=" + node.Name + " は不正。")
            Return
        End If
        For Each e As XmlNode In node.ChildNodes
            Select Case e.NodeType
                Case XmlNodeType.Element
                    Select Case e.Name
                        Case "Disc"
                            intDiscNo += 1
                            m_arrDisc.Add(New clsDisc_v1(e, intDiscNo))
                        Case Else
                            DebMsg(Me, "ParseXml : " + e.Name + " 未対応")
                    End Select
                Case Else
                    DebMsg(Me, "ParseXml : Child Node Type is illegal - " & e.NodeType)
            End Select
        Next
    End Sub

    Public Function Count() As Integer
        Return m_arrDisc.Count
    End Function

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Dim oEnum As System.Collections.IEnumerator
        oEnum = m_arrDisc.GetEnumerator
        Return oEnum
    End Function

End Class

' Indexes version records from an XML document in two lookup tables, one for application versions
' and one for DLL versions. The tables are filled from the Version and DllVersion children of
' /AmazonBCVSearch/Versions. A record's Number attribute may list several versions separated by
' "|", and the same record object is stored under each one. Lookups for an unknown version are
' logged and return Nothing.
Imports System.Xml

''' ------------------------------------------------------------------
''' <version>1.7.0m</version>
''' <date> 9/12/2006 </date>
''' <history></history>
''' ------------------------------------------------------------------
Public Class clsVersionInfoDB

    Private m_dicVersionInfo As Dictionary(Of String, clsVersionInfo)
    Private m_dicDllVersionInfo As Dictionary(Of String, clsVersionInfo)
    ''' <summary>
    ''' For example, Number "1.5.0|1.6.0" registers one record under both "1.5.0" and "1.6.0".
    ''' </summary>
    Private Const strSeparator As String = "|"

    Public Sub New(ByVal oDoc As XmlDocument)
        Dim xNodes As XmlNodeList
        Dim xPath As String
        Dim xNode As XmlNode
        Dim vi As clsVersionInfo

        Me.m_dicVersionInfo = New Dictionary(Of String, clsVersionInfo)
        Me.m_dicDllVersionInfo = New Dictionary(Of String, clsVersionInfo)

        ' The trailing * selects every element child; the Select Case below keeps only the two
        ' known names.
        xPath = "/AmazonBCVSearch/Versions/*"
        xNodes = oDoc.SelectNodes(xPath)

        For i As Integer = 0 To xNodes.Count - 1
            xNode = xNodes(i)
            Select Case xNode.Name
                Case "Version"
                    vi = New clsVersionInfo(xNode)
                    RegistVersions(vi.strVersion, vi, Me.m_dicVersionInfo)
                Case "DllVersion"
                    vi = New clsVersionInfo(xNode)
                    RegistVersions(vi.strVersion, vi, Me.m_dicDllVersionInfo)
                ' Other element names are logged and skipped without building a record.
                Case Else
                    DebMsg(Me, "New : node.Name=" & xNode.Name & " 未対応。")
            End Select
        Next i

    End Sub

    Private Sub RegistVersions(ByVal strVersions As String, ByVal oVersionInfo As clsVersionInfo, ByVal dic As Dictionary(Of String, clsVersionInfo))
        Dim strVers() As String
        Dim strVersion As String

        strVers = Split(strVersions, strSeparator)
        For Each strVersion In strVers
            ' The first registration wins; a later record naming the same version is logged and
            ' ignored.
            If dic.ContainsKey(strVersion) Then
                DebMsg("RegistVersions : strVersion=" & strVersion & " は既に登録されています。")
            Else
                dic.Add(strVersion, oVersionInfo)
            End If
        Next
    End Sub

    Public Function GetVersionInfo(ByVal strVersion As String) As clsVersionInfo
        If Me.m_dicVersionInfo.ContainsKey(strVersion) Then
            Return m_dicVersionInfo(strVersion)
        Else
            DebMsg("GetVersionInfo : strVersion=" & strVersion & " not found.")
        End If
        ' Reached only when the key is missing, so callers must check for Nothing.
        Return Nothing
    End Function

    Public Function GetDllVersionInfo(ByVal strDllVersion As String) As clsVersionInfo
        If Me.m_dicDllVersionInfo.ContainsKey(strDllVersion) Then
            Return m_dicDllVersionInfo(strDllVersion)
        Else
            DebMsg("DllVersion : strDllVersion=" & strDllVersion & " not found.")
        End If
        Return Nothing
    End Function


End Class

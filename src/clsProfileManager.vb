' Reads and writes INI-style profile sections through the CallGetPrivateProfileSection and
' CallWritePrivateProfile* wrappers. LoadSection creates a clsProfileSection, registers it by name
' and fills it with the key/value lines found in the file; GetProfileSection hands that object out
' later. Reads use the folder plus the input file name. Writes use the folder plus the output file
' name, which falls back to the input file. A whole section can be written from an IProfile's
' lines, or a single key can be written. Bad lines are reported through CommonErrorMessage, which
' prefixes the input file name.
Imports System.Runtime.InteropServices

Public Class clsProfileManager

    Dim m_strIniForder As String
    Dim m_strIniFileIn As String
    Dim m_strIniFileOut As String

    Dim m_dicSection As New Dictionary(Of String, clsProfileSection)

    ''' <summary>
    ''' The folder is joined to the file name by plain concatenation, so it has to end with a path
    ''' separator.
    ''' </summary>
    Sub New(ByVal strIniForder As String, ByVal strIniFileIn As String, Optional ByVal strIniFileOut As String = "")

        m_strIniForder = strIniForder
        m_strIniFileIn = strIniFileIn
        If Len(strIniFileOut) > 0 Then
            m_strIniFileOut = strIniFileOut
        Else
            m_strIniFileOut = strIniFileIn
        End If

    End Sub

    ' ****************************************************
    ' common function
    ' ****************************************************

    Private Function ExistCheck(ByVal strFile As String) As Boolean
        ' Dir returns an empty string when no file matches the path.
        If Len(Dir(strFile)) = 0 Then
            DebPri(Me, "ExsistCheck : " & Me.m_strIniFileIn & " not found.")
            Return False
        End If
        Return True
    End Function

    ' ****************************************************
    ' Load
    ' ****************************************************

    Public Sub LoadSection(ByVal strSectionName As String)

        ' create profile section
        Dim oSection As New clsProfileSection(strSectionName, Me)
        ' The section is registered before the file is checked, so an empty section still exists
        ' when the file or section is missing; Dictionary.Add throws if the same section name is
        ' loaded twice.
        m_dicSection.Add(strSectionName, oSection)

        ' check exsistance
        If ExistCheck(strIniPathIn) = False Then
            Exit Sub
        End If

        ' load all value in the section
        Dim intRet As Integer
        Dim strValues As String = ""
        ' The code below expects the returned text to be key=value lines separated by null
        ' characters and closed by a double null; a result of zero or less means no section was
        ' read.
        intRet = CallGetPrivateProfileSection(strSectionName, strValues, 32767, strIniPathIn)
        If intRet <= 0 Then
            DebPri(Me, "LoadSection : Section=" & strSectionName & " not found.")
            Exit Sub
        End If

        ' select value
        Dim strValid As String = ""
        ' For example, "A=1\0B=2\0\0" finds the double null at position 8, so Left keeps the 7
        ' characters "A=1\0B=2".
        Dim intIndex As Integer = InStr(1, strValues, vbNullChar & vbNullChar)
        If intIndex > 0 Then
            strValid = Left(strValues, intIndex - 1)
        Else
            DebMsg(Me, "LoadSection : End offset not found.")
        End If

        ' split value
        Dim strLines As String() = Split(strValid, vbNullChar)

        ' analyse each line
        Dim i As Integer
        For i = 0 To UBound(strLines)

            ' break line into key and value
            Dim strKey As String = ""
            Dim strValue As String = ""
            intRet = GetKeyAndValue(strLines(i), strKey, strValue)

            ' GetKeyAndValue returns 2 only when the line contains '='; a line without one is
            ' reported as an error.
            Select Case intRet

                Case 2 ' normal

                    ' set into section
                    If oSection.SetKey(strKey, strValue) = False Then
                        ' SetKey refuses a key that was already seen, so a repeated key is
                        ' reported and its first value is kept.
                        CommonErrorMessage(strLines(i))
                    End If

                Case Else
                    CommonErrorMessage(strLines(i))

            End Select

        Next i

    End Sub

    ''' <summary>
    ''' Splitting with a limit of 2 lets a value contain '='; for example, "Url=a=b" gives key
    ''' "Url", value "a=b" and a return of 2. A line without '=' returns 1 and leaves strValue as it
    ''' was passed in.
    ''' </summary>
    Private Function GetKeyAndValue(ByVal strLine As String, ByRef strKey As String, ByRef strValue As String) As Integer

        Dim strBuff As String() = Split(strLine, "=", 2)
        Select Case UBound(strBuff)
            Case 0 ' key only
                strKey = strBuff(0)
            Case 1 ' key and value
                strKey = strBuff(0)
                strValue = strBuff(1)
        End Select

        Return UBound(strBuff) + 1

    End Function

    ' ****************************************************
    ' Save
    ' ****************************************************

    Public Sub SaveSection(ByVal strSectionName As String, ByVal iprofile As IProfile)

        ' set lines
        Dim strValues As String = ""
        For Each strLine As String In iprofile.GetProfileList()
            ' Each line is followed by a null character; for example, {"A=1","B=2"} becomes
            ' "A=1\0B=2\0".
            strValues &= strLine & vbNullChar
        Next

        ' save
        Dim intRet As Integer
        intRet = CallWritePrivateProfileSection(strSectionName, strValues, strIniPathOut)

        ' A zero return from the wrapper is treated as failure and shown to the user.
        If intRet = 0 Then
            UsrMsg("WritePrivateProfileSection Error : rc=" & intRet)
        End If

    End Sub

    Public Sub SaveKey(ByVal strSectionName As String, ByVal strKey As String, ByVal strValue As String)

        Dim intRet As Integer = CallWritePrivateProfileString(strSectionName, strKey, strValue, strIniPathOut)

        If intRet = 0 Then
            DebMsg(Me, "SaveKey : WritePrivateProfileString Error. strKey=" & strKey & ", strValue=" & strValue)
        End If

    End Sub

    ' ****************************************************
    ' common function
    ' ****************************************************

    Public Function GetProfileSection(ByVal strSectionName As String) As clsProfileSection
        ' Returns Nothing for any section that was never passed to LoadSection.
        If m_dicSection.ContainsKey(strSectionName) = False Then
            DebMsg(Me, "GetProfileSection : strSectionName=" & strSectionName & " not found.")
            Return Nothing
        End If
        Return m_dicSection.Item(strSectionName)
    End Function

    Public Sub CommonErrorMessage(ByVal strKey As String, ByVal strValue As String)
        Dim strMsg As String = ""
        strMsg = strKey & "=" & strValue
        CommonErrorMessage(strMsg)
    End Sub

    ''' <summary>
    ''' For example, a bad line "Key=Val" is shown as the input file name followed by " error :
    ''' Key=Val".
    ''' </summary>
    Public Sub CommonErrorMessage(ByVal strmsg As String)
        strmsg = m_strIniFileIn & " error : " & strmsg
        UsrMsg(strmsg)
    End Sub

    Private ReadOnly Property strIniPathIn() As String
        Get
            Return m_strIniForder & m_strIniFileIn
        End Get
    End Property

    Private ReadOnly Property strIniPathOut() As String
        Get
            Return m_strIniForder & m_strIniFileOut
        End Get
    End Property

End Class

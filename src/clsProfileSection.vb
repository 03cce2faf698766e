' Holds the key/value pairs of one loaded profile section, together with the clsProfileManager
' that created it. The manager fills it through SetKey while loading. Callers then push the values
' into an IProfile (Load) or into window settings on a clsOption (SetWindow). SaveKey and Save
' write back through the manager. Any value the receiver rejects is reported through the manager's
' CommonErrorMessage.
Imports System.Runtime.InteropServices

Public Class clsProfileSection

    Dim m_strSectionName As String
    Dim m_dicKeyValue As Dictionary(Of String, String)
    Dim m_mgr As clsProfileManager

    Sub New(ByVal strSectionName As String, ByVal mgr As clsProfileManager)
        m_strSectionName = strSectionName
        m_dicKeyValue = New Dictionary(Of String, String)
        m_mgr = mgr
    End Sub

    ' for profile manager
    Public Function SetKey(ByVal strKey As String, ByVal strValue As String) As Boolean
        ' The first value of a key wins; the False return lets the manager report the duplicate
        ' line.
        If m_dicKeyValue.ContainsKey(strKey) = True Then
            DebMsg(Me, "SetValue : strKey=" & strKey & " exsists.")
            Return False
        Else
            m_dicKeyValue.Add(strKey, strValue)
            Return True
        End If
    End Function

    ' for ric
    Public Sub SaveKey(ByVal strKey As String, ByVal strValue As String)
        ' Writes straight to the output file; the dictionary in memory is not updated.
        m_mgr.SaveKey(m_strSectionName, strKey, strValue)
    End Sub

    ' for window setting
    Public Sub SetWindow(ByVal opt As clsOption)

        ' WindowLocation
        Dim intRet As Integer
        Dim strKey As String = ""
        Dim strValue As String = ""
        strKey = "WindowLocation"
        strValue = GetValue(strKey)
        ' Runs even when the key is missing, in which case setWindowLocation receives an empty
        ' string; any nonzero result is reported.
        intRet = opt.setWindowLocation(strValue)

        If intRet <> 0 Then
            m_mgr.CommonErrorMessage(strKey, strValue)
        End If

        ' WindowState
        strKey = "WindowState"
        strValue = GetValue(strKey)
        ' Unlike the location, the window state is applied only when a non-empty value was loaded.
        If Len(strValue) > 0 Then

            ' set
            intRet = opt.setWindowState(strValue)
            If intRet <> 0 Then
                m_mgr.CommonErrorMessage(strKey, strValue)
            End If

        End If
    End Sub

    ''' <summary>
    ''' A missing key gives an empty string rather than an error.
    ''' </summary>
    Private Function GetValue(ByVal strKey As String) As String

        Dim strValue As String = ""
        If m_dicKeyValue.ContainsKey(strKey) = False Then
            DebPri(Me, "GetValue : strKey=" & strKey & " not found.")
        Else
            strValue = m_dicKeyValue.Item(strKey)
        End If

        Return strValue

    End Function

    ' for Option
    Public Sub Load(ByVal iprofile As IProfile)

        ' Every pair is offered to the IProfile; a rejected pair is reported and the loop goes on
        ' with the rest.
        For Each oPair As KeyValuePair(Of String, String) In m_dicKeyValue
            Dim intRet As Integer = iprofile.SetProfile(oPair.Key, oPair.Value)
            If intRet <> 0 Then
                m_mgr.CommonErrorMessage(oPair.Key, oPair.Value)
            End If
        Next
    End Sub
    Public Sub Save(ByVal iprofile As IProfile)
        ' Writes whatever the IProfile lists now, not the pairs held in this object.
        m_mgr.SaveSection(m_strSectionName, iprofile)
    End Sub


    Public Sub ShowInfo()

        Dim strMsg As String = ""

        strMsg &= "[" & m_strSectionName & "]" & vbCrLf
        For Each oPair As KeyValuePair(Of String, String) In m_dicKeyValue
            strMsg &= oPair.Key & " : " & oPair.Value & vbCrLf
        Next

        MsgBox(strMsg)
    End Sub

End Class

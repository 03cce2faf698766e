' Thin wrappers around the kernel32 INI file functions, plus GetTickCount. Each Call function
' forwards its arguments and reports any exception text through mMessage.UsrMsg. It then returns
' iRetVal, which is still 0 when the API call itself threw, so a thrown call and an API failure
' both reach the caller as 0.
Imports System.Runtime.InteropServices


Module mWin32

    '--- Win32 API --- start

    Public Declare Function GetTickCount Lib "kernel32" () As Integer

    ' 指定されたセクション名を持つ initialization 
    ' svFileName 内のすべてのキーと関連づけられた文字列をパッケージし、バッファ lpszReturnBuffer に挿入する.

    Private Declare Function GetPrivateProfileSection Lib "kernel32" _
        Alias "GetPrivateProfileSectionA" _
  (ByVal lpAppName As String, _
   ByVal lpReturnedString As String, _
   ByVal nSize As Integer, _
   ByVal lpFileName As String) As Integer

    '--- Win32 API --- end

    Public Function CallGetPrivateProfileSection(ByVal lpAppName As String, _
        ByRef lpReturnedString As String, _
        ByVal nSize As Integer, _
        ByVal lpFileName As String) As Integer

        Dim strErrDesp As String
        Dim iRetVal As Integer
        ' The ANSI API writes into a buffer of nSize characters. The section comes back as
        ' key=value strings, each ending in a null character, with one more null after the last.
        ' The return value counts the characters copied without that final null. If the section
        ' does not fit, it is cut and nSize minus 2 is returned.
        Dim fBuffer As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(nSize)

        iRetVal = 0
        On Error GoTo ErrHndl
        iRetVal = GetPrivateProfileSection(lpAppName, fBuffer.Value, nSize, lpFileName)
        ' lpReturnedString receives the whole buffer, so only the first characters, as many as the
        ' return value gives, belong to the section.
        lpReturnedString = fBuffer.Value
        Return iRetVal
ErrHndl:
        strErrDesp = Err.Description()
        mMessage.UsrMsg(strErrDesp)
        Return iRetVal
    End Function

    '-------------------------------------------------------------------------------

    ' 指定されたセクションに含まれている文字列を、INI ファイルに挿入します.

    Private Declare Function WritePrivateProfileSection Lib "kernel32" _
        Alias "WritePrivateProfileSectionW" _
        (<MarshalAs(UnmanagedType.LPWStr)> ByVal lpAppName As String, _
           <MarshalAs(UnmanagedType.LPWStr)> ByVal lpString As String, _
           <MarshalAs(UnmanagedType.LPWStr)> ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' lpString holds the section's new key=value lines separated by null characters and ending
    ''' with two, and it replaces the section's previous contents. A return of 0 means the write
    ''' failed.
    ''' </summary>
    Public Function CallWritePrivateProfileSection(ByVal lpAppName As String, _
        ByVal lpString As String, _
        ByVal lpFileName As String) As Integer

        Dim strErrDesp As String
        Dim iRetVal As Integer = 0
        On Error GoTo ErrHndl
        iRetVal = WritePrivateProfileSection(lpAppName, lpString, lpFileName)
        Return iRetVal
ErrHndl:
        strErrDesp = Err.Description()
        mMessage.UsrMsg(strErrDesp)
        Return iRetVal
    End Function

    '-------------------------------------------------------------------------------

    Private Declare Function WritePrivateProfileString Lib "kernel32" _
        Alias "WritePrivateProfileStringW" _
        (<MarshalAs(UnmanagedType.LPWStr)> ByVal lpAppName As String, _
           <MarshalAs(UnmanagedType.LPWStr)> ByVal lpKeyName As String, _
           <MarshalAs(UnmanagedType.LPWStr)> ByVal lpString As String, _
           <MarshalAs(UnmanagedType.LPWStr)> ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Win32 deletes the whole section when lpKeyName is Nothing and deletes the key when lpString
    ''' is Nothing. A return of 0 means failure.
    ''' </summary>
    Public Function CallWritePrivateProfileString(ByVal lpAppName As String, _
        ByVal lpKeyName As String, _
        ByVal lpString As String, _
        ByVal lpFileName As String) As Integer

        Dim strErrDesp As String
        Dim iRetVal As Integer = 0
        On Error GoTo ErrHndl
        iRetVal = WritePrivateProfileString(lpAppName, lpKeyName, lpString, lpFileName)
        Return iRetVal
ErrHndl:
        strErrDesp = Err.Description()
        mMessage.UsrMsg(strErrDesp)
        Return iRetVal
    End Function


End Module

''' <summary>
''' Wraps two native functions from Abcvs.dll: one reports the library's version string, the other
''' writes a signature for a byte buffer into a caller-supplied array. DllVersion turns any call
''' failure into an optional message box and a placeholder text. ComputeHash turns both a failed
''' call and a nonzero native return code into SignatureCalculatingException.
''' </summary>
Public Class asHMAC
    Private Declare Unicode Function Version Lib "Abcvs.dll" () As String

    Private Declare Unicode Function Calc _
        Lib "Abcvs.dll" (ByVal str As Byte(), ByVal len As Integer, ByVal sig As Byte()) As Integer


    Public Shared Function DllVersion(Optional ByVal blnShowErrorMessage As Boolean = True) As String
        Dim strVersion As String = ""

        On Error GoTo L0

        strVersion = Version()
        Return strVersion
L0:
        If blnShowErrorMessage Then
            UsrMsg("DLL Error.")
            strVersion = "(Not Available)"
        End If
        Return strVersion
    End Function

    Public Function ComputeHash(ByVal buffer() As Byte, ByVal sigBytes() As Byte) As Integer

        Dim rc As Integer = 0

        Try
            rc = Calc(buffer, buffer.Length, sigBytes)
        Catch ex As Exception
            Throw New SignatureCalculatingException("ComputeHash : DLL Error.")
        End Try

        If rc <> 0 Then
            Throw New SignatureCalculatingException("ComputeHash : Calc Error.")
        End If

        ' Every failure throws above, so callers only ever receive 0.
        Return 0
    End Function
End Class

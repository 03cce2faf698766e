' Starts processes or opens files and URLs, and shows any exception as a message box instead of
' passing it to the caller.
Option Strict On
Option Explicit On


Module mProcess
    Public Sub StartProcess(oProcess As System.Diagnostics.Process)
        Try
            oProcess.Start()
        Catch ex As Exception
            UsrMsg(ex.Message)
        End Try
    End Sub
    Public Sub StartProcessByFile(strFilename As String)
        Try
            Process.Start(strFilename)
        Catch ex As Exception
            UsrMsg(ex.Message)
        End Try
    End Sub
End Module

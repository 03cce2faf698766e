''' <summary>
''' Signals a failed signature computation, carrying only the message the caller passes and no inner
''' exception.
''' </summary>
Public Class SignatureCalculatingException
    Inherits ApplicationException

    Private Const m_strDefaultMessage As String = "SignatureCalculatingException"

    Public Sub New(ByVal strAppendMsg As String)
        MyBase.New(strAppendMsg, Nothing)
    End Sub
End Class

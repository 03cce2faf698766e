' Stand-in for the VB6 compatibility library's FixedLengthString, which is not to be had here:
' only what mWin32.vb calls, a string kept at a fixed length and padded with spaces.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Class FixedLengthString
        Private m_intLength As Integer
        Private m_strValue As String

        Public Sub New(ByVal intLength As Integer)
            m_intLength = intLength
            m_strValue = New String(" "c, intLength)
        End Sub

        Public Property Value() As String
            Get
                Return m_strValue
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then value = ""
                m_strValue = Left(value, m_intLength).PadRight(m_intLength)
            End Set
        End Property
    End Class
End Namespace

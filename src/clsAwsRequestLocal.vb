''' <summary>
''' Base for request objects that return a local XML file location instead of a signed service URL.
''' Subclasses build the name from the folder constant, a basename they set and a call counter that
''' starts at zero.
''' </summary>
Public MustInherit Class clsAwsRequestLocal
    Implements IAwsRequest

    Protected Const m_strLocalFileDrive As String = "E"     '変更も多いので分離
    Protected Const m_strLocalFileFolder As String = "file:///E:/AWS-XML/"
    Protected m_strLocalFileBasename As String
    Protected m_intCallCount As Integer

    Public Sub New()
        m_intCallCount = 0
    End Sub

    Public ReadOnly Property strLocalFileBasename As String
        Get
            Return m_strLocalFileBasename
        End Get
    End Property

    Public MustOverride Function Page(ByVal intPage As Integer, ByVal intTotalPages As Integer, ByVal blnBatchRequest As Boolean) As String Implements IAwsRequest.Page

End Class

''' <summary>
''' Returns one local review file name per call, counting calls from 001 and ignoring the page
''' arguments, e.g. "&lt;ASIN&gt;-001.xml" and then "&lt;ASIN&gt;-002.xml".
''' </summary>
Public Class clsAwsRequestReviewLocal
    Inherits clsAwsRequestLocal

    Public Sub New(sp As clsSearchParamReview)
        m_strLocalFileBasename = sp.strAsin
    End Sub

    Public Overrides Function Page(ByVal intPage As Integer, ByVal intTotalPages As Integer, ByVal blnBatchRequest As Boolean) As String
        m_intCallCount += 1
        Return m_strLocalFileFolder & "Review/" & m_strLocalFileBasename & "-" & Format(m_intCallCount, "000") & ".xml"
    End Function
End Class

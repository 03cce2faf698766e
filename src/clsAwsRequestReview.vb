''' <summary>
''' Builds an ItemLookup request for the reviews of one ASIN, sorted by -SubmissionDate. Page 1 is
''' signed without ReviewPage. Later pages store the ReviewPage pair and use the batch dictionary
''' only when batching is on and the page is below intTotalPages.
''' </summary>
Public Class clsAwsRequestReview
    Inherits clsAwsRequest

    Private Const m_strOperation As String = "ItemLookup"

    Public Sub New(sp As clsSearchParamReview)
        MyBase.New(m_strOperation, sp)
        SetSharedParam("ItemId", sp.strAsin)
        SetSharedParam("ResponseGroup", "Reviews")
        SetSharedParam("ReviewSort", "-SubmissionDate")
    End Sub

    Public Overrides Function Page(intPage As Integer, intTotalPages As Integer, blnBatchRequest As Boolean) As String
        If intPage = 1 Then
            Return mSign.SignRequest(m_strLocale, m_dicRequest)
        End If
        SetParam("ReviewPage", intPage, intPage + 1)  'ページ
        If Not blnBatchRequest Then Return mSign.SignRequest(m_strLocale, m_dicRequest)
        If intPage >= intTotalPages Then Return mSign.SignRequest(m_strLocale, m_dicRequest)
        Return mSign.SignRequest(m_strLocale, m_dicRequest_Batch)
    End Function
End Class

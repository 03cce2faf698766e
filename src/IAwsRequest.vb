''' <summary>
''' Returns a string for one page, given its number, the total page count and a batch flag.
''' </summary>
Public Interface IAwsRequest
    Function Page(ByVal intPage As Integer, ByVal intTotalPages As Integer, ByVal blnBatchRequest As Boolean) As String
End Interface

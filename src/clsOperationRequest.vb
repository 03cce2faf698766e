''' <summary>
''' Pairs a new clsArguments collection with a counter that starts at zero.
''' </summary>
Public Class clsOperationRequest
    Public oArguments As clsArguments
    Public intCount As Integer
    Public Sub New()
        oArguments = New clsArguments
        intCount = 0
    End Sub
End Class

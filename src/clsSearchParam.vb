''' <summary>
''' Holds the service version and locale shared by search parameter types, with a default input
''' check that accepts everything and a helper that tells the user which inputs are needed.
''' </summary>
Public Class clsSearchParam
    Public strAwsVersion As String
    Public oLocale As clsAmazonLocale

    Public Overridable Function InputCheck() As Boolean
        DebMsg(Me, "InputCheck : this is clsSearchParam's InputCheck. not overrided.")
        Return True
    End Function

    ''' <summary>
    ''' Joins the names into one user message, e.g. {"A","B","C"} gives "A, B または C を入力してください。"; an
    ''' empty array only logs.
    ''' </summary>
    Protected Sub DisplayInputError(arrNecessaryInput As String())
        Dim cnt As Integer = arrNecessaryInput.Length
        Dim i As Integer
        Dim strErrMsg As String = ""

        Select Case cnt
            Case 0
                DebMsg(Me, "DisplayInputError : cnt=0")
                Exit Sub
            Case 1
                strErrMsg = arrNecessaryInput(0) & " を入力してください。"
            Case 2
                strErrMsg = arrNecessaryInput(0) & " または " & arrNecessaryInput(1) & " を入力してください。"
            Case Else
                For i = 0 To cnt - 1
                    Select Case i
                        Case cnt - 2
                            strErrMsg &= arrNecessaryInput(i)
                        Case cnt - 1
                            strErrMsg &= " または " & arrNecessaryInput(i) & " を入力してください。"
                        Case Else
                            strErrMsg &= arrNecessaryInput(i) & ", "
                    End Select
                Next
        End Select

        UsrMsg(strErrMsg)

    End Sub

End Class

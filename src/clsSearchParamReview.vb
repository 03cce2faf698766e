' Holds the locale and product ASIN for a review lookup.
Option Strict On

Public Class clsSearchParamReview
    Inherits clsSearchParam
    Public strAsin As String

    Public Sub New(ByVal oLocale As clsAmazonLocale, ByVal strAsin As String)
        Me.oLocale = oLocale
        Me.strAsin = strAsin

    End Sub

End Class

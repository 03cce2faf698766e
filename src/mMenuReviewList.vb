' Shows a one-item popup for a review row that opens the reviewer's profile page through
' clsCmdOpenUrl.
Option Explicit On
Option Strict On
Imports System.Windows.Forms
Module mMenuReviewList
    ''' <summary>
    ''' ReviewListで表示されるPopupメニュー
    ''' </summary>
    ''' <param name="oTag"></param>
    ''' <param name="pt"></param>
    ''' <remarks></remarks>
    Public Sub MenuReviewList(ByVal oTag As clsTagListViewItem, ByVal pt As Point)
        Dim oPopupMenu As New clsPopupMenu()
        Dim strURL As String

        strURL = ""
        Dim blnEnable As Boolean = False
        ' The entry is always shown. It stays disabled, with an empty URL, when there is no tag or
        ' the review has no customer ID. Len of a Nothing string is 0, so a missing ID counts as
        ' empty.
        If oTag IsNot Nothing Then
            Dim oCusReview As clsCustomerReview
            oCusReview = CType(oTag.oDataSource, clsCustomerReview)
            If Len(oCusReview.strCustomerId) > 0 Then
                strURL = oCusReview.oItem.oLocale.GetCustomerURL(oCusReview.strCustomerId)
                blnEnable = True
            End If
        End If

        'メニュー生成
        oPopupMenu.AddMenu("Browse Profile Page", New clsCmdOpenUrl(strURL), blnEnable)

        'メニュー表示
        oPopupMenu.Show(pt)
    End Sub
End Module

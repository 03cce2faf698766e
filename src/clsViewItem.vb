' Shows the selected item's description and image in the main form's text box and picture box.
' Show does nothing for the item already shown; otherwise it clears the view, writes the
' description and loads the image. The image comes from the item's stored image data when there is
' any, or else is downloaded from its URL. The result is written back to the item, so a later
' display reuses it.
Option Strict On
Imports System.Net
Imports System.IO
Public Class clsViewItem
    Inherits clsView

    Private m_txtItemInfo As TextBox
    Private m_picItemImage As PictureBox
    Private m_oItem As clsItem

    Public Sub New()
        m_txtItemInfo = gfrmMain.txtItemDescription
        m_picItemImage = gfrmMain.picItemImage
        Clear()
    End Sub

    Public Sub Clear()
        m_oItem = Nothing
        m_picItemImage.Image = Nothing
    End Sub

    Public Sub Show(ByVal oItem As clsItem)
        If oItem Is m_oItem Then
            DebMsg(Me, "Show : oItem Is m_oItem")
            Exit Sub
        End If
        Clear()
        m_oItem = oItem
        m_txtItemInfo.Text = m_oItem.Description()
        ShowImage()
    End Sub

    Public Sub ShowImage()
        m_picItemImage.Image = GetImage(m_oItem)
        ' A Nothing result is stored as well, so an item without an image tries the download again
        ' the next time it is shown.
        m_oItem.oImage.image_data = m_picItemImage.Image
    End Sub

    Public Function GetImage(ByVal oItem As clsItem) As Image
        If oItem.oImage.image_data IsNot Nothing Then
            GetImage = oItem.oImage.image_data
        Else
            GetImage = GetImageFromWeb(m_oItem.oImage.strUrl)
        End If
    End Function

    Public Function GetImageFromFile(ByVal strImagePath As String) As Image
        Return Image.FromFile(strImagePath)
    End Function

    'Amazon商品画像の読み込み
    Public Function GetImageFromWeb(ByVal strImageUrl As String) As Image
        If Len(strImageUrl) <= 0 Then
            DebMsg(Me, "GetImageFromWeb : No Image")
            Return Nothing
        End If
        Return GetImageFromWeb2(strImageUrl)
    End Function

    Public Function GetImageFromWeb1(ByVal strImageUrl As String) As Image
        m_picItemImage.Load(strImageUrl)
        Return m_picItemImage.Image
    End Function

    Public Function GetImageFromWeb2(ByVal strImageUrl As String) As Image
        Using wc As New WebClient, sm As Stream = wc.OpenRead(strImageUrl)
            Dim strContentType As String = wc.ResponseHeaders.Item("Content-Type")
            Dim img As Image
            ' Only a response whose Content-Type starts with "image/" is decoded; any other
            ' content returns Nothing.
            If strContentType.StartsWith("image/") Then
                ' The image reads its stream as long as it lives, so it gets a copy that stays open.
                Dim ms As New MemoryStream
                sm.CopyTo(ms)
                img = Image.FromStream(ms)
            Else
                DebMsg(Me, "ShowImage : コンテンツがイメージではありません")
                img = Nothing
            End If
            Return img
        End Using
    End Function


End Class

' Holds the text, command and enabled flag of one dropdown child entry. All three are fixed at
' construction, and there are no setters. clsPopupMenu reads them to build the real menu item,
' putting the command into the item's tag and the flag into Enabled.
Option Explicit On
Option Strict On

Public Class clsMenuItemCreator
    Implements IMenuItem
    Private m_strMenuText As String
    Private m_oMenuCommand As clsCommand
    Private m_blnEnable As Boolean
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="strMenuText"></param>
    ''' <param name="oMenuCommand"></param>
    ''' <param name="blnEnable"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal strMenuText As String, ByVal oMenuCommand As clsCommand, ByVal blnEnable As Boolean)
        m_strMenuText = strMenuText
        m_oMenuCommand = oMenuCommand
        m_blnEnable = blnEnable
    End Sub
    Public Function getMenuText() As String Implements IMenuItem.getMenuText
        Return m_strMenuText
    End Function
    Public Function getMenuCommand() As clsCommand Implements IMenuItem.getMenuCommand
        Return m_oMenuCommand
    End Function
    Public ReadOnly Property blnEnable() As Boolean Implements IMenuItem.blnEnable
        Get
            Return m_blnEnable
        End Get
    End Property
End Class

''' <summary>
''' A command that sets the check state of every item in one sub list to the value fixed at
''' construction, then refreshes the filter button state through clview.csub(). A missing list is
''' only logged.
''' </summary>
Public Class clsCmdCheckAllSubList
    Inherits clsCommand
    Private m_blnValue As Boolean
    Private m_lvwSubList As asListView

    Public Sub New(ByVal lvwSubList As asListView, ByVal blnValue As Boolean)
        m_lvwSubList = lvwSubList
        m_blnValue = blnValue
    End Sub

    Public Overrides Sub excute(ByVal strName As String)
        If m_lvwSubList Is Nothing Then
            mMessage.DebMsg(Me, "excute : m_lvwSubList Is Nothing")
            Exit Sub
        End If
        m_lvwSubList.CheckAll(m_blnValue)
        clview.csub().SetFilterButtonStatus()
    End Sub
End Class

''' <summary>
''' Collects name/value pairs in a dictionary and keeps the first value stored for each name; a
''' repeated name only produces a debug message.
''' </summary>
Public Class clsArguments
    'BatchReuqestはこれをリピートする

    Private m_dic As Generic.Dictionary(Of String, String)

    Public Sub New()
        m_dic = New Generic.Dictionary(Of String, String)
    End Sub

    Public Sub AddValue(strName As String, strValue As String)
        If m_dic.ContainsKey(strName) Then
            mMessage.DebMsg(Me, "AddValue : strName=" & strName & " already exists.")
        Else
            m_dic.Add(strName, strValue)
        End If
    End Sub

    ''' <summary>
    ''' Returns the field itself, so changes made through the result alter this object's pairs.
    ''' </summary>
    Public Function GetDic() As Generic.Dictionary(Of String, String)
        Return m_dic
    End Function

End Class

''' <summary>
''' Builds the parameters for one service request in two forms at once: a plain dictionary for a
''' single request, and a batch dictionary whose keys carry the operation name as a prefix. The
''' constructor stores the common values, subclass constructors add search values through
''' SetSharedParam and AddSharedParam, and a subclass Page call stores page numbers with SetParam
''' and passes one dictionary to mSign.SignRequest. Both dictionaries last as long as the object, so
''' later calls overwrite or extend earlier ones.
''' </summary>
Public MustInherit Class clsAwsRequest
    Implements IAwsRequest

    Protected m_dicRequest As Generic.Dictionary(Of String, String)         'notBatch時のRequestパラメータの辞書
    Protected m_dicRequest_Batch As Generic.Dictionary(Of String, String)   'Batch時
    ''' <summary>
    ''' Set from the constructor argument and used as the prefix of every batch key.
    ''' </summary>
    Dim m_strOperation As String
    Protected m_strLocale As String

    Public Sub New(ByVal strOperation As String, sp As clsSearchParam)

        ' The dictionaries and the operation name must exist before the first SetSharedParam call
        ' below, because that call reads and writes them.
        m_dicRequest = New Generic.Dictionary(Of String, String)
        m_dicRequest_Batch = New Generic.Dictionary(Of String, String)

        m_strOperation = strOperation
        m_strLocale = sp.oLocale.strValue

        ' Passing False stores these account-level values in the batch dictionary under their bare
        ' names instead of under the Shared prefix.
        SetSharedParam("Service", "AWSECommerceService", False)
        SetSharedParam("AWSAccessKeyId", "YOUR_AWS_ACCESS_KEY_ID", False)
        If Len(sp.oLocale.strAssociateID) > 0 Then
            SetSharedParam("AssociateTag", sp.oLocale.strAssociateID, False)
        End If
        SetSharedParam("Operation", strOperation, False)

        If Len(sp.strAwsVersion) > 0 Then
            SetSharedParam("Version", sp.strAwsVersion, False)
        End If

    End Sub

    ''' <summary>
    ''' The plain dictionary gets strValue1, and the batch dictionary gets it for request 1 and
    ''' strValue2 for request 2. For ItemSearch with 3 and 4, the keys are "ItemSearch.1.ItemPage"=3
    ''' and "ItemSearch.2.ItemPage"=4. The indexer overwrites, so repeated page calls reuse the same
    ''' keys.
    ''' </summary>
    Public Sub SetParam(ByVal strKeyword As String,
                         ByVal strValue1 As String,      'T1 パラメータ値
                         ByVal strValue2 As String)      'T2 パラメータ値
        m_dicRequest(strKeyword) = strValue1                        'パラメータ追加　notBatchのときに単独パラメータとして登録すればよい
        Dim strBatchKeyword As String = m_strOperation & ".1." & strKeyword
        Dim strBatchKeyword2 As String = m_strOperation & ".2." & strKeyword
        m_dicRequest_Batch(strBatchKeyword) = strValue1             'パラメータ追加　Batch時
        m_dicRequest_Batch(strBatchKeyword2) = strValue2
    End Sub

    ''' <summary>
    ''' Stores a value common to every request of a batch. The batch dictionary holds it under
    ''' "&lt;operation&gt;.Shared.&lt;key&gt;", or under the bare key when blnUseSharedKeyword is
    ''' False.
    ''' </summary>
    Public Sub SetSharedParam(ByVal strKeyword As String,             'ItemEarch, operation
                               ByVal strValue As String,        'Music, ItemLookup
                               Optional blnUseSharedKeyword As Boolean = True)
        If m_dicRequest.ContainsKey(strKeyword) Then
            ' A second Power value is combined with the first rather than replacing it, e.g.
            ' "author:A" then "title:T" gives "(author:A) and (title:T)".
            If strKeyword = "Power" Then
                AddSharedParam(strKeyword, strValue, True)
                Exit Sub
            End If
            DebMsg(Me, "SetSharedParam : Keyword=" & strKeyword & " has been already alocated by '" & m_dicRequest(strKeyword) & "'")
        End If
        m_dicRequest(strKeyword) = strValue             '共通のパラメータはnotBatch時も記録しておく
        Dim strBatchKeyword As String = m_strOperation & ".Shared." & strKeyword
        If m_dicRequest_Batch.ContainsKey(strBatchKeyword) Then
            DebMsg(Me, "SetSharedParam : Batch Keyword=" & strBatchKeyword & " has been already alocated by '" & m_dicRequest_Batch(strBatchKeyword) & "'") 'いつも多重登録するのでDebugでなぜか表示されない．
        End If
        If blnUseSharedKeyword Then
            m_dicRequest_Batch(strBatchKeyword) = strValue  'パラメータ追加　Batch時. Shared.
        Else
            m_dicRequest_Batch(strKeyword) = strValue       'Pageは分けないので合体してはいけない．
        End If
    End Sub

    ''' <summary>
    ''' Extends a value already stored by SetSharedParam, either by plain concatenation or, with
    ''' blnPowerSearch, as "(old) and (new)". A missing key is only logged and nothing is added, so
    ''' this must follow the matching SetSharedParam call.
    ''' </summary>
    Public Sub AddSharedParam(ByVal strKeyword As String,              'Power Search, other multiply values
                               ByVal strValue As String,        'Music, ItemLookup
                               Optional blnPowerSearch As Boolean = False)
        If m_dicRequest.ContainsKey(strKeyword) Then
            If blnPowerSearch Then
                m_dicRequest(strKeyword) = "(" & m_dicRequest(strKeyword) & ") and (" & strValue & ")"
            Else
                m_dicRequest(strKeyword) &= strValue             '共通のパラメータはnotBatch時も記録しておく
            End If
        Else
            DebMsg(Me, "AddSharedParam : m_dicRequest not contains Key " & strKeyword)
        End If
        Dim strBatchKeyword As String = m_strOperation & ".Shared." & strKeyword
        If m_dicRequest_Batch.ContainsKey(strBatchKeyword) Then
            If blnPowerSearch Then
                m_dicRequest_Batch(strBatchKeyword) = "(" & m_dicRequest_Batch(strBatchKeyword) & ") and (" & strValue & ")"
            Else
                m_dicRequest_Batch(strBatchKeyword) &= strValue  'パラメータ追加　Batch時. Shared.
            End If
        Else
            DebMsg(Me, "AddSharedParam : m_dicRequest_Batch not contains Key " & strKeyword)
        End If
    End Sub

    Public Sub DebugPrint()
        Dim strMsg As String = "[Request]"
        Dim item As Generic.KeyValuePair(Of String, String)
        For Each item In m_dicRequest
            strMsg &= "&" & item.Key & "=" & item.Value
        Next
        DebPri(Me, strMsg)

        strMsg = "[Request-Batch]"
        For Each item In m_dicRequest_Batch
            strMsg &= "&" & item.Key & "=" & item.Value
        Next
        DebPri(Me, "DebugPrint : msg=" & strMsg)
    End Sub

    Public MustOverride Function Page(ByVal intPage As Integer, ByVal intTotalPages As Integer, ByVal blnBatchRequest As Boolean) As String Implements IAwsRequest.Page

End Class

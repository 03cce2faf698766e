''' <summary>
''' Keeps one customer object per customer ID and attaches reviews to it. For a known ID, AddReview
''' reuses the stored customer after logging any field that differs from the newly parsed reviewer.
''' For a new ID it stores the parsed reviewer, or a customer built from the bare ID, under that ID.
''' The returned object is the one shared by every review with that ID.
''' </summary>
Public Class clsCustomers

    ''' <summary>
    ''' Only AddReview adds entries, and it never adds Nothing as a value.
    ''' </summary>
    Private m_dicCustomer As Dictionary(Of String, clsCustomer)

    Public Sub New()
        m_dicCustomer = New Dictionary(Of String, clsCustomer)
    End Sub

    ''' <summary>
    ''' Returns Nothing for an unknown ID rather than throwing.
    ''' </summary>
    Public Function GetCustomer(ByVal strCustomerId As String) As clsCustomer
        If (m_dicCustomer.ContainsKey(strCustomerId)) Then
            Return m_dicCustomer(strCustomerId)
        Else
            Return Nothing
        End If
    End Function

    Public Function AddReview(ByVal strCustomerId As String, ByVal oNewCustomer As clsCustomer, ByVal oCustomerReview As clsCustomerReview) As clsCustomer
        If (m_dicCustomer.ContainsKey(strCustomerId)) Then
            Dim oCustomer As clsCustomer = m_dicCustomer.Item(strCustomerId)
            CustomerCheck(oNewCustomer, oCustomer)
            oCustomer.AddReview(oCustomerReview)
            Return oCustomer
        Else
            ' A review that carried a CustomerId but no Reviewer element still gets a customer,
            ' built from the ID alone.
            If (oNewCustomer Is Nothing) Then
                oNewCustomer = New clsCustomer(strCustomerId)
            End If
            oNewCustomer.AddReview(oCustomerReview)
            m_dicCustomer.Add(strCustomerId, oNewCustomer)
            Return oNewCustomer
        End If
    End Function

    ''' <summary>
    ''' Diagnostic only: compares the newly parsed reviewer with the stored one field by field and
    ''' logs differences, changing neither object. When called from AddReview the stored customer is
    ''' never Nothing, so a missing new reviewer always reaches the DebPri note.
    ''' </summary>
    Private Sub CustomerCheck(ByVal oNewCustomer As clsCustomer, ByVal oCustomer As clsCustomer)
        If (oNewCustomer Is Nothing) Then
            If (oCustomer IsNot Nothing) Then
                DebPri(Me, "CustomerCheck : oCustomer Is Not Nothing - 2010/1/19 このメッセージはでエラーはない。")
            End If
        Else
            If (oNewCustomer.strCustomerId <> oCustomer.strCustomerId) Then
                DebMsg(Me, "CustomerCheck : New strCustomerId is changed.")
            End If
            If (oNewCustomer.strLocation <> oCustomer.strLocation) Then
                DebMsg(Me, "CustomerCheck : New strLocation is changed.")
            End If
            If (oNewCustomer.strName <> oCustomer.strName) Then
                DebMsg(Me, "CustomerCheck : New strName is changed.")
            End If
            If (oNewCustomer.strNickname <> oCustomer.strNickname) Then
                DebMsg(Me, "Add : New strNickname is changed.")
            End If

        End If
    End Sub

End Class

''' <summary>
''' Returns a string value for a string key; this is the only member implementers supply.
''' </summary>
Public Interface IDataSource
    Function GetValue(ByVal strKey As String) As String
End Interface

''' <summary>
''' Sets a profile value by key, returning an Integer, and enumerates the profile entries as
''' strings.
''' </summary>
Public Interface IProfile
    Function SetProfile(ByVal strKey As String, ByVal strValue As String) As Integer
    Function GetProfileList() As System.Collections.Generic.IEnumerable(Of String)
End Interface

''' <summary>
''' A sub list type that only passes its key and visibility flag on to clsSubList.
''' </summary>
Public Class clsNullSubList
  Inherits clsSubList

  Public Sub New(ByVal strKey As String,
                 ByVal blnVisible As Boolean)
    MyBase.New(strKey, blnVisible)
  End Sub
End Class

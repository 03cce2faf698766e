''' <summary>
''' Neither class declares members, so both carry no data.
''' </summary>
Public Class clsImageSet

End Class
Public Class clsImageSets

End Class

''' <summary>
''' Holds the shared button and drag-and-drop mediators. Init_Mediator must run once the search
''' form's buttons exist.
''' </summary>
Module mMediator

    Public bmed As New clsButtonMediator
    Public dndm As New clsDnDMediator

    Public Sub Init_Mediator()
        bmed.Init()
    End Sub


End Module

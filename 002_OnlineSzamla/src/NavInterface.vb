''' <summary>
''' Shared by the Szla request classes: raw response strings and empty-object setup.
''' </summary>
Public Interface NavInterface
    Property response As String
    Property errorresponse As String
    Sub CreateEmptyObject()
End Interface

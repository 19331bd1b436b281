' Contract for request classes that hold raw response and error text.
Imports System.Xml.Serialization
Public Interface NavInterface

    Property response As String
    Property errorresponse As String

    Sub CreateEmptyObject()

End Interface

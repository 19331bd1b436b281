' A StringWriter reporting the encoding passed in, so code reading Encoding, such as XML writers,
' sees it instead of UTF-16.
Imports System.IO

Public NotInheritable Class StringWriterWithEncoding
    Inherits StringWriter

    Public Sub New(ByVal encoding As System.Text.Encoding)
        _encoding = encoding
    End Sub

    Private _encoding As System.Text.Encoding
    Public Overrides ReadOnly Property Encoding() As System.Text.Encoding
        Get
            Return _encoding
        End Get
    End Property
End Class

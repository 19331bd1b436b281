' StringWriterWithEncoding is a StringWriter that reports a caller-chosen encoding, so XML writers
' over it declare that encoding instead of UTF-16; CStringItem wraps one string behind Name.
Imports System.IO
Public NotInheritable Class StringWriterWithEncoding
    Inherits StringWriter
    Private _encoding As System.Text.Encoding

    Public Sub New(encoding As System.Text.Encoding)
        Me._encoding = encoding
    End Sub

    ''' <summary>
    ''' Only the reported Encoding changes; the text is still kept as a .NET string.
    ''' </summary>
    Public Overrides ReadOnly Property Encoding() As System.Text.Encoding
        Get
            Return _encoding
        End Get
    End Property

End Class

Public Class CStringItem
    Public Sub New(str As String)
        _str = str
    End Sub

    Private _str As String
    Public Property Name() As String
        Get
            Return _str
        End Get
        Set
            _str = Value
        End Set
    End Property

End Class
